Partial Class BankAccountForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("관련정보")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("기초잔액")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("출력")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BankAccountForm))
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액등록")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4790a617-9007-46a4-92bb-ea51651ca013")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행정보")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("기초잔액")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액등록")
        Dim ButtonTool10_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("출력")
        Dim ButtonTool11_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool13_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool14_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("관련정보")
        Dim ButtonTool15_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행정보")
        Dim ButtonTool16_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("예금종류")
        Dim ButtonTool17_1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("예금종류")
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlInputItem = New System.Windows.Forms.Panel()
        Me.ed은행명 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ed계좌번호 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ed계좌명 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ed예금주 = New System.Windows.Forms.TextBox()
        Me.ed이자율 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ed대출한도 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed전화번호 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ed비고 = New System.Windows.Forms.TextBox()
        Me.ed거래처 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ed기초잔액 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ed등록일자 = New System.Windows.Forms.TextBox()
        Me.ed등록자 = New System.Windows.Forms.TextBox()
        Me.ed수정자 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ed수정일자 = New System.Windows.Forms.TextBox()
        Me.spread은행계좌 = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm입출금내역조회 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.pm추가 = New System.Windows.Forms.MenuItem()
        Me.pm수정 = New System.Windows.Forms.MenuItem()
        Me.pm조회 = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.pm폐기 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.pm미리보기 = New System.Windows.Forms.MenuItem()
        Me.pm인쇄 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.spread은행계좌_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.dt기준일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ed자료개수 = New System.Windows.Forms.TextBox()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.ed기초잔액합계 = New System.Windows.Forms.TextBox()
        Me.cb예금종류 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ed현잔액합계 = New System.Windows.Forms.TextBox()
        Me.chk기타 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ed차입금합계 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ed예금합계 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chk기초잔액 = New System.Windows.Forms.CheckBox()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnlInputItem.SuspendLayout()
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 581)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar1.TabIndex = 8
        Me.StatusBar1.Text = "StatusBar1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(COL_폐기여부, COL_폐기여부)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'pnlInputItem
        '
        Me.pnlInputItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInputItem.Controls.Add(Me.ed은행명)
        Me.pnlInputItem.Controls.Add(Me.Label3)
        Me.pnlInputItem.Controls.Add(Me.Label4)
        Me.pnlInputItem.Controls.Add(Me.ed계좌번호)
        Me.pnlInputItem.Controls.Add(Me.Label5)
        Me.pnlInputItem.Controls.Add(Me.ed계좌명)
        Me.pnlInputItem.Controls.Add(Me.Label6)
        Me.pnlInputItem.Controls.Add(Me.ed예금주)
        Me.pnlInputItem.Controls.Add(Me.ed이자율)
        Me.pnlInputItem.Controls.Add(Me.Label7)
        Me.pnlInputItem.Controls.Add(Me.ed대출한도)
        Me.pnlInputItem.Controls.Add(Me.Label9)
        Me.pnlInputItem.Controls.Add(Me.Label10)
        Me.pnlInputItem.Controls.Add(Me.ed전화번호)
        Me.pnlInputItem.Controls.Add(Me.Label1)
        Me.pnlInputItem.Controls.Add(Me.ed비고)
        Me.pnlInputItem.Controls.Add(Me.ed거래처)
        Me.pnlInputItem.Controls.Add(Me.Label12)
        Me.pnlInputItem.Controls.Add(Me.Label13)
        Me.pnlInputItem.Controls.Add(Me.ed기초잔액)
        Me.pnlInputItem.Controls.Add(Me.Label14)
        Me.pnlInputItem.Controls.Add(Me.ed등록일자)
        Me.pnlInputItem.Controls.Add(Me.ed등록자)
        Me.pnlInputItem.Controls.Add(Me.ed수정자)
        Me.pnlInputItem.Controls.Add(Me.Label15)
        Me.pnlInputItem.Controls.Add(Me.ed수정일자)
        Me.pnlInputItem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInputItem.Location = New System.Drawing.Point(0, 489)
        Me.pnlInputItem.Name = "pnlInputItem"
        Me.pnlInputItem.Size = New System.Drawing.Size(1016, 92)
        Me.pnlInputItem.TabIndex = COL_현잔액
        '
        'ed은행명
        '
        Me.ed은행명.Location = New System.Drawing.Point(72, 8)
        Me.ed은행명.Name = "ed은행명"
        Me.ed은행명.ReadOnly = True
        Me.ed은행명.Size = New System.Drawing.Size(184, COL_COUNT)
        Me.ed은행명.TabIndex = 3
        Me.ed은행명.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, COL_등록일자)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label3.TabIndex = COL_개설번호
        Me.Label3.Text = "은행명:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label4.TabIndex = COL_개설번호
        Me.Label4.Text = "계좌번호:"
        '
        'ed계좌번호
        '
        Me.ed계좌번호.Location = New System.Drawing.Point(72, 32)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.ReadOnly = True
        Me.ed계좌번호.Size = New System.Drawing.Size(184, COL_COUNT)
        Me.ed계좌번호.TabIndex = 4
        Me.ed계좌번호.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label5.TabIndex = COL_개설번호
        Me.Label5.Text = "계좌명:"
        '
        'ed계좌명
        '
        Me.ed계좌명.Location = New System.Drawing.Point(72, 56)
        Me.ed계좌명.Name = "ed계좌명"
        Me.ed계좌명.ReadOnly = True
        Me.ed계좌명.Size = New System.Drawing.Size(184, COL_COUNT)
        Me.ed계좌명.TabIndex = 5
        Me.ed계좌명.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(268, COL_등록일자)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label6.TabIndex = COL_개설번호
        Me.Label6.Text = "예금주:"
        '
        'ed예금주
        '
        Me.ed예금주.Location = New System.Drawing.Point(332, 8)
        Me.ed예금주.Name = "ed예금주"
        Me.ed예금주.ReadOnly = True
        Me.ed예금주.Size = New System.Drawing.Size(116, COL_COUNT)
        Me.ed예금주.TabIndex = 6
        Me.ed예금주.Text = "TextBox1"
        '
        'ed이자율
        '
        Me.ed이자율.Location = New System.Drawing.Point(332, 32)
        Me.ed이자율.Name = "ed이자율"
        Me.ed이자율.ReadOnly = True
        Me.ed이자율.Size = New System.Drawing.Size(116, COL_COUNT)
        Me.ed이자율.TabIndex = 7
        Me.ed이자율.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(268, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label7.TabIndex = COL_개설번호
        Me.Label7.Text = "이자율:"
        '
        'ed대출한도
        '
        Me.ed대출한도.Location = New System.Drawing.Point(332, 56)
        Me.ed대출한도.Name = "ed대출한도"
        Me.ed대출한도.ReadOnly = True
        Me.ed대출한도.Size = New System.Drawing.Size(116, COL_COUNT)
        Me.ed대출한도.TabIndex = 8
        Me.ed대출한도.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(268, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label9.TabIndex = COL_개설번호
        Me.Label9.Text = "대출한도:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(468, COL_등록일자)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label10.TabIndex = COL_개설번호
        Me.Label10.Text = "전화번호:"
        '
        'ed전화번호
        '
        Me.ed전화번호.Location = New System.Drawing.Point(532, 8)
        Me.ed전화번호.Name = "ed전화번호"
        Me.ed전화번호.ReadOnly = True
        Me.ed전화번호.Size = New System.Drawing.Size(144, COL_COUNT)
        Me.ed전화번호.TabIndex = 9
        Me.ed전화번호.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(468, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label1.TabIndex = COL_개설번호
        Me.Label1.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(532, 36)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.ReadOnly = True
        Me.ed비고.Size = New System.Drawing.Size(144, COL_COUNT)
        Me.ed비고.TabIndex = COL_현잔액
        Me.ed비고.Text = "TextBox1"
        '
        'ed거래처
        '
        Me.ed거래처.Location = New System.Drawing.Point(532, 60)
        Me.ed거래처.Name = "ed거래처"
        Me.ed거래처.ReadOnly = True
        Me.ed거래처.Size = New System.Drawing.Size(144, COL_COUNT)
        Me.ed거래처.TabIndex = 9
        Me.ed거래처.Text = "TextBox1"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(464, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label12.TabIndex = COL_개설번호
        Me.Label12.Text = "거래처:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(692, COL_등록일자)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label13.TabIndex = COL_개설번호
        Me.Label13.Text = "기초잔액:"
        '
        'ed기초잔액
        '
        Me.ed기초잔액.Location = New System.Drawing.Point(760, 8)
        Me.ed기초잔액.Name = "ed기초잔액"
        Me.ed기초잔액.ReadOnly = True
        Me.ed기초잔액.Size = New System.Drawing.Size(144, COL_COUNT)
        Me.ed기초잔액.TabIndex = 9
        Me.ed기초잔액.Text = "TextBox1"
        Me.ed기초잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(692, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label14.TabIndex = COL_개설번호
        Me.Label14.Text = "등록일자:"
        '
        'ed등록일자
        '
        Me.ed등록일자.Location = New System.Drawing.Point(760, 32)
        Me.ed등록일자.Name = "ed등록일자"
        Me.ed등록일자.ReadOnly = True
        Me.ed등록일자.Size = New System.Drawing.Size(72, COL_COUNT)
        Me.ed등록일자.TabIndex = 9
        Me.ed등록일자.Text = "2004-12-31"
        '
        'ed등록자
        '
        Me.ed등록자.Location = New System.Drawing.Point(836, 32)
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.ReadOnly = True
        Me.ed등록자.Size = New System.Drawing.Size(68, COL_COUNT)
        Me.ed등록자.TabIndex = 9
        Me.ed등록자.Text = "2004-12-31"
        '
        'ed수정자
        '
        Me.ed수정자.Location = New System.Drawing.Point(836, 56)
        Me.ed수정자.Name = "ed수정자"
        Me.ed수정자.ReadOnly = True
        Me.ed수정자.Size = New System.Drawing.Size(68, COL_COUNT)
        Me.ed수정자.TabIndex = 9
        Me.ed수정자.Text = "2004-12-31"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(692, 60)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label15.TabIndex = COL_개설번호
        Me.Label15.Text = "수정일자:"
        '
        'ed수정일자
        '
        Me.ed수정일자.Location = New System.Drawing.Point(760, 56)
        Me.ed수정일자.Name = "ed수정일자"
        Me.ed수정일자.ReadOnly = True
        Me.ed수정일자.Size = New System.Drawing.Size(72, COL_COUNT)
        Me.ed수정일자.TabIndex = 9
        Me.ed수정일자.Text = "2004-12-31"
        '
        'spread은행계좌
        '
        Me.spread은행계좌.ContextMenu = Me.ContextMenu1
        Me.spread은행계좌.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread은행계좌.Location = New System.Drawing.Point(0, 80)
        Me.spread은행계좌.Name = "spread은행계좌"
        Me.spread은행계좌.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread은행계좌_Sheet1})
        Me.spread은행계좌.Size = New System.Drawing.Size(1016, 409)
        Me.spread은행계좌.TabIndex = 5
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm입출금내역조회, Me.MenuItem2, Me.pm추가, Me.pm수정, Me.pm조회, Me.MenuItem9, Me.pm폐기, Me.MenuItem5, Me.pm미리보기, Me.pm인쇄, Me.MenuItem3})
        '
        'pm입출금내역조회
        '
        Me.pm입출금내역조회.Index = 0
        Me.pm입출금내역조회.Text = "입출금내역 조회"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'pm추가
        '
        Me.pm추가.Index = 2
        Me.pm추가.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.pm추가.Text = "계좌 추가"
        '
        'pm수정
        '
        Me.pm수정.Index = 3
        Me.pm수정.Text = "계좌 수정"
        '
        'pm조회
        '
        Me.pm조회.Index = 4
        Me.pm조회.Text = "계좌정보 조회"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "-"
        '
        'pm폐기
        '
        Me.pm폐기.Index = 6
        Me.pm폐기.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.pm폐기.Text = "계좌 폐기"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 7
        Me.MenuItem5.Text = "-"
        '
        'pm미리보기
        '
        Me.pm미리보기.Index = 8
        Me.pm미리보기.Text = "미리보기"
        '
        'pm인쇄
        '
        Me.pm인쇄.Index = 9
        Me.pm인쇄.Shortcut = System.Windows.Forms.Shortcut.F9
        Me.pm인쇄.Text = "인쇄"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = COL_현잔액
        Me.MenuItem3.Text = ""
        '
        'spread은행계좌_Sheet1
        '
        Me.spread은행계좌_Sheet1.Reset()
        Me.spread은행계좌_Sheet1.ColumnCount = COL_COUNT
        Me.spread은행계좌_Sheet1.RowCount = 1
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread은행계좌_Sheet1.Cells.Get(0, 9).CellType = NumberCellType1
        Me.spread은행계좌_Sheet1.Cells.Get(0, 9).Text = "123,456,789,012"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread은행계좌_Sheet1.Cells.Get(0, COL_현잔액).CellType = NumberCellType2
        Me.spread은행계좌_Sheet1.Cells.Get(0, COL_현잔액).Text = "123,456,789,012"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "은행명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "예금종류"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "계좌번호"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "계좌명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "예금주"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "전화"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "이자율"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "대출한도"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "계정명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "기초잔액"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_현잔액).Text = "잔액"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_비고).Text = "비고"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_등록일자).Text = "등록일"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_등록자).Text = "등록자"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_최종수정일자).Text = "수정일"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_최종수정자).Text = "수정자"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_폐기여부).Text = "폐기"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_ID).Text = "ID"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_은행코드).Text = "은행코드"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, COL_개설번호).Text = "개설번호"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "계정코드"
        Me.spread은행계좌_Sheet1.Columns.Get(0).Label = "은행명"
        Me.spread은행계좌_Sheet1.Columns.Get(0).Width = 65.0!
        Me.spread은행계좌_Sheet1.Columns.Get(1).Label = "예금종류"
        Me.spread은행계좌_Sheet1.Columns.Get(1).Width = 75.0!
        Me.spread은행계좌_Sheet1.Columns.Get(2).Label = "계좌번호"
        Me.spread은행계좌_Sheet1.Columns.Get(2).Width = 141.0!
        Me.spread은행계좌_Sheet1.Columns.Get(3).Label = "계좌명"
        Me.spread은행계좌_Sheet1.Columns.Get(3).Width = 135.0!
        Me.spread은행계좌_Sheet1.Columns.Get(5).Label = "전화"
        Me.spread은행계좌_Sheet1.Columns.Get(5).Width = 95.0!
        Me.spread은행계좌_Sheet1.Columns.Get(6).Label = "이자율"
        Me.spread은행계좌_Sheet1.Columns.Get(6).Width = 48.0!
        Me.spread은행계좌_Sheet1.Columns.Get(7).Label = "대출한도"
        Me.spread은행계좌_Sheet1.Columns.Get(7).Width = 104.0!
        Me.spread은행계좌_Sheet1.Columns.Get(8).Label = "계정명"
        Me.spread은행계좌_Sheet1.Columns.Get(8).Width = 74.0!
        Me.spread은행계좌_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread은행계좌_Sheet1.Columns.Get(9).ForeColor = System.Drawing.Color.Green
        Me.spread은행계좌_Sheet1.Columns.Get(9).Label = "기초잔액"
        Me.spread은행계좌_Sheet1.Columns.Get(9).Width = 103.0!
        Me.spread은행계좌_Sheet1.Columns.Get(COL_현잔액).Label = "잔액"
        Me.spread은행계좌_Sheet1.Columns.Get(COL_현잔액).Width = 103.0!
        Me.spread은행계좌_Sheet1.Columns.Get(COL_비고).Label = "비고"
        Me.spread은행계좌_Sheet1.Columns.Get(COL_비고).Width = 134.0!
        Me.spread은행계좌_Sheet1.Columns.Get(COL_등록일자).Label = "등록일"
        Me.spread은행계좌_Sheet1.Columns.Get(COL_등록일자).Width = 98.0!
        Me.spread은행계좌_Sheet1.Columns.Get(COL_최종수정일자).Label = "수정일"
        Me.spread은행계좌_Sheet1.Columns.Get(COL_최종수정일자).Width = 105.0!
        Me.spread은행계좌_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread은행계좌_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread은행계좌_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.dt기준일자)
        Me.pnl검색조건.Controls.Add(Me.Label19)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed기초잔액합계)
        Me.pnl검색조건.Controls.Add(Me.cb예금종류)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.chk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.Label11)
        Me.pnl검색조건.Controls.Add(Me.ed현잔액합계)
        Me.pnl검색조건.Controls.Add(Me.chk기타)
        Me.pnl검색조건.Controls.Add(Me.Label16)
        Me.pnl검색조건.Controls.Add(Me.ed차입금합계)
        Me.pnl검색조건.Controls.Add(Me.Label17)
        Me.pnl검색조건.Controls.Add(Me.ed예금합계)
        Me.pnl검색조건.Controls.Add(Me.Label18)
        Me.pnl검색조건.Controls.Add(Me.chk기초잔액)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 53)
        Me.pnl검색조건.TabIndex = COL_비고
        '
        'dt기준일자
        '
        Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt기준일자.Location = New System.Drawing.Point(164, 28)
        Me.dt기준일자.Name = "dt기준일자"
        Me.dt기준일자.Size = New System.Drawing.Size(92, COL_COUNT)
        Me.dt기준일자.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(100, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "기준일자:"
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(420, 4)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(44, COL_COUNT)
        Me.ed자료개수.TabIndex = 5
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = "TextBox1"
        Me.ed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(COL_폐기여부, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(260, 28)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(88, 24)
        Me.btn검색.TabIndex = 5
        Me.btn검색.Text = "새로고침"
        '
        'ed기초잔액합계
        '
        Me.ed기초잔액합계.Location = New System.Drawing.Point(560, 4)
        Me.ed기초잔액합계.Name = "ed기초잔액합계"
        Me.ed기초잔액합계.ReadOnly = True
        Me.ed기초잔액합계.Size = New System.Drawing.Size(124, COL_COUNT)
        Me.ed기초잔액합계.TabIndex = 4
        Me.ed기초잔액합계.TabStop = False
        Me.ed기초잔액합계.Text = "123,456,789,012"
        Me.ed기초잔액합계.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cb예금종류
        '
        Me.cb예금종류.Location = New System.Drawing.Point(164, 4)
        Me.cb예금종류.MaxDropDownItems = 20
        Me.cb예금종류.Name = "cb예금종류"
        Me.cb예금종류.Size = New System.Drawing.Size(184, 20)
        Me.cb예금종류.TabIndex = 3
        Me.cb예금종류.Text = "ComboBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(100, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, COL_폐기여부)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "예금종류:"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(356, 28)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(88, 20)
        Me.chk폐기여부.TabIndex = 2
        Me.chk폐기여부.Text = "폐기된자료"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(472, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, COL_폐기여부)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "기초잔액합계:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(692, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, COL_폐기여부)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "현잔액합계:"
        '
        'ed현잔액합계
        '
        Me.ed현잔액합계.Location = New System.Drawing.Point(768, 4)
        Me.ed현잔액합계.Name = "ed현잔액합계"
        Me.ed현잔액합계.ReadOnly = True
        Me.ed현잔액합계.Size = New System.Drawing.Size(124, COL_COUNT)
        Me.ed현잔액합계.TabIndex = 4
        Me.ed현잔액합계.TabStop = False
        Me.ed현잔액합계.Text = "TextBox1"
        Me.ed현잔액합계.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk기타
        '
        Me.chk기타.ForeColor = System.Drawing.Color.Green
        Me.chk기타.Location = New System.Drawing.Point(COL_폐기여부, 28)
        Me.chk기타.Name = "chk기타"
        Me.chk기타.Size = New System.Drawing.Size(48, 20)
        Me.chk기타.TabIndex = 2
        Me.chk기타.Text = "기타"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(472, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, COL_폐기여부)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "차입금합계:"
        '
        'ed차입금합계
        '
        Me.ed차입금합계.Location = New System.Drawing.Point(560, 28)
        Me.ed차입금합계.Name = "ed차입금합계"
        Me.ed차입금합계.ReadOnly = True
        Me.ed차입금합계.Size = New System.Drawing.Size(124, COL_COUNT)
        Me.ed차입금합계.TabIndex = 4
        Me.ed차입금합계.TabStop = False
        Me.ed차입금합계.Text = "TextBox1"
        Me.ed차입금합계.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(692, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, COL_폐기여부)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "예금합계:"
        '
        'ed예금합계
        '
        Me.ed예금합계.Location = New System.Drawing.Point(768, 28)
        Me.ed예금합계.Name = "ed예금합계"
        Me.ed예금합계.ReadOnly = True
        Me.ed예금합계.Size = New System.Drawing.Size(124, COL_COUNT)
        Me.ed예금합계.TabIndex = 4
        Me.ed예금합계.TabStop = False
        Me.ed예금합계.Text = "TextBox1"
        Me.ed예금합계.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(356, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, COL_폐기여부)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "자료개수:"
        '
        'chk기초잔액
        '
        Me.chk기초잔액.ForeColor = System.Drawing.Color.Green
        Me.chk기초잔액.Location = New System.Drawing.Point(COL_폐기여부, 4)
        Me.chk기초잔액.Name = "chk기초잔액"
        Me.chk기초잔액.Size = New System.Drawing.Size(76, 20)
        Me.chk기초잔액.TabIndex = 1
        Me.chk기초잔액.Text = "기초잔액"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(589, 380)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(739, 22)
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "utbm1"
        PopupMenuTool1.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.InstanceProps.IsFirstInGroup = True
        PopupMenuTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, PopupMenuTool1, PopupMenuTool2, PopupMenuTool3, ButtonTool10})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = 7
        ButtonTool11.SharedProps.AppearancesLarge.Appearance = Appearance2
        Appearance14.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool11.SharedProps.Caption = "수정(Ent)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool12.SharedProps.Caption = "조회(Spc)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool13.SharedProps.Caption = "폐기(F4)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool14.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool43.SharedProps.Caption = "엑셀저장"
        ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool5.SharedProps.Caption = "명세서(F9)"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool6.SharedProps.Caption = "계산서(F10)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance9.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool7.SharedProps.Caption = "기초잔액등록"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool8.SharedProps.Caption = "닫기"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = 5
        PopupMenuTool4.SharedProps.AppearancesSmall.Appearance = Appearance11
        PopupMenuTool4.SharedProps.Caption = "신규"
        PopupMenuTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool24.InstanceProps.IsFirstInGroup = True
        ButtonTool26.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27})
        Appearance12.ForeColor = System.Drawing.Color.Red
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool28.SharedProps.Caption = "입금전표"
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Appearance13.ForeColor = System.Drawing.Color.Blue
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool29.SharedProps.Caption = "출금전표"
        ButtonTool29.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        ButtonTool30.SharedProps.Caption = "매입전표"
        ButtonTool30.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        ButtonTool31.SharedProps.Caption = "매출전표"
        ButtonTool31.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool32.SharedProps.Caption = "대체전표"
        ButtonTool33.SharedProps.Caption = "AS입고"
        ButtonTool34.SharedProps.Caption = "AS출고"
        ButtonTool35.SharedProps.Caption = "AS교체"
        ButtonTool36.SharedProps.Caption = "AS선출고"
        ButtonTool37.SharedProps.Caption = "데모수탁"
        ButtonTool38.SharedProps.Caption = "데모위탁"
        ButtonTool39.SharedProps.Caption = "판매수탁"
        ButtonTool40.SharedProps.Caption = "판매위탁"
        ButtonTool41.SharedProps.Caption = "재고조정"
        Appearance15.Image = 5
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool42.SharedProps.Caption = "신규"
        ButtonTool42.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool44.SharedProps.Caption = "인쇄(F9)"
        ButtonTool44.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool45.SharedProps.Caption = "기초잔액집계"
        ButtonTool45.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool46.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool46.SharedProps.Caption = "미리보기"
        ButtonTool46.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool47.SharedProps.Caption = "은행"
        ButtonTool47.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool5.SharedProps.Caption = "기초잔액"
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10_2})
        PopupMenuTool6.SharedProps.Caption = "출력"
        PopupMenuTool6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11_2, ButtonTool13_2, ButtonTool14_2})
        PopupMenuTool7.SharedProps.Caption = "관련정보"
        PopupMenuTool7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15_2, ButtonTool16_2})
        ButtonTool17_1.SharedProps.Caption = "예금종류"
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool43, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, PopupMenuTool4, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, ButtonTool17_1})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 581)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 554)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 554)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(242, 242)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'BankAccountForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, COL_최종수정일자)
        Me.ClientSize = New System.Drawing.Size(1016, 603)
        Me.Controls.Add(Me.spread은행계좌)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnlInputItem)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6200"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "6200-은행계좌 관리"
        Me.pnlInputItem.ResumeLayout(False)
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
