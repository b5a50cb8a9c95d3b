<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasswordSetupForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed암호확인 As System.Windows.Forms.TextBox
    Friend WithEvents ed암호 As System.Windows.Forms.TextBox
    Friend WithEvents ed관리자명 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너를 사용하여 수정하십시오.  
    'Windows Form 디자이너에서는 코드 편집기를 사용하여 이를 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PasswordSetupForm))
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton
        Me.ed암호확인 = New System.Windows.Forms.TextBox
        Me.ed암호 = New System.Windows.Forms.TextBox
        Me.ed관리자명 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn확인.Location = New System.Drawing.Point(220, 240)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(75, 24)
        Me.btn확인.TabIndex = 13
        Me.btn확인.Text = "확인"
        '
        'ed암호확인
        '
        Me.ed암호확인.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed암호확인.Location = New System.Drawing.Point(124, 204)
        Me.ed암호확인.Name = "ed암호확인"
        Me.ed암호확인.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed암호확인.Size = New System.Drawing.Size(172, 21)
        Me.ed암호확인.TabIndex = 12
        Me.ed암호확인.Text = "TextBox2"
        '
        'ed암호
        '
        Me.ed암호.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed암호.Location = New System.Drawing.Point(124, 176)
        Me.ed암호.Name = "ed암호"
        Me.ed암호.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed암호.Size = New System.Drawing.Size(172, 21)
        Me.ed암호.TabIndex = 11
        Me.ed암호.Text = "TextBox1"
        '
        'ed관리자명
        '
        Me.ed관리자명.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed관리자명.Location = New System.Drawing.Point(124, 148)
        Me.ed관리자명.Name = "ed관리자명"
        Me.ed관리자명.ReadOnly = True
        Me.ed관리자명.Size = New System.Drawing.Size(172, 21)
        Me.ed관리자명.TabIndex = 10
        Me.ed관리자명.TabStop = False
        Me.ed관리자명.Text = "sa"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "암호 확인:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 180)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "새로운 암호:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(284, 56)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "이 컴퓨터에 설치될 DB서버(MSDE)의 관리자 ID인 ""sa""의 암호를 등록합니다. 이 암호는 만상의 관리자인 ""admin""의" & _
            " 암호와는 다른 것입니다."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(12, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(284, 64)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "주의 !!!   DB서버(MSDE)의 암호를 분실하지 않도록 주의하십시오. 암호를 분실하게 되면 만상장부를 사용할 수 없습니다. " & _
            "그런 경우 만상DB를 다시 생성해야 합니다."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "DB서버 관리자:"
        '
        'PasswordSetupForm
        '
        Me.AcceptButton = Me.btn확인
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(310, 271)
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
        Me.Name = "PasswordSetupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "0091-DB서버(MSDE) 암호 등록"
        Me.ResumeLayout(False)

    End Sub

End Class
