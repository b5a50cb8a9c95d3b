<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StockLedgerByProductForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '윈도우 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar

    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm전표조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm전표수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lb거래건수 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents spread상품별재고장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품별재고장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cb재고종류 As System.Windows.Forms.ComboBox
    Friend WithEvents lb상품제조사 As System.Windows.Forms.Label
    Friend WithEvents lb상품규격 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed상품명 As System.Windows.Forms.TextBox
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lb분류명 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb단위 As System.Windows.Forms.Label
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전표번호 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cb창고 As System.Windows.Forms.ComboBox
    Friend WithEvents chk매입단가폭 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lb모델명 As System.Windows.Forms.Label
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents chk월계표시 As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StockLedgerByProductForm))
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cb재고종류 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb상품제조사 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lb상품규격 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed상품명 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lb분류명 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lb단위 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lb거래건수 = New System.Windows.Forms.Label
        Me.cb창고 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lb모델명 = New System.Windows.Forms.Label
        Me.chk월계표시 = New System.Windows.Forms.CheckBox
        Me.chk거래처코드 = New System.Windows.Forms.CheckBox
        Me.chk전표번호 = New System.Windows.Forms.CheckBox
        Me.chk매입단가폭 = New System.Windows.Forms.CheckBox
        Me.spread상품별재고장 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품별재고장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm전표조회 = New System.Windows.Forms.MenuItem
        Me.pm전표수정 = New System.Windows.Forms.MenuItem
        Me.pm인쇄 = New System.Windows.Forms.MenuItem
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl고급 = New System.Windows.Forms.Panel
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread상품별재고장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품별재고장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 644)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1142, 22)
        Me.StatusBar1.TabIndex = 90
        Me.StatusBar1.Text = "StatusBar1"
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Controls.Add(Me.Label11)
        Me.pnl검색조건.Controls.Add(Me.cb재고종류)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.lb상품제조사)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.lb상품규격)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.ed상품명)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.lb분류명)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.lb단위)
        Me.pnl검색조건.Controls.Add(Me.Label13)
        Me.pnl검색조건.Controls.Add(Me.lb거래건수)
        Me.pnl검색조건.Controls.Add(Me.cb창고)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.lb모델명)
        Me.pnl검색조건.Controls.Add(Me.chk월계표시)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1142, 86)
        Me.pnl검색조건.TabIndex = 1
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(896, 60)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(56, 20)
        Me.chk고급.TabIndex = 20
        Me.chk고급.Text = "고급"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(816, 56)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 7
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(704, 56)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(108, 21)
        Me.ed검색어.TabIndex = 6
        Me.ed검색어.Text = ""
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(524, 32)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(100, 21)
        Me.dt시작일자.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(456, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "대상 기간:"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자.Location = New System.Drawing.Point(524, 56)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(100, 21)
        Me.dt종료일자.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(508, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 16)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "~"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(636, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "검색어:"
        '
        'cb재고종류
        '
        Me.cb재고종류.Enabled = False
        Me.cb재고종류.ItemHeight = 12
        Me.cb재고종류.Items.AddRange(New Object() {"상품=1", "AS상품=2", "데모상품=3", "수탁상품=4"})
        Me.cb재고종류.Location = New System.Drawing.Point(704, 8)
        Me.cb재고종류.Name = "cb재고종류"
        Me.cb재고종류.Size = New System.Drawing.Size(108, 20)
        Me.cb재고종류.TabIndex = 4
        Me.cb재고종류.Text = "상품=1"
        Me.ToolTip1.SetToolTip(Me.cb재고종류, "재고 종류는 상품=일반상품, AS상품=A/S입고상품, 데모상품=데모용으로 받은 수탁상품 및 수탁상품=판매용으로 받은 수탁상품을 의미합니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(636, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "재고종류:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(268, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "제조사:"
        '
        'lb상품제조사
        '
        Me.lb상품제조사.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb상품제조사.Location = New System.Drawing.Point(320, 8)
        Me.lb상품제조사.Name = "lb상품제조사"
        Me.lb상품제조사.Size = New System.Drawing.Size(124, 20)
        Me.lb상품제조사.TabIndex = 7
        Me.lb상품제조사.Text = "Label11"
        Me.lb상품제조사.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "규격:"
        '
        'lb상품규격
        '
        Me.lb상품규격.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb상품규격.Location = New System.Drawing.Point(68, 56)
        Me.lb상품규격.Name = "lb상품규격"
        Me.lb상품규격.Size = New System.Drawing.Size(256, 20)
        Me.lb상품규격.TabIndex = 7
        Me.lb상품규격.Text = "Label11"
        Me.lb상품규격.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "상품명:"
        '
        'ed상품명
        '
        Me.ed상품명.Location = New System.Drawing.Point(68, 32)
        Me.ed상품명.Name = "ed상품명"
        Me.ed상품명.Size = New System.Drawing.Size(376, 21)
        Me.ed상품명.TabIndex = 1
        Me.ed상품명.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed상품명, "찾으려는 상품과 과련된 단어을 입력한 후 엔터키를 누르면 상품을 선택할 수 있습니다.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "분류명:"
        '
        'lb분류명
        '
        Me.lb분류명.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb분류명.Location = New System.Drawing.Point(68, 8)
        Me.lb분류명.Name = "lb분류명"
        Me.lb분류명.Size = New System.Drawing.Size(180, 20)
        Me.lb분류명.TabIndex = 7
        Me.lb분류명.Text = "Label11"
        Me.lb분류명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(336, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "단위:"
        '
        'lb단위
        '
        Me.lb단위.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb단위.Location = New System.Drawing.Point(376, 56)
        Me.lb단위.Name = "lb단위"
        Me.lb단위.Size = New System.Drawing.Size(68, 20)
        Me.lb단위.TabIndex = 7
        Me.lb단위.Text = "Label11"
        Me.lb단위.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(820, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "거래 건수:"
        '
        'lb거래건수
        '
        Me.lb거래건수.Location = New System.Drawing.Point(888, 36)
        Me.lb거래건수.Name = "lb거래건수"
        Me.lb거래건수.Size = New System.Drawing.Size(68, 16)
        Me.lb거래건수.TabIndex = 7
        Me.lb거래건수.Text = "12,345,678"
        '
        'cb창고
        '
        Me.cb창고.ItemHeight = 12
        Me.cb창고.Items.AddRange(New Object() {"본매장=1"})
        Me.cb창고.Location = New System.Drawing.Point(704, 32)
        Me.cb창고.Name = "cb창고"
        Me.cb창고.Size = New System.Drawing.Size(108, 20)
        Me.cb창고.TabIndex = 5
        Me.cb창고.Text = "본매장=1"
        Me.ToolTip1.SetToolTip(Me.cb창고, "재고 종류는 상품=일반상품, AS상품=A/S입고상품, 데모상품=데모용으로 받은 수탁상품 및 수탁상품=판매용으로 받은 수탁상품을 의미합니다.")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(636, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "창고:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(456, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "모델명:"
        '
        'lb모델명
        '
        Me.lb모델명.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb모델명.Location = New System.Drawing.Point(508, 8)
        Me.lb모델명.Name = "lb모델명"
        Me.lb모델명.Size = New System.Drawing.Size(116, 20)
        Me.lb모델명.TabIndex = 7
        Me.lb모델명.Text = "Label11"
        Me.lb모델명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk월계표시
        '
        Me.chk월계표시.Checked = True
        Me.chk월계표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk월계표시.ForeColor = System.Drawing.Color.Blue
        Me.chk월계표시.Location = New System.Drawing.Point(820, 8)
        Me.chk월계표시.Name = "chk월계표시"
        Me.chk월계표시.Size = New System.Drawing.Size(100, 20)
        Me.chk월계표시.TabIndex = 10
        Me.chk월계표시.Text = "월계 표시"
        '
        'chk거래처코드
        '
        Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
        Me.chk거래처코드.Location = New System.Drawing.Point(648, 8)
        Me.chk거래처코드.Name = "chk거래처코드"
        Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
        Me.chk거래처코드.TabIndex = 21
        Me.chk거래처코드.Text = "거래처코드"
        '
        'chk전표번호
        '
        Me.chk전표번호.ForeColor = System.Drawing.Color.Green
        Me.chk전표번호.Location = New System.Drawing.Point(568, 8)
        Me.chk전표번호.Name = "chk전표번호"
        Me.chk전표번호.Size = New System.Drawing.Size(76, 20)
        Me.chk전표번호.TabIndex = 20
        Me.chk전표번호.Text = "전표번호"
        '
        'chk매입단가폭
        '
        Me.chk매입단가폭.ForeColor = System.Drawing.Color.Green
        Me.chk매입단가폭.Location = New System.Drawing.Point(740, 8)
        Me.chk매입단가폭.Name = "chk매입단가폭"
        Me.chk매입단가폭.Size = New System.Drawing.Size(88, 20)
        Me.chk매입단가폭.TabIndex = 21
        Me.chk매입단가폭.Text = "매입단가폭"
        '
        'spread상품별재고장
        '
        Me.spread상품별재고장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품별재고장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품별재고장.Location = New System.Drawing.Point(0, 172)
        Me.spread상품별재고장.Name = "spread상품별재고장"
        Me.spread상품별재고장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품별재고장_Sheet1})
        Me.spread상품별재고장.Size = New System.Drawing.Size(1142, 472)
        Me.spread상품별재고장.TabIndex = 2
        Me.spread상품별재고장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread상품별재고장_Sheet1
        '
        Me.spread상품별재고장_Sheet1.Reset()
        Me.spread상품별재고장_Sheet1.ColumnCount = 25
        Me.spread상품별재고장_Sheet1.RowCount = 1
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 1).Text = "123456"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 5).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 5).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 5).Text = "123,456,789"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 6).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 6).Text = "123,456,789"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 7).Text = "123,456"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 8).Text = "123,456,789"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 10).Text = "123,456"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 11).Text = "123,456,789"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 21).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별재고장_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 21).ParseFormatString = "n"
        Me.spread상품별재고장_Sheet1.Cells.Get(0, 21).Text = "123,456"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래일자"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표번호"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "전표종류"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "거래처코드"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래처명"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "최저매입가"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "최고매입가"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "매입수량"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입단가"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "매입금액"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "매출수량"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "매출단가"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "매출금액"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "AS선출고"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "AS교체"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "자체소모"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "재고조정"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "재고이동"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "정상전환"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "지점입고"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "지점출고"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "재고수량"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "창고명"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "결제방법"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "ID"
        Me.spread상품별재고장_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(0).Label = "거래일자"
        Me.spread상품별재고장_Sheet1.Columns.Get(0).Width = 72.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(1).Label = "전표번호"
        Me.spread상품별재고장_Sheet1.Columns.Get(1).Width = 42.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(3).Label = "거래처코드"
        Me.spread상품별재고장_Sheet1.Columns.Get(3).Width = 79.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(4).Label = "거래처명"
        Me.spread상품별재고장_Sheet1.Columns.Get(4).Width = 126.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.Lavender
        Me.spread상품별재고장_Sheet1.Columns.Get(5).Label = "최저매입가"
        Me.spread상품별재고장_Sheet1.Columns.Get(5).Width = 75.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.Lavender
        Me.spread상품별재고장_Sheet1.Columns.Get(6).Label = "최고매입가"
        Me.spread상품별재고장_Sheet1.Columns.Get(6).Width = 75.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.Lavender
        Me.spread상품별재고장_Sheet1.Columns.Get(7).Label = "매입수량"
        Me.spread상품별재고장_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.Lavender
        Me.spread상품별재고장_Sheet1.Columns.Get(8).Label = "매입단가"
        Me.spread상품별재고장_Sheet1.Columns.Get(8).Width = 75.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.Lavender
        Me.spread상품별재고장_Sheet1.Columns.Get(9).Label = "매입금액"
        Me.spread상품별재고장_Sheet1.Columns.Get(9).Width = 75.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.FromArgb(250, 230, 230)
        Me.spread상품별재고장_Sheet1.Columns.Get(10).Label = "매출수량"
        Me.spread상품별재고장_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(250, 230, 230)
        Me.spread상품별재고장_Sheet1.Columns.Get(11).Label = "매출단가"
        Me.spread상품별재고장_Sheet1.Columns.Get(11).Width = 75.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(250, 230, 230)
        Me.spread상품별재고장_Sheet1.Columns.Get(12).Label = "매출금액"
        Me.spread상품별재고장_Sheet1.Columns.Get(12).Width = 75.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(13).Label = "AS선출고"
        Me.spread상품별재고장_Sheet1.Columns.Get(13).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(14).Label = "AS교체"
        Me.spread상품별재고장_Sheet1.Columns.Get(14).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(15).Label = "자체소모"
        Me.spread상품별재고장_Sheet1.Columns.Get(15).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(16).Label = "재고조정"
        Me.spread상품별재고장_Sheet1.Columns.Get(16).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(17).Label = "재고이동"
        Me.spread상품별재고장_Sheet1.Columns.Get(17).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(18).Label = "정상전환"
        Me.spread상품별재고장_Sheet1.Columns.Get(18).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(19).Label = "지점입고"
        Me.spread상품별재고장_Sheet1.Columns.Get(19).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(20).Label = "지점출고"
        Me.spread상품별재고장_Sheet1.Columns.Get(20).Width = 40.0!
        Me.spread상품별재고장_Sheet1.Columns.Get(21).BackColor = System.Drawing.Color.FromArgb(255, 255, 180)
        Me.spread상품별재고장_Sheet1.Columns.Get(21).Label = "재고수량"
        Me.spread상품별재고장_Sheet1.Columns.Get(23).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread상품별재고장_Sheet1.Columns.Get(23).Label = "결제방법"
        Me.spread상품별재고장_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품별재고장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품별재고장_Sheet1.SheetName = "Sheet1"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표조회, Me.pm전표수정, Me.pm인쇄})
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 0
        Me.pm전표조회.Text = "전표 조회"
        '
        'pm전표수정
        '
        Me.pm전표수정.Index = 1
        Me.pm전표수정.Text = "전표 수정"
        '
        'pm인쇄
        '
        Me.pm인쇄.Index = 2
        Me.pm인쇄.Text = "인쇄"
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
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(200, 230, 255)
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool18.SharedProps.Caption = "전표조회(SPC)"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool18.SharedProps.ToolTipText = "선택한 자료의 전표를 조회합니다."
        ButtonTool19.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool19.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool20.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool20.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool21.SharedProps.Caption = "인쇄(F9)"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool21.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool22.SharedProps.Caption = "닫기"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool22.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool23.SharedProps.Caption = "미리보기"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool23.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        ButtonTool24.SharedProps.Caption = "재고장"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool25.SharedProps.Caption = "집계표"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool26.SharedProps.Caption = "내역"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool27.SharedProps.Caption = "손익집계표"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool28.SharedProps.Caption = "AS집계표"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool29.SharedProps.Caption = "데모위탁"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool30.SharedProps.Caption = "판매위탁"
        ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool31.SharedProps.Caption = "데모수탁"
        ButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool32.SharedProps.Caption = "판매수탁"
        ButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool33.SharedProps.Caption = "상품정보"
        ButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool34.SharedProps.Caption = "조립품정보"
        ButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1142, 50)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 644)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1142, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 594)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1142, 50)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 594)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(132, 132)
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
        Me.pnl고급.Controls.Add(Me.chk매입단가폭)
        Me.pnl고급.Controls.Add(Me.chk거래처코드)
        Me.pnl고급.Controls.Add(Me.chk전표번호)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 136)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1142, 36)
        Me.pnl고급.TabIndex = 91
        '
        'StockLedgerByProductForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1142, 666)
        Me.Controls.Add(Me.spread상품별재고장)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "StockLedgerByProductForm"
        Me.Text = "4110-상품별 재고수불부"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread상품별재고장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품별재고장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
