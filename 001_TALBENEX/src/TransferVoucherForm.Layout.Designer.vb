Partial Class TransferVoucherForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim culture1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TransferVoucherForm))
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후닫기")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목별거래내역")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.pnl전표내용상단 = New System.Windows.Forms.Panel
        Me.chk상계후잔액 = New System.Windows.Forms.CheckBox
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.llb거래처 = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.ed외상잔액 = New System.Windows.Forms.TextBox
        Me.llb외상잔액 = New System.Windows.Forms.LinkLabel
        Me.lb대차비교 = New System.Windows.Forms.Label
        Me.lb차변합계 = New System.Windows.Forms.Label
        Me.lb대변합계 = New System.Windows.Forms.Label
        Me.ed외상매입잔액 = New System.Windows.Forms.TextBox
        Me.lb계좌잔액 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb현금잔액 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk툴팁표시 = New System.Windows.Forms.CheckBox
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.pnl전표내용하단 = New System.Windows.Forms.Panel
        Me.lb상태 = New System.Windows.Forms.Label
        Me.btn저장후계속 = New Infragistics.Win.Misc.UltraButton
        Me.btn저장후닫기 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.spread계정과목 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm행추가 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm행삭제 = New System.Windows.Forms.MenuItem
        Me.spread계정과목_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lb품명 = New System.Windows.Forms.Label
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl전표내용상단.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl전표내용하단.SuspendLayout()
        CType(Me.spread계정과목, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계정과목_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl전표내용상단
        '
        Me.pnl전표내용상단.Controls.Add(Me.chk상계후잔액)
        Me.pnl전표내용상단.Controls.Add(Me.ucb전표종류)
        Me.pnl전표내용상단.Controls.Add(Me.llb거래처)
        Me.pnl전표내용상단.Controls.Add(Me.Label2)
        Me.pnl전표내용상단.Controls.Add(Me.dt거래일자)
        Me.pnl전표내용상단.Controls.Add(Me.Label1)
        Me.pnl전표내용상단.Controls.Add(Me.Label10)
        Me.pnl전표내용상단.Controls.Add(Me.ed전표번호)
        Me.pnl전표내용상단.Controls.Add(Me.ed외상잔액)
        Me.pnl전표내용상단.Controls.Add(Me.llb외상잔액)
        Me.pnl전표내용상단.Controls.Add(Me.lb대차비교)
        Me.pnl전표내용상단.Controls.Add(Me.lb차변합계)
        Me.pnl전표내용상단.Controls.Add(Me.lb대변합계)
        Me.pnl전표내용상단.Controls.Add(Me.ed외상매입잔액)
        Me.pnl전표내용상단.Controls.Add(Me.lb계좌잔액)
        Me.pnl전표내용상단.Controls.Add(Me.Label3)
        Me.pnl전표내용상단.Controls.Add(Me.lb현금잔액)
        Me.pnl전표내용상단.Controls.Add(Me.Label4)
        Me.pnl전표내용상단.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl전표내용상단.Location = New System.Drawing.Point(0, 27)
        Me.pnl전표내용상단.Name = "pnl전표내용상단"
        Me.pnl전표내용상단.Size = New System.Drawing.Size(920, 57)
        Me.pnl전표내용상단.TabIndex = 10
        '
        'chk상계후잔액
        '
        Me.chk상계후잔액.ForeColor = System.Drawing.Color.Blue
        Me.chk상계후잔액.Location = New System.Drawing.Point(740, 28)
        Me.chk상계후잔액.Name = "chk상계후잔액"
        Me.chk상계후잔액.Size = New System.Drawing.Size(88, 20)
        Me.chk상계후잔액.TabIndex = 14
        Me.chk상계후잔액.Text = "상계후잔액"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Appearance1.BackColor = System.Drawing.Color.Azure
        ValueListItem1.Appearance = Appearance1
        ValueListItem1.DataValue = "5"
        ValueListItem1.DisplayText = "대체"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Location = New System.Drawing.Point(360, 4)
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(100, 21)
        Me.ucb전표종류.TabIndex = 3
        '
        'llb거래처
        '
        Me.llb거래처.Location = New System.Drawing.Point(480, 8)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(72, 16)
        Me.llb거래처.TabIndex = 10
        Me.llb거래처.TabStop = True
        Me.llb거래처.Text = "거래내역(&1)"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(292, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "전표종류:"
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
        Me.Label1.Text = "거래일자:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(168, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "전표번호:"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(232, 4)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Size = New System.Drawing.Size(56, 21)
        Me.ed전표번호.TabIndex = 2
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox3"
        '
        'ed외상잔액
        '
        Me.ed외상잔액.Location = New System.Drawing.Point(636, 4)
        Me.ed외상잔액.Name = "ed외상잔액"
        Me.ed외상잔액.ReadOnly = True
        Me.ed외상잔액.TabIndex = 12
        Me.ed외상잔액.TabStop = False
        Me.ed외상잔액.Text = "TextBox3"
        '
        'llb외상잔액
        '
        Me.llb외상잔액.Location = New System.Drawing.Point(560, 8)
        Me.llb외상잔액.Name = "llb외상잔액"
        Me.llb외상잔액.Size = New System.Drawing.Size(76, 16)
        Me.llb외상잔액.TabIndex = 11
        Me.llb외상잔액.TabStop = True
        Me.llb외상잔액.Text = "외상잔액(&2)"
        '
        'lb대차비교
        '
        Me.lb대차비교.Location = New System.Drawing.Point(304, 32)
        Me.lb대차비교.Name = "lb대차비교"
        Me.lb대차비교.Size = New System.Drawing.Size(32, 16)
        Me.lb대차비교.TabIndex = 0
        Me.lb대차비교.Text = "대차"
        Me.lb대차비교.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb차변합계
        '
        Me.lb차변합계.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lb차변합계.Location = New System.Drawing.Point(200, 32)
        Me.lb차변합계.Name = "lb차변합계"
        Me.lb차변합계.Size = New System.Drawing.Size(96, 16)
        Me.lb차변합계.TabIndex = 0
        Me.lb차변합계.Text = "12,345,678,901"
        Me.lb차변합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb대변합계
        '
        Me.lb대변합계.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lb대변합계.Location = New System.Drawing.Point(344, 32)
        Me.lb대변합계.Name = "lb대변합계"
        Me.lb대변합계.Size = New System.Drawing.Size(96, 16)
        Me.lb대변합계.TabIndex = 0
        Me.lb대변합계.Text = "12,345,678,901"
        Me.lb대변합계.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ed외상매입잔액
        '
        Me.ed외상매입잔액.Location = New System.Drawing.Point(740, 4)
        Me.ed외상매입잔액.Name = "ed외상매입잔액"
        Me.ed외상매입잔액.ReadOnly = True
        Me.ed외상매입잔액.TabIndex = 13
        Me.ed외상매입잔액.TabStop = False
        Me.ed외상매입잔액.Text = "TextBox3"
        '
        'lb계좌잔액
        '
        Me.lb계좌잔액.ForeColor = System.Drawing.Color.Green
        Me.lb계좌잔액.Location = New System.Drawing.Point(520, 32)
        Me.lb계좌잔액.Name = "lb계좌잔액"
        Me.lb계좌잔액.Size = New System.Drawing.Size(96, 16)
        Me.lb계좌잔액.TabIndex = 0
        Me.lb계좌잔액.Text = "12,345,678,901"
        Me.lb계좌잔액.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "현금잔액:"
        '
        'lb현금잔액
        '
        Me.lb현금잔액.ForeColor = System.Drawing.Color.Red
        Me.lb현금잔액.Location = New System.Drawing.Point(68, 32)
        Me.lb현금잔액.Name = "lb현금잔액"
        Me.lb현금잔액.Size = New System.Drawing.Size(96, 16)
        Me.lb현금잔액.TabIndex = 0
        Me.lb현금잔액.Text = "12,345,678,901"
        Me.lb현금잔액.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(456, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "계좌잔액:"
        '
        'chk툴팁표시
        '
        Me.chk툴팁표시.Checked = True
        Me.chk툴팁표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk툴팁표시.ForeColor = System.Drawing.Color.Blue
        Me.chk툴팁표시.Location = New System.Drawing.Point(792, 32)
        Me.chk툴팁표시.Name = "chk툴팁표시"
        Me.chk툴팁표시.Size = New System.Drawing.Size(76, 20)
        Me.chk툴팁표시.TabIndex = 15
        Me.chk툴팁표시.Text = "툴팁표시"
        Me.ToolTip1.SetToolTip(Me.chk툴팁표시, "각 항목에 대한 툴팁(도움말) 표시 여부를 지정합니다.")
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 527)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(920, 22)
        Me.StatusBar2.TabIndex = 13
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 904
        '
        'pnl전표내용하단
        '
        Me.pnl전표내용하단.Controls.Add(Me.lb상태)
        Me.pnl전표내용하단.Controls.Add(Me.btn저장후계속)
        Me.pnl전표내용하단.Controls.Add(Me.btn저장후닫기)
        Me.pnl전표내용하단.Controls.Add(Me.btn취소)
        Me.pnl전표내용하단.Controls.Add(Me.chk폐기여부)
        Me.pnl전표내용하단.Controls.Add(Me.Label12)
        Me.pnl전표내용하단.Controls.Add(Me.ed적요)
        Me.pnl전표내용하단.Controls.Add(Me.Label11)
        Me.pnl전표내용하단.Controls.Add(Me.ed비고)
        Me.pnl전표내용하단.Controls.Add(Me.chk툴팁표시)
        Me.pnl전표내용하단.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl전표내용하단.DockPadding.Bottom = 20
        Me.pnl전표내용하단.Location = New System.Drawing.Point(0, 427)
        Me.pnl전표내용하단.Name = "pnl전표내용하단"
        Me.pnl전표내용하단.Size = New System.Drawing.Size(920, 100)
        Me.pnl전표내용하단.TabIndex = 30
        '
        'lb상태
        '
        Me.lb상태.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb상태.Location = New System.Drawing.Point(20, 64)
        Me.lb상태.Name = "lb상태"
        Me.lb상태.Size = New System.Drawing.Size(488, 16)
        Me.lb상태.TabIndex = 53
        Me.lb상태.Text = "lb상태"
        '
        'btn저장후계속
        '
        Me.btn저장후계속.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn저장후계속.Location = New System.Drawing.Point(520, 60)
        Me.btn저장후계속.Name = "btn저장후계속"
        Me.btn저장후계속.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후계속.TabIndex = 20
        Me.btn저장후계속.Text = "저장 후 계속(F11)"
        '
        'btn저장후닫기
        '
        Me.btn저장후닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn저장후닫기.Location = New System.Drawing.Point(644, 60)
        Me.btn저장후닫기.Name = "btn저장후닫기"
        Me.btn저장후닫기.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후닫기.TabIndex = 21
        Me.btn저장후닫기.Text = "저장 후 닫기(F12)"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn취소.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn취소.Location = New System.Drawing.Point(776, 60)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(80, 24)
        Me.btn취소.TabIndex = 22
        Me.btn취소.Text = "취소"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(792, 8)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(48, 20)
        Me.chk폐기여부.TabIndex = 10
        Me.chk폐기여부.TabStop = False
        Me.chk폐기여부.Text = "폐기"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(20, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "전표 적요:"
        '
        'ed적요
        '
        Me.ed적요.Location = New System.Drawing.Point(96, 8)
        Me.ed적요.MaxLength = 1024
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(684, 21)
        Me.ed적요.TabIndex = 1
        Me.ed적요.Text = "TextBox1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(20, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "전표 비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(96, 28)
        Me.ed비고.MaxLength = 255
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(684, 21)
        Me.ed비고.TabIndex = 2
        Me.ed비고.Text = "TextBox1"
        '
        'spread계정과목
        '
        Me.spread계정과목.BackColor = System.Drawing.Color.Linen
        Me.spread계정과목.ContextMenu = Me.ContextMenu1
        Me.spread계정과목.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread계정과목.EditModeReplace = True
        Me.spread계정과목.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread계정과목.Location = New System.Drawing.Point(0, 84)
        Me.spread계정과목.Name = "spread계정과목"
        Me.spread계정과목.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread계정과목_Sheet1})
        Me.spread계정과목.Size = New System.Drawing.Size(920, 319)
        Me.spread계정과목.TabIndex = 20
        Me.spread계정과목.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        'spread계정과목_Sheet1
        '
        Me.spread계정과목_Sheet1.Reset()
        Me.spread계정과목_Sheet1.ColumnCount = 12
        Me.spread계정과목_Sheet1.RowCount = 1
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread계정과목_Sheet1.Cells.Get(0, 3).CellType = NumberCellType1
        Me.spread계정과목_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(culture1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread계정과목_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread계정과목_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread계정과목_Sheet1.Cells.Get(0, 3).ParseFormatString = "n"
        Me.spread계정과목_Sheet1.Cells.Get(0, 3).Text = "123,456,789"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread계정과목_Sheet1.Cells.Get(0, 4).CellType = NumberCellType2
        Me.spread계정과목_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(culture1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread계정과목_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread계정과목_Sheet1.Cells.Get(0, 4).ParseFormatString = "n"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread계정과목_Sheet1.Cells.Get(0, 6).CellType = NumberCellType3
        Me.spread계정과목_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(culture1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread계정과목_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread계정과목_Sheet1.Cells.Get(0, 6).ParseFormatString = "E"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "계정과목"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "차변금액"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "대변금액"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "은행"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "카드"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "어음"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "적요"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "ID"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "자료순서"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "고객담당자"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "수정여부"
        Me.spread계정과목_Sheet1.ColumnHeader.Rows.Get(0).Height = 28.0!
        Me.spread계정과목_Sheet1.Columns.Get(0).Label = "계정과목"
        Me.spread계정과목_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(0).Width = 99.0!
        Me.spread계정과목_Sheet1.Columns.Get(1).Label = "거래처"
        Me.spread계정과목_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(1).Width = 91.0!
        Me.spread계정과목_Sheet1.Columns.Get(2).Label = "차변금액"
        Me.spread계정과목_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(2).Width = 90.0!
        Me.spread계정과목_Sheet1.Columns.Get(3).Label = "대변금액"
        Me.spread계정과목_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(3).Width = 90.0!
        Me.spread계정과목_Sheet1.Columns.Get(4).Label = "은행"
        Me.spread계정과목_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(4).Width = 114.0!
        Me.spread계정과목_Sheet1.Columns.Get(5).Label = "카드"
        Me.spread계정과목_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(5).Width = 107.0!
        Me.spread계정과목_Sheet1.Columns.Get(6).Label = "어음"
        Me.spread계정과목_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(6).Width = 80.0!
        Me.spread계정과목_Sheet1.Columns.Get(7).Label = "적요"
        Me.spread계정과목_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(7).Width = 184.0!
        Me.spread계정과목_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread계정과목_Sheet1.Columns.Get(8).Label = "ID"
        Me.spread계정과목_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(8).Width = 70.0!
        Me.spread계정과목_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread계정과목_Sheet1.Columns.Get(9).Label = "자료순서"
        Me.spread계정과목_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread계정과목_Sheet1.Columns.Get(10).Label = "고객담당자"
        Me.spread계정과목_Sheet1.Columns.Get(10).Width = 70.0!
        Me.spread계정과목_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread계정과목_Sheet1.Columns.Get(11).Label = "수정여부"
        Me.spread계정과목_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread계정과목_Sheet1.Columns.Get(11).Width = 70.0!
        Me.spread계정과목_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.Window
        Me.spread계정과목_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread계정과목_Sheet1.SheetName = "Sheet1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lb품명)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 403)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(920, 24)
        Me.Panel1.TabIndex = 13
        '
        'lb품명
        '
        Me.lb품명.Location = New System.Drawing.Point(8, 4)
        Me.lb품명.Name = "lb품명"
        Me.lb품명.Size = New System.Drawing.Size(812, 16)
        Me.lb품명.TabIndex = 0
        '
        'toolbarsManager
        '
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "utbm1"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance3.Image = 7
        ButtonTool3.SharedProps.AppearancesLarge.Appearance = Appearance3
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool3.SharedProps.Caption = "수정(Ent)"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool4.SharedProps.Caption = "조회(Spc)"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool5.SharedProps.Caption = "폐기(F4)"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool6.SharedProps.Caption = "수정전전표"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool7.SharedProps.Caption = "엑셀저장"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool8.SharedProps.Caption = "명세서(F9)"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool9.SharedProps.Caption = "계산서(F10)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool10.SharedProps.Caption = "일마감(F12)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool11.SharedProps.Caption = "닫기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        PopupMenuTool1.SharedProps.AppearancesSmall.Appearance = Appearance12
        PopupMenuTool1.SharedProps.Caption = "신규"
        PopupMenuTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        ButtonTool23.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24})
        Appearance13.ForeColor = System.Drawing.Color.Red
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool25.SharedProps.Caption = "입금전표"
        ButtonTool25.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Appearance14.ForeColor = System.Drawing.Color.Blue
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool26.SharedProps.Caption = "출금전표"
        ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        ButtonTool27.SharedProps.Caption = "매입전표"
        ButtonTool27.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        ButtonTool28.SharedProps.Caption = "매출전표"
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool29.SharedProps.Caption = "대체전표"
        ButtonTool30.SharedProps.Caption = "AS입고"
        ButtonTool31.SharedProps.Caption = "AS출고"
        ButtonTool32.SharedProps.Caption = "AS교체"
        ButtonTool33.SharedProps.Caption = "AS선출고"
        ButtonTool34.SharedProps.Caption = "데모수탁"
        ButtonTool35.SharedProps.Caption = "데모위탁"
        ButtonTool36.SharedProps.Caption = "판매수탁"
        ButtonTool37.SharedProps.Caption = "판매위탁"
        ButtonTool38.SharedProps.Caption = "재고조정"
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool39.SharedProps.Caption = "저장 후 명세서출력(CTRL+F12)"
        ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool39.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool40.SharedProps.Caption = "저장 후 닫기(F12)"
        ButtonTool40.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool40.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool41.SharedProps.Caption = "품목별거래내역"
        ButtonTool41.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, PopupMenuTool1, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(920, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 527)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(920, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 500)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(920, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 500)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 4000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'TransferVoucherForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Linen
        Me.CancelButton = Me.btn취소
        Me.ClientSize = New System.Drawing.Size(920, 549)
        Me.Controls.Add(Me.spread계정과목)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl전표내용하단)
        Me.Controls.Add(Me.pnl전표내용상단)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TransferVoucherForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "2130-대체전표 입력"
        Me.pnl전표내용상단.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl전표내용하단.ResumeLayout(False)
        CType(Me.spread계정과목, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계정과목_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
