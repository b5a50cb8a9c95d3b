Partial Public Class ProductStockLedgerForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductStockLedgerForm))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고수불부")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("기초재고등록", "")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고집계")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar3 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utb2")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고수불부")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고집계")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("기초재고등록", "")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm품목정보수정 = New System.Windows.Forms.MenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.dt기준일자 = New System.Windows.Forms.DateTimePicker()
        Me.scb상품분류 = New System.Windows.Forms.ComboBox()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.ed검색어 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox()
        Me.chk세액포함 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cb상품정렬 = New System.Windows.Forms.ComboBox()
        Me.cb분류정렬 = New System.Windows.Forms.ComboBox()
        Me.cb제조사정렬 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chk분류별인쇄 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chk위탁출고수량차감 = New System.Windows.Forms.CheckBox()
        Me.chk가로줄인쇄 = New System.Windows.Forms.CheckBox()
        Me.cb창고 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chk고급 = New System.Windows.Forms.CheckBox()
        Me.chk단종포함 = New System.Windows.Forms.CheckBox()
        Me.chk수량0포함 = New System.Windows.Forms.CheckBox()
        Me.chk음수수량 = New System.Windows.Forms.CheckBox()
        Me.chk양수수량 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chk분류명 = New System.Windows.Forms.CheckBox()
        Me.chk규격 = New System.Windows.Forms.CheckBox()
        Me.chk재고금액 = New System.Windows.Forms.CheckBox()
        Me.chk모델명 = New System.Windows.Forms.CheckBox()
        Me.chk분류코드 = New System.Windows.Forms.CheckBox()
        Me.chk기타재고 = New System.Windows.Forms.CheckBox()
        Me.chk품번 = New System.Windows.Forms.CheckBox()
        Me.chk등록일자 = New System.Windows.Forms.CheckBox()
        Me.chk소매출가 = New System.Windows.Forms.CheckBox()
        Me.chk단위 = New System.Windows.Forms.CheckBox()
        Me.spread상품재고장 = New FarPoint.Win.Spread.FpSpread()
        Me.spread상품재고장_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lb재고금액세액포함 = New System.Windows.Forms.Label()
        Me.lb자료개수 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lb합계수량 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lb재고금액세액미포함 = New System.Windows.Forms.Label()
        Me.lb기초재고등록_주의 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl고급 = New System.Windows.Forms.Panel()
        Me.chk소계표시 = New System.Windows.Forms.CheckBox()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread상품재고장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품재고장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'pm품목정보수정
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm품목정보수정})
        Me.pm품목정보수정.Index = 0
        Me.pm품목정보수정.Text = "상품정보 수정"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 591)
        Me.StatusBar.Name = "sb1"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar.TabIndex = 82
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "<CTRL+F12>키를 누르면 재고일괄조정에 필요한 실사재고수량 입력항목이 표시됩니다."
        Me.StatusBarPanel1.Width = 1000
        '
        'pnl검색조건
        '
        Me.pnl검색조건.ContextMenu = Me.ContextMenu1
        Me.pnl검색조건.Controls.Add(Me.dt기준일자)
        Me.pnl검색조건.Controls.Add(Me.scb상품분류)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.chk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.chk세액포함)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.cb상품정렬)
        Me.pnl검색조건.Controls.Add(Me.cb분류정렬)
        Me.pnl검색조건.Controls.Add(Me.cb제조사정렬)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.chk위탁출고수량차감)
        Me.pnl검색조건.Controls.Add(Me.cb창고)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Controls.Add(Me.chk단종포함)
        Me.pnl검색조건.Controls.Add(Me.chk소계표시)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 24)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 58)
        Me.pnl검색조건.TabIndex = 86
        '
        'dt기준일자
        '
        Me.dt기준일자.Checked = False
        Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt기준일자.Location = New System.Drawing.Point(560, 8)
        Me.dt기준일자.Name = "dt기준일자"
        Me.dt기준일자.ShowCheckBox = True
        Me.dt기준일자.Size = New System.Drawing.Size(120, 21)
        Me.dt기준일자.TabIndex = 20
        '
        'scb상품분류
        '
        Me.scb상품분류.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.scb상품분류.Items.AddRange(New Object() {"분류코드", "분류명", ""})
        Me.scb상품분류.Location = New System.Drawing.Point(68, 32)
        Me.scb상품분류.MaxDropDownItems = 48
        Me.scb상품분류.Name = "scb상품분류"
        Me.scb상품분류.Size = New System.Drawing.Size(260, 20)
        Me.scb상품분류.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.scb상품분류, "검색할 상품의 분류를 지정합니다.")
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn검색.Location = New System.Drawing.Point(684, 28)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(72, 24)
        Me.btn검색.TabIndex = 22
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(560, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(120, 21)
        Me.ed검색어.TabIndex = 21
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(500, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "검색어:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(336, 32)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(76, 20)
        Me.chk폐기여부.TabIndex = 15
        Me.chk폐기여부.Text = "폐기상품"
        Me.ToolTip1.SetToolTip(Me.chk폐기여부, "폐기된 자료를 검색합니다.")
        '
        'chk세액포함
        '
        Me.chk세액포함.Checked = True
        Me.chk세액포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk세액포함.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk세액포함.Location = New System.Drawing.Point(864, 8)
        Me.chk세액포함.Name = "chk세액포함"
        Me.chk세액포함.Size = New System.Drawing.Size(100, 20)
        Me.chk세액포함.TabIndex = 32
        Me.chk세액포함.Text = "세액포함단가"
        Me.ToolTip1.SetToolTip(Me.chk세액포함, "매입단가의 세액포함 여부를 지정합니다.(이 화면에서만 해당됩니다.)")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "정렬항목:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb상품정렬
        '
        Me.cb상품정렬.Items.AddRange(New Object() {"품명", "코드", "규격", "단위", ""})
        Me.cb상품정렬.Location = New System.Drawing.Point(244, 8)
        Me.cb상품정렬.Name = "cb상품정렬"
        Me.cb상품정렬.Size = New System.Drawing.Size(84, 20)
        Me.cb상품정렬.TabIndex = 12
        Me.cb상품정렬.Text = "품명"
        Me.ToolTip1.SetToolTip(Me.cb상품정렬, "정렬에 사용될 세번째 기준항목 입니다.")
        '
        'cb분류정렬
        '
        Me.cb분류정렬.Items.AddRange(New Object() {"분류코드", "분류명", ""})
        Me.cb분류정렬.Location = New System.Drawing.Point(68, 8)
        Me.cb분류정렬.Name = "cb분류정렬"
        Me.cb분류정렬.Size = New System.Drawing.Size(84, 20)
        Me.cb분류정렬.TabIndex = 10
        Me.cb분류정렬.Text = "분류코드"
        Me.ToolTip1.SetToolTip(Me.cb분류정렬, "정렬에 사용될 첫번째 기준항목 입니다.")
        '
        'cb제조사정렬
        '
        Me.cb제조사정렬.Items.AddRange(New Object() {"제조사", "모델명", ""})
        Me.cb제조사정렬.Location = New System.Drawing.Point(156, 8)
        Me.cb제조사정렬.Name = "cb제조사정렬"
        Me.cb제조사정렬.Size = New System.Drawing.Size(84, 20)
        Me.cb제조사정렬.TabIndex = 11
        Me.cb제조사정렬.Text = "제조사"
        Me.ToolTip1.SetToolTip(Me.cb제조사정렬, "정렬에 사용될 두번째 기준항목 입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "상품분류:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk분류별인쇄
        '
        Me.chk분류별인쇄.Location = New System.Drawing.Point(700, 8)
        Me.chk분류별인쇄.Name = "chk분류별인쇄"
        Me.chk분류별인쇄.Size = New System.Drawing.Size(92, 20)
        Me.chk분류별인쇄.TabIndex = 30
        Me.chk분류별인쇄.Text = "분류별 인쇄"
        Me.ToolTip1.SetToolTip(Me.chk분류별인쇄, "분류별로 페이지를 분리하여 인쇄합니다.")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Location = New System.Drawing.Point(500, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 20)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "기준일자:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk위탁출고수량차감
        '
        Me.chk위탁출고수량차감.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk위탁출고수량차감.Location = New System.Drawing.Point(864, 32)
        Me.chk위탁출고수량차감.Name = "chk위탁출고수량차감"
        Me.chk위탁출고수량차감.Size = New System.Drawing.Size(124, 20)
        Me.chk위탁출고수량차감.TabIndex = 33
        Me.chk위탁출고수량차감.Text = "위탁출고수량차감"
        Me.ToolTip1.SetToolTip(Me.chk위탁출고수량차감, "위탁 출고된 수량이 차감된 재고수량을 조회합니다.")
        '
        'chk가로줄인쇄
        '
        Me.chk가로줄인쇄.Location = New System.Drawing.Point(700, 32)
        Me.chk가로줄인쇄.Name = "chk가로줄인쇄"
        Me.chk가로줄인쇄.Size = New System.Drawing.Size(92, 20)
        Me.chk가로줄인쇄.TabIndex = 31
        Me.chk가로줄인쇄.Text = "가로줄 인쇄"
        Me.ToolTip1.SetToolTip(Me.chk가로줄인쇄, "5행마다 가로줄을 인쇄하여 식별이 쉽도록합니다.")
        '
        'cb창고
        '
        Me.cb창고.Items.AddRange(New Object() {"분류코드", "분류명", ""})
        Me.cb창고.Location = New System.Drawing.Point(376, 8)
        Me.cb창고.Name = "cb창고"
        Me.cb창고.Size = New System.Drawing.Size(100, 20)
        Me.cb창고.TabIndex = 14
        Me.cb창고.Text = "창고"
        Me.ToolTip1.SetToolTip(Me.cb창고, "정렬에 사용될 첫번째 기준항목 입니다.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(336, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 20)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "창고:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(688, 8)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 23
        Me.chk고급.Text = "고급"
        Me.ToolTip1.SetToolTip(Me.chk고급, "폐기된 자료를 검색합니다.")
        '
        'chk단종포함
        '
        Me.chk단종포함.Checked = True
        Me.chk단종포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk단종포함.Location = New System.Drawing.Point(416, 32)
        Me.chk단종포함.Name = "chk단종포함"
        Me.chk단종포함.Size = New System.Drawing.Size(76, 20)
        Me.chk단종포함.TabIndex = 16
        Me.chk단종포함.Text = "단종포함"
        Me.ToolTip1.SetToolTip(Me.chk단종포함, "단종 상품을 포함합니다.")
        '
        'chk수량0포함
        '
        Me.chk수량0포함.ForeColor = System.Drawing.Color.Blue
        Me.chk수량0포함.Location = New System.Drawing.Point(84, 32)
        Me.chk수량0포함.Name = "chk수량0포함"
        Me.chk수량0포함.Size = New System.Drawing.Size(72, 20)
        Me.chk수량0포함.TabIndex = 21
        Me.chk수량0포함.Text = "수량=0"
        Me.ToolTip1.SetToolTip(Me.chk수량0포함, "재고 수량이 0인 자료를 포함합니다.")
        '
        'chk음수수량
        '
        Me.chk음수수량.Checked = True
        Me.chk음수수량.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk음수수량.Location = New System.Drawing.Point(156, 32)
        Me.chk음수수량.Name = "chk음수수량"
        Me.chk음수수량.Size = New System.Drawing.Size(72, 20)
        Me.chk음수수량.TabIndex = 22
        Me.chk음수수량.Text = "수량 < 0"
        Me.ToolTip1.SetToolTip(Me.chk음수수량, "재고수량이 0보다 작은 자료를 포함합니다.")
        '
        'chk양수수량
        '
        Me.chk양수수량.Checked = True
        Me.chk양수수량.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk양수수량.Location = New System.Drawing.Point(8, 32)
        Me.chk양수수량.Name = "chk양수수량"
        Me.chk양수수량.Size = New System.Drawing.Size(76, 20)
        Me.chk양수수량.TabIndex = 20
        Me.chk양수수량.Text = "수량 > 0"
        Me.ToolTip1.SetToolTip(Me.chk양수수량, "재고 수량이 0 보다 큰 자료를 포함합니다.")
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label5.Location = New System.Drawing.Point(240, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(444, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "% 수량=0 검색 시 기초재고<>0인 상품 또는 거래가 발생된 상품만 표시됩니다."
        '
        'chk분류명
        '
        Me.chk분류명.Checked = True
        Me.chk분류명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(84, 8)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(64, 20)
        Me.chk분류명.TabIndex = 2
        Me.chk분류명.Text = "분류명"
        Me.ToolTip1.SetToolTip(Me.chk분류명, "분류명 표시 여부입니다.")
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(260, 8)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(48, 20)
        Me.chk규격.TabIndex = 5
        Me.chk규격.Text = "규격"
        Me.ToolTip1.SetToolTip(Me.chk규격, "규격 표시 여부입니다.")
        '
        'chk재고금액
        '
        Me.chk재고금액.Checked = True
        Me.chk재고금액.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk재고금액.ForeColor = System.Drawing.Color.Green
        Me.chk재고금액.Location = New System.Drawing.Point(356, 8)
        Me.chk재고금액.Name = "chk재고금액"
        Me.chk재고금액.Size = New System.Drawing.Size(76, 20)
        Me.chk재고금액.TabIndex = 7
        Me.chk재고금액.Text = "재고금액"
        Me.ToolTip1.SetToolTip(Me.chk재고금액, "재고금액 표시 여부입니다.")
        '
        'chk모델명
        '
        Me.chk모델명.Checked = True
        Me.chk모델명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(148, 8)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 3
        Me.chk모델명.Text = "모델명"
        Me.ToolTip1.SetToolTip(Me.chk모델명, "모델명 표시 여부입니다.")
        '
        'chk분류코드
        '
        Me.chk분류코드.Checked = True
        Me.chk분류코드.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk분류코드.ForeColor = System.Drawing.Color.Green
        Me.chk분류코드.Location = New System.Drawing.Point(8, 8)
        Me.chk분류코드.Name = "chk분류코드"
        Me.chk분류코드.Size = New System.Drawing.Size(76, 20)
        Me.chk분류코드.TabIndex = 1
        Me.chk분류코드.Text = "분류코드"
        Me.ToolTip1.SetToolTip(Me.chk분류코드, "분류코드 표시 여부입니다.")
        '
        'chk기타재고
        '
        Me.chk기타재고.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk기타재고.ForeColor = System.Drawing.Color.Green
        Me.chk기타재고.Location = New System.Drawing.Point(432, 8)
        Me.chk기타재고.Name = "chk기타재고"
        Me.chk기타재고.Size = New System.Drawing.Size(76, 20)
        Me.chk기타재고.TabIndex = 8
        Me.chk기타재고.Text = "기타재고"
        Me.ToolTip1.SetToolTip(Me.chk기타재고, "기초매입가, 기초재고, A/S재고 등의 표시 여부입니다.")
        '
        'chk품번
        '
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(212, 8)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(48, 20)
        Me.chk품번.TabIndex = 4
        Me.chk품번.Text = "품번"
        Me.ToolTip1.SetToolTip(Me.chk품번, "품번 표시 여부입니다.")
        '
        'chk등록일자
        '
        Me.chk등록일자.ForeColor = System.Drawing.Color.Green
        Me.chk등록일자.Location = New System.Drawing.Point(516, 8)
        Me.chk등록일자.Name = "chk등록일자"
        Me.chk등록일자.Size = New System.Drawing.Size(76, 20)
        Me.chk등록일자.TabIndex = 9
        Me.chk등록일자.Text = "등록일자"
        Me.ToolTip1.SetToolTip(Me.chk등록일자, "등록일자 표시 여부입니다.")
        '
        'chk소매출가
        '
        Me.chk소매출가.ForeColor = System.Drawing.Color.Green
        Me.chk소매출가.Location = New System.Drawing.Point(592, 8)
        Me.chk소매출가.Name = "chk소매출가"
        Me.chk소매출가.Size = New System.Drawing.Size(76, 20)
        Me.chk소매출가.TabIndex = 10
        Me.chk소매출가.Text = "소매출가"
        Me.ToolTip1.SetToolTip(Me.chk소매출가, "소매출가 표시 여부입니다.")
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(308, 8)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(48, 20)
        Me.chk단위.TabIndex = 6
        Me.chk단위.Text = "단위"
        Me.ToolTip1.SetToolTip(Me.chk단위, "단위 표시 여부입니다.")
        '
        'spread상품재고장
        '
        Me.spread상품재고장.ContextMenu = Me.ContextMenu1
        Me.spread상품재고장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품재고장.EditModeReplace = True
        Me.spread상품재고장.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread상품재고장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.spread상품재고장.Location = New System.Drawing.Point(0, 169)
        Me.spread상품재고장.Name = "spread상품재고장"
        Me.spread상품재고장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품재고장_Sheet1})
        Me.spread상품재고장.Size = New System.Drawing.Size(1016, 374)
        Me.spread상품재고장.TabIndex = 24
        Me.spread상품재고장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'spread상품재고장_Sheet1
        '
        Me.spread상품재고장_Sheet1.Reset()
        Me.spread상품재고장_Sheet1.ColumnCount = 24
        Me.spread상품재고장_Sheet1.RowCount = 1
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류코드"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품번"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "세액포함"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "최근 매입가"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "소매출가"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "기초 매입가"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "기초재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "창고명"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "재고수량"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "실사재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "조정수량"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "조정완료여부"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "재고금액"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "A/S재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "데모수탁재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "판매수탁재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "단종여부"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "등록일자"
        Me.spread상품재고장_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread상품재고장_Sheet1.Columns.Get(0).Label = "분류코드"
        Me.spread상품재고장_Sheet1.Columns.Get(0).Width = 61.0!
        Me.spread상품재고장_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread상품재고장_Sheet1.Columns.Get(1).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(1).Width = 81.0!
        Me.spread상품재고장_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread상품재고장_Sheet1.Columns.Get(2).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(2).Width = 80.0!
        Me.spread상품재고장_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread상품재고장_Sheet1.Columns.Get(3).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(3).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread상품재고장_Sheet1.Columns.Get(4).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(4).Width = 213.0!
        Me.spread상품재고장_Sheet1.Columns.Get(5).Label = "품번"
        Me.spread상품재고장_Sheet1.Columns.Get(5).Width = 120.0!
        Me.spread상품재고장_Sheet1.Columns.Get(6).Label = "규격"
        Me.spread상품재고장_Sheet1.Columns.Get(6).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(6).Width = 153.0!
        Me.spread상품재고장_Sheet1.Columns.Get(7).Label = "단위"
        Me.spread상품재고장_Sheet1.Columns.Get(7).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(7).Width = 63.0!
        Me.spread상품재고장_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread상품재고장_Sheet1.Columns.Get(8).Label = "세액포함"
        Me.spread상품재고장_Sheet1.Columns.Get(8).Width = 42.0!
        Me.spread상품재고장_Sheet1.Columns.Get(9).Label = "최근 매입가"
        Me.spread상품재고장_Sheet1.Columns.Get(9).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(10).Label = "소매출가"
        Me.spread상품재고장_Sheet1.Columns.Get(10).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread상품재고장_Sheet1.Columns.Get(11).ForeColor = System.Drawing.Color.Green
        Me.spread상품재고장_Sheet1.Columns.Get(11).Label = "기초 매입가"
        Me.spread상품재고장_Sheet1.Columns.Get(11).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread상품재고장_Sheet1.Columns.Get(12).ForeColor = System.Drawing.Color.Green
        Me.spread상품재고장_Sheet1.Columns.Get(12).Label = "기초재고"
        Me.spread상품재고장_Sheet1.Columns.Get(14).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.spread상품재고장_Sheet1.Columns.Get(14).Label = "재고수량"
        Me.spread상품재고장_Sheet1.Columns.Get(18).Label = "재고금액"
        Me.spread상품재고장_Sheet1.Columns.Get(18).Width = 107.0!
        Me.spread상품재고장_Sheet1.Columns.Get(22).Label = "단종여부"
        Me.spread상품재고장_Sheet1.Columns.Get(22).Width = 42.0!
        Me.spread상품재고장_Sheet1.Columns.Get(23).Label = "등록일자"
        Me.spread상품재고장_Sheet1.Columns.Get(23).Width = 77.0!
        Me.spread상품재고장_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품재고장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품재고장_Sheet1.SheetName = "Sheet1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.lb기초재고등록_주의)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 543)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1016, 48)
        Me.Panel2.TabIndex = 98
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.lb재고금액세액포함)
        Me.Panel3.Controls.Add(Me.lb자료개수)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.lb합계수량)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.lb재고금액세액미포함)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(512, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(504, 48)
        Me.Panel3.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(212, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(164, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "재고 평가금액(세액 포함):"
        '
        'lb재고금액세액포함
        '
        Me.lb재고금액세액포함.Location = New System.Drawing.Point(384, 28)
        Me.lb재고금액세액포함.Name = "lb재고금액세액포함"
        Me.lb재고금액세액포함.Size = New System.Drawing.Size(104, 16)
        Me.lb재고금액세액포함.TabIndex = 7
        Me.lb재고금액세액포함.Text = "123,456,789,012"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(76, 8)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(72, 16)
        Me.lb자료개수.TabIndex = 7
        Me.lb자료개수.Text = "12,345,678"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "자료 개수:"
        '
        'lb합계수량
        '
        Me.lb합계수량.Location = New System.Drawing.Point(76, 28)
        Me.lb합계수량.Name = "lb합계수량"
        Me.lb합계수량.Size = New System.Drawing.Size(72, 16)
        Me.lb합계수량.TabIndex = 7
        Me.lb합계수량.Text = "12,345,678"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "합계 수량:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(212, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(164, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "재고 평가금액(세액 미포함):"
        '
        'lb재고금액세액미포함
        '
        Me.lb재고금액세액미포함.ForeColor = System.Drawing.Color.Blue
        Me.lb재고금액세액미포함.Location = New System.Drawing.Point(384, 8)
        Me.lb재고금액세액미포함.Name = "lb재고금액세액미포함"
        Me.lb재고금액세액미포함.Size = New System.Drawing.Size(104, 16)
        Me.lb재고금액세액미포함.TabIndex = 7
        Me.lb재고금액세액미포함.Text = "123,456,789,012"
        '
        'lb기초재고등록_주의
        '
        Me.lb기초재고등록_주의.ForeColor = System.Drawing.Color.Red
        Me.lb기초재고등록_주의.Location = New System.Drawing.Point(12, 8)
        Me.lb기초재고등록_주의.Name = "lb기초재고등록_주의"
        Me.lb기초재고등록_주의.Size = New System.Drawing.Size(464, 16)
        Me.lb기초재고등록_주의.TabIndex = 0
        Me.lb기초재고등록_주의.Text = "% 주의! 기초재고 입력 시 기초매입가도 입력해야 합니다."
        Me.lb기초재고등록_주의.Visible = False
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(12, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(464, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "재고일괄조정을 실행하려면 <CTRL+F12>키를 누르십시오."
        Me.Label8.Visible = False
        '
        'ToolbarsManager
        '
        Appearance2.Image = 7
        Me.ToolbarsManager.Appearance = Appearance2
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        Appearance44.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar2.Settings.Appearance = Appearance44
        UltraToolbar2.Text = "utb1"
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool30.InstanceProps.IsFirstInGroup = True
        ButtonTool33.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool12, StateButtonTool1, ButtonTool25, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33})
        UltraToolbar3.DockedColumn = 0
        UltraToolbar3.DockedRow = 1
        UltraToolbar3.IsMainMenuBar = True
        UltraToolbar3.Text = "utb2"
        UltraToolbar3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2, UltraToolbar3})
        Appearance37.Image = resources.GetObject("Appearance3.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool13.SharedProps.Caption = "재고수불부(SPC)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "선택한 상품의 입출고 내역 및 재고수량을 조회합니다."
        ButtonTool14.SharedProps.Caption = "재고조정(Ent)"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "재고조정 화면으로 이동합니다,."
        Appearance38.Image = resources.GetObject("Appearance4.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool15.SharedProps.Caption = "엑셀저장"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance39.Image = resources.GetObject("Appearance5.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance39
        ButtonTool16.SharedProps.Caption = "인쇄(F9)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance40.Image = resources.GetObject("Appearance6.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance40
        ButtonTool17.SharedProps.Caption = "닫기"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance41.Image = resources.GetObject("Appearance7.Image")
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance41
        ButtonTool18.SharedProps.Caption = "기초재고집계"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool18.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
        Appearance42.Image = resources.GetObject("Appearance8.Image")
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance42
        ButtonTool19.SharedProps.Caption = "현재고집계"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool19.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
        Appearance57.Image = resources.GetObject("Appearance9.Image")
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance57
        ButtonTool20.SharedProps.Caption = "재고일괄조정"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool20.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
        Appearance43.Image = resources.GetObject("Appearance10.Image")
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance43
        StateButtonTool2.SharedProps.Caption = "기초재고등록"
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
        Appearance45.Image = resources.GetObject("Appearance11.Image")
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance45
        ButtonTool21.SharedProps.Caption = "미리보기"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool21.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        Appearance46.Image = 10
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance46
        ButtonTool22.SharedProps.Caption = "상품정보"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance47.Image = 10
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance47
        ButtonTool23.SharedProps.Caption = "조립품정보"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance49.Image = 10
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance49
        ButtonTool26.SharedProps.Caption = "집계표"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance50.Image = 10
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance50
        ButtonTool27.SharedProps.Caption = "내역"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance51.Image = 10
        ButtonTool34.SharedProps.AppearancesSmall.Appearance = Appearance51
        ButtonTool34.SharedProps.Caption = "손익집계표"
        ButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance52.Image = 10
        ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance52
        ButtonTool35.SharedProps.Caption = "AS집계표"
        ButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance53.Image = 10
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance53
        ButtonTool36.SharedProps.Caption = "데모위탁"
        ButtonTool36.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance54.Image = 10
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance54
        ButtonTool37.SharedProps.Caption = "판매위탁"
        ButtonTool37.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance55.Image = 10
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance55
        ButtonTool38.SharedProps.Caption = "데모수탁"
        ButtonTool38.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance56.Image = 10
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance56
        ButtonTool39.SharedProps.Caption = "판매수탁"
        ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, StateButtonTool2, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool26, ButtonTool27, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, 24)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 591)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 541)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, 24)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 541)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(66, 66)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'pnl고급
        '
        Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급.Controls.Add(Me.chk모델명)
        Me.pnl고급.Controls.Add(Me.chk기타재고)
        Me.pnl고급.Controls.Add(Me.chk품번)
        Me.pnl고급.Controls.Add(Me.chk등록일자)
        Me.pnl고급.Controls.Add(Me.chk소매출가)
        Me.pnl고급.Controls.Add(Me.chk단위)
        Me.pnl고급.Controls.Add(Me.chk분류코드)
        Me.pnl고급.Controls.Add(Me.chk분류명)
        Me.pnl고급.Controls.Add(Me.chk규격)
        Me.pnl고급.Controls.Add(Me.chk재고금액)
        Me.pnl고급.Controls.Add(Me.chk양수수량)
        Me.pnl고급.Controls.Add(Me.Label5)
        Me.pnl고급.Controls.Add(Me.chk음수수량)
        Me.pnl고급.Controls.Add(Me.chk수량0포함)
        Me.pnl고급.Controls.Add(Me.chk분류별인쇄)
        Me.pnl고급.Controls.Add(Me.chk가로줄인쇄)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 108)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1016, 61)
        Me.pnl고급.TabIndex = 103
        Me.pnl고급.Visible = False
        '
        'chk소계표시
        '
        Me.chk소계표시.Checked = True
        Me.chk소계표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk소계표시.ForeColor = System.Drawing.Color.Green
        Me.chk소계표시.Location = New System.Drawing.Point(768, 8)
        Me.chk소계표시.Name = "chk소계표시"
        Me.chk소계표시.Size = New System.Drawing.Size(84, 20)
        Me.chk소계표시.TabIndex = 30
        Me.chk소계표시.Text = "소계 표시"
        Me.ToolTip1.SetToolTip(Me.chk소계표시, "소매출가 표시 여부입니다.")
        '
        'ProductStockLedgerForm
        '
        Me.AcceptButton = Me.btn검색
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 613)
        Me.Controls.Add(Me.spread상품재고장)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm4100"
        Me.Text = "4100-상품 재고장"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread상품재고장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품재고장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Private components As System.ComponentModel.IContainer
End Class
