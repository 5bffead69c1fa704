' A window built on BaseForm: a name is asked for and greeted in the status strip.
Public Class MainForm
    Inherits GuiComLib.BaseForm

    Private WithEvents mTbName As New TextBox()
    Private WithEvents mBtGreet As New Button()

    Public Sub New()
        Text = "GuiComLib example"
        Size = New Size(640, 360)
        _PbMinimize.Visible = True

        mTbName.SetBounds(20, 60, 240, 23)
        mBtGreet.SetBounds(280, 58, 100, 28)
        mBtGreet.Text = "Greet"
        Controls.AddRange({mTbName, mBtGreet})
        ' BaseForm's border panel covers the whole form, so the own controls go in front of it.
        mTbName.BringToFront()
        mBtGreet.BringToFront()
        abrunden(mBtGreet, 0, 0, mBtGreet.Width, mBtGreet.Height, 10)

        _SetCopyRight("Copyright © 2026")
    End Sub

    Private Sub mBtGreet_Click(sender As Object, e As EventArgs) Handles mBtGreet.Click
        If mTbName.Text <> String.Empty Then
            _ShowMessage("Hello, " & mTbName.Text & "!")
        Else
            _ShowError("Please enter a name.")
            _SetBorderColor(mTbName, Color.Red)
        End If
    End Sub

    <STAThread>
    Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New MainForm())
    End Sub

End Class
