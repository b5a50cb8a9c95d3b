Partial Class AccountInfoForm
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
    Friend WithEvents _AccountInfoForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb설명 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents spread연결 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread연결_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._AccountInfoForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb설명 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.spread연결 = New FarPoint.Win.Spread.FpSpread
        Me.spread연결_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread연결, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread연결_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "저장"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "닫기"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52})
        '
        '_AccountInfoForm_Toolbars_Dock_Area_Top
        '
        Me._AccountInfoForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._AccountInfoForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._AccountInfoForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._AccountInfoForm_Toolbars_Dock_Area_Top.Name = "_AccountInfoForm_Toolbars_Dock_Area_Top"
        Me._AccountInfoForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(760, 27)
        Me._AccountInfoForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.lb설명)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(760, 30)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb설명
        '
        Me.lb설명.Location = New System.Drawing.Point(10, 5)
        Me.lb설명.Name = "lb설명"
        Me.lb설명.Size = New System.Drawing.Size(560, 21)
        Me.lb설명.TabIndex = 1
        Me.lb설명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb설명.Text = "쇼핑몰의 결제 계좌(카드)마다 연결할 프로그램의 은행계좌(신용카드)를 선택하고 저장하십시오."
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(600, 5)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(100, 21)
        Me.lb자료개수.TabIndex = 2
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'spread연결
        '
        Me.spread연결.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread연결.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread연결.Name = "spread연결"
        Me.spread연결.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread연결_Sheet1})
        Me.spread연결.TabIndex = 3
        '
        'spread연결_Sheet1
        '
        Me.spread연결_Sheet1.Reset()
        Me.spread연결_Sheet1.ColumnCount = 10
        Me.spread연결_Sheet1.RowCount = 0
        Me.spread연결_Sheet1.SheetName = "Sheet1"
        '
        'AccountInfoForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.spread연결)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._AccountInfoForm_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "AccountInfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2922-다나와 은행계좌"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread연결, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread연결_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
