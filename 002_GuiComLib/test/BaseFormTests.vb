' Runs under Xvfb. Each test shows a form that inherits BaseForm, as a program's window would.
Public Class BaseFormTests
    Implements IDisposable

    ' Opens the protected parts of BaseForm to the tests.
    Private Class ProgramForm
        Inherits BaseForm

        ''' <summary>
        ''' Text is set before the form is shown, so the copy into _LbTitle made at load has a value
        ''' to take.
        ''' </summary>
        Public Sub New()
            Text = "Program window"
            Size = New Size(640, 360)
        End Sub

        ''' <summary>
        ''' InvokeOnClick is protected on Control, so only a subclass can call it; it raises the
        ''' target's Click as a real click would, which runs BaseForm's minimise and close handlers
        ''' without a mouse.
        ''' </summary>
        Public Sub ClickOn(pControl As Control)
            InvokeOnClick(pControl, EventArgs.Empty)
        End Sub

        Public ReadOnly Property CloseButton As PictureBox
            Get
                Return _PbClose
            End Get
        End Property

        Public ReadOnly Property MinimizeButton As PictureBox
            Get
                Return _PbMinimize
            End Get
        End Property

        Public Sub ShowMessage(pText As String)
            _ShowMessage(pText)
        End Sub

        Public Sub ShowError(pText As String)
            _ShowError(pText)
        End Sub

        Public Sub SetCopyRight(pText As String)
            _SetCopyRight(pText)
        End Sub

        ''' <summary>
        ''' Controls.Find with True also searches nested containers by Name; with no match the (0)
        ''' index throws IndexOutOfRangeException, and a control of another type makes DirectCast
        ''' throw InvalidCastException.
        ''' </summary>
        Public Function Part(Of T As Control)(pName As String) As T
            Return DirectCast(Controls.Find(pName, True)(0), T)
        End Function

        ''' <summary>
        ''' Items(pName) matches a ToolStripItem by its Name and gives Nothing when none has it, so
        ''' a wrong name fails only where the result is first used.
        ''' </summary>
        Public Function StatusLabel(pName As String) As ToolStripItem
            Return Part(Of StatusStrip)("mStatusTrip").Items(pName)
        End Function
    End Class

    Private ReadOnly mForm As New ProgramForm()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own shown form; DoEvents
    ''' lets the messages queued by Show be processed before the asserts.
    ''' </summary>
    Public Sub New()
        mForm.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' This runs after each test, and by then the close test has already disposed this form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Dispose()
    End Sub

    ' Raises a mouse event of a control as the window system would.
    Private Shared Sub _Mouse(pControl As Control, pEvent As String, pButton As MouseButtons, pX As Integer, pY As Integer)
        ' OnMouseDown, OnMouseMove and OnMouseUp are protected, so reflection with NonPublic
        ' binding finds them on Control; the args give one click, the point relative to the
        ' control and no wheel delta.
        GetType(Control).GetMethod("OnMouse" & pEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(pControl, {New MouseEventArgs(pButton, 1, pX, pY, 0)})
    End Sub

    <Fact>
    Public Sub TheTitleIsCopiedFromTextAtLoad()
        Assert.Equal("Program window", mForm.Part(Of Label)("_LbTitle").Text)
    End Sub

    <Fact>
    Public Sub TheMinimiseButtonMinimisesAndTheCloseButtonCloses()
        ' Xvfb has no window manager to minimise a shown window, so this form stays hidden.
        Using lHidden As New ProgramForm()
            lHidden.ClickOn(lHidden.MinimizeButton)
            Assert.Equal(FormWindowState.Minimized, lHidden.WindowState)
        End Using

        ' Clicking the close button disposes the form, so this must be the last use of mForm in
        ' the test.
        mForm.ClickOn(mForm.CloseButton)
        Assert.True(mForm.IsDisposed)
    End Sub

    <Fact>
    Public Sub ResizingMovesTheButtonsAndTheStatusStrip()
        ' The expected values follow the new size: the close button sits at 508 (533 - 25) and the
        ' minimise button at 483 (508 - 25), while the strip and the title bar are 531 wide (533 -
        ' 2) from x = 1, and the strip ends 1 pixel above the bottom edge at 300.
        mForm.Size = New Size(533, 300)

        Assert.Equal(508, mForm.CloseButton.Left)
        Assert.Equal(483, mForm.MinimizeButton.Left)
        Dim lStrip = mForm.Part(Of StatusStrip)("mStatusTrip")
        Assert.Equal(New Rectangle(1, 300 - lStrip.Height - 1, 531, lStrip.Height), lStrip.Bounds)
        Assert.Equal(531, mForm.Part(Of Panel)("_PnTitleBar").Width)
    End Sub

    <Fact>
    Public Sub DraggingTheTitleBarWithTheLeftButtonMovesTheForm()
        Dim lTitleBar = mForm.Part(Of Panel)("_PnTitleBar")
        mForm.Location = New Point(100, 100)

        ' The right button does not drag.
        _Mouse(lTitleBar, "Down", MouseButtons.Right, 10, 5)
        ' The cursor moves before the move event, so a drag would show up as a new Location.
        Cursor.Position = New Point(300, 200)
        _Mouse(lTitleBar, "Move", MouseButtons.Right, 10, 5)
        Assert.Equal(New Point(100, 100), mForm.Location)
        _Mouse(lTitleBar, "Up", MouseButtons.Right, 10, 5)

        _Mouse(lTitleBar, "Down", MouseButtons.Left, 10, 5)
        _Mouse(lTitleBar, "Move", MouseButtons.Left, 10, 5)
        ' After a left press at (10, 5) with the cursor at (300, 200), the form lands at (290,
        ' 195), the cursor minus the press point, so the grabbed spot stays under the cursor.
        Assert.Equal(New Point(290, 195), mForm.Location)

        ' After release the form stays where it is.
        _Mouse(lTitleBar, "Up", MouseButtons.Left, 10, 5)
        ' Moving the cursor to (400, 300) after release must leave Location at (290, 195).
        Cursor.Position = New Point(400, 300)
        _Mouse(lTitleBar, "Move", MouseButtons.None, 10, 5)
        Assert.Equal(New Point(290, 195), mForm.Location)
    End Sub

    <Fact>
    Public Sub TheStatusStripShowsMessagesErrorsAndTheCopyright()
        Dim lMessage = mForm.StatusLabel("Message")

        ' Messages and errors share the one Message label, gray for messages and red for errors,
        ' so each call overwrites the previous text and color.
        mForm.ShowMessage("Saved")
        Assert.Equal("Saved", lMessage.Text)
        Assert.Equal(Color.Gray, lMessage.ForeColor)

        mForm.ShowError("Not saved")
        Assert.Equal("Not saved", lMessage.Text)
        Assert.Equal(Color.Red, lMessage.ForeColor)

        mForm.SetCopyRight("Copyright © 2026")
        Assert.Equal("Copyright © 2026", mForm.StatusLabel("CopyRight").Text)
    End Sub

    <Fact>
    Public Sub AbrundenRoundsTheCornersOfAControl()
        Dim lButton As New Button With {.Size = New Size(100, 40)}
        mForm.Controls.Add(lButton)

        ' With radius 20 on a 100 x 40 button, points 1 pixel in from the top-left and
        ' bottom-right corners fall outside the rounded Region, while the centre (50, 20) falls
        ' inside.
        mForm.abrunden(lButton, 0, 0, 100, 40, 20)

        Assert.False(lButton.Region.IsVisible(1, 1))
        Assert.True(lButton.Region.IsVisible(50, 20))
        Assert.False(lButton.Region.IsVisible(98, 38))
    End Sub

End Class
