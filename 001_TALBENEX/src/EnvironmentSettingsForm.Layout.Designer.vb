Partial Public Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CultureInfo17 As New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EnvironmentSettingsForm))
        Dim cboEdit2 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit3 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit4 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit6 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit7 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit8 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit9 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit10 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim cboEdit11 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim utcMain_Tab As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab51 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim utUserTab As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim utUserTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ultraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ultraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ultraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ultraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim ultraTab14 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        UltraTab51 = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.utp회사정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ed전화 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.ed긴급전화 = New System.Windows.Forms.TextBox
        Me.ed사업자번호 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed팩스 = New System.Windows.Forms.TextBox
        Me.ed상호 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed대표자 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed우편번호 = New System.Windows.Forms.TextBox
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed업태 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed업종 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed주요품목 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ed홈페이지 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed전자우편 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.utp지역환경 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread개인환경 = New FarPoint.Win.Spread.FpSpread
        Me.spread개인환경_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.llb기존만상DB연결하기 = New System.Windows.Forms.LinkLabel
        Me.llb만상DB분리하기 = New System.Windows.Forms.LinkLabel
        Me.llb분리DB파일명변경 = New System.Windows.Forms.LinkLabel
        Me.llb자료복원 = New System.Windows.Forms.LinkLabel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkDB생성포함 = New System.Windows.Forms.CheckBox
        Me.btn테이블생성 = New Infragistics.Win.Misc.UltraButton
        Me.edDB_UID = New System.Windows.Forms.TextBox
        Me.btn연결테스트 = New Infragistics.Win.Misc.UltraButton
        Me.lbDB서버포트 = New System.Windows.Forms.Label
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pmDB서버암호변경 = New System.Windows.Forms.MenuItem
        Me.pmDB서버포트변경 = New System.Windows.Forms.MenuItem
        Me.edDB_포트 = New System.Windows.Forms.TextBox
        Me.btn기본값 = New Infragistics.Win.Misc.UltraButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.lbDB서버암호 = New System.Windows.Forms.Label
        Me.llbDB서버포트보기 = New System.Windows.Forms.LinkLabel
        Me.llbDB서버암호보기 = New System.Windows.Forms.LinkLabel
        Me.DbPasswordTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.edDB소유자_사업장정보 = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.edDB명_사업장정보 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.utp공용환경 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread회사환경 = New FarPoint.Win.Spread.FpSpread
        Me.spread회사환경_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.utp상품분류 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread상품분류 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품분류_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.chkDB분리_상품분류 = New System.Windows.Forms.CheckBox
        Me.edDB명_상품분류 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.edDB소유자_상품분류 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.ed테이블명_상품분류 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.utp상품마스터 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread상품마스터 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품마스터_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkDB분리_상품마스터 = New System.Windows.Forms.CheckBox
        Me.edDB명_상품마스터 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.edDB소유자_상품마스터 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed테이블명_상품마스터 = New System.Windows.Forms.TextBox
        Me.utp거래처마스터 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread거래처마스터 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래처마스터_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.chkDB분리_거래처마스터 = New System.Windows.Forms.CheckBox
        Me.edDB명_거래처마스터 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.edDB소유자_거래처마스터 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed테이블명_거래처마스터 = New System.Windows.Forms.TextBox
        Me.utp상품분류가져오기 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread상품분류_가져오기 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품분류_가져오기_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.edDB명_상품분류_가져오기 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.edDB소유자_상품분류_가져오기 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ed테이블명_상품분류_가져오기 = New System.Windows.Forms.TextBox
        Me.utp상품정보가져오기 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread상품마스터_가져오기 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품마스터_가져오기_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.edDB명_상품마스터_가져오기 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.edDB소유자_상품마스터_가져오기 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.ed테이블명_상품마스터_가져오기 = New System.Windows.Forms.TextBox
        Me.utp사용자인증 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.llb인증키요청 = New System.Windows.Forms.LinkLabel
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.ed인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.btn인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.utp플러그인인증 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.edG마켓인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.btnG마켓인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.ed다나와인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.btn다나와인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.ed에누리인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.btn에누리인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.ed독립몰인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.btn독립몰인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.btn디어몰인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.ed디어몰인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.edAS관리인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lbStatus = New System.Windows.Forms.Label
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.btn적용 = New Infragistics.Win.Misc.UltraButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SettingsTabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ed담당부서명 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.ed담당자명 = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.ed담당자전화번호 = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.ed담당자이메일 = New System.Windows.Forms.TextBox
        Me.utp회사정보.SuspendLayout()
        Me.utp지역환경.SuspendLayout()
        CType(Me.spread개인환경, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread개인환경_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.utp공용환경.SuspendLayout()
        CType(Me.spread회사환경, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread회사환경_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.utp상품분류.SuspendLayout()
        CType(Me.spread상품분류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품분류_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.utp상품마스터.SuspendLayout()
        CType(Me.spread상품마스터, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품마스터_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.utp거래처마스터.SuspendLayout()
        CType(Me.spread거래처마스터, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread거래처마스터_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.utp상품분류가져오기.SuspendLayout()
        CType(Me.spread상품분류_가져오기, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품분류_가져오기_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.utp상품정보가져오기.SuspendLayout()
        CType(Me.spread상품마스터_가져오기, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품마스터_가져오기_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.utp사용자인증.SuspendLayout()
        CType(Me.ed인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.utp플러그인인증.SuspendLayout()
        CType(Me.edG마켓인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed다나와인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed에누리인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed독립몰인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed디어몰인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edAS관리인증키, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.SettingsTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SettingsTabControl.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'utp회사정보
        '
        Me.utp회사정보.Controls.Add(Me.GroupBox5)
        Me.utp회사정보.Controls.Add(Me.ed전화)
        Me.utp회사정보.Controls.Add(Me.Label27)
        Me.utp회사정보.Controls.Add(Me.ed긴급전화)
        Me.utp회사정보.Controls.Add(Me.ed사업자번호)
        Me.utp회사정보.Controls.Add(Me.Label28)
        Me.utp회사정보.Controls.Add(Me.Label1)
        Me.utp회사정보.Controls.Add(Me.ed팩스)
        Me.utp회사정보.Controls.Add(Me.ed상호)
        Me.utp회사정보.Controls.Add(Me.Label30)
        Me.utp회사정보.Controls.Add(Me.Label2)
        Me.utp회사정보.Controls.Add(Me.ed대표자)
        Me.utp회사정보.Controls.Add(Me.Label29)
        Me.utp회사정보.Controls.Add(Me.Label3)
        Me.utp회사정보.Controls.Add(Me.ed우편번호)
        Me.utp회사정보.Controls.Add(Me.ed비고)
        Me.utp회사정보.Controls.Add(Me.Label4)
        Me.utp회사정보.Controls.Add(Me.ed주소)
        Me.utp회사정보.Controls.Add(Me.Label5)
        Me.utp회사정보.Controls.Add(Me.ed업태)
        Me.utp회사정보.Controls.Add(Me.Label6)
        Me.utp회사정보.Controls.Add(Me.ed업종)
        Me.utp회사정보.Controls.Add(Me.Label7)
        Me.utp회사정보.Controls.Add(Me.Label8)
        Me.utp회사정보.Controls.Add(Me.ed주요품목)
        Me.utp회사정보.Controls.Add(Me.Label9)
        Me.utp회사정보.Controls.Add(Me.ed홈페이지)
        Me.utp회사정보.Controls.Add(Me.Label19)
        Me.utp회사정보.Controls.Add(Me.ed전자우편)
        Me.utp회사정보.Controls.Add(Me.Label20)
        Me.utp회사정보.Controls.Add(Me.Label33)
        Me.utp회사정보.Controls.Add(Me.Label34)
        Me.utp회사정보.Location = New System.Drawing.Point(2, 41)
        Me.utp회사정보.Name = "utp회사정보"
        Me.utp회사정보.Size = New System.Drawing.Size(1014, 531)
        '
        'ed전화
        '
        Me.ed전화.Location = New System.Drawing.Point(112, 176)
        Me.ed전화.Name = "ed전화"
        Me.ed전화.Size = New System.Drawing.Size(144, 21)
        Me.ed전화.TabIndex = 6
        Me.ed전화.Text = "TextBox1"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(24, 180)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(64, 16)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "전화:"
        '
        'ed긴급전화
        '
        Me.ed긴급전화.Location = New System.Drawing.Point(112, 200)
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.Size = New System.Drawing.Size(144, 21)
        Me.ed긴급전화.TabIndex = 7
        Me.ed긴급전화.Text = "TextBox1"
        '
        'ed사업자번호
        '
        Me.ed사업자번호.Location = New System.Drawing.Point(112, 56)
        Me.ed사업자번호.Name = "ed사업자번호"
        Me.ed사업자번호.Size = New System.Drawing.Size(144, 21)
        Me.ed사업자번호.TabIndex = 1
        Me.ed사업자번호.Text = "TextBox1"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(24, 204)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 16)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "긴급전화:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(24, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "사업자번호:"
        '
        'ed팩스
        '
        Me.ed팩스.Location = New System.Drawing.Point(112, 224)
        Me.ed팩스.Name = "ed팩스"
        Me.ed팩스.Size = New System.Drawing.Size(144, 21)
        Me.ed팩스.TabIndex = 8
        Me.ed팩스.Text = "TextBox1"
        '
        'ed상호
        '
        Me.ed상호.Location = New System.Drawing.Point(112, 80)
        Me.ed상호.Name = "ed상호"
        Me.ed상호.Size = New System.Drawing.Size(144, 21)
        Me.ed상호.TabIndex = 2
        Me.ed상호.Text = "TextBox1"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(24, 372)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 16)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "비고:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(24, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "상호:"
        '
        'ed대표자
        '
        Me.ed대표자.Location = New System.Drawing.Point(112, 104)
        Me.ed대표자.Name = "ed대표자"
        Me.ed대표자.Size = New System.Drawing.Size(144, 21)
        Me.ed대표자.TabIndex = 3
        Me.ed대표자.Text = "TextBox1"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(24, 228)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 16)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "팩스:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(24, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "대표자:"
        '
        'ed우편번호
        '
        Me.ed우편번호.Location = New System.Drawing.Point(112, 128)
        Me.ed우편번호.Name = "ed우편번호"
        Me.ed우편번호.Size = New System.Drawing.Size(144, 21)
        Me.ed우편번호.TabIndex = 4
        Me.ed우편번호.Text = "TextBox1"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(112, 368)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(424, 21)
        Me.ed비고.TabIndex = 14
        Me.ed비고.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(24, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "우편번호:"
        '
        'ed주소
        '
        Me.ed주소.Location = New System.Drawing.Point(112, 152)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.Size = New System.Drawing.Size(424, 21)
        Me.ed주소.TabIndex = 5
        Me.ed주소.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(24, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "주소:"
        '
        'ed업태
        '
        Me.ed업태.Location = New System.Drawing.Point(112, 248)
        Me.ed업태.Name = "ed업태"
        Me.ed업태.Size = New System.Drawing.Size(424, 21)
        Me.ed업태.TabIndex = 9
        Me.ed업태.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(24, 252)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "업태:"
        '
        'ed업종
        '
        Me.ed업종.Location = New System.Drawing.Point(112, 272)
        Me.ed업종.Name = "ed업종"
        Me.ed업종.Size = New System.Drawing.Size(424, 21)
        Me.ed업종.TabIndex = 10
        Me.ed업종.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(24, 276)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "업종:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(24, 300)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "주요품목:"
        '
        'ed주요품목
        '
        Me.ed주요품목.Location = New System.Drawing.Point(112, 296)
        Me.ed주요품목.Name = "ed주요품목"
        Me.ed주요품목.Size = New System.Drawing.Size(424, 21)
        Me.ed주요품목.TabIndex = 11
        Me.ed주요품목.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(24, 324)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "홈페이지:"
        '
        'ed홈페이지
        '
        Me.ed홈페이지.Location = New System.Drawing.Point(112, 320)
        Me.ed홈페이지.Name = "ed홈페이지"
        Me.ed홈페이지.Size = New System.Drawing.Size(424, 21)
        Me.ed홈페이지.TabIndex = 12
        Me.ed홈페이지.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(264, 60)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(256, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "% 개인사용자는 000-00-00000을 입력합니다."
        '
        'ed전자우편
        '
        Me.ed전자우편.Location = New System.Drawing.Point(112, 344)
        Me.ed전자우편.Name = "ed전자우편"
        Me.ed전자우편.Size = New System.Drawing.Size(424, 21)
        Me.ed전자우편.TabIndex = 13
        Me.ed전자우편.Text = "TextBox1"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(24, 348)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "전자우편:"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.Location = New System.Drawing.Point(264, 84)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(492, 16)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "% 사업자번호와 상호는 인증키 발행 및 비교에 사용되므로 정확하게 입력합니다."
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("굴림체", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(24, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(672, 16)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "% 회사정보는 거래명세서 및 세금계산서 출력 시 사용되므로 각 항목을 모두 입력합니다."
        '
        'utp지역환경
        '
        Me.utp지역환경.Controls.Add(Me.spread개인환경)
        Me.utp지역환경.Controls.Add(Me.Panel1)
        Me.utp지역환경.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp지역환경.Name = "utp지역환경"
        Me.utp지역환경.Size = New System.Drawing.Size(1014, 531)
        '
        'spread개인환경
        '
        Me.spread개인환경.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread개인환경.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread개인환경.Location = New System.Drawing.Point(0, 136)
        Me.spread개인환경.Name = "spread개인환경"
        Me.spread개인환경.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread개인환경_Sheet1})
        Me.spread개인환경.Size = New System.Drawing.Size(1014, 395)
        Me.spread개인환경.TabIndex = 20
        Me.spread개인환경.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread개인환경_Sheet1
        '
        Me.spread개인환경_Sheet1.Reset()
        Me.spread개인환경_Sheet1.ColumnCount = 4
        Me.spread개인환경_Sheet1.RowCount = 36
        Me.spread개인환경_Sheet1.Cells.Get(0, 0).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(0, 0).Text = "DB종류"
        cboEdit2.Items = New String() {"MSSQL", "MYSQL", "ORACLE", "MDB"}
        Me.spread개인환경_Sheet1.Cells.Get(0, 1).CellType = cboEdit2
        Me.spread개인환경_Sheet1.Cells.Get(1, 0).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(1, 0).Text = "DB서버"
        Me.spread개인환경_Sheet1.Cells.Get(1, 1).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(1, 1).Text = "localhost\ManSang"
        Me.spread개인환경_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(2, 0).Text = "DB명"
        Me.spread개인환경_Sheet1.Cells.Get(2, 1).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(2, 1).Text = "ManSang"
        Me.spread개인환경_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(3, 0).Text = "출력문서폴더"
        Me.spread개인환경_Sheet1.Cells.Get(3, 1).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(3, 1).Text = "C:\만상출력문서폴더"
        Me.spread개인환경_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(4, 0).Text = "환경설정여부"
        cboEdit3.Items = New String() {"True", "False"}
        Me.spread개인환경_Sheet1.Cells.Get(4, 1).CellType = cboEdit3
        Me.spread개인환경_Sheet1.Cells.Get(4, 1).Text = "True"
        Me.spread개인환경_Sheet1.Cells.Get(5, 0).ParseFormatString = "G"
        Me.spread개인환경_Sheet1.Cells.Get(5, 0).Text = "환경재설정여부"
        cboEdit4.Items = New String() {"True", "False"}
        Me.spread개인환경_Sheet1.Cells.Get(5, 1).CellType = cboEdit4
        Me.spread개인환경_Sheet1.Cells.Get(5, 1).Text = "True"
        Me.spread개인환경_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "변수"
        Me.spread개인환경_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "값"
        Me.spread개인환경_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "Local"
        Me.spread개인환경_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "CanWrite"
        Me.spread개인환경_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread개인환경_Sheet1.Columns.Get(0).Label = "변수"
        Me.spread개인환경_Sheet1.Columns.Get(0).Locked = True
        Me.spread개인환경_Sheet1.Columns.Get(0).Width = 240.0!
        Me.spread개인환경_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spread개인환경_Sheet1.Columns.Get(1).Label = "값"
        Me.spread개인환경_Sheet1.Columns.Get(1).Width = 420.0!
        Me.spread개인환경_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread개인환경_Sheet1.SheetName = "Sheet1"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1014, 136)
        Me.Panel1.TabIndex = 8
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.llb기존만상DB연결하기)
        Me.GroupBox4.Controls.Add(Me.llb만상DB분리하기)
        Me.GroupBox4.Controls.Add(Me.llb분리DB파일명변경)
        Me.GroupBox4.Controls.Add(Me.llb자료복원)
        Me.GroupBox4.Location = New System.Drawing.Point(636, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 112)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "부가 기능"
        '
        'llb기존만상DB연결하기
        '
        Me.llb기존만상DB연결하기.Location = New System.Drawing.Point(20, 52)
        Me.llb기존만상DB연결하기.Name = "llb기존만상DB연결하기"
        Me.llb기존만상DB연결하기.Size = New System.Drawing.Size(108, 16)
        Me.llb기존만상DB연결하기.TabIndex = 10
        Me.llb기존만상DB연결하기.TabStop = True
        Me.llb기존만상DB연결하기.Text = "기존 만상DB 연결"
        '
        'llb만상DB분리하기
        '
        Me.llb만상DB분리하기.Location = New System.Drawing.Point(20, 76)
        Me.llb만상DB분리하기.Name = "llb만상DB분리하기"
        Me.llb만상DB분리하기.Size = New System.Drawing.Size(108, 16)
        Me.llb만상DB분리하기.TabIndex = 11
        Me.llb만상DB분리하기.TabStop = True
        Me.llb만상DB분리하기.Text = "현재 만상DB 분리"
        '
        'llb분리DB파일명변경
        '
        Me.llb분리DB파일명변경.Location = New System.Drawing.Point(136, 76)
        Me.llb분리DB파일명변경.Name = "llb분리DB파일명변경"
        Me.llb분리DB파일명변경.Size = New System.Drawing.Size(128, 16)
        Me.llb분리DB파일명변경.TabIndex = 12
        Me.llb분리DB파일명변경.TabStop = True
        Me.llb분리DB파일명변경.Text = "분리된 DB파일명 변경"
        '
        'llb자료복원
        '
        Me.llb자료복원.Location = New System.Drawing.Point(20, 28)
        Me.llb자료복원.Name = "llb자료복원"
        Me.llb자료복원.Size = New System.Drawing.Size(108, 16)
        Me.llb자료복원.TabIndex = 9
        Me.llb자료복원.TabStop = True
        Me.llb자료복원.Text = "백업된 자료 복원"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkDB생성포함)
        Me.GroupBox3.Controls.Add(Me.btn테이블생성)
        Me.GroupBox3.Controls.Add(Me.edDB_UID)
        Me.GroupBox3.Controls.Add(Me.btn연결테스트)
        Me.GroupBox3.Controls.Add(Me.lbDB서버포트)
        Me.GroupBox3.Controls.Add(Me.edDB_포트)
        Me.GroupBox3.Controls.Add(Me.btn기본값)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.lbDB서버암호)
        Me.GroupBox3.Controls.Add(Me.llbDB서버포트보기)
        Me.GroupBox3.Controls.Add(Me.llbDB서버암호보기)
        Me.GroupBox3.Controls.Add(Me.DbPasswordTextBox)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(396, 108)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DB서버 정보"
        '
        'chkDB생성포함
        '
        Me.chkDB생성포함.Location = New System.Drawing.Point(284, 24)
        Me.chkDB생성포함.Name = "chkDB생성포함"
        Me.chkDB생성포함.Size = New System.Drawing.Size(100, 20)
        Me.chkDB생성포함.TabIndex = 6
        Me.chkDB생성포함.Text = "DB생성 포함"
        Me.ToolTip1.SetToolTip(Me.chkDB생성포함, "Database를 생성할지 여부를 지정합니다. 생성될 DB명은 아래의 DB명에 지정한 것입니다.")
        '
        'btn테이블생성
        '
        Me.btn테이블생성.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn테이블생성.Location = New System.Drawing.Point(284, 72)
        Me.btn테이블생성.Name = "btn테이블생성"
        Me.btn테이블생성.Size = New System.Drawing.Size(100, 24)
        Me.btn테이블생성.TabIndex = 8
        Me.btn테이블생성.Text = "테이블 생성"
        Me.ToolTip1.SetToolTip(Me.btn테이블생성, "DB서버에 필요한 데이터 테이블을 생성합니다.")
        '
        'edDB_UID
        '
        Me.edDB_UID.Location = New System.Drawing.Point(96, 24)
        Me.edDB_UID.Name = "edDB_UID"
        Me.edDB_UID.Size = New System.Drawing.Size(92, 21)
        Me.edDB_UID.TabIndex = 1
        Me.edDB_UID.Text = "TextBox1"
        '
        'btn연결테스트
        '
        Me.btn연결테스트.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn연결테스트.Location = New System.Drawing.Point(284, 44)
        Me.btn연결테스트.Name = "btn연결테스트"
        Me.btn연결테스트.Size = New System.Drawing.Size(100, 24)
        Me.btn연결테스트.TabIndex = 7
        Me.btn연결테스트.Text = "연결 테스트"
        '
        'lbDB서버포트
        '
        Me.lbDB서버포트.ContextMenu = Me.ContextMenu1
        Me.lbDB서버포트.Location = New System.Drawing.Point(16, 76)
        Me.lbDB서버포트.Name = "lbDB서버포트"
        Me.lbDB서버포트.Size = New System.Drawing.Size(80, 16)
        Me.lbDB서버포트.TabIndex = 0
        Me.lbDB서버포트.Text = "DB서버 포트:"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pmDB서버암호변경, Me.pmDB서버포트변경})
        '
        'pmDB서버암호변경
        '
        Me.pmDB서버암호변경.Index = 0
        Me.pmDB서버암호변경.Text = "DB서버 암호 변경"
        '
        'pmDB서버포트변경
        '
        Me.pmDB서버포트변경.Index = 1
        Me.pmDB서버포트변경.Text = "DB서버 포트 변경"
        '
        'edDB_포트
        '
        Me.edDB_포트.Location = New System.Drawing.Point(96, 72)
        Me.edDB_포트.Name = "edDB_포트"
        Me.edDB_포트.Size = New System.Drawing.Size(92, 21)
        Me.edDB_포트.TabIndex = 3
        Me.edDB_포트.Text = "TextBox1"
        '
        'btn기본값
        '
        Me.btn기본값.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn기본값.Location = New System.Drawing.Point(192, 24)
        Me.btn기본값.Name = "btn기본값"
        Me.btn기본값.Size = New System.Drawing.Size(84, 24)
        Me.btn기본값.TabIndex = 4
        Me.btn기본값.Text = "기본값 대입"
        Me.ToolTip1.SetToolTip(Me.btn기본값, "DB서버에 필요한 데이터 테이블을 생성합니다.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "DB서버 ID:"
        '
        'lbDB서버암호
        '
        Me.lbDB서버암호.ContextMenu = Me.ContextMenu1
        Me.lbDB서버암호.Location = New System.Drawing.Point(16, 52)
        Me.lbDB서버암호.Name = "lbDB서버암호"
        Me.lbDB서버암호.Size = New System.Drawing.Size(80, 16)
        Me.lbDB서버암호.TabIndex = 0
        Me.lbDB서버암호.Text = "DB서버 암호:"
        '
        'llbDB서버포트보기
        '
        Me.llbDB서버포트보기.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.llbDB서버포트보기.Location = New System.Drawing.Point(192, 76)
        Me.llbDB서버포트보기.Name = "llbDB서버포트보기"
        Me.llbDB서버포트보기.Size = New System.Drawing.Size(32, 16)
        Me.llbDB서버포트보기.TabIndex = 5
        Me.llbDB서버포트보기.TabStop = True
        Me.llbDB서버포트보기.Text = "???"
        '
        'llbDB서버암호보기
        '
        Me.llbDB서버암호보기.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.llbDB서버암호보기.Location = New System.Drawing.Point(192, 52)
        Me.llbDB서버암호보기.Name = "llbDB서버암호보기"
        Me.llbDB서버암호보기.Size = New System.Drawing.Size(32, 16)
        Me.llbDB서버암호보기.TabIndex = 5
        Me.llbDB서버암호보기.TabStop = True
        Me.llbDB서버암호보기.Text = "???"
        '
        'DbPasswordTextBox
        '
        Me.DbPasswordTextBox.Location = New System.Drawing.Point(96, 48)
        Me.DbPasswordTextBox.Name = "edDB_PWD"
        Me.DbPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.DbPasswordTextBox.Size = New System.Drawing.Size(92, 21)
        Me.DbPasswordTextBox.TabIndex = 2
        Me.DbPasswordTextBox.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.edDB소유자_사업장정보)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.edDB명_사업장정보)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Location = New System.Drawing.Point(428, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 108)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "사업장정보"
        '
        'edDB소유자_사업장정보
        '
        Me.edDB소유자_사업장정보.Location = New System.Drawing.Point(84, 64)
        Me.edDB소유자_사업장정보.Name = "edDB소유자_사업장정보"
        Me.edDB소유자_사업장정보.Size = New System.Drawing.Size(92, 21)
        Me.edDB소유자_사업장정보.TabIndex = 2
        Me.edDB소유자_사업장정보.Text = "TextBox1"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(16, 68)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(68, 16)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "DB소유자:"
        '
        'edDB명_사업장정보
        '
        Me.edDB명_사업장정보.Location = New System.Drawing.Point(84, 32)
        Me.edDB명_사업장정보.Name = "edDB명_사업장정보"
        Me.edDB명_사업장정보.Size = New System.Drawing.Size(92, 21)
        Me.edDB명_사업장정보.TabIndex = 1
        Me.edDB명_사업장정보.Text = "TextBox1"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(16, 36)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(68, 16)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "DB명:"
        '
        'utp공용환경
        '
        Me.utp공용환경.Controls.Add(Me.spread회사환경)
        Me.utp공용환경.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp공용환경.Name = "utp공용환경"
        Me.utp공용환경.Size = New System.Drawing.Size(1014, 531)
        '
        'spread회사환경
        '
        Me.spread회사환경.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread회사환경.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread회사환경.Location = New System.Drawing.Point(0, 0)
        Me.spread회사환경.Name = "spread회사환경"
        Me.spread회사환경.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread회사환경_Sheet1})
        Me.spread회사환경.Size = New System.Drawing.Size(1014, 531)
        Me.spread회사환경.TabIndex = 8
        Me.spread회사환경.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread회사환경_Sheet1
        '
        Me.spread회사환경_Sheet1.Reset()
        Me.spread회사환경_Sheet1.ColumnCount = 4
        Me.spread회사환경_Sheet1.RowCount = 45
        Me.spread회사환경_Sheet1.AutoSortColumns = CType(resources.GetObject("spread회사환경_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread회사환경_Sheet1.Cells.Get(0, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(0, 0).Text = "필드_날짜구분문자"
        Me.spread회사환경_Sheet1.Cells.Get(0, 1).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(0, 1).Text = "`"
        Me.spread회사환경_Sheet1.Cells.Get(1, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(1, 0).Text = "부가세계산여부_매입"
        cboEdit6.Items = New String() {"True", "False"}
        Me.spread회사환경_Sheet1.Cells.Get(1, 1).CellType = cboEdit6
        Me.spread회사환경_Sheet1.Cells.Get(1, 1).Text = "True"
        Me.spread회사환경_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(2, 0).Text = "부가세계산여부"
        cboEdit7.Items = New String() {"True", "False"}
        Me.spread회사환경_Sheet1.Cells.Get(2, 1).CellType = cboEdit7
        Me.spread회사환경_Sheet1.Cells.Get(2, 1).Text = "True"
        Me.spread회사환경_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(3, 0).Text = "부가세율"
        Me.spread회사환경_Sheet1.Cells.Get(3, 1).ParseFormatInfo = CType(CultureInfo17.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread회사환경_Sheet1.Cells.Get(3, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread회사환경_Sheet1.Cells.Get(3, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread회사환경_Sheet1.Cells.Get(3, 1).ParseFormatString = "n"
        Me.spread회사환경_Sheet1.Cells.Get(3, 1).Text = "10"
        Me.spread회사환경_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(4, 0).Text = "부가세포함매입단가"
        cboEdit8.Items = New String() {"True", "False"}
        Me.spread회사환경_Sheet1.Cells.Get(4, 1).CellType = cboEdit8
        Me.spread회사환경_Sheet1.Cells.Get(4, 1).Text = "True"
        Me.spread회사환경_Sheet1.Cells.Get(5, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(5, 0).Text = "부가세포함단가"
        cboEdit1.Items = New String() {"True", "False"}
        Me.spread회사환경_Sheet1.Cells.Get(5, 1).CellType = cboEdit1
        Me.spread회사환경_Sheet1.Cells.Get(5, 1).Text = "True"
        Me.spread회사환경_Sheet1.Cells.Get(6, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(6, 0).Text = "매입단가처리방법"
        cboEdit9.Items = New String() {"매출가격=1", "매출가격/요율=2"}
        Me.spread회사환경_Sheet1.Cells.Get(6, 1).CellType = cboEdit9
        Me.spread회사환경_Sheet1.Cells.Get(6, 1).Text = "매출가격/요율=2"
        Me.spread회사환경_Sheet1.Cells.Get(7, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(7, 0).Text = "매입단가요율"
        Me.spread회사환경_Sheet1.Cells.Get(7, 1).ParseFormatInfo = CType(CultureInfo17.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread회사환경_Sheet1.Cells.Get(7, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread회사환경_Sheet1.Cells.Get(7, 1).ParseFormatString = "N"
        Me.spread회사환경_Sheet1.Cells.Get(7, 1).Text = "1.06"
        Me.spread회사환경_Sheet1.Cells.Get(8, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(8, 0).Text = "일반거래처코드"
        Me.spread회사환경_Sheet1.Cells.Get(8, 1).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(8, 1).Text = "$$일반$$"
        Me.spread회사환경_Sheet1.Cells.Get(9, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(9, 0).Text = "일반거래처명"
        Me.spread회사환경_Sheet1.Cells.Get(9, 1).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(9, 1).Text = "$$일반$$"
        Me.spread회사환경_Sheet1.Cells.Get(10, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(10, 0).Text = "재고조정거래처코드"
        Me.spread회사환경_Sheet1.Cells.Get(10, 1).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(10, 1).Text = "$$재고조정$$"
        Me.spread회사환경_Sheet1.Cells.Get(11, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(11, 0).Text = "재고조정거래처명"
        Me.spread회사환경_Sheet1.Cells.Get(11, 1).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(11, 1).Text = "$$재고조정$$"
        Me.spread회사환경_Sheet1.Cells.Get(12, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(12, 0).Text = "한글IME"
        cboEdit5.Items = New String() {"True", "False"}
        Me.spread회사환경_Sheet1.Cells.Get(12, 1).CellType = cboEdit5
        Me.spread회사환경_Sheet1.Cells.Get(12, 1).Text = "True"
        Me.spread회사환경_Sheet1.Cells.Get(13, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(13, 0).Text = "단일계좌사용"
        cboEdit10.Items = New String() {"True", "False"}
        Me.spread회사환경_Sheet1.Cells.Get(13, 1).CellType = cboEdit10
        Me.spread회사환경_Sheet1.Cells.Get(13, 1).Text = "True"
        Me.spread회사환경_Sheet1.Cells.Get(14, 0).ParseFormatString = "G"
        Me.spread회사환경_Sheet1.Cells.Get(14, 0).Text = "단일카드사용"
        cboEdit11.Items = New String() {"True", "False"}
        Me.spread회사환경_Sheet1.Cells.Get(14, 1).CellType = cboEdit11
        Me.spread회사환경_Sheet1.Cells.Get(14, 1).Text = "True"
        Me.spread회사환경_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "변수"
        Me.spread회사환경_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "값"
        Me.spread회사환경_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "Local"
        Me.spread회사환경_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "CanWrite"
        Me.spread회사환경_Sheet1.Columns.Get(0).AllowAutoSort = True
        Me.spread회사환경_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread회사환경_Sheet1.Columns.Get(0).Label = "변수"
        Me.spread회사환경_Sheet1.Columns.Get(0).Locked = True
        Me.spread회사환경_Sheet1.Columns.Get(0).Width = 240.0!
        Me.spread회사환경_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.spread회사환경_Sheet1.Columns.Get(1).Label = "값"
        Me.spread회사환경_Sheet1.Columns.Get(1).Width = 420.0!
        Me.spread회사환경_Sheet1.Columns.Get(2).Label = "Local"
        Me.spread회사환경_Sheet1.Columns.Get(2).Width = 39.0!
        Me.spread회사환경_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread회사환경_Sheet1.SheetName = "Sheet1"
        '
        'utp상품분류
        '
        Me.utp상품분류.Controls.Add(Me.spread상품분류)
        Me.utp상품분류.Controls.Add(Me.Panel7)
        Me.utp상품분류.Controls.Add(Me.Label22)
        Me.utp상품분류.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp상품분류.Name = "utp상품분류"
        Me.utp상품분류.Size = New System.Drawing.Size(1014, 531)
        '
        'spread상품분류
        '
        Me.spread상품분류.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품분류.Location = New System.Drawing.Point(160, 0)
        Me.spread상품분류.Name = "spread상품분류"
        Me.spread상품분류.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품분류_Sheet1})
        Me.spread상품분류.Size = New System.Drawing.Size(854, 531)
        Me.spread상품분류.TabIndex = 6
        '
        'spread상품분류_Sheet1
        '
        Me.spread상품분류_Sheet1.Reset()
        Me.spread상품분류_Sheet1.ColumnCount = 2
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "대상"
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "원본"
        Me.spread상품분류_Sheet1.Columns.Get(0).Label = "대상"
        Me.spread상품분류_Sheet1.Columns.Get(0).Width = 200.0!
        Me.spread상품분류_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread상품분류_Sheet1.Columns.Get(1).Label = "원본"
        Me.spread상품분류_Sheet1.Columns.Get(1).Locked = True
        Me.spread상품분류_Sheet1.Columns.Get(1).Width = 200.0!
        Me.spread상품분류_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품분류_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품분류_Sheet1.SheetName = "Sheet1"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Transparent
        Me.Panel7.Controls.Add(Me.chkDB분리_상품분류)
        Me.Panel7.Controls.Add(Me.edDB명_상품분류)
        Me.Panel7.Controls.Add(Me.Label26)
        Me.Panel7.Controls.Add(Me.Label31)
        Me.Panel7.Controls.Add(Me.edDB소유자_상품분류)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Controls.Add(Me.ed테이블명_상품분류)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(160, 531)
        Me.Panel7.TabIndex = 7
        '
        'chkDB분리_상품분류
        '
        Me.chkDB분리_상품분류.Enabled = False
        Me.chkDB분리_상품분류.Location = New System.Drawing.Point(16, 8)
        Me.chkDB분리_상품분류.Name = "chkDB분리_상품분류"
        Me.chkDB분리_상품분류.Size = New System.Drawing.Size(68, 24)
        Me.chkDB분리_상품분류.TabIndex = 3
        Me.chkDB분리_상품분류.Text = "DB 분리"
        '
        'edDB명_상품분류
        '
        Me.edDB명_상품분류.Location = New System.Drawing.Point(16, 60)
        Me.edDB명_상품분류.Name = "edDB명_상품분류"
        Me.edDB명_상품분류.ReadOnly = True
        Me.edDB명_상품분류.Size = New System.Drawing.Size(132, 21)
        Me.edDB명_상품분류.TabIndex = 1
        Me.edDB명_상품분류.Text = "TextBox10"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(16, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(112, 20)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "DB 명:"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(16, 92)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(112, 20)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "DB 소유자:"
        '
        'edDB소유자_상품분류
        '
        Me.edDB소유자_상품분류.Location = New System.Drawing.Point(16, 116)
        Me.edDB소유자_상품분류.Name = "edDB소유자_상품분류"
        Me.edDB소유자_상품분류.ReadOnly = True
        Me.edDB소유자_상품분류.Size = New System.Drawing.Size(132, 21)
        Me.edDB소유자_상품분류.TabIndex = 1
        Me.edDB소유자_상품분류.Text = "TextBox10"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(16, 144)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(112, 20)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "테이블명:"
        '
        'ed테이블명_상품분류
        '
        Me.ed테이블명_상품분류.Location = New System.Drawing.Point(16, 168)
        Me.ed테이블명_상품분류.Name = "ed테이블명_상품분류"
        Me.ed테이블명_상품분류.ReadOnly = True
        Me.ed테이블명_상품분류.Size = New System.Drawing.Size(132, 21)
        Me.ed테이블명_상품분류.TabIndex = 1
        Me.ed테이블명_상품분류.Text = "TextBox10"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(244, 164)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(216, 20)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "이 기능은 예약되어 있습니다."
        '
        'utp상품마스터
        '
        Me.utp상품마스터.Controls.Add(Me.spread상품마스터)
        Me.utp상품마스터.Controls.Add(Me.Panel2)
        Me.utp상품마스터.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp상품마스터.Name = "utp상품마스터"
        Me.utp상품마스터.Size = New System.Drawing.Size(1014, 531)
        '
        'spread상품마스터
        '
        Me.spread상품마스터.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품마스터.Location = New System.Drawing.Point(160, 0)
        Me.spread상품마스터.Name = "spread상품마스터"
        Me.spread상품마스터.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품마스터_Sheet1})
        Me.spread상품마스터.Size = New System.Drawing.Size(854, 531)
        Me.spread상품마스터.TabIndex = 0
        '
        'spread상품마스터_Sheet1
        '
        Me.spread상품마스터_Sheet1.Reset()
        Me.spread상품마스터_Sheet1.ColumnCount = 2
        Me.spread상품마스터_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "대상"
        Me.spread상품마스터_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "원본"
        Me.spread상품마스터_Sheet1.Columns.Get(0).Label = "대상"
        Me.spread상품마스터_Sheet1.Columns.Get(0).Width = 200.0!
        Me.spread상품마스터_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread상품마스터_Sheet1.Columns.Get(1).Label = "원본"
        Me.spread상품마스터_Sheet1.Columns.Get(1).Locked = True
        Me.spread상품마스터_Sheet1.Columns.Get(1).Width = 200.0!
        Me.spread상품마스터_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품마스터_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품마스터_Sheet1.SheetName = "Sheet1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.chkDB분리_상품마스터)
        Me.Panel2.Controls.Add(Me.edDB명_상품마스터)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.edDB소유자_상품마스터)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.ed테이블명_상품마스터)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(160, 531)
        Me.Panel2.TabIndex = 1
        '
        'chkDB분리_상품마스터
        '
        Me.chkDB분리_상품마스터.Enabled = False
        Me.chkDB분리_상품마스터.Location = New System.Drawing.Point(16, 8)
        Me.chkDB분리_상품마스터.Name = "chkDB분리_상품마스터"
        Me.chkDB분리_상품마스터.Size = New System.Drawing.Size(68, 24)
        Me.chkDB분리_상품마스터.TabIndex = 2
        Me.chkDB분리_상품마스터.Text = "DB 분리"
        '
        'edDB명_상품마스터
        '
        Me.edDB명_상품마스터.Location = New System.Drawing.Point(16, 60)
        Me.edDB명_상품마스터.Name = "edDB명_상품마스터"
        Me.edDB명_상품마스터.ReadOnly = True
        Me.edDB명_상품마스터.Size = New System.Drawing.Size(132, 21)
        Me.edDB명_상품마스터.TabIndex = 1
        Me.edDB명_상품마스터.Text = "TextBox10"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 20)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "DB 명:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 92)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 20)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "DB 소유자:"
        '
        'edDB소유자_상품마스터
        '
        Me.edDB소유자_상품마스터.Location = New System.Drawing.Point(16, 116)
        Me.edDB소유자_상품마스터.Name = "edDB소유자_상품마스터"
        Me.edDB소유자_상품마스터.ReadOnly = True
        Me.edDB소유자_상품마스터.Size = New System.Drawing.Size(132, 21)
        Me.edDB소유자_상품마스터.TabIndex = 1
        Me.edDB소유자_상품마스터.Text = "TextBox10"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 144)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 20)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "테이블명:"
        '
        'ed테이블명_상품마스터
        '
        Me.ed테이블명_상품마스터.Location = New System.Drawing.Point(16, 168)
        Me.ed테이블명_상품마스터.Name = "ed테이블명_상품마스터"
        Me.ed테이블명_상품마스터.ReadOnly = True
        Me.ed테이블명_상품마스터.Size = New System.Drawing.Size(132, 21)
        Me.ed테이블명_상품마스터.TabIndex = 1
        Me.ed테이블명_상품마스터.Text = "TextBox10"
        '
        'utp거래처마스터
        '
        Me.utp거래처마스터.Controls.Add(Me.spread거래처마스터)
        Me.utp거래처마스터.Controls.Add(Me.Panel3)
        Me.utp거래처마스터.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp거래처마스터.Name = "utp거래처마스터"
        Me.utp거래처마스터.Size = New System.Drawing.Size(1014, 531)
        '
        'spread거래처마스터
        '
        Me.spread거래처마스터.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처마스터.Location = New System.Drawing.Point(160, 0)
        Me.spread거래처마스터.Name = "spread거래처마스터"
        Me.spread거래처마스터.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처마스터_Sheet1})
        Me.spread거래처마스터.Size = New System.Drawing.Size(854, 531)
        Me.spread거래처마스터.TabIndex = 2
        '
        'spread거래처마스터_Sheet1
        '
        Me.spread거래처마스터_Sheet1.Reset()
        Me.spread거래처마스터_Sheet1.ColumnCount = 2
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "대상"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "원본"
        Me.spread거래처마스터_Sheet1.Columns.Get(0).Label = "대상"
        Me.spread거래처마스터_Sheet1.Columns.Get(0).Width = 200.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread거래처마스터_Sheet1.Columns.Get(1).Label = "원본"
        Me.spread거래처마스터_Sheet1.Columns.Get(1).Locked = True
        Me.spread거래처마스터_Sheet1.Columns.Get(1).Width = 200.0!
        Me.spread거래처마스터_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread거래처마스터_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread거래처마스터_Sheet1.SheetName = "Sheet1"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.chkDB분리_거래처마스터)
        Me.Panel3.Controls.Add(Me.edDB명_거래처마스터)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Controls.Add(Me.edDB소유자_거래처마스터)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.ed테이블명_거래처마스터)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(160, 531)
        Me.Panel3.TabIndex = 3
        '
        'chkDB분리_거래처마스터
        '
        Me.chkDB분리_거래처마스터.Enabled = False
        Me.chkDB분리_거래처마스터.Location = New System.Drawing.Point(16, 8)
        Me.chkDB분리_거래처마스터.Name = "chkDB분리_거래처마스터"
        Me.chkDB분리_거래처마스터.Size = New System.Drawing.Size(68, 24)
        Me.chkDB분리_거래처마스터.TabIndex = 2
        Me.chkDB분리_거래처마스터.Text = "DB 분리"
        '
        'edDB명_거래처마스터
        '
        Me.edDB명_거래처마스터.Location = New System.Drawing.Point(16, 60)
        Me.edDB명_거래처마스터.Name = "edDB명_거래처마스터"
        Me.edDB명_거래처마스터.ReadOnly = True
        Me.edDB명_거래처마스터.Size = New System.Drawing.Size(132, 21)
        Me.edDB명_거래처마스터.TabIndex = 1
        Me.edDB명_거래처마스터.Text = "TextBox10"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 20)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "DB 명:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 92)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 20)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "DB 소유자:"
        '
        'edDB소유자_거래처마스터
        '
        Me.edDB소유자_거래처마스터.Location = New System.Drawing.Point(16, 116)
        Me.edDB소유자_거래처마스터.Name = "edDB소유자_거래처마스터"
        Me.edDB소유자_거래처마스터.ReadOnly = True
        Me.edDB소유자_거래처마스터.Size = New System.Drawing.Size(132, 21)
        Me.edDB소유자_거래처마스터.TabIndex = 1
        Me.edDB소유자_거래처마스터.Text = "TextBox10"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 144)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 20)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "테이블명:"
        '
        'ed테이블명_거래처마스터
        '
        Me.ed테이블명_거래처마스터.Location = New System.Drawing.Point(16, 168)
        Me.ed테이블명_거래처마스터.Name = "ed테이블명_거래처마스터"
        Me.ed테이블명_거래처마스터.ReadOnly = True
        Me.ed테이블명_거래처마스터.Size = New System.Drawing.Size(132, 21)
        Me.ed테이블명_거래처마스터.TabIndex = 1
        Me.ed테이블명_거래처마스터.Text = "TextBox10"
        '
        'utp상품분류가져오기
        '
        Me.utp상품분류가져오기.Controls.Add(Me.spread상품분류_가져오기)
        Me.utp상품분류가져오기.Controls.Add(Me.Panel5)
        Me.utp상품분류가져오기.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp상품분류가져오기.Name = "utp상품분류가져오기"
        Me.utp상품분류가져오기.Size = New System.Drawing.Size(1014, 531)
        '
        'spread상품분류_가져오기
        '
        Me.spread상품분류_가져오기.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품분류_가져오기.Location = New System.Drawing.Point(160, 0)
        Me.spread상품분류_가져오기.Name = "spread상품분류_가져오기"
        Me.spread상품분류_가져오기.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품분류_가져오기_Sheet1})
        Me.spread상품분류_가져오기.Size = New System.Drawing.Size(854, 531)
        Me.spread상품분류_가져오기.TabIndex = 4
        '
        'spread상품분류_가져오기_Sheet1
        '
        Me.spread상품분류_가져오기_Sheet1.Reset()
        Me.spread상품분류_가져오기_Sheet1.ColumnCount = 2
        Me.spread상품분류_가져오기_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "대상"
        Me.spread상품분류_가져오기_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "원본"
        Me.spread상품분류_가져오기_Sheet1.Columns.Get(0).Label = "대상"
        Me.spread상품분류_가져오기_Sheet1.Columns.Get(0).Width = 200.0!
        Me.spread상품분류_가져오기_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread상품분류_가져오기_Sheet1.Columns.Get(1).Label = "원본"
        Me.spread상품분류_가져오기_Sheet1.Columns.Get(1).Locked = True
        Me.spread상품분류_가져오기_Sheet1.Columns.Get(1).Width = 200.0!
        Me.spread상품분류_가져오기_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품분류_가져오기_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품분류_가져오기_Sheet1.SheetName = "Sheet1"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.edDB명_상품분류_가져오기)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.edDB소유자_상품분류_가져오기)
        Me.Panel5.Controls.Add(Me.Label21)
        Me.Panel5.Controls.Add(Me.ed테이블명_상품분류_가져오기)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(160, 531)
        Me.Panel5.TabIndex = 5
        '
        'edDB명_상품분류_가져오기
        '
        Me.edDB명_상품분류_가져오기.Location = New System.Drawing.Point(16, 60)
        Me.edDB명_상품분류_가져오기.Name = "edDB명_상품분류_가져오기"
        Me.edDB명_상품분류_가져오기.ReadOnly = True
        Me.edDB명_상품분류_가져오기.Size = New System.Drawing.Size(132, 21)
        Me.edDB명_상품분류_가져오기.TabIndex = 1
        Me.edDB명_상품분류_가져오기.Text = "TextBox10"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 40)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(112, 20)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "DB 명:"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 92)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(112, 20)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "DB 소유자:"
        '
        'edDB소유자_상품분류_가져오기
        '
        Me.edDB소유자_상품분류_가져오기.Location = New System.Drawing.Point(16, 116)
        Me.edDB소유자_상품분류_가져오기.Name = "edDB소유자_상품분류_가져오기"
        Me.edDB소유자_상품분류_가져오기.ReadOnly = True
        Me.edDB소유자_상품분류_가져오기.Size = New System.Drawing.Size(132, 21)
        Me.edDB소유자_상품분류_가져오기.TabIndex = 1
        Me.edDB소유자_상품분류_가져오기.Text = "TextBox10"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 144)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(112, 20)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "테이블명:"
        '
        'ed테이블명_상품분류_가져오기
        '
        Me.ed테이블명_상품분류_가져오기.Location = New System.Drawing.Point(16, 168)
        Me.ed테이블명_상품분류_가져오기.Name = "ed테이블명_상품분류_가져오기"
        Me.ed테이블명_상품분류_가져오기.ReadOnly = True
        Me.ed테이블명_상품분류_가져오기.Size = New System.Drawing.Size(132, 21)
        Me.ed테이블명_상품분류_가져오기.TabIndex = 1
        Me.ed테이블명_상품분류_가져오기.Text = "TextBox10"
        '
        'utp상품정보가져오기
        '
        Me.utp상품정보가져오기.Controls.Add(Me.spread상품마스터_가져오기)
        Me.utp상품정보가져오기.Controls.Add(Me.Panel6)
        Me.utp상품정보가져오기.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp상품정보가져오기.Name = "utp상품정보가져오기"
        Me.utp상품정보가져오기.Size = New System.Drawing.Size(1014, 531)
        '
        'spread상품마스터_가져오기
        '
        Me.spread상품마스터_가져오기.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품마스터_가져오기.Location = New System.Drawing.Point(160, 0)
        Me.spread상품마스터_가져오기.Name = "spread상품마스터_가져오기"
        Me.spread상품마스터_가져오기.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품마스터_가져오기_Sheet1})
        Me.spread상품마스터_가져오기.Size = New System.Drawing.Size(854, 531)
        Me.spread상품마스터_가져오기.TabIndex = 4
        '
        'spread상품마스터_가져오기_Sheet1
        '
        Me.spread상품마스터_가져오기_Sheet1.Reset()
        Me.spread상품마스터_가져오기_Sheet1.ColumnCount = 2
        Me.spread상품마스터_가져오기_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "대상"
        Me.spread상품마스터_가져오기_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "원본"
        Me.spread상품마스터_가져오기_Sheet1.Columns.Get(0).Label = "대상"
        Me.spread상품마스터_가져오기_Sheet1.Columns.Get(0).Width = 200.0!
        Me.spread상품마스터_가져오기_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread상품마스터_가져오기_Sheet1.Columns.Get(1).Label = "원본"
        Me.spread상품마스터_가져오기_Sheet1.Columns.Get(1).Locked = True
        Me.spread상품마스터_가져오기_Sheet1.Columns.Get(1).Width = 200.0!
        Me.spread상품마스터_가져오기_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품마스터_가져오기_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품마스터_가져오기_Sheet1.SheetName = "Sheet1"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.edDB명_상품마스터_가져오기)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.Label24)
        Me.Panel6.Controls.Add(Me.edDB소유자_상품마스터_가져오기)
        Me.Panel6.Controls.Add(Me.Label25)
        Me.Panel6.Controls.Add(Me.ed테이블명_상품마스터_가져오기)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(160, 531)
        Me.Panel6.TabIndex = 5
        '
        'edDB명_상품마스터_가져오기
        '
        Me.edDB명_상품마스터_가져오기.Location = New System.Drawing.Point(16, 60)
        Me.edDB명_상품마스터_가져오기.Name = "edDB명_상품마스터_가져오기"
        Me.edDB명_상품마스터_가져오기.ReadOnly = True
        Me.edDB명_상품마스터_가져오기.Size = New System.Drawing.Size(132, 21)
        Me.edDB명_상품마스터_가져오기.TabIndex = 1
        Me.edDB명_상품마스터_가져오기.Text = "TextBox10"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 40)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(112, 20)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "DB 명:"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(16, 92)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(112, 20)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "DB 소유자:"
        '
        'edDB소유자_상품마스터_가져오기
        '
        Me.edDB소유자_상품마스터_가져오기.Location = New System.Drawing.Point(16, 116)
        Me.edDB소유자_상품마스터_가져오기.Name = "edDB소유자_상품마스터_가져오기"
        Me.edDB소유자_상품마스터_가져오기.ReadOnly = True
        Me.edDB소유자_상품마스터_가져오기.Size = New System.Drawing.Size(132, 21)
        Me.edDB소유자_상품마스터_가져오기.TabIndex = 1
        Me.edDB소유자_상품마스터_가져오기.Text = "TextBox10"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(16, 144)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(112, 20)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "테이블명:"
        '
        'ed테이블명_상품마스터_가져오기
        '
        Me.ed테이블명_상품마스터_가져오기.Location = New System.Drawing.Point(16, 168)
        Me.ed테이블명_상품마스터_가져오기.Name = "ed테이블명_상품마스터_가져오기"
        Me.ed테이블명_상품마스터_가져오기.ReadOnly = True
        Me.ed테이블명_상품마스터_가져오기.Size = New System.Drawing.Size(132, 21)
        Me.ed테이블명_상품마스터_가져오기.TabIndex = 1
        Me.ed테이블명_상품마스터_가져오기.Text = "TextBox10"
        '
        'utp사용자인증
        '
        Me.utp사용자인증.Controls.Add(Me.llb인증키요청)
        Me.utp사용자인증.Controls.Add(Me.UltraLabel2)
        Me.utp사용자인증.Controls.Add(Me.ed인증키)
        Me.utp사용자인증.Controls.Add(Me.GroupBox1)
        Me.utp사용자인증.Controls.Add(Me.UltraLabel3)
        Me.utp사용자인증.Controls.Add(Me.btn인증키확인)
        Me.utp사용자인증.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp사용자인증.Name = "utp사용자인증"
        Me.utp사용자인증.Size = New System.Drawing.Size(1014, 531)
        '
        'llb인증키요청
        '
        Me.llb인증키요청.BackColor = System.Drawing.Color.Transparent
        Me.llb인증키요청.Location = New System.Drawing.Point(24, 204)
        Me.llb인증키요청.Name = "llb인증키요청"
        Me.llb인증키요청.Size = New System.Drawing.Size(104, 16)
        Me.llb인증키요청.TabIndex = 18
        Me.llb인증키요청.TabStop = True
        Me.llb인증키요청.Text = "개인인증키 요청"
        '
        'UltraLabel2
        '
        Appearance20.BackColor = System.Drawing.Color.RoyalBlue
        Appearance20.ForeColor = System.Drawing.Color.White
        Me.UltraLabel2.Appearance = Appearance20
        Me.UltraLabel2.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel2.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Rounded1Filled
        Me.UltraLabel2.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.UltraLabel2.Location = New System.Drawing.Point(24, 20)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Padding = New System.Drawing.Size(4, 4)
        Me.UltraLabel2.Size = New System.Drawing.Size(728, 48)
        Me.UltraLabel2.TabIndex = 17
        Me.UltraLabel2.Text = "이 화면은 발급받은 인증키를 등록하는 화면입니다. 인증키를 등록하지 않으면 [엑셀파일저장] 기능을 사용할 수  없으며, 인증키가 없거나 사업자용 인증키가 아닌 경우" & _
            " 출력물에 ""만상"" 스탬프가 표시됩니다."
        '
        'ed인증키
        '
        Me.ed인증키.Location = New System.Drawing.Point(24, 152)
        Me.ed인증키.Multiline = True
        Me.ed인증키.Name = "ed인증키"
        Me.ed인증키.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.ed인증키.Size = New System.Drawing.Size(728, 44)
        Me.ed인증키.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.ed인증키, "이곳에 프로그램 구입 후 받은 인증키를 입력합니다.")
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 44)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "인터넷 등록"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 20)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(100, 16)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "사용자 등록"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "인터넷에서 사용자등록 작업을 수행합니다.")
        '
        'UltraLabel3
        '
        Me.UltraLabel3.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel3.Location = New System.Drawing.Point(24, 136)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(72, 16)
        Me.UltraLabel3.TabIndex = 3
        Me.UltraLabel3.Text = "인증키:"
        '
        'btn인증키확인
        '
        Me.btn인증키확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn인증키확인.Location = New System.Drawing.Point(644, 200)
        Me.btn인증키확인.Name = "btn인증키확인"
        Me.btn인증키확인.Size = New System.Drawing.Size(108, 24)
        Me.btn인증키확인.TabIndex = 0
        Me.btn인증키확인.Text = "인증키 확인"
        Me.ToolTip1.SetToolTip(Me.btn인증키확인, "인증키를 검사하고 올바른 경우 인증키를 로컬 또는 공용서버에 저장합니다.")
        '
        'utp플러그인인증
        '
        Me.utp플러그인인증.Controls.Add(Me.edG마켓인증키)
        Me.utp플러그인인증.Controls.Add(Me.UltraLabel1)
        Me.utp플러그인인증.Controls.Add(Me.btnG마켓인증키확인)
        Me.utp플러그인인증.Controls.Add(Me.ed다나와인증키)
        Me.utp플러그인인증.Controls.Add(Me.UltraLabel4)
        Me.utp플러그인인증.Controls.Add(Me.btn다나와인증키확인)
        Me.utp플러그인인증.Controls.Add(Me.ed에누리인증키)
        Me.utp플러그인인증.Controls.Add(Me.UltraLabel5)
        Me.utp플러그인인증.Controls.Add(Me.btn에누리인증키확인)
        Me.utp플러그인인증.Controls.Add(Me.ed독립몰인증키)
        Me.utp플러그인인증.Controls.Add(Me.UltraLabel6)
        Me.utp플러그인인증.Controls.Add(Me.btn독립몰인증키확인)
        Me.utp플러그인인증.Controls.Add(Me.UltraLabel7)
        Me.utp플러그인인증.Controls.Add(Me.btn디어몰인증키확인)
        Me.utp플러그인인증.Controls.Add(Me.ed디어몰인증키)
        Me.utp플러그인인증.Controls.Add(Me.edAS관리인증키)
        Me.utp플러그인인증.Controls.Add(Me.UltraLabel8)
        Me.utp플러그인인증.Location = New System.Drawing.Point(-10000, -10000)
        Me.utp플러그인인증.Name = "utp플러그인인증"
        Me.utp플러그인인증.Size = New System.Drawing.Size(1014, 531)
        '
        'edG마켓인증키
        '
        Me.edG마켓인증키.Location = New System.Drawing.Point(132, 48)
        Me.edG마켓인증키.Multiline = True
        Me.edG마켓인증키.Name = "edG마켓인증키"
        Me.edG마켓인증키.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.edG마켓인증키.Size = New System.Drawing.Size(580, 32)
        Me.edG마켓인증키.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.edG마켓인증키, "이곳에 프로그램 구입 후 받은 인증키를 입력합니다.")
        '
        'UltraLabel1
        '
        Me.UltraLabel1.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel1.Location = New System.Drawing.Point(20, 56)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(104, 16)
        Me.UltraLabel1.TabIndex = 19
        Me.UltraLabel1.Text = "오픈마켓 인증키:"
        '
        'btnG마켓인증키확인
        '
        Me.btnG마켓인증키확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btnG마켓인증키확인.Enabled = False
        Me.btnG마켓인증키확인.Location = New System.Drawing.Point(716, 52)
        Me.btnG마켓인증키확인.Name = "btnG마켓인증키확인"
        Me.btnG마켓인증키확인.Size = New System.Drawing.Size(56, 24)
        Me.btnG마켓인증키확인.TabIndex = 4
        Me.btnG마켓인증키확인.Text = "확인"
        Me.ToolTip1.SetToolTip(Me.btnG마켓인증키확인, "인증키를 검사하고 올바른 경우 인증키를 로컬 또는 공용서버에 저장합니다.")
        '
        'ed다나와인증키
        '
        Me.ed다나와인증키.Location = New System.Drawing.Point(132, 80)
        Me.ed다나와인증키.Multiline = True
        Me.ed다나와인증키.Name = "ed다나와인증키"
        Me.ed다나와인증키.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.ed다나와인증키.Size = New System.Drawing.Size(580, 32)
        Me.ed다나와인증키.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ed다나와인증키, "이곳에 프로그램 구입 후 받은 인증키를 입력합니다.")
        '
        'UltraLabel4
        '
        Me.UltraLabel4.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel4.Location = New System.Drawing.Point(20, 88)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(96, 16)
        Me.UltraLabel4.TabIndex = 19
        Me.UltraLabel4.Text = "다나와 인증키:"
        '
        'btn다나와인증키확인
        '
        Me.btn다나와인증키확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn다나와인증키확인.Location = New System.Drawing.Point(716, 84)
        Me.btn다나와인증키확인.Name = "btn다나와인증키확인"
        Me.btn다나와인증키확인.Size = New System.Drawing.Size(56, 24)
        Me.btn다나와인증키확인.TabIndex = 6
        Me.btn다나와인증키확인.Text = "확인"
        Me.ToolTip1.SetToolTip(Me.btn다나와인증키확인, "인증키를 검사하고 올바른 경우 인증키를 로컬 또는 공용서버에 저장합니다.")
        '
        'ed에누리인증키
        '
        Me.ed에누리인증키.Location = New System.Drawing.Point(132, 112)
        Me.ed에누리인증키.Multiline = True
        Me.ed에누리인증키.Name = "ed에누리인증키"
        Me.ed에누리인증키.ReadOnly = True
        Me.ed에누리인증키.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.ed에누리인증키.Size = New System.Drawing.Size(580, 32)
        Me.ed에누리인증키.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ed에누리인증키, "이곳에 프로그램 구입 후 받은 인증키를 입력합니다.")
        '
        'UltraLabel5
        '
        Me.UltraLabel5.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel5.Location = New System.Drawing.Point(20, 120)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(92, 16)
        Me.UltraLabel5.TabIndex = 19
        Me.UltraLabel5.Text = "에버몰 인증키:"
        '
        'btn에누리인증키확인
        '
        Me.btn에누리인증키확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn에누리인증키확인.Enabled = False
        Me.btn에누리인증키확인.Location = New System.Drawing.Point(716, 116)
        Me.btn에누리인증키확인.Name = "btn에누리인증키확인"
        Me.btn에누리인증키확인.Size = New System.Drawing.Size(56, 24)
        Me.btn에누리인증키확인.TabIndex = 8
        Me.btn에누리인증키확인.Text = "확인"
        Me.ToolTip1.SetToolTip(Me.btn에누리인증키확인, "인증키를 검사하고 올바른 경우 인증키를 로컬 또는 공용서버에 저장합니다.")
        '
        'ed독립몰인증키
        '
        Me.ed독립몰인증키.Location = New System.Drawing.Point(132, 16)
        Me.ed독립몰인증키.Multiline = True
        Me.ed독립몰인증키.Name = "ed독립몰인증키"
        Me.ed독립몰인증키.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.ed독립몰인증키.Size = New System.Drawing.Size(580, 32)
        Me.ed독립몰인증키.TabIndex = 1
        Me.ed독립몰인증키.Text = "2222222222222222222222222222222222222222222222222222222222222222222222222222222222222222222244444444444444444444444444444444444"
        Me.ToolTip1.SetToolTip(Me.ed독립몰인증키, "이곳에 프로그램 구입 후 받은 인증키를 입력합니다.")
        '
        'UltraLabel6
        '
        Me.UltraLabel6.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel6.Location = New System.Drawing.Point(20, 24)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(92, 20)
        Me.UltraLabel6.TabIndex = 19
        Me.UltraLabel6.Text = "독립몰 인증키:"
        '
        'btn독립몰인증키확인
        '
        Me.btn독립몰인증키확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn독립몰인증키확인.Location = New System.Drawing.Point(716, 20)
        Me.btn독립몰인증키확인.Name = "btn독립몰인증키확인"
        Me.btn독립몰인증키확인.Size = New System.Drawing.Size(56, 24)
        Me.btn독립몰인증키확인.TabIndex = 2
        Me.btn독립몰인증키확인.Text = "확인"
        Me.ToolTip1.SetToolTip(Me.btn독립몰인증키확인, "인증키를 검사하고 올바른 경우 인증키를 로컬 또는 공용서버에 저장합니다.")
        '
        'UltraLabel7
        '
        Me.UltraLabel7.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel7.Location = New System.Drawing.Point(20, 148)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(92, 28)
        Me.UltraLabel7.TabIndex = 19
        Me.UltraLabel7.Text = "디어몰 인증키:(회원제)"
        '
        'btn디어몰인증키확인
        '
        Me.btn디어몰인증키확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn디어몰인증키확인.Location = New System.Drawing.Point(716, 148)
        Me.btn디어몰인증키확인.Name = "btn디어몰인증키확인"
        Me.btn디어몰인증키확인.Size = New System.Drawing.Size(56, 24)
        Me.btn디어몰인증키확인.TabIndex = 10
        Me.btn디어몰인증키확인.Text = "확인"
        Me.ToolTip1.SetToolTip(Me.btn디어몰인증키확인, "인증키를 검사하고 올바른 경우 인증키를 로컬 또는 공용서버에 저장합니다.")
        '
        'ed디어몰인증키
        '
        Me.ed디어몰인증키.Location = New System.Drawing.Point(132, 144)
        Me.ed디어몰인증키.Multiline = True
        Me.ed디어몰인증키.Name = "ed디어몰인증키"
        Me.ed디어몰인증키.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.ed디어몰인증키.Size = New System.Drawing.Size(580, 32)
        Me.ed디어몰인증키.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ed디어몰인증키, "이곳에 프로그램 구입 후 받은 인증키를 입력합니다.")
        '
        'edAS관리인증키
        '
        Me.edAS관리인증키.Location = New System.Drawing.Point(132, 176)
        Me.edAS관리인증키.Multiline = True
        Me.edAS관리인증키.Name = "edAS관리인증키"
        Me.edAS관리인증키.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.edAS관리인증키.Size = New System.Drawing.Size(580, 32)
        Me.edAS관리인증키.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.edAS관리인증키, "이곳에 프로그램 구입 후 받은 인증키를 입력합니다.")
        '
        'UltraLabel8
        '
        Me.UltraLabel8.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel8.Location = New System.Drawing.Point(20, 184)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(92, 28)
        Me.UltraLabel8.TabIndex = 19
        Me.UltraLabel8.Text = "A/S관리인증키:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lbStatus)
        Me.Panel4.Controls.Add(Me.btn확인)
        Me.Panel4.Controls.Add(Me.btn취소)
        Me.Panel4.Controls.Add(Me.btn적용)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 574)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1018, 44)
        Me.Panel4.TabIndex = 10
        '
        'lbStatus
        '
        Me.lbStatus.ForeColor = System.Drawing.Color.Blue
        Me.lbStatus.Location = New System.Drawing.Point(20, 12)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(408, 28)
        Me.lbStatus.TabIndex = 14
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn확인.Location = New System.Drawing.Point(652, 12)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(108, 24)
        Me.btn확인.TabIndex = 11
        Me.btn확인.Text = "확인"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn취소.Location = New System.Drawing.Point(772, 12)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(75, 24)
        Me.btn취소.TabIndex = 12
        Me.btn취소.Text = "취소"
        '
        'btn적용
        '
        Me.btn적용.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn적용.Location = New System.Drawing.Point(856, 12)
        Me.btn적용.Name = "btn적용"
        Me.btn적용.Size = New System.Drawing.Size(108, 24)
        Me.btn적용.TabIndex = 13
        Me.btn적용.Text = "적용"
        '
        'SettingsTabControl
        '
        Appearance14.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.SettingsTabControl.Appearance = Appearance14
        Me.SettingsTabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.SettingsTabControl.Controls.Add(Me.utp회사정보)
        Me.SettingsTabControl.Controls.Add(Me.utp지역환경)
        Me.SettingsTabControl.Controls.Add(Me.utp공용환경)
        Me.SettingsTabControl.Controls.Add(Me.utp상품마스터)
        Me.SettingsTabControl.Controls.Add(Me.utp거래처마스터)
        Me.SettingsTabControl.Controls.Add(Me.utp사용자인증)
        Me.SettingsTabControl.Controls.Add(Me.utp플러그인인증)
        Me.SettingsTabControl.Controls.Add(Me.utp상품분류가져오기)
        Me.SettingsTabControl.Controls.Add(Me.utp상품분류)
        Me.SettingsTabControl.Controls.Add(Me.utp상품정보가져오기)
        Me.SettingsTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsTabControl.Location = New System.Drawing.Point(0, 0)
        Me.SettingsTabControl.Name = "utc1"
        Me.SettingsTabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.SettingsTabControl.Size = New System.Drawing.Size(1018, 574)
        Me.SettingsTabControl.TabIndex = 12
        Me.SettingsTabControl.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.ScrollingPreviousTab
        utcMain_Tab.Key = "회사정보"
        utcMain_Tab.TabPage = Me.utp회사정보
        utcMain_Tab.Text = "회사정보"
        UltraTab51.Key = "지역환경"
        UltraTab51.TabPage = Me.utp지역환경
        UltraTab51.Text = "개인 환경"
        utUserTab.Key = "공용환경"
        utUserTab.TabPage = Me.utp공용환경
        utUserTab.Text = "회사 환경"
        utUserTab2.Key = "상품분류"
        utUserTab2.TabPage = Me.utp상품분류
        utUserTab2.Text = "상품분류 매핑"
        UltraTab1.Key = "상품마스터"
        UltraTab1.TabPage = Me.utp상품마스터
        UltraTab1.Text = "상품정보 매핑"
        ultraTab2.Key = "거래처마스터"
        ultraTab2.TabPage = Me.utp거래처마스터
        ultraTab2.Text = "거래처정보 매핑"
        ultraTab3.Key = "상품분류_가져오기"
        ultraTab3.TabPage = Me.utp상품분류가져오기
        ultraTab3.Text = "가져올 상품분류 "
        ultraTab4.Key = "상품마스터_가져오기"
        ultraTab4.TabPage = Me.utp상품정보가져오기
        ultraTab4.Text = "가져올 상품정보"
        ultraTab5.Key = "사용자인증"
        ultraTab5.TabPage = Me.utp사용자인증
        ultraTab5.Text = "사용자인증"
        ultraTab14.Key = "플러그인인증"
        ultraTab14.TabPage = Me.utp플러그인인증
        ultraTab14.Text = "플러그인인증"
        Me.SettingsTabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {utcMain_Tab, UltraTab51, utUserTab, utUserTab2, UltraTab1, ultraTab2, ultraTab3, ultraTab4, ultraTab5, ultraTab14})
        Me.SettingsTabControl.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1014, 531)
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(220, 220)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.ed담당부서명)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.ed담당자명)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.ed담당자전화번호)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.ed담당자이메일)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Location = New System.Drawing.Point(564, 144)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(400, 160)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "세금계산서 담당자(% 전자세금계산서 사용 시 필수 항목)"
        '
        'ed담당부서명
        '
        Me.ed담당부서명.Location = New System.Drawing.Point(112, 32)
        Me.ed담당부서명.Name = "ed담당부서명"
        Me.ed담당부서명.Size = New System.Drawing.Size(260, 21)
        Me.ed담당부서명.TabIndex = 1
        Me.ed담당부서명.Text = "TextBox1"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(16, 36)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(80, 16)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "부서명:"
        '
        'ed담당자명
        '
        Me.ed담당자명.Location = New System.Drawing.Point(112, 60)
        Me.ed담당자명.Name = "ed담당자명"
        Me.ed담당자명.Size = New System.Drawing.Size(260, 21)
        Me.ed담당자명.TabIndex = 2
        Me.ed담당자명.Text = "TextBox1"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(16, 64)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(80, 16)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "이름:"
        '
        'ed담당자전화번호
        '
        Me.ed담당자전화번호.Location = New System.Drawing.Point(112, 88)
        Me.ed담당자전화번호.Name = "ed담당자전화번호"
        Me.ed담당자전화번호.Size = New System.Drawing.Size(260, 21)
        Me.ed담당자전화번호.TabIndex = 3
        Me.ed담당자전화번호.Text = "TextBox1"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(16, 92)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 16)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "전화번호:"
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(16, 120)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 16)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "이메일:"
        '
        'ed담당자이메일
        '
        Me.ed담당자이메일.Location = New System.Drawing.Point(112, 116)
        Me.ed담당자이메일.Name = "ed담당자이메일"
        Me.ed담당자이메일.Size = New System.Drawing.Size(260, 21)
        Me.ed담당자이메일.TabIndex = 4
        Me.ed담당자이메일.Text = "TextBox1"
        '
        'EnvironmentSettingsForm
        '
        Me.AcceptButton = Me.btn확인
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1018, 618)
        Me.Controls.Add(Me.SettingsTabControl)
        Me.Controls.Add(Me.Panel4)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm7010"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ScreenId
        Me.utp회사정보.ResumeLayout(False)
        Me.utp지역환경.ResumeLayout(False)
        CType(Me.spread개인환경, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread개인환경_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.utp공용환경.ResumeLayout(False)
        CType(Me.spread회사환경, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread회사환경_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.utp상품분류.ResumeLayout(False)
        CType(Me.spread상품분류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품분류_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.utp상품마스터.ResumeLayout(False)
        CType(Me.spread상품마스터, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품마스터_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.utp거래처마스터.ResumeLayout(False)
        CType(Me.spread거래처마스터, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처마스터_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.utp상품분류가져오기.ResumeLayout(False)
        CType(Me.spread상품분류_가져오기, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품분류_가져오기_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.utp상품정보가져오기.ResumeLayout(False)
        CType(Me.spread상품마스터_가져오기, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품마스터_가져오기_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.utp사용자인증.ResumeLayout(False)
        CType(Me.ed인증키, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.utp플러그인인증.ResumeLayout(False)
        CType(Me.edG마켓인증키, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed다나와인증키, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed에누리인증키, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed독립몰인증키, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed디어몰인증키, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edAS관리인증키, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.SettingsTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SettingsTabControl.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
