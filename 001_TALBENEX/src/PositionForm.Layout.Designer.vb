Partial Class PositionForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PositionForm))
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6490")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FC정보")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FC별수당집계")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("FC별급여계산")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6490")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tp기본정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.btn신규코드 = New System.Windows.Forms.Button
        Me.cb권한등급 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk사용여부 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed직급코드 = New System.Windows.Forms.TextBox
        Me.btn중복검사 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed직급명 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tp자료속성 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.ed등록일시 = New System.Windows.Forms.TextBox
        Me.ed수정자 = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.ed수정일시 = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnl기록 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.chk항목초기화 = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.ed최대개수 = New System.Windows.Forms.TextBox
        Me.spread직급정보 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.spread직급정보_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.schk사용여부 = New System.Windows.Forms.CheckBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.cb검색항목 = New System.Windows.Forms.ComboBox
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.tc1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tp기본정보.SuspendLayout()
        CType(Me.cb권한등급, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp자료속성.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnl기록.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.spread직급정보, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread직급정보_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tp기본정보
        '
        Me.tp기본정보.Controls.Add(Me.btn신규코드)
        Me.tp기본정보.Controls.Add(Me.cb권한등급)
        Me.tp기본정보.Controls.Add(Me.chk사용여부)
        Me.tp기본정보.Controls.Add(Me.Label8)
        Me.tp기본정보.Controls.Add(Me.ed직급코드)
        Me.tp기본정보.Controls.Add(Me.btn중복검사)
        Me.tp기본정보.Controls.Add(Me.Label1)
        Me.tp기본정보.Controls.Add(Me.ed직급명)
        Me.tp기본정보.Controls.Add(Me.Label2)
        Me.tp기본정보.Controls.Add(Me.ed비고)
        Me.tp기본정보.Controls.Add(Me.Label3)
        Me.tp기본정보.Location = New System.Drawing.Point(2, 21)
        Me.tp기본정보.Name = "tp기본정보"
        Me.tp기본정보.Size = New System.Drawing.Size(944, 117)
        '
        'btn신규코드
        '
        Me.btn신규코드.BackColor = System.Drawing.Color.Transparent
        Me.btn신규코드.Location = New System.Drawing.Point(148, 12)
        Me.btn신규코드.Name = "btn신규코드"
        Me.btn신규코드.Size = New System.Drawing.Size(44, 22)
        Me.btn신규코드.TabIndex = 2
        Me.btn신규코드.TabStop = False
        Me.btn신규코드.Text = "신규"
        Me.ToolTip1.SetToolTip(Me.btn신규코드, "신규 강의실번호를 생성합니다.")
        '
        'cb권한등급
        '
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "모든권한"
        ValueListItem2.DataValue = "5"
        ValueListItem2.DisplayText = "추가/수정/삭제"
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "추가/수정"
        ValueListItem4.DataValue = "3"
        ValueListItem4.DisplayText = "추가"
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "조회/출력"
        ValueListItem6.DataValue = "1"
        ValueListItem6.DisplayText = "조회"
        Me.cb권한등급.Items.Add(ValueListItem1)
        Me.cb권한등급.Items.Add(ValueListItem2)
        Me.cb권한등급.Items.Add(ValueListItem3)
        Me.cb권한등급.Items.Add(ValueListItem4)
        Me.cb권한등급.Items.Add(ValueListItem5)
        Me.cb권한등급.Items.Add(ValueListItem6)
        Me.cb권한등급.Location = New System.Drawing.Point(88, 68)
        Me.cb권한등급.Name = "cb권한등급"
        Me.cb권한등급.Size = New System.Drawing.Size(152, 21)
        Me.cb권한등급.TabIndex = 11
        '
        'chk사용여부
        '
        Me.chk사용여부.BackColor = System.Drawing.Color.Transparent
        Me.chk사용여부.Location = New System.Drawing.Point(308, 40)
        Me.chk사용여부.Name = "chk사용여부"
        Me.chk사용여부.Size = New System.Drawing.Size(104, 20)
        Me.chk사용여부.TabIndex = 21
        Me.chk사용여부.Text = "사용여부"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "직급코드:"
        '
        'ed직급코드
        '
        Me.ed직급코드.Location = New System.Drawing.Point(88, 12)
        Me.ed직급코드.MaxLength = 20
        Me.ed직급코드.Name = "ed직급코드"
        Me.ed직급코드.Size = New System.Drawing.Size(56, 21)
        Me.ed직급코드.TabIndex = 1
        Me.ed직급코드.Text = "P0001"
        '
        'btn중복검사
        '
        Me.btn중복검사.BackColor = System.Drawing.Color.Transparent
        Me.btn중복검사.Location = New System.Drawing.Point(196, 12)
        Me.btn중복검사.Name = "btn중복검사"
        Me.btn중복검사.Size = New System.Drawing.Size(44, 22)
        Me.btn중복검사.TabIndex = 3
        Me.btn중복검사.TabStop = False
        Me.btn중복검사.Text = "검사"
        Me.ToolTip1.SetToolTip(Me.btn중복검사, "팀아이디가 이미 등록되어 있는지 검사합니다.")
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "직급명:"
        '
        'ed직급명
        '
        Me.ed직급명.Location = New System.Drawing.Point(88, 40)
        Me.ed직급명.MaxLength = 64
        Me.ed직급명.Name = "ed직급명"
        Me.ed직급명.Size = New System.Drawing.Size(152, 21)
        Me.ed직급명.TabIndex = 10
        Me.ed직급명.Text = "주식회사 호랑이"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(304, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(384, 8)
        Me.ed비고.MaxLength = 32
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(464, 21)
        Me.ed비고.TabIndex = 20
        Me.ed비고.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "권한등급:"
        '
        'tp자료속성
        '
        Me.tp자료속성.Controls.Add(Me.GroupBox4)
        Me.tp자료속성.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp자료속성.Name = "tp자료속성"
        Me.tp자료속성.Size = New System.Drawing.Size(944, 117)
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Label54)
        Me.GroupBox4.Controls.Add(Me.ed등록자)
        Me.GroupBox4.Controls.Add(Me.Label55)
        Me.GroupBox4.Controls.Add(Me.ed등록일시)
        Me.GroupBox4.Controls.Add(Me.ed수정자)
        Me.GroupBox4.Controls.Add(Me.Label57)
        Me.GroupBox4.Controls.Add(Me.ed수정일시)
        Me.GroupBox4.Controls.Add(Me.Label56)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(416, 84)
        Me.GroupBox4.TabIndex = 112
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "거래처정보"
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.ForeColor = System.Drawing.Color.Green
        Me.Label54.Location = New System.Drawing.Point(12, 28)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(52, 16)
        Me.Label54.TabIndex = 109
        Me.Label54.Text = "등록자:"
        '
        'ed등록자
        '
        Me.ed등록자.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed등록자.Location = New System.Drawing.Point(72, 24)
        Me.ed등록자.MaxLength = 128
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.Size = New System.Drawing.Size(124, 21)
        Me.ed등록자.TabIndex = 107
        Me.ed등록자.TabStop = False
        Me.ed등록자.Text = "TextBox1"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.Green
        Me.Label55.Location = New System.Drawing.Point(12, 52)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(60, 16)
        Me.Label55.TabIndex = 111
        Me.Label55.Text = "등록일시:"
        '
        'ed등록일시
        '
        Me.ed등록일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed등록일시.Location = New System.Drawing.Point(72, 48)
        Me.ed등록일시.MaxLength = 128
        Me.ed등록일시.Name = "ed등록일시"
        Me.ed등록일시.Size = New System.Drawing.Size(124, 21)
        Me.ed등록일시.TabIndex = 104
        Me.ed등록일시.TabStop = False
        Me.ed등록일시.Text = "2005-12-31 24:12:12"
        '
        'ed수정자
        '
        Me.ed수정자.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed수정자.Location = New System.Drawing.Point(272, 24)
        Me.ed수정자.MaxLength = 128
        Me.ed수정자.Name = "ed수정자"
        Me.ed수정자.Size = New System.Drawing.Size(124, 21)
        Me.ed수정자.TabIndex = 106
        Me.ed수정자.TabStop = False
        Me.ed수정자.Text = "TextBox1"
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.ForeColor = System.Drawing.Color.Red
        Me.Label57.Location = New System.Drawing.Point(212, 28)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(52, 16)
        Me.Label57.TabIndex = 108
        Me.Label57.Text = "수정자:"
        '
        'ed수정일시
        '
        Me.ed수정일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed수정일시.Location = New System.Drawing.Point(272, 48)
        Me.ed수정일시.MaxLength = 128
        Me.ed수정일시.Name = "ed수정일시"
        Me.ed수정일시.Size = New System.Drawing.Size(124, 21)
        Me.ed수정일시.TabIndex = 105
        Me.ed수정일시.TabStop = False
        Me.ed수정일시.Text = "2005-12-31 24:12:12"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(212, 52)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(60, 16)
        Me.Label56.TabIndex = 110
        Me.Label56.Text = "수정일시:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 611)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(948, 22)
        Me.StatusBar1.TabIndex = 8
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnl기록
        '
        Me.pnl기록.BackColor = System.Drawing.Color.Transparent
        Me.pnl기록.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl기록.Controls.Add(Me.Panel3)
        Me.pnl기록.Controls.Add(Me.chk항목초기화)
        Me.pnl기록.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl기록.Location = New System.Drawing.Point(0, 575)
        Me.pnl기록.Name = "pnl기록"
        Me.pnl기록.Size = New System.Drawing.Size(948, 36)
        Me.pnl기록.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnAppend)
        Me.Panel3.Controls.Add(Me.btnWrite)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(744, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 32)
        Me.Panel3.TabIndex = 73
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btnAppend.Location = New System.Drawing.Point(12, 4)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 74
        Me.btnAppend.Text = "추가(F12)"
        Me.ToolTip1.SetToolTip(Me.btnAppend, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btnWrite.Location = New System.Drawing.Point(96, 4)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 75
        Me.btnWrite.Text = "저장(F12)"
        Me.ToolTip1.SetToolTip(Me.btnWrite, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'chk항목초기화
        '
        Me.chk항목초기화.Location = New System.Drawing.Point(548, 8)
        Me.chk항목초기화.Name = "chk항목초기화"
        Me.chk항목초기화.Size = New System.Drawing.Size(168, 20)
        Me.chk항목초기화.TabIndex = 70
        Me.chk항목초기화.TabStop = False
        Me.chk항목초기화.Text = "신규추가 시 항목 초기화"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn검색.Location = New System.Drawing.Point(372, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 3
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(256, 8)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(112, 21)
        Me.sed검색어.TabIndex = 2
        Me.sed검색어.Text = ""
        Me.ToolTip1.SetToolTip(Me.sed검색어, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처코드, " & _
                "거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(776, 8)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(60, 21)
        Me.ed자료개수.TabIndex = 6
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = ""
        Me.ed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed자료개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처코드, " & _
                "거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'ed최대개수
        '
        Me.ed최대개수.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed최대개수.Location = New System.Drawing.Point(600, 8)
        Me.ed최대개수.Name = "ed최대개수"
        Me.ed최대개수.Size = New System.Drawing.Size(60, 21)
        Me.ed최대개수.TabIndex = 5
        Me.ed최대개수.Text = ""
        Me.ed최대개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed최대개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처코드, " & _
                "거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'spread직급정보
        '
        Me.spread직급정보.ContextMenu = Me.ContextMenu1
        Me.spread직급정보.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread직급정보.EditModeReplace = True
        Me.spread직급정보.Location = New System.Drawing.Point(0, 108)
        Me.spread직급정보.Name = "spread직급정보"
        Me.spread직급정보.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread직급정보_Sheet1})
        Me.spread직급정보.Size = New System.Drawing.Size(948, 327)
        Me.spread직급정보.TabIndex = 2
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.pm수정, Me.pm조회})
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "추가"
        '
        'pm수정
        '
        Me.pm수정.Index = 1
        Me.pm수정.Text = "수정"
        '
        'pm조회
        '
        Me.pm조회.Index = 2
        Me.pm조회.Text = "조회"
        '
        'spread직급정보_Sheet1
        '
        Me.spread직급정보_Sheet1.Reset()
        Me.spread직급정보_Sheet1.ColumnCount = 12
        Me.spread직급정보_Sheet1.RowCount = 1
        Me.spread직급정보_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread직급정보_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread직급정보_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread직급정보_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread직급정보_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread직급정보_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread직급정보_Sheet1.Cells.Get(0, 7).ParseFormatString = "yyyy-MM-dd tt h:mm:ss"
        Me.spread직급정보_Sheet1.Cells.Get(0, 7).Text = "2009-06-20 오전 6:46:00"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용여부"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사업장명"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "직급코드"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "직급명"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "권한등급"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "비고"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "사업장코드"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "등록일시"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "등록자"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "수정일시"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "수정자"
        Me.spread직급정보_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "ID"
        Me.spread직급정보_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread직급정보_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.spread직급정보_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(0).Label = "사용여부"
        Me.spread직급정보_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(0).Width = 37.0!
        Me.spread직급정보_Sheet1.Columns.Get(1).Label = "사업장명"
        Me.spread직급정보_Sheet1.Columns.Get(1).Width = 108.0!
        Me.spread직급정보_Sheet1.Columns.Get(2).Label = "직급코드"
        Me.spread직급정보_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(2).Width = 74.0!
        Me.spread직급정보_Sheet1.Columns.Get(3).Label = "직급명"
        Me.spread직급정보_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(3).Width = 169.0!
        Me.spread직급정보_Sheet1.Columns.Get(4).Label = "권한등급"
        Me.spread직급정보_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(5).Label = "비고"
        Me.spread직급정보_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(5).Width = 188.0!
        Me.spread직급정보_Sheet1.Columns.Get(7).Label = "등록일시"
        Me.spread직급정보_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(7).Width = 152.0!
        Me.spread직급정보_Sheet1.Columns.Get(8).Label = "등록자"
        Me.spread직급정보_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(8).Width = 70.0!
        Me.spread직급정보_Sheet1.Columns.Get(9).Label = "수정일시"
        Me.spread직급정보_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(9).Width = 152.0!
        Me.spread직급정보_Sheet1.Columns.Get(10).Label = "수정자"
        Me.spread직급정보_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(10).Width = 70.0!
        Me.spread직급정보_Sheet1.Columns.Get(11).Label = "ID"
        Me.spread직급정보_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread직급정보_Sheet1.Columns.Get(11).Width = 73.0!
        Me.spread직급정보_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread직급정보_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread직급정보_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread직급정보_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.schk사용여부)
        Me.pnl검색조건.Controls.Add(Me.Label44)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label36)
        Me.pnl검색조건.Controls.Add(Me.Label42)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.ed최대개수)
        Me.pnl검색조건.Controls.Add(Me.Label43)
        Me.pnl검색조건.Controls.Add(Me.Label64)
        Me.pnl검색조건.Controls.Add(Me.cb검색항목)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 74)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(948, 34)
        Me.pnl검색조건.TabIndex = 1
        '
        'schk사용여부
        '
        Me.schk사용여부.Checked = True
        Me.schk사용여부.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk사용여부.Location = New System.Drawing.Point(460, 12)
        Me.schk사용여부.Name = "schk사용여부"
        Me.schk사용여부.Size = New System.Drawing.Size(76, 20)
        Me.schk사용여부.TabIndex = 4
        Me.schk사용여부.Text = "사용여부"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(664, 12)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(44, 16)
        Me.Label44.TabIndex = 102
        Me.Label44.Text = "0=전체"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(200, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "검색어:"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(716, 12)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 16)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "자료개수:"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(540, 12)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(60, 16)
        Me.Label43.TabIndex = 48
        Me.Label43.Text = "조회개수:"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Location = New System.Drawing.Point(12, 12)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(64, 16)
        Me.Label64.TabIndex = 101
        Me.Label64.Text = "검색항목:"
        '
        'cb검색항목
        '
        Me.cb검색항목.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb검색항목.Items.AddRange(New Object() {"직급번호", "직급명", "가명", "사원코드", "사원명", "비고"})
        Me.cb검색항목.Location = New System.Drawing.Point(76, 8)
        Me.cb검색항목.Name = "cb검색항목"
        Me.cb검색항목.Size = New System.Drawing.Size(112, 20)
        Me.cb검색항목.TabIndex = 1
        '
        'toolbarsManager
        '
        Appearance1.Image = 7
        Me.toolbarsManager.Appearance = Appearance1
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ImageListSmall = Me.ImageList1
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.ShowShortcutsInToolTips = True
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "거래처정보 관리"
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, StateButtonTool3, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        Appearance3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar2.Settings.Appearance = Appearance3
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool7.SharedProps.Caption = "엑셀저장"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool7.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool8.SharedProps.Caption = "인쇄(F9)"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool8.SharedProps.ToolTipText = "거래처정보를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool9.SharedProps.Caption = "닫기"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool9.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool10.SharedProps.Caption = "폐기(F4)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool10.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool10.SharedProps.ToolTipText = "선택한 거래처를 폐기합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance8
        StateButtonTool4.SharedProps.Caption = "신규(CTRL+N)"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        StateButtonTool4.SharedProps.ToolTipText = "거래처를 신규로 추가합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance9
        StateButtonTool5.SharedProps.Caption = "수정(Ent)"
        StateButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool5.SharedProps.ToolTipText = "거래처정보를 수정합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance10
        StateButtonTool6.SharedProps.Caption = "조회(SPC)"
        StateButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        StateButtonTool6.SharedProps.ToolTipText = "거래처정보를 조회합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool11.SharedProps.Caption = "기초잔액집계"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool12.SharedProps.Caption = "엑셀가져오기"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool13.SharedProps.Caption = "외상잔액"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.Caption = "거래처원장"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.Caption = "계산서내역"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.Caption = "거래처외상잔액"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.Caption = "매입매출집계표"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool18.SharedProps.Caption = "손익집계표"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool19.SharedProps.Caption = "매입매출내역"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool20.SharedProps.Caption = "매입매출집계표"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool21.SharedProps.Caption = "매출손익집계표"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool22.SharedProps.Caption = "상품별집계표"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool23.SharedProps.Caption = "위수탁상품집계표"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool24.SharedProps.Caption = "상품별AS집계표"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool1.SharedProps.Caption = "영업사원별"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26, ButtonTool27})
        ButtonTool28.SharedProps.Caption = "계정별원장"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool29.SharedProps.Caption = "미리보기"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool30.SharedProps.Caption = "FC정보"
        ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool31.SharedProps.Caption = "FC별수당집계"
        ButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool32.SharedProps.Caption = "FC별급여계산"
        ButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool33.SharedProps.Caption = "부서정보"
        ButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, StateButtonTool4, StateButtonTool5, StateButtonTool6, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, PopupMenuTool1, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(948, 74)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 611)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(948, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 74)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 537)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(948, 74)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 537)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(198, 198)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'tc1
        '
        Appearance14.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tc1.Appearance = Appearance14
        Me.tc1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tc1.Controls.Add(Me.tp기본정보)
        Me.tc1.Controls.Add(Me.tp자료속성)
        Me.tc1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tc1.Location = New System.Drawing.Point(0, 435)
        Me.tc1.Name = "tc1"
        Me.tc1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tc1.Size = New System.Drawing.Size(948, 140)
        Me.tc1.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.tc1.TabIndex = 14
        UltraTab1.Key = "기본정보"
        UltraTab1.TabPage = Me.tp기본정보
        UltraTab1.Text = "기본 정보"
        UltraTab2.Key = "자료속성"
        UltraTab2.TabPage = Me.tp자료속성
        UltraTab2.Text = "자료 속성"
        Me.tc1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tc1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(944, 117)
        '
        'PositionForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(948, 633)
        Me.Controls.Add(Me.spread직급정보)
        Me.Controls.Add(Me.tc1)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnl기록)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PositionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        Me.tp기본정보.ResumeLayout(False)
        CType(Me.cb권한등급, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp자료속성.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.pnl기록.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.spread직급정보, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread직급정보_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
