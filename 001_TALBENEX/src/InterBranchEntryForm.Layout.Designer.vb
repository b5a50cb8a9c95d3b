Option Explicit On

Partial Public Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(InterBranchEntryForm))
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목별거래내역")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm2")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행계좌")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신용카드")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수금")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후닫기")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목별거래내역")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목정보")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행계좌")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신용카드")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고장")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ButtonTool1")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드미수금")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("A/S재고장")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Me.pnl전표기준내용등록 = New System.Windows.Forms.Panel
        Me.cb창고번호 = New System.Windows.Forms.ComboBox
        Me.cb거래처코드 = New System.Windows.Forms.ComboBox
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.llb거래처 = New System.Windows.Forms.LinkLabel
        Me.chk부가세계산 = New System.Windows.Forms.CheckBox
        Me.lb창고번호 = New System.Windows.Forms.Label
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cb창고번호2 = New System.Windows.Forms.ComboBox
        Me.lb창고번호2 = New System.Windows.Forms.Label
        Me.chk바코드사용 = New System.Windows.Forms.CheckBox
        Me.lbArrow = New System.Windows.Forms.Label
        Me.chk품번 = New System.Windows.Forms.CheckBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.chk거래처최근단가사용 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.chk단위 = New System.Windows.Forms.CheckBox
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.chk제조사 = New System.Windows.Forms.CheckBox
        Me.StatusBarControl = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.pnl전표내용등록 = New System.Windows.Forms.Panel
        Me.grp운반비 = New System.Windows.Forms.GroupBox
        Me.cb운반비부담 = New System.Windows.Forms.ComboBox
        Me.lb운반비 = New System.Windows.Forms.Label
        Me.ed운반비 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb영업담당자 = New System.Windows.Forms.Label
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox
        Me.lb상태 = New System.Windows.Forms.Label
        Me.btn저장후계속 = New Infragistics.Win.Misc.UltraButton
        Me.btn저장후닫기 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed부가세 = New System.Windows.Forms.TextBox
        Me.ed공급가액 = New System.Windows.Forms.TextBox
        Me.lb공급가액 = New System.Windows.Forms.Label
        Me.lb세액 = New System.Windows.Forms.Label
        Me.lb합계금액 = New System.Windows.Forms.Label
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.lb적요 = New System.Windows.Forms.Label
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.lb비고 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.ed내부전달사항 = New System.Windows.Forms.TextBox
        Me.lb전달사항 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.spread매입매출장 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm행추가 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm행삭제 = New System.Windows.Forms.MenuItem
        Me.spread매입매출장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lb품명 = New System.Windows.Forms.Label
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk툴팁표시 = New System.Windows.Forms.CheckBox
        Me.pnl고급 = New System.Windows.Forms.Panel
        Me.chk단가열에서다음행으로이동 = New System.Windows.Forms.CheckBox
        Me.pnl전표기준내용등록.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl전표내용등록.SuspendLayout()
        Me.grp운반비.SuspendLayout()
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
        Me.pnl전표기준내용등록.Controls.Add(Me.chk고급)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label4)
        Me.pnl전표기준내용등록.Controls.Add(Me.cb창고번호2)
        Me.pnl전표기준내용등록.Controls.Add(Me.lb창고번호2)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk바코드사용)
        Me.pnl전표기준내용등록.Controls.Add(Me.lbArrow)
        Me.pnl전표기준내용등록.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl전표기준내용등록.Location = New System.Drawing.Point(0, 50)
        Me.pnl전표기준내용등록.Name = "pnl전표기준내용등록"
        Me.pnl전표기준내용등록.Size = New System.Drawing.Size(1092, 62)
        Me.pnl전표기준내용등록.TabIndex = 11
        '
        'cb창고번호
        '
        Me.cb창고번호.Location = New System.Drawing.Point(608, 32)
        Me.cb창고번호.Name = "cb창고번호"
        Me.cb창고번호.Size = New System.Drawing.Size(108, 20)
        Me.cb창고번호.TabIndex = 20
        Me.cb창고번호.Text = "ComboBox1"
        '
        'cb거래처코드
        '
        Me.cb거래처코드.Location = New System.Drawing.Point(80, 32)
        Me.cb거래처코드.Name = "cb거래처코드"
        Me.cb거래처코드.Size = New System.Drawing.Size(128, 20)
        Me.cb거래처코드.TabIndex = 3
        Me.cb거래처코드.Text = "ComboBox4"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPCommandButton
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Appearance1.BackColor = System.Drawing.Color.Azure
        ValueListItem1.Appearance = Appearance1
        ValueListItem1.DataValue = "A3"
        ValueListItem1.DisplayText = "입고"
        Appearance2.BackColor = System.Drawing.Color.Linen
        ValueListItem2.Appearance = Appearance2
        ValueListItem2.DataValue = "A4"
        ValueListItem2.DisplayText = "출고"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Location = New System.Drawing.Point(380, 8)
        Me.ucb전표종류.MaxDropDownItems = 20
        Me.ucb전표종류.MaxMRUItems = 20
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(100, 21)
        Me.ucb전표종류.TabIndex = 4
        '
        'llb거래처
        '
        Me.llb거래처.Location = New System.Drawing.Point(12, 36)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(64, 16)
        Me.llb거래처.TabIndex = 2
        Me.llb거래처.TabStop = True
        Me.llb거래처.Text = "사업장(&1)"
        '
        'chk부가세계산
        '
        Me.chk부가세계산.ForeColor = System.Drawing.Color.Red
        Me.chk부가세계산.Location = New System.Drawing.Point(648, 8)
        Me.chk부가세계산.Name = "chk부가세계산"
        Me.chk부가세계산.Size = New System.Drawing.Size(52, 20)
        Me.chk부가세계산.TabIndex = 10
        Me.chk부가세계산.Text = "과세"
        '
        'lb창고번호
        '
        Me.lb창고번호.ForeColor = System.Drawing.Color.Red
        Me.lb창고번호.Location = New System.Drawing.Point(512, 36)
        Me.lb창고번호.Name = "lb창고번호"
        Me.lb창고번호.Size = New System.Drawing.Size(92, 16)
        Me.lb창고번호.TabIndex = 13
        Me.lb창고번호.Text = "입고 창고번호:"
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt거래일자.Location = New System.Drawing.Point(80, 8)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(92, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "거래일자:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(184, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "전표번호:"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(244, 8)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Size = New System.Drawing.Size(56, 21)
        Me.ed전표번호.TabIndex = 3
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox3"
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(596, 8)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 9
        Me.chk고급.Text = "고급"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(312, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "거래종류:"
        '
        'cb창고번호2
        '
        Me.cb창고번호2.Location = New System.Drawing.Point(320, 32)
        Me.cb창고번호2.Name = "cb창고번호2"
        Me.cb창고번호2.Size = New System.Drawing.Size(108, 20)
        Me.cb창고번호2.TabIndex = 21
        Me.cb창고번호2.Text = "ComboBox1"
        '
        'lb창고번호2
        '
        Me.lb창고번호2.ForeColor = System.Drawing.Color.Blue
        Me.lb창고번호2.Location = New System.Drawing.Point(220, 36)
        Me.lb창고번호2.Name = "lb창고번호2"
        Me.lb창고번호2.Size = New System.Drawing.Size(96, 16)
        Me.lb창고번호2.TabIndex = 13
        Me.lb창고번호2.Text = "출고 창고번호:"
        '
        'chk바코드사용
        '
        Me.chk바코드사용.Location = New System.Drawing.Point(496, 8)
        Me.chk바코드사용.Name = "chk바코드사용"
        Me.chk바코드사용.Size = New System.Drawing.Size(92, 20)
        Me.chk바코드사용.TabIndex = 8
        Me.chk바코드사용.Text = "바코드 사용"
        '
        'lbArrow
        '
        Me.lbArrow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbArrow.Location = New System.Drawing.Point(440, 36)
        Me.lbArrow.Name = "lbArrow"
        Me.lbArrow.Size = New System.Drawing.Size(60, 16)
        Me.lbArrow.TabIndex = 13
        Me.lbArrow.Text = "▶▶▶▶▶▶"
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
        'StatusBarControl
        '
        Me.StatusBarControl.Location = New System.Drawing.Point(0, 580)
        Me.StatusBarControl.Name = "StatusBarControl"
        Me.StatusBarControl.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBarControl.ShowPanels = True
        Me.StatusBarControl.Size = New System.Drawing.Size(1092, 22)
        Me.StatusBarControl.TabIndex = 13
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1076
        '
        'pnl전표내용등록
        '
        Me.pnl전표내용등록.Controls.Add(Me.grp운반비)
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
        Me.pnl전표내용등록.Controls.Add(Me.lb적요)
        Me.pnl전표내용등록.Controls.Add(Me.ed적요)
        Me.pnl전표내용등록.Controls.Add(Me.lb비고)
        Me.pnl전표내용등록.Controls.Add(Me.ed비고)
        Me.pnl전표내용등록.Controls.Add(Me.ed내부전달사항)
        Me.pnl전표내용등록.Controls.Add(Me.lb전달사항)
        Me.pnl전표내용등록.Controls.Add(Me.Label2)
        Me.pnl전표내용등록.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl전표내용등록.DockPadding.Bottom = 20
        Me.pnl전표내용등록.Location = New System.Drawing.Point(0, 444)
        Me.pnl전표내용등록.Name = "pnl전표내용등록"
        Me.pnl전표내용등록.Size = New System.Drawing.Size(1092, 136)
        Me.pnl전표내용등록.TabIndex = 60
        '
        'grp운반비
        '
        Me.grp운반비.Controls.Add(Me.cb운반비부담)
        Me.grp운반비.Controls.Add(Me.lb운반비)
        Me.grp운반비.Controls.Add(Me.ed운반비)
        Me.grp운반비.Controls.Add(Me.Label3)
        Me.grp운반비.Location = New System.Drawing.Point(184, 12)
        Me.grp운반비.Name = "grp운반비"
        Me.grp운반비.Size = New System.Drawing.Size(168, 68)
        Me.grp운반비.TabIndex = 122
        Me.grp운반비.TabStop = False
        Me.grp운반비.Text = "운반비"
        '
        'cb운반비부담
        '
        Me.cb운반비부담.Items.AddRange(New Object() {"", "타사업장부담(선불)=1", "타사업장부담(후불)=2", "-----------------", "자사업장부담(선불)=3", "자사업장부담(후불)=4"})
        Me.cb운반비부담.Location = New System.Drawing.Point(64, 16)
        Me.cb운반비부담.Name = "cb운반비부담"
        Me.cb운반비부담.Size = New System.Drawing.Size(96, 20)
        Me.cb운반비부담.TabIndex = 25
        Me.cb운반비부담.Text = "ComboBox1"
        '
        'lb운반비
        '
        Me.lb운반비.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lb운반비.Location = New System.Drawing.Point(8, 44)
        Me.lb운반비.Name = "lb운반비"
        Me.lb운반비.Size = New System.Drawing.Size(52, 16)
        Me.lb운반비.TabIndex = 0
        Me.lb운반비.Text = "운반비:"
        '
        'ed운반비
        '
        Me.ed운반비.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ed운반비.Location = New System.Drawing.Point(64, 40)
        Me.ed운반비.Name = "ed운반비"
        Me.ed운반비.Size = New System.Drawing.Size(96, 21)
        Me.ed운반비.TabIndex = 24
        Me.ed운반비.Text = "TextBox1"
        Me.ed운반비.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(8, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "부담자:"
        '
        'lb영업담당자
        '
        Me.lb영업담당자.Location = New System.Drawing.Point(400, 84)
        Me.lb영업담당자.Name = "lb영업담당자"
        Me.lb영업담당자.Size = New System.Drawing.Size(80, 16)
        Me.lb영업담당자.TabIndex = 118
        Me.lb영업담당자.Text = "업무 담당자:"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(484, 80)
        Me.cb영업담당자.MaxDropDownItems = 16
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(128, 20)
        Me.cb영업담당자.TabIndex = 40
        '
        'lb상태
        '
        Me.lb상태.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb상태.Location = New System.Drawing.Point(400, 108)
        Me.lb상태.Name = "lb상태"
        Me.lb상태.Size = New System.Drawing.Size(560, 16)
        Me.lb상태.TabIndex = 53
        Me.lb상태.Text = "lb상태"
        '
        'btn저장후계속
        '
        Me.btn저장후계속.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPCommandButton
        Me.btn저장후계속.Location = New System.Drawing.Point(628, 80)
        Me.btn저장후계속.Name = "btn저장후계속"
        Me.btn저장후계속.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후계속.TabIndex = 50
        Me.btn저장후계속.Text = "저장 후 계속(F11)"
        '
        'btn저장후닫기
        '
        Me.btn저장후닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPCommandButton
        Me.btn저장후닫기.Location = New System.Drawing.Point(752, 80)
        Me.btn저장후닫기.Name = "btn저장후닫기"
        Me.btn저장후닫기.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후닫기.TabIndex = 51
        Me.btn저장후닫기.Text = "저장 후 닫기(F12)"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPCommandButton
        Me.btn취소.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn취소.Location = New System.Drawing.Point(884, 80)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(80, 24)
        Me.btn취소.TabIndex = 52
        Me.btn취소.Text = "취소"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(188, 84)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(48, 20)
        Me.chk폐기여부.TabIndex = 39
        Me.chk폐기여부.TabStop = False
        Me.chk폐기여부.Text = "폐기"
        '
        'ed부가세
        '
        Me.ed부가세.Location = New System.Drawing.Point(80, 36)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.Size = New System.Drawing.Size(96, 21)
        Me.ed부가세.TabIndex = 21
        Me.ed부가세.Text = "TextBox2"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed공급가액
        '
        Me.ed공급가액.Location = New System.Drawing.Point(80, 16)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.Size = New System.Drawing.Size(96, 21)
        Me.ed공급가액.TabIndex = 20
        Me.ed공급가액.Text = "12,345,678,901"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb공급가액
        '
        Me.lb공급가액.Location = New System.Drawing.Point(12, 20)
        Me.lb공급가액.Name = "lb공급가액"
        Me.lb공급가액.Size = New System.Drawing.Size(64, 16)
        Me.lb공급가액.TabIndex = 0
        Me.lb공급가액.Text = "공급가액:"
        '
        'lb세액
        '
        Me.lb세액.Location = New System.Drawing.Point(12, 40)
        Me.lb세액.Name = "lb세액"
        Me.lb세액.Size = New System.Drawing.Size(64, 16)
        Me.lb세액.TabIndex = 0
        Me.lb세액.Text = "세액:"
        '
        'lb합계금액
        '
        Me.lb합계금액.ForeColor = System.Drawing.Color.Blue
        Me.lb합계금액.Location = New System.Drawing.Point(12, 60)
        Me.lb합계금액.Name = "lb합계금액"
        Me.lb합계금액.Size = New System.Drawing.Size(64, 16)
        Me.lb합계금액.TabIndex = 0
        Me.lb합계금액.Text = "합계금액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(80, 56)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.Size = New System.Drawing.Size(96, 21)
        Me.ed합계금액.TabIndex = 22
        Me.ed합계금액.Text = "TextBox1"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb적요
        '
        Me.lb적요.Location = New System.Drawing.Point(368, 16)
        Me.lb적요.Name = "lb적요"
        Me.lb적요.Size = New System.Drawing.Size(64, 16)
        Me.lb적요.TabIndex = 0
        Me.lb적요.Text = "적요:"
        '
        'ed적요
        '
        Me.ed적요.Location = New System.Drawing.Point(432, 12)
        Me.ed적요.MaxLength = 1024
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(556, 21)
        Me.ed적요.TabIndex = 36
        Me.ed적요.Text = "TextBox1"
        '
        'lb비고
        '
        Me.lb비고.Location = New System.Drawing.Point(368, 36)
        Me.lb비고.Name = "lb비고"
        Me.lb비고.Size = New System.Drawing.Size(64, 16)
        Me.lb비고.TabIndex = 0
        Me.lb비고.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(432, 32)
        Me.ed비고.MaxLength = 255
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(556, 21)
        Me.ed비고.TabIndex = 37
        Me.ed비고.Text = "TextBox1"
        '
        'ed내부전달사항
        '
        Me.ed내부전달사항.Location = New System.Drawing.Point(432, 52)
        Me.ed내부전달사항.MaxLength = 1024
        Me.ed내부전달사항.Name = "ed내부전달사항"
        Me.ed내부전달사항.Size = New System.Drawing.Size(556, 21)
        Me.ed내부전달사항.TabIndex = 38
        Me.ed내부전달사항.Text = "TextBox1"
        '
        'lb전달사항
        '
        Me.lb전달사항.Location = New System.Drawing.Point(368, 56)
        Me.lb전달사항.Name = "lb전달사항"
        Me.lb전달사항.Size = New System.Drawing.Size(64, 16)
        Me.lb전달사항.TabIndex = 0
        Me.lb전달사항.Text = "전달사항:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label2.Location = New System.Drawing.Point(16, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(348, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "* 사업장간 입.출고 거래는 사업장간 상호 연동됩니다."
        '
        'spread매입매출장
        '
        Me.spread매입매출장.BackColor = System.Drawing.Color.Linen
        Me.spread매입매출장.ContextMenu = Me.ContextMenu1
        Me.spread매입매출장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매입매출장.EditModeReplace = True
        Me.spread매입매출장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매입매출장.Location = New System.Drawing.Point(0, 149)
        Me.spread매입매출장.Name = "spread매입매출장"
        Me.spread매입매출장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매입매출장_Sheet1})
        Me.spread매입매출장.Size = New System.Drawing.Size(1092, 271)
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
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).Text = "123"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).CellType = NumberCellType1
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).Text = "123,456,789"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).CellType = NumberCellType2
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).Text = "1,234,567,890"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).CellType = NumberCellType3
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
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
        Me.spread매입매출장_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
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
        Me.spread매입매출장_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread매입매출장_Sheet1.Columns.Get(8).Label = "현재고"
        Me.spread매입매출장_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(8).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread매입매출장_Sheet1.Columns.Get(9).Label = "(이전 매입단가)"
        Me.spread매입매출장_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(9).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(10).Label = "수량"
        Me.spread매입매출장_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(10).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(11).Label = "단가"
        Me.spread매입매출장_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(11).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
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
        Me.spread매입매출장_Sheet1.Columns.Get(17).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread매입매출장_Sheet1.Columns.Get(17).Label = "매입가격세액포함여부"
        Me.spread매입매출장_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(17).Width = 72.0!
        Me.spread매입매출장_Sheet1.Columns.Get(18).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread매입매출장_Sheet1.Columns.Get(18).Label = "수정전매입단가"
        Me.spread매입매출장_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(18).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(19).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread매입매출장_Sheet1.Columns.Get(19).Label = "수정전매입단가세액포함여부"
        Me.spread매입매출장_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(20).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread매입매출장_Sheet1.Columns.Get(20).Label = "수정전품번"
        Me.spread매입매출장_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(20).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(21).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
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
        Me.Panel1.Location = New System.Drawing.Point(0, 420)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1092, 24)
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
        Appearance3.BackColor2 = System.Drawing.Color.FromArgb(CType(200, Byte), CType(230, Byte), CType(255, Byte))
        UltraToolbar1.Settings.Appearance = Appearance3
        UltraToolbar1.Text = "utbm1"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "utbm2"
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance4.Image = 7
        ButtonTool16.SharedProps.AppearancesLarge.Appearance = Appearance4
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool16.SharedProps.Caption = "수정(Ent)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool17.SharedProps.Caption = "조회(Spc)"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool18.SharedProps.Caption = "폐기(F4)"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool19.SharedProps.Caption = "수정전거래"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool20.SharedProps.Caption = "엑셀저장"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool21.SharedProps.Caption = "명세서(F9)"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool21.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool22.SharedProps.Caption = "계산서(F10)"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool22.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool23.SharedProps.Caption = "일마감(F12)"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool24.SharedProps.Caption = "닫기"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        PopupMenuTool1.SharedProps.AppearancesSmall.Appearance = Appearance13
        PopupMenuTool1.SharedProps.Caption = "신규"
        PopupMenuTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool30.InstanceProps.IsFirstInGroup = True
        ButtonTool34.InstanceProps.IsFirstInGroup = True
        ButtonTool36.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37})
        Appearance14.ForeColor = System.Drawing.Color.Red
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool38.SharedProps.Caption = "입금전표"
        ButtonTool38.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Appearance15.ForeColor = System.Drawing.Color.Blue
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool39.SharedProps.Caption = "출금전표"
        ButtonTool39.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        ButtonTool40.SharedProps.Caption = "매입전표"
        ButtonTool40.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        ButtonTool41.SharedProps.Caption = "매출전표"
        ButtonTool41.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool42.SharedProps.Caption = "대체전표"
        ButtonTool43.SharedProps.Caption = "AS입고"
        ButtonTool44.SharedProps.Caption = "AS출고"
        ButtonTool45.SharedProps.Caption = "AS교체"
        ButtonTool46.SharedProps.Caption = "AS선출고"
        ButtonTool47.SharedProps.Caption = "데모수탁"
        ButtonTool48.SharedProps.Caption = "데모위탁"
        ButtonTool49.SharedProps.Caption = "판매수탁"
        ButtonTool50.SharedProps.Caption = "판매위탁"
        ButtonTool51.SharedProps.Caption = "재고조정"
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool52.SharedProps.Caption = "저장 후 명세서출력(CTRL+F12)"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool52.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool53.SharedProps.Caption = "저장 후 닫기(F12)"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool53.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool54.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool54.SharedProps.Caption = "품목별거래내역"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool55.SharedProps.Caption = "품목정보"
        ButtonTool55.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool56.SharedProps.Caption = "거래처정보"
        ButtonTool56.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool57.SharedProps.Caption = "은행계좌"
        ButtonTool57.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool58.SharedProps.Caption = "신용카드"
        ButtonTool58.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool59.SharedProps.Caption = "재고장"
        ButtonTool59.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool60.SharedProps.Caption = "외상잔액"
        ButtonTool60.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool61.SharedProps.Caption = "ButtonTool1"
        ButtonTool62.SharedProps.Caption = "현금출납장"
        ButtonTool62.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool63.SharedProps.Caption = "카드미수금"
        ButtonTool63.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool64.SharedProps.Caption = "A/S재고장"
        ButtonTool64.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool65.SharedProps.Caption = "계산서내역"
        ButtonTool65.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, PopupMenuTool1, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1092, 50)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 580)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1092, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 530)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1092, 50)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 530)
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
        Me.pnl고급.Controls.Add(Me.chk거래처최근단가사용)
        Me.pnl고급.Controls.Add(Me.chk단가열에서다음행으로이동)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 112)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1092, 37)
        Me.pnl고급.TabIndex = 65
        Me.pnl고급.Visible = False
        '
        'chk단가열에서다음행으로이동
        '
        Me.chk단가열에서다음행으로이동.ForeColor = System.Drawing.Color.Blue
        Me.chk단가열에서다음행으로이동.Location = New System.Drawing.Point(540, 8)
        Me.chk단가열에서다음행으로이동.Name = "chk단가열에서다음행으로이동"
        Me.chk단가열에서다음행으로이동.Size = New System.Drawing.Size(184, 20)
        Me.chk단가열에서다음행으로이동.TabIndex = 11
        Me.chk단가열에서다음행으로이동.Text = "단가열에서 다음행으로 이동"
        '
        'InterBranchEntryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(1092, 602)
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
        Me.Controls.Add(Me.StatusBarControl)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2140"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "2140-사업장간 입고/출고 거래 입력"
        Me.pnl전표기준내용등록.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl전표내용등록.ResumeLayout(False)
        Me.grp운반비.ResumeLayout(False)
        CType(Me.spread매입매출장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입매출장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
