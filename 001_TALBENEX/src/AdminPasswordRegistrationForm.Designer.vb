Partial Class AdminPasswordRegistrationForm
    Inherits System.Windows.Forms.Form

    'Form은 컴포넌트 목록을 정리하는 dispose를 재정의합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너를 사용하여 수정할 수 있습니다. 
    'Code 편집기를 사용하여 수정하지 마십시오.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed암호 As System.Windows.Forms.TextBox
    Friend WithEvents ed암호확인 As System.Windows.Forms.TextBox
    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ed관리자명 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AdminPasswordRegistrationForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed암호 = New System.Windows.Forms.TextBox
        Me.ed암호확인 = New System.Windows.Forms.TextBox
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed관리자명 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(20, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "새로운 암호:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(20, 212)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "암호 확인:"
        '
        'ed암호
        '
        Me.ed암호.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed암호.Location = New System.Drawing.Point(128, 180)
        Me.ed암호.Name = "ed암호"
        Me.ed암호.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed암호.Size = New System.Drawing.Size(172, 21)
        Me.ed암호.TabIndex = 2
        Me.ed암호.Text = "TextBox1"
        '
        'ed암호확인
        '
        Me.ed암호확인.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed암호확인.Location = New System.Drawing.Point(128, 208)
        Me.ed암호확인.Name = "ed암호확인"
        Me.ed암호확인.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed암호확인.Size = New System.Drawing.Size(172, 21)
        Me.ed암호확인.TabIndex = 3
        Me.ed암호확인.Text = "TextBox2"
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn확인.Location = New System.Drawing.Point(224, 244)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(75, 24)
        Me.btn확인.TabIndex = 4
        Me.btn확인.Text = "확인"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(284, 52)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "이 화면은 만상을 처음 실행하거나 새로운 만상DB를 생성한 경우 만상 관리자인 ""admin" &
            """의 암호를 등록하기 위한 화면입니다."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(16, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(284, 64)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "주의 !!!   관리자의 암호를 분실하지 않도록 주의하십시오. 암호를 분실하게 되면 만상을 사용하지 못할 수" &
            "도 있습니다. 그런 경우 만상DB를 다시 생성해야 합니다."
        '
        'ed관리자명
        '
        Me.ed관리자명.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed관리자명.Location = New System.Drawing.Point(128, 152)
        Me.ed관리자명.Name = "ed관리자명"
        Me.ed관리자명.ReadOnly = True
        Me.ed관리자명.Size = New System.Drawing.Size(172, 21)
        Me.ed관리자명.TabIndex = 1
        Me.ed관리자명.TabStop = False
        Me.ed관리자명.Text = "admin"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(20, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "관리자명:"
        '
        'AdminPasswordRegistrationForm
        '
        Me.AcceptButton = Me.btn확인
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(320, 280)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn확인)
        Me.Controls.Add(Me.ed암호확인)
        Me.Controls.Add(Me.ed암호)
        Me.Controls.Add(Me.ed관리자명)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdminPasswordRegistrationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "0096-관리자 암호 등록"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
