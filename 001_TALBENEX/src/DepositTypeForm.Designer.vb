Partial Class DepositTypeForm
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

    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusBarMain As System.Windows.Forms.StatusBar
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm폐기된자료 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread예금종류 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread예금종류_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pm영구삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DepositTypeForm))
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("폐기여부")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm6210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm폐기된자료 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.pm영구삭제 = New System.Windows.Forms.MenuItem
        Me.StatusBarMain = New System.Windows.Forms.StatusBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.spread예금종류 = New FarPoint.Win.Spread.FpSpread
        Me.spread예금종류_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread예금종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread예금종류_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '-----------------------------------------------------------------------------
        'ToolbarsManager
        '-----------------------------------------------------------------------------
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = appearance1
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool11.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool12.SharedProps.Caption = "수정(F2)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool13.SharedProps.Caption = "닫기"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool5.SharedProps.Caption = "폐기"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ComboBoxTool1.SharedProps.Caption = "폐기여부"
        ValueList1.DropDownListMinWidth = 0
        ComboBoxTool1.ValueList = ValueList1
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool5, ComboBoxTool1})
        '-----------------------------------------------------------------------------
        '_frm6210_Toolbars_Dock_Area_Top
        '-----------------------------------------------------------------------------
        Me._frm6210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm6210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm6210_Toolbars_Dock_Area_Top.Name = "_frm6210_Toolbars_Dock_Area_Top"
        Me._frm6210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(660, 27)
        Me._frm6210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '-----------------------------------------------------------------------------
        '_frm6210_Toolbars_Dock_Area_Bottom
        '-----------------------------------------------------------------------------
        Me._frm6210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm6210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 411)
        Me._frm6210_Toolbars_Dock_Area_Bottom.Name = "_frm6210_Toolbars_Dock_Area_Bottom"
        Me._frm6210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(660, 0)
        Me._frm6210_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '-----------------------------------------------------------------------------
        '_frm6210_Toolbars_Dock_Area_Left
        '-----------------------------------------------------------------------------
        Me._frm6210_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm6210_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm6210_Toolbars_Dock_Area_Left.Name = "_frm6210_Toolbars_Dock_Area_Left"
        Me._frm6210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 384)
        Me._frm6210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '-----------------------------------------------------------------------------
        '_frm6210_Toolbars_Dock_Area_Right
        '-----------------------------------------------------------------------------
        Me._frm6210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm6210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(660, 27)
        Me._frm6210_Toolbars_Dock_Area_Right.Name = "_frm6210_Toolbars_Dock_Area_Right"
        Me._frm6210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 384)
        Me._frm6210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '-----------------------------------------------------------------------------
        'ContextMenu1
        '-----------------------------------------------------------------------------
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm폐기된자료, Me.MenuItem2, Me.pm영구삭제})
        '-----------------------------------------------------------------------------
        'pm폐기된자료
        '-----------------------------------------------------------------------------
        Me.pm폐기된자료.Index = 0
        Me.pm폐기된자료.Text = "폐기된 자료 조회"
        '-----------------------------------------------------------------------------
        'MenuItem2
        '-----------------------------------------------------------------------------
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '-----------------------------------------------------------------------------
        'pm영구삭제
        '-----------------------------------------------------------------------------
        Me.pm영구삭제.Index = 2
        Me.pm영구삭제.Text = "영구 삭제"
        '-----------------------------------------------------------------------------
        'StatusBarMain
        '-----------------------------------------------------------------------------
        Me.StatusBarMain.Location = New System.Drawing.Point(0, 411)
        Me.StatusBarMain.Name = "StatusBarMain"
        Me.StatusBarMain.Size = New System.Drawing.Size(660, 22)
        Me.StatusBarMain.TabIndex = 9
        '-----------------------------------------------------------------------------
        'ToolTip1
        '-----------------------------------------------------------------------------
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '-----------------------------------------------------------------------------
        'spread예금종류
        '-----------------------------------------------------------------------------
        Me.spread예금종류.ContextMenu = Me.ContextMenu1
        Me.spread예금종류.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread예금종류.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread예금종류.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread예금종류.Location = New System.Drawing.Point(0, 27)
        Me.spread예금종류.Name = "spread예금종류"
        Me.spread예금종류.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread예금종류_Sheet1})
        Me.spread예금종류.Size = New System.Drawing.Size(660, 384)
        Me.spread예금종류.TabIndex = 8
        Me.spread예금종류.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '-----------------------------------------------------------------------------
        'spread예금종류_Sheet1
        '-----------------------------------------------------------------------------
        Me.spread예금종류_Sheet1.Reset()
        Me.spread예금종류_Sheet1.ColumnCount = 6
        Me.spread예금종류_Sheet1.RowCount = 1
        Me.spread예금종류_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "예금종류"
        Me.spread예금종류_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "예금종류명"
        Me.spread예금종류_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "계정코드"
        Me.spread예금종류_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "비고"
        Me.spread예금종류_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "폐기여부"
        Me.spread예금종류_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "수정여부"
        Me.spread예금종류_Sheet1.Columns.Get(1).Label = "예금종류명"
        Me.spread예금종류_Sheet1.Columns.Get(1).Width = 181.0!
        Me.spread예금종류_Sheet1.Columns.Get(2).Label = "계정코드"
        Me.spread예금종류_Sheet1.Columns.Get(2).Width = 105.0!
        Me.spread예금종류_Sheet1.Columns.Get(3).Label = "비고"
        Me.spread예금종류_Sheet1.Columns.Get(3).Width = 145.0!
        Me.spread예금종류_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread예금종류_Sheet1.SheetName = "Sheet1"
        '-----------------------------------------------------------------------------
        'DepositTypeForm
        '-----------------------------------------------------------------------------
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(660, 433)
        Me.Controls.Add(Me.spread예금종류)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBarMain)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DepositTypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6212-예금종류"
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread예금종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread예금종류_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
