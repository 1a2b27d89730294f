Imports System.Net

''' <summary>
''' Test helper: a small HTTP file server on 127.0.0.1 that stands in for the vendor's download
''' site. GET /x/y serves RootFolder/x/y; GET / answers "ok" (the internet check).
''' </summary>
Public Class LocalWebServer
    Implements IDisposable

    ''' <summary>
    ''' Owned by this server: Dispose closes it, after which IsListening is False and the Serve loop
    ''' ends once its pending GetContext returns or fails.
    ''' </summary>
    Private ReadOnly m_objListener As New HttpListener
    Public ReadOnly RootFolder As String
    Public ReadOnly BaseUrl As String

    Public Sub New(ByVal strRootFolder As String)
        RootFolder = strRootFolder
        ' Port 0 lets the system pick a free loopback port; the probe is stopped at once so the
        ' HttpListener can take that same port in its prefix.
        Dim objPortFinder As New Sockets.TcpListener(IPAddress.Loopback, 0)
        objPortFinder.Start()
        Dim intPort As Integer = CType(objPortFinder.LocalEndpoint, IPEndPoint).Port
        objPortFinder.Stop()
        BaseUrl = "http://127.0.0.1:" & intPort & "/"
        m_objListener.Prefixes.Add(BaseUrl)
        m_objListener.Start()
        Dim objThread As New Threading.Thread(AddressOf Serve)
        objThread.IsBackground = True
        objThread.Start()
    End Sub

    Private Sub Serve()
        While m_objListener.IsListening
            ' Any failure in one request, including GetContext failing once the listener is
            ' closed, is swallowed so the loop can go on or end.
            Try
                Dim objContext As HttpListenerContext = m_objListener.GetContext()
                ' The URL path maps under RootFolder after unescaping, e.g. /files/a%20b.zip
                ' becomes RootFolder/files/a b.zip.
                Dim strLocal As String = IO.Path.Combine(RootFolder, Uri.UnescapeDataString(objContext.Request.Url.AbsolutePath.TrimStart("/"c)))
                Dim bytData As Byte() = Nothing
                If objContext.Request.Url.AbsolutePath = "/" Then
                    bytData = Text.Encoding.ASCII.GetBytes("ok")
                ElseIf IO.File.Exists(strLocal) Then
                    bytData = IO.File.ReadAllBytes(strLocal)
                End If
                ' A path that is no existing file, a directory included, gets a 404 with an empty
                ' body.
                If bytData Is Nothing Then
                    objContext.Response.StatusCode = 404
                Else
                    objContext.Response.OutputStream.Write(bytData, 0, bytData.Length)
                End If
                objContext.Response.Close()
            Catch ex As Exception
            End Try
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_objListener.Close()
    End Sub
End Class
