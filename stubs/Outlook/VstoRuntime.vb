' Stand-in for the Visual Studio Tools for Office (VSTO) runtime, used because VSTO can't be had on
' this Linux machine. It has what an Outlook add-in's generated ThisAddIn.Designer.vb calls; the
' host in Host.vb drives an add-in through IOfficeEntryPoint the way Outlook's VSTO loader does.

Namespace Microsoft.VisualStudio.Tools.Office

    ''' <summary>How the host starts and stops an add-in.</summary>
    Public Interface IOfficeEntryPoint
        Sub Initialize(hostContext As IServiceProvider)
        Sub InitializeDataBindings()
        Sub FinishInitialization()
        Sub OnShutdown()
    End Interface

End Namespace

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    ''' <summary>Marks the class the host creates; the lowest index is started first.</summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Friend ReadOnly Index As Integer

        Public Sub New(index As Integer)
            Me.Index = index
        End Sub

    End Class

End Namespace

Namespace Microsoft.Office.Tools

    ''' <summary>The add-in's task panes. The stand-in Outlook shows none, so it stays empty.</summary>
    Public Class CustomTaskPaneCollection
        Implements IDisposable

        Private ReadOnly _identifier As String
        Private _disposed As Boolean

        Public Sub New(itemProvider As Object, hostContext As IServiceProvider, primaryCookie As String, container As Object, identifier As String)
            _identifier = identifier
        End Sub

        Public Sub BeginInit()
            CheckNotDisposed()
        End Sub

        Public Sub EndInit()
            CheckNotDisposed()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _disposed = True
        End Sub

        Private Sub CheckNotDisposed()
            If _disposed Then Throw New ObjectDisposedException(_identifier)
        End Sub

    End Class

    ''' <summary>
    ''' What the designer-generated code may ask about cached data. VSTO caches data only in
    ''' documents; an Outlook add-in has none, so the cache is never initialized and nothing needs
    ''' filling, but the names marked for caching are remembered.
    ''' </summary>
    Public NotInheritable Class CachedDataHost

        Private ReadOnly _cached As New List(Of KeyValuePair(Of Object, String))

        Friend Sub New()
        End Sub

        Public ReadOnly Property IsCacheInitialized As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>Fills o's cached members from the cache, which an add-in doesn't have.</summary>
        Public Sub FillCachedData(o As Object)
            If Not IsCacheInitialized Then Return
        End Sub

        Public Sub StartCaching(o As Object, name As String)
            If Not IsCached(o, name) Then _cached.Add(New KeyValuePair(Of Object, String)(o, name))
        End Sub

        Public Sub StopCaching(o As Object, name As String)
            _cached.RemoveAll(Function(entry) entry.Key Is o AndAlso entry.Value = name)
        End Sub

        Public Function IsCached(o As Object, name As String) As Boolean
            Return _cached.Exists(Function(entry) entry.Key Is o AndAlso entry.Value = name)
        End Function

        ''' <summary>True when a cached member would have to be filled from the cache.</summary>
        Public Function NeedsFill(o As Object, name As String) As Boolean
            Return IsCacheInitialized AndAlso IsCached(o, name)
        End Function

    End Class

End Namespace

Namespace Microsoft.Office.Tools.Ribbon

    ''' <summary>The add-in's ribbons. The stand-in Outlook has a menu bar, not a ribbon.</summary>
    Public Class RibbonReadOnlyCollection

        Public Sub New()
        End Sub

        ''' <summary>The ribbons of one window; with no ribbons they are this collection.</summary>
        Protected Function GetRibbonContextCollection(Of T)(context As Object) As T
            Return CType(CObj(Me), T)
        End Function

    End Class

End Namespace

Namespace Microsoft.Office.Tools.Outlook

    Public Interface IFormRegion
    End Interface

    ''' <summary>
    ''' Form regions, read-only. It has Count and For Each, but no Item: the designer's derived
    ''' collections declare their own Item, which would otherwise shadow it with a warning.
    ''' </summary>
    Public Class FormRegionReadOnlyCollection
        Implements IEnumerable(Of IFormRegion)

        Private ReadOnly _list As IList(Of IFormRegion)

        Public Sub New()
            Me.New(New List(Of IFormRegion))
        End Sub

        Public Sub New(list As IList(Of IFormRegion))
            _list = If(list, New List(Of IFormRegion))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of IFormRegion) Implements IEnumerable(Of IFormRegion).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function

    End Class

    ''' <summary>
    ''' Base of an Outlook add-in's ThisAddIn. The host calls the IOfficeEntryPoint members, which
    ''' call the overridable members of the same name; FinishInitialization (overridden by the
    ''' designer code) raises Startup, OnShutdown raises Shutdown.
    ''' </summary>
    Public MustInherit Class OutlookAddIn
        Implements Global.Microsoft.VisualStudio.Tools.Office.IOfficeEntryPoint

        Private ReadOnly _dataHost As New Global.Microsoft.Office.Tools.CachedDataHost()
        Private ReadOnly _formRegions As New List(Of IFormRegion)
        Private _hostContext As IServiceProvider

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Protected Sub New(primaryCookie As String, identifier As String)
        End Sub

        Private Sub EntryPointInitialize(hostContext As IServiceProvider) Implements Global.Microsoft.VisualStudio.Tools.Office.IOfficeEntryPoint.Initialize
            _hostContext = hostContext
            Initialize()
        End Sub

        Private Sub EntryPointInitializeDataBindings() Implements Global.Microsoft.VisualStudio.Tools.Office.IOfficeEntryPoint.InitializeDataBindings
            InitializeDataBindings()
        End Sub

        Private Sub EntryPointFinishInitialization() Implements Global.Microsoft.VisualStudio.Tools.Office.IOfficeEntryPoint.FinishInitialization
            FinishInitialization()
        End Sub

        Private Sub EntryPointOnShutdown() Implements Global.Microsoft.VisualStudio.Tools.Office.IOfficeEntryPoint.OnShutdown
            OnShutdown()
        End Sub

        Protected Overridable Sub Initialize()
        End Sub

        Protected Overridable Sub FinishInitialization()
        End Sub

        Protected Overridable Sub InitializeDataBindings()
        End Sub

        Protected Overridable Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        Protected Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The host's object of the given type, e.g. the Outlook Application.</summary>
        Protected Function GetHostItem(Of T)(type As Type, primaryCookie As String) As T
            If _hostContext Is Nothing Then Throw New InvalidOperationException("The add-in has no host context yet; the host calls Initialize(hostContext) first.")
            Dim item As Object = _hostContext.GetService(type)
            If item Is Nothing Then Throw New InvalidOperationException("The host has no " & type.FullName & " for '" & primaryCookie & "'.")
            Return CType(item, T)
        End Function

        Protected ReadOnly Property DataHost As Global.Microsoft.Office.Tools.CachedDataHost
            Get
                Return _dataHost
            End Get
        End Property

        ''' <summary>An add-in has no data to bind, so there is nothing to hold back.</summary>
        Protected Sub BeginInit()
        End Sub

        Protected Sub EndInit()
        End Sub

        ''' <summary>What supplies the host's items: the host context.</summary>
        Protected ReadOnly Property ItemProvider As Object
            Get
                Return _hostContext
            End Get
        End Property

        Protected ReadOnly Property HostContext As IServiceProvider
            Get
                Return _hostContext
            End Get
        End Property

        ''' <summary>The add-in's form regions; the stand-in Outlook loads none.</summary>
        Public Function GetFormRegions() As IList(Of IFormRegion)
            Return _formRegions.AsReadOnly()
        End Function

        ''' <summary>The form regions shown in the given explorer or inspector: a new, empty T.</summary>
        Public Function GetFormRegions(Of T As New)(explorerOrInspector As Object) As T
            Return New T()
        End Function

    End Class

End Namespace
