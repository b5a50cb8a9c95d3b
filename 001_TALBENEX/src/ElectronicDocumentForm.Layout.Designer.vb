Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ElectronicDocumentForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    '이 호출은 Windows Form Designer에 필요합니다.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim koreanCulture As New System.Globalization.CultureInfo("ko-KR", False)
        Dim i_NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim i_NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim i_NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ElectronicDocumentForm))
        i_NumberCellType1 = New FarPoint.Win.Spread.CellType.NumberCellType
        i_NumberCellType2 = New FarPoint.Win.Spread.CellType.NumberCellType
        i_NumberCellType3 = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim utb1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utb1")
        Appearance1 = New Infragistics.Win.Appearance
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규발행")
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("발행취소")
        ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서수신")
        ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입계산서등록")
        ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수신승인")
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수신거부")
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ultraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        ButtonTool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        ButtonTool15 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        ButtonTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        ButtonTool17 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        ButtonTool18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        ButtonTool19 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        ButtonTool20 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        ButtonTool21 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        PopupMenuTool1 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        ButtonTool22 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Appearance2 = New Infragistics.Win.Appearance
        ButtonTool23 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Appearance3 = New Infragistics.Win.Appearance
        ButtonTool24 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Appearance4 = New Infragistics.Win.Appearance
        ButtonTool25 = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Appearance5 = New Infragistics.Win.Appearance
        ButtonTool26 = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        ButtonTool27 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Appearance6 = New Infragistics.Win.Appearance
        ButtonTool28 = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규발행")
        Appearance7 = New Infragistics.Win.Appearance
        ButtonTool29 = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입계산서등록")
        Appearance8 = New Infragistics.Win.Appearance
        ButtonTool30 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Appearance9 = New Infragistics.Win.Appearance
        ButtonTool31 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        ButtonTool32 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        ButtonTool33 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        ButtonTool34 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        ButtonTool35 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        ButtonTool36 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        ButtonTool37 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        ButtonTool38 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        ButtonTool39 = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        PopupMenuTool2 = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        ButtonTool40 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        ButtonTool41 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        ButtonTool42 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        ButtonTool43 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        ButtonTool44 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        ButtonTool45 = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        ButtonTool46 = New Infragistics.Win.UltraWinToolbars.ButtonTool("재발행")
        Appearance10 = New Infragistics.Win.Appearance
        ButtonTool47 = New Infragistics.Win.UltraWinToolbars.ButtonTool("발행취소")
        Appearance11 = New Infragistics.Win.Appearance
        ButtonTool48 = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서수신")
        Appearance12 = New Infragistics.Win.Appearance
        ButtonTool49 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수신승인")
        Appearance13 = New Infragistics.Win.Appearance
        ButtonTool50 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수신거부")
        Appearance14 = New Infragistics.Win.Appearance
        Me.spread세금계산서 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm발행 = New System.Windows.Forms.MenuItem
        Me.pm발행취소 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.pm매입계산서수신 = New System.Windows.Forms.MenuItem
        Me.pm수신승인 = New System.Windows.Forms.MenuItem
        Me.pm수신거부 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pm이메일재전송 = New System.Windows.Forms.MenuItem
        Me.pm국세청전송요청 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm영구삭제 = New System.Windows.Forms.MenuItem
        Me.spread세금계산서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk선택자료참조 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rb매출 = New System.Windows.Forms.RadioButton
        Me.rb매입 = New System.Windows.Forms.RadioButton
        Me.chk행확장 = New System.Windows.Forms.CheckBox
        Me.chk폐기된자료 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk거래처별집계 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk메모 = New System.Windows.Forms.CheckBox
        Me.chk거래처코드 = New System.Windows.Forms.CheckBox
        Me.chk주소 = New System.Windows.Forms.CheckBox
        Me.chk책번호 = New System.Windows.Forms.CheckBox
        Me.btn전자문서상태수신 = New Infragistics.Win.Misc.UltraButton
        Me.btn가져오기 = New Infragistics.Win.Misc.UltraButton
        Me.btn내보내기 = New Infragistics.Win.Misc.UltraButton
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.StatusPanel = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.ToolbarManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm5210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm5210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm5210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm5210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ed메모 = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ed등록일시 = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.grp합계 = New System.Windows.Forms.GroupBox
        Me.ed합계세액 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed합계공급가액 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.spread품목 = New FarPoint.Win.Spread.FpSpread
        Me.spread품목_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spreadImport = New FarPoint.Win.Spread.FpSpread
        Me.spreadImport_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pm선택 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        CType(Me.spread세금계산서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread세금계산서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grp합계.SuspendLayout()
        CType(Me.spread품목, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread품목_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadImport_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread세금계산서
        '
        Me.spread세금계산서.ContextMenu = Me.ContextMenu1
        Me.spread세금계산서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread세금계산서.Location = New System.Drawing.Point(0, 107)
        Me.spread세금계산서.Name = "spread세금계산서"
        Me.spread세금계산서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread세금계산서_Sheet1})
        Me.spread세금계산서.Size = New System.Drawing.Size(1142, 303)
        Me.spread세금계산서.TabIndex = 8
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm선택, Me.MenuItem5, Me.pm발행, Me.pm발행취소, Me.MenuItem2, Me.pm매입계산서수신, Me.pm수신승인, Me.pm수신거부, Me.MenuItem1, Me.pm이메일재전송, Me.pm국세청전송요청, Me.MenuItem3, Me.pm영구삭제})
        '
        'pm발행
        '
        Me.pm발행.Index = 2
        Me.pm발행.Text = "발행"
        '
        'pm발행취소
        '
        Me.pm발행취소.Index = 3
        Me.pm발행취소.Text = "발행취소"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'pm매입계산서수신
        '
        Me.pm매입계산서수신.Index = 5
        Me.pm매입계산서수신.Text = "전자문서 수신"
        '
        'pm수신승인
        '
        Me.pm수신승인.Index = 6
        Me.pm수신승인.Text = "수신승인"
        '
        'pm수신거부
        '
        Me.pm수신거부.Index = 7
        Me.pm수신거부.Text = "수신거부"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 8
        Me.MenuItem1.Text = "-"
        '
        'pm이메일재전송
        '
        Me.pm이메일재전송.Index = 9
        Me.pm이메일재전송.Text = "이메일 재전송"
        '
        'pm국세청전송요청
        '
        Me.pm국세청전송요청.Index = 10
        Me.pm국세청전송요청.Text = "국세청 전송 요청"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 11
        Me.MenuItem3.Text = "-"
        '
        'pm영구삭제
        '
        Me.pm영구삭제.Index = 12
        Me.pm영구삭제.Text = "영구삭제"
        '
        'spread세금계산서_Sheet1
        '
        Me.spread세금계산서_Sheet1.Reset()
        Me.spread세금계산서_Sheet1.ColumnCount = 31
        Me.spread세금계산서_Sheet1.RowCount = 1
        Me.spread세금계산서_Sheet1.Cells.Get(0, 5).Text = "신규발행"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 6).Text = "수신자미확인"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 7).Text = "미전송"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(koreanCulture.DateTimeFormat.Clone(), System.Globalization.DateTimeFormatInfo)
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 8).ParseFormatString = "yyyy-MM-dd"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 8).Text = "2004-12-31"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 13).Text = "123-12-12345"
        i_NumberCellType1.DecimalPlaces = 0
        i_NumberCellType1.Separator = ","
        i_NumberCellType1.ShowSeparator = True
        Me.spread세금계산서_Sheet1.Cells.Get(0, 19).CellType = i_NumberCellType1
        Me.spread세금계산서_Sheet1.Cells.Get(0, 19).Text = "12,345,678,901"
        i_NumberCellType2.DecimalPlaces = 0
        i_NumberCellType2.Separator = ","
        i_NumberCellType2.ShowSeparator = True
        Me.spread세금계산서_Sheet1.Cells.Get(0, 20).CellType = i_NumberCellType2
        Me.spread세금계산서_Sheet1.Cells.Get(0, 20).Text = "12,345,678,901"
        i_NumberCellType3.DecimalPlaces = 0
        i_NumberCellType3.Separator = ","
        i_NumberCellType3.ShowSeparator = True
        Me.spread세금계산서_Sheet1.Cells.Get(0, 21).CellType = i_NumberCellType3
        Me.spread세금계산서_Sheet1.Cells.Get(0, 21).Text = "12,345,678,901"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 25).ParseFormatInfo = CType(koreanCulture.DateTimeFormat.Clone(), System.Globalization.DateTimeFormatInfo)
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 25).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 25).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 25).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 25).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread세금계산서_Sheet1.Cells.Get(0, 25).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 25).ParseFormatString = "yyyy-MM-dd"
        Me.spread세금계산서_Sheet1.Cells.Get(0, 25).Text = "2008-12-12"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "선택"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "종류"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "영수"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "발행"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "재발행"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "EB발행"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "EB상태"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "전송여부"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "등록일자"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "등록번호"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "책번호"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "일련번호"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "거래처코드"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "사업자번호"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "상호"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "대표자성명"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "사업장주소"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "메모"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "매출합계금액"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "합계금액"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "공급가액"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "세액"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "업태"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "종목"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "전화"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "거래일자"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "전표번호"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "발행코드"
        Me.spread세금계산서_Sheet1.ColumnHeader.Cells.Get(0, 28).Text = "국세청승인번호"
        Me.spread세금계산서_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread세금계산서_Sheet1.Columns.Get(0).Label = "선택"
        Me.spread세금계산서_Sheet1.Columns.Get(0).Width = 36.0!
        Me.spread세금계산서_Sheet1.Columns.Get(1).Label = "종류"
        Me.spread세금계산서_Sheet1.Columns.Get(1).Width = 36.0!
        Me.spread세금계산서_Sheet1.Columns.Get(2).Label = "영수"
        Me.spread세금계산서_Sheet1.Columns.Get(2).Width = 32.0!
        Me.spread세금계산서_Sheet1.Columns.Get(3).Label = "발행"
        Me.spread세금계산서_Sheet1.Columns.Get(3).Width = 32.0!
        Me.spread세금계산서_Sheet1.Columns.Get(4).Label = "재발행"
        Me.spread세금계산서_Sheet1.Columns.Get(4).Width = 32.0!
        Me.spread세금계산서_Sheet1.Columns.Get(5).Label = "EB발행"
        Me.spread세금계산서_Sheet1.Columns.Get(5).Width = 56.0!
        Me.spread세금계산서_Sheet1.Columns.Get(6).Label = "EB상태"
        Me.spread세금계산서_Sheet1.Columns.Get(6).Width = 79.0!
        Me.spread세금계산서_Sheet1.Columns.Get(7).Label = "전송여부"
        Me.spread세금계산서_Sheet1.Columns.Get(7).Width = 42.0!
        Me.spread세금계산서_Sheet1.Columns.Get(8).Label = "등록일자"
        Me.spread세금계산서_Sheet1.Columns.Get(8).Width = 70.0!
        Me.spread세금계산서_Sheet1.Columns.Get(9).Label = "등록번호"
        Me.spread세금계산서_Sheet1.Columns.Get(9).Width = 37.0!
        Me.spread세금계산서_Sheet1.Columns.Get(11).Label = "일련번호"
        Me.spread세금계산서_Sheet1.Columns.Get(11).Width = 75.0!
        Me.spread세금계산서_Sheet1.Columns.Get(12).Label = "거래처코드"
        Me.spread세금계산서_Sheet1.Columns.Get(12).Width = 76.0!
        Me.spread세금계산서_Sheet1.Columns.Get(13).Label = "사업자번호"
        Me.spread세금계산서_Sheet1.Columns.Get(13).Width = 95.0!
        Me.spread세금계산서_Sheet1.Columns.Get(14).Label = "상호"
        Me.spread세금계산서_Sheet1.Columns.Get(14).Width = 113.0!
        Me.spread세금계산서_Sheet1.Columns.Get(15).Label = "대표자성명"
        Me.spread세금계산서_Sheet1.Columns.Get(15).Width = 56.0!
        Me.spread세금계산서_Sheet1.Columns.Get(16).Label = "사업장주소"
        Me.spread세금계산서_Sheet1.Columns.Get(16).Width = 144.0!
        Me.spread세금계산서_Sheet1.Columns.Get(17).Label = "메모"
        Me.spread세금계산서_Sheet1.Columns.Get(17).Width = 120.0!
        Me.spread세금계산서_Sheet1.Columns.Get(18).Label = "매출합계금액"
        Me.spread세금계산서_Sheet1.Columns.Get(18).Width = 96.0!
        Me.spread세금계산서_Sheet1.Columns.Get(19).Label = "합계금액"
        Me.spread세금계산서_Sheet1.Columns.Get(19).Width = 96.0!
        Me.spread세금계산서_Sheet1.Columns.Get(20).Label = "공급가액"
        Me.spread세금계산서_Sheet1.Columns.Get(20).Width = 92.0!
        Me.spread세금계산서_Sheet1.Columns.Get(21).Label = "세액"
        Me.spread세금계산서_Sheet1.Columns.Get(21).Width = 94.0!
        Me.spread세금계산서_Sheet1.Columns.Get(22).Label = "업태"
        Me.spread세금계산서_Sheet1.Columns.Get(22).Width = 91.0!
        Me.spread세금계산서_Sheet1.Columns.Get(23).Label = "종목"
        Me.spread세금계산서_Sheet1.Columns.Get(23).Width = 106.0!
        Me.spread세금계산서_Sheet1.Columns.Get(24).Label = "전화"
        Me.spread세금계산서_Sheet1.Columns.Get(24).Width = 120.0!
        Me.spread세금계산서_Sheet1.Columns.Get(25).Label = "거래일자"
        Me.spread세금계산서_Sheet1.Columns.Get(25).Width = 75.0!
        Me.spread세금계산서_Sheet1.Columns.Get(27).ForeColor = System.Drawing.Color.Blue
        Me.spread세금계산서_Sheet1.Columns.Get(27).Label = "발행코드"
        Me.spread세금계산서_Sheet1.Columns.Get(27).Width = 271.0!
        Me.spread세금계산서_Sheet1.Columns.Get(28).ForeColor = System.Drawing.Color.Blue
        Me.spread세금계산서_Sheet1.Columns.Get(28).Label = "국세청승인번호"
        Me.spread세금계산서_Sheet1.Columns.Get(28).Width = 209.0!
        Me.spread세금계산서_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ExtendedSelect
        Me.spread세금계산서_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread세금계산서_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.spread세금계산서_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.spread세금계산서_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.chk선택자료참조)
        Me.pnl검색조건.Controls.Add(Me.GroupBox1)
        Me.pnl검색조건.Controls.Add(Me.chk행확장)
        Me.pnl검색조건.Controls.Add(Me.chk폐기된자료)
        Me.pnl검색조건.Controls.Add(Me.chk거래처별집계)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.chk메모)
        Me.pnl검색조건.Controls.Add(Me.chk거래처코드)
        Me.pnl검색조건.Controls.Add(Me.chk주소)
        Me.pnl검색조건.Controls.Add(Me.chk책번호)
        Me.pnl검색조건.Controls.Add(Me.btn전자문서상태수신)
        Me.pnl검색조건.Controls.Add(Me.btn가져오기)
        Me.pnl검색조건.Controls.Add(Me.btn내보내기)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 48)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1142, 59)
        Me.pnl검색조건.TabIndex = 8
        '
        'chk선택자료참조
        '
        Me.chk선택자료참조.ForeColor = System.Drawing.Color.Blue
        Me.chk선택자료참조.Location = New System.Drawing.Point(16, 12)
        Me.chk선택자료참조.Name = "chk선택자료참조"
        Me.chk선택자료참조.Size = New System.Drawing.Size(124, 40)
        Me.chk선택자료참조.TabIndex = 24
        Me.chk선택자료참조.Text = "선택한 자료 참조(발행/등록)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb매출)
        Me.GroupBox1.Controls.Add(Me.rb매입)
        Me.GroupBox1.Location = New System.Drawing.Point(160, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(128, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "구분"
        '
        'rb매출
        '
        Me.rb매출.Checked = True
        Me.rb매출.Location = New System.Drawing.Point(12, 20)
        Me.rb매출.Name = "rb매출"
        Me.rb매출.Size = New System.Drawing.Size(52, 20)
        Me.rb매출.TabIndex = 0
        Me.rb매출.TabStop = True
        Me.rb매출.Text = "매출"
        '
        'rb매입
        '
        Me.rb매입.Location = New System.Drawing.Point(68, 20)
        Me.rb매입.Name = "rb매입"
        Me.rb매입.Size = New System.Drawing.Size(52, 20)
        Me.rb매입.TabIndex = 1
        Me.rb매입.Text = "매입"
        '
        'chk행확장
        '
        Me.chk행확장.ForeColor = System.Drawing.Color.Green
        Me.chk행확장.Location = New System.Drawing.Point(644, 8)
        Me.chk행확장.Name = "chk행확장"
        Me.chk행확장.Size = New System.Drawing.Size(68, 20)
        Me.chk행확장.TabIndex = 20
        Me.chk행확장.Text = "행 확장"
        '
        'chk폐기된자료
        '
        Me.chk폐기된자료.Location = New System.Drawing.Point(556, 8)
        Me.chk폐기된자료.Name = "chk폐기된자료"
        Me.chk폐기된자료.Size = New System.Drawing.Size(80, 20)
        Me.chk폐기된자료.TabIndex = 4
        Me.chk폐기된자료.Text = "폐기 자료"
        '
        'chk거래처별집계
        '
        Me.chk거래처별집계.Location = New System.Drawing.Point(444, 8)
        Me.chk거래처별집계.Name = "chk거래처별집계"
        Me.chk거래처별집계.Size = New System.Drawing.Size(108, 20)
        Me.chk거래처별집계.TabIndex = 3
        Me.chk거래처별집계.Text = "거래처별 집계"
        Me.ToolTip1.SetToolTip(Me.chk거래처별집계, "지정된 기간에 발행된 세금계산서 금액을 거래처별로 집계합니다.")
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn검색.Location = New System.Drawing.Point(604, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(88, 24)
        Me.btn검색.TabIndex = 6
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(492, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(108, 21)
        Me.ed검색어.TabIndex = 5
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(344, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(92, 21)
        Me.dt시작일자.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(296, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "기간:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(324, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(344, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(92, 21)
        Me.dt종료일자.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(444, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'ed자료개수
        '
        Me.ed자료개수.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed자료개수.Location = New System.Drawing.Point(700, 32)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(56, 21)
        Me.ed자료개수.TabIndex = 7
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = "TextBox1"
        Me.ed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label4.Location = New System.Drawing.Point(756, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "개"
        '
        'chk메모
        '
        Me.chk메모.ForeColor = System.Drawing.Color.Green
        Me.chk메모.Location = New System.Drawing.Point(920, 8)
        Me.chk메모.Name = "chk메모"
        Me.chk메모.Size = New System.Drawing.Size(56, 20)
        Me.chk메모.TabIndex = 24
        Me.chk메모.Text = "메모"
        '
        'chk거래처코드
        '
        Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
        Me.chk거래처코드.Location = New System.Drawing.Point(780, 8)
        Me.chk거래처코드.Name = "chk거래처코드"
        Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
        Me.chk거래처코드.TabIndex = 22
        Me.chk거래처코드.Text = "거래처코드"
        '
        'chk주소
        '
        Me.chk주소.ForeColor = System.Drawing.Color.Green
        Me.chk주소.Location = New System.Drawing.Point(868, 8)
        Me.chk주소.Name = "chk주소"
        Me.chk주소.Size = New System.Drawing.Size(52, 20)
        Me.chk주소.TabIndex = 23
        Me.chk주소.Text = "주소"
        '
        'chk책번호
        '
        Me.chk책번호.ForeColor = System.Drawing.Color.Green
        Me.chk책번호.Location = New System.Drawing.Point(716, 8)
        Me.chk책번호.Name = "chk책번호"
        Me.chk책번호.Size = New System.Drawing.Size(64, 20)
        Me.chk책번호.TabIndex = 21
        Me.chk책번호.Text = "책번호"
        '
        'btn전자문서상태수신
        '
        Me.btn전자문서상태수신.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn전자문서상태수신.Location = New System.Drawing.Point(784, 32)
        Me.btn전자문서상태수신.Name = "btn전자문서상태수신"
        Me.btn전자문서상태수신.Size = New System.Drawing.Size(128, 24)
        Me.btn전자문서상태수신.TabIndex = 8
        Me.btn전자문서상태수신.Text = "전자문서 상태수신"
        Me.ToolTip1.SetToolTip(Me.btn전자문서상태수신, "발행된 문서의 상태를 수신합니다.")
        '
        'btn가져오기
        '
        Me.btn가져오기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn가져오기.Location = New System.Drawing.Point(988, 4)
        Me.btn가져오기.Name = "btn가져오기"
        Me.btn가져오기.Size = New System.Drawing.Size(128, 24)
        Me.btn가져오기.TabIndex = 9
        Me.btn가져오기.Text = "e세로 가져오기"
        Me.ToolTip1.SetToolTip(Me.btn가져오기, "e세로 엑셀 형식의 계산서를 가져와 저장합니다.")
        '
        'btn내보내기
        '
        Me.btn내보내기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn내보내기.Location = New System.Drawing.Point(988, 32)
        Me.btn내보내기.Name = "btn내보내기"
        Me.btn내보내기.Size = New System.Drawing.Size(128, 24)
        Me.btn내보내기.TabIndex = 10
        Me.btn내보내기.Text = "e세로 내보내기"
        Me.ToolTip1.SetToolTip(Me.btn내보내기, "저장된 계산서를 e세로 일괄발급용 엑셀 파일로 저장합니다.")
        '
        'ed합계금액
        '
        Me.ed합계금액.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(420, 16)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.ReadOnly = True
        Me.ed합계금액.Size = New System.Drawing.Size(104, 21)
        Me.ed합계금액.TabIndex = 8
        Me.ed합계금액.TabStop = False
        Me.ed합계금액.Text = "123,456,789,012"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StatusPanel
        '
        Me.StatusPanel.Location = New System.Drawing.Point(0, 651)
        Me.StatusPanel.Name = "sb1"
        Me.StatusPanel.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusPanel.ShowPanels = True
        Me.StatusPanel.Size = New System.Drawing.Size(1142, 22)
        Me.StatusPanel.TabIndex = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1126
        '
        'ToolbarManager
        '
        Me.ToolbarManager.DesignerFlags = 1
        Me.ToolbarManager.DockWithinContainer = Me
        Me.ToolbarManager.ShowFullMenusDelay = 500
        Me.ToolbarManager.ShowQuickCustomizeButton = False
        Me.ToolbarManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        utb1.DockedColumn = 0
        utb1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        utb1.Settings.Appearance = Appearance1
        utb1.Text = "utb1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        utb1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12})
        ultraToolbar1.DockedColumn = 0
        ultraToolbar1.DockedRow = 1
        ultraToolbar1.IsMainMenuBar = True
        ultraToolbar1.Text = "UltraToolbar1"
        ultraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, PopupMenuTool1})
        Me.ToolbarManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {utb1, ultraToolbar1})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool22.SharedProps.Caption = "엑셀저장"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool22.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool23.SharedProps.Caption = "인쇄(F9)"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool23.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        ButtonTool23.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool24.SharedProps.Caption = "닫기"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool24.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool25.SharedProps.Caption = "폐기(F4)"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool25.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool25.SharedProps.ToolTipText = "선택된 자료를 폐기합니다."
        ButtonTool26.SharedProps.Caption = "새로고치기(F5)"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        ButtonTool26.SharedProps.ToolTipText = "검색 자료를 새로고칩니다."
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool27.SharedProps.Caption = "미리보기"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool27.SharedProps.ToolTipText = "자료를 인쇄하기 전에 미리보기 형태로 표시합니다."
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool28.SharedProps.Caption = "발행(CTRL+N)"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool29.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool29.SharedProps.Caption = "매입등록"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool30.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool30.SharedProps.Caption = "조회(SPC)"
        ButtonTool30.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool31.SharedProps.Caption = "거래처정보"
        ButtonTool31.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool32.SharedProps.Caption = "외상잔액"
        ButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool33.SharedProps.Caption = "거래처원장"
        ButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool34.SharedProps.Caption = "매입매출집계표"
        ButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool35.SharedProps.Caption = "손익집계표"
        ButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool36.SharedProps.Caption = "상품별집계표"
        ButtonTool36.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool37.SharedProps.Caption = "위수탁상품집계표"
        ButtonTool37.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool38.SharedProps.Caption = "상품별AS집계표"
        ButtonTool38.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool39.SharedProps.Caption = "계정별원장"
        ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool2.SharedProps.Caption = "영업사원별"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool40, ButtonTool41, ButtonTool42})
        ButtonTool43.SharedProps.Caption = "거래처외상잔액"
        ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool44.SharedProps.Caption = "매입매출집계표"
        ButtonTool45.SharedProps.Caption = "매출손익집계표"
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool46.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool46.SharedProps.Caption = "취소 후 재발행"
        ButtonTool46.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool47.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool47.SharedProps.Caption = "발행취소"
        ButtonTool47.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool48.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool48.SharedProps.Caption = "문서수신"
        ButtonTool48.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool49.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool49.SharedProps.Caption = "수신승인"
        ButtonTool49.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool50.SharedProps.Caption = "수신거부"
        ButtonTool50.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Me.ToolbarManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, PopupMenuTool2, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50})
        '
        '_frm5210_Toolbars_Dock_Area_Left
        '
        Me._frm5210_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm5210_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm5210_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm5210_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm5210_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 48)
        Me._frm5210_Toolbars_Dock_Area_Left.Name = "_frm5210_Toolbars_Dock_Area_Left"
        Me._frm5210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 603)
        Me._frm5210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarManager
        '
        '_frm5210_Toolbars_Dock_Area_Right
        '
        Me._frm5210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm5210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm5210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm5210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm5210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1142, 48)
        Me._frm5210_Toolbars_Dock_Area_Right.Name = "_frm5210_Toolbars_Dock_Area_Right"
        Me._frm5210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 603)
        Me._frm5210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarManager
        '
        '_frm5210_Toolbars_Dock_Area_Top
        '
        Me._frm5210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm5210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm5210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm5210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm5210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm5210_Toolbars_Dock_Area_Top.Name = "_frm5210_Toolbars_Dock_Area_Top"
        Me._frm5210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1142, 48)
        Me._frm5210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarManager
        '
        '_frm5210_Toolbars_Dock_Area_Bottom
        '
        Me._frm5210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm5210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm5210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm5210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm5210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 651)
        Me._frm5210_Toolbars_Dock_Area_Bottom.Name = "_frm5210_Toolbars_Dock_Area_Bottom"
        Me._frm5210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1142, 0)
        Me._frm5210_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(403, 9)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'ed메모
        '
        Me.ed메모.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed메모.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ed메모.Location = New System.Drawing.Point(0, 630)
        Me.ed메모.Name = "ed메모"
        Me.ed메모.ReadOnly = True
        Me.ed메모.Size = New System.Drawing.Size(1142, 21)
        Me.ed메모.TabIndex = 13
        Me.ed메모.Text = "메모"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.ed등록일시)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.ed등록자)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 570)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1142, 60)
        Me.Panel1.TabIndex = 18
        '
        'ed등록일시
        '
        Me.ed등록일시.BackColor = System.Drawing.SystemColors.Info
        Me.ed등록일시.Location = New System.Drawing.Point(72, 8)
        Me.ed등록일시.Name = "ed등록일시"
        Me.ed등록일시.ReadOnly = True
        Me.ed등록일시.Size = New System.Drawing.Size(136, 21)
        Me.ed등록일시.TabIndex = 11
        Me.ed등록일시.Text = "TextBox1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.grp합계)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(590, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(548, 56)
        Me.Panel2.TabIndex = 10
        '
        'grp합계
        '
        Me.grp합계.Controls.Add(Me.ed합계세액)
        Me.grp합계.Controls.Add(Me.Label8)
        Me.grp합계.Controls.Add(Me.ed합계공급가액)
        Me.grp합계.Controls.Add(Me.ed합계금액)
        Me.grp합계.Controls.Add(Me.Label10)
        Me.grp합계.Controls.Add(Me.Label6)
        Me.grp합계.Location = New System.Drawing.Point(8, 4)
        Me.grp합계.Name = "grp합계"
        Me.grp합계.Size = New System.Drawing.Size(536, 48)
        Me.grp합계.TabIndex = 9
        Me.grp합계.TabStop = False
        Me.grp합계.Text = "합계"
        '
        'ed합계세액
        '
        Me.ed합계세액.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed합계세액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계세액.Location = New System.Drawing.Point(240, 16)
        Me.ed합계세액.Name = "ed합계세액"
        Me.ed합계세액.ReadOnly = True
        Me.ed합계세액.Size = New System.Drawing.Size(104, 21)
        Me.ed합계세액.TabIndex = 8
        Me.ed합계세액.TabStop = False
        Me.ed합계세액.Text = "123,456,789,012"
        Me.ed합계세액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label8.Location = New System.Drawing.Point(200, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "세액:"
        '
        'ed합계공급가액
        '
        Me.ed합계공급가액.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed합계공급가액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계공급가액.Location = New System.Drawing.Point(80, 16)
        Me.ed합계공급가액.Name = "ed합계공급가액"
        Me.ed합계공급가액.ReadOnly = True
        Me.ed합계공급가액.Size = New System.Drawing.Size(104, 21)
        Me.ed합계공급가액.TabIndex = 8
        Me.ed합계공급가액.TabStop = False
        Me.ed합계공급가액.Text = "123,456,789,012"
        Me.ed합계공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "공급가액:"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label6.Location = New System.Drawing.Point(360, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "합계금액:"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "등록일시:"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "등록자:"
        '
        'ed등록자
        '
        Me.ed등록자.BackColor = System.Drawing.SystemColors.Info
        Me.ed등록자.Location = New System.Drawing.Point(72, 28)
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.ReadOnly = True
        Me.ed등록자.Size = New System.Drawing.Size(136, 21)
        Me.ed등록자.TabIndex = 11
        Me.ed등록자.Text = "TextBox1"
        '
        'spread품목
        '
        Me.spread품목.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread품목.Location = New System.Drawing.Point(0, 410)
        Me.spread품목.Name = "spread품목"
        Me.spread품목.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread품목_Sheet1})
        Me.spread품목.Size = New System.Drawing.Size(1142, 160)
        Me.spread품목.TabIndex = 19
        '
        'spread품목_Sheet1
        '
        Me.spread품목_Sheet1.Reset()
        Me.spread품목_Sheet1.ColumnCount = 7
        Me.spread품목_Sheet1.RowCount = 2
        Me.spread품목_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "품목"
        Me.spread품목_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "규격"
        Me.spread품목_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "수량"
        Me.spread품목_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "단가"
        Me.spread품목_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "공급가액"
        Me.spread품목_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "세액"
        Me.spread품목_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "비고"
        Me.spread품목_Sheet1.Columns.Get(0).Label = "품목"
        Me.spread품목_Sheet1.Columns.Get(0).Width = 354.0!
        Me.spread품목_Sheet1.Columns.Get(1).Label = "규격"
        Me.spread품목_Sheet1.Columns.Get(1).Width = 81.0!
        Me.spread품목_Sheet1.Columns.Get(2).Label = "수량"
        Me.spread품목_Sheet1.Columns.Get(2).Width = 70.0!
        Me.spread품목_Sheet1.Columns.Get(3).Label = "단가"
        Me.spread품목_Sheet1.Columns.Get(3).Width = 90.0!
        Me.spread품목_Sheet1.Columns.Get(4).Label = "공급가액"
        Me.spread품목_Sheet1.Columns.Get(4).Width = 110.0!
        Me.spread품목_Sheet1.Columns.Get(5).Label = "세액"
        Me.spread품목_Sheet1.Columns.Get(5).Width = 100.0!
        Me.spread품목_Sheet1.Columns.Get(6).Label = "비고"
        Me.spread품목_Sheet1.Columns.Get(6).Width = 101.0!
        Me.spread품목_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread품목_Sheet1.SheetName = "Sheet1"
        '
        'spreadImport
        '
        Me.spreadImport.Location = New System.Drawing.Point(372, 200)
        Me.spreadImport.Name = "spreadImport"
        Me.spreadImport.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spreadImport_Sheet1})
        Me.spreadImport.Size = New System.Drawing.Size(452, 156)
        Me.spreadImport.TabIndex = 24
        Me.spreadImport.Visible = False
        '
        'spreadImport_Sheet1
        '
        Me.spreadImport_Sheet1.Reset()
        Me.spreadImport_Sheet1.SheetName = "Sheet1"
        '
        'pm선택
        '
        Me.pm선택.Index = 0
        Me.pm선택.Text = "선택"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'ElectronicDocumentForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1142, 673)
        Me.Controls.Add(Me.spreadImport)
        Me.Controls.Add(Me.spread세금계산서)
        Me.Controls.Add(Me.spread품목)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ed메모)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm5210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm5210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm5210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm5210_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusPanel)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ElectronicDocumentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ScreenId
        CType(Me.spread세금계산서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread세금계산서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.grp합계.ResumeLayout(False)
        CType(Me.spread품목, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread품목_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadImport_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
