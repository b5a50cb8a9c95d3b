Partial Class UnitPriceForm
	Inherits System.Windows.Forms.Form

	'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows Form 디자이너에 필요합니다.
	Private components As System.ComponentModel.IContainer

	Friend WithEvents spread단가 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents spread단가_Sheet1 As FarPoint.Win.Spread.SheetView
	Friend WithEvents sb1 As System.Windows.Forms.StatusBar
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents tp1 As System.Windows.Forms.TabPage
	Friend WithEvents tp2 As System.Windows.Forms.TabPage
	Friend WithEvents spread타업체단가 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents spread타업체단가_Sheet1 As FarPoint.Win.Spread.SheetView
	'참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
	'수정하려면 Windows Form 디자이너를 사용하십시오.
	'코드 편집기를 사용하여 수정하지 마십시오.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UnitPriceForm))
		Me.spread단가 = New FarPoint.Win.Spread.FpSpread()
		Me.spread단가_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.sb1 = New System.Windows.Forms.StatusBar()
		Me.TabControl1 = New System.Windows.Forms.TabControl()
		Me.tp1 = New System.Windows.Forms.TabPage()
		Me.tp2 = New System.Windows.Forms.TabPage()
		Me.spread타업체단가 = New FarPoint.Win.Spread.FpSpread()
		Me.spread타업체단가_Sheet1 = New FarPoint.Win.Spread.SheetView()
		CType(Me.spread단가, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.spread단가_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabControl1.SuspendLayout()
		Me.tp1.SuspendLayout()
		Me.tp2.SuspendLayout()
		CType(Me.spread타업체단가, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.spread타업체단가_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'spread단가
		'
		Me.spread단가.BackColor = System.Drawing.Color.Transparent
		Me.spread단가.Dock = System.Windows.Forms.DockStyle.Fill
		Me.spread단가.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.spread단가.Location = New System.Drawing.Point(0, 0)
		Me.spread단가.Name = "spread단가"
		Me.spread단가.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread단가_Sheet1})
		Me.spread단가.Size = New System.Drawing.Size(182, 323)
		Me.spread단가.TabIndex = 0
		Me.spread단가.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'spread단가_Sheet1
		'
		Me.spread단가_Sheet1.Reset()
		Me.spread단가_Sheet1.ColumnCount = 1
		Me.spread단가_Sheet1.RowCount = 20
		Me.spread단가_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "단가"
		Me.spread단가_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.spread단가_Sheet1.Columns.Get(0).Label = "단가"
		Me.spread단가_Sheet1.Columns.Get(0).Width = 94.0!
		Me.spread단가_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
		Me.spread단가_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
		Me.spread단가_Sheet1.RowHeader.Columns.Default.Resizable = False
		Me.spread단가_Sheet1.RowHeader.Columns.Get(0).Width = 58.0!
		Me.spread단가_Sheet1.RowHeader.DefaultStyle.CellType = TextCellType1
		Me.spread단가_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
		Me.spread단가_Sheet1.SheetName = "Sheet1"
		'
		'sb1
		'
		Me.sb1.Location = New System.Drawing.Point(0, 348)
		Me.sb1.Name = "sb1"
		Me.sb1.Size = New System.Drawing.Size(190, 22)
		Me.sb1.SizingGrip = False
		Me.sb1.TabIndex = 1
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.tp1)
		Me.TabControl1.Controls.Add(Me.tp2)
		Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl1.Location = New System.Drawing.Point(0, 0)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(190, 348)
		Me.TabControl1.TabIndex = 2
		'
		'tp1
		'
		Me.tp1.Controls.Add(Me.spread단가)
		Me.tp1.Location = New System.Drawing.Point(4, 21)
		Me.tp1.Name = "tp1"
		Me.tp1.Size = New System.Drawing.Size(182, 323)
		Me.tp1.TabIndex = 0
		Me.tp1.Text = "선택업체"
		'
		'tp2
		'
		Me.tp2.Controls.Add(Me.spread타업체단가)
		Me.tp2.Location = New System.Drawing.Point(4, 21)
		Me.tp2.Name = "tp2"
		Me.tp2.Size = New System.Drawing.Size(154, 325)
		Me.tp2.TabIndex = 1
		Me.tp2.Text = "타업체"
		'
		'spread타업체단가
		'
		Me.spread타업체단가.Dock = System.Windows.Forms.DockStyle.Fill
		Me.spread타업체단가.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.spread타업체단가.Location = New System.Drawing.Point(0, 0)
		Me.spread타업체단가.Name = "spread타업체단가"
		Me.spread타업체단가.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread타업체단가_Sheet1})
		Me.spread타업체단가.Size = New System.Drawing.Size(154, 325)
		Me.spread타업체단가.TabIndex = 0
		Me.spread타업체단가.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'spread타업체단가_Sheet1
		'
		Me.spread타업체단가_Sheet1.Reset()
		Me.spread타업체단가_Sheet1.ColumnCount = 1
		Me.spread타업체단가_Sheet1.RowCount = 20
		Me.spread타업체단가_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "단가"
		Me.spread타업체단가_Sheet1.Columns.Get(0).Label = "단가"
		Me.spread타업체단가_Sheet1.Columns.Get(0).Width = 95.0!
		Me.spread타업체단가_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
		Me.spread타업체단가_Sheet1.RowHeader.Columns.Default.Resizable = False
		Me.spread타업체단가_Sheet1.RowHeader.DefaultStyle.CellType = TextCellType2
		Me.spread타업체단가_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
		Me.spread타업체단가_Sheet1.SheetName = "Sheet1"
		'
		'UnitPriceForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(190, 370)
		Me.Controls.Add(Me.TabControl1)
		Me.Controls.Add(Me.sb1)
		Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frm2122"
		Me.Opacity = 0.96
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "2122-단가선택"
		CType(Me.spread단가, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread단가_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabControl1.ResumeLayout(False)
		Me.tp1.ResumeLayout(False)
		Me.tp2.ResumeLayout(False)
		CType(Me.spread타업체단가, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread타업체단가_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
