<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogForm6170
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DialogForm6170))
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim ToolIns엑셀저장2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ToolIns미리보기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ToolIns인쇄2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ToolIns닫기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToolIns엑셀저장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToolIns인쇄 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToolIns닫기1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToolIns폐기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToolIns닫기2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToolIns엑셀가져오기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ToolPro외상잔액 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ToolPro거래처원장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ToolPro계산서내역 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ToolPro거래처외상잔액 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ToolPro매입매출집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ToolPro손익집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ToolPro매입매출내역 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim ToolPro매입매출집계표2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ToolPro매출손익집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ToolPro상품별집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ToolPro위수탁상품집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ToolPro상품별AS집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ToolPro거래처매입매출집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ToolPro거래처매출손익집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ToolPro거래처손익집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ToolPro계정별원장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ToolPro미리보기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Tab_기본정보 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Tab_자료속성 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tp기본정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cb기준항목 = New System.Windows.Forms.ComboBox
        Me.chk사용여부 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed가격등급명 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk비율적용 = New System.Windows.Forms.CheckBox
        Me.chk금액적용 = New System.Windows.Forms.CheckBox
        Me.chk재고표시 = New System.Windows.Forms.CheckBox
        Me.chk가격표시 = New System.Windows.Forms.CheckBox
        Me.chk가격변동표시 = New System.Windows.Forms.CheckBox
        Me.chk품목표시 = New System.Windows.Forms.CheckBox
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
        Me.sed자료개수 = New System.Windows.Forms.TextBox
        Me.spread가격등급 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.spread가격등급_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.schk사용여부 = New System.Windows.Forms.CheckBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.scb검색항목 = New System.Windows.Forms.ComboBox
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
        Me.chk매입가격표시 = New System.Windows.Forms.CheckBox
        Me.tp기본정보.SuspendLayout()
        Me.tp자료속성.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnl기록.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.spread가격등급, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread가격등급_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tp기본정보
        '
        Me.tp기본정보.Controls.Add(Me.cb기준항목)
        Me.tp기본정보.Controls.Add(Me.chk사용여부)
        Me.tp기본정보.Controls.Add(Me.Label8)
        Me.tp기본정보.Controls.Add(Me.ed가격등급명)
        Me.tp기본정보.Controls.Add(Me.Label1)
        Me.tp기본정보.Controls.Add(Me.chk비율적용)
        Me.tp기본정보.Controls.Add(Me.chk금액적용)
        Me.tp기본정보.Controls.Add(Me.chk재고표시)
        Me.tp기본정보.Controls.Add(Me.chk가격표시)
        Me.tp기본정보.Controls.Add(Me.chk가격변동표시)
        Me.tp기본정보.Controls.Add(Me.chk품목표시)
        Me.tp기본정보.Controls.Add(Me.chk매입가격표시)
        Me.tp기본정보.Location = New System.Drawing.Point(2, 21)
        Me.tp기본정보.Name = "tp기본정보"
        Me.tp기본정보.Size = New System.Drawing.Size(1088, 109)
        '
        'cb기준항목
        '
        Me.cb기준항목.Items.AddRange(New Object() {"매입가격", "도매가격", "소매가격", "매출가격1", "매출가격2", "매출가격3", "매출가격4", "매출가격5", "매출가격6", "매출가격7", "매출가격8", "매출가격9", "매출가격10"})
        Me.cb기준항목.Location = New System.Drawing.Point(96, 40)
        Me.cb기준항목.Name = "cb기준항목"
        Me.cb기준항목.Size = New System.Drawing.Size(121, 20)
        Me.cb기준항목.TabIndex = 2
        Me.cb기준항목.Text = "ComboBox1"
        '
        'chk사용여부
        '
        Me.chk사용여부.BackColor = System.Drawing.Color.Transparent
        Me.chk사용여부.Location = New System.Drawing.Point(616, 40)
        Me.chk사용여부.Name = "chk사용여부"
        Me.chk사용여부.Size = New System.Drawing.Size(76, 20)
        Me.chk사용여부.TabIndex = 41
        Me.chk사용여부.Text = "사용여부"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(8, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "가격등급명:"
        '
        'ed가격등급명
        '
        Me.ed가격등급명.Location = New System.Drawing.Point(96, 16)
        Me.ed가격등급명.MaxLength = 5
        Me.ed가격등급명.Name = "ed가격등급명"
        Me.ed가격등급명.Size = New System.Drawing.Size(120, 21)
        Me.ed가격등급명.TabIndex = 1
        Me.ed가격등급명.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "기준항목:"
        '
        'chk비율적용
        '
        Me.chk비율적용.BackColor = System.Drawing.Color.Transparent
        Me.chk비율적용.Location = New System.Drawing.Point(240, 16)
        Me.chk비율적용.Name = "chk비율적용"
        Me.chk비율적용.Size = New System.Drawing.Size(88, 20)
        Me.chk비율적용.TabIndex = 10
        Me.chk비율적용.Text = "비율 적용"
        '
        'chk금액적용
        '
        Me.chk금액적용.BackColor = System.Drawing.Color.Transparent
        Me.chk금액적용.Location = New System.Drawing.Point(240, 40)
        Me.chk금액적용.Name = "chk금액적용"
        Me.chk금액적용.Size = New System.Drawing.Size(80, 20)
        Me.chk금액적용.TabIndex = 11
        Me.chk금액적용.Text = "금액 적용"
        '
        'chk재고표시
        '
        Me.chk재고표시.BackColor = System.Drawing.Color.Transparent
        Me.chk재고표시.Location = New System.Drawing.Point(336, 16)
        Me.chk재고표시.Name = "chk재고표시"
        Me.chk재고표시.Size = New System.Drawing.Size(80, 20)
        Me.chk재고표시.TabIndex = 21
        Me.chk재고표시.Text = "재고 표시"
        '
        'chk가격표시
        '
        Me.chk가격표시.BackColor = System.Drawing.Color.Transparent
        Me.chk가격표시.Location = New System.Drawing.Point(336, 64)
        Me.chk가격표시.Name = "chk가격표시"
        Me.chk가격표시.Size = New System.Drawing.Size(84, 20)
        Me.chk가격표시.TabIndex = 23
        Me.chk가격표시.Text = "가격 표시"
        '
        'chk가격변동표시
        '
        Me.chk가격변동표시.BackColor = System.Drawing.Color.Transparent
        Me.chk가격변동표시.Location = New System.Drawing.Point(476, 16)
        Me.chk가격변동표시.Name = "chk가격변동표시"
        Me.chk가격변동표시.Size = New System.Drawing.Size(120, 20)
        Me.chk가격변동표시.TabIndex = 31
        Me.chk가격변동표시.Text = "가격변동 표시"
        '
        'chk품목표시
        '
        Me.chk품목표시.BackColor = System.Drawing.Color.Transparent
        Me.chk품목표시.Location = New System.Drawing.Point(476, 40)
        Me.chk품목표시.Name = "chk품목표시"
        Me.chk품목표시.Size = New System.Drawing.Size(96, 20)
        Me.chk품목표시.TabIndex = 32
        Me.chk품목표시.Text = "품목 표시"
        '
        'tp자료속성
        '
        Me.tp자료속성.Controls.Add(Me.GroupBox4)
        Me.tp자료속성.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp자료속성.Name = "tp자료속성"
        Me.tp자료속성.Size = New System.Drawing.Size(1088, 109)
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
        Me.GroupBox4.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(468, 84)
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
        Me.StatusBar1.Size = New System.Drawing.Size(1092, 22)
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
        Me.pnl기록.Size = New System.Drawing.Size(1092, 36)
        Me.pnl기록.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnAppend)
        Me.Panel3.Controls.Add(Me.btnWrite)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(888, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 32)
        Me.Panel3.TabIndex = 73
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnAppend.Location = New System.Drawing.Point(12, 4)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 74
        Me.btnAppend.Text = "추가(F12)"
        Me.ToolTip1.SetToolTip(Me.btnAppend, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnWrite.Location = New System.Drawing.Point(96, 4)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 75
        Me.btnWrite.Text = "기록(F12)"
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
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn검색.Location = New System.Drawing.Point(388, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 13
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(272, 8)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(112, 21)
        Me.sed검색어.TabIndex = 11
        Me.sed검색어.Text = ""
        Me.ToolTip1.SetToolTip(Me.sed검색어, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'sed자료개수
        '
        Me.sed자료개수.Location = New System.Drawing.Point(644, 8)
        Me.sed자료개수.Name = "sed자료개수"
        Me.sed자료개수.ReadOnly = True
        Me.sed자료개수.Size = New System.Drawing.Size(60, 21)
        Me.sed자료개수.TabIndex = 21
        Me.sed자료개수.TabStop = False
        Me.sed자료개수.Text = ""
        Me.sed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.sed자료개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'spread가격등급
        '
        Me.spread가격등급.ContextMenu = Me.ContextMenu1
        Me.spread가격등급.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread가격등급.EditModeReplace = True
        Me.spread가격등급.Location = New System.Drawing.Point(0, 84)
        Me.spread가격등급.Name = "spread가격등급"
        Me.spread가격등급.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread가격등급_Sheet1})
        Me.spread가격등급.Size = New System.Drawing.Size(1092, 359)
        Me.spread가격등급.TabIndex = 2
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
        'spread가격등급_Sheet1
        '
        Me.spread가격등급_Sheet1.Reset()
        Me.spread가격등급_Sheet1.ColumnCount = 16
        Me.spread가격등급_Sheet1.RowCount = 1
        Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.spread가격등급_Sheet1.Cells.Get(0, 1).Text = "1234"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용여부"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "가격등급코드"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "가격등급명"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "기준항목"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "비율적용"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "금액적용"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "재고표시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "매입가격표시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "가격표시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "가격변동표시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "품목표시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "등록일시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "등록자"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "수정일시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "수정자"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "ID"
        Me.spread가격등급_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread가격등급_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.spread가격등급_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(0).Label = "사용여부"
        Me.spread가격등급_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(1).Label = "가격등급코드"
        Me.spread가격등급_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(1).Width = 94.0!
        Me.spread가격등급_Sheet1.Columns.Get(2).Label = "가격등급명"
        Me.spread가격등급_Sheet1.Columns.Get(2).Width = 94.0!
        Me.spread가격등급_Sheet1.Columns.Get(3).Label = "기준항목"
        Me.spread가격등급_Sheet1.Columns.Get(3).Width = 109.0!
        Me.spread가격등급_Sheet1.Columns.Get(4).CellType = CheckBoxCellType2
        Me.spread가격등급_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(4).Label = "비율적용"
        Me.spread가격등급_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(5).CellType = CheckBoxCellType3
        Me.spread가격등급_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(5).Label = "금액적용"
        Me.spread가격등급_Sheet1.Columns.Get(6).CellType = CheckBoxCellType4
        Me.spread가격등급_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(6).Label = "재고표시"
        Me.spread가격등급_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(7).CellType = CheckBoxCellType5
        Me.spread가격등급_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(7).Label = "매입가격표시"
        Me.spread가격등급_Sheet1.Columns.Get(8).CellType = CheckBoxCellType6
        Me.spread가격등급_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(8).Label = "가격표시"
        Me.spread가격등급_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(9).CellType = CheckBoxCellType7
        Me.spread가격등급_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(9).Label = "가격변동표시"
        Me.spread가격등급_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(10).CellType = CheckBoxCellType8
        Me.spread가격등급_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(10).Label = "품목표시"
        Me.spread가격등급_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(11).Label = "등록일시"
        Me.spread가격등급_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(11).Width = 152.0!
        Me.spread가격등급_Sheet1.Columns.Get(12).Label = "등록자"
        Me.spread가격등급_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(12).Width = 70.0!
        Me.spread가격등급_Sheet1.Columns.Get(13).Label = "수정일시"
        Me.spread가격등급_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(13).Width = 152.0!
        Me.spread가격등급_Sheet1.Columns.Get(14).Label = "수정자"
        Me.spread가격등급_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(14).Width = 70.0!
        Me.spread가격등급_Sheet1.Columns.Get(15).Label = "ID"
        Me.spread가격등급_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(15).Width = 73.0!
        Me.spread가격등급_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread가격등급_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread가격등급_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread가격등급_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.schk사용여부)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label36)
        Me.pnl검색조건.Controls.Add(Me.Label42)
        Me.pnl검색조건.Controls.Add(Me.sed자료개수)
        Me.pnl검색조건.Controls.Add(Me.Label64)
        Me.pnl검색조건.Controls.Add(Me.scb검색항목)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 46)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1092, 38)
        Me.pnl검색조건.TabIndex = 1
        '
        'schk사용여부
        '
        Me.schk사용여부.Checked = True
        Me.schk사용여부.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk사용여부.Location = New System.Drawing.Point(480, 12)
        Me.schk사용여부.Name = "schk사용여부"
        Me.schk사용여부.Size = New System.Drawing.Size(76, 20)
        Me.schk사용여부.TabIndex = 12
        Me.schk사용여부.Text = "사용여부"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(204, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "검색어:"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(584, 12)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 16)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "자료개수:"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Location = New System.Drawing.Point(16, 12)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(64, 16)
        Me.Label64.TabIndex = 101
        Me.Label64.Text = "검색항목:"
        '
        'scb검색항목
        '
        Me.scb검색항목.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.scb검색항목.Items.AddRange(New Object() {"가격등급명"})
        Me.scb검색항목.Location = New System.Drawing.Point(84, 8)
        Me.scb검색항목.Name = "scb검색항목"
        Me.scb검색항목.Size = New System.Drawing.Size(112, 20)
        Me.scb검색항목.TabIndex = 10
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
        ToolIns엑셀저장2.InstanceProps.IsFirstInGroup = True
        ToolIns닫기.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, StateButtonTool3, ToolIns엑셀저장2, ToolIns미리보기, ToolIns인쇄2, ToolIns닫기})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        Appearance3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar2.Settings.Appearance = Appearance3
        UltraToolbar2.Text = "UltraToolbar2"
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ToolIns엑셀저장.SharedProps.AppearancesSmall.Appearance = Appearance4
        ToolIns엑셀저장.SharedProps.Caption = "엑셀저장"
        ToolIns엑셀저장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ToolIns엑셀저장.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ToolIns인쇄.SharedProps.AppearancesSmall.Appearance = Appearance5
        ToolIns인쇄.SharedProps.Caption = "인쇄(F9)"
        ToolIns인쇄.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ToolIns인쇄.SharedProps.ToolTipText = "거래처정보를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ToolIns닫기1.SharedProps.AppearancesSmall.Appearance = Appearance6
        ToolIns닫기1.SharedProps.Caption = "닫기"
        ToolIns닫기1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ToolIns닫기1.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ToolIns폐기.SharedProps.AppearancesSmall.Appearance = Appearance7
        ToolIns폐기.SharedProps.Caption = "폐기(F4)"
        ToolIns폐기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ToolIns폐기.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ToolIns폐기.SharedProps.ToolTipText = "선택한 거래처를 폐기합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance8
        StateButtonTool4.SharedProps.Caption = "신규(CTRL+N)"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        StateButtonTool4.SharedProps.ToolTipText = "거래처를 신규로 추가합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance9
        StateButtonTool5.SharedProps.Caption = "수정(Ent)"
        StateButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool5.SharedProps.ToolTipText = "거래처정보를 수정합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance10
        StateButtonTool6.SharedProps.Caption = "조회(SPC)"
        StateButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool6.SharedProps.ToolTipText = "거래처정보를 조회합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ToolIns닫기2.SharedProps.AppearancesSmall.Appearance = Appearance11
        ToolIns닫기2.SharedProps.Caption = "기초잔액집계"
        ToolIns닫기2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ToolIns엑셀가져오기.SharedProps.AppearancesSmall.Appearance = Appearance12
        ToolIns엑셀가져오기.SharedProps.Caption = "엑셀가져오기"
        ToolIns엑셀가져오기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ToolPro외상잔액.SharedProps.Caption = "외상잔액"
        ToolPro외상잔액.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro거래처원장.SharedProps.Caption = "거래처원장"
        ToolPro거래처원장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro계산서내역.SharedProps.Caption = "계산서내역"
        ToolPro계산서내역.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro거래처외상잔액.SharedProps.Caption = "거래처외상잔액"
        ToolPro거래처외상잔액.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro매입매출집계표.SharedProps.Caption = "매입매출집계표"
        ToolPro매입매출집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro손익집계표.SharedProps.Caption = "손익집계표"
        ToolPro손익집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro매입매출내역.SharedProps.Caption = "매입매출내역"
        ToolPro매입매출내역.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro매입매출집계표2.SharedProps.Caption = "매입매출집계표"
        ToolPro매입매출집계표2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro매출손익집계표.SharedProps.Caption = "매출손익집계표"
        ToolPro매출손익집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro상품별집계표.SharedProps.Caption = "상품별집계표"
        ToolPro상품별집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro위수탁상품집계표.SharedProps.Caption = "위수탁상품집계표"
        ToolPro위수탁상품집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ToolPro상품별AS집계표.SharedProps.Caption = "상품별AS집계표"
        ToolPro상품별AS집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        PopupMenuTool1.SharedProps.Caption = "영업사원별"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ToolPro거래처매입매출집계표, ToolPro거래처매출손익집계표, ToolPro거래처손익집계표})
        ToolPro계정별원장.SharedProps.Caption = "계정별원장"
        ToolPro계정별원장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ToolPro미리보기.SharedProps.AppearancesSmall.Appearance = Appearance13
        ToolPro미리보기.SharedProps.Caption = "미리보기"
        ToolPro미리보기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ToolIns엑셀저장, ToolIns인쇄, ToolIns닫기1, ToolIns폐기, StateButtonTool4, StateButtonTool5, StateButtonTool6, ToolIns닫기2, ToolIns엑셀가져오기, ToolPro외상잔액, ToolPro거래처원장, ToolPro계산서내역, ToolPro거래처외상잔액, ToolPro매입매출집계표, ToolPro손익집계표, ToolPro매입매출내역, ToolPro매입매출집계표2, ToolPro매출손익집계표, ToolPro상품별집계표, ToolPro위수탁상품집계표, ToolPro상품별AS집계표, PopupMenuTool1, ToolPro계정별원장, ToolPro미리보기})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1092, 46)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 611)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1092, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 46)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 565)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1092, 46)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 565)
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
        Me.tc1.Location = New System.Drawing.Point(0, 443)
        Me.tc1.Name = "tc1"
        Me.tc1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tc1.Size = New System.Drawing.Size(1092, 132)
        Me.tc1.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.tc1.TabIndex = 3
        Tab_기본정보.Key = "기본정보"
        Tab_기본정보.TabPage = Me.tp기본정보
        Tab_기본정보.Text = "기본 정보"
        Tab_자료속성.Key = "자료속성"
        Tab_자료속성.TabPage = Me.tp자료속성
        Tab_자료속성.Text = "자료 속성"
        Me.tc1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {Tab_기본정보, Tab_자료속성})
        Me.tc1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1088, 109)
        '
        'chk매입가격표시
        '
        Me.chk매입가격표시.BackColor = System.Drawing.Color.Transparent
        Me.chk매입가격표시.Location = New System.Drawing.Point(336, 40)
        Me.chk매입가격표시.Name = "chk매입가격표시"
        Me.chk매입가격표시.Size = New System.Drawing.Size(112, 20)
        Me.chk매입가격표시.TabIndex = 22
        Me.chk매입가격표시.Text = "매입가격 표시"
        '
        'DialogForm6170
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1092, 633)
        Me.Controls.Add(Me.spread가격등급)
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
        Me.Name = "frm6170"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "6170-가격등급관리"
        Me.tp기본정보.ResumeLayout(False)
        Me.tp자료속성.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.pnl기록.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.spread가격등급, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread가격등급_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
