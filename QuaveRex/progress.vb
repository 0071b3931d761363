Imports Microsoft.Office.Interop
Imports System.Data.Odbc

''' <summary>
''' Syncs Peoplesoft vendor and customer contacts into the two Outlook contact folders. "auto" runs
''' once (the menu item); "" is the scheduler behind activate_sync, which runs once and, in the
''' "auto" activation mode, again every PGtime minutes.
''' </summary>
Public Class progress
    ''' <summary>
    ''' "" for the scheduler, "auto" for a single run. Timer1_Tick reads it after each run to decide
    ''' between rescheduling and disposing.
    ''' </summary>
    Private mode As String
    ''' <summary>
    ''' Shared, so at most one schedule runs: the constructor stops the previous scheduler's timer
    ''' before taking its place.
    ''' </summary>
    Private Shared scheduler As progress

    Sub New(ByVal mode As String)
        InitializeComponent()
        Me.mode = mode
        If mode = "" Then
            ' A new schedule replaces the one started before.
            If Not scheduler Is Nothing Then scheduler.Timer1.Stop()
            scheduler = Me
        End If
        ' The first run starts once the message loop runs, so a shown window is painted first.
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping before the run and restarting after it makes the next interval count from the
        ' end of a sync, not from its start.
        Timer1.Stop()
        synchronize()
        If mode = "" AndAlso ThisAddIn.PGhowtoactivate = "auto" Then
            ' PGtime is in minutes. For example, "15" gives 900000 ms and "0.5" gives 30000 ms. A
            ' value of "0" or a non-numeric one gives Val 0, which is raised to the 1000 ms floor.
            Timer1.Interval = Math.Max(1000, CInt(Val(ThisAddIn.PGtime) * 60000))
            Timer1.Start()
        ElseIf Not Me.Visible Then
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' One sync run. The status line is kept encrypted under "_status" and the run's error in
    ''' ThisAddIn.PGerror.
    ''' </summary>
    Private Sub synchronize()
        ' Cleared first, so any message found in PGerror afterwards came from this run. A failed
        ' ps_connection returns Nothing and leaves its reason there for the line below.
        ThisAddIn.PGerror = ""
        Dim peoplesoft1 As New peoplesoft
        Dim con As OdbcConnection = peoplesoft1.ps_connection
        Dim status As String
        If con Is Nothing Then
            status = "Sync failed: " & ThisAddIn.PGerror
        Else
            ' Vendors go first, then customers, over the same open connection. Each side returns a
            ' sentence, so the two are joined with a space.
            status = sync_contacts("Vendor contacts", ThisAddIn.PGvendorfolder, True, peoplesoft1, con) & " " & _
                sync_contacts("Customer contacts", ThisAddIn.PGcustomerfolder, False, peoplesoft1, con)
            con.Close()
        End If
        status = "Last sync " & Date.Now.ToString & ": " & status
        show_status(status)
        Dim registry1 As New registry
        ' Written after the label is set, so the registry gets the same final line. The last
        ' argument True is the same one store_registration uses.
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_status", status, True)
    End Sub

    ''' <summary>
    ''' Writes one side's rows into its folder. A contact is found again by the Peoplesoft key kept
    ''' in its CustomerID, and saved only when computeld finds its text changed.
    ''' </summary>
    Private Function sync_contacts(ByVal side As String, ByVal folder_path As String, ByVal vendors As Boolean, ByVal peoplesoft1 As peoplesoft, ByVal con As OdbcConnection) As String
        Dim myoutlook1 As New myoutlook
        ' An empty entry id means the path didn't resolve. The side is then skipped before any
        ' Peoplesoft query.
        Dim entryid As String = myoutlook1.get_folder(folder_path, Outlook.OlItemType.olContactItem)
        If String.IsNullOrEmpty(entryid) Then Return side & ": folder """ & folder_path & """ not found, skipped."
        Dim folder As Outlook.MAPIFolder = ThisAddIn.trustedapp.Session.GetFolderFromID(entryid)
        Dim rows As DataTable = If(vendors, peoplesoft1.get_vendor_contacts(con), peoplesoft1.get_customer_contacts(con))
        ' The query returns Nothing on failure, with the reason in PGerror.
        If rows Is Nothing Then Return side & ": " & ThisAddIn.PGerror

        Dim items As Outlook.Items = folder.Items
        Dim existing As New Dictionary(Of String, Outlook.ContactItem)
        ' Outlook collections are 1-based. Assigning through the indexer means that when two
        ' contacts share a CustomerID, the later one wins. Contacts without a key sit under "",
        ' which no row key matches because every row key starts with "V:" or "C:".
        For i As Integer = 1 To items.Count
            Dim item As Outlook.ContactItem = items.Item(i)
            existing(item.CustomerID) = item
        Next
        Dim added, updated As Integer
        For n As Integer = 0 To rows.Rows.Count - 1
            show_status(side & ": " & (n + 1) & " of " & rows.Rows.Count)
            Dim row As DataRow = rows.Rows(n)
            Dim key As String
            If vendors Then
                ' For example, SETID "SHARE", VENDOR_ID "0001" and CNTCT_SEQ_NUM 1 give
                ' "V:SHARE:0001:1". The prefix keeps vendor and customer keys apart even when both
                ' sides write to one folder.
                key = "V:" & row("SETID").ToString.Trim & ":" & row("VENDOR_ID").ToString.Trim & ":" & row("CNTCT_SEQ_NUM").ToString
            Else
                ' Customer keys put CONTACT_ID before CUST_ID, so a contact listed under two
                ' customers becomes two Outlook contacts.
                key = "C:" & row("SETID").ToString.Trim & ":" & row("CONTACT_ID").ToString.Trim & ":" & row("CUST_ID").ToString.Trim
            End If
            Dim contact As Outlook.ContactItem = Nothing
            Dim before As String = ""
            If existing.TryGetValue(key, contact) Then
                before = contact_text(contact)
            Else
                contact = items.Add(Outlook.OlItemType.olContactItem)
                contact.CustomerID = key
            End If
            If vendors Then
                fill_vendor(contact, row, peoplesoft1, con)
            Else
                fill_customer(contact, row, peoplesoft1, con)
            End If
            ' Fields are always reassigned in memory. An existing contact is saved only when
            ' computeld returns more than 0 for its old and new text, and a new one only when it
            ' does so against "".
            If peoplesoft1.computeld(before, contact_text(contact)) > 0 Then
                contact.Save()
                If before = "" Then added += 1 Else updated += 1
            End If
        Next
        Return side & ": " & rows.Rows.Count & " read, " & added & " added, " & updated & " updated."
    End Function

    Private Sub fill_vendor(ByVal contact As Outlook.ContactItem, ByVal row As DataRow, ByVal peoplesoft1 As peoplesoft, ByVal con As OdbcConnection)
        contact.FullName = row("CONTACT_NAME").ToString.Trim
        contact.JobTitle = row("CONTACT_TITLE").ToString.Trim
        contact.CompanyName = row("NAME1").ToString.Trim
        contact.WebPage = row("URL").ToString.Trim
        fill_address(contact, row)
        fill_phones(contact, peoplesoft1.get_vendor_contacts_phone(con, row("SETID"), row("VENDOR_ID"), row("CNTCT_SEQ_NUM")))
        ' PGvendorconversations is compared with the string "True". When conversations are off, or
        ' the row has no MAXCONVERDT, Body is left as it was.
        If ThisAddIn.PGvendorconversations = "True" AndAlso has_conversations(row) Then
            contact.Body = conversations_text(peoplesoft1.get_vendor_contacts_conversations(con, row("SETID"), row("VENDOR_ID"), row("CNTCT_SEQ_NUM")), "CONVER_TOPIC")
        End If
    End Sub

    Private Sub fill_customer(ByVal contact As Outlook.ContactItem, ByVal row As DataRow, ByVal peoplesoft1 As peoplesoft, ByVal con As OdbcConnection)
        contact.FullName = row("NAME1").ToString.Trim
        contact.Email1Address = row("EMAILID").ToString.Trim
        contact.CompanyName = row("CUSTNAME1").ToString.Trim
        fill_address(contact, row)
        fill_phones(contact, peoplesoft1.get_customer_contacts_phone(con, row("SETID"), row("CONTACT_ID")))
        If ThisAddIn.PGcustomerconversations = "True" AndAlso has_conversations(row) Then
            ' Conversations are looked up by CUSTOMER_SETID, while phones above use SETID.
            contact.Body = conversations_text(peoplesoft1.get_customer_contacts_conversations(con, row("CUSTOMER_SETID"), row("CONTACT_ID")), "CONVER_SUBJECT")
        End If
    End Sub

    Private Function has_conversations(ByVal row As DataRow) As Boolean
        ' The column check lets a query that doesn't return MAXCONVERDT simply mean "no
        ' conversations".
        Return row.Table.Columns.Contains("MAXCONVERDT") AndAlso Not IsDBNull(row("MAXCONVERDT"))
    End Function

    Private Sub fill_address(ByVal contact As Outlook.ContactItem, ByVal row As DataRow)
        Dim street As New List(Of String)
        For Each column As String In New String() {"ADDRESS1", "ADDRESS2", "ADDRESS3", "ADDRESS4"}
            ' Blank lines are dropped, so address lines "A", "", "B" become "A" and "B" joined by
            ' a CRLF.
            If row(column).ToString.Trim <> "" Then street.Add(row(column).ToString.Trim)
        Next
        contact.BusinessAddressStreet = String.Join(vbCrLf, street)
        contact.BusinessAddressCity = row("CITY").ToString.Trim
        contact.BusinessAddressState = row("STATE").ToString.Trim
        contact.BusinessAddressPostalCode = row("POSTAL").ToString.Trim
        contact.BusinessAddressCountry = row("COUNTRY").ToString.Trim
    End Sub

    ''' <summary>
    ''' Each Peoplesoft PHONE_TYPE goes to its Outlook number; types without one go to Other.
    ''' </summary>
    Private Sub fill_phones(ByVal contact As Outlook.ContactItem, ByVal phones As DataTable)
        If phones Is Nothing Then Exit Sub
        ' Rows are applied in order, so when several types map to one field, the last one wins.
        ' For example, BUSN followed by MAIN leaves MAIN's number. ToUpper makes the type match
        ' case-insensitive.
        For Each phone As DataRow In phones.Rows
            Dim number As String = phone("PHONE").ToString.Trim
            Select Case phone("PHONE_TYPE").ToString.Trim.ToUpper
                Case "BUSN", "MAIN", "WORK"
                    contact.BusinessTelephoneNumber = number
                Case "FAX"
                    contact.BusinessFaxNumber = number
                Case "CELL"
                    contact.MobileTelephoneNumber = number
                Case "HOME"
                    contact.HomeTelephoneNumber = number
                Case "PGR1", "PGR2"
                    contact.PagerNumber = number
                Case Else
                    contact.OtherTelephoneNumber = number
            End Select
        Next
    End Sub

    Private Function conversations_text(ByVal conversations As DataTable, ByVal topic_column As String) As String
        Dim text As String = ""
        If conversations Is Nothing Then Return text
        For Each conversation As DataRow In conversations.Rows
            ' Each conversation adds a heading of its date in yyyy-MM-dd form and its topic, then
            ' its description, then a blank line.
            text &= CDate(conversation("CONVER_DT")).ToString("yyyy-MM-dd") & " " & conversation(topic_column).ToString.Trim & vbCrLf & _
                conversation("DESCRLONG").ToString.Trim & vbCrLf & vbCrLf
        Next
        Return text
    End Function

    Private Function contact_text(ByVal contact As Outlook.ContactItem) As String
        ' Holds every field the fill methods set, so a change to any of them triggers a save. A
        ' field set in fill_vendor or fill_customer but left out here would never trigger one.
        Return String.Join(vbTab, New String() {contact.FullName, contact.JobTitle, contact.CompanyName, contact.Email1Address, _
            contact.BusinessAddressStreet, contact.BusinessAddressCity, contact.BusinessAddressState, contact.BusinessAddressPostalCode, _
            contact.BusinessAddressCountry, contact.WebPage, contact.BusinessTelephoneNumber, contact.BusinessFaxNumber, _
            contact.MobileTelephoneNumber, contact.HomeTelephoneNumber, contact.PagerNumber, contact.OtherTelephoneNumber, contact.Body})
    End Function

    Private Sub show_status(ByVal text As String)
        LBstatus.Text = text
        ' Refresh repaints at once, because the sync runs on the UI thread and no messages are
        ' processed until it ends. It is skipped while the form is hidden.
        If Me.Visible Then Me.Refresh()
    End Sub
End Class
