Partial Class DialogForm0093
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ed도움말 As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ed도움말 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'ed도움말
        '
        Me.ed도움말.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ed도움말.Multiline = True
        Me.ed도움말.Name = "ed도움말"
        Me.ed도움말.ReadOnly = True
        Me.ed도움말.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ed도움말.TabIndex = 0
        Me.ed도움말.Text = ""
        '
        'DialogForm0093
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(420, 480)
        Me.Controls.Add(Me.ed도움말)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "DialogForm0093"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "0093-도움말"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
