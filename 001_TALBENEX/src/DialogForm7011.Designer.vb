Partial Class DialogForm7011
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn적용 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents spread화면리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread화면리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread사용자권한 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread사용자권한_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents utc1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents chk전체화면삭제권한 As System.Windows.Forms.CheckBox
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chk전체화면모든권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체화면수정권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체화면거부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체사용자모든권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체화면추가권한 As System.Windows.Forms.CheckBox

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CheckBoxCellType16 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DialogForm7011))
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.utp1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread사용자권한 = New FarPoint.Win.Spread.FpSpread
        Me.spread사용자권한_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chk전체사용자모든권한 = New System.Windows.Forms.CheckBox
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.chk전체사용자거부 = New System.Windows.Forms.CheckBox
        Me.chk전체사용자조회권한 = New System.Windows.Forms.CheckBox
        Me.chk전체사용자인쇄권한 = New System.Windows.Forms.CheckBox
        Me.chk전체사용자추가권한 = New System.Windows.Forms.CheckBox
        Me.chk전체사용자수정권한 = New System.Windows.Forms.CheckBox
        Me.chk전체사용자삭제권한 = New System.Windows.Forms.CheckBox
        Me.spread화면리스트 = New FarPoint.Win.Spread.FpSpread
        Me.spread화면리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.utp2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread화면권한 = New FarPoint.Win.Spread.FpSpread
        Me.spread화면권한_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.chk전체화면인쇄권한 = New System.Windows.Forms.CheckBox
        Me.chk전체화면추가권한 = New System.Windows.Forms.CheckBox
        Me.chk전체화면수정권한 = New System.Windows.Forms.CheckBox
        Me.chk전체화면삭제권한 = New System.Windows.Forms.CheckBox
        Me.chk전체화면조회권한 = New System.Windows.Forms.CheckBox
        Me.chk전체화면모든권한 = New System.Windows.Forms.CheckBox
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.chk전체화면거부 = New System.Windows.Forms.CheckBox
        Me.spread사용자리스트 = New FarPoint.Win.Spread.FpSpread
        Me.spread사용자리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton
        Me.btn적용 = New Infragistics.Win.Misc.UltraButton
        Me.utc1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.utp1.SuspendLayout()
        CType(Me.spread사용자권한, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread사용자권한_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.spread화면리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread화면리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.utp2.SuspendLayout()
        CType(Me.spread화면권한, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread화면권한_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.spread사용자리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread사용자리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.utc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.utc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'utp1
        '
        Me.utp1.Controls.Add(Me.spread사용자권한)
        Me.utp1.Controls.Add(Me.Panel3)
        Me.utp1.Controls.Add(Me.spread화면리스트)
        Me.utp1.Controls.Add(Me.Panel2)
        Me.utp1.Location = New System.Drawing.Point(2, 21)
        Me.utp1.Name = "utp1"
        Me.utp1.Size = New System.Drawing.Size(708, 590)
        '
        'spread사용자권한
        '
        Me.spread사용자권한.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread사용자권한.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread사용자권한.Location = New System.Drawing.Point(0, 264)
        Me.spread사용자권한.Name = "spread사용자권한"
        Me.spread사용자권한.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread사용자권한_Sheet1})
        Me.spread사용자권한.Size = New System.Drawing.Size(708, 326)
        Me.spread사용자권한.TabIndex = 3
        Me.spread사용자권한.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread사용자권한_Sheet1
        '
        Me.spread사용자권한_Sheet1.Reset()
        Me.spread사용자권한_Sheet1.ColumnCount = 12
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "아이디"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사용자명"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "모든권한"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "추가"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "수정"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "삭제"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "조회"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "인쇄"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "기초"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "마감"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "거부"
        Me.spread사용자권한_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "변경여부"
        Me.spread사용자권한_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread사용자권한_Sheet1.Columns.Get(0).Label = "아이디"
        Me.spread사용자권한_Sheet1.Columns.Get(0).Width = 100.0!
        Me.spread사용자권한_Sheet1.Columns.Get(1).Label = "사용자명"
        Me.spread사용자권한_Sheet1.Columns.Get(1).Width = 76.0!
        Me.spread사용자권한_Sheet1.Columns.Get(2).CellType = CheckBoxCellType16
        Me.spread사용자권한_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(2).Label = "모든권한"
        Me.spread사용자권한_Sheet1.Columns.Get(2).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(3).CellType = CheckBoxCellType1
        Me.spread사용자권한_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(3).Label = "추가"
        Me.spread사용자권한_Sheet1.Columns.Get(3).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(4).CellType = CheckBoxCellType2
        Me.spread사용자권한_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(4).Label = "수정"
        Me.spread사용자권한_Sheet1.Columns.Get(4).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(5).CellType = CheckBoxCellType3
        Me.spread사용자권한_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(5).Label = "삭제"
        Me.spread사용자권한_Sheet1.Columns.Get(5).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(6).CellType = CheckBoxCellType4
        Me.spread사용자권한_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(6).Label = "조회"
        Me.spread사용자권한_Sheet1.Columns.Get(6).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(7).CellType = CheckBoxCellType5
        Me.spread사용자권한_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(7).Label = "인쇄"
        Me.spread사용자권한_Sheet1.Columns.Get(7).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(8).CellType = CheckBoxCellType6
        Me.spread사용자권한_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(8).Label = "기초"
        Me.spread사용자권한_Sheet1.Columns.Get(8).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(9).CellType = CheckBoxCellType7
        Me.spread사용자권한_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(9).Label = "마감"
        Me.spread사용자권한_Sheet1.Columns.Get(9).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(10).CellType = CheckBoxCellType8
        Me.spread사용자권한_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사용자권한_Sheet1.Columns.Get(10).Label = "거부"
        Me.spread사용자권한_Sheet1.Columns.Get(10).Width = 36.0!
        Me.spread사용자권한_Sheet1.Columns.Get(11).Label = "변경여부"
        Me.spread사용자권한_Sheet1.Columns.Get(11).Width = 36.0!
        Me.spread사용자권한_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread사용자권한_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread사용자권한_Sheet1.SheetName = "Sheet1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chk전체사용자모든권한)
        Me.Panel3.Controls.Add(Me.UltraLabel2)
        Me.Panel3.Controls.Add(Me.chk전체사용자거부)
        Me.Panel3.Controls.Add(Me.chk전체사용자조회권한)
        Me.Panel3.Controls.Add(Me.chk전체사용자인쇄권한)
        Me.Panel3.Controls.Add(Me.chk전체사용자추가권한)
        Me.Panel3.Controls.Add(Me.chk전체사용자수정권한)
        Me.Panel3.Controls.Add(Me.chk전체사용자삭제권한)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 212)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(708, 52)
        Me.Panel3.TabIndex = 2
        '
        'chk전체사용자모든권한
        '
        Me.chk전체사용자모든권한.Location = New System.Drawing.Point(116, 4)
        Me.chk전체사용자모든권한.Name = "chk전체사용자모든권한"
        Me.chk전체사용자모든권한.TabIndex = 1
        Me.chk전체사용자모든권한.Text = "전체 모든권한"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(12, 8)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(100, 16)
        Me.UltraLabel2.TabIndex = 0
        Me.UltraLabel2.Text = "사용자 및 권한:"
        '
        'chk전체사용자거부
        '
        Me.chk전체사용자거부.Location = New System.Drawing.Point(224, 4)
        Me.chk전체사용자거부.Name = "chk전체사용자거부"
        Me.chk전체사용자거부.Size = New System.Drawing.Size(80, 24)
        Me.chk전체사용자거부.TabIndex = 2
        Me.chk전체사용자거부.Text = "전체 거부"
        '
        'chk전체사용자조회권한
        '
        Me.chk전체사용자조회권한.Location = New System.Drawing.Point(440, 24)
        Me.chk전체사용자조회권한.Name = "chk전체사용자조회권한"
        Me.chk전체사용자조회권한.TabIndex = 13
        Me.chk전체사용자조회권한.Text = "전체 조회권한"
        '
        'chk전체사용자인쇄권한
        '
        Me.chk전체사용자인쇄권한.Location = New System.Drawing.Point(544, 24)
        Me.chk전체사용자인쇄권한.Name = "chk전체사용자인쇄권한"
        Me.chk전체사용자인쇄권한.TabIndex = 14
        Me.chk전체사용자인쇄권한.Text = "전체 인쇄권한"
        '
        'chk전체사용자추가권한
        '
        Me.chk전체사용자추가권한.Location = New System.Drawing.Point(116, 24)
        Me.chk전체사용자추가권한.Name = "chk전체사용자추가권한"
        Me.chk전체사용자추가권한.TabIndex = 10
        Me.chk전체사용자추가권한.Text = "전체 추가권한"
        '
        'chk전체사용자수정권한
        '
        Me.chk전체사용자수정권한.Location = New System.Drawing.Point(224, 24)
        Me.chk전체사용자수정권한.Name = "chk전체사용자수정권한"
        Me.chk전체사용자수정권한.TabIndex = 11
        Me.chk전체사용자수정권한.Text = "전체 수정권한"
        '
        'chk전체사용자삭제권한
        '
        Me.chk전체사용자삭제권한.Location = New System.Drawing.Point(332, 24)
        Me.chk전체사용자삭제권한.Name = "chk전체사용자삭제권한"
        Me.chk전체사용자삭제권한.TabIndex = 12
        Me.chk전체사용자삭제권한.Text = "전체 삭제권한"
        '
        'spread화면리스트
        '
        Me.spread화면리스트.Dock = System.Windows.Forms.DockStyle.Top
        Me.spread화면리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread화면리스트.Location = New System.Drawing.Point(0, 24)
        Me.spread화면리스트.Name = "spread화면리스트"
        Me.spread화면리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread화면리스트_Sheet1})
        Me.spread화면리스트.Size = New System.Drawing.Size(708, 188)
        Me.spread화면리스트.TabIndex = 1
        Me.spread화면리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread화면리스트_Sheet1
        '
        Me.spread화면리스트_Sheet1.Reset()
        Me.spread화면리스트_Sheet1.ColumnCount = 4
        Me.spread화면리스트_Sheet1.RowCount = 50
        Me.spread화면리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "화면번호"
        Me.spread화면리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "제목"
        Me.spread화면리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "설명"
        Me.spread화면리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "비고"
        Me.spread화면리스트_Sheet1.Columns.Get(0).Label = "화면번호"
        Me.spread화면리스트_Sheet1.Columns.Get(0).Width = 69.0!
        Me.spread화면리스트_Sheet1.Columns.Get(1).Label = "제목"
        Me.spread화면리스트_Sheet1.Columns.Get(1).Width = 189.0!
        Me.spread화면리스트_Sheet1.Columns.Get(2).Label = "설명"
        Me.spread화면리스트_Sheet1.Columns.Get(2).Width = 227.0!
        Me.spread화면리스트_Sheet1.Columns.Get(3).Label = "비고"
        Me.spread화면리스트_Sheet1.Columns.Get(3).Width = 114.0!
        Me.spread화면리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread화면리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread화면리스트_Sheet1.SheetName = "Sheet1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.UltraLabel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(708, 24)
        Me.Panel2.TabIndex = 0
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(8, 8)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(88, 16)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "화면 리스트:"
        '
        'utp2
        '
        Me.utp2.Controls.Add(Me.spread화면권한)
        Me.utp2.Controls.Add(Me.Panel6)
        Me.utp2.Controls.Add(Me.spread사용자리스트)
        Me.utp2.Controls.Add(Me.Panel5)
        Me.utp2.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp2.Name = "utp2"
        Me.utp2.Size = New System.Drawing.Size(708, 590)
        '
        'spread화면권한
        '
        Me.spread화면권한.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread화면권한.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread화면권한.Location = New System.Drawing.Point(0, 268)
        Me.spread화면권한.Name = "spread화면권한"
        Me.spread화면권한.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread화면권한_Sheet1})
        Me.spread화면권한.Size = New System.Drawing.Size(708, 322)
        Me.spread화면권한.TabIndex = 4
        Me.spread화면권한.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread화면권한_Sheet1
        '
        Me.spread화면권한_Sheet1.Reset()
        Me.spread화면권한_Sheet1.ColumnCount = 12
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "화면번호"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "화면제목"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "모든권한"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "추가"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "수정"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "삭제"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "조회"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "인쇄"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "기초"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "마감"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "거부"
        Me.spread화면권한_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "변경여부"
        Me.spread화면권한_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(0).Label = "화면번호"
        Me.spread화면권한_Sheet1.Columns.Get(0).Width = 56.0!
        Me.spread화면권한_Sheet1.Columns.Get(1).Label = "화면제목"
        Me.spread화면권한_Sheet1.Columns.Get(1).Width = 222.0!
        Me.spread화면권한_Sheet1.Columns.Get(2).Label = "모든권한"
        Me.spread화면권한_Sheet1.Columns.Get(2).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(3).Label = "추가"
        Me.spread화면권한_Sheet1.Columns.Get(3).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(4).Label = "수정"
        Me.spread화면권한_Sheet1.Columns.Get(4).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(5).Label = "삭제"
        Me.spread화면권한_Sheet1.Columns.Get(5).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(6).Label = "조회"
        Me.spread화면권한_Sheet1.Columns.Get(6).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(7).Label = "인쇄"
        Me.spread화면권한_Sheet1.Columns.Get(7).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(8).Label = "기초"
        Me.spread화면권한_Sheet1.Columns.Get(8).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(9).Label = "마감"
        Me.spread화면권한_Sheet1.Columns.Get(9).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(10).Label = "거부"
        Me.spread화면권한_Sheet1.Columns.Get(10).Width = 36.0!
        Me.spread화면권한_Sheet1.Columns.Get(11).Label = "변경여부"
        Me.spread화면권한_Sheet1.Columns.Get(11).Width = 36.0!
        Me.spread화면권한_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread화면권한_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread화면권한_Sheet1.SheetName = "Sheet1"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.chk전체화면인쇄권한)
        Me.Panel6.Controls.Add(Me.chk전체화면추가권한)
        Me.Panel6.Controls.Add(Me.chk전체화면수정권한)
        Me.Panel6.Controls.Add(Me.chk전체화면삭제권한)
        Me.Panel6.Controls.Add(Me.chk전체화면조회권한)
        Me.Panel6.Controls.Add(Me.chk전체화면모든권한)
        Me.Panel6.Controls.Add(Me.UltraLabel4)
        Me.Panel6.Controls.Add(Me.chk전체화면거부)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 214)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(708, 54)
        Me.Panel6.TabIndex = 3
        '
        'chk전체화면인쇄권한
        '
        Me.chk전체화면인쇄권한.Location = New System.Drawing.Point(576, 24)
        Me.chk전체화면인쇄권한.Name = "chk전체화면인쇄권한"
        Me.chk전체화면인쇄권한.TabIndex = 19
        Me.chk전체화면인쇄권한.Text = "전체 인쇄권한"
        '
        'chk전체화면추가권한
        '
        Me.chk전체화면추가권한.Location = New System.Drawing.Point(148, 24)
        Me.chk전체화면추가권한.Name = "chk전체화면추가권한"
        Me.chk전체화면추가권한.TabIndex = 15
        Me.chk전체화면추가권한.Text = "전체 추가권한"
        '
        'chk전체화면수정권한
        '
        Me.chk전체화면수정권한.Location = New System.Drawing.Point(256, 24)
        Me.chk전체화면수정권한.Name = "chk전체화면수정권한"
        Me.chk전체화면수정권한.TabIndex = 16
        Me.chk전체화면수정권한.Text = "전체 수정권한"
        '
        'chk전체화면삭제권한
        '
        Me.chk전체화면삭제권한.Location = New System.Drawing.Point(364, 24)
        Me.chk전체화면삭제권한.Name = "chk전체화면삭제권한"
        Me.chk전체화면삭제권한.TabIndex = 17
        Me.chk전체화면삭제권한.Text = "전체 삭제권한"
        '
        'chk전체화면조회권한
        '
        Me.chk전체화면조회권한.Location = New System.Drawing.Point(468, 24)
        Me.chk전체화면조회권한.Name = "chk전체화면조회권한"
        Me.chk전체화면조회권한.TabIndex = 18
        Me.chk전체화면조회권한.Text = "전체 조회권한"
        '
        'chk전체화면모든권한
        '
        Me.chk전체화면모든권한.Location = New System.Drawing.Point(148, 4)
        Me.chk전체화면모든권한.Name = "chk전체화면모든권한"
        Me.chk전체화면모든권한.TabIndex = 1
        Me.chk전체화면모든권한.Text = "전체 모든권한"
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(8, 8)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(132, 16)
        Me.UltraLabel4.TabIndex = 0
        Me.UltraLabel4.Text = "화면 리스트 및 권한:"
        '
        'chk전체화면거부
        '
        Me.chk전체화면거부.Location = New System.Drawing.Point(256, 4)
        Me.chk전체화면거부.Name = "chk전체화면거부"
        Me.chk전체화면거부.Size = New System.Drawing.Size(80, 24)
        Me.chk전체화면거부.TabIndex = 2
        Me.chk전체화면거부.Text = "전체 거부"
        '
        'spread사용자리스트
        '
        Me.spread사용자리스트.Dock = System.Windows.Forms.DockStyle.Top
        Me.spread사용자리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread사용자리스트.Location = New System.Drawing.Point(0, 26)
        Me.spread사용자리스트.Name = "spread사용자리스트"
        Me.spread사용자리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread사용자리스트_Sheet1})
        Me.spread사용자리스트.Size = New System.Drawing.Size(708, 188)
        Me.spread사용자리스트.TabIndex = 2
        Me.spread사용자리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread사용자리스트_Sheet1
        '
        Me.spread사용자리스트_Sheet1.Reset()
        Me.spread사용자리스트_Sheet1.ColumnCount = 2
        Me.spread사용자리스트_Sheet1.RowCount = 50
        Me.spread사용자리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "아이디"
        Me.spread사용자리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사용자명"
        Me.spread사용자리스트_Sheet1.Columns.Get(0).Label = "아이디"
        Me.spread사용자리스트_Sheet1.Columns.Get(0).Width = 107.0!
        Me.spread사용자리스트_Sheet1.Columns.Get(1).Label = "사용자명"
        Me.spread사용자리스트_Sheet1.Columns.Get(1).Width = 195.0!
        Me.spread사용자리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread사용자리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread사용자리스트_Sheet1.SheetName = "Sheet1"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.UltraLabel3)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(708, 26)
        Me.Panel5.TabIndex = 1
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(12, 8)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(120, 16)
        Me.UltraLabel3.TabIndex = 0
        Me.UltraLabel3.Text = "사용자 목록:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 613)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(712, 40)
        Me.Panel1.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btn취소)
        Me.Panel4.Controls.Add(Me.btn확인)
        Me.Panel4.Controls.Add(Me.btn적용)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(424, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(288, 40)
        Me.Panel4.TabIndex = 6
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn취소.Location = New System.Drawing.Point(100, 8)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(75, 24)
        Me.btn취소.TabIndex = 4
        Me.btn취소.Text = "취소"
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn확인.Location = New System.Drawing.Point(8, 8)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(75, 24)
        Me.btn확인.TabIndex = 3
        Me.btn확인.Text = "확인"
        '
        'btn적용
        '
        Me.btn적용.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn적용.Location = New System.Drawing.Point(200, 8)
        Me.btn적용.Name = "btn적용"
        Me.btn적용.Size = New System.Drawing.Size(75, 24)
        Me.btn적용.TabIndex = 5
        Me.btn적용.Text = "적용"
        '
        'utc1
        '
        Appearance15.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.utc1.Appearance = Appearance15
        Me.utc1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.utc1.Controls.Add(Me.utp1)
        Me.utc1.Controls.Add(Me.utp2)
        Me.utc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.utc1.Location = New System.Drawing.Point(0, 0)
        Me.utc1.Name = "utc1"
        Me.utc1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.utc1.Size = New System.Drawing.Size(712, 613)
        Me.utc1.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.utc1.TabIndex = 3
        UltraTab3.Key = "화면별"
        UltraTab3.TabPage = Me.utp1
        UltraTab3.Text = "화면별"
        UltraTab4.Key = "사용자별"
        UltraTab4.TabPage = Me.utp2
        UltraTab4.Text = "사용자별"
        Me.utc1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab3, UltraTab4})
        Me.utc1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(708, 590)
        '
        'DialogForm7011
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(712, 653)
        Me.Controls.Add(Me.utc1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DialogForm7011"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        Me.utp1.ResumeLayout(False)
        CType(Me.spread사용자권한, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread사용자권한_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.spread화면리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread화면리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.utp2.ResumeLayout(False)
        CType(Me.spread화면권한, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread화면권한_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.spread사용자리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread사용자리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.utc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.utc1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spread화면권한 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread화면권한_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread사용자리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread사용자리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents utp1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents utp2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents chk전체사용자조회권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체화면조회권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체사용자인쇄권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체사용자추가권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체사용자수정권한 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체사용자삭제권한 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents chk전체화면인쇄권한 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chk전체사용자거부 As System.Windows.Forms.CheckBox

End Class
