<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductCategoryLevelForm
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
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents spread상품분류단계_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread상품분류단계 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents pm삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm새로고치기 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고등록")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품분류")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("분류단계")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("하위분류추가")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductCategoryLevelForm))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.spread상품분류단계_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pm새로고치기 = New System.Windows.Forms.MenuItem()
        Me.pm삭제 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.spread상품분류단계 = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm추가 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.spread상품분류단계_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품분류단계, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 355)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(620, 22)
        Me.StatusBar1.TabIndex = 14
        Me.StatusBar1.Text = "StatusBar1"
        '
        'spread상품분류단계_Sheet1
        '
        Me.spread상품분류단계_Sheet1.Reset()
        Me.spread상품분류단계_Sheet1.ColumnCount = 5
        Me.spread상품분류단계_Sheet1.RowCount = 1
        Me.spread상품분류단계_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류단계"
        Me.spread상품분류단계_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류단계명"
        Me.spread상품분류단계_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "분류코드길이"
        Me.spread상품분류단계_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "폐기"
        Me.spread상품분류단계_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "SEQ"
        Me.spread상품분류단계_Sheet1.Columns.Get(0).Label = "분류단계"
        Me.spread상품분류단계_Sheet1.Columns.Get(0).Width = 156.0!
        Me.spread상품분류단계_Sheet1.Columns.Get(1).Label = "분류단계명"
        Me.spread상품분류단계_Sheet1.Columns.Get(1).Width = 165.0!
        Me.spread상품분류단계_Sheet1.Columns.Get(2).Label = "분류코드길이"
        Me.spread상품분류단계_Sheet1.Columns.Get(2).Width = 92.0!
        Me.spread상품분류단계_Sheet1.Columns.Get(3).Label = "폐기"
        Me.spread상품분류단계_Sheet1.Columns.Get(3).Width = 54.0!
        Me.spread상품분류단계_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품분류단계_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품분류단계_Sheet1.SheetName = "Sheet1"
        '
        'pm새로고치기
        '
        Me.pm새로고치기.Index = 4
        Me.pm새로고치기.Text = "새로고치기"
        '
        'pm삭제
        '
        Me.pm삭제.Index = 2
        Me.pm삭제.Text = "폐기"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.Text = "-"
        '
        'spread상품분류단계
        '
        Me.spread상품분류단계.ContextMenu = Me.ContextMenu1
        Me.spread상품분류단계.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품분류단계.EditModeReplace = True
        Me.spread상품분류단계.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품분류단계.Location = New System.Drawing.Point(0, 27)
        Me.spread상품분류단계.Name = "spread상품분류단계"
        Me.spread상품분류단계.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품분류단계_Sheet1})
        Me.spread상품분류단계.Size = New System.Drawing.Size(620, 328)
        Me.spread상품분류단계.TabIndex = 2
        Me.spread상품분류단계.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.MenuItem5, Me.pm삭제, Me.MenuItem6, Me.pm새로고치기})
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "추가"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(527, 327)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(476, 44)
        Appearance3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance3
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool4, ButtonTool6, ButtonTool7, ButtonTool8})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance4.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool13.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool14.SharedProps.Caption = "인쇄(F9)"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool15.SharedProps.Caption = "닫기"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool16.SharedProps.Caption = "기초재고등록"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool3.SharedProps.Caption = "현재고집계"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool5.SharedProps.Caption = "재고일괄조정"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool5.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
        Appearance10.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool9.SharedProps.Caption = "미리보기"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        Appearance2.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool10.SharedProps.Caption = "상품분류"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool2.SharedProps.Caption = "조회(SPC)"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool11.SharedProps.Caption = "폐기(F4)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool11.SharedProps.ToolTipText = "등록된 상품분류 정보를 폐기합니다."
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool12.SharedProps.Caption = "새로고치기(F5)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        ButtonTool12.SharedProps.ToolTipText = "최신 자료를 검색합니다."
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool17.SharedProps.Caption = "분류단계"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.ToolTipText = "분류단계 정보를 등록합니다. 분류단계는 상품분류의 단계를 정의하는 작업입니다."
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool18.SharedProps.Caption = "하위분류 추가(CTRL+M)"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool19.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool19.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool19.SharedProps.ToolTipText = "신규 상품분류를 추가합니다."
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool20.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool20.SharedProps.Caption = "수정(F2)"
        ButtonTool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool20.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F2
        ButtonTool20.SharedProps.ToolTipText = "등록된 상품분류정보를 수정합니다."
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool3, ButtonTool5, ButtonTool9, ButtonTool10, ButtonTool2, ButtonTool11, ButtonTool12, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(620, 27)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 355)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(620, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 328)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(620, 27)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 328)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ProductCategoryLevelForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(620, 377)
        Me.Controls.Add(Me.spread상품분류단계)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ProductCategoryLevelForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6120-상품분류단계"
        CType(Me.spread상품분류단계_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품분류단계, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
