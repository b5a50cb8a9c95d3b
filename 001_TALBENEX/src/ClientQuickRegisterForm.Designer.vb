<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientQuickRegisterForm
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ed긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents cb거래처구분 As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btn신규거래처코드 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ed업태 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ed업종 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed사업자번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ed상호 As System.Windows.Forms.TextBox
    Friend WithEvents ed사업장주소 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents ed대표자명 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ed전화 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btn주소복사 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cb영업담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ed전자우편 As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ClientQuickRegisterForm))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ed거래처코드 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ed거래처명 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ed긴급전화 = New System.Windows.Forms.TextBox()
        Me.cb거래처구분 = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btn신규거래처코드 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ed주소 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ed업태 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed업종 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ed사업자번호 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ed상호 = New System.Windows.Forms.TextBox()
        Me.ed사업장주소 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ed대표자명 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ed전화 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn주소복사 = New Infragistics.Win.Misc.UltraButton()
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ed전자우편 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(12, 52)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "거래처코드:"
        '
        'ed거래처코드
        '
        Me.ed거래처코드.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed거래처코드.Location = New System.Drawing.Point(88, 48)
        Me.ed거래처코드.MaxLength = 10
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.Size = New System.Drawing.Size(104, 21)
        Me.ed거래처코드.TabIndex = 2
        Me.ed거래처코드.Text = "AA010001"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(12, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "거래처명:"
        '
        'ed거래처명
        '
        Me.ed거래처명.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed거래처명.Location = New System.Drawing.Point(88, 72)
        Me.ed거래처명.MaxLength = 50
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.Size = New System.Drawing.Size(152, 21)
        Me.ed거래처명.TabIndex = 4
        Me.ed거래처명.Text = "주식회사 호랑이"
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(12, 124)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 16)
        Me.Label24.TabIndex = 113
        Me.Label24.Text = "긴급 전화:"
        '
        'ed긴급전화
        '
        Me.ed긴급전화.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed긴급전화.Location = New System.Drawing.Point(88, 120)
        Me.ed긴급전화.MaxLength = 32
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.Size = New System.Drawing.Size(152, 21)
        Me.ed긴급전화.TabIndex = 6
        Me.ed긴급전화.Text = "1234-1234-1234"
        '
        'cb거래처구분
        '
        Me.cb거래처구분.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb거래처구분.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb거래처구분.Location = New System.Drawing.Point(88, 24)
        Me.cb거래처구분.Name = "cb거래처구분"
        Me.cb거래처구분.Size = New System.Drawing.Size(152, 20)
        Me.cb거래처구분.TabIndex = 1
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(12, 28)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(76, 16)
        Me.Label32.TabIndex = 116
        Me.Label32.Text = "거래처구분:"
        '
        'btn신규거래처코드
        '
        Me.btn신규거래처코드.Location = New System.Drawing.Point(196, 48)
        Me.btn신규거래처코드.Name = "btn신규거래처코드"
        Me.btn신규거래처코드.Size = New System.Drawing.Size(44, 22)
        Me.btn신규거래처코드.TabIndex = 3
        Me.btn신규거래처코드.TabStop = False
        Me.btn신규거래처코드.Text = "신규"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 180)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 16)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "주소:"
        '
        'ed주소
        '
        Me.ed주소.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed주소.Location = New System.Drawing.Point(88, 176)
        Me.ed주소.MaxLength = 255
        Me.ed주소.Multiline = True
        Me.ed주소.Name = "ed주소"
        Me.ed주소.Size = New System.Drawing.Size(152, 44)
        Me.ed주소.TabIndex = 8
        Me.ed주소.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 144)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 16)
        Me.Label9.TabIndex = 131
        Me.Label9.Text = "업태:"
        '
        'ed업태
        '
        Me.ed업태.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed업태.Location = New System.Drawing.Point(92, 140)
        Me.ed업태.MaxLength = 50
        Me.ed업태.Name = "ed업태"
        Me.ed업태.Size = New System.Drawing.Size(152, 21)
        Me.ed업태.TabIndex = 6
        Me.ed업태.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 16)
        Me.Label10.TabIndex = 130
        Me.Label10.Text = "업종:"
        '
        'ed업종
        '
        Me.ed업종.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed업종.Location = New System.Drawing.Point(92, 164)
        Me.ed업종.MaxLength = 255
        Me.ed업종.Name = "ed업종"
        Me.ed업종.Size = New System.Drawing.Size(152, 21)
        Me.ed업종.TabIndex = 7
        Me.ed업종.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 128
        Me.Label2.Text = "사업자번호:"
        '
        'ed사업자번호
        '
        Me.ed사업자번호.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed사업자번호.Location = New System.Drawing.Point(92, 44)
        Me.ed사업자번호.MaxLength = 12
        Me.ed사업자번호.Name = "ed사업자번호"
        Me.ed사업자번호.Size = New System.Drawing.Size(152, 21)
        Me.ed사업자번호.TabIndex = 2
        Me.ed사업자번호.Text = "123-12-12345"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 16)
        Me.Label23.TabIndex = 129
        Me.Label23.Text = "상호:"
        '
        'ed상호
        '
        Me.ed상호.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed상호.Location = New System.Drawing.Point(92, 20)
        Me.ed상호.MaxLength = 50
        Me.ed상호.Name = "ed상호"
        Me.ed상호.Size = New System.Drawing.Size(152, 21)
        Me.ed상호.TabIndex = 1
        Me.ed상호.Text = "123-12-12345"
        '
        'ed사업장주소
        '
        Me.ed사업장주소.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed사업장주소.Location = New System.Drawing.Point(92, 92)
        Me.ed사업장주소.MaxLength = 255
        Me.ed사업장주소.Multiline = True
        Me.ed사업장주소.Name = "ed사업장주소"
        Me.ed사업장주소.Size = New System.Drawing.Size(152, 44)
        Me.ed사업장주소.TabIndex = 5
        Me.ed사업장주소.Text = "TextBox1"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(16, 96)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(76, 16)
        Me.Label37.TabIndex = 132
        Me.Label37.Text = "사업장주소:"
        '
        'ed대표자명
        '
        Me.ed대표자명.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed대표자명.Location = New System.Drawing.Point(92, 68)
        Me.ed대표자명.Name = "ed대표자명"
        Me.ed대표자명.Size = New System.Drawing.Size(152, 21)
        Me.ed대표자명.TabIndex = 3
        Me.ed대표자명.Text = "TextBox1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 16)
        Me.Label11.TabIndex = 134
        Me.Label11.Text = "대표자명:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.ed전화)
        Me.GroupBox1.Controls.Add(Me.btn신규거래처코드)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.cb거래처구분)
        Me.GroupBox1.Controls.Add(Me.ed긴급전화)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.ed주소)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ed거래처명)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ed거래처코드)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ed전자우편)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(252, 232)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "일반정보"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 16)
        Me.Label13.TabIndex = 120
        Me.Label13.Text = "전화:"
        '
        'ed전화
        '
        Me.ed전화.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed전화.Location = New System.Drawing.Point(88, 96)
        Me.ed전화.MaxLength = 32
        Me.ed전화.Name = "ed전화"
        Me.ed전화.Size = New System.Drawing.Size(152, 21)
        Me.ed전화.TabIndex = 5
        Me.ed전화.Text = "1234-1234-1234"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ed대표자명)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.ed업태)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.ed업종)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.ed사업자번호)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.ed상호)
        Me.GroupBox2.Controls.Add(Me.ed사업장주소)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Controls.Add(Me.btn주소복사)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 44)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 232)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "사업자정보"
        '
        'btn주소복사
        '
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        Me.btn주소복사.Appearance = Appearance1
        Me.btn주소복사.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn주소복사.ImageList = Me.ImageList1
        Me.btn주소복사.Location = New System.Drawing.Point(60, 116)
        Me.btn주소복사.Name = "btn주소복사"
        Me.btn주소복사.Size = New System.Drawing.Size(24, 20)
        Me.btn주소복사.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btn주소복사, "좌측의 주소를 사업장주소에 복사합니다.")
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnAppend.Location = New System.Drawing.Point(404, 292)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 4
        Me.btnAppend.Text = "추가(F12)"
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnClose.Location = New System.Drawing.Point(488, 292)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "취소"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 139
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(72, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(364, 32)
        Me.Label4.TabIndex = 138
        Me.Label4.Text = "신규거래처인 경우 이 화면에서 거래처정보를 등록하십시오. 그렇지 않으면 <ESC>키를 눌러 취소하십시오."
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 296)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 116
        Me.Label5.Text = "영업담당자:"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(100, 292)
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(152, 20)
        Me.cb영업담당자.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(12, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "전자우편:"
        '
        'ed전자우편
        '
        Me.ed전자우편.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed전자우편.Location = New System.Drawing.Point(88, 148)
        Me.ed전자우편.MaxLength = 32
        Me.ed전자우편.Name = "ed전자우편"
        Me.ed전자우편.Size = New System.Drawing.Size(152, 21)
        Me.ed전자우편.TabIndex = 7
        Me.ed전자우편.Text = "1234-1234-1234"
        '
        'ClientQuickRegisterForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(582, 327)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cb영업담당자)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ClientQuickRegisterForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "5110-신규거래처 빠른 등록"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
