Partial Class ProgressForm
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents pbWait As System.Windows.Forms.ProgressBar
    Friend WithEvents timerExit As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lbMsg = New System.Windows.Forms.Label
        Me.pbWait = New System.Windows.Forms.ProgressBar
        Me.timerExit = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lbMsg
        '
        Me.lbMsg.ForeColor = System.Drawing.Color.White
        Me.lbMsg.Location = New System.Drawing.Point(12, 8)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(372, 44)
        Me.lbMsg.TabIndex = 0
        '
        'pbWait
        '
        Me.pbWait.Location = New System.Drawing.Point(12, 56)
        Me.pbWait.Name = "pbWait"
        Me.pbWait.Size = New System.Drawing.Size(372, 12)
        Me.pbWait.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbWait.TabIndex = 1
        Me.pbWait.Visible = False
        '
        'timerExit
        '
        Me.timerExit.Interval = 1000
        '
        'ProgressForm
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(396, 76)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbWait)
        Me.Controls.Add(Me.lbMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ProgressForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        Me.ResumeLayout(False)

    End Sub

End Class
