Partial Class ProductSelectForm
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

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents spread상품선택 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품선택_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents StatusInfoBar As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단위 As System.Windows.Forms.CheckBox
    Friend WithEvents chk품번 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk위탁출고수량포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chkToolTip As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents schk상품명 As System.Windows.Forms.CheckBox
    Friend WithEvents schk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents schk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents schk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents schk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents schk상품코드 As System.Windows.Forms.CheckBox
    Friend WithEvents schk키워드 As System.Windows.Forms.CheckBox
    Friend WithEvents schk설명 As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim culture_en_US As New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductSelectForm))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusInfoBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.spread상품선택 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.spread상품선택_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk위탁출고수량포함 = New System.Windows.Forms.CheckBox
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.chk제조사 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.chk단위 = New System.Windows.Forms.CheckBox
        Me.chk품번 = New System.Windows.Forms.CheckBox
        Me.chkToolTip = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.schk상품명 = New System.Windows.Forms.CheckBox
        Me.schk제조사 = New System.Windows.Forms.CheckBox
        Me.schk모델명 = New System.Windows.Forms.CheckBox
        Me.schk규격 = New System.Windows.Forms.CheckBox
        Me.schk분류명 = New System.Windows.Forms.CheckBox
        Me.schk상품코드 = New System.Windows.Forms.CheckBox
        Me.schk키워드 = New System.Windows.Forms.CheckBox
        Me.schk설명 = New System.Windows.Forms.CheckBox
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품선택, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품선택_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusInfoBar
        '
        Me.StatusInfoBar.Location = New System.Drawing.Point(0, 511)
        Me.StatusInfoBar.Name = "StatusInfoBar"
        Me.StatusInfoBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusInfoBar.ShowPanels = True
        Me.StatusInfoBar.Size = New System.Drawing.Size(1016, 22)
        Me.StatusInfoBar.TabIndex = 17
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1000
        '
        'spread상품선택
        '
        Me.spread상품선택.ContextMenu = Me.ContextMenu1
        Me.spread상품선택.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품선택.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품선택.Location = New System.Drawing.Point(0, 60)
        Me.spread상품선택.Name = "spread상품선택"
        Me.spread상품선택.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Rows _
                    Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.spread상품선택.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품선택_Sheet1})
        Me.spread상품선택.Size = New System.Drawing.Size(1016, 451)
        Me.spread상품선택.TabIndex = 1
        Me.spread상품선택.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "신규 추가"
        '
        'spread상품선택_Sheet1
        '
        Me.spread상품선택_Sheet1.Reset()
        Me.spread상품선택_Sheet1.ColumnCount = 14
        Me.spread상품선택_Sheet1.RowCount = 1
        Me.spread상품선택_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(culture_en_US.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread상품선택_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품선택_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread상품선택_Sheet1.Cells.Get(0, 8).Text = "123,456,789"
        Me.spread상품선택_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(culture_en_US.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread상품선택_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품선택_Sheet1.Cells.Get(0, 9).ParseFormatString = "n"
        Me.spread상품선택_Sheet1.Cells.Get(0, 9).Text = "123,456,789"
        Me.spread상품선택_Sheet1.Cells.Get(0, 12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "현재고"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사(F5)"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명(F6)"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격(F7)"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "세액포함"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입가격"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "소매가격"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "손익율"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "품번(F8)"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "단종"
        Me.spread상품선택_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "수정여부"
        Me.spread상품선택_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread상품선택_Sheet1.Columns.Get(1).Width = 111.0!
        Me.spread상품선택_Sheet1.Columns.Get(2).Label = "제조사(F5)"
        Me.spread상품선택_Sheet1.Columns.Get(2).Width = 85.0!
        Me.spread상품선택_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread상품선택_Sheet1.Columns.Get(3).Width = 82.0!
        Me.spread상품선택_Sheet1.Columns.Get(4).Label = "품명(F6)"
        Me.spread상품선택_Sheet1.Columns.Get(4).Width = 346.0!
        Me.spread상품선택_Sheet1.Columns.Get(5).Label = "규격(F7)"
        Me.spread상품선택_Sheet1.Columns.Get(5).Width = 86.0!
        Me.spread상품선택_Sheet1.Columns.Get(6).Label = "단위"
        Me.spread상품선택_Sheet1.Columns.Get(6).Width = 50.0!
        Me.spread상품선택_Sheet1.Columns.Get(8).Label = "매입가격"
        Me.spread상품선택_Sheet1.Columns.Get(8).Width = 75.0!
        Me.spread상품선택_Sheet1.Columns.Get(9).Label = "소매가격"
        Me.spread상품선택_Sheet1.Columns.Get(9).Width = 77.0!
        Me.spread상품선택_Sheet1.Columns.Get(10).Label = "손익율"
        Me.spread상품선택_Sheet1.Columns.Get(10).Width = 45.0!
        Me.spread상품선택_Sheet1.Columns.Get(11).Label = "품번(F8)"
        Me.spread상품선택_Sheet1.Columns.Get(11).Width = 113.0!
        Me.spread상품선택_Sheet1.Columns.Get(12).Label = "단종"
        Me.spread상품선택_Sheet1.Columns.Get(12).Width = 43.0!
        Me.spread상품선택_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품선택_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품선택_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.GroupBox1)
        Me.pnl검색조건.Controls.Add(Me.chk위탁출고수량포함)
        Me.pnl검색조건.Controls.Add(Me.chk분류명)
        Me.pnl검색조건.Controls.Add(Me.chk제조사)
        Me.pnl검색조건.Controls.Add(Me.chk모델명)
        Me.pnl검색조건.Controls.Add(Me.chk규격)
        Me.pnl검색조건.Controls.Add(Me.chk단위)
        Me.pnl검색조건.Controls.Add(Me.chk품번)
        Me.pnl검색조건.Controls.Add(Me.chkToolTip)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 0)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 60)
        Me.pnl검색조건.TabIndex = 0
        '
        'chk위탁출고수량포함
        '
        Me.chk위탁출고수량포함.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk위탁출고수량포함.Location = New System.Drawing.Point(620, 4)
        Me.chk위탁출고수량포함.Name = "chk위탁출고수량포함"
        Me.chk위탁출고수량포함.Size = New System.Drawing.Size(124, 20)
        Me.chk위탁출고수량포함.TabIndex = 0
        Me.chk위탁출고수량포함.Text = "위탁출고수량포함"
        '
        'chk분류명
        '
        Me.chk분류명.Checked = True
        Me.chk분류명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(620, 32)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(64, 20)
        Me.chk분류명.TabIndex = 10
        Me.chk분류명.Text = "분류명"
        '
        'chk제조사
        '
        Me.chk제조사.Checked = True
        Me.chk제조사.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(684, 32)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk제조사.TabIndex = 11
        Me.chk제조사.Text = "제조사"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(748, 32)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 12
        Me.chk모델명.Text = "모델명"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(812, 32)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(64, 20)
        Me.chk규격.TabIndex = 13
        Me.chk규격.Text = "규격"
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(876, 32)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(64, 20)
        Me.chk단위.TabIndex = 14
        Me.chk단위.Text = "단위"
        '
        'chk품번
        '
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(940, 32)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(64, 20)
        Me.chk품번.TabIndex = 15
        Me.chk품번.Text = "품번"
        '
        'chkToolTip
        '
        Me.chkToolTip.Checked = True
        Me.chkToolTip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkToolTip.ForeColor = System.Drawing.Color.Blue
        Me.chkToolTip.Location = New System.Drawing.Point(756, 4)
        Me.chkToolTip.Name = "chkToolTip"
        Me.chkToolTip.Size = New System.Drawing.Size(80, 20)
        Me.chkToolTip.TabIndex = 15
        Me.chkToolTip.Text = "툴팁 표시"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.schk상품명)
        Me.GroupBox1.Controls.Add(Me.schk제조사)
        Me.GroupBox1.Controls.Add(Me.schk모델명)
        Me.GroupBox1.Controls.Add(Me.schk규격)
        Me.GroupBox1.Controls.Add(Me.schk분류명)
        Me.GroupBox1.Controls.Add(Me.schk상품코드)
        Me.GroupBox1.Controls.Add(Me.schk키워드)
        Me.GroupBox1.Controls.Add(Me.schk설명)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 44)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "검색 항목"
        '
        'schk상품명
        '
        Me.schk상품명.Checked = True
        Me.schk상품명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk상품명.Enabled = False
        Me.schk상품명.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk상품명.Location = New System.Drawing.Point(16, 16)
        Me.schk상품명.Name = "schk상품명"
        Me.schk상품명.Size = New System.Drawing.Size(56, 20)
        Me.schk상품명.TabIndex = 1
        Me.schk상품명.Text = "품명"
        '
        'schk제조사
        '
        Me.schk제조사.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk제조사.Location = New System.Drawing.Point(148, 16)
        Me.schk제조사.Name = "schk제조사"
        Me.schk제조사.Size = New System.Drawing.Size(64, 20)
        Me.schk제조사.TabIndex = 3
        Me.schk제조사.Text = "제조사"
        '
        'schk모델명
        '
        Me.schk모델명.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk모델명.Location = New System.Drawing.Point(216, 16)
        Me.schk모델명.Name = "schk모델명"
        Me.schk모델명.Size = New System.Drawing.Size(64, 20)
        Me.schk모델명.TabIndex = 4
        Me.schk모델명.Text = "모델명"
        '
        'schk규격
        '
        Me.schk규격.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk규격.Location = New System.Drawing.Point(284, 16)
        Me.schk규격.Name = "schk규격"
        Me.schk규격.Size = New System.Drawing.Size(64, 20)
        Me.schk규격.TabIndex = 5
        Me.schk규격.Text = "규격"
        '
        'schk분류명
        '
        Me.schk분류명.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk분류명.Location = New System.Drawing.Point(352, 16)
        Me.schk분류명.Name = "schk분류명"
        Me.schk분류명.Size = New System.Drawing.Size(64, 20)
        Me.schk분류명.TabIndex = 6
        Me.schk분류명.Text = "분류명"
        '
        'schk상품코드
        '
        Me.schk상품코드.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk상품코드.Location = New System.Drawing.Point(80, 16)
        Me.schk상품코드.Name = "schk상품코드"
        Me.schk상품코드.Size = New System.Drawing.Size(56, 20)
        Me.schk상품코드.TabIndex = 2
        Me.schk상품코드.Text = "품번"
        '
        'schk키워드
        '
        Me.schk키워드.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk키워드.Location = New System.Drawing.Point(424, 16)
        Me.schk키워드.Name = "schk키워드"
        Me.schk키워드.Size = New System.Drawing.Size(64, 20)
        Me.schk키워드.TabIndex = 7
        Me.schk키워드.Text = "키워드"
        '
        'schk설명
        '
        Me.schk설명.ForeColor = System.Drawing.SystemColors.ControlText
        Me.schk설명.Location = New System.Drawing.Point(492, 16)
        Me.schk설명.Name = "schk설명"
        Me.schk설명.Size = New System.Drawing.Size(48, 20)
        Me.schk설명.TabIndex = 8
        Me.schk설명.Text = "설명"
        '
        'ProductSelectForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 533)
        Me.Controls.Add(Me.spread상품선택)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.StatusInfoBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ProductSelectForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품선택, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품선택_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
