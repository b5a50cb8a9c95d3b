<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BalanceReceivableForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BalanceReceivableForm))
		Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
		Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim StateButtonTool25 As Infragistics.Win.UltraWinToolbars.StateButtonTool
		Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
		Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장조회")
		Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액수정")
		Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
		Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현잔액집계")
		Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
		Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
		Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
		Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
		Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
		Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
		Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
		Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
		Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
		Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
		Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
		Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장조회")
		Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액수정")
		Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
		Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
		Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
		Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
		Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현잔액집계")
		Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
		Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		StateButtonTool25 = New Infragistics.Win.UltraWinToolbars.StateButtonTool("기초재고등록", "")
		Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
		Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
		Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
		Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
		Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
		Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
		Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
		Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
		Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
		Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
		Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
		Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
		Me.pnl검색조건 = New System.Windows.Forms.Panel
		Me.chk담당자별합계 = New System.Windows.Forms.CheckBox
		Me.cb영업담당자 = New System.Windows.Forms.ComboBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.chk잔액기준 = New System.Windows.Forms.CheckBox
		Me.dt기준일자 = New System.Windows.Forms.DateTimePicker
		Me.btn검색 = New Infragistics.Win.Misc.UltraButton
		Me.ed검색어 = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.cb거래처구분 = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.chk고급 = New System.Windows.Forms.CheckBox
		Me.chk사업장포함 = New System.Windows.Forms.CheckBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.cb검색항목 = New System.Windows.Forms.ComboBox
		Me.ed여신한도일수기본값 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.chk대표자 = New System.Windows.Forms.CheckBox
		Me.chk기초잔액 = New System.Windows.Forms.CheckBox
		Me.chk외상매출 = New System.Windows.Forms.CheckBox
		Me.chk외상매입 = New System.Windows.Forms.CheckBox
		Me.chk카드외상매출 = New System.Windows.Forms.CheckBox
		Me.chk여신한도 = New System.Windows.Forms.CheckBox
		Me.chk상호 = New System.Windows.Forms.CheckBox
		Me.chk거래처코드 = New System.Windows.Forms.CheckBox
		Me.chk수금예정액 = New System.Windows.Forms.CheckBox
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.StatusMessageBar = New System.Windows.Forms.StatusBar
		Me.spread거래처외상잔액 = New FarPoint.Win.Spread.FpSpread
		Me.spread거래처외상잔액_Sheet1 = New FarPoint.Win.Spread.SheetView
		Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
		Me.pm거래처원장조회 = New System.Windows.Forms.MenuItem
		Me.pm기초잔액수정 = New System.Windows.Forms.MenuItem
		Me.pm인쇄 = New System.Windows.Forms.MenuItem
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.spread외상잔액 = New FarPoint.Win.Spread.FpSpread
		Me.spread외상잔액_Sheet1 = New FarPoint.Win.Spread.SheetView
		Me.ToolbarManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
		Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
		Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
		Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
		Me.timerFirstTime = New System.Windows.Forms.Timer(Me.components)
		Me.pnl고급 = New System.Windows.Forms.Panel
		Me.chk담당자 = New System.Windows.Forms.CheckBox
		Me.pnl검색조건.SuspendLayout()
		CType(Me.spread거래처외상잔액, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.spread거래처외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.spread외상잔액, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.spread외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnl고급.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnl검색조건
		'
		Me.pnl검색조건.Controls.Add(Me.chk담당자별합계)
		Me.pnl검색조건.Controls.Add(Me.cb영업담당자)
		Me.pnl검색조건.Controls.Add(Me.Label7)
		Me.pnl검색조건.Controls.Add(Me.chk잔액기준)
		Me.pnl검색조건.Controls.Add(Me.dt기준일자)
		Me.pnl검색조건.Controls.Add(Me.btn검색)
		Me.pnl검색조건.Controls.Add(Me.ed검색어)
		Me.pnl검색조건.Controls.Add(Me.Label3)
		Me.pnl검색조건.Controls.Add(Me.cb거래처구분)
		Me.pnl검색조건.Controls.Add(Me.Label2)
		Me.pnl검색조건.Controls.Add(Me.Label1)
		Me.pnl검색조건.Controls.Add(Me.chk고급)
		Me.pnl검색조건.Controls.Add(Me.chk사업장포함)
		Me.pnl검색조건.Controls.Add(Me.Label8)
		Me.pnl검색조건.Controls.Add(Me.cb검색항목)
		Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnl검색조건.Location = New System.Drawing.Point(0, FSIZE_DEMO)
		Me.pnl검색조건.Name = "pnl검색조건"
		Me.pnl검색조건.Size = New System.Drawing.Size(1192, 62)
		Me.pnl검색조건.TabIndex = 1
		'
		'chk담당자별합계
		'
		Me.chk담당자별합계.Location = New System.Drawing.Point(16, 36)
		Me.chk담당자별합계.Name = "chk담당자별합계"
		Me.chk담당자별합계.Size = New System.Drawing.Size(116, 20)
		Me.chk담당자별합계.TabIndex = 2
		Me.chk담당자별합계.Text = "영업사원별 합계"
		'
		'cb영업담당자
		'
		Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cb영업담당자.Location = New System.Drawing.Point(72, 8)
		Me.cb영업담당자.MaxDropDownItems = 30
		Me.cb영업담당자.Name = "cb영업담당자"
		Me.cb영업담당자.Size = New System.Drawing.Size(108, 20)
		Me.cb영업담당자.TabIndex = 1
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(12, 12)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(64, 16)
		Me.Label7.TabIndex = 35
		Me.Label7.Text = "영업사원:"
		'
		'chk잔액기준
		'
		Me.chk잔액기준.ForeColor = System.Drawing.Color.Blue
		Me.chk잔액기준.Location = New System.Drawing.Point(196, 36)
		Me.chk잔액기준.Name = "chk잔액기준"
		Me.chk잔액기준.Size = New System.Drawing.Size(136, 20)
		Me.chk잔액기준.TabIndex = 21
		Me.chk잔액기준.Text = "잔액기준 외상구분"
		'
		'dt기준일자
		'
		Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dt기준일자.Location = New System.Drawing.Point(612, 8)
		Me.dt기준일자.Name = "dt기준일자"
		Me.dt기준일자.ShowCheckBox = True
		Me.dt기준일자.Size = New System.Drawing.Size(108, 21)
		Me.dt기준일자.TabIndex = 40
		'
		'btn검색
		'
		Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Toolbar
		Me.btn검색.Location = New System.Drawing.Point(548, 32)
		Me.btn검색.Name = "btn검색"
		Me.btn검색.Size = New System.Drawing.Size(68, 24)
		Me.btn검색.TabIndex = 32
		Me.btn검색.Text = "검색"
		Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
		'
		'ed검색어
		'
		Me.ed검색어.Location = New System.Drawing.Point(440, 32)
		Me.ed검색어.Name = "ed검색어"
		Me.ed검색어.Size = New System.Drawing.Size(104, 21)
		Me.ed검색어.TabIndex = 31
		Me.ed검색어.Text = "TextBox1"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(376, 36)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(48, 16)
		Me.Label3.TabIndex = 11
		Me.Label3.Text = "검색어:"
		'
		'cb거래처구분
		'
		Me.cb거래처구분.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cb거래처구분.Location = New System.Drawing.Point(256, 8)
		Me.cb거래처구분.Name = "cb거래처구분"
		Me.cb거래처구분.Size = New System.Drawing.Size(108, 20)
		Me.cb거래처구분.TabIndex = 20
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(192, 12)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(64, 16)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "외상구분:"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(552, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(60, 16)
		Me.Label1.TabIndex = 11
		Me.Label1.Text = "기준일자:"
		'
		'chk고급
		'
		Me.chk고급.ForeColor = System.Drawing.Color.Blue
		Me.chk고급.Location = New System.Drawing.Point(624, 36)
		Me.chk고급.Name = "chk고급"
		Me.chk고급.Size = New System.Drawing.Size(48, 20)
		Me.chk고급.TabIndex = 41
		Me.chk고급.Text = "고급"
		Me.ToolTip1.SetToolTip(Me.chk고급, "고급 기능을 표시합니다.")
		'
		'chk사업장포함
		'
		Me.chk사업장포함.Location = New System.Drawing.Point(688, 36)
		Me.chk사업장포함.Name = "chk사업장포함"
		Me.chk사업장포함.Size = New System.Drawing.Size(88, 20)
		Me.chk사업장포함.TabIndex = 42
		Me.chk사업장포함.Text = "사업장포함"
		'
		'Label8
		'
		Me.Label8.Location = New System.Drawing.Point(376, 12)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(64, 16)
		Me.Label8.TabIndex = 0
		Me.Label8.Text = "검색항목:"
		'
		'cb검색항목
		'
		Me.cb검색항목.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cb검색항목.Items.AddRange(New Object() {"거래처명", "거래처코드", "상호", "대표자명", "주소", "전화"})
		Me.cb검색항목.Location = New System.Drawing.Point(440, 8)
		Me.cb검색항목.Name = "cb검색항목"
		Me.cb검색항목.Size = New System.Drawing.Size(104, 20)
		Me.cb검색항목.TabIndex = 30
		'
		'ed여신한도일수기본값
		'
		Me.ed여신한도일수기본값.Location = New System.Drawing.Point(916, 8)
		Me.ed여신한도일수기본값.Name = "ed여신한도일수기본값"
		Me.ed여신한도일수기본값.Size = New System.Drawing.Size(36, 21)
		Me.ed여신한도일수기본값.TabIndex = FSIZE_DEMO
		Me.ed여신한도일수기본값.Text = "7"
		Me.ed여신한도일수기본값.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.ed여신한도일수기본값, "여신일수가 0인 업체에 적용됩니다.")
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(796, 12)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(116, 16)
		Me.Label4.TabIndex = 11
		Me.Label4.Text = "기본 여신한도일수:"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(788, 32)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(220, 16)
		Me.Label5.TabIndex = 11
		Me.Label5.Text = "% 여신한도일수=0인 거래처에 적용됨"
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(956, 12)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(20, 16)
		Me.Label6.TabIndex = 11
		Me.Label6.Text = "일"
		'
		'chk대표자
		'
		Me.chk대표자.ForeColor = System.Drawing.Color.Green
		Me.chk대표자.Location = New System.Drawing.Point(152, 12)
		Me.chk대표자.Name = "chk대표자"
		Me.chk대표자.Size = New System.Drawing.Size(64, 20)
		Me.chk대표자.TabIndex = 3
		Me.chk대표자.Text = "대표자"
		'
		'chk기초잔액
		'
		Me.chk기초잔액.ForeColor = System.Drawing.Color.Green
		Me.chk기초잔액.Location = New System.Drawing.Point(300, 12)
		Me.chk기초잔액.Name = "chk기초잔액"
		Me.chk기초잔액.Size = New System.Drawing.Size(76, 20)
		Me.chk기초잔액.TabIndex = 10
		Me.chk기초잔액.Text = "기초잔액"
		'
		'chk외상매출
		'
		Me.chk외상매출.Checked = True
		Me.chk외상매출.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk외상매출.ForeColor = System.Drawing.Color.Green
		Me.chk외상매출.Location = New System.Drawing.Point(376, 12)
		Me.chk외상매출.Name = "chk외상매출"
		Me.chk외상매출.Size = New System.Drawing.Size(76, 20)
		Me.chk외상매출.TabIndex = 11
		Me.chk외상매출.Text = "외상매출"
		'
		'chk외상매입
		'
		Me.chk외상매입.Checked = True
		Me.chk외상매입.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk외상매입.ForeColor = System.Drawing.Color.Green
		Me.chk외상매입.Location = New System.Drawing.Point(528, 12)
		Me.chk외상매입.Name = "chk외상매입"
		Me.chk외상매입.Size = New System.Drawing.Size(76, 20)
		Me.chk외상매입.TabIndex = 13
		Me.chk외상매입.Text = "외상매입"
		'
		'chk카드외상매출
		'
		Me.chk카드외상매출.ForeColor = System.Drawing.Color.Green
		Me.chk카드외상매출.Location = New System.Drawing.Point(452, 12)
		Me.chk카드외상매출.Name = "chk카드외상매출"
		Me.chk카드외상매출.Size = New System.Drawing.Size(76, 20)
		Me.chk카드외상매출.TabIndex = 12
		Me.chk카드외상매출.Text = "카드미수"
		'
		'chk여신한도
		'
		Me.chk여신한도.Checked = True
		Me.chk여신한도.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk여신한도.ForeColor = System.Drawing.Color.Green
		Me.chk여신한도.Location = New System.Drawing.Point(704, 12)
		Me.chk여신한도.Name = "chk여신한도"
		Me.chk여신한도.Size = New System.Drawing.Size(76, 20)
		Me.chk여신한도.TabIndex = 15
		Me.chk여신한도.Text = "여신한도"
		'
		'chk상호
		'
		Me.chk상호.ForeColor = System.Drawing.Color.Green
		Me.chk상호.Location = New System.Drawing.Point(12, 12)
		Me.chk상호.Name = "chk상호"
		Me.chk상호.Size = New System.Drawing.Size(52, 20)
		Me.chk상호.TabIndex = 1
		Me.chk상호.Text = "상호"
		'
		'chk거래처코드
		'
		Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
		Me.chk거래처코드.Location = New System.Drawing.Point(64, 12)
		Me.chk거래처코드.Name = "chk거래처코드"
		Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
		Me.chk거래처코드.TabIndex = 2
		Me.chk거래처코드.Text = "거래처코드"
		'
		'chk수금예정액
		'
		Me.chk수금예정액.Checked = True
		Me.chk수금예정액.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk수금예정액.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.chk수금예정액.Location = New System.Drawing.Point(604, 12)
		Me.chk수금예정액.Name = "chk수금예정액"
		Me.chk수금예정액.Size = New System.Drawing.Size(100, 20)
		Me.chk수금예정액.TabIndex = 14
		Me.chk수금예정액.Text = "수금예정금액"
		'
		'ImageList1
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'StatusMessageBar
		'
		Me.StatusMessageBar.Location = New System.Drawing.Point(0, 671)
		Me.StatusMessageBar.Name = "StatusMessageBar"
		Me.StatusMessageBar.ShowPanels = True
		Me.StatusMessageBar.Size = New System.Drawing.Size(1192, 22)
		Me.StatusMessageBar.TabIndex = 12
		Me.StatusMessageBar.Text = "StatusBar1"
		'
		'spread거래처외상잔액
		'
		Me.spread거래처외상잔액.Dock = System.Windows.Forms.DockStyle.Fill
		Me.spread거래처외상잔액.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.spread거래처외상잔액.Location = New System.Drawing.Point(0, 164)
		Me.spread거래처외상잔액.Name = "spread거래처외상잔액"
		Me.spread거래처외상잔액.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처외상잔액_Sheet1})
		Me.spread거래처외상잔액.Size = New System.Drawing.Size(1192, 439)
		Me.spread거래처외상잔액.TabIndex = 2
		Me.spread거래처외상잔액.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'spread거래처외상잔액_Sheet1
		'
		Me.spread거래처외상잔액_Sheet1.Reset()
		Me.spread거래처외상잔액_Sheet1.ColumnCount = 24
		Me.spread거래처외상잔액_Sheet1.RowCount = 1
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 6).Text = "123-1234-1234"
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 7).Text = "123-1234-1234"
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 9).Text = "123-1234-1234"
		NumberCellType1.DecimalPlaces = 0
		NumberCellType1.Separator = ","
		NumberCellType1.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).CellType = NumberCellType1
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).Text = "12,345,678,901"
		NumberCellType2.DecimalPlaces = 0
		NumberCellType2.Separator = ","
		NumberCellType2.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).CellType = NumberCellType2
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).Text = "12,345,678,901"
		NumberCellType3.DecimalPlaces = 0
		NumberCellType3.Separator = ","
		NumberCellType3.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).CellType = NumberCellType3
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).Text = "12,345,678,901"
		NumberCellType4.DecimalPlaces = 0
		NumberCellType4.Separator = ","
		NumberCellType4.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).CellType = NumberCellType4
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).Text = "12,345,678,901"
		NumberCellType5.DecimalPlaces = 0
		NumberCellType5.Separator = ","
		NumberCellType5.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).CellType = NumberCellType5
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).Text = "12,345,678,901"
		NumberCellType6.DecimalPlaces = 0
		NumberCellType6.Separator = ","
		NumberCellType6.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).CellType = NumberCellType6
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).Text = "12,345,678,901"
		NumberCellType7.DecimalPlaces = 0
		NumberCellType7.Separator = ","
		NumberCellType7.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 16).CellType = NumberCellType7
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 16).Text = "12,345,678,901"
		NumberCellType8.DecimalPlaces = 0
		NumberCellType8.Separator = ","
		NumberCellType8.ShowSeparator = True
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 17).CellType = NumberCellType8
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 17).Text = "12,345,678,901"
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone(), System.Globalization.DateTimeFormatInfo)
		CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
		CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
		CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
		CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
		CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).ParseFormatString = "yyyy-MM-dd"
		Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 21).Text = "2009-01-01"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "영업사원"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처명"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "상호"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "사업자번호"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래처코드"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "대표자명"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "대표자 전화"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "전화번호"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "담당자명"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "담당자 전화"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "기초 외상매출금잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "기초 카드미수잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "기초 외상매입금잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "기초외상잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "외상매출금잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "카드미수잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "외상매입금잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "외상잔액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "  수금예정액   (지급예정액)"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "여신한도금액"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "여신한도일수"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "잔액확인"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "적요(비고)"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "주소"
		Me.spread거래처외상잔액_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(0).Label = "영업사원"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(0).Width = 69.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(1).Label = "거래처명"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(1).Width = 109.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(2).Label = "상호"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(2).Width = 100.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(3).Label = "사업자번호"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(3).Width = 85.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(4).Label = "거래처코드"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(4).Width = 90.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(6).Label = "대표자 전화"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(6).Width = 93.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(7).Label = "전화번호"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(7).Width = 95.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(9).Label = "담당자 전화"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(9).Width = 90.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.PapayaWhip
		Me.spread거래처외상잔액_Sheet1.Columns.Get(10).ForeColor = System.Drawing.Color.Green
		Me.spread거래처외상잔액_Sheet1.Columns.Get(10).Label = "기초 외상매출금잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(10).Width = 95.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.PapayaWhip
		Me.spread거래처외상잔액_Sheet1.Columns.Get(11).ForeColor = System.Drawing.Color.Green
		Me.spread거래처외상잔액_Sheet1.Columns.Get(11).Label = "기초 카드미수잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(11).Width = 95.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.PapayaWhip
		Me.spread거래처외상잔액_Sheet1.Columns.Get(12).ForeColor = System.Drawing.Color.Green
		Me.spread거래처외상잔액_Sheet1.Columns.Get(12).Label = "기초 외상매입금잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(12).Width = 97.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(13).BackColor = System.Drawing.Color.PapayaWhip
		Me.spread거래처외상잔액_Sheet1.Columns.Get(13).ForeColor = System.Drawing.Color.Green
		Me.spread거래처외상잔액_Sheet1.Columns.Get(13).Label = "기초외상잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(13).Width = 96.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(14).Label = "외상매출금잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(14).Width = 96.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(15).Label = "카드미수잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(15).Width = 96.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(16).Label = "외상매입금잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(16).Width = 94.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(17).Label = "외상잔액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(17).Width = 95.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(18).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
		Me.spread거래처외상잔액_Sheet1.Columns.Get(18).Label = "  수금예정액   (지급예정액)"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(18).Width = 95.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(19).Label = "여신한도금액"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(19).Width = 95.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(21).Label = "잔액확인"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(21).Width = 73.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(22).Label = "적요(비고)"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(22).Width = 160.0!
		Me.spread거래처외상잔액_Sheet1.Columns.Get(23).Label = "주소"
		Me.spread거래처외상잔액_Sheet1.Columns.Get(23).Width = 164.0!
		Me.spread거래처외상잔액_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
		Me.spread거래처외상잔액_Sheet1.RowHeader.Columns.Default.Resizable = False
		Me.spread거래처외상잔액_Sheet1.SheetName = "Sheet1"
		'
		'ContextMenu1
		'
		Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm거래처원장조회, Me.pm기초잔액수정, Me.pm인쇄})
		'
		'pm거래처원장조회
		'
		Me.pm거래처원장조회.Index = 0
		Me.pm거래처원장조회.Text = "거래처원장 조회"
		'
		'pm기초잔액수정
		'
		Me.pm기초잔액수정.Index = 1
		Me.pm기초잔액수정.Text = "기초잔액수정"
		'
		'pm인쇄
		'
		Me.pm인쇄.Index = 2
		Me.pm인쇄.Text = "인쇄"
		'
		'ToolTip1
		'
		Me.ToolTip1.AutomaticDelay = 100
		Me.ToolTip1.AutoPopDelay = 10000
		Me.ToolTip1.InitialDelay = 100
		Me.ToolTip1.ReshowDelay = 20
		'
		'spread외상잔액
		'
		Me.spread외상잔액.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.spread외상잔액.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.spread외상잔액.Location = New System.Drawing.Point(0, 603)
		Me.spread외상잔액.Name = "spread외상잔액"
		Me.spread외상잔액.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread외상잔액_Sheet1})
		Me.spread외상잔액.Size = New System.Drawing.Size(1192, 68)
		Me.spread외상잔액.TabIndex = 3
		Me.spread외상잔액.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'spread외상잔액_Sheet1
		'
		Me.spread외상잔액_Sheet1.Reset()
		Me.spread외상잔액_Sheet1.ColumnCount = 9
		Me.spread외상잔액_Sheet1.RowCount = 2
		Me.spread외상잔액_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
		CType(Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
		Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatString = "n"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 0).Text = "123,456"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
		NumberCellType9.DecimalPlaces = 0
		NumberCellType9.Separator = ","
		NumberCellType9.ShowSeparator = True
		Me.spread외상잔액_Sheet1.Cells.Get(0, 1).CellType = NumberCellType9
		Me.spread외상잔액_Sheet1.Cells.Get(0, 1).ParseFormatString = "E"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 1).Text = "123,456,789,012"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		NumberCellType10.DecimalPlaces = 0
		NumberCellType10.Separator = ","
		NumberCellType10.ShowSeparator = True
		Me.spread외상잔액_Sheet1.Cells.Get(0, 3).CellType = NumberCellType10
		Me.spread외상잔액_Sheet1.Cells.Get(0, 3).ParseFormatString = "E"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 3).Text = "123,456,789,012"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
		NumberCellType11.DecimalPlaces = 0
		NumberCellType11.Separator = ","
		NumberCellType11.ShowSeparator = True
		Me.spread외상잔액_Sheet1.Cells.Get(0, 5).CellType = NumberCellType11
		Me.spread외상잔액_Sheet1.Cells.Get(0, 5).ParseFormatString = "E"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 5).Text = "123,456,789,012"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(197, Byte), Integer))
		NumberCellType12.DecimalPlaces = 0
		NumberCellType12.Separator = ","
		NumberCellType12.ShowSeparator = True
		Me.spread외상잔액_Sheet1.Cells.Get(0, 6).CellType = NumberCellType12
		Me.spread외상잔액_Sheet1.Cells.Get(0, 6).ParseFormatString = "E"
		Me.spread외상잔액_Sheet1.Cells.Get(0, 6).Text = "123,456,789,012"
		Me.spread외상잔액_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.spread외상잔액_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(197, Byte), Integer))
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "개수"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "외상매출잔액"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "개수"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "카드미수잔액"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "개수"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "외상매입잔액"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "외상잔액"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "외상매출+카드미수"
		Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "비고"
		Me.spread외상잔액_Sheet1.Columns.Get(0).Label = "개수"
		Me.spread외상잔액_Sheet1.Columns.Get(0).Width = 53.0!
		Me.spread외상잔액_Sheet1.Columns.Get(1).Label = "외상매출잔액"
		Me.spread외상잔액_Sheet1.Columns.Get(1).Width = 112.0!
		Me.spread외상잔액_Sheet1.Columns.Get(3).Label = "카드미수잔액"
		Me.spread외상잔액_Sheet1.Columns.Get(3).Width = 107.0!
		Me.spread외상잔액_Sheet1.Columns.Get(5).Label = "외상매입잔액"
		Me.spread외상잔액_Sheet1.Columns.Get(5).Width = 106.0!
		Me.spread외상잔액_Sheet1.Columns.Get(6).Label = "외상잔액"
		Me.spread외상잔액_Sheet1.Columns.Get(6).Width = 105.0!
		Me.spread외상잔액_Sheet1.Columns.Get(7).Label = "외상매출+카드미수"
		Me.spread외상잔액_Sheet1.Columns.Get(7).Width = 129.0!
		Me.spread외상잔액_Sheet1.Columns.Get(8).Label = "비고"
		Me.spread외상잔액_Sheet1.Columns.Get(8).Width = 75.0!
		Me.spread외상잔액_Sheet1.RowHeader.Cells.Get(0, 0).Text = "기초"
		Me.spread외상잔액_Sheet1.RowHeader.Cells.Get(1, 0).Text = "현재"
		Me.spread외상잔액_Sheet1.RowHeader.Columns.Default.Resizable = False
		Me.spread외상잔액_Sheet1.RowHeader.Columns.Get(0).Width = 57.0!
		Me.spread외상잔액_Sheet1.SheetName = "Sheet1"
		'
		'ToolbarManager
		'
		Appearance1.Image = CType(7, Object)
		Me.ToolbarManager.Appearance = Appearance1
		Me.ToolbarManager.DesignerFlags = 1
		Me.ToolbarManager.DockWithinContainer = Me
		Me.ToolbarManager.ImageListSmall = Me.ImageList1
		Me.ToolbarManager.ShowFullMenusDelay = 500
		Me.ToolbarManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
		UltraToolbar1.DockedColumn = 0
		UltraToolbar1.DockedRow = 0
		Appearance17.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
		UltraToolbar1.Settings.Appearance = Appearance17
		UltraToolbar1.Text = "UltraToolbar1"
		ButtonTool37.InstanceProps.IsFirstInGroup = True
		ButtonTool46.InstanceProps.IsFirstInGroup = True
		ButtonTool49.InstanceProps.IsFirstInGroup = True
		UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool34, ButtonTool37, ButtonTool41, ButtonTool42, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49})
		UltraToolbar2.DockedColumn = 0
		UltraToolbar2.DockedRow = 1
		UltraToolbar2.IsMainMenuBar = True
		UltraToolbar2.Text = "UltraToolbar2"
		UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool29, ButtonTool10, ButtonTool11, ButtonTool12, PopupMenuTool2})
		Me.ToolbarManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
		Appearance4.Image = CType(resources.GetObject("Appearance3.Image"), Object)
		ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance4
		ButtonTool30.SharedProps.Caption = "거래처원장 조회(SPC)"
		ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool30.SharedProps.ToolTipText = "선택한 거래처의 거래내역을 및 외상잔액을 조회합니다."
		ButtonTool31.SharedProps.Caption = "기초잔액 수정(Ent)"
		ButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool31.SharedProps.ToolTipText = "재고조정 화면으로 이동합니다,."
		Appearance3.Image = CType(resources.GetObject("Appearance4.Image"), Object)
		ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance3
		ButtonTool32.SharedProps.Caption = "엑셀파일로저장"
		ButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool32.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
		Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
		ButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance5
		ButtonTool33.SharedProps.Caption = "인쇄(F9)"
		ButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool33.SharedProps.ToolTipText = "자료를 인쇄합니다."
		Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
		ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance6
		ButtonTool35.SharedProps.Caption = "닫기"
		ButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool35.SharedProps.ToolTipText = "이 화면을 종료합니다."
		Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
		ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance7
		ButtonTool36.SharedProps.Caption = "기초잔액집계"
		ButtonTool36.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool36.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
		Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
		ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance8
		ButtonTool38.SharedProps.Caption = "현잔액집계"
		ButtonTool38.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool38.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
		Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
		ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance9
		ButtonTool39.SharedProps.Caption = "재고일괄조정"
		ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool39.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
		Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
		StateButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance10
		StateButtonTool25.SharedProps.Caption = "기초재고등록"
		StateButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		StateButtonTool25.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
		Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
		ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance11
		ButtonTool27.SharedProps.Caption = "미리보기"
		ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
		ButtonTool4.SharedProps.Caption = "거래처정보"
		ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool5.SharedProps.Caption = "계산서내역"
		ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool6.SharedProps.Caption = "거래처원장"
		ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool7.SharedProps.Caption = "매입매출집계표"
		ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool43.SharedProps.Caption = "매출손익집계표"
		ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool13.SharedProps.Caption = "상품별집계표"
		ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool14.SharedProps.Caption = "위수탁상품집계표"
		ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool15.SharedProps.Caption = "상품별AS집계표"
		ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool16.SharedProps.Caption = "계정별원장"
		ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		PopupMenuTool1.SharedProps.Caption = "영업사원별"
		PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool17, ButtonTool18})
		ButtonTool9.SharedProps.Caption = "거래처외상잔액"
		ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool19.SharedProps.Caption = "매입매출집계표"
		ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool20.SharedProps.Caption = "매출손익집계표"
		ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Me.ToolbarManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool35, ButtonTool36, ButtonTool38, ButtonTool39, StateButtonTool25, ButtonTool27, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool43, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, PopupMenuTool1, ButtonTool9, ButtonTool19, ButtonTool20})
		'
		'_frm3010_Toolbars_Dock_Area_Top
		'
		Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
		Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
		Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1192, FSIZE_DEMO)
		Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarManager
		'
		'_frm3010_Toolbars_Dock_Area_Bottom
		'
		Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
		Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 671)
		Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
		Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1192, 0)
		Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarManager
		'
		'_frm3010_Toolbars_Dock_Area_Left
		'
		Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
		Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, FSIZE_DEMO)
		Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
		Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 621)
		Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarManager
		'
		'_frm3010_Toolbars_Dock_Area_Right
		'
		Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
		Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1192, FSIZE_DEMO)
		Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
		Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 621)
		Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarManager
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
		'pnl고급
		'
		Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.pnl고급.Controls.Add(Me.chk기초잔액)
		Me.pnl고급.Controls.Add(Me.chk외상매입)
		Me.pnl고급.Controls.Add(Me.chk카드외상매출)
		Me.pnl고급.Controls.Add(Me.chk상호)
		Me.pnl고급.Controls.Add(Me.chk여신한도)
		Me.pnl고급.Controls.Add(Me.chk수금예정액)
		Me.pnl고급.Controls.Add(Me.chk외상매출)
		Me.pnl고급.Controls.Add(Me.chk대표자)
		Me.pnl고급.Controls.Add(Me.chk거래처코드)
		Me.pnl고급.Controls.Add(Me.chk담당자)
		Me.pnl고급.Controls.Add(Me.ed여신한도일수기본값)
		Me.pnl고급.Controls.Add(Me.Label4)
		Me.pnl고급.Controls.Add(Me.Label6)
		Me.pnl고급.Controls.Add(Me.Label5)
		Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnl고급.Location = New System.Drawing.Point(0, 112)
		Me.pnl고급.Name = "pnl고급"
		Me.pnl고급.Size = New System.Drawing.Size(1192, 52)
		Me.pnl고급.TabIndex = 13
		'
		'chk담당자
		'
		Me.chk담당자.ForeColor = System.Drawing.Color.Green
		Me.chk담당자.Location = New System.Drawing.Point(216, 12)
		Me.chk담당자.Name = "chk담당자"
		Me.chk담당자.Size = New System.Drawing.Size(64, 20)
		Me.chk담당자.TabIndex = 4
		Me.chk담당자.Text = "담당자"
		'
		'BalanceReceivableForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(1192, 693)
		Me.Controls.Add(Me.spread거래처외상잔액)
		Me.Controls.Add(Me.pnl고급)
		Me.Controls.Add(Me.spread외상잔액)
		Me.Controls.Add(Me.pnl검색조건)
		Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
		Me.Controls.Add(Me.StatusMessageBar)
		Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "BalanceReceivableForm"
		Me.Text = ScreenId
		Me.pnl검색조건.ResumeLayout(False)
		CType(Me.spread거래처외상잔액, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread거래처외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread외상잔액, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnl고급.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
