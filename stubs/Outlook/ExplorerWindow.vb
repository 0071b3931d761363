' Stand-in for Outlook's main (explorer) window, used because Outlook can't be had on this Linux
' machine. It shows the explorer's menu bar (with the add-in's menus), the folder tree of the
' stores and the items of the selected folder, and follows changes to all three.
Imports System.Drawing
Imports System.Windows.Forms
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Office = Microsoft.Office.Core

Namespace OutlookStub

    Friend NotInheritable Class ExplorerWindow
        Inherits Form

        <Flags>
        Private Enum Pending
            None = 0
            Menu = 1
            Tree = 2
            Counts = 4
            List = 8
            All = Menu Or Tree Or List
        End Enum

        Private ReadOnly _app As Outlook.Application
        Private ReadOnly _explorer As Outlook.Explorer
        Private ReadOnly _menuBar As Office.CommandBar
        Private ReadOnly _menu As New MenuStrip()
        Private ReadOnly _split As New SplitContainer()
        Private ReadOnly _tree As New TreeView()
        Private ReadOnly _list As New ListView()
        Private ReadOnly _statusStrip As New StatusStrip()
        Private ReadOnly _status As New ToolStripStatusLabel()
        Private ReadOnly _knownFolders As New HashSet(Of String)
        Private ReadOnly _pendingGate As New Object()
        Private _pending As Pending
        ''' <summary>True from Load to FormClosed: changes are then applied through BeginInvoke.</summary>
        Private _live As Boolean
        Private _selectedFolderId As String
        Private _message As String = ""

        Friend Sub New(app As Outlook.Application)
            _app = app
            _explorer = app.ActiveExplorer()
            _menuBar = _explorer.CommandBars.ActiveMenuBar

            Text = "Outlook (stand-in)"
            Size = New Size(1100, 650)
            StartPosition = FormStartPosition.CenterScreen

            _tree.Dock = DockStyle.Fill
            _tree.HideSelection = False
            AddHandler _tree.AfterSelect, AddressOf TreeAfterSelect

            _list.Dock = DockStyle.Fill
            _list.View = View.Details
            _list.FullRowSelect = True
            _list.HideSelection = False
            _list.Columns.Add("Full Name", 160)
            _list.Columns.Add("Company", 150)
            _list.Columns.Add("E-mail", 180)
            _list.Columns.Add("Business Phone", 110)
            _list.Columns.Add("Mobile Phone", 110)
            _list.Columns.Add("Notes", 200)

            _split.Dock = DockStyle.Fill
            _split.Panel1.Controls.Add(_tree)
            _split.Panel2.Controls.Add(_list)
            _statusStrip.Items.Add(_status)

            Controls.Add(_split)
            Controls.Add(_statusStrip)
            Controls.Add(_menu)
            MainMenuStrip = _menu

            AddHandler _explorer.ExitButton.Click, AddressOf ExitClick
            AddHandler _explorer.RefreshButton.Click, AddressOf RefreshClick
            AddHandler _explorer.AboutButton.Click, AddressOf AboutClick
            AddHandler _menuBar.Changed, AddressOf MenuBarChanged
            AddHandler _app.Store.Changed, AddressOf StoreChanged
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            _split.SplitterDistance = 260
            SyncLock _pendingGate
                _live = True
                _pending = Pending.All
            End SyncLock
            ApplyPending()
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            SyncLock _pendingGate
                _live = False
            End SyncLock
            RemoveHandler _explorer.ExitButton.Click, AddressOf ExitClick
            RemoveHandler _explorer.RefreshButton.Click, AddressOf RefreshClick
            RemoveHandler _explorer.AboutButton.Click, AddressOf AboutClick
            RemoveHandler _menuBar.Changed, AddressOf MenuBarChanged
            RemoveHandler _app.Store.Changed, AddressOf StoreChanged
            MyBase.OnFormClosed(e)
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            If keyData = Keys.F5 Then
                Request(Pending.All)
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        ' ---- Following changes. The models raise their events on whatever thread changed them;
        ' ---- the work is queued once and done on the window's thread.

        Private Sub MenuBarChanged(sender As Object, e As EventArgs)
            Request(Pending.Menu)
        End Sub

        Private Sub StoreChanged(sender As Object, e As Outlook.StoreChangedEventArgs)
            If e.Kind = Outlook.StoreChangeKind.Folders Then
                Request(Pending.Tree Or Pending.List)
            Else
                Request(Pending.Counts Or Pending.List)
            End If
        End Sub

        Private Sub Request(work As Pending)
            SyncLock _pendingGate
                Dim schedule As Boolean = _live AndAlso _pending = Pending.None
                _pending = _pending Or work
                If schedule Then
                    Try
                        BeginInvoke(New MethodInvoker(AddressOf ApplyPending))
                    Catch ex As InvalidOperationException
                        ' The window is going away.
                    End Try
                End If
            End SyncLock
        End Sub

        Private Sub ApplyPending()
            Dim work As Pending
            SyncLock _pendingGate
                work = _pending
                _pending = Pending.None
            End SyncLock
            If IsDisposed Then Return
            If (work And Pending.Menu) <> 0 Then BuildMenu()
            If (work And Pending.Tree) <> 0 Then
                BuildTree()
            ElseIf (work And Pending.Counts) <> 0 Then
                UpdateCounts(_tree.Nodes)
            End If
            If (work And Pending.List) <> 0 Then BuildList()
        End Sub

        ' ---- The menu bar.

        Private Sub BuildMenu()
            _menu.SuspendLayout()
            _menu.Items.Clear()
            For Each control As Office.CommandBarControl In _menuBar.Controls.Snapshot()
                If control.Visible Then _menu.Items.Add(MakeMenuItem(control))
            Next
            _menu.ResumeLayout()
        End Sub

        Private Function MakeMenuItem(control As Office.CommandBarControl) As ToolStripMenuItem
            Dim item As New ToolStripMenuItem(control.Caption)
            If TypeOf control Is Office.CommandBarPopup Then
                For Each child As Office.CommandBarControl In DirectCast(control, Office.CommandBarPopup).Controls.Snapshot()
                    If child.Visible Then item.DropDownItems.Add(MakeMenuItem(child))
                Next
                If item.DropDownItems.Count = 0 Then item.DropDownItems.Add(New ToolStripMenuItem("(empty)") With {.Enabled = False})
            Else
                item.Tag = control
                If control Is _explorer.RefreshButton Then item.ShortcutKeyDisplayString = "F5"
                AddHandler item.Click, AddressOf MenuItemClick
            End If
            Return item
        End Function

        Private Sub MenuItemClick(sender As Object, e As EventArgs)
            Dim button = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Office.CommandBarButton)
            Try
                button.Execute()
            Catch ex As Exception
                ' Outlook keeps running when an add-in's handler throws.
                Console.Error.WriteLine("OutlookStub: the menu item '" & button.Caption & "' failed: " & ex.ToString())
                _message = "'" & button.Caption.Replace("&", "") & "' failed: " & ex.Message
                UpdateStatus()
            End Try
        End Sub

        Private Sub ExitClick(ctrl As Office.CommandBarButton, ByRef cancelDefault As Boolean)
            Close()
        End Sub

        Private Sub RefreshClick(ctrl As Office.CommandBarButton, ByRef cancelDefault As Boolean)
            Request(Pending.All)
        End Sub

        Private Sub AboutClick(ctrl As Office.CommandBarButton, ByRef cancelDefault As Boolean)
            MessageBox.Show(Me, "A stand-in for Microsoft Outlook that hosts an Outlook add-in on Linux." & Environment.NewLine &
                            "Store file: " & _app.Store.FilePath, "About Outlook (stand-in)", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ' ---- The folder tree.

        Private Sub BuildTree()
            Dim expanded As New HashSet(Of String)
            CollectExpanded(_tree.Nodes, expanded)
            Dim firstBuild As Boolean = _knownFolders.Count = 0
            _tree.BeginUpdate()
            _tree.Nodes.Clear()
            SyncLock _app.Store.Gate
                For Each root As Outlook.MAPIFolder In _app.Store.Roots.List
                    _tree.Nodes.Add(MakeNode(root))
                Next
            End SyncLock
            Dim selected As TreeNode = Nothing
            RestoreNodes(_tree.Nodes, expanded, firstBuild, selected)
            _tree.EndUpdate()
            If selected Is Nothing Then selected = DefaultNode(_tree.Nodes)
            If selected Is Nothing Then
                _selectedFolderId = Nothing
            ElseIf selected IsNot _tree.SelectedNode Then
                _tree.SelectedNode = selected
            End If
            UpdateStatus()
        End Sub

        Private Shared Function MakeNode(folder As Outlook.MAPIFolder) As TreeNode
            Dim node As New TreeNode(NodeText(folder))
            node.Tag = folder
            For Each child As Outlook.MAPIFolder In folder.Folders.List
                node.Nodes.Add(MakeNode(child))
            Next
            Return node
        End Function

        ''' <summary>The folder's name, with its item count when it has items. Callers hold Gate.</summary>
        Private Shared Function NodeText(folder As Outlook.MAPIFolder) As String
            Dim count As Integer = folder.Items.List.Count
            If count = 0 Then Return folder.NameValue
            Return folder.NameValue & " (" & count & ")"
        End Function

        Private Shared Sub CollectExpanded(nodes As TreeNodeCollection, expanded As HashSet(Of String))
            For Each node As TreeNode In nodes
                If node.IsExpanded Then expanded.Add(DirectCast(node.Tag, Outlook.MAPIFolder).EntryIdValue)
                CollectExpanded(node.Nodes, expanded)
            Next
        End Sub

        ''' <summary>Expands what was expanded before (and folders new since), finds the selected folder.</summary>
        Private Sub RestoreNodes(nodes As TreeNodeCollection, expanded As HashSet(Of String), expandAll As Boolean, ByRef selected As TreeNode)
            For Each node As TreeNode In nodes
                Dim id As String = DirectCast(node.Tag, Outlook.MAPIFolder).EntryIdValue
                If expandAll OrElse expanded.Contains(id) OrElse Not _knownFolders.Contains(id) Then node.Expand()
                _knownFolders.Add(id)
                If id = _selectedFolderId Then selected = node
                RestoreNodes(node.Nodes, expanded, expandAll, selected)
            Next
        End Sub

        ''' <summary>The first contacts folder that has items, else the first contacts folder, else the first store.</summary>
        Private Shared Function DefaultNode(roots As TreeNodeCollection) As TreeNode
            ' Outlook itself opens on the Inbox unless another start folder is chosen. This window
            ' starts on a contacts folder instead.
            Dim all As New List(Of TreeNode)
            Flatten(roots, all)
            Dim contacts = all.Where(Function(n) DirectCast(n.Tag, Outlook.MAPIFolder).ItemTypeValue = Outlook.OlItemType.olContactItem).ToList()
            Dim withItems = contacts.FirstOrDefault(Function(n) DirectCast(n.Tag, Outlook.MAPIFolder).Items.Count > 0)
            If withItems IsNot Nothing Then Return withItems
            If contacts.Count > 0 Then Return contacts(0)
            Return all.FirstOrDefault()
        End Function

        Private Shared Sub Flatten(nodes As TreeNodeCollection, all As List(Of TreeNode))
            For Each node As TreeNode In nodes
                all.Add(node)
                Flatten(node.Nodes, all)
            Next
        End Sub

        Private Sub UpdateCounts(nodes As TreeNodeCollection)
            _tree.BeginUpdate()
            SyncLock _app.Store.Gate
                UpdateCountsLocked(nodes)
            End SyncLock
            _tree.EndUpdate()
            UpdateStatus()
        End Sub

        Private Shared Sub UpdateCountsLocked(nodes As TreeNodeCollection)
            For Each node As TreeNode In nodes
                Dim text As String = NodeText(DirectCast(node.Tag, Outlook.MAPIFolder))
                If node.Text <> text Then node.Text = text
                UpdateCountsLocked(node.Nodes)
            Next
        End Sub

        Private Sub TreeAfterSelect(sender As Object, e As TreeViewEventArgs)
            _selectedFolderId = If(e.Node Is Nothing, Nothing, DirectCast(e.Node.Tag, Outlook.MAPIFolder).EntryIdValue)
            BuildList()
        End Sub

        ' ---- The items of the selected folder.

        Private Function SelectedFolder() As Outlook.MAPIFolder
            If _tree.SelectedNode Is Nothing Then Return Nothing
            Return DirectCast(_tree.SelectedNode.Tag, Outlook.MAPIFolder)
        End Function

        Private Sub BuildList()
            Dim selectedIds As New HashSet(Of String)
            For Each row As ListViewItem In _list.SelectedItems
                selectedIds.Add(CStr(row.Tag))
            Next
            _list.BeginUpdate()
            _list.Items.Clear()
            Dim folder As Outlook.MAPIFolder = SelectedFolder()
            If folder IsNot Nothing Then
                SyncLock _app.Store.Gate
                    If folder.IsAttached Then
                        ' Every item is read as a ContactItem and shown in fixed contact columns,
                        ' whereas Outlook's explorer shows each folder's items of any type in a
                        ' view that suits them.
                        For Each item As Outlook.ContactItem In folder.Items.List
                            Dim row As New ListViewItem(New String() {
                                item.SavedValue("FullName"), item.SavedValue("CompanyName"), item.SavedValue("Email1Address"),
                                item.SavedValue("BusinessTelephoneNumber"), item.SavedValue("MobileTelephoneNumber"),
                                Excerpt(item.SavedValue("Body"))})
                            row.Tag = item.EntryIdValue
                            row.Selected = selectedIds.Contains(item.EntryIdValue)
                            _list.Items.Add(row)
                        Next
                    End If
                End SyncLock
            End If
            _list.EndUpdate()
            UpdateStatus()
        End Sub

        Private Shared Function Excerpt(body As String) As String
            Dim flat As String = body.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Trim()
            If flat.Length > 80 Then Return flat.Substring(0, 80) & "..."
            Return flat
        End Function

        Private Sub UpdateStatus()
            Dim folder As Outlook.MAPIFolder = SelectedFolder()
            Dim text As String
            If folder Is Nothing Then
                text = "No folder selected"
            Else
                SyncLock _app.Store.Gate
                    text = folder.FolderPath & ": " & folder.Items.List.Count & " item(s)"
                End SyncLock
            End If
            text &= "    Store: " & _app.Store.FilePath
            If _message.Length > 0 Then text &= "    " & _message
            _status.Text = text
        End Sub

    End Class

End Namespace
