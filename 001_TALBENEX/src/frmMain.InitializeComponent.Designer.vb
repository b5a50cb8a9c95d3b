Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    '폼이 Windows Form 디자이너에 필요합니다.
    Public WithEvents components As System.ComponentModel.IContainer

    Public WithEvents ImageList1 As System.Windows.Forms.ImageList

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim CultureInfo1 As New System.Globalization.CultureInfo("ko-KR", False)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.tp사내게시판 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ed사내게시판_내용 = New System.Windows.Forms.RichTextBox
        Me.pnl사내게시판_제목 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed사내게시판_제목 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cb사내게시판_자료종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.dt사내게시판_등록일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.dt사내게시판_예정일시 = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.dt사내게시판_등록시간 = New System.Windows.Forms.DateTimePicker
        Me.chk사내게시판_보류여부 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_취소여부 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_폐기여부 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_완료여부 = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed사내게시판_대상자 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed사내게시판_참조자 = New System.Windows.Forms.TextBox
        Me.btn사내게시판_갱신 = New Infragistics.Win.Misc.UltraButton
        Me.ed사내게시판_폐기자 = New System.Windows.Forms.TextBox
        Me.ed사내게시판_폐기일시 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed사내게시판_완료일시 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.chk사내게시판_항상표시 = New System.Windows.Forms.CheckBox
        Me.btn사내게시판_추가 = New Infragistics.Win.Misc.UltraButton
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.spread사내게시판 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm사내게시판_추가_초기화포함 = New System.Windows.Forms.MenuItem
        Me.pm사내게시판_추가 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.pm사내게시판_폐기 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pm사내게시판_새로고침 = New System.Windows.Forms.MenuItem
        Me.spread사내게시판_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl사내게시판_검색조건 = New System.Windows.Forms.Panel
        Me.scb사내게시판_자료종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk사내게시판_등록시간 = New System.Windows.Forms.CheckBox
        Me.sdt사내게시판_시작일자 = New System.Windows.Forms.DateTimePicker
        Me.btn사내게시판_검색 = New Infragistics.Win.Misc.UltraButton
        Me.sed사내게시판_검색어 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.sdt사내게시판_종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.sed사내게시판_자료개수 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.schk사내게시판_완료 = New System.Windows.Forms.CheckBox
        Me.schk사내게시판_보류 = New System.Windows.Forms.CheckBox
        Me.schk사내게시판_취소 = New System.Windows.Forms.CheckBox
        Me.schk사내게시판_폐기 = New System.Windows.Forms.CheckBox
        Me.pnlUpdateInfo = New System.Windows.Forms.Panel
        Me.lbUpdateInfo = New System.Windows.Forms.Label
        Me.tp작업설정 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.pnl라이센스안내 = New System.Windows.Forms.Panel
        Me.ed라이센스안내 = New System.Windows.Forms.RichTextBox
        Me.pnl업데이트알림 = New System.Windows.Forms.Panel
        Me.edNoticeContents = New System.Windows.Forms.RichTextBox
        Me.lbNotice = New System.Windows.Forms.Label
        Me.llb만상공지사항보기 = New System.Windows.Forms.LinkLabel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.edDB서버 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.dt작업일자 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.rb이동평균단가 = New System.Windows.Forms.RadioButton
        Me.rb최종매입단가 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chk부가세포함매입단가 = New System.Windows.Forms.CheckBox
        Me.chk부가세포함매출단가 = New System.Windows.Forms.CheckBox
        Me.chk매입세액계산 = New System.Windows.Forms.CheckBox
        Me.chk매출세액계산 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ed수량소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.ed단가소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.ed금액소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel
        Me.ed계산서소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel
        Me.ed세금계산서프린터명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chk세금계산서인감도장출력여부 = New System.Windows.Forms.CheckBox
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel
        Me.ed세금계산서기본품명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chk거래명세서인감도장출력여부 = New System.Windows.Forms.CheckBox
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.ed거래명세서프린터명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel
        Me.ed거래명세서출력양식종류 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chk거래명세서외상잔액표시여부 = New System.Windows.Forms.CheckBox
        Me.llb만상웹사이트 = New System.Windows.Forms.LinkLabel
        Me.llb환경설정 = New System.Windows.Forms.LinkLabel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.ed일반보고서프린터명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.ed일반보고서글꼴이름 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel
        Me.ed일반보고서글꼴크기 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.llb만상고객지원 = New System.Windows.Forms.LinkLabel
        Me.llb업데이트검사 = New System.Windows.Forms.LinkLabel
        Me.llb다른ID로그인 = New System.Windows.Forms.LinkLabel
        Me.lbNotice2 = New System.Windows.Forms.Label
        Me.llb우편번호 = New System.Windows.Forms.LinkLabel
        Me.llb거래처 = New System.Windows.Forms.LinkLabel
        Me.llb로그아웃 = New System.Windows.Forms.LinkLabel
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel
        Me.ed엑셀파일저장위치 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.tp작업통계 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread작업통계 = New FarPoint.Win.Spread.FpSpread
        Me.spread작업통계_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tp당일시재 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread시재 = New FarPoint.Win.Spread.FpSpread
        Me.spread시재_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tp작업상태 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread작업상태 = New FarPoint.Win.Spread.FpSpread
        Me.spread작업상태_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl작업상태_검색조건 = New System.Windows.Forms.Panel
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.lb서버상태 = New Infragistics.Win.Misc.UltraLabel
        Me.lb서버종류 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.lb서버버전 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        Me.lb드라이버 = New Infragistics.Win.Misc.UltraLabel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbClientName = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.spread작업로그 = New FarPoint.Win.Spread.FpSpread
        Me.spread작업로그_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ed작업내용_작업로그 = New System.Windows.Forms.RichTextBox
        Me.pnl작업로그_검색조건 = New System.Windows.Forms.Panel
        Me.dt시작일자_작업로그 = New System.Windows.Forms.DateTimePicker
        Me.btn검색_작업로그 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어_작업로그 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.dt종료일자_작업로그 = New System.Windows.Forms.DateTimePicker
        Me.ed최대개수_작업로그 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.tp인증키 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.llb인증키요청 = New System.Windows.Forms.LinkLabel
        Me.btn인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.ed인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.lb인증키설명 = New Infragistics.Win.Misc.UltraLabel
        Me.tpTest = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.tpDebug = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lboDebug = New System.Windows.Forms.ListBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnRQLOGOUT = New System.Windows.Forms.Button
        Me.btnRQCHKANO = New System.Windows.Forms.Button
        Me.tpTest2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.dt작업일1 = New Infragistics.Win.UltraWinSchedule.UltraCalendarInfo(Me.components)
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.ImageListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.ExplorerBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.MainTabs = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.Timer_업데이트검사 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.timer_시간표시 = New System.Windows.Forms.Timer(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolbarManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.timer_작업상태갱신 = New System.Windows.Forms.Timer(Me.components)
        Me.tp사내게시판.SuspendLayout()
        Me.pnl사내게시판_제목.SuspendLayout()
        CType(Me.cb사내게시판_자료종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread사내게시판, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread사내게시판_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl사내게시판_검색조건.SuspendLayout()
        CType(Me.scb사내게시판_자료종류, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlUpdateInfo.SuspendLayout()
        Me.tp작업설정.SuspendLayout()
        Me.pnl라이센스안내.SuspendLayout()
        Me.pnl업데이트알림.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.edDB서버, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ed수량소수점, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed단가소수점, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed금액소수점, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed계산서소수점, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ed세금계산서프린터명, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed세금계산서기본품명, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ed거래명세서프린터명, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed거래명세서출력양식종류, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ed일반보고서프린터명, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed일반보고서글꼴이름, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed일반보고서글꼴크기, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed엑셀파일저장위치, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp작업통계.SuspendLayout()
        CType(Me.spread작업통계, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread작업통계_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp당일시재.SuspendLayout()
        CType(Me.spread시재, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread시재_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp작업상태.SuspendLayout()
        CType(Me.spread작업상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread작업상태_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl작업상태_검색조건.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.spread작업로그, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread작업로그_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl작업로그_검색조건.SuspendLayout()
        Me.tp인증키.SuspendLayout()
        CType(Me.ed인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDebug.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabs.SuspendLayout()
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tp사내게시판
        '
        Me.tp사내게시판.Controls.Add(Me.ed사내게시판_내용)
        Me.tp사내게시판.Controls.Add(Me.pnl사내게시판_제목)
        Me.tp사내게시판.Controls.Add(Me.Splitter2)
        Me.tp사내게시판.Controls.Add(Me.spread사내게시판)
        Me.tp사내게시판.Controls.Add(Me.pnl사내게시판_검색조건)
        Me.tp사내게시판.Controls.Add(Me.pnlUpdateInfo)
        Me.tp사내게시판.Location = New System.Drawing.Point(2, 41)
        Me.tp사내게시판.Name = "tp사내게시판"
        Me.tp사내게시판.Size = New System.Drawing.Size(826, 518)
        Me.tp사내게시판.Tag = "사내게시판"
        '
        'ed사내게시판_내용
        '
        Me.ed사내게시판_내용.AllowDrop = True
        Me.ed사내게시판_내용.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ed사내게시판_내용.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed사내게시판_내용.Location = New System.Drawing.Point(0, 331)
        Me.ed사내게시판_내용.Name = "ed사내게시판_내용"
        Me.ed사내게시판_내용.ShowSelectionMargin = True
        Me.ed사내게시판_내용.Size = New System.Drawing.Size(826, 187)
        Me.ed사내게시판_내용.TabIndex = 32
        Me.ed사내게시판_내용.Text = "RichTextBox1"
        '
        'pnl사내게시판_제목
        '
        Me.pnl사내게시판_제목.BackColor = System.Drawing.Color.Transparent
        Me.pnl사내게시판_제목.Controls.Add(Me.Label8)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_제목)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label9)
        Me.pnl사내게시판_제목.Controls.Add(Me.cb사내게시판_자료종류)
        Me.pnl사내게시판_제목.Controls.Add(Me.dt사내게시판_등록일자)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label10)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label11)
        Me.pnl사내게시판_제목.Controls.Add(Me.dt사내게시판_예정일시)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label12)
        Me.pnl사내게시판_제목.Controls.Add(Me.dt사내게시판_등록시간)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_보류여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_취소여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_폐기여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_완료여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label14)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_대상자)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label15)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_참조자)
        Me.pnl사내게시판_제목.Controls.Add(Me.btn사내게시판_갱신)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_폐기자)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_폐기일시)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label13)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_완료일시)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label16)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label17)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_항상표시)
        Me.pnl사내게시판_제목.Controls.Add(Me.btn사내게시판_추가)
        Me.pnl사내게시판_제목.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl사내게시판_제목.Location = New System.Drawing.Point(0, 235)
        Me.pnl사내게시판_제목.Name = "pnl사내게시판_제목"
        Me.pnl사내게시판_제목.Size = New System.Drawing.Size(826, 96)
        Me.pnl사내게시판_제목.TabIndex = 31
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "제목:"
        '
        'ed사내게시판_제목
        '
        Me.ed사내게시판_제목.ForeColor = System.Drawing.Color.Blue
        Me.ed사내게시판_제목.Location = New System.Drawing.Point(68, 68)
        Me.ed사내게시판_제목.Name = "ed사내게시판_제목"
        Me.ed사내게시판_제목.Size = New System.Drawing.Size(520, 21)
        Me.ed사내게시판_제목.TabIndex = 15
        Me.ed사내게시판_제목.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "자료종류:"
        '
        'cb사내게시판_자료종류
        '
        ValueListItem1.DataValue = "1"
        ValueListItem1.DisplayText = "공지사항"
        ValueListItem2.DataValue = "2"
        ValueListItem2.DisplayText = "참조자료"
        ValueListItem3.DataValue = "3"
        ValueListItem3.DisplayText = "업무지시"
        ValueListItem4.DataValue = "4"
        ValueListItem4.DisplayText = "업무계획"
        ValueListItem5.DataValue = "5"
        ValueListItem5.DisplayText = "개인일정"
        Me.cb사내게시판_자료종류.Items.Add(ValueListItem1)
        Me.cb사내게시판_자료종류.Items.Add(ValueListItem2)
        Me.cb사내게시판_자료종류.Items.Add(ValueListItem3)
        Me.cb사내게시판_자료종류.Items.Add(ValueListItem4)
        Me.cb사내게시판_자료종류.Items.Add(ValueListItem5)
        Me.cb사내게시판_자료종류.Location = New System.Drawing.Point(68, 8)
        Me.cb사내게시판_자료종류.Name = "cb사내게시판_자료종류"
        Me.cb사내게시판_자료종류.Size = New System.Drawing.Size(108, 21)
        Me.cb사내게시판_자료종류.TabIndex = 1
        Me.cb사내게시판_자료종류.Text = "UltraComboEditor1"
        '
        'dt사내게시판_등록일자
        '
        Me.dt사내게시판_등록일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt사내게시판_등록일자.Location = New System.Drawing.Point(68, 28)
        Me.dt사내게시판_등록일자.Name = "dt사내게시판_등록일자"
        Me.dt사내게시판_등록일자.Size = New System.Drawing.Size(108, 21)
        Me.dt사내게시판_등록일자.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "시작일자:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(184, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 16)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "예정일시:"
        '
        'dt사내게시판_예정일시
        '
        Me.dt사내게시판_예정일시.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dt사내게시판_예정일시.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt사내게시판_예정일시.Location = New System.Drawing.Point(244, 28)
        Me.dt사내게시판_예정일시.Name = "dt사내게시판_예정일시"
        Me.dt사내게시판_예정일시.Size = New System.Drawing.Size(144, 21)
        Me.dt사내게시판_예정일시.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 16)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "시작시간:"
        '
        'dt사내게시판_등록시간
        '
        Me.dt사내게시판_등록시간.CustomFormat = "HH:mm:ss"
        Me.dt사내게시판_등록시간.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt사내게시판_등록시간.Location = New System.Drawing.Point(68, 48)
        Me.dt사내게시판_등록시간.Name = "dt사내게시판_등록시간"
        Me.dt사내게시판_등록시간.Size = New System.Drawing.Size(108, 21)
        Me.dt사내게시판_등록시간.TabIndex = 9
        '
        'chk사내게시판_보류여부
        '
        Me.chk사내게시판_보류여부.Location = New System.Drawing.Point(604, 8)
        Me.chk사내게시판_보류여부.Name = "chk사내게시판_보류여부"
        Me.chk사내게시판_보류여부.Size = New System.Drawing.Size(48, 20)
        Me.chk사내게시판_보류여부.TabIndex = 6
        Me.chk사내게시판_보류여부.Text = "보류"
        '
        'chk사내게시판_취소여부
        '
        Me.chk사내게시판_취소여부.Location = New System.Drawing.Point(652, 8)
        Me.chk사내게시판_취소여부.Name = "chk사내게시판_취소여부"
        Me.chk사내게시판_취소여부.Size = New System.Drawing.Size(48, 20)
        Me.chk사내게시판_취소여부.TabIndex = 7
        Me.chk사내게시판_취소여부.Text = "취소"
        '
        'chk사내게시판_폐기여부
        '
        Me.chk사내게시판_폐기여부.Enabled = False
        Me.chk사내게시판_폐기여부.Location = New System.Drawing.Point(544, 28)
        Me.chk사내게시판_폐기여부.Name = "chk사내게시판_폐기여부"
        Me.chk사내게시판_폐기여부.Size = New System.Drawing.Size(48, 20)
        Me.chk사내게시판_폐기여부.TabIndex = 14
        Me.chk사내게시판_폐기여부.TabStop = False
        Me.chk사내게시판_폐기여부.Text = "폐기"
        '
        'chk사내게시판_완료여부
        '
        Me.chk사내게시판_완료여부.Location = New System.Drawing.Point(556, 8)
        Me.chk사내게시판_완료여부.Name = "chk사내게시판_완료여부"
        Me.chk사내게시판_완료여부.Size = New System.Drawing.Size(48, 20)
        Me.chk사내게시판_완료여부.TabIndex = 5
        Me.chk사내게시판_완료여부.Text = "완료"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(184, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 16)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "대상자:"
        '
        'ed사내게시판_대상자
        '
        Me.ed사내게시판_대상자.Location = New System.Drawing.Point(244, 8)
        Me.ed사내게시판_대상자.Name = "ed사내게시판_대상자"
        Me.ed사내게시판_대상자.Size = New System.Drawing.Size(84, 21)
        Me.ed사내게시판_대상자.TabIndex = 2
        Me.ed사내게시판_대상자.Text = "TextBox1"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(336, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 16)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "참조자:"
        '
        'ed사내게시판_참조자
        '
        Me.ed사내게시판_참조자.Location = New System.Drawing.Point(388, 8)
        Me.ed사내게시판_참조자.Name = "ed사내게시판_참조자"
        Me.ed사내게시판_참조자.Size = New System.Drawing.Size(84, 21)
        Me.ed사내게시판_참조자.TabIndex = 3
        Me.ed사내게시판_참조자.Text = "TextBox1"
        '
        'btn사내게시판_갱신
        '
        Me.btn사내게시판_갱신.BackColor = System.Drawing.Color.Transparent
        Me.btn사내게시판_갱신.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn사내게시판_갱신.Location = New System.Drawing.Point(596, 64)
        Me.btn사내게시판_갱신.Name = "btn사내게시판_갱신"
        Me.btn사내게시판_갱신.Size = New System.Drawing.Size(88, 24)
        Me.btn사내게시판_갱신.TabIndex = 17
        Me.btn사내게시판_갱신.Text = "갱신"
        '
        'ed사내게시판_폐기자
        '
        Me.ed사내게시판_폐기자.BackColor = System.Drawing.Color.White
        Me.ed사내게시판_폐기자.Location = New System.Drawing.Point(456, 28)
        Me.ed사내게시판_폐기자.Name = "ed사내게시판_폐기자"
        Me.ed사내게시판_폐기자.ReadOnly = True
        Me.ed사내게시판_폐기자.Size = New System.Drawing.Size(84, 21)
        Me.ed사내게시판_폐기자.TabIndex = 12
        Me.ed사내게시판_폐기자.TabStop = False
        Me.ed사내게시판_폐기자.Text = "TextBox1"
        '
        'ed사내게시판_폐기일시
        '
        Me.ed사내게시판_폐기일시.BackColor = System.Drawing.Color.White
        Me.ed사내게시판_폐기일시.Location = New System.Drawing.Point(456, 48)
        Me.ed사내게시판_폐기일시.Name = "ed사내게시판_폐기일시"
        Me.ed사내게시판_폐기일시.ReadOnly = True
        Me.ed사내게시판_폐기일시.Size = New System.Drawing.Size(132, 21)
        Me.ed사내게시판_폐기일시.TabIndex = 13
        Me.ed사내게시판_폐기일시.TabStop = False
        Me.ed사내게시판_폐기일시.Text = "TextBox1"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(184, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "완료일시:"
        '
        'ed사내게시판_완료일시
        '
        Me.ed사내게시판_완료일시.BackColor = System.Drawing.Color.White
        Me.ed사내게시판_완료일시.Location = New System.Drawing.Point(244, 48)
        Me.ed사내게시판_완료일시.Name = "ed사내게시판_완료일시"
        Me.ed사내게시판_완료일시.ReadOnly = True
        Me.ed사내게시판_완료일시.Size = New System.Drawing.Size(144, 21)
        Me.ed사내게시판_완료일시.TabIndex = 11
        Me.ed사내게시판_완료일시.TabStop = False
        Me.ed사내게시판_완료일시.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(396, 52)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 16)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "폐기일시:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(396, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(52, 16)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "폐기자:"
        '
        'chk사내게시판_항상표시
        '
        Me.chk사내게시판_항상표시.Location = New System.Drawing.Point(480, 8)
        Me.chk사내게시판_항상표시.Name = "chk사내게시판_항상표시"
        Me.chk사내게시판_항상표시.Size = New System.Drawing.Size(76, 20)
        Me.chk사내게시판_항상표시.TabIndex = 4
        Me.chk사내게시판_항상표시.Text = "항상표시"
        '
        'btn사내게시판_추가
        '
        Me.btn사내게시판_추가.BackColor = System.Drawing.Color.Transparent
        Me.btn사내게시판_추가.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn사내게시판_추가.Location = New System.Drawing.Point(596, 40)
        Me.btn사내게시판_추가.Name = "btn사내게시판_추가"
        Me.btn사내게시판_추가.Size = New System.Drawing.Size(88, 24)
        Me.btn사내게시판_추가.TabIndex = 16
        Me.btn사내게시판_추가.Text = "추가"
        '
        'Splitter2
        '
        Me.Splitter2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 229)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(826, 6)
        Me.Splitter2.TabIndex = 32
        Me.Splitter2.TabStop = False
        '
        'spread사내게시판
        '
        Me.spread사내게시판.BackColor = System.Drawing.Color.Azure
        Me.spread사내게시판.ContextMenu = Me.ContextMenu1
        Me.spread사내게시판.Dock = System.Windows.Forms.DockStyle.Top
        Me.spread사내게시판.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread사내게시판.Location = New System.Drawing.Point(0, 88)
        Me.spread사내게시판.Name = "spread사내게시판"
        Me.spread사내게시판.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread사내게시판_Sheet1})
        Me.spread사내게시판.Size = New System.Drawing.Size(826, 141)
        Me.spread사내게시판.TabIndex = 30
        Me.spread사내게시판.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm사내게시판_추가_초기화포함, Me.pm사내게시판_추가, Me.MenuItem2, Me.pm사내게시판_폐기, Me.MenuItem1, Me.pm사내게시판_새로고침})
        '
        'pm사내게시판_추가_초기화포함
        '
        Me.pm사내게시판_추가_초기화포함.Index = 0
        Me.pm사내게시판_추가_초기화포함.Text = "신규 추가 (초기화 포함)"
        '
        'pm사내게시판_추가
        '
        Me.pm사내게시판_추가.Index = 1
        Me.pm사내게시판_추가.Text = "신규 추가"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'pm사내게시판_폐기
        '
        Me.pm사내게시판_폐기.Index = 3
        Me.pm사내게시판_폐기.Text = "폐기"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'pm사내게시판_새로고침
        '
        Me.pm사내게시판_새로고침.Index = 5
        Me.pm사내게시판_새로고침.Text = "새로고침"
        '
        'spread사내게시판_Sheet1
        '
        Me.spread사내게시판_Sheet1.Reset()
        Me.spread사내게시판_Sheet1.ColumnCount = 17
        Me.spread사내게시판_Sheet1.RowCount = 1
        Me.spread사내게시판_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 2).ParseFormatString = "yyyy-MM-dd tt h:mm:ss"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 2).Text = "2005-12-31 오전 12:00:00"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 3).ParseFormatString = "yyyy-MM-dd tt h:mm:ss"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 3).Text = "2005-11-04 오전 12:00:00"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 8).ParseFormatString = "yyyy-MM-dd tt h:mm:ss"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 8).Text = "2005-12-31 오전 12:00:00"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread사내게시판_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 9).ParseFormatString = "yyyy-MM-dd tt h:mm:ss"
        Me.spread사내게시판_Sheet1.Cells.Get(0, 9).Text = "2005-12-31 오전 12:00:00"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "자료종류"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "시작일자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "시작시간"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "등록자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "대상자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "참조자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "제목"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "예정일시"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "완료일시"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "완료"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "보류"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "취소"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "표시"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "폐기"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "폐기자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "폐기일시"
        Me.spread사내게시판_Sheet1.ColumnHeader.Rows.Get(0).Height = 30.0!
        Me.spread사내게시판_Sheet1.Columns.Get(1).Label = "자료종류"
        Me.spread사내게시판_Sheet1.Columns.Get(1).Width = 36.0!
        Me.spread사내게시판_Sheet1.Columns.Get(2).CellType = TextCellType1
        Me.spread사내게시판_Sheet1.Columns.Get(2).Label = "시작일자"
        Me.spread사내게시판_Sheet1.Columns.Get(2).Width = 70.0!
        Me.spread사내게시판_Sheet1.Columns.Get(3).CellType = TextCellType2
        Me.spread사내게시판_Sheet1.Columns.Get(3).Label = "시작시간"
        Me.spread사내게시판_Sheet1.Columns.Get(3).Width = 58.0!
        Me.spread사내게시판_Sheet1.Columns.Get(4).Label = "등록자"
        Me.spread사내게시판_Sheet1.Columns.Get(4).Width = 50.0!
        Me.spread사내게시판_Sheet1.Columns.Get(5).Label = "대상자"
        Me.spread사내게시판_Sheet1.Columns.Get(5).Width = 50.0!
        Me.spread사내게시판_Sheet1.Columns.Get(6).Label = "참조자"
        Me.spread사내게시판_Sheet1.Columns.Get(6).Width = 50.0!
        Me.spread사내게시판_Sheet1.Columns.Get(7).Label = "제목"
        Me.spread사내게시판_Sheet1.Columns.Get(7).Width = 306.0!
        Me.spread사내게시판_Sheet1.Columns.Get(8).CellType = TextCellType3
        Me.spread사내게시판_Sheet1.Columns.Get(8).Label = "예정일시"
        Me.spread사내게시판_Sheet1.Columns.Get(8).Width = 128.0!
        Me.spread사내게시판_Sheet1.Columns.Get(9).CellType = TextCellType4
        Me.spread사내게시판_Sheet1.Columns.Get(9).Label = "완료일시"
        Me.spread사내게시판_Sheet1.Columns.Get(9).Width = 128.0!
        Me.spread사내게시판_Sheet1.Columns.Get(10).Label = "완료"
        Me.spread사내게시판_Sheet1.Columns.Get(10).Width = 30.0!
        Me.spread사내게시판_Sheet1.Columns.Get(11).Label = "보류"
        Me.spread사내게시판_Sheet1.Columns.Get(11).Width = 30.0!
        Me.spread사내게시판_Sheet1.Columns.Get(12).Label = "취소"
        Me.spread사내게시판_Sheet1.Columns.Get(12).Width = 30.0!
        Me.spread사내게시판_Sheet1.Columns.Get(13).Label = "표시"
        Me.spread사내게시판_Sheet1.Columns.Get(13).Width = 30.0!
        Me.spread사내게시판_Sheet1.Columns.Get(14).Label = "폐기"
        Me.spread사내게시판_Sheet1.Columns.Get(14).Width = 30.0!
        Me.spread사내게시판_Sheet1.Columns.Get(15).Label = "폐기자"
        Me.spread사내게시판_Sheet1.Columns.Get(15).Width = 50.0!
        Me.spread사내게시판_Sheet1.Columns.Get(16).Label = "폐기일시"
        Me.spread사내게시판_Sheet1.Columns.Get(16).Width = 72.0!
        Me.spread사내게시판_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread사내게시판_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread사내게시판_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread사내게시판_Sheet1.SheetName = "Sheet1"
        '
        'pnl사내게시판_검색조건
        '
        Me.pnl사내게시판_검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl사내게시판_검색조건.Controls.Add(Me.scb사내게시판_자료종류)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.chk사내게시판_등록시간)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sdt사내게시판_시작일자)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.btn사내게시판_검색)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sed사내게시판_검색어)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label2)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label4)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sdt사내게시판_종료일자)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label5)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label6)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sed사내게시판_자료개수)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label7)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_완료)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_보류)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_취소)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_폐기)
        Me.pnl사내게시판_검색조건.Dock = System.Windows.Forms.DockStyle.Top
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

