Partial Class frm6490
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

    Friend WithEvents utbm1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm6490_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb부서단계 As System.Windows.Forms.Label
    Friend WithEvents cb부서단계 As System.Windows.Forms.ComboBox
    Friend WithEvents lb상위부서 As System.Windows.Forms.Label
    Friend WithEvents cb상위부서 As System.Windows.Forms.ComboBox
    Friend WithEvents spread부서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread부서_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6491")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6491")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm6490_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb부서단계 = New System.Windows.Forms.Label
        Me.cb부서단계 = New System.Windows.Forms.ComboBox
        Me.lb상위부서 = New System.Windows.Forms.Label
        Me.cb상위부서 = New System.Windows.Forms.ComboBox
        Me.spread부서 = New FarPoint.Win.Spread.FpSpread
        Me.spread부서_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread부서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread부서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.SuspendLayout()
        '
        'utbm1
        '
        Me.utbm1.DesignerFlags = 1
        Me.utbm1.DockWithinContainer = Me
        Me.utbm1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "추가"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "폐기"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "새로고치기"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool54.SharedProps.Caption = "부서단계"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool55.SharedProps.Caption = "닫기"
        ButtonTool55.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55})
        '
        '_frm6490_Toolbars_Dock_Area_Top
        '
        Me._frm6490_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6490_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm6490_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm6490_Toolbars_Dock_Area_Top.Name = "_frm6490_Toolbars_Dock_Area_Top"
        Me._frm6490_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(640, 27)
        Me._frm6490_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.cb상위부서)
        Me.pnl검색조건.Controls.Add(Me.lb상위부서)
        Me.pnl검색조건.Controls.Add(Me.cb부서단계)
        Me.pnl검색조건.Controls.Add(Me.lb부서단계)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(640, 36)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb부서단계
        '
        Me.lb부서단계.Location = New System.Drawing.Point(10, 8)
        Me.lb부서단계.Name = "lb부서단계"
        Me.lb부서단계.Size = New System.Drawing.Size(60, 21)
        Me.lb부서단계.TabIndex = 1
        Me.lb부서단계.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb부서단계.Text = "부서단계"
        '
        'cb부서단계
        '
        Me.cb부서단계.Location = New System.Drawing.Point(75, 8)
        Me.cb부서단계.Name = "cb부서단계"
        Me.cb부서단계.Size = New System.Drawing.Size(130, 21)
        Me.cb부서단계.TabIndex = 2
        Me.cb부서단계.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lb상위부서
        '
        Me.lb상위부서.Location = New System.Drawing.Point(220, 8)
        Me.lb상위부서.Name = "lb상위부서"
        Me.lb상위부서.Size = New System.Drawing.Size(60, 21)
        Me.lb상위부서.TabIndex = 3
        Me.lb상위부서.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb상위부서.Text = "상위부서"
        '
        'cb상위부서
        '
        Me.cb상위부서.Location = New System.Drawing.Point(285, 8)
        Me.cb상위부서.Name = "cb상위부서"
        Me.cb상위부서.Size = New System.Drawing.Size(220, 21)
        Me.cb상위부서.TabIndex = 4
        Me.cb상위부서.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'spread부서
        '
        Me.spread부서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread부서.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread부서.Name = "spread부서"
        Me.spread부서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread부서_Sheet1})
        Me.spread부서.TabIndex = 5
        '
        'spread부서_Sheet1
        '
        Me.spread부서_Sheet1.Reset()
        Me.spread부서_Sheet1.ColumnCount = 6
        Me.spread부서_Sheet1.RowCount = 0
        Me.spread부서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "부서코드"
        Me.spread부서_Sheet1.Columns.Get(0).Width = 100.0!
        Me.spread부서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "부서명"
        Me.spread부서_Sheet1.Columns.Get(1).Width = 220.0!
        Me.spread부서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "단계"
        Me.spread부서_Sheet1.Columns.Get(2).Width = 50.0!
        Me.spread부서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상위부서코드"
        Me.spread부서_Sheet1.Columns.Get(3).Width = 100.0!
        Me.spread부서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "폐기여부"
        Me.spread부서_Sheet1.Columns.Get(4).Width = 40.0!
        Me.spread부서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "ID"
        Me.spread부서_Sheet1.Columns.Get(5).Width = 40.0!
        Me.spread부서_Sheet1.SheetName = "Sheet1"
        '
        'frm6490
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(640, 500)
        Me.Controls.Add(Me.spread부서)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm6490_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "frm6490"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6490-부서정보 관리"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread부서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread부서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
