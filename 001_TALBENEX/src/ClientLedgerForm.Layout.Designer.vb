Partial Public Class ClientLedgerForm
    Inherits System.Windows.Forms.Form

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ClientLedgerForm))
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim UltraTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim UltraTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim UltraTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서발행내역")
        Dim UltraTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim UltraTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim UltraTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim UltraTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim UltraTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim UltraTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim UltraTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim UltraTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim UltraTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim UltraTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim UltraTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim UltraTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim UltraTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim UltraTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서발행내역")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim UltraTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim UltraTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim UltraTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb사업자번호 = New System.Windows.Forms.Label
        Me.llb거래처정보 = New System.Windows.Forms.LinkLabel
        Me.chk품목포함 = New System.Windows.Forms.CheckBox
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.chk고급조건 = New System.Windows.Forms.CheckBox
        Me.chk제조사포함 = New System.Windows.Forms.CheckBox
        Me.chk기본여신한도일수 = New System.Windows.Forms.CheckBox
        Me.ed기본여신한도일수 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.llb계정별원장 = New System.Windows.Forms.LinkLabel
        Me.chkAS내역포함 = New System.Windows.Forms.CheckBox
        Me.chk일계표시 = New System.Windows.Forms.CheckBox
        Me.chk월계표시 = New System.Windows.Forms.CheckBox
        Me.chk잔액분리인쇄 = New System.Windows.Forms.CheckBox
        Me.chk외상매입 = New System.Windows.Forms.CheckBox
        Me.chk외상매출 = New System.Windows.Forms.CheckBox
        Me.chk카드외상매출 = New System.Windows.Forms.CheckBox
        Me.chk합계금액 = New System.Windows.Forms.CheckBox
        Me.chk누계인쇄 = New System.Windows.Forms.CheckBox
        Me.chk비고포함 = New System.Windows.Forms.CheckBox
        Me.chk총액인쇄 = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lb거래건수 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lb수금예정액 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lb여신한도액 = New System.Windows.Forms.Label
        Me.lb여신일수 = New System.Windows.Forms.Label
        Me.pnl잔액확인 = New System.Windows.Forms.Panel
        Me.lb잔액기준일자 = New System.Windows.Forms.Label
        Me.chk잔액확인여부 = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.ed외상잔액확인적요 = New System.Windows.Forms.TextBox
        Me.ed외상잔액확인비고 = New System.Windows.Forms.TextBox
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.lb외상매출잔액 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lb외상매입잔액 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb외상잔액 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb카드외상매출잔액 = New System.Windows.Forms.Label
        Me.label카드미수잔액 = New System.Windows.Forms.Label
        Me.lb매출합계금액 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lb매입합계금액 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lb입금합계금액 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lb출금합계금액 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lb선수금잔액 = New System.Windows.Forms.Label
        Me.lb대여금잔액 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lb순잔액 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lb선급금잔액 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lb차입금잔액 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lb미수금잔액 = New System.Windows.Forms.Label
        Me.lb미지급금잔액 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm전표조회 = New System.Windows.Forms.MenuItem
        Me.pm전표수정 = New System.Windows.Forms.MenuItem
        Me.spread거래처원장 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래처원장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl고급조건 = New System.Windows.Forms.Panel
        Me.chk카드매출입금표시 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lb결제일자 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnl잔액확인.SuspendLayout()
        CType(Me.spread거래처원장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread거래처원장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급조건.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb사업자번호)
        Me.pnl검색조건.Controls.Add(Me.llb거래처정보)
        Me.pnl검색조건.Controls.Add(Me.chk품목포함)
        Me.pnl검색조건.Controls.Add(Me.ucb전표종류)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Controls.Add(Me.Label11)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.ed거래처명)
        Me.pnl검색조건.Controls.Add(Me.chk고급조건)
        Me.pnl검색조건.Controls.Add(Me.chk제조사포함)
        Me.pnl검색조건.Controls.Add(Me.chk기본여신한도일수)
        Me.pnl검색조건.Controls.Add(Me.ed기본여신한도일수)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.llb계정별원장)
        Me.pnl검색조건.Controls.Add(Me.chkAS내역포함)
        Me.pnl검색조건.Controls.Add(Me.chk일계표시)
        Me.pnl검색조건.Controls.Add(Me.chk월계표시)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, FSIZE_DEMO)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1192, 61)
        Me.pnl검색조건.TabIndex = 1
        '
        'lb사업자번호
        '
        Me.lb사업자번호.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb사업자번호.Location = New System.Drawing.Point(96, 36)
        Me.lb사업자번호.Name = "lb사업자번호"
        Me.lb사업자번호.Size = New System.Drawing.Size(128, 18)
        Me.lb사업자번호.TabIndex = 33
        Me.lb사업자번호.Text = "Label5"
        Me.lb사업자번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llb거래처정보
        '
        Me.llb거래처정보.Location = New System.Drawing.Point(16, 12)
        Me.llb거래처정보.Name = "llb거래처정보"
        Me.llb거래처정보.Size = New System.Drawing.Size(60, 16)
        Me.llb거래처정보.TabIndex = 1
        Me.llb거래처정보.TabStop = True
        Me.llb거래처정보.Text = "거래처명"
        '
        'chk품목포함
        '
        Me.chk품목포함.Location = New System.Drawing.Point(572, 8)
        Me.chk품목포함.Name = "chk품목포함"
        Me.chk품목포함.Size = New System.Drawing.Size(76, 20)
        Me.chk품목포함.TabIndex = 20
        Me.chk품목포함.Text = "품목포함"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "전체"
        Appearance3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem2.Appearance = Appearance3
        ValueListItem2.DataValue = "3"
        ValueListItem2.DisplayText = "매입"
        Appearance4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem3.Appearance = Appearance4
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "매출"
        Appearance5.ForeColor = System.Drawing.Color.Red
        ValueListItem4.Appearance = Appearance5
        ValueListItem4.DataValue = "1"
        ValueListItem4.DisplayText = "입금"
        Appearance6.ForeColor = System.Drawing.Color.Blue
        ValueListItem5.Appearance = Appearance6
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "출금"
        ValueListItem6.DataValue = "5"
        ValueListItem6.DisplayText = "대체"
        Appearance7.BackColor = System.Drawing.Color.Orange
        ValueListItem7.Appearance = Appearance7
        ValueListItem7.DataValue = "99"
        ValueListItem7.DisplayText = "재고조정"
        ValueListItem8.DataValue = "6"
        ValueListItem8.DisplayText = "AS입고"
        ValueListItem9.DataValue = "7"
        ValueListItem9.DisplayText = "AS출고"
        ValueListItem10.DataValue = "8"
        ValueListItem10.DisplayText = "AS교체"
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem11.Appearance = Appearance8
        ValueListItem11.DataValue = "9"
        ValueListItem11.DisplayText = "AS선출고"
        Appearance9.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem12.Appearance = Appearance9
        ValueListItem12.DataValue = "A"
        ValueListItem12.DisplayText = "데모수탁"
        Appearance10.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem13.Appearance = Appearance10
        ValueListItem13.DataValue = "C"
        ValueListItem13.DisplayText = "판매수탁"
        Appearance1.BackColor = System.Drawing.Color.Plum
        ValueListItem14.Appearance = Appearance1
        ValueListItem14.DataValue = "B"
        ValueListItem14.DisplayText = "데모위탁"
        Appearance2.BackColor = System.Drawing.Color.Plum
        ValueListItem15.Appearance = Appearance2
        ValueListItem15.DataValue = "D"
        ValueListItem15.DisplayText = "판매위탁"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Items.Add(ValueListItem3)
        Me.ucb전표종류.Items.Add(ValueListItem4)
        Me.ucb전표종류.Items.Add(ValueListItem5)
        Me.ucb전표종류.Items.Add(ValueListItem6)
        Me.ucb전표종류.Items.Add(ValueListItem7)
        Me.ucb전표종류.Items.Add(ValueListItem8)
        Me.ucb전표종류.Items.Add(ValueListItem9)
        Me.ucb전표종류.Items.Add(ValueListItem10)
        Me.ucb전표종류.Items.Add(ValueListItem11)
        Me.ucb전표종류.Items.Add(ValueListItem12)
        Me.ucb전표종류.Items.Add(ValueListItem13)
        Me.ucb전표종류.Items.Add(ValueListItem14)
        Me.ucb전표종류.Items.Add(ValueListItem15)
        Me.ucb전표종류.Location = New System.Drawing.Point(452, 8)
        Me.ucb전표종류.MaxDropDownItems = 24
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(116, 21)
        Me.ucb전표종류.TabIndex = 12
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn검색.Location = New System.Drawing.Point(568, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 14
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(452, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(116, 21)
        Me.ed검색어.TabIndex = 13
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(296, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(92, 21)
        Me.dt시작일자.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(236, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "대상기간:"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(296, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(92, 21)
        Me.dt종료일자.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(284, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 16)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "~"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(392, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "검색어:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(392, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "전표종류:"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(88, 8)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.Size = New System.Drawing.Size(140, 21)
        Me.ed거래처명.TabIndex = 2
        Me.ed거래처명.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed거래처명, "찾으려면 거래처와 관련된 단어를 입력한 후 엔터키를 누르고 거래처를 선택하십시오.")
        '
        'chk고급조건
        '
        Me.chk고급조건.ForeColor = System.Drawing.Color.Blue
        Me.chk고급조건.Location = New System.Drawing.Point(652, 36)
        Me.chk고급조건.Name = "chk고급조건"
        Me.chk고급조건.Size = New System.Drawing.Size(52, 20)
        Me.chk고급조건.TabIndex = 30
        Me.chk고급조건.Text = "고급"
        '
        'chk제조사포함
        '
        Me.chk제조사포함.Checked = True
        Me.chk제조사포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk제조사포함.Location = New System.Drawing.Point(652, 8)
        Me.chk제조사포함.Name = "chk제조사포함"
        Me.chk제조사포함.Size = New System.Drawing.Size(88, 20)
        Me.chk제조사포함.TabIndex = 21
        Me.chk제조사포함.Text = "제조사포함"
        '
        'chk기본여신한도일수
        '
        Me.chk기본여신한도일수.Location = New System.Drawing.Point(716, 36)
        Me.chk기본여신한도일수.Name = "chk기본여신한도일수"
        Me.chk기본여신한도일수.Size = New System.Drawing.Size(132, 20)
        Me.chk기본여신한도일수.TabIndex = 31
        Me.chk기본여신한도일수.Text = "기본 여신한도일수"
        '
        'ed기본여신한도일수
        '
        Me.ed기본여신한도일수.Location = New System.Drawing.Point(848, 36)
        Me.ed기본여신한도일수.Name = "ed기본여신한도일수"
        Me.ed기본여신한도일수.Size = New System.Drawing.Size(36, 21)
        Me.ed기본여신한도일수.TabIndex = 32
        Me.ed기본여신한도일수.Text = "7"
        Me.ed기본여신한도일수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed기본여신한도일수, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(884, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "일"
        '
        'llb계정별원장
        '
        Me.llb계정별원장.LinkColor = System.Drawing.Color.Green
        Me.llb계정별원장.Location = New System.Drawing.Point(16, 40)
        Me.llb계정별원장.Name = "llb계정별원장"
        Me.llb계정별원장.Size = New System.Drawing.Size(76, 16)
        Me.llb계정별원장.TabIndex = 3
        Me.llb계정별원장.TabStop = True
        Me.llb계정별원장.Text = "계정별원장"
        '
        'chkAS내역포함
        '
        Me.chkAS내역포함.Checked = True
        Me.chkAS내역포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAS내역포함.Location = New System.Drawing.Point(744, 8)
        Me.chkAS내역포함.Name = "chkAS내역포함"
        Me.chkAS내역포함.Size = New System.Drawing.Size(92, 20)
        Me.chkAS내역포함.TabIndex = 22
        Me.chkAS내역포함.Text = "A/S내역포함"
        '
        'chk일계표시
        '
        Me.chk일계표시.ForeColor = System.Drawing.Color.Blue
        Me.chk일계표시.Location = New System.Drawing.Point(840, 8)
        Me.chk일계표시.Name = "chk일계표시"
        Me.chk일계표시.Size = New System.Drawing.Size(76, 20)
        Me.chk일계표시.TabIndex = 23
        Me.chk일계표시.Text = "일계표시"
        '
        'chk월계표시
        '
        Me.chk월계표시.Checked = True
        Me.chk월계표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk월계표시.ForeColor = System.Drawing.Color.Blue
        Me.chk월계표시.Location = New System.Drawing.Point(916, 8)
        Me.chk월계표시.Name = "chk월계표시"
        Me.chk월계표시.Size = New System.Drawing.Size(76, 20)
        Me.chk월계표시.TabIndex = 24
        Me.chk월계표시.Text = "월계표시"
        '
        'chk잔액분리인쇄
        '
        Me.chk잔액분리인쇄.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk잔액분리인쇄.Location = New System.Drawing.Point(868, 4)
        Me.chk잔액분리인쇄.Name = "chk잔액분리인쇄"
        Me.chk잔액분리인쇄.Size = New System.Drawing.Size(100, 20)
        Me.chk잔액분리인쇄.TabIndex = 32
        Me.chk잔액분리인쇄.Text = "잔액분리인쇄"
        '
        'chk외상매입
        '
        Me.chk외상매입.ForeColor = System.Drawing.Color.Green
        Me.chk외상매입.Location = New System.Drawing.Point(304, 4)
        Me.chk외상매입.Name = "chk외상매입"
        Me.chk외상매입.Size = New System.Drawing.Size(76, 20)
        Me.chk외상매입.TabIndex = 14
        Me.chk외상매입.TabStop = False
        Me.chk외상매입.Text = "매입세부"
        '
        'chk외상매출
        '
        Me.chk외상매출.ForeColor = System.Drawing.Color.Green
        Me.chk외상매출.Location = New System.Drawing.Point(136, 4)
        Me.chk외상매출.Name = "chk외상매출"
        Me.chk외상매출.Size = New System.Drawing.Size(76, 20)
        Me.chk외상매출.TabIndex = 12
        Me.chk외상매출.TabStop = False
        Me.chk외상매출.Text = "매출세부"
        '
        'chk카드외상매출
        '
        Me.chk카드외상매출.ForeColor = System.Drawing.Color.Green
        Me.chk카드외상매출.Location = New System.Drawing.Point(212, 4)
        Me.chk카드외상매출.Name = "chk카드외상매출"
        Me.chk카드외상매출.Size = New System.Drawing.Size(92, 20)
        Me.chk카드외상매출.TabIndex = 13
        Me.chk카드외상매출.TabStop = False
        Me.chk카드외상매출.Text = "카드미수금"
        '
        'chk합계금액
        '
        Me.chk합계금액.ForeColor = System.Drawing.Color.Green
        Me.chk합계금액.Location = New System.Drawing.Point(84, 4)
        Me.chk합계금액.Name = "chk합계금액"
        Me.chk합계금액.Size = New System.Drawing.Size(52, 20)
        Me.chk합계금액.TabIndex = 11
        Me.chk합계금액.TabStop = False
        Me.chk합계금액.Text = "금액"
        '
        'chk누계인쇄
        '
        Me.chk누계인쇄.Checked = True
        Me.chk누계인쇄.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk누계인쇄.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk누계인쇄.Location = New System.Drawing.Point(692, 4)
        Me.chk누계인쇄.Name = "chk누계인쇄"
        Me.chk누계인쇄.Size = New System.Drawing.Size(76, 20)
        Me.chk누계인쇄.TabIndex = 30
        Me.chk누계인쇄.Text = "누계인쇄"
        '
        'chk비고포함
        '
        Me.chk비고포함.ForeColor = System.Drawing.Color.Green
        Me.chk비고포함.Location = New System.Drawing.Point(8, 4)
        Me.chk비고포함.Name = "chk비고포함"
        Me.chk비고포함.Size = New System.Drawing.Size(76, 20)
        Me.chk비고포함.TabIndex = 10
        Me.chk비고포함.TabStop = False
        Me.chk비고포함.Text = "비고포함"
        '
        'chk총액인쇄
        '
        Me.chk총액인쇄.Checked = True
        Me.chk총액인쇄.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk총액인쇄.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk총액인쇄.Location = New System.Drawing.Point(768, 4)
        Me.chk총액인쇄.Name = "chk총액인쇄"
        Me.chk총액인쇄.Size = New System.Drawing.Size(100, 20)
        Me.chk총액인쇄.TabIndex = 31
        Me.chk총액인쇄.Text = "매출총계인쇄"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "거래 건수:"
        '
        'lb거래건수
        '
        Me.lb거래건수.Location = New System.Drawing.Point(148, 28)
        Me.lb거래건수.Name = "lb거래건수"
        Me.lb거래건수.Size = New System.Drawing.Size(56, 16)
        Me.lb거래건수.TabIndex = 7
        Me.lb거래건수.Text = "123,456"
        Me.lb거래건수.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 664)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1192, 22)
        Me.StatusBar1.TabIndex = 17
        Me.StatusBar1.Text = "StatusBar1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.pnl잔액확인)
        Me.Panel2.Controls.Add(Me.ed적요)
        Me.Panel2.Controls.Add(Me.lb외상매출잔액)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lb외상매입잔액)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lb외상잔액)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.lb카드외상매출잔액)
        Me.Panel2.Controls.Add(Me.label카드미수잔액)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.lb거래건수)
        Me.Panel2.Controls.Add(Me.lb매출합계금액)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.lb매입합계금액)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.lb입금합계금액)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.lb출금합계금액)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lb선수금잔액)
        Me.Panel2.Controls.Add(Me.lb대여금잔액)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.lb순잔액)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.lb선급금잔액)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.lb차입금잔액)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.lb미수금잔액)
        Me.Panel2.Controls.Add(Me.lb미지급금잔액)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.lb결제일자)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 504)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1192, 160)
        Me.Panel2.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lb수금예정액)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lb여신한도액)
        Me.GroupBox1.Controls.Add(Me.lb여신일수)
        Me.GroupBox1.Location = New System.Drawing.Point(424, 84)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 72)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "외상"
        '
        'lb수금예정액
        '
        Me.lb수금예정액.Location = New System.Drawing.Point(116, 52)
        Me.lb수금예정액.Name = "lb수금예정액"
        Me.lb수금예정액.Size = New System.Drawing.Size(100, 16)
        Me.lb수금예정액.TabIndex = 7
        Me.lb수금예정액.Text = "-12,345,678,901"
        Me.lb수금예정액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(12, 52)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(104, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "수금/지급예정액:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "여신한도액:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "여신한도일수:"
        '
        'lb여신한도액
        '
        Me.lb여신한도액.Location = New System.Drawing.Point(116, 36)
        Me.lb여신한도액.Name = "lb여신한도액"
        Me.lb여신한도액.Size = New System.Drawing.Size(100, 16)
        Me.lb여신한도액.TabIndex = 7
        Me.lb여신한도액.Text = "-12,345,678,901"
        Me.lb여신한도액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lb여신일수
        '
        Me.lb여신일수.Location = New System.Drawing.Point(156, 20)
        Me.lb여신일수.Name = "lb여신일수"
        Me.lb여신일수.Size = New System.Drawing.Size(60, 16)
        Me.lb여신일수.TabIndex = 7
        Me.lb여신일수.Text = "123"
        Me.lb여신일수.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl잔액확인
        '
        Me.pnl잔액확인.BackColor = System.Drawing.Color.DarkGray
        Me.pnl잔액확인.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl잔액확인.Controls.Add(Me.lb잔액기준일자)
        Me.pnl잔액확인.Controls.Add(Me.chk잔액확인여부)
        Me.pnl잔액확인.Controls.Add(Me.Label15)
        Me.pnl잔액확인.Controls.Add(Me.Label21)
        Me.pnl잔액확인.Controls.Add(Me.ed외상잔액확인적요)
        Me.pnl잔액확인.Controls.Add(Me.ed외상잔액확인비고)
        Me.pnl잔액확인.Location = New System.Drawing.Point(792, 28)
        Me.pnl잔액확인.Name = "pnl잔액확인"
        Me.pnl잔액확인.Size = New System.Drawing.Size(348, 96)
        Me.pnl잔액확인.TabIndex = 9
        Me.pnl잔액확인.Visible = False
        '
        'lb잔액기준일자
        '
        Me.lb잔액기준일자.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb잔액기준일자.ForeColor = System.Drawing.Color.White
        Me.lb잔액기준일자.Location = New System.Drawing.Point(8, 8)
        Me.lb잔액기준일자.Name = "lb잔액기준일자"
        Me.lb잔액기준일자.Size = New System.Drawing.Size(92, 16)
        Me.lb잔액기준일자.TabIndex = 1
        Me.lb잔액기준일자.Text = "2008-11-24"
        '
        'chk잔액확인여부
        '
        Me.chk잔액확인여부.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk잔액확인여부.ForeColor = System.Drawing.Color.White
        Me.chk잔액확인여부.Location = New System.Drawing.Point(104, 4)
        Me.chk잔액확인여부.Name = "chk잔액확인여부"
        Me.chk잔액확인여부.Size = New System.Drawing.Size(108, 20)
        Me.chk잔액확인여부.TabIndex = 2
        Me.chk잔액확인여부.Text = "외상잔액확인"
        Me.ToolTip1.SetToolTip(Me.chk잔액확인여부, "거래처의 외상잔액 확인 여부를 지정합니다.")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "적요:"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "비고:"
        '
        'ed외상잔액확인적요
        '
        Me.ed외상잔액확인적요.Location = New System.Drawing.Point(48, 28)
        Me.ed외상잔액확인적요.Name = "ed외상잔액확인적요"
        Me.ed외상잔액확인적요.Size = New System.Drawing.Size(288, 21)
        Me.ed외상잔액확인적요.TabIndex = 3
        Me.ed외상잔액확인적요.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed외상잔액확인적요, "외상잔액확인용 적요를 입력합니다.")
        '
        'ed외상잔액확인비고
        '
        Me.ed외상잔액확인비고.Location = New System.Drawing.Point(48, 56)
        Me.ed외상잔액확인비고.Name = "ed외상잔액확인비고"
        Me.ed외상잔액확인비고.Size = New System.Drawing.Size(288, 21)
        Me.ed외상잔액확인비고.TabIndex = 4
        Me.ed외상잔액확인비고.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed외상잔액확인비고, "외상잔액확인용 비고를 입력합니다.")
        '
        'ed적요
        '
        Me.ed적요.Dock = System.Windows.Forms.DockStyle.Top
        Me.ed적요.Location = New System.Drawing.Point(0, 0)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.ReadOnly = True
        Me.ed적요.Size = New System.Drawing.Size(1192, 21)
        Me.ed적요.TabIndex = 3
        Me.ed적요.TabStop = False
        Me.ed적요.Text = "TextBox1"
        '
        'lb외상매출잔액
        '
        Me.lb외상매출잔액.Location = New System.Drawing.Point(312, 28)
        Me.lb외상매출잔액.Name = "lb외상매출잔액"
        Me.lb외상매출잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb외상매출잔액.TabIndex = 7
        Me.lb외상매출잔액.Text = "-12,345,678,901"
        Me.lb외상매출잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(216, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "외상매출잔액:"
        '
        'lb외상매입잔액
        '
        Me.lb외상매입잔액.Location = New System.Drawing.Point(312, 44)
        Me.lb외상매입잔액.Name = "lb외상매입잔액"
        Me.lb외상매입잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb외상매입잔액.TabIndex = 7
        Me.lb외상매입잔액.Text = "-12,345,678,901"
        Me.lb외상매입잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(216, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "외상매입잔액:"
        '
        'lb외상잔액
        '
        Me.lb외상잔액.Location = New System.Drawing.Point(312, 60)
        Me.lb외상잔액.Name = "lb외상잔액"
        Me.lb외상잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb외상잔액.TabIndex = 7
        Me.lb외상잔액.Text = "-12,345,678,901"
        Me.lb외상잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(216, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "외상잔액:"
        '
        'lb카드외상매출잔액
        '
        Me.lb카드외상매출잔액.Location = New System.Drawing.Point(100, 116)
        Me.lb카드외상매출잔액.Name = "lb카드외상매출잔액"
        Me.lb카드외상매출잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb카드외상매출잔액.TabIndex = 7
        Me.lb카드외상매출잔액.Text = "-12,345,678,901"
        Me.lb카드외상매출잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'label카드미수잔액
        '
        Me.label카드미수잔액.Location = New System.Drawing.Point(12, 116)
        Me.label카드미수잔액.Name = "label카드미수잔액"
        Me.label카드미수잔액.Size = New System.Drawing.Size(88, 16)
        Me.label카드미수잔액.TabIndex = 0
        Me.label카드미수잔액.Text = "카드미수잔액:"
        '
        'lb매출합계금액
        '
        Me.lb매출합계금액.Location = New System.Drawing.Point(104, 44)
        Me.lb매출합계금액.Name = "lb매출합계금액"
        Me.lb매출합계금액.Size = New System.Drawing.Size(100, 16)
        Me.lb매출합계금액.TabIndex = 7
        Me.lb매출합계금액.Text = "-12,345,678,901"
        Me.lb매출합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(12, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "매출합계금액:"
        '
        'lb매입합계금액
        '
        Me.lb매입합계금액.Location = New System.Drawing.Point(104, 60)
        Me.lb매입합계금액.Name = "lb매입합계금액"
        Me.lb매입합계금액.Size = New System.Drawing.Size(100, 16)
        Me.lb매입합계금액.TabIndex = 7
        Me.lb매입합계금액.Text = "-12,345,678,901"
        Me.lb매입합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "매입합계금액:"
        '
        'lb입금합계금액
        '
        Me.lb입금합계금액.ForeColor = System.Drawing.Color.Red
        Me.lb입금합계금액.Location = New System.Drawing.Point(100, 84)
        Me.lb입금합계금액.Name = "lb입금합계금액"
        Me.lb입금합계금액.Size = New System.Drawing.Size(104, 16)
        Me.lb입금합계금액.TabIndex = 7
        Me.lb입금합계금액.Text = "-12,345,678,901"
        Me.lb입금합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(12, 84)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "입금합계금액:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(12, 100)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "출금합계금액:"
        '
        'lb출금합계금액
        '
        Me.lb출금합계금액.ForeColor = System.Drawing.Color.Blue
        Me.lb출금합계금액.Location = New System.Drawing.Point(100, 100)
        Me.lb출금합계금액.Name = "lb출금합계금액"
        Me.lb출금합계금액.Size = New System.Drawing.Size(104, 16)
        Me.lb출금합계금액.TabIndex = 7
        Me.lb출금합계금액.Text = "-12,345,678,901"
        Me.lb출금합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(216, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "선수금잔액:"
        '
        'lb선수금잔액
        '
        Me.lb선수금잔액.Location = New System.Drawing.Point(312, 84)
        Me.lb선수금잔액.Name = "lb선수금잔액"
        Me.lb선수금잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb선수금잔액.TabIndex = 7
        Me.lb선수금잔액.Text = "-12,345,678,901"
        Me.lb선수금잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lb대여금잔액
        '
        Me.lb대여금잔액.Location = New System.Drawing.Point(536, 28)
        Me.lb대여금잔액.Name = "lb대여금잔액"
        Me.lb대여금잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb대여금잔액.TabIndex = 7
        Me.lb대여금잔액.Text = "-12,345,678,901"
        Me.lb대여금잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(428, 28)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "대여금잔액:"
        '
        'lb순잔액
        '
        Me.lb순잔액.Location = New System.Drawing.Point(536, 60)
        Me.lb순잔액.Name = "lb순잔액"
        Me.lb순잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb순잔액.TabIndex = 7
        Me.lb순잔액.Text = "-12,345,678,901"
        Me.lb순잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(428, 60)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(92, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "순잔액:"
        '
        'lb선급금잔액
        '
        Me.lb선급금잔액.Location = New System.Drawing.Point(312, 100)
        Me.lb선급금잔액.Name = "lb선급금잔액"
        Me.lb선급금잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb선급금잔액.TabIndex = 7
        Me.lb선급금잔액.Text = "-12,345,678,901"
        Me.lb선급금잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(216, 100)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "선급금잔액:"
        '
        'lb차입금잔액
        '
        Me.lb차입금잔액.Location = New System.Drawing.Point(536, 44)
        Me.lb차입금잔액.Name = "lb차입금잔액"
        Me.lb차입금잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb차입금잔액.TabIndex = 7
        Me.lb차입금잔액.Text = "-12,345,678,901"
        Me.lb차입금잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(428, 44)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "차입금잔액:"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(216, 116)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "미수금잔액:"
        '
        'lb미수금잔액
        '
        Me.lb미수금잔액.Location = New System.Drawing.Point(312, 116)
        Me.lb미수금잔액.Name = "lb미수금잔액"
        Me.lb미수금잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb미수금잔액.TabIndex = 7
        Me.lb미수금잔액.Text = "-12,345,678,901"
        Me.lb미수금잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lb미지급금잔액
        '
        Me.lb미지급금잔액.Location = New System.Drawing.Point(312, 132)
        Me.lb미지급금잔액.Name = "lb미지급금잔액"
        Me.lb미지급금잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb미지급금잔액.TabIndex = 7
        Me.lb미지급금잔액.Text = "-12,345,678,901"
        Me.lb미지급금잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(216, 132)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "미지급금잔액:"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표조회, Me.pm전표수정})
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
        'spread거래처원장
        '
        Me.spread거래처원장.ContextMenu = Me.ContextMenu1
        Me.spread거래처원장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처원장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread거래처원장.Location = New System.Drawing.Point(0, 143)
        Me.spread거래처원장.Name = "spread거래처원장"
        Me.spread거래처원장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처원장_Sheet1})
        Me.spread거래처원장.Size = New System.Drawing.Size(1192, 361)
        Me.spread거래처원장.TabIndex = 3
        Me.spread거래처원장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread거래처원장_Sheet1
        '
        Me.spread거래처원장_Sheet1.Reset()
        Me.spread거래처원장_Sheet1.ColumnCount = 28
        Me.spread거래처원장_Sheet1.RowCount = 1
        Me.spread거래처원장_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 0).ParseFormatString = "yyyy-MM-dd"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 0).Text = "2004-12-31"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 8).Text = "123,456,789"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 10).ParseFormatString = "G"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 10).Text = "현"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 11).CellType = NumberCellType1
        Me.spread거래처원장_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.Get(0, 11).ParseFormatString = "E"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 11).Text = "12,345,678,901"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.Get(0, 15).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 15).Text = "123,456,789"
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.Separator = ","
        NumberCellType5.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 16).CellType = NumberCellType5
        Me.spread거래처원장_Sheet1.Cells.Get(0, 16).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.Get(0, 16).ParseFormatString = "E"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 16).Text = "12,345,678,901"
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 17).CellType = NumberCellType6
        Me.spread거래처원장_Sheet1.Cells.Get(0, 17).Text = "123,456,789"
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.Separator = ","
        NumberCellType7.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 18).CellType = NumberCellType7
        Me.spread거래처원장_Sheet1.Cells.Get(0, 18).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 18).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 18).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread거래처원장_Sheet1.Cells.Get(0, 18).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 18).Text = "123,456,789"
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.Separator = ","
        NumberCellType8.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 19).CellType = NumberCellType8
        Me.spread거래처원장_Sheet1.Cells.Get(0, 19).Text = "12,345,678,901"
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.Separator = ","
        NumberCellType9.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 20).CellType = NumberCellType9
        Me.spread거래처원장_Sheet1.Cells.Get(0, 20).Text = "123,456,789"
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.Separator = ","
        NumberCellType10.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 21).CellType = NumberCellType10
        Me.spread거래처원장_Sheet1.Cells.Get(0, 21).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread거래처원장_Sheet1.Cells.Get(0, 21).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread거래처원장_Sheet1.Cells.Get(0, 21).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.Get(0, 21).Text = "123,456,789"
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.Separator = ","
        NumberCellType11.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 22).CellType = NumberCellType11
        Me.spread거래처원장_Sheet1.Cells.Get(0, 22).Text = "12,345,678,901"
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.Separator = ","
        NumberCellType12.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.Get(0, 23).CellType = NumberCellType12
        Me.spread거래처원장_Sheet1.Cells.Get(0, 23).Text = "12,345,678,901"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래일자"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표번호"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "수정전"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "종류"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "계정과목"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "적요 (비고)"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "창고"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수량"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "단가"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "합계금액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "결제방법"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "거래금액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "외상매출금/(지급액)"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "외상매입금/(수금액)"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "외상매출금발생"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "외상매출금입금"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "외상매출금잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "카드미수금발생"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "카드미수금입금"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "카드미수금잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "외상매입금출금"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "외상매입금발생"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "외상매입금잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "외상잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "이전거래일자"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "이전전표종류"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "IDD"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "행구분"
        Me.spread거래처원장_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        Me.spread거래처원장_Sheet1.Columns.Get(0).Label = "거래일자"
        Me.spread거래처원장_Sheet1.Columns.Get(0).Width = 71.0!
        Me.spread거래처원장_Sheet1.Columns.Get(1).CellType = NumberCellType2
        Me.spread거래처원장_Sheet1.Columns.Get(1).Label = "전표번호"
        Me.spread거래처원장_Sheet1.Columns.Get(1).Width = 37.0!
        Me.spread거래처원장_Sheet1.Columns.Get(2).CellType = NumberCellType3
        Me.spread거래처원장_Sheet1.Columns.Get(2).Label = "수정전"
        Me.spread거래처원장_Sheet1.Columns.Get(2).Width = 35.0!
        Me.spread거래처원장_Sheet1.Columns.Get(3).Label = "종류"
        Me.spread거래처원장_Sheet1.Columns.Get(3).Width = 47.0!
        Me.spread거래처원장_Sheet1.Columns.Get(5).Label = "적요 (비고)"
        Me.spread거래처원장_Sheet1.Columns.Get(5).Width = 224.0!
        Me.spread거래처원장_Sheet1.Columns.Get(6).Label = "창고"
        Me.spread거래처원장_Sheet1.Columns.Get(6).Width = 81.0!
        Me.spread거래처원장_Sheet1.Columns.Get(8).Label = "단가"
        Me.spread거래처원장_Sheet1.Columns.Get(8).Width = 71.0!
        Me.spread거래처원장_Sheet1.Columns.Get(9).Label = "합계금액"
        Me.spread거래처원장_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread거래처원장_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread거래처원장_Sheet1.Columns.Get(10).Label = "결제방법"
        Me.spread거래처원장_Sheet1.Columns.Get(10).Width = 34.0!
        Me.spread거래처원장_Sheet1.Columns.Get(11).Label = "거래금액"
        Me.spread거래처원장_Sheet1.Columns.Get(11).Width = 92.0!
        Me.spread거래처원장_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.spread거래처원장_Sheet1.Columns.Get(12).Label = "외상매출금/(지급액)"
        Me.spread거래처원장_Sheet1.Columns.Get(12).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(13).BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.spread거래처원장_Sheet1.Columns.Get(13).Label = "외상매입금/(수금액)"
        Me.spread거래처원장_Sheet1.Columns.Get(13).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(14).Label = "외상매출금발생"
        Me.spread거래처원장_Sheet1.Columns.Get(14).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(15).Label = "외상매출금입금"
        Me.spread거래처원장_Sheet1.Columns.Get(15).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(16).Label = "외상매출금잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(16).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(17).Label = "카드미수금발생"
        Me.spread거래처원장_Sheet1.Columns.Get(17).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(18).Label = "카드미수금입금"
        Me.spread거래처원장_Sheet1.Columns.Get(18).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(19).Label = "카드미수금잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(19).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(20).Label = "외상매입금출금"
        Me.spread거래처원장_Sheet1.Columns.Get(20).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(21).Label = "외상매입금발생"
        Me.spread거래처원장_Sheet1.Columns.Get(21).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(22).Label = "외상매입금잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(22).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(23).BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.spread거래처원장_Sheet1.Columns.Get(23).Label = "외상잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(23).Width = 95.0!
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.MaximumValue = 999999999999.99
        NumberCellType4.MinimumValue = -999999999999.99
        Me.spread거래처원장_Sheet1.Columns.Get(26).CellType = NumberCellType4
        Me.spread거래처원장_Sheet1.Columns.Get(26).Label = "IDD"
        Me.spread거래처원장_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread거래처원장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread거래처원장_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Appearance11.Image = 7
        Me.ToolbarsManager.Appearance = Appearance11
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.WindowsXP
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance12.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance12
        UltraToolbar1.Text = "UltraToolbar1"
        UltraTool10.InstanceProps.IsFirstInGroup = True
        UltraTool11.InstanceProps.IsFirstInGroup = True
        UltraTool12.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {UltraTool8, UltraTool9, UltraTool10, UltraTool11, UltraTool12, UltraTool13, UltraTool14, UltraTool15})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {UltraTool16, UltraTool1, UltraTool2, UltraTool3, UltraTool4, UltraTool5, UltraTool6, UltraTool7, UltraTool17, UltraTool18})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool1.SharedProps.Caption = "전표조회(SPC)"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.SharedProps.ToolTipText = "선택한 자료의 전표를 조회합니다."
        ButtonTool2.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool3.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "검색된 자료를 엑셀파일로 저장합니다."
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool4.SharedProps.Caption = "인쇄(F9)"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool4.SharedProps.ToolTipText = "검색된 자료를 인쇄합니다."
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool5.SharedProps.Caption = "닫기"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool5.SharedProps.ToolTipText = "이 화면을 닫습니다."
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool6.SharedProps.Caption = "미리보기"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool6.SharedProps.ToolTipText = "미리보기 실행"
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool7.SharedProps.Caption = "수정전전표조회"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedProps.ToolTipText = "선택한 전표의 수정하기 전의 전표를 조회합니다."
        ButtonTool8.SharedProps.Caption = "계산서발행내역(F10)"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool8.SharedProps.ToolTipText = "[세금계산서 발행 내역] 으로 이동합니다."
        ButtonTool9.SharedProps.Caption = "거래처정보"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool10.SharedProps.Caption = "계산서내역"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool11.SharedProps.Caption = "외상잔액"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool12.SharedProps.Caption = "매입매출집계표"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool13.SharedProps.Caption = "매출손익집계표"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool14.SharedProps.Caption = "상품별집계표"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool15.SharedProps.Caption = "위수탁상품집계표"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool16.SharedProps.Caption = "상품별AS집계표"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool1.SharedProps.Caption = "영업사원별"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {UltraTool19, UltraTool20, UltraTool21})
        ButtonTool17.SharedProps.Caption = "계정별원장"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool18.SharedProps.Caption = "거래처외상잔액"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool19.SharedProps.Caption = "매입매출집계표"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool20.SharedProps.Caption = "매출손익집계표"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, PopupMenuTool1, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1192, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 664)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1192, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 614)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1192, FSIZE_DEMO)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 614)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(774, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'pnl고급조건
        '
        Me.pnl고급조건.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급조건.Controls.Add(Me.chk비고포함)
        Me.pnl고급조건.Controls.Add(Me.chk외상매입)
        Me.pnl고급조건.Controls.Add(Me.chk외상매출)
        Me.pnl고급조건.Controls.Add(Me.chk카드외상매출)
        Me.pnl고급조건.Controls.Add(Me.chk합계금액)
        Me.pnl고급조건.Controls.Add(Me.chk누계인쇄)
        Me.pnl고급조건.Controls.Add(Me.chk잔액분리인쇄)
        Me.pnl고급조건.Controls.Add(Me.chk총액인쇄)
        Me.pnl고급조건.Controls.Add(Me.chk카드매출입금표시)
        Me.pnl고급조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급조건.Location = New System.Drawing.Point(0, 111)
        Me.pnl고급조건.Name = "pnl고급조건"
        Me.pnl고급조건.Size = New System.Drawing.Size(1192, 32)
        Me.pnl고급조건.TabIndex = 2
        '
        'chk카드매출입금표시
        '
        Me.chk카드매출입금표시.ForeColor = System.Drawing.Color.Blue
        Me.chk카드매출입금표시.Location = New System.Drawing.Point(400, 4)
        Me.chk카드매출입금표시.Name = "chk카드매출입금표시"
        Me.chk카드매출입금표시.Size = New System.Drawing.Size(124, 20)
        Me.chk카드매출입금표시.TabIndex = 20
        Me.chk카드매출입금표시.Text = "카드미수입금표시"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(792, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "결제일:"
        '
        'lb결제일자
        '
        Me.lb결제일자.Location = New System.Drawing.Point(868, 132)
        Me.lb결제일자.Name = "lb결제일자"
        Me.lb결제일자.Size = New System.Drawing.Size(124, 16)
        Me.lb결제일자.TabIndex = 11
        Me.lb결제일자.Text = "30"
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(648, 56)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(108, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "(+받을돈,-줄돈)"
        '
        'ClientLedgerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1192, 686)
        Me.Controls.Add(Me.spread거래처원장)
        Me.Controls.Add(Me.pnl고급조건)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm5310"
        Me.Text = ScreenId
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnl잔액확인.ResumeLayout(False)
        CType(Me.spread거래처원장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처원장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
