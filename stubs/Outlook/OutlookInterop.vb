' Stand-in for Microsoft Outlook's object model (Microsoft.Office.Interop.Outlook), used because
' Outlook can't be had on this Linux machine. Only the types and members the add-in calls are here.
' Collections are 1-based as in Outlook; failures Outlook reports as COM errors throw COMException.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
        olJournalItem = 4
        olNoteItem = 5
        olPostItem = 6
    End Enum

    Public Enum OlDefaultFolders
        olFolderDeletedItems = 3
        olFolderOutbox = 4
        olFolderSentMail = 5
        olFolderInbox = 6
        olFolderCalendar = 9
        olFolderContacts = 10
        olFolderJournal = 11
        olFolderNotes = 12
        olFolderTasks = 13
        olFolderDrafts = 16
    End Enum

    ''' <summary>The running Outlook: its session (the store file) and its one explorer.</summary>
    Public Class Application

        Private ReadOnly _store As Store
        Private ReadOnly _session As [NameSpace]
        Private ReadOnly _explorer As Explorer
        Private ReadOnly _inspectors As New Inspectors()

        ''' <summary>Opens the store file named by OUTLOOK_STUB_STORE, else $HOME/.outlookstub/store.xml.</summary>
        Public Sub New()
            Me.New(Store.DefaultPath())
        End Sub

        ''' <summary>Opens (or creates with the default stores) the given store file.</summary>
        Public Sub New(storePath As String)
            _store = New Store(storePath)
            _session = New [NameSpace](_store)
            _explorer = New Explorer()
        End Sub

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return _session
            End Get
        End Property

        Public Function ActiveExplorer() As Explorer
            ' This always returns the same explorer. Outlook's ActiveExplorer gives Nothing when
            ' no explorer window is open, such as when Outlook runs without a visible window.
            Return _explorer
        End Function

        Public ReadOnly Property Inspectors As Inspectors
            Get
                Return _inspectors
            End Get
        End Property

        Friend ReadOnly Property Store As Store
            Get
                Return _store
            End Get
        End Property

    End Class

    Public Class [NameSpace]

        Private ReadOnly _store As Store

        Friend Sub New(store As Store)
            _store = store
        End Sub

        ''' <summary>The stores, i.e. the top-level folders.</summary>
        Public ReadOnly Property Folders As Folders
            Get
                Return _store.Roots
            End Get
        End Property

        ''' <summary>
        ''' Finds a folder anywhere in the tree. When EntryIDStore is given, only the store whose
        ''' top folder has that EntryID is searched.
        ''' </summary>
        Public Function GetFolderFromID(EntryIDFolder As String, Optional EntryIDStore As Object = Nothing) As MAPIFolder
            SyncLock _store.Gate
                Dim storeId As String = If(Store.IsMissing(EntryIDStore), "", CStr(EntryIDStore))
                For Each root As MAPIFolder In _store.Roots.List
                    ' A store is named here by its top folder's EntryID. Outlook takes the store's
                    ' StoreID, which differs from the root folder's EntryID, and this stub's
                    ' MAPIFolder has no StoreID property.
                    If storeId.Length > 0 AndAlso Not String.Equals(root.EntryIdValue, storeId, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim found As MAPIFolder = Find(root, EntryIDFolder)
                    If found IsNot Nothing Then Return found
                Next
            End SyncLock
            Throw Store.Fail("The operation failed. An object could not be found (folder EntryID " & EntryIDFolder & ").")
        End Function

        Private Shared Function Find(folder As MAPIFolder, entryId As String) As MAPIFolder
            If String.Equals(folder.EntryIdValue, entryId, StringComparison.OrdinalIgnoreCase) Then Return folder
            For Each child As MAPIFolder In folder.Folders.List
                Dim found As MAPIFolder = Find(child, entryId)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>The subfolders of a folder, or the stores when it belongs to the session.</summary>
    Public Class Folders

        Private ReadOnly _store As Store
        Private ReadOnly _owner As MAPIFolder
        Friend ReadOnly List As New List(Of MAPIFolder)

        Friend Sub New(store As Store, owner As MAPIFolder)
            _store = store
            _owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                SyncLock _store.Gate
                    Return List.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>A 1-based index, or a folder name (compared ignoring case, as Outlook does).</summary>
        Default Public ReadOnly Property Item(Index As Object) As MAPIFolder
            Get
                SyncLock _store.Gate
                    If TypeOf Index Is String Then
                        For Each folder As MAPIFolder In List
                            If String.Equals(folder.NameValue, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return folder
                        Next
                        Throw Store.Fail("The operation failed. An object could not be found (folder '" & CStr(Index) & "').")
                    End If
                    Dim position As Integer = CInt(Index)
                    If position < 1 OrElse position > List.Count Then
                        Throw Store.Fail("Array index out of bounds: " & position & " (there are " & List.Count & " folders).")
                    End If
                    Return List(position - 1)
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' Adds a subfolder. Type is an OlDefaultFolders value; without it the new folder holds the
        ''' same kind of items as its parent.
        ''' </summary>
        Public Function Add(Name As String, Optional Type As Object = Nothing) As MAPIFolder
            SyncLock _store.Gate
                CheckAttached()
                CheckNewName(Name, Nothing)
                Dim itemType As OlItemType
                If Store.IsMissing(Type) Then
                    itemType = If(_owner Is Nothing, OlItemType.olMailItem, _owner.ItemTypeValue)
                Else
                    itemType = ItemTypeOf(CType(CInt(Type), OlDefaultFolders))
                End If
                Dim folder As New MAPIFolder(_store, _owner, Name, Store.NewEntryId(), itemType)
                List.Add(folder)
                _store.Commit(StoreChangeKind.Folders, folder)
                Return folder
            End SyncLock
        End Function

        ''' <summary>Removes the folder at the 1-based index, with its subfolders and items.</summary>
        Public Sub Remove(Index As Integer)
            SyncLock _store.Gate
                CheckAttached()
                If Index < 1 OrElse Index > List.Count Then
                    Throw Store.Fail("Array index out of bounds: " & Index & " (there are " & List.Count & " folders).")
                End If
                Dim folder As MAPIFolder = List(Index - 1)
                List.RemoveAt(Index - 1)
                folder.Removed = True
                _store.Commit(StoreChangeKind.Folders, folder)
            End SyncLock
        End Sub

        Friend Shared Function ItemTypeOf(folderType As OlDefaultFolders) As OlItemType
            Select Case folderType
                Case OlDefaultFolders.olFolderContacts : Return OlItemType.olContactItem
                Case OlDefaultFolders.olFolderCalendar : Return OlItemType.olAppointmentItem
                Case OlDefaultFolders.olFolderTasks : Return OlItemType.olTaskItem
                Case OlDefaultFolders.olFolderNotes : Return OlItemType.olNoteItem
                Case OlDefaultFolders.olFolderJournal : Return OlItemType.olJournalItem
                Case Else : Return OlItemType.olMailItem
            End Select
        End Function

        ''' <summary>Throws unless name is a usable, unused name among these folders. Callers hold Gate.</summary>
        Friend Sub CheckNewName(name As String, renaming As MAPIFolder)
            If String.IsNullOrEmpty(name) OrElse name.Trim().Length = 0 Then Throw Store.Fail("A folder name can't be empty.")
            For Each sibling As MAPIFolder In List
                If sibling IsNot renaming AndAlso String.Equals(sibling.NameValue, name, StringComparison.OrdinalIgnoreCase) Then
                    Throw Store.Fail("Cannot create the folder: a folder named '" & name & "' already exists here.")
                End If
            Next
        End Sub

        Private Sub CheckAttached()
            If _owner IsNot Nothing AndAlso Not _owner.IsAttached Then Throw Store.Fail("The folder has been deleted.")
        End Sub

    End Class

    Public Class MAPIFolder

        Private ReadOnly _store As Store
        Private ReadOnly _parent As MAPIFolder
        Private ReadOnly _folders As Folders
        Private ReadOnly _items As Items
        Friend NameValue As String
        Friend ReadOnly EntryIdValue As String
        Friend ReadOnly ItemTypeValue As OlItemType
        ''' <summary>Set when the folder is taken out of its parent's Folders.</summary>
        Friend Removed As Boolean

        Friend Sub New(store As Store, parent As MAPIFolder, name As String, entryId As String, itemType As OlItemType)
            _store = store
            _parent = parent
            NameValue = name
            EntryIdValue = entryId
            ItemTypeValue = itemType
            _folders = New Folders(store, Me)
            _items = New Items(store, Me)
        End Sub

        ''' <summary>Setting it renames the folder; a sibling may not have the name already.</summary>
        Public Property Name As String
            Get
                SyncLock _store.Gate
                    Return NameValue
                End SyncLock
            End Get
            Set(value As String)
                SyncLock _store.Gate
                    If Not IsAttached Then Throw Store.Fail("The folder has been deleted.")
                    SiblingFolders().CheckNewName(value, Me)
                    NameValue = value
                    _store.Commit(StoreChangeKind.Folders, Me)
                End SyncLock
            End Set
        End Property

        Public ReadOnly Property EntryID As String
            Get
                Return EntryIdValue
            End Get
        End Property

        Public ReadOnly Property DefaultItemType As OlItemType
            Get
                Return ItemTypeValue
            End Get
        End Property

        Public ReadOnly Property Folders As Folders
            Get
                Return _folders
            End Get
        End Property

        Public ReadOnly Property Items As Items
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' This is Friend here. Outlook's MAPIFolder.Parent is public and, for a top folder, gives
        ''' the NameSpace, while this gives Nothing.
        ''' </summary>
        Friend ReadOnly Property Parent As MAPIFolder
            Get
                Return _parent
            End Get
        End Property

        Friend ReadOnly Property OwnerStore As Store
            Get
                Return _store
            End Get
        End Property

        ''' <summary>False once this folder or one above it was removed. Callers hold Gate.</summary>
        Friend ReadOnly Property IsAttached As Boolean
            Get
                Dim folder As MAPIFolder = Me
                Do While folder IsNot Nothing
                    If folder.Removed Then Return False
                    folder = folder._parent
                Loop
                Return True
            End Get
        End Property

        ''' <summary>"Store\Folder\Subfolder", for the window.</summary>
        Friend ReadOnly Property FolderPath As String
            Get
                ' This is Friend here and has no leading "\\". Outlook's public
                ' MAPIFolder.FolderPath starts with it, as in "\\Store\Folder".
                If _parent Is Nothing Then Return NameValue
                Return _parent.FolderPath & "\" & NameValue
            End Get
        End Property

        Private Function SiblingFolders() As Folders
            If _parent Is Nothing Then Return _store.Roots
            Return _parent.Folders
        End Function

    End Class

    ''' <summary>The saved items of a folder.</summary>
    Public Class Items

        Private ReadOnly _store As Store
        Private ReadOnly _folder As MAPIFolder
        Friend ReadOnly List As New List(Of ContactItem)

        Friend Sub New(store As Store, folder As MAPIFolder)
            _store = store
            _folder = folder
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                SyncLock _store.Gate
                    Return List.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>The item at the 1-based index.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                SyncLock _store.Gate
                    ' Only numbers are taken, and a non-numeric string fails in CInt with an
                    ' InvalidCastException. Outlook's Items also finds an item by the value of its
                    ' default property.
                    Dim position As Integer = CInt(Index)
                    If position < 1 OrElse position > List.Count Then
                        Throw Store.Fail("Array index out of bounds: " & position & " (there are " & List.Count & " items).")
                    End If
                    Return List(position - 1)
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' A new, unsaved item of the folder's kind (or of the given OlItemType); it joins the
        ''' folder at its first Save(). Only contact items are supported by the stand-in.
        ''' </summary>
        Public Function Add(Optional Type As Object = Nothing) As Object
            SyncLock _store.Gate
                If Not _folder.IsAttached Then Throw Store.Fail("The folder has been deleted.")
                Dim itemType As OlItemType = If(Store.IsMissing(Type), _folder.ItemTypeValue, CType(CInt(Type), OlItemType))
                If itemType <> OlItemType.olContactItem Then
                    Throw New NotSupportedException("The Outlook stand-in only has contact items; " & itemType.ToString() & " was asked for in folder " & _folder.FolderPath & ".")
                End If
                Return New ContactItem(_folder, Nothing, Nothing)
            End SyncLock
        End Function

        ''' <summary>Deletes the item at the 1-based index.</summary>
        Public Sub Remove(Index As Integer)
            SyncLock _store.Gate
                If Index < 1 OrElse Index > List.Count Then
                    Throw Store.Fail("Array index out of bounds: " & Index & " (there are " & List.Count & " items).")
                End If
                Dim item As ContactItem = List(Index - 1)
                List.RemoveAt(Index - 1)
                item.Deleted = True
                _store.Commit(StoreChangeKind.Items, _folder)
            End SyncLock
        End Sub

    End Class

    ''' <summary>
    ''' A contact. Property changes stay on this object until Save(); the store (and the window)
    ''' only see saved values. Unset properties read as "".
    ''' </summary>
    Public Class ContactItem

        ''' <summary>
        ''' Only these properties exist. Outlook's ContactItem has many more, such as FirstName,
        ''' LastName and Email2Address, so code using them does not compile against this stub.
        ''' </summary>
        Friend Shared ReadOnly PropertyNames As String() = {
            "FullName", "JobTitle", "CompanyName", "Email1Address",
            "BusinessAddressStreet", "BusinessAddressCity", "BusinessAddressState",
            "BusinessAddressPostalCode", "BusinessAddressCountry", "WebPage",
            "BusinessTelephoneNumber", "BusinessFaxNumber", "MobileTelephoneNumber",
            "HomeTelephoneNumber", "PagerNumber", "OtherTelephoneNumber", "Body", "CustomerID"}

        Private ReadOnly _folder As MAPIFolder
        Private ReadOnly _store As Store
        Private ReadOnly _current As Dictionary(Of String, String)
        Private _saved As Dictionary(Of String, String)
        ''' <summary>Nothing until the first Save().</summary>
        Friend EntryIdValue As String
        Friend Deleted As Boolean

        Friend Sub New(folder As MAPIFolder, entryId As String, values As Dictionary(Of String, String))
            _folder = folder
            _store = folder.OwnerStore
            EntryIdValue = entryId
            _saved = If(values, New Dictionary(Of String, String))
            _current = New Dictionary(Of String, String)(_saved)
        End Sub

        ''' <summary>The last saved value of a property, "" if unset. Callers hold the store's Gate.</summary>
        Friend Function SavedValue(name As String) As String
            Dim value As String = Nothing
            If _saved.TryGetValue(name, value) Then Return value
            Return ""
        End Function

        Private Function GetValue(name As String) As String
            SyncLock _store.Gate
                Dim value As String = Nothing
                If _current.TryGetValue(name, value) Then Return value
                Return ""
            End SyncLock
        End Function

        Private Sub SetValue(name As String, value As String)
            SyncLock _store.Gate
                _current(name) = If(value, "")
            End SyncLock
        End Sub

        Public Property FullName As String
            Get
                Return GetValue("FullName")
            End Get
            Set(value As String)
                ' Only the string is kept. In Outlook, setting FullName also fills FirstName,
                ' LastName and the other name parts, which this stub doesn't have.
                SetValue("FullName", value)
            End Set
        End Property

        Public Property JobTitle As String
            Get
                Return GetValue("JobTitle")
            End Get
            Set(value As String)
                SetValue("JobTitle", value)
            End Set
        End Property

        Public Property CompanyName As String
            Get
                Return GetValue("CompanyName")
            End Get
            Set(value As String)
                SetValue("CompanyName", value)
            End Set
        End Property

        Public Property Email1Address As String
            Get
                Return GetValue("Email1Address")
            End Get
            Set(value As String)
                SetValue("Email1Address", value)
            End Set
        End Property

        Public Property BusinessAddressStreet As String
            Get
                Return GetValue("BusinessAddressStreet")
            End Get
            Set(value As String)
                SetValue("BusinessAddressStreet", value)
            End Set
        End Property

        Public Property BusinessAddressCity As String
            Get
                Return GetValue("BusinessAddressCity")
            End Get
            Set(value As String)
                SetValue("BusinessAddressCity", value)
            End Set
        End Property

        Public Property BusinessAddressState As String
            Get
                Return GetValue("BusinessAddressState")
            End Get
            Set(value As String)
                SetValue("BusinessAddressState", value)
            End Set
        End Property

        Public Property BusinessAddressPostalCode As String
            Get
                Return GetValue("BusinessAddressPostalCode")
            End Get
            Set(value As String)
                SetValue("BusinessAddressPostalCode", value)
            End Set
        End Property

        Public Property BusinessAddressCountry As String
            Get
                Return GetValue("BusinessAddressCountry")
            End Get
            Set(value As String)
                SetValue("BusinessAddressCountry", value)
            End Set
        End Property

        Public Property WebPage As String
            Get
                Return GetValue("WebPage")
            End Get
            Set(value As String)
                SetValue("WebPage", value)
            End Set
        End Property

        Public Property BusinessTelephoneNumber As String
            Get
                Return GetValue("BusinessTelephoneNumber")
            End Get
            Set(value As String)
                SetValue("BusinessTelephoneNumber", value)
            End Set
        End Property

        Public Property BusinessFaxNumber As String
            Get
                Return GetValue("BusinessFaxNumber")
            End Get
            Set(value As String)
                SetValue("BusinessFaxNumber", value)
            End Set
        End Property

        Public Property MobileTelephoneNumber As String
            Get
                Return GetValue("MobileTelephoneNumber")
            End Get
            Set(value As String)
                SetValue("MobileTelephoneNumber", value)
            End Set
        End Property

        Public Property HomeTelephoneNumber As String
            Get
                Return GetValue("HomeTelephoneNumber")
            End Get
            Set(value As String)
                SetValue("HomeTelephoneNumber", value)
            End Set
        End Property

        Public Property PagerNumber As String
            Get
                Return GetValue("PagerNumber")
            End Get
            Set(value As String)
                SetValue("PagerNumber", value)
            End Set
        End Property

        Public Property OtherTelephoneNumber As String
            Get
                Return GetValue("OtherTelephoneNumber")
            End Get
            Set(value As String)
                SetValue("OtherTelephoneNumber", value)
            End Set
        End Property

        Public Property Body As String
            Get
                Return GetValue("Body")
            End Get
            Set(value As String)
                SetValue("Body", value)
            End Set
        End Property

        Public Property CustomerID As String
            Get
                Return GetValue("CustomerID")
            End Get
            Set(value As String)
                SetValue("CustomerID", value)
            End Set
        End Property

        ''' <summary>Stores the current values; a new item joins its folder's Items here.</summary>
        Public Sub Save()
            SyncLock _store.Gate
                If Deleted Then Throw Store.Fail("The item has been moved or deleted.")
                If Not _folder.IsAttached Then Throw Store.Fail("The item's folder has been deleted.")
                _saved = New Dictionary(Of String, String)(_current)
                If EntryIdValue Is Nothing Then
                    EntryIdValue = Store.NewEntryId()
                    _folder.Items.List.Add(Me)
                End If
                _store.Commit(StoreChangeKind.Items, _folder)
            End SyncLock
        End Sub

    End Class

    ''' <summary>The main window's object; it owns the menu bar the add-in extends.</summary>
    Public Class Explorer

        Private ReadOnly _commandBars As Global.Microsoft.Office.Core.CommandBars
        ' The built-in buttons; the window gives them their actions.
        Friend ReadOnly ExitButton As Global.Microsoft.Office.Core.CommandBarButton
        Friend ReadOnly RefreshButton As Global.Microsoft.Office.Core.CommandBarButton
        Friend ReadOnly AboutButton As Global.Microsoft.Office.Core.CommandBarButton

        Friend Sub New()
            _commandBars = New Global.Microsoft.Office.Core.CommandBars()
            Dim bar As Global.Microsoft.Office.Core.CommandBar = _commandBars.ActiveMenuBar
            ' The bar starts with only these three popups of one button each, all with Id 1 since
            ' no Id is passed. Outlook's menu bar has many more built-in menus, so FindControl by
            ' a built-in Office Id finds nothing here.
            ExitButton = AddBuiltIn(bar, "&File", "E&xit")
            RefreshButton = AddBuiltIn(bar, "&View", "&Refresh")
            AboutButton = AddBuiltIn(bar, "&Help", "&About Outlook (stand-in)")
        End Sub

        Private Shared Function AddBuiltIn(bar As Global.Microsoft.Office.Core.CommandBar, popupCaption As String, buttonCaption As String) As Global.Microsoft.Office.Core.CommandBarButton
            Dim popup = CType(bar.Controls.Add(Global.Microsoft.Office.Core.MsoControlType.msoControlPopup), Global.Microsoft.Office.Core.CommandBarPopup)
            popup.Caption = popupCaption
            Dim button = CType(popup.Controls.Add(Global.Microsoft.Office.Core.MsoControlType.msoControlButton), Global.Microsoft.Office.Core.CommandBarButton)
            button.Caption = buttonCaption
            button.Style = Global.Microsoft.Office.Core.MsoButtonStyle.msoButtonCaption
            Return button
        End Function

        Public ReadOnly Property CommandBars As Global.Microsoft.Office.Core.CommandBars
            Get
                Return _commandBars
            End Get
        End Property

    End Class

    ''' <summary>The open item windows; the stand-in opens none.</summary>
    Public Class Inspectors

        ''' <summary>
        ''' This class is empty. Outlook's Inspectors has Count, Item, Add and the NewInspector
        ''' event, and the stub offers none of them, so no item window ever opens.
        ''' </summary>
        Friend Sub New()
        End Sub

    End Class

    ''' <summary>An item window; the stand-in opens none.</summary>
    Public Class Inspector

        ''' <summary>
        ''' This has none of Outlook's Inspector members, such as CurrentItem, Close or Display.
        ''' </summary>
        Friend Sub New()
        End Sub

    End Class

End Namespace
