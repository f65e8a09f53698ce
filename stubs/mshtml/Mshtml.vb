' STAND-IN: Internet Explorer's COM DOM (mshtml) does not exist outside Windows. This keeps only the
' members KeibaYosouTool calls, built from a page's HTML with HtmlAgilityPack. innerHTML is the
' page's own markup, so pages are expected in the form Internet Explorer's innerHTML gives.
Imports HtmlAgilityPack

Namespace mshtml

    Public Interface IHTMLElement
        ReadOnly Property innerText() As String
        ReadOnly Property innerHTML() As String
    End Interface

    ''' <summary>
    ''' Only enumeration is offered here, while mshtml's collection also has length and item.
    ''' </summary>
    Public Interface IHTMLElementCollection
        Inherits IEnumerable
    End Interface

    Public Class HTMLDocument

        Private ReadOnly document As New HtmlAgilityPack.HtmlDocument()
        Private ReadOnly documentUrl As String

        Public Sub New(ByVal html As String, ByVal url As String)
            ' innerHTML keeps the page's own markup, upper-case tags included.
            document.OptionOutputOriginalCase = True
            document.LoadHtml(html)
            documentUrl = url
        End Sub

        Public ReadOnly Property url() As String
            Get
                Return documentUrl
            End Get
        End Property

        Public ReadOnly Property title() As String
            Get
                Dim node As HtmlNode = document.DocumentNode.SelectSingleNode("//title")
                If node Is Nothing Then
                    Return ""
                End If
                Return HtmlEntity.DeEntitize(node.InnerText).Trim()
            End Get
        End Property

        Public ReadOnly Property body() As IHTMLElement
            Get
                Return Wrap(document.DocumentNode.SelectSingleNode("//body"))
            End Get
        End Property

        Public Function getElementById(ByVal id As String) As IHTMLElement
            Return Wrap(document.GetElementbyId(id))
        End Function

        Public Function getElementsByTagName(ByVal tagName As String) As IHTMLElementCollection
            Dim list As New HTMLElementCollection()
            ' A tag name of "*" matches no element here, since the name is compared as given,
            ' while mshtml returns every element for it.
            For Each node As HtmlNode In document.DocumentNode.Descendants(tagName.ToLowerInvariant())
                list.Add(Wrap(node))
            Next
            Return list
        End Function

        Private Function Wrap(ByVal node As HtmlNode) As IHTMLElement
            If node Is Nothing Then
                Return Nothing
            End If
            Select Case node.Name
                Case "a" : Return New HTMLAnchorElement(node, documentUrl)
                Case "form" : Return New HTMLFormElement(node)
                Case Else : Return New HTMLElement(node)
            End Select
        End Function

    End Class

    Public Class HTMLElement
        Implements IHTMLElement

        Protected ReadOnly node As HtmlNode

        Friend Sub New(ByVal node As HtmlNode)
            Me.node = node
        End Sub

        Public ReadOnly Property innerText() As String Implements IHTMLElement.innerText
            Get
                Return HtmlEntity.DeEntitize(node.InnerText)
            End Get
        End Property

        Public ReadOnly Property innerHTML() As String Implements IHTMLElement.innerHTML
            Get
                Return node.InnerHtml
            End Get
        End Property

    End Class

    Public Class HTMLAnchorElement
        Inherits HTMLElement

        Private ReadOnly documentUrl As String

        Friend Sub New(ByVal node As HtmlNode, ByVal documentUrl As String)
            MyBase.New(node)
            Me.documentUrl = documentUrl
        End Sub

        ''' <summary>
        ''' Absolute, as a browser gives it: a relative link is resolved against the page's URL.
        ''' An anchor without href gives "".
        ''' </summary>
        Public ReadOnly Property href() As String
            Get
                Dim value As String = HtmlEntity.DeEntitize(node.GetAttributeValue("href", ""))
                Dim absolute As Uri = Nothing
                If value <> "" AndAlso Uri.TryCreate(New Uri(documentUrl), value, absolute) Then
                    Return absolute.AbsoluteUri
                End If
                Return value
            End Get
        End Property

    End Class

    Public Class HTMLFormElement
        Inherits HTMLElement

        Friend Sub New(ByVal node As HtmlNode)
            MyBase.New(node)
        End Sub

    End Class

    Friend Class HTMLElementCollection
        Inherits List(Of IHTMLElement)
        Implements IHTMLElementCollection

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

    End Class

End Namespace
