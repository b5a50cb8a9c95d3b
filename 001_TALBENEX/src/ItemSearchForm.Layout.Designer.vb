<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ItemSearchForm
    Inherits System.Windows.Forms.Form

    '참고: 다음 프로시저는 Windows 폼 디자이너에 필요합니다.
    '수정하려면 Windows 폼 디자이너를 사용하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar
        Dim Appearance2 As Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance3 As Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance4 As Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance5 As Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance6 As Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance8 As Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ci As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ItemSearchForm))
        Appearance1 = New Infragistics.Win.Appearance
        UltraToolbar1 = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Appearance2 = New Infragistics.Win.Appearance
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        ButtonTool18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        ButtonTool19 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        ButtonTool20 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        UltraToolbar2 = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        ButtonTool21 = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        ButtonTool22 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        ButtonTool23 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        ButtonTool24 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        ButtonTool25 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        ButtonTool26 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        ButtonTool27 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        ButtonTool30 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        ButtonTool31 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        ButtonTool32 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        ButtonTool33 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        ButtonTool28 = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Appearance3 = New Infragistics.Win.Appearance
        ButtonTool29 = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        ButtonTool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Appearance4 = New Infragistics.Win.Appearance
        ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Appearance5 = New Infragistics.Win.Appearance
        ButtonTool15 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Appearance6 = New Infragistics.Win.Appearance
        ButtonTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Appearance7 = New Infragistics.Win.Appearance
        ButtonTool17 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Appearance8 = New Infragistics.Win.Appearance
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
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
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm상품별입출고내역 = New System.Windows.Forms.MenuItem
        Me.chk고급 = New System.Windows.Forms.CheckBox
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
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.spread집계표 = New FarPoint.Win.Spread.FpSpread
        Me.spread집계표_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.StatusBar = New System.Windows.Forms.StatusBar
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
        Me.chk사업장입고 = New System.Windows.Forms.CheckBox
        Me.chk사업장출고 = New System.Windows.Forms.CheckBox
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread집계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread집계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel3.Controls.Add(Me.lb자료개수)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 532)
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
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(876, 40)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(60, 16)
        Me.lb자료개수.TabIndex = 24
        Me.lb자료개수.Text = "Label11"
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(808, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "자료 개수:"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label6.Location = New System.Drawing.Point(828, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "* 금액(세액포함)"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.ContextMenu = Me.ContextMenu1
        Me.pnl검색조건.Controls.Add(Me.chk고급)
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
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.chk단가)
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
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chk고급.Location = New System.Drawing.Point(564, 36)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 41
        Me.chk고급.Text = "고급"
        '
        'chk매입
        '
        Me.chk매입.Checked = True
        Me.chk매입.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk매입.Location = New System.Drawing.Point(200, 8)
        Me.chk매입.Name = "chk매입"
        Me.chk매입.Size = New System.Drawing.Size(52, 20)
        Me.chk매입.TabIndex = 10
        Me.chk매입.Text = "매입"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn검색.Location = New System.Drawing.Point(480, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 23
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(360, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(116, 21)
        Me.ed검색어.TabIndex = 22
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
        Me.Label5.Location = New System.Drawing.Point(308, 12)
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
        Me.dt종료일자.Location = New System.Drawing.Point(468, 8)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(452, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "~"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(308, 36)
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
        Me.Label9.Location = New System.Drawing.Point(700, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(240, 28)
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
        'spread집계표
        '
        Me.spread집계표.ContextMenu = Me.ContextMenu1
        Me.spread집계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread집계표.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread집계표.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread집계표.Location = New System.Drawing.Point(0, 180)
        Me.spread집계표.Name = "spread집계표"
        Me.spread집계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread집계표_Sheet1})
        Me.spread집계표.Size = New System.Drawing.Size(1016, 352)
        Me.spread집계표.TabIndex = 30
        Me.spread집계표.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread집계표_Sheet1
        '
        Me.spread집계표_Sheet1.Reset()
        Me.spread집계표_Sheet1.ColumnCount = 19
        Me.spread집계표_Sheet1.RowCount = 1
        Me.spread집계표_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(CType(ci.NumberFormat.Clone, System.Globalization.NumberFormatInfo), System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 6).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 6).Text = "12,345"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread집계표_Sheet1.Cells.Get(0, 8).CellType = NumberCellType1
        Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CType(ci.NumberFormat.Clone, System.Globalization.NumberFormatInfo), System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 8).Text = "12,345,678,901"
        Me.spread집계표_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(CType(ci.NumberFormat.Clone, System.Globalization.NumberFormatInfo), System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 9).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 9).Text = "12,345"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread집계표_Sheet1.Cells.Get(0, 11).CellType = NumberCellType2
        Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(CType(ci.NumberFormat.Clone, System.Globalization.NumberFormatInfo), System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread집계표_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 11).Text = "12,345,678,901"
        Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(CType(ci.NumberFormat.Clone, System.Globalization.NumberFormatInfo), System.IFormatProvider)
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread집계표_Sheet1.Cells.Get(0, 15).ParseFormatString = "n"
        Me.spread집계표_Sheet1.Cells.Get(0, 15).Text = "1234"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "제조사"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "모델명"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상품명"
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
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "비고"
        Me.spread집계표_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "상품코드"
        Me.spread집계표_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread집계표_Sheet1.Columns.Get(0).Label = "분류"
        Me.spread집계표_Sheet1.Columns.Get(0).Width = 88.0!
        Me.spread집계표_Sheet1.Columns.Get(1).Label = "제조사"
        Me.spread집계표_Sheet1.Columns.Get(1).Locked = False
        Me.spread집계표_Sheet1.Columns.Get(1).Width = 77.0!
        Me.spread집계표_Sheet1.Columns.Get(2).Label = "모델명"
        Me.spread집계표_Sheet1.Columns.Get(2).Width = 80.0!
        Me.spread집계표_Sheet1.Columns.Get(3).Label = "상품명"
        Me.spread집계표_Sheet1.Columns.Get(3).Width = 218.0!
        Me.spread집계표_Sheet1.Columns.Get(4).Label = "규격"
        Me.spread집계표_Sheet1.Columns.Get(4).Width = 136.0!
        Me.spread집계표_Sheet1.Columns.Get(5).Label = "단위"
        Me.spread집계표_Sheet1.Columns.Get(5).Width = 43.0!
        Me.spread집계표_Sheet1.Columns.Get(7).Label = "평균매입단가"
        Me.spread집계표_Sheet1.Columns.Get(7).Width = 90.0!
        Me.spread집계표_Sheet1.Columns.Get(8).Label = "매입금액"
        Me.spread집계표_Sheet1.Columns.Get(8).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(10).Label = "평균매출단가"
        Me.spread집계표_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread집계표_Sheet1.Columns.Get(11).Label = "매출금액"
        Me.spread집계표_Sheet1.Columns.Get(11).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(12).ForeColor = System.Drawing.Color.Blue
        Me.spread집계표_Sheet1.Columns.Get(12).Label = "매출원가"
        Me.spread집계표_Sheet1.Columns.Get(12).Width = 96.0!
        Me.spread집계표_Sheet1.Columns.Get(13).ForeColor = System.Drawing.Color.Red
        Me.spread집계표_Sheet1.Columns.Get(13).Label = "매출손익"
        Me.spread집계표_Sheet1.Columns.Get(13).Width = 82.0!
        Me.spread집계표_Sheet1.Columns.Get(14).Label = "%"
        Me.spread집계표_Sheet1.Columns.Get(14).Width = 54.0!
        Me.spread집계표_Sheet1.Columns.Get(15).BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.spread집계표_Sheet1.Columns.Get(15).ForeColor = System.Drawing.Color.Red
        Me.spread집계표_Sheet1.Columns.Get(15).Label = "매출손익2(세액미포함)"
        Me.spread집계표_Sheet1.Columns.Get(15).Width = 82.0!
        Me.spread집계표_Sheet1.Columns.Get(16).Label = "%"
        Me.spread집계표_Sheet1.Columns.Get(16).Width = 54.0!
        Me.spread집계표_Sheet1.Columns.Get(17).Label = "비고"
        Me.spread집계표_Sheet1.Columns.Get(17).Width = 100.0!
        Me.spread집계표_Sheet1.Columns.Get(18).Label = "상품코드"
        Me.spread집계표_Sheet1.Columns.Get(18).Width = 133.0!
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
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool18, ButtonTool19, ButtonTool20})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool28.SharedProps.Caption = "상품별 입출고내역(SPC)"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool28.SharedProps.ToolTipText = "선택한 상품의 입출고내역을 조회합니다."
        ButtonTool29.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool29.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool14.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool13.SharedProps.Caption = "인쇄(F9)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool15.SharedProps.Caption = "닫기"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool16.SharedProps.Caption = "미리보기"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는  미리보기입니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool17.SharedProps.Caption = "매출원가 재계산"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.Caption = "결산보고서"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool5.SharedProps.Caption = "거래처별상품별집계표"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool7.SharedProps.Caption = "상품정보"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool8.SharedProps.Caption = "조립품정보"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool10.SharedProps.Caption = "입출고집계표"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool3.SharedProps.Caption = "재고장"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool4.SharedProps.Caption = "AS집계표"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool11.SharedProps.Caption = "데모위탁"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool12.SharedProps.Caption = "판매위탁"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool9.SharedProps.Caption = "데모수탁"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool6.SharedProps.Caption = "판매수탁"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool28, ButtonTool29, ButtonTool14, ButtonTool13, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool2, ButtonTool5, ButtonTool7, ButtonTool8, ButtonTool10, ButtonTool3, ButtonTool4, ButtonTool11, ButtonTool12, ButtonTool9, ButtonTool6})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 644)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 594)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 594)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 644)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar.TabIndex = 108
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
        Me.pnl고급.Controls.Add(Me.chk사업장입고)
        Me.pnl고급.Controls.Add(Me.chk사업장출고)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 111)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1016, 69)
        Me.pnl고급.TabIndex = 115
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chk검색항목_분류명)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_제조사)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_모델명)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_품명)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_규격)
        Me.GroupBox3.Controls.Add(Me.chk검색항목_품번)
        Me.GroupBox3.Location = New System.Drawing.Point(304, 8)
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
        'chk사업장입고
        '
        Me.chk사업장입고.Location = New System.Drawing.Point(712, 12)
        Me.chk사업장입고.Name = "chk사업장입고"
        Me.chk사업장입고.Size = New System.Drawing.Size(96, 20)
        Me.chk사업장입고.TabIndex = 11
        Me.chk사업장입고.Text = "사업장입고"
        '
        'chk사업장출고
        '
        Me.chk사업장출고.Location = New System.Drawing.Point(712, 36)
        Me.chk사업장출고.Name = "chk사업장출고"
        Me.chk사업장출고.Size = New System.Drawing.Size(96, 20)
        Me.chk사업장출고.TabIndex = 11
        Me.chk사업장출고.Text = "사업장출고"
        '
        'ItemSearchForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 666)
        Me.Controls.Add(Me.spread집계표)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ItemSearchForm"
        Me.Text = SCR_ID
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread집계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread집계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb상품명 As System.Windows.Forms.Label
End Class
