Partial Class PostalCodeSearchForm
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

    'Windows 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents spread우편번호 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread우편번호_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox

    'Windows 폼 디자이너에서 필요합니다.
    'Windows 폼 디자이너를 사용하여 수정하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PostalCodeSearchForm))
        Me.spread우편번호 = New FarPoint.Win.Spread.FpSpread()
        Me.spread우편번호_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.ed검색어 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ed자료개수 = New System.Windows.Forms.TextBox()
        CType(Me.spread우편번호, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread우편번호_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'spread우편번호
        '
        Me.spread우편번호.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread우편번호.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread우편번호.Location = New System.Drawing.Point(0, 32)
        Me.spread우편번호.Name = "spread우편번호"
        Me.spread우편번호.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread우편번호_Sheet1})
        Me.spread우편번호.Size = New System.Drawing.Size(680, 293)
        Me.spread우편번호.TabIndex = 0
        Me.spread우편번호.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread우편번호_Sheet1
        '
        Me.spread우편번호_Sheet1.Reset()
        Me.spread우편번호_Sheet1.ColumnCount = 2
        Me.spread우편번호_Sheet1.RowCount = 1
        Me.spread우편번호_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "우편번호"
        Me.spread우편번호_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "주소"
        Me.spread우편번호_Sheet1.Columns.Get(0).Label = "우편번호"
        Me.spread우편번호_Sheet1.Columns.Get(0).Width = 72.0!
        Me.spread우편번호_Sheet1.Columns.Get(1).Label = "주소"
        Me.spread우편번호_Sheet1.Columns.Get(1).Width = 543.0!
        Me.spread우편번호_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.spread우편번호_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread우편번호_Sheet1.SheetName = "Sheet1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn검색)
        Me.Panel1.Controls.Add(Me.ed검색어)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ed자료개수)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(680, 32)
        Me.Panel1.TabIndex = 1
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Location = New System.Drawing.Point(180, 4)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 50
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(64, 4)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(112, 21)
        Me.ed검색어.TabIndex = 49
        Me.ed검색어.Text = ""
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(12, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 51
        Me.Label36.Text = "검색어:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(264, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "자료개수:"
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(328, 4)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(52, 21)
        Me.ed자료개수.TabIndex = 49
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = ""
        '
        'PostalCodeSearchForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(680, 325)
        Me.Controls.Add(Me.spread우편번호)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PostalCodeSearchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = SCR_ID
        CType(Me.spread우편번호, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread우편번호_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
