Imports System.Drawing.Drawing2D

Public Class BaseForm
    Protected _mTooltip As New ToolTip
    Protected _mErrProvider As New ErrorProvider

    Private Sub BaseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The title is copied once at load; later changes to Text do not reach the label.
        _LbTitle.Text = Me.Text
        _LbTitle.ForeColor = Color.White

        ' The tooltip appears after 0.5 s and hides after 1 s.
        Me._mTooltip.AutoPopDelay = 1000
        Me._mTooltip.InitialDelay = 500
        Me._mTooltip.ReshowDelay = 500

        Me._mTooltip.BackColor = Color.Beige
        Me._mTooltip.IsBalloon = True
    End Sub

    Private Sub BaseForm_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        _ResizeComponents()
    End Sub
    Private CurrentPosition As New Point
    Private MouseButton As MouseButtons = MouseButtons.None

    Private Sub BaseForm_MouseDown(ByVal Sender As System.Object, ByVal e As _
    System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        'Record which button is held
        MouseButton = e.Button

        'Record the X,Y co-ordinates of the Mouse Pointer relative to the top left of the Form.
        CurrentPosition.X = e.X
        CurrentPosition.Y = e.Y
    End Sub

    Private Sub BaseForm_MouseMove(ByVal Sender As System.Object, ByVal e As _
     System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Check which button is held and move the form accordingly.
        Select Case MouseButton

            Case Windows.Forms.MouseButtons.Left

                'Subtract the Mouse Pointer's Y co-ordinate relative to the top left of 
                'the Form from it's current Y co-ordinate to set the new location of the Form's top edge
                Me.Top = Cursor.Position.Y - CurrentPosition.Y

                'Subtract the Mouse Pointer's X co-ordinate relative to the top left of 
                'the Form from it's current X co-ordinate to set the new location of the Form's left edge 
                Me.Left = Cursor.Position.X - CurrentPosition.X
            ' Right and middle buttons match no case either, so only a held left button moves the
            ' form.
            Case Windows.Forms.MouseButtons.None
                Exit Sub
        End Select

    End Sub

    Private Sub BaseForm_MouseUp(ByVal Sender As System.Object, ByVal e As _
    System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Clearing the button stops further moves from dragging the form after release.
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub

    ' Finally a method that will take your provided shape object and 'rounded-off' the edges
    ' of it by setting it to the region of the rounded rectangle
    Public Sub abrunden(was As Object, x As Integer, y As Integer, width As Integer, height As Integer, radius As Integer)
        ' Draw a rectangle made up of two rectangles and four circles to
        ' give the appearence of a rounded rectangle
        Dim r As New Drawing2D.GraphicsPath
        r.AddLine(x + radius, y, x + width - radius, y)
        ' Each corner arc uses a radius by radius box. The start angles run clockwise: 270 top
        ' right, 0 bottom right, 90 bottom left, 180 top left.
        r.AddArc(x + width - radius, y, radius, radius, 270, 90)
        r.AddLine(x + width, y + radius, x + width, y + height - radius)
        r.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90)
        r.AddLine(x + width - radius, y + height, x + radius, y + height)
        r.AddArc(x, y + height - radius, radius, radius, 90, 90)
        r.AddLine(x, y + height - radius, x, y + radius)
        r.AddArc(x, y, radius, radius, 180, 90)
        r.CloseFigure()

        ' Now call your passed object and set its region accordingly
        was.region = New Region(r)
        r.Dispose()
    End Sub


    Private Sub _ResizeComponents()
        _PnTitleBar.Width = Me.Width - 2
        ' The close button keeps 25 px from the right edge (20 for the button, 5 gap), and
        ' minimise sits another 25 px left. At width 533, close is at 508 and minimise at 483.
        _PbClose.Location = New Point(Me.Width - 20 - 5, _PbClose.Location.Y)
        _PbMinimize.Location = New Point(_PbClose.Location.X - 20 - 5, _PbMinimize.Location.Y)

        ' This panel fills the whole form and draws its outline, since the form itself has no
        ' border.
        _pBox.Width = Me.Width
        _pBox.Height = Me.Height

        ' The status strip keeps a 1 px inset at the bottom and both sides, matching the title
        ' bar.
        mStatusTrip.Location = New Point(1, Me.Height - mStatusTrip.Height - 1)
        mStatusTrip.Width = Me.Width - 2
    End Sub

    Private Sub _PnTitleBar_Paint(sender As Object, e As PaintEventArgs) Handles _PnTitleBar.Paint

    End Sub

    Private Sub _PnTitleBar_MouseDown(sender As Object, e As MouseEventArgs) Handles _PnTitleBar.MouseDown
        BaseForm_MouseDown(sender, e)
    End Sub

    Private Sub _PnTitleBar_MouseUp(sender As Object, e As MouseEventArgs) Handles _PnTitleBar.MouseUp
        BaseForm_MouseUp(sender, e)
    End Sub

    Private Sub _PnTitleBar_MouseMove(sender As Object, e As MouseEventArgs) Handles _PnTitleBar.MouseMove
        BaseForm_MouseMove(sender, e)
    End Sub

    Private Sub _LbTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles _LbTitle.MouseDown
        ' The label sits at Y 0 in the title bar, so only X needs shifting to keep the grab offset
        ' in title-bar terms. A click at label X 10 with the label at X 34 is recorded as 44.
        Dim lMe As New MouseEventArgs(e.Button, e.Clicks, e.X + _LbTitle.Location.X, e.Y, e.Delta)

        BaseForm_MouseDown(sender, lMe)
    End Sub

    Private Sub _LbTitle_MouseMove(sender As Object, e As MouseEventArgs) Handles _LbTitle.MouseMove
        Dim lMe As New MouseEventArgs(e.Button, e.Clicks, e.X + _LbTitle.Location.X, e.Y, e.Delta)

        BaseForm_MouseMove(sender, lMe)
    End Sub

    Private Sub _LbTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles _LbTitle.MouseUp
        Dim lMe As New MouseEventArgs(e.Button, e.Clicks, e.X + _LbTitle.Location.X, e.Y, e.Delta)

        BaseForm_MouseUp(sender, lMe)
    End Sub
    Private Sub _PbApplIcon_MouseUp(sender As Object, e As MouseEventArgs) Handles _PbApplIcon.MouseUp
        BaseForm_MouseUp(sender, e)
    End Sub

    Private Sub _PbApplIcon_MouseMove(sender As Object, e As MouseEventArgs) Handles _PbApplIcon.MouseMove
        BaseForm_MouseMove(sender, e)
    End Sub

    Private Sub _PbApplIcon_MouseDown(sender As Object, e As MouseEventArgs) Handles _PbApplIcon.MouseDown
        BaseForm_MouseDown(sender, e)
    End Sub

    Protected Overridable Sub _PbClose_Click(sender As Object, e As EventArgs) Handles _PbClose.Click
        Me.Close()
    End Sub

    Private Sub _PbMinimize_Click(sender As Object, e As EventArgs) Handles _PbMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ' Setzt den Rand der übergebener Controls auf die gewünschte Farbe
    ' Wird insbesondere bei fehlerhaften Eingaben genutzt
    ' Moved to gui library
    Protected Sub _SetBorderColor(pControl As Control, pColor As Color)
        Dim lGr As Graphics
        Dim lPen As Pen

        ' This draws straight onto the form surface, so the next repaint of that area erases the
        ' border.
        lGr = Me.CreateGraphics()
        lPen = New Pen(pColor, 2)
        lGr.DrawRectangle(lPen, New Rectangle(pControl.Location, pControl.Size))
        lPen.Dispose()
        lGr.Dispose()
    End Sub

    Protected Sub _ShowMessage(Optional pMessage As String = "Ready")
        ' The lookup is by item name, so renaming "Message" in the designer breaks it.
        Dim lMessage = DirectCast(mStatusTrip.Items("Message"), ToolStripStatusLabel)

        lMessage.ForeColor = Color.Gray
        lMessage.Text = pMessage
    End Sub

    Protected Sub _ShowError(Optional pMessage As String = "Ready")
        Dim lMessage = DirectCast(mStatusTrip.Items("Message"), ToolStripStatusLabel)

        lMessage.ForeColor = Color.Red
        lMessage.Text = pMessage
    End Sub

    Protected Sub _SetCopyRight(pText As String)
        Dim lCopyright = DirectCast(mStatusTrip.Items("CopyRight"), ToolStripStatusLabel)

        lCopyright.Text = pText
    End Sub

End Class
