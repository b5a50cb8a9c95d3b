Partial Class CardAmountForm
#Region " Windows Form Designer generated code "

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    '
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    '
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim culture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CardAmountForm))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm삭제 = New System.Windows.Forms.MenuItem
        Me.btn닫기 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnWrite = New System.Windows.Forms.Button
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed전표종류 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed카드거래종류 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed거래처코드 = New System.Windows.Forms.TextBox
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btn삭제 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btn추가 = New System.Windows.Forms.ToolBarButton
        Me.spread카드내역 = New FarPoint.Win.Spread.FpSpread
        Me.spread카드내역_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.Panel1.SuspendLayout()
        CType(Me.spread카드내역, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread카드내역_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.MenuItem3, Me.pm삭제})
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "추가"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'pm삭제
        '
        Me.pm삭제.Index = 2
        Me.pm삭제.Text = "삭제"
        '
        'btn닫기
        '
        Me.btn닫기.Tag = "닫기"
        Me.btn닫기.Text = "닫기"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnWrite)
        Me.Panel1.Controls.Add(Me.ed전표번호)
        Me.Panel1.Controls.Add(Me.dt거래일자)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ed전표종류)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ed카드거래종류)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ed거래처코드)
        Me.Panel1.Controls.Add(Me.ed거래처명)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 64)
        Me.Panel1.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(784, 32)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "닫기"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(700, 32)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.TabIndex = 3
        Me.btnWrite.Text = "기록(F12)"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(84, 32)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.TabIndex = 2
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox1"
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(84, 8)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(100, 21)
        Me.dt거래일자.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "거래일자:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "전표번호:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(204, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "전표종류:"
        '
        'ed전표종류
        '
        Me.ed전표종류.Location = New System.Drawing.Point(272, 8)
        Me.ed전표종류.Name = "ed전표종류"
        Me.ed전표종류.ReadOnly = True
        Me.ed전표종류.Size = New System.Drawing.Size(108, 21)
        Me.ed전표종류.TabIndex = 2
        Me.ed전표종류.TabStop = False
        Me.ed전표종류.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(204, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "거래종류:"
        '
        'ed카드거래종류
        '
        Me.ed카드거래종류.Location = New System.Drawing.Point(272, 32)
        Me.ed카드거래종류.Name = "ed카드거래종류"
        Me.ed카드거래종류.ReadOnly = True
        Me.ed카드거래종류.Size = New System.Drawing.Size(108, 21)
        Me.ed카드거래종류.TabIndex = 2
        Me.ed카드거래종류.TabStop = False
        Me.ed카드거래종류.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(400, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "거래처코드:"
        '
        'ed거래처코드
        '
        Me.ed거래처코드.Location = New System.Drawing.Point(484, 8)
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.ReadOnly = True
        Me.ed거래처코드.Size = New System.Drawing.Size(192, 21)
        Me.ed거래처코드.TabIndex = 2
        Me.ed거래처코드.TabStop = False
        Me.ed거래처코드.Text = "TextBox1"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(484, 32)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.ReadOnly = True
        Me.ed거래처명.Size = New System.Drawing.Size(192, 21)
        Me.ed거래처명.TabIndex = 2
        Me.ed거래처명.TabStop = False
        Me.ed거래처명.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(400, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "거래처명:"
        '
        'btn삭제
        '
        Me.btn삭제.Tag = "삭제"
        Me.btn삭제.Text = "삭제(F4)"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btn추가, Me.btn삭제, Me.btn닫기})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(1000, 28)
        Me.ToolBar1.TabIndex = 7
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btn추가
        '
        Me.btn추가.Tag = "추가"
        Me.btn추가.Text = "추가(F3)"
        '
        'spread카드내역
        '
        Me.spread카드내역.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread카드내역.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread카드내역.Location = New System.Drawing.Point(0, 92)
        Me.spread카드내역.Name = "spread카드내역"
        Me.spread카드내역.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread카드내역_Sheet1})
        Me.spread카드내역.Size = New System.Drawing.Size(1000, 391)
        Me.spread카드내역.TabIndex = 5
        Me.spread카드내역.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread카드내역_Sheet1
        '
        Me.spread카드내역_Sheet1.Reset()
        Me.spread카드내역_Sheet1.ColumnCount = 13
        Me.spread카드내역_Sheet1.RowCount = 1
        Me.spread카드내역_Sheet1.Cells.Get(0, 5).ParseFormatInfo = CType(culture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드내역_Sheet1.Cells.Get(0, 5).ParseFormatString = "n"
        Me.spread카드내역_Sheet1.Cells.Get(0, 5).Text = "123,456,789"
        Me.spread카드내역_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(culture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드내역_Sheet1.Cells.Get(0, 6).ParseFormatString = "n"
        Me.spread카드내역_Sheet1.Cells.Get(0, 6).Text = "123,456,789"
        Me.spread카드내역_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(culture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread카드내역_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.spread카드내역_Sheet1.Cells.Get(0, 7).Text = "12,345,678"
        Me.spread카드내역_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(culture.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread카드내역_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread카드내역_Sheet1.Cells.Get(0, 9).ParseFormatString = "yyyy-MM-dd"
        Me.spread카드내역_Sheet1.Cells.Get(0, 9).Text = "2004-12-31"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "카드번호"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "카드명"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "은행명"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "수수료율"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "적요"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "거래금액"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "입출금액"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수수료"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "입출금여부"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "관련일자"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "관련전표번호"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "관련전표종류"
        Me.spread카드내역_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "ID"
        Me.spread카드내역_Sheet1.ColumnHeader.Rows.Get(0).Height = 38.0!
        Me.spread카드내역_Sheet1.Columns.Get(0).Label = "카드번호"
        Me.spread카드내역_Sheet1.Columns.Get(0).Width = 165.0!
        Me.spread카드내역_Sheet1.Columns.Get(1).Label = "카드명"
        Me.spread카드내역_Sheet1.Columns.Get(1).Width = 94.0!
        Me.spread카드내역_Sheet1.Columns.Get(3).Label = "수수료율"
        Me.spread카드내역_Sheet1.Columns.Get(3).Width = 43.0!
        Me.spread카드내역_Sheet1.Columns.Get(4).Label = "적요"
        Me.spread카드내역_Sheet1.Columns.Get(4).Width = 240.0!
        Me.spread카드내역_Sheet1.Columns.Get(5).Label = "거래금액"
        Me.spread카드내역_Sheet1.Columns.Get(5).Width = 80.0!
        Me.spread카드내역_Sheet1.Columns.Get(6).Label = "입출금액"
        Me.spread카드내역_Sheet1.Columns.Get(6).Width = 77.0!
        Me.spread카드내역_Sheet1.Columns.Get(7).Label = "수수료"
        Me.spread카드내역_Sheet1.Columns.Get(7).Width = 69.0!
        Me.spread카드내역_Sheet1.Columns.Get(8).Label = "입출금여부"
        Me.spread카드내역_Sheet1.Columns.Get(8).Width = 48.0!
        Me.spread카드내역_Sheet1.Columns.Get(9).Label = "관련일자"
        Me.spread카드내역_Sheet1.Columns.Get(9).Width = 71.0!
        Me.spread카드내역_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread카드내역_Sheet1.SheetName = "Sheet1"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 483)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(1000, 22)
        Me.StatusBar.TabIndex = 6
        '
        'CardAmountForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(1000, 505)
        Me.Controls.Add(Me.spread카드내역)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, System.Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CardAmountForm"
        Me.Text = "2112-신용카드 거래"
        Me.Panel1.ResumeLayout(False)
        CType(Me.spread카드내역, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread카드내역_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pm삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents btn닫기 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed전표종류 As System.Windows.Forms.TextBox
    Friend WithEvents btn삭제 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btn추가 As System.Windows.Forms.ToolBarButton
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents spread카드내역 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread카드내역_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ed카드거래종류 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
