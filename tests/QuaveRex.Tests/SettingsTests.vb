Imports Microsoft.Office.Interop
Imports Xunit

<Collection("add-in")>
Public Class SettingsTests
    Private ReadOnly addin As AddInFixture
    Private ReadOnly registry1 As New registry

    Public Sub New(ByVal addin As AddInFixture)
        Me.addin = addin
    End Sub

    ''' <summary>
    ''' The tab page is selected first because a button on a hidden page is not visible, and
    ''' PerformClick raises no click for a control that cannot be selected.
    ''' </summary>
    Private Shared Sub Click(ByVal window As Form, ByVal tab As Integer, ByVal button As String)
        Modal.Find(Of TabControl)(window, "TabControl1").SelectedIndex = tab
        Modal.Find(Of Button)(window, button).PerformClick()
    End Sub

    <Fact>
    Public Sub Vendors_SaveOnAStoreCreatesTheFolderAndKeepsItForTheNextStart()
        ' Clearing the saved vendor folder makes the save build a new folder under the chosen
        ' store.
        ThisAddIn.PGvendorfolder = ""
        Dim script As Modal = Modal.Run(Sub() addin.Click("Peoplesoft Settings"),
            Sub(f)
                Dim tree As TreeView = Modal.Find(Of TreeView)(f, "TVvendors")
                ' With the Archive store node selected, the saved path becomes that store plus
                ' PeoplesoftVendorContacts, as the message and the registry check show.
                tree.SelectedNode = tree.Nodes("Archive")
                Click(f, 1, "BTsavevendors")
            End Sub)
        ' Exactly one message box is expected, so no question or error came up during the save.
        Assert.Equal({"Current sync folder set to: Archive\PeoplesoftVendorContacts"}, script.Messages)
        Assert.Equal("Archive\PeoplesoftVendorContacts", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_vendorfolder", "", False))
        Assert.NotEqual("", New myoutlook().get_folder("Archive\PeoplesoftVendorContacts", Outlook.OlItemType.olContactItem))
    End Sub

    <Fact>
    Public Sub SyncOptions_SaveIsWhatTheNextStartReads()
        Dim reopened As Boolean
        Dim script As Modal = Modal.Run(Sub() addin.Click("Peoplesoft Settings"),
            Sub(f)
                Modal.Find(Of RadioButton)(f, "RBstart").Checked = True
                Modal.Find(Of CheckBox)(f, "CBvendorconversations").Checked = True
                Modal.Find(Of TextBox)(f, "TBvendorsetid").Text = "US001"
                Modal.Find(Of MaskedTextBox)(f, "TBsyncback").Text = "30"
                Click(f, 3, "BTsavesyncoptions")
            End Sub)
        ' Opening the settings a second time checks that the form loads the options just saved,
        ' not only that they reached the registry.
        Modal.Run(Sub() addin.Click("Peoplesoft Settings"),
                  Sub(f) reopened = Modal.Find(Of RadioButton)(f, "RBstart").Checked AndAlso Modal.Find(Of CheckBox)(f, "CBvendorconversations").Checked)
        ' This is restored before the asserts so that a failing assert cannot leave the shared
        ' activation mode at start for the other tests in the collection.
        ThisAddIn.PGhowtoactivate = "manual"
        Assert.Equal({"Sync Options Saved"}, script.Messages)
        Assert.True(reopened)
        ' Each default passed to read_registry_value differs from the expected value, so every
        ' assert proves that the value was really written.
        Assert.Equal("start", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_howtoactivate", "manual", False))
        Assert.Equal("True", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_vendorconversations", "False", False))
        Assert.Equal("US001", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_vsetid", "SHARE", False))
        Assert.Equal("30", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_syncbackdays", "365", False))
    End Sub

    <Fact>
    Public Sub Connections_ListsTheDsnTestsItAndSavesTheCredentials()
        ThisAddIn.PGdsn = "PeopleSoft"
        Dim listed As New List(Of String)
        Dim script As Modal = Modal.Run(Sub() addin.Click("Peoplesoft Settings"),
            Sub(f)
                ' The items are read inside the step, while the window is still open, because the
                ' window is closed once the steps run out.
                listed.AddRange(Modal.Find(Of ComboBox)(f, "CMBdsn").Items.Cast(Of String))
                Modal.Find(Of TextBox)(f, "TBuserid").Text = "psuser"
                Modal.Find(Of TextBox)(f, "TBpassword").Text = "pw2"
                Modal.Find(Of TextBox)(f, "TBadditionalparams").Text = "Timeout=5"
                ' Test and save run in one visit to the window, so their two message boxes arrive
                ' in that order.
                Click(f, 0, "BTtestconnection")
                Click(f, 0, "BTsaveconnections")
            End Sub)
        Assert.Contains("PeopleSoft", listed)
        Assert.Equal({"Success!!", "Connection settings saved!"}, script.Messages)
        Assert.Equal("PeopleSoft", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_dsn", "", False))
        Assert.Equal("psuser", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_user", "", False))
        Assert.Equal("Timeout=5", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_additionalparams", "", False))
        ' The password is stored encrypted with the add-in key, so it is decrypted before
        ' comparing.
        Assert.Equal("pw2", registry1.DecryptString128Bit(registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_password", "", False), ThisAddIn.CNSTkey))
    End Sub

    <Fact>
    Public Sub Connections_ADsnThatDoesNotOpenFails()
        ThisAddIn.PGdsn = "Nowhere"
        Dim script As Modal = Modal.Run(Sub() addin.Click("Peoplesoft Settings"), Sub(f) Click(f, 0, "BTtestconnection"))
        ' This is reset right after the run, before the assert, so the next test sees the working
        ' DSN even if this one fails.
        ThisAddIn.PGdsn = "PeopleSoft"
        ' Only one message box appears, and its text carries the connection error after the
        ' Failure prefix.
        Assert.StartsWith("Failure: Connection error: ", Assert.Single(script.Messages))
    End Sub

    <Fact>
    Public Sub Connections_ChangingTheSavedDsnAsksTwiceThenRecreatesBothFolders()
        Dim vendors As Outlook.MAPIFolder = addin.ContactFolder("VendorsOfOldDsn")
        Dim customers As Outlook.MAPIFolder = addin.ContactFolder("CustomersOfOldDsn")
        ' Each folder gets one saved contact so that recreating it shows up afterwards as an empty
        ' folder.
        CType(vendors.Items.Add(Outlook.OlItemType.olContactItem), Outlook.ContactItem).Save()
        CType(customers.Items.Add(Outlook.OlItemType.olContactItem), Outlook.ContactItem).Save()
        ThisAddIn.PGvendorfolder = "Personal Folders\VendorsOfOldDsn"
        ThisAddIn.PGcustomerfolder = "Personal Folders\CustomersOfOldDsn"
        ' This shared step selects the test DSN and saves; because it differs from the saved
        ' OldDsn, the save asks questions first.
        Dim choosePeopleSoft As Action(Of Form) =
            Sub(f)
                Dim dsn As ComboBox = Modal.Find(Of ComboBox)(f, "CMBdsn")
                dsn.SelectedIndex = dsn.Items.IndexOf("PeopleSoft")
                Click(f, 0, "BTsaveconnections")
            End Sub

        ThisAddIn.PGdsn = "OldDsn"
        ' When every message box is answered No, the save is aborted, the DSN stays OldDsn and the
        ' last message reads Save Aborted!.
        Dim declined As Modal = Modal.Run(DialogResult.No, Sub() addin.Click("Peoplesoft Settings"), choosePeopleSoft)
        Assert.Equal("OldDsn", ThisAddIn.PGdsn)
        ' When the boxes are answered Yes, the run shows three message boxes, the DSN switches,
        ' and both old folders come back empty.
        Dim accepted As Modal = Modal.Run(Sub() addin.Click("Peoplesoft Settings"), choosePeopleSoft)

        Assert.Equal("Save Aborted!", declined.Messages.Last)
        Assert.Equal(3, accepted.Messages.Count)
        Assert.Equal("PeopleSoft", ThisAddIn.PGdsn)
        Assert.Equal(0, addin.ContactFolder("VendorsOfOldDsn").Items.Count)
        Assert.Equal(0, addin.ContactFolder("CustomersOfOldDsn").Items.Count)
    End Sub
End Class
