Partial Class CardBalanceForm
   Inherits System.Windows.Forms.Form

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   Private components As System.ComponentModel.IContainer

   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents Label7 As System.Windows.Forms.Label
   Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
   Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
   Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
   Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
   Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
   Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
   Friend WithEvents spread신용카드_Sheet1 As FarPoint.Win.Spread.SheetView
   Friend WithEvents spread신용카드 As FarPoint.Win.Spread.FpSpread
   Friend WithEvents lb카드개수 As System.Windows.Forms.Label
   Friend WithEvents lb총카드잔액 As System.Windows.Forms.Label
   Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
   Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
   Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
   Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
   Friend WithEvents ToolsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
   Friend WithEvents _frm3020_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
   Friend WithEvents _frm3020_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
   Friend WithEvents _frm3020_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
   Friend WithEvents _frm3020_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
   Friend WithEvents chk기초잔액 As System.Windows.Forms.CheckBox
   Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
   Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
   <System.Diagnostics.DebuggerStepThrough()>
   Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CardBalanceForm))
      Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
      Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역조회")
      Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액등록")
      Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6300")
      Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
      Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
      Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
      Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
      Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역조회")
      Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
      Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
      Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
      Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
      Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액등록")
      Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6300")
      Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
      Me.pnl검색조건 = New System.Windows.Forms.Panel
      Me.btn검색 = New Infragistics.Win.Misc.UltraButton
      Me.chk기초잔액 = New System.Windows.Forms.CheckBox
      Me.Label1 = New System.Windows.Forms.Label
      Me.lb카드개수 = New System.Windows.Forms.Label
      Me.lb총카드잔액 = New System.Windows.Forms.Label
      Me.Label7 = New System.Windows.Forms.Label
      Me.StatusBar1 = New System.Windows.Forms.StatusBar
      Me.MenuItem5 = New System.Windows.Forms.MenuItem
      Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
      Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
      Me.MenuItem1 = New System.Windows.Forms.MenuItem
      Me.MenuItem2 = New System.Windows.Forms.MenuItem
      Me.MenuItem3 = New System.Windows.Forms.MenuItem
      Me.MenuItem4 = New System.Windows.Forms.MenuItem
      Me.spread신용카드_Sheet1 = New FarPoint.Win.Spread.SheetView
      Me.spread신용카드 = New FarPoint.Win.Spread.FpSpread
      Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
      Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
      Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.ToolsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
      Me._frm3020_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
      Me._frm3020_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
      Me._frm3020_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
      Me._frm3020_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
      Me.pnl검색조건.SuspendLayout()
      CType(Me.spread신용카드_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.spread신용카드, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.ToolsManager, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'pnl검색조건
      '
      Me.pnl검색조건.Controls.Add(Me.btn검색)
      Me.pnl검색조건.Controls.Add(Me.chk기초잔액)
      Me.pnl검색조건.Controls.Add(Me.Label1)
      Me.pnl검색조건.Controls.Add(Me.lb카드개수)
      Me.pnl검색조건.Controls.Add(Me.lb총카드잔액)
      Me.pnl검색조건.Controls.Add(Me.Label7)
      Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
      Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
      Me.pnl검색조건.Name = "pnl검색조건"
      Me.pnl검색조건.Size = New System.Drawing.Size(952, 32)
      Me.pnl검색조건.TabIndex = 63
      '
      'btn검색
      '
      Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
      Me.btn검색.Location = New System.Drawing.Point(100, 4)
      Me.btn검색.Name = "btn검색"
      Me.btn검색.Size = New System.Drawing.Size(80, 24)
      Me.btn검색.TabIndex = 11
      Me.btn검색.Text = "새로고침"
      '
      'chk기초잔액
      '
      Me.chk기초잔액.ForeColor = System.Drawing.Color.Green
      Me.chk기초잔액.Location = New System.Drawing.Point(16, 8)
      Me.chk기초잔액.Name = "chk기초잔액"
      Me.chk기초잔액.Size = New System.Drawing.Size(76, 20)
      Me.chk기초잔액.TabIndex = 10
      Me.chk기초잔액.Text = "기초잔액"
      '
      'Label1
      '
      Me.Label1.Location = New System.Drawing.Point(204, 8)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(68, 20)
      Me.Label1.TabIndex = 0
      Me.Label1.Text = "카드 개수:"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'lb카드개수
      '
      Me.lb카드개수.Location = New System.Drawing.Point(272, 8)
      Me.lb카드개수.Name = "lb카드개수"
      Me.lb카드개수.Size = New System.Drawing.Size(56, 20)
      Me.lb카드개수.TabIndex = 7
      Me.lb카드개수.Text = "Label11"
      Me.lb카드개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'lb총카드잔액
      '
      Me.lb총카드잔액.Location = New System.Drawing.Point(428, 8)
      Me.lb총카드잔액.Name = "lb총카드잔액"
      Me.lb총카드잔액.Size = New System.Drawing.Size(144, 20)
      Me.lb총카드잔액.TabIndex = 7
      Me.lb총카드잔액.Text = "Label11"
      Me.lb총카드잔액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'Label7
      '
      Me.Label7.Location = New System.Drawing.Point(344, 8)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(80, 20)
      Me.Label7.TabIndex = 0
      Me.Label7.Text = "총 카드잔액:"
      Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
      '
      'StatusBar1
      '
      Me.StatusBar1.Location = New System.Drawing.Point(0, 551)
      Me.StatusBar1.Name = "StatusBar1"
      Me.StatusBar1.ShowPanels = True
      Me.StatusBar1.Size = New System.Drawing.Size(952, 22)
      Me.StatusBar1.TabIndex = 61
      Me.StatusBar1.Text = "StatusBar1"
      '
      'MenuItem5
      '
      Me.MenuItem5.Index = 4
      Me.MenuItem5.Text = "기초잔액 수정"
      '
      'ImageList1
      '
      Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
      Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
      '
      'ContextMenu1
      '
      Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5})
      '
      'MenuItem1
      '
      Me.MenuItem1.Index = 0
      Me.MenuItem1.Text = "거래 조회"
      '
      'MenuItem2
      '
      Me.MenuItem2.Index = 1
      Me.MenuItem2.Text = "찾기"
      '
      'MenuItem3
      '
      Me.MenuItem3.Index = 2
      Me.MenuItem3.Text = ""
      '
      'MenuItem4
      '
      Me.MenuItem4.Index = 3
      Me.MenuItem4.Text = "-"
      '
      'spread신용카드_Sheet1
      '
      Me.spread신용카드_Sheet1.Reset()
      Me.spread신용카드_Sheet1.ColumnCount = 9
      Me.spread신용카드_Sheet1.RowCount = 1
      Me.spread신용카드_Sheet1.Cells.Get(0, 1).ParseFormatString = "G"
      Me.spread신용카드_Sheet1.Cells.Get(0, 1).Text = "1234-1234-1234-1234"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "구분"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "카드번호"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "카드명"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "은행명"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "소유자"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "기초잔액"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "현잔액"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "사용한도"
      Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "ID"
      Me.spread신용카드_Sheet1.Columns.Get(0).Label = "구분"
      Me.spread신용카드_Sheet1.Columns.Get(0).Width = 83.0!
      Me.spread신용카드_Sheet1.Columns.Get(1).Label = "카드번호"
      Me.spread신용카드_Sheet1.Columns.Get(1).Width = 130.0!
      Me.spread신용카드_Sheet1.Columns.Get(2).Label = "카드명"
      Me.spread신용카드_Sheet1.Columns.Get(2).Width = 135.0!
      Me.spread신용카드_Sheet1.Columns.Get(3).Label = "은행명"
      Me.spread신용카드_Sheet1.Columns.Get(3).Width = 102.0!
      Me.spread신용카드_Sheet1.Columns.Get(4).Label = "소유자"
      Me.spread신용카드_Sheet1.Columns.Get(4).Width = 58.0!
      Me.spread신용카드_Sheet1.Columns.Get(5).Label = "기초잔액"
      Me.spread신용카드_Sheet1.Columns.Get(5).Width = 100.0!
      Me.spread신용카드_Sheet1.Columns.Get(6).Label = "현잔액"
      Me.spread신용카드_Sheet1.Columns.Get(6).Width = 122.0!
      Me.spread신용카드_Sheet1.Columns.Get(7).Label = "사용한도"
      Me.spread신용카드_Sheet1.Columns.Get(7).Width = 136.0!
      Me.spread신용카드_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
      Me.spread신용카드_Sheet1.RowHeader.Columns.Default.Resizable = False
      Me.spread신용카드_Sheet1.SheetName = "Sheet1"
      '
      'spread신용카드
      '
      Me.spread신용카드.ContextMenu = Me.ContextMenu1
      Me.spread신용카드.Dock = System.Windows.Forms.DockStyle.Fill
      Me.spread신용카드.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
      Me.spread신용카드.Location = New System.Drawing.Point(0, 59)
      Me.spread신용카드.Name = "spread신용카드"
      Me.spread신용카드.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread신용카드_Sheet1})
      Me.spread신용카드.Size = New System.Drawing.Size(952, 492)
      Me.spread신용카드.TabIndex = 64
      Me.spread신용카드.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
      'ToolsManager
      '
      Me.ToolsManager.DesignerFlags = 1
      Me.ToolsManager.DockWithinContainer = Me
      Me.ToolsManager.ShowFullMenusDelay = 500
      Me.ToolsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
      UltraToolbar1.DockedColumn = 0
      UltraToolbar1.DockedRow = 0
      Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
      UltraToolbar1.Settings.Appearance = Appearance1
      UltraToolbar1.Text = "UltraToolbar1"
      ButtonTool6.InstanceProps.IsFirstInGroup = True
      ButtonTool7.InstanceProps.IsFirstInGroup = True
      ButtonTool8.InstanceProps.IsFirstInGroup = True
      ButtonTool11.InstanceProps.IsFirstInGroup = True
      UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
      Me.ToolsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
      Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
      ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance2
      ButtonTool2.SharedProps.Caption = "거래내역 조회(SPC)"
      ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
      Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
      ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance3
      ButtonTool12.SharedProps.Caption = "엑셀파일로저장"
      ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
      Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
      ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance4
      ButtonTool3.SharedProps.Caption = "인쇄(F9)"
      ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
      Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
      ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance5
      ButtonTool4.SharedProps.Caption = "닫기"
      ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
      Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
      ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance6
      ButtonTool5.SharedProps.Caption = "미리보기"
      ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
      Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
      ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance7
      ButtonTool13.SharedProps.Caption = "기초잔액등록"
      ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
      Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
      ButtonTool14.SharedProps.AppearancesLarge.Appearance = Appearance8
      Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
      ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance9
      ButtonTool14.SharedProps.Caption = "신용카드"
      ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
      Me.ToolsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool12, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool13, ButtonTool14})
      '
      '_frm3020_Toolbars_Dock_Area_Top
      '
      Me._frm3020_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
      Me._frm3020_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
      Me._frm3020_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
      Me._frm3020_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
      Me._frm3020_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
      Me._frm3020_Toolbars_Dock_Area_Top.Name = "_frm3020_Toolbars_Dock_Area_Top"
      Me._frm3020_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(952, 27)
      Me._frm3020_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolsManager
      '
      '_frm3020_Toolbars_Dock_Area_Bottom
      '
      Me._frm3020_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
      Me._frm3020_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
      Me._frm3020_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
      Me._frm3020_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
      Me._frm3020_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 551)
      Me._frm3020_Toolbars_Dock_Area_Bottom.Name = "_frm3020_Toolbars_Dock_Area_Bottom"
      Me._frm3020_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(952, 0)
      Me._frm3020_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolsManager
      '
      '_frm3020_Toolbars_Dock_Area_Left
      '
      Me._frm3020_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
      Me._frm3020_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
      Me._frm3020_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
      Me._frm3020_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
      Me._frm3020_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
      Me._frm3020_Toolbars_Dock_Area_Left.Name = "_frm3020_Toolbars_Dock_Area_Left"
      Me._frm3020_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 524)
      Me._frm3020_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolsManager
      '
      '_frm3020_Toolbars_Dock_Area_Right
      '
      Me._frm3020_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
      Me._frm3020_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
      Me._frm3020_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
      Me._frm3020_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
      Me._frm3020_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(952, 27)
      Me._frm3020_Toolbars_Dock_Area_Right.Name = "_frm3020_Toolbars_Dock_Area_Right"
      Me._frm3020_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 524)
      Me._frm3020_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolsManager
      '
      'CardBalanceForm
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
      Me.ClientSize = New System.Drawing.Size(952, 573)
      Me.Controls.Add(Me.spread신용카드)
      Me.Controls.Add(Me.pnl검색조건)
      Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Right)
      Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Left)
      Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Top)
      Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Bottom)
      Me.Controls.Add(Me.StatusBar1)
      Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "CardBalanceForm"
      Me.Text = "3030-신용카드잔액"
      Me.pnl검색조건.ResumeLayout(False)
      CType(Me.spread신용카드_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.spread신용카드, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.ToolsManager, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

   End Sub

End Class
