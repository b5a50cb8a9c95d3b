Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim ValueListItem33 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem34 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem35 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem36 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem37 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem38 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem39 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem40 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'spread환입_Sheet1
        '
        CType(Me.spread환입_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread환입_Sheet1.Cells.Get(0, 15).ParseFormatString = "n"
        Me.spread환입_Sheet1.Cells.Get(0, 15).Text = "1.234568E+010"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품번"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품명"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "현재고"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "(이전 매입단가)"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "수량"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "단가"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "손익금액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "공급가액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "세액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "합계금액"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "비고"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입가격세액포함여부"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "수정전매입단가"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "수정전매입단가세액포함여부"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "수정전품번"
        Me.spread환입_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "수정여부"
        Me.spread환입_Sheet1.ColumnHeader.Rows.Get(0).Height = 28.0!
        Me.spread환입_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread환입_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread환입_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(0).Width = 25.0!
        Me.spread환입_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread환입_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(1).Width = 78.0!
        Me.spread환입_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread환입_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread환입_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread환입_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(3).Width = 71.0!
        Me.spread환입_Sheet1.Columns.Get(4).Label = "품번"
        Me.spread환입_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(4).Width = 104.0!
        Me.spread환입_Sheet1.Columns.Get(5).AllowAutoSort = True
        Me.spread환입_Sheet1.Columns.Get(5).Label = "품명"
        Me.spread환입_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(5).Width = 224.0!
        Me.spread환입_Sheet1.Columns.Get(6).AllowAutoSort = True
        Me.spread환입_Sheet1.Columns.Get(6).Label = "규격"
        Me.spread환입_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(6).Width = 101.0!
        Me.spread환입_Sheet1.Columns.Get(7).Label = "단위"
        Me.spread환입_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(7).Width = 50.0!
        Me.spread환입_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(8).Label = "현재고"
        Me.spread환입_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(8).Width = 50.0!
        Me.spread환입_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(9).Label = "(이전 매입단가)"
        Me.spread환입_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(9).Width = 73.0!
        Me.spread환입_Sheet1.Columns.Get(10).Label = "수량"
        Me.spread환입_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(10).Width = 50.0!
        Me.spread환입_Sheet1.Columns.Get(11).Label = "단가"
        Me.spread환입_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(11).Width = 73.0!
        Me.spread환입_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(12).Label = "손익금액"
        Me.spread환입_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(12).Width = 70.0!
        Me.spread환입_Sheet1.Columns.Get(13).Label = "공급가액"
        Me.spread환입_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(13).Width = 90.0!
        Me.spread환입_Sheet1.Columns.Get(14).Label = "세액"
        Me.spread환입_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(14).Width = 79.0!
        Me.spread환입_Sheet1.Columns.Get(15).Label = "합계금액"
        Me.spread환입_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(15).Width = 99.0!
        Me.spread환입_Sheet1.Columns.Get(16).Label = "비고"
        Me.spread환입_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(16).Width = 117.0!
        Me.spread환입_Sheet1.Columns.Get(17).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(17).Label = "매입가격세액포함여부"
        Me.spread환입_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(17).Width = 72.0!
        Me.spread환입_Sheet1.Columns.Get(18).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(18).Label = "수정전매입단가"
        Me.spread환입_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(18).Width = 73.0!
        Me.spread환입_Sheet1.Columns.Get(19).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(19).Label = "수정전매입단가세액포함여부"
        Me.spread환입_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(20).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(20).Label = "수정전품번"
        Me.spread환입_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.Columns.Get(20).Width = 73.0!
        Me.spread환입_Sheet1.Columns.Get(21).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread환입_Sheet1.Columns.Get(21).Label = "수정여부"
        Me.spread환입_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread환입_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.Window
        CType(Me.spread환입_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.spread환입_Sheet1.SheetName = "Sheet1"
        '
        'pnl전표기준내용등록
        '
        Me.pnl전표기준내용등록.Controls.Add(Me.btn입고전표조회)
        Me.pnl전표기준내용등록.Controls.Add(Me.GroupBox3)
        Me.pnl전표기준내용등록.Controls.Add(Me.cb전표종류)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk품번)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label2)
        Me.pnl전표기준내용등록.Controls.Add(Me.dt거래일자)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label1)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label10)
        Me.pnl전표기준내용등록.Controls.Add(Me.ed전표번호)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk규격)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk모델명)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk단위)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk분류명)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk제조사)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk손익금액)
        Me.pnl전표기준내용등록.Controls.Add(Me.GroupBox4)
        Me.pnl전표기준내용등록.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl전표기준내용등록.Location = New System.Drawing.Point(0, 27)
        Me.pnl전표기준내용등록.Name = "pnl전표기준내용등록"
        Me.pnl전표기준내용등록.Size = New System.Drawing.Size(932, 193)
        Me.pnl전표기준내용등록.TabIndex = 1
        '
        'btn입고전표조회
        '
        Me.btn입고전표조회.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXpCommandButton
        Me.btn입고전표조회.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn입고전표조회.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn입고전표조회.Location = New System.Drawing.Point(288, 2)
        Me.btn입고전표조회.Name = "btn입고전표조회"
        Me.btn입고전표조회.Size = New System.Drawing.Size(24, 24)
        Me.btn입고전표조회.TabIndex = 52
        Me.btn입고전표조회.Text = "..."
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.cb처리장소)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.ed접수담당자)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dt접수시간)
        Me.GroupBox3.Controls.Add(Me.ed비고)
        Me.GroupBox3.Controls.Add(Me.ed접수장소)
        Me.GroupBox3.Controls.Add(Me.dt출고예정일시)
        Me.GroupBox3.Controls.Add(Me.lb출고예정일시)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.ed접수내용)
        Me.GroupBox3.Controls.Add(Me.lb방문예정일시)
        Me.GroupBox3.Controls.Add(Me.dt방문예정일시)
        Me.GroupBox3.Controls.Add(Me.chk무상AS여부)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 92)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(916, 96)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "접수내용"
        '
        'cb처리장소
        '
        Me.cb처리장소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXpCommandButton
        Me.cb처리장소.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem33.DataValue = "1"
        ValueListItem33.DisplayText = "내부처리"
        ValueListItem34.DataValue = "2"
        ValueListItem34.DisplayText = "출장처리"
        ValueListItem35.DataValue = "3"
        ValueListItem35.DisplayText = "외부의뢰"
        ValueListItem36.DataValue = "9"
        ValueListItem36.DisplayText = "기타"
        Me.cb처리장소.Items.Add(ValueListItem33)
        Me.cb처리장소.Items.Add(ValueListItem34)
        Me.cb처리장소.Items.Add(ValueListItem35)
        Me.cb처리장소.Items.Add(ValueListItem36)
        Me.cb처리장소.Location = New System.Drawing.Point(664, 12)
        Me.cb처리장소.MaxDropDownItems = 12
        Me.cb처리장소.Name = "cb처리장소"
        Me.cb처리장소.Size = New System.Drawing.Size(148, 21)
        Me.cb처리장소.TabIndex = 20
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(12, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "접수장소:"
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(12, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "접수내용:"
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(244, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "접수시간:"
        '
        'Label28
        '
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(400, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 16)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "접수담당:"
        '
        'ed접수담당자
        '
        Me.ed접수담당자.Location = New System.Drawing.Point(464, 12)
        Me.ed접수담당자.Name = "ed접수담당자"
        Me.ed접수담당자.Size = New System.Drawing.Size(72, 21)
        Me.ed접수담당자.TabIndex = 17
        Me.ed접수담당자.Text = "TextBox2"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "비고:"
        '
        'dt접수시간
        '
        Me.dt접수시간.CustomFormat = "HH:mm:ss"
        Me.dt접수시간.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt접수시간.Location = New System.Drawing.Point(308, 12)
        Me.dt접수시간.Name = "dt접수시간"
        Me.dt접수시간.Size = New System.Drawing.Size(80, 21)
        Me.dt접수시간.TabIndex = 16
        Me.dt접수시간.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(76, 72)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(460, 21)
        Me.ed비고.TabIndex = 19
        Me.ed비고.Text = "TextBox2"
        '
        'ed접수장소
        '
        Me.ed접수장소.Location = New System.Drawing.Point(76, 12)
        Me.ed접수장소.Name = "ed접수장소"
        Me.ed접수장소.Size = New System.Drawing.Size(160, 21)
        Me.ed접수장소.TabIndex = 15
        Me.ed접수장소.Text = "TextBox2"
        '
        'dt출고예정일시
        '
        Me.dt출고예정일시.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dt출고예정일시.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt출고예정일시.Location = New System.Drawing.Point(664, 52)
        Me.dt출고예정일시.Name = "dt출고예정일시"
        Me.dt출고예정일시.Size = New System.Drawing.Size(148, 21)
        Me.dt출고예정일시.TabIndex = 22
        Me.dt출고예정일시.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        '
        'lb출고예정일시
        '
        Me.lb출고예정일시.ForeColor = System.Drawing.Color.Blue
        Me.lb출고예정일시.Location = New System.Drawing.Point(548, 56)
        Me.lb출고예정일시.Name = "lb출고예정일시"
        Me.lb출고예정일시.Size = New System.Drawing.Size(116, 16)
        Me.lb출고예정일시.TabIndex = 14
        Me.lb출고예정일시.Text = "처리/출고예정일시:"
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.Location = New System.Drawing.Point(548, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(68, 16)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "처리장소:"
        '
        'ed접수내용
        '
        Me.ed접수내용.Location = New System.Drawing.Point(76, 32)
        Me.ed접수내용.Name = "ed접수내용"
        Me.ed접수내용.Size = New System.Drawing.Size(460, 40)
        Me.ed접수내용.TabIndex = 18
        Me.ed접수내용.Text = "RichTextBox1"
        '
        'lb방문예정일시
        '
        Me.lb방문예정일시.ForeColor = System.Drawing.Color.Blue
        Me.lb방문예정일시.Location = New System.Drawing.Point(548, 36)
        Me.lb방문예정일시.Name = "lb방문예정일시"
        Me.lb방문예정일시.Size = New System.Drawing.Size(116, 16)
        Me.lb방문예정일시.TabIndex = 14
        Me.lb방문예정일시.Text = "방문예정일시:"
        '
        'dt방문예정일시
        '
        Me.dt방문예정일시.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dt방문예정일시.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt방문예정일시.Location = New System.Drawing.Point(664, 32)
        Me.dt방문예정일시.Name = "dt방문예정일시"
        Me.dt방문예정일시.Size = New System.Drawing.Size(148, 21)
        Me.dt방문예정일시.TabIndex = 21
        Me.dt방문예정일시.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        '
        'chk무상AS여부
        '
        Me.chk무상AS여부.ForeColor = System.Drawing.Color.Red
        Me.chk무상AS여부.Location = New System.Drawing.Point(548, 72)
        Me.chk무상AS여부.Name = "chk무상AS여부"
        Me.chk무상AS여부.Size = New System.Drawing.Size(76, 20)
        Me.chk무상AS여부.TabIndex = 23
        Me.chk무상AS여부.Text = "무상A/S"
        '
        'cb전표종류
        '
        Me.cb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXpCommandButton
        Me.cb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cb전표종류.Enabled = False
        Appearance2.BackColor = System.Drawing.Color.Azure
        ValueListItem37.Appearance = Appearance2
        ValueListItem37.DataValue = "6"
        ValueListItem37.DisplayText = "AS입고"
        Appearance3.BackColor = System.Drawing.Color.Linen
        ValueListItem38.Appearance = Appearance3
        ValueListItem38.DataValue = "7"
        ValueListItem38.DisplayText = "AS출고"
        Appearance4.BackColor = System.Drawing.Color.Orange
        ValueListItem39.Appearance = Appearance4
        ValueListItem39.DataValue = "8"
        ValueListItem39.DisplayText = "AS교체"
        Appearance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem40.Appearance = Appearance5
        ValueListItem40.DataValue = "9"
        ValueListItem40.DisplayText = "AS선출고"
        Me.cb전표종류.Items.Add(ValueListItem37)
        Me.cb전표종류.Items.Add(ValueListItem38)
        Me.cb전표종류.Items.Add(ValueListItem39)
        Me.cb전표종류.Items.Add(ValueListItem40)
        Me.cb전표종류.Location = New System.Drawing.Point(436, 4)
        Me.cb전표종류.Name = "cb전표종류"
        Me.cb전표종류.Size = New System.Drawing.Size(28, 21)
        Me.cb전표종류.TabIndex = 3
        Me.cb전표종류.Visible = False
        '
        'chk품번
        '
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(656, 4)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(48, 20)
        Me.chk품번.TabIndex = 33
        Me.chk품번.Text = "품번"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(368, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "전표종류:"
        Me.Label2.Visible = False
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(76, 4)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(92, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "접수일자:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(172, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "전표번호:"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(232, 4)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Size = New System.Drawing.Size(56, 21)
        Me.ed전표번호.TabIndex = 2
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox3"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(704, 4)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(52, 20)
        Me.chk규격.TabIndex = 34
        Me.chk규격.Text = "규격"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(592, 4)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 32
        Me.chk모델명.Text = "모델명"
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(756, 4)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(52, 20)
        Me.chk단위.TabIndex = 35
        Me.chk단위.Text = "단위"
        '
        'chk분류명
        '
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(480, 4)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(48, 20)
        Me.chk분류명.TabIndex = 30
        Me.chk분류명.Text = "분류"
        '
        'chk제조사
        '
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(528, 4)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk제조사.TabIndex = 31
        Me.chk제조사.Text = "제조사"
        '
        'chk손익금액
        '
        Me.chk손익금액.ForeColor = System.Drawing.Color.Green
        Me.chk손익금액.Location = New System.Drawing.Point(808, 4)
        Me.chk손익금액.Name = "chk손익금액"
        Me.chk손익금액.Size = New System.Drawing.Size(76, 20)
        Me.chk손익금액.TabIndex = 36
        Me.chk손익금액.Text = "손익금액"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.ed이메일)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.btn우편번호)
        Me.GroupBox4.Controls.Add(Me.ed우편번호)
        Me.GroupBox4.Controls.Add(Me.ed주소)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.cb거래처코드)
        Me.GroupBox4.Controls.Add(Me.llb거래처)
        Me.GroupBox4.Controls.Add(Me.ed외상잔액)
        Me.GroupBox4.Controls.Add(Me.llb외상잔액)
        Me.GroupBox4.Controls.Add(Me.chk상계후잔액)
        Me.GroupBox4.Controls.Add(Me.ed전화)
        Me.GroupBox4.Controls.Add(Me.ed긴급전화)
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(8, 28)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(916, 60)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "고객정보"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(512, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "전화:"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(700, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "긴급전화:"
        '
        'ed이메일
        '
        Me.ed이메일.Location = New System.Drawing.Point(760, 32)
        Me.ed이메일.Name = "ed이메일"
        Me.ed이메일.Size = New System.Drawing.Size(148, 21)
        Me.ed이메일.TabIndex = 14
        Me.ed이메일.Text = "TextBox2"
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(700, 36)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 16)
        Me.Label26.TabIndex = 13
        Me.Label26.Text = "이메일:"
        '
        'btn우편번호
        '
        Me.btn우편번호.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXpCommandButton
        Me.btn우편번호.Location = New System.Drawing.Point(12, 32)
        Me.btn우편번호.Name = "btn우편번호"
        Me.btn우편번호.Size = New System.Drawing.Size(64, 24)
        Me.btn우편번호.TabIndex = 11
        Me.btn우편번호.Text = "우편번호"
        '
        'ed우편번호
        '
        Me.ed우편번호.BackColor = System.Drawing.Color.White
        Me.ed우편번호.Location = New System.Drawing.Point(80, 32)
        Me.ed우편번호.Name = "ed우편번호"
        Me.ed우편번호.ReadOnly = True
        Me.ed우편번호.Size = New System.Drawing.Size(56, 21)
        Me.ed우편번호.TabIndex = 12
        Me.ed우편번호.Text = "123-123"
        '
        'ed주소
        '
        Me.ed주소.BackColor = System.Drawing.Color.White
        Me.ed주소.Location = New System.Drawing.Point(180, 32)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.ReadOnly = True
        Me.ed주소.Size = New System.Drawing.Size(512, 21)
        Me.ed주소.TabIndex = 13
        Me.ed주소.Text = "123-1234-1234"
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(144, 36)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 16)
        Me.Label27.TabIndex = 43
        Me.Label27.Text = "주소:"
        '
        'cb거래처코드
        '
        Me.cb거래처코드.Location = New System.Drawing.Point(80, 12)
        Me.cb거래처코드.Name = "cb거래처코드"
        Me.cb거래처코드.Size = New System.Drawing.Size(148, 20)
        Me.cb거래처코드.TabIndex = 5
        '
        'llb거래처
        '
        Me.llb거래처.ContextMenu = Me.ContextMenu2
        Me.llb거래처.Location = New System.Drawing.Point(12, 16)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(64, 16)
        Me.llb거래처.TabIndex = 4
        Me.llb거래처.TabStop = True
        Me.llb거래처.Text = "거래처(&1)"
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pmAS이력, Me.pm최근거래내역})
        '
        'pmAS이력
        '
        Me.pmAS이력.Index = 0
        Me.pmAS이력.Text = "A/S 이력"
        '
        'pm최근거래내역
        '
        Me.pm최근거래내역.Index = 1
        Me.pm최근거래내역.Text = "최근 거래내역"
        '
        'ed외상잔액
        '
        Me.ed외상잔액.Location = New System.Drawing.Point(308, 12)
        Me.ed외상잔액.Name = "ed외상잔액"
        Me.ed외상잔액.ReadOnly = True
        Me.ed외상잔액.TabIndex = 7
        Me.ed외상잔액.TabStop = False
        Me.ed외상잔액.Text = "TextBox3"
        Me.ed외상잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'llb외상잔액
        '
        Me.llb외상잔액.Location = New System.Drawing.Point(232, 16)
        Me.llb외상잔액.Name = "llb외상잔액"
        Me.llb외상잔액.Size = New System.Drawing.Size(76, 16)
        Me.llb외상잔액.TabIndex = 6
        Me.llb외상잔액.TabStop = True
        Me.llb외상잔액.Text = "외상잔액(&2)"
        '
        'chk상계후잔액
        '
        Me.chk상계후잔액.ForeColor = System.Drawing.Color.Blue
        Me.chk상계후잔액.Location = New System.Drawing.Point(412, 12)
        Me.chk상계후잔액.Name = "chk상계후잔액"
        Me.chk상계후잔액.Size = New System.Drawing.Size(88, 20)
        Me.chk상계후잔액.TabIndex = 8
        Me.chk상계후잔액.Text = "상계후잔액"
        '
        'ed전화
        '
        Me.ed전화.Location = New System.Drawing.Point(548, 12)
        Me.ed전화.Name = "ed전화"
        Me.ed전화.Size = New System.Drawing.Size(144, 21)
        Me.ed전화.TabIndex = 9
        Me.ed전화.Text = "TextBox2"
        '
        'ed긴급전화
        '
        Me.ed긴급전화.Location = New System.Drawing.Point(760, 12)
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.Size = New System.Drawing.Size(148, 21)
        Me.ed긴급전화.TabIndex = 10
        Me.ed긴급전화.Text = "TextBox2"
        '
        'chk부가세계산
        '
        Me.chk부가세계산.BackColor = System.Drawing.Color.Transparent
        Me.chk부가세계산.ForeColor = System.Drawing.Color.Red
        Me.chk부가세계산.Location = New System.Drawing.Point(652, 4)
        Me.chk부가세계산.Name = "chk부가세계산"
        Me.chk부가세계산.Size = New System.Drawing.Size(76, 20)
        Me.chk부가세계산.TabIndex = 30
        Me.chk부가세계산.Text = "세액포함"
        '
        'chk거래처최근단가사용
        '
        Me.chk거래처최근단가사용.BackColor = System.Drawing.Color.Transparent
        Me.chk거래처최근단가사용.Checked = True
        Me.chk거래처최근단가사용.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk거래처최근단가사용.Enabled = False
        Me.chk거래처최근단가사용.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk거래처최근단가사용.Location = New System.Drawing.Point(736, 4)
        Me.chk거래처최근단가사용.Name = "chk거래처최근단가사용"
        Me.chk거래처최근단가사용.Size = New System.Drawing.Size(104, 20)
        Me.chk거래처최근단가사용.TabIndex = 31
        Me.chk거래처최근단가사용.Text = "최근단가 사용"
        '
        'MainStatusBar
        '
        Me.MainStatusBar.Location = New System.Drawing.Point(0, 691)
        Me.MainStatusBar.Name = "MainStatusBar"
        Me.MainStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.MainStatusBar.ShowPanels = True
        Me.MainStatusBar.Size = New System.Drawing.Size(932, 22)
        Me.MainStatusBar.TabIndex = 13
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 916
        '
        'pnl전표내용등록
        '
        Me.pnl전표내용등록.Controls.Add(Me.grp출고내역)
        Me.pnl전표내용등록.Controls.Add(Me.grp처리내역)
        Me.pnl전표내용등록.Controls.Add(Me.pnl결제내역)
        Me.pnl전표내용등록.Controls.Add(Me.btn저장후계속)
        Me.pnl전표내용등록.Controls.Add(Me.btn저장후닫기)
        Me.pnl전표내용등록.Controls.Add(Me.btn취소)
        Me.pnl전표내용등록.Controls.Add(Me.chk폐기여부)
        Me.pnl전표내용등록.Controls.Add(Me.ed폐기일시)
        Me.pnl전표내용등록.Controls.Add(Me.ed폐기자)
        Me.pnl전표내용등록.Controls.Add(Me.ed수정일시)
        Me.pnl전표내용등록.Controls.Add(Me.ed수정자)
        Me.pnl전표내용등록.Controls.Add(Me.Label24)
        Me.pnl전표내용등록.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl전표내용등록.DockPadding.Bottom = 20
        Me.pnl전표내용등록.Location = New System.Drawing.Point(0, 383)
        Me.pnl전표내용등록.Name = "pnl전표내용등록"
        Me.pnl전표내용등록.Size = New System.Drawing.Size(932, 308)
        Me.pnl전표내용등록.TabIndex = 3
        '
        'grp출고내역
        '
        Me.grp출고내역.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.grp출고내역.Controls.Add(Me.bnt출고전표조회)
        Me.grp출고내역.Controls.Add(Me.chk출고완료여부)
        Me.grp출고내역.Controls.Add(Me.dt출고일자)
        Me.grp출고내역.Controls.Add(Me.dt출고시간)
        Me.grp출고내역.Controls.Add(Me.ed출고전표번호)
        Me.grp출고내역.Controls.Add(Me.lb출고담당)
        Me.grp출고내역.Controls.Add(Me.ed출고담당자)
        Me.grp출고내역.Controls.Add(Me.btn선출고전표수정)
        Me.grp출고내역.Controls.Add(Me.ed선출고전표번호)
        Me.grp출고내역.Controls.Add(Me.dt선출고일자)
        Me.grp출고내역.Controls.Add(Me.btn환입전표수정)
        Me.grp출고내역.Controls.Add(Me.ed환입전표번호)
        Me.grp출고내역.Controls.Add(Me.dt환입일자)
        Me.grp출고내역.Controls.Add(Me.btn교체전표수정)
        Me.grp출고내역.Controls.Add(Me.ed교체전표번호)
        Me.grp출고내역.Controls.Add(Me.chk선출고완료여부)
        Me.grp출고내역.Controls.Add(Me.chk환입완료여부)
        Me.grp출고내역.Controls.Add(Me.ed선출고담당자)
        Me.grp출고내역.Controls.Add(Me.ed환입담당자)
        Me.grp출고내역.Controls.Add(Me.ed매출전표번호)
        Me.grp출고내역.Controls.Add(Me.Label33)
        Me.grp출고내역.Controls.Add(Me.Label34)
        Me.grp출고내역.ForeColor = System.Drawing.Color.Blue
        Me.grp출고내역.Location = New System.Drawing.Point(8, 84)
        Me.grp출고내역.Name = "grp출고내역"
        Me.grp출고내역.Size = New System.Drawing.Size(916, 68)
        Me.grp출고내역.TabIndex = 2
        Me.grp출고내역.TabStop = False
        Me.grp출고내역.Text = "출고내역"
        '
        'bnt출고전표조회
        '
        Me.bnt출고전표조회.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXpCommandButton
        Me.bnt출고전표조회.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bnt출고전표조회.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.bnt출고전표조회.Location = New System.Drawing.Point(700, 16)
        Me.bnt출고전표조회.Name = "bnt출고전표조회"
        Me.bnt출고전표조회.Size = New System.Drawing.Size(24, 22)
        Me.bnt출고전표조회.TabIndex = 24
        Me.bnt출고전표조회.Text = "..."
        '
        'chk출고완료여부
        '
        Me.chk출고완료여부.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk출고완료여부.ForeColor = System.Drawing.Color.Red
        Me.chk출고완료여부.Location = New System.Drawing.Point(384, 20)
        Me.chk출고완료여부.Name = "chk출고완료여부"
        Me.chk출고완료여부.Size = New System.Drawing.Size(76, 20)
        Me.chk출고완료여부.TabIndex = 20
        Me.chk출고완료여부.Text = "출고완료"
        '
        'dt출고일자
        '
        Me.dt출고일자.CalendarForeColor = System.Drawing.Color.Red
        Me.dt출고일자.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dt출고일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt출고일자.Location = New System.Drawing.Point(460, 20)
        Me.dt출고일자.Name = "dt출고일자"
        Me.dt출고일자.Size = New System.Drawing.Size(88, 21)
        Me.dt출고일자.TabIndex = 21
        Me.dt출고일자.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        '
        'dt출고시간
        '
        Me.dt출고시간.CustomFormat = "HH:mm:ss"
        Me.dt출고시간.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt출고시간.Location = New System.Drawing.Point(548, 20)

    End Sub

#End Region

End Class
