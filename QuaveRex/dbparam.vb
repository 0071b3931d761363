' Lets the user review and save the add-in's settings: the ODBC data source and its credentials,
' the Outlook contact folders used for vendor and customer sync, and the sync options. The
' constructor fills every control from the shared ThisAddIn fields and the registry. Each Save
' button writes its group of values to the registry under ThisAddIn.CNSTregistryhive and copies
' them into the matching ThisAddIn fields, so the rest of the add-in sees the change without a
' restart. populate_tree_view builds both folder trees, and the folder Save handlers rebuild them
' after saving so the new choice shows as selected.
Imports Microsoft.Office.Interop
Public Class dbparam

    Private initialize As Boolean

    ''' <summary>
    ''' Rebuilds the DSN list and selects the entry whose trimmed text equals the trimmed dsn
    ''' argument; if several entries match, the last one stays selected.
    ''' </summary>
    Private Sub update_cmb_dsn(ByVal dsn As String)
        CMBdsn.Items.Clear()
        igor_test()
        For Each dsn_string As String In GetUserSystemDSN()
            CMBdsn.Items.Add(dsn_string)
            If dsn_string.Trim = dsn.Trim Then CMBdsn.SelectedIndex = CMBdsn.Items.Count - 1
        Next

        ' With entries but no match, the placeholder text is shown and SelectedIndex stays -1, so
        ' BTsaveconnections_Click leaves the stored DSN unchanged.
        If CMBdsn.Items.Count > 0 Then
            If CMBdsn.SelectedIndex < 0 Then CMBdsn.Text = "Select dsn name"
            CMBdsn.Enabled = True
        Else
            CMBdsn.Enabled = False
            CMBdsn.Text = "None Available"
        End If
    End Sub

    ''' <summary>
    ''' Lists each top-level Outlook folder as a root node, with children only for its direct
    ''' subfolders whose item type equals MOT and whose name equals foldername exactly. It then
    ''' selects the child whose FullPath contains selectedfoldername, so the saved setting appears
    ''' highlighted.
    ''' </summary>
    Public Sub populate_tree_view(ByVal foldername As String, ByRef TV As TreeView, ByVal MOT As Outlook.OlItemType, ByVal selectedfoldername As String)

        Try
            TV.Nodes.Clear()
            Dim x, y As Integer
            Dim MF As Outlook.MAPIFolder
            Dim A As Outlook.Application = ThisAddIn.trustedapp
            Dim NS As Outlook.NameSpace = A.Session
            ' Outlook COM collections are 1-based, so the loop runs from 1 to Count inclusive.
            For x = 1 To NS.Folders.Count
                Dim tvn As New TreeNode
                Try
                    MF = NS.Folders.Item(x)
                Catch ex As Exception

                    MessageBox.Show("Error reading contact folder(3):" & ex.Message)
                    ' A store that cannot be read is skipped; the message is shown and the
                    ' remaining stores are still listed.
                    Continue For
                End Try

                If Not MF Is Nothing Then
                    tvn.Name = MF.Name
                    tvn.Text = MF.Name
                    For y = 1 To MF.Folders.Count
                        Try
                            Dim msubfolder As Outlook.MAPIFolder = MF.Folders.Item(y)
                            If Not msubfolder Is Nothing AndAlso msubfolder.DefaultItemType = MOT AndAlso msubfolder.Name = foldername Then
                                tvn.Nodes.Add(msubfolder.Name)
                            End If
                        Catch ex As Exception

                            MessageBox.Show("Error reading contact folder:" & ex.Message)

                        End Try
                    Next
                    TV.Nodes.Add(tvn)
                End If
            Next

            ' FullPath joins the node texts with the tree's path separator, for example "Personal
            ' Folders\X" for child X under store "Personal Folders". This is the same form the
            ' folder Save handlers store, so a saved value finds its node here. The loop does not
            ' stop at a match, so the last matching child wins.
            For Each tvn As TreeNode In TV.Nodes
                For Each tvsub As TreeNode In tvn.Nodes
                    If tvsub.FullPath.Trim.Contains(selectedfoldername) Then
                        TV.HideSelection = False
                        TV.SelectedNode = tvsub
                        TV.Focus()
                    End If
                Next

            Next
        Catch ex As Exception

            MessageBox.Show("Error reading contact folders:" & ex.Message)

        End Try
        ' Runs outside the Try, so the tree is expanded and given a selection even after a read
        ' error. Without a match, the first root is selected, and a folder Save handler would then
        ' treat that as a store choice.
        TV.ExpandAll()
        If TV.SelectedNode Is Nothing AndAlso TV.Nodes.Count > 0 Then TV.SelectedNode = TV.Nodes(0)
    End Sub


    ''' <summary>
    ''' Loads the form with the current settings. The trees and the DSN list are filled before the
    ''' text fields are read from the registry.
    ''' </summary>
    Sub New()
        initialize = True ' avoid error messages initially
        InitializeComponent()
        ' The flag stays True while the controls are being filled and is cleared further down.
        initialize = True
        ' Add any initialization after the InitializeComponent() call.
        Me.populate_tree_view(ThisAddIn.CNSTpsvendorcontacts, TVvendors, Outlook.OlItemType.olContactItem, ThisAddIn.PGvendorfolder)
        Me.populate_tree_view(ThisAddIn.CNSTpscustomercontacts, TVcustomers, Outlook.OlItemType.olContactItem, ThisAddIn.PGcustomerfolder)
        Dim registry1 As New registry
        update_cmb_dsn(ThisAddIn.PGdsn) ' this also populates the entries
        TBuserid.Text = registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_user", "", False)
        ' The password is stored encrypted with ThisAddIn.CNSTkey and decrypted here for display.
        ' BTsaveconnections_Click encrypts it again with the same key.
        TBpassword.Text = registry1.DecryptString128Bit(registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_password", "", False), ThisAddIn.CNSTkey)
        TBadditionalparams.Text = registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_additionalparams", "", False)


        LBprocessmessage.Text = registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_status", "No Status available", True)
        LBexpiration.Text = "Product Expiration Date: " & ThisAddIn.PGexpirationDate
        ' AndAlso keeps CInt from running on a non-numeric id. "" or "abc" fail IsNumeric, and "0"
        ' fails the > 0 test, so all three show "not yet activated".
        If IsNumeric(ThisAddIn.PGregistrationid) AndAlso CInt(ThisAddIn.PGregistrationid) > 0 Then
            LBsoftwareactivated.Text = "This product has been activated"

        Else
            LBsoftwareactivated.Text = "This product has not yet been activated"

        End If
        initialize = False

        ' Any value other than the three known strings leaves every radio button unchecked.
        Select Case ThisAddIn.PGhowtoactivate
            Case "manual"
                RBmanual.Checked = True
            Case "auto"
                RBauto.Checked = True
            Case "start"
                RBstart.Checked = True
        End Select
        TBtime.Text = ThisAddIn.PGtime

        ' These flags are stored as Boolean.ToString output ("True"/"False"), and the exact,
        ' case-sensitive comparison with "True" depends on that format. Any other stored text
        ' leaves the box unchecked.
        If ThisAddIn.PGshowstatuswindow = "True" Then
            CBshowstatuswindow.Checked = True
        Else
            CBshowstatuswindow.Checked = False
        End If
        If ThisAddIn.PGinactivevendors = "True" Then
            CBinactivevendors.Checked = True
        Else
            CBinactivevendors.Checked = False
        End If
        If ThisAddIn.PGinactivecustomer = "True" Then
            CBinactivecustomers.Checked = True
        Else
            CBinactivecustomers.Checked = False
        End If
        If ThisAddIn.PGinactivecustomercontacts = "True" Then
            CBsynchronizeinactivecustomercontacts.Checked = True
        Else
            CBsynchronizeinactivecustomercontacts.Checked = False
        End If
        If ThisAddIn.PGinactivevendorcontacts = "True" Then
            CBinactivevendorcontacts.Checked = True
        Else
            CBinactivevendorcontacts.Checked = False
        End If
        If ThisAddIn.PGvendorconversations = "True" Then
            CBvendorconversations.Checked = True
        Else
            CBvendorconversations.Checked = False
        End If

        If ThisAddIn.PGcustomerconversations = "True" Then
            CBcustomerconversations.Checked = True
        Else
            CBcustomerconversations.Checked = False
        End If

        LBlasterror.Text = "Last processing error: " & ThisAddIn.PGerror
        TBsetid.Text = ThisAddIn.PGcustomercontactsetid
        TBvendorsetid.Text = ThisAddIn.PGvendorsetid
        TBsyncback.Text = ThisAddIn.PGsyncbackdays.ToString
    End Sub

    ''' <summary>
    ''' Saves the DSN and credentials. A change from a non-empty stored DSN requires two
    ''' confirmations, and then both sync folders are deleted before the new DSN is written.
    ''' </summary>
    Private Sub BTsaveconnections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTsaveconnections.Click
        Dim registry1 As New registry
        If CMBdsn.SelectedIndex > -1 Then
            ' The deletion path runs only when a DSN was saved before; picking a DSN for the first
            ' time saves it directly.
            If Not String.IsNullOrEmpty(ThisAddIn.PGdsn) AndAlso CMBdsn.Items.Item(CMBdsn.SelectedIndex) <> ThisAddIn.PGdsn Then
                Dim result As DialogResult
                result = MessageBox.Show("You are attempting to change the DSN name, which implies a different server/database.  This action will remove all existing QuaroTra/Peoplesoft folders in outlook because they can not be linked to the new database - New folders will be created. You should run the sync first to ensure that no data is lost. Are you sure you want to continue?", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    result = MessageBox.Show("Are you sure you want to continue??", "Continue?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If result = DialogResult.No Then
                        MsgBox("Save Aborted!")
                        Exit Sub
                    End If
                Else
                    MsgBox("Save Aborted!")
                    Exit Sub
                End If
                Dim myoutlook1 As New myoutlook
                ' The customer folder is deleted first. If either deletion fails, the handler
                ' returns before anything is written, so the old DSN, user and password remain in
                ' effect.
                Dim retval As Boolean = myoutlook1.delete_folder(ThisAddIn.PGcustomerfolder, Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts, Microsoft.Office.Interop.Outlook.OlItemType.olContactItem)
                If Not retval Then
                    MsgBox("I was not successful at deleting/recreating this folder: " & ThisAddIn.PGcustomerfolder & ". You can try to rename it manually.")
                    Exit Sub
                End If
                retval = myoutlook1.delete_folder(ThisAddIn.PGvendorfolder, Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts, Microsoft.Office.Interop.Outlook.OlItemType.olContactItem)
                If Not retval Then
                    MsgBox("I was not successful at deleting/recreating this folder: " & ThisAddIn.PGvendorfolder & ". You can try to rename it manually.")
                    Exit Sub
                End If

            End If

            registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_dsn", CStr(CMBdsn.Items.Item(CMBdsn.SelectedIndex)), False)
            ThisAddIn.PGdsn = CStr(CMBdsn.Items.Item(CMBdsn.SelectedIndex))
        End If

        ' These lines run even when no DSN is selected, so credentials can be saved on their own.
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_user", TBuserid.Text, False)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_additionalparams", TBadditionalparams.Text, False)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_password", registry1.EncryptString128Bit(TBpassword.Text, ThisAddIn.CNSTkey), False)

        ThisAddIn.PGuser = TBuserid.Text
        ThisAddIn.PGadditionalparameters = TBadditionalparams.Text
        ThisAddIn.PGpass = TBpassword.Text
        MessageBox.Show("Connection settings saved!")

    End Sub

    ''' <summary>
    ''' Copies the unsaved form values into the shared ThisAddIn fields before connecting, so those
    ''' fields keep the tested values even if the user never presses Save.
    ''' </summary>
    Private Sub BTtestconnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTtestconnection.Click

        ThisAddIn.PGuser = TBuserid.Text
        ThisAddIn.PGadditionalparameters = TBadditionalparams.Text
        ThisAddIn.PGpass = TBpassword.Text
        If CMBdsn.SelectedIndex > -1 Then ThisAddIn.PGdsn = CStr(CMBdsn.Items.Item(CMBdsn.SelectedIndex))
        Dim peoplesoft1 As New peoplesoft
        Dim odbcconn As System.Data.Odbc.OdbcConnection = peoplesoft1.ps_connection ' open a connection
        ' A connection of Nothing counts as failure, and the reason is read from ThisAddIn.PGerror
        ' rather than from an exception.
        If Not odbcconn Is Nothing Then
            MessageBox.Show("Success!!")
        Else
            MessageBox.Show("Failure: " & ThisAddIn.PGerror)
        End If

    End Sub

    ''' <summary>
    ''' Choosing a root node (Level 0) means "use this store": a subfolder named
    ''' ThisAddIn.CNSTpsvendorcontacts is created under it, and "Root\name" is stored. Choosing a
    ''' child stores its FullPath as it is.
    ''' </summary>
    Private Sub BTsavevendors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTsavevendors.Click
        If Not TVvendors.SelectedNode Is Nothing Then
            If TVvendors.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook

                myoutlook1.create_folder(TVvendors.SelectedNode.Name, ThisAddIn.CNSTpsvendorcontacts, Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts)
                ThisAddIn.PGvendorfolder = TVvendors.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTpsvendorcontacts
            Else
                ThisAddIn.PGvendorfolder = TVvendors.SelectedNode.FullPath.Trim
            End If
        End If
        Dim registry1 As New registry
        ' Without a selection, the current PGvendorfolder is written again unchanged.
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_vendorfolder", ThisAddIn.PGvendorfolder, False)

        ' The tree is rebuilt so that a folder created just above appears and is selected.
        Me.populate_tree_view(ThisAddIn.CNSTpsvendorcontacts, TVvendors, Outlook.OlItemType.olContactItem, ThisAddIn.PGvendorfolder)
        test_account(ThisAddIn.PGvendorfolder, Outlook.OlItemType.olContactItem)
    End Sub
    ''' <summary>
    ''' Confirms the saved folder can be opened. An empty or null result from get_folder is reported
    ''' as an error, and the success message is skipped.
    ''' </summary>
    Public Sub test_account(ByVal foldername As String, ByVal foldertype As Outlook.OlItemType)
        Dim myoutlook1 As New myoutlook
        ' Test this account and see if I can access the proper folder items:
        Dim fstring As String = myoutlook1.get_folder(foldername, foldertype)
        If String.IsNullOrEmpty(fstring) Then
            MsgBox("ERROR: I could not create the necessary xTuple folder. This may be an IMAP type folder which can not be used for Peoplesoft contact sync. Please try another email account for synchronization, or created\ a new outlook file by going into the control panel and running the mail configurator.")
            Exit Sub
        End If
        MessageBox.Show("Current sync folder set to: " & foldername)
    End Sub
    ''' <summary>
    ''' Same flow as BTsavevendors_Click, but using the customer tree, the customer folder constant,
    ''' PGcustomerfolder and the "_customerfolder" registry value.
    ''' </summary>
    Private Sub BTsavecustomers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTsavecustomers.Click
        If Not TVcustomers.SelectedNode Is Nothing Then
            If TVcustomers.SelectedNode.Level = 0 Then
                Dim myoutlook1 As New myoutlook

                myoutlook1.create_folder(TVcustomers.SelectedNode.Name, ThisAddIn.CNSTpscustomercontacts, Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts)
                ThisAddIn.PGcustomerfolder = TVcustomers.SelectedNode.Name.Trim & "\" & ThisAddIn.CNSTpscustomercontacts
            Else
                ThisAddIn.PGcustomerfolder = TVcustomers.SelectedNode.FullPath.Trim
            End If
        End If
        Dim registry1 As New registry
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_customerfolder", ThisAddIn.PGcustomerfolder, False)

        Me.populate_tree_view(ThisAddIn.CNSTpscustomercontacts, TVcustomers, Outlook.OlItemType.olContactItem, ThisAddIn.PGcustomerfolder)
        test_account(ThisAddIn.PGcustomerfolder, Outlook.OlItemType.olContactItem)

    End Sub

    ''' <summary>
    ''' Tab 1 holds the vendor tree and tab 2 the customer tree. Giving the tree focus makes its
    ''' selected node visibly highlighted.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Selected
        Select Case TabControl1.SelectedIndex
            Case 1
                TVvendors.Select()
            Case 2
                TVcustomers.Select()
        End Select
    End Sub

    Private Sub BTsavesyncoptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTsavesyncoptions.Click
        Dim registry1 As New registry
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_time", TBtime.Text.Trim, False)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_showstatuswindow", CBshowstatuswindow.Checked.ToString, False)
        ' At most one radio button can be checked, so at most one of these writes happens. With
        ' none checked, the registry value is left as it was.
        If RBmanual.Checked = True Then

            registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_howtoactivate", "manual", False)

        End If
        If RBauto.Checked = True Then
            registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_howtoactivate", "auto", False)


        End If
        If RBstart.Checked = True Then

            registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_howtoactivate", "start", False)


        End If
        ' Reading the value back keeps PGhowtoactivate equal to what is stored, with "manual" when
        ' nothing has been stored yet.
        ThisAddIn.PGhowtoactivate = registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_howtoactivate", "manual", False)
        ThisAddIn.PGshowstatuswindow = CBshowstatuswindow.Checked.ToString
        ThisAddIn.PGtime = TBtime.Text
        ' Only "auto" starts syncing right away. "manual" and "start" just save the choice.
        If RBauto.Checked = True Then
            ThisAddIn.activate_sync()

        End If

        ThisAddIn.PGcustomercontactsetid = TBsetid.Text.Trim
        ThisAddIn.PGvendorsetid = TBvendorsetid.Text.Trim
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_csetid", TBsetid.Text.Trim, False)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_vsetid", TBvendorsetid.Text.Trim, False)
        ThisAddIn.PGinactivecustomer = CBinactivecustomers.Checked.ToString
        ThisAddIn.PGinactivevendors = CBinactivevendors.Checked.ToString
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_inactivevendors", CBinactivevendors.Checked.ToString, False)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_inactivecustomers", CBinactivecustomers.Checked.ToString, False)

        ThisAddIn.PGinactivevendorcontacts = CBinactivevendorcontacts.Checked.ToString
        ThisAddIn.PGinactivecustomercontacts = CBsynchronizeinactivecustomercontacts.Checked.ToString
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_inactivevc", CBinactivevendorcontacts.Checked.ToString, False)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_inactivecc", CBsynchronizeinactivecustomercontacts.Checked.ToString, False)

        ThisAddIn.PGvendorconversations = CBvendorconversations.Checked.ToString
        ThisAddIn.PGcustomerconversations = CBcustomerconversations.Checked.ToString
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_vendorconversations", CBvendorconversations.Checked.ToString, False)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_customerconversations", CBcustomerconversations.Checked.ToString, False)

        MessageBox.Show("Sync Options Saved")
        ' A non-numeric entry is replaced by 365 before CInt. For example, "abc" becomes "365",
        ' and 365 is saved to both the field and the registry. This runs after the "Sync Options
        ' Saved" message.
        If Not IsNumeric(TBsyncback.Text) Then
            TBsyncback.Text = "365"
        End If
        ThisAddIn.PGsyncbackdays = CInt(TBsyncback.Text)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_syncbackdays", TBsyncback.Text, False)

    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Process.Start with a mailto: URI passes it to the shell, which opens the registered mail
        ' handler with that recipient filled in.
        System.Diagnostics.Process.Start("mailto:info@support.example")
    End Sub
End Class
