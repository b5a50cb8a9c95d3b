<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerBalanceForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CustomerBalanceForm))
        Dim cultureInfo5 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NumberCellType13 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType14 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType15 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType16 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType17 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType18 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType19 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType20 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NumberCellType21 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType22 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 거래처원장조회 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장조회")
        Dim 기초잔액집계 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim 현잔액집계 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현잔액집계")
        Dim 엑셀파일로저장1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim 미리보기1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim 인쇄1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim 닫기1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim 거래처정보1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim 계산서내역1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim 계정별원장1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim 매입매출집계표1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim 매출손익집계표1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim 상품별집계표1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim 위수탁상품집계표1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim 상품별AS집계표1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim 영업사원별1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim 거래처원장조회1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 기초잔액수정1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액수정")
        Dim 엑셀파일로저장2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 인쇄2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 닫기2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 기초잔액집계1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 현잔액집계1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현잔액집계")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 재고일괄조정2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 기초재고등록1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("기초재고등록", "")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 미리보기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim 거래처정보 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim 계산서내역 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim 거래처원장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim 매입매출집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim 매출손익집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim 상품별집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim 위수탁상품집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim 상품별AS집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim 계정별원장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim 영업사원별2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim 거래처외상잔액1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim 매입매출집계표2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim 매출손익집계표2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim 거래처외상잔액 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim 매입매출집계표3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim 매출손익집계표3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.cb검색항목 = New System.Windows.Forms.ComboBox
        Me.chk사업장포함 = New System.Windows.Forms.CheckBox
        Me.cb사업장 = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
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
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.spread거래처외상잔액 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래처외상잔액_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm거래처원장조회 = New System.Windows.Forms.MenuItem
        Me.pm기초잔액수정 = New System.Windows.Forms.MenuItem
        Me.pm인쇄 = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.spread외상잔액 = New FarPoint.Win.Spread.FpSpread
        Me.spread외상잔액_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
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
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.cb검색항목)
        Me.pnl검색조건.Controls.Add(Me.chk사업장포함)
        Me.pnl검색조건.Controls.Add(Me.cb사업장)
        Me.pnl검색조건.Controls.Add(Me.Label16)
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
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, FSIZE_DEMO)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1192, 62)
        Me.pnl검색조건.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(500, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 127
        Me.Label8.Text = "검색항목:"
        '
        'cb검색항목
        '
        Me.cb검색항목.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb검색항목.Items.AddRange(New Object() {"거래처명", "거래처코드", "상호", "대표자명", "주소", "전화"})
        Me.cb검색항목.Location = New System.Drawing.Point(564, 8)
        Me.cb검색항목.Name = "cb검색항목"
        Me.cb검색항목.Size = New System.Drawing.Size(104, 20)
        Me.cb검색항목.TabIndex = 128
        '
        'chk사업장포함
        '
        Me.chk사업장포함.Location = New System.Drawing.Point(828, 36)
        Me.chk사업장포함.Name = "chk사업장포함"
        Me.chk사업장포함.Size = New System.Drawing.Size(88, 20)
        Me.chk사업장포함.TabIndex = 126
        Me.chk사업장포함.Text = "사업장포함"
        '
        'cb사업장
        '
        Me.cb사업장.Location = New System.Drawing.Point(12, 32)
        Me.cb사업장.Name = "cb사업장"
        Me.cb사업장.Size = New System.Drawing.Size(120, 20)
        Me.cb사업장.TabIndex = 1
        Me.cb사업장.Text = "사업장"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 16)
        Me.Label16.TabIndex = 125
        Me.Label16.Text = "사업장:"
        '
        'chk담당자별합계
        '
        Me.chk담당자별합계.Location = New System.Drawing.Point(140, 32)
        Me.chk담당자별합계.Name = "chk담당자별합계"
        Me.chk담당자별합계.Size = New System.Drawing.Size(116, 20)
        Me.chk담당자별합계.TabIndex = 11
        Me.chk담당자별합계.Text = "영업사원별 합계"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Location = New System.Drawing.Point(196, 8)
        Me.cb영업담당자.MaxDropDownItems = 30
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(108, 20)
        Me.cb영업담당자.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(136, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "영업사원:"
        '
        'chk잔액기준
        '
        Me.chk잔액기준.ForeColor = System.Drawing.Color.Blue
        Me.chk잔액기준.Location = New System.Drawing.Point(320, 32)
        Me.chk잔액기준.Name = "chk잔액기준"
        Me.chk잔액기준.Size = New System.Drawing.Size(136, 20)
        Me.chk잔액기준.TabIndex = 21
        Me.chk잔액기준.Text = "잔액기준 외상구분"
        '
        'dt기준일자
        '
        Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt기준일자.Location = New System.Drawing.Point(732, 8)
        Me.dt기준일자.Name = "dt기준일자"
        Me.dt기준일자.ShowCheckBox = True
        Me.dt기준일자.Size = New System.Drawing.Size(108, 21)
        Me.dt기준일자.TabIndex = 30
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn검색.Location = New System.Drawing.Point(672, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(84, 24)
        Me.btn검색.TabIndex = 33
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(564, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(104, 21)
        Me.ed검색어.TabIndex = 31
        Me.ed검색어.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(500, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "검색어:"
        '
        'cb거래처구분
        '
        Me.cb거래처구분.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb거래처구분.Location = New System.Drawing.Point(380, 8)
        Me.cb거래처구분.Name = "cb거래처구분"
        Me.cb거래처구분.Size = New System.Drawing.Size(108, 20)
        Me.cb거래처구분.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(316, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "외상구분:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(672, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "기준일자:"
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(768, 36)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(56, 20)
        Me.chk고급.TabIndex = 32
        Me.chk고급.Text = "고급"
        '
        'ed여신한도일수기본값
        '
        Me.ed여신한도일수기본값.Location = New System.Drawing.Point(948, 8)
        Me.ed여신한도일수기본값.Name = "ed여신한도일수기본값"
        Me.ed여신한도일수기본값.Size = New System.Drawing.Size(36, 21)
        Me.ed여신한도일수기본값.TabIndex = 40
        Me.ed여신한도일수기본값.Text = "7"
        Me.ed여신한도일수기본값.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed여신한도일수기본값, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(828, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "기본 여신한도일수:"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(780, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(220, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "* 여신한도일수=0인 거래처에 적용됨"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(984, 12)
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
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 671)
        Me.StatusBar2.Name = "sb1"
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(1192, 22)
        Me.StatusBar2.TabIndex = 12
        Me.StatusBar2.Text = "StatusBar1"
        '
        'spread거래처외상잔액
        '
        Me.spread거래처외상잔액.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처외상잔액.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread거래처외상잔액.Location = New System.Drawing.Point(0, 172)
        Me.spread거래처외상잔액.Name = "spread거래처외상잔액"
        Me.spread거래처외상잔액.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처외상잔액_Sheet1})
        Me.spread거래처외상잔액.Size = New System.Drawing.Size(1192, 431)
        Me.spread거래처외상잔액.TabIndex = 2
        Me.spread거래처외상잔액.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread거래처외상잔액_Sheet1
        '
        Me.spread거래처외상잔액_Sheet1.Reset()
        Me.spread거래처외상잔액_Sheet1.ColumnCount = 26
        Me.spread거래처외상잔액_Sheet1.RowCount = 1
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).CellType = TextCellType14
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(cultureInfo5.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).ParseFormatString = "E"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).Text = "123-12-12345"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 7).Text = "123-1234-1234"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 8).Text = "123-1234-1234"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).Text = "123-1234-1234"
        NumberCellType13.DecimalPlaces = 0
        NumberCellType13.Separator = ","
        NumberCellType13.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).CellType = NumberCellType13
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).Text = "12,345,678,901"
        NumberCellType14.DecimalPlaces = 0
        NumberCellType14.Separator = ","
        NumberCellType14.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).CellType = NumberCellType14
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).Text = "12,345,678,901"
        NumberCellType15.DecimalPlaces = 0
        NumberCellType15.Separator = ","
        NumberCellType15.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).CellType = NumberCellType15
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).Text = "12,345,678,901"
        NumberCellType16.DecimalPlaces = 0
        NumberCellType16.Separator = ","
        NumberCellType16.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).CellType = NumberCellType16
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).Text = "12,345,678,901"
        NumberCellType17.DecimalPlaces = 0
        NumberCellType17.Separator = ","
        NumberCellType17.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).CellType = NumberCellType17
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).Text = "12,345,678,901"
        NumberCellType18.DecimalPlaces = 0
        NumberCellType18.Separator = ","
        NumberCellType18.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 16).CellType = NumberCellType18
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 16).Text = "12,345,678,901"
        NumberCellType19.DecimalPlaces = 0
        NumberCellType19.Separator = ","
        NumberCellType19.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 17).CellType = NumberCellType19
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 17).Text = "12,345,678,901"
        NumberCellType20.DecimalPlaces = 0
        NumberCellType20.Separator = ","
        NumberCellType20.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 18).CellType = NumberCellType20
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 18).Text = "12,345,678,901"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).ParseFormatInfo = CType(cultureInfo5.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).ParseFormatString = "yyyy-MM-dd"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 22).Text = "2009-01-01"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사업장"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "영업사원"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "거래처명"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상호"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "사업자번호"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "거래처코드"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "대표자명"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "대표자 전화"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "전화번호"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "담당자명"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "담당자 전화"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "기초 외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "기초 카드미수잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "기초 외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "기초외상잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "카드미수잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "외상잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "  수금예정액   (지급예정액)"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "여신한도금액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "여신한도일수"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "잔액확인"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "적요(비고)"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "주소"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "사업장코드"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(0).Label = "사업장"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(0).Width = 65.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(1).Label = "영업사원"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(1).Width = 69.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(2).Label = "거래처명"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(2).Width = 109.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(3).Label = "상호"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(3).Width = 100.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(4).CellType = TextCellType15
        Me.spread거래처외상잔액_Sheet1.Columns.Get(4).Label = "사업자번호"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(4).Width = 85.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(5).Label = "거래처코드"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(5).Width = 90.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(7).Label = "대표자 전화"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(7).Width = 93.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(8).Label = "전화번호"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(8).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(10).Label = "담당자 전화"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).Label = "기초 외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(12).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(12).Label = "기초 카드미수잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(12).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(13).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(13).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(13).Label = "기초 외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(13).Width = 97.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(14).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(14).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(14).Label = "기초외상잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(14).Width = 96.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(15).Label = "외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(15).Width = 96.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(16).Label = "카드미수잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(16).Width = 96.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(17).Label = "외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(17).Width = 94.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(18).Label = "외상잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(18).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(19).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.spread거래처외상잔액_Sheet1.Columns.Get(19).Label = "  수금예정액   (지급예정액)"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(19).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(20).Label = "여신한도금액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(20).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(22).Label = "잔액확인"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(22).Width = 73.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(23).Label = "적요(비고)"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(23).Width = 160.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(24).Label = "주소"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(24).Width = 164.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(25).Label = "사업장코드"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(25).Width = 88.0!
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
        Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(cultureInfo5.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatString = "n"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 0).Text = "123,456"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        NumberCellType21.DecimalPlaces = 0
        NumberCellType21.Separator = ","
        NumberCellType21.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).CellType = NumberCellType21
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).ParseFormatString = "E"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).Text = "123,456,789,012"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(227, Byte), Integer))
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.Separator = ","
        NumberCellType11.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).CellType = NumberCellType11
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).ParseFormatString = "E"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).Text = "123,456,789,012"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.Separator = ","
        NumberCellType12.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).CellType = NumberCellType12
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).ParseFormatString = "E"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).Text = "123,456,789,012"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(197, Byte), Integer))
        NumberCellType22.DecimalPlaces = 0
        NumberCellType22.Separator = ","
        NumberCellType22.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 6).CellType = NumberCellType22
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
        'toolbarsManager
        '
        Appearance1.Image = 7
        Me.toolbarsManager.Appearance = Appearance1
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ImageListSmall = Me.ImageList1
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "UltraToolbar1"
        엑셀파일로저장1.InstanceProps.IsFirstInGroup = True
        닫기1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {거래처원장조회, 기초잔액집계, 현잔액집계, 엑셀파일로저장1, 미리보기1, 인쇄1, 닫기1})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {거래처정보1, 계산서내역1, 계정별원장1, 매입매출집계표1, 매출손익집계표1, 상품별집계표1, 위수탁상품집계표1, 상품별AS집계표1, 영업사원별1})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        거래처원장조회1.SharedProps.AppearancesSmall.Appearance = Appearance3
        거래처원장조회1.SharedProps.Caption = "거래처원장 조회(SPC)"
        거래처원장조회1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        거래처원장조회1.SharedProps.ToolTipText = "선택한 거래처의 거래내역을 및 외상잔액을 조회합니다."
        기초잔액수정1.SharedProps.Caption = "기초잔액 수정(Ent)"
        기초잔액수정1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        기초잔액수정1.SharedProps.ToolTipText = "재고조정 화면으로 이동합니다,."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        엑셀파일로저장2.SharedProps.AppearancesSmall.Appearance = Appearance4
        엑셀파일로저장2.SharedProps.Caption = "엑셀파일로저장"
        엑셀파일로저장2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        엑셀파일로저장2.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        인쇄2.SharedProps.AppearancesSmall.Appearance = Appearance5
        인쇄2.SharedProps.Caption = "인쇄(F9)"
        인쇄2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        인쇄2.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        닫기2.SharedProps.AppearancesSmall.Appearance = Appearance6
        닫기2.SharedProps.Caption = "닫기"
        닫기2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        닫기2.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        기초잔액집계1.SharedProps.AppearancesSmall.Appearance = Appearance7
        기초잔액집계1.SharedProps.Caption = "기초잔액집계"
        기초잔액집계1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        기초잔액집계1.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        현잔액집계1.SharedProps.AppearancesSmall.Appearance = Appearance8
        현잔액집계1.SharedProps.Caption = "현잔액집계"
        현잔액집계1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        현잔액집계1.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        재고일괄조정2.SharedProps.AppearancesSmall.Appearance = Appearance9
        재고일괄조정2.SharedProps.Caption = "재고일괄조정"
        재고일괄조정2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        재고일괄조정2.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        기초재고등록1.SharedProps.AppearancesSmall.Appearance = Appearance10
        기초재고등록1.SharedProps.Caption = "기초재고등록"
        기초재고등록1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        기초재고등록1.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        미리보기.SharedProps.AppearancesSmall.Appearance = Appearance11
        미리보기.SharedProps.Caption = "미리보기"
        미리보기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        거래처정보.SharedProps.Caption = "거래처정보"
        거래처정보.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        계산서내역.SharedProps.Caption = "계산서내역"
        계산서내역.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        거래처원장.SharedProps.Caption = "거래처원장"
        거래처원장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        매입매출집계표.SharedProps.Caption = "매입매출집계표"
        매입매출집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        매출손익집계표.SharedProps.Caption = "매출손익집계표"
        매출손익집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        상품별집계표.SharedProps.Caption = "상품별집계표"
        상품별집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        위수탁상품집계표.SharedProps.Caption = "위수탁상품집계표"
        위수탁상품집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        상품별AS집계표.SharedProps.Caption = "상품별AS집계표"
        상품별AS집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        계정별원장.SharedProps.Caption = "계정별원장"
        계정별원장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        영업사원별2.SharedProps.Caption = "영업사원별"
        영업사원별2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {거래처외상잔액1, 매입매출집계표2, 매출손익집계표2})
        거래처외상잔액.SharedProps.Caption = "거래처외상잔액"
        거래처외상잔액.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        매입매출집계표3.SharedProps.Caption = "매입매출집계표"
        매입매출집계표3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        매출손익집계표3.SharedProps.Caption = "매출손익집계표"
        매출손익집계표3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {거래처원장조회1, 기초잔액수정1, 엑셀파일로저장2, 인쇄2, 닫기2, 기초잔액집계1, 현잔액집계1, 재고일괄조정2, 기초재고등록1, 미리보기, 거래처정보, 계산서내역, 거래처원장, 매입매출집계표, 매출손익집계표, 상품별집계표, 위수탁상품집계표, 상품별AS집계표, 계정별원장, 영업사원별2, 거래처외상잔액, 매입매출집계표3, 매출손익집계표3})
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
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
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
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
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
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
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
        Me.pnl고급.Controls.Add(Me.Label4)
        Me.pnl고급.Controls.Add(Me.Label5)
        Me.pnl고급.Controls.Add(Me.Label6)
        Me.pnl고급.Controls.Add(Me.ed여신한도일수기본값)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 112)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1192, 60)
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
        'CustomerBalanceForm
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
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm5302"
        Me.Text = ScreenId
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread거래처외상잔액, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread외상잔액, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb검색항목 As System.Windows.Forms.ComboBox
    Friend WithEvents chk사업장포함 As System.Windows.Forms.CheckBox
    Friend WithEvents cb사업장 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chk담당자별합계 As System.Windows.Forms.CheckBox
    Friend WithEvents cb영업담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk잔액기준 As System.Windows.Forms.CheckBox
    Friend WithEvents dt기준일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb거래처구분 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed여신한도일수기본값 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chk대표자 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기초잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상매입 As System.Windows.Forms.CheckBox
    Friend WithEvents chk카드외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents chk여신한도 As System.Windows.Forms.CheckBox
    Friend WithEvents chk상호 As System.Windows.Forms.CheckBox
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents chk수금예정액 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents spread거래처외상잔액_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm거래처원장조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm기초잔액수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread외상잔액 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread외상잔액_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents timerFirstTime As System.Windows.Forms.Timer
    Friend WithEvents chk담당자 As System.Windows.Forms.CheckBox
End Class
