' Stand-in for the vendor's web site, from which Calsarex imports lists of programs and their
' commands (Import tab). A small HTTP proxy server: the program reaches it through http_proxy, so
' the URLs in its code stay as they are. A proxy-style request "GET http://<host>/<path>" gets the
' file <host>/<path> of the data folder (by default the folder of this program, where the build
' copies the pages beside this file); anything else gets 404.
' Usage: mono www.exe <port> [data folder]
' Mono's HttpListener answers a request for another host only through the wildcard prefix, which
' it binds to every address; the server therefore answers only requests that come from 127.0.0.1.

Imports System.IO
Imports System.Net
Imports System.Text

Module Server

    Sub Main(args As String())
        Dim root As String = Path.GetFullPath(If(args.Length > 1, args(1), AppDomain.CurrentDomain.BaseDirectory)).TrimEnd("/"c) & "/"
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & Integer.Parse(args(0)) & "/")
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & args(0) & ", serving " & root)
        Do
            Answer(listener.GetContext(), root)
        Loop
    End Sub

    ''' <summary>Answers one request with the file it names under root, or with 404.</summary>
    Private Sub Answer(context As HttpListenerContext, root As String)
        Dim target As Uri = Nothing
        Dim file As String = ""
        If IPAddress.IsLoopback(context.Request.RemoteEndPoint.Address) AndAlso context.Request.HttpMethod = "GET" AndAlso
           Uri.TryCreate(context.Request.RawUrl, UriKind.Absolute, target) AndAlso target.Scheme = Uri.UriSchemeHttp Then
            file = Path.GetFullPath(Path.Combine(root, target.Host, target.LocalPath.TrimStart("/"c)))
        End If
        Dim body As Byte()
        If file.StartsWith(root) AndAlso IO.File.Exists(file) Then
            body = IO.File.ReadAllBytes(file)
            context.Response.ContentType = "text/html"
        Else
            context.Response.StatusCode = 404
            body = Encoding.ASCII.GetBytes("Not found")
        End If
        Console.WriteLine(context.Response.StatusCode & " " & context.Request.RawUrl)
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

End Module
