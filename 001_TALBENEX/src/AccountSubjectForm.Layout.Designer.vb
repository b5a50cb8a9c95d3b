Option Explicit On 

Imports System.Math
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports System.Resources
Imports System.Data.SqlClient
Partial Public Class AccountSubjectForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1, Appearance2, Appearance3, Appearance4, Appearance5, Appearance6, Appearance7, Appearance8, Appearance9, Appearance10, Appearance11, Appearance12, Appearance13, Appearance14, Appearance15, Appearance16, Appearance17, Appearance18, Appearance19, Appearance20 As Infragistics.Win.Appearance
        Dim ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim koreanCulture As New System.Globalization.CultureInfo("ko-KR", False)
        Dim LineBorder1 As FarPoint.Win.LineBorder
        Dim NumberCellType1 As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As New FarPoint.Win.Spread.CellType.NumberCellType
        LineBorder1 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim NumberCellType4 As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType5 As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType6 As New FarPoint.Win.Spread.CellType.NumberCellType
        CheckBoxCellType1 = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AccountSubjectForm))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Appearance1 = New Infragistics.Win.Appearance
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6420")
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6450")
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Appearance2 = New Infragistics.Win.Appearance
        Appearance3 = New Infragistics.Win.Appearance
        ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Appearance4 = New Infragistics.Win.Appearance
        ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Appearance5 = New Infragistics.Win.Appearance
        ButtonTool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Appearance6 = New Infragistics.Win.Appearance
        ButtonTool15 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Appearance7 = New Infragistics.Win.Appearance
        ButtonTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Appearance8 = New Infragistics.Win.Appearance
        ButtonTool17 = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Appearance9 = New Infragistics.Win.Appearance
        ButtonTool18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액등록")
        Appearance10 = New Infragistics.Win.Appearance
        ButtonTool19 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Appearance11 = New Infragistics.Win.Appearance
        PopupMenuTool1 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Appearance12 = New Infragistics.Win.Appearance
        ButtonTool20 = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        ButtonTool21 = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        ButtonTool22 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        ButtonTool23 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        ButtonTool24 = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        ButtonTool25 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        ButtonTool26 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        ButtonTool27 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        ButtonTool28 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        ButtonTool29 = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        ButtonTool30 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        ButtonTool31 = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        ButtonTool32 = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        ButtonTool33 = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Appearance13 = New Infragistics.Win.Appearance
        ButtonTool34 = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Appearance14 = New Infragistics.Win.Appearance
        ButtonTool35 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        ButtonTool36 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        ButtonTool37 = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        ButtonTool38 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        ButtonTool39 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        ButtonTool40 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        ButtonTool41 = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        ButtonTool42 = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        ButtonTool43 = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        ButtonTool44 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        ButtonTool45 = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        ButtonTool46 = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        ButtonTool47 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4790a617-9007-46a4-92bb-ea51651ca013")
        Appearance15 = New Infragistics.Win.Appearance
        ButtonTool48 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Appearance16 = New Infragistics.Win.Appearance
        ButtonTool49 = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Appearance17 = New Infragistics.Win.Appearance
        ButtonTool50 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Appearance18 = New Infragistics.Win.Appearance
        ButtonTool51 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6420")
        Appearance19 = New Infragistics.Win.Appearance
        ButtonTool52 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6450")
        Appearance20 = New Infragistics.Win.Appearance
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.rb기초잔액 = New System.Windows.Forms.RadioButton
        Me.rb현잔액 = New System.Windows.Forms.RadioButton
        Me.pnlInputItem = New System.Windows.Forms.Panel
        Me.chk분개과목 = New System.Windows.Forms.CheckBox
        Me.cb차대변구분 = New System.Windows.Forms.ComboBox
        Me.cb계정대분류 = New System.Windows.Forms.ComboBox
        Me.ed계정코드 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed계정명 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.ed내부계정코드 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btn계정대분류 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed차변기초금액 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed대변기초금액 = New System.Windows.Forms.TextBox
        Me.ed기초잔액 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed계정표기명 = New System.Windows.Forms.TextBox
        Me.cb그룹식별자 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chk보조장출력 = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed재무제표라벨 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cb분류레벨 = New System.Windows.Forms.ComboBox
        Me.chk수정가능여부 = New System.Windows.Forms.CheckBox
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed등록일자 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed최종수정자 = New System.Windows.Forms.TextBox
        Me.ed최종수정일자 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chk재무제표항목 = New System.Windows.Forms.CheckBox
        Me.spread계정과목 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.spread계정과목_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox
        Me.schk수정가능 = New System.Windows.Forms.CheckBox
        Me.schk수정불가 = New System.Windows.Forms.CheckBox
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.chk기초잔액 = New System.Windows.Forms.CheckBox
        Me.MainToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnlInputItem.SuspendLayout()
        CType(Me.spread계정과목, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계정과목_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.MainToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 583)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(964, 22)
        Me.StatusBar1.TabIndex = 17
        Me.StatusBar1.Text = "StatusBar1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'rb기초잔액
        '
        Me.rb기초잔액.Location = New System.Drawing.Point(12, 16)
        Me.rb기초잔액.Name = "rb기초잔액"
        Me.rb기초잔액.Size = New System.Drawing.Size(72, 20)
        Me.rb기초잔액.TabIndex = 0
        Me.rb기초잔액.Text = "기초잔액"
        Me.ToolTip1.SetToolTip(Me.rb기초잔액, "인쇄 항목에 기초잔액을 포함합니다.")
        '
        'rb현잔액
        '
        Me.rb현잔액.Checked = True
        Me.rb현잔액.Location = New System.Drawing.Point(88, 16)
        Me.rb현잔액.Name = "rb현잔액"
        Me.rb현잔액.Size = New System.Drawing.Size(72, 20)
        Me.rb현잔액.TabIndex = 0
        Me.rb현잔액.TabStop = True
        Me.rb현잔액.Text = "현잔액"
        Me.ToolTip1.SetToolTip(Me.rb현잔액, "인쇄 항목에 현잔액을 포함합니다.")
        '
        'pnlInputItem
        '
        Me.pnlInputItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInputItem.Controls.Add(Me.chk분개과목)
        Me.pnlInputItem.Controls.Add(Me.cb차대변구분)
        Me.pnlInputItem.Controls.Add(Me.cb계정대분류)
        Me.pnlInputItem.Controls.Add(Me.ed계정코드)
        Me.pnlInputItem.Controls.Add(Me.Label3)
        Me.pnlInputItem.Controls.Add(Me.Label4)
        Me.pnlInputItem.Controls.Add(Me.ed계정명)
        Me.pnlInputItem.Controls.Add(Me.Label6)
        Me.pnlInputItem.Controls.Add(Me.ed비고)
        Me.pnlInputItem.Controls.Add(Me.ed내부계정코드)
        Me.pnlInputItem.Controls.Add(Me.Label7)
        Me.pnlInputItem.Controls.Add(Me.btn계정대분류)
        Me.pnlInputItem.Controls.Add(Me.Label1)
        Me.pnlInputItem.Controls.Add(Me.ed차변기초금액)
        Me.pnlInputItem.Controls.Add(Me.Label2)
        Me.pnlInputItem.Controls.Add(Me.Label5)
        Me.pnlInputItem.Controls.Add(Me.ed대변기초금액)
        Me.pnlInputItem.Controls.Add(Me.ed기초잔액)
        Me.pnlInputItem.Controls.Add(Me.Label8)
        Me.pnlInputItem.Controls.Add(Me.Label10)
        Me.pnlInputItem.Controls.Add(Me.ed계정표기명)
        Me.pnlInputItem.Controls.Add(Me.cb그룹식별자)
        Me.pnlInputItem.Controls.Add(Me.Label11)
        Me.pnlInputItem.Controls.Add(Me.chk보조장출력)
        Me.pnlInputItem.Controls.Add(Me.Label12)
        Me.pnlInputItem.Controls.Add(Me.ed재무제표라벨)
        Me.pnlInputItem.Controls.Add(Me.Label13)
        Me.pnlInputItem.Controls.Add(Me.cb분류레벨)
        Me.pnlInputItem.Controls.Add(Me.chk수정가능여부)
        Me.pnlInputItem.Controls.Add(Me.chk폐기여부)
        Me.pnlInputItem.Controls.Add(Me.ed등록일자)
        Me.pnlInputItem.Controls.Add(Me.Label14)
        Me.pnlInputItem.Controls.Add(Me.Label15)
        Me.pnlInputItem.Controls.Add(Me.ed등록자)
        Me.pnlInputItem.Controls.Add(Me.Label16)
        Me.pnlInputItem.Controls.Add(Me.ed최종수정자)
        Me.pnlInputItem.Controls.Add(Me.ed최종수정일자)
        Me.pnlInputItem.Controls.Add(Me.Label17)
        Me.pnlInputItem.Controls.Add(Me.chk재무제표항목)
        Me.pnlInputItem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInputItem.Location = New System.Drawing.Point(0, 451)
        Me.pnlInputItem.Name = "pnlInputItem"
        Me.pnlInputItem.Size = New System.Drawing.Size(964, 132)
        Me.pnlInputItem.TabIndex = 3
        '
        'chk분개과목
        '
        Me.chk분개과목.Enabled = False
        Me.chk분개과목.Location = New System.Drawing.Point(276, 100)
        Me.chk분개과목.Name = "chk분개과목"
        Me.chk분개과목.Size = New System.Drawing.Size(80, 20)
        Me.chk분개과목.TabIndex = 18
        Me.chk분개과목.Text = "분개과목"
        '
        'cb차대변구분
        '
        Me.cb차대변구분.Enabled = False
        Me.cb차대변구분.Items.AddRange(New Object() {"차", "대", ""})
        Me.cb차대변구분.Location = New System.Drawing.Point(360, 52)
        Me.cb차대변구분.Name = "cb차대변구분"
        Me.cb차대변구분.Size = New System.Drawing.Size(121, 20)
        Me.cb차대변구분.TabIndex = 16
        Me.cb차대변구분.Text = "ComboBox1"
        '
        'cb계정대분류
        '
        Me.cb계정대분류.Enabled = False
        Me.cb계정대분류.Location = New System.Drawing.Point(92, 4)
        Me.cb계정대분류.Name = "cb계정대분류"
        Me.cb계정대분류.Size = New System.Drawing.Size(121, 20)
        Me.cb계정대분류.TabIndex = 9
        Me.cb계정대분류.Text = "ComboBox1"
        '
        'ed계정코드
        '
        Me.ed계정코드.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed계정코드.Location = New System.Drawing.Point(92, 28)
        Me.ed계정코드.Name = "ed계정코드"
        Me.ed계정코드.ReadOnly = True
        Me.ed계정코드.Size = New System.Drawing.Size(172, 21)
        Me.ed계정코드.TabIndex = 10
        Me.ed계정코드.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "계정코드:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "계정명:"
        '
        'ed계정명
        '
        Me.ed계정명.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed계정명.Location = New System.Drawing.Point(92, 52)
        Me.ed계정명.Name = "ed계정명"
        Me.ed계정명.ReadOnly = True
        Me.ed계정명.Size = New System.Drawing.Size(172, 21)
        Me.ed계정명.TabIndex = 11
        Me.ed계정명.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(92, 100)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.ReadOnly = True
        Me.ed비고.Size = New System.Drawing.Size(172, 21)
        Me.ed비고.TabIndex = 13
        Me.ed비고.Text = "TextBox1"
        '
        'ed내부계정코드
        '
        Me.ed내부계정코드.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed내부계정코드.Location = New System.Drawing.Point(360, 28)
        Me.ed내부계정코드.Name = "ed내부계정코드"
        Me.ed내부계정코드.ReadOnly = True
        Me.ed내부계정코드.Size = New System.Drawing.Size(120, 21)
        Me.ed내부계정코드.TabIndex = 15
        Me.ed내부계정코드.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(272, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "내부계정코드:"
        '
        'btn계정대분류
        '
        Me.btn계정대분류.Enabled = False
        Me.btn계정대분류.Location = New System.Drawing.Point(12, 4)
        Me.btn계정대분류.Name = "btn계정대분류"
        Me.btn계정대분류.Size = New System.Drawing.Size(76, 22)
        Me.btn계정대분류.TabIndex = 8
        Me.btn계정대분류.Text = "분류"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(496, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "차변 기초금액:"
        '
        'ed차변기초금액
        '
        Me.ed차변기초금액.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed차변기초금액.Location = New System.Drawing.Point(588, 28)
        Me.ed차변기초금액.Name = "ed차변기초금액"
        Me.ed차변기초금액.ReadOnly = True
        Me.ed차변기초금액.Size = New System.Drawing.Size(120, 21)
        Me.ed차변기초금액.TabIndex = 21
        Me.ed차변기초금액.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(272, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "차대변구분:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(496, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "대변 기초금액:"
        '
        'ed대변기초금액
        '
        Me.ed대변기초금액.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed대변기초금액.Location = New System.Drawing.Point(588, 52)
        Me.ed대변기초금액.Name = "ed대변기초금액"
        Me.ed대변기초금액.ReadOnly = True
        Me.ed대변기초금액.Size = New System.Drawing.Size(120, 21)
        Me.ed대변기초금액.TabIndex = 22
        Me.ed대변기초금액.Text = "TextBox1"
        '
        'ed기초잔액
        '
        Me.ed기초잔액.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed기초잔액.Location = New System.Drawing.Point(588, 76)
        Me.ed기초잔액.Name = "ed기초잔액"
        Me.ed기초잔액.ReadOnly = True
        Me.ed기초잔액.Size = New System.Drawing.Size(120, 21)
        Me.ed기초잔액.TabIndex = 23
        Me.ed기초잔액.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(496, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(92, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "기초 잔액:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "계정표기명:"
        '
        'ed계정표기명
        '
        Me.ed계정표기명.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed계정표기명.Location = New System.Drawing.Point(92, 76)
        Me.ed계정표기명.Name = "ed계정표기명"
        Me.ed계정표기명.ReadOnly = True
        Me.ed계정표기명.Size = New System.Drawing.Size(172, 21)
        Me.ed계정표기명.TabIndex = 12
        Me.ed계정표기명.Text = "TextBox1"
        '
        'cb그룹식별자
        '
        Me.cb그룹식별자.Enabled = False
        Me.cb그룹식별자.Items.AddRange(New Object() {"차", "대", ""})
        Me.cb그룹식별자.Location = New System.Drawing.Point(360, 76)
        Me.cb그룹식별자.Name = "cb그룹식별자"
        Me.cb그룹식별자.Size = New System.Drawing.Size(121, 20)
        Me.cb그룹식별자.TabIndex = 17
        Me.cb그룹식별자.Text = "ComboBox1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(272, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "그룹식별자:"
        '
        'chk보조장출력
        '
        Me.chk보조장출력.Enabled = False
        Me.chk보조장출력.Location = New System.Drawing.Point(364, 100)
        Me.chk보조장출력.Name = "chk보조장출력"
        Me.chk보조장출력.Size = New System.Drawing.Size(88, 20)
        Me.chk보조장출력.TabIndex = 19
        Me.chk보조장출력.Text = "보조장출력"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(496, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "재무제표라벨:"
        '
        'ed재무제표라벨
        '
        Me.ed재무제표라벨.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed재무제표라벨.Location = New System.Drawing.Point(588, 4)
        Me.ed재무제표라벨.Name = "ed재무제표라벨"
        Me.ed재무제표라벨.ReadOnly = True
        Me.ed재무제표라벨.Size = New System.Drawing.Size(120, 21)
        Me.ed재무제표라벨.TabIndex = 20
        Me.ed재무제표라벨.Text = "TextBox1"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(272, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 16)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "분류레벨:"
        '
        'cb분류레벨
        '
        Me.cb분류레벨.Enabled = False
        Me.cb분류레벨.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cb분류레벨.Location = New System.Drawing.Point(360, 4)
        Me.cb분류레벨.Name = "cb분류레벨"
        Me.cb분류레벨.Size = New System.Drawing.Size(121, 20)
        Me.cb분류레벨.TabIndex = 14
        Me.cb분류레벨.Text = "ComboBox1"
        '
        'chk수정가능여부
        '
        Me.chk수정가능여부.Enabled = False
        Me.chk수정가능여부.Location = New System.Drawing.Point(604, 100)
        Me.chk수정가능여부.Name = "chk수정가능여부"
        Me.chk수정가능여부.Size = New System.Drawing.Size(104, 20)
        Me.chk수정가능여부.TabIndex = 25
        Me.chk수정가능여부.Text = "수정가능여부"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(724, 100)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(84, 20)
        Me.chk폐기여부.TabIndex = 34
        Me.chk폐기여부.Text = "폐기여부"
        '
        'ed등록일자
        '
        Me.ed등록일자.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed등록일자.Location = New System.Drawing.Point(812, 4)
        Me.ed등록일자.Name = "ed등록일자"
        Me.ed등록일자.ReadOnly = True
        Me.ed등록일자.Size = New System.Drawing.Size(88, 21)
        Me.ed등록일자.TabIndex = 30
        Me.ed등록일자.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(720, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 16)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "등록일자:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(720, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 16)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "등록자:"
        '
        'ed등록자
        '
        Me.ed등록자.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed등록자.Location = New System.Drawing.Point(812, 28)
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.ReadOnly = True
        Me.ed등록자.Size = New System.Drawing.Size(88, 21)
        Me.ed등록자.TabIndex = 31
        Me.ed등록자.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(720, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "최종수정일자:"
        '
        'ed최종수정자
        '
        Me.ed최종수정자.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed최종수정자.Location = New System.Drawing.Point(812, 76)
        Me.ed최종수정자.Name = "ed최종수정자"
        Me.ed최종수정자.ReadOnly = True
        Me.ed최종수정자.Size = New System.Drawing.Size(88, 21)
        Me.ed최종수정자.TabIndex = 33
        Me.ed최종수정자.Text = "TextBox1"
        '
        'ed최종수정일자
        '
        Me.ed최종수정일자.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed최종수정일자.Location = New System.Drawing.Point(812, 52)
        Me.ed최종수정일자.Name = "ed최종수정일자"
        Me.ed최종수정일자.ReadOnly = True
        Me.ed최종수정일자.Size = New System.Drawing.Size(88, 21)
        Me.ed최종수정일자.TabIndex = 32
        Me.ed최종수정일자.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(720, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(84, 16)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "최종수정자:"
        '
        'chk재무제표항목
        '
        Me.chk재무제표항목.Enabled = False
        Me.chk재무제표항목.Location = New System.Drawing.Point(500, 100)
        Me.chk재무제표항목.Name = "chk재무제표항목"
        Me.chk재무제표항목.Size = New System.Drawing.Size(100, 20)
        Me.chk재무제표항목.TabIndex = 24
        Me.chk재무제표항목.Text = "재무제표항목"
        '
        'spread계정과목
        '
        Me.spread계정과목.ContextMenu = Me.ContextMenu1
        Me.spread계정과목.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread계정과목.Location = New System.Drawing.Point(0, 80)
        Me.spread계정과목.Name = "spread계정과목"
        Me.spread계정과목.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread계정과목_Sheet1})
        Me.spread계정과목.Size = New System.Drawing.Size(964, 371)
        Me.spread계정과목.TabIndex = 2
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem9, Me.MenuItem4})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "추가"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "수정"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "조회"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 3
        Me.MenuItem9.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "폐기"
        '
        'spread계정과목_Sheet1
        '
        Me.spread계정과목_Sheet1.Reset()
        Me.spread계정과목_Sheet1.ColumnCount = 18
        Me.spread계정과목_Sheet1.RowCount = 1
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread계정과목_Sheet1.Cells.Get(0, 7).CellType = NumberCellType1
        Me.spread계정과목_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread계정과목_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread계정과목_Sheet1.Cells.Get(0, 7).ParseFormatString = "E"
        Me.spread계정과목_Sheet1.Cells.Get(0, 7).Text = "123,456,789,012"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread계정과목_Sheet1.Cells.Get(0, 8).CellType = NumberCellType2
        Me.spread계정과목_Sheet1.Cells.Get(0, 8).Text = "123,456,789,012"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread계정과목_Sheet1.Cells.Get(0, 9).CellType = NumberCellType3
        Me.spread계정과목_Sheet1.Cells.Get(0, 9).Text = "123,456,789,012"
        Me.spread계정과목_Sheet1.Cells.Get(0, 13).Border = LineBorder1
        Me.spread계정과목_Sheet1.Cells.Get(0, 13).Formula = "0"
        Me.spread계정과목_Sheet1.Cells.Get(0, 13).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread계정과목_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread계정과목_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread계정과목_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread계정과목_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread계정과목_Sheet1.Cells.Get(0, 13).Text = "0"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "그룹"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "내부코드"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "계정코드"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "계정명"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "차대"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "차변 기초금액"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "대변 기초금액"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "기초잔액"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "차변합계"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "대변합계"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "잔액"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "수정가능"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "폐기여부"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "비고"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "분류레벨"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "ID"
        Me.spread계정과목_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread계정과목_Sheet1.Columns.Get(0).Label = "분류"
        Me.spread계정과목_Sheet1.Columns.Get(0).Width = 35.0!
        Me.spread계정과목_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread계정과목_Sheet1.Columns.Get(1).Width = 105.0!
        Me.spread계정과목_Sheet1.Columns.Get(2).Label = "그룹"
        Me.spread계정과목_Sheet1.Columns.Get(2).Width = 98.0!
        Me.spread계정과목_Sheet1.Columns.Get(3).Label = "내부코드"
        Me.spread계정과목_Sheet1.Columns.Get(3).Width = 62.0!
        Me.spread계정과목_Sheet1.Columns.Get(4).Label = "계정코드"
        Me.spread계정과목_Sheet1.Columns.Get(4).Width = 82.0!
        Me.spread계정과목_Sheet1.Columns.Get(5).Label = "계정명"
        Me.spread계정과목_Sheet1.Columns.Get(5).Width = 109.0!
        Me.spread계정과목_Sheet1.Columns.Get(6).Label = "차대"
        Me.spread계정과목_Sheet1.Columns.Get(6).Width = 41.0!
        Me.spread계정과목_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.PapayaWhip
        NumberCellType4.Separator = ","
        NumberCellType4.ShowSeparator = True
        Me.spread계정과목_Sheet1.Columns.Get(7).CellType = NumberCellType4
        Me.spread계정과목_Sheet1.Columns.Get(7).ForeColor = System.Drawing.Color.Green
        Me.spread계정과목_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spread계정과목_Sheet1.Columns.Get(7).Label = "차변 기초금액"
        Me.spread계정과목_Sheet1.Columns.Get(7).Width = 110.0!
        Me.spread계정과목_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.PapayaWhip
        NumberCellType5.Separator = ","
        NumberCellType5.ShowSeparator = True
        Me.spread계정과목_Sheet1.Columns.Get(8).CellType = NumberCellType5
        Me.spread계정과목_Sheet1.Columns.Get(8).ForeColor = System.Drawing.Color.Green
        Me.spread계정과목_Sheet1.Columns.Get(8).Label = "대변 기초금액"
        Me.spread계정과목_Sheet1.Columns.Get(8).Width = 110.0!
        Me.spread계정과목_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.PapayaWhip
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread계정과목_Sheet1.Columns.Get(9).CellType = NumberCellType6
        Me.spread계정과목_Sheet1.Columns.Get(9).ForeColor = System.Drawing.Color.Green
        Me.spread계정과목_Sheet1.Columns.Get(9).Label = "기초잔액"
        Me.spread계정과목_Sheet1.Columns.Get(9).Width = 110.0!
        Me.spread계정과목_Sheet1.Columns.Get(10).Label = "차변합계"
        Me.spread계정과목_Sheet1.Columns.Get(10).Width = 100.0!
        Me.spread계정과목_Sheet1.Columns.Get(11).Label = "대변합계"
        Me.spread계정과목_Sheet1.Columns.Get(11).Width = 100.0!
        Me.spread계정과목_Sheet1.Columns.Get(12).Label = "잔액"
        Me.spread계정과목_Sheet1.Columns.Get(12).Width = 100.0!
        Me.spread계정과목_Sheet1.Columns.Get(13).CellType = CheckBoxCellType1
        Me.spread계정과목_Sheet1.Columns.Get(13).Label = "수정가능"
        Me.spread계정과목_Sheet1.Columns.Get(13).Width = 35.0!
        Me.spread계정과목_Sheet1.Columns.Get(14).Label = "폐기여부"
        Me.spread계정과목_Sheet1.Columns.Get(14).Width = 32.0!
        Me.spread계정과목_Sheet1.Columns.Get(15).Label = "비고"
        Me.spread계정과목_Sheet1.Columns.Get(15).Width = 112.0!
        Me.spread계정과목_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread계정과목_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread계정과목_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.GroupBox1)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.schk수정가능)
        Me.pnl검색조건.Controls.Add(Me.schk수정불가)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.Label18)
        Me.pnl검색조건.Controls.Add(Me.chk기초잔액)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(964, 53)
        Me.pnl검색조건.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb기초잔액)
        Me.GroupBox1.Controls.Add(Me.rb현잔액)
        Me.GroupBox1.Location = New System.Drawing.Point(776, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(172, 44)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "인쇄 옵션"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn검색.Location = New System.Drawing.Point(456, 16)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(72, 24)
        Me.btn검색.TabIndex = 11
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(336, 16)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(120, 21)
        Me.ed검색어.TabIndex = 10
        Me.ed검색어.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(284, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "검색어:"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(180, 16)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(104, 20)
        Me.schk폐기여부.TabIndex = 3
        Me.schk폐기여부.Text = "폐기된 자료"
        '
        'schk수정가능
        '
        Me.schk수정가능.Checked = True
        Me.schk수정가능.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk수정가능.Location = New System.Drawing.Point(12, 16)
        Me.schk수정가능.Name = "schk수정가능"
        Me.schk수정가능.Size = New System.Drawing.Size(84, 20)
        Me.schk수정가능.TabIndex = 1
        Me.schk수정가능.Text = "수정 가능"
        '
        'schk수정불가
        '
        Me.schk수정불가.Checked = True
        Me.schk수정불가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk수정불가.Location = New System.Drawing.Point(96, 16)
        Me.schk수정불가.Name = "schk수정불가"
        Me.schk수정불가.Size = New System.Drawing.Size(84, 20)
        Me.schk수정불가.TabIndex = 2
        Me.schk수정불가.Text = "수정 불가"
        '
        'ed자료개수
        '
        Me.ed자료개수.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed자료개수.Location = New System.Drawing.Point(600, 16)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(68, 21)
        Me.ed자료개수.TabIndex = 12
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = "TextBox1"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(540, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "자료개수:"
        '
        'chk기초잔액
        '
        Me.chk기초잔액.ForeColor = System.Drawing.Color.Green
        Me.chk기초잔액.Location = New System.Drawing.Point(676, 16)
        Me.chk기초잔액.Name = "chk기초잔액"
        Me.chk기초잔액.Size = New System.Drawing.Size(76, 20)
        Me.chk기초잔액.TabIndex = 20
        Me.chk기초잔액.Text = "기초잔액"
        '
        'MainToolbarsManager
        '
        Me.MainToolbarsManager.DesignerFlags = 1
        Me.MainToolbarsManager.DockWithinContainer = Me
        Me.MainToolbarsManager.ImageListSmall = Me.ImageList1
        Me.MainToolbarsManager.ShowFullMenusDelay = 500
        Me.MainToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "utbm1"
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10})
        Me.MainToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = 7
        ButtonTool11.SharedProps.AppearancesLarge.Appearance = Appearance2
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool11.SharedProps.Caption = "수정(Ent)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool12.SharedProps.Caption = "조회(Spc)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = 6
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool13.SharedProps.Caption = "폐기(F4)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool14.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool15.SharedProps.Caption = "엑셀저장"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool16.SharedProps.Caption = "명세서(F9)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool17.SharedProps.Caption = "계산서(F10)"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool18.SharedProps.Caption = "기초잔액등록"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool19.SharedProps.Caption = "닫기"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = 5
        PopupMenuTool1.SharedProps.AppearancesSmall.Appearance = Appearance12
        PopupMenuTool1.SharedProps.Caption = "신규"
        PopupMenuTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool25.InstanceProps.IsFirstInGroup = True
        ButtonTool29.InstanceProps.IsFirstInGroup = True
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32})
        Appearance13.ForeColor = System.Drawing.Color.Red
        ButtonTool33.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool33.SharedProps.Caption = "입금전표"
        ButtonTool33.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Appearance14.ForeColor = System.Drawing.Color.Blue
        ButtonTool34.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool34.SharedProps.Caption = "출금전표"
        ButtonTool34.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        ButtonTool35.SharedProps.Caption = "매입전표"
        ButtonTool35.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        ButtonTool36.SharedProps.Caption = "매출전표"
        ButtonTool36.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool37.SharedProps.Caption = "대체전표"
        ButtonTool38.SharedProps.Caption = "AS입고"
        ButtonTool39.SharedProps.Caption = "AS출고"
        ButtonTool40.SharedProps.Caption = "AS교체"
        ButtonTool41.SharedProps.Caption = "AS선출고"
        ButtonTool42.SharedProps.Caption = "데모수탁"
        ButtonTool43.SharedProps.Caption = "데모위탁"
        ButtonTool44.SharedProps.Caption = "판매수탁"
        ButtonTool45.SharedProps.Caption = "판매위탁"
        ButtonTool46.SharedProps.Caption = "재고조정"
        Appearance15.Image = 5
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool47.SharedProps.Caption = "신규"
        ButtonTool47.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool48.SharedProps.Caption = "인쇄(F9)"
        ButtonTool48.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool49.SharedProps.Caption = "기초잔액집계"
        ButtonTool49.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool50.SharedProps.Caption = "미리보기"
        ButtonTool50.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool51.SharedProps.Caption = "계정분류"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool52.SharedProps.Caption = "계정그룹"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.MainToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, PopupMenuTool1, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(964, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.MainToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 583)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(964, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.MainToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 556)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.MainToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(964, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 556)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(154, 154)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'AccountSubjectForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(964, 605)
        Me.Controls.Add(Me.spread계정과목)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnlInputItem)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6400"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ScreenId
        Me.pnlInputItem.ResumeLayout(False)
        CType(Me.spread계정과목, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계정과목_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.MainToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
