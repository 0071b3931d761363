Imports Xunit

''' <summary>
''' The "add-in" collection shares one AddInFixture, and xUnit runs these tests one at a time, so
''' the static id and the listening port are never used by two tests at once.
''' </summary>
<Collection("add-in")>
Public Class ActivationTests
    Private ReadOnly addin As AddInFixture
    Private ReadOnly registry1 As New registry

    Public Sub New(ByVal addin As AddInFixture)
        Me.addin = addin
        ' xUnit builds a new instance for each test, so every test starts unregistered with "0".
        ThisAddIn.PGregistrationid = "0"
    End Sub

    ''' <summary>Opens Activate, types the key and clicks the button; returns the messages shown.</summary>
    Private Function Activate(ByVal key As String, ByVal button As String) As List(Of String)
        Return Modal.Run(Sub() addin.Click("Activate"),
            Sub(f)
                Modal.Find(Of TextBox)(f, "TBkey").Text = key
                Modal.Find(Of Button)(f, button).PerformClick()
            End Sub).Messages
    End Function

    <Fact>
    Public Sub Activation_RefusedByTheServiceStoresNothing()
        Dim server As New RegistrationStub.RefusingServer(RegistrationStub.RefusingServer.DefaultAddress)
        server.Start()
        Try
            ' Assert.Single requires exactly one message, and it must carry the server's fault
            ' text.
            Assert.Contains("Registration refused", Assert.Single(Activate("KEY-1234", "BTactivate")))
            Assert.Contains("Registration refused", Assert.Single(Activate("KEY-1234", "BTdeauthorize")))
        Finally
            ' Closing the listener in Finally frees the address, so later tests find no server
            ' there.
            server.Stop()
        End Try
        Assert.Equal("0", ThisAddIn.PGregistrationid)
        Assert.Equal("0", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan1", "0", True))
        Assert.Equal("", registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan2", "", True))
    End Sub

    <Fact>
    Public Sub Activation_AsksForAnEmptyKeyBeforeAnyCall()
        ' A one-space key counts as empty.
        Assert.Equal({"Please enter your product key."}, Activate(" ", "BTactivate"))
    End Sub

    <Fact>
    Public Sub Activation_WithTheServiceUnreachableShowsAMessage()
        Assert.StartsWith("The registration service did not accept the request: ", Assert.Single(Activate("KEY-1234", "BTactivate")))
        Assert.Equal("0", ThisAddIn.PGregistrationid)
    End Sub
End Class
