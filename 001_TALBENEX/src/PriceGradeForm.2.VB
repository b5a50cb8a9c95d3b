Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Drawing.Printing
Imports System.Windows.Forms.FolderBrowserDialog


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PriceGradeForm
	Inherits System.Windows.Forms.Form
	
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PriceGradeForm))
        Dim CultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool31 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool32 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool33 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.tp기본정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cb기준항목 = New System.Windows.Forms.ComboBox
        Me.chk사용여부 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed비율 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk재고표시 = New System.Windows.Forms.CheckBox
        Me.chk가격표시 = New System.Windows.Forms.CheckBox
        Me.chk가격변동표시 = New System.Windows.Forms.CheckBox
        Me.chk품목표시 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed금액 = New System.Windows.Forms.TextBox
        Me.chk매입가격표시 = New System.Windows.Forms.CheckBox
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
        Me.btn등급자동추가 = New Infragistics.Win.Misc.UltraButton
        Me.btn등급자동삭제 = New Infragistics.Win.Misc.UltraButton
        Me.spread가격등급 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.spread가격등급_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.ichk재고표시 = New System.Windows.Forms.CheckBox
        Me.ichk매입가격표시 = New System.Windows.Forms.CheckBox
        Me.ichk가격표시 = New System.Windows.Forms.CheckBox
        Me.ichk가격변동표시 = New System.Windows.Forms.CheckBox
        Me.ichk품목표시 = New System.Windows.Forms.CheckBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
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
        Me.utree1 = New Infragistics.Win.UltraWinTree.UltraTree
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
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
        CType(Me.utree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tp기본정보
        '
        Me.tp기본정보.Controls.Add(Me.cb기준항목)
        Me.tp기본정보.Controls.Add(Me.chk사용여부)
        Me.tp기본정보.Controls.Add(Me.Label8)
        Me.tp기본정보.Controls.Add(Me.ed비율)
        Me.tp기본정보.Controls.Add(Me.Label1)
        Me.tp기본정보.Controls.Add(Me.chk재고표시)
        Me.tp기본정보.Controls.Add(Me.chk가격표시)
        Me.tp기본정보.Controls.Add(Me.chk가격변동표시)
        Me.tp기본정보.Controls.Add(Me.chk품목표시)
        Me.tp기본정보.Controls.Add(Me.Label2)
        Me.tp기본정보.Controls.Add(Me.ed금액)
        Me.tp기본정보.Controls.Add(Me.chk매입가격표시)
        Me.tp기본정보.Location = New System.Drawing.Point(2, 21)
        Me.tp기본정보.Name = "tp기본정보"
        Me.tp기본정보.Size = New System.Drawing.Size(622, 105)
        '
        'cb기준항목
        '
        Me.cb기준항목.Items.AddRange(New Object() {"매입가격", "도매가격", "소매가격", "매출가격1", "매출가격2", "매출가격3", "매출가격4", "매출가격5", "매출가격6", "매출가격7", "매출가격8", "매출가격9", "매출가격10"})
        Me.cb기준항목.Location = New System.Drawing.Point(88, 12)
        Me.cb기준항목.Name = "cb기준항목"
        Me.cb기준항목.Size = New System.Drawing.Size(121, 20)
        Me.cb기준항목.TabIndex = 1
        Me.cb기준항목.Text = "ComboBox1"
        '
        'chk사용여부
        '
        Me.chk사용여부.BackColor = System.Drawing.Color.Transparent
        Me.chk사용여부.Location = New System.Drawing.Point(476, 36)
        Me.chk사용여부.Name = "chk사용여부"
        Me.chk사용여부.Size = New System.Drawing.Size(76, 20)
        Me.chk사용여부.TabIndex = 31
        Me.chk사용여부.Text = "사용여부"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(12, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "비율:"
        '
        'ed비율
        '
        Me.ed비율.Location = New System.Drawing.Point(88, 36)
        Me.ed비율.MaxLength = 5
        Me.ed비율.Name = "ed비율"
        Me.ed비율.Size = New System.Drawing.Size(120, 21)
        Me.ed비율.TabIndex = 2
        Me.ed비율.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "기준항목:"
        '
        'chk재고표시
        '
        Me.chk재고표시.BackColor = System.Drawing.Color.Transparent
        Me.chk재고표시.Location = New System.Drawing.Point(228, 12)
        Me.chk재고표시.Name = "chk재고표시"
        Me.chk재고표시.Size = New System.Drawing.Size(80, 20)
        Me.chk재고표시.TabIndex = 10
        Me.chk재고표시.Text = "재고 표시"
        '
        'chk가격표시
        '
        Me.chk가격표시.BackColor = System.Drawing.Color.Transparent
        Me.chk가격표시.Location = New System.Drawing.Point(228, 60)
        Me.chk가격표시.Name = "chk가격표시"
        Me.chk가격표시.Size = New System.Drawing.Size(84, 20)
        Me.chk가격표시.TabIndex = 12
        Me.chk가격표시.Text = "가격 표시"
        '
        'chk가격변동표시
        '
        Me.chk가격변동표시.BackColor = System.Drawing.Color.Transparent
        Me.chk가격변동표시.Location = New System.Drawing.Point(344, 12)
        Me.chk가격변동표시.Name = "chk가격변동표시"
        Me.chk가격변동표시.Size = New System.Drawing.Size(120, 20)
        Me.chk가격변동표시.TabIndex = 21
        Me.chk가격변동표시.Text = "가격변동 표시"
        '
        'chk품목표시
        '
        Me.chk품목표시.BackColor = System.Drawing.Color.Transparent
        Me.chk품목표시.Location = New System.Drawing.Point(344, 36)
        Me.chk품목표시.Name = "chk품목표시"
        Me.chk품목표시.Size = New System.Drawing.Size(96, 20)
        Me.chk품목표시.TabIndex = 22
        Me.chk품목표시.Text = "품목 표시"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "금액:"
        '
        'ed금액
        '
        Me.ed금액.Location = New System.Drawing.Point(88, 60)
        Me.ed금액.MaxLength = 5
        Me.ed금액.Name = "ed금액"
        Me.ed금액.Size = New System.Drawing.Size(120, 21)
        Me.ed금액.TabIndex = 3
        Me.ed금액.Text = ""
        '
        'chk매입가격표시
        '
        Me.chk매입가격표시.BackColor = System.Drawing.Color.Transparent
        Me.chk매입가격표시.Location = New System.Drawing.Point(228, 36)
        Me.chk매입가격표시.Name = "chk매입가격표시"
        Me.chk매입가격표시.Size = New System.Drawing.Size(104, 20)
        Me.chk매입가격표시.TabIndex = 11
        Me.chk매입가격표시.Text = "매입가격 표시"
        '
        'tp자료속성
        '
        Me.tp자료속성.Controls.Add(Me.GroupBox4)
        Me.tp자료속성.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp자료속성.Name = "tp자료속성"
        Me.tp자료속성.Size = New System.Drawing.Size(622, 105)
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
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
		'StatusBar1
		'
        Me.StatusBar1.Location = New System.Drawing.Point(0, 671)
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
        Me.pnl기록.Location = New System.Drawing.Point(0, 635)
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
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnAppend.Location = New System.Drawing.Point(12, 4)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 74
        Me.btnAppend.Text = "추가(F12)"
        Me.ToolTip1.SetToolTip(Me.btnAppend, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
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
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn검색.Location = New System.Drawing.Point(196, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 13
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(80, 8)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(112, 21)
        Me.sed검색어.TabIndex = 11
        Me.sed검색어.Text = ""
        Me.ToolTip1.SetToolTip(Me.sed검색어, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처코드" & _
                ", 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'sed자료개수
        '
        Me.sed자료개수.Location = New System.Drawing.Point(352, 8)
        Me.sed자료개수.Name = "sed자료개수"
        Me.sed자료개수.ReadOnly = True
        Me.sed자료개수.Size = New System.Drawing.Size(60, 21)
        Me.sed자료개수.TabIndex = 21
        Me.sed자료개수.TabStop = False
        Me.sed자료개수.Text = ""
        Me.sed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.sed자료개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처코드" & _
                ", 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'btn등급자동추가
        '
        Me.btn등급자동추가.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn등급자동추가.Location = New System.Drawing.Point(468, 8)
        Me.btn등급자동추가.Name = "btn등급자동추가"
        Me.btn등급자동추가.Size = New System.Drawing.Size(136, 24)
        Me.btn등급자동추가.TabIndex = 13
        Me.btn등급자동추가.Text = ">>등급 자동 추가"
        Me.ToolTip1.SetToolTip(Me.btn등급자동추가, "선택한 상품분류 항목에 가격등급을 추가합니다.")
        '
        'btn등급자동삭제
        '
        Me.btn등급자동삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn등급자동삭제.Font = New System.Drawing.Font("맑은 고딕", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn등급자동삭제.Location = New System.Drawing.Point(620, 8)
        Me.btn등급자동삭제.Name = "btn등급자동삭제"
        Me.btn등급자동삭제.Size = New System.Drawing.Size(132, 24)
        Me.btn등급자동삭제.TabIndex = 49
        Me.btn등급자동삭제.Text = "<<등급 자동 삭제"
        Me.ToolTip1.SetToolTip(Me.btn등급자동삭제, "선택한 상품분류 항목의 가격등급을 삭제합니다.")
        '
        'spread가격등급
        '
        Me.spread가격등급.ContextMenu = Me.ContextMenu1
        Me.spread가격등급.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread가격등급.EditModeReplace = True
        Me.spread가격등급.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread가격등급.Location = New System.Drawing.Point(0, 0)
        Me.spread가격등급.Name = "spread가격등급"
        Me.spread가격등급.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread가격등급_Sheet1})
        Me.spread가격등급.Size = New System.Drawing.Size(626, 423)
        Me.spread가격등급.TabIndex = 2
        Me.spread가격등급.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread가격등급_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.spread가격등급_Sheet1.Cells.Get(0, 1).Text = "1234"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "가격등급코드"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "가격등급명"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "기준항목"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "비율(%)"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "금액"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "품목"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "재고"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입가격"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "가격"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "가격변동"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "등록일시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "등록자"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "수정일시"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "수정자"
        Me.spread가격등급_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "ID"
        Me.spread가격등급_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread가격등급_Sheet1.Columns.Get(0).CellType = CheckBoxCellType3
        Me.spread가격등급_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(0).Label = "사용"
        Me.spread가격등급_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(0).Width = 38.0!
        Me.spread가격등급_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(1).Label = "가격등급코드"
        Me.spread가격등급_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(1).Width = 62.0!
        Me.spread가격등급_Sheet1.Columns.Get(2).Label = "가격등급명"
        Me.spread가격등급_Sheet1.Columns.Get(2).Width = 94.0!
        Me.spread가격등급_Sheet1.Columns.Get(3).Label = "기준항목"
        Me.spread가격등급_Sheet1.Columns.Get(3).Width = 79.0!
        Me.spread가격등급_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(4).Label = "비율(%)"
        Me.spread가격등급_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(5).Label = "금액"
        Me.spread가격등급_Sheet1.Columns.Get(6).CellType = CheckBoxCellType4
        Me.spread가격등급_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(6).Label = "품목"
        Me.spread가격등급_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(6).Width = 36.0!
        Me.spread가격등급_Sheet1.Columns.Get(7).CellType = CheckBoxCellType5
        Me.spread가격등급_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(7).Label = "재고"
        Me.spread가격등급_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(7).Width = 36.0!
        Me.spread가격등급_Sheet1.Columns.Get(8).CellType = CheckBoxCellType6
        Me.spread가격등급_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(8).Label = "매입가격"
        Me.spread가격등급_Sheet1.Columns.Get(8).Width = 36.0!
        Me.spread가격등급_Sheet1.Columns.Get(9).CellType = CheckBoxCellType7
        Me.spread가격등급_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(9).Label = "가격"
        Me.spread가격등급_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(9).Width = 36.0!
        Me.spread가격등급_Sheet1.Columns.Get(10).CellType = CheckBoxCellType8
        Me.spread가격등급_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(10).Label = "가격변동"
        Me.spread가격등급_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread가격등급_Sheet1.Columns.Get(10).Width = 36.0!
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
        Me.pnl검색조건.Controls.Add(Me.ichk재고표시)
        Me.pnl검색조건.Controls.Add(Me.ichk매입가격표시)
        Me.pnl검색조건.Controls.Add(Me.ichk가격표시)
        Me.pnl검색조건.Controls.Add(Me.ichk가격변동표시)
        Me.pnl검색조건.Controls.Add(Me.ichk품목표시)
        Me.pnl검색조건.Controls.Add(Me.btn등급자동삭제)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label36)
        Me.pnl검색조건.Controls.Add(Me.Label42)
        Me.pnl검색조건.Controls.Add(Me.sed자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn등급자동추가)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 46)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1092, 38)
        Me.pnl검색조건.TabIndex = 1
        '
        'ichk재고표시
        '
        Me.ichk재고표시.Location = New System.Drawing.Point(940, 16)
        Me.ichk재고표시.Name = "ichk재고표시"
        Me.ichk재고표시.Size = New System.Drawing.Size(20, 12)
        Me.ichk재고표시.TabIndex = 51
        '
        'ichk매입가격표시
        '
        Me.ichk매입가격표시.Location = New System.Drawing.Point(976, 16)
        Me.ichk매입가격표시.Name = "ichk매입가격표시"
        Me.ichk매입가격표시.Size = New System.Drawing.Size(20, 12)
        Me.ichk매입가격표시.TabIndex = 52
        '
        'ichk가격표시
        '
        Me.ichk가격표시.Location = New System.Drawing.Point(1012, 16)
        Me.ichk가격표시.Name = "ichk가격표시"
        Me.ichk가격표시.Size = New System.Drawing.Size(20, 12)
        Me.ichk가격표시.TabIndex = 53
        '
        'ichk가격변동표시
        '
        Me.ichk가격변동표시.Location = New System.Drawing.Point(1048, 16)
        Me.ichk가격변동표시.Name = "ichk가격변동표시"
        Me.ichk가격변동표시.Size = New System.Drawing.Size(20, 12)
        Me.ichk가격변동표시.TabIndex = 54
        '
        'ichk품목표시
        '
        Me.ichk품목표시.Location = New System.Drawing.Point(904, 16)
        Me.ichk품목표시.Name = "ichk품목표시"
        Me.ichk품목표시.Size = New System.Drawing.Size(20, 12)
        Me.ichk품목표시.TabIndex = 50
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(12, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "검색어:"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(292, 12)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 16)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "자료개수:"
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
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, ButtonTool1, ButtonTool28, ButtonTool27, ButtonTool2})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        Appearance13.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar2.Settings.Appearance = Appearance13
        UltraToolbar2.Text = "UltraToolbar2"
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool3.SharedProps.Caption = "엑셀저장"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        ButtonTool3.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool4.SharedProps.Caption = "인쇄(F9)"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        ButtonTool4.SharedProps.ToolTipText = "거래처정보를 인쇄합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool5.SharedProps.Caption = "닫기"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        ButtonTool5.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool6.SharedProps.Caption = "폐기(F4)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool6.SharedProps.ToolTipText = "선택한 거래처를 폐기합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        StateButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance7
        StateButtonTool31.SharedProps.Caption = "신규(CTRL+N)"
        StateButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        StateButtonTool31.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        StateButtonTool31.SharedProps.ToolTipText = "거래처를 신규로 추가합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        StateButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance8
        StateButtonTool32.SharedProps.Caption = "수정(Ent)"
        StateButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        StateButtonTool32.SharedProps.ToolTipText = "거래처정보를 수정합니다."
        Appearance14.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        StateButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance14
        StateButtonTool33.SharedProps.Caption = "조회(SPC)"
        StateButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        StateButtonTool33.SharedProps.ToolTipText = "거래처정보를 조회합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool25.SharedProps.Caption = "기초잔액집계"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        Appearance10.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool26.SharedProps.Caption = "엑셀가져오기"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        ButtonTool7.SharedProps.Caption = "외상잔액"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool8.SharedProps.Caption = "거래처원장"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool9.SharedProps.Caption = "계산서내역"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool10.SharedProps.Caption = "거래처외상잔액"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool11.SharedProps.Caption = "매입매출집계표"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool12.SharedProps.Caption = "손익집계표"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool13.SharedProps.Caption = "매입매출내역"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool14.SharedProps.Caption = "매입매출집계표"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool15.SharedProps.Caption = "매출손익집계표"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool16.SharedProps.Caption = "상품별집계표"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool17.SharedProps.Caption = "위수탁상품집계표"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool18.SharedProps.Caption = "상품별AS집계표"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool1.SharedProps.Caption = "영업사원별"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21})
        ButtonTool22.SharedProps.Caption = "계정별원장"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance11.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool29.SharedProps.Caption = "미리보기"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.Image
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, StateButtonTool31, StateButtonTool32, StateButtonTool33, ButtonTool25, ButtonTool26, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, PopupMenuTool1, ButtonTool22, ButtonTool29})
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
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 671)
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
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 625)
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
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 625)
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
        Appearance12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tc1.Appearance = Appearance12
        Me.tc1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tc1.Controls.Add(Me.tp기본정보)
        Me.tc1.Controls.Add(Me.tp자료속성)
        Me.tc1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tc1.Location = New System.Drawing.Point(0, 423)
        Me.tc1.Name = "tc1"
        Me.tc1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tc1.Size = New System.Drawing.Size(626, 128)
        Me.tc1.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.tc1.TabIndex = 3
        UltraTab1.Key = "기본정보"
        UltraTab1.TabPage = Me.tp기본정보
        UltraTab1.Text = "기본 정보"
        UltraTab2.Key = "자료속성"
        UltraTab2.TabPage = Me.tp자료속성
        UltraTab2.Text = "자료 속성"
        Me.tc1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tc1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(622, 105)
        '
        'utree1
        '
        Me.utree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.utree1.Location = New System.Drawing.Point(0, 0)
        Me.utree1.Name = "utree1"
        Me.utree1.Size = New System.Drawing.Size(460, 551)
        Me.utree1.TabIndex = 9
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.utree1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 84)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(460, 551)
        Me.Panel1.TabIndex = 14
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(460, 84)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(6, 551)
        Me.Splitter1.TabIndex = 15
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.spread가격등급)
        Me.Panel2.Controls.Add(Me.tc1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(466, 84)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(626, 551)
        Me.Panel2.TabIndex = 16
        '
        'PriceGradeForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1092, 693)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnl기록)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6171"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "6171-상품분류별 가격등급관리"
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
        CType(Me.utree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region


End Class
