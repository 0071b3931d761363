Imports QuaveRex.SeltevanRegistration

''' <summary>
''' Activates or deauthorizes the product through the registration service. Registration data
''' travels serialized and encrypted with ThisAddIn.CNSTkey; the id, key and expiry of a
''' registration are stored encrypted under "_seltevan1" to "_seltevan3".
''' </summary>
Public Class Registration

    Private Sub Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Prefills the key box with the key held in ThisAddIn.PGexiskey. After an activation that
        ' is the key just stored, so deauthorizing needs no retyping.
        TBkey.Text = ThisAddIn.PGexiskey
    End Sub

    Private Sub BTactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTactivate.Click
        Dim reg As seltevan_product_registration = call_service(False)
        If reg Is Nothing Then Exit Sub
        If reg.registered Then
            ' The registration id is stored as text. A reply without an expiry stores an empty
            ' string. ToShortDateString formats the expiry in the current culture.
            store_registration(reg.registration_id.ToString, reg.seltevan_key, If(reg.date_expires.HasValue, reg.date_expires.Value.ToShortDateString, ""))
            MessageBox.Show("This product has been activated")
        Else
            MessageBox.Show(reg.seltevan_message)
        End If
    End Sub

    Private Sub BTdeauthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTdeauthorize.Click
        Dim reg As seltevan_product_registration = call_service(True)
        If reg Is Nothing Then Exit Sub
        ' The stored values are reset to id "0" with an empty key and expiry only when the service
        ' reports the product as no longer registered. Otherwise the stored registration is kept
        ' and only the service's message is shown.
        If Not reg.registered Then store_registration("0", "", "")
        MessageBox.Show(reg.seltevan_message)
    End Sub

    ''' <summary>
    ''' Sends the registration and returns the service's answer; Nothing, after a message, when the
    ''' key is empty, the service refuses (a fault) or can't be reached.
    ''' </summary>
    Private Function call_service(ByVal deauthorize As Boolean) As seltevan_product_registration
        If String.IsNullOrEmpty(TBkey.Text.Trim) Then
            MessageBox.Show("Please enter your product key.")
            Return Nothing
        End If
        Dim reg As New seltevan_product_registration
        reg.seltevan_product = ThisAddIn.CNSTthisproduct
        reg.seltevan_key = TBkey.Text.Trim
        reg.first_name = TBfirstname.Text.Trim
        reg.last_name = TBlastname.Text.Trim
        reg.company_name = TBcompany.Text.Trim
        reg.email_address = TBemail.Text.Trim
        ' The stored id is sent only when deauthorizing and only when it is numeric. In every
        ' other case registration_id keeps its default value.
        If deauthorize AndAlso IsNumeric(ThisAddIn.PGregistrationid) Then reg.registration_id = CInt(ThisAddIn.PGregistrationid)
        Dim registry1 As New registry
        Dim client As New SeltevanRegistrationClient
        Try
            ' Serializing sits inside the Try, so a failure there reaches the message below like a
            ' service fault does, instead of escaping the click handler.
            Dim inreg As String = registry1.serialize_encrypt_class(reg, ThisAddIn.CNSTkey)
            Dim reply As String
            If deauthorize Then
                reply = client.SeltevanWS_deauthorize_product(inreg, ThisAddIn.CNSTthisproduct)
            Else
                reply = client.SeltevanWS_register_product(inreg, ThisAddIn.CNSTthisproduct)
            End If
            client.Close()
            ' The reply is decrypted with the same key. A reply that fails to decrypt or
            ' deserialize also ends in the Catch, where Abort on the already closed client does no
            ' harm.
            Return registry1.deserialize_decrypt_class(Of seltevan_product_registration)(reply, ThisAddIn.CNSTkey)
        Catch ex As Exception
            ' Abort, not Close: Close on a faulted WCF channel throws, while Abort only tears the
            ' channel down.
            client.Abort()
            MessageBox.Show("The registration service did not accept the request: " & ex.Message)
            Return Nothing
        End Try
    End Function

    Private Sub store_registration(ByVal registration_id As String, ByVal key As String, ByVal expires As String)
        Dim registry1 As New registry
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan1", registration_id, True)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan2", key, True)
        registry1.write_registry_value(ThisAddIn.CNSTregistryhive, "_seltevan3", expires, True)
        ' The shared fields are updated along with the registry, so the rest of the add-in sees
        ' the new registration without reading it back.
        ThisAddIn.PGregistrationid = registration_id
        ThisAddIn.PGexiskey = key
        ThisAddIn.PGexpirationDate = expires
    End Sub
End Class
