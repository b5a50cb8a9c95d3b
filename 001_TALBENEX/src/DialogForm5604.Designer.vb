<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogForm5604
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lb매출금액합계 As System.Windows.Forms.Label
    Friend WithEvents lb매입금액합계 As System.Windows.Forms.Label
    Friend WithEvents lb매출매입 As System.Windows.Forms.Label
    Friend WithEvents lb매출부가세합계 As System.Windows.Forms.Label
    Friend WithEvents lb매입부가세합계 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk매입 As System.Windows.Forms.CheckBox
    Friend WithEvents chk매출 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lb매출원가 As System.Windows.Forms.Label
    Friend WithEvents lb매출이익 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents spread매입매출집계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매입매출집계표_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents chkVAT포함매출 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk외상매출금 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상매입금 As System.Windows.Forms.CheckBox
    Friend WithEvents chk여신한도 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chk세액미포함금액계산 As System.Windows.Forms.CheckBox
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cb사업장 As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DialogForm5604))
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역조회")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서발행")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영원사원별")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서발행")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영원사원별")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.cb사업장 = New System.Windows.Forms.ComboBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk매입 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.chk매출 = New System.Windows.Forms.CheckBox
        Me.chkVAT포함매출 = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chk세액미포함금액계산 = New System.Windows.Forms.CheckBox
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chk외상매출금 = New System.Windows.Forms.CheckBox
        Me.chk외상잔액 = New System.Windows.Forms.CheckBox
        Me.chk외상매입금 = New System.Windows.Forms.CheckBox
        Me.chk여신한도 = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lb매출금액합계 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb매입금액합계 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lb매출매입 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lb매출부가세합계 = New System.Windows.Forms.Label
        Me.lb매입부가세합계 = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.spread매입매출집계표 = New FarPoint.Win.Spread.FpSpread
        Me.spread매입매출집계표_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.lb매출원가 = New System.Windows.Forms.Label
        Me.lb매출이익 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl고급 = New System.Windows.Forms.Panel
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread매입매출집계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입매출집계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "&3-매입전표"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "&4-매출전표"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "&1-입금전표"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "&2-출금전표"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem3, Me.MenuItem1, Me.MenuItem4, Me.MenuItem5, Me.MenuItem14, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem10, Me.MenuItem11, Me.MenuItem12, Me.MenuItem13})
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 5
        Me.MenuItem14.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "&5-AS입고전표"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 7
        Me.MenuItem7.Text = "&6-AS출고전표"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 8
        Me.MenuItem8.Text = "&7-데모입고전표"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 9
        Me.MenuItem9.Text = "&8-데모출고전표"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 10
        Me.MenuItem10.Text = "&A-수탁입고전표"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 11
        Me.MenuItem11.Text = "&B-수탁반출전표"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 12
        Me.MenuItem12.Text = "&C-위탁출고전표"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 13
        Me.MenuItem13.Text = "&D-위탁반입전표"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.cb사업장)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk매입)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk매출)
        Me.pnl검색조건.Controls.Add(Me.chkVAT포함매출)
        Me.pnl검색조건.Controls.Add(Me.Label11)
        Me.pnl검색조건.Controls.Add(Me.chk세액미포함금액계산)
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1024, 61)
        Me.pnl검색조건.TabIndex = 1
        '
        'cb사업장
        '
        Me.cb사업장.Location = New System.Drawing.Point(12, 32)
        Me.cb사업장.Name = "cb사업장"
        Me.cb사업장.Size = New System.Drawing.Size(136, 20)
        Me.cb사업장.TabIndex = 1
        Me.cb사업장.Text = "ComboBox1"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(480, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 24
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'chk매입
        '
        Me.chk매입.Checked = True
        Me.chk매입.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk매입.Location = New System.Drawing.Point(312, 8)
        Me.chk매입.Name = "chk매입"
        Me.chk매입.Size = New System.Drawing.Size(52, 20)
        Me.chk매입.TabIndex = 20
        Me.chk매입.Text = "매입"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(628, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "자료개수:"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(364, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(112, 21)
        Me.ed검색어.TabIndex = 23
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔티키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(312, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "검색어:"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(208, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(92, 21)
        Me.dt시작일자.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "기간:"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자.Location = New System.Drawing.Point(208, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(92, 21)
        Me.dt종료일자.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label6.Location = New System.Drawing.Point(184, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "~"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(692, 36)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(68, 16)
        Me.lb자료개수.TabIndex = 13
        Me.lb자료개수.Text = "123,456"
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk매출
        '
        Me.chk매출.Checked = True
        Me.chk매출.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk매출.Location = New System.Drawing.Point(364, 8)
        Me.chk매출.Name = "chk매출"
        Me.chk매출.Size = New System.Drawing.Size(52, 20)
        Me.chk매출.TabIndex = 21
        Me.chk매출.Text = "매출"
        '
        'chkVAT포함매출
        '
        Me.chkVAT포함매출.Location = New System.Drawing.Point(416, 8)
        Me.chkVAT포함매출.Name = "chkVAT포함매출"
        Me.chkVAT포함매출.Size = New System.Drawing.Size(116, 20)
        Me.chkVAT포함매출.TabIndex = 22
        Me.chkVAT포함매출.Text = "세액포함매출만"
        Me.ToolTip1.SetToolTip(Me.chkVAT포함매출, "세액포함 매출자료만  집계합니다.")
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(756, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(252, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "% 외상잔액은 현 잔액(최종잔액)입니다."
        '
        'chk세액미포함금액계산
        '
        Me.chk세액미포함금액계산.ForeColor = System.Drawing.Color.Brown
        Me.chk세액미포함금액계산.Location = New System.Drawing.Point(564, 8)
        Me.chk세액미포함금액계산.Name = "chk세액미포함금액계산"
        Me.chk세액미포함금액계산.Size = New System.Drawing.Size(148, 20)
        Me.chk세액미포함금액계산.TabIndex = 40
        Me.chk세액미포함금액계산.Text = "세액미포함금액 사용"
        Me.ToolTip1.SetToolTip(Me.chk세액미포함금액계산, "모든 매출금액을 세액미포함(세액별도) 금액으로 변환합니다.")
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chk고급.Location = New System.Drawing.Point(564, 36)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 20)
        Me.chk고급.TabIndex = 30
        Me.chk고급.Text = "고급"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "사업장:"
        '
        'chk외상매출금
        '
        Me.chk외상매출금.ForeColor = System.Drawing.Color.Green
        Me.chk외상매출금.Location = New System.Drawing.Point(8, 8)
        Me.chk외상매출금.Name = "chk외상매출금"
        Me.chk외상매출금.Size = New System.Drawing.Size(112, 24)
        Me.chk외상매출금.TabIndex = 20
        Me.chk외상매출금.Text = "외상매출금잔액"
        '
        'chk외상잔액
        '
        Me.chk외상잔액.Checked = True
        Me.chk외상잔액.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk외상잔액.ForeColor = System.Drawing.Color.Green
        Me.chk외상잔액.Location = New System.Drawing.Point(232, 8)
        Me.chk외상잔액.Name = "chk외상잔액"
        Me.chk외상잔액.Size = New System.Drawing.Size(76, 24)
        Me.chk외상잔액.TabIndex = 22
        Me.chk외상잔액.Text = "외상잔액"
        '
        'chk외상매입금
        '
        Me.chk외상매입금.ForeColor = System.Drawing.Color.Green
        Me.chk외상매입금.Location = New System.Drawing.Point(120, 8)
        Me.chk외상매입금.Name = "chk외상매입금"
        Me.chk외상매입금.Size = New System.Drawing.Size(112, 24)
        Me.chk외상매입금.TabIndex = 21
        Me.chk외상매입금.Text = "외상매입금잔액"
        '
        'chk여신한도
        '
        Me.chk여신한도.Checked = True
        Me.chk여신한도.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk여신한도.ForeColor = System.Drawing.Color.Green
        Me.chk여신한도.Location = New System.Drawing.Point(316, 8)
        Me.chk여신한도.Name = "chk여신한도"
        Me.chk여신한도.Size = New System.Drawing.Size(76, 24)
        Me.chk여신한도.TabIndex = 23
        Me.chk여신한도.Text = "여신한도"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "매출금액 합계:"
        '
        'lb매출금액합계
        '
        Me.lb매출금액합계.BackColor = System.Drawing.Color.White
        Me.lb매출금액합계.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb매출금액합계.Location = New System.Drawing.Point(112, 8)
        Me.lb매출금액합계.Name = "lb매출금액합계"
        Me.lb매출금액합계.Size = New System.Drawing.Size(108, 20)
        Me.lb매출금액합계.TabIndex = 7
        Me.lb매출금액합계.Text = "123,456,789,012"
        Me.lb매출금액합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(228, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "매입금액 합계:"
        '
        'lb매입금액합계
        '
        Me.lb매입금액합계.BackColor = System.Drawing.Color.White
        Me.lb매입금액합계.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb매입금액합계.Location = New System.Drawing.Point(332, 8)
        Me.lb매입금액합계.Name = "lb매입금액합계"
        Me.lb매입금액합계.Size = New System.Drawing.Size(108, 20)
        Me.lb매입금액합계.TabIndex = 7
        Me.lb매입금액합계.Text = "Label11"
        Me.lb매입금액합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(448, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "매출-매입:"
        '
        'lb매출매입
        '
        Me.lb매출매입.BackColor = System.Drawing.Color.White
        Me.lb매출매입.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb매출매입.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb매출매입.Location = New System.Drawing.Point(552, 8)
        Me.lb매출매입.Name = "lb매출매입"
        Me.lb매출매입.Size = New System.Drawing.Size(104, 20)
        Me.lb매출매입.TabIndex = 7
        Me.lb매출매입.Text = "Label11"
        Me.lb매출매입.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "매출부가세 합계:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(228, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(104, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "매입부가세 합계:"
        '
        'lb매출부가세합계
        '
        Me.lb매출부가세합계.BackColor = System.Drawing.Color.White
        Me.lb매출부가세합계.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb매출부가세합계.Location = New System.Drawing.Point(112, 32)
        Me.lb매출부가세합계.Name = "lb매출부가세합계"
        Me.lb매출부가세합계.Size = New System.Drawing.Size(108, 20)
        Me.lb매출부가세합계.TabIndex = 7
        Me.lb매출부가세합계.Text = "123,456,789,012"
        Me.lb매출부가세합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb매입부가세합계
        '
        Me.lb매입부가세합계.BackColor = System.Drawing.Color.White
        Me.lb매입부가세합계.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb매입부가세합계.Location = New System.Drawing.Point(332, 32)
        Me.lb매입부가세합계.Name = "lb매입부가세합계"
        Me.lb매입부가세합계.Size = New System.Drawing.Size(108, 20)
        Me.lb매입부가세합계.TabIndex = 7
        Me.lb매입부가세합계.Text = "Label11"
        Me.lb매입부가세합계.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 591)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusBar1.TabIndex = 26
        Me.StatusBar1.Text = "StatusBar1"
        '
        'spread매입매출집계표
        '
        Me.spread매입매출집계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매입매출집계표.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread매입매출집계표.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매입매출집계표.Location = New System.Drawing.Point(0, 152)
        Me.spread매입매출집계표.Name = "spread매입매출집계표"
        Me.spread매입매출집계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매입매출집계표_Sheet1})
        Me.spread매입매출집계표.Size = New System.Drawing.Size(1024, 379)
        Me.spread매입매출집계표.TabIndex = 2
        Me.spread매입매출집계표.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread매입매출집계표_Sheet1
        '
        Me.spread매입매출집계표_Sheet1.Reset()
        Me.spread매입매출집계표_Sheet1.ColumnCount = 17
        Me.spread매입매출집계표_Sheet1.RowCount = 1
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 4).CellType = NumberCellType1
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출집계표_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 4).ParseFormatString = "E"
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 4).Text = "123,456,789,012"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 8).CellType = NumberCellType2
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매입매출집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 8).ParseFormatString = "E"
        Me.spread매입매출집계표_Sheet1.Cells.Get(0, 8).Text = "123,456,789,012"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사업장"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처코드"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "거래처명"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상호"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "매출금액"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "비율%"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "순위"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "계산서합계금액"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입금액"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "비율%"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "순위"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "매입계산서합계"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "외상매출금"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "외상매입금"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "외상잔액"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "여신한도"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "여신일수"
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Rows.Get(0).Height = 29.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(0).Label = "사업장"
        Me.spread매입매출집계표_Sheet1.Columns.Get(0).Width = 78.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(1).Label = "거래처코드"
        Me.spread매입매출집계표_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(2).Label = "거래처명"
        Me.spread매입매출집계표_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(2).Width = 114.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(3).Label = "상호"
        Me.spread매입매출집계표_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(3).Width = 106.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(4).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(224, Byte), CType(192, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(4).Label = "매출금액"
        Me.spread매입매출집계표_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(4).Width = 106.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(224, Byte), CType(192, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(5).Label = "비율%"
        Me.spread매입매출집계표_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(5).Width = 48.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(224, Byte), CType(192, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(6).Label = "순위"
        Me.spread매입매출집계표_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(6).Width = 47.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(224, Byte), CType(192, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(7).Label = "계산서합계금액"
        Me.spread매입매출집계표_Sheet1.Columns.Get(7).Width = 103.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.FromArgb(CType(230, Byte), CType(230, Byte), CType(255, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(8).Label = "매입금액"
        Me.spread매입매출집계표_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(8).Width = 103.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(230, Byte), CType(230, Byte), CType(255, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(9).Label = "비율%"
        Me.spread매입매출집계표_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(9).Width = 44.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.FromArgb(CType(230, Byte), CType(230, Byte), CType(255, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(10).Label = "순위"
        Me.spread매입매출집계표_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(10).Width = 46.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(230, Byte), CType(230, Byte), CType(255, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(11).Label = "매입계산서합계"
        Me.spread매입매출집계표_Sheet1.Columns.Get(11).Width = 103.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(12).Label = "외상매출금"
        Me.spread매입매출집계표_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(12).Width = 100.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(13).Label = "외상매입금"
        Me.spread매입매출집계표_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(13).Width = 100.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(14).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(224, Byte), CType(192, Byte))
        Me.spread매입매출집계표_Sheet1.Columns.Get(14).Label = "외상잔액"
        Me.spread매입매출집계표_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(14).Width = 100.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(15).Label = "여신한도"
        Me.spread매입매출집계표_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.Columns.Get(15).Width = 100.0!
        Me.spread매입매출집계표_Sheet1.Columns.Get(16).Label = "여신일수"
        Me.spread매입매출집계표_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출집계표_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매입매출집계표_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매입매출집계표_Sheet1.SheetName = "Sheet1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lb매출매입)
        Me.Panel2.Controls.Add(Me.lb매출부가세합계)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.lb매입부가세합계)
        Me.Panel2.Controls.Add(Me.lb매입금액합계)
        Me.Panel2.Controls.Add(Me.lb매출금액합계)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.lb매출원가)
        Me.Panel2.Controls.Add(Me.lb매출이익)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 531)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1024, 60)
        Me.Panel2.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(448, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "매출원가(-세액):"
        '
        'lb매출원가
        '
        Me.lb매출원가.BackColor = System.Drawing.Color.White
        Me.lb매출원가.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb매출원가.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb매출원가.Location = New System.Drawing.Point(552, 32)
        Me.lb매출원가.Name = "lb매출원가"
        Me.lb매출원가.Size = New System.Drawing.Size(104, 20)
        Me.lb매출원가.TabIndex = 7
        Me.lb매출원가.Text = "Label11"
        Me.lb매출원가.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lb매출원가, "매출원가(세액별도)")
        '
        'lb매출이익
        '
        Me.lb매출이익.BackColor = System.Drawing.Color.White
        Me.lb매출이익.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb매출이익.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb매출이익.Location = New System.Drawing.Point(768, 32)
        Me.lb매출이익.Name = "lb매출이익"
        Me.lb매출이익.Size = New System.Drawing.Size(104, 20)
        Me.lb매출이익.TabIndex = 7
        Me.lb매출이익.Text = "Label11"
        Me.lb매출이익.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lb매출이익, "매출손익(세액별도)")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(664, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "매출손익(-세액):"
        '
        'toolbarsManager
        '
        Appearance1.Image = 7
        Me.toolbarsManager.Appearance = Appearance1
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ImageListSmall = Me.ImageList1
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(200, Byte), CType(230, Byte), CType(255, Byte))
        UltraToolbar1.Settings.Appearance = Appearance2
        UltraToolbar1.Text = "UltraToolbar1"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, PopupMenuTool1})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool15.SharedProps.Caption = "거래내역조회(SPC)"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "선택한 자료의 전표를 조회합니다."
        ButtonTool16.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool17.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool18.SharedProps.Caption = "인쇄(F9)"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool18.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool19.SharedProps.Caption = "닫기"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool19.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool20.SharedProps.Caption = "계산서발행"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool21.SharedProps.Caption = "미리보기"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool22.SharedProps.Caption = "거래처정보"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool23.SharedProps.Caption = "계산서내역"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool24.SharedProps.Caption = "외상잔액"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool25.SharedProps.Caption = "거래처원장"
        ButtonTool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool26.SharedProps.Caption = "매출손익집계표"
        ButtonTool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool27.SharedProps.Caption = "상품별집계표"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool28.SharedProps.Caption = "위수탁상품집계표"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool29.SharedProps.Caption = "상품별AS집계표"
        ButtonTool29.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        PopupMenuTool2.SharedProps.Caption = "영업사원별"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool30, ButtonTool31, ButtonTool32})
        ButtonTool33.SharedProps.Caption = "거래처외상잔액"
        ButtonTool33.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool34.SharedProps.Caption = "매입매출집계표"
        ButtonTool34.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool35.SharedProps.Caption = "매출손익집계표"
        ButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, PopupMenuTool2, ButtonTool33, ButtonTool34, ButtonTool35})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1024, 50)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 591)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1024, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 541)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1024, 50)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 541)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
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
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(242, 242)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'pnl고급
        '
        Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급.Controls.Add(Me.chk외상잔액)
        Me.pnl고급.Controls.Add(Me.chk외상매입금)
        Me.pnl고급.Controls.Add(Me.chk여신한도)
        Me.pnl고급.Controls.Add(Me.chk외상매출금)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 111)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(1024, 41)
        Me.pnl고급.TabIndex = 27
        '
        'DialogForm5604
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1024, 613)
        Me.Controls.Add(Me.spread매입매출집계표)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DialogForm5604"
        Me.Text = "5604-거래처별 매입매출  집계표(통합)"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread매입매출집계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입매출집계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
