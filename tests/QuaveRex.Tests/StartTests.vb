Imports Xunit

<Collection("add-in")>
Public Class StartTests
    Private ReadOnly addin As AddInFixture

    Public Sub New(ByVal addin As AddInFixture)
        Me.addin = addin
    End Sub

    <Fact>
    Public Sub Start_ReadsSavedSettingsAndPutsOnePeoplesoftMenu()
        ' The password comes back decrypted with the add-in key, and the registration ID reads 0
        ' because the fixture wrote none.
        Assert.Equal("PeopleSoft|secret|US001|0", addin.SettingsAtStart)
        ' The popup the fixture left from an earlier session is gone, so start leaves exactly one
        ' popup rather than adding a second.
        Dim menu As Microsoft.Office.Core.CommandBarPopup = Assert.Single(addin.Popups())
        Assert.Equal("Peoplesoft", menu.Caption)
        Dim captions As New List(Of String)
        For i As Integer = 1 To menu.Controls.Count
            captions.Add(menu.Controls.Item(i).Caption)
        Next
        ' The menu items must appear in this order.
        Assert.Equal(New String() {"Peoplesoft Settings", "About", "Sync Peoplesoft --> Outlook", "Activate"}, captions)
    End Sub

    <Fact>
    Public Sub About_ShowsProductAndVersion()
        Dim shown As String = ""
        Modal.Run(Sub() addin.Click("About"),
                  Sub(f) shown = Modal.Find(Of Label)(f, "LBproduct").Text & " " & Modal.Find(Of Label)(f, "LBversion").Text)
        Assert.Equal("QuaroTra - Peoplesoft contacts for Outlook Version 2.0", shown)
    End Sub
End Class
