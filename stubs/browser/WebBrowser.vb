' STAND-IN: Internet Explorer's browser control. Under Mono, System.Windows.Forms.WebBrowser has no
' engine (Navigate loads nothing, Document stays Nothing). This one fetches the page over HTTP with
' the system's proxy (WebRequest.DefaultWebProxy; under Mono the http_proxy variable), builds the
' page's mshtml.HTMLDocument, shows the page's text and raises DocumentCompleted on the UI thread.
' It renders nothing and runs no script. A page that cannot be fetched becomes an error page titled
' as Internet Explorer titles its own.
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms

Namespace Stubs

    Public Class WebBrowser
        Inherits TextBox

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

        ''' <summary>Stop and every Navigate drop the load under way.</summary>
        Private loadNumber As Integer = 0
        Private loadedDocument As HtmlDocument = Nothing

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = ScrollBars.Vertical
        End Sub

        Public Property ScriptErrorsSuppressed As Boolean

        ''' <summary>The last page loaded; Nothing before the first.</summary>
        Public ReadOnly Property Document As HtmlDocument
            Get
                Return loadedDocument
            End Get
        End Property

        Public Sub Navigate(ByVal url As Uri)
            If Not IsHandleCreated Then
                CreateHandle()
            End If
            loadNumber += 1
            Dim load As Integer = loadNumber
            ThreadPool.QueueUserWorkItem(Sub(state)
                                             Dim page As mshtml.HTMLDocument = Fetch(url)
                                             Try
                                                 BeginInvoke(New Action(Sub() Complete(load, page, url)))
                                             Catch ex As InvalidOperationException
                                                 ' The window was closed while the page loaded.
                                             End Try
                                         End Sub)
        End Sub

        Public Sub [Stop]()
            loadNumber += 1
        End Sub

        Private Sub Complete(ByVal load As Integer, ByVal page As mshtml.HTMLDocument, ByVal url As Uri)
            If load <> loadNumber OrElse IsDisposed Then
                Return
            End If
            loadedDocument = New HtmlDocument(page)
            Text = page.title & vbCrLf & page.url & vbCrLf & vbCrLf & If(page.body Is Nothing, "", page.body.innerText)
            RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(url))
        End Sub

        Private Shared Function Fetch(ByVal url As Uri) As mshtml.HTMLDocument
            Try
                Dim request As WebRequest = WebRequest.Create(url)
                Dim response As WebResponse
                Try
                    response = request.GetResponse()
                Catch ex As WebException When ex.Response IsNot Nothing
                    ' An error status still brings the server's own page, as a browser shows it.
                    response = ex.Response
                End Try
                Using response
                    Dim body As New IO.MemoryStream()
                    response.GetResponseStream().CopyTo(body)
                    Dim bytes As Byte() = body.ToArray()
                    Dim html As String = PageEncoding(response.ContentType, bytes).GetString(bytes)
                    Return New mshtml.HTMLDocument(html, response.ResponseUri.AbsoluteUri)
                End Using
            Catch ex As Exception
                Return New mshtml.HTMLDocument("<HTML><HEAD><TITLE>このページは表示できません</TITLE></HEAD><BODY>" &
                                               WebUtility.HtmlEncode(ex.Message) & "</BODY></HTML>", url.AbsoluteUri)
            End Try
        End Function

        ''' <summary>The charset of the response, else of the page's meta tag, else UTF-8.</summary>
        Private Shared Function PageEncoding(ByVal contentType As String, ByVal bytes As Byte()) As Encoding
            Dim head As String = Encoding.ASCII.GetString(bytes, 0, Math.Min(bytes.Length, 1024))
            For Each source As String In {contentType, head}
                Dim found As Match = Regex.Match(If(source, ""), "charset=[""']?([\w-]+)", RegexOptions.IgnoreCase)
                If found.Success Then
                    Try
                        Return Encoding.GetEncoding(found.Groups(1).Value)
                    Catch ex As ArgumentException
                    End Try
                End If
            Next
            Return Encoding.UTF8
        End Function

    End Class

    ''' <summary>What Form1 reads of WebBrowser.Document: the page's DOM.</summary>
    Public Class HtmlDocument

        Private ReadOnly page As mshtml.HTMLDocument

        Friend Sub New(ByVal page As mshtml.HTMLDocument)
            Me.page = page
        End Sub

        Public ReadOnly Property DomDocument As Object
            Get
                Return page
            End Get
        End Property

    End Class

End Namespace
