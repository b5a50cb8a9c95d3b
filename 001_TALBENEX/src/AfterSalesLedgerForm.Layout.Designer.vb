Partial Class AfterSalesLedgerForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AfterSalesLedgerForm))
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim valueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem25 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem26 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem27 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem28 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem19 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem20 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem21 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem22 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem23 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem29 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem30 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem31 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem32 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem33 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem34 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim valueListItem24 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전자료")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("접수증")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전자료")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("접수증")
        Dim appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab11 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab12 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab14 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab15 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab16 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.spread입고 = New FarPoint.Win.Spread.FpSpread()
        Me.spread입고_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.spread출고 = New FarPoint.Win.Spread.FpSpread()
        Me.spread출고_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.spread매출 = New FarPoint.Win.Spread.FpSpread()
        Me.spread매출_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.spread교체 = New FarPoint.Win.Spread.FpSpread()
        Me.spread교체_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.spread선출고 = New FarPoint.Win.Spread.FpSpread()
        Me.spread선출고_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.UltraTabPageControl5 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.spread환입 = New FarPoint.Win.Spread.FpSpread()
        Me.spread환입_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pm분개장 = New System.Windows.Forms.MenuItem()
        Me.pm신용카드잔액 = New System.Windows.Forms.MenuItem()
        Me.spread관리대장_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pm은행계좌잔액 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.pm거래처원장 = New System.Windows.Forms.MenuItem()
        Me.pm현금출납장 = New System.Windows.Forms.MenuItem()
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu()
        Me.spread관리대장 = New FarPoint.Win.Spread.FpSpread()
        Me.pnlDisplayItems = New System.Windows.Forms.Panel()
        Me.lb은행명 = New System.Windows.Forms.Label()
        Me.ed현금금액 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ed외상금액 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.ed합계금액 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ed방문예정일시 = New System.Windows.Forms.TextBox()
        Me.ed접수내용 = New System.Windows.Forms.RichTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ed접수전표번호 = New System.Windows.Forms.TextBox()
        Me.ed접수시간 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed접수담당자 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ed접수장소 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ed접수일자 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.ed처리장소 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ed출고예정일시 = New System.Windows.Forms.TextBox()
        Me.lb방문예정일시 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chk처리완료여부 = New System.Windows.Forms.CheckBox()
        Me.ed처리내용 = New System.Windows.Forms.RichTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ed처리상태 = New System.Windows.Forms.TextBox()
        Me.ed처리일시 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ed처리담당자 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ed고장원인 = New System.Windows.Forms.RichTextBox()
        Me.ed수리비 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ed운반비 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ed처리방법 = New System.Windows.Forms.TextBox()
        Me.ed배송방법 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chk출고완료 = New System.Windows.Forms.CheckBox()
        Me.ed출고일자 = New System.Windows.Forms.TextBox()
        Me.ed출고시간 = New System.Windows.Forms.TextBox()
        Me.ed출고전표번호 = New System.Windows.Forms.TextBox()
        Me.ed출고담당자 = New System.Windows.Forms.TextBox()
        Me.ed운송장번호 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ed선출고일자 = New System.Windows.Forms.TextBox()
        Me.ed선출고전표번호 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ed환입전표번호 = New System.Windows.Forms.TextBox()
        Me.ed환입일자 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ed교체전표번호 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ed매출전표번호 = New System.Windows.Forms.TextBox()
        Me.ed선출고담당자 = New System.Windows.Forms.TextBox()
        Me.ed환입담당자 = New System.Windows.Forms.TextBox()
        Me.ed거래처명 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ed전화 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ed긴급전화 = New System.Windows.Forms.TextBox()
        Me.ed우편번호 = New System.Windows.Forms.TextBox()
        Me.ed주소 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ed비고 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ed이메일 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.ed은행금액 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.ed카드금액 = New System.Windows.Forms.TextBox()
        Me.lb카드명 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ed운반비2 = New System.Windows.Forms.TextBox()
        Me.ed어음금액 = New System.Windows.Forms.TextBox()
        Me.lb어음번호 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.chk무상AS여부 = New System.Windows.Forms.CheckBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ed적요 = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lb상품명 = New System.Windows.Forms.Label()
        Me.splt상품리스트 = New System.Windows.Forms.Splitter()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.chk고급검색 = New System.Windows.Forms.CheckBox()
        Me.schk출고대기중 = New System.Windows.Forms.CheckBox()
        Me.schk환입대기중 = New System.Windows.Forms.CheckBox()
        Me.schk처리중 = New System.Windows.Forms.CheckBox()
        Me.dt접수일자 = New System.Windows.Forms.DateTimePicker()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.sed검색어 = New System.Windows.Forms.TextBox()
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox()
        Me.schk미처리 = New System.Windows.Forms.CheckBox()
        Me.schk전체 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lb전표개수 = New System.Windows.Forms.Label()
        Me.sdt종료일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.sdt시작일자 = New System.Windows.Forms.DateTimePicker()
        Me.scb처리장소 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.scb처리방법 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.schk세부내용 = New System.Windows.Forms.CheckBox()
        Me.schk상품 = New System.Windows.Forms.CheckBox()
        Me.schk기타 = New System.Windows.Forms.CheckBox()
        Me.scb처리상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.scb배송방법 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.pmAS교체 = New System.Windows.Forms.MenuItem()
        Me.pmAS출고 = New System.Windows.Forms.MenuItem()
        Me.pm대체전표 = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.pmAS입고 = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.pm데모출고 = New System.Windows.Forms.MenuItem()
        Me.pm위탁출고 = New System.Windows.Forms.MenuItem()
        Me.MenuItem20 = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.pm데모입고 = New System.Windows.Forms.MenuItem()
        Me.pm수탁입고 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.pm입금전표 = New System.Windows.Forms.MenuItem()
        Me.pm출금전표 = New System.Windows.Forms.MenuItem()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.pm매입전표 = New System.Windows.Forms.MenuItem()
        Me.pm매출전표 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.pmAS선출고 = New System.Windows.Forms.MenuItem()
        Me.pm재고조정 = New System.Windows.Forms.MenuItem()
        Me.MessageStatusBar = New System.Windows.Forms.StatusBar()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolbarManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.tc1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnl고급검색 = New System.Windows.Forms.Panel()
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
        CType(Me.spread관리대장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread관리대장, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDisplayItems.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.scb처리장소, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scb처리방법, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scb처리상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scb배송방법, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc1.SuspendLayout()
        Me.pnl고급검색.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.spread입고)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(2, 21)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(996, 93)
        '
        'spread입고
        '
        Me.spread입고.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread입고.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread입고.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread입고.Location = New System.Drawing.Point(0, 0)
        Me.spread입고.Name = "spread입고"
        Me.spread입고.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread입고_Sheet1})
        Me.spread입고.Size = New System.Drawing.Size(996, 93)
        Me.spread입고.TabIndex = 3
        Me.spread입고.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread입고_Sheet1
        '
        Me.spread입고_Sheet1.Reset()
        Me.spread입고_Sheet1.ColumnCount = 18
        Me.spread입고_Sheet1.RowCount = 1
        Me.spread입고_Sheet1.AutoSortColumns = CType(resources.GetObject("spread입고_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가액"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "세액"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "손익금액"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "비고"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "품번"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가"
        Me.spread입고_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입단가세액포함여부"
        Me.spread입고_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread입고_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread입고_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread입고_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread입고_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread입고_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread입고_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread입고_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread입고_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread입고_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread입고_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread입고_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread입고_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread입고_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread입고_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread입고_Sheet1.Columns.Get(10).Label = "공급가액"
        Me.spread입고_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread입고_Sheet1.Columns.Get(11).Label = "세액"
        Me.spread입고_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread입고_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread입고_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread입고_Sheet1.Columns.Get(13).Label = "손익금액"
        Me.spread입고_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread입고_Sheet1.Columns.Get(14).Label = "비고"
        Me.spread입고_Sheet1.Columns.Get(14).Width = 87.0!
        Me.spread입고_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread입고_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread입고_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread입고_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread입고_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread입고_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread입고_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread입고_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread입고_Sheet1.SheetName = "Sheet1"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.spread출고)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(996, 93)
        '
        'spread출고
        '
        Me.spread출고.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread출고.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread출고.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread출고.Location = New System.Drawing.Point(0, 0)
        Me.spread출고.Name = "spread출고"
        Me.spread출고.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread출고_Sheet1})
        Me.spread출고.Size = New System.Drawing.Size(996, 93)
        Me.spread출고.TabIndex = 4
        Me.spread출고.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread출고_Sheet1
        '
        Me.spread출고_Sheet1.Reset()
        Me.spread출고_Sheet1.ColumnCount = 18
        Me.spread출고_Sheet1.RowCount = 1
        Me.spread출고_Sheet1.AutoSortColumns = CType(resources.GetObject("spread출고_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가액"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "세액"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "손익금액"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "비고"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "품번"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가"
        Me.spread출고_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입단가세액포함여부"
        Me.spread출고_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread출고_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread출고_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread출고_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread출고_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread출고_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread출고_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread출고_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread출고_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread출고_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread출고_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread출고_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread출고_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread출고_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread출고_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread출고_Sheet1.Columns.Get(10).Label = "공급가액"
        Me.spread출고_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread출고_Sheet1.Columns.Get(11).Label = "세액"
        Me.spread출고_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread출고_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread출고_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread출고_Sheet1.Columns.Get(13).Label = "손익금액"
        Me.spread출고_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread출고_Sheet1.Columns.Get(14).Label = "비고"
        Me.spread출고_Sheet1.Columns.Get(14).Width = 87.0!
        Me.spread출고_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread출고_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread출고_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread출고_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread출고_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread출고_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread출고_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread출고_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread출고_Sheet1.SheetName = "Sheet1"
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.spread매출)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(996, 93)
        '
        'spread매출
        '
        Me.spread매출.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread매출.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매출.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출.Location = New System.Drawing.Point(0, 0)
        Me.spread매출.Name = "spread매출"
        Me.spread매출.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출_Sheet1})
        Me.spread매출.Size = New System.Drawing.Size(996, 93)
        Me.spread매출.TabIndex = 4
        Me.spread매출.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread매출_Sheet1
        '
        Me.spread매출_Sheet1.Reset()
        Me.spread매출_Sheet1.ColumnCount = 18
        Me.spread매출_Sheet1.RowCount = 1
        Me.spread매출_Sheet1.AutoSortColumns = CType(resources.GetObject("spread매출_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가액"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "세액"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "손익금액"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "비고"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "품번"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가"
        Me.spread매출_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입단가세액포함여부"
        Me.spread매출_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread매출_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread매출_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread매출_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread매출_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread매출_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread매출_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread매출_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread매출_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread매출_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread매출_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread매출_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread매출_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread매출_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread매출_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread매출_Sheet1.Columns.Get(10).Label = "공급가액"
        Me.spread매출_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread매출_Sheet1.Columns.Get(11).Label = "세액"
        Me.spread매출_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread매출_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread매출_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread매출_Sheet1.Columns.Get(13).Label = "손익금액"
        Me.spread매출_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread매출_Sheet1.Columns.Get(14).Label = "비고"
        Me.spread매출_Sheet1.Columns.Get(14).Width = 87.0!
        Me.spread매출_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread매출_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread매출_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread매출_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread매출_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread매출_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread매출_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매출_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출_Sheet1.SheetName = "Sheet1"
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.spread교체)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(996, 93)
        '
        'spread교체
        '
        Me.spread교체.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread교체.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread교체.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread교체.Location = New System.Drawing.Point(0, 0)
        Me.spread교체.Name = "spread교체"
        Me.spread교체.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread교체_Sheet1})
        Me.spread교체.Size = New System.Drawing.Size(996, 93)
        Me.spread교체.TabIndex = 4
        Me.spread교체.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread교체_Sheet1
        '
        Me.spread교체_Sheet1.Reset()
        Me.spread교체_Sheet1.ColumnCount = 18
        Me.spread교체_Sheet1.RowCount = 1
        Me.spread교체_Sheet1.AutoSortColumns = CType(resources.GetObject("spread교체_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가액"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "세액"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "손익금액"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "비고"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "품번"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가"
        Me.spread교체_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입단가세액포함여부"
        Me.spread교체_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread교체_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread교체_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread교체_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread교체_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread교체_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread교체_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread교체_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread교체_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread교체_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread교체_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread교체_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread교체_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread교체_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread교체_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread교체_Sheet1.Columns.Get(10).Label = "공급가액"
        Me.spread교체_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread교체_Sheet1.Columns.Get(11).Label = "세액"
        Me.spread교체_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread교체_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread교체_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread교체_Sheet1.Columns.Get(13).Label = "손익금액"
        Me.spread교체_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread교체_Sheet1.Columns.Get(14).Label = "비고"
        Me.spread교체_Sheet1.Columns.Get(14).Width = 87.0!
        Me.spread교체_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread교체_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread교체_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread교체_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread교체_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread교체_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread교체_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread교체_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread교체_Sheet1.SheetName = "Sheet1"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.spread선출고)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(996, 93)
        '
        'spread선출고
        '
        Me.spread선출고.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread선출고.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread선출고.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread선출고.Location = New System.Drawing.Point(0, 0)
        Me.spread선출고.Name = "spread선출고"
        Me.spread선출고.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread선출고_Sheet1})
        Me.spread선출고.Size = New System.Drawing.Size(996, 93)
        Me.spread선출고.TabIndex = 4
        Me.spread선출고.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread선출고_Sheet1
        '
        Me.spread선출고_Sheet1.Reset()
        Me.spread선출고_Sheet1.ColumnCount = 18
        Me.spread선출고_Sheet1.RowCount = 1
        Me.spread선출고_Sheet1.AutoSortColumns = CType(resources.GetObject("spread선출고_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가액"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "세액"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "손익금액"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "비고"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "품번"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가"
        Me.spread선출고_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입단가세액포함여부"
        Me.spread선출고_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread선출고_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread선출고_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread선출고_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread선출고_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread선출고_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread선출고_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread선출고_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread선출고_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread선출고_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread선출고_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread선출고_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread선출고_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread선출고_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread선출고_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread선출고_Sheet1.Columns.Get(10).Label = "공급가액"
        Me.spread선출고_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread선출고_Sheet1.Columns.Get(11).Label = "세액"
        Me.spread선출고_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread선출고_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread선출고_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread선출고_Sheet1.Columns.Get(13).Label = "손익금액"
        Me.spread선출고_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread선출고_Sheet1.Columns.Get(14).Label = "비고"
        Me.spread선출고_Sheet1.Columns.Get(14).Width = 87.0!
        Me.spread선출고_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread선출고_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread선출고_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread선출고_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread선출고_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread선출고_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread선출고_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread선출고_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread선출고_Sheet1.SheetName = "Sheet1"
        '
        'UltraTabPageControl5
        '
        Me.UltraTabPageControl5.Controls.Add(Me.spread환입)
        Me.UltraTabPageControl5.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl5.Name = "UltraTabPageControl5"
        Me.UltraTabPageControl5.Size = New System.Drawing.Size(996, 93)
        '
        'spread환입
        '
        Me.spread환입.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread환입.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread환입.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread환입.Location = New System.Drawing.Point(0, 0)
        Me.spread환입.Name = "spread환입"
        Me.spread환입.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread환입_Sheet1})
        Me.spread환입.Size = New System.Drawing.Size(996, 93)
        Me.spread환입.TabIndex = 4
        Me.spread환입.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread환입_Sheet1
        '
        Me.spread환입_Sheet1.Reset()
        Me.spread환입_Sheet1.ColumnCount = 18
        Me.spread환입_Sheet1.RowCount = 1
        Me.spread환입_Sheet1.AutoSortColumns = CType(resources.GetObject("spread환입_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "세액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "손익금액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "비고"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "품번"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입단가세액포함여부"
        Me.spread환입_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread환입_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread환입_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread환입_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread환입_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread환입_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread환입_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread환입_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread환입_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread환입_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread환입_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread환입_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread환입_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread환입_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread환입_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread환입_Sheet1.Columns.Get(10).Label = "공급가액"
        Me.spread환입_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread환입_Sheet1.Columns.Get(11).Label = "세액"
        Me.spread환입_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread환입_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread환입_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread환입_Sheet1.Columns.Get(13).Label = "손익금액"
        Me.spread환입_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread환입_Sheet1.Columns.Get(14).Label = "비고"
        Me.spread환입_Sheet1.Columns.Get(14).Width = 87.0!
        Me.spread환입_Sheet1.Columns.Get(15).Label = "품번"
        Me.spread환입_Sheet1.Columns.Get(15).Width = 114.0!
        Me.spread환입_Sheet1.Columns.Get(16).Label = "매입단가"
        Me.spread환입_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread환입_Sheet1.Columns.Get(17).Label = "매입단가세액포함여부"
        Me.spread환입_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread환입_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread환입_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread환입_Sheet1.SheetName = "Sheet1"
        '
        'pm분개장
        '
        Me.pm분개장.Index = 0
        Me.pm분개장.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Me.pm분개장.Text = "분개장"
        '
        'pm신용카드잔액
        '
        Me.pm신용카드잔액.Index = 5
        Me.pm신용카드잔액.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        Me.pm신용카드잔액.Text = "신용카드잔액"
        '
        'spread관리대장_Sheet1
        '
        Me.spread관리대장_Sheet1.Reset()
        Me.spread관리대장_Sheet1.ColumnCount = 59
        Me.spread관리대장_Sheet1.RowCount = 1
        Me.spread관리대장_Sheet1.Cells.Get(0, 12).ParseFormatString = "G"
        Me.spread관리대장_Sheet1.Cells.Get(0, 12).Text = "AA011234"
        Me.spread관리대장_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone(), System.Globalization.DateTimeFormatInfo)
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread관리대장_Sheet1.Cells.Get(0, 13).ParseFormatString = "yyyy-MM-dd"
        Me.spread관리대장_Sheet1.Cells.Get(0, 13).Text = "2004-12-31"
        Me.spread관리대장_Sheet1.Cells.Get(0, 15).ParseFormatString = "G"
        Me.spread관리대장_Sheet1.Cells.Get(0, 15).Text = "매입=3"
        Me.spread관리대장_Sheet1.Cells.Get(0, 28).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone(), System.Globalization.DateTimeFormatInfo)
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 28).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 28).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 28).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 28).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 28).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread관리대장_Sheet1.Cells.Get(0, 28).ParseFormatString = "G"
        Me.spread관리대장_Sheet1.Cells.Get(0, 28).Text = "'2006-05-17 12:12:12"
        Me.spread관리대장_Sheet1.Cells.Get(0, 35).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 35).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread관리대장_Sheet1.Cells.Get(0, 35).ParseFormatString = "n"
        Me.spread관리대장_Sheet1.Cells.Get(0, 35).Text = "123,456"
        Me.spread관리대장_Sheet1.Cells.Get(0, 47).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone(), System.Globalization.DateTimeFormatInfo)
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 47).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 47).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 47).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 47).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        DirectCast(Me.spread관리대장_Sheet1.Cells.Get(0, 47).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread관리대장_Sheet1.Cells.Get(0, 47).ParseFormatString = "yyyy-MM-dd"
        Me.spread관리대장_Sheet1.Cells.Get(0, 47).Text = "2006-02-25"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "접수"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "명세"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "계산"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "출고완료"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "선출환입"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "선출고"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "처리완료"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "처리상태"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "처리방법"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "처리장소"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "무상A/S"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "접수번호"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "접수일자"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "전표번호"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "전표종류"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "접수시간"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "접수담당자"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "접수장소"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "접수내용"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "방문예정일시"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "거래처코드"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "고객명"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "전화"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "긴급전화"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "이메일"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "우편번호"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "주소"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 28).Text = "처리일시"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 29).Text = "고장원인"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 30).Text = "처리내용"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 31).Text = "처리담당"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 32).Text = "수리비"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 33).Text = "배송방법"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 34).Text = "운반비부담"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 35).Text = "운반비"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 36).Text = "운송장번호"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 37).Text = "출고예정일시"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 38).Text = "출고일자"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 39).Text = "출고시간"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 40).Text = "출고전표번호"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 41).Text = "출고전표종류"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 42).Text = "출고담당"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 43).Text = "매출전표번호"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 44).Text = "매출전표종류"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 45).Text = "교체전표번호"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 46).Text = "교체전표종류"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 47).Text = "선출고일자"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 48).Text = "선출고전표"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 49).Text = "선출고전표종류"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 50).Text = "선출고담당"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 51).Text = "환입일자"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 52).Text = "환입전표"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 53).Text = "환입전표종류"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 54).Text = "환입담당"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 55).Text = "비고"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 56).Text = "폐기여부"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 57).Text = "폐기일시"
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 58).Text = "폐기자"
        Me.spread관리대장_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.spread관리대장_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread관리대장_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        Me.spread관리대장_Sheet1.Columns.Get(0).Label = "ID"
        Me.spread관리대장_Sheet1.Columns.Get(0).Width = 44.0!
        Me.spread관리대장_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread관리대장_Sheet1.Columns.Get(1).Label = "접수"
        Me.spread관리대장_Sheet1.Columns.Get(1).Width = 20.0!
        Me.spread관리대장_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread관리대장_Sheet1.Columns.Get(2).Label = "명세"
        Me.spread관리대장_Sheet1.Columns.Get(2).Width = 20.0!
        Me.spread관리대장_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread관리대장_Sheet1.Columns.Get(3).Label = "계산"
        Me.spread관리대장_Sheet1.Columns.Get(3).Width = 20.0!
        Me.spread관리대장_Sheet1.Columns.Get(4).Label = "출고완료"
        Me.spread관리대장_Sheet1.Columns.Get(4).Width = 36.0!
        Me.spread관리대장_Sheet1.Columns.Get(5).Label = "선출환입"
        Me.spread관리대장_Sheet1.Columns.Get(5).Width = 36.0!
        Me.spread관리대장_Sheet1.Columns.Get(6).Label = "선출고"
        Me.spread관리대장_Sheet1.Columns.Get(6).Width = 36.0!
        Me.spread관리대장_Sheet1.Columns.Get(7).Label = "처리완료"
        Me.spread관리대장_Sheet1.Columns.Get(7).Width = 36.0!
        Me.spread관리대장_Sheet1.Columns.Get(8).Label = "처리상태"
        Me.spread관리대장_Sheet1.Columns.Get(8).Width = 79.0!
        Me.spread관리대장_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread관리대장_Sheet1.Columns.Get(11).Label = "무상A/S"
        Me.spread관리대장_Sheet1.Columns.Get(11).Width = 34.0!
        Me.spread관리대장_Sheet1.Columns.Get(13).Label = "접수일자"
        Me.spread관리대장_Sheet1.Columns.Get(13).Width = 73.0!
        Me.spread관리대장_Sheet1.Columns.Get(14).Label = "전표번호"
        Me.spread관리대장_Sheet1.Columns.Get(14).Width = 40.0!
        Me.spread관리대장_Sheet1.Columns.Get(15).Label = "전표종류"
        Me.spread관리대장_Sheet1.Columns.Get(15).Width = 44.0!
        Me.spread관리대장_Sheet1.Columns.Get(16).Label = "접수시간"
        Me.spread관리대장_Sheet1.Columns.Get(16).Width = 73.0!
        Me.spread관리대장_Sheet1.Columns.Get(17).Label = "접수담당자"
        Me.spread관리대장_Sheet1.Columns.Get(17).Width = 52.0!
        Me.spread관리대장_Sheet1.Columns.Get(18).Label = "접수장소"
        Me.spread관리대장_Sheet1.Columns.Get(18).Width = 74.0!
        Me.spread관리대장_Sheet1.Columns.Get(19).Label = "접수내용"
        Me.spread관리대장_Sheet1.Columns.Get(19).Width = 211.0!
        Me.spread관리대장_Sheet1.Columns.Get(20).Label = "방문예정일시"
        Me.spread관리대장_Sheet1.Columns.Get(20).Width = 130.0!
        Me.spread관리대장_Sheet1.Columns.Get(21).Label = "거래처코드"
        Me.spread관리대장_Sheet1.Columns.Get(21).Width = 82.0!
        Me.spread관리대장_Sheet1.Columns.Get(22).Label = "고객명"
        Me.spread관리대장_Sheet1.Columns.Get(22).Width = 79.0!
        Me.spread관리대장_Sheet1.Columns.Get(23).Label = "전화"
        Me.spread관리대장_Sheet1.Columns.Get(23).Width = 100.0!
        Me.spread관리대장_Sheet1.Columns.Get(24).Label = "긴급전화"
        Me.spread관리대장_Sheet1.Columns.Get(24).Width = 100.0!
        Me.spread관리대장_Sheet1.Columns.Get(25).Label = "이메일"
        Me.spread관리대장_Sheet1.Columns.Get(25).Width = 120.0!
        Me.spread관리대장_Sheet1.Columns.Get(27).Label = "주소"
        Me.spread관리대장_Sheet1.Columns.Get(27).Width = 195.0!
        Me.spread관리대장_Sheet1.Columns.Get(28).Label = "처리일시"
        Me.spread관리대장_Sheet1.Columns.Get(28).Width = 130.0!
        Me.spread관리대장_Sheet1.Columns.Get(29).Label = "고장원인"
        Me.spread관리대장_Sheet1.Columns.Get(29).Width = 143.0!
        Me.spread관리대장_Sheet1.Columns.Get(30).Label = "처리내용"
        Me.spread관리대장_Sheet1.Columns.Get(30).Width = 128.0!
        Me.spread관리대장_Sheet1.Columns.Get(31).Label = "처리담당"
        Me.spread관리대장_Sheet1.Columns.Get(31).Width = 56.0!
        Me.spread관리대장_Sheet1.Columns.Get(33).Label = "배송방법"
        Me.spread관리대장_Sheet1.Columns.Get(33).Width = 75.0!
        Me.spread관리대장_Sheet1.Columns.Get(34).Label = "운반비부담"
        Me.spread관리대장_Sheet1.Columns.Get(34).Width = 68.0!
        Me.spread관리대장_Sheet1.Columns.Get(35).Label = "운반비"
        Me.spread관리대장_Sheet1.Columns.Get(35).Width = 50.0!
        Me.spread관리대장_Sheet1.Columns.Get(36).Label = "운송장번호"
        Me.spread관리대장_Sheet1.Columns.Get(36).Width = 90.0!
        Me.spread관리대장_Sheet1.Columns.Get(37).Label = "출고예정일시"
        Me.spread관리대장_Sheet1.Columns.Get(37).Width = 84.0!
        Me.spread관리대장_Sheet1.Columns.Get(38).Label = "출고일자"
        Me.spread관리대장_Sheet1.Columns.Get(38).Width = 70.0!
        Me.spread관리대장_Sheet1.Columns.Get(47).Label = "선출고일자"
        Me.spread관리대장_Sheet1.Columns.Get(47).Width = 70.0!
        Me.spread관리대장_Sheet1.Columns.Get(51).Label = "환입일자"
        Me.spread관리대장_Sheet1.Columns.Get(51).Width = 70.0!
        Me.spread관리대장_Sheet1.Columns.Get(55).Label = "비고"
        Me.spread관리대장_Sheet1.Columns.Get(55).Width = 153.0!
        Me.spread관리대장_Sheet1.Columns.Get(56).Label = "폐기여부"
        Me.spread관리대장_Sheet1.Columns.Get(56).Width = 37.0!
        Me.spread관리대장_Sheet1.Columns.Get(57).Label = "폐기일시"
        Me.spread관리대장_Sheet1.Columns.Get(57).Width = 134.0!
        Me.spread관리대장_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread관리대장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread관리대장_Sheet1.SheetName = "Sheet1"
        '
        'pm은행계좌잔액
        '
        Me.pm은행계좌잔액.Index = 4
        Me.pm은행계좌잔액.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.pm은행계좌잔액.Text = "은행계좌잔액"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'pm거래처원장
        '
        Me.pm거래처원장.Index = 2
        Me.pm거래처원장.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.pm거래처원장.Text = "거래처원장"
        '
        'pm현금출납장
        '
        Me.pm현금출납장.Index = 3
        Me.pm현금출납장.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.pm현금출납장.Text = "현금출납장"
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm분개장, Me.MenuItem3, Me.pm거래처원장, Me.pm현금출납장, Me.pm은행계좌잔액, Me.pm신용카드잔액})
        '
        'spread관리대장
        '
        Me.spread관리대장.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread관리대장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread관리대장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread관리대장.Location = New System.Drawing.Point(0, 108)
        Me.spread관리대장.Name = "spread관리대장"
        Me.spread관리대장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread관리대장_Sheet1})
        Me.spread관리대장.Size = New System.Drawing.Size(1000, 166)
        Me.spread관리대장.TabIndex = 3
        Me.spread관리대장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'pnlDisplayItems
        '
        Me.pnlDisplayItems.BackColor = System.Drawing.Color.Transparent
        Me.pnlDisplayItems.Controls.Add(Me.lb은행명)
        Me.pnlDisplayItems.Controls.Add(Me.ed현금금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label33)
        Me.pnlDisplayItems.Controls.Add(Me.Label39)
        Me.pnlDisplayItems.Controls.Add(Me.ed외상금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label31)
        Me.pnlDisplayItems.Controls.Add(Me.ed합계금액)
        Me.pnlDisplayItems.Controls.Add(Me.GroupBox1)
        Me.pnlDisplayItems.Controls.Add(Me.GroupBox2)
        Me.pnlDisplayItems.Controls.Add(Me.ed거래처명)
        Me.pnlDisplayItems.Controls.Add(Me.Label24)
        Me.pnlDisplayItems.Controls.Add(Me.ed전화)
        Me.pnlDisplayItems.Controls.Add(Me.Label25)
        Me.pnlDisplayItems.Controls.Add(Me.Label26)
        Me.pnlDisplayItems.Controls.Add(Me.ed긴급전화)
        Me.pnlDisplayItems.Controls.Add(Me.ed우편번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed주소)
        Me.pnlDisplayItems.Controls.Add(Me.Label27)
        Me.pnlDisplayItems.Controls.Add(Me.Label34)
        Me.pnlDisplayItems.Controls.Add(Me.ed비고)
        Me.pnlDisplayItems.Controls.Add(Me.Label37)
        Me.pnlDisplayItems.Controls.Add(Me.ed이메일)
        Me.pnlDisplayItems.Controls.Add(Me.Label38)
        Me.pnlDisplayItems.Controls.Add(Me.Label40)
        Me.pnlDisplayItems.Controls.Add(Me.ed은행금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label41)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드금액)
        Me.pnlDisplayItems.Controls.Add(Me.lb카드명)
        Me.pnlDisplayItems.Controls.Add(Me.Label42)
        Me.pnlDisplayItems.Controls.Add(Me.ed운반비2)
        Me.pnlDisplayItems.Controls.Add(Me.ed어음금액)
        Me.pnlDisplayItems.Controls.Add(Me.lb어음번호)
        Me.pnlDisplayItems.Controls.Add(Me.Label44)
        Me.pnlDisplayItems.Controls.Add(Me.chk무상AS여부)
        Me.pnlDisplayItems.Controls.Add(Me.Label46)
        Me.pnlDisplayItems.Controls.Add(Me.ed적요)
        Me.pnlDisplayItems.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDisplayItems.Location = New System.Drawing.Point(0, 417)
        Me.pnlDisplayItems.Name = "pnlDisplayItems"
        Me.pnlDisplayItems.Size = New System.Drawing.Size(1000, 268)
        Me.pnlDisplayItems.TabIndex = 6
        '
        'lb은행명
        '
        Me.lb은행명.Location = New System.Drawing.Point(516, 224)
        Me.lb은행명.Name = "lb은행명"
        Me.lb은행명.Size = New System.Drawing.Size(144, 16)
        Me.lb은행명.TabIndex = 29
        Me.lb은행명.Text = "Label42"
        Me.lb은행명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ed현금금액
        '
        Me.ed현금금액.Location = New System.Drawing.Point(284, 240)
        Me.ed현금금액.Name = "ed현금금액"
        Me.ed현금금액.Size = New System.Drawing.Size(90, 21)
        Me.ed현금금액.TabIndex = 23
        Me.ed현금금액.Text = "TextBox1"
        Me.ed현금금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.Color.Red
        Me.Label33.Location = New System.Drawing.Point(248, 224)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 16)
        Me.Label33.TabIndex = 26
        Me.Label33.Text = "외상:"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(248, 244)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(36, 16)
        Me.Label39.TabIndex = 25
        Me.Label39.Text = "현금:"
        '
        'ed외상금액
        '
        Me.ed외상금액.ForeColor = System.Drawing.Color.Red
        Me.ed외상금액.Location = New System.Drawing.Point(284, 220)
        Me.ed외상금액.Name = "ed외상금액"
        Me.ed외상금액.Size = New System.Drawing.Size(90, 21)
        Me.ed외상금액.TabIndex = 22
        Me.ed외상금액.Text = "TextBox1"
        Me.ed외상금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(88, 224)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(60, 16)
        Me.Label31.TabIndex = 12
        Me.Label31.Text = "합계금액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.Location = New System.Drawing.Point(148, 220)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.Size = New System.Drawing.Size(90, 21)
        Me.ed합계금액.TabIndex = 20
        Me.ed합계금액.Text = "-1,234,567,890"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.ed방문예정일시)
        Me.GroupBox1.Controls.Add(Me.ed접수내용)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.ed접수전표번호)
        Me.GroupBox1.Controls.Add(Me.ed접수시간)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.ed접수담당자)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ed접수장소)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ed접수일자)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.ed처리장소)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.ed출고예정일시)
        Me.GroupBox1.Controls.Add(Me.lb방문예정일시)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 164)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "접수내역"
        '
        'ed방문예정일시
        '
        Me.ed방문예정일시.BackColor = System.Drawing.Color.White
        Me.ed방문예정일시.ForeColor = System.Drawing.Color.Blue
        Me.ed방문예정일시.Location = New System.Drawing.Point(184, 76)
        Me.ed방문예정일시.Name = "ed방문예정일시"
        Me.ed방문예정일시.ReadOnly = True
        Me.ed방문예정일시.Size = New System.Drawing.Size(132, 21)
        Me.ed방문예정일시.TabIndex = 12
        Me.ed방문예정일시.Text = "TextBox1"
        '
        'ed접수내용
        '
        Me.ed접수내용.Location = New System.Drawing.Point(8, 96)
        Me.ed접수내용.Name = "ed접수내용"
        Me.ed접수내용.Size = New System.Drawing.Size(308, 44)
        Me.ed접수내용.TabIndex = 6
        Me.ed접수내용.Text = "RichTextBox1"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(176, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "전표번호:"
        '
        'ed접수전표번호
        '
        Me.ed접수전표번호.BackColor = System.Drawing.Color.White
        Me.ed접수전표번호.Location = New System.Drawing.Point(236, 16)
        Me.ed접수전표번호.Name = "ed접수전표번호"
        Me.ed접수전표번호.ReadOnly = True
        Me.ed접수전표번호.Size = New System.Drawing.Size(80, 21)
        Me.ed접수전표번호.TabIndex = 2
        Me.ed접수전표번호.TabStop = False
        Me.ed접수전표번호.Text = "TextBox1"
        '
        'ed접수시간
        '
        Me.ed접수시간.BackColor = System.Drawing.Color.White
        Me.ed접수시간.Location = New System.Drawing.Point(68, 36)
        Me.ed접수시간.Name = "ed접수시간"
        Me.ed접수시간.ReadOnly = True
        Me.ed접수시간.Size = New System.Drawing.Size(80, 21)
        Me.ed접수시간.TabIndex = 3
        Me.ed접수시간.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "접수시간:"
        '
        'ed접수담당자
        '
        Me.ed접수담당자.BackColor = System.Drawing.Color.White
        Me.ed접수담당자.Location = New System.Drawing.Point(236, 36)
        Me.ed접수담당자.Name = "ed접수담당자"
        Me.ed접수담당자.ReadOnly = True
        Me.ed접수담당자.Size = New System.Drawing.Size(80, 21)
        Me.ed접수담당자.TabIndex = 4
        Me.ed접수담당자.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(176, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "접수담당:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "접수장소:"
        '
        'ed접수장소
        '
        Me.ed접수장소.BackColor = System.Drawing.Color.White
        Me.ed접수장소.Location = New System.Drawing.Point(68, 56)
        Me.ed접수장소.Name = "ed접수장소"
        Me.ed접수장소.ReadOnly = True
        Me.ed접수장소.Size = New System.Drawing.Size(80, 21)
        Me.ed접수장소.TabIndex = 5
        Me.ed접수장소.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "접수내용:"
        '
        'ed접수일자
        '
        Me.ed접수일자.BackColor = System.Drawing.Color.White
        Me.ed접수일자.Location = New System.Drawing.Point(68, 16)
        Me.ed접수일자.Name = "ed접수일자"
        Me.ed접수일자.ReadOnly = True
        Me.ed접수일자.Size = New System.Drawing.Size(80, 21)
        Me.ed접수일자.TabIndex = 1
        Me.ed접수일자.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "접수일자:"
        '
        'Label43
        '
        Me.Label43.ForeColor = System.Drawing.Color.Blue
        Me.Label43.Location = New System.Drawing.Point(176, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(60, 16)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "처리장소:"
        '
        'ed처리장소
        '
        Me.ed처리장소.BackColor = System.Drawing.Color.White
        Me.ed처리장소.ForeColor = System.Drawing.Color.Blue
        Me.ed처리장소.Location = New System.Drawing.Point(236, 56)
        Me.ed처리장소.Name = "ed처리장소"
        Me.ed처리장소.ReadOnly = True
        Me.ed처리장소.Size = New System.Drawing.Size(80, 21)
        Me.ed처리장소.TabIndex = 5
        Me.ed처리장소.Text = "TextBox1"
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(68, 144)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(116, 16)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "처리/출고예정일시:"
        '
        'ed출고예정일시
        '
        Me.ed출고예정일시.BackColor = System.Drawing.Color.White
        Me.ed출고예정일시.ForeColor = System.Drawing.Color.Blue
        Me.ed출고예정일시.Location = New System.Drawing.Point(184, 140)
        Me.ed출고예정일시.Name = "ed출고예정일시"
        Me.ed출고예정일시.ReadOnly = True
        Me.ed출고예정일시.Size = New System.Drawing.Size(132, 21)
        Me.ed출고예정일시.TabIndex = 12
        Me.ed출고예정일시.Text = "TextBox1"
        '
        'lb방문예정일시
        '
        Me.lb방문예정일시.ForeColor = System.Drawing.Color.Blue
        Me.lb방문예정일시.Location = New System.Drawing.Point(100, 80)
        Me.lb방문예정일시.Name = "lb방문예정일시"
        Me.lb방문예정일시.Size = New System.Drawing.Size(88, 16)
        Me.lb방문예정일시.TabIndex = 0
        Me.lb방문예정일시.Text = "방문예정일시:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.chk처리완료여부)
        Me.GroupBox2.Controls.Add(Me.ed처리내용)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ed처리상태)
        Me.GroupBox2.Controls.Add(Me.ed처리일시)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.ed처리담당자)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.ed고장원인)
        Me.GroupBox2.Controls.Add(Me.ed수리비)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.ed운반비)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.ed처리방법)
        Me.GroupBox2.Controls.Add(Me.ed배송방법)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.chk출고완료)
        Me.GroupBox2.Controls.Add(Me.ed출고일자)
        Me.GroupBox2.Controls.Add(Me.ed출고시간)
        Me.GroupBox2.Controls.Add(Me.ed출고전표번호)
        Me.GroupBox2.Controls.Add(Me.ed출고담당자)
        Me.GroupBox2.Controls.Add(Me.ed운송장번호)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.ed선출고일자)
        Me.GroupBox2.Controls.Add(Me.ed선출고전표번호)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.ed환입전표번호)
        Me.GroupBox2.Controls.Add(Me.ed환입일자)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.ed교체전표번호)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.ed매출전표번호)
        Me.GroupBox2.Controls.Add(Me.ed선출고담당자)
        Me.GroupBox2.Controls.Add(Me.ed환입담당자)
        Me.GroupBox2.Location = New System.Drawing.Point(332, 52)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(656, 164)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "처리내역"
        '
        'chk처리완료여부
        '
        Me.chk처리완료여부.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk처리완료여부.ForeColor = System.Drawing.Color.Blue
        Me.chk처리완료여부.Location = New System.Drawing.Point(156, 16)
        Me.chk처리완료여부.Name = "chk처리완료여부"
        Me.chk처리완료여부.Size = New System.Drawing.Size(76, 20)
        Me.chk처리완료여부.TabIndex = 2
        Me.chk처리완료여부.Text = "처리완료"
        '
        'ed처리내용
        '
        Me.ed처리내용.Location = New System.Drawing.Point(68, 76)
        Me.ed처리내용.Name = "ed처리내용"
        Me.ed처리내용.Size = New System.Drawing.Size(584, 36)
        Me.ed처리내용.TabIndex = 11
        Me.ed처리내용.Text = "RichTextBox1"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(8, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "처리상태:"
        '
        'ed처리상태
        '
        Me.ed처리상태.BackColor = System.Drawing.Color.White
        Me.ed처리상태.ForeColor = System.Drawing.Color.Blue
        Me.ed처리상태.Location = New System.Drawing.Point(68, 16)
        Me.ed처리상태.Name = "ed처리상태"
        Me.ed처리상태.ReadOnly = True
        Me.ed처리상태.Size = New System.Drawing.Size(80, 21)
        Me.ed처리상태.TabIndex = 1
        Me.ed처리상태.TabStop = False
        Me.ed처리상태.Text = "TextBox1"
        '
        'ed처리일시
        '
        Me.ed처리일시.BackColor = System.Drawing.Color.White
        Me.ed처리일시.Location = New System.Drawing.Point(436, 16)
        Me.ed처리일시.Name = "ed처리일시"
        Me.ed처리일시.ReadOnly = True
        Me.ed처리일시.Size = New System.Drawing.Size(132, 21)
        Me.ed처리일시.TabIndex = 3
        Me.ed처리일시.Text = "2006-01-01 23:00:00"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(376, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "처리일시:"
        '
        'ed처리담당자
        '
        Me.ed처리담당자.BackColor = System.Drawing.Color.White
        Me.ed처리담당자.Location = New System.Drawing.Point(572, 16)
        Me.ed처리담당자.Name = "ed처리담당자"
        Me.ed처리담당자.ReadOnly = True
        Me.ed처리담당자.Size = New System.Drawing.Size(80, 21)
        Me.ed처리담당자.TabIndex = 4
        Me.ed처리담당자.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "고장원인:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "처리내용:"
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(240, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "처리방법:"
        '
        'ed고장원인
        '
        Me.ed고장원인.Location = New System.Drawing.Point(68, 36)
        Me.ed고장원인.Name = "ed고장원인"
        Me.ed고장원인.Size = New System.Drawing.Size(584, 21)
        Me.ed고장원인.TabIndex = 5
        Me.ed고장원인.Text = "RichTextBox1"
        '
        'ed수리비
        '
        Me.ed수리비.BackColor = System.Drawing.Color.White
        Me.ed수리비.Location = New System.Drawing.Point(580, 56)
        Me.ed수리비.Name = "ed수리비"
        Me.ed수리비.ReadOnly = True
        Me.ed수리비.Size = New System.Drawing.Size(72, 21)
        Me.ed수리비.TabIndex = 7
        Me.ed수리비.Text = "TextBox1"
        Me.ed수리비.Visible = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(532, 60)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "수리비:"
        Me.Label20.Visible = False
        '
        'ed운반비
        '
        Me.ed운반비.BackColor = System.Drawing.Color.White
        Me.ed운반비.Location = New System.Drawing.Point(456, 56)
        Me.ed운반비.Name = "ed운반비"
        Me.ed운반비.ReadOnly = True
        Me.ed운반비.Size = New System.Drawing.Size(60, 21)
        Me.ed운반비.TabIndex = 10
        Me.ed운반비.Text = "TextBox1"
        Me.ed운반비.Visible = False
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(408, 60)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(48, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "운반비:"
        Me.Label23.Visible = False
        '
        'ed처리방법
        '
        Me.ed처리방법.BackColor = System.Drawing.Color.White
        Me.ed처리방법.ForeColor = System.Drawing.Color.Blue
        Me.ed처리방법.Location = New System.Drawing.Point(300, 16)
        Me.ed처리방법.Name = "ed처리방법"
        Me.ed처리방법.ReadOnly = True
        Me.ed처리방법.Size = New System.Drawing.Size(68, 21)
        Me.ed처리방법.TabIndex = 6
        Me.ed처리방법.TabStop = False
        Me.ed처리방법.Text = "TextBox1"
        '
        'ed배송방법
        '
        Me.ed배송방법.BackColor = System.Drawing.Color.White
        Me.ed배송방법.Location = New System.Drawing.Point(68, 56)
        Me.ed배송방법.Name = "ed배송방법"
        Me.ed배송방법.ReadOnly = True
        Me.ed배송방법.Size = New System.Drawing.Size(92, 21)
        Me.ed배송방법.TabIndex = 8
        Me.ed배송방법.Text = "TextBox1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "배송방법:"
        '
        'chk출고완료
        '
        Me.chk출고완료.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk출고완료.ForeColor = System.Drawing.Color.Red
        Me.chk출고완료.Location = New System.Drawing.Point(8, 116)
        Me.chk출고완료.Name = "chk출고완료"
        Me.chk출고완료.Size = New System.Drawing.Size(76, 20)
        Me.chk출고완료.TabIndex = 14
        Me.chk출고완료.Text = "출고완료"
        '
        'ed출고일자
        '
        Me.ed출고일자.BackColor = System.Drawing.Color.White
        Me.ed출고일자.ForeColor = System.Drawing.Color.Red
        Me.ed출고일자.Location = New System.Drawing.Point(84, 116)
        Me.ed출고일자.Name = "ed출고일자"
        Me.ed출고일자.ReadOnly = True
        Me.ed출고일자.Size = New System.Drawing.Size(72, 21)
        Me.ed출고일자.TabIndex = 15
        Me.ed출고일자.Text = "2006-01-01"
        '
        'ed출고시간
        '
        Me.ed출고시간.BackColor = System.Drawing.Color.White
        Me.ed출고시간.Location = New System.Drawing.Point(156, 116)
        Me.ed출고시간.Name = "ed출고시간"
        Me.ed출고시간.ReadOnly = True
        Me.ed출고시간.Size = New System.Drawing.Size(60, 21)
        Me.ed출고시간.TabIndex = 16
        Me.ed출고시간.Text = "13:00:00"
        '
        'ed출고전표번호
        '
        Me.ed출고전표번호.BackColor = System.Drawing.Color.White
        Me.ed출고전표번호.ForeColor = System.Drawing.Color.Red
        Me.ed출고전표번호.Location = New System.Drawing.Point(216, 116)
        Me.ed출고전표번호.Name = "ed출고전표번호"
        Me.ed출고전표번호.ReadOnly = True
        Me.ed출고전표번호.Size = New System.Drawing.Size(48, 21)
        Me.ed출고전표번호.TabIndex = 17
        Me.ed출고전표번호.TabStop = False
        Me.ed출고전표번호.Text = "TextBox1"
        '
        'ed출고담당자
        '
        Me.ed출고담당자.BackColor = System.Drawing.Color.White
        Me.ed출고담당자.Location = New System.Drawing.Point(264, 116)
        Me.ed출고담당자.Name = "ed출고담당자"
        Me.ed출고담당자.ReadOnly = True
        Me.ed출고담당자.Size = New System.Drawing.Size(72, 21)
        Me.ed출고담당자.TabIndex = 18
        Me.ed출고담당자.Text = "TextBox1"
        '
        'ed운송장번호
        '
        Me.ed운송장번호.BackColor = System.Drawing.Color.White
        Me.ed운송장번호.Location = New System.Drawing.Point(240, 56)
        Me.ed운송장번호.Name = "ed운송장번호"
        Me.ed운송장번호.ReadOnly = True
        Me.ed운송장번호.Size = New System.Drawing.Size(156, 21)
        Me.ed운송장번호.TabIndex = 10
        Me.ed운송장번호.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(168, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "운송장번호:"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(360, 120)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "선출고:"
        '
        'ed선출고일자
        '
        Me.ed선출고일자.BackColor = System.Drawing.Color.White
        Me.ed선출고일자.ForeColor = System.Drawing.Color.Blue
        Me.ed선출고일자.Location = New System.Drawing.Point(432, 116)
        Me.ed선출고일자.Name = "ed선출고일자"
        Me.ed선출고일자.ReadOnly = True
        Me.ed선출고일자.Size = New System.Drawing.Size(72, 21)
        Me.ed선출고일자.TabIndex = 15
        Me.ed선출고일자.Text = "2006-01-01"
        '
        'ed선출고전표번호
        '
        Me.ed선출고전표번호.BackColor = System.Drawing.Color.White
        Me.ed선출고전표번호.ForeColor = System.Drawing.Color.Blue
        Me.ed선출고전표번호.Location = New System.Drawing.Point(504, 116)
        Me.ed선출고전표번호.Name = "ed선출고전표번호"
        Me.ed선출고전표번호.ReadOnly = True
        Me.ed선출고전표번호.Size = New System.Drawing.Size(48, 21)
        Me.ed선출고전표번호.TabIndex = 17
        Me.ed선출고전표번호.TabStop = False
        Me.ed선출고전표번호.Text = "TextBox1"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(360, 140)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 16)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "선출고환입:"
        '
        'ed환입전표번호
        '
        Me.ed환입전표번호.BackColor = System.Drawing.Color.White
        Me.ed환입전표번호.ForeColor = System.Drawing.Color.Blue
        Me.ed환입전표번호.Location = New System.Drawing.Point(504, 136)
        Me.ed환입전표번호.Name = "ed환입전표번호"
        Me.ed환입전표번호.ReadOnly = True
        Me.ed환입전표번호.Size = New System.Drawing.Size(48, 21)
        Me.ed환입전표번호.TabIndex = 17
        Me.ed환입전표번호.TabStop = False
        Me.ed환입전표번호.Text = "TextBox1"
        '
        'ed환입일자
        '
        Me.ed환입일자.BackColor = System.Drawing.Color.White
        Me.ed환입일자.ForeColor = System.Drawing.Color.Blue
        Me.ed환입일자.Location = New System.Drawing.Point(432, 136)
        Me.ed환입일자.Name = "ed환입일자"
        Me.ed환입일자.ReadOnly = True
        Me.ed환입일자.Size = New System.Drawing.Size(72, 21)
        Me.ed환입일자.TabIndex = 15
        Me.ed환입일자.Text = "2006-01-01"
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.Location = New System.Drawing.Point(156, 140)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(60, 16)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "교체출고:"
        '
        'ed교체전표번호
        '
        Me.ed교체전표번호.BackColor = System.Drawing.Color.White
        Me.ed교체전표번호.ForeColor = System.Drawing.Color.Blue
        Me.ed교체전표번호.Location = New System.Drawing.Point(216, 136)
        Me.ed교체전표번호.Name = "ed교체전표번호"
        Me.ed교체전표번호.ReadOnly = True
        Me.ed교체전표번호.Size = New System.Drawing.Size(48, 21)
        Me.ed교체전표번호.TabIndex = 17
        Me.ed교체전표번호.TabStop = False
        Me.ed교체전표번호.Text = "TextBox1"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(24, 140)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(56, 16)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "A/S매출:"
        '
        'ed매출전표번호
        '
        Me.ed매출전표번호.BackColor = System.Drawing.Color.White
        Me.ed매출전표번호.ForeColor = System.Drawing.Color.Red
        Me.ed매출전표번호.Location = New System.Drawing.Point(84, 136)
        Me.ed매출전표번호.Name = "ed매출전표번호"
        Me.ed매출전표번호.ReadOnly = True
        Me.ed매출전표번호.Size = New System.Drawing.Size(48, 21)
        Me.ed매출전표번호.TabIndex = 17
        Me.ed매출전표번호.TabStop = False
        Me.ed매출전표번호.Text = "TextBox1"
        '
        'ed선출고담당자
        '
        Me.ed선출고담당자.BackColor = System.Drawing.Color.White
        Me.ed선출고담당자.Location = New System.Drawing.Point(552, 116)
        Me.ed선출고담당자.Name = "ed선출고담당자"
        Me.ed선출고담당자.ReadOnly = True
        Me.ed선출고담당자.Size = New System.Drawing.Size(72, 21)
        Me.ed선출고담당자.TabIndex = 18
        Me.ed선출고담당자.Text = ""
        '
        'ed환입담당자
        '
        Me.ed환입담당자.BackColor = System.Drawing.Color.White
        Me.ed환입담당자.Location = New System.Drawing.Point(552, 136)
        Me.ed환입담당자.Name = "ed환입담당자"
        Me.ed환입담당자.ReadOnly = True
        Me.ed환입담당자.Size = New System.Drawing.Size(72, 21)
        Me.ed환입담당자.TabIndex = 18
        Me.ed환입담당자.Text = "TextBox1"
        '
        'ed거래처명
        '
        Me.ed거래처명.BackColor = System.Drawing.Color.White
        Me.ed거래처명.Location = New System.Drawing.Point(72, 4)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.ReadOnly = True
        Me.ed거래처명.Size = New System.Drawing.Size(80, 21)
        Me.ed거래처명.TabIndex = 1
        Me.ed거래처명.Text = "홍길동"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(12, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "고객명:"
        '
        'ed전화
        '
        Me.ed전화.BackColor = System.Drawing.Color.White
        Me.ed전화.Location = New System.Drawing.Point(196, 4)
        Me.ed전화.Name = "ed전화"
        Me.ed전화.ReadOnly = True
        Me.ed전화.Size = New System.Drawing.Size(92, 21)
        Me.ed전화.TabIndex = 2
        Me.ed전화.Text = "123-1234-1234"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(160, 8)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(36, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "전화:"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(304, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(60, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "긴급전화:"
        '
        'ed긴급전화
        '
        Me.ed긴급전화.BackColor = System.Drawing.Color.White
        Me.ed긴급전화.Location = New System.Drawing.Point(364, 4)
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.ReadOnly = True
        Me.ed긴급전화.Size = New System.Drawing.Size(92, 21)
        Me.ed긴급전화.TabIndex = 3
        Me.ed긴급전화.Text = "123-1234-1234"
        '
        'ed우편번호
        '
        Me.ed우편번호.BackColor = System.Drawing.Color.White
        Me.ed우편번호.Location = New System.Drawing.Point(72, 24)
        Me.ed우편번호.Name = "ed우편번호"
        Me.ed우편번호.ReadOnly = True
        Me.ed우편번호.Size = New System.Drawing.Size(80, 21)
        Me.ed우편번호.TabIndex = 6
        Me.ed우편번호.Text = "123-123"
        '
        'ed주소
        '
        Me.ed주소.BackColor = System.Drawing.Color.White
        Me.ed주소.Location = New System.Drawing.Point(196, 24)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.ReadOnly = True
        Me.ed주소.Size = New System.Drawing.Size(420, 21)
        Me.ed주소.TabIndex = 7
        Me.ed주소.Text = "123-1234-1234"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(160, 28)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 16)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "주소:"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(624, 28)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(36, 16)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.BackColor = System.Drawing.Color.White
        Me.ed비고.Location = New System.Drawing.Point(660, 24)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.ReadOnly = True
        Me.ed비고.Size = New System.Drawing.Size(324, 21)
        Me.ed비고.TabIndex = 8
        Me.ed비고.Text = "비고란"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(464, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(48, 16)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "이메일:"
        '
        'ed이메일
        '
        Me.ed이메일.BackColor = System.Drawing.Color.White
        Me.ed이메일.Location = New System.Drawing.Point(512, 4)
        Me.ed이메일.Name = "ed이메일"
        Me.ed이메일.ReadOnly = True
        Me.ed이메일.Size = New System.Drawing.Size(220, 21)
        Me.ed이메일.TabIndex = 4
        Me.ed이메일.Text = "123-1234-1234"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(12, 28)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(60, 16)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "우편번호:"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(384, 224)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(36, 16)
        Me.Label40.TabIndex = 25
        Me.Label40.Text = "은행:"
        '
        'ed은행금액
        '
        Me.ed은행금액.Location = New System.Drawing.Point(420, 220)
        Me.ed은행금액.Name = "ed은행금액"
        Me.ed은행금액.Size = New System.Drawing.Size(90, 21)
        Me.ed은행금액.TabIndex = 24
        Me.ed은행금액.Text = "TextBox1"
        Me.ed은행금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(384, 244)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(36, 16)
        Me.Label41.TabIndex = 25
        Me.Label41.Text = "카드:"
        '
        'ed카드금액
        '
        Me.ed카드금액.Location = New System.Drawing.Point(420, 240)
        Me.ed카드금액.Name = "ed카드금액"
        Me.ed카드금액.Size = New System.Drawing.Size(90, 21)
        Me.ed카드금액.TabIndex = 25
        Me.ed카드금액.Text = "TextBox1"
        Me.ed카드금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb카드명
        '
        Me.lb카드명.Location = New System.Drawing.Point(516, 244)
        Me.lb카드명.Name = "lb카드명"
        Me.lb카드명.Size = New System.Drawing.Size(120, 16)
        Me.lb카드명.TabIndex = 29
        Me.lb카드명.Text = "Label42"
        Me.lb카드명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(88, 244)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(48, 16)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "운반비:"
        '
        'ed운반비2
        '
        Me.ed운반비2.BackColor = System.Drawing.Color.White
        Me.ed운반비2.Location = New System.Drawing.Point(148, 240)
        Me.ed운반비2.Name = "ed운반비2"
        Me.ed운반비2.ReadOnly = True
        Me.ed운반비2.Size = New System.Drawing.Size(90, 21)
        Me.ed운반비2.TabIndex = 21
        Me.ed운반비2.Text = "TextBox1"
        '
        'ed어음금액
        '
        Me.ed어음금액.Location = New System.Drawing.Point(704, 220)
        Me.ed어음금액.Name = "ed어음금액"
        Me.ed어음금액.Size = New System.Drawing.Size(90, 21)
        Me.ed어음금액.TabIndex = 26
        Me.ed어음금액.Text = "TextBox1"
        Me.ed어음금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb어음번호
        '
        Me.lb어음번호.Location = New System.Drawing.Point(800, 224)
        Me.lb어음번호.Name = "lb어음번호"
        Me.lb어음번호.Size = New System.Drawing.Size(168, 16)
        Me.lb어음번호.TabIndex = 29
        Me.lb어음번호.Text = "Label42"
        Me.lb어음번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(668, 224)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(36, 16)
        Me.Label44.TabIndex = 25
        Me.Label44.Text = "어음:"
        '
        'chk무상AS여부
        '
        Me.chk무상AS여부.Checked = True
        Me.chk무상AS여부.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk무상AS여부.ForeColor = System.Drawing.Color.Red
        Me.chk무상AS여부.Location = New System.Drawing.Point(8, 224)
        Me.chk무상AS여부.Name = "chk무상AS여부"
        Me.chk무상AS여부.Size = New System.Drawing.Size(68, 20)
        Me.chk무상AS여부.TabIndex = 14
        Me.chk무상AS여부.Text = "무상A/S"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(668, 244)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(36, 16)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "적요:"
        '
        'ed적요
        '
        Me.ed적요.BackColor = System.Drawing.Color.White
        Me.ed적요.Location = New System.Drawing.Point(704, 240)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.ReadOnly = True
        Me.ed적요.Size = New System.Drawing.Size(264, 21)
        Me.ed적요.TabIndex = 27
        Me.ed적요.Text = "적요란"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.lb상품명)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 393)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 24)
        Me.Panel1.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "품명:"
        '
        'lb상품명
        '
        Me.lb상품명.Location = New System.Drawing.Point(72, 4)
        Me.lb상품명.Name = "lb상품명"
        Me.lb상품명.Size = New System.Drawing.Size(892, 16)
        Me.lb상품명.TabIndex = 0
        '
        'splt상품리스트
        '
        Me.splt상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splt상품리스트.Location = New System.Drawing.Point(0, 685)
        Me.splt상품리스트.Name = "splt상품리스트"
        Me.splt상품리스트.Size = New System.Drawing.Size(1000, 6)
        Me.splt상품리스트.TabIndex = 25
        Me.splt상품리스트.TabStop = False
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl검색조건.Controls.Add(Me.chk고급검색)
        Me.pnl검색조건.Controls.Add(Me.schk출고대기중)
        Me.pnl검색조건.Controls.Add(Me.schk환입대기중)
        Me.pnl검색조건.Controls.Add(Me.schk처리중)
        Me.pnl검색조건.Controls.Add(Me.dt접수일자)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.schk미처리)
        Me.pnl검색조건.Controls.Add(Me.schk전체)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label13)
        Me.pnl검색조건.Controls.Add(Me.Label15)
        Me.pnl검색조건.Controls.Add(Me.lb전표개수)
        Me.pnl검색조건.Controls.Add(Me.sdt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label19)
        Me.pnl검색조건.Controls.Add(Me.Label18)
        Me.pnl검색조건.Controls.Add(Me.sdt시작일자)
        Me.pnl검색조건.Controls.Add(Me.scb처리장소)
        Me.pnl검색조건.Controls.Add(Me.Label45)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1000, 49)
        Me.pnl검색조건.TabIndex = 1
        '
        'chk고급검색
        '
        Me.chk고급검색.ForeColor = System.Drawing.Color.Blue
        Me.chk고급검색.Location = New System.Drawing.Point(548, 24)
        Me.chk고급검색.Name = "chk고급검색"
        Me.chk고급검색.Size = New System.Drawing.Size(52, 20)
        Me.chk고급검색.TabIndex = 32
        Me.chk고급검색.Text = "고급"
        '
        'schk출고대기중
        '
        Me.schk출고대기중.Location = New System.Drawing.Point(612, 4)
        Me.schk출고대기중.Name = "schk출고대기중"
        Me.schk출고대기중.Size = New System.Drawing.Size(88, 20)
        Me.schk출고대기중.TabIndex = 24
        Me.schk출고대기중.Text = "출고대기중"
        '
        'schk환입대기중
        '
        Me.schk환입대기중.Location = New System.Drawing.Point(524, 4)
        Me.schk환입대기중.Name = "schk환입대기중"
        Me.schk환입대기중.Size = New System.Drawing.Size(88, 20)
        Me.schk환입대기중.TabIndex = 23
        Me.schk환입대기중.Text = "환입대기중"
        '
        'schk처리중
        '
        Me.schk처리중.Location = New System.Drawing.Point(460, 4)
        Me.schk처리중.Name = "schk처리중"
        Me.schk처리중.Size = New System.Drawing.Size(64, 20)
        Me.schk처리중.TabIndex = 22
        Me.schk처리중.Text = "처리중"
        '
        'dt접수일자
        '
        Me.dt접수일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt접수일자.Location = New System.Drawing.Point(72, 4)
        Me.dt접수일자.Name = "dt접수일자"
        Me.dt접수일자.Size = New System.Drawing.Size(100, 21)
        Me.dt접수일자.TabIndex = 1
        Me.dt접수일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn검색.Location = New System.Drawing.Point(484, 24)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(60, 24)
        Me.btn검색.TabIndex = 31
        Me.btn검색.Text = "검색"
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(396, 24)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(84, 21)
        Me.sed검색어.TabIndex = 30
        Me.sed검색어.Text = "TextBox1"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(700, 4)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(76, 20)
        Me.schk폐기여부.TabIndex = 25
        Me.schk폐기여부.Text = "폐기자료"
        '
        'schk미처리
        '
        Me.schk미처리.Location = New System.Drawing.Point(396, 4)
        Me.schk미처리.Name = "schk미처리"
        Me.schk미처리.Size = New System.Drawing.Size(64, 20)
        Me.schk미처리.TabIndex = 21
        Me.schk미처리.Text = "미처리"
        '
        'schk전체
        '
        Me.schk전체.Checked = True
        Me.schk전체.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk전체.Location = New System.Drawing.Point(348, 4)
        Me.schk전체.Name = "schk전체"
        Me.schk전체.Size = New System.Drawing.Size(48, 20)
        Me.schk전체.TabIndex = 20
        Me.schk전체.Text = "전체"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "접수일자:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(348, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "검색어:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(604, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "자료개수:"
        '
        'lb전표개수
        '
        Me.lb전표개수.Location = New System.Drawing.Point(664, 28)
        Me.lb전표개수.Name = "lb전표개수"
        Me.lb전표개수.Size = New System.Drawing.Size(48, 16)
        Me.lb전표개수.TabIndex = 0
        '
        'sdt종료일자
        '
        Me.sdt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.sdt종료일자.Location = New System.Drawing.Point(244, 24)
        Me.sdt종료일자.Name = "sdt종료일자"
        Me.sdt종료일자.Size = New System.Drawing.Size(92, 21)
        Me.sdt종료일자.TabIndex = 6
        Me.sdt종료일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(228, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(16, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "~"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(184, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "검색기간:"
        '
        'sdt시작일자
        '
        Me.sdt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.sdt시작일자.Location = New System.Drawing.Point(244, 4)
        Me.sdt시작일자.Name = "sdt시작일자"
        Me.sdt시작일자.Size = New System.Drawing.Size(92, 21)
        Me.sdt시작일자.TabIndex = 5
        Me.sdt시작일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'scb처리장소
        '
        Me.scb처리장소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.scb처리장소.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        valueListItem9.DataValue = "0"
        valueListItem9.DisplayText = "전체"
        valueListItem10.DataValue = "1"
        valueListItem10.DisplayText = "내부처리"
        valueListItem11.DataValue = "2"
        valueListItem11.DisplayText = "출장처리"
        valueListItem12.DataValue = "3"
        valueListItem12.DisplayText = "외부의뢰"
        valueListItem13.DataValue = "4"
        valueListItem13.DisplayText = "기타"
        Me.scb처리장소.Items.Add(valueListItem9)
        Me.scb처리장소.Items.Add(valueListItem10)
        Me.scb처리장소.Items.Add(valueListItem11)
        Me.scb처리장소.Items.Add(valueListItem12)
        Me.scb처리장소.Items.Add(valueListItem13)
        Me.scb처리장소.Location = New System.Drawing.Point(72, 24)
        Me.scb처리장소.MaxDropDownItems = 24
        Me.scb처리장소.Name = "scb처리장소"
        Me.scb처리장소.Size = New System.Drawing.Size(100, 21)
        Me.scb처리장소.TabIndex = 2
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(12, 28)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(60, 16)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "처리장소:"
        '
        'scb처리방법
        '
        Me.scb처리방법.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.scb처리방법.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        valueListItem25.DataValue = "0"
        valueListItem25.DisplayText = "전체"
        valueListItem26.DataValue = "1"
        valueListItem26.DisplayText = "수리"
        valueListItem27.DataValue = "2"
        valueListItem27.DisplayText = "교환"
        valueListItem28.DataValue = "3"
        valueListItem28.DisplayText = "선출고"
        valueListItem17.DataValue = "4"
        valueListItem17.DisplayText = "용역매출"
        valueListItem18.DataValue = "5"
        valueListItem18.DisplayText = "상품매출"
        Me.scb처리방법.Items.Add(valueListItem25)
        Me.scb처리방법.Items.Add(valueListItem26)
        Me.scb처리방법.Items.Add(valueListItem27)
        Me.scb처리방법.Items.Add(valueListItem28)
        Me.scb처리방법.Items.Add(valueListItem17)
        Me.scb처리방법.Items.Add(valueListItem18)
        Me.scb처리방법.Location = New System.Drawing.Point(240, 4)
        Me.scb처리방법.MaxDropDownItems = 24
        Me.scb처리방법.Name = "scb처리방법"
        Me.scb처리방법.Size = New System.Drawing.Size(100, 21)
        Me.scb처리방법.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(180, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "처리방법:"
        '
        'schk세부내용
        '
        Me.schk세부내용.Checked = True
        Me.schk세부내용.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk세부내용.ForeColor = System.Drawing.Color.Green
        Me.schk세부내용.Location = New System.Drawing.Point(776, 4)
        Me.schk세부내용.Name = "schk세부내용"
        Me.schk세부내용.Size = New System.Drawing.Size(76, 20)
        Me.schk세부내용.TabIndex = 20
        Me.schk세부내용.Text = "세부내용"
        '
        'schk상품
        '
        Me.schk상품.Checked = True
        Me.schk상품.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk상품.ForeColor = System.Drawing.Color.Green
        Me.schk상품.Location = New System.Drawing.Point(852, 4)
        Me.schk상품.Name = "schk상품"
        Me.schk상품.Size = New System.Drawing.Size(52, 20)
        Me.schk상품.TabIndex = 21
        Me.schk상품.Text = "품목"
        '
        'schk기타
        '
        Me.schk기타.ForeColor = System.Drawing.Color.Green
        Me.schk기타.Location = New System.Drawing.Point(908, 4)
        Me.schk기타.Name = "schk기타"
        Me.schk기타.Size = New System.Drawing.Size(52, 20)
        Me.schk기타.TabIndex = 22
        Me.schk기타.Text = "기타"
        '
        'scb처리상태
        '
        Me.scb처리상태.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.scb처리상태.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        valueListItem1.DataValue = "0"
        valueListItem1.DisplayText = "전체"
        valueListItem2.DataValue = "1"
        valueListItem2.DisplayText = "접수완료"
        valueListItem3.DataValue = "2"
        valueListItem3.DisplayText = "처리중"
        valueListItem4.DataValue = "3"
        valueListItem4.DisplayText = "처리완료"
        valueListItem5.DataValue = "4"
        valueListItem5.DisplayText = "선출고대기중"
        valueListItem6.DataValue = "5"
        valueListItem6.DisplayText = "선출고완료"
        valueListItem7.DataValue = "6"
        valueListItem7.DisplayText = "환입대기중"
        valueListItem8.DataValue = "7"
        valueListItem8.DisplayText = "환입완료"
        valueListItem19.DataValue = "8"
        valueListItem19.DisplayText = "출고대기중"
        valueListItem20.DataValue = "9"
        valueListItem20.DisplayText = "출고완료"
        valueListItem21.DataValue = "10"
        valueListItem21.DisplayText = "접수취소"
        valueListItem22.DataValue = "11"
        valueListItem22.DisplayText = "고객요청취소"
        valueListItem23.DataValue = "12"
        valueListItem23.DisplayText = "처리불가취소"
        Me.scb처리상태.Items.Add(valueListItem1)
        Me.scb처리상태.Items.Add(valueListItem2)
        Me.scb처리상태.Items.Add(valueListItem3)
        Me.scb처리상태.Items.Add(valueListItem4)
        Me.scb처리상태.Items.Add(valueListItem5)
        Me.scb처리상태.Items.Add(valueListItem6)
        Me.scb처리상태.Items.Add(valueListItem7)
        Me.scb처리상태.Items.Add(valueListItem8)
        Me.scb처리상태.Items.Add(valueListItem19)
        Me.scb처리상태.Items.Add(valueListItem20)
        Me.scb처리상태.Items.Add(valueListItem21)
        Me.scb처리상태.Items.Add(valueListItem22)
        Me.scb처리상태.Items.Add(valueListItem23)
        Me.scb처리상태.Location = New System.Drawing.Point(72, 4)
        Me.scb처리상태.MaxDropDownItems = 24
        Me.scb처리상태.Name = "scb처리상태"
        Me.scb처리상태.Size = New System.Drawing.Size(100, 21)
        Me.scb처리상태.TabIndex = 1
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(12, 8)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(60, 16)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "처리상태:"
        '
        'scb배송방법
        '
        Me.scb배송방법.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.scb배송방법.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        valueListItem14.DataValue = "0"
        valueListItem14.DisplayText = "전체"
        valueListItem15.DataValue = "1"
        valueListItem15.DisplayText = "직접수령"
        valueListItem16.DataValue = "2"
        valueListItem16.DisplayText = "자체배송"
        valueListItem29.DataValue = "3"
        valueListItem29.DisplayText = "방문설치"
        valueListItem30.DataValue = "4"
        valueListItem30.DisplayText = "택배선불"
        valueListItem31.DataValue = "5"
        valueListItem31.DisplayText = "택배착불"
        valueListItem32.DataValue = "6"
        valueListItem32.DisplayText = "퀵서비스선불"
        valueListItem33.DataValue = "7"
        valueListItem33.DisplayText = "퀵서비스착불"
        valueListItem34.DataValue = "8"
        valueListItem34.DisplayText = "기타선불"
        valueListItem24.DataValue = "9"
        valueListItem24.DisplayText = "기타착불"
        Me.scb배송방법.Items.Add(valueListItem14)
        Me.scb배송방법.Items.Add(valueListItem15)
        Me.scb배송방법.Items.Add(valueListItem16)
        Me.scb배송방법.Items.Add(valueListItem29)
        Me.scb배송방법.Items.Add(valueListItem30)
        Me.scb배송방법.Items.Add(valueListItem31)
        Me.scb배송방법.Items.Add(valueListItem32)
        Me.scb배송방법.Items.Add(valueListItem33)
        Me.scb배송방법.Items.Add(valueListItem34)
        Me.scb배송방법.Items.Add(valueListItem24)
        Me.scb배송방법.Location = New System.Drawing.Point(408, 4)
        Me.scb배송방법.MaxDropDownItems = 24
        Me.scb배송방법.Name = "scb배송방법"
        Me.scb배송방법.Size = New System.Drawing.Size(100, 21)
        Me.scb배송방법.TabIndex = 3
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(348, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(60, 16)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "배송방법:"
        '
        'pmAS교체
        '
        Me.pmAS교체.Index = 13
        Me.pmAS교체.Text = "&8-AS교체"
        '
        'pmAS출고
        '
        Me.pmAS출고.Index = 12
        Me.pmAS출고.Text = "&7-AS출고"
        '
        'pm대체전표
        '
        Me.pm대체전표.Enabled = False
        Me.pm대체전표.Index = 9
        Me.pm대체전표.Text = "&5-대체 전표"
        Me.pm대체전표.Visible = False
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 10
        Me.MenuItem16.Text = "-"
        '
        'pmAS입고
        '
        Me.pmAS입고.Index = 11
        Me.pmAS입고.Text = "&6-AS입고"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 14
        Me.MenuItem17.Text = "-"
        '
        'pm데모출고
        '
        Me.pm데모출고.Index = 18
        Me.pm데모출고.Text = "&B-데모출입"
        '
        'pm위탁출고
        '
        Me.pm위탁출고.Index = 19
        Me.pm위탁출고.Text = "&D-위탁출입"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 20
        Me.MenuItem20.Text = "-"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 17
        Me.MenuItem18.Text = "-"
        '
        'pm데모입고
        '
        Me.pm데모입고.Index = 15
        Me.pm데모입고.Text = "&A-데모입출"
        '
        'pm수탁입고
        '
        Me.pm수탁입고.Index = 16
        Me.pm수탁입고.Text = "&C-수탁입출"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 8
        Me.MenuItem14.Text = "-"
        Me.MenuItem14.Visible = False
        '
        'pm입금전표
        '
        Me.pm입금전표.Index = 0
        Me.pm입금전표.Text = "&1-입금전표"
        '
        'pm출금전표
        '
        Me.pm출금전표.Index = 1
        Me.pm출금전표.Text = "&2-출금전표"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm입금전표, Me.pm출금전표, Me.MenuItem1, Me.pm매입전표, Me.pm매출전표, Me.MenuItem2, Me.pmAS선출고, Me.pm재고조정, Me.MenuItem14, Me.pm대체전표, Me.MenuItem16, Me.pmAS입고, Me.pmAS출고, Me.pmAS교체, Me.MenuItem17, Me.pm데모입고, Me.pm수탁입고, Me.MenuItem18, Me.pm데모출고, Me.pm위탁출고, Me.MenuItem20})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'pm매입전표
        '
        Me.pm매입전표.Index = 3
        Me.pm매입전표.Text = "&3-매입전표"
        '
        'pm매출전표
        '
        Me.pm매출전표.Index = 4
        Me.pm매출전표.Text = "&4-매출전표"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'pmAS선출고
        '
        Me.pmAS선출고.Index = 6
        Me.pmAS선출고.Text = "&9-AS선출고"
        '
        'pm재고조정
        '
        Me.pm재고조정.Index = 7
        Me.pm재고조정.Text = "99-재고조정"
        '
        'MessageStatusBar
        '
        Me.MessageStatusBar.Location = New System.Drawing.Point(0, 691)
        Me.MessageStatusBar.Name = "sb1"
        Me.MessageStatusBar.ShowPanels = True
        Me.MessageStatusBar.Size = New System.Drawing.Size(1000, 22)
        Me.MessageStatusBar.TabIndex = 24
        Me.MessageStatusBar.Text = "StatusBar1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Top.Cursor = System.Windows.Forms.Cursors.Default
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1000, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarManager
        '
        'ToolbarManager
        '
        Me.ToolbarManager.DesignerFlags = 1
        Me.ToolbarManager.DockWithinContainer = Me
        Me.ToolbarManager.ImageListSmall = Me.ImageList1
        Me.ToolbarManager.ShowFullMenusDelay = 500
        Me.ToolbarManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        appearance26.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = appearance26
        UltraToolbar1.Text = "utbm1"
        ButtonTool37.InstanceProps.IsFirstInGroup = True
        ButtonTool38.InstanceProps.IsFirstInGroup = True
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool3, ButtonTool40, ButtonTool18, ButtonTool37, ButtonTool38, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool2})
        Me.ToolbarManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        appearance10.Image = 7
        ButtonTool19.SharedProps.AppearancesLarge.Appearance = appearance10
        appearance11.Image = 7
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = appearance11
        ButtonTool19.SharedProps.Caption = "수정/처리(Ent)"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance19.Image = resources.GetObject("Appearance4.Image")
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = appearance19
        ButtonTool20.SharedProps.Caption = "조회(Spc)"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance52.Image = 6
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = appearance52
        ButtonTool21.SharedProps.Caption = "폐기(F4)"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool21.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool22.SharedProps.Caption = "수정전자료"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool22.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = appearance6
        ButtonTool23.SharedProps.Caption = "엑셀저장"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = appearance7
        ButtonTool24.SharedProps.Caption = "명세서(F9)"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool24.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = appearance8
        ButtonTool25.SharedProps.Caption = "계산서(F10)"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool25.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool26.SharedProps.Caption = "일마감(F12)"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        appearance12.Image = 8
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = appearance12
        ButtonTool27.SharedProps.Caption = "닫기"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        appearance3.ForeColor = System.Drawing.Color.Red
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = appearance3
        ButtonTool42.SharedProps.Caption = "입금전표"
        ButtonTool42.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl3
        appearance4.ForeColor = System.Drawing.Color.Blue
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = appearance4
        ButtonTool43.SharedProps.Caption = "출금전표"
        ButtonTool43.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl4
        ButtonTool4.SharedProps.Caption = "매입전표"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
        ButtonTool5.SharedProps.Caption = "매출전표"
        ButtonTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
        ButtonTool6.SharedProps.Caption = "대체전표"
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl5
        ButtonTool7.SharedProps.Caption = "A/S 접수"
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl6
        ButtonTool8.SharedProps.Caption = "A/S 처리"
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl7
        ButtonTool9.SharedProps.Caption = "AS교체"
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl8
        ButtonTool10.SharedProps.Caption = "AS선출고"
        ButtonTool10.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl9
        ButtonTool11.SharedProps.Caption = "데모수탁"
        ButtonTool11.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        ButtonTool12.SharedProps.Caption = "데모위탁"
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        ButtonTool13.SharedProps.Caption = "판매수탁"
        ButtonTool13.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        ButtonTool14.SharedProps.Caption = "판매위탁"
        ButtonTool14.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        ButtonTool15.SharedProps.Caption = "재고조정"
        ButtonTool15.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        appearance2.Image = 5
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = appearance2
        ButtonTool16.SharedProps.Caption = "신규 접수(CTRL+N)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        appearance25.Image = resources.GetObject("Appearance13.Image")
        ButtonTool34.SharedProps.AppearancesSmall.Appearance = appearance25
        ButtonTool34.SharedProps.Caption = "접수증"
        ButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool42, ButtonTool43, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool34})
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 691)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1000, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 664)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1000, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 664)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarManager
        '
        'tc1
        '
        Me.tc1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tc1.Controls.Add(Me.UltraTabPageControl1)
        Me.tc1.Controls.Add(Me.UltraTabPageControl2)
        Me.tc1.Controls.Add(Me.UltraTabPageControl3)
        Me.tc1.Controls.Add(Me.UltraTabPageControl4)
        Me.tc1.Controls.Add(Me.UltraTabPageControl5)
        Me.tc1.Controls.Add(Me.UltraTabPageControl6)
        Me.tc1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tc1.Location = New System.Drawing.Point(0, 277)
        Me.tc1.Name = "tc1"
        Me.tc1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tc1.Size = New System.Drawing.Size(1000, 116)
        Me.tc1.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.tc1.TabIndex = 4
        Me.tc1.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.MultiRowSizeToFit
        UltraTab11.Key = "입고"
        UltraTab11.TabPage = Me.UltraTabPageControl1
        UltraTab11.Text = "A/S입고 품목"
        UltraTab12.Key = "출고"
        UltraTab12.TabPage = Me.UltraTabPageControl2
        UltraTab12.Text = "A/S출고(환출) 품목"
        UltraTab13.Key = "매출"
        UltraTab13.TabPage = Me.UltraTabPageControl6
        UltraTab13.Text = "A/S매출 품목"
        UltraTab14.Key = "교체"
        UltraTab14.TabPage = Me.UltraTabPageControl3
        UltraTab14.Text = "교체 품목"
        UltraTab15.Key = "선출고"
        UltraTab15.TabPage = Me.UltraTabPageControl4
        UltraTab15.Text = "선출고 품목"
        UltraTab16.Key = "환입"
        UltraTab16.TabPage = Me.UltraTabPageControl5
        UltraTab16.Text = "선출고환입 품목"
        Me.tc1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab11, UltraTab12, UltraTab13, UltraTab14, UltraTab15, UltraTab16})
        Me.tc1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(996, 93)
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 274)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1000, 3)
        Me.Splitter1.TabIndex = 32
        Me.Splitter1.TabStop = False
        '
        'pnl고급검색
        '
        Me.pnl고급검색.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급검색.Controls.Add(Me.schk세부내용)
        Me.pnl고급검색.Controls.Add(Me.schk상품)
        Me.pnl고급검색.Controls.Add(Me.schk기타)
        Me.pnl고급검색.Controls.Add(Me.scb처리상태)
        Me.pnl고급검색.Controls.Add(Me.Label35)
        Me.pnl고급검색.Controls.Add(Me.scb처리방법)
        Me.pnl고급검색.Controls.Add(Me.Label22)
        Me.pnl고급검색.Controls.Add(Me.scb배송방법)
        Me.pnl고급검색.Controls.Add(Me.Label36)
        Me.pnl고급검색.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급검색.Location = New System.Drawing.Point(0, 76)
        Me.pnl고급검색.Name = "pnl고급검색"
        Me.pnl고급검색.Size = New System.Drawing.Size(1000, 32)
        Me.pnl고급검색.TabIndex = 2
        Me.pnl고급검색.Visible = False
        '
        'AfterSalesLedgerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1000, 713)
        Me.Controls.Add(Me.spread관리대장)
        Me.Controls.Add(Me.pnl고급검색)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.tc1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlDisplayItems)
        Me.Controls.Add(Me.splt상품리스트)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.MessageStatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2200"
        Me.Text = "2200-A/S관리 대장"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.spread입고, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread입고_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.spread출고, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread출고_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl6.ResumeLayout(False)
        CType(Me.spread매출, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.spread교체, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread교체_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.spread선출고, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread선출고_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl5.ResumeLayout(False)
        CType(Me.spread환입, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread환입_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread관리대장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread관리대장, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDisplayItems.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.scb처리장소, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scb처리방법, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scb처리상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.scb배송방법, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc1.ResumeLayout(False)
        Me.pnl고급검색.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
