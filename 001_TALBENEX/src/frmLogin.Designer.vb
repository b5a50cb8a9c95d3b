Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed아이디 As System.Windows.Forms.TextBox
    Friend WithEvents ed암호 As System.Windows.Forms.TextBox
    Friend WithEvents btn확인 As System.Windows.Forms.Button
    Friend WithEvents btn취소 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed아이디 = New System.Windows.Forms.TextBox
        Me.ed암호 = New System.Windows.Forms.TextBox
        Me.btn확인 = New System.Windows.Forms.Button
        Me.btn취소 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.Text = "아이디:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.Text = "암호:"
        '
        'ed아이디
        '
        Me.ed아이디.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed아이디.Location = New System.Drawing.Point(84, 16)
        Me.ed아이디.MaxLength = 32
        Me.ed아이디.Name = "ed아이디"
        Me.ed아이디.Size = New System.Drawing.Size(172, 21)
        Me.ed아이디.TabIndex = 0
        '
        'ed암호
        '
        Me.ed암호.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed암호.Location = New System.Drawing.Point(84, 46)
        Me.ed암호.MaxLength = 32
        Me.ed암호.Name = "ed암호"
        Me.ed암호.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed암호.Size = New System.Drawing.Size(172, 21)
        Me.ed암호.TabIndex = 1
        '
        'btn확인
        '
        Me.btn확인.Location = New System.Drawing.Point(100, 82)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(75, 25)
        Me.btn확인.TabIndex = 2
        Me.btn확인.Text = "확인"
        '
        'btn취소
        '
        Me.btn취소.Location = New System.Drawing.Point(181, 82)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(75, 25)
        Me.btn취소.TabIndex = 3
        Me.btn취소.Text = "취소"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btn확인
        Me.CancelButton = Me.btn취소
        Me.ClientSize = New System.Drawing.Size(274, 120)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.btn확인)
        Me.Controls.Add(Me.ed암호)
        Me.Controls.Add(Me.ed아이디)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmLogin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
