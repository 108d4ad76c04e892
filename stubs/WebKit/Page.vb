' Part of the stand-in browser engine (see WebBrowser.vb): a loaded page and its elements, with the
' members of IDocument and IElement that Mono's WinForms calls for this program: the document's
' Title, GetElementById and DocumentElement, and an element's All, GetAttribute and HasAttribute.
Imports HtmlAgilityPack
Imports Mono.WebBrowser.DOM

Namespace Mono.WebKit
    Public Class Page
        Private ReadOnly html As New HtmlDocument()
        Friend ReadOnly Address As String

        Friend Sub New(url As String, text As String)
            Address = url
            html.LoadHtml(text)
        End Sub

        ''' <summary>The absolute addresses of the page's frames, in page order.</summary>
        Friend Function Frames() As List(Of String)
            Dim found As New List(Of String)
            For Each frame As HtmlNode In html.DocumentNode.Descendants()
                If frame.Name = "iframe" OrElse frame.Name = "frame" Then
                    Dim src As String = HtmlEntity.DeEntitize(frame.GetAttributeValue("src", "about:blank"))
                    Dim address As Uri = Nothing
                    found.Add(If(Uri.TryCreate(New Uri(Me.Address), src, address), address.AbsoluteUri, "about:blank"))
                End If
            Next
            Return found
        End Function

        Public ReadOnly Property Title As String
            Get
                Dim node As HtmlNode = html.DocumentNode.SelectSingleNode("//title")
                Return If(node Is Nothing, "", HtmlEntity.DeEntitize(node.InnerText).Trim())
            End Get
        End Property

        Public Function GetElementById(id As String) As IElement
            Dim found As HtmlNode = html.GetElementbyId(id)
            Return If(found Is Nothing, Nothing, Face.Wrap(Of IElement)(New Tag(found)))
        End Function

        Public ReadOnly Property DocumentElement As IElement
            Get
                Return Face.Wrap(Of IElement)(New Tag(If(html.DocumentNode.SelectSingleNode("/html"), html.DocumentNode)))
            End Get
        End Property
    End Class

    Public Class Tag
        Private ReadOnly node As HtmlNode

        Friend Sub New(node As HtmlNode)
            Me.node = node
        End Sub

        ''' <summary>Every element inside this one; the list stands behind an IElementCollection.</summary>
        Public ReadOnly Property All As IElementCollection
            Get
                Dim inside As List(Of IElement) = (From d In node.Descendants() Where d.NodeType = HtmlNodeType.Element Select Face.Wrap(Of IElement)(New Tag(d))).ToList()
                Return Face.Wrap(Of IElementCollection)(inside)
            End Get
        End Property

        Public Function GetAttribute(name As String) As String
            Return HtmlEntity.DeEntitize(node.GetAttributeValue(name, ""))
        End Function

        Public Function HasAttribute(name As String) As Boolean
            Return node.Attributes.Contains(name)
        End Function
    End Class
End Namespace
