Partial Class AccountSearchForm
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

    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb검색어 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents spread계정 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread계정_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb검색어 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.spread계정 = New FarPoint.Win.Spread.FpSpread
        Me.spread계정_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.spread계정, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계정_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.lb검색어)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(720, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb검색어
        '
        Me.lb검색어.Location = New System.Drawing.Point(10, 10)
        Me.lb검색어.Name = "lb검색어"
        Me.lb검색어.Size = New System.Drawing.Size(50, 21)
        Me.lb검색어.TabIndex = 1
        Me.lb검색어.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb검색어.Text = "검색어"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(65, 10)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(200, 21)
        Me.ed검색어.TabIndex = 2
        Me.ed검색어.Text = ""
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(275, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 3
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(360, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(100, 21)
        Me.lb자료개수.TabIndex = 4
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'spread계정
        '
        Me.spread계정.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread계정.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread계정.Name = "spread계정"
        Me.spread계정.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread계정_Sheet1})
        Me.spread계정.TabIndex = 1
        '
        'spread계정_Sheet1
        '
        Me.spread계정_Sheet1.Reset()
        Me.spread계정_Sheet1.ColumnCount = 9
        Me.spread계정_Sheet1.RowCount = 0
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "계정코드"
        Me.spread계정_Sheet1.Columns.Get(0).Width = 80.0!
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "검색코드"
        Me.spread계정_Sheet1.Columns.Get(1).Width = 90.0!
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "계정명"
        Me.spread계정_Sheet1.Columns.Get(2).Width = 200.0!
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "계정분류"
        Me.spread계정_Sheet1.Columns.Get(3).Width = 80.0!
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "비고"
        Me.spread계정_Sheet1.Columns.Get(4).Width = 150.0!
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "기초잔액"
        Me.spread계정_Sheet1.Columns.Get(5).Width = 90.0!
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "현잔액"
        Me.spread계정_Sheet1.Columns.Get(6).Width = 90.0!
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "등록일"
        Me.spread계정_Sheet1.Columns.Get(7).Width = 80.0!
        Me.spread계정_Sheet1.Columns.Get(7).Visible = False
        Me.spread계정_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "삭제일"
        Me.spread계정_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread계정_Sheet1.Columns.Get(8).Visible = False
        Me.spread계정_Sheet1.SheetName = "Sheet1"
        '
        'AccountSearchForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(720, 420)
        Me.Controls.Add(Me.spread계정)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "AccountSearchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "9501-장돌뱅이 계정 검색"
        CType(Me.spread계정, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계정_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
