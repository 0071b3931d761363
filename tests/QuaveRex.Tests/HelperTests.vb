Imports Microsoft.Office.Interop
Imports Xunit

<Collection("add-in")>
Public Class HelperTests
    Private ReadOnly addin As AddInFixture
    Private ReadOnly registry1 As New registry

    Public Sub New(ByVal addin As AddInFixture)
        Me.addin = addin
    End Sub

    ''' <summary>
    ''' Each write is expected to return an empty string, and the encrypted and plain values are
    ''' written under a separate test hive.
    ''' </summary>
    <Fact>
    Public Sub Registry_ReadsBackWhatItWritesPlainOrEncrypted()
        Const hive As String = "SOFTWARE\dravitra.com\peoplesoft\tests\"
        Assert.Equal("", registry1.write_registry_value(hive, "_plain", "value 1"))
        Assert.Equal("", registry1.write_registry_value(hive, "_secret", "value 2", True))
        Assert.Equal("value 1", registry1.read_registry_value(hive, "_plain", ""))
        ' Read without the decrypt flag, the encrypted value comes back as stored, so it must
        ' differ from the text that was written.
        Assert.NotEqual("value 2", registry1.read_registry_value(hive, "_secret", ""))
        Assert.Equal("value 2", registry1.read_registry_value(hive, "_secret", "", True))
        ' Non-ASCII letters must survive the encrypt and decrypt round trip unchanged.
        Assert.Equal("", registry1.write_registry_value(hive, "_accented", "Café Müller", True))
        Assert.Equal("Café Müller", registry1.read_registry_value(hive, "_accented", "", True))
        ' A value that was never written yields the default passed in.
        Assert.Equal("none", registry1.read_registry_value(hive, "_missing", "none"))

        Dim reg As New SeltevanRegistration.seltevan_product_registration
        reg.seltevan_key = "KEY-1"
        reg.registration_id = 42
        ' serialize_encrypt_class turns the object into encrypted text, so the key string must not
        ' show in it, and deserialize_decrypt_class with the same key restores both fields.
        Dim sent As String = registry1.serialize_encrypt_class(reg, ThisAddIn.CNSTkey)
        Assert.DoesNotContain("KEY-1", sent)
        Dim back As SeltevanRegistration.seltevan_product_registration = registry1.deserialize_decrypt_class(Of SeltevanRegistration.seltevan_product_registration)(sent, ThisAddIn.CNSTkey)
        Assert.Equal("KEY-1", back.seltevan_key)
        Assert.Equal(42, back.registration_id)
    End Sub

    <Fact>
    Public Sub Myoutlook_FindsCreatesAndRecreatesFolders()
        Dim folders As New myoutlook
        folders.create_folder("Archive", "HelperContacts", Outlook.OlDefaultFolders.olFolderContacts)
        ' get_folder returns the folder's entry ID, or an empty string when the path is missing or
        ' the folder holds another item type, as the next two asserts check.
        Dim id As String = folders.get_folder("Archive\HelperContacts", Outlook.OlItemType.olContactItem)
        Assert.NotEqual("", id)
        Assert.Equal("", folders.get_folder("Archive\HelperContacts", Outlook.OlItemType.olMailItem))
        Assert.Equal("", folders.get_folder("Archive\NoSuchFolder", Outlook.OlItemType.olContactItem))
        ' One saved contact lets the later item count tell a recreated folder apart from the old
        ' one.
        CType(addin.App.Session.GetFolderFromID(id).Items.Add(Outlook.OlItemType.olContactItem), Outlook.ContactItem).Save()

        Dim path As String = "Archive\HelperContacts"
        ' get_folder does not create missing folders, as the NoSuchFolder check above shows, so
        ' the new ID and the empty folder below show that delete_folder itself recreated the
        ' folder.
        Assert.True(folders.delete_folder(path, Outlook.OlDefaultFolders.olFolderContacts, Outlook.OlItemType.olContactItem))
        Dim recreated As String = folders.get_folder(path, Outlook.OlItemType.olContactItem)
        Assert.NotEqual(id, recreated)
        Assert.Equal(0, addin.App.Session.GetFolderFromID(recreated).Items.Count)

        Dim missing As String = "Archive\NoSuchFolder"
        ' For a missing folder delete_folder still returns True and blanks the caller's path
        ' variable, which it can only do because it takes the path by reference.
        Assert.True(folders.delete_folder(missing, Outlook.OlDefaultFolders.olFolderContacts, Outlook.OlItemType.olContactItem))
        Assert.Equal("", missing)
    End Sub
End Class
