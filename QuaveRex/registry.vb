Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports System.Security.Cryptography

Public Class registry

    ''' <summary>
    '''  write inreg into registry
    ''' </summary>
    ''' <param name="software">folders tree</param>
    ''' <param name="inregkey">key to be written</param>
    ''' <param name="invalue">value to be written</param>
    ''' <param name="withencryption">flag whether to encrypt file when writing</param>
    ''' <returns>if failed, returns error message</returns>
    Public Function write_registry_value(ByVal software As String, ByVal inregkey As String, ByVal invalue As String, Optional ByVal withencryption As Boolean = False) As String
        Dim registryfolders As String() = Split(software, "\")
        Dim searchregistry As Microsoft.Win32.RegistryKey = Nothing
        Dim temppath As String = ""
        For i As Integer = 0 To UBound(registryfolders)
            If Not String.IsNullOrEmpty(temppath) Then
                temppath = temppath & "\"
            End If
            temppath = temppath & registryfolders(i)
            Try
                Dim checkregistry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(temppath, True)
                If checkregistry Is Nothing Then
                    searchregistry.CreateSubKey(registryfolders(i)).Close()
                    searchregistry.Close()
                    searchregistry = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(temppath, True)
                Else
                    If Not searchregistry Is Nothing Then searchregistry.Close()
                    searchregistry = checkregistry
                End If
            Catch ex As Exception
                Return ex.Message
            End Try
        Next
        Try
            If withencryption = True Then
                searchregistry.SetValue(inregkey, EncryptString128Bit(invalue, "ENCRYPTION_KEY_PLACEHOLDER"))
            Else
                searchregistry.SetValue(inregkey, invalue)
            End If
            searchregistry.Close()
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function
    ''' <summary>
    ''' read registry entry
    ''' </summary>
    ''' <param name="software">folders tree</param>
    ''' <param name="inregkey">key to be read</param>
    ''' <param name="none_val">value to be used and returned if no value is read</param>
    ''' <param name="withdecryption">flag whether is it encrypted</param>
    ''' <returns>value that has been read</returns>
    Public Function read_registry_value(ByVal software As String, ByVal inregkey As String, ByVal none_val As String, Optional ByVal withdecryption As Boolean = False) As String
        Dim regvalue As String
        Dim searchregistry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(software, False)
        Try
            regvalue = CStr(searchregistry.GetValue(inregkey, none_val))
            If withdecryption = True Then
                regvalue = DecryptString128Bit(regvalue, "ENCRYPTION_KEY_PLACEHOLDER")
            End If
            searchregistry.Close()
        Catch ex As Exception
            Return none_val
        End Try
        Return regvalue
    End Function

    ''' <summary>
    ''' encrypts string based on key
    ''' </summary>
    ''' <param name="vstrTextToBeEncrypted">text to be encrypted</param>
    ''' <param name="vstrEncryptionKey">key</param>
    ''' <returns>ecncrypted string</returns>
    Public Function EncryptString128Bit(ByVal vstrTextToBeEncrypted As String, _
        ByVal vstrEncryptionKey As String) As String

        'Convert the text to a byte array so its ready to be encrypted
        Dim bytValue() As Byte
        Dim bytKey() As Byte
        Dim bytEncryptedValue() As Byte = Nothing
        Dim intLength As Integer
        Dim intRemaining As Integer
        Dim objCryptoStream As CryptoStream
        Dim objRijndaelManaged As RijndaelManaged

        'The encryption key should by 32 characters.

        'Ensure that the lenght of the key is not too large and is not too small.
        'Is it less than 32 characters?
        'Create the byte array to hold information about the dedication of the message to be encryped.
        Dim bytIV() As Byte = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15}
        Dim objMemoryStream As New MemoryStream
        'Ensure that the thing to be encrypted does not have invalid characters.
        vstrTextToBeEncrypted = StripNullCharacters(vstrTextToBeEncrypted)

        'Turn the text to be encrypted into a byte array.
        bytValue = System.Text.Encoding.UTF8.GetBytes(vstrTextToBeEncrypted.ToCharArray)

        intLength = Len(vstrEncryptionKey)

        'Is it more than 32 characters?
        If intLength >= 32 Then
            'Make the vEncryptionKey only the first 32 letters
            vstrEncryptionKey = Left(vstrEncryptionKey, 32)
        Else
            'Fill the rest of the 32 character key with some default padding text.  It doesnt matter 
            'what the padding text is but this text should be constant so as to produce a 
            'repeatable encryption method
            intLength = Len(vstrEncryptionKey)
            intRemaining = 32 - intLength
            vstrEncryptionKey = vstrEncryptionKey & StrDup(intRemaining, "X")
        End If

        'Put the Secret key that was just padded to exactly 32 charaters into a byte array.
        bytKey = System.Text.Encoding.ASCII.GetBytes(vstrEncryptionKey.ToCharArray)

        'Create the encryption object  
        objRijndaelManaged = New RijndaelManaged

        'Attempt to Encrypt the string
        Try
            objCryptoStream = New CryptoStream(objMemoryStream, _
                objRijndaelManaged.CreateEncryptor(bytKey, bytIV), _
                  CryptoStreamMode.Write)

            objCryptoStream.Write(bytValue, 0, bytValue.Length)

            objCryptoStream.FlushFinalBlock()

            bytEncryptedValue = objMemoryStream.ToArray()

            objMemoryStream.Close()
            objCryptoStream.Close()
        Catch
        End Try

        'Return the encrypted byte array as a string culture invariant Base64
        Return Convert.ToBase64String(bytEncryptedValue)

    End Function
    ''' <summary>
    ''' decrypts string based on key
    ''' </summary>
    ''' <param name="vstrStringToBeDecrypted">decripted text</param>
    ''' <param name="vstrDecryptionKey">key</param>
    ''' <returns>decrypted string</returns>
    Public Function DecryptString128Bit(ByVal vstrStringToBeDecrypted As String, _
        ByVal vstrDecryptionKey As String) As String

        'Place the encrypted string in a byte array.
        Try
            Dim bytDataToBeDecrypted() As Byte
            Dim bytTemp() As Byte
            Dim bytDecryptionKey() As Byte
            Dim intLength As Integer
            Dim intRemaining As Integer
            Dim objMemoryStream As MemoryStream
            Dim objCryptoStream As CryptoStream
            Dim objRijndaelManaged As RijndaelManaged
            Dim strReturnString As String

            'Get the IV
            Dim bytIV() As Byte = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15}

            'Ensure that the lenght of the key is not too large and is not too small.
            'Is it less than 32 characters?

            objRijndaelManaged = New RijndaelManaged

            'Make sure the strReturnString is clear
            strReturnString = String.Empty

            'Convert the encrypted text string to a byte array.
            bytDataToBeDecrypted = Convert.FromBase64String(vstrStringToBeDecrypted)

            intLength = Len(vstrDecryptionKey)

            'Is it more than 32 characters?
            If intLength >= 32 Then
                'Make the vEncryptionKey only the first 32 letters
                vstrDecryptionKey = Left(vstrDecryptionKey, 32)
            Else
                'Fill the rest of the 32 character key with some default padding text.  It doesnt matter 
                'what the padding text is but this text should be constant so as to produce a 
                'repeatable encryption method
                intLength = Len(vstrDecryptionKey)
                intRemaining = 32 - intLength
                vstrDecryptionKey = vstrDecryptionKey & StrDup(intRemaining, "X")
            End If

            'Put the Secret key that was just padded to exactly 32 charaters into a byte array.
            bytDecryptionKey = System.Text.Encoding.ASCII.GetBytes(vstrDecryptionKey.ToCharArray)

            ReDim bytTemp(bytDataToBeDecrypted.Length)

            objMemoryStream = New MemoryStream(bytDataToBeDecrypted)

            'Attempt to decrypt the string
            Try
                'Atempt to decrypt the byte array
                objCryptoStream = New CryptoStream(objMemoryStream, _
                            objRijndaelManaged.CreateDecryptor(bytDecryptionKey, bytIV), _
                              CryptoStreamMode.Read)
                objCryptoStream.Read(bytTemp, 0, bytTemp.Length)

                objCryptoStream.FlushFinalBlock()
                objMemoryStream.Close()
                objCryptoStream.Close()
            Catch
            End Try

            'Return the unencrypted information
            strReturnString = System.Text.Encoding.UTF8.GetString(bytTemp)

            Return StripNullCharacters(strReturnString)
        Catch
            Return vstrStringToBeDecrypted
        End Try

    End Function
    ''' <summary>
    ''' Strips any null characters from string
    ''' </summary>
    ''' <param name="vstrStringWithNulls">text to be cleaned</param>
    ''' <returns>clean string</returns>
    Public Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String
        Dim intLocationOfNullCharacter As Integer
        Dim strReturnString As String

        intLocationOfNullCharacter = 1
        strReturnString = vstrStringWithNulls
        While intLocationOfNullCharacter > 0
            'Get the location of any null characters 
            intLocationOfNullCharacter = InStr(intLocationOfNullCharacter, strReturnString, vbNullChar)
            If intLocationOfNullCharacter > 0 Then
                'If a null character is found, strip it out the 
                'string by getting the System.String of characters on the left
                'of the null character and append the system.string of characters 
                'to the right of the Null character
                strReturnString = Left(strReturnString, intLocationOfNullCharacter - 1) & _
                          Right(strReturnString, Len(strReturnString) - intLocationOfNullCharacter)
            End If
            If intLocationOfNullCharacter > strReturnString.Length Then
                Exit While
            End If
        End While
        Return strReturnString

    End Function


    ''' <summary>
    ''' Xml-serialisation of object and encryptation
    ''' </summary>
    ''' <typeparam name="T">type of object</typeparam>
    ''' <param name="inreg">object to serialize</param>
    ''' <param name="key">key for serializing</param>
    ''' <returns>serialized object</returns>
    Public Function serialize_encrypt_class(Of T)(ByVal inreg As T, ByVal key As String) As String
        Dim serializer As New XmlSerializer(GetType(T))
        Dim sWriter As New StringWriter()
        serializer.Serialize(sWriter, inreg)
        sWriter.Close()
        Return EncryptString128Bit(sWriter.ToString, key)
    End Function

    ''' <summary>
    ''' Decrypts and deserializes object
    ''' </summary>
    ''' <typeparam name="T">type of object to derialize to</typeparam>
    ''' <param name="instr">serialized object</param>
    ''' <param name="key">key for deserializing</param>
    ''' <returns>deserialized object</returns>
    Public Function deserialize_decrypt_class(Of T)(instr As String, key As String) As T
        Dim s1 As T
        Dim serializer As New XmlSerializer(GetType(T))
        Dim sReader As New StringReader(DecryptString128Bit(instr, key))
        s1 = CType(serializer.Deserialize(sReader), T)
        sReader.Close()
        Return s1
    End Function
End Class
