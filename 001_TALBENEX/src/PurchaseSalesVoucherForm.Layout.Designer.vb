Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinListBar
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors

Partial Public Class PurchaseSalesVoucherForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PurchaseSalesVoucherForm))
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim UltraToolbar1Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Tool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목별거래내역")
        Dim Tool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim Tool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Tool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Tool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
        Dim Tool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm2")
        Dim BAS As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim Tool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim Tool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim Tool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim Tool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim Tool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim Tool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행계좌")
        Dim Tool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim Tool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신용카드")
        Dim Tool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수금")
        Dim Tool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3_te As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Tool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Tool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Tool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim Tool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Tool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Tool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Tool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim Tool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Tool35 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Tool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Tool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Tool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim Tool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim Tool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim Tool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim Tool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim Tool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim Tool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim Tool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim Tool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim Tool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim Tool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim Tool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool1_te As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Tool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool2_te As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Tool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim Tool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim Tool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim Tool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim Tool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim Tool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim Tool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim Tool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim Tool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim Tool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim Tool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim Tool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim Tool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
        Dim Tool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후닫기")
        Dim Tool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목별거래내역")
        Dim Tool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim Tool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim Tool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행계좌")
        Dim Tool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신용카드")
        Dim Tool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim Tool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ButtonTool1")
        Dim Tool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim Tool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수금")
        Dim Tool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim Tool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Me.pnl전표기준내용등록 = New System.Windows.Forms.Panel()
        Me.cb창고번호 = New System.Windows.Forms.ComboBox()
        Me.cb거래처코드 = New System.Windows.Forms.ComboBox()
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.llb거래처 = New System.Windows.Forms.LinkLabel()
        Me.chk부가세계산 = New System.Windows.Forms.CheckBox()
        Me.lb창고번호 = New System.Windows.Forms.Label()
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed전표번호 = New System.Windows.Forms.TextBox()
        Me.ed외상잔액 = New System.Windows.Forms.TextBox()
        Me.llb외상잔액 = New System.Windows.Forms.LinkLabel()
        Me.chk고급 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb창고번호2 = New System.Windows.Forms.ComboBox()
        Me.lb창고번호2 = New System.Windows.Forms.Label()
        Me.chk바코드사용 = New System.Windows.Forms.CheckBox()
        Me.chk품번 = New System.Windows.Forms.CheckBox()
        Me.chk규격 = New System.Windows.Forms.CheckBox()
        Me.chk거래처최근단가사용 = New System.Windows.Forms.CheckBox()
        Me.chk모델명 = New System.Windows.Forms.CheckBox()
        Me.chk단위 = New System.Windows.Forms.CheckBox()
        Me.chk분류명 = New System.Windows.Forms.CheckBox()
        Me.chk제조사 = New System.Windows.Forms.CheckBox()
        Me.chk상계후잔액 = New System.Windows.Forms.CheckBox()
        Me.chk손익금액 = New System.Windows.Forms.CheckBox()
        Me.MainStatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.pnl전표내용등록 = New System.Windows.Forms.Panel()
        Me.cb계정코드 = New System.Windows.Forms.ComboBox()
        Me.lb영업담당자 = New System.Windows.Forms.Label()
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox()
        Me.lb상태 = New System.Windows.Forms.Label()
        Me.btn저장후계속 = New Infragistics.Win.Misc.UltraButton()
        Me.btn저장후닫기 = New Infragistics.Win.Misc.UltraButton()
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton()
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox()
        Me.ed부가세 = New System.Windows.Forms.TextBox()
        Me.ed공급가액 = New System.Windows.Forms.TextBox()
        Me.lb공급가액 = New System.Windows.Forms.Label()
        Me.lb세액 = New System.Windows.Forms.Label()
        Me.lb합계금액 = New System.Windows.Forms.Label()
        Me.ed합계금액 = New System.Windows.Forms.TextBox()
        Me.ed계좌번호 = New System.Windows.Forms.TextBox()
        Me.lb적요 = New System.Windows.Forms.Label()
        Me.ed카드번호 = New System.Windows.Forms.TextBox()
        Me.ed적요 = New System.Windows.Forms.TextBox()
        Me.lb비고 = New System.Windows.Forms.Label()
        Me.ed비고 = New System.Windows.Forms.TextBox()
        Me.lb매출손익 = New System.Windows.Forms.Label()
        Me.ed매출손익 = New System.Windows.Forms.TextBox()
        Me.ed내부전달사항 = New System.Windows.Forms.TextBox()
        Me.lb전달사항 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ed어음번호 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.spread매입매출장 = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm행추가 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.pm행삭제 = New System.Windows.Forms.MenuItem()
        Me.spread매입매출장_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lb품명 = New System.Windows.Forms.Label()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk툴팁표시 = New System.Windows.Forms.CheckBox()
        Me.pnl고급 = New System.Windows.Forms.Panel()
        Me.chk단가열에서다음행으로이동 = New System.Windows.Forms.CheckBox()
        Me.pnl전표기준내용등록.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl전표내용등록.SuspendLayout()
        CType(Me.spread매입매출장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입매출장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl전표기준내용등록
        '
        Me.pnl전표기준내용등록.Controls.Add(Me.cb창고번호)
        Me.pnl전표기준내용등록.Controls.Add(Me.cb거래처코드)
        Me.pnl전표기준내용등록.Controls.Add(Me.ucb전표종류)
        Me.pnl전표기준내용등록.Controls.Add(Me.llb거래처)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk부가세계산)
        Me.pnl전표기준내용등록.Controls.Add(Me.lb창고번호)
        Me.pnl전표기준내용등록.Controls.Add(Me.dt거래일자)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label1)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label10)
        Me.pnl전표기준내용등록.Controls.Add(Me.ed전표번호)
        Me.pnl전표기준내용등록.Controls.Add(Me.ed외상잔액)
        Me.pnl전표기준내용등록.Controls.Add(Me.llb외상잔액)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk고급)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label4)
        Me.pnl전표기준내용등록.Controls.Add(Me.cb창고번호2)
        Me.pnl전표기준내용등록.Controls.Add(Me.lb창고번호2)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk바코드사용)
        Me.pnl전표기준내용등록.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl전표기준내용등록.Location = New System.Drawing.Point(0, 50)
        Me.pnl전표기준내용등록.Name = "pnl전표기준내용등록"
        Me.pnl전표기준내용등록.Size = New System.Drawing.Size(884, 53)
        Me.pnl전표기준내용등록.TabIndex = 11
        '
        'cb창고번호
        '
        Me.cb창고번호.Location = New System.Drawing.Point(684, 4)
        Me.cb창고번호.Name = "cb창고번호"
        Me.cb창고번호.Size = New System.Drawing.Size(121, 20)
        Me.cb창고번호.TabIndex = 20
        Me.cb창고번호.Text = "ComboBox1"
        '
        'cb거래처코드
        '
        Me.cb거래처코드.Location = New System.Drawing.Point(72, 28)
        Me.cb거래처코드.Name = "cb거래처코드"
        Me.cb거래처코드.Size = New System.Drawing.Size(212, 20)
        Me.cb거래처코드.TabIndex = 3
        Me.cb거래처코드.Text = "ComboBox4"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Appearance1.BackColor = System.Drawing.Color.Azure
        ValueListItem1.Appearance = Appearance1
        ValueListItem1.DataValue = "Q1"
        ValueListItem1.DisplayText = "견적서"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Location = New System.Drawing.Point(368, 4)
        Me.ucb전표종류.MaxDropDownItems = 20
        Me.ucb전표종류.MaxMRUItems = 20
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(100, 21)
        Me.ucb전표종류.TabIndex = 4
        '
        'llb거래처
        '
        Me.llb거래처.Location = New System.Drawing.Point(8, 32)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(64, 16)
        Me.llb거래처.TabIndex = 2
        Me.llb거래처.TabStop = True
        Me.llb거래처.Text = "거래처(&1)"
        '
        'chk부가세계산
        '
        Me.chk부가세계산.ForeColor = System.Drawing.Color.Red
        Me.chk부가세계산.Location = New System.Drawing.Point(536, 28)
        Me.chk부가세계산.Name = "chk부가세계산"
        Me.chk부가세계산.Size = New System.Drawing.Size(52, 20)
        Me.chk부가세계산.TabIndex = 10
        Me.chk부가세계산.Text = "과세"
        '
        'lb창고번호
        '
        Me.lb창고번호.ForeColor = System.Drawing.Color.Red
        Me.lb창고번호.Location = New System.Drawing.Point(596, 8)
        Me.lb창고번호.Name = "lb창고번호"
        Me.lb창고번호.Size = New System.Drawing.Size(88, 16)
        Me.lb창고번호.TabIndex = 13
        Me.lb창고번호.Text = "입고창고번호:"
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(72, 4)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(92, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "견적일자:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(168, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "견적번호:"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(228, 4)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Size = New System.Drawing.Size(56, 21)
        Me.ed전표번호.TabIndex = 3
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox3"
        '
        'ed외상잔액
        '
        Me.ed외상잔액.Location = New System.Drawing.Point(368, 28)
        Me.ed외상잔액.Name = "ed외상잔액"
        Me.ed외상잔액.ReadOnly = True
        Me.ed외상잔액.TabIndex = 7
        Me.ed외상잔액.TabStop = False
        Me.ed외상잔액.Text = "TextBox3"
        '
        'llb외상잔액
        '
        Me.llb외상잔액.Location = New System.Drawing.Point(292, 32)
        Me.llb외상잔액.Name = "llb외상잔액"
        Me.llb외상잔액.Size = New System.Drawing.Size(76, 16)
        Me.llb외상잔액.TabIndex = 5
        Me.llb외상잔액.TabStop = True
        Me.llb외상잔액.Text = "외상잔액(&2)"
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(476, 28)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 9
        Me.chk고급.Text = "고급"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(292, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "자료종류:"
        '
        'cb창고번호2
        '
        Me.cb창고번호2.Location = New System.Drawing.Point(684, 28)
        Me.cb창고번호2.Name = "cb창고번호2"
        Me.cb창고번호2.Size = New System.Drawing.Size(121, 20)
        Me.cb창고번호2.TabIndex = 21
        Me.cb창고번호2.Text = "ComboBox1"
        '
        'lb창고번호2
        '
        Me.lb창고번호2.ForeColor = System.Drawing.Color.Blue
        Me.lb창고번호2.Location = New System.Drawing.Point(596, 32)
        Me.lb창고번호2.Name = "lb창고번호2"
        Me.lb창고번호2.Size = New System.Drawing.Size(88, 16)
        Me.lb창고번호2.TabIndex = 13
        Me.lb창고번호2.Text = "출고창고번호:"
        '
        'chk바코드사용
        '
        Me.chk바코드사용.Location = New System.Drawing.Point(476, 4)
        Me.chk바코드사용.Name = "chk바코드사용"
        Me.chk바코드사용.Size = New System.Drawing.Size(92, 20)
        Me.chk바코드사용.TabIndex = 8
        Me.chk바코드사용.Text = "바코드 사용"
        '
        'chk품번
        '
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(184, 8)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(48, 20)
        Me.chk품번.TabIndex = 4
        Me.chk품번.Text = "품번"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(232, 8)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(52, 20)
        Me.chk규격.TabIndex = 5
        Me.chk규격.Text = "규격"
        '
        'chk거래처최근단가사용
        '
        Me.chk거래처최근단가사용.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk거래처최근단가사용.Location = New System.Drawing.Point(428, 8)
        Me.chk거래처최근단가사용.Name = "chk거래처최근단가사용"
        Me.chk거래처최근단가사용.Size = New System.Drawing.Size(100, 20)
        Me.chk거래처최근단가사용.TabIndex = 10
        Me.chk거래처최근단가사용.Text = "최근단가사용"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(120, 8)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 3
        Me.chk모델명.Text = "모델명"
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(284, 8)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(52, 20)
        Me.chk단위.TabIndex = 6
        Me.chk단위.Text = "단위"
        '
        'chk분류명
        '
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(8, 8)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(48, 20)
        Me.chk분류명.TabIndex = 1
        Me.chk분류명.Text = "분류"
        '
        'chk제조사
        '
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(56, 8)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk제조사.TabIndex = 2
        Me.chk제조사.Text = "제조사"
        '
        'chk상계후잔액
        '
        Me.chk상계후잔액.ForeColor = System.Drawing.Color.Blue
        Me.chk상계후잔액.Location = New System.Drawing.Point(536, 8)
        Me.chk상계후잔액.Name = "chk상계후잔액"
        Me.chk상계후잔액.Size = New System.Drawing.Size(116, 20)
        Me.chk상계후잔액.TabIndex = 11
        Me.chk상계후잔액.Text = "상계후외상잔액"
        '
        'chk손익금액
        '
        Me.chk손익금액.Checked = True
        Me.chk손익금액.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk손익금액.ForeColor = System.Drawing.Color.Green
        Me.chk손익금액.Location = New System.Drawing.Point(344, 8)
        Me.chk손익금액.Name = "chk손익금액"
        Me.chk손익금액.Size = New System.Drawing.Size(76, 20)
        Me.chk손익금액.TabIndex = 7
        Me.chk손익금액.Text = "손익금액"
        '
        'MainStatusBar
        '
        Me.MainStatusBar.Location = New System.Drawing.Point(0, 563)
        Me.MainStatusBar.Name = "sb1"
        Me.MainStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.MainStatusBar.ShowPanels = True
        Me.MainStatusBar.Size = New System.Drawing.Size(884, 22)
        Me.MainStatusBar.TabIndex = 13
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 868
        '
        'pnl전표내용등록
        '
        Me.pnl전표내용등록.Controls.Add(Me.cb계정코드)
        Me.pnl전표내용등록.Controls.Add(Me.lb영업담당자)
        Me.pnl전표내용등록.Controls.Add(Me.cb영업담당자)
        Me.pnl전표내용등록.Controls.Add(Me.lb상태)
        Me.pnl전표내용등록.Controls.Add(Me.btn저장후계속)
        Me.pnl전표내용등록.Controls.Add(Me.btn저장후닫기)
        Me.pnl전표내용등록.Controls.Add(Me.btn취소)
        Me.pnl전표내용등록.Controls.Add(Me.chk폐기여부)
        Me.pnl전표내용등록.Controls.Add(Me.ed부가세)
        Me.pnl전표내용등록.Controls.Add(Me.ed공급가액)
        Me.pnl전표내용등록.Controls.Add(Me.lb공급가액)
        Me.pnl전표내용등록.Controls.Add(Me.lb세액)
        Me.pnl전표내용등록.Controls.Add(Me.lb합계금액)
        Me.pnl전표내용등록.Controls.Add(Me.ed합계금액)
        Me.pnl전표내용등록.Controls.Add(Me.ed계좌번호)
        Me.pnl전표내용등록.Controls.Add(Me.lb적요)
        Me.pnl전표내용등록.Controls.Add(Me.ed카드번호)
        Me.pnl전표내용등록.Controls.Add(Me.ed적요)
        Me.pnl전표내용등록.Controls.Add(Me.lb비고)
        Me.pnl전표내용등록.Controls.Add(Me.ed비고)
        Me.pnl전표내용등록.Controls.Add(Me.lb매출손익)
        Me.pnl전표내용등록.Controls.Add(Me.ed매출손익)
        Me.pnl전표내용등록.Controls.Add(Me.ed내부전달사항)
        Me.pnl전표내용등록.Controls.Add(Me.lb전달사항)
        Me.pnl전표내용등록.Controls.Add(Me.Label2)
        Me.pnl전표내용등록.Controls.Add(Me.Label5)
        Me.pnl전표내용등록.Controls.Add(Me.Label6)
        Me.pnl전표내용등록.Controls.Add(Me.ed어음번호)
        Me.pnl전표내용등록.Controls.Add(Me.Label3)
        Me.pnl전표내용등록.Controls.Add(Me.Label7)
        Me.pnl전표내용등록.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl전표내용등록.DockPadding.Bottom = 20
        Me.pnl전표내용등록.Location = New System.Drawing.Point(0, 407)
        Me.pnl전표내용등록.Name = "pnl전표내용등록"
        Me.pnl전표내용등록.Size = New System.Drawing.Size(884, 156)
        Me.pnl전표내용등록.TabIndex = 60
        '
        'cb계정코드
        '
        Me.cb계정코드.AllowDrop = True
        Me.cb계정코드.Location = New System.Drawing.Point(428, 88)
        Me.cb계정코드.MaxDropDownItems = 16
        Me.cb계정코드.Name = "cb계정코드"
        Me.cb계정코드.Size = New System.Drawing.Size(100, 20)
        Me.cb계정코드.TabIndex = 40
        '
        'lb영업담당자
        '
        Me.lb영업담당자.Location = New System.Drawing.Point(540, 92)
        Me.lb영업담당자.Name = "lb영업담당자"
        Me.lb영업담당자.Size = New System.Drawing.Size(64, 16)
        Me.lb영업담당자.TabIndex = 118
        Me.lb영업담당자.Text = "담당자:"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(604, 88)
        Me.cb영업담당자.MaxDropDownItems = 16
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(100, 20)
        Me.cb영업담당자.TabIndex = 41
        '
        'lb상태
        '
        Me.lb상태.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb상태.Location = New System.Drawing.Point(364, 72)
        Me.lb상태.Name = "lb상태"
        Me.lb상태.Size = New System.Drawing.Size(444, 16)
        Me.lb상태.TabIndex = 53
        Me.lb상태.Text = "lb상태"
        '
        'btn저장후계속
        '
        Me.btn저장후계속.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn저장후계속.Location = New System.Drawing.Point(468, 120)
        Me.btn저장후계속.Name = "btn저장후계속"
        Me.btn저장후계속.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후계속.TabIndex = 50
        Me.btn저장후계속.Text = "저장 후 계속(F11)"
        '
        'btn저장후닫기
        '
        Me.btn저장후닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn저장후닫기.Location = New System.Drawing.Point(592, 120)
        Me.btn저장후닫기.Name = "btn저장후닫기"
        Me.btn저장후닫기.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후닫기.TabIndex = 51
        Me.btn저장후닫기.Text = "저장 후 닫기(F12)"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn취소.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn취소.Location = New System.Drawing.Point(724, 120)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(80, 24)
        Me.btn취소.TabIndex = 52
        Me.btn취소.Text = "취소"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(724, 88)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(48, 20)
        Me.chk폐기여부.TabIndex = 42
        Me.chk폐기여부.TabStop = False
        Me.chk폐기여부.Text = "폐기"
        '
        'ed부가세
        '
        Me.ed부가세.Location = New System.Drawing.Point(76, 24)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.Size = New System.Drawing.Size(96, 21)
        Me.ed부가세.TabIndex = 21
        Me.ed부가세.Text = "TextBox2"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed공급가액
        '
        Me.ed공급가액.Location = New System.Drawing.Point(76, 4)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.Size = New System.Drawing.Size(96, 21)
        Me.ed공급가액.TabIndex = 20
        Me.ed공급가액.Text = "12,345,678,901"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb공급가액
        '
        Me.lb공급가액.Location = New System.Drawing.Point(12, 8)
        Me.lb공급가액.Name = "lb공급가액"
        Me.lb공급가액.Size = New System.Drawing.Size(64, 16)
        Me.lb공급가액.TabIndex = 0
        Me.lb공급가액.Text = "공급가액:"
        '
        'lb세액
        '
        Me.lb세액.Location = New System.Drawing.Point(12, 28)
        Me.lb세액.Name = "lb세액"
        Me.lb세액.Size = New System.Drawing.Size(64, 16)
        Me.lb세액.TabIndex = 0
        Me.lb세액.Text = "세액:"
        '
        'lb합계금액
        '
        Me.lb합계금액.ForeColor = System.Drawing.Color.Blue
        Me.lb합계금액.Location = New System.Drawing.Point(12, 48)
        Me.lb합계금액.Name = "lb합계금액"
        Me.lb합계금액.Size = New System.Drawing.Size(64, 16)
        Me.lb합계금액.TabIndex = 0
        Me.lb합계금액.Text = "합계금액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(76, 44)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.Size = New System.Drawing.Size(96, 21)
        Me.ed합계금액.TabIndex = 22
        Me.ed합계금액.Text = "TextBox1"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed계좌번호
        '
        Me.ed계좌번호.Location = New System.Drawing.Point(252, 68)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.TabIndex = 33
        Me.ed계좌번호.Text = "TextBox1"
        '
        'lb적요
        '
        Me.lb적요.Location = New System.Drawing.Point(188, 8)
        Me.lb적요.Name = "lb적요"
        Me.lb적요.Size = New System.Drawing.Size(64, 16)
        Me.lb적요.TabIndex = 0
        Me.lb적요.Text = "견적건명:"
        '
        'ed카드번호
        '
        Me.ed카드번호.Location = New System.Drawing.Point(252, 88)
        Me.ed카드번호.Name = "ed카드번호"
        Me.ed카드번호.TabIndex = 34
        Me.ed카드번호.Text = "TextBox1"
        '
        'ed적요
        '
        Me.ed적요.Location = New System.Drawing.Point(252, 4)
        Me.ed적요.MaxLength = 1024
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(556, 21)
        Me.ed적요.TabIndex = 30
        Me.ed적요.Text = "TextBox1"
        '
        'lb비고
        '
        Me.lb비고.Location = New System.Drawing.Point(188, 28)
        Me.lb비고.Name = "lb비고"
        Me.lb비고.Size = New System.Drawing.Size(64, 16)
        Me.lb비고.TabIndex = 0
        Me.lb비고.Text = "유효기간:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(252, 24)
        Me.ed비고.MaxLength = 255
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(556, 21)
        Me.ed비고.TabIndex = 31
        Me.ed비고.Text = "TextBox1"
        '
        'lb매출손익
        '
        Me.lb매출손익.Location = New System.Drawing.Point(12, 76)
        Me.lb매출손익.Name = "lb매출손익"
        Me.lb매출손익.Size = New System.Drawing.Size(64, 16)
        Me.lb매출손익.TabIndex = 0
        Me.lb매출손익.Text = "매출손익:"
        '
        'ed매출손익
        '
        Me.ed매출손익.Location = New System.Drawing.Point(76, 72)
        Me.ed매출손익.Name = "ed매출손익"
        Me.ed매출손익.Size = New System.Drawing.Size(96, 21)
        Me.ed매출손익.TabIndex = 23
        Me.ed매출손익.TabStop = False
        Me.ed매출손익.Text = "1,234,567,890"
        Me.ed매출손익.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed내부전달사항
        '
        Me.ed내부전달사항.Location = New System.Drawing.Point(252, 44)
        Me.ed내부전달사항.MaxLength = 1024
        Me.ed내부전달사항.Name = "ed내부전달사항"
        Me.ed내부전달사항.Size = New System.Drawing.Size(556, 21)
        Me.ed내부전달사항.TabIndex = 32
        Me.ed내부전달사항.Text = "TextBox1"
        '
        'lb전달사항
        '
        Me.lb전달사항.Location = New System.Drawing.Point(188, 48)
        Me.lb전달사항.Name = "lb전달사항"
        Me.lb전달사항.Size = New System.Drawing.Size(64, 16)
        Me.lb전달사항.TabIndex = 0
        Me.lb전달사항.Text = "결제조건:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(188, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "참조인:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(188, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "전화:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(188, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "팩스:"
        '
        'ed어음번호
        '
        Me.ed어음번호.Location = New System.Drawing.Point(252, 108)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.TabIndex = 35
        Me.ed어음번호.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(364, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "담당부서:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Linen
        Me.Label7.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.Location = New System.Drawing.Point(8, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "(예정)"
        '
        'spread매입매출장
        '
        Me.spread매입매출장.BackColor = System.Drawing.Color.Linen
        Me.spread매입매출장.ContextMenu = Me.ContextMenu1
        Me.spread매입매출장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매입매출장.EditModeReplace = True
        Me.spread매입매출장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매입매출장.Location = New System.Drawing.Point(0, 140)
        Me.spread매입매출장.Name = "spread매입매출장"
        Me.spread매입매출장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매입매출장_Sheet1})
        Me.spread매입매출장.Size = New System.Drawing.Size(884, 243)
        Me.spread매입매출장.TabIndex = 50
        Me.spread매입매출장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm행추가, Me.MenuItem3, Me.pm행삭제})
        '
        'pm행추가
        '
        Me.pm행추가.Index = 0
        Me.pm행추가.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.pm행추가.Text = "행 추가"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'pm행삭제
        '
        Me.pm행삭제.Index = 2
        Me.pm행삭제.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        Me.pm행삭제.Text = "행 삭제"
        '
        'spread매입매출장_Sheet1
        '
        Me.spread매입매출장_Sheet1.Reset()
        Me.spread매입매출장_Sheet1.ColumnCount = 22
        Me.spread매입매출장_Sheet1.RowCount = 1
        Me.spread매입매출장_Sheet1.AutoSortColumns = CType(resources.GetObject("spread매입매출장_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).Text = "123"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).CellType = NumberCellType1
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).Text = "123,456,789"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).CellType = NumberCellType2
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).Text = "1,234,567,890"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).CellType = NumberCellType3
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).ParseFormatString = "E"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).Text = "12,345,678,901"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품번"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품명"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "현재고"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "(이전 매입단가)"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "수량"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "단가"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "손익금액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "공급가액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "세액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "합계금액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "비고"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입가격세액포함여부"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "수정전매입단가"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "수정전매입단가세액포함여부"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "수정전품번"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "수정여부"
        Me.spread매입매출장_Sheet1.ColumnHeader.Rows.Get(0).Height = 28.0!
        Me.spread매입매출장_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread매입매출장_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread매입매출장_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(0).Width = 25.0!
        Me.spread매입매출장_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread매입매출장_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(1).Width = 78.0!
        Me.spread매입매출장_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread매입매출장_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread매입매출장_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread매입매출장_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(3).Width = 71.0!
        Me.spread매입매출장_Sheet1.Columns.Get(4).Label = "품번"
        Me.spread매입매출장_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(4).Width = 104.0!
        Me.spread매입매출장_Sheet1.Columns.Get(5).AllowAutoSort = True
        Me.spread매입매출장_Sheet1.Columns.Get(5).Label = "품명"
        Me.spread매입매출장_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(5).Width = 224.0!
        Me.spread매입매출장_Sheet1.Columns.Get(6).AllowAutoSort = True
        Me.spread매입매출장_Sheet1.Columns.Get(6).Label = "규격"
        Me.spread매입매출장_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(6).Width = 101.0!
        Me.spread매입매출장_Sheet1.Columns.Get(7).Label = "단위"
        Me.spread매입매출장_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(7).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(8).Label = "현재고"
        Me.spread매입매출장_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(8).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(9).Label = "(이전 매입단가)"
        Me.spread매입매출장_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(9).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(10).Label = "수량"
        Me.spread매입매출장_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(10).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(11).Label = "단가"
        Me.spread매입매출장_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(11).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(12).Label = "손익금액"
        Me.spread매입매출장_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(12).Width = 70.0!
        Me.spread매입매출장_Sheet1.Columns.Get(13).Label = "공급가액"
        Me.spread매입매출장_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(13).Width = 90.0!
        Me.spread매입매출장_Sheet1.Columns.Get(14).Label = "세액"
        Me.spread매입매출장_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(14).Width = 79.0!
        Me.spread매입매출장_Sheet1.Columns.Get(15).Label = "합계금액"
        Me.spread매입매출장_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(15).Width = 99.0!
        Me.spread매입매출장_Sheet1.Columns.Get(16).Label = "비고"
        Me.spread매입매출장_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(16).Width = 117.0!
        Me.spread매입매출장_Sheet1.Columns.Get(17).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(17).Label = "매입가격세액포함여부"
        Me.spread매입매출장_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(17).Width = 72.0!
        Me.spread매입매출장_Sheet1.Columns.Get(18).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(18).Label = "수정전매입단가"
        Me.spread매입매출장_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(18).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(19).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(19).Label = "수정전매입단가세액포함여부"
        Me.spread매입매출장_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(20).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(20).Label = "수정전품번"
        Me.spread매입매출장_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(20).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(21).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(21).Label = "수정여부"
        Me.spread매입매출장_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.Window
        Me.spread매입매출장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매입매출장_Sheet1.SheetName = "Sheet1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lb품명)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 383)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(884, 24)
        Me.Panel1.TabIndex = 13
        '
        'lb품명
        '
        Me.lb품명.Location = New System.Drawing.Point(8, 4)
        Me.lb품명.Name = "lb품명"
        Me.lb품명.Size = New System.Drawing.Size(812, 16)
        Me.lb품명.TabIndex = 0
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = UltraToolbar1Appearance
        UltraToolbar1.Text = "utbm1"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Tool2, Tool3, Tool4, Tool5, Tool6, Tool7})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "utbm2"
        Tool9.InstanceProps.IsFirstInGroup = True
        Tool12.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {BAS, Tool8, Tool1, Tool9, Tool10, Tool11, Tool12, Tool13, Tool14, Tool15})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        ButtonTool3_te.Image = 7
        Tool16.SharedProps.AppearancesLarge.Appearance = ButtonTool3_te
        Tool16.SharedProps.Caption = "수정(Ent)"
        Tool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool17.SharedProps.Caption = "조회(Spc)"
        Tool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool18.SharedProps.Caption = "폐기(F4)"
        Tool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool19.SharedProps.Caption = "수정전견적서"
        Tool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool20.SharedProps.Caption = "엑셀저장"
        Tool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool21.SharedProps.Caption = "명세서(F9)"
        Tool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool21.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Tool22.SharedProps.Caption = "계산서(F10)"
        Tool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool22.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        Tool23.SharedProps.Caption = "일마감(F12)"
        Tool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool24.SharedProps.Caption = "닫기"
        Tool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool35.SharedProps.Caption = "신규"
        Tool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool54.InstanceProps.IsFirstInGroup = True
        Tool121.InstanceProps.IsFirstInGroup = True
        Tool120.InstanceProps.IsFirstInGroup = True
        Tool35.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Tool25, Tool26, Tool27, Tool28, Tool126, Tool54, Tool55, Tool58, Tool59, Tool121, Tool119, Tool120, Tool118})
        ButtonTool1_te.ForeColor = System.Drawing.Color.Red
        Tool29.SharedProps.AppearancesSmall.Appearance = ButtonTool1_te
        Tool29.SharedProps.Caption = "입금전표"
        Tool29.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        ButtonTool2_te.ForeColor = System.Drawing.Color.Blue
        Tool30.SharedProps.AppearancesSmall.Appearance = ButtonTool2_te
        Tool30.SharedProps.Caption = "출금전표"
        Tool30.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Tool31.SharedProps.Caption = "매입전표"
        Tool31.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        Tool32.SharedProps.Caption = "매출전표"
        Tool32.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        Tool33.SharedProps.Caption = "대체전표"
        Tool34.SharedProps.Caption = "AS입고"
        Tool36.SharedProps.Caption = "AS출고"
        Tool37.SharedProps.Caption = "AS교체"
        Tool38.SharedProps.Caption = "AS선출고"
        Tool39.SharedProps.Caption = "데모수탁"
        Tool40.SharedProps.Caption = "데모위탁"
        Tool41.SharedProps.Caption = "판매수탁"
        Tool42.SharedProps.Caption = "판매위탁"
        Tool43.SharedProps.Caption = "재고조정"
        Tool44.SharedProps.Caption = "저장 후 견적서출력(CTRL+F12)"
        Tool44.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool44.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Tool45.SharedProps.Caption = "저장 후 닫기(F12)"
        Tool45.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool45.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Tool46.SharedProps.Caption = "품목별거래내역"
        Tool46.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Tool47.SharedProps.Caption = "품목정보"
        Tool47.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool48.SharedProps.Caption = "거래처정보"
        Tool48.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool49.SharedProps.Caption = "은행계좌"
        Tool49.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool50.SharedProps.Caption = "신용카드"
        Tool50.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool51.SharedProps.Caption = "재고장"
        Tool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool52.SharedProps.Caption = "외상잔액"
        Tool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        ButtonTool6.SharedProps.Caption = "ButtonTool1"
        Tool56.SharedProps.Caption = "현금출납장"
        Tool56.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool57.SharedProps.Caption = "카드미수금"
        Tool57.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool60.SharedProps.Caption = "A/S재고장"
        Tool60.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Tool122.SharedProps.Caption = "계산서내역"
        Tool122.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnly
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Tool16, Tool17, Tool18, Tool19, Tool20, Tool21, Tool22, Tool23, Tool24, Tool35, Tool29, Tool30, Tool31, Tool32, Tool33, Tool34, Tool36, Tool37, Tool38, Tool39, Tool40, Tool41, Tool42, Tool43, Tool44, Tool45, Tool46, Tool47, Tool48, Tool49, Tool50, Tool51, Tool52, ButtonTool6, Tool56, Tool57, Tool60, Tool122})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(884, 50)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 563)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(884, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 513)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(884, 50)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 513)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 4000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'chk툴팁표시
        '
        Me.chk툴팁표시.Checked = True
        Me.chk툴팁표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk툴팁표시.ForeColor = System.Drawing.Color.Blue
        Me.chk툴팁표시.Location = New System.Drawing.Point(732, 4)
        Me.chk툴팁표시.Name = "chk툴팁표시"
        Me.chk툴팁표시.Size = New System.Drawing.Size(76, 20)
        Me.chk툴팁표시.TabIndex = 30
        Me.chk툴팁표시.Text = "툴팁표시"
        Me.ToolTip1.SetToolTip(Me.chk툴팁표시, "각 항목에 대한 툴팁(도움말) 표시 여부를 지정합니다.")
        '
        'pnl고급
        '
        Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급.Controls.Add(Me.chk단위)
        Me.pnl고급.Controls.Add(Me.chk분류명)
        Me.pnl고급.Controls.Add(Me.chk제조사)
        Me.pnl고급.Controls.Add(Me.chk품번)
        Me.pnl고급.Controls.Add(Me.chk규격)
        Me.pnl고급.Controls.Add(Me.chk모델명)
        Me.pnl고급.Controls.Add(Me.chk손익금액)
        Me.pnl고급.Controls.Add(Me.chk거래처최근단가사용)
        Me.pnl고급.Controls.Add(Me.chk상계후잔액)
        Me.pnl고급.Controls.Add(Me.chk단가열에서다음행으로이동)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 103)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(884, 37)
        Me.pnl고급.TabIndex = 65
        Me.pnl고급.Visible = False
        '
        'chk단가열에서다음행으로이동
        '
        Me.chk단가열에서다음행으로이동.ForeColor = System.Drawing.Color.Blue
        Me.chk단가열에서다음행으로이동.Location = New System.Drawing.Point(660, 8)
        Me.chk단가열에서다음행으로이동.Name = "chk단가열에서다음행으로이동"
        Me.chk단가열에서다음행으로이동.Size = New System.Drawing.Size(184, 20)
        Me.chk단가열에서다음행으로이동.TabIndex = 11
        Me.chk단가열에서다음행으로이동.Text = "단가열에서 다음행으로 이동"
        '
        'PurchaseSalesVoucherForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(884, 585)
        Me.Controls.Add(Me.spread매입매출장)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl전표내용등록)
        Me.Controls.Add(Me.pnl전표기준내용등록)
        Me.Controls.Add(Me.chk툴팁표시)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.MainStatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm1102"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "1102-견적서"
        Me.pnl전표기준내용등록.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl전표내용등록.ResumeLayout(False)
        CType(Me.spread매입매출장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입매출장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
