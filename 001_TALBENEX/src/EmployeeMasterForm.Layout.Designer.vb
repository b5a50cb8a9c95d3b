Partial Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    '참고: 다음 프로시저는 Windows 폼 디자이너에 필요합니다.
    '수정하려면 Windows 폼 디자이너를 사용하십시오.  
    '코드 편집기를 사용하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmployeeMasterForm))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("12010")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6490")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액등록")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4790a617-9007-46a4-92bb-ea51651ca013")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("12010")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6490")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim cul As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Me.tp기본정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.cb직원부서장 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk직원재직여부 = New System.Windows.Forms.CheckBox
        Me.dt직원입사일자 = New System.Windows.Forms.DateTimePicker
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed사용자아이디 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed사용자암호 = New System.Windows.Forms.TextBox
        Me.ed직원번호 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed직원명 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed직원직책 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dt직원퇴사일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed직원주민번호 = New System.Windows.Forms.TextBox
        Me.dt직원생일 = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed직원전화번호 = New System.Windows.Forms.TextBox
        Me.ed직원긴급연락처 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed직원우편번호 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed직원주소 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.ed직원전자우편 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.ed직원급여통장 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed직원비고 = New System.Windows.Forms.TextBox
        Me.btn신규번호 = New Infragistics.Win.Misc.UltraButton
        Me.ed직원회사연락처 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.btn우편번호 = New Infragistics.Win.Misc.UltraButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.cb직원사용권한 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cb직원직급 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.cb직원부서 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label25 = New System.Windows.Forms.Label
        Me.cb직원은행코드 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.cb권한그룹코드 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.tp자료속성 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.dt등록일자 = New System.Windows.Forms.DateTimePicker
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.ed수정자 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.dt수정일자 = New System.Windows.Forms.DateTimePicker
        Me.ed폐기자 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.dt폐기일자 = New System.Windows.Forms.DateTimePicker
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pm삭제 = New System.Windows.Forms.MenuItem
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.pnl검색조건 = New System.Windows.Forms.GroupBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.cb검색항목 = New System.Windows.Forms.ComboBox
        Me.rb전체 = New System.Windows.Forms.RadioButton
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox
        Me.rb재직 = New System.Windows.Forms.RadioButton
        Me.rb퇴사 = New System.Windows.Forms.RadioButton
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnlInputItem = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.MainTabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.spread직원마스터 = New FarPoint.Win.Spread.FpSpread
        Me.spread직원마스터_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tp기본정보.SuspendLayout()
        CType(Me.cb직원부서장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb직원사용권한, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb직원직급, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb직원부서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb직원은행코드, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb권한그룹코드, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp자료속성.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnl검색조건.SuspendLayout()
        Me.pnlInputItem.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabControl.SuspendLayout()
        CType(Me.spread직원마스터, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread직원마스터_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tp기본정보
        '
        Me.tp기본정보.Controls.Add(Me.cb직원부서장)
        Me.tp기본정보.Controls.Add(Me.chk직원재직여부)
        Me.tp기본정보.Controls.Add(Me.dt직원입사일자)
        Me.tp기본정보.Controls.Add(Me.chk폐기여부)
        Me.tp기본정보.Controls.Add(Me.ed사용자아이디)
        Me.tp기본정보.Controls.Add(Me.Label3)
        Me.tp기본정보.Controls.Add(Me.Label4)
        Me.tp기본정보.Controls.Add(Me.ed사용자암호)
        Me.tp기본정보.Controls.Add(Me.ed직원번호)
        Me.tp기본정보.Controls.Add(Me.Label1)
        Me.tp기본정보.Controls.Add(Me.Label2)
        Me.tp기본정보.Controls.Add(Me.ed직원명)
        Me.tp기본정보.Controls.Add(Me.Label5)
        Me.tp기본정보.Controls.Add(Me.Label6)
        Me.tp기본정보.Controls.Add(Me.ed직원직책)
        Me.tp기본정보.Controls.Add(Me.Label7)
        Me.tp기본정보.Controls.Add(Me.Label8)
        Me.tp기본정보.Controls.Add(Me.Label9)
        Me.tp기본정보.Controls.Add(Me.dt직원퇴사일자)
        Me.tp기본정보.Controls.Add(Me.Label10)
        Me.tp기본정보.Controls.Add(Me.Label11)
        Me.tp기본정보.Controls.Add(Me.ed직원주민번호)
        Me.tp기본정보.Controls.Add(Me.dt직원생일)
        Me.tp기본정보.Controls.Add(Me.Label12)
        Me.tp기본정보.Controls.Add(Me.Label13)
        Me.tp기본정보.Controls.Add(Me.ed직원전화번호)
        Me.tp기본정보.Controls.Add(Me.ed직원긴급연락처)
        Me.tp기본정보.Controls.Add(Me.Label14)
        Me.tp기본정보.Controls.Add(Me.ed직원우편번호)
        Me.tp기본정보.Controls.Add(Me.Label16)
        Me.tp기본정보.Controls.Add(Me.ed직원주소)
        Me.tp기본정보.Controls.Add(Me.Label17)
        Me.tp기본정보.Controls.Add(Me.ed직원전자우편)
        Me.tp기본정보.Controls.Add(Me.Label18)
        Me.tp기본정보.Controls.Add(Me.ed직원급여통장)
        Me.tp기본정보.Controls.Add(Me.Label19)
        Me.tp기본정보.Controls.Add(Me.ed직원비고)
        Me.tp기본정보.Controls.Add(Me.btn신규번호)
        Me.tp기본정보.Controls.Add(Me.ed직원회사연락처)
        Me.tp기본정보.Controls.Add(Me.Label23)
        Me.tp기본정보.Controls.Add(Me.btn우편번호)
        Me.tp기본정보.Controls.Add(Me.Label15)
        Me.tp기본정보.Controls.Add(Me.Label24)
        Me.tp기본정보.Controls.Add(Me.cb직원사용권한)
        Me.tp기본정보.Controls.Add(Me.cb직원직급)
        Me.tp기본정보.Controls.Add(Me.cb직원부서)
        Me.tp기본정보.Controls.Add(Me.Label25)
        Me.tp기본정보.Controls.Add(Me.cb직원은행코드)
        Me.tp기본정보.Controls.Add(Me.Label26)
        Me.tp기본정보.Controls.Add(Me.Label27)
        Me.tp기본정보.Controls.Add(Me.cb권한그룹코드)
        Me.tp기본정보.Location = New System.Drawing.Point(2, 21)
        Me.tp기본정보.Name = "tp기본정보"
        Me.tp기본정보.Size = New System.Drawing.Size(1012, 213)
        '
        'cb직원부서장
        '
        Me.cb직원부서장.Location = New System.Drawing.Point(88, 180)
        Me.cb직원부서장.MaxDropDownItems = 행자료_개수
        Me.cb직원부서장.Name = "cb직원부서장"
        Me.cb직원부서장.Size = New System.Drawing.Size(140, 21)
        Me.cb직원부서장.TabIndex = 19
        Me.cb직원부서장.Text = "홍길동"
        '
        'chk직원재직여부
        '
        Me.chk직원재직여부.BackColor = System.Drawing.Color.Transparent
        Me.chk직원재직여부.Location = New System.Drawing.Point(240, 60)
        Me.chk직원재직여부.Name = "chk직원재직여부"
        Me.chk직원재직여부.Size = New System.Drawing.Size(80, 행자료_개수)
        Me.chk직원재직여부.TabIndex = 23
        Me.chk직원재직여부.Text = "재직 여부"
        '
        'dt직원입사일자
        '
        Me.dt직원입사일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt직원입사일자.Location = New System.Drawing.Point(312, 36)
        Me.dt직원입사일자.Name = "dt직원입사일자"
        Me.dt직원입사일자.Size = New System.Drawing.Size(144, 21)
        Me.dt직원입사일자.TabIndex = 22
        '
        'chk폐기여부
        '
        Me.chk폐기여부.BackColor = System.Drawing.Color.Transparent
        Me.chk폐기여부.Location = New System.Drawing.Point(472, 180)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(80, 행자료_개수)
        Me.chk폐기여부.TabIndex = 40
        Me.chk폐기여부.Text = "폐기 여부"
        '
        'ed사용자아이디
        '
        Me.ed사용자아이디.Location = New System.Drawing.Point(88, 12)
        Me.ed사용자아이디.MaxLength = 32
        Me.ed사용자아이디.Name = "ed사용자아이디"
        Me.ed사용자아이디.Size = New System.Drawing.Size(140, 21)
        Me.ed사용자아이디.TabIndex = 11
        Me.ed사용자아이디.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "아이디:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(16, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "암호:"
        '
        'ed사용자암호
        '
        Me.ed사용자암호.Location = New System.Drawing.Point(88, 36)
        Me.ed사용자암호.MaxLength = 32
        Me.ed사용자암호.Name = "ed사용자암호"
        Me.ed사용자암호.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed사용자암호.Size = New System.Drawing.Size(140, 21)
        Me.ed사용자암호.TabIndex = 12
        Me.ed사용자암호.Text = "TextBox1"
        '
        'ed직원번호
        '
        Me.ed직원번호.Location = New System.Drawing.Point(88, 60)
        Me.ed직원번호.MaxLength = 10
        Me.ed직원번호.Name = "ed직원번호"
        Me.ed직원번호.Size = New System.Drawing.Size(96, 21)
        Me.ed직원번호.TabIndex = 13
        Me.ed직원번호.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(16, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "직원번호:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(16, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "직원명:"
        '
        'ed직원명
        '
        Me.ed직원명.Location = New System.Drawing.Point(88, 84)
        Me.ed직원명.MaxLength = 32
        Me.ed직원명.Name = "ed직원명"
        Me.ed직원명.Size = New System.Drawing.Size(140, 21)
        Me.ed직원명.TabIndex = 15
        Me.ed직원명.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(16, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 16)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "직급:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(16, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "직책:"
        '
        'ed직원직책
        '
        Me.ed직원직책.Location = New System.Drawing.Point(88, 132)
        Me.ed직원직책.MaxLength = 32
        Me.ed직원직책.Name = "ed직원직책"
        Me.ed직원직책.Size = New System.Drawing.Size(140, 21)
        Me.ed직원직책.TabIndex = 17
        Me.ed직원직책.Text = "개발팀장"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(16, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "부서:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(240, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "입사일자:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(240, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "퇴사일자:"
        '
        'dt직원퇴사일자
        '
        Me.dt직원퇴사일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt직원퇴사일자.Location = New System.Drawing.Point(312, 84)
        Me.dt직원퇴사일자.Name = "dt직원퇴사일자"
        Me.dt직원퇴사일자.Size = New System.Drawing.Size(144, 21)
        Me.dt직원퇴사일자.TabIndex = 24
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(240, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "개별권한:"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(472, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "주민번호:"
        '
        'ed직원주민번호
        '
        Me.ed직원주민번호.Location = New System.Drawing.Point(544, 36)
        Me.ed직원주민번호.MaxLength = 14
        Me.ed직원주민번호.Name = "ed직원주민번호"
        Me.ed직원주민번호.Size = New System.Drawing.Size(144, 21)
        Me.ed직원주민번호.TabIndex = 34
        Me.ed직원주민번호.Text = "TextBox1"
        '
        'dt직원생일
        '
        Me.dt직원생일.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt직원생일.Location = New System.Drawing.Point(544, 60)
        Me.dt직원생일.Name = "dt직원생일"
        Me.dt직원생일.Size = New System.Drawing.Size(144, 21)
        Me.dt직원생일.TabIndex = 35
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(472, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "생일:"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(240, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "전화번호:"
        '
        'ed직원전화번호
        '
        Me.ed직원전화번호.Location = New System.Drawing.Point(312, 108)
        Me.ed직원전화번호.MaxLength = 32
        Me.ed직원전화번호.Name = "ed직원전화번호"
        Me.ed직원전화번호.Size = New System.Drawing.Size(144, 21)
        Me.ed직원전화번호.TabIndex = 25
        Me.ed직원전화번호.Text = "TextBox1"
        '
        'ed직원긴급연락처
        '
        Me.ed직원긴급연락처.Location = New System.Drawing.Point(312, 132)
        Me.ed직원긴급연락처.MaxLength = 32
        Me.ed직원긴급연락처.Name = "ed직원긴급연락처"
        Me.ed직원긴급연락처.Size = New System.Drawing.Size(144, 21)
        Me.ed직원긴급연락처.TabIndex = 26
        Me.ed직원긴급연락처.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(240, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "긴급연락처:"
        '
        'ed직원우편번호
        '
        Me.ed직원우편번호.Location = New System.Drawing.Point(544, 12)
        Me.ed직원우편번호.MaxLength = 7
        Me.ed직원우편번호.Name = "ed직원우편번호"
        Me.ed직원우편번호.Size = New System.Drawing.Size(56, 21)
        Me.ed직원우편번호.TabIndex = 32
        Me.ed직원우편번호.Text = "123-123"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(604, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "주소:"
        '
        'ed직원주소
        '
        Me.ed직원주소.Location = New System.Drawing.Point(644, 12)
        Me.ed직원주소.MaxLength = 128
        Me.ed직원주소.Name = "ed직원주소"
        Me.ed직원주소.Size = New System.Drawing.Size(348, 21)
        Me.ed직원주소.TabIndex = 33
        Me.ed직원주소.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(240, 184)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 16)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "전자우편:"
        '
        'ed직원전자우편
        '
        Me.ed직원전자우편.Location = New System.Drawing.Point(312, 180)
        Me.ed직원전자우편.MaxLength = FSIZE_DEMO
        Me.ed직원전자우편.Name = "ed직원전자우편"
        Me.ed직원전자우편.Size = New System.Drawing.Size(144, 21)
        Me.ed직원전자우편.TabIndex = 28
        Me.ed직원전자우편.Text = "TextBox1"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(472, 112)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "계좌번호:"
        '
        'ed직원급여통장
        '
        Me.ed직원급여통장.Location = New System.Drawing.Point(544, 108)
        Me.ed직원급여통장.MaxLength = FSIZE_DEMO
        Me.ed직원급여통장.Name = "ed직원급여통장"
        Me.ed직원급여통장.Size = New System.Drawing.Size(220, 21)
        Me.ed직원급여통장.TabIndex = 37
        Me.ed직원급여통장.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(472, 160)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 16)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "비고:"
        '
        'ed직원비고
        '
        Me.ed직원비고.Location = New System.Drawing.Point(544, 156)
        Me.ed직원비고.MaxLength = 128
        Me.ed직원비고.Name = "ed직원비고"
        Me.ed직원비고.Size = New System.Drawing.Size(360, 21)
        Me.ed직원비고.TabIndex = 39
        Me.ed직원비고.Text = "TextBox1"
        '
        'btn신규번호
        '
        Me.btn신규번호.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn신규번호.Location = New System.Drawing.Point(184, 58)
        Me.btn신규번호.Name = "btn신규번호"
        Me.btn신규번호.Size = New System.Drawing.Size(44, 24)
        Me.btn신규번호.TabIndex = 14
        Me.btn신규번호.TabStop = False
        Me.btn신규번호.Text = "신규"
        '
        'ed직원회사연락처
        '
        Me.ed직원회사연락처.Location = New System.Drawing.Point(312, 156)
        Me.ed직원회사연락처.MaxLength = 32
        Me.ed직원회사연락처.Name = "ed직원회사연락처"
        Me.ed직원회사연락처.Size = New System.Drawing.Size(144, 21)
        Me.ed직원회사연락처.TabIndex = 27
        Me.ed직원회사연락처.Text = "TextBox1"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(240, 160)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 16)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "회사연락처:"
        '
        'btn우편번호
        '
        Me.btn우편번호.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn우편번호.Location = New System.Drawing.Point(472, 12)
        Me.btn우편번호.Name = "btn우편번호"
        Me.btn우편번호.Size = New System.Drawing.Size(64, 24)
        Me.btn우편번호.TabIndex = 31
        Me.btn우편번호.TabStop = False
        Me.btn우편번호.Text = "우편번호"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(688, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 16)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "(-포함)"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(16, 184)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(68, 16)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "부서장:"
        '
        'cb직원사용권한
        '
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "모든기능"
        ValueListItem2.DataValue = "5"
        ValueListItem2.DisplayText = "추가/수정/삭제"
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "추가/수정"
        ValueListItem4.DataValue = "3"
        ValueListItem4.DisplayText = "추가"
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "조회/출력"
        ValueListItem6.DataValue = "1"
        ValueListItem6.DisplayText = "조회"
        Me.cb직원사용권한.Items.Add(ValueListItem1)
        Me.cb직원사용권한.Items.Add(ValueListItem2)
        Me.cb직원사용권한.Items.Add(ValueListItem3)
        Me.cb직원사용권한.Items.Add(ValueListItem4)
        Me.cb직원사용권한.Items.Add(ValueListItem5)
        Me.cb직원사용권한.Items.Add(ValueListItem6)
        Me.cb직원사용권한.Location = New System.Drawing.Point(312, 12)
        Me.cb직원사용권한.MaxDropDownItems = 행자료_개수
        Me.cb직원사용권한.Name = "cb직원사용권한"
        Me.cb직원사용권한.TabIndex = 21
        '
        'cb직원직급
        '
        Me.cb직원직급.Location = New System.Drawing.Point(88, 108)
        Me.cb직원직급.MaxDropDownItems = 행자료_개수
        Me.cb직원직급.Name = "cb직원직급"
        Me.cb직원직급.Size = New System.Drawing.Size(140, 21)
        Me.cb직원직급.TabIndex = 16
        Me.cb직원직급.Text = "이사"
        '
        'cb직원부서
        '
        Me.cb직원부서.Location = New System.Drawing.Point(88, 156)
        Me.cb직원부서.MaxDropDownItems = 행자료_개수
        Me.cb직원부서.Name = "cb직원부서"
        Me.cb직원부서.Size = New System.Drawing.Size(140, 21)
        Me.cb직원부서.TabIndex = 18
        Me.cb직원부서.Text = "관리부"
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(764, 112)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(144, 16)
        Me.Label25.TabIndex = 19
        Me.Label25.Text = "(계좌번호 소유자)"
        '
        'cb직원은행코드
        '
        Me.cb직원은행코드.Location = New System.Drawing.Point(544, 84)
        Me.cb직원은행코드.MaxDropDownItems = 행자료_개수
        Me.cb직원은행코드.Name = "cb직원은행코드"
        Me.cb직원은행코드.TabIndex = 36
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(472, 88)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 16)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "은행:"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(472, 136)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 16)
        Me.Label27.TabIndex = 19
        Me.Label27.Text = "권한그룹:"
        '
        'cb권한그룹코드
        '
        Me.cb권한그룹코드.Location = New System.Drawing.Point(544, 132)
        Me.cb권한그룹코드.MaxDropDownItems = 행자료_개수
        Me.cb권한그룹코드.Name = "cb권한그룹코드"
        Me.cb권한그룹코드.TabIndex = 38
        '
        'tp자료속성
        '
        Me.tp자료속성.Controls.Add(Me.GroupBox4)
        Me.tp자료속성.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp자료속성.Name = "tp자료속성"
        Me.tp자료속성.Size = New System.Drawing.Size(1012, 213)
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.dt등록일자)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.ed등록자)
        Me.GroupBox4.Controls.Add(Me.ed수정자)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.dt수정일자)
        Me.GroupBox4.Controls.Add(Me.ed폐기자)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.dt폐기일자)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(252, 112)
        Me.GroupBox4.TabIndex = 112
        Me.GroupBox4.TabStop = False
        '
        'dt등록일자
        '
        Me.dt등록일자.Enabled = False
        Me.dt등록일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt등록일자.Location = New System.Drawing.Point(80, 24)
        Me.dt등록일자.Name = "dt등록일자"
        Me.dt등록일자.Size = New System.Drawing.Size(88, 21)
        Me.dt등록일자.TabIndex = 23
        Me.dt등록일자.TabStop = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 27)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "등록일자:"
        '
        'ed등록자
        '
        Me.ed등록자.Location = New System.Drawing.Point(168, 24)
        Me.ed등록자.MaxLength = 32
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.ReadOnly = True
        Me.ed등록자.Size = New System.Drawing.Size(56, 21)
        Me.ed등록자.TabIndex = 25
        Me.ed등록자.TabStop = False
        Me.ed등록자.Text = "TextBox1"
        '
        'ed수정자
        '
        Me.ed수정자.Location = New System.Drawing.Point(168, 48)
        Me.ed수정자.MaxLength = 32
        Me.ed수정자.Name = "ed수정자"
        Me.ed수정자.ReadOnly = True
        Me.ed수정자.Size = New System.Drawing.Size(56, 21)
        Me.ed수정자.TabIndex = 25
        Me.ed수정자.TabStop = False
        Me.ed수정자.Text = "TextBox1"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 51)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "수정일자:"
        '
        'dt수정일자
        '
        Me.dt수정일자.Enabled = False
        Me.dt수정일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt수정일자.Location = New System.Drawing.Point(80, 48)
        Me.dt수정일자.Name = "dt수정일자"
        Me.dt수정일자.Size = New System.Drawing.Size(88, 21)
        Me.dt수정일자.TabIndex = 23
        Me.dt수정일자.TabStop = False
        '
        'ed폐기자
        '
        Me.ed폐기자.Location = New System.Drawing.Point(168, 72)
        Me.ed폐기자.MaxLength = 32
        Me.ed폐기자.Name = "ed폐기자"
        Me.ed폐기자.ReadOnly = True
        Me.ed폐기자.Size = New System.Drawing.Size(56, 21)
        Me.ed폐기자.TabIndex = 25
        Me.ed폐기자.TabStop = False
        Me.ed폐기자.Text = "TextBox1"
        Me.ed폐기자.Visible = False
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 75)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "폐기일자:"
        Me.Label22.Visible = False
        '
        'dt폐기일자
        '
        Me.dt폐기일자.Enabled = False
        Me.dt폐기일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt폐기일자.Location = New System.Drawing.Point(80, 72)
        Me.dt폐기일자.Name = "dt폐기일자"
        Me.dt폐기일자.Size = New System.Drawing.Size(88, 21)
        Me.dt폐기일자.TabIndex = 23
        Me.dt폐기일자.TabStop = False
        Me.dt폐기일자.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pm삭제
        '
        Me.pm삭제.Enabled = False
        Me.pm삭제.Index = 4
        Me.pm삭제.Text = "폐기"
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "신규"
        '
        'pm수정
        '
        Me.pm수정.Index = 1
        Me.pm수정.Text = "수정"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label36)
        Me.pnl검색조건.Controls.Add(Me.Label64)
        Me.pnl검색조건.Controls.Add(Me.cb검색항목)
        Me.pnl검색조건.Controls.Add(Me.rb전체)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.rb재직)
        Me.pnl검색조건.Controls.Add(Me.rb퇴사)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 53)
        Me.pnl검색조건.TabIndex = 32
        Me.pnl검색조건.TabStop = False
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn검색.Location = New System.Drawing.Point(688, 16)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(64, 28)
        Me.btn검색.TabIndex = 22
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(572, 행자료_개수)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(112, 21)
        Me.sed검색어.TabIndex = 21
        Me.sed검색어.Text = ""
        Me.ToolTip1.SetToolTip(Me.sed검색어, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처" & _
                "코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(504, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(60, 행자료_개수)
        Me.Label36.TabIndex = 105
        Me.Label36.Text = "검색어:"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Location = New System.Drawing.Point(316, 24)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(64, 행자료_개수)
        Me.Label64.TabIndex = 106
        Me.Label64.Text = "검색항목:"
        '
        'cb검색항목
        '
        Me.cb검색항목.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb검색항목.Items.AddRange(New Object() {"아이디", "직원번호", "직원명", "부서장", "주민번호", "전화번호", "휴대전화", "회사전화", "비고"})
        Me.cb검색항목.Location = New System.Drawing.Point(384, 행자료_개수)
        Me.cb검색항목.Name = "cb검색항목"
        Me.cb검색항목.Size = New System.Drawing.Size(100, 행자료_개수)
        Me.cb검색항목.TabIndex = 행자료_개수
        '
        'rb전체
        '
        Me.rb전체.Checked = True
        Me.rb전체.Location = New System.Drawing.Point(16, 행자료_개수)
        Me.rb전체.Name = "rb전체"
        Me.rb전체.Size = New System.Drawing.Size(56, 행자료_개수)
        Me.rb전체.TabIndex = 1
        Me.rb전체.TabStop = True
        Me.rb전체.Text = "전체"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(212, 행자료_개수)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(96, 행자료_개수)
        Me.schk폐기여부.TabIndex = 10
        Me.schk폐기여부.Text = "폐기된 자료"
        '
        'rb재직
        '
        Me.rb재직.Location = New System.Drawing.Point(72, 행자료_개수)
        Me.rb재직.Name = "rb재직"
        Me.rb재직.Size = New System.Drawing.Size(56, 행자료_개수)
        Me.rb재직.TabIndex = 2
        Me.rb재직.Text = "재직"
        '
        'rb퇴사
        '
        Me.rb퇴사.Location = New System.Drawing.Point(132, 행자료_개수)
        Me.rb퇴사.Name = "rb퇴사"
        Me.rb퇴사.Size = New System.Drawing.Size(56, 행자료_개수)
        Me.rb퇴사.TabIndex = 3
        Me.rb퇴사.Text = "퇴사"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 583)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1016, 22)
        Me.StatusBar1.TabIndex = 30
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnlInputItem
        '
        Me.pnlInputItem.Controls.Add(Me.Panel1)
        Me.pnlInputItem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInputItem.Location = New System.Drawing.Point(0, 547)
        Me.pnlInputItem.Name = "pnlInputItem"
        Me.pnlInputItem.Size = New System.Drawing.Size(1016, 36)
        Me.pnlInputItem.TabIndex = 31
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnAppend)
        Me.Panel1.Controls.Add(Me.btnWrite)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(804, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(212, 36)
        Me.Panel1.TabIndex = 36
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnAppend.Location = New System.Drawing.Point(24, 8)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 1
        Me.btnAppend.Text = "추가(F12)"
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnWrite.Location = New System.Drawing.Point(112, 8)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 2
        Me.btnWrite.Text = "저장(F12)"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.pm수정, Me.pm조회, Me.MenuItem5, Me.pm삭제})
        '
        'pm조회
        '
        Me.pm조회.Index = 2
        Me.pm조회.Text = "조회"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 행자료_개수
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "utbm1"
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, StateButtonTool3, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = 6
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool7.SharedProps.Caption = "폐기(F4)"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool8.SharedProps.Caption = "엑셀저장"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool9.SharedProps.Caption = "명세서(F9)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool10.SharedProps.Caption = "계산서(F10)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool11.SharedProps.Caption = "기초잔액등록"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool12.SharedProps.Caption = "닫기"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance8.Image = 5
        PopupMenuTool1.SharedProps.AppearancesSmall.Appearance = Appearance8
        PopupMenuTool1.SharedProps.Caption = "신규"
        PopupMenuTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        ButtonTool24.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25})
        Appearance9.ForeColor = System.Drawing.Color.Red
        ButtonTool26.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool26.SharedProps.Caption = "입금전표"
        ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Appearance10.ForeColor = System.Drawing.Color.Blue
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool27.SharedProps.Caption = "출금전표"
        ButtonTool27.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        ButtonTool28.SharedProps.Caption = "매입전표"
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        ButtonTool29.SharedProps.Caption = "매출전표"
        ButtonTool29.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool30.SharedProps.Caption = "대체전표"
        ButtonTool31.SharedProps.Caption = "AS입고"
        ButtonTool32.SharedProps.Caption = "AS출고"
        ButtonTool33.SharedProps.Caption = "AS교체"
        ButtonTool34.SharedProps.Caption = "AS선출고"
        ButtonTool35.SharedProps.Caption = "데모수탁"
        ButtonTool36.SharedProps.Caption = "데모위탁"
        ButtonTool37.SharedProps.Caption = "판매수탁"
        ButtonTool38.SharedProps.Caption = "판매위탁"
        ButtonTool39.SharedProps.Caption = "재고조정"
        Appearance11.Image = 5
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool40.SharedProps.Caption = "신규"
        ButtonTool40.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool41.SharedProps.Caption = "인쇄(F9)"
        ButtonTool41.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool42.SharedProps.Caption = "기초잔액집계"
        ButtonTool42.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool43.SharedProps.Caption = "미리보기"
        ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance15
        StateButtonTool4.SharedProps.Caption = "신규(CTRL+N)"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance16.Image = 7
        StateButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance16
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance17
        StateButtonTool5.SharedProps.Caption = "수정(Ent)"
        StateButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance18
        StateButtonTool6.SharedProps.Caption = "조회(Spc)"
        StateButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance19.Image = CType(resources.GetObject("Appearance19.Image"), Object)
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool44.SharedProps.Caption = "직급"
        ButtonTool44.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance20.Image = CType(resources.GetObject("Appearance20.Image"), Object)
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool45.SharedProps.Caption = "부서"
        ButtonTool45.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, PopupMenuTool1, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, StateButtonTool4, StateButtonTool5, StateButtonTool6, ButtonTool44, ButtonTool45})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 583)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 556)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 556)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(66, 66)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'MainTabControl
        '
        Appearance21.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainTabControl.Appearance = Appearance21
        Me.MainTabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.MainTabControl.Controls.Add(Me.tp기본정보)
        Me.MainTabControl.Controls.Add(Me.tp자료속성)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainTabControl.Location = New System.Drawing.Point(0, 311)
        Me.MainTabControl.Name = "tc1"
        Me.MainTabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.MainTabControl.Size = New System.Drawing.Size(1016, 236)
        Me.MainTabControl.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.MainTabControl.TabIndex = 37
        UltraTab1.Key = "기본정보"
        UltraTab1.TabPage = Me.tp기본정보
        UltraTab1.Text = "기본 정보"
        UltraTab2.Key = "자료속성"
        UltraTab2.TabPage = Me.tp자료속성
        UltraTab2.Text = "자료 속성"
        Me.MainTabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.MainTabControl.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1012, 213)
        '
        'spread직원마스터
        '
        Me.spread직원마스터.ContextMenu = Me.ContextMenu1
        Me.spread직원마스터.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread직원마스터.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread직원마스터.Location = New System.Drawing.Point(0, 80)
        Me.spread직원마스터.Name = "spread직원마스터"
        Me.spread직원마스터.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread직원마스터_Sheet1})
        Me.spread직원마스터.Size = New System.Drawing.Size(1016, 231)
        Me.spread직원마스터.TabIndex = 10
        '
        'spread직원마스터_Sheet1
        '
        Me.spread직원마스터_Sheet1.Reset()
        Me.spread직원마스터_Sheet1.ColumnCount = 28
        Me.spread직원마스터_Sheet1.RowCount = 1
        Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatString = "G"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 7).Text = "홍길동"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(cul.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 9).ParseFormatString = "yyyy-MM-dd"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 9).Text = "2004-12-12"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(cul.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 11).ParseFormatString = "yyyy-MM-dd"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 11).Text = "2010-02-28"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 12).ParseFormatString = "G"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 12).Text = "123456-1234567"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(cul.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 13).ParseFormatString = "yyyy-MM-dd"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 13).Text = "2010-02-28"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(cul.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 14).ParseFormatString = "G"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 14).Text = "1234-1234-1234"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 15).ParseFormatString = "G"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 15).Text = "123-1234-1234"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 16).ParseFormatString = "G"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 16).Text = "123-123"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용자아이디"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사용자암호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "직원번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "직원명"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "직급"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "직책"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "부서"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "부서장"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "사용권한"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "입사일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "재직여부"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "퇴사일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "주민번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "생일"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "전화번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "긴급연락처"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "우편번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "주소"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "전자우편"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "은행"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "급여통장"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "비고"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "폐기여부"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "등록일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "등록자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "최종수정일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "최종수정자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "ID"
        Me.spread직원마스터_Sheet1.ColumnHeader.Rows.Get(0).Height = 31.0!
        Me.spread직원마스터_Sheet1.Columns.Get(0).Label = "사용자아이디"
        Me.spread직원마스터_Sheet1.Columns.Get(0).Width = 101.0!
        Me.spread직원마스터_Sheet1.Columns.Get(1).Label = "사용자암호"
        Me.spread직원마스터_Sheet1.Columns.Get(1).Width = 87.0!
        Me.spread직원마스터_Sheet1.Columns.Get(2).Label = "직원번호"
        Me.spread직원마스터_Sheet1.Columns.Get(2).Width = 111.0!
        Me.spread직원마스터_Sheet1.Columns.Get(3).Label = "직원명"
        Me.spread직원마스터_Sheet1.Columns.Get(3).Width = 74.0!
        Me.spread직원마스터_Sheet1.Columns.Get(8).Label = "사용권한"
        Me.spread직원마스터_Sheet1.Columns.Get(8).Width = 94.0!
        Me.spread직원마스터_Sheet1.Columns.Get(9).Label = "입사일자"
        Me.spread직원마스터_Sheet1.Columns.Get(9).Width = 71.0!
        Me.spread직원마스터_Sheet1.Columns.Get(10).Label = "재직여부"
        Me.spread직원마스터_Sheet1.Columns.Get(10).Width = 39.0!
        Me.spread직원마스터_Sheet1.Columns.Get(11).Label = "퇴사일자"
        Me.spread직원마스터_Sheet1.Columns.Get(11).Width = 70.0!
        Me.spread직원마스터_Sheet1.Columns.Get(12).Label = "주민번호"
        Me.spread직원마스터_Sheet1.Columns.Get(12).Width = 101.0!
        Me.spread직원마스터_Sheet1.Columns.Get(13).Label = "생일"
        Me.spread직원마스터_Sheet1.Columns.Get(13).Width = 70.0!
        Me.spread직원마스터_Sheet1.Columns.Get(14).Label = "전화번호"
        Me.spread직원마스터_Sheet1.Columns.Get(14).Width = 104.0!
        Me.spread직원마스터_Sheet1.Columns.Get(15).Label = "긴급연락처"
        Me.spread직원마스터_Sheet1.Columns.Get(15).Width = 97.0!
        Me.spread직원마스터_Sheet1.Columns.Get(16).Label = "우편번호"
        Me.spread직원마스터_Sheet1.Columns.Get(16).Width = 54.0!
        Me.spread직원마스터_Sheet1.Columns.Get(17).Label = "주소"
        Me.spread직원마스터_Sheet1.Columns.Get(17).Width = 106.0!
        Me.spread직원마스터_Sheet1.Columns.Get(18).Label = "전자우편"
        Me.spread직원마스터_Sheet1.Columns.Get(18).Width = 98.0!
        Me.spread직원마스터_Sheet1.Columns.Get(19).Label = "은행"
        Me.spread직원마스터_Sheet1.Columns.Get(19).Width = 82.0!
        Me.spread직원마스터_Sheet1.Columns.Get(20).Label = "급여통장"
        Me.spread직원마스터_Sheet1.Columns.Get(20).Width = 138.0!
        Me.spread직원마스터_Sheet1.Columns.Get(22).Label = "폐기여부"
        Me.spread직원마스터_Sheet1.Columns.Get(22).Width = 36.0!
        Me.spread직원마스터_Sheet1.Columns.Get(23).Label = "등록일자"
        Me.spread직원마스터_Sheet1.Columns.Get(23).Width = 118.0!
        Me.spread직원마스터_Sheet1.Columns.Get(25).Label = "최종수정일자"
        Me.spread직원마스터_Sheet1.Columns.Get(25).Width = 112.0!
        Me.spread직원마스터_Sheet1.Columns.Get(26).Label = "최종수정자"
        Me.spread직원마스터_Sheet1.Columns.Get(26).Width = 72.0!
        Me.spread직원마스터_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread직원마스터_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread직원마스터_Sheet1.SheetName = "Sheet1"
        '
        'EmployeeMasterForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 605)
        Me.Controls.Add(Me.spread직원마스터)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.pnlInputItem)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6500"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ScreenId
        Me.tp기본정보.ResumeLayout(False)
        CType(Me.cb직원부서장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb직원사용권한, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb직원직급, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb직원부서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb직원은행코드, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb권한그룹코드, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp자료속성.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.pnl검색조건.ResumeLayout(False)
        Me.pnlInputItem.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabControl.ResumeLayout(False)
        CType(Me.spread직원마스터, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread직원마스터_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
