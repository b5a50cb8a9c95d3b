Partial Class DepartmentLevelForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents spread부서단계_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread부서단계 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents pm삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm새로고치기 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DepartmentLevelForm))
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar17 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고등록")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("부서")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("부서단계")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("하위부서추가")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.spread부서단계_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pm새로고치기 = New System.Windows.Forms.MenuItem()
        Me.pm삭제 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.spread부서단계 = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm추가 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.spread부서단계_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread부서단계, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'spread부서단계_Sheet1
        '
        Me.spread부서단계_Sheet1.Reset()
        Me.spread부서단계_Sheet1.ColumnCount = 5
        Me.spread부서단계_Sheet1.RowCount = 1
        Me.spread부서단계_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "부서단계"
        Me.spread부서단계_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "부서단계명"
        Me.spread부서단계_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "코드길이"
        Me.spread부서단계_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "폐기"
        Me.spread부서단계_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "SEQ"
        Me.spread부서단계_Sheet1.Columns.Get(0).Label = "부서단계"
        Me.spread부서단계_Sheet1.Columns.Get(0).Width = 156.0!
        Me.spread부서단계_Sheet1.Columns.Get(1).Label = "부서단계명"
        Me.spread부서단계_Sheet1.Columns.Get(1).Width = 165.0!
        Me.spread부서단계_Sheet1.Columns.Get(2).Label = "코드길이"
        Me.spread부서단계_Sheet1.Columns.Get(2).Width = 92.0!
        Me.spread부서단계_Sheet1.Columns.Get(3).Label = "폐기"
        Me.spread부서단계_Sheet1.Columns.Get(3).Width = 54.0!
        Me.spread부서단계_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread부서단계_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread부서단계_Sheet1.SheetName = "Sheet1"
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
        'spread부서단계
        '
        Me.spread부서단계.ContextMenu = Me.ContextMenu1
        Me.spread부서단계.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread부서단계.EditModeReplace = True
        Me.spread부서단계.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread부서단계.Location = New System.Drawing.Point(0, 27)
        Me.spread부서단계.Name = "spread부서단계"
        Me.spread부서단계.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread부서단계_Sheet1})
        Me.spread부서단계.Size = New System.Drawing.Size(620, 328)
        Me.spread부서단계.TabIndex = 2
        Me.spread부서단계.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        Appearance28.Image = CType(7, Object)
        Me.ToolbarsManager.Appearance = Appearance28
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar17.DockedColumn = 0
        UltraToolbar17.DockedRow = 0
        UltraToolbar17.FloatingLocation = New System.Drawing.Point(527, 327)
        UltraToolbar17.FloatingSize = New System.Drawing.Size(476, 44)
        Appearance18.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar17.Settings.Appearance = Appearance18
        UltraToolbar17.Text = "UltraToolbar1"
        ButtonTool50.InstanceProps.IsFirstInGroup = True
        UltraToolbar17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49, ButtonTool50})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar17})
        Appearance27.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance27
        ButtonTool40.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool40.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool40.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance29.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance29
        ButtonTool43.SharedProps.Caption = "인쇄(F9)"
        ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool43.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance30.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance30
        ButtonTool51.SharedProps.Caption = "닫기"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool51.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance31.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance31
        ButtonTool52.SharedProps.Caption = "기초재고등록"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool52.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
        Appearance32.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool35.SharedProps.AppearancesSmall.Appearance = Appearance32
        ButtonTool35.SharedProps.Caption = "현재고집계"
        ButtonTool35.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool35.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
        Appearance33.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool36.SharedProps.AppearancesSmall.Appearance = Appearance33
        ButtonTool36.SharedProps.Caption = "재고일괄조정"
        ButtonTool36.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool36.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
        Appearance34.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance34
        ButtonTool37.SharedProps.Caption = "미리보기"
        ButtonTool37.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool37.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        Appearance36.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance36
        ButtonTool38.SharedProps.Caption = "부서"
        ButtonTool38.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance37.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance37
        ButtonTool39.SharedProps.Caption = "조회(SPC)"
        ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool39.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
        Appearance38.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance38
        ButtonTool41.SharedProps.Caption = "폐기(F4)"
        ButtonTool41.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool41.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool41.SharedProps.ToolTipText = "등록된 부서 정보를 폐기합니다."
        Appearance39.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance39
        ButtonTool42.SharedProps.Caption = "새로고치기(F5)"
        ButtonTool42.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool42.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F5
        ButtonTool42.SharedProps.ToolTipText = "최신 자료를 검색합니다."
        Appearance40.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool44.SharedProps.AppearancesSmall.Appearance = Appearance40
        ButtonTool44.SharedProps.Caption = "부서단계"
        ButtonTool44.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool44.SharedProps.ToolTipText = "부서단계 정보를 등록합니다. 부서단계는 부서의 단계를 정의하는 작업입니다."
        Appearance41.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance41
        ButtonTool45.SharedProps.Caption = "하위분류 추가(CTRL+M)"
        ButtonTool45.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance24.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool53.SharedProps.AppearancesSmall.Appearance = Appearance24
        ButtonTool53.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool53.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool53.SharedProps.ToolTipText = "신규 부서를 추가합니다."
        Appearance25.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool54.SharedProps.AppearancesSmall.Appearance = Appearance25
        ButtonTool54.SharedProps.Caption = "수정(F2)"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool54.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F2
        ButtonTool54.SharedProps.ToolTipText = "등록된 부서정보를 수정합니다."
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool40, ButtonTool43, ButtonTool51, ButtonTool52, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool41, ButtonTool42, ButtonTool44, ButtonTool45, ButtonTool53, ButtonTool54})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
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
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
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
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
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
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(620, 27)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 328)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'DepartmentLevelForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(620, 377)
        Me.Controls.Add(Me.spread부서단계)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DepartmentLevelForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6491-부서단계"
        CType(Me.spread부서단계_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread부서단계, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
