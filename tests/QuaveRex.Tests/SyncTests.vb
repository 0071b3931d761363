Imports Microsoft.Office.Interop
Imports Xunit

<Collection("add-in")>
Public Class SyncTests
    Private ReadOnly addin As AddInFixture
    Private ReadOnly vendors As Outlook.MAPIFolder
    Private ReadOnly customers As Outlook.MAPIFolder
    Private ReadOnly registry1 As New registry

    ''' <summary>
    ''' Each test starts from the stand-in's DSN, the trial, setid SHARE, active rows only, both
    ''' conversation options on with 30 days back, and two empty contact folders.
    ''' </summary>
    Public Sub New(ByVal addin As AddInFixture)
        ' xUnit builds a new instance for every test, while the add-in and its shared settings
        ' live in the fixture, so each value is reset here to undo whatever an earlier test
        ' changed.
        Me.addin = addin
        ThisAddIn.PGdsn = "PeopleSoft"
        ThisAddIn.PGuser = ""
        ThisAddIn.PGadditionalparameters = ""
        ThisAddIn.PGregistrationid = "0"
        ThisAddIn.PGvendorsetid = "SHARE"
        ThisAddIn.PGcustomercontactsetid = "SHARE"
        ThisAddIn.PGinactivevendors = "False"
        ThisAddIn.PGinactivecustomer = "False"
        ThisAddIn.PGinactivevendorcontacts = "False"
        ThisAddIn.PGinactivecustomercontacts = "False"
        ThisAddIn.PGvendorconversations = "True"
        ThisAddIn.PGcustomerconversations = "True"
        ThisAddIn.PGsyncbackdays = 30
        ThisAddIn.PGhowtoactivate = "manual"
        vendors = addin.ContactFolder("PeoplesoftVendorContacts")
        customers = addin.ContactFolder("PeoplesoftCustomerContacts")
        ' Both folders are emptied rather than recreated, so the paths set below keep pointing at
        ' them.
        Empty(vendors)
        Empty(customers)
        ThisAddIn.PGvendorfolder = "Personal Folders\PeoplesoftVendorContacts"
        ThisAddIn.PGcustomerfolder = "Personal Folders\PeoplesoftCustomerContacts"
    End Sub

    ''' <summary>
    ''' Item 1 is always the one removed, because Outlook collections start at 1 and shift down
    ''' after each removal.
    ''' </summary>
    Private Shared Sub Empty(ByVal folder As Outlook.MAPIFolder)
        Do While folder.Items.Count > 0
            folder.Items.Remove(1)
        Loop
    End Sub

    ''' <summary>
    ''' Returns the first contact with that full name, or Nothing when no contact matches.
    ''' </summary>
    Private Shared Function Contact(ByVal folder As Outlook.MAPIFolder, ByVal name As String) As Outlook.ContactItem
        For i As Integer = 1 To folder.Items.Count
            If CType(folder.Items.Item(i), Outlook.ContactItem).FullName = name Then Return folder.Items.Item(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The add-in keeps its last sync status encrypted in the registry, so it is read with the
    ''' decrypt flag.
    ''' </summary>
    Private Function LastStatus() As String
        Return registry1.read_registry_value(ThisAddIn.CNSTregistryhive, "_status", "", True)
    End Function

    ''' <summary>Clicks the menu's sync and waits until the status window shows the result.</summary>
    Private Function SyncFromMenu() As String
        ' Turning the status window on makes the sync open a progress form, and Single requires
        ' exactly one to be open.
        ThisAddIn.PGshowstatuswindow = "True"
        addin.Click("Sync Peoplesoft --> Outlook")
        Dim window As Form = Application.OpenForms.OfType(Of progress)().Single()
        Dim status As Label = Modal.Find(Of Label)(window, "LBstatus")
        ' Waits up to the default 30 seconds for the label to show the final Last sync line.
        Assert.True(Modal.Pump(Function() status.Text.StartsWith("Last sync")))
        Dim shown As String = status.Text
        ' The window is closed so that the next call again finds a single progress form.
        window.Close()
        Return shown
    End Function

    <Fact>
    Public Sub Sync_WritesTheTrialsContactsWithPhonesAndConversationsThenUpdatesWithoutDuplicates()
        ' Without a registration ID the trial limit gives ten rows of each kind, so the first sync
        ' adds ten contacts to each folder.
        Dim first As String = SyncFromMenu()
        Assert.Equal(10, vendors.Items.Count)
        Assert.Equal(10, customers.Items.Count)
        Dim emily As Outlook.ContactItem = Contact(vendors, "Emily Carter")
        Assert.Equal("Northgate Office Supply Inc", emily.CompanyName)
        Assert.Equal("100 Harbor Way" & vbCrLf & "Suite 300", emily.BusinessAddressStreet)
        Assert.NotEqual("", emily.BusinessTelephoneNumber)
        Assert.NotEqual("", emily.BusinessFaxNumber)
        Assert.NotEqual("", emily.MobileTelephoneNumber)
        ' The body splits on blank lines into exactly two blocks.
        Assert.Equal(2, emily.Body.Split({vbCrLf & vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Length)
        Dim megan As Outlook.ContactItem = Contact(customers, "Megan Holloway")
        Assert.Equal("megan.holloway@lakeside.example.com", megan.Email1Address)
        Assert.Equal("216/555-0160", megan.BusinessTelephoneNumber)
        Assert.Contains("10 added", first)

        ' A change made in Outlook is overwritten by the next sync and counted as one update,
        ' while the other nine vendor contacts count as neither added nor updated.
        emily.CompanyName = "changed in Outlook"
        emily.Save()
        Dim second As String = SyncFromMenu()
        Assert.Equal(10, vendors.Items.Count)
        Assert.Equal(10, customers.Items.Count)
        Assert.Equal("Northgate Office Supply Inc", Contact(vendors, "Emily Carter").CompanyName)
        Assert.Contains("Vendor contacts: 10 read, 0 added, 1 updated.", second)

        Dim systemStatus As String = ""
        ' The settings window shows the last sync status text and the activation state.
        Modal.Run(Sub() addin.Click("Peoplesoft Settings"),
                  Sub(f) systemStatus = Modal.Find(Of Label)(f, "LBprocessmessage").Text & "|" & Modal.Find(Of Label)(f, "LBsoftwareactivated").Text)
        Assert.Equal(second & "|This product has not yet been activated", systemStatus)
    End Sub

    <Fact>
    Public Sub AutomaticSync_RunsOnceAtStartAndAgainEveryPGtimeMinutesInAuto()
        ' In start mode activate_sync runs one sync; after the folder is emptied, three seconds of
        ' pumping with no refill show that nothing repeats it.
        ThisAddIn.PGhowtoactivate = "start"
        ThisAddIn.activate_sync()
        Assert.True(Modal.Pump(Function() vendors.Items.Count = 10))
        Empty(vendors)
        Modal.Pump(Function() False, 3)
        Assert.Equal(0, vendors.Items.Count)

        ThisAddIn.PGhowtoactivate = "auto"
        ' PGtime counts minutes, so 0.02 gives a timer of about 1.2 seconds, and the emptied
        ' folder fills again well within the 30-second pump.
        ThisAddIn.PGtime = "0.02"
        ThisAddIn.activate_sync()
        Assert.True(Modal.Pump(Function() vendors.Items.Count = 10))
        Empty(vendors)
        Dim again As Boolean = Modal.Pump(Function() vendors.Items.Count = 10)
        ' The mode is set back to manual and the loop pumped for three seconds before the assert,
        ' so the repeating sync stops while this test still runs.
        ThisAddIn.PGhowtoactivate = "manual"
        Modal.Pump(Function() False, 3)
        Assert.True(again)
    End Sub

    <Fact>
    Public Sub Trial_TakesTenRowsOfEachUntilRegistered()
        ' With registration ID 0 each query is held to ten rows; setting ID 7 lifts the limit to
        ' all twelve active rows.
        Dim peoplesoft1 As New peoplesoft
        Using con As System.Data.Odbc.OdbcConnection = peoplesoft1.ps_connection
            Assert.Equal(10, peoplesoft1.get_vendor_contacts(con).Rows.Count)
            Assert.Equal(10, peoplesoft1.get_customer_contacts(con).Rows.Count)
            ThisAddIn.PGregistrationid = "7"
            Assert.Equal(12, peoplesoft1.get_vendor_contacts(con).Rows.Count)
            Assert.Equal(12, peoplesoft1.get_customer_contacts(con).Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Each flag widens the query: inactive contacts add two rows (12 to 14), and inactive vendors
    ''' or customers add two more (16); setid US001 then narrows the result to four rows.
    ''' </summary>
    <Fact>
    Public Sub Queries_FollowTheInactiveFlagsAndSetids()
        ThisAddIn.PGregistrationid = "7"
        Dim peoplesoft1 As New peoplesoft
        Using con As System.Data.Odbc.OdbcConnection = peoplesoft1.ps_connection
            ThisAddIn.PGinactivevendorcontacts = "True"
            ThisAddIn.PGinactivecustomercontacts = "True"
            Assert.Equal(14, peoplesoft1.get_vendor_contacts(con).Rows.Count)
            Assert.Equal(14, peoplesoft1.get_customer_contacts(con).Rows.Count)
            ThisAddIn.PGinactivevendors = "True"
            ThisAddIn.PGinactivecustomer = "True"
            Assert.Equal(16, peoplesoft1.get_vendor_contacts(con).Rows.Count)
            Assert.Equal(16, peoplesoft1.get_customer_contacts(con).Rows.Count)
            ThisAddIn.PGvendorsetid = "US001"
            ThisAddIn.PGcustomercontactsetid = "US001"
            Assert.Equal(4, peoplesoft1.get_vendor_contacts(con).Rows.Count)
            Assert.Equal(4, peoplesoft1.get_customer_contacts(con).Rows.Count)
        End Using
    End Sub

    ''' <summary>
    ''' The conversation column joins the vendor query only while the vendor flag is on, and turning
    ''' off the customer flag leaves it in place.
    ''' </summary>
    <Fact>
    Public Sub Conversations_FollowTheirOwnFlagAndTheDaysBackWindow()
        Dim peoplesoft1 As New peoplesoft
        Using con As System.Data.Odbc.OdbcConnection = peoplesoft1.ps_connection
            ThisAddIn.PGcustomerconversations = "False"
            Assert.True(peoplesoft1.get_vendor_contacts(con).Columns.Contains("MAXCONVERDT"))
            ThisAddIn.PGvendorconversations = "False"
            Assert.False(peoplesoft1.get_vendor_contacts(con).Columns.Contains("MAXCONVERDT"))
            ' With 30 days back, two conversations fall inside the window for this vendor and this
            ' customer; widening it to 365 days takes in a third.
            Assert.Equal(2, peoplesoft1.get_vendor_contacts_conversations(con, "SHARE", "0000000101", 1).Rows.Count)
            Assert.Equal(2, peoplesoft1.get_customer_contacts_conversations(con, "SHARE", "100001").Rows.Count)
            ThisAddIn.PGsyncbackdays = 365
            Assert.Equal(3, peoplesoft1.get_vendor_contacts_conversations(con, "SHARE", "0000000101", 1).Rows.Count)
            Assert.Equal(3, peoplesoft1.get_customer_contacts_conversations(con, "SHARE", "100001").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Sync_SkipsAMissingFolderAndEndsAFailedConnectionInAStatus()
        ' With no status window open, the result is read from the status saved in the registry.
        ThisAddIn.PGshowstatuswindow = "False"
        ThisAddIn.PGvendorfolder = "Personal Folders\NoSuchFolder"
        addin.Click("Sync Peoplesoft --> Outlook")
        ' The missing vendor folder is skipped, yet the customers are still synced.
        Assert.True(Modal.Pump(Function() customers.Items.Count = 10))
        Assert.Contains("Vendor contacts: folder ""Personal Folders\NoSuchFolder"" not found, skipped.", LastStatus())

        ' No restore is needed here, because the constructor resets the DSN for every test.
        ThisAddIn.PGdsn = "Nowhere"
        addin.Click("Sync Peoplesoft --> Outlook")
        Assert.True(Modal.Pump(Function() LastStatus().Contains("Sync failed: Connection error: ")))
        Assert.StartsWith("Connection error: ", ThisAddIn.PGerror)
    End Sub

    ''' <summary>
    ''' computeld is an edit distance: kitten to sitting takes two substitutions and one insertion,
    ''' which is 3, and an empty text to Grace takes five insertions.
    ''' </summary>
    <Fact>
    Public Sub Computeld_CountsTheEditsBetweenTwoTexts()
        Dim peoplesoft1 As New peoplesoft
        Assert.Equal(0, peoplesoft1.computeld("Emily Carter", "Emily Carter"))
        Assert.Equal(3, peoplesoft1.computeld("kitten", "sitting"))
        Assert.Equal(5, peoplesoft1.computeld("", "Grace"))
    End Sub
End Class
