Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VoucherEntryForm))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.lb은행명 = New System.Windows.Forms.Label
        Me.cb계좌번호 = New System.Windows.Forms.ComboBox
        Me.rb카드거래 = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed현금금액 = New System.Windows.Forms.TextBox
        Me.ed은행금액 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed카드금액 = New System.Windows.Forms.TextBox
        Me.ed어음금액 = New System.Windows.Forms.TextBox
        Me.cb계정코드 = New System.Windows.Forms.ComboBox
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed공급가액 = New System.Windows.Forms.TextBox
        Me.lb대상1 = New System.Windows.Forms.Label
        Me.ed부가세 = New System.Windows.Forms.TextBox
        Me.lb합계금액 = New System.Windows.Forms.Label
        Me.ed어음번호 = New System.Windows.Forms.TextBox
        Me.lb대상3 = New System.Windows.Forms.Label
        Me.ed운반비 = New System.Windows.Forms.TextBox
        Me.cb상대계정코드 = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed상대계정금액 = New System.Windows.Forms.TextBox
        Me.btn은행금액대입 = New System.Windows.Forms.Button
        Me.btn카드금액대입 = New System.Windows.Forms.Button
        Me.btn어음금액대입 = New System.Windows.Forms.Button
        Me.rb대금입금결제 = New System.Windows.Forms.RadioButton
        Me.cb카드번호 = New System.Windows.Forms.ComboBox
        Me.lb카드은행명 = New System.Windows.Forms.Label
        Me.btn계정코드 = New Infragistics.Win.Misc.UltraButton
        Me.btn상대계정 = New Infragistics.Win.Misc.UltraButton
        Me.pnl대상계정 = New System.Windows.Forms.Panel
        Me.chk세액 = New System.Windows.Forms.CheckBox
        Me.btn현금대입 = New System.Windows.Forms.Button
        Me.btn대체금액대입 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnl지급수수료 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.ed카드수수료율 = New System.Windows.Forms.TextBox
        Me.ed수수료 = New System.Windows.Forms.TextBox
        Me.btn카드수수료계산 = New Infragistics.Win.Misc.UltraButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.lb전표종류 = New System.Windows.Forms.Label
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.cb거래처코드 = New System.Windows.Forms.ComboBox
        Me.lb외상매출금잔액 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.ed외상매출잔액 = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk툴팁표시 = New System.Windows.Forms.CheckBox
        Me.lb상태 = New System.Windows.Forms.Label
        Me.ed카드외상매출잔액 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed외상매입잔액 = New System.Windows.Forms.TextBox
        Me.btn저장후계속 = New Infragistics.Win.Misc.UltraButton
        Me.btn저장후닫기 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.llb거래처 = New System.Windows.Forms.LinkLabel
        Me.llb외상잔액 = New System.Windows.Forms.LinkLabel
        Me.ed외상잔액 = New System.Windows.Forms.TextBox
        Me.llb이전전표 = New System.Windows.Forms.LinkLabel
        Me.ed이전전표 = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lb전화 = New System.Windows.Forms.Label
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm전표속성 = New System.Windows.Forms.MenuItem
        Me.chk계좌고정 = New System.Windows.Forms.CheckBox
        Me.chk카드고정 = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.pnl대상계정.SuspendLayout()
        Me.pnl지급수수료.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.chk계좌고정)
        Me.Panel1.Controls.Add(Me.ed합계금액)
        Me.Panel1.Controls.Add(Me.lb은행명)
        Me.Panel1.Controls.Add(Me.cb계좌번호)
        Me.Panel1.Controls.Add(Me.rb카드거래)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.ed현금금액)
        Me.Panel1.Controls.Add(Me.ed은행금액)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.ed카드금액)
        Me.Panel1.Controls.Add(Me.ed어음금액)
        Me.Panel1.Controls.Add(Me.cb계정코드)
        Me.Panel1.Controls.Add(Me.ed적요)
        Me.Panel1.Controls.Add(Me.ed비고)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ed공급가액)
        Me.Panel1.Controls.Add(Me.lb대상1)
        Me.Panel1.Controls.Add(Me.ed부가세)
        Me.Panel1.Controls.Add(Me.lb합계금액)
        Me.Panel1.Controls.Add(Me.ed어음번호)
        Me.Panel1.Controls.Add(Me.cb상대계정코드)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.ed상대계정금액)
        Me.Panel1.Controls.Add(Me.btn은행금액대입)
        Me.Panel1.Controls.Add(Me.btn카드금액대입)
        Me.Panel1.Controls.Add(Me.btn어음금액대입)
        Me.Panel1.Controls.Add(Me.rb대금입금결제)
        Me.Panel1.Controls.Add(Me.cb카드번호)
        Me.Panel1.Controls.Add(Me.lb카드은행명)
        Me.Panel1.Controls.Add(Me.btn계정코드)
        Me.Panel1.Controls.Add(Me.btn상대계정)
        Me.Panel1.Controls.Add(Me.pnl대상계정)
        Me.Panel1.Controls.Add(Me.btn현금대입)
        Me.Panel1.Controls.Add(Me.btn대체금액대입)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.pnl지급수수료)
        Me.Panel1.Controls.Add(Me.chk카드고정)
        Me.Panel1.Location = New System.Drawing.Point(8, 84)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(788, 308)
        Me.Panel1.TabIndex = 20
        '
        'ed합계금액
        '
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(92, 92)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.TabIndex = 6
        Me.ed합계금액.Text = "TextBox1"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb은행명
        '
        Me.lb은행명.Location = New System.Drawing.Point(512, 72)
        Me.lb은행명.Name = "lb은행명"
        Me.lb은행명.Size = New System.Drawing.Size(164, 16)
        Me.lb은행명.TabIndex = 32
        Me.lb은행명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb계좌번호
        '
        Me.cb계좌번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb계좌번호.Location = New System.Drawing.Point(508, 92)
        Me.cb계좌번호.MaxDropDownItems = 24
        Me.cb계좌번호.Name = "cb계좌번호"
        Me.cb계좌번호.Size = New System.Drawing.Size(172, 20)
        Me.cb계좌번호.TabIndex = 32
        '
        'rb카드거래
        '
        Me.rb카드거래.Checked = True
        Me.rb카드거래.Location = New System.Drawing.Point(292, 120)
        Me.rb카드거래.Name = "rb카드거래"
        Me.rb카드거래.Size = New System.Drawing.Size(100, 20)
        Me.rb카드거래.TabIndex = 40
        Me.rb카드거래.TabStop = True
        Me.rb카드거래.Text = "카드거래발생"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Location = New System.Drawing.Point(12, 236)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(664, 4)
        Me.Panel2.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(288, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "현금(F5):"
        '
        'ed현금금액
        '
        Me.ed현금금액.Location = New System.Drawing.Point(380, 68)
        Me.ed현금금액.Name = "ed현금금액"
        Me.ed현금금액.TabIndex = 20
        Me.ed현금금액.Text = "TextBox1"
        Me.ed현금금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed은행금액
        '
        Me.ed은행금액.Location = New System.Drawing.Point(380, 92)
        Me.ed은행금액.Name = "ed은행금액"
        Me.ed은행금액.TabIndex = 30
        Me.ed은행금액.Text = "TextBox1"
        Me.ed은행금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(20, 248)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "적요:"
        '
        'ed카드금액
        '
        Me.ed카드금액.Location = New System.Drawing.Point(380, 144)
        Me.ed카드금액.Name = "ed카드금액"
        Me.ed카드금액.TabIndex = 42
        Me.ed카드금액.Text = "TextBox1"
        Me.ed카드금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed어음금액
        '
        Me.ed어음금액.Enabled = False
        Me.ed어음금액.Location = New System.Drawing.Point(380, 204)
        Me.ed어음금액.Name = "ed어음금액"
        Me.ed어음금액.ReadOnly = True
        Me.ed어음금액.TabIndex = 60
        Me.ed어음금액.Text = "TextBox1"
        Me.ed어음금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cb계정코드
        '
        Me.cb계정코드.AllowDrop = True
        Me.cb계정코드.Location = New System.Drawing.Point(92, 20)
        Me.cb계정코드.MaxDropDownItems = 16
        Me.cb계정코드.Name = "cb계정코드"
        Me.cb계정코드.Size = New System.Drawing.Size(180, 20)
        Me.cb계정코드.TabIndex = 2
        '
        'ed적요
        '
        Me.ed적요.Location = New System.Drawing.Point(68, 244)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(608, 21)
        Me.ed적요.TabIndex = 70
        Me.ed적요.Text = "TextBox1"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(68, 268)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(608, 21)
        Me.ed비고.TabIndex = 71
        Me.ed비고.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 272)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "비고:"
        '
        'ed공급가액
        '
        Me.ed공급가액.Location = New System.Drawing.Point(92, 44)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.TabIndex = 3
        Me.ed공급가액.Text = "TextBox1"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb대상1
        '
        Me.lb대상1.Location = New System.Drawing.Point(24, 48)
        Me.lb대상1.Name = "lb대상1"
        Me.lb대상1.Size = New System.Drawing.Size(64, 16)
        Me.lb대상1.TabIndex = 0
        Me.lb대상1.Text = "공급가액:"
        '
        'ed부가세
        '
        Me.ed부가세.Location = New System.Drawing.Point(92, 68)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.ReadOnly = True
        Me.ed부가세.TabIndex = 5
        Me.ed부가세.Text = "TextBox1"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb합계금액
        '
        Me.lb합계금액.ForeColor = System.Drawing.Color.Blue
        Me.lb합계금액.Location = New System.Drawing.Point(24, 96)
        Me.lb합계금액.Name = "lb합계금액"
        Me.lb합계금액.Size = New System.Drawing.Size(64, 16)
        Me.lb합계금액.TabIndex = 0
        Me.lb합계금액.Text = "합계금액:"
        '
        'ed어음번호
        '
        Me.ed어음번호.Enabled = False
        Me.ed어음번호.Location = New System.Drawing.Point(508, 204)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.ReadOnly = True
        Me.ed어음번호.Size = New System.Drawing.Size(168, 21)
        Me.ed어음번호.TabIndex = 62
        Me.ed어음번호.TabStop = False
        Me.ed어음번호.Text = "TextBox1"
        '
        'lb대상3
        '
        Me.lb대상3.ForeColor = System.Drawing.Color.Blue
        Me.lb대상3.Location = New System.Drawing.Point(8, 108)
        Me.lb대상3.Name = "lb대상3"
        Me.lb대상3.Size = New System.Drawing.Size(64, 16)
        Me.lb대상3.TabIndex = 0
        Me.lb대상3.Text = "운반비:"
        Me.lb대상3.Visible = False
        '
        'ed운반비
        '
        Me.ed운반비.ForeColor = System.Drawing.Color.Blue
        Me.ed운반비.Location = New System.Drawing.Point(76, 104)
        Me.ed운반비.Name = "ed운반비"
        Me.ed운반비.Size = New System.Drawing.Size(72, 21)
        Me.ed운반비.TabIndex = 7
        Me.ed운반비.TabStop = False
        Me.ed운반비.Text = "TextBox1"
        Me.ed운반비.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed운반비.Visible = False
        '
        'cb상대계정코드
        '
        Me.cb상대계정코드.AllowDrop = True
        Me.cb상대계정코드.Location = New System.Drawing.Point(380, 16)
        Me.cb상대계정코드.MaxDropDownItems = 16
        Me.cb상대계정코드.Name = "cb상대계정코드"
        Me.cb상대계정코드.Size = New System.Drawing.Size(180, 20)
        Me.cb상대계정코드.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cb상대계정코드, "현금, 은행, 카드거래가 아닌 경우 대체계정과목을 지정합니다.")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(288, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "대체금액:"
        '
        'ed상대계정금액
        '
        Me.ed상대계정금액.Location = New System.Drawing.Point(380, 40)
        Me.ed상대계정금액.Name = "ed상대계정금액"
        Me.ed상대계정금액.TabIndex = 12
        Me.ed상대계정금액.Text = "TextBox1"
        Me.ed상대계정금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn은행금액대입
        '
        Me.btn은행금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn은행금액대입.Location = New System.Drawing.Point(480, 92)
        Me.btn은행금액대입.Name = "btn은행금액대입"
        Me.btn은행금액대입.Size = New System.Drawing.Size(24, 22)
        Me.btn은행금액대입.TabIndex = 31
        Me.btn은행금액대입.TabStop = False
        Me.btn은행금액대입.Text = "<"
        '
        'btn카드금액대입
        '
        Me.btn카드금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn카드금액대입.Location = New System.Drawing.Point(480, 144)
        Me.btn카드금액대입.Name = "btn카드금액대입"
        Me.btn카드금액대입.Size = New System.Drawing.Size(24, 22)
        Me.btn카드금액대입.TabIndex = 43
        Me.btn카드금액대입.TabStop = False
        Me.btn카드금액대입.Text = "<"
        '
        'btn어음금액대입
        '
        Me.btn어음금액대입.Enabled = False
        Me.btn어음금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn어음금액대입.Location = New System.Drawing.Point(480, 204)
        Me.btn어음금액대입.Name = "btn어음금액대입"
        Me.btn어음금액대입.Size = New System.Drawing.Size(24, 22)
        Me.btn어음금액대입.TabIndex = 61
        Me.btn어음금액대입.TabStop = False
        Me.btn어음금액대입.Text = "<"
        '
        'rb대금입금결제
        '
        Me.rb대금입금결제.Enabled = False
        Me.rb대금입금결제.Location = New System.Drawing.Point(392, 120)
        Me.rb대금입금결제.Name = "rb대금입금결제"
        Me.rb대금입금결제.Size = New System.Drawing.Size(100, 20)
        Me.rb대금입금결제.TabIndex = 41
        Me.rb대금입금결제.TabStop = True
        Me.rb대금입금결제.Text = "카드대금입금"
        '
        'cb카드번호
        '
        Me.cb카드번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb카드번호.Location = New System.Drawing.Point(508, 144)
        Me.cb카드번호.MaxDropDownItems = 24
        Me.cb카드번호.Name = "cb카드번호"
        Me.cb카드번호.Size = New System.Drawing.Size(172, 20)
        Me.cb카드번호.TabIndex = 44
        '
        'lb카드은행명
        '
        Me.lb카드은행명.Location = New System.Drawing.Point(512, 124)
        Me.lb카드은행명.Name = "lb카드은행명"
        Me.lb카드은행명.Size = New System.Drawing.Size(164, 16)
        Me.lb카드은행명.TabIndex = 38
        Me.lb카드은행명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn계정코드
        '
        Me.btn계정코드.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn계정코드.Location = New System.Drawing.Point(24, 16)
        Me.btn계정코드.Name = "btn계정코드"
        Me.btn계정코드.Size = New System.Drawing.Size(64, 24)
        Me.btn계정코드.TabIndex = 1
        Me.btn계정코드.TabStop = False
        Me.btn계정코드.Text = "&T)계정"
        '
        'btn상대계정
        '
        Me.btn상대계정.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn상대계정.Location = New System.Drawing.Point(288, 16)
        Me.btn상대계정.Name = "btn상대계정"
        Me.btn상대계정.Size = New System.Drawing.Size(76, 24)
        Me.btn상대계정.TabIndex = 10
        Me.btn상대계정.TabStop = False
        Me.btn상대계정.Text = "&S)대체계정"
        '
        'pnl대상계정
        '
        Me.pnl대상계정.BackColor = System.Drawing.Color.Linen
        Me.pnl대상계정.Controls.Add(Me.chk세액)
        Me.pnl대상계정.Controls.Add(Me.lb대상3)
        Me.pnl대상계정.Controls.Add(Me.ed운반비)
        Me.pnl대상계정.Location = New System.Drawing.Point(16, 12)
        Me.pnl대상계정.Name = "pnl대상계정"
        Me.pnl대상계정.Size = New System.Drawing.Size(260, 216)
        Me.pnl대상계정.TabIndex = 1
        '
        'chk세액
        '
        Me.chk세액.BackColor = System.Drawing.Color.LightCyan
        Me.chk세액.Location = New System.Drawing.Point(8, 56)
        Me.chk세액.Name = "chk세액"
        Me.chk세액.Size = New System.Drawing.Size(64, 20)
        Me.chk세액.TabIndex = 4
        Me.chk세액.Text = "세액"
        '
        'btn현금대입
        '
        Me.btn현금대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn현금대입.Location = New System.Drawing.Point(480, 68)
        Me.btn현금대입.Name = "btn현금대입"
        Me.btn현금대입.Size = New System.Drawing.Size(24, 22)
        Me.btn현금대입.TabIndex = 21
        Me.btn현금대입.TabStop = False
        Me.btn현금대입.Text = "<"
        '
        'btn대체금액대입
        '
        Me.btn대체금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn대체금액대입.Location = New System.Drawing.Point(480, 40)
        Me.btn대체금액대입.Name = "btn대체금액대입"
        Me.btn대체금액대입.Size = New System.Drawing.Size(24, 22)
        Me.btn대체금액대입.TabIndex = 13
        Me.btn대체금액대입.TabStop = False
        Me.btn대체금액대입.Text = "<"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(288, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "은행금액(F6):"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(288, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "카드금액(F7):"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(288, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "어음금액(F8):"
        '
        'pnl지급수수료
        '
        Me.pnl지급수수료.BackColor = System.Drawing.Color.Linen
        Me.pnl지급수수료.Controls.Add(Me.Label17)
        Me.pnl지급수수료.Controls.Add(Me.ed카드수수료율)
        Me.pnl지급수수료.Controls.Add(Me.ed수수료)
        Me.pnl지급수수료.Controls.Add(Me.btn카드수수료계산)
        Me.pnl지급수수료.Controls.Add(Me.Label13)
        Me.pnl지급수수료.Location = New System.Drawing.Point(276, 168)
        Me.pnl지급수수료.Name = "pnl지급수수료"
        Me.pnl지급수수료.Size = New System.Drawing.Size(408, 32)
        Me.pnl지급수수료.TabIndex = 50
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(268, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "수수료율:"
        '
        'ed카드수수료율
        '
        Me.ed카드수수료율.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ed카드수수료율.Location = New System.Drawing.Point(336, 4)
        Me.ed카드수수료율.Name = "ed카드수수료율"
        Me.ed카드수수료율.Size = New System.Drawing.Size(52, 21)
        Me.ed카드수수료율.TabIndex = 3
        Me.ed카드수수료율.Text = "12.1234"
        Me.ed카드수수료율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed수수료
        '
        Me.ed수수료.ForeColor = System.Drawing.Color.Blue
        Me.ed수수료.Location = New System.Drawing.Point(120, 4)
        Me.ed수수료.Name = "ed수수료"
        Me.ed수수료.Size = New System.Drawing.Size(84, 21)
        Me.ed수수료.TabIndex = 2
        Me.ed수수료.Text = "TextBox1"
        Me.ed수수료.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn카드수수료계산
        '
        Me.btn카드수수료계산.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn카드수수료계산.Location = New System.Drawing.Point(8, 4)
        Me.btn카드수수료계산.Name = "btn카드수수료계산"
        Me.btn카드수수료계산.Size = New System.Drawing.Size(104, 24)
        Me.btn카드수수료계산.TabIndex = 1
        Me.btn카드수수료계산.TabStop = False
        Me.btn카드수수료계산.Text = "지급수수료(F9)"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(388, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "%"
        '
        'lb전표종류
        '
        Me.lb전표종류.ForeColor = System.Drawing.Color.Blue
        Me.lb전표종류.Location = New System.Drawing.Point(196, 12)
        Me.lb전표종류.Name = "lb전표종류"
        Me.lb전표종류.Size = New System.Drawing.Size(64, 16)
        Me.lb전표종류.TabIndex = 16
        Me.lb전표종류.Text = "전표종류:"
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(84, 8)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(100, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "거래일자:"
        '
        'cb거래처코드
        '
        Me.cb거래처코드.Location = New System.Drawing.Point(264, 32)
        Me.cb거래처코드.Name = "cb거래처코드"
        Me.cb거래처코드.Size = New System.Drawing.Size(208, 20)
        Me.cb거래처코드.TabIndex = 7
        Me.cb거래처코드.Text = "ComboBox4"
        '
        'lb외상매출금잔액
        '
        Me.lb외상매출금잔액.Location = New System.Drawing.Point(488, 12)
        Me.lb외상매출금잔액.Name = "lb외상매출금잔액"
        Me.lb외상매출금잔액.Size = New System.Drawing.Size(100, 16)
        Me.lb외상매출금잔액.TabIndex = 11
        Me.lb외상매출금잔액.Text = "외상매출금잔액:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "전표번호:"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(84, 32)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.TabIndex = 2
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox1"
        '
        'ed외상매출잔액
        '
        Me.ed외상매출잔액.Location = New System.Drawing.Point(588, 8)
        Me.ed외상매출잔액.Name = "ed외상매출잔액"
        Me.ed외상매출잔액.ReadOnly = True
        Me.ed외상매출잔액.Size = New System.Drawing.Size(96, 21)
        Me.ed외상매출잔액.TabIndex = 10
        Me.ed외상매출잔액.TabStop = False
        Me.ed외상매출잔액.Text = "12,345,678,901"
        Me.ed외상매출잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'chk툴팁표시
        '
        Me.chk툴팁표시.Checked = True
        Me.chk툴팁표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk툴팁표시.ForeColor = System.Drawing.Color.Blue
        Me.chk툴팁표시.Location = New System.Drawing.Point(12, 416)
        Me.chk툴팁표시.Name = "chk툴팁표시"
        Me.chk툴팁표시.Size = New System.Drawing.Size(76, 20)
        Me.chk툴팁표시.TabIndex = 70
        Me.chk툴팁표시.Text = "툴팁표시"
        Me.ToolTip1.SetToolTip(Me.chk툴팁표시, "각 항목에 대한 툴팁(도움말) 표시 여부를 지정합니다.")
        '
        'lb상태
        '
        Me.lb상태.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb상태.ForeColor = System.Drawing.Color.Red
        Me.lb상태.Location = New System.Drawing.Point(4, 4)
        Me.lb상태.Name = "lb상태"
        Me.lb상태.Size = New System.Drawing.Size(696, 16)
        Me.lb상태.TabIndex = 0
        Me.lb상태.Text = "lb상태"
        '
        'ed카드외상매출잔액
        '
        Me.ed카드외상매출잔액.Location = New System.Drawing.Point(588, 32)
        Me.ed카드외상매출잔액.Name = "ed카드외상매출잔액"
        Me.ed카드외상매출잔액.ReadOnly = True
        Me.ed카드외상매출잔액.Size = New System.Drawing.Size(96, 21)
        Me.ed카드외상매출잔액.TabIndex = 11
        Me.ed카드외상매출잔액.TabStop = False
        Me.ed카드외상매출잔액.Text = "12,345,678,901"
        Me.ed카드외상매출잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(488, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "카드외상매출금:"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(488, 60)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 16)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "외상매입금잔액:"
        '
        'ed외상매입잔액
        '
        Me.ed외상매입잔액.Location = New System.Drawing.Point(588, 56)
        Me.ed외상매입잔액.Name = "ed외상매입잔액"
        Me.ed외상매입잔액.ReadOnly = True
        Me.ed외상매입잔액.Size = New System.Drawing.Size(96, 21)
        Me.ed외상매입잔액.TabIndex = 12
        Me.ed외상매입잔액.TabStop = False
        Me.ed외상매입잔액.Text = "12,345,678,901"
        Me.ed외상매입잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn저장후계속
        '
        Me.btn저장후계속.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn저장후계속.Location = New System.Drawing.Point(444, 408)
        Me.btn저장후계속.Name = "btn저장후계속"
        Me.btn저장후계속.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후계속.TabIndex = 60
        Me.btn저장후계속.Text = "저장 후 계속(F11)"
        '
        'btn저장후닫기
        '
        Me.btn저장후닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn저장후닫기.Location = New System.Drawing.Point(568, 408)
        Me.btn저장후닫기.Name = "btn저장후닫기"
        Me.btn저장후닫기.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후닫기.TabIndex = 61
        Me.btn저장후닫기.Text = "저장 후 닫기(F12)"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn취소.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn취소.Location = New System.Drawing.Point(692, 408)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(96, 24)
        Me.btn취소.TabIndex = 62
        Me.btn취소.Text = "취소"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Appearance1.ForeColor = System.Drawing.Color.Red
        ValueListItem1.Appearance = Appearance1
        ValueListItem1.DataValue = "1"
        ValueListItem1.DisplayText = "입금"
        Appearance2.ForeColor = System.Drawing.Color.Blue
        ValueListItem2.Appearance = Appearance2
        ValueListItem2.DataValue = "2"
        ValueListItem2.DisplayText = "출금"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Location = New System.Drawing.Point(264, 8)
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(208, 21)
        Me.ucb전표종류.TabIndex = 5
        '
        'llb거래처
        '
        Me.llb거래처.Location = New System.Drawing.Point(196, 36)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(64, 16)
        Me.llb거래처.TabIndex = 6
        Me.llb거래처.TabStop = True
        Me.llb거래처.Text = "거래처"
        '
        'llb외상잔액
        '
        Me.llb외상잔액.Location = New System.Drawing.Point(196, 60)
        Me.llb외상잔액.Name = "llb외상잔액"
        Me.llb외상잔액.Size = New System.Drawing.Size(60, 16)
        Me.llb외상잔액.TabIndex = 8
        Me.llb외상잔액.TabStop = True
        Me.llb외상잔액.Text = "외상잔액"
        '
        'ed외상잔액
        '
        Me.ed외상잔액.Location = New System.Drawing.Point(264, 56)
        Me.ed외상잔액.Name = "ed외상잔액"
        Me.ed외상잔액.ReadOnly = True
        Me.ed외상잔액.TabIndex = 9
        Me.ed외상잔액.TabStop = False
        Me.ed외상잔액.Text = "12,345,678,901"
        Me.ed외상잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'llb이전전표
        '
        Me.llb이전전표.Location = New System.Drawing.Point(16, 60)
        Me.llb이전전표.Name = "llb이전전표"
        Me.llb이전전표.Size = New System.Drawing.Size(60, 16)
        Me.llb이전전표.TabIndex = 3
        Me.llb이전전표.TabStop = True
        Me.llb이전전표.Text = "이전전표"
        '
        'ed이전전표
        '
        Me.ed이전전표.Location = New System.Drawing.Point(84, 56)
        Me.ed이전전표.Name = "ed이전전표"
        Me.ed이전전표.ReadOnly = True
        Me.ed이전전표.TabIndex = 4
        Me.ed이전전표.TabStop = False
        Me.ed이전전표.Text = "TextBox1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lb상태)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 447)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(806, 20)
        Me.Panel3.TabIndex = 63
        '
        'lb전화
        '
        Me.lb전화.Location = New System.Drawing.Point(372, 56)
        Me.lb전화.Name = "lb전화"
        Me.lb전화.Size = New System.Drawing.Size(100, 20)
        Me.lb전화.TabIndex = 64
        Me.lb전화.Text = "123-1234-1234"
        Me.lb전화.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표속성})
        '
        'pm전표속성
        '
        Me.pm전표속성.Index = 0
        Me.pm전표속성.Text = "전표속성"
        '
        'chk계좌고정
        '
        Me.chk계좌고정.Location = New System.Drawing.Point(688, 92)
        Me.chk계좌고정.Name = "chk계좌고정"
        Me.chk계좌고정.Size = New System.Drawing.Size(80, 20)
        Me.chk계좌고정.TabIndex = 33
        Me.chk계좌고정.Text = "계좌고정"
        '
        'chk카드고정
        '
        Me.chk카드고정.Location = New System.Drawing.Point(688, 144)
        Me.chk카드고정.Name = "chk카드고정"
        Me.chk카드고정.Size = New System.Drawing.Size(80, 20)
        Me.chk카드고정.TabIndex = 45
        Me.chk카드고정.Text = "카드고정"
        '
        'VoucherEntryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.LightCyan
        Me.CancelButton = Me.btn취소
        Me.ClientSize = New System.Drawing.Size(806, 467)
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.chk툴팁표시)
        Me.Controls.Add(Me.lb전화)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.llb거래처)
        Me.Controls.Add(Me.llb외상잔액)
        Me.Controls.Add(Me.ucb전표종류)
        Me.Controls.Add(Me.btn저장후계속)
        Me.Controls.Add(Me.btn저장후닫기)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lb전표종류)
        Me.Controls.Add(Me.dt거래일자)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cb거래처코드)
        Me.Controls.Add(Me.lb외상매출금잔액)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ed전표번호)
        Me.Controls.Add(Me.ed외상매출잔액)
        Me.Controls.Add(Me.ed카드외상매출잔액)
        Me.Controls.Add(Me.ed외상매입잔액)
        Me.Controls.Add(Me.ed외상잔액)
        Me.Controls.Add(Me.ed이전전표)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.llb이전전표)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2110"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ScreenId
        Me.Panel1.ResumeLayout(False)
        Me.pnl대상계정.ResumeLayout(False)
        Me.pnl지급수수료.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
