' Part of the browser-engine stand-in (see WebBrowser.vb): the elements of one tag below a
' node, in document order, whatever the case of the tag name.
Public Class ElementCollection
    Inherits List(Of IElement)
    Implements IElementCollection

    Public Sub New(pRoot As HtmlAgilityPack.HtmlNode, pTagName As String)
        For Each lNode As HtmlAgilityPack.HtmlNode In pRoot.Descendants(pTagName.ToLowerInvariant())
            Add(New Element(lNode))
        Next lNode
    End Sub

    Private Function CollectionHashCode() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
        Return GetHashCode()
    End Function

    Private Property ElementItem(index As Integer) As IElement Implements IElementCollection.Item
        Get
            Return Item(index)
        End Get
        Set(value As IElement)
            Item(index) = value
        End Set
    End Property

    Private Property NodeItem(index As Integer) As INode Implements INodeList.Item
        Get
            Return Item(index)
        End Get
        Set(value As INode)
            Item(index) = value
        End Set
    End Property
End Class
