Partial Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.
    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AfterSalesVoucherForm))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread입고 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm행추가 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm행삭제 = New System.Windows.Forms.MenuItem
        Me.spread입고_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread출고 = New FarPoint.Win.Spread.FpSpread
        Me.spread출고_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread매출 = New FarPoint.Win.Spread.FpSpread
        Me.spread매출_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread교체 = New FarPoint.Win.Spread.FpSpread
        Me.spread교체_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread선출고 = New FarPoint.Win.Spread.FpSpread
        Me.spread선출고_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread환입 = New FarPoint.Win.Spread.FpSpread
        Me.spread환입_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl전표기준내용등록 = New System.Windows.Forms.Panel
        Me.btn입고전표조회 = New Infragistics.Win.Misc.UltraButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cb처리장소 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.ed접수담당자 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dt접수시간 = New System.Windows.Forms.DateTimePicker
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.ed접수장소 = New System.Windows.Forms.TextBox
        Me.dt출고예정일시 = New System.Windows.Forms.DateTimePicker
        Me.lb출고예정일시 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.ed접수내용 = New System.Windows.Forms.RichTextBox
        Me.lb방문예정일시 = New System.Windows.Forms.Label
        Me.dt방문예정일시 = New System.Windows.Forms.DateTimePicker
        Me.chk무상AS여부 = New System.Windows.Forms.CheckBox
        Me.cb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk품번 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.chk단위 = New System.Windows.Forms.CheckBox
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.chk제조사 = New System.Windows.Forms.CheckBox
        Me.chk손익금액 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed이메일 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.btn우편번호 = New Infragistics.Win.Misc.UltraButton
        Me.ed우편번호 = New System.Windows.Forms.TextBox
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cb거래처코드 = New System.Windows.Forms.ComboBox
        Me.llb거래처 = New System.Windows.Forms.LinkLabel
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.pmAS이력 = New System.Windows.Forms.MenuItem
        Me.pm최근거래내역 = New System.Windows.Forms.MenuItem
        Me.ed외상잔액 = New System.Windows.Forms.TextBox
        Me.llb외상잔액 = New System.Windows.Forms.LinkLabel
        Me.chk상계후잔액 = New System.Windows.Forms.CheckBox
        Me.ed전화 = New System.Windows.Forms.TextBox
        Me.ed긴급전화 = New System.Windows.Forms.TextBox
        Me.chk부가세계산 = New System.Windows.Forms.CheckBox
        Me.chk거래처최근단가사용 = New System.Windows.Forms.CheckBox
        Me.MainStatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.pnl전표내용등록 = New System.Windows.Forms.Panel
        Me.grp출고내역 = New System.Windows.Forms.GroupBox
        Me.bnt출고전표조회 = New Infragistics.Win.Misc.UltraButton
        Me.chk출고완료여부 = New System.Windows.Forms.CheckBox
        Me.dt출고일자 = New System.Windows.Forms.DateTimePicker
        Me.dt출고시간 = New System.Windows.Forms.DateTimePicker
        Me.ed출고전표번호 = New System.Windows.Forms.TextBox
        Me.lb출고담당 = New System.Windows.Forms.Label
        Me.ed출고담당자 = New System.Windows.Forms.TextBox
        Me.btn선출고전표수정 = New Infragistics.Win.Misc.UltraButton
        Me.ed선출고전표번호 = New System.Windows.Forms.TextBox
        Me.dt선출고일자 = New System.Windows.Forms.DateTimePicker
        Me.btn환입전표수정 = New Infragistics.Win.Misc.UltraButton
        Me.ed환입전표번호 = New System.Windows.Forms.TextBox
        Me.dt환입일자 = New System.Windows.Forms.DateTimePicker
        Me.btn교체전표수정 = New Infragistics.Win.Misc.UltraButton
        Me.ed교체전표번호 = New System.Windows.Forms.TextBox
        Me.chk선출고완료여부 = New System.Windows.Forms.CheckBox
        Me.chk환입완료여부 = New System.Windows.Forms.CheckBox
        Me.ed선출고담당자 = New System.Windows.Forms.TextBox
        Me.ed환입담당자 = New System.Windows.Forms.TextBox
        Me.ed매출전표번호 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.grp처리내역 = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.cb처리상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.chk처리완료여부 = New System.Windows.Forms.CheckBox
        Me.dt처리일시 = New System.Windows.Forms.DateTimePicker
        Me.cb처리방법 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed고장원인 = New System.Windows.Forms.RichTextBox
        Me.ed처리내용 = New System.Windows.Forms.RichTextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed처리담당자 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.cb배송방법 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.ed운송장번호 = New System.Windows.Forms.TextBox
        Me.lb운송장번호 = New System.Windows.Forms.Label
        Me.pnl결제내역 = New System.Windows.Forms.Panel
        Me.llb어음금액 = New System.Windows.Forms.LinkLabel
        Me.llb카드금액 = New System.Windows.Forms.LinkLabel
        Me.llb은행금액 = New System.Windows.Forms.LinkLabel
        Me.lb은행명 = New System.Windows.Forms.Label
        Me.cb계좌번호 = New System.Windows.Forms.ComboBox
        Me.btn카드금액대입 = New System.Windows.Forms.Button
        Me.btn은행금액대입 = New System.Windows.Forms.Button
        Me.ed부가세 = New System.Windows.Forms.TextBox
        Me.ed현금금액 = New System.Windows.Forms.TextBox
        Me.ed공급가액 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed외상금액 = New System.Windows.Forms.TextBox
        Me.ed은행금액 = New System.Windows.Forms.TextBox
        Me.ed카드금액 = New System.Windows.Forms.TextBox
        Me.ed어음금액 = New System.Windows.Forms.TextBox
        Me.ed어음번호 = New System.Windows.Forms.TextBox
        Me.btn어음금액대입 = New System.Windows.Forms.Button
        Me.cb카드번호 = New System.Windows.Forms.ComboBox
        Me.lb카드은행명 = New System.Windows.Forms.Label
        Me.lb카드수수료율 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.ed운반비 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.ed출고비고 = New System.Windows.Forms.TextBox
        Me.btn저장후계속 = New Infragistics.Win.Misc.UltraButton
        Me.btn저장후닫기 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed폐기일시 = New System.Windows.Forms.TextBox
        Me.ed폐기자 = New System.Windows.Forms.TextBox
        Me.ed수정일시 = New System.Windows.Forms.TextBox
        Me.ed수정자 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Toolbars = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk툴팁표시 = New System.Windows.Forms.CheckBox
        Me.MainTabs = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.spread입고, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread입고_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.spread출고, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread출고_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.spread매출, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.spread교체, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread교체_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.spread선출고, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread선출고_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl5.SuspendLayout()
        CType(Me.spread환입, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread환입_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl전표기준내용등록.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.cb처리장소, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl전표내용등록.SuspendLayout()
        Me.grp출고내역.SuspendLayout()
        Me.grp처리내역.SuspendLayout()
        CType(Me.cb처리상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb처리방법, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb배송방법, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl결제내역.SuspendLayout()
        CType(Me.Toolbars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.spread입고)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(2, 21)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(928, 140)
        '
        'spread입고
        '
        Me.spread입고.BackColor = System.Drawing.Color.Linen
        Me.spread입고.ContextMenu = Me.ContextMenu1
        Me.spread입고.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread입고.EditModeReplace = True
        Me.spread입고.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread입고.Location = New System.Drawing.Point(0, 0)
        Me.spread입고.Name = "spread입고"
        Me.spread입고.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread입고_Sheet1})
        Me.spread입고.Size = New System.Drawing.Size(928, 140)
        Me.spread입고.TabIndex = 2
        Me.spread입고.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        'spread입고_Sheet1
        '
        Me.spread입고_Sheet1.Reset()
        Me.spread입고_Sheet1.ColumnCount = 22
        Me.spread입고_Sheet1.RowCount = 1
        Me.spread입고_Sheet1.AutoSortColumns = CType(resources.GetObject("spread입고_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
