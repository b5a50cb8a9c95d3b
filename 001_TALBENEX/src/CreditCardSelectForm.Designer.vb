<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreditCardSelectForm
	Inherits System.Windows.Forms.Form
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
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents spread신용카드 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents spread신용카드_Sheet1 As FarPoint.Win.Spread.SheetView
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CreditCardSelectForm))
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.ed검색어 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.spread신용카드 = New FarPoint.Win.Spread.FpSpread()
        Me.spread신용카드_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread신용카드, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread신용카드_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.pnl검색조건.Size = New System.Drawing.Size(684, 36)
        Me.pnl검색조건.TabIndex = 0
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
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
        'spread신용카드
        '
        Me.spread신용카드.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread신용카드.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread신용카드.Location = New System.Drawing.Point(0, 36)
        Me.spread신용카드.Name = "spread신용카드"
        Me.spread신용카드.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread신용카드_Sheet1})
        Me.spread신용카드.Size = New System.Drawing.Size(684, 382)
        Me.spread신용카드.TabIndex = 10
        Me.spread신용카드.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread신용카드_Sheet1
        '
        Me.spread신용카드_Sheet1.Reset()
        Me.spread신용카드_Sheet1.ColumnCount = 7
        Me.spread신용카드_Sheet1.RowCount = 5
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "구분"
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "카드번호"
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "카드명"
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "은행명"
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "계좌번호"
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "은행코드"
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "개설번호"
        Me.spread신용카드_Sheet1.Columns.Get(0).Label = "구분"
        Me.spread신용카드_Sheet1.Columns.Get(0).Width = 48.0!
        Me.spread신용카드_Sheet1.Columns.Get(1).Label = "카드번호"
        Me.spread신용카드_Sheet1.Columns.Get(1).Width = 69.0!
        Me.spread신용카드_Sheet1.Columns.Get(2).Label = "카드명"
        Me.spread신용카드_Sheet1.Columns.Get(2).Width = 152.0!
        Me.spread신용카드_Sheet1.Columns.Get(3).Label = "은행명"
        Me.spread신용카드_Sheet1.Columns.Get(3).Width = 83.0!
        Me.spread신용카드_Sheet1.Columns.Get(4).Label = "계좌번호"
        Me.spread신용카드_Sheet1.Columns.Get(4).Width = 130.0!
        Me.spread신용카드_Sheet1.Columns.Get(5).Label = "은행코드"
        Me.spread신용카드_Sheet1.Columns.Get(6).Label = "개설번호"
        Me.spread신용카드_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread신용카드_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread신용카드_Sheet1.SheetName = "Sheet1"
        '
        'CreditCardSelectForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(684, 418)
        Me.Controls.Add(Me.spread신용카드)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6301"
        Me.Opacity = 0.95R
        Me.Text = "6301-신용카드 선택"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread신용카드, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread신용카드_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