#End Region

    ''' <summary>
    ''' The board's edit fields are Public while their labels and buttons are Friend, so code
    ''' outside this assembly can read and set them directly.
    ''' </summary>
    Public WithEvents ed사내게시판_제목 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' DataValue holds the strings "1" to "5", not numbers. Kinds stored or compared elsewhere must
    ''' use the same strings.
    ''' </summary>
    Public WithEvents cb사내게시판_자료종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Public WithEvents dt사내게시판_등록일자 As System.Windows.Forms.DateTimePicker
    Public WithEvents dt사내게시판_예정일시 As System.Windows.Forms.DateTimePicker
    Public WithEvents dt사내게시판_등록시간 As System.Windows.Forms.DateTimePicker
    Public WithEvents chk사내게시판_보류여부 As System.Windows.Forms.CheckBox
    Public WithEvents chk사내게시판_취소여부 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' It is disabled and out of the tab order in the designer, so the user cannot tick it. It only
    ''' shows a state unless code enables it.
    ''' </summary>
    Public WithEvents chk사내게시판_폐기여부 As System.Windows.Forms.CheckBox
    Public WithEvents chk사내게시판_완료여부 As System.Windows.Forms.CheckBox
    Public WithEvents ed사내게시판_대상자 As System.Windows.Forms.TextBox
    Public WithEvents ed사내게시판_참조자 As System.Windows.Forms.TextBox
    Public WithEvents ed사내게시판_폐기자 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' It is read-only with a white back color, so it looks like an input but rejects typing, and
    ''' Tab skips it. The same holds for 폐기자 and 완료일시.
    ''' </summary>
    Public WithEvents ed사내게시판_폐기일시 As System.Windows.Forms.TextBox
    Public WithEvents ed사내게시판_완료일시 As System.Windows.Forms.TextBox
    Public WithEvents chk사내게시판_항상표시 As System.Windows.Forms.CheckBox
    Public WithEvents scb사내게시판_자료종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Public WithEvents chk사내게시판_등록시간 As System.Windows.Forms.CheckBox
    Public WithEvents pnl업데이트알림 As System.Windows.Forms.Panel
    Public WithEvents pnl라이센스안내 As System.Windows.Forms.Panel
    Public WithEvents ed라이센스안내 As System.Windows.Forms.RichTextBox
    Public WithEvents edNoticeContents As System.Windows.Forms.RichTextBox
    Public WithEvents lbNotice As System.Windows.Forms.Label
    Public WithEvents llb만상공지사항보기 As System.Windows.Forms.LinkLabel
    Public WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents edDB서버 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents UltraLabel19 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents dt작업일자 As System.Windows.Forms.DateTimePicker '작업일자
    Public WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Public WithEvents rb이동평균단가 As System.Windows.Forms.RadioButton
    Public WithEvents rb최종매입단가 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents chk부가세포함매입단가 As System.Windows.Forms.CheckBox
    Public WithEvents chk부가세포함매출단가 As System.Windows.Forms.CheckBox '부가세포함매출단가
    Public WithEvents chk매입세액계산 As System.Windows.Forms.CheckBox
    Public WithEvents chk매출세액계산 As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents ed수량소수점 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed단가소수점 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed금액소수점 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed계산서소수점 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Public WithEvents UltraLabel14 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed세금계산서프린터명 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents chk세금계산서인감도장출력여부 As System.Windows.Forms.CheckBox
    Public WithEvents UltraLabel18 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed세금계산서기본품명 As Infragistics.Win.UltraWinEditors.UltraTextEditor

    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents chk거래명세서인감도장출력여부 As System.Windows.Forms.CheckBox
    Public WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed거래명세서프린터명 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed거래명세서출력양식종류 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents chk거래명세서외상잔액표시여부 As System.Windows.Forms.CheckBox

    Public WithEvents llb만상웹사이트 As System.Windows.Forms.LinkLabel
    Public WithEvents llb환경설정 As System.Windows.Forms.LinkLabel
    Public WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed일반보고서프린터명 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed일반보고서글꼴이름 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed일반보고서글꼴크기 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Public WithEvents llb만상고객지원 As System.Windows.Forms.LinkLabel
    Public WithEvents llb업데이트검사 As System.Windows.Forms.LinkLabel
    Public WithEvents llb다른ID로그인 As System.Windows.Forms.LinkLabel
    Public WithEvents lbNotice2 As System.Windows.Forms.Label
    Public WithEvents llb우편번호 As System.Windows.Forms.LinkLabel
    Public WithEvents llb거래처 As System.Windows.Forms.LinkLabel
    Public WithEvents llb로그아웃 As System.Windows.Forms.LinkLabel
    Public WithEvents UltraLabel20 As Infragistics.Win.Misc.UltraLabel
    Public WithEvents ed엑셀파일저장위치 As Infragistics.Win.UltraWinEditors.UltraTextEditor
#Region " Explorer bar "
    Public WithEvents Timer_업데이트검사 As System.Windows.Forms.Timer

#End Region

#Region " Toolbars "

#End Region

End Class
