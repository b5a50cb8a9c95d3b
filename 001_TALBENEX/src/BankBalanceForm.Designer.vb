Partial Class BankBalanceForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb계좌개수 As System.Windows.Forms.Label
    Friend WithEvents lb총은행잔액 As System.Windows.Forms.Label
    Friend WithEvents spread은행계좌 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread은행계좌_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3020_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3020_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3020_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3020_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb총차입금잔액 As System.Windows.Forms.Label
    Friend WithEvents lb총예금잔액 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dt기준일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk기초잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BankBalanceForm))
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역조회")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6200")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역조회")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6200")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk기초잔액 = New System.Windows.Forms.CheckBox
        Me.dt기준일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb계좌개수 = New System.Windows.Forms.Label
        Me.lb총은행잔액 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb총차입금잔액 = New System.Windows.Forms.Label
        Me.lb총예금잔액 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.spread은행계좌 = New FarPoint.Win.Spread.FpSpread
        Me.spread은행계좌_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3020_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3020_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3020_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3020_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.MenuItem3.Text = "인쇄"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "기초잔액 수정"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 583)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(992, 22)
        Me.StatusBar1.TabIndex = 55
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk기초잔액)
        Me.pnl검색조건.Controls.Add(Me.dt기준일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.lb계좌개수)
        Me.pnl검색조건.Controls.Add(Me.lb총은행잔액)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.lb총차입금잔액)
        Me.pnl검색조건.Controls.Add(Me.lb총예금잔액)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 52)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(992, 32)
        Me.pnl검색조건.TabIndex = 59
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn검색.Location = New System.Drawing.Point(168, 4)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(72, 24)
        Me.btn검색.TabIndex = 10
        Me.btn검색.Text = "새로고침"
        '
        'chk기초잔액
        '
        Me.chk기초잔액.ForeColor = System.Drawing.Color.Green
        Me.chk기초잔액.Location = New System.Drawing.Point(252, 4)
        Me.chk기초잔액.Name = "chk기초잔액"
        Me.chk기초잔액.Size = New System.Drawing.Size(76, 24)
        Me.chk기초잔액.TabIndex = 9
        Me.chk기초잔액.Text = "기초잔액"
        '
        'dt기준일자
        '
        Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt기준일자.Location = New System.Drawing.Point(72, 4)
        Me.dt기준일자.Name = "dt기준일자"
        Me.dt기준일자.Size = New System.Drawing.Size(92, 21)
        Me.dt기준일자.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(336, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "계좌수:"
        '
        'lb계좌개수
        '
        Me.lb계좌개수.Location = New System.Drawing.Point(384, 8)
        Me.lb계좌개수.Name = "lb계좌개수"
        Me.lb계좌개수.Size = New System.Drawing.Size(36, 16)
        Me.lb계좌개수.TabIndex = 7
        Me.lb계좌개수.Text = "Label11"
        '
        'lb총은행잔액
        '
        Me.lb총은행잔액.Location = New System.Drawing.Point(508, 8)
        Me.lb총은행잔액.Name = "lb총은행잔액"
        Me.lb총은행잔액.Size = New System.Drawing.Size(96, 16)
        Me.lb총은행잔액.TabIndex = 7
        Me.lb총은행잔액.Text = "12,345,678,901"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(428, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "총 은행잔액:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(608, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "총 차입금잔액:"
        '
        'lb총차입금잔액
        '
        Me.lb총차입금잔액.Location = New System.Drawing.Point(700, 8)
        Me.lb총차입금잔액.Name = "lb총차입금잔액"
        Me.lb총차입금잔액.Size = New System.Drawing.Size(100, 16)
        Me.lb총차입금잔액.TabIndex = 7
        Me.lb총차입금잔액.Text = "12,345,678,901"
        '
        'lb총예금잔액
        '
        Me.lb총예금잔액.Location = New System.Drawing.Point(884, 8)
        Me.lb총예금잔액.Name = "lb총예금잔액"
        Me.lb총예금잔액.Size = New System.Drawing.Size(96, 16)
        Me.lb총예금잔액.TabIndex = 7
        Me.lb총예금잔액.Text = "12,345,678,901"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(804, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "총 예금잔액:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "기준일자:"
        '
        'spread은행계좌
        '
        Me.spread은행계좌.ContextMenu = Me.ContextMenu1
        Me.spread은행계좌.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread은행계좌.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread은행계좌.Location = New System.Drawing.Point(0, 84)
        Me.spread은행계좌.Name = "spread은행계좌"
        Me.spread은행계좌.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread은행계좌_Sheet1})
        Me.spread은행계좌.Size = New System.Drawing.Size(992, 499)
        Me.spread은행계좌.TabIndex = 60
        Me.spread은행계좌.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread은행계좌_Sheet1
        '
        Me.spread은행계좌_Sheet1.Reset()
        Me.spread은행계좌_Sheet1.ColumnCount = 10
        Me.spread은행계좌_Sheet1.RowCount = 1
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 999999999
        NumberCellType1.MinimumValue = -999999999
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread은행계좌_Sheet1.Cells.Get(0, 5).CellType = NumberCellType1
        Me.spread은행계좌_Sheet1.Cells.Get(0, 5).Text = "12,345,678,901"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.MaximumValue = 999999999
        NumberCellType2.MinimumValue = -999999999
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread은행계좌_Sheet1.Cells.Get(0, 6).CellType = NumberCellType2
        Me.spread은행계좌_Sheet1.Cells.Get(0, 6).Text = "12,345,678,901"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.MaximumValue = 999999999
        NumberCellType3.MinimumValue = -999999999
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread은행계좌_Sheet1.Cells.Get(0, 7).CellType = NumberCellType3
        Me.spread은행계좌_Sheet1.Cells.Get(0, 7).Text = "12,345,678,901"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "은행명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "예금종류"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "계좌번호"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "계좌명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "예금주"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "기초잔액"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "잔액"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "대출한도"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "개설번호"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "ID"
        Me.spread은행계좌_Sheet1.Columns.Get(1).Label = "예금종류"
        Me.spread은행계좌_Sheet1.Columns.Get(1).Width = 68.0!
        Me.spread은행계좌_Sheet1.Columns.Get(2).Label = "계좌번호"
        Me.spread은행계좌_Sheet1.Columns.Get(2).Width = 152.0!
        Me.spread은행계좌_Sheet1.Columns.Get(3).Label = "계좌명"
        Me.spread은행계좌_Sheet1.Columns.Get(3).Width = 127.0!
        Me.spread은행계좌_Sheet1.Columns.Get(5).Label = "기초잔액"
        Me.spread은행계좌_Sheet1.Columns.Get(5).Width = 100.0!
        Me.spread은행계좌_Sheet1.Columns.Get(6).Label = "잔액"
        Me.spread은행계좌_Sheet1.Columns.Get(6).Width = 107.0!
        Me.spread은행계좌_Sheet1.Columns.Get(7).Label = "대출한도"
        Me.spread은행계좌_Sheet1.Columns.Get(7).Width = 110.0!
        Me.spread은행계좌_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread은행계좌_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread은행계좌_Sheet1.SheetName = "Sheet1"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(22, 22)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool7.SharedProps.Caption = "입출금내역 조회(SPC)"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool8.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool9.SharedProps.Caption = "인쇄(F9)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool10.SharedProps.Caption = "닫기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool11.SharedProps.Caption = "미리보기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool12.SharedProps.AppearancesLarge.Appearance = Appearance7
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool12.SharedProps.Caption = "은행계좌"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12})
        '
        '_frm3020_Toolbars_Dock_Area_Left
        '
        Me._frm3020_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3020_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3020_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3020_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3020_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frm3020_Toolbars_Dock_Area_Left.Name = "_frm3020_Toolbars_Dock_Area_Left"
        Me._frm3020_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 531)
        Me._frm3020_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3020_Toolbars_Dock_Area_Right
        '
        Me._frm3020_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3020_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3020_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3020_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3020_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(992, 52)
        Me._frm3020_Toolbars_Dock_Area_Right.Name = "_frm3020_Toolbars_Dock_Area_Right"
        Me._frm3020_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 531)
        Me._frm3020_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3020_Toolbars_Dock_Area_Top
        '
        Me._frm3020_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3020_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3020_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3020_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3020_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3020_Toolbars_Dock_Area_Top.Name = "_frm3020_Toolbars_Dock_Area_Top"
        Me._frm3020_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(992, 52)
        Me._frm3020_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3020_Toolbars_Dock_Area_Bottom
        '
        Me._frm3020_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3020_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3020_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3020_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3020_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 583)
        Me._frm3020_Toolbars_Dock_Area_Bottom.Name = "_frm3020_Toolbars_Dock_Area_Bottom"
        Me._frm3020_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(992, 0)
        Me._frm3020_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'BankBalanceForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 605)
        Me.Controls.Add(Me.spread은행계좌)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3020_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BankBalanceForm"
        Me.Text = "3020-은행계좌 잔액"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
