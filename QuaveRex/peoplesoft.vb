Imports System.Data.Odbc

''' <summary>
''' Wraps a PeopleSoft ODBC data source. ps_connection opens a connection from the ThisAddIn
''' settings. Each get_ function runs one query on a connection the caller supplies and returns a
''' filled DataTable. computeld is a standalone edit-distance helper. Every data function reports
''' failure the same way: it writes a prefixed message into ThisAddIn.PGerror and returns Nothing.
''' Callers should therefore test the result for Nothing before reading PGerror.
''' </summary>
Public Class peoplesoft

    ''' <summary>
    ''' establish connection with peoplesoft based on provided parameters. returns connection, if any. if failed- returns nothing and fills ThisAddIn.PGerror
    ''' </summary>
    ''' <returns>connection if any</returns>
    Public Function ps_connection() As OdbcConnection
        Try
            ' The base connection string holds only the DSN, and credentials and extra parameters
            ' are appended only when they are configured. For example, DSN "PS", user "u",
            ' password "p" and no extras give "DSN=PS;Uid=u;Pwd=p".
            ps_connection = New OdbcConnection("DSN=" & ThisAddIn.PGdsn)
            ' Both user and password must be non-empty; if either is missing, neither is appended,
            ' and authentication is left to the DSN definition.
            If Not String.IsNullOrEmpty(ThisAddIn.PGuser) AndAlso Not String.IsNullOrEmpty(ThisAddIn.PGpass) Then
                ps_connection.ConnectionString = ps_connection.ConnectionString.Trim & ";Uid=" & ThisAddIn.PGuser.Trim & ";Pwd=" & ThisAddIn.PGpass.Trim
            End If
            If Not String.IsNullOrEmpty(ThisAddIn.PGadditionalparameters) Then
                ' The extra parameters are appended verbatim, without trimming, after a semicolon,
                ' so they must already be in key=value form separated by semicolons.
                ps_connection.ConnectionString = ps_connection.ConnectionString.Trim & ";" & ThisAddIn.PGadditionalparameters
            End If
            ps_connection.ConnectionTimeout = 999999999
            ' Open runs inside the Try, so a bad DSN or a failed login lands in the Catch, and the
            ' caller gets Nothing instead of an exception.
            ps_connection.Open()
        Catch ex As Exception
            ThisAddIn.PGerror = "Connection error: " & ex.Message
            ps_connection = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get list of conacts from Vendor Contacts MCV, based on configured settings
    ''' </summary>
    ''' <param name="con">Connection to peoplesoft</param>
    ''' <returns>Datatable with contacts</returns>
    Public Function get_vendor_contacts(ByVal con As OdbcConnection) As DataTable
        Try
            Dim dtReturnTable As New DataTable()
            Dim sSqlString As String
            ' The body is built without its leading SELECT so that an optional column can be
            ' prepended and the SELECT or TOP prefix added last. The single ? binds the vendor
            ' setid. The LEFT JOIN keeps contacts that have no address. The address matched is the
            ' active row with the latest effective date strictly before now.
            sSqlString = " V.SETID, V.LAST_MODIFIED_DATE, VC.VENDOR_ID, VC.CNTCT_SEQ_NUM, VC.EFFDT, VC.EFF_STATUS, VC.CONTACT_NAME, VC.CONTACT_TYPE, VC.CONTACT_TITLE, " & _
                "VC.URL, VC.DESCR ,VA.COUNTRY, VA.ADDRESS1, VA.ADDRESS2, VA.ADDRESS3, VA.ADDRESS4, VA.CITY, VA.[STATE], VA.POSTAL, V.VENDOR_NAME_SHORT, V.NAME1, V.NAME2 " & _
                "from PS_VENDOR_CNTCT VC  WITH (NOLOCK) JOIN PS_VENDOR V  WITH (NOLOCK) ON V.SETID = VC.SETID AND V.VENDOR_ID = VC.VENDOR_ID LEFT JOIN PS_VENDOR_ADDR VA WITH (NOLOCK) ON " & _
                "VA.SETID = VC.SETID AND VA.VENDOR_ID = VC.VENDOR_ID AND VA.ADDRESS_SEQ_NUM = VC.ADDRESS_SEQ_NUM AND  VA.EFF_STATUS = 'A' AND  VA.EFFDT = " & _
                "(SELECT MAX(EFFDT) FROM PS_VENDOR_ADDR WITH (NOLOCK) WHERE SETID = VA.SETID AND VENDOR_ID = VA.VENDOR_ID AND ADDRESS_SEQ_NUM = VA.ADDRESS_SEQ_NUM AND EFFDT < GETDATE()) " & _
                "WHERE VC.CONTACT_NAME <> ' ' AND V.SETID = ?"
            If ThisAddIn.PGvendorconversations = "True" Then
                ' MAXCONVERDT gives each contact's latest conversation date. It is prepended
                ' before the SELECT prefix is added below, so it becomes the first column of the
                ' result.
                sSqlString = "(SELECT MAX(CONVER_DT) FROM PS_VENDOR_CONVER (NOLOCK) WHERE SETID = V.SETID AND VENDOR_ID = V.VENDOR_ID AND CNTCT_SEQ_NUM = VC.CNTCT_SEQ_NUM) AS 'MAXCONVERDT', " & sSqlString
            End If
            ' Any setting value other than exactly "True", including "true" or an empty string,
            ' restricts the result to active contacts.
            If ThisAddIn.PGinactivevendorcontacts <> "True" Then
                sSqlString = sSqlString + " AND VC.EFF_STATUS = 'A'"
            End If
            ' A registration id of 0 caps the result at ten rows, and any other number returns
            ' every row. CInt raises on non-numeric text, which the Catch reports as a vendor
            ' contacts problem.
            If CInt(ThisAddIn.PGregistrationid) = 0 Then
                sSqlString = "SELECT TOP 10 " & sSqlString
            Else
                sSqlString = "SELECT " & sSqlString
            End If
            Using cmdSql As New OdbcCommand(sSqlString, con)
                ' ODBC parameters bind by position, so the name "@setid" plays no part and only
                ' the order matters. A Nothing setid is sent as an empty string.
                cmdSql.Parameters.AddWithValue("@setid", If(ThisAddIn.PGvendorsetid, ""))
                If ThisAddIn.PGinactivevendors <> "True" Then
                    ' This filter is appended after the parameter is added. It adds no
                    ' placeholder, so the single parameter still binds the only ?.
                    cmdSql.CommandText = cmdSql.CommandText & " AND VENDOR_STATUS = 'A'"
                End If
                Using apdtAdapter As New OdbcDataAdapter(cmdSql)
                    ' Fill leaves an already open connection open. A connection from ps_connection
                    ' stays usable for the phone and conversation calls that follow.
                    apdtAdapter.Fill(dtReturnTable)
                End Using
            End Using
            get_vendor_contacts = dtReturnTable
        Catch ex As Exception
            ThisAddIn.PGerror = "Vendor Contacts problem: " & ex.Message
            get_vendor_contacts = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get list of conacts from Vendor Contacts  Phones MCV, based on provided parameters.
    ''' </summary>
    ''' <param name="con">Connection to peoplesoft</param>
    ''' <param name="setid">setid- identificator (contact details)</param>
    ''' <param name="vendorid">vendorid- identificator (contact details)</param>
    ''' <param name="cntctid">contact id- identificator (contact details)</param>
    ''' <returns>Datatable with contacts</returns>
    Public Function get_vendor_contacts_phone(ByVal con As OdbcConnection, ByVal setid As String, ByVal vendorid As String, ByVal cntctid As Integer) As DataTable
        Try
            Dim dtReturnTable As New DataTable()
            ' setid and vendorid are bound as parameters, while the integer contact sequence
            ' number is written into the text. EFFDT <= getdate() returns every phone row
            ' effective today or earlier, not only the latest row per phone.
            Using cmdSql As New OdbcCommand("select * from PS_VNDR_CNTCT_PHN (NOLOCK) where SETID = ? AND VENDOR_ID = ?" & _
                                            " AND CNTCT_SEQ_NUM = " & cntctid.ToString & " AND EFFDT <= getdate()", con)
                cmdSql.Parameters.AddWithValue("@setid", If(setid, ""))
                cmdSql.Parameters.AddWithValue("@vendorid", If(vendorid, ""))
                Using apdtAdapter As New OdbcDataAdapter(cmdSql)
                    apdtAdapter.Fill(dtReturnTable)
                End Using
            End Using
            get_vendor_contacts_phone = dtReturnTable
        Catch ex As Exception
            ThisAddIn.PGerror = "Vendor Contacts problem: " & ex.Message
            get_vendor_contacts_phone = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get list of conacts from Vendor Contacts Conversations MCV, based on provided parameters.
    ''' </summary>
    ''' <param name="con">Connection to peoplesoft</param>
    ''' <param name="setid">setid- identificator (contact details)</param>
    ''' <param name="vendorid">vendorid- identificator (contact details)</param>
    ''' <param name="cntctid">contact id- identificator (contact details)</param>
    ''' <returns>Datatable with contacts</returns>
    Public Function get_vendor_contacts_conversations(ByVal con As OdbcConnection, ByVal setid As String, ByVal vendorid As String, ByVal cntctid As Integer) As DataTable
        Try
            Dim dtReturnTable As New DataTable()
            ' DATEDIFF counts day boundaries between CONVER_DT and now. With PGsyncbackdays set to
            ' 30, a conversation 30 boundaries back is included and one 31 back is excluded. Rows
            ' with a null DESCRLONG are dropped.
            Using cmdSql As New OdbcCommand("select CONVER_DT, CONVER_TOPIC, DESCRLONG " & _
                                            "from PS_VENDOR_CONVER (NOLOCK) " & _
                                            "WHERE DESCRLONG IS NOT NULL AND  SETID = ? AND VENDOR_ID = ?" & _
                                            " AND CNTCT_SEQ_NUM = " & cntctid.ToString & " AND DATEDIFF(day, CONVER_DT, getdate()) <= " & ThisAddIn.PGsyncbackdays.ToString, con)
                cmdSql.Parameters.AddWithValue("@setid", If(setid, ""))
                cmdSql.Parameters.AddWithValue("@vendorid", If(vendorid, ""))
                Using apdtAdapter As New OdbcDataAdapter(cmdSql)
                    apdtAdapter.Fill(dtReturnTable)
                End Using
            End Using
            get_vendor_contacts_conversations = dtReturnTable
        Catch ex As Exception
            ThisAddIn.PGerror = "Vendor Conversation problem: " & ex.Message
            get_vendor_contacts_conversations = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get list of conversations of customer contacts, based on provided parameters.
    ''' </summary>
    ''' <param name="con">Connection to peoplesoft</param>
    ''' <param name="setid">setid- identificator (contact details)</param>
    ''' <param name="cntctid">contact id- identificator (contact details)</param>
    ''' <returns>Datatable with contacts</returns>
    Public Function get_customer_contacts_conversations(ByVal con As OdbcConnection, ByVal setid As String, ByVal cntctid As String) As DataTable
        Try
            Dim dtReturnTable As New DataTable()
            ' Header and detail rows are joined on setid, customer, initial datetime and date, so
            ' each detail row carries its header's subject and sub-topic. The placeholders take
            ' contact id first and setid second, matching the order in which the parameters are
            ' added.
            Using cmdSql As New OdbcCommand("  select H.CONVER_DT, H.CONVER_SUBJECT, H.CONVER_SUB_TOPIC, C.DESCRLONG, C.OPRID, C.CUST_ID, C.CONTACT_ID  " & _
                                            "from PS_CUST_CONVER_HDR H (NOLOCK), PS_CUST_CONVER C (NOLOCK) " & _
                                            "WHERE H.SETID = C.SETID AND H.CUST_ID = C.CUST_ID AND H.CONVER_DTTM_INIT = C.CONVER_DTTM_INIT AND H.CONVER_DT = C.CONVER_DT " & _
                                            "AND C.CONTACT_ID = ? AND H.SETID = ? AND DATEDIFF(day,  H.CONVER_DT, getdate()) <= " & ThisAddIn.PGsyncbackdays.ToString, con)
                ' The contact id is trimmed with no null check, so a Nothing value throws and is
                ' reported through PGerror.
                cmdSql.Parameters.AddWithValue("@contactid", cntctid.Trim)
                cmdSql.Parameters.AddWithValue("@setid", If(setid, ""))
                Using apdtAdapter As New OdbcDataAdapter(cmdSql)
                    apdtAdapter.Fill(dtReturnTable)
                End Using
            End Using
            get_customer_contacts_conversations = dtReturnTable
        Catch ex As Exception
            ThisAddIn.PGerror = "Customer Conversation problem: " & ex.Message
            get_customer_contacts_conversations = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get list of customer contacts, based on configured settings
    ''' </summary>
    ''' <param name="con">Connection to peoplesoft</param>
    ''' <returns>Datatable with contacts</returns>
    Public Function get_customers(ByVal con As OdbcConnection) As DataTable
        Try
            Dim dtReturnTable As New DataTable()
            Dim sSqlString As String
            ' The comma joins are inner joins, so a contact appears only when it has a customer
            ' row and an address row for its address sequence number. The address chosen is the
            ' one with the latest effective date before now. The customer names are aliased
            ' CUSTNAME1 and CUSTNAME2 so they do not clash with the contact's NAME1.
            sSqlString = "CCC.SETID, CCC.CONTACT_ID,  CC.EMAILID, CCC.CUST_ID, CCC.CNTCT_SEQ_NUM, CCC.EFFDT, CC.EFFDT, CC.EFF_STATUS, CC.NAME1, CC.SALUTATION_CD, CC.DATE_LAST_MAINT, CCC.CUSTOMER_SETID ," & _
                "CA.COUNTRY, CA.ADDRESS1, CA.ADDRESS2, CA.ADDRESS3, CA.ADDRESS4, CA.CITY, CA.[STATE], CA.POSTAL, C.NAMESHORT, C.NAME1 as 'CUSTNAME1' , C.NAME2 as 'CUSTNAME2' " & _
                "from PS_CONTACT_CUST (NOLOCK) CCC , PS_CONTACT CC (NOLOCK), PS_CUSTOMER C(NOLOCK), PS_CUST_ADDRESS CA (NOLOCK) WHERE CC.SETID = CCC.SETID And CC.CONTACT_ID = CCC.CONTACT_ID And CC.EFFDT = CCC.EFFDT AND  " & _
                " C.SETID = CCC.CUSTOMER_SETID AND C.CUST_ID = CCC.CUST_ID AND CA.SETID = C.SETID AND CA.CUST_ID = C.CUST_ID AND " & _
                " CA.ADDRESS_SEQ_NUM = CCC.ADDRESS_SEQ_NUM AND " & _
                "   CA.EFFDT = (SELECT MAX(EFFDT) FROM PS_CUST_ADDRESS WITH (NOLOCK) WHERE SETID = CA.SETID AND CUST_ID = CA.CUST_ID AND ADDRESS_SEQ_NUM = CA.ADDRESS_SEQ_NUM AND EFFDT < GETDATE())  " & _
                " AND CCC.SETID = ? AND CC.NAME1 <> ' '  "
            ' Any value other than exactly "True" keeps only active contacts. This filter goes at
            ' the end of the string, after the ? for the setid.
            If ThisAddIn.PGinactivecustomercontacts <> "True" Then
                sSqlString = sSqlString + " AND CC.EFF_STATUS = 'A' "
            End If
            If ThisAddIn.PGcustomerconversations = "True" Then
                ' The statement is assembled in a fixed order: the status filter is appended, the
                ' conversation column is prepended, then the SELECT prefix goes in front. For
                ' example: "SELECT TOP 10 (SELECT MAX...) AS 'MAXCONVERDT', CCC.SETID ... AND
                ' CC.EFF_STATUS = 'A'  AND CUST_STATUS = 'A'".
                sSqlString = "(SELECT MAX(CONVER_DT) FROM PS_CUST_CONVER (NOLOCK) WHERE SETID = CCC.CUSTOMER_SETID AND CONTACT_ID = CCC.CONTACT_ID) AS 'MAXCONVERDT', " & sSqlString
            End If
            If CInt(ThisAddIn.PGregistrationid) = 0 Then
                sSqlString = "SELECT TOP 10 " & sSqlString
            Else
                sSqlString = "SELECT " & sSqlString
            End If
            Using cmdSql As New OdbcCommand(sSqlString, con)
                ' The setid is compared with CCC.SETID, the contact's setid. The customer and
                ' address rows are reached through CCC.CUSTOMER_SETID instead.
                cmdSql.Parameters.AddWithValue("@setid", If(ThisAddIn.PGcustomercontactsetid, ""))
                If ThisAddIn.PGinactivecustomer <> "True" Then
                    cmdSql.CommandText = cmdSql.CommandText & " AND CUST_STATUS = 'A'"
                End If
                Using apdtAdapter As New OdbcDataAdapter(cmdSql)
                    apdtAdapter.Fill(dtReturnTable)
                End Using
            End Using
            get_customers = dtReturnTable
        Catch ex As Exception
            ThisAddIn.PGerror = "Customer Contacts problem: " & ex.Message
            get_customers = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get list of customer contacts, based on configured settings
    ''' </summary>
    ''' <param name="con">Connection to peoplesoft</param>
    ''' <returns>Datatable with contacts</returns>
    Public Function get_customer_contacts(ByVal con As OdbcConnection) As DataTable
        Try
            Dim dtReturnTable As New DataTable()
            Dim sSqlString As String
            ' This builds the same statement from the same settings as get_customers, so both
            ' functions return the same columns and rows for the same configuration.
            sSqlString = "CCC.SETID, CCC.CONTACT_ID,  CC.EMAILID, CCC.CUST_ID, CCC.CNTCT_SEQ_NUM, CCC.EFFDT, CC.EFFDT, CC.EFF_STATUS, CC.NAME1, CC.SALUTATION_CD, CC.DATE_LAST_MAINT, CCC.CUSTOMER_SETID ," & _
                "CA.COUNTRY, CA.ADDRESS1, CA.ADDRESS2, CA.ADDRESS3, CA.ADDRESS4, CA.CITY, CA.[STATE], CA.POSTAL, C.NAMESHORT, C.NAME1 as 'CUSTNAME1' , C.NAME2 as 'CUSTNAME2' " & _
                "from PS_CONTACT_CUST (NOLOCK) CCC , PS_CONTACT CC (NOLOCK), PS_CUSTOMER C(NOLOCK), PS_CUST_ADDRESS CA (NOLOCK) WHERE CC.SETID = CCC.SETID And CC.CONTACT_ID = CCC.CONTACT_ID And CC.EFFDT = CCC.EFFDT AND  " & _
                " C.SETID = CCC.CUSTOMER_SETID AND C.CUST_ID = CCC.CUST_ID AND CA.SETID = C.SETID AND CA.CUST_ID = C.CUST_ID AND " & _
                " CA.ADDRESS_SEQ_NUM = CCC.ADDRESS_SEQ_NUM AND " & _
                "   CA.EFFDT = (SELECT MAX(EFFDT) FROM PS_CUST_ADDRESS WITH (NOLOCK) WHERE SETID = CA.SETID AND CUST_ID = CA.CUST_ID AND ADDRESS_SEQ_NUM = CA.ADDRESS_SEQ_NUM AND EFFDT < GETDATE())  " & _
                " AND CCC.SETID = ? AND CC.NAME1 <> ' '  "
            If ThisAddIn.PGinactivecustomercontacts <> "True" Then
                sSqlString = sSqlString + " AND CC.EFF_STATUS = 'A' "
            End If
            If ThisAddIn.PGcustomerconversations = "True" Then
                sSqlString = "(SELECT MAX(CONVER_DT) FROM PS_CUST_CONVER (NOLOCK) WHERE SETID = CCC.CUSTOMER_SETID AND CONTACT_ID = CCC.CONTACT_ID) AS 'MAXCONVERDT', " & sSqlString
            End If
            If CInt(ThisAddIn.PGregistrationid) = 0 Then
                sSqlString = "SELECT TOP 10 " & sSqlString
            Else
                sSqlString = "SELECT " & sSqlString
            End If
            Using cmdSql As New OdbcCommand(sSqlString, con)
                cmdSql.Parameters.AddWithValue("@setid", If(ThisAddIn.PGcustomercontactsetid, ""))
                If ThisAddIn.PGinactivecustomer <> "True" Then
                    cmdSql.CommandText = cmdSql.CommandText & " AND CUST_STATUS = 'A'"
                End If
                Using apdtAdapter As New OdbcDataAdapter(cmdSql)
                    apdtAdapter.Fill(dtReturnTable)
                End Using
            End Using
            get_customer_contacts = dtReturnTable
        Catch ex As Exception
            ThisAddIn.PGerror = "Customer Contacts problem: " & ex.Message
            get_customer_contacts = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get list of phones of a customer contact, based on provided parameters.
    ''' </summary>
    ''' <param name="con">Connection to peoplesoft</param>
    ''' <param name="setid">setid- identificator (contact details)</param>
    ''' <param name="cntctid">contact id- identificator (contact details)</param>
    ''' <returns>Datatable with contacts</returns>
    Public Function get_customer_contacts_phone(ByVal con As OdbcConnection, ByVal setid As String, ByVal cntctid As String) As DataTable
        Try
            Dim dtReturnTable As New DataTable()
            ' The correlated subquery keeps only the row with the latest effective date for each
            ' phone type, giving one row per type per contact. Unlike the vendor phone query,
            ' there is no cutoff at today's date, so a future-dated row is the one returned.
            Using cmdSql As New OdbcCommand("select * from PS_CONTACT_PHN (NOLOCK) P WHERE EFFDT = (SELECT MAX(EFFDT) FROM PS_CONTACT_PHN C1 WHERE C1.SETID = P.SETID AND C1.CONTACT_ID = P.CONTACT_ID AND C1.PHONE_TYPE = P.PHONE_TYPE) AND SETID = ?" & _
                                            " AND CONTACT_ID = ?", con)
                ' Both arguments are trimmed here, so neither may be Nothing; a Nothing value
                ' throws and is reported through PGerror.
                cmdSql.Parameters.AddWithValue("@setid", setid.Trim)
                cmdSql.Parameters.AddWithValue("@contactid", cntctid.Trim)
                Using apdtAdapter As New OdbcDataAdapter(cmdSql)
                    apdtAdapter.Fill(dtReturnTable)
                End Using
            End Using
            get_customer_contacts_phone = dtReturnTable
        Catch ex As Exception
            ThisAddIn.PGerror = "Vendor Contacts problem: " & ex.Message
            get_customer_contacts_phone = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Computes the Levenshtein Distance between two inputs: source text and target
    ''' </summary>
    ''' <param name="s">source string</param>
    ''' <param name="t">target to compare update to</param>
    ''' <returns>Difference between strings in integers</returns>
    Public Function computeld(ByVal s As String, ByVal t As String) As Integer
        '' this is an adaptation from Levenshtein Distance (wikipedia)
        s = s.Trim
        ' Both inputs are trimmed first, so leading and trailing spaces never count as edits. A
        ' Nothing argument throws, because this function has no handler.
        t = t.Trim

        Dim n As Integer = s.Length
        Dim m As Integer = t.Length
        ' d(i, j) holds the distance between the first i characters of s and the first j
        ' characters of t. Only indexes 0 to n and 0 to m are ever read or written.
        Dim d(n + 1, m + 1) As Integer
        Dim cost As Short

        ' If either string is empty after trimming, the distance is the length of the other. For
        ' example, "" against "abc" returns 3.
        If n = 0 Then Return m
        If m = 0 Then Return n

        Dim i As Integer
        Dim j As Integer
        ' The first column and first row are the base cases: turning i characters into nothing
        ' costs i deletions, and building j characters from nothing costs j insertions.
        For i = 0 To n
            d(i, 0) = i
        Next

        For j = 0 To m
            d(0, j) = j
        Next

        For i = 1 To n
            For j = 1 To m
                ' Characters are compared exactly, so a difference only in case costs 1.
                If t.Chars(j - 1) = s.Chars(i - 1) Then
                    cost = 0
                Else
                    cost = 1
                End If
                ' Each cell takes the cheapest of deletion, insertion, or substitution or match.
                ' For "cat" against "cut": d(1,1)=0, d(2,2)=min(2,2,1)=1, and d(3,3)=d(2,2)+0=1.
                d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + cost)
            Next

        Next

        ' The bottom-right cell is the distance between the whole strings, from 0 up to the length
        ' of the longer one.
        Return d(n, m)
    End Function

End Class
