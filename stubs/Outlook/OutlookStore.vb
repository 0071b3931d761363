' Stand-in for Microsoft Outlook's message store (Outlook can't be had on this Linux machine).
' The folders and items of the stand-in Outlook live here and are kept in an XML file between
' starts. Every change is written to the file at once, so a killed process keeps its data.
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace Microsoft.Office.Interop.Outlook

    Friend Enum StoreChangeKind
        ''' <summary>A folder was added, removed or renamed.</summary>
        Folders
        ''' <summary>An item of the folder was saved, deleted or removed.</summary>
        Items
    End Enum

    Friend NotInheritable Class StoreChangedEventArgs
        Inherits EventArgs

        Friend ReadOnly Kind As StoreChangeKind
        Friend ReadOnly Folder As MAPIFolder

        Friend Sub New(kind As StoreChangeKind, folder As MAPIFolder)
            Me.Kind = kind
            Me.Folder = folder
        End Sub
    End Class

    ''' <summary>
    ''' The folder tree of one Application and its file. All reads and writes of the tree hold
    ''' Gate, so the add-in may write from any thread. Changed is raised on the writing thread.
    ''' </summary>
    Friend NotInheritable Class Store

        Friend Const HResultFail As Integer = &H80004005

        Friend ReadOnly Gate As New Object()
        Friend ReadOnly FilePath As String
        Friend ReadOnly Roots As Folders

        Friend Event Changed As EventHandler(Of StoreChangedEventArgs)

        ''' <summary>OUTLOOK_STUB_STORE if set, else $HOME/.outlookstub/store.xml.</summary>
        Friend Shared Function DefaultPath() As String
            Dim fromEnv As String = Environment.GetEnvironmentVariable("OUTLOOK_STUB_STORE")
            If Not String.IsNullOrEmpty(fromEnv) Then Return fromEnv
            Dim home As String = Environment.GetEnvironmentVariable("HOME")
            If String.IsNullOrEmpty(home) Then home = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
            Return Path.Combine(Path.Combine(home, ".outlookstub"), "store.xml")
        End Function

        Friend Shared Function NewEntryId() As String
            Return "00000000" & Guid.NewGuid().ToString("N").ToUpperInvariant()
        End Function

        Friend Shared Function Fail(message As String) As System.Runtime.InteropServices.COMException
            Return New System.Runtime.InteropServices.COMException(message, HResultFail)
        End Function

        Friend Shared Function IsMissing(value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is System.Reflection.Missing
        End Function

        Friend Sub New(filePath As String)
            Me.FilePath = Path.GetFullPath(filePath)
            Roots = New Folders(Me, Nothing)
            SyncLock Gate
                If File.Exists(Me.FilePath) Then
                    Load()
                Else
                    CreateDefaultStores()
                    Save()
                End If
            End SyncLock
        End Sub

        Private Sub CreateDefaultStores()
            ' With no store file, the stub builds a fixed tree of two root stores, one with seven
            ' default folders and one with two, unlike Outlook, which takes its stores from the
            ' mail profile.
            Dim personal As MAPIFolder = AddFolder(Nothing, "Personal Folders", OlItemType.olMailItem, NewEntryId())
            AddFolder(personal, "Inbox", OlItemType.olMailItem, NewEntryId())
            AddFolder(personal, "Sent Items", OlItemType.olMailItem, NewEntryId())
            AddFolder(personal, "Deleted Items", OlItemType.olMailItem, NewEntryId())
            AddFolder(personal, "Calendar", OlItemType.olAppointmentItem, NewEntryId())
            AddFolder(personal, "Contacts", OlItemType.olContactItem, NewEntryId())
            AddFolder(personal, "Tasks", OlItemType.olTaskItem, NewEntryId())
            AddFolder(personal, "Notes", OlItemType.olNoteItem, NewEntryId())
            Dim archive As MAPIFolder = AddFolder(Nothing, "Archive", OlItemType.olMailItem, NewEntryId())
            AddFolder(archive, "Inbox", OlItemType.olMailItem, NewEntryId())
            AddFolder(archive, "Contacts", OlItemType.olContactItem, NewEntryId())
        End Sub

        Private Function AddFolder(parent As MAPIFolder, name As String, itemType As OlItemType, entryId As String) As MAPIFolder
            Dim folder As New MAPIFolder(Me, parent, name, entryId, itemType)
            If parent Is Nothing Then Roots.List.Add(folder) Else parent.Folders.List.Add(folder)
            Return folder
        End Function

        ''' <summary>Writes the file, then tells the listeners. Callers hold Gate.</summary>
        Friend Sub Commit(kind As StoreChangeKind, folder As MAPIFolder)
            Save()
            RaiseEvent Changed(Me, New StoreChangedEventArgs(kind, folder))
        End Sub

        ''' <summary>Writes the whole tree to a temporary file and moves it over the store file.</summary>
        Friend Sub Save()
            SyncLock Gate
                Dim dir As String = Path.GetDirectoryName(FilePath)
                If Not String.IsNullOrEmpty(dir) Then Directory.CreateDirectory(dir)
                Dim temp As String = FilePath & ".tmp"
                Dim settings As New XmlWriterSettings()
                settings.Indent = True
                settings.Encoding = New UTF8Encoding(False)
                settings.NewLineHandling = NewLineHandling.Entitize
                Using writer As XmlWriter = XmlWriter.Create(temp, settings)
                    writer.WriteStartElement("OutlookStubStore")
                    writer.WriteAttributeString("version", "1")
                    For Each root As MAPIFolder In Roots.List
                        WriteFolder(writer, root)
                    Next
                    writer.WriteEndElement()
                End Using
                If File.Exists(FilePath) Then
                    File.Replace(temp, FilePath, Nothing)
                Else
                    File.Move(temp, FilePath)
                End If
            End SyncLock
        End Sub

        Private Shared Sub WriteFolder(writer As XmlWriter, folder As MAPIFolder)
            writer.WriteStartElement("Folder")
            writer.WriteAttributeString("Name", folder.NameValue)
            writer.WriteAttributeString("EntryID", folder.EntryIdValue)
            writer.WriteAttributeString("DefaultItemType", folder.ItemTypeValue.ToString())
            For Each child As MAPIFolder In folder.Folders.List
                WriteFolder(writer, child)
            Next
            ' Only ContactItem entries are written, and LoadFolder reads back only ContactItem
            ' elements, so the stub's file keeps contact items alone whatever a folder's
            ' DefaultItemType says, unlike Outlook, whose folders also hold mail, appointments,
            ' tasks and notes.
            For Each item As ContactItem In folder.Items.List
                writer.WriteStartElement("ContactItem")
                writer.WriteAttributeString("EntryID", item.EntryIdValue)
                For Each name As String In ContactItem.PropertyNames
                    Dim value As String = item.SavedValue(name)
                    If value.Length = 0 Then Continue For
                    writer.WriteStartElement(name)
                    If IsXmlText(value) Then
                        writer.WriteString(value)
                    Else
                        ' Text from a database may hold characters XML can't carry.
                        writer.WriteAttributeString("encoding", "base64")
                        writer.WriteString(Convert.ToBase64String(Encoding.UTF8.GetBytes(value)))
                    End If
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        End Sub

        Private Shared Function IsXmlText(value As String) As Boolean
            Try
                XmlConvert.VerifyXmlChars(value)
                Return True
            Catch ex As XmlException
                Return False
            End Try
        End Function

        Private Sub Load()
            Dim doc As New XmlDocument()
            Try
                doc.Load(FilePath)
            Catch ex As XmlException
                Throw New InvalidDataException("The Outlook stand-in's store file " & FilePath & " is not readable XML: " & ex.Message, ex)
            End Try
            If doc.DocumentElement Is Nothing OrElse doc.DocumentElement.Name <> "OutlookStubStore" Then
                Throw New InvalidDataException("The file " & FilePath & " is not an Outlook stand-in store.")
            End If
            For Each element As XmlElement In doc.DocumentElement.SelectNodes("Folder")
                LoadFolder(element, Nothing)
            Next
        End Sub

        Private Sub LoadFolder(element As XmlElement, parent As MAPIFolder)
            Dim itemType As OlItemType = CType([Enum].Parse(GetType(OlItemType), element.GetAttribute("DefaultItemType")), OlItemType)
            Dim folder As MAPIFolder = AddFolder(parent, element.GetAttribute("Name"), itemType, element.GetAttribute("EntryID"))
            For Each child As XmlElement In element.SelectNodes("Folder")
                LoadFolder(child, folder)
            Next
            For Each itemElement As XmlElement In element.SelectNodes("ContactItem")
                Dim values As New Dictionary(Of String, String)
                For Each prop As XmlElement In itemElement.ChildNodes.OfType(Of XmlElement)()
                    If Array.IndexOf(ContactItem.PropertyNames, prop.Name) < 0 Then Continue For
                    If prop.GetAttribute("encoding") = "base64" Then
                        values(prop.Name) = Encoding.UTF8.GetString(Convert.FromBase64String(prop.InnerText))
                    Else
                        values(prop.Name) = prop.InnerText
                    End If
                Next
                folder.Items.List.Add(New ContactItem(folder, itemElement.GetAttribute("EntryID"), values))
            Next
        End Sub

    End Class

End Namespace
