<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseForm))
        Me._PbApplIcon = New System.Windows.Forms.PictureBox()
        Me._PnTitleBar = New System.Windows.Forms.Panel()
        Me._LbTitle = New System.Windows.Forms.Label()
        Me._PbMinimize = New System.Windows.Forms.PictureBox()
        Me._PbClose = New System.Windows.Forms.PictureBox()
        Me.mStatusTrip = New System.Windows.Forms.StatusStrip()
        Me.CopyRight = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Message = New System.Windows.Forms.ToolStripStatusLabel()
        Me._pBox = New System.Windows.Forms.Panel()
        CType(Me._PbApplIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._PnTitleBar.SuspendLayout()
        CType(Me._PbMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._PbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mStatusTrip.SuspendLayout()
        Me.SuspendLayout()
        '
        '_PbApplIcon
        '
        Me._PbApplIcon.BackColor = System.Drawing.Color.Transparent
        Me._PbApplIcon.BackgroundImage = Global.GuiComLib.My.Resources.Images.ValdalioLogo
        Me._PbApplIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me._PbApplIcon.Location = New System.Drawing.Point(3, 3)
        Me._PbApplIcon.Name = "_PbApplIcon"
        Me._PbApplIcon.Size = New System.Drawing.Size(21, 21)
        Me._PbApplIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._PbApplIcon.TabIndex = 0
        Me._PbApplIcon.TabStop = False
        '
        '_PnTitleBar
        '
        Me._PnTitleBar.BackgroundImage = Global.GuiComLib.My.Resources.Images.claim_back
        Me._PnTitleBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me._PnTitleBar.Controls.Add(Me._LbTitle)
        Me._PnTitleBar.Controls.Add(Me._PbMinimize)
        Me._PnTitleBar.Controls.Add(Me._PbClose)
        Me._PnTitleBar.Controls.Add(Me._PbApplIcon)
        Me._PnTitleBar.Location = New System.Drawing.Point(1, 1)
        Me._PnTitleBar.Name = "_PnTitleBar"
        Me._PnTitleBar.Size = New System.Drawing.Size(531, 29)
        Me._PnTitleBar.TabIndex = 1
        '
        '_LbTitle
        '
        Me._LbTitle.BackColor = System.Drawing.Color.Transparent
        Me._LbTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LbTitle.Location = New System.Drawing.Point(34, 0)
        Me._LbTitle.Name = "_LbTitle"
        Me._LbTitle.Size = New System.Drawing.Size(314, 27)
        Me._LbTitle.TabIndex = 2
        Me._LbTitle.Text = "Label1"
        Me._LbTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_PbMinimize
        '
        Me._PbMinimize.BackColor = System.Drawing.Color.Transparent
        Me._PbMinimize.BackgroundImage = Global.GuiComLib.My.Resources.Images.Minimize
        Me._PbMinimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me._PbMinimize.Location = New System.Drawing.Point(474, 3)
        Me._PbMinimize.Name = "_PbMinimize"
        Me._PbMinimize.Size = New System.Drawing.Size(21, 21)
        Me._PbMinimize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._PbMinimize.TabIndex = 2
        Me._PbMinimize.TabStop = False
        Me._PbMinimize.Visible = False
        '
        '_PbClose
        '
        Me._PbClose.BackColor = System.Drawing.Color.Transparent
        Me._PbClose.BackgroundImage = Global.GuiComLib.My.Resources.Images.Closed
        Me._PbClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me._PbClose.Location = New System.Drawing.Point(504, 3)
        Me._PbClose.Name = "_PbClose"
        Me._PbClose.Size = New System.Drawing.Size(21, 21)
        Me._PbClose.TabIndex = 1
        Me._PbClose.TabStop = False
        '
        'mStatusTrip
        '
        Me.mStatusTrip.AutoSize = False
        Me.mStatusTrip.BackColor = System.Drawing.Color.Gainsboro
        Me.mStatusTrip.Dock = System.Windows.Forms.DockStyle.None
        Me.mStatusTrip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mStatusTrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyRight, Me.Message})
        Me.mStatusTrip.Location = New System.Drawing.Point(1, 285)
        Me.mStatusTrip.Name = "mStatusTrip"
        Me.mStatusTrip.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.mStatusTrip.Size = New System.Drawing.Size(533, 22)
        Me.mStatusTrip.TabIndex = 2
        Me.mStatusTrip.Text = "StatusStrip1"
        '
        'CopyRight
        '
        Me.CopyRight.BackColor = System.Drawing.Color.Gainsboro
        Me.CopyRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyRight.Name = "CopyRight"
        Me.CopyRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CopyRight.Size = New System.Drawing.Size(91, 17)
        Me.CopyRight.Text = "Copyright © 2014"
        Me.CopyRight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Message
        '
        Me.Message.AutoSize = False
        Me.Message.ForeColor = System.Drawing.Color.Gray
        Me.Message.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Message.Name = "Message"
        Me.Message.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Message.Size = New System.Drawing.Size(427, 17)
        Me.Message.Spring = True
        Me.Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_pBox
        '
        Me._pBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._pBox.Location = New System.Drawing.Point(0, 0)
        Me._pBox.Name = "_pBox"
        Me._pBox.Size = New System.Drawing.Size(200, 100)
        Me._pBox.TabIndex = 3
        '
        'BaseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(533, 307)
        Me.Controls.Add(Me.mStatusTrip)
        Me.Controls.Add(Me._PnTitleBar)
        Me.Controls.Add(Me._pBox)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BaseForm"
        Me.Text = "BaseForm"
        CType(Me._PbApplIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me._PnTitleBar.ResumeLayout(False)
        CType(Me._PbMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._PbClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mStatusTrip.ResumeLayout(False)
        Me.mStatusTrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents _PbApplIcon As System.Windows.Forms.PictureBox
    Friend WithEvents _PnTitleBar As System.Windows.Forms.Panel
    Protected WithEvents _PbClose As System.Windows.Forms.PictureBox
    Friend WithEvents _LbTitle As System.Windows.Forms.Label
    Protected WithEvents _PbMinimize As System.Windows.Forms.PictureBox
    Friend WithEvents mStatusTrip As System.Windows.Forms.StatusStrip
    Friend WithEvents CopyRight As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Message As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _pBox As System.Windows.Forms.Panel
End Class
