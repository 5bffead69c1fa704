' Part of the browser-engine stand-in (see WebBrowser.vb): one parsed element. Only
' InnerText does work.
Public Class Element
    Inherits Node
    Implements IElement

    Private mNode As HtmlAgilityPack.HtmlNode

    Public Sub New(pNode As HtmlAgilityPack.HtmlNode)
        mNode = pNode
    End Sub

    ' The text as a browser shows it: tags dropped and entities decoded.
    Public Property InnerText As String Implements IElement.InnerText
        Get
            Return HtmlAgilityPack.HtmlEntity.DeEntitize(mNode.InnerText)
        End Get
        Set(value As String)
            ' Setting InnerText throws here, whereas a real engine's element replaces its content
            ' with the given text.
            Throw New NotSupportedException()
        End Set
    End Property

    Private Function ElementHashCode() As Integer Implements IElement.GetHashCode
        Return GetHashCode()
    End Function

    ' ------------------- not reached by the control's document path -------------------
    Public Overloads Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
        ' From here on every member throws NotSupportedException in this stub, whereas a real
        ' engine's element gives its attributes, children, geometry, HTML and focus.
        Throw New NotSupportedException()
    End Function

    Public Function GetElementsByTagName(id As String) As IElementCollection Implements IElement.GetElementsByTagName
        Throw New NotSupportedException()
    End Function

    Public Sub Blur() Implements IElement.Blur
        Throw New NotSupportedException()
    End Sub

    Public Sub Focus() Implements IElement.Focus
        Throw New NotSupportedException()
    End Sub

    Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
        Throw New NotSupportedException()
    End Function

    Public Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
        Throw New NotSupportedException()
    End Function

    Public Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
        Throw New NotSupportedException()
    End Sub

    Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
        Throw New NotSupportedException()
    End Sub

    Public ReadOnly Property All As IElementCollection Implements IElement.All
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Children As IElementCollection Implements IElement.Children
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property ClientHeight As Integer Implements IElement.ClientHeight
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property ClientWidth As Integer Implements IElement.ClientWidth
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property ContentStream As IO.Stream Implements IElement.ContentStream
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property OffsetHeight As Integer Implements IElement.OffsetHeight
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property OffsetLeft As Integer Implements IElement.OffsetLeft
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property OffsetTop As Integer Implements IElement.OffsetTop
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property OffsetWidth As Integer Implements IElement.OffsetWidth
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property ScrollHeight As Integer Implements IElement.ScrollHeight
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property ScrollWidth As Integer Implements IElement.ScrollWidth
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property TagName As String Implements IElement.TagName
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Property Disabled As Boolean Implements IElement.Disabled
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property InnerHTML As String Implements IElement.InnerHTML
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property OuterHTML As String Implements IElement.OuterHTML
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property OuterText As String Implements IElement.OuterText
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property ScrollLeft As Integer Implements IElement.ScrollLeft
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property ScrollTop As Integer Implements IElement.ScrollTop
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property Style As String Implements IElement.Style
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property TabIndex As Integer Implements IElement.TabIndex
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As Integer)
            Throw New NotSupportedException()
        End Set
    End Property
End Class
