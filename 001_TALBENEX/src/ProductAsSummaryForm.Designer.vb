Partial Class ProductAsSummaryForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread기간별입출고집계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread기간별입출고집계표_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents pm상품별입출고현황 As System.Windows.Forms.MenuItem
    Friend WithEvents pm분류별집계표 As System.Windows.Forms.MenuItem
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents pm닫기 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb상품명 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb상품규격 As System.Windows.Forms.Label
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents rb상품별 As System.Windows.Forms.RadioButton
    Friend WithEvents rb제조사별 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents cb창고 As System.Windows.Forms.ComboBox
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductAsSummaryForm))
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim numCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim numCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2100")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2100")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pm상품별입출고현황 = New System.Windows.Forms.MenuItem
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm분류별집계표 = New System.Windows.Forms.MenuItem
        Me.pm인쇄 = New System.Windows.Forms.MenuItem
        Me.pm닫기 = New System.Windows.Forms.MenuItem
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.cb창고 = New System.Windows.Forms.ComboBox
        Me.rb상품별 = New System.Windows.Forms.RadioButton
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.rb제조사별 = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.spread기간별입출고집계표 = New FarPoint.Win.Spread.FpSpread
        Me.spread기간별입출고집계표_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.lb상품명 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lb상품규격 = New System.Windows.Forms.Label
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl고급 = New System.Windows.Forms.Panel
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread기간별입출고집계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread기간별입출고집계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 603)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar.TabIndex = 97
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pm상품별입출고현황
        '
        Me.pm상품별입출고현황.Index = 0
        Me.pm상품별입출고현황.Text = "상품별 입출고 현황"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm상품별입출고현황, Me.pm분류별집계표, Me.pm인쇄, Me.pm닫기})
        '
        'pm분류별집계표
        '
        Me.pm분류별집계표.Index = 1
        Me.pm분류별집계표.Text = "분류별 집계표"
        '
        'pm인쇄
        '
        Me.pm인쇄.Index = 2
        Me.pm인쇄.Text = "인쇄"
        '
        'pm닫기
        '
        Me.pm닫기.Index = 3
        Me.pm닫기.Text = "닫기"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.ContextMenu = Me.ContextMenu1
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Controls.Add(Me.cb창고)
        Me.pnl검색조건.Controls.Add(Me.rb상품별)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.rb제조사별)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 61)
        Me.pnl검색조건.TabIndex = 1
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(412, 8)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 8
        Me.chk고급.Text = "고급"
        '
        'cb창고
        '
        Me.cb창고.Location = New System.Drawing.Point(292, 8)
        Me.cb창고.Name = "cb창고"
        Me.cb창고.Size = New System.Drawing.Size(112, 20)
        Me.cb창고.TabIndex = 5
        Me.cb창고.Text = "ComboBox1"
        '
        'rb상품별
        '
        Me.rb상품별.Checked = True
        Me.rb상품별.Location = New System.Drawing.Point(16, 8)
        Me.rb상품별.Name = "rb상품별"
        Me.rb상품별.Size = New System.Drawing.Size(68, 20)
        Me.rb상품별.TabIndex = 1
        Me.rb상품별.TabStop = True
        Me.rb상품별.Text = "상품별"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(408, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 7
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(292, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(112, 21)
        Me.ed검색어.TabIndex = 6
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(144, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(104, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "기간:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(492, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "자료 개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb자료개수.Location = New System.Drawing.Point(556, 32)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(60, 20)
        Me.lb자료개수.TabIndex = 7
        Me.lb자료개수.Text = "Label11"
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(144, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(128, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "~"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(244, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "검색어:"
        '
        'rb제조사별
        '
        Me.rb제조사별.Enabled = False
        Me.rb제조사별.Location = New System.Drawing.Point(16, 32)
        Me.rb제조사별.Name = "rb제조사별"
        Me.rb제조사별.Size = New System.Drawing.Size(72, 20)
        Me.rb제조사별.TabIndex = 2
        Me.rb제조사별.Text = "제조사별"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(636, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "입고=A/S입고"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(636, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "출고=수리 후 출고"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(636, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(260, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "전환=수리 후 정상품으로 전환(리퍼브 상품)"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(244, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "창고:"
        '
        'chk분류명
        '
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(12, 8)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(52, 20)
        Me.chk분류명.TabIndex = 1
        Me.chk분류명.Text = "분류"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(64, 8)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 2
        Me.chk모델명.Text = "모델명"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(128, 8)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(56, 20)
        Me.chk규격.TabIndex = 3
        Me.chk규격.Text = "규격"
        '
        'spread기간별입출고집계표
        '
        Me.spread기간별입출고집계표.ContextMenu = Me.ContextMenu1
        Me.spread기간별입출고집계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread기간별입출고집계표.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread기간별입출고집계표.Location = New System.Drawing.Point(0, 147)
        Me.spread기간별입출고집계표.Name = "spread기간별입출고집계표"
        Me.spread기간별입출고집계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread기간별입출고집계표_Sheet1})
        Me.spread기간별입출고집계표.Size = New System.Drawing.Size(1016, 400)
        Me.spread기간별입출고집계표.TabIndex = 2
        '
        'spread기간별입출고집계표_Sheet1
        '
        Me.spread기간별입출고집계표_Sheet1.Reset()
        Me.spread기간별입출고집계표_Sheet1.ColumnCount = 21
        Me.spread기간별입출고집계표_Sheet1.RowCount = 1
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).Text = "12,345"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).Text = "12,345"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 12).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 12).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 12).Text = "12,345"
        numCellType1.DecimalPlaces = 0
        numCellType1.Separator = ","
        numCellType1.ShowSeparator = True
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).CellType = numCellType1
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).Text = "12,345"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).Text = "12,345"
        numCellType2.DecimalPlaces = 0
        numCellType2.Separator = ","
        numCellType2.ShowSeparator = True
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).CellType = numCellType2
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "제조사"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "모델명"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상품명"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "규격"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "단위"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "창고명"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "기초재고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "입고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "출고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "전환"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "기말재고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "무상수리"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "유상수리"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "교체"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "용역매출"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "상품매출"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "선출고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "선출고환입"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "미환입"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "상품코드"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(0).Label = "분류"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(0).Width = 118.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(1).Label = "제조사"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(1).Locked = False
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(1).Width = 77.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(2).Label = "모델명"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(2).Width = 89.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(3).Label = "상품명"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(3).Width = 233.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(4).Label = "규격"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(4).Width = 114.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(5).Label = "단위"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(5).Width = 43.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(7).Label = "기초재고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(7).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(8).Label = "입고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(8).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(9).Label = "출고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(9).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(10).Label = "전환"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(10).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(11).Label = "기말재고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(11).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(12).ForeColor = System.Drawing.Color.Blue
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(12).Label = "무상수리"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(12).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(13).ForeColor = System.Drawing.Color.Red
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(13).Label = "유상수리"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(13).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(14).Label = "교체"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(14).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(15).Label = "용역매출"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(15).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(16).Label = "상품매출"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(16).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(17).ForeColor = System.Drawing.Color.Red
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(17).Label = "선출고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(17).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(18).Label = "선출고환입"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(18).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(19).Label = "미환입"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(19).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(20).Label = "상품코드"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(20).Width = 133.0!
        Me.spread기간별입출고집계표_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread기간별입출고집계표_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread기간별입출고집계표_Sheet1.SheetName = "Sheet1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.lb상품명)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.lb상품규격)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 547)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1016, 56)
        Me.Panel3.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "상품명:"
        '
        'lb상품명
        '
        Me.lb상품명.Location = New System.Drawing.Point(60, 4)
        Me.lb상품명.Name = "lb상품명"
        Me.lb상품명.Size = New System.Drawing.Size(904, 20)
        Me.lb상품명.TabIndex = 7
        Me.lb상품명.Text = "Label11"
        Me.lb상품명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "규격:"
        '
        'lb상품규격
        '
        Me.lb상품규격.Location = New System.Drawing.Point(60, 28)
        Me.lb상품규격.Name = "lb상품규격"
        Me.lb상품규격.Size = New System.Drawing.Size(904, 20)
        Me.lb상품규격.TabIndex = 7
        Me.lb상품규격.Text = "Label11"
        Me.lb상품규격.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool13.SharedProps.Caption = "상품별 A/S내역(SPC)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "선택한 상품의 입출고내역을 조회합니다."
        ButtonTool14.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool15.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool16.SharedProps.Caption = "인쇄(F9)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool17.SharedProps.Caption = "닫기"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool18.SharedProps.Caption = "미리보기"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool18.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는  미리보기입니다."
        ButtonTool19.SharedProps.Caption = "상품정보"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool20.SharedProps.Caption = "조립품정보"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool21.SharedProps.Caption = "상품재고장"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool22.SharedProps.Caption = "입출고집계표"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool23.SharedProps.Caption = "손익집계표"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool24.SharedProps.Caption = "거래입력및조회"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool25.SharedProps.Caption = "입출고내역"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, 50)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 603)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 553)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, 50)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 553)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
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
        'pnl고급
        '
        Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급.Controls.Add(Me.chk규격)
        Me.pnl고급.Controls.Add(Me.chk분류명)
        Me.pnl고급.Controls.Add(Me.chk모델명)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 111)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1016, 36)
        Me.pnl고급.TabIndex = 98
        Me.pnl고급.Visible = False
        '
        'ProductAsSummaryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 625)
        Me.Controls.Add(Me.spread기간별입출고집계표)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ProductAsSummaryForm"
        Me.Text = "4300-상품별 A/S 집계표"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread기간별입출고집계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread기간별입출고집계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
