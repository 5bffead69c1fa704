' Stand-in for the browser engine that Mono's WebBrowser control loads from the assembly
' mono-webkit when MONO_BROWSER_ENGINE=webkit is set. It renders nothing: it keeps one
' document, hands its HTML parsing to HtmlAgilityPack and raises the load events the control
' waits for. Members that the control never reaches throw NotSupportedException.
Public Class WebBrowser
    Implements IWebBrowser, INavigation

    Private Const _BLANK As String = "about:blank"
    Private mDocument As Document

    ''' <summary>
    ''' Returns True without using the handle or the size, so no native view exists; a real engine
    ''' builds its view inside the window it is given.
    ''' </summary>
    Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean Implements IWebBrowser.Load
        Return True
    End Function

    Public ReadOnly Property Document As IDocument Implements IWebBrowser.Document
        Get
            Return mDocument
        End Get
    End Property

    Public ReadOnly Property Navigation As INavigation Implements IWebBrowser.Navigation
        Get
            Return Me
        End Get
    End Property

    ' Every navigation opens a new blank document; a reload keeps the current one.
    Public Sub Go(url As String) Implements INavigation.Go
        ' The url argument is ignored, and the load events below always report about:blank,
        ' whereas a real engine fetches the requested address and reports that address in these
        ' events.
        mDocument = New Document()
        _RaiseLoad()
    End Sub

    Public Sub Go(url As String, flags As LoadFlags) Implements INavigation.Go
        ' The load flags are dropped and the call goes to the one-argument Go.
        Go(url)
    End Sub

    Public Sub Reload(option1 As ReloadOption) Implements INavigation.Reload
        _RaiseLoad()
    End Sub

    Private Sub _RaiseLoad()
        RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(_BLANK, String.Empty))
        RaiseEvent LoadCommited(Me, New LoadCommitedEventArgs(_BLANK))
        RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(_BLANK))
    End Sub

    ' The control calls these for its window and at dispose; there is nothing to do.
    Public Sub Shutdown() Implements IWebBrowser.Shutdown
    End Sub

    Public Sub Resize(width As Integer, height As Integer) Implements IWebBrowser.Resize
    End Sub

    Public Sub FocusIn(focus As FocusOption) Implements IWebBrowser.FocusIn
    End Sub

    Public Sub FocusOut() Implements IWebBrowser.FocusOut
    End Sub

    Public Sub Activate() Implements IWebBrowser.Activate
    End Sub

    Public Sub Deactivate() Implements IWebBrowser.Deactivate
    End Sub

    Public Event LoadStarted As LoadStartedEventHandler Implements IWebBrowser.LoadStarted
    Public Event LoadCommited As LoadCommitedEventHandler Implements IWebBrowser.LoadCommited
    Public Event LoadFinished As LoadFinishedEventHandler Implements IWebBrowser.LoadFinished
    Public Event Alert As AlertEventHandler Implements IWebBrowser.Alert
    Public Event ContextMenuShown As ContextMenuEventHandler Implements IWebBrowser.ContextMenuShown
    Public Event Focus As EventHandler Implements IWebBrowser.Focus
    Public Event KeyDown As NodeEventHandler Implements IWebBrowser.KeyDown
    Public Event KeyPress As NodeEventHandler Implements IWebBrowser.KeyPress
    Public Event KeyUp As NodeEventHandler Implements IWebBrowser.KeyUp
    Public Event MouseClick As NodeEventHandler Implements IWebBrowser.MouseClick
    Public Event MouseDoubleClick As NodeEventHandler Implements IWebBrowser.MouseDoubleClick
    Public Event MouseDown As NodeEventHandler Implements IWebBrowser.MouseDown
    Public Event MouseEnter As NodeEventHandler Implements IWebBrowser.MouseEnter
    Public Event MouseLeave As NodeEventHandler Implements IWebBrowser.MouseLeave
    Public Event MouseMove As NodeEventHandler Implements IWebBrowser.MouseMove
    Public Event MouseUp As NodeEventHandler Implements IWebBrowser.MouseUp
    Public Event NavigationRequested As NavigationRequestedEventHandler Implements IWebBrowser.NavigationRequested
    Public Event ProgressChanged As ProgressChangedEventHandler Implements IWebBrowser.ProgressChanged
    Public Event SecurityChanged As SecurityChangedEventHandler Implements IWebBrowser.SecurityChanged
    Public Event StatusChanged As StatusChangedEventHandler Implements IWebBrowser.StatusChanged

    Public Event CreateNewWindow(sender As Object, e As CreateNewWindowEventArgs) Implements IWebBrowser.CreateNewWindow

    ' ------------------- not reached by the control's document path -------------------
    Public ReadOnly Property Initialized As Boolean Implements IWebBrowser.Initialized
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Property Offline As Boolean Implements IWebBrowser.Offline
        Get
            Throw New NotSupportedException()
        End Get
        Set(value As Boolean)
            Throw New NotSupportedException()
        End Set
    End Property

    Public ReadOnly Property Window As IWindow Implements IWebBrowser.Window
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public Sub ExecuteScript(script As String) Implements IWebBrowser.ExecuteScript
        Throw New NotSupportedException()
    End Sub

    Public Sub Render(data() As Byte) Implements IWebBrowser.Render
        Throw New NotSupportedException()
    End Sub

    Public Sub Render(html As String) Implements IWebBrowser.Render
        Throw New NotSupportedException()
    End Sub

    Public Sub Render(html As String, uri As String, contentType As String) Implements IWebBrowser.Render
        Throw New NotSupportedException()
    End Sub

    Public Function Back() As Boolean Implements INavigation.Back
        Throw New NotSupportedException()
    End Function

    Public Function Forward() As Boolean Implements INavigation.Forward
        Throw New NotSupportedException()
    End Function

    Public Sub Go(index As Integer) Implements INavigation.Go
        Throw New NotSupportedException()
    End Sub

    Public Sub Go(index As Integer, relative As Boolean) Implements INavigation.Go
        Throw New NotSupportedException()
    End Sub

    Public Sub Home() Implements INavigation.Home
        Throw New NotSupportedException()
    End Sub

    Public Sub Reload() Implements INavigation.Reload
        Throw New NotSupportedException()
    End Sub

    Public Sub [Stop]() Implements INavigation.Stop
        Throw New NotSupportedException()
    End Sub

    Public ReadOnly Property CanGoBack As Boolean Implements INavigation.CanGoBack
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property CanGoForward As Boolean Implements INavigation.CanGoForward
        Get
            Throw New NotSupportedException()
        End Get
    End Property

    Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
        Get
            Throw New NotSupportedException()
        End Get
    End Property
End Class
