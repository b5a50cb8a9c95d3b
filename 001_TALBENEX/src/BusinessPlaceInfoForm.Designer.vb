<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BusinessPlaceInfoForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BusinessPlaceInfoForm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl추가 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim tl수정 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim tl조회 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim tl전표엑셀 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim tl미리보기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim tl인쇄 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim tl닫기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl인쇄1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl닫기1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl폐기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl신규 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl수정1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl조회1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl기초잔액 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl엑셀가져오기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim tl외상잔액 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim tl거래처원장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim tl계산서내역 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim tl외상잔액1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim tl매입매출집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim tl손익집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim tl매입매출내역 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim tl매입매출집계표1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim tl매출손익집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim tl상품별집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim tl위수탁상품집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim tl상품별AS집계표 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim tl매출손익집계표1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim tl매입매출집계표2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim tl매출손익집계표2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim tl계정별원장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim tl미리보기1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tp기본정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label24 = New System.Windows.Forms.Label
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed이메일 = New System.Windows.Forms.TextBox
        Me.edDB소유자명 = New System.Windows.Forms.TextBox
        Me.edDB명 = New System.Windows.Forms.TextBox
        Me.chk사용여부 = New System.Windows.Forms.CheckBox
        Me.btn우편번호 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed사업장코드 = New System.Windows.Forms.TextBox
        Me.ed사업장명 = New System.Windows.Forms.TextBox
        Me.ed사업자번호 = New System.Windows.Forms.TextBox
        Me.ed대표자명 = New System.Windows.Forms.TextBox
        Me.btn중복검사 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed우편번호 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed전화번호 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ed휴대전화 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed팩스번호 = New System.Windows.Forms.TextBox
        Me.tp자료속성 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.ed등록일시 = New System.Windows.Forms.TextBox
        Me.ed수정자 = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.ed수정일시 = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnl기록 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.chk항목초기화 = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.sed자료개수 = New System.Windows.Forms.TextBox
        Me.sed최대개수 = New System.Windows.Forms.TextBox
        Me.spread사업장정보 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.spread사업장정보_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.schk사용여부 = New System.Windows.Forms.CheckBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.scb검색항목 = New System.Windows.Forms.ComboBox
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.tc1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tp기본정보.SuspendLayout()
        Me.tp자료속성.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnl기록.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.spread사업장정보, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread사업장정보_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tp기본정보
        '
        Me.tp기본정보.Controls.Add(Me.Label24)
        Me.tp기본정보.Controls.Add(Me.ed주소)
        Me.tp기본정보.Controls.Add(Me.Label26)
        Me.tp기본정보.Controls.Add(Me.Label5)
        Me.tp기본정보.Controls.Add(Me.ed이메일)
        Me.tp기본정보.Controls.Add(Me.edDB소유자명)
        Me.tp기본정보.Controls.Add(Me.edDB명)
        Me.tp기본정보.Controls.Add(Me.chk사용여부)
        Me.tp기본정보.Controls.Add(Me.btn우편번호)
        Me.tp기본정보.Controls.Add(Me.Label8)
        Me.tp기본정보.Controls.Add(Me.ed사업장코드)
        Me.tp기본정보.Controls.Add(Me.ed사업장명)
        Me.tp기본정보.Controls.Add(Me.ed사업자번호)
        Me.tp기본정보.Controls.Add(Me.ed대표자명)
        Me.tp기본정보.Controls.Add(Me.btn중복검사)
        Me.tp기본정보.Controls.Add(Me.Label6)
        Me.tp기본정보.Controls.Add(Me.Label1)
        Me.tp기본정보.Controls.Add(Me.ed우편번호)
        Me.tp기본정보.Controls.Add(Me.Label2)
        Me.tp기본정보.Controls.Add(Me.ed전화번호)
        Me.tp기본정보.Controls.Add(Me.Label4)
        Me.tp기본정보.Controls.Add(Me.Label7)
        Me.tp기본정보.Controls.Add(Me.Label9)
        Me.tp기본정보.Controls.Add(Me.ed휴대전화)
        Me.tp기본정보.Controls.Add(Me.Label10)
        Me.tp기본정보.Controls.Add(Me.ed팩스번호)
        Me.tp기본정보.Location = New System.Drawing.Point(2, 21)
        Me.tp기본정보.Name = "tp기본정보"
        Me.tp기본정보.Size = New System.Drawing.Size(944, 157)
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(424, 20)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(44, 16)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "주소:"
        '
        'ed주소
        '
        Me.ed주소.Location = New System.Drawing.Point(472, 16)
        Me.ed주소.MaxLength = 255
        Me.ed주소.Name = "ed주소"
        Me.ed주소.Size = New System.Drawing.Size(456, 21)
        Me.ed주소.TabIndex = 12
        Me.ed주소.Text = "1234-1234-1234"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(504, 92)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 16)
        Me.Label26.TabIndex = 101
        Me.Label26.Text = "DB명:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(504, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "이메일:"
        '
        'ed이메일
        '
        Me.ed이메일.Location = New System.Drawing.Point(588, 40)
        Me.ed이메일.MaxLength = 64
        Me.ed이메일.Name = "ed이메일"
        Me.ed이메일.Size = New System.Drawing.Size(152, 21)
        Me.ed이메일.TabIndex = 20
        Me.ed이메일.Text = "TextBox1"
        '
        'edDB소유자명
        '
        Me.edDB소유자명.Location = New System.Drawing.Point(588, 64)
        Me.edDB소유자명.MaxLength = 64
        Me.edDB소유자명.Name = "edDB소유자명"
        Me.edDB소유자명.Size = New System.Drawing.Size(152, 21)
        Me.edDB소유자명.TabIndex = 21
        Me.edDB소유자명.Text = "TextBox1"
        '
        'edDB명
        '
        Me.edDB명.Location = New System.Drawing.Point(588, 88)
        Me.edDB명.MaxLength = 64
        Me.edDB명.Name = "edDB명"
        Me.edDB명.Size = New System.Drawing.Size(152, 21)
        Me.edDB명.TabIndex = 22
        Me.edDB명.Text = "TextBox1"
        '
        'chk사용여부
        '
        Me.chk사용여부.BackColor = System.Drawing.Color.Transparent
        Me.chk사용여부.Location = New System.Drawing.Point(748, 44)
        Me.chk사용여부.Name = "chk사용여부"
        Me.chk사용여부.Size = New System.Drawing.Size(76, 20)
        Me.chk사용여부.TabIndex = 25
        Me.chk사용여부.Text = "사용여부"
        '
        'btn우편번호
        '
        Me.btn우편번호.BackColor = System.Drawing.Color.Transparent
        Me.btn우편번호.Location = New System.Drawing.Point(260, 16)
        Me.btn우편번호.Name = "btn우편번호"
        Me.btn우편번호.Size = New System.Drawing.Size(72, 22)
        Me.btn우편번호.TabIndex = 10
        Me.btn우편번호.TabStop = False
        Me.btn우편번호.Text = "우편번호"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(8, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "사업장코드:"
        '
        'ed사업장코드
        '
        Me.ed사업장코드.Location = New System.Drawing.Point(96, 16)
        Me.ed사업장코드.MaxLength = 5
        Me.ed사업장코드.Name = "ed사업장코드"
        Me.ed사업장코드.Size = New System.Drawing.Size(104, 21)
        Me.ed사업장코드.TabIndex = 2
        Me.ed사업장코드.Text = "BP001"
        '
        'ed사업장명
        '
        Me.ed사업장명.Location = New System.Drawing.Point(96, 40)
        Me.ed사업장명.MaxLength = 128
        Me.ed사업장명.Name = "ed사업장명"
        Me.ed사업장명.Size = New System.Drawing.Size(104, 21)
        Me.ed사업장명.TabIndex = 4
        Me.ed사업장명.Text = ""
        '
        'ed사업자번호
        '
        Me.ed사업자번호.Location = New System.Drawing.Point(96, 64)
        Me.ed사업자번호.MaxLength = 13
        Me.ed사업자번호.Name = "ed사업자번호"
        Me.ed사업자번호.Size = New System.Drawing.Size(104, 21)
        Me.ed사업자번호.TabIndex = 5
        Me.ed사업자번호.Text = ""
        '
        'ed대표자명
        '
        Me.ed대표자명.Location = New System.Drawing.Point(96, 88)
        Me.ed대표자명.MaxLength = 32
        Me.ed대표자명.Name = "ed대표자명"
        Me.ed대표자명.Size = New System.Drawing.Size(104, 21)
        Me.ed대표자명.TabIndex = 6
        Me.ed대표자명.Text = ""
        '
        'btn중복검사
        '
        Me.btn중복검사.BackColor = System.Drawing.Color.Transparent
        Me.btn중복검사.Location = New System.Drawing.Point(200, 16)
        Me.btn중복검사.Name = "btn중복검사"
        Me.btn중복검사.Size = New System.Drawing.Size(44, 22)
        Me.btn중복검사.TabIndex = 3
        Me.btn중복검사.TabStop = False
        Me.btn중복검사.Text = "검사"
        Me.ToolTip1.SetToolTip(Me.btn중복검사, "사업장코드가 이미 등록되어 있는지 검사합니다.")
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(504, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 101
        Me.Label6.Text = "DB소유자명:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "사업장명:"
        '
        'ed우편번호
        '
        Me.ed우편번호.Location = New System.Drawing.Point(340, 16)
        Me.ed우편번호.MaxLength = 7
        Me.ed우편번호.Name = "ed우편번호"
        Me.ed우편번호.Size = New System.Drawing.Size(72, 21)
        Me.ed우편번호.TabIndex = 11
        Me.ed우편번호.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(260, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "전화번호:"
        '
        'ed전화번호
        '
        Me.ed전화번호.Location = New System.Drawing.Point(340, 40)
        Me.ed전화번호.MaxLength = 32
        Me.ed전화번호.Name = "ed전화번호"
        Me.ed전화번호.Size = New System.Drawing.Size(152, 21)
        Me.ed전화번호.TabIndex = 13
        Me.ed전화번호.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(8, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "사업자번호:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(8, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = "대표자명:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(260, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 101
        Me.Label9.Text = "휴대전화:"
        '
        'ed휴대전화
        '
        Me.ed휴대전화.Location = New System.Drawing.Point(340, 64)
        Me.ed휴대전화.MaxLength = 32
        Me.ed휴대전화.Name = "ed휴대전화"
        Me.ed휴대전화.Size = New System.Drawing.Size(152, 21)
        Me.ed휴대전화.TabIndex = 14
        Me.ed휴대전화.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(260, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 16)
        Me.Label10.TabIndex = 101
        Me.Label10.Text = "팩스번호:"
        '
        'ed팩스번호
        '
        Me.ed팩스번호.Location = New System.Drawing.Point(340, 88)
        Me.ed팩스번호.MaxLength = 32
        Me.ed팩스번호.Name = "ed팩스번호"
        Me.ed팩스번호.Size = New System.Drawing.Size(152, 21)
        Me.ed팩스번호.TabIndex = 15
        Me.ed팩스번호.Text = "TextBox1"
        '
        'tp자료속성
        '
        Me.tp자료속성.Controls.Add(Me.GroupBox4)
        Me.tp자료속성.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp자료속성.Name = "tp자료속성"
        Me.tp자료속성.Size = New System.Drawing.Size(944, 157)
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Label54)
        Me.GroupBox4.Controls.Add(Me.ed등록자)
        Me.GroupBox4.Controls.Add(Me.Label55)
        Me.GroupBox4.Controls.Add(Me.ed등록일시)
        Me.GroupBox4.Controls.Add(Me.ed수정자)
        Me.GroupBox4.Controls.Add(Me.Label57)
        Me.GroupBox4.Controls.Add(Me.ed수정일시)
        Me.GroupBox4.Controls.Add(Me.Label56)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(212, 132)
        Me.GroupBox4.TabIndex = 112
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "거래처정보"
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.ForeColor = System.Drawing.Color.Green
        Me.Label54.Location = New System.Drawing.Point(12, 28)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(52, 16)
        Me.Label54.TabIndex = 109
        Me.Label54.Text = "등록자:"
        '
        'ed등록자
        '
        Me.ed등록자.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed등록자.Location = New System.Drawing.Point(72, 24)
        Me.ed등록자.MaxLength = 128
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.Size = New System.Drawing.Size(124, 21)
        Me.ed등록자.TabIndex = 107
        Me.ed등록자.TabStop = False
        Me.ed등록자.Text = "TextBox1"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.Green
        Me.Label55.Location = New System.Drawing.Point(12, 52)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(60, 16)
        Me.Label55.TabIndex = 111
        Me.Label55.Text = "등록일시:"
        '
        'ed등록일시
        '
        Me.ed등록일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed등록일시.Location = New System.Drawing.Point(72, 48)
        Me.ed등록일시.MaxLength = 128
        Me.ed등록일시.Name = "ed등록일시"
        Me.ed등록일시.Size = New System.Drawing.Size(124, 21)
        Me.ed등록일시.TabIndex = 104
        Me.ed등록일시.TabStop = False
        Me.ed등록일시.Text = "2005-12-31 24:12:12"
        '
        'ed수정자
        '
        Me.ed수정자.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed수정자.Location = New System.Drawing.Point(72, 72)
        Me.ed수정자.MaxLength = 128
        Me.ed수정자.Name = "ed수정자"
        Me.ed수정자.Size = New System.Drawing.Size(124, 21)
        Me.ed수정자.TabIndex = 106
        Me.ed수정자.TabStop = False
        Me.ed수정자.Text = "TextBox1"
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.ForeColor = System.Drawing.Color.Red
        Me.Label57.Location = New System.Drawing.Point(12, 76)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(52, 16)
        Me.Label57.TabIndex = 108
        Me.Label57.Text = "수정자:"
        '
        'ed수정일시
        '
        Me.ed수정일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed수정일시.Location = New System.Drawing.Point(72, 96)
        Me.ed수정일시.MaxLength = 128
        Me.ed수정일시.Name = "ed수정일시"
        Me.ed수정일시.Size = New System.Drawing.Size(124, 21)
        Me.ed수정일시.TabIndex = 105
        Me.ed수정일시.TabStop = False
        Me.ed수정일시.Text = "2005-12-31 24:12:12"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(12, 100)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(60, 16)
        Me.Label56.TabIndex = 110
        Me.Label56.Text = "수정일시:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 611)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(948, 22)
        Me.StatusBar1.TabIndex = 8
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnl기록
        '
        Me.pnl기록.BackColor = System.Drawing.Color.Transparent
        Me.pnl기록.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl기록.Controls.Add(Me.Panel3)
        Me.pnl기록.Controls.Add(Me.chk항목초기화)
        Me.pnl기록.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl기록.Location = New System.Drawing.Point(0, 575)
        Me.pnl기록.Name = "pnl기록"
        Me.pnl기록.Size = New System.Drawing.Size(948, 36)
        Me.pnl기록.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnAppend)
        Me.Panel3.Controls.Add(Me.btnWrite)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(744, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 32)
        Me.Panel3.TabIndex = 73
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btnAppend.Location = New System.Drawing.Point(12, 4)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 74
        Me.btnAppend.Text = "추가(F12)"
        Me.ToolTip1.SetToolTip(Me.btnAppend, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btnWrite.Location = New System.Drawing.Point(96, 4)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 75
        Me.btnWrite.Text = "기록(F12)"
        Me.ToolTip1.SetToolTip(Me.btnWrite, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'chk항목초기화
        '
        Me.chk항목초기화.Location = New System.Drawing.Point(548, 8)
        Me.chk항목초기화.Name = "chk항목초기화"
        Me.chk항목초기화.Size = New System.Drawing.Size(168, 20)
        Me.chk항목초기화.TabIndex = 70
        Me.chk항목초기화.TabStop = False
        Me.chk항목초기화.Text = "신규추가 시 항목 초기화"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn검색.Location = New System.Drawing.Point(208, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 13
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(84, 32)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(112, 21)
        Me.sed검색어.TabIndex = 11
        Me.sed검색어.Text = ""
        Me.ToolTip1.SetToolTip(Me.sed검색어, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처" & _
                "코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'sed자료개수
        '
        Me.sed자료개수.Location = New System.Drawing.Point(352, 32)
        Me.sed자료개수.Name = "sed자료개수"
        Me.sed자료개수.ReadOnly = True
        Me.sed자료개수.Size = New System.Drawing.Size(60, 21)
        Me.sed자료개수.TabIndex = 21
        Me.sed자료개수.TabStop = False
        Me.sed자료개수.Text = ""
        Me.sed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.sed자료개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처" & _
                "코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'sed최대개수
        '
        Me.sed최대개수.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.sed최대개수.Location = New System.Drawing.Point(352, 4)
        Me.sed최대개수.Name = "sed최대개수"
        Me.sed최대개수.Size = New System.Drawing.Size(60, 21)
        Me.sed최대개수.TabIndex = 20
        Me.sed최대개수.Text = ""
        Me.sed최대개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.sed최대개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, 거래처" & _
                "코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'spread사업장정보
        '
        Me.spread사업장정보.ContextMenu = Me.ContextMenu1
        Me.spread사업장정보.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread사업장정보.EditModeReplace = True
        Me.spread사업장정보.Location = New System.Drawing.Point(0, 108)
        Me.spread사업장정보.Name = "spread사업장정보"
        Me.spread사업장정보.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread사업장정보_Sheet1})
        Me.spread사업장정보.Size = New System.Drawing.Size(948, 287)
        Me.spread사업장정보.TabIndex = 2
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.pm수정, Me.pm조회})
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "추가"
        '
        'pm수정
        '
        Me.pm수정.Index = 1
        Me.pm수정.Text = "수정"
        '
        'pm조회
        '
        Me.pm조회.Index = 2
        Me.pm조회.Text = "조회"
        '
        'spread사업장정보_Sheet1
        '
        Me.spread사업장정보_Sheet1.Reset()
        Me.spread사업장정보_Sheet1.ColumnCount = 18
        Me.spread사업장정보_Sheet1.RowCount = 1
        Me.spread사업장정보_Sheet1.Cells.Get(0, 2).Text = "team1"
        Me.spread사업장정보_Sheet1.Cells.Get(0, 5).Text = "test"
        Me.spread사업장정보_Sheet1.Cells.Get(0, 9).Text = "123-1234-1234"
        Me.spread사업장정보_Sheet1.Cells.Get(0, 10).Text = "sample@mail.example"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사업장코드"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사용여부"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "사업장명"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "DB명"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "DB소유자"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "사업자번호"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "대표자명"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "전화번호"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "휴대전화"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "팩스번호"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "이메일"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "우편번호"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "주소"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "등록일시"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "등록자"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "수정일시"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "수정자"
        Me.spread사업장정보_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "ID"
        Me.spread사업장정보_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread사업장정보_Sheet1.Columns.Get(0).Label = "사업장코드"
        Me.spread사업장정보_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(0).Width = 102.0!
        Me.spread사업장정보_Sheet1.Columns.Get(1).CellType = CheckBoxCellType1
        Me.spread사업장정보_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(1).Label = "사용여부"
        Me.spread사업장정보_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(1).Width = 40.0!
        Me.spread사업장정보_Sheet1.Columns.Get(2).Label = "사업장명"
        Me.spread사업장정보_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(2).Width = 94.0!
        Me.spread사업장정보_Sheet1.Columns.Get(3).Label = "DB명"
        Me.spread사업장정보_Sheet1.Columns.Get(3).Width = 87.0!
        Me.spread사업장정보_Sheet1.Columns.Get(4).Label = "DB소유자"
        Me.spread사업장정보_Sheet1.Columns.Get(4).Width = 53.0!
        Me.spread사업장정보_Sheet1.Columns.Get(5).Label = "사업자번호"
        Me.spread사업장정보_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(5).Width = 103.0!
        Me.spread사업장정보_Sheet1.Columns.Get(6).Label = "대표자명"
        Me.spread사업장정보_Sheet1.Columns.Get(6).Width = 62.0!
        Me.spread사업장정보_Sheet1.Columns.Get(7).Label = "전화번호"
        Me.spread사업장정보_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(7).Width = 96.0!
        Me.spread사업장정보_Sheet1.Columns.Get(8).Label = "휴대전화"
        Me.spread사업장정보_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(8).Width = 96.0!
        Me.spread사업장정보_Sheet1.Columns.Get(9).Label = "팩스번호"
        Me.spread사업장정보_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(9).Width = 96.0!
        Me.spread사업장정보_Sheet1.Columns.Get(10).Label = "이메일"
        Me.spread사업장정보_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(10).Width = 107.0!
        Me.spread사업장정보_Sheet1.Columns.Get(12).Label = "주소"
        Me.spread사업장정보_Sheet1.Columns.Get(12).Width = 185.0!
        Me.spread사업장정보_Sheet1.Columns.Get(13).Label = "등록일시"
        Me.spread사업장정보_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(13).Width = 152.0!
        Me.spread사업장정보_Sheet1.Columns.Get(14).Label = "등록자"
        Me.spread사업장정보_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(14).Width = 70.0!
        Me.spread사업장정보_Sheet1.Columns.Get(15).Label = "수정일시"
        Me.spread사업장정보_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(15).Width = 152.0!
        Me.spread사업장정보_Sheet1.Columns.Get(16).Label = "수정자"
        Me.spread사업장정보_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(16).Width = 70.0!
        Me.spread사업장정보_Sheet1.Columns.Get(17).Label = "ID"
        Me.spread사업장정보_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread사업장정보_Sheet1.Columns.Get(17).Width = 73.0!
        Me.spread사업장정보_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread사업장정보_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread사업장정보_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread사업장정보_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.schk사용여부)
        Me.pnl검색조건.Controls.Add(Me.Label44)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label36)
        Me.pnl검색조건.Controls.Add(Me.Label42)
        Me.pnl검색조건.Controls.Add(Me.sed자료개수)
        Me.pnl검색조건.Controls.Add(Me.sed최대개수)
        Me.pnl검색조건.Controls.Add(Me.Label43)
        Me.pnl검색조건.Controls.Add(Me.Label64)
        Me.pnl검색조건.Controls.Add(Me.scb검색항목)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 46)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(948, 62)
        Me.pnl검색조건.TabIndex = 1
        '
        'schk사용여부
        '
        Me.schk사용여부.Checked = True
        Me.schk사용여부.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk사용여부.Location = New System.Drawing.Point(212, 8)
        Me.schk사용여부.Name = "schk사용여부"
        Me.schk사용여부.Size = New System.Drawing.Size(76, 20)
        Me.schk사용여부.TabIndex = 12
        Me.schk사용여부.Text = "사용여부"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(416, 8)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(44, 16)
        Me.Label44.TabIndex = 102
        Me.Label44.Text = "0=전체"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(16, 36)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "검색어:"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(292, 36)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 16)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "자료개수:"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(292, 8)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(60, 16)
        Me.Label43.TabIndex = 48
        Me.Label43.Text = "조회개수:"
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Location = New System.Drawing.Point(16, 12)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(64, 16)
        Me.Label64.TabIndex = 101
        Me.Label64.Text = "검색항목:"
        '
        'scb검색항목
        '
        Me.scb검색항목.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.scb검색항목.Items.AddRange(New Object() {"사업장명", "사업장코드", "사업자번호", "대표자명", "전화번호", "휴대전화", "팩스번호", "이메일", "주소"})
        Me.scb검색항목.Location = New System.Drawing.Point(84, 8)
        Me.scb검색항목.Name = "scb검색항목"
        Me.scb검색항목.Size = New System.Drawing.Size(112, 20)
        Me.scb검색항목.TabIndex = 10
        '
        'toolbarsManager
        '
        Appearance1.Image = CType(7, Object)
        Me.toolbarsManager.Appearance = Appearance1
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ImageListSmall = Me.ImageList1
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.ShowShortcutsInToolTips = True
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "거래처정보 관리"
        tl전표엑셀.InstanceProps.IsFirstInGroup = True
        tl닫기.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {tl추가, tl수정, tl조회, tl전표엑셀, tl미리보기, tl인쇄, tl닫기})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        Appearance3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar2.Settings.Appearance = Appearance3
        UltraToolbar2.Text = "UltraToolbar2"
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool1.SharedProps.Caption = "엑셀저장"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        tl인쇄1.SharedProps.AppearancesSmall.Appearance = Appearance5
        tl인쇄1.SharedProps.Caption = "인쇄(F9)"
        tl인쇄1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        tl인쇄1.SharedProps.ToolTipText = "거래처정보를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        tl닫기1.SharedProps.AppearancesSmall.Appearance = Appearance6
        tl닫기1.SharedProps.Caption = "닫기"
        tl닫기1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        tl닫기1.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        tl폐기.SharedProps.AppearancesSmall.Appearance = Appearance7
        tl폐기.SharedProps.Caption = "폐기(F4)"
        tl폐기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        tl폐기.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        tl폐기.SharedProps.ToolTipText = "선택한 거래처를 폐기합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        tl신규.SharedProps.AppearancesSmall.Appearance = Appearance8
        tl신규.SharedProps.Caption = "신규(CTRL+N)"
        tl신규.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        tl신규.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        tl신규.SharedProps.ToolTipText = "거래처를 신규로 추가합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        tl수정1.SharedProps.AppearancesSmall.Appearance = Appearance9
        tl수정1.SharedProps.Caption = "수정(Ent)"
        tl수정1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        tl수정1.SharedProps.ToolTipText = "거래처정보를 수정합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        tl조회1.SharedProps.AppearancesSmall.Appearance = Appearance10
        tl조회1.SharedProps.Caption = "조회(SPC)"
        tl조회1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        tl조회1.SharedProps.ToolTipText = "거래처정보를 조회합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        tl기초잔액.SharedProps.AppearancesSmall.Appearance = Appearance11
        tl기초잔액.SharedProps.Caption = "기초잔액집계"
        tl기초잔액.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        tl엑셀가져오기.SharedProps.AppearancesSmall.Appearance = Appearance12
        tl엑셀가져오기.SharedProps.Caption = "엑셀가져오기"
        tl엑셀가져오기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        tl외상잔액.SharedProps.Caption = "외상잔액"
        tl외상잔액.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl거래처원장.SharedProps.Caption = "거래처원장"
        tl거래처원장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl계산서내역.SharedProps.Caption = "계산서내역"
        tl계산서내역.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl외상잔액1.SharedProps.Caption = "거래처외상잔액"
        tl외상잔액1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl매입매출집계표.SharedProps.Caption = "매입매출집계표"
        tl매입매출집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl손익집계표.SharedProps.Caption = "손익집계표"
        tl손익집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl매입매출내역.SharedProps.Caption = "매입매출내역"
        tl매입매출내역.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl매입매출집계표1.SharedProps.Caption = "매입매출집계표"
        tl매입매출집계표1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl매출손익집계표.SharedProps.Caption = "매출손익집계표"
        tl매출손익집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl상품별집계표.SharedProps.Caption = "상품별집계표"
        tl상품별집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl위수탁상품집계표.SharedProps.Caption = "위수탁상품집계표"
        tl위수탁상품집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        tl상품별AS집계표.SharedProps.Caption = "상품별AS집계표"
        tl상품별AS집계표.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool1.SharedProps.Caption = "영업사원별"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {tl매출손익집계표1, tl매입매출집계표2, tl매출손익집계표2})
        tl계정별원장.SharedProps.Caption = "계정별원장"
        tl계정별원장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        tl미리보기1.SharedProps.AppearancesSmall.Appearance = Appearance13
        tl미리보기1.SharedProps.Caption = "미리보기"
        tl미리보기1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, tl인쇄1, tl닫기1, tl폐기, tl신규, tl수정1, tl조회1, tl기초잔액, tl엑셀가져오기, tl외상잔액, tl거래처원장, tl계산서내역, tl외상잔액1, tl매입매출집계표, tl손익집계표, tl매입매출내역, tl매입매출집계표1, tl매출손익집계표, tl상품별집계표, tl위수탁상품집계표, tl상품별AS집계표, PopupMenuTool1, tl계정별원장, tl미리보기1})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(948, 46)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 611)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(948, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 46)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 565)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(948, 46)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 565)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(198, 198)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'tc1
        '
        Appearance14.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tc1.Appearance = Appearance14
        Me.tc1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tc1.Controls.Add(Me.tp기본정보)
        Me.tc1.Controls.Add(Me.tp자료속성)
        Me.tc1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tc1.Location = New System.Drawing.Point(0, 395)
        Me.tc1.Name = "tc1"
        Me.tc1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tc1.Size = New System.Drawing.Size(948, 180)
        Me.tc1.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.tc1.TabIndex = 3
        UltraTab1.Key = "기본정보"
        UltraTab1.TabPage = Me.tp기본정보
        UltraTab1.Text = "기본 정보"
        UltraTab2.Key = "자료속성"
        UltraTab2.TabPage = Me.tp자료속성
        UltraTab2.Text = "자료 속성"
        Me.tc1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tc1.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(944, 157)
        '
        'BusinessPlaceInfoForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(948, 633)
        Me.Controls.Add(Me.spread사업장정보)
        Me.Controls.Add(Me.tc1)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnl기록)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6010"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "6010-사업장정보관리"
        Me.tp기본정보.ResumeLayout(False)
        Me.tp자료속성.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.pnl기록.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.spread사업장정보, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread사업장정보_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
