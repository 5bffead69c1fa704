' Part of the browser-engine stand-in (see WebBrowser.vb): the document, parsed by
' HtmlAgilityPack. Only Write and GetElementsByTagName do work.
Public Class Document
    Inherits Node
    Implements IDocument

    Private mHtml As New HtmlAgilityPack.HtmlDocument()

    Public Sub Write(text As String) Implements IDocument.Write
        mHtml.LoadHtml(text)
    End Sub

    Public Function GetElementsByTagName(id As String) As IElementCollection Implements IDocument.GetElementsByTagName
        Return New ElementCollection(mHtml.DocumentNode, id)
    End Function

    Private Function DocumentHashCode() As Integer Implements IDocument.GetHashCode
        Return GetHashCode()
    End Function

    ' ------------------- not reached by the control's document path -------------------
    Public Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
        ' Every member from here on throws NotSupportedException in this stub, whereas a real
        ' engine's document creates and looks up elements and reports properties such as Title,
        ' Url and Body.
        Throw New NotSupportedException()
    End Function

    Public Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
        Throw New NotSupportedException()
    End Function

    Public Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
        Throw New NotSupportedException()
    End Function

    Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
        Throw New NotSupportedException()
    End Function

    Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
        Throw New NotSupportedException()
    End Function

    Public ReadOnly Property Active As IElement Implements IDocument.Active
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Anchors As IElementCollection Implements IDocument.Anchors
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Applets As IElementCollection Implements IDocument.Applets
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Body As IElement Implements IDocument.Body
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Domain As String Implements IDocument.Domain
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Links As IElementCollection Implements IDocument.Links
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Url As String Implements IDocument.Url
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Window As IWindow Implements IDocument.Window
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Property ActiveLinkColor As String Implements IDocument.ActiveLinkColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property BackColor As String Implements IDocument.BackColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property Background As String Implements IDocument.Background
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property Charset As String Implements IDocument.Charset
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property Cookie As String Implements IDocument.Cookie
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property ForeColor As String Implements IDocument.ForeColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property LinkColor As String Implements IDocument.LinkColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property Title As String Implements IDocument.Title
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Property VisitedLinkColor As String Implements IDocument.VisitedLinkColor
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped
End Class
