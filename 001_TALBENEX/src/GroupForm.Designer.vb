Partial Class GroupForm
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
    Friend WithEvents _GroupForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents spread계정그룹 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread계정그룹_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기록")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기록")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._GroupForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.spread계정그룹 = New FarPoint.Win.Spread.FpSpread
        Me.spread계정그룹_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계정그룹, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계정그룹_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "기록(F12)"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "폐기"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool54.SharedProps.Caption = "닫기"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54})
        '
        '_GroupForm_Toolbars_Dock_Area_Top
        '
        Me._GroupForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._GroupForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._GroupForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._GroupForm_Toolbars_Dock_Area_Top.Name = "_GroupForm_Toolbars_Dock_Area_Top"
        Me._GroupForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(560, 27)
        Me._GroupForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'spread계정그룹
        '
        Me.spread계정그룹.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread계정그룹.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread계정그룹.Name = "spread계정그룹"
        Me.spread계정그룹.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread계정그룹_Sheet1})
        Me.spread계정그룹.TabIndex = 1
        '
        'spread계정그룹_Sheet1
        '
        Me.spread계정그룹_Sheet1.Reset()
        Me.spread계정그룹_Sheet1.ColumnCount = 6
        Me.spread계정그룹_Sheet1.RowCount = 0
        Me.spread계정그룹_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "그룹코드"
        Me.spread계정그룹_Sheet1.Columns.Get(0).Width = 80.0!
        Me.spread계정그룹_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "계정그룹"
        Me.spread계정그룹_Sheet1.Columns.Get(1).Width = 250.0!
        Me.spread계정그룹_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "수정가능"
        Me.spread계정그룹_Sheet1.Columns.Get(2).Width = 70.0!
        Me.spread계정그룹_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "폐기"
        Me.spread계정그룹_Sheet1.Columns.Get(3).Width = 60.0!
        Me.spread계정그룹_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "ID"
        Me.spread계정그룹_Sheet1.Columns.Get(4).Width = 0.0!
        Me.spread계정그룹_Sheet1.Columns.Get(4).Visible = False
        Me.spread계정그룹_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "수정여부"
        Me.spread계정그룹_Sheet1.Columns.Get(5).Width = 0.0!
        Me.spread계정그룹_Sheet1.Columns.Get(5).Visible = False
        Me.spread계정그룹_Sheet1.SheetName = "Sheet1"
        '
        'GroupForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.spread계정그룹)
        Me.Controls.Add(Me._GroupForm_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "GroupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6450-계정그룹"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계정그룹, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계정그룹_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
