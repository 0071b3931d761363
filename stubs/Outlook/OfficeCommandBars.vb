' Stand-in for Office's command bars (Microsoft.Office.Core), used because Office can't be had on
' this Linux machine. It is the menu model of the stand-in Outlook's explorer window: the window
' draws ActiveMenuBar and redraws it whenever CommandBar.Changed is raised.

Namespace Microsoft.Office.Core

    ''' <summary>
    ''' Only buttons and popups are listed. Office's enum also has edit boxes, drop-downs, combo
    ''' boxes and more, which Add here rejects with NotSupportedException.
    ''' </summary>
    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum

    Public Enum MsoButtonStyle
        msoButtonAutomatic = 0
        msoButtonIcon = 1
        msoButtonCaption = 2
        msoButtonIconAndCaption = 3
    End Enum

    Public Class CommandBars

        ''' <summary>
        ''' One bar is kept. Office's CommandBars is a collection of every bar (menu bar, toolbars,
        ''' shortcut menus) that can be indexed by name and added to, none of which this stub
        ''' offers.
        ''' </summary>
        Private ReadOnly _menuBar As New CommandBar()

        Friend Sub New()
        End Sub

        ''' <summary>The explorer window's menu bar.</summary>
        Public ReadOnly Property ActiveMenuBar As CommandBar
            Get
                Return _menuBar
            End Get
        End Property

    End Class

    Public Class CommandBar

        Private ReadOnly _controls As CommandBarControls

        ''' <summary>
        ''' Raised on the changing thread whenever a control anywhere on the bar is added,
        ''' deleted, renamed or shown/hidden.
        ''' </summary>
        Friend Event Changed As EventHandler

        Friend Sub New()
            _controls = New CommandBarControls(Me, Nothing)
        End Sub

        Public ReadOnly Property Controls As CommandBarControls
            Get
                Return _controls
            End Get
        End Property

        ''' <summary>
        ''' The first control, depth first, that has the given Type, Id and Tag (each ignored when
        ''' missing); only visible ones when Visible is True, looking inside popups when Recursive
        ''' is True. Nothing when none matches.
        ''' </summary>
        Public Function FindControl(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Tag As Object = Nothing, Optional Visible As Object = Nothing, Optional Recursive As Object = Nothing) As CommandBarControl
            Dim onlyVisible As Boolean = Not IsMissing(Visible) AndAlso CBool(Visible)
            Dim deep As Boolean = Not IsMissing(Recursive) AndAlso CBool(Recursive)
            Return Find(_controls, Type, Id, Tag, onlyVisible, deep)
        End Function

        Private Shared Function Find(controls As CommandBarControls, type As Object, id As Object, tag As Object, onlyVisible As Boolean, deep As Boolean) As CommandBarControl
            For Each control As CommandBarControl In controls.Snapshot()
                If onlyVisible AndAlso Not control.Visible Then Continue For
                If (IsMissing(type) OrElse CInt(type) = control.Type) AndAlso
                   (IsMissing(id) OrElse CInt(id) = control.IdValue) AndAlso
                   (IsMissing(tag) OrElse String.Equals(CStr(tag), control.Tag, StringComparison.Ordinal)) Then
                    Return control
                End If
                If deep AndAlso TypeOf control Is CommandBarPopup Then
                    Dim found As CommandBarControl = Find(DirectCast(control, CommandBarPopup).Controls, type, id, tag, onlyVisible, deep)
                    If found IsNot Nothing Then Return found
                End If
            Next
            Return Nothing
        End Function

        Friend Shared Function IsMissing(value As Object) As Boolean
            Return value Is Nothing OrElse TypeOf value Is System.Reflection.Missing
        End Function

        Friend Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

    End Class

    ''' <summary>The controls of a bar or of a popup, in display order.</summary>
    Public Class CommandBarControls

        Private ReadOnly _bar As CommandBar
        Private ReadOnly _popup As CommandBarPopup
        Private ReadOnly _list As New List(Of CommandBarControl)

        Friend Sub New(bar As CommandBar, popup As CommandBarPopup)
            _bar = bar
            _popup = popup
        End Sub

        ''' <summary>The bar this collection is on, Nothing while its popup is on none.</summary>
        Friend ReadOnly Property Bar As CommandBar
            Get
                If _bar IsNot Nothing Then Return _bar
                Return _popup.Bar
            End Get
        End Property

        Friend Function Snapshot() As CommandBarControl()
            SyncLock _list
                Return _list.ToArray()
            End SyncLock
        End Function

        Public ReadOnly Property Count As Integer
            Get
                SyncLock _list
                    Return _list.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>A 1-based index, or a caption.</summary>
        Default Public ReadOnly Property Item(Index As Object) As CommandBarControl
            Get
                SyncLock _list
                    If TypeOf Index Is String Then
                        For Each control As CommandBarControl In _list
                            If control.Caption = CStr(Index) Then Return control
                        Next
                        Throw New ArgumentException("There is no control with the caption '" & CStr(Index) & "'.")
                    End If
                    Dim position As Integer = CInt(Index)
                    If position < 1 OrElse position > _list.Count Then
                        Throw New ArgumentOutOfRangeException("Index", position, "There are " & _list.Count & " controls.")
                    End If
                    Return _list(position - 1)
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' Adds a button (the default) or a popup, before the control at the 1-based Before index
        ''' when given, else at the end.
        ''' </summary>
        Public Function Add(Optional Type As Object = Nothing, Optional Id As Object = Nothing, Optional Parameter As Object = Nothing, Optional Before As Object = Nothing, Optional Temporary As Object = Nothing) As CommandBarControl
            Dim kind As MsoControlType = If(CommandBar.IsMissing(Type), MsoControlType.msoControlButton, CType(CInt(Type), MsoControlType))
            Dim control As CommandBarControl
            Select Case kind
                Case MsoControlType.msoControlButton : control = New CommandBarButton()
                Case MsoControlType.msoControlPopup : control = New CommandBarPopup()
                Case Else : Throw New NotSupportedException("The command bar stand-in has only buttons and popups, not control type " & CInt(kind) & ".")
            End Select
            ' The Id is only stored. In Office, passing a built-in control's Id to Add creates a
            ' copy of that built-in control with its action, while here it gives a plain control.
            ' Parameter and Temporary are ignored, and controls here have no Parameter, OnAction
            ' or Enabled property as Office's do.
            control.IdValue = If(CommandBar.IsMissing(Id), 1, CInt(Id))
            SyncLock _list
                Dim position As Integer = _list.Count
                If Not CommandBar.IsMissing(Before) Then
                    position = CInt(Before) - 1
                    If position < 0 OrElse position > _list.Count Then
                        Throw New ArgumentOutOfRangeException("Before", CInt(Before), "There are " & _list.Count & " controls.")
                    End If
                End If
                _list.Insert(position, control)
                control.Parent = Me
            End SyncLock
            NotifyChanged()
            Return control
        End Function

        Friend Function Remove(control As CommandBarControl) As Boolean
            SyncLock _list
                Return _list.Remove(control)
            End SyncLock
        End Function

        Friend Sub NotifyChanged()
            Dim owner As CommandBar = Bar
            If owner IsNot Nothing Then owner.RaiseChanged()
        End Sub

    End Class

    Public Class CommandBarControl

        Private ReadOnly _type As MsoControlType
        Private _caption As String = ""
        Private _tag As String = ""
        Private _visible As Boolean = True
        Friend IdValue As Integer
        ''' <summary>The collection the control is in; Nothing once deleted.</summary>
        Friend Parent As CommandBarControls

        Friend Sub New(type As MsoControlType)
            _type = type
        End Sub

        ''' <summary>The bar the control is on, Nothing once deleted.</summary>
        Friend ReadOnly Property Bar As CommandBar
            Get
                Dim owner As CommandBarControls = Parent
                If owner Is Nothing Then Return Nothing
                Return owner.Bar
            End Get
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                NotifyChanged()
            End Set
        End Property

        Public Property Tag As String
            Get
                Return _tag
            End Get
            Set(value As String)
                _tag = If(value, "")
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                NotifyChanged()
            End Set
        End Property

        Public ReadOnly Property Type As MsoControlType
            Get
                Return _type
            End Get
        End Property

        ''' <summary>Takes the control (and, for a popup, what it holds) off its bar.</summary>
        Public Sub Delete(Optional Temporary As Object = Nothing)
            Dim owner As CommandBarControls = Parent
            If owner Is Nothing Then Return
            owner.Remove(Me)
            Parent = Nothing
            owner.NotifyChanged()
        End Sub

        Private Sub NotifyChanged()
            Dim owner As CommandBarControls = Parent
            If owner IsNot Nothing Then owner.NotifyChanged()
        End Sub

    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl

        Private ReadOnly _controls As CommandBarControls

        Friend Sub New()
            MyBase.New(MsoControlType.msoControlPopup)
            _controls = New CommandBarControls(Nothing, Me)
        End Sub

        Public ReadOnly Property Controls As CommandBarControls
            Get
                Return _controls
            End Get
        End Property

    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl

        Private _style As MsoButtonStyle = MsoButtonStyle.msoButtonAutomatic

        Friend Sub New()
            MyBase.New(MsoControlType.msoControlButton)
        End Sub

        Public Property Style As MsoButtonStyle
            Get
                Return _style
            End Get
            Set(value As MsoButtonStyle)
                _style = value
            End Set
        End Property

        Public Event Click(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

        ''' <summary>Raises Click, as clicking the menu item does. Handlers' exceptions propagate.</summary>
        Public Sub Execute()
            Dim cancel As Boolean = False
            ' Whatever a handler sets in CancelDefault is dropped. In Office, setting it True
            ' stops the control's built-in action after Click.
            RaiseEvent Click(Me, cancel)
        End Sub

    End Class

End Namespace
