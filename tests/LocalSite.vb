' A small HTTP server on the loopback address for the lookup tests. It records the path and query
' of each request and answers with a tiny page at once, except for paths under /hold/, which wait
' until Release is called.
Public Class LocalSite
    Implements IDisposable

    ReadOnly Listener As New Net.HttpListener
    ReadOnly Held As New Threading.ManualResetEvent(False)
    Public ReadOnly Requests As New Collections.Concurrent.ConcurrentQueue(Of String)
    Public ReadOnly Port As Integer

    Public Sub New()
        Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Probe.Start()
        Port = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
        Probe.Stop()
        Listener.Prefixes.Add(Url("/"))
        Listener.Prefixes.Add("http://localhost:" & Port & "/")
        Listener.Start()
        Listener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    Public Function Url(Path As String) As String
        Return "http://127.0.0.1:" & Port & Path
    End Function

    Public Function Seen(PathAndQuery As String) As Integer
        Return Requests.Where(Function(r) r = PathAndQuery).Count()
    End Function

    Public Sub Release()
        Held.Set()
    End Sub

    Private Sub Answer(Result As IAsyncResult)
        Try
            Dim Context = Listener.EndGetContext(Result)
            Listener.BeginGetContext(AddressOf Answer, Nothing)
            Requests.Enqueue(Context.Request.Url.PathAndQuery)
            If Context.Request.Url.AbsolutePath.StartsWith("/hold/") Then Held.WaitOne()
            Dim Page = Text.Encoding.UTF8.GetBytes("<html><head><title>Page</title></head></html>")
            Context.Response.OutputStream.Write(Page, 0, Page.Length)
            Context.Response.Close()
        Catch ex As Exception
            ' The listener was closed, or the browser stopped the load.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Held.Set()
        Listener.Close()
    End Sub
End Class
