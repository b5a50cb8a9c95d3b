<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettlementForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utb1")
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀저장")
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀저장")
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SettlementForm))
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
		Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Me.spread = New FarPoint.Win.Spread.FpSpread
		Me.spread_Sheet1 = New FarPoint.Win.Spread.SheetView
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.edTotalCnt = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.edFoundCnt = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.edNotFoundCnt = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
		Me._frm2033_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frm2033_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frm2033_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me._frm2033_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
		Me.btn종료 = New Infragistics.Win.Misc.UltraButton
		Me.Panel2 = New System.Windows.Forms.Panel
		CType(Me.spread, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.spread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel2.SuspendLayout()
		Me.SuspendLayout()
		'
		'spread
		'
		Me.spread.Dock = System.Windows.Forms.DockStyle.Fill
		Me.spread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.spread.Location = New System.Drawing.Point(0, 24)
		Me.spread.Name = "spread"
		Me.spread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread_Sheet1})
		Me.spread.Size = New System.Drawing.Size(1142, 533)
		Me.spread.TabIndex = 0
		Me.spread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'spread_Sheet1
		'
		Me.spread_Sheet1.Reset()
		Me.spread_Sheet1.SheetName = "Sheet1"
		'
		'Panel1
		'
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel1.Controls.Add(Me.Panel2)
		Me.Panel1.Controls.Add(Me.edTotalCnt)
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Controls.Add(Me.edFoundCnt)
		Me.Panel1.Controls.Add(Me.Label2)
		Me.Panel1.Controls.Add(Me.edNotFoundCnt)
		Me.Panel1.Controls.Add(Me.Label3)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel1.Location = New System.Drawing.Point(0, 557)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(1142, 40)
		Me.Panel1.TabIndex = 1
		'
		'edTotalCnt
		'
		Me.edTotalCnt.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
		Me.edTotalCnt.Location = New System.Drawing.Point(104, 8)
		Me.edTotalCnt.Name = "edTotalCnt"
		Me.edTotalCnt.TabIndex = 1
		Me.edTotalCnt.Text = ""
		Me.edTotalCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(16, 11)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(80, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "전체 자료 수:"
		'
		'edFoundCnt
		'
		Me.edFoundCnt.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
		Me.edFoundCnt.ForeColor = System.Drawing.Color.Green
		Me.edFoundCnt.Location = New System.Drawing.Point(328, 8)
		Me.edFoundCnt.Name = "edFoundCnt"
		Me.edFoundCnt.TabIndex = 1
		Me.edFoundCnt.Text = ""
		Me.edFoundCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(232, 11)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(80, 16)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "찾은 자료 수:"
		'
		'edNotFoundCnt
		'
		Me.edNotFoundCnt.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
		Me.edNotFoundCnt.ForeColor = System.Drawing.Color.Red
		Me.edNotFoundCnt.Location = New System.Drawing.Point(568, 8)
		Me.edNotFoundCnt.Name = "edNotFoundCnt"
		Me.edNotFoundCnt.TabIndex = 1
		Me.edNotFoundCnt.Text = ""
		Me.edNotFoundCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(464, 11)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(96, 16)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "못 찾은 자료 수:"
		'
		'UltraToolbarsManager1
		'
		Me.UltraToolbarsManager1.DesignerFlags = 1
		Me.UltraToolbarsManager1.DockWithinContainer = Me
		Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
		UltraToolbar1.DockedColumn = 0
		UltraToolbar1.DockedRow = 0
		UltraToolbar1.Text = "utb1"
		UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
		Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
		Appearance1.Image = CType(resources.GetObject("Appearance1.Image"), Object)
		ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance1
		ButtonTool3.SharedProps.Caption = "엑셀저장"
		ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
		ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance2
		ButtonTool4.SharedProps.Caption = "닫기"
		ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4})
		'
		'_frm2033_Toolbars_Dock_Area_Left
		'
		Me._frm2033_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2033_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
		Me._frm2033_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frm2033_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2033_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 24)
		Me._frm2033_Toolbars_Dock_Area_Left.Name = "_frm2033_Toolbars_Dock_Area_Left"
		Me._frm2033_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 573)
		Me._frm2033_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
		'
		'_frm2033_Toolbars_Dock_Area_Right
		'
		Me._frm2033_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2033_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
		Me._frm2033_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frm2033_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2033_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1142, 24)
		Me._frm2033_Toolbars_Dock_Area_Right.Name = "_frm2033_Toolbars_Dock_Area_Right"
		Me._frm2033_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 573)
		Me._frm2033_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
		'
		'_frm2033_Toolbars_Dock_Area_Top
		'
		Me._frm2033_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2033_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
		Me._frm2033_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frm2033_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2033_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frm2033_Toolbars_Dock_Area_Top.Name = "_frm2033_Toolbars_Dock_Area_Top"
		Me._frm2033_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1142, 24)
		Me._frm2033_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
		'
		'_frm2033_Toolbars_Dock_Area_Bottom
		'
		Me._frm2033_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2033_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
		Me._frm2033_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frm2033_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2033_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 597)
		Me._frm2033_Toolbars_Dock_Area_Bottom.Name = "_frm2033_Toolbars_Dock_Area_Bottom"
		Me._frm2033_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1142, 0)
		Me._frm2033_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
		'
		'btn종료
		'
		Me.btn종료.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
		Me.btn종료.Location = New System.Drawing.Point(8, 8)
		Me.btn종료.Name = "btn종료"
		Me.btn종료.Size = New System.Drawing.Size(96, 24)
		Me.btn종료.TabIndex = 7
		Me.btn종료.Text = "종료"
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.btn종료)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
		Me.Panel2.Location = New System.Drawing.Point(1026, 0)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(112, 36)
		Me.Panel2.TabIndex = 8
		'
		'SettlementForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(1142, 597)
		Me.Controls.Add(Me.spread)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me._frm2033_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frm2033_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frm2033_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frm2033_Toolbars_Dock_Area_Bottom)
		Me.Name = "frm2033"
		Me.Text = "2033-오픈마켓 정산자료"
		CType(Me.spread, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows Form Designer에 필요합니다.
	Private components As System.ComponentModel.IContainer

    Friend WithEvents spread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents edTotalCnt As System.Windows.Forms.TextBox
    Friend WithEvents edFoundCnt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents edNotFoundCnt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2033_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2033_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2033_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2033_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btn종료 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
#End Region
End Class
