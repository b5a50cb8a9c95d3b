<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AssemblyInfoForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents utbm1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents spread조립품 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread조립품_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread부품 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm부품폐기 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cb상품분류 As System.Windows.Forms.ComboBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents spread부품_Sheet1 As FarPoint.Win.Spread.SheetView

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조립품분류")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품정보")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품분류")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AssemblyInfoForm))
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고등록")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품분류")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분류단계")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("하위분류추가")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품정보")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조립품분류")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.spread조립품 = New FarPoint.Win.Spread.FpSpread
        Me.spread조립품_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread부품 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm부품폐기 = New System.Windows.Forms.MenuItem
        Me.spread부품_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cb상품분류 = New System.Windows.Forms.ComboBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread조립품, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread조립품_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread부품, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread부품_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'utbm1
        '
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(200, Byte), CType(230, Byte), CType(255, Byte))
        Appearance1.Image = 7
        Me.utbm1.Appearance = Appearance1
        Me.utbm1.DesignerFlags = 1
        Me.utbm1.DockWithinContainer = Me
        Me.utbm1.ShowFullMenusDelay = 500
        Me.utbm1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(527, 327)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(476, 44)
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool8.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool8.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool9.SharedProps.Caption = "인쇄(F9)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        ButtonTool9.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool10.SharedProps.Caption = "닫기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool11.SharedProps.Caption = "기초재고등록"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool12.SharedProps.Caption = "현재고집계"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool13.SharedProps.Caption = "재고일괄조정"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool14.SharedProps.Caption = "미리보기"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool15.SharedProps.Caption = "상품분류"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool16.SharedProps.Caption = "조회(SPC)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool17.SharedProps.Caption = "폐기(F4)"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool17.SharedProps.ToolTipText = "등록된 상품분류 정보를 폐기합니다."
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool18.SharedProps.Caption = "새로고치기(F5)"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        ButtonTool18.SharedProps.ToolTipText = "최신 자료를 검색합니다."
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool19.SharedProps.Caption = "분류단계"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool19.SharedProps.ToolTipText = "분류단계 정보를 등록합니다. 분류단계는 상품분류의 단계를 정의하는 작업입니다."
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool20.SharedProps.Caption = "하위분류 추가(CTRL+M)"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool21.SharedProps.AppearancesLarge.Appearance = Appearance15
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool21.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool21.SharedProps.Caption = "상품정보"
        ButtonTool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        ButtonTool22.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool22.SharedProps.Caption = "조립품 템플릿"
        ButtonTool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance18.Image = resources.GetObject("Appearance18.Image")
        ButtonTool23.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool23.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool23.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool23.SharedProps.ToolTipText = "신규 상품분류를 추가합니다."
        Appearance19.Image = resources.GetObject("Appearance19.Image")
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool24.SharedProps.Caption = "수정(F2)"
        ButtonTool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool24.SharedProps.ToolTipText = "등록된 상품분류정보를 수정합니다."
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(972, 27)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 612)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(972, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.utbm1
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 585)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.utbm1
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(229, Byte), CType(229, Byte), CType(215, Byte))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(972, 27)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 585)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.utbm1
        '
        'spread조립품
        '
        Me.spread조립품.Dock = System.Windows.Forms.DockStyle.Top
        Me.spread조립품.EditModeReplace = True
        Me.spread조립품.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread조립품.Location = New System.Drawing.Point(0, 72)
        Me.spread조립품.Name = "spread조립품"
        Me.spread조립품.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread조립품_Sheet1})
        Me.spread조립품.Size = New System.Drawing.Size(972, 197)
        Me.spread조립품.TabIndex = 9
        Me.spread조립품.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread조립품_Sheet1
        '
        Me.spread조립품_Sheet1.Reset()
        Me.spread조립품_Sheet1.ColumnCount = 4
        Me.spread조립품_Sheet1.RowCount = 2
        Me.spread조립품_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "조립품 분류명"
        Me.spread조립품_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "조립품명"
        Me.spread조립품_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "매출단가"
        Me.spread조립품_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "조립품코드"
        Me.spread조립품_Sheet1.ColumnHeader.Rows.Get(0).Height = 24.0!
        Me.spread조립품_Sheet1.Columns.Get(0).Label = "조립품 분류명"
        Me.spread조립품_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread조립품_Sheet1.Columns.Get(0).Width = 265.0!
        Me.spread조립품_Sheet1.Columns.Get(1).Label = "조립품명"
        Me.spread조립품_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread조립품_Sheet1.Columns.Get(1).Width = 329.0!
        Me.spread조립품_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread조립품_Sheet1.Columns.Get(2).Label = "매출단가"
        Me.spread조립품_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread조립품_Sheet1.Columns.Get(2).Width = 90.0!
        Me.spread조립품_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread조립품_Sheet1.Columns.Get(3).Label = "조립품코드"
        Me.spread조립품_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread조립품_Sheet1.Columns.Get(3).Width = 146.0!
        Me.spread조립품_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread조립품_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread조립품_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread조립품_Sheet1.SheetName = "Sheet1"
        '
        'spread부품
        '
        Me.spread부품.ContextMenu = Me.ContextMenu1
        Me.spread부품.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread부품.EditModeReplace = True
        Me.spread부품.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread부품.Location = New System.Drawing.Point(0, 269)
        Me.spread부품.Name = "spread부품"
        Me.spread부품.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread부품_Sheet1})
        Me.spread부품.Size = New System.Drawing.Size(972, 343)
        Me.spread부품.TabIndex = 10
        Me.spread부품.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm부품폐기})
        '
        'pm부품폐기
        '
        Me.pm부품폐기.Index = 0
        Me.pm부품폐기.Text = "삭제"
        '
        'spread부품_Sheet1
        '
        Me.spread부품_Sheet1.Reset()
        Me.spread부품_Sheet1.ColumnCount = 8
        Me.spread부품_Sheet1.RowCount = 2
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "전체검색"
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "부품순서"
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "부품 분류명"
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "부품명"
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "부품수량"
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "매출단가"
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "부품코드"
        Me.spread부품_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "ID"
        Me.spread부품_Sheet1.ColumnHeader.Rows.Get(0).Height = 25.0!
        Me.spread부품_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(0).Label = "전체검색"
        Me.spread부품_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread부품_Sheet1.Columns.Get(1).Label = "부품순서"
        Me.spread부품_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(2).Label = "부품 분류명"
        Me.spread부품_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(2).Width = 188.0!
        Me.spread부품_Sheet1.Columns.Get(3).Label = "부품명"
        Me.spread부품_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(3).Width = 302.0!
        Me.spread부품_Sheet1.Columns.Get(4).Label = "부품수량"
        Me.spread부품_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(4).Width = 56.0!
        Me.spread부품_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread부품_Sheet1.Columns.Get(5).Label = "매출단가"
        Me.spread부품_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(5).Width = 90.0!
        Me.spread부품_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread부품_Sheet1.Columns.Get(6).Label = "부품코드"
        Me.spread부품_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(6).Width = 149.0!
        Me.spread부품_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.spread부품_Sheet1.Columns.Get(7).Label = "ID"
        Me.spread부품_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread부품_Sheet1.Columns.Get(7).Width = 70.0!
        Me.spread부품_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread부품_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread부품_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread부품_Sheet1.SheetName = "Sheet1"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 27)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(972, 6)
        Me.Splitter1.TabIndex = 11
        Me.Splitter1.TabStop = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 612)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(972, 22)
        Me.StatusBar1.TabIndex = 12
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 956
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chk폐기여부)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.cb상품분류)
        Me.Panel1.Controls.Add(Me.btn검색)
        Me.Panel1.Controls.Add(Me.ed검색어)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(972, 39)
        Me.Panel1.TabIndex = 16
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(632, 9)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(48, 20)
        Me.chk폐기여부.TabIndex = 4
        Me.chk폐기여부.Text = "폐기"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(12, 12)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(60, 16)
        Me.Label34.TabIndex = 21
        Me.Label34.Text = "상품분류:"
        '
        'cb상품분류
        '
        Me.cb상품분류.Items.AddRange(New Object() {"분류명=분류코드"})
        Me.cb상품분류.Location = New System.Drawing.Point(72, 9)
        Me.cb상품분류.MaxDropDownItems = 48
        Me.cb상품분류.Name = "cb상품분류"
        Me.cb상품분류.Size = New System.Drawing.Size(260, 20)
        Me.cb상품분류.TabIndex = 1
        Me.cb상품분류.Text = "분류코드"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn검색.Location = New System.Drawing.Point(542, 7)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 3
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(410, 7)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(128, 21)
        Me.ed검색어.TabIndex = 2
        Me.ed검색어.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(354, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "검색어:"
        '
        'AssemblyInfoForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(972, 634)
        Me.Controls.Add(Me.spread부품)
        Me.Controls.Add(Me.spread조립품)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AssemblyInfoForm"
        Me.Text = SCR_ID
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread조립품, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread조립품_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread부품, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread부품_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
