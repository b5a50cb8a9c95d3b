<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesMarginSummaryForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CultureInfo普通 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SalesMarginSummaryForm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Me.Panel3 = New System.Windows.Forms.Panel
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
        Me.Label11 = New System.Windows.Forms.Label
        Me.lb카드수수료합계 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lb매출손익카드적용 = New System.Windows.Forms.Label
        Me.lb매출손익율3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm상품별입출고내역 = New System.Windows.Forms.MenuItem
        Me.cb사업장 = New System.Windows.Forms.ComboBox
        Me.chk매입 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk수량 = New System.Windows.Forms.CheckBox
        Me.chk제조사 = New System.Windows.Forms.CheckBox
        Me.chk매출 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chk분류별집계 = New System.Windows.Forms.CheckBox
        Me.chk단가 = New System.Windows.Forms.CheckBox
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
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
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chk검색항목_분류명 = New System.Windows.Forms.CheckBox
        Me.chk검색항목_제조사 = New System.Windows.Forms.CheckBox
        Me.chk검색항목_모델명 = New System.Windows.Forms.CheckBox
        Me.chk검색항목_품명 = New System.Windows.Forms.CheckBox
        Me.chk검색항목_규격 = New System.Windows.Forms.CheckBox
        Me.chk검색항목_품번 = New System.Windows.Forms.CheckBox
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread집계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread집계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.lb매입금액합계)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.lb카드수수료합계)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.lb매출손익카드적용)
        Me.Panel3.Controls.Add(Me.lb매출손익율3)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.lb자료개수)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 459)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1016, 112)
        Me.Panel3.TabIndex = 110
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lb상품명)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1016, 24)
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
        Me.GroupBox1.Size = New System.Drawing.Size(276, 72)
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
        Me.lb매입금액합계.Location = New System.Drawing.Point(700, 40)
        Me.lb매입금액합계.Name = "lb매입금액합계"
        Me.lb매입금액합계.Size = New System.Drawing.Size(96, 16)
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
        Me.GroupBox2.Size = New System.Drawing.Size(276, 72)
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
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(576, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "카드수수료합계:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb카드수수료합계
        '
        Me.lb카드수수료합계.Location = New System.Drawing.Point(700, 64)
        Me.lb카드수수료합계.Name = "lb카드수수료합계"
        Me.lb카드수수료합계.Size = New System.Drawing.Size(96, 16)
        Me.lb카드수수료합계.TabIndex = 0
        Me.lb카드수수료합계.Text = "12,345,678,901"
        Me.lb카드수수료합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(576, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "매출손익(카드적용):"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb매출손익카드적용
        '
        Me.lb매출손익카드적용.ForeColor = System.Drawing.Color.Red
        Me.lb매출손익카드적용.Location = New System.Drawing.Point(700, 84)
        Me.lb매출손익카드적용.Name = "lb매출손익카드적용"
        Me.lb매출손익카드적용.Size = New System.Drawing.Size(96, 16)
        Me.lb매출손익카드적용.TabIndex = 0
        Me.lb매출손익카드적용.Text = "12,345,678,901"
        Me.lb매출손익카드적용.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb매출손익율3
        '
        Me.lb매출손익율3.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb매출손익율3.Location = New System.Drawing.Point(800, 84)
        Me.lb매출손익율3.Name = "lb매출손익율3"
        Me.lb매출손익율3.Size = New System.Drawing.Size(72, 16)
        Me.lb매출손익율3.TabIndex = 0
        Me.lb매출손익율3.Text = "(99.99%)"
        Me.lb매출손익율3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(864, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "자료 개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(932, 40)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(60, 16)
        Me.lb자료개수.TabIndex = 24
        Me.lb자료개수.Text = "Label11"
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(892, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "* 금액(세액포함)"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.ContextMenu = Me.ContextMenu1
        Me.pnl검색조건.Controls.Add(Me.cb사업장)
        Me.pnl검색조건.Controls.Add(Me.chk매입)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.chk분류명)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.chk모델명)
        Me.pnl검색조건.Controls.Add(Me.chk규격)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.chk수량)
        Me.pnl검색조건.Controls.Add(Me.chk제조사)
        Me.pnl검색조건.Controls.Add(Me.chk매출)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.chk분류별집계)
        Me.pnl검색조건.Controls.Add(Me.chk단가)
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.Label16)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, FSIZE_DEMO)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 61)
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
        'cb사업장
        '
        Me.cb사업장.Location = New System.Drawing.Point(512, 8)
        Me.cb사업장.Name = "cb사업장"
        Me.cb사업장.Size = New System.Drawing.Size(116, 20)
        Me.cb사업장.TabIndex = 30
        Me.cb사업장.Text = "ComboBox1"
        '
        'chk매입
        '
        Me.chk매입.Location = New System.Drawing.Point(200, 8)
        Me.chk매입.Name = "chk매입"
        Me.chk매입.Size = New System.Drawing.Size(52, 20)
        Me.chk매입.TabIndex = 10
        Me.chk매입.Text = "매입"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn검색.Location = New System.Drawing.Point(632, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(68, 24)
        Me.btn검색.TabIndex = 32
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(512, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(116, 21)
        Me.ed검색어.TabIndex = 31
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'chk분류명
        '
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(8, 8)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(52, 20)
        Me.chk분류명.TabIndex = 1
        Me.chk분류명.Text = "분류"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(360, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(312, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "기간:"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(124, 8)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 3
        Me.chk모델명.Text = "모델명"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(8, 32)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(48, 20)
        Me.chk규격.TabIndex = 4
        Me.chk규격.Text = "규격"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(360, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(336, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "~"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(460, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "검색어:"
        '
        'chk수량
        '
        Me.chk수량.Checked = True
        Me.chk수량.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk수량.ForeColor = System.Drawing.Color.Green
        Me.chk수량.Location = New System.Drawing.Point(60, 32)
        Me.chk수량.Name = "chk수량"
        Me.chk수량.Size = New System.Drawing.Size(48, 20)
        Me.chk수량.TabIndex = 5
        Me.chk수량.Text = "수량"
        '
        'chk제조사
        '
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(60, 8)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk제조사.TabIndex = 2
        Me.chk제조사.Text = "제조사"
        '
        'chk매출
        '
        Me.chk매출.Checked = True
        Me.chk매출.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk매출.Location = New System.Drawing.Point(252, 8)
        Me.chk매출.Name = "chk매출"
        Me.chk매출.Size = New System.Drawing.Size(52, 20)
        Me.chk매출.TabIndex = 11
        Me.chk매출.Text = "매출"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Green
        Me.Label9.Location = New System.Drawing.Point(760, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(244, 32)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "% [매출원가]가 공백으로 표시될 경우 [매출원가 재계산] 버튼을 클릭하십시오."
        '
        'chk분류별집계
        '
        Me.chk분류별집계.Location = New System.Drawing.Point(200, 32)
        Me.chk분류별집계.Name = "chk분류별집계"
        Me.chk분류별집계.Size = New System.Drawing.Size(104, 20)
        Me.chk분류별집계.TabIndex = 12
        Me.chk분류별집계.Text = "분류별 소계"
        '
        'chk단가
        '
        Me.chk단가.Checked = True
        Me.chk단가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk단가.ForeColor = System.Drawing.Color.Green
        Me.chk단가.Location = New System.Drawing.Point(124, 32)
        Me.chk단가.Name = "chk단가"
        Me.chk단가.Size = New System.Drawing.Size(48, 20)
        Me.chk단가.TabIndex = 6
        Me.chk단가.Text = "단가"
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chk고급.Location = New System.Drawing.Point(712, 36)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 40
        Me.chk고급.Text = "고급"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(460, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "사업장:"
        '
        'spread집계표
        '
        Me.spread집계표.ContextMenu = Me.ContextMenu1
        Me.spread집계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread집계표.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread집계표.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread집계표.Location = New System.Drawing.Point(0, 180)
        Me.spread집계표.Name = "spread집계표"
        Me.spread집계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread집계표_Sheet1})
        Me.spread집계표.Size = New System.Drawing.Size(1016, 279)
        Me.spread집계표.TabIndex = 30
        Me.spread집계표.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread집계표_Sheet1
        '
        Me.spread집계표_Sheet1.Reset()
        Me.spread집계표_Sheet1.ColumnCount = 20
        Me.spread집계표_Sheet1.RowCount = 1
        Me.spread집계표_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(CultureInfo普通.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 6).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 6).Text = "12,345"
        '
        'NumberCellType1
        '
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread집계표_Sheet1.Cells.Get(0, 8).CellType = NumberCellType1
        Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo普通.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 8).Text = "12,345,678,901"
        Me.spread집계표_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(CultureInfo普通.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 9).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 9).Text = "12,345"
        '
        'NumberCellType2
        '
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread집계표_Sheet1.Cells.Get(0, 11).CellType = NumberCellType2
        Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(CultureInfo普通.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 11).Text = "12,345,678,901"
        Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(CultureInfo普通.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 15).Text = "1234"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "제조사"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "모델명"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "품명"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "규격"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "단위"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "매입수량"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "평균매입단가"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입금액"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "매출수량"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "평균매출단가"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "매출금액"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "매출원가"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "매출손익"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "%"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "매출손익2(세액미포함)"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "%"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "사업장"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "비고"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "상품코드"
        Me.spread집계표_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread집계표_Sheet1.Columns.Get(0).Label = "분류"
        Me.spread집계표_Sheet1.Columns.Get(0).Width = 88.0!
        Me.spread집계표_Sheet1.Columns.Get(1).Label = "제조사"
        Me.spread집계표_Sheet1.Columns.Get(1).Locked = False
        Me.spread집계표_Sheet1.Columns.Get(1).Width = 77.0!
        Me.spread집계표_Sheet1.Columns.Get(2).Label = "모델명"
        Me.spread집계표_Sheet1.Columns.Get(2).Width = 80.0!
        Me.spread집계표_Sheet1.Columns.Get(3).Label = "품명"
        Me.spread집계표_Sheet1.Columns.Get(3).Width = 218.0!
        Me.spread집계표_Sheet1.Columns.Get(4).Label = "규격"
        Me.spread집계표_Sheet1.Columns.Get(4).Width = 136.0!
        Me.spread집계표_Sheet1.Columns.Get(5).Label = "단위"
        Me.spread집계표_Sheet1.Columns.Get(5).Width = 43.0!
        Me.spread집계표_Sheet1.Columns.Get(7).Label = "평균매입단가"
        Me.spread집계표_Sheet1.Columns.Get(7).Width = 80.0!
        Me.spread집계표_Sheet1.Columns.Get(8).Label = "매입금액"
        Me.spread집계표_Sheet1.Columns.Get(8).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(10).Label = "평균매출단가"
        Me.spread집계표_Sheet1.Columns.Get(10).Width = 80.0!
        Me.spread집계표_Sheet1.Columns.Get(11).Label = "매출금액"
        Me.spread집계표_Sheet1.Columns.Get(11).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(12).ForeColor = System.Drawing.Color.Blue
        Me.spread집계표_Sheet1.Columns.Get(12).Label = "매출원가"
        Me.spread집계표_Sheet1.Columns.Get(12).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(13).ForeColor = System.Drawing.Color.Red
        Me.spread집계표_Sheet1.Columns.Get(13).Label = "매출손익"
        Me.spread집계표_Sheet1.Columns.Get(13).Width = 82.0!
        Me.spread집계표_Sheet1.Columns.Get(14).Label = "%"
        Me.spread집계표_Sheet1.Columns.Get(14).Width = 46.0!
        Me.spread집계표_Sheet1.Columns.Get(15).BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.spread집계표_Sheet1.Columns.Get(15).ForeColor = System.Drawing.Color.Red
        Me.spread집계표_Sheet1.Columns.Get(15).Label = "매출손익2(세액미포함)"
        Me.spread집계표_Sheet1.Columns.Get(15).Width = 82.0!
        Me.spread집계표_Sheet1.Columns.Get(16).Label = "%"
        Me.spread집계표_Sheet1.Columns.Get(16).Width = 46.0!
        Me.spread집계표_Sheet1.Columns.Get(18).Label = "비고"
        Me.spread집계표_Sheet1.Columns.Get(18).Width = 100.0!
        Me.spread집계표_Sheet1.Columns.Get(19).Label = "상품코드"
        Me.spread집계표_Sheet1.Columns.Get(19).Width = 133.0!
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
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool16.SharedProps.Caption = "상품별 입출고내역(SPC)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool16.SharedProps.ToolTipText = "선택한 상품의 입출고내역을 조회합니다."
        ButtonTool17.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool17.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool18.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool18.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool19.SharedProps.Caption = "인쇄(F9)"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool19.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool20.SharedProps.Caption = "닫기"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool20.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool21.SharedProps.Caption = "미리보기"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool21.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는  미리보기입니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool22.SharedProps.Caption = "매출원가 재계산"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool23.SharedProps.Caption = "결산보고서"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool24.SharedProps.Caption = "거래처별상품별집계표"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool25.SharedProps.Caption = "상품정보"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool26.SharedProps.Caption = "조립품정보"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool27.SharedProps.Caption = "입출고집계표"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool28.SharedProps.Caption = "재고장"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool29.SharedProps.Caption = "AS집계표"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool30.SharedProps.Caption = "데모위탁"
        ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool31.SharedProps.Caption = "판매위탁"
        ButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool32.SharedProps.Caption = "데모수탁"
        ButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool33.SharedProps.Caption = "판매수탁"
        ButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 571)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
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
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 521)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 521)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 571)
        Me.StatusBar2.Name = "sb1"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar2.TabIndex = 108
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1000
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
        Me.pnl고급.Controls.Add(Me.GroupBox3)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 111)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1016, 69)
        Me.pnl고급.TabIndex = 25
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chk검색항목_분류명)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_제조사)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_모델명)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_품명)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_규격)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_품번)
        Me.GroupBox3.Location = New System.Drawing.Point(360, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(392, 52)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "검색 항목"
        '
        'chk검색항목_분류명
        '
        Me.chk검색항목_분류명.Location = New System.Drawing.Point(12, 24)
        Me.chk검색항목_분류명.Name = "chk검색항목_분류명"
        Me.chk검색항목_분류명.Size = New System.Drawing.Size(64, 20)
        Me.chk검색항목_분류명.TabIndex = 1
        Me.chk검색항목_분류명.Text = "분류명"
        '
        'chk검색항목_제조사
        '
        Me.chk검색항목_제조사.Location = New System.Drawing.Point(76, 24)
        Me.chk검색항목_제조사.Name = "chk검색항목_제조사"
        Me.chk검색항목_제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk검색항목_제조사.TabIndex = 2
        Me.chk검색항목_제조사.Text = "제조사"
        '
        'chk검색항목_모델명
        '
        Me.chk검색항목_모델명.Location = New System.Drawing.Point(144, 24)
        Me.chk검색항목_모델명.Name = "chk검색항목_모델명"
        Me.chk검색항목_모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk검색항목_모델명.TabIndex = 3
        Me.chk검색항목_모델명.Text = "모델명"
        '
        'chk검색항목_품명
        '
        Me.chk검색항목_품명.Checked = True
        Me.chk검색항목_품명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk검색항목_품명.Enabled = False
        Me.chk검색항목_품명.Location = New System.Drawing.Point(264, 24)
        Me.chk검색항목_품명.Name = "chk검색항목_품명"
        Me.chk검색항목_품명.Size = New System.Drawing.Size(52, 20)
        Me.chk검색항목_품명.TabIndex = 5
        Me.chk검색항목_품명.Text = "품명"
        '
        'chk검색항목_규격
        '
        Me.chk검색항목_규격.Location = New System.Drawing.Point(320, 24)
        Me.chk검색항목_규격.Name = "chk검색항목_규격"
        Me.chk검색항목_규격.Size = New System.Drawing.Size(52, 20)
        Me.chk검색항목_규격.TabIndex = 6
        Me.chk검색항목_규격.Text = "규격"
        '
        'chk검색항목_품번
        '
        Me.chk검색항목_품번.Checked = True
        Me.chk검색항목_품번.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk검색항목_품번.Location = New System.Drawing.Point(208, 24)
        Me.chk검색항목_품번.Name = "chk검색항목_품번"
        Me.chk검색항목_품번.Size = New System.Drawing.Size(52, 20)
        Me.chk검색항목_품번.TabIndex = 4
        Me.chk검색항목_품번.Text = "품번"
        '
        'SalesMarginSummaryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 593)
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
        Me.Name = "frm4222"
        Me.Text = SCR_ID
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread집계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread집계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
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
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lb카드수수료합계 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익카드적용 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익율3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm상품별입출고내역 As System.Windows.Forms.MenuItem
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chk수량 As System.Windows.Forms.CheckBox
    Friend WithEvents chk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chk분류별집계 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단가 As System.Windows.Forms.CheckBox
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chk검색항목_분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk검색항목_제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents chk검색항목_모델명 As System.Windows.Forms.CheckBox
End Class
