Partial Class AssemblyTemplateForm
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
    Friend WithEvents _AssemblyTemplateForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb조립품분류선택 As System.Windows.Forms.Label
    Friend WithEvents cb조립품분류 As System.Windows.Forms.ComboBox
    Friend WithEvents btn조립품분류추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb조립품분류 As System.Windows.Forms.Label
    Friend WithEvents spread조립품분류 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread조립품분류_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread부품분류 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread부품분류_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조립품폐기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조립품폐기")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb조립품분류선택 = New System.Windows.Forms.Label
        Me.cb조립품분류 = New System.Windows.Forms.ComboBox
        Me.btn조립품분류추가 = New Infragistics.Win.Misc.UltraButton
        Me.lb조립품분류 = New System.Windows.Forms.Label
        Me.spread조립품분류 = New FarPoint.Win.Spread.FpSpread
        Me.spread조립품분류_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread부품분류 = New FarPoint.Win.Spread.FpSpread
        Me.spread부품분류_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread조립품분류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread조립품분류_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread부품분류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread부품분류_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ButtonTool51.SharedProps.Caption = "부품분류 추가"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "부품분류 삭제"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "템플릿 폐기"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool54.SharedProps.Caption = "새로고치기"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool55.SharedProps.Caption = "닫기"
        ButtonTool55.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55})
        '
        '_AssemblyTemplateForm_Toolbars_Dock_Area_Top
        '
        Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top.Name = "_AssemblyTemplateForm_Toolbars_Dock_Area_Top"
        Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(700, 27)
        Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb조립품분류)
        Me.pnl검색조건.Controls.Add(Me.btn조립품분류추가)
        Me.pnl검색조건.Controls.Add(Me.cb조립품분류)
        Me.pnl검색조건.Controls.Add(Me.lb조립품분류선택)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(700, 36)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb조립품분류선택
        '
        Me.lb조립품분류선택.Location = New System.Drawing.Point(10, 8)
        Me.lb조립품분류선택.Name = "lb조립품분류선택"
        Me.lb조립품분류선택.Size = New System.Drawing.Size(70, 21)
        Me.lb조립품분류선택.TabIndex = 1
        Me.lb조립품분류선택.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb조립품분류선택.Text = "조립품 분류"
        '
        'cb조립품분류
        '
        Me.cb조립품분류.Location = New System.Drawing.Point(85, 8)
        Me.cb조립품분류.Name = "cb조립품분류"
        Me.cb조립품분류.Size = New System.Drawing.Size(200, 21)
        Me.cb조립품분류.TabIndex = 2
        Me.cb조립품분류.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btn조립품분류추가
        '
        Me.btn조립품분류추가.Location = New System.Drawing.Point(295, 7)
        Me.btn조립품분류추가.Name = "btn조립품분류추가"
        Me.btn조립품분류추가.Size = New System.Drawing.Size(90, 24)
        Me.btn조립품분류추가.TabIndex = 3
        Me.btn조립품분류추가.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn조립품분류추가.Text = "템플릿 추가"
        '
        'lb조립품분류
        '
        Me.lb조립품분류.Location = New System.Drawing.Point(400, 8)
        Me.lb조립품분류.Name = "lb조립품분류"
        Me.lb조립품분류.Size = New System.Drawing.Size(280, 21)
        Me.lb조립품분류.TabIndex = 4
        Me.lb조립품분류.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb조립품분류.Text = ""
        '
        'spread조립품분류
        '
        Me.spread조립품분류.Dock = System.Windows.Forms.DockStyle.Left
        Me.spread조립품분류.Size = New System.Drawing.Size(260, 400)
        Me.spread조립품분류.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread조립품분류.Name = "spread조립품분류"
        Me.spread조립품분류.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread조립품분류_Sheet1})
        Me.spread조립품분류.TabIndex = 5
        '
        'spread조립품분류_Sheet1
        '
        Me.spread조립품분류_Sheet1.Reset()
        Me.spread조립품분류_Sheet1.ColumnCount = 2
        Me.spread조립품분류_Sheet1.RowCount = 0
        Me.spread조립품분류_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "조립품 분류"
        Me.spread조립품분류_Sheet1.Columns.Get(0).Width = 220.0!
        Me.spread조립품분류_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류코드"
        Me.spread조립품분류_Sheet1.Columns.Get(1).Width = 80.0!
        Me.spread조립품분류_Sheet1.SheetName = "Sheet1"
        '
        'spread부품분류
        '
        Me.spread부품분류.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread부품분류.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread부품분류.Name = "spread부품분류"
        Me.spread부품분류.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread부품분류_Sheet1})
        Me.spread부품분류.TabIndex = 6
        '
        'spread부품분류_Sheet1
        '
        Me.spread부품분류_Sheet1.Reset()
        Me.spread부품분류_Sheet1.ColumnCount = 2
        Me.spread부품분류_Sheet1.RowCount = 0
        Me.spread부품분류_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread부품분류_Sheet1.Columns.Get(0).Width = 50.0!
        Me.spread부품분류_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "부품 분류"
        Me.spread부품분류_Sheet1.Columns.Get(1).Width = 300.0!
        Me.spread부품분류_Sheet1.SheetName = "Sheet1"
        '
        'AssemblyTemplateForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(700, 480)
        Me.Controls.Add(Me.spread부품분류)
        Me.Controls.Add(Me.spread조립품분류)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._AssemblyTemplateForm_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "AssemblyTemplateForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6161-조립품 템플릿"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread조립품분류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread조립품분류_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread부품분류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread부품분류_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
