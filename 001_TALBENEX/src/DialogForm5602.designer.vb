<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogForm5602
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ci As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim CellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DialogForm5602))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.lb카드수수료합계 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lb매출손익카드적용 = New System.Windows.Forms.Label
        Me.lb매출손익율3 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.lb상품명 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lb매출금액합계 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lb매출원가합계 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lb매출손익합계 = New System.Windows.Forms.Label
        Me.lb매출손익율 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lb매입금액합계 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lb매출금액합계2 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lb매출원가합계2 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lb매출손익합계2 = New System.Windows.Forms.Label
        Me.lb매출손익율2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm상품별입출고내역 = New System.Windows.Forms.MenuItem
        Me.chk매입 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk매출 = New System.Windows.Forms.CheckBox
        Me.chk분류별소계 = New System.Windows.Forms.CheckBox
        Me.chk품목별집계 = New System.Windows.Forms.CheckBox
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rb거래건별 = New System.Windows.Forms.RadioButton
        Me.rb거래처별 = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.chk담당자별합계 = New System.Windows.Forms.CheckBox
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.chk수량 = New System.Windows.Forms.CheckBox
        Me.chk제조사 = New System.Windows.Forms.CheckBox
        Me.chk단가 = New System.Windows.Forms.CheckBox
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.spread집계표 = New FarPoint.Win.Spread.FpSpread
        Me.spread집계표_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnl고급 = New System.Windows.Forms.Panel
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnl검색조건.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.spread집계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread집계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.lb카드수수료합계)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.lb매출손익카드적용)
        Me.Panel3.Controls.Add(Me.lb매출손익율3)
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.lb매입금액합계)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 463)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(952, 108)
        Me.Panel3.TabIndex = 110
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(576, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "카드수수료합계:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb카드수수료합계
        '
        Me.lb카드수수료합계.Location = New System.Drawing.Point(700, 64)
        Me.lb카드수수료합계.Name = "lb카드수수료합계"
        Me.lb카드수수료합계.Size = New System.Drawing.Size(96, 16)
        Me.lb카드수수료합계.TabIndex = 14
        Me.lb카드수수료합계.Text = "12,345,678,901"
        Me.lb카드수수료합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(576, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 16)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "매출손익(카드적용):"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출손익카드적용
        '
        Me.lb매출손익카드적용.ForeColor = System.Drawing.Color.Red
        Me.lb매출손익카드적용.Location = New System.Drawing.Point(700, 84)
        Me.lb매출손익카드적용.Name = "lb매출손익카드적용"
        Me.lb매출손익카드적용.Size = New System.Drawing.Size(96, 16)
        Me.lb매출손익카드적용.TabIndex = 10
        Me.lb매출손익카드적용.Text = "12,345,678,901"
        Me.lb매출손익카드적용.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb매출손익율3
        '
        Me.lb매출손익율3.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb매출손익율3.Location = New System.Drawing.Point(800, 84)
        Me.lb매출손익율3.Name = "lb매출손익율3"
        Me.lb매출손익율3.Size = New System.Drawing.Size(72, 16)
        Me.lb매출손익율3.TabIndex = 11
        Me.lb매출손익율3.Text = "(99.99%)"
        Me.lb매출손익율3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lb상품명)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(952, 24)
        Me.Panel2.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "품명:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb상품명
        '
        Me.lb상품명.Location = New System.Drawing.Point(56, 4)
        Me.lb상품명.Name = "lb상품명"
        Me.lb상품명.Size = New System.Drawing.Size(860, 16)
        Me.lb상품명.TabIndex = 7
        Me.lb상품명.Text = "Label11"
        Me.lb상품명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lb매출금액합계)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.lb매출원가합계)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lb매출손익합계)
        Me.GroupBox1.Controls.Add(Me.lb매출손익율)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(276, 68)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "세액포함 매출액 기준"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "매출금액합계:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출금액합계
        '
        Me.lb매출금액합계.Location = New System.Drawing.Point(96, 16)
        Me.lb매출금액합계.Name = "lb매출금액합계"
        Me.lb매출금액합계.Size = New System.Drawing.Size(100, 16)
        Me.lb매출금액합계.TabIndex = 0
        Me.lb매출금액합계.Text = "12,345,678,901"
        Me.lb매출금액합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "매출원가합계:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출원가합계
        '
        Me.lb매출원가합계.Location = New System.Drawing.Point(96, 32)
        Me.lb매출원가합계.Name = "lb매출원가합계"
        Me.lb매출원가합계.Size = New System.Drawing.Size(100, 16)
        Me.lb매출원가합계.TabIndex = 0
        Me.lb매출원가합계.Text = "12,345,678,901"
        Me.lb매출원가합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "매출손익합계:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출손익합계
        '
        Me.lb매출손익합계.ForeColor = System.Drawing.Color.Red
        Me.lb매출손익합계.Location = New System.Drawing.Point(96, 48)
        Me.lb매출손익합계.Name = "lb매출손익합계"
        Me.lb매출손익합계.Size = New System.Drawing.Size(100, 16)
        Me.lb매출손익합계.TabIndex = 0
        Me.lb매출손익합계.Text = "12,345,678,901"
        Me.lb매출손익합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb매출손익율
        '
        Me.lb매출손익율.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb매출손익율.Location = New System.Drawing.Point(200, 48)
        Me.lb매출손익율.Name = "lb매출손익율"
        Me.lb매출손익율.Size = New System.Drawing.Size(72, 16)
        Me.lb매출손익율.TabIndex = 0
        Me.lb매출손익율.Text = "(99.99%)"
        Me.lb매출손익율.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(576, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "매입금액합계:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매입금액합계
        '
        Me.lb매입금액합계.Location = New System.Drawing.Point(692, 40)
        Me.lb매입금액합계.Name = "lb매입금액합계"
        Me.lb매입금액합계.Size = New System.Drawing.Size(104, 16)
        Me.lb매입금액합계.TabIndex = 0
        Me.lb매입금액합계.Text = "12,345,678,901"
        Me.lb매입금액합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.lb매출금액합계2)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lb매출원가합계2)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.lb매출손익합계2)
        Me.GroupBox2.Controls.Add(Me.lb매출손익율2)
        Me.GroupBox2.Location = New System.Drawing.Point(292, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(276, 68)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "세액미포함 매출액 기준"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "매출금액합계:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출금액합계2
        '
        Me.lb매출금액합계2.Location = New System.Drawing.Point(96, 16)
        Me.lb매출금액합계2.Name = "lb매출금액합계2"
        Me.lb매출금액합계2.Size = New System.Drawing.Size(104, 16)
        Me.lb매출금액합계2.TabIndex = 0
        Me.lb매출금액합계2.Text = "12,345,678,901"
        Me.lb매출금액합계2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "매출원가합계:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출원가합계2
        '
        Me.lb매출원가합계2.Location = New System.Drawing.Point(96, 32)
        Me.lb매출원가합계2.Name = "lb매출원가합계2"
        Me.lb매출원가합계2.Size = New System.Drawing.Size(104, 16)
        Me.lb매출원가합계2.TabIndex = 0
        Me.lb매출원가합계2.Text = "12,345,678,901"
        Me.lb매출원가합계2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "매출손익합계:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출손익합계2
        '
        Me.lb매출손익합계2.ForeColor = System.Drawing.Color.Red
        Me.lb매출손익합계2.Location = New System.Drawing.Point(96, 48)
        Me.lb매출손익합계2.Name = "lb매출손익합계2"
        Me.lb매출손익합계2.Size = New System.Drawing.Size(104, 16)
        Me.lb매출손익합계2.TabIndex = 0
        Me.lb매출손익합계2.Text = "12,345,678,901"
        Me.lb매출손익합계2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb매출손익율2
        '
        Me.lb매출손익율2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb매출손익율2.Location = New System.Drawing.Point(200, 48)
        Me.lb매출손익율2.Name = "lb매출손익율2"
        Me.lb매출손익율2.Size = New System.Drawing.Size(72, 16)
        Me.lb매출손익율2.TabIndex = 0
        Me.lb매출손익율2.Text = "(99.99%)"
        Me.lb매출손익율2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(816, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "* 금액(세액포함)"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.ContextMenu = Me.ContextMenu1
        Me.pnl검색조건.Controls.Add(Me.chk매입)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.chk매출)
        Me.pnl검색조건.Controls.Add(Me.chk분류별소계)
        Me.pnl검색조건.Controls.Add(Me.chk품목별집계)
        Me.pnl검색조건.Controls.Add(Me.cb영업담당자)
        Me.pnl검색조건.Controls.Add(Me.GroupBox3)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.chk담당자별합계)
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, FSIZE_DEMO)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(952, 61)
        Me.pnl검색조건.TabIndex = 109
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm상품별입출고내역})
        '
        'pm상품별입출고내역
        '
        Me.pm상품별입출고내역.Index = 0
        Me.pm상품별입출고내역.Text = "상품별 입출고 내역"
        '
        'chk매입
        '
        Me.chk매입.Location = New System.Drawing.Point(452, 8)
        Me.chk매입.Name = "chk매입"
        Me.chk매입.Size = New System.Drawing.Size(52, 20)
        Me.chk매입.TabIndex = 6
        Me.chk매입.Text = "매입"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn검색.Location = New System.Drawing.Point(684, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(68, 24)
        Me.btn검색.TabIndex = 11
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(564, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(116, 21)
        Me.ed검색어.TabIndex = 10
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(564, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(516, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "기간:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(760, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "자료 개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(840, 12)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(60, 16)
        Me.lb자료개수.TabIndex = 24
        Me.lb자료개수.Text = "Label11"
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(664, 8)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(652, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "~"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(516, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "검색어:"
        '
        'chk매출
        '
        Me.chk매출.Checked = True
        Me.chk매출.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk매출.Location = New System.Drawing.Point(452, 32)
        Me.chk매출.Name = "chk매출"
        Me.chk매출.Size = New System.Drawing.Size(52, 20)
        Me.chk매출.TabIndex = 7
        Me.chk매출.Text = "매출"
        '
        'chk분류별소계
        '
        Me.chk분류별소계.Location = New System.Drawing.Point(340, 32)
        Me.chk분류별소계.Name = "chk분류별소계"
        Me.chk분류별소계.Size = New System.Drawing.Size(104, 20)
        Me.chk분류별소계.TabIndex = 5
        Me.chk분류별소계.Text = "분류별 소계"
        '
        'chk품목별집계
        '
        Me.chk품목별집계.Location = New System.Drawing.Point(340, 8)
        Me.chk품목별집계.Name = "chk품목별집계"
        Me.chk품목별집계.Size = New System.Drawing.Size(104, 20)
        Me.chk품목별집계.TabIndex = 4
        Me.chk품목별집계.Text = "품목별 집계"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Location = New System.Drawing.Point(72, 8)
        Me.cb영업담당자.MaxDropDownItems = 30
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(84, 20)
        Me.cb영업담당자.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rb거래건별)
        Me.GroupBox3.Controls.Add(Me.rb거래처별)
        Me.GroupBox3.Location = New System.Drawing.Point(164, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(164, 48)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "영업담당 구분"
        '
        'rb거래건별
        '
        Me.rb거래건별.Checked = True
        Me.rb거래건별.Location = New System.Drawing.Point(8, 20)
        Me.rb거래건별.Name = "rb거래건별"
        Me.rb거래건별.Size = New System.Drawing.Size(72, 20)
        Me.rb거래건별.TabIndex = 0
        Me.rb거래건별.TabStop = True
        Me.rb거래건별.Text = "거래건별"
        '
        'rb거래처별
        '
        Me.rb거래처별.Location = New System.Drawing.Point(84, 20)
        Me.rb거래처별.Name = "rb거래처별"
        Me.rb거래처별.Size = New System.Drawing.Size(72, 20)
        Me.rb거래처별.TabIndex = 1
        Me.rb거래처별.Text = "거래처별"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 119
        Me.Label9.Text = "영업사원:"
        '
        'chk담당자별합계
        '
        Me.chk담당자별합계.Location = New System.Drawing.Point(12, 32)
        Me.chk담당자별합계.Name = "chk담당자별합계"
        Me.chk담당자별합계.Size = New System.Drawing.Size(116, 20)
        Me.chk담당자별합계.TabIndex = 2
        Me.chk담당자별합계.Text = "영업사원별 합계"
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(760, 36)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 20
        Me.chk고급.Text = "고급"
        '
        'chk분류명
        '
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(12, 8)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(52, 20)
        Me.chk분류명.TabIndex = 30
        Me.chk분류명.Text = "분류"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(128, 8)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 32
        Me.chk모델명.Text = "모델명"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(192, 8)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(48, 20)
        Me.chk규격.TabIndex = 33
        Me.chk규격.Text = "규격"
        '
        'chk수량
        '
        Me.chk수량.Checked = True
        Me.chk수량.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk수량.ForeColor = System.Drawing.Color.Green
        Me.chk수량.Location = New System.Drawing.Point(244, 8)
        Me.chk수량.Name = "chk수량"
        Me.chk수량.Size = New System.Drawing.Size(48, 20)
        Me.chk수량.TabIndex = 34
        Me.chk수량.Text = "수량"
        '
        'chk제조사
        '
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(64, 8)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk제조사.TabIndex = 31
        Me.chk제조사.Text = "제조사"
        '
        'chk단가
        '
        Me.chk단가.Checked = True
        Me.chk단가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk단가.ForeColor = System.Drawing.Color.Green
        Me.chk단가.Location = New System.Drawing.Point(308, 8)
        Me.chk단가.Name = "chk단가"
        Me.chk단가.Size = New System.Drawing.Size(48, 20)
        Me.chk단가.TabIndex = 35
        Me.chk단가.Text = "단가"
        '
        'spread집계표
        '
        Me.spread집계표.ContextMenu = Me.ContextMenu1
        Me.spread집계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread집계표.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread집계표.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread집계표.Location = New System.Drawing.Point(0, 148)
        Me.spread집계표.Name = "spread집계표"
        Me.spread집계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread집계표_Sheet1})
        Me.spread집계표.Size = New System.Drawing.Size(952, 315)
        Me.spread집계표.TabIndex = 30
        Me.spread집계표.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread집계표_Sheet1
        '
        Me.spread집계표_Sheet1.Reset()
        Me.spread집계표_Sheet1.ColumnCount = 22
        Me.spread집계표_Sheet1.RowCount = 1
        Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(ci.NumberFormat.Clone, System.IFormatProvider)
        DirectCast(Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 8).Text = "12,345"
        CellType1.DecimalPlaces = 0
        CellType1.Separator = ","
        CellType1.ShowSeparator = True
        Me.spread집계표_Sheet1.Cells.Get(0, 10).CellType = CellType1
        Me.spread집계표_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(ci.NumberFormat.Clone, System.IFormatProvider)
        DirectCast(Me.spread집계표_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 10).Text = "12,345,678,901"
        Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(ci.NumberFormat.Clone, System.IFormatProvider)
        DirectCast(Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 11).Text = "12,345"
        CellType2.DecimalPlaces = 0
        CellType2.Separator = ","
        CellType2.ShowSeparator = True
        Me.spread집계표_Sheet1.Cells.Get(0, 13).CellType = CellType2
        Me.spread집계표_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(ci.NumberFormat.Clone, System.IFormatProvider)
        DirectCast(Me.spread집계표_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 13).Text = "12,345,678,901"
        Me.spread집계표_Sheet1.Cells.Get(0, 17).ParseFormatInfo = CType(ci.NumberFormat.Clone, System.IFormatProvider)
        DirectCast(Me.spread집계표_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        DirectCast(Me.spread집계표_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread집계표_Sheet1.Cells.Get(0, 17).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 17).Text = "1234"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "영업사원"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처명"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "분류"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "제조사"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "모델명"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "상품명"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입수량"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "평균매입단가"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "매입금액"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "매출수량"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "평균매출단가"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "매출금액"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "매출원가"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "매출손익"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "%"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = " 매출손익2(세액미포함)"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "%"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "비고"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "상품코드"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "거래처코드"
        Me.spread집계표_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread집계표_Sheet1.Columns.Get(1).Label = "거래처명"
        Me.spread집계표_Sheet1.Columns.Get(1).Width = 120.0!
        Me.spread집계표_Sheet1.Columns.Get(2).Label = "분류"
        Me.spread집계표_Sheet1.Columns.Get(2).Width = 88.0!
        Me.spread집계표_Sheet1.Columns.Get(3).Label = "제조사"
        Me.spread집계표_Sheet1.Columns.Get(3).Locked = False
        Me.spread집계표_Sheet1.Columns.Get(3).Width = 77.0!
        Me.spread집계표_Sheet1.Columns.Get(4).Label = "모델명"
        Me.spread집계표_Sheet1.Columns.Get(4).Width = 80.0!
        Me.spread집계표_Sheet1.Columns.Get(5).Label = "상품명"
        Me.spread집계표_Sheet1.Columns.Get(5).Width = 218.0!
        Me.spread집계표_Sheet1.Columns.Get(6).Label = "규격"
        Me.spread집계표_Sheet1.Columns.Get(6).Width = 136.0!
        Me.spread집계표_Sheet1.Columns.Get(7).Label = "단위"
        Me.spread집계표_Sheet1.Columns.Get(7).Width = 43.0!
        Me.spread집계표_Sheet1.Columns.Get(9).Label = "평균매입단가"
        Me.spread집계표_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread집계표_Sheet1.Columns.Get(10).Label = "매입금액"
        Me.spread집계표_Sheet1.Columns.Get(10).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(12).Label = "평균매출단가"
        Me.spread집계표_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread집계표_Sheet1.Columns.Get(13).Label = "매출금액"
        Me.spread집계표_Sheet1.Columns.Get(13).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(14).ForeColor = System.Drawing.Color.Blue
        Me.spread집계표_Sheet1.Columns.Get(14).Label = "매출원가"
        Me.spread집계표_Sheet1.Columns.Get(14).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(15).ForeColor = System.Drawing.Color.Red
        Me.spread집계표_Sheet1.Columns.Get(15).Label = "매출손익"
        Me.spread집계표_Sheet1.Columns.Get(15).Width = 82.0!
        Me.spread집계표_Sheet1.Columns.Get(16).Label = "%"
        Me.spread집계표_Sheet1.Columns.Get(16).Width = 54.0!
        Me.spread집계표_Sheet1.Columns.Get(17).BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.spread집계표_Sheet1.Columns.Get(17).ForeColor = System.Drawing.Color.Red
        Me.spread집계표_Sheet1.Columns.Get(17).Label = " 매출손익2(세액미포함)"
        Me.spread집계표_Sheet1.Columns.Get(17).Width = 82.0!
        Me.spread집계표_Sheet1.Columns.Get(18).Label = "%"
        Me.spread집계표_Sheet1.Columns.Get(18).Width = 54.0!
        Me.spread집계표_Sheet1.Columns.Get(19).Label = "비고"
        Me.spread집계표_Sheet1.Columns.Get(19).Width = 100.0!
        Me.spread집계표_Sheet1.Columns.Get(20).Label = "상품코드"
        Me.spread집계표_Sheet1.Columns.Get(20).Width = 120.0!
        Me.spread집계표_Sheet1.Columns.Get(21).Label = "거래처코드"
        Me.spread집계표_Sheet1.Columns.Get(21).Width = 120.0!
        Me.spread집계표_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread집계표_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread집계표_Sheet1.SheetName = "Sheet1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(135, 132)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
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
        Appearance9.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance9
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, PopupMenuTool1})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance10.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool10.SharedProps.Caption = "상품별 입출고내역(SPC)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "선택한 상품의 입출고내역을 조회합니다."
        ButtonTool11.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool12.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance12.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool13.SharedProps.Caption = "인쇄(F9)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance13.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool14.SharedProps.Caption = "닫기"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance14.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool15.SharedProps.Caption = "미리보기"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는  미리보기입니다."
        Appearance15.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool16.SharedProps.Caption = "매출원가 재계산"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.Caption = "거래처정보"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool22.SharedProps.Caption = "계산서내역"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool23.SharedProps.Caption = "외상잔액"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool24.SharedProps.Caption = "거래처원장"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool25.SharedProps.Caption = "매입매출집계표"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool26.SharedProps.Caption = "매출손익집계표"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool27.SharedProps.Caption = "매입매출집계표"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool28.SharedProps.Caption = "상품별집계표"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool29.SharedProps.Caption = "위수탁상품집계표"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool30.SharedProps.Caption = "상품별AS집계표"
        ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool2.SharedProps.Caption = "영업사원별"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool31, ButtonTool32, ButtonTool33})
        ButtonTool34.SharedProps.Caption = "거래처외상잔액"
        ButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool35.SharedProps.Caption = "매출손익집계표"
        ButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, PopupMenuTool2, ButtonTool34, ButtonTool35})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(952, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 571)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(952, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 521)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(952, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 521)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 571)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(952, 22)
        Me.StatusBar2.TabIndex = 108
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 936
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnl고급
        '
        Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급.Controls.Add(Me.chk수량)
        Me.pnl고급.Controls.Add(Me.chk제조사)
        Me.pnl고급.Controls.Add(Me.chk단가)
        Me.pnl고급.Controls.Add(Me.chk모델명)
        Me.pnl고급.Controls.Add(Me.chk규격)
        Me.pnl고급.Controls.Add(Me.chk분류명)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 111)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(952, 37)
        Me.pnl고급.TabIndex = 115
        '
        'DialogForm5602
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(952, 593)
        Me.Controls.Add(Me.spread집계표)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DialogForm5602"
        Me.Text = SCR_ID
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnl검색조건.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.spread집계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread집계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lb카드수수료합계 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익카드적용 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익율3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb상품명 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lb매출금액합계 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb매출원가합계 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익합계 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익율 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lb매입금액합계 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lb매출금액합계2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lb매출원가합계2 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익합계2 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익율2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm상품별입출고내역 As System.Windows.Forms.MenuItem
    Friend WithEvents chk매입 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chk매출 As System.Windows.Forms.CheckBox
    Friend WithEvents chk분류별소계 As System.Windows.Forms.CheckBox
    Friend WithEvents chk품목별집계 As System.Windows.Forms.CheckBox
    Friend WithEvents cb영업담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rb거래건별 As System.Windows.Forms.RadioButton
    Friend WithEvents rb거래처별 As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chk담당자별합계 As System.Windows.Forms.CheckBox
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents chk수량 As System.Windows.Forms.CheckBox
    Friend WithEvents chk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단가 As System.Windows.Forms.CheckBox
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents spread집계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread집계표_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
End Class
