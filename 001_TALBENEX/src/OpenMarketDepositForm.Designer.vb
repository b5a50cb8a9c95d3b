Partial Class OpenMarketDepositForm
#Region "Windows Form 디자이너에 필요한 메서드입니다."

    'Form은 디자이너 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OpenMarketDepositForm))
        Dim CultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn닫기 = New Infragistics.Win.Misc.UltraButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rb매출일자 = New System.Windows.Forms.RadioButton
        Me.rb카드번호 = New System.Windows.Forms.RadioButton
        Me.cb카드번호 = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed입금예정액운반비총계 = New System.Windows.Forms.TextBox
        Me.ed카드매출액합계 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed입금예정액합계 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed예정수수료합계 = New System.Windows.Forms.TextBox
        Me.lb실입금액 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed운반비합계 = New System.Windows.Forms.TextBox
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk입금 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chk전체 = New System.Windows.Forms.CheckBox
        Me.chk폐기 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk당일입금 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.chk비고 = New System.Windows.Forms.CheckBox
        Me.btn찾기 = New Infragistics.Win.Misc.UltraButton
        Me.btn다음찾기 = New Infragistics.Win.Misc.UltraButton
        Me.chk샵킬러사용 = New System.Windows.Forms.CheckBox
        Me.lb미입금액 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.spread카드매출리스트 = New FarPoint.Win.Spread.FpSpread
        Me.spread카드매출리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.btn일괄처리 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btn일괄입금 = New System.Windows.Forms.ToolBarButton
        Me.btn엑셀저장 = New System.Windows.Forms.ToolBarButton
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lb입금액 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.spreadPreload = New FarPoint.Win.Spread.FpSpread
        Me.spreadPreload_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.spread카드매출리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread카드매출리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.Panel1)
        Me.pnl검색조건.Controls.Add(Me.GroupBox1)
        Me.pnl검색조건.Controls.Add(Me.cb카드번호)
        Me.pnl검색조건.Controls.Add(Me.Panel2)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.chk입금)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.chk전체)
        Me.pnl검색조건.Controls.Add(Me.chk폐기)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk당일입금)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk비고)
        Me.pnl검색조건.Controls.Add(Me.btn찾기)
        Me.pnl검색조건.Controls.Add(Me.btn다음찾기)
        Me.pnl검색조건.Controls.Add(Me.chk샵킬러사용)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 30)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1142, 114)
        Me.pnl검색조건.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn닫기)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(1050, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(92, 62)
        Me.Panel1.TabIndex = 91
        '
        'btn닫기
        '
        Me.btn닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VistaButton
        Me.btn닫기.Location = New System.Drawing.Point(8, 4)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(75, 24)
        Me.btn닫기.TabIndex = 3
        Me.btn닫기.Text = "닫기"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb매출일자)
        Me.GroupBox1.Controls.Add(Me.rb카드번호)
        Me.GroupBox1.Location = New System.Drawing.Point(776, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(156, 48)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "정렬기준"
        '
        'rb매출일자
        '
        Me.rb매출일자.Location = New System.Drawing.Point(80, 20)
        Me.rb매출일자.Name = "rb매출일자"
        Me.rb매출일자.Size = New System.Drawing.Size(72, 24)
        Me.rb매출일자.TabIndex = 2
        Me.rb매출일자.Text = "매출일자"
        Me.ToolTip1.SetToolTip(Me.rb매출일자, "매출일자, 카드구분, 카드번호 순으로 정렬합니다")
        '
        'rb카드번호
        '
        Me.rb카드번호.Checked = True
        Me.rb카드번호.Location = New System.Drawing.Point(8, 20)
        Me.rb카드번호.Name = "rb카드번호"
        Me.rb카드번호.Size = New System.Drawing.Size(72, 24)
        Me.rb카드번호.TabIndex = 1
        Me.rb카드번호.TabStop = True
        Me.rb카드번호.Text = "카드번호"
        Me.ToolTip1.SetToolTip(Me.rb카드번호, "카드구분, 카드번호 및 매출일자 순으로 정렬합니다")
        '
        'cb카드번호
        '
        Me.cb카드번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb카드번호.Location = New System.Drawing.Point(76, 32)
        Me.cb카드번호.MaxDropDownItems = 24
        Me.cb카드번호.Name = "cb카드번호"
        Me.cb카드번호.Size = New System.Drawing.Size(244, 20)
        Me.cb카드번호.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.ed입금예정액운반비총계)
        Me.Panel2.Controls.Add(Me.ed카드매출액합계)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ed입금예정액합계)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ed예정수수료합계)
        Me.Panel2.Controls.Add(Me.lb실입금액)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.ed운반비합계)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 62)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1142, 52)
        Me.Panel2.TabIndex = 90
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(636, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 16)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "입금예정액 + 운반비:"
        '
        'ed입금예정액운반비총계
        '
        Me.ed입금예정액운반비총계.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ed입금예정액운반비총계.Location = New System.Drawing.Point(768, 4)
        Me.ed입금예정액운반비총계.Name = "ed입금예정액운반비총계"
        Me.ed입금예정액운반비총계.ReadOnly = True
        Me.ed입금예정액운반비총계.TabIndex = 6
        Me.ed입금예정액운반비총계.TabStop = False
        Me.ed입금예정액운반비총계.Text = "1,234,567,890"
        '
        'ed카드매출액합계
        '
        Me.ed카드매출액합계.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ed카드매출액합계.Location = New System.Drawing.Point(116, 4)
        Me.ed카드매출액합계.Name = "ed카드매출액합계"
        Me.ed카드매출액합계.ReadOnly = True
        Me.ed카드매출액합계.TabIndex = 1
        Me.ed카드매출액합계.TabStop = False
        Me.ed카드매출액합계.Text = "1,234,567,890"
        Me.ToolTip1.SetToolTip(Me.ed카드매출액합계, "입금 항목을 체크한 건에 대한 매출액 합계입니다")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "카드매출액 합계:"
        '
        'ed입금예정액합계
        '
        Me.ed입금예정액합계.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ed입금예정액합계.Location = New System.Drawing.Point(332, 4)
        Me.ed입금예정액합계.Name = "ed입금예정액합계"
        Me.ed입금예정액합계.ReadOnly = True
        Me.ed입금예정액합계.TabIndex = 2
        Me.ed입금예정액합계.TabStop = False
        Me.ed입금예정액합계.Text = "1,234,567,890"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(224, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "입금예정액 합계:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(888, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "예정수수료 합계:"
        '
        'ed예정수수료합계
        '
        Me.ed예정수수료합계.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ed예정수수료합계.Location = New System.Drawing.Point(996, 4)
        Me.ed예정수수료합계.Name = "ed예정수수료합계"
        Me.ed예정수수료합계.ReadOnly = True
        Me.ed예정수수료합계.TabIndex = 4
        Me.ed예정수수료합계.TabStop = False
        Me.ed예정수수료합계.Text = "1,234,567,890"
        '
        'lb실입금액
        '
        Me.lb실입금액.ForeColor = System.Drawing.Color.Blue
        Me.lb실입금액.Location = New System.Drawing.Point(996, 28)
        Me.lb실입금액.Name = "lb실입금액"
        Me.lb실입금액.Size = New System.Drawing.Size(92, 16)
        Me.lb실입금액.TabIndex = 1
        Me.lb실입금액.Text = "12,345,678,901"
        Me.lb실입금액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lb실입금액, "카드매출금 중에서 미입금된 금액의 합계입니다")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(893, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(99, 16)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "실입금액(기간):"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(440, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 16)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "운반비 합계:"
        '
        'ed운반비합계
        '
        Me.ed운반비합계.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ed운반비합계.Location = New System.Drawing.Point(524, 4)
        Me.ed운반비합계.Name = "ed운반비합계"
        Me.ed운반비합계.ReadOnly = True
        Me.ed운반비합계.TabIndex = 3
        Me.ed운반비합계.TabStop = False
        Me.ed운반비합계.Text = "1,234,567,890"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(400, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.TabIndex = 20
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 문자를 입력하고 검색 버튼을 눌러 자료를 검색합니다")
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt거래일자.Location = New System.Drawing.Point(76, 8)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(88, 21)
        Me.dt거래일자.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dt거래일자, "작업일자(입금일자)를 지정합니다.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "입금일자:"
        '
        'chk입금
        '
        Me.chk입금.Location = New System.Drawing.Point(400, 8)
        Me.chk입금.Name = "chk입금"
        Me.chk입금.Size = New System.Drawing.Size(52, 20)
        Me.chk입금.TabIndex = 11
        Me.chk입금.Text = "입금"
        Me.ToolTip1.SetToolTip(Me.chk입금, "입금된 자료만 표시합니다")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(344, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "검색어:"
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(348, 8)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(52, 20)
        Me.chk전체.TabIndex = 10
        Me.chk전체.Text = "전체"
        Me.ToolTip1.SetToolTip(Me.chk전체, "미입금 및 입금  자료 모두 표시합니다")
        '
        'chk폐기
        '
        Me.chk폐기.Location = New System.Drawing.Point(452, 8)
        Me.chk폐기.Name = "chk폐기"
        Me.chk폐기.Size = New System.Drawing.Size(52, 20)
        Me.chk폐기.TabIndex = 12
        Me.chk폐기.Text = "폐기"
        Me.ToolTip1.SetToolTip(Me.chk폐기, "폐기된 자료만 표시합니다")
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VistaButton
        Me.btn검색.Location = New System.Drawing.Point(504, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 21
        Me.btn검색.Text = "검색"
        '
        'chk당일입금
        '
        Me.chk당일입금.ForeColor = System.Drawing.Color.Blue
        Me.chk당일입금.Location = New System.Drawing.Point(504, 8)
        Me.chk당일입금.Name = "chk당일입금"
        Me.chk당일입금.Size = New System.Drawing.Size(88, 20)
        Me.chk당일입금.TabIndex = 13
        Me.chk당일입금.Text = "당일입금액"
        Me.ToolTip1.SetToolTip(Me.chk당일입금, "작업일자에 입금된 내역을 검색합니다.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "카드번호:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(596, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "자료개수:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(656, 8)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(52, 20)
        Me.lb자료개수.TabIndex = 1
        Me.lb자료개수.Text = "12,345"
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk비고
        '
        Me.chk비고.Checked = True
        Me.chk비고.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk비고.ForeColor = System.Drawing.Color.Green
        Me.chk비고.Location = New System.Drawing.Point(720, 36)
        Me.chk비고.Name = "chk비고"
        Me.chk비고.Size = New System.Drawing.Size(48, 20)
        Me.chk비고.TabIndex = 3
        Me.chk비고.Text = "비고"
        Me.ToolTip1.SetToolTip(Me.chk비고, "폐기된 자료만 표시합니다")
        '
        'btn찾기
        '
        Me.btn찾기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VistaButton
        Me.btn찾기.Location = New System.Drawing.Point(588, 32)
        Me.btn찾기.Name = "btn찾기"
        Me.btn찾기.Size = New System.Drawing.Size(52, 24)
        Me.btn찾기.TabIndex = 22
        Me.btn찾기.Text = "찾기"
        '
        'btn다음찾기
        '
        Me.btn다음찾기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VistaButton
        Me.btn다음찾기.Enabled = False
        Me.btn다음찾기.Location = New System.Drawing.Point(644, 32)
        Me.btn다음찾기.Name = "btn다음찾기"
        Me.btn다음찾기.Size = New System.Drawing.Size(68, 24)
        Me.btn다음찾기.TabIndex = 23
        Me.btn다음찾기.Text = "다음찾기"
        '
        'chk샵킬러사용
        '
        Me.chk샵킬러사용.ForeColor = System.Drawing.Color.Blue
        Me.chk샵킬러사용.Location = New System.Drawing.Point(172, 8)
        Me.chk샵킬러사용.Name = "chk샵킬러사용"
        Me.chk샵킬러사용.Size = New System.Drawing.Size(152, 20)
        Me.chk샵킬러사용.TabIndex = 3
        Me.chk샵킬러사용.Text = "샵킬러 매출관리 사용"
        '
        'lb미입금액
        '
        Me.lb미입금액.Location = New System.Drawing.Point(660, 8)
        Me.lb미입금액.Name = "lb미입금액"
        Me.lb미입금액.Size = New System.Drawing.Size(92, 16)
        Me.lb미입금액.TabIndex = 1
        Me.lb미입금액.Text = "12,345,678,901"
        Me.lb미입금액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lb미입금액, "카드매출금 중에서 미입금된 금액의 합계입니다")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(600, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "미입금액:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'spread카드매출리스트
        '
        Me.spread카드매출리스트.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread카드매출리스트.EditModeReplace = True
        Me.spread카드매출리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread카드매출리스트.Location = New System.Drawing.Point(0, 144)
        Me.spread카드매출리스트.Name = "spread카드매출리스트"
        Me.spread카드매출리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread카드매출리스트_Sheet1})
        Me.spread카드매출리스트.Size = New System.Drawing.Size(1142, 407)
        Me.spread카드매출리스트.TabIndex = 4
        Me.spread카드매출리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread카드매출리스트_Sheet1
        '
        Me.spread카드매출리스트_Sheet1.Reset()
        Me.spread카드매출리스트_Sheet1.ColumnCount = 26
        Me.spread카드매출리스트_Sheet1.RowCount = 1
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 0).CellType = CheckBoxCellType1
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 0).Formula = "1"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 0).Text = "1"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 1).CellType = CheckBoxCellType2
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 1).Formula = "TRUE"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 1).Text = "True"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(CultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).ParseFormatString = "yyyy-MM-dd"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 4).Text = "2004-10-27"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 7).Text = "123,456,789"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 10).Text = "123,456,789"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 11).Text = "2,500"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 12).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 12).ParseFormatString = "n"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 12).Text = "12,345,678"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 13).Text = "1,234,567,890"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 14).ForeColor = System.Drawing.SystemColors.WindowText
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 15).ForeColor = System.Drawing.SystemColors.WindowText
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 15).ParseFormatString = "n"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 15).Text = "12,345,678"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo = CType(CultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).ParseFormatString = "yyyy-MM-dd"
        Me.spread카드매출리스트_Sheet1.Cells.Get(0, 16).Text = "2004-10-27"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "입금"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "폐기"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "카드사"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "거래은행"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "매출일자"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "거래처"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "비고"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "카드매출액"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수수료율(%)"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "정액수수료"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "입금예정액"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "운반비"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "예정수수료"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "입금예정액 합계"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "입금액"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "수수료"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "입금일자"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "입금전표"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "매출전표"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "전표종류"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "ID"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "이전카드매출액"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "이전입금예정액"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "이전예정수수료"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "이전입금여부"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "이전폐기여부"
        Me.spread카드매출리스트_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(0).Label = "입금"
        Me.spread카드매출리스트_Sheet1.Columns.Get(0).Width = 45.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(1).Label = "폐기"
        Me.spread카드매출리스트_Sheet1.Columns.Get(1).Width = 42.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(2).Label = "카드사"
        Me.spread카드매출리스트_Sheet1.Columns.Get(2).Width = 104.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(3).Label = "거래은행"
        Me.spread카드매출리스트_Sheet1.Columns.Get(3).Width = 72.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(4).Label = "매출일자"
        Me.spread카드매출리스트_Sheet1.Columns.Get(4).Width = 75.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(5).Label = "거래처"
        Me.spread카드매출리스트_Sheet1.Columns.Get(5).Width = 114.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(6).Label = "비고"
        Me.spread카드매출리스트_Sheet1.Columns.Get(6).Width = 113.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(7).Label = "카드매출액"
        Me.spread카드매출리스트_Sheet1.Columns.Get(7).Width = 80.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread카드매출리스트_Sheet1.Columns.Get(8).Label = "수수료율(%)"
        Me.spread카드매출리스트_Sheet1.Columns.Get(8).Width = 52.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.spread카드매출리스트_Sheet1.Columns.Get(9).Label = "정액수수료"
        Me.spread카드매출리스트_Sheet1.Columns.Get(9).Width = 70.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread카드매출리스트_Sheet1.Columns.Get(10).Label = "입금예정액"
        Me.spread카드매출리스트_Sheet1.Columns.Get(10).Width = 79.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread카드매출리스트_Sheet1.Columns.Get(11).Label = "운반비"
        Me.spread카드매출리스트_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread카드매출리스트_Sheet1.Columns.Get(12).Label = "예정수수료"
        Me.spread카드매출리스트_Sheet1.Columns.Get(12).Width = 70.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(13).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread카드매출리스트_Sheet1.Columns.Get(13).Label = "입금예정액 합계"
        Me.spread카드매출리스트_Sheet1.Columns.Get(13).Width = 103.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(14).Label = "입금액"
        Me.spread카드매출리스트_Sheet1.Columns.Get(14).Width = 77.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(15).Label = "수수료"
        Me.spread카드매출리스트_Sheet1.Columns.Get(15).Width = 79.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(16).Label = "입금일자"
        Me.spread카드매출리스트_Sheet1.Columns.Get(16).Width = 74.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(20).Label = "ID"
        Me.spread카드매출리스트_Sheet1.Columns.Get(20).Width = 50.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(21).Label = "이전카드매출액"
        Me.spread카드매출리스트_Sheet1.Columns.Get(21).Width = 75.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(22).Label = "이전입금예정액"
        Me.spread카드매출리스트_Sheet1.Columns.Get(22).Width = 78.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(24).Label = "이전입금여부"
        Me.spread카드매출리스트_Sheet1.Columns.Get(24).Width = 47.0!
        Me.spread카드매출리스트_Sheet1.Columns.Get(25).Label = "이전폐기여부"
        Me.spread카드매출리스트_Sheet1.Columns.Get(25).Width = 45.0!
        Me.spread카드매출리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread카드매출리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread카드매출리스트_Sheet1.SheetName = "Sheet1"
        '
        'btn일괄처리
        '
        Me.btn일괄처리.ImageIndex = 0
        Me.btn일괄처리.Tag = "일괄처리"
        Me.btn일괄처리.Text = "일괄처리(F12)"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btn일괄처리, Me.btn일괄입금, Me.btn엑셀저장})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(1142, 30)
        Me.ToolBar1.TabIndex = 1
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btn일괄입금
        '
        Me.btn일괄입금.ImageIndex = 0
        Me.btn일괄입금.Tag = "일괄입금"
        Me.btn일괄입금.Text = "일괄입금"
        '
        'btn엑셀저장
        '
        Me.btn엑셀저장.ImageIndex = 1
        Me.btn엑셀저장.Tag = "엑셀저장"
        Me.btn엑셀저장.Text = "엑셀저장"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1126
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 591)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(1142, 22)
        Me.StatusBar2.TabIndex = 16
        '
        'lb입금액
        '
        Me.lb입금액.Location = New System.Drawing.Point(808, 8)
        Me.lb입금액.Name = "lb입금액"
        Me.lb입금액.Size = New System.Drawing.Size(92, 16)
        Me.lb입금액.TabIndex = 1
        Me.lb입금액.Text = "12,345,678,901"
        Me.lb입금액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lb입금액, "카드매출금 중에서 미입금된 금액의 합계입니다")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(400, 4)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "카드매출일자 기준으로 검색할 기간의 시작일자입니다.")
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자.Location = New System.Drawing.Point(504, 4)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(756, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "입금액:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(904, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 16)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "(수수료포함)"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(328, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 16)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "검색 기간:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label13.Location = New System.Drawing.Point(488, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 12)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "~"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 551)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1142, 40)
        Me.Panel3.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(12, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(652, 28)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "% 정액수수료는 카드매출이 발생된 시점의 값이 아니고 신용카드에 등록된 현재의 값을 사용합니다. 그러므로 신용카드정보에서 정액수수" & _
            "료가 변경된 경우 매출일자를 확인하여 정액수수료가 맞는지 확인해야 합니다."
        '
        'spreadPreload
        '
        Me.spreadPreload.Location = New System.Drawing.Point(40, 208)
        Me.spreadPreload.Name = "spreadPreload"
        Me.spreadPreload.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spreadPreload_Sheet1})
        Me.spreadPreload.Size = New System.Drawing.Size(928, 268)
        Me.spreadPreload.TabIndex = 19
        Me.spreadPreload.Visible = False
        '
        'spreadPreload_Sheet1
        '
        Me.spreadPreload_Sheet1.Reset()
        Me.spreadPreload_Sheet1.SheetName = "Sheet1"
        '
        'OpenMarketDepositForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1142, 613)
        Me.Controls.Add(Me.spreadPreload)
        Me.Controls.Add(Me.spread카드매출리스트)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.dt종료일자)
        Me.Controls.Add(Me.dt시작일자)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lb입금액)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lb미입금액)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.StatusBar2)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.ToolBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OpenMarketDepositForm"
        Me.Text = SCR_ID
        Me.pnl검색조건.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.spread카드매출리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread카드매출리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn일괄처리 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents lb미입금액 As System.Windows.Forms.Label
    Friend WithEvents chk입금 As System.Windows.Forms.CheckBox
    Friend WithEvents spread카드매출리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread카드매출리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ed입금예정액합계 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ed예정수수료합계 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드매출액합계 As System.Windows.Forms.TextBox
    Friend WithEvents rb카드번호 As System.Windows.Forms.RadioButton
    Friend WithEvents rb매출일자 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chk폐기 As System.Windows.Forms.CheckBox
    Friend WithEvents lb입금액 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btn닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk당일입금 As System.Windows.Forms.CheckBox
    Friend WithEvents lb실입금액 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cb카드번호 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk비고 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btn엑셀저장 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btn찾기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn다음찾기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn일괄입금 As System.Windows.Forms.ToolBarButton
    Friend WithEvents spreadPreload As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spreadPreload_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk샵킬러사용 As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ed운반비합계 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ed입금예정액운반비총계 As System.Windows.Forms.TextBox
#End Region
End Class
