<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BankAccountSearchForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread은행계좌 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread은행계좌_Sheet1 As FarPoint.Win.Spread.SheetView

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BankAccountSearchForm))
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.spread은행계좌 = New FarPoint.Win.Spread.FpSpread
        Me.spread은행계좌_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'spread은행계좌
        '
        Me.spread은행계좌.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread은행계좌.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread은행계좌.Location = New System.Drawing.Point(0, 36)
        Me.spread은행계좌.Name = "spread은행계좌"
        Me.spread은행계좌.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread은행계좌_Sheet1})
        Me.spread은행계좌.Size = New System.Drawing.Size(684, 382)
        Me.spread은행계좌.TabIndex = 10
        Me.spread은행계좌.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread은행계좌_Sheet1
        '
        Me.spread은행계좌_Sheet1.Reset()
        Me.spread은행계좌_Sheet1.ColumnCount = 6
        Me.spread은행계좌_Sheet1.RowCount = 5
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "은행명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "예금종류"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "계좌번호"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "계좌명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "은행코드"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "개설번호"
        Me.spread은행계좌_Sheet1.Columns.Get(0).Label = "은행명"
        Me.spread은행계좌_Sheet1.Columns.Get(0).Width = 73.0!
        Me.spread은행계좌_Sheet1.Columns.Get(1).Label = "예금종류"
        Me.spread은행계좌_Sheet1.Columns.Get(1).Width = 69.0!
        Me.spread은행계좌_Sheet1.Columns.Get(2).Label = "계좌번호"
        Me.spread은행계좌_Sheet1.Columns.Get(2).Width = 177.0!
        Me.spread은행계좌_Sheet1.Columns.Get(3).Label = "계좌명"
        Me.spread은행계좌_Sheet1.Columns.Get(3).Width = 168.0!
        Me.spread은행계좌_Sheet1.Columns.Get(4).Label = "은행코드"
        Me.spread은행계좌_Sheet1.Columns.Get(4).Width = 70.0!
        Me.spread은행계좌_Sheet1.Columns.Get(5).Label = "개설번호"
        Me.spread은행계좌_Sheet1.Columns.Get(5).Width = 70.0!
        Me.spread은행계좌_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread은행계좌_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread은행계좌_Sheet1.SheetName = "Sheet1"
        '
        'BankAccountSearchForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(684, 418)
        Me.Controls.Add(Me.spread은행계좌)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6201"
        Me.Opacity = 0.95
        Me.Text = "6201-은행계좌 선택"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
