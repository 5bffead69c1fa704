' Part of the browser-engine stand-in (see WebBrowser.vb): what a document and an element share.
' Nothing here is reached by the control's document path.
Public MustInherit Class Node
    Implements INode

    Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
        Return MyBase.Equals(obj)
    End Function

    Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
        Return MyBase.GetHashCode()
    End Function

    ''' <summary>
    ''' Each tree-walking, editing and event-wiring member here throws NotSupportedException,
    ''' whereas a real engine's node walks and changes the DOM and attaches handlers.
    ''' </summary>
    Public Function AppendChild(child As INode) As INode Implements INode.AppendChild
        Throw New NotSupportedException()
    End Function

    Public Sub AttachEventHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler
        Throw New NotSupportedException()
    End Sub

    Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler
        Throw New NotSupportedException()
    End Sub

    Public Sub DetachEventHandler(eventName As String, handler As [Delegate]) Implements INode.DetachEventHandler
        Throw New NotSupportedException()
    End Sub

    Public Sub DetachEventHandler(eventName As String, handler As EventHandler) Implements INode.DetachEventHandler
        Throw New NotSupportedException()
    End Sub

    Public Sub FireEvent(eventName As String) Implements INode.FireEvent
        Throw New NotSupportedException()
    End Sub

    Public Function InsertBefore(newChild As INode, refChild As INode) As INode Implements INode.InsertBefore
        Throw New NotSupportedException()
    End Function

    Public Function RemoveChild(child As INode) As INode Implements INode.RemoveChild
        Throw New NotSupportedException()
    End Function

    Public Function ReplaceChild(newChild As INode, oldChild As INode) As INode Implements INode.ReplaceChild
        Throw New NotSupportedException()
    End Function

    Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property FirstChild As INode Implements INode.FirstChild
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property LastChild As INode Implements INode.LastChild
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property LocalName As String Implements INode.LocalName
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property [Next] As INode Implements INode.Next
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Owner As IDocument Implements INode.Owner
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Parent As INode Implements INode.Parent
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Previous As INode Implements INode.Previous
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property Type As NodeType Implements INode.Type
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Property Value As String Implements INode.Value
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As String)
            Throw New NotSupportedException()
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this stub raises these events, so handlers added to them never run; a real engine
    ''' raises them on user input.
    ''' </summary>
    Public Event Click As NodeEventHandler Implements INode.Click
    Public Event DoubleClick As NodeEventHandler Implements INode.DoubleClick
    Public Event KeyDown As NodeEventHandler Implements INode.KeyDown
    Public Event KeyPress As NodeEventHandler Implements INode.KeyPress
    Public Event KeyUp As NodeEventHandler Implements INode.KeyUp
    Public Event MouseDown As NodeEventHandler Implements INode.MouseDown
    Public Event MouseEnter As NodeEventHandler Implements INode.MouseEnter
    Public Event MouseLeave As NodeEventHandler Implements INode.MouseLeave
    Public Event MouseMove As NodeEventHandler Implements INode.MouseMove
    Public Event MouseOver As NodeEventHandler Implements INode.MouseOver
    Public Event MouseUp As NodeEventHandler Implements INode.MouseUp
    Public Event OnBlur As NodeEventHandler Implements INode.OnBlur
    Public Event OnFocus As NodeEventHandler Implements INode.OnFocus
End Class
