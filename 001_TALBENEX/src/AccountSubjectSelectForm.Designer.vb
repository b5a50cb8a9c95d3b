Partial Class AccountSubjectSelectForm
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
	Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
	Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents spread계정과목 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents spread계정과목_Sheet1 As FarPoint.Win.Spread.SheetView
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AccountSubjectSelectForm))
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.spread계정과목 = New FarPoint.Win.Spread.FpSpread
        Me.spread계정과목_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread계정과목, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계정과목_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 0)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(656, 36)
        Me.pnl검색조건.TabIndex = 0
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn검색.Location = New System.Drawing.Point(192, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(72, 24)
        Me.btn검색.TabIndex = 2
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(68, 8)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(120, 21)
        Me.ed검색어.TabIndex = 1
        Me.ed검색어.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 16)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "검색어:"
        '
        'spread계정과목
        '
        Me.spread계정과목.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread계정과목.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread계정과목.Location = New System.Drawing.Point(0, 36)
        Me.spread계정과목.Name = "spread계정과목"
        Me.spread계정과목.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread계정과목_Sheet1})
        Me.spread계정과목.Size = New System.Drawing.Size(656, 405)
        Me.spread계정과목.TabIndex = 10
        Me.spread계정과목.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread계정과목_Sheet1
        '
        Me.spread계정과목_Sheet1.Reset()
        Me.spread계정과목_Sheet1.ColumnCount = 4
        Me.spread계정과목_Sheet1.RowCount = 5
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "계정명"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "계정코드"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "분류명"
        Me.spread계정과목_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "그룹명"
        Me.spread계정과목_Sheet1.Columns.Get(0).Label = "계정명"
        Me.spread계정과목_Sheet1.Columns.Get(0).Width = 141.0!
        Me.spread계정과목_Sheet1.Columns.Get(1).Label = "계정코드"
        Me.spread계정과목_Sheet1.Columns.Get(1).Width = 77.0!
        Me.spread계정과목_Sheet1.Columns.Get(2).Label = "분류명"
        Me.spread계정과목_Sheet1.Columns.Get(2).Width = 168.0!
        Me.spread계정과목_Sheet1.Columns.Get(3).Label = "그룹명"
        Me.spread계정과목_Sheet1.Columns.Get(3).Width = 163.0!
        Me.spread계정과목_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.spread계정과목_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread계정과목_Sheet1.SheetName = "Sheet1"
        '
        'AccountSubjectSelectForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(656, 441)
        Me.Controls.Add(Me.spread계정과목)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AccountSubjectSelectForm"
        Me.Opacity = 0.95
        Me.Text = "6401-계정과목 선택"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread계정과목, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계정과목_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
