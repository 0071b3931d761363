' Runs as an Outlook add-in. At startup it loads sync settings and registration data from the
' registry into shared fields, rebuilds a custom popup on the explorer's menu bar, and may start a
' sync straight away. The shared PG fields hold this state for the whole add-in, so they are
' filled before the menu exists and before any button can be clicked. Each menu button is wired to
' a handler that checks the button's caption before opening a form, so the captions in AddMenuBar
' and in the handlers must match exactly. Errors while building or clearing the menu are shown in
' a message box rather than propagated.
Imports System.Windows.Forms
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Net.Mail

Public Class ThisAddIn
    ''' <summary>
    ''' Key passed to DecryptString128Bit when the stored password is read at startup. It must be
    ''' the key the stored value was encrypted with, or decryption yields nothing usable.
    ''' </summary>
    Public Const CNSTkey As String = "ENCRYPTION_KEY_PLACEHOLDER"
    Public Const CNSTversion As String = "2.0"
    Public Const CNSTpsvendorcontacts As String = "PeoplesoftVendorContacts"
    Public Const CNSTpscustomercontacts As String = "PeoplesoftCustomerContacts"
    ''' <summary>
    ''' Registry path used by every read in ThisAddIn_Startup.
    ''' </summary>
    Public Const CNSTregistryhive As String = "SOFTWARE\dravitra.com\peoplesoft\outlook\"
    Public Const CNSTthisproduct As String = "QuaroTra"
    Public Shared PGdsn As String
    Public Shared trustedapp As Microsoft.Office.Interop.Outlook.Application
    Private cbMenuBar As Microsoft.Office.Core.CommandBar
    Private cbMenu As Microsoft.Office.Core.CommandBarPopup
    Private cbMenuItem1 As Microsoft.Office.Core.CommandBarButton
    Private cbMenuItem2 As Microsoft.Office.Core.CommandBarButton
    Private cbMenuItem3 As Microsoft.Office.Core.CommandBarButton
    Private cbMenuItem4 As Microsoft.Office.Core.CommandBarButton
    Private cbMenuItem5 As Microsoft.Office.Core.CommandBarButton
    ''' <summary>
    ''' Tag that AddMenuBar gives the popup. RemoveMenubar deletes any visible popup carrying this
    ''' tag, so it has to identify this add-in's menu.
    ''' </summary>
    Private sTag As String = "Peoplesoft Menu"
    Public Shared PGsyncmode As Integer = 0
    ''' <summary>
    ''' Startup replaces the initial -7 with the registry value, whose default is 365.
    ''' </summary>
    Public Shared PGsyncbackdays As Integer = -7
    Public Shared PGerror As String = ""
    ''' <summary>
    ''' These flags are held as the text read from the registry, such as "FALSE" or "False", not as
    ''' Booleans.
    ''' </summary>
    Public Shared PGinactivecustomer As String = "FALSE"
    Public Shared PGinactivevendors As String = "FALSE"
    Public Shared PGinactivevendorcontacts As String = "FALSE"
    Public Shared PGinactivecustomercontacts As String = "FALSE"
    Public Shared PGuser As String = ""
    Public Shared PGpass As String = ""
    Public Shared PGtime As String = ""
    Public Shared PGadditionalparameters As String = ""
    Public Shared PGdefaulttime As String = "1"
    Public Shared PGvendorfolder As String = ""
    Public Shared PGcustomerfolder As String = ""
    Public Shared PGmanualactivation As String = ""
    Public Shared PGcalendarfolder As String = ""
    Public Shared PGregistrationid As String = ""
    Public Shared PGalarmfolder As String = ""
    ''' <summary>
    ''' activate_sync compares this with "auto" and "start". Any other value, including the default
    ''' "manual", leaves syncing to the menu item.
    ''' </summary>
    Public Shared PGhowtoactivate As String = "manual"
    Public Shared PGexiskey As String = ""
    Public Shared PGexpirationDate As String = ""
    Public Shared PGincidentsfolder As String = ""
    Public Shared PGaccountsfolder As String = ""
    Public Shared PGopportunityfolder As String = ""
    Public Shared PGtodosfolder As String = ""
    Public Shared PGprojecttasksfolder As String = ""
    ''' <summary>
    ''' Kept as text and converted with CBool in MenuItem3_Click, so it must hold text CBool
    ''' accepts, such as "True" or "False". Other text raises InvalidCastException when the sync
    ''' item is clicked.
    ''' </summary>
    Public Shared PGshowstatuswindow As String = "True"
    Public Shared PGcustomercontactsetid As String = "SHARE"
    Public Shared PGvendorsetid As String = "SHARE"
    Public Shared PGcustomerconversations As String = "False"
    Public Shared PGvendorconversations As String = "False"
    Public Shared PGsyncemail As Boolean = False
    Public Shared PGemailaccount As String = ""
    Public Shared PGcontactusersync As String = ""
    Public Shared PGadditionaluser As String = ""

    Private WithEvents inspectors As Microsoft.Office.Interop.Outlook.Inspectors
    ''' <summary>
    ''' Starts a sync without user action when the activation mode is "auto" or "start". For
    ''' example, "start" matches the second test and builds the progress form. Here it is built with
    ''' an empty mode string and not shown, unlike the menu path, which passes "auto" and calls
    ''' Show.
    ''' </summary>
    Public Shared Sub activate_sync()


        If PGhowtoactivate = "auto" Or PGhowtoactivate = "start" Then
            Dim p As New progress("")
        End If
    End Sub
    ''' <summary>
    ''' Order matters here: trustedapp and the settings are set before the menu is built and before
    ''' activate_sync runs, because activate_sync tests the PGhowtoactivate value read below.
    ''' </summary>
    Private Sub ThisAddIn_Startup(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Startup
        Dim reg As New registry
        trustedapp = Me.Application
        PGvendorfolder = reg.read_registry_value(CNSTregistryhive, "_vendorfolder", "", False)
        PGcustomerfolder = reg.read_registry_value(CNSTregistryhive, "_customerfolder", "", False)
        PGhowtoactivate = reg.read_registry_value(CNSTregistryhive, "_howtoactivate", "manual", False)
        PGshowstatuswindow = reg.read_registry_value(CNSTregistryhive, "_showstatuswindow", "True", False)
        ' The three registration values are read with True as the last argument, unlike the other
        ' settings. When nothing is stored, the expiry falls back to today's date in the current
        ' culture's short format.
        PGregistrationid = reg.read_registry_value(CNSTregistryhive, "_seltevan1", "0", True)
        PGexiskey = reg.read_registry_value(CNSTregistryhive, "_seltevan2", "", True)
        PGexpirationDate = reg.read_registry_value(CNSTregistryhive, "_seltevan3", Date.Now.ToShortDateString, True)
        PGemailaccount = reg.read_registry_value(CNSTregistryhive, "_EmailAccount", "", False)
        ' The default is the integer 365 and the result goes into an Integer field, so the stored
        ' value must convert to a whole number.
        PGsyncbackdays = reg.read_registry_value(CNSTregistryhive, "_syncbackdays", 365, False)
        PGdsn = reg.read_registry_value(CNSTregistryhive, "_dsn", "", False)
        PGuser = reg.read_registry_value(CNSTregistryhive, "_user", "", False)
        ' The stored password is decrypted with CNSTkey. When nothing is stored, the empty default
        ' is what gets decrypted.
        PGpass = reg.DecryptString128Bit(reg.read_registry_value(CNSTregistryhive, "_password", "", False), CNSTkey)
        PGadditionalparameters = reg.read_registry_value(CNSTregistryhive, "_additionalparams", "", False)
        PGtime = reg.read_registry_value(CNSTregistryhive, "_time", "45", False)
        PGcustomercontactsetid = reg.read_registry_value(CNSTregistryhive, "_csetid", "SHARE", False)
        PGvendorsetid = reg.read_registry_value(CNSTregistryhive, "_vsetid", "SHARE", False)
        PGinactivecustomer = reg.read_registry_value(CNSTregistryhive, "_inactivecustomers", "False", False)
        PGinactivevendors = reg.read_registry_value(CNSTregistryhive, "_inactivevendors", "False", False)
        PGinactivevendorcontacts = reg.read_registry_value(CNSTregistryhive, "_inactivevc", "False", False)
        PGinactivecustomercontacts = reg.read_registry_value(CNSTregistryhive, "_inactivecc", "False", False)
        PGvendorconversations = reg.read_registry_value(CNSTregistryhive, "_vendorconversations", "False", False)
        PGcustomerconversations = reg.read_registry_value(CNSTregistryhive, "_customerconversations", "False", False)



        ' Clears any popup tagged sTag before AddMenuBar runs, so a popup left on the menu bar
        ' does not appear twice. RemoveMenubar already loops until none remain.
        RemoveMenubar() '' just incase
        RemoveMenubar()
        AddMenuBar()
        activate_sync()
    End Sub
    ''' <summary>
    ''' Opens the settings form modally. The caption test makes the handler act only for the button
    ''' it was meant for.
    ''' </summary>
    Public Sub MenuItem1_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "Peoplesoft Settings" Then
            Dim dbparam As New dbparam
            dbparam.ShowDialog()
        End If
    End Sub
    Public Sub MenuItem2_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "About" Then
            Dim obj As New AboutBox
            obj.ShowDialog()
        End If
    End Sub
    Public Sub MenuItem4_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "Activate" Then
            Dim reg As New Registration
            reg.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Creates the progress form in "auto" mode on every click. It is displayed only when
    ''' PGshowstatuswindow converts to True; otherwise the form is created but never shown.
    ''' </summary>
    Public Sub MenuItem3_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        If buttonControl.Caption = "Sync Peoplesoft --> Outlook" Then
            Dim f1 As New progress("auto")
            If CBool(PGshowstatuswindow) Then
                f1.Show()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes every visible popup tagged sTag from the active menu bar, searching nested controls
    ''' too (the last two FindControl arguments). Any exception, such as one raised when there is no
    ''' active explorer, ends the loop and is shown in a message box.
    ''' </summary>
    Private Sub RemoveMenubar()
        Try
            Dim oControl As Microsoft.Office.Core.CommandBarPopup
            Dim cBar As Microsoft.Office.Core.CommandBar

            Do
                ' The menu bar is fetched again on each pass because every deletion changes its
                ' controls. The loop ends only when FindControl returns Nothing.
                cBar = Me.Application.ActiveExplorer.CommandBars.ActiveMenuBar
                oControl = cBar.FindControl(Microsoft.Office.Core.MsoControlType.msoControlPopup, System.Type.Missing, sTag, True, True)
                If oControl Is Nothing Then
                    Exit Do
                Else
                    oControl.Delete(True)
                End If
            Loop
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the "Peoplesoft" popup, tagged sTag so that RemoveMenubar finds it, to the explorer's menu
    ''' bar. The buttons carry the captions that the click handlers test.
    ''' </summary>
    Private Sub AddMenuBar()
        Try
            cbMenuBar = Me.Application.ActiveExplorer.CommandBars.ActiveMenuBar
            ' Passing True for Temporary makes Office discard the popup when Outlook closes,
            ' instead of saving it with the user's command bars.
            cbMenu = cbMenuBar.Controls.Add(Microsoft.Office.Core.MsoControlType.msoControlPopup, System.Type.Missing, System.Type.Missing, System.Type.Missing, True)
            cbMenu.Caption = "Peoplesoft"
            cbMenu.Tag = sTag
            cbMenuItem1 = AddMenuItem("Peoplesoft Settings")
            ' The buttons are held in fields rather than locals. This keeps their COM wrappers
            ' referenced, so their Click handlers keep firing after AddMenuBar returns.
            AddHandler cbMenuItem1.Click, AddressOf MenuItem1_Click
            cbMenuItem2 = AddMenuItem("About")
            AddHandler cbMenuItem2.Click, AddressOf MenuItem2_Click
            cbMenuItem3 = AddMenuItem("Sync Peoplesoft --> Outlook")
            AddHandler cbMenuItem3.Click, AddressOf MenuItem3_Click
            cbMenuItem4 = AddMenuItem("Activate")
            AddHandler cbMenuItem4.Click, AddressOf MenuItem4_Click
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a caption-only temporary button under cbMenu, so AddMenuBar must create cbMenu before
    ''' calling this.
    ''' </summary>
    Private Function AddMenuItem(ByVal caption As String) As Microsoft.Office.Core.CommandBarButton
        Dim button As Microsoft.Office.Core.CommandBarButton = cbMenu.Controls.Add(Microsoft.Office.Core.MsoControlType.msoControlButton, System.Type.Missing, System.Type.Missing, System.Type.Missing, True)
        button.Style = Microsoft.Office.Core.MsoButtonStyle.msoButtonCaption
        button.Caption = caption
        Return button
    End Function
    Private Sub ShowCommandBars()

    End Sub
    ''' <summary>
    ''' Subclasses AxHost only to reach its protected shared GetIPictureFromPicture. That method
    ''' converts a System.Drawing image into the IPictureDisp form used by Office command bar
    ''' pictures.
    ''' </summary>
    Public Class ConvertImage 'inherit design code functions
        Inherits System.Windows.Forms.AxHost

        Public Sub New()
            'specify design code class identifier for configuring
            MyBase.New("59EE46BA-677D-4d20-BF10-8D8067CB8B32")

        End Sub


        Public Shared Function Convert(ByVal Image As System.Drawing.Image) As stdole.IPictureDisp
            Return System.Windows.Forms.AxHost.GetIPictureFromPicture(Image)
        End Function
    End Class
    ''' <summary>
    ''' Loads the exislogo icon resource and lets an ImageList turn the icon into an Image before
    ''' converting it. On any exception it shows the message and returns Nothing.
    ''' </summary>
    Private Function getImage() As stdole.IPictureDisp
        Dim img As stdole.IPictureDisp = Nothing
        Try
            Dim bm As System.Drawing.Icon
            bm = My.Resources.exislogo
            Dim imglist As New ImageList
            imglist.Images.Add(bm)
            img = ConvertImage.Convert(imglist.Images(0))
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
        Return img
    End Function

End Class
