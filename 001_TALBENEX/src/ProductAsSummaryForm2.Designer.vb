Partial Class ProductAsSummaryForm2
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents StatusInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pm상품별입출고현황 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb상품명 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb상품규격 As System.Windows.Forms.Label
    Friend WithEvents pm닫기 As System.Windows.Forms.MenuItem
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents rb상품별 As System.Windows.Forms.RadioButton
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rb제조사별 As System.Windows.Forms.RadioButton
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm분류별집계표 As System.Windows.Forms.MenuItem
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents spread기간별입출고집계표_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread기간별입출고집계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar2")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("상품별")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품별입출고내역")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductAsSummaryForm2))
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("영업사원별")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("상품별")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ja_KR_culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.StatusInfo = New System.Windows.Forms.StatusBar()
        Me.pm상품별입출고현황 = New System.Windows.Forms.MenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lb상품명 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lb상품규격 = New System.Windows.Forms.Label()
        Me.pm닫기 = New System.Windows.Forms.MenuItem()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm분류별집계표 = New System.Windows.Forms.MenuItem()
        Me.pm인쇄 = New System.Windows.Forms.MenuItem()
        Me.ed거래처명 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ed거래처코드 = New System.Windows.Forms.TextBox()
        Me.rb상품별 = New System.Windows.Forms.RadioButton()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.ed검색어 = New System.Windows.Forms.TextBox()
        Me.chk분류명 = New System.Windows.Forms.CheckBox()
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lb자료개수 = New System.Windows.Forms.Label()
        Me.chk모델명 = New System.Windows.Forms.CheckBox()
        Me.chk규격 = New System.Windows.Forms.CheckBox()
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rb제조사별 = New System.Windows.Forms.RadioButton()
        Me.spread기간별입출고집계표_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.spread기간별입출고집계표 = New FarPoint.Win.Spread.FpSpread()
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread기간별입출고집계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread기간별입출고집계표, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance39.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance39
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool21, ButtonTool28, ButtonTool1, ButtonTool29, ButtonTool30, ButtonTool31})
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.IsMainMenuBar = True
        UltraToolbar2.Text = "UltraToolbar2"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool7, ButtonTool10, ButtonTool15, ButtonTool16, ButtonTool18, ButtonTool19, ButtonTool20, PopupMenuTool3, ButtonTool22, PopupMenuTool5})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1, UltraToolbar2})
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool23.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool23.SharedPropsInternal.Caption = "상품별 A/S내역(SPC)"
        ButtonTool23.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool23.SharedPropsInternal.ToolTipText = "선택한 상품의 입출고내역을 조회합니다."
        ButtonTool3.SharedPropsInternal.Caption = "전표수정(Ent)"
        ButtonTool3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedPropsInternal.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool4.SharedPropsInternal.Caption = "엑셀파일로저장"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool4.SharedPropsInternal.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool5.SharedPropsInternal.Caption = "인쇄(F9)"
        ButtonTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool5.SharedPropsInternal.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool6.SharedPropsInternal.Caption = "닫기"
        ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool6.SharedPropsInternal.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool8.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool8.SharedPropsInternal.Caption = "미리보기"
        ButtonTool8.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool8.SharedPropsInternal.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는  미리보기입니다."
        ButtonTool9.SharedPropsInternal.Caption = "거래처정보"
        ButtonTool9.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool11.SharedPropsInternal.Caption = "계산서내역"
        ButtonTool11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool12.SharedPropsInternal.Caption = "외상잔액"
        ButtonTool12.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool13.SharedPropsInternal.Caption = "매입매출집계표"
        ButtonTool13.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool14.SharedPropsInternal.Caption = "매출손익집계표"
        ButtonTool14.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool17.SharedPropsInternal.Caption = "매입매출집계표"
        ButtonTool17.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool24.SharedPropsInternal.Caption = "매출손익집계표"
        ButtonTool24.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool25.SharedPropsInternal.Caption = "상품별집계표"
        ButtonTool25.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool26.SharedPropsInternal.Caption = "위수탁상품집계표"
        ButtonTool26.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool27.SharedPropsInternal.Caption = "상품별AS집계표"
        ButtonTool27.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        PopupMenuTool2.SharedPropsInternal.Caption = "영업사원별"
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool39, ButtonTool46, ButtonTool47})
        ButtonTool51.SharedPropsInternal.Caption = "거래처외상잔액"
        ButtonTool51.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool52.SharedPropsInternal.Caption = "상품정보"
        ButtonTool52.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        PopupMenuTool1.SharedPropsInternal.Caption = "상품별"
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool41, ButtonTool48})
        ButtonTool49.SharedPropsInternal.Caption = "입출고집계표"
        ButtonTool49.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        ButtonTool50.SharedPropsInternal.Caption = "매출손익집계표"
        ButtonTool50.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyInMenus
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool56.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool56.SharedPropsInternal.Caption = "상품별A/S집계표"
        ButtonTool56.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool23, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool8, ButtonTool9, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool17, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, PopupMenuTool2, ButtonTool51, ButtonTool52, PopupMenuTool1, ButtonTool49, ButtonTool50, ButtonTool56})
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1012, 50)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 631)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1012, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 581)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Client
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1012, 50)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 581)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(264, 264)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'StatusInfo
        '
        Me.StatusInfo.Location = New System.Drawing.Point(0, 631)
        Me.StatusInfo.Name = "sb1"
        Me.StatusInfo.Size = New System.Drawing.Size(1012, 22)
        Me.StatusInfo.TabIndex = 105
        '
        'pm상품별입출고현황
        '
        Me.pm상품별입출고현황.Index = 0
        Me.pm상품별입출고현황.Text = "상품별 입출고 현황"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.lb상품명)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.lb상품규격)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 575)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1012, 56)
        Me.Panel3.TabIndex = 103
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "상품명:"
        '
        'lb상품명
        '
        Me.lb상품명.Location = New System.Drawing.Point(60, 4)
        Me.lb상품명.Name = "lb상품명"
        Me.lb상품명.Size = New System.Drawing.Size(904, 20)
        Me.lb상품명.TabIndex = 7
        Me.lb상품명.Text = "Label11"
        Me.lb상품명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "규격:"
        '
        'lb상품규격
        '
        Me.lb상품규격.Location = New System.Drawing.Point(60, 28)
        Me.lb상품규격.Name = "lb상품규격"
        Me.lb상품규격.Size = New System.Drawing.Size(904, 20)
        Me.lb상품규격.TabIndex = 7
        Me.lb상품규격.Text = "Label11"
        Me.lb상품규격.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pm닫기
        '
        Me.pm닫기.Index = 3
        Me.pm닫기.Text = "닫기"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.ContextMenu = Me.ContextMenu1
        Me.pnl검색조건.Controls.Add(Me.ed거래처명)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.ed거래처코드)
        Me.pnl검색조건.Controls.Add(Me.rb상품별)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.chk분류명)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk모델명)
        Me.pnl검색조건.Controls.Add(Me.chk규격)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.rb제조사별)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1012, 61)
        Me.pnl검색조건.TabIndex = 99
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm상품별입출고현황, Me.pm분류별집계표, Me.pm인쇄, Me.pm닫기})
        '
        'pm분류별집계표
        '
        Me.pm분류별집계표.Index = 1
        Me.pm분류별집계표.Text = "분류별 집계표"
        '
        'pm인쇄
        '
        Me.pm인쇄.Index = 2
        Me.pm인쇄.Text = "인쇄"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(88, 8)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.Size = New System.Drawing.Size(144, 21)
        Me.ed거래처명.TabIndex = 13
        Me.ed거래처명.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed거래처명, "찾으려는 거래처와 관련된 단어를 입력한 후 엔터키를 눌러 거래처를 선택합니다.")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "거래처명:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "거래처코드:"
        '
        'ed거래처코드
        '
        Me.ed거래처코드.Location = New System.Drawing.Point(88, 32)
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.ReadOnly = True
        Me.ed거래처코드.Size = New System.Drawing.Size(144, 21)
        Me.ed거래처코드.TabIndex = 12
        Me.ed거래처코드.TabStop = False
        Me.ed거래처코드.Text = "TextBox1"
        '
        'rb상품별
        '
        Me.rb상품별.Checked = True
        Me.rb상품별.Location = New System.Drawing.Point(244, 8)
        Me.rb상품별.Name = "rb상품별"
        Me.rb상품별.Size = New System.Drawing.Size(68, 20)
        Me.rb상품별.TabIndex = 9
        Me.rb상품별.TabStop = True
        Me.rb상품별.Text = "상품별"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPCommandButton
        Me.btn검색.Location = New System.Drawing.Point(496, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 8
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(380, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(112, 21)
        Me.ed검색어.TabIndex = 7
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'chk분류명
        '
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(580, 8)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(52, 20)
        Me.chk분류명.TabIndex = 1
        Me.chk분류명.Text = "분류"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(380, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(332, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "기간:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(580, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "자료 개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb자료개수.Location = New System.Drawing.Point(644, 32)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(60, 20)
        Me.lb자료개수.TabIndex = 7
        Me.lb자료개수.Text = "Label11"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(632, 8)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 2
        Me.chk모델명.Text = "모델명"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(696, 8)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(56, 20)
        Me.chk규격.TabIndex = 3
        Me.chk규격.Text = "규격"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자.Location = New System.Drawing.Point(484, 8)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(468, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "~"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(332, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "검색어:"
        '
        'rb제조사별
        '
        Me.rb제조사별.Enabled = False
        Me.rb제조사별.Location = New System.Drawing.Point(244, 32)
        Me.rb제조사별.Name = "rb제조사별"
        Me.rb제조사별.Size = New System.Drawing.Size(72, 20)
        Me.rb제조사별.TabIndex = 9
        Me.rb제조사별.Text = "제조사별"
        '
        'spread기간별입출고집계표_Sheet1
        '
        Me.spread기간별입출고집계표_Sheet1.Reset()
        Me.spread기간별입출고집계표_Sheet1.ColumnCount = 21
        Me.spread기간별입출고집계표_Sheet1.RowCount = 1
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(ja_KR_culture.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 7).Text = "12,345"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(ja_KR_culture.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 8).Text = "12,345"
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).CellType = NumberCellType6
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(ja_KR_culture.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 13).Text = "12,345"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(ja_KR_culture.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 14).Text = "12,345"
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.Separator = ","
        NumberCellType7.ShowSeparator = True
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).CellType = NumberCellType7
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).ParseFormatInfo = CType(ja_KR_culture.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기간별입출고집계표_Sheet1.Cells.Get(0, 17).ParseFormatString = "n"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "제조사"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "모델명"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상품명"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "규격"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "단위"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "창고명"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "기초재고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "입고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "출고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "전환"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "기말재고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "무상수리"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "유상수리"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "교체"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "용역매출"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "상품매출"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "선출고"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "선출고환입"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "미환입"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "상품코드"
        Me.spread기간별입출고집계표_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(0).Label = "분류"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(0).Width = 118.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(1).Label = "제조사"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(1).Locked = False
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(1).Width = 77.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(2).Label = "모델명"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(2).Width = 89.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(3).Label = "상품명"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(3).Width = 233.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(4).Label = "규격"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(4).Width = 137.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(5).Label = "단위"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(5).Width = 43.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(7).Label = "기초재고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(7).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(8).Label = "입고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(8).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(9).Label = "출고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(9).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(10).Label = "전환"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(10).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(11).Label = "기말재고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(11).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(12).Label = "무상수리"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(12).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(13).ForeColor = System.Drawing.Color.Blue
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(13).Label = "유상수리"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(13).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(14).Label = "교체"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(14).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(15).Label = "용역매출"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(15).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(16).Label = "상품매출"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(16).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(17).ForeColor = System.Drawing.Color.Red
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(17).Label = "선출고"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(17).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(18).Label = "선출고환입"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(18).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(19).Label = "미환입"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(19).Width = 50.0!
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(20).Label = "상품코드"
        Me.spread기간별입출고집계표_Sheet1.Columns.Get(20).Width = 133.0!
        Me.spread기간별입출고집계표_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread기간별입출고집계표_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread기간별입출고집계표_Sheet1.SheetName = "Sheet1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'spread기간별입출고집계표
        '
        Me.spread기간별입출고집계표.ContextMenu = Me.ContextMenu1
        Me.spread기간별입출고집계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread기간별입출고집계표.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread기간별입출고집계표.Location = New System.Drawing.Point(0, 111)
        Me.spread기간별입출고집계표.Name = "spread기간별입출고집계표"
        Me.spread기간별입출고집계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread기간별입출고집계표_Sheet1})
        Me.spread기간별입출고집계표.Size = New System.Drawing.Size(1012, 464)
        Me.spread기간별입출고집계표.TabIndex = 101
        '
        'ProductAsSummaryForm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1012, 653)
        Me.Controls.Add(Me.spread기간별입출고집계표)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusInfo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm5800"
        Me.Text = "5800-거래처별 상품별 A/S 집계표"
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread기간별입출고집계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread기간별입출고집계표, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
