' Stand-in for the maker's registration (licence) server, which can't be had here. It listens on
' the address the add-in's app.config names and answers every SOAP call with a fault: it always
' refuses, so nothing is ever registered through it.
Imports System.Net

Public Class RefusingServer
    Public Const DefaultAddress As String = "http://localhost:8733/SeltevanRegistration/"
    Private ReadOnly listener As New HttpListener

    Public Sub New(ByVal address As String)
        listener.Prefixes.Add(address)
    End Sub

    ''' <summary>
    ''' Starts answering on a background thread.
    ''' </summary>
    Public Sub Start()
        listener.Start()
        Dim worker As New Threading.Thread(AddressOf Serve)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        Do While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Refuse(context)
        Loop
    End Sub

    Private Shared Sub Refuse(ByVal context As HttpListenerContext)
        Dim action As String = If(context.Request.Headers("SOAPAction"), "").Trim(""""c)
        Console.WriteLine("refused: " & action)
        context.Request.InputStream.CopyTo(IO.Stream.Null)
        Dim body As Byte() = Text.Encoding.UTF8.GetBytes( _
            "<s:Envelope xmlns:s=""http://schemas.xmlsoap.org/soap/envelope/""><s:Body><s:Fault>" & _
            "<faultcode>s:Client</faultcode><faultstring xml:lang=""en-US"">Registration refused: this registration server accepts no registration.</faultstring>" & _
            "</s:Fault></s:Body></s:Envelope>")
        context.Response.StatusCode = 500
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub
End Class

Module Program
    ''' <summary>
    ''' RegistrationStub.exe [address]: refuses every call until the process is ended.
    ''' </summary>
    Sub Main(ByVal args As String())
        Dim address As String = If(args.Length > 0, args(0), RefusingServer.DefaultAddress)
        Dim server As New RefusingServer(address)
        server.Start()
        Console.WriteLine("Registration stand-in refusing on " & address)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
