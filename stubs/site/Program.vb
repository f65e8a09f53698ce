' STAND-IN for the racing site the program walks (www.nankankeiba.com), which cannot be reached from
' here. The program reaches it as an HTTP proxy (http_proxy=http://127.0.0.1:PORT/), so the site's
' URLs stay as they are: each request is answered with the file under pages/ at the URL's path, and
' any other path with the site's not-found page.
'
'     mono SiteStandIn.exe [PORT [PAGES-FOLDER]]      (PORT 8089 unless given)
Imports System.IO
Imports System.Net

Module Program

    Sub Main(ByVal args As String())
        Dim port As String = If(args.Length > 0, args(0), "8089")
        Dim pages As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pages"))
        Dim listener As New HttpListener()
        ' Mono's HttpListener answers proxy-style requests, whose Host is the site's, only under "*".
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Console.WriteLine("site stand-in: port " & port & ", pages " & pages)
        While True
            Serve(listener.GetContext(), pages)
        End While
    End Sub

    Private Sub Serve(ByVal context As HttpListenerContext, ByVal pages As String)
        Dim file As String = Path.Combine(pages, context.Request.Url.AbsolutePath.TrimStart("/"c))
        context.Response.StatusCode = 200
        If Not IO.File.Exists(file) Then
            file = Path.Combine(pages, "notfound.html")
            context.Response.StatusCode = 404
        End If
        Console.WriteLine(context.Response.StatusCode & " " & context.Request.Url.ToString())
        Dim body As Byte() = IO.File.ReadAllBytes(file)
        context.Response.ContentType = "text/html; charset=utf-8"
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

End Module
