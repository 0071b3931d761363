Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Xunit

''' <summary>
''' Starts the add-in once for all tests, as the Outlook stand-in's host does, after writing the
''' settings that an earlier session saved and leaving that session's "Peoplesoft" popup behind.
''' </summary>
Public Class AddInFixture
    Public ReadOnly App As Outlook.Application
    Public ReadOnly SettingsAtStart As String

    Public Sub New()
        Dim registry1 As New registry
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_dsn", "PeopleSoft")
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_password", registry1.EncryptString128Bit("secret", ThisAddIn.CNSTkey))
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_vsetid", "US001")
        App = New Outlook.Application()
        Dim earlier As Microsoft.Office.Core.CommandBarControl = App.ActiveExplorer.CommandBars.ActiveMenuBar.Controls.Add(Microsoft.Office.Core.MsoControlType.msoControlPopup)
        earlier.Tag = "Peoplesoft Menu"
        OutlookStub.Host.Start(GetType(ThisAddIn).Assembly, App)
        SettingsAtStart = ThisAddIn.PGdsn & "|" & ThisAddIn.PGpass & "|" & ThisAddIn.PGvendorsetid & "|" & ThisAddIn.PGregistrationid
    End Sub

    ''' <summary>The add-in's popups on the menu bar.</summary>
    Public Function Popups() As List(Of Microsoft.Office.Core.CommandBarPopup)
        Dim found As New List(Of Microsoft.Office.Core.CommandBarPopup)
        Dim bar As Microsoft.Office.Core.CommandBar = App.ActiveExplorer.CommandBars.ActiveMenuBar
        For i As Integer = 1 To bar.Controls.Count
            If bar.Controls.Item(i).Tag = "Peoplesoft Menu" Then found.Add(bar.Controls.Item(i))
        Next
        Return found
    End Function

    ''' <summary>Clicks the add-in's menu item with this caption, as a person does.</summary>
    Public Sub Click(ByVal caption As String)
        Dim menu As Microsoft.Office.Core.CommandBarPopup = Popups()(0)
        For i As Integer = 1 To menu.Controls.Count
            If menu.Controls.Item(i).Caption = caption Then
                CType(menu.Controls.Item(i), Microsoft.Office.Core.CommandBarButton).Execute()
                Return
            End If
        Next
        Throw New ArgumentException("no menu item " & caption)
    End Sub

    ''' <summary>The contact folder below "Personal Folders", created when missing.</summary>
    Public Function ContactFolder(ByVal name As String) As Outlook.MAPIFolder
        Dim store As Outlook.MAPIFolder = App.Session.Folders.Item("Personal Folders")
        For i As Integer = 1 To store.Folders.Count
            If store.Folders.Item(i).Name = name Then Return store.Folders.Item(i)
        Next
        Return store.Folders.Add(name, Outlook.OlDefaultFolders.olFolderContacts)
    End Function
End Class

<CollectionDefinition("add-in")>
Public Class AddInCollection
    Implements ICollectionFixture(Of AddInFixture)
End Class

''' <summary>
''' Drives the modal windows that an action opens: each tick of a timer looks at the newest modal
''' window; a message box is answered (Yes unless told otherwise; its text kept in Messages), any other window is handed to
''' the next step and closed once no step is left (or a step failed).
''' </summary>
Public Class Modal
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answer As DialogResult
    Private ReadOnly steps As Queue(Of Action(Of Form))
    Private failure As Exception
    Private stepping As Boolean

    Private Sub New(ByVal answer As DialogResult, ByVal steps As Action(Of Form)())
        Me.answer = answer
        Me.steps = New Queue(Of Action(Of Form))(steps)
    End Sub

    Public Shared Function Run(ByVal action As Action, ByVal ParamArray steps As Action(Of Form)()) As Modal
        Return Run(DialogResult.Yes, action, steps)
    End Function

    Public Shared Function Run(ByVal answer As DialogResult, ByVal action As Action, ByVal ParamArray steps As Action(Of Form)()) As Modal
        Dim script As New Modal(answer, steps)
        Using timer As New Timer
            timer.Interval = 50
            AddHandler timer.Tick, AddressOf script.Tick
            timer.Start()
            action()
            timer.Stop()
        End Using
        If Not script.failure Is Nothing Then Throw New Exception("a step failed", script.failure)
        Return script
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
        If top Is Nothing Then Return
        Dim text As FieldInfo = top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If Not text Is Nothing Then
            Messages.Add(CStr(text.GetValue(top)))
            top.DialogResult = answer
        ElseIf stepping Then
            Return
        ElseIf steps.Count = 0 Then
            top.Close()
        Else
            ' Posted, not called: Mono fires no timer again while its Tick runs, and a step's
            ' message box must still be answered.
            stepping = True
            top.BeginInvoke(New Action(Of Action(Of Form), Form)(AddressOf RunStep), steps.Dequeue(), top)
        End If
    End Sub

    Private Sub RunStep(ByVal stepToRun As Action(Of Form), ByVal window As Form)
        Try
            stepToRun(window)
        Catch ex As Exception
            failure = ex
            steps.Clear()
        End Try
        stepping = False
    End Sub

    ''' <summary>The control of that name anywhere on the window.</summary>
    Public Shared Function Find(Of T As Control)(ByVal window As Form, ByVal name As String) As T
        Return CType(window.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Public Shared Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > deadline Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function
End Class
