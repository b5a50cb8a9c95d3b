Partial Class OpenMarketProductForm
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
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2002_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusLine As System.Windows.Forms.StatusBar
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents spread상품목록 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품목록_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk매칭 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents chk상품분류 As System.Windows.Forms.CheckBox
    Friend WithEvents chk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk상품번호 As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm매칭해제 As System.Windows.Forms.MenuItem
    Friend WithEvents lb오픈마켓 As System.Windows.Forms.Label
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("만상상품찾기")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("만상상품으로등록하기")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품명정리")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("비매칭상품삭제")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매칭해제")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전체상품삭제")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("만상상품으로등록하기")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OpenMarketProductForm))
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("만상상품찾기")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와상품정보")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와은행계좌")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와카드정보")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품명정리")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매칭해제")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("만상상품으로등록하기품번기준")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전체상품삭제")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("비매칭상품삭제")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2002_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2002_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2002_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2002_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb오픈마켓 = New System.Windows.Forms.Label
        Me.chk매칭 = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chk상품번호 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chk전체 = New System.Windows.Forms.CheckBox
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.chk상품분류 = New System.Windows.Forms.CheckBox
        Me.chk제조사 = New System.Windows.Forms.CheckBox
        Me.StatusLine = New System.Windows.Forms.StatusBar
        Me.spread상품목록 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm매칭해제 = New System.Windows.Forms.MenuItem
        Me.spread상품목록_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread상품목록, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품목록_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.WindowsXP
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool53.InstanceProps.IsFirstInGroup = True
        ButtonTool54.InstanceProps.IsFirstInGroup = True
        ButtonTool56.InstanceProps.IsFirstInGroup = True
        ButtonTool57.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool49, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool51.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool51.SharedProps.Caption = "telreno 상품으로 등록하기"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool51.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        ButtonTool51.SharedProps.ToolTipText = "선택한 상품을 만상의 상품으로  등록합니다."
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool50.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool50.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool50.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool50.SharedProps.ToolTipText = "선택된 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool9.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool13.SharedProps.Caption = "인쇄(F9)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool14.SharedProps.Caption = "닫기"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool15.SharedProps.Caption = "미리보기"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool16.SharedProps.Caption = "telreno 상품 찾기"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        ButtonTool16.SharedProps.ToolTipText = "만상의 상품에서 같은 상품명인 것을 찾아 해당 상품에 대입합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool27.SharedProps.Caption = "다나와상품정보"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool37.SharedProps.Caption = "다나와은행계좌"
        ButtonTool37.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool38.SharedProps.Caption = "다나와카드정보"
        ButtonTool38.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool39.SharedProps.Caption = "품명 정리"
        ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool40.SharedProps.Caption = "모든 상품 매칭 해제"
        ButtonTool40.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool41.SharedProps.Caption = "telreno 상품으로 등록하기(품번 기준)"
        ButtonTool41.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool42.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool42.SharedProps.Caption = "모든 상품 삭제하기"
        ButtonTool42.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool42.SharedProps.ToolTipText = "이전 화면에서 지정한 오픈마켓의 모든 상품을 삭제합니다."
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool43.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool43.SharedProps.Caption = "비매칭 상품 삭제"
        ButtonTool43.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool50, ButtonTool9, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool27, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43})
        '
        '_frm2002_Toolbars_Dock_Area_Top
        '
        Me._frm2002_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2002_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2002_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2002_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2002_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2002_Toolbars_Dock_Area_Top.Name = "_frm2002_Toolbars_Dock_Area_Top"
        Me._frm2002_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(952, 75)
        Me._frm2002_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2002_Toolbars_Dock_Area_Bottom
        '
        Me._frm2002_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2002_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2002_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2002_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2002_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 551)
        Me._frm2002_Toolbars_Dock_Area_Bottom.Name = "_frm2002_Toolbars_Dock_Area_Bottom"
        Me._frm2002_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(952, 0)
        Me._frm2002_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2002_Toolbars_Dock_Area_Left
        '
        Me._frm2002_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2002_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2002_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2002_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2002_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 75)
        Me._frm2002_Toolbars_Dock_Area_Left.Name = "_frm2002_Toolbars_Dock_Area_Left"
        Me._frm2002_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 476)
        Me._frm2002_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2002_Toolbars_Dock_Area_Right
        '
        Me._frm2002_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2002_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2002_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2002_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2002_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(952, 75)
        Me._frm2002_Toolbars_Dock_Area_Right.Name = "_frm2002_Toolbars_Dock_Area_Right"
        Me._frm2002_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 476)
        Me._frm2002_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb오픈마켓)
        Me.pnl검색조건.Controls.Add(Me.chk매칭)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.chk상품번호)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.chk전체)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk상품분류)
        Me.pnl검색조건.Controls.Add(Me.chk제조사)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 75)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(952, 37)
        Me.pnl검색조건.TabIndex = 8
        '
        'lb오픈마켓
        '
        Me.lb오픈마켓.Font = New System.Drawing.Font("굴림체", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb오픈마켓.ForeColor = System.Drawing.Color.Blue
        Me.lb오픈마켓.Location = New System.Drawing.Point(16, 8)
        Me.lb오픈마켓.Name = "lb오픈마켓"
        Me.lb오픈마켓.Size = New System.Drawing.Size(112, 20)
        Me.lb오픈마켓.TabIndex = 13
        Me.lb오픈마켓.Text = "G마켓"
        '
        'chk매칭
        '
        Me.chk매칭.Location = New System.Drawing.Point(324, 8)
        Me.chk매칭.Name = "chk매칭"
        Me.chk매칭.Size = New System.Drawing.Size(84, 20)
        Me.chk매칭.TabIndex = 3
        Me.chk매칭.Text = "매칭 상품"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(660, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "자료개수:"
        '
        'chk상품번호
        '
        Me.chk상품번호.ForeColor = System.Drawing.Color.Green
        Me.chk상품번호.Location = New System.Drawing.Point(140, 8)
        Me.chk상품번호.Name = "chk상품번호"
        Me.chk상품번호.Size = New System.Drawing.Size(76, 20)
        Me.chk상품번호.TabIndex = 1
        Me.chk상품번호.Text = "상품번호"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Toolbar
        Me.btn검색.Location = New System.Drawing.Point(572, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 5
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(468, 8)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.TabIndex = 4
        Me.ed검색어.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(416, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "검색어:"
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(236, 8)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(84, 20)
        Me.chk전체.TabIndex = 2
        Me.chk전체.Text = "전체 상품"
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(724, 8)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(52, 21)
        Me.ed자료개수.TabIndex = 6
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = ""
        '
        'chk상품분류
        '
        Me.chk상품분류.ForeColor = System.Drawing.Color.Green
        Me.chk상품분류.Location = New System.Drawing.Point(784, 8)
        Me.chk상품분류.Name = "chk상품분류"
        Me.chk상품분류.Size = New System.Drawing.Size(76, 20)
        Me.chk상품분류.TabIndex = 7
        Me.chk상품분류.Text = "상품분류"
        '
        'chk제조사
        '
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(860, 8)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(76, 20)
        Me.chk제조사.TabIndex = 8
        Me.chk제조사.Text = "제조사"
        '
        'StatusLine
        '
        Me.StatusLine.Location = New System.Drawing.Point(0, 551)
        Me.StatusLine.Name = "StatusLine"
        Me.StatusLine.ShowPanels = True
        Me.StatusLine.Size = New System.Drawing.Size(952, 22)
        Me.StatusLine.TabIndex = 9
        '
        'spread상품목록
        '
        Me.spread상품목록.ContextMenu = Me.ContextMenu1
        Me.spread상품목록.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품목록.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품목록.Location = New System.Drawing.Point(0, 112)
        Me.spread상품목록.Name = "spread상품목록"
        Me.spread상품목록.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품목록_Sheet1})
        Me.spread상품목록.Size = New System.Drawing.Size(952, 439)
        Me.spread상품목록.TabIndex = 20
        Me.spread상품목록.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm매칭해제})
        '
        'pm매칭해제
        '
        Me.pm매칭해제.Index = 0
        Me.pm매칭해제.Text = "매칭 해제"
        '
        'spread상품목록_Sheet1
        '
        Me.spread상품목록_Sheet1.Reset()
        Me.spread상품목록_Sheet1.ColumnCount = 13
        Me.spread상품목록_Sheet1.RowCount = 1
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "매칭여부"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "만상등록"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "상품번호"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상 품 명"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "규  격"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "단 위"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "상품분류(telreno)"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "상품제조사(telreno)"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "상품명(telreno)"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "규격(telreno)"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "단위(telreno)"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "상품코드(telreno)"
        Me.spread상품목록_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "수정여부"
        Me.spread상품목록_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread상품목록_Sheet1.Columns.Get(0).Label = "매칭여부"
        Me.spread상품목록_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(0).Width = 37.0!
        Me.spread상품목록_Sheet1.Columns.Get(1).Label = "만상등록"
        Me.spread상품목록_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(1).Width = 36.0!
        Me.spread상품목록_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(2).Label = "상품번호"
        Me.spread상품목록_Sheet1.Columns.Get(2).Locked = True
        Me.spread상품목록_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(2).Width = 118.0!
        Me.spread상품목록_Sheet1.Columns.Get(3).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(3).Label = "상 품 명"
        Me.spread상품목록_Sheet1.Columns.Get(3).Locked = True
        Me.spread상품목록_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(3).Width = 276.0!
        Me.spread상품목록_Sheet1.Columns.Get(4).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(4).Label = "규  격"
        Me.spread상품목록_Sheet1.Columns.Get(4).Locked = True
        Me.spread상품목록_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(4).Width = 90.0!
        Me.spread상품목록_Sheet1.Columns.Get(5).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(5).Label = "단 위"
        Me.spread상품목록_Sheet1.Columns.Get(5).Locked = True
        Me.spread상품목록_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(6).Label = "상품분류(telreno)"
        Me.spread상품목록_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(6).Width = 110.0!
        Me.spread상품목록_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(7).Label = "상품제조사(telreno)"
        Me.spread상품목록_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(7).Width = 75.0!
        Me.spread상품목록_Sheet1.Columns.Get(8).Label = "상품명(telreno)"
        Me.spread상품목록_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(8).Width = 237.0!
        Me.spread상품목록_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(9).Label = "규격(telreno)"
        Me.spread상품목록_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(9).Width = 113.0!
        Me.spread상품목록_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(10).Label = "단위(telreno)"
        Me.spread상품목록_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(11).Label = "상품코드(telreno)"
        Me.spread상품목록_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.Columns.Get(11).Width = 136.0!
        Me.spread상품목록_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread상품목록_Sheet1.Columns.Get(12).Label = "수정여부"
        Me.spread상품목록_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품목록_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품목록_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품목록_Sheet1.SheetName = "Sheet1"
        '
        'OpenMarketProductForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(952, 573)
        Me.Controls.Add(Me.spread상품목록)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2002_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2002_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2002_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2002_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusLine)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OpenMarketProductForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ScreenId
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread상품목록, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품목록_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
