Partial Class CustomerSearchForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '필수 구성 요소입니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents spread거래처리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread거래처리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm거래처주가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm선택하기 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chk거래처명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk상호 As System.Windows.Forms.CheckBox
    Friend WithEvents chk아이디 As System.Windows.Forms.CheckBox
    Friend WithEvents chk상가명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사업자번호 As System.Windows.Forms.CheckBox
    Friend WithEvents chk대표자 As System.Windows.Forms.CheckBox
    Friend WithEvents chk자사담당 As System.Windows.Forms.CheckBox
    Friend WithEvents chk주소 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label

    '다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '다음 프로시저는 Windows Form 디자이너를 사용하여 수정할 수 있습니다.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim cultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CustomerSearchForm))
        Me.spread거래처리스트 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm선택하기 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm거래처주가 = New System.Windows.Forms.MenuItem
        Me.spread거래처리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk거래처명 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chk상호 = New System.Windows.Forms.CheckBox
        Me.chk아이디 = New System.Windows.Forms.CheckBox
        Me.chk상가명 = New System.Windows.Forms.CheckBox
        Me.chk사업자번호 = New System.Windows.Forms.CheckBox
        Me.chk대표자 = New System.Windows.Forms.CheckBox
        Me.chk자사담당 = New System.Windows.Forms.CheckBox
        Me.chk주소 = New System.Windows.Forms.CheckBox
        CType(Me.spread거래처리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread거래처리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'spread거래처리스트
        '
        Me.spread거래처리스트.ContextMenu = Me.ContextMenu1
        Me.spread거래처리스트.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread거래처리스트.Location = New System.Drawing.Point(0, 28)
        Me.spread거래처리스트.Name = "spread거래처리스트"
        Me.spread거래처리스트.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Rows Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.spread거래처리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처리스트_Sheet1})
        Me.spread거래처리스트.Size = New System.Drawing.Size(968, 397)
        Me.spread거래처리스트.TabIndex = 2
        Me.spread거래처리스트.TextTipPolicy = FarPoint.Win.Spread.TextTipPolicy.Floating
        Me.spread거래처리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm선택하기, Me.MenuItem3, Me.pm거래처주가})
        '
        'pm선택하기
        '
        Me.pm선택하기.Index = 0
        Me.pm선택하기.Text = "선택하기"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'pm거래처주가
        '
        Me.pm거래처주가.Index = 2
        Me.pm거래처주가.Text = "거래처 추가"
        '
        'spread거래처리스트_Sheet1
        '
        Me.spread거래처리스트_Sheet1.Reset()
        Me.spread거래처리스트_Sheet1.ColumnCount = 13
        Me.spread거래처리스트_Sheet1.RowCount = 1
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 7).ParseFormatString = "G"
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 7).Text = "1234-1234-1234"
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(cultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 9).ParseFormatString = "n"
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 9).Text = "123,456,789"
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(cultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 10).Text = "123,456,789"
        Me.spread거래처리스트_Sheet1.Cells.Get(0, 11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "구분"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처명"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "아이디"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상호"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "사업자번호"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "대표자"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "상가명"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "긴급전화"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "자사담당"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "외상매출금"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "외상매입금"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "주소"
        Me.spread거래처리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "거래처코드"
        Me.spread거래처리스트_Sheet1.Columns.Get(0).Label = "구분"
        Me.spread거래처리스트_Sheet1.Columns.Get(0).Width = 36.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(1).Label = "거래처명"
        Me.spread거래처리스트_Sheet1.Columns.Get(1).Width = 101.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(2).Label = "아이디"
        Me.spread거래처리스트_Sheet1.Columns.Get(2).Width = 78.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(3).Label = "상호"
        Me.spread거래처리스트_Sheet1.Columns.Get(3).Width = 106.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(4).Label = "사업자번호"
        Me.spread거래처리스트_Sheet1.Columns.Get(4).Width = 89.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(6).Label = "상가명"
        Me.spread거래처리스트_Sheet1.Columns.Get(6).Width = 102.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(7).Label = "긴급전화"
        Me.spread거래처리스트_Sheet1.Columns.Get(7).Width = 102.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(9).Label = "외상매출금"
        Me.spread거래처리스트_Sheet1.Columns.Get(9).Width = 87.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(10).Label = "외상매입금"
        Me.spread거래처리스트_Sheet1.Columns.Get(10).Width = 88.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spread거래처리스트_Sheet1.Columns.Get(11).Label = "주소"
        Me.spread거래처리스트_Sheet1.Columns.Get(11).Width = 341.0!
        Me.spread거래처리스트_Sheet1.Columns.Get(12).Label = "거래처코드"
        Me.spread거래처리스트_Sheet1.Columns.Get(12).Width = 125.0!
        Me.spread거래처리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread거래처리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread거래처리스트_Sheet1.RowHeader.Columns.Get(0).Width = 36.0!
        Me.spread거래처리스트_Sheet1.SheetName = "Sheet1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lb자료개수
        '
        Me.lb자료개수.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb자료개수.Location = New System.Drawing.Point(284, 4)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(44, 20)
        Me.lb자료개수.TabIndex = 3
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "검색어:"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(60, 4)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(92, 21)
        Me.ed검색어.TabIndex = 1
        Me.ed검색어.Text = "TextBox1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn검색)
        Me.Panel1.Controls.Add(Me.chk거래처명)
        Me.Panel1.Controls.Add(Me.ed검색어)
        Me.Panel1.Controls.Add(Me.lb자료개수)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.chk상호)
        Me.Panel1.Controls.Add(Me.chk아이디)
        Me.Panel1.Controls.Add(Me.chk상가명)
        Me.Panel1.Controls.Add(Me.chk사업자번호)
        Me.Panel1.Controls.Add(Me.chk대표자)
        Me.Panel1.Controls.Add(Me.chk자사담당)
        Me.Panel1.Controls.Add(Me.chk주소)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(968, 28)
        Me.Panel1.TabIndex = 1
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn검색.Location = New System.Drawing.Point(156, 4)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(60, 24)
        Me.btn검색.TabIndex = 51
        Me.btn검색.Text = "검색"
        '
        'chk거래처명
        '
        Me.chk거래처명.Checked = True
        Me.chk거래처명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk거래처명.ForeColor = System.Drawing.Color.Green
        Me.chk거래처명.Location = New System.Drawing.Point(348, 4)
        Me.chk거래처명.Name = "chk거래처명"
        Me.chk거래처명.Size = New System.Drawing.Size(76, 20)
        Me.chk거래처명.TabIndex = 20
        Me.chk거래처명.Text = "거래처명"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(224, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "자료개수:"
        '
        'chk상호
        '
        Me.chk상호.Checked = True
        Me.chk상호.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk상호.ForeColor = System.Drawing.Color.Green
        Me.chk상호.Location = New System.Drawing.Point(488, 4)
        Me.chk상호.Name = "chk상호"
        Me.chk상호.Size = New System.Drawing.Size(48, 20)
        Me.chk상호.TabIndex = 22
        Me.chk상호.Text = "상호"
        '
        'chk아이디
        '
        Me.chk아이디.ForeColor = System.Drawing.Color.Green
        Me.chk아이디.Location = New System.Drawing.Point(424, 4)
        Me.chk아이디.Name = "chk아이디"
        Me.chk아이디.Size = New System.Drawing.Size(64, 20)
        Me.chk아이디.TabIndex = 21
        Me.chk아이디.Text = "아이디"
        '
        'chk상가명
        '
        Me.chk상가명.Checked = True
        Me.chk상가명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk상가명.ForeColor = System.Drawing.Color.Green
        Me.chk상가명.Location = New System.Drawing.Point(692, 4)
        Me.chk상가명.Name = "chk상가명"
        Me.chk상가명.Size = New System.Drawing.Size(64, 20)
        Me.chk상가명.TabIndex = 25
        Me.chk상가명.Text = "상가명"
        '
        'chk사업자번호
        '
        Me.chk사업자번호.ForeColor = System.Drawing.Color.Green
        Me.chk사업자번호.Location = New System.Drawing.Point(536, 4)
        Me.chk사업자번호.Name = "chk사업자번호"
        Me.chk사업자번호.Size = New System.Drawing.Size(92, 20)
        Me.chk사업자번호.TabIndex = 23
        Me.chk사업자번호.Text = "사업자번호"
        '
        'chk대표자
        '
        Me.chk대표자.ForeColor = System.Drawing.Color.Green
        Me.chk대표자.Location = New System.Drawing.Point(628, 4)
        Me.chk대표자.Name = "chk대표자"
        Me.chk대표자.Size = New System.Drawing.Size(64, 20)
        Me.chk대표자.TabIndex = 24
        Me.chk대표자.Text = "대표자"
        '
        'chk자사담당
        '
        Me.chk자사담당.ForeColor = System.Drawing.Color.Green
        Me.chk자사담당.Location = New System.Drawing.Point(756, 4)
        Me.chk자사담당.Name = "chk자사담당"
        Me.chk자사담당.Size = New System.Drawing.Size(76, 20)
        Me.chk자사담당.TabIndex = 26
        Me.chk자사담당.Text = "자사담당"
        '
        'chk주소
        '
        Me.chk주소.ForeColor = System.Drawing.Color.Green
        Me.chk주소.Location = New System.Drawing.Point(832, 4)
        Me.chk주소.Name = "chk주소"
        Me.chk주소.Size = New System.Drawing.Size(52, 20)
        Me.chk주소.TabIndex = 27
        Me.chk주소.Text = "주소"
        '
        'CustomerSearchForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(968, 425)
        Me.Controls.Add(Me.spread거래처리스트)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CustomerSearchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ScreenId
        CType(Me.spread거래처리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
