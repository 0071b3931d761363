' Stand-in for Outlook's VSTO add-in loader, used because Outlook and the VSTO runtime can't be had
' on this Linux machine. `mono OutlookStub.exe <add-in.dll>` loads the add-in the way Outlook does
' (its own AppDomain, its own .dll.config), starts it and shows the explorer window.
Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.VisualStudio.Tools.Office
Imports Microsoft.VisualStudio.Tools.Applications.Runtime

Namespace OutlookStub

    Public Module Program

        ''' <summary>
        ''' Runs the add-in whose path is the first argument (or Outlook with no add-in). Returns 0,
        ''' or 1 when the add-in failed to load or start (the window is shown all the same, as
        ''' Outlook does), or 2 when the add-in file doesn't exist.
        ''' </summary>
        <STAThread>
        Public Function Main(args As String()) As Integer
            If args.Length = 0 Then Return New Runner().Run(Nothing)
            Dim addinPath As String = Path.GetFullPath(args(0))
            If Not File.Exists(addinPath) Then
                Console.Error.WriteLine("OutlookStub: no add-in at " & addinPath)
                Console.Error.WriteLine("usage: mono OutlookStub.exe [path to the add-in dll]")
                Return 2
            End If
            Dim setup As New AppDomainSetup()
            setup.ApplicationBase = Path.GetDirectoryName(addinPath)
            setup.ConfigurationFile = addinPath & ".config"
            Dim domain As AppDomain = AppDomain.CreateDomain(Path.GetFileNameWithoutExtension(addinPath), Nothing, setup)
            Dim hostAssembly As Assembly = GetType(Runner).Assembly
            Dim runner As Runner
            If File.Exists(Path.Combine(setup.ApplicationBase, Path.GetFileName(hostAssembly.Location))) Then
                ' The add-in's folder has its copy of OutlookStub.exe: load that one, so the add-in
                ' and the host see the same types.
                runner = CType(domain.CreateInstanceAndUnwrap(hostAssembly.FullName, GetType(Runner).FullName), Runner)
            Else
                runner = CType(domain.CreateInstanceFromAndUnwrap(hostAssembly.Location, GetType(Runner).FullName), Runner)
            End If
            Return runner.Run(addinPath)
        End Function

    End Module

    ''' <summary>Runs Outlook and the add-in inside the add-in's AppDomain.</summary>
    Public NotInheritable Class Runner
        Inherits MarshalByRefObject

        ''' <summary>
        ''' Opens the store, starts the add-in (if a path is given), shows the explorer window until
        ''' it is closed, then shuts the add-in down and saves the store.
        ''' </summary>
        Public Function Run(addinPath As String) As Integer
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveHost
            System.Windows.Forms.Application.EnableVisualStyles()
            Dim app As New Microsoft.Office.Interop.Outlook.Application()
            Dim addin As IOfficeEntryPoint = Nothing
            Dim result As Integer = 0
            If addinPath IsNot Nothing Then
                Try
                    addin = Host.Start(Assembly.LoadFrom(addinPath), app)
                Catch ex As Exception
                    Console.Error.WriteLine("OutlookStub: the add-in " & addinPath & " failed to start: " & ex.ToString())
                    result = 1
                End Try
            End If
            Using window As New ExplorerWindow(app)
                System.Windows.Forms.Application.Run(window)
            End Using
            If addin IsNot Nothing Then
                Try
                    addin.OnShutdown()
                Catch ex As Exception
                    Console.Error.WriteLine("OutlookStub: the add-in failed to shut down: " & ex.ToString())
                End Try
            End If
            app.Store.Save()
            Return result
        End Function

        ''' <summary>Lets an add-in whose folder has no copy of OutlookStub.exe use this one.</summary>
        Private Shared Function ResolveHost(sender As Object, e As ResolveEventArgs) As Assembly
            Dim self As Assembly = GetType(Runner).Assembly
            If New AssemblyName(e.Name).Name = self.GetName().Name Then Return self
            Return Nothing
        End Function

        ''' <summary>The runner lives as long as its AppDomain.</summary>
        Public Overrides Function InitializeLifetimeService() As Object
            Return Nothing
        End Function

    End Class

    Public NotInheritable Class Host

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Starts an add-in as Outlook does: creates its public entry class (the one marked
        ''' StartupObjectAttribute with the lowest index, else the one implementing
        ''' IOfficeEntryPoint), then calls Initialize with a host context whose
        ''' GetService(GetType(Application)) is app, InitializeDataBindings and
        ''' FinishInitialization (which raises Startup). The add-in's exceptions propagate.
        ''' Stopping it is the caller's: call OnShutdown() on the result.
        ''' </summary>
        Public Shared Function Start(addinAssembly As Assembly, app As Microsoft.Office.Interop.Outlook.Application) As IOfficeEntryPoint
            Dim candidates = addinAssembly.GetExportedTypes().Where(
                Function(t) t.IsClass AndAlso Not t.IsAbstract AndAlso GetType(IOfficeEntryPoint).IsAssignableFrom(t)).ToList()
            Dim marked = candidates.Where(Function(t) t.IsDefined(GetType(StartupObjectAttribute), False)).
                OrderBy(Function(t) CType(Attribute.GetCustomAttribute(t, GetType(StartupObjectAttribute)), StartupObjectAttribute).Index).ToList()
            Dim entryType As System.Type = If(marked.Count > 0, marked(0), candidates.FirstOrDefault())
            If entryType Is Nothing Then
                Throw New InvalidOperationException(addinAssembly.GetName().Name & " has no public class implementing IOfficeEntryPoint.")
            End If
            Dim addin As IOfficeEntryPoint
            Try
                addin = CType(Activator.CreateInstance(entryType), IOfficeEntryPoint)
            Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
                System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Throw
            End Try
            addin.Initialize(New HostContext(app))
            addin.InitializeDataBindings()
            addin.FinishInitialization()
            Return addin
        End Function

    End Class

    ''' <summary>What the add-in can ask the host for: the Outlook Application.</summary>
    Friend NotInheritable Class HostContext
        Implements IServiceProvider

        Private ReadOnly _app As Microsoft.Office.Interop.Outlook.Application

        Friend Sub New(app As Microsoft.Office.Interop.Outlook.Application)
            _app = app
        End Sub

        Public Function GetService(serviceType As System.Type) As Object Implements IServiceProvider.GetService
            If serviceType IsNot Nothing AndAlso serviceType.IsInstanceOfType(_app) Then Return _app
            Return Nothing
        End Function

    End Class

End Namespace
