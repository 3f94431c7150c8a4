<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetUp
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnFreqFont = New System.Windows.Forms.Button
        Me.btnFreqColor = New System.Windows.Forms.Button
        Me.btnFreqBackColor = New System.Windows.Forms.Button
        Me.btnChannelFont = New System.Windows.Forms.Button
        Me.btnChannelColor = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.SuspendLayout()
        '
        'btnFreqFont
        '
        Me.btnFreqFont.Location = New System.Drawing.Point(12, 12)
        Me.btnFreqFont.Name = "btnFreqFont"
        Me.btnFreqFont.Size = New System.Drawing.Size(150, 23)
        Me.btnFreqFont.TabIndex = 0
        Me.btnFreqFont.Tag = "FreqFont"
        Me.btnFreqFont.Text = "Frequency font"
        '
        'btnFreqColor
        '
        Me.btnFreqColor.Location = New System.Drawing.Point(12, 41)
        Me.btnFreqColor.Name = "btnFreqColor"
        Me.btnFreqColor.Size = New System.Drawing.Size(150, 23)
        Me.btnFreqColor.TabIndex = 1
        Me.btnFreqColor.Tag = "FreqColor"
        Me.btnFreqColor.Text = "Frequency colour"
        '
        'btnFreqBackColor
        '
        Me.btnFreqBackColor.Location = New System.Drawing.Point(12, 70)
        Me.btnFreqBackColor.Name = "btnFreqBackColor"
        Me.btnFreqBackColor.Size = New System.Drawing.Size(150, 23)
        Me.btnFreqBackColor.TabIndex = 2
        Me.btnFreqBackColor.Tag = "FreqBackColor"
        Me.btnFreqBackColor.Text = "Background colour"
        '
        'btnChannelFont
        '
        Me.btnChannelFont.Location = New System.Drawing.Point(12, 99)
        Me.btnChannelFont.Name = "btnChannelFont"
        Me.btnChannelFont.Size = New System.Drawing.Size(150, 23)
        Me.btnChannelFont.TabIndex = 3
        Me.btnChannelFont.Tag = "ChannelFont"
        Me.btnChannelFont.Text = "Channel font"
        '
        'btnChannelColor
        '
        Me.btnChannelColor.Location = New System.Drawing.Point(12, 128)
        Me.btnChannelColor.Name = "btnChannelColor"
        Me.btnChannelColor.Size = New System.Drawing.Size(150, 23)
        Me.btnChannelColor.TabIndex = 4
        Me.btnChannelColor.Tag = "ChannelColor"
        Me.btnChannelColor.Text = "Channel colour"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(12, 157)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(150, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'frmSetUp
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(174, 181)
        Me.Controls.Add(Me.btnFreqFont)
        Me.Controls.Add(Me.btnFreqColor)
        Me.Controls.Add(Me.btnFreqBackColor)
        Me.Controls.Add(Me.btnChannelFont)
        Me.Controls.Add(Me.btnChannelColor)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetUp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SetUp"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnFreqFont As System.Windows.Forms.Button
    Friend WithEvents btnFreqColor As System.Windows.Forms.Button
    Friend WithEvents btnFreqBackColor As System.Windows.Forms.Button
    Friend WithEvents btnChannelFont As System.Windows.Forms.Button
    Friend WithEvents btnChannelColor As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dlgFont As System.Windows.Forms.FontDialog
    Friend WithEvents dlgColor As System.Windows.Forms.ColorDialog

End Class
