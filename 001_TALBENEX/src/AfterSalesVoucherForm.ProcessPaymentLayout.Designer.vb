Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem19 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem20 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem21 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem22 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem23 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem24 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem25 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem26 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem27 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Me.dt출고시간.Name = "dt출고시간"
        Me.dt출고시간.Size = New System.Drawing.Size(88, 21)
        Me.dt출고시간.TabIndex = 22
        Me.dt출고시간.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        Me.ed출고전표번호.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ed출고전표번호.Location = New System.Drawing.Point(636, 20)
        Me.ed출고전표번호.Name = "ed출고전표번호"
        Me.ed출고전표번호.ReadOnly = True
        Me.ed출고전표번호.Size = New System.Drawing.Size(64, 21)
        Me.ed출고전표번호.TabIndex = 23
        Me.ed출고전표번호.Text = "TextBox1"
        Me.ed출고전표번호.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lb출고담당.ForeColor = System.Drawing.Color.Black
        Me.lb출고담당.Location = New System.Drawing.Point(776, 24)
        Me.lb출고담당.Name = "lb출고담당"
        Me.lb출고담당.Size = New System.Drawing.Size(60, 16)
        Me.lb출고담당.TabIndex = 0
        Me.lb출고담당.Text = "출고담당:"
        Me.ed출고담당자.Location = New System.Drawing.Point(836, 20)
        Me.ed출고담당자.Name = "ed출고담당자"
        Me.ed출고담당자.Size = New System.Drawing.Size(68, 21)
        Me.ed출고담당자.TabIndex = 30
        Me.ed출고담당자.Text = "TextBox1"
        Me.ed출고담당자.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.btn선출고전표수정.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn선출고전표수정.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn선출고전표수정.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn선출고전표수정.Location = New System.Drawing.Point(72, 40)
        Me.btn선출고전표수정.Name = "btn선출고전표수정"
        Me.btn선출고전표수정.Size = New System.Drawing.Size(24, 24)
        Me.btn선출고전표수정.TabIndex = 4
        Me.btn선출고전표수정.Text = "..."
        Me.ed선출고전표번호.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ed선출고전표번호.ForeColor = System.Drawing.Color.Blue
        Me.ed선출고전표번호.Location = New System.Drawing.Point(12, 40)
        Me.ed선출고전표번호.Name = "ed선출고전표번호"
        Me.ed선출고전표번호.ReadOnly = True
        Me.ed선출고전표번호.Size = New System.Drawing.Size(60, 21)
        Me.ed선출고전표번호.TabIndex = 3
        Me.ed선출고전표번호.Text = "TextBox1"
        Me.ed선출고전표번호.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.dt선출고일자.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dt선출고일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt선출고일자.Location = New System.Drawing.Point(100, 20)
        Me.dt선출고일자.Name = "dt선출고일자"
        Me.dt선출고일자.Size = New System.Drawing.Size(88, 21)
        Me.dt선출고일자.TabIndex = 2
        Me.dt선출고일자.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        Me.btn환입전표수정.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn환입전표수정.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn환입전표수정.Enabled = False
        Me.btn환입전표수정.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn환입전표수정.Location = New System.Drawing.Point(260, 40)
        Me.btn환입전표수정.Name = "btn환입전표수정"
        Me.btn환입전표수정.Size = New System.Drawing.Size(24, 24)
        Me.btn환입전표수정.TabIndex = 13
        Me.btn환입전표수정.Text = "..."
        Me.ed환입전표번호.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ed환입전표번호.ForeColor = System.Drawing.Color.Blue
        Me.ed환입전표번호.Location = New System.Drawing.Point(196, 40)
        Me.ed환입전표번호.Name = "ed환입전표번호"
        Me.ed환입전표번호.ReadOnly = True
        Me.ed환입전표번호.Size = New System.Drawing.Size(64, 21)
        Me.ed환입전표번호.TabIndex = 12
        Me.ed환입전표번호.Text = "TextBox1"
        Me.ed환입전표번호.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.dt환입일자.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dt환입일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt환입일자.Location = New System.Drawing.Point(288, 20)
        Me.dt환입일자.Name = "dt환입일자"
        Me.dt환입일자.Size = New System.Drawing.Size(88, 21)
        Me.dt환입일자.TabIndex = 11
        Me.dt환입일자.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        Me.btn교체전표수정.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn교체전표수정.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn교체전표수정.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn교체전표수정.Location = New System.Drawing.Point(700, 40)
        Me.btn교체전표수정.Name = "btn교체전표수정"
        Me.btn교체전표수정.Size = New System.Drawing.Size(24, 20)
        Me.btn교체전표수정.TabIndex = 27
        Me.btn교체전표수정.Text = "..."
        Me.ed교체전표번호.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ed교체전표번호.ForeColor = System.Drawing.Color.Blue
        Me.ed교체전표번호.Location = New System.Drawing.Point(636, 40)
        Me.ed교체전표번호.Name = "ed교체전표번호"
        Me.ed교체전표번호.ReadOnly = True
        Me.ed교체전표번호.Size = New System.Drawing.Size(64, 21)
        Me.ed교체전표번호.TabIndex = 26
        Me.ed교체전표번호.Text = "TextBox1"
        Me.ed교체전표번호.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chk선출고완료여부.ForeColor = System.Drawing.Color.Blue
        Me.chk선출고완료여부.Location = New System.Drawing.Point(12, 20)
        Me.chk선출고완료여부.Name = "chk선출고완료여부"
        Me.chk선출고완료여부.Size = New System.Drawing.Size(88, 20)
        Me.chk선출고완료여부.TabIndex = 1
        Me.chk선출고완료여부.Text = "선출고완료"
        Me.chk환입완료여부.ForeColor = System.Drawing.Color.Blue
        Me.chk환입완료여부.Location = New System.Drawing.Point(196, 20)
        Me.chk환입완료여부.Name = "chk환입완료여부"
        Me.chk환입완료여부.Size = New System.Drawing.Size(88, 20)
        Me.chk환입완료여부.TabIndex = 10
        Me.chk환입완료여부.Text = "선출고환입"
        Me.ed선출고담당자.Location = New System.Drawing.Point(100, 40)
        Me.ed선출고담당자.Name = "ed선출고담당자"
        Me.ed선출고담당자.Size = New System.Drawing.Size(88, 21)
        Me.ed선출고담당자.TabIndex = 5
        Me.ed선출고담당자.Text = "TextBox1"
        Me.ed선출고담당자.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed환입담당자.Location = New System.Drawing.Point(288, 40)
        Me.ed환입담당자.Name = "ed환입담당자"
        Me.ed환입담당자.Size = New System.Drawing.Size(88, 21)
        Me.ed환입담당자.TabIndex = 14
        Me.ed환입담당자.Text = "TextBox1"
        Me.ed환입담당자.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed매출전표번호.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ed매출전표번호.ForeColor = System.Drawing.Color.Red
        Me.ed매출전표번호.Location = New System.Drawing.Point(460, 40)
        Me.ed매출전표번호.Name = "ed매출전표번호"
        Me.ed매출전표번호.ReadOnly = True
        Me.ed매출전표번호.Size = New System.Drawing.Size(64, 21)
        Me.ed매출전표번호.TabIndex = 25
        Me.ed매출전표번호.Text = "TextBox1"
        Me.ed매출전표번호.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label33.Location = New System.Drawing.Point(572, 44)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(60, 16)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "교체출고:"
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(404, 44)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 16)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "A/S매출:"
        Me.grp처리내역.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.grp처리내역.Controls.Add(Me.Label23)
        Me.grp처리내역.Controls.Add(Me.cb처리상태)
        Me.grp처리내역.Controls.Add(Me.Label29)
        Me.grp처리내역.Controls.Add(Me.Label18)
        Me.grp처리내역.Controls.Add(Me.chk처리완료여부)
        Me.grp처리내역.Controls.Add(Me.dt처리일시)
        Me.grp처리내역.Controls.Add(Me.cb처리방법)
        Me.grp처리내역.Controls.Add(Me.Label20)
        Me.grp처리내역.Controls.Add(Me.Label14)
        Me.grp처리내역.Controls.Add(Me.ed고장원인)
        Me.grp처리내역.Controls.Add(Me.ed처리내용)
        Me.grp처리내역.Controls.Add(Me.Label19)
        Me.grp처리내역.Controls.Add(Me.ed처리담당자)
        Me.grp처리내역.Controls.Add(Me.Label30)
        Me.grp처리내역.Controls.Add(Me.cb배송방법)
        Me.grp처리내역.Controls.Add(Me.ed운송장번호)
        Me.grp처리내역.Controls.Add(Me.lb운송장번호)
        Me.grp처리내역.ForeColor = System.Drawing.Color.Blue
        Me.grp처리내역.Location = New System.Drawing.Point(8, 4)
        Me.grp처리내역.Name = "grp처리내역"
        Me.grp처리내역.Size = New System.Drawing.Size(916, 76)
        Me.grp처리내역.TabIndex = 1
        Me.grp처리내역.TabStop = False
        Me.grp처리내역.Text = "처리내역"
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(252, 36)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(60, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "처리내용:"
        Me.cb처리상태.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.cb처리상태.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        ValueListItem1.DataValue = "1"
        ValueListItem1.DisplayText = "접수완료"
        ValueListItem2.DataValue = "2"
        ValueListItem2.DisplayText = "처리중"
        ValueListItem3.DataValue = "3"
        ValueListItem3.DisplayText = "처리완료"
        ValueListItem4.DataValue = "4"
        ValueListItem4.DisplayText = "선출고대기중"
        ValueListItem5.DataValue = "5"
        ValueListItem5.DisplayText = "선출고완료"
        ValueListItem6.DataValue = "6"
        ValueListItem6.DisplayText = "환입대기중"
        ValueListItem7.DataValue = "7"
        ValueListItem7.DisplayText = "환입완료"
        ValueListItem8.DataValue = "8"
        ValueListItem8.DisplayText = "출고대기중"
        ValueListItem9.DataValue = "9"
        ValueListItem9.DisplayText = "출고완료"
        ValueListItem10.DataValue = "10"
        ValueListItem10.DisplayText = "접수취소"
        ValueListItem11.DataValue = "11"
        ValueListItem11.DisplayText = "고객요청취소"
        ValueListItem12.DataValue = "12"
        ValueListItem12.DisplayText = "처리불가취소"
        Me.cb처리상태.Items.Add(ValueListItem1)
        Me.cb처리상태.Items.Add(ValueListItem2)
        Me.cb처리상태.Items.Add(ValueListItem3)
        Me.cb처리상태.Items.Add(ValueListItem4)
        Me.cb처리상태.Items.Add(ValueListItem5)
        Me.cb처리상태.Items.Add(ValueListItem6)
        Me.cb처리상태.Items.Add(ValueListItem7)
        Me.cb처리상태.Items.Add(ValueListItem8)
        Me.cb처리상태.Items.Add(ValueListItem9)
        Me.cb처리상태.Items.Add(ValueListItem10)
        Me.cb처리상태.Items.Add(ValueListItem11)
        Me.cb처리상태.Items.Add(ValueListItem12)
        Me.cb처리상태.Location = New System.Drawing.Point(72, 12)
        Me.cb처리상태.MaxDropDownItems = 24
        Me.cb처리상태.Name = "cb처리상태"
        Me.cb처리상태.Size = New System.Drawing.Size(96, 21)
        Me.cb처리상태.TabIndex = 1
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(12, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(60, 16)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "처리상태:"
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(408, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 16)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "처리일시:"
        Me.chk처리완료여부.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk처리완료여부.ForeColor = System.Drawing.Color.Blue
        Me.chk처리완료여부.Location = New System.Drawing.Point(172, 12)
        Me.chk처리완료여부.Name = "chk처리완료여부"
        Me.chk처리완료여부.Size = New System.Drawing.Size(76, 20)
        Me.chk처리완료여부.TabIndex = 2
        Me.chk처리완료여부.Text = "처리완료"
        Me.dt처리일시.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dt처리일시.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt처리일시.Location = New System.Drawing.Point(468, 12)
        Me.dt처리일시.Name = "dt처리일시"
        Me.dt처리일시.Size = New System.Drawing.Size(148, 21)
        Me.dt처리일시.TabIndex = 4
        Me.dt처리일시.Value = New Date(2004, 5, 13, 13, 10, 20, 0)
        Me.cb처리방법.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.cb처리방법.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        ValueListItem13.DataValue = "0"
        ValueListItem13.DisplayText = "미처리"
        ValueListItem14.DataValue = "1"
        ValueListItem14.DisplayText = "수리"
        ValueListItem15.DataValue = "2"
        ValueListItem15.DisplayText = "교체"
        ValueListItem16.DataValue = "3"
        ValueListItem16.DisplayText = "선출고"
        ValueListItem17.DataValue = "4"
        ValueListItem17.DisplayText = "용역매출"
        ValueListItem18.DataValue = "5"
        ValueListItem18.DisplayText = "상품매출"
        Me.cb처리방법.Items.Add(ValueListItem13)
        Me.cb처리방법.Items.Add(ValueListItem14)
        Me.cb처리방법.Items.Add(ValueListItem15)
        Me.cb처리방법.Items.Add(ValueListItem16)
        Me.cb처리방법.Items.Add(ValueListItem17)
        Me.cb처리방법.Items.Add(ValueListItem18)
        Me.cb처리방법.Location = New System.Drawing.Point(312, 12)
        Me.cb처리방법.MaxDropDownItems = 12
        Me.cb처리방법.Name = "cb처리방법"
        Me.cb처리방법.Size = New System.Drawing.Size(88, 21)
        Me.cb처리방법.TabIndex = 3
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(252, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 16)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "처리방법:"
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(12, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "고장원인:"
        Me.ed고장원인.Location = New System.Drawing.Point(72, 32)
        Me.ed고장원인.Name = "ed고장원인"
        Me.ed고장원인.Size = New System.Drawing.Size(176, 40)
        Me.ed고장원인.TabIndex = 6
        Me.ed고장원인.Text = "RichTextBox1"
        Me.ed처리내용.Location = New System.Drawing.Point(312, 32)
        Me.ed처리내용.Name = "ed처리내용"
        Me.ed처리내용.Size = New System.Drawing.Size(304, 40)
        Me.ed처리내용.TabIndex = 7
        Me.ed처리내용.Text = "RichTextBox1"
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(620, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "처리담당:"
        Me.ed처리담당자.Location = New System.Drawing.Point(696, 12)
        Me.ed처리담당자.Name = "ed처리담당자"
        Me.ed처리담당자.Size = New System.Drawing.Size(88, 21)
        Me.ed처리담당자.TabIndex = 5
        Me.ed처리담당자.Text = "TextBox1"
        Me.ed처리담당자.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(620, 36)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(60, 16)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "배송방법:"
        Me.cb배송방법.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.cb배송방법.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        ValueListItem19.DataValue = "1"
        ValueListItem19.DisplayText = "직접수령"
        ValueListItem20.DataValue = "2"
        ValueListItem20.DisplayText = "자체배송"
        ValueListItem21.DataValue = "3"
        ValueListItem21.DisplayText = "방문설치"
        ValueListItem22.DataValue = "4"
        ValueListItem22.DisplayText = "택배선불"
        ValueListItem23.DataValue = "5"
        ValueListItem23.DisplayText = "택배착불"
        ValueListItem24.DataValue = "6"
        ValueListItem24.DisplayText = "퀵서비스선불"
        ValueListItem25.DataValue = "7"
        ValueListItem25.DisplayText = "퀵서비스착불"
        ValueListItem26.DataValue = "8"
        ValueListItem26.DisplayText = "기타선불"
        ValueListItem27.DataValue = "9"
        ValueListItem27.DisplayText = "기타착불"
        Me.cb배송방법.Items.Add(ValueListItem19)
        Me.cb배송방법.Items.Add(ValueListItem20)
        Me.cb배송방법.Items.Add(ValueListItem21)
        Me.cb배송방법.Items.Add(ValueListItem22)
        Me.cb배송방법.Items.Add(ValueListItem23)
        Me.cb배송방법.Items.Add(ValueListItem24)
        Me.cb배송방법.Items.Add(ValueListItem25)
        Me.cb배송방법.Items.Add(ValueListItem26)
        Me.cb배송방법.Items.Add(ValueListItem27)
        Me.cb배송방법.Location = New System.Drawing.Point(696, 32)
        Me.cb배송방법.Name = "cb배송방법"
        Me.cb배송방법.Size = New System.Drawing.Size(136, 21)
        Me.cb배송방법.TabIndex = 8
        Me.ed운송장번호.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ed운송장번호.Location = New System.Drawing.Point(696, 52)
        Me.ed운송장번호.Name = "ed운송장번호"
        Me.ed운송장번호.Size = New System.Drawing.Size(136, 21)
        Me.ed운송장번호.TabIndex = 9
        Me.ed운송장번호.Text = "TextBox1"
        Me.lb운송장번호.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lb운송장번호.Location = New System.Drawing.Point(620, 56)
        Me.lb운송장번호.Name = "lb운송장번호"
        Me.lb운송장번호.Size = New System.Drawing.Size(72, 16)
        Me.lb운송장번호.TabIndex = 0
        Me.lb운송장번호.Text = "운송장번호:"
        Me.pnl결제내역.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.pnl결제내역.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl결제내역.Controls.Add(Me.llb어음금액)
        Me.pnl결제내역.Controls.Add(Me.llb카드금액)
        Me.pnl결제내역.Controls.Add(Me.llb은행금액)
        Me.pnl결제내역.Controls.Add(Me.lb은행명)
        Me.pnl결제내역.Controls.Add(Me.cb계좌번호)
        Me.pnl결제내역.Controls.Add(Me.btn카드금액대입)
        Me.pnl결제내역.Controls.Add(Me.btn은행금액대입)
        Me.pnl결제내역.Controls.Add(Me.ed부가세)
        Me.pnl결제내역.Controls.Add(Me.ed현금금액)
        Me.pnl결제내역.Controls.Add(Me.ed공급가액)
        Me.pnl결제내역.Controls.Add(Me.Label9)
        Me.pnl결제내역.Controls.Add(Me.Label4)
        Me.pnl결제내역.Controls.Add(Me.Label5)
        Me.pnl결제내역.Controls.Add(Me.Label7)
        Me.pnl결제내역.Controls.Add(Me.ed합계금액)
        Me.pnl결제내역.Controls.Add(Me.Label8)
        Me.pnl결제내역.Controls.Add(Me.ed외상금액)
        Me.pnl결제내역.Controls.Add(Me.ed은행금액)
        Me.pnl결제내역.Controls.Add(Me.ed카드금액)
        Me.pnl결제내역.Controls.Add(Me.ed어음금액)
        Me.pnl결제내역.Controls.Add(Me.ed어음번호)
        Me.pnl결제내역.Controls.Add(Me.btn어음금액대입)
        Me.pnl결제내역.Controls.Add(Me.cb카드번호)
        Me.pnl결제내역.Controls.Add(Me.lb카드은행명)
        Me.pnl결제내역.Controls.Add(Me.lb카드수수료율)
        Me.pnl결제내역.Controls.Add(Me.Label12)
        Me.pnl결제내역.Controls.Add(Me.ed적요)
        Me.pnl결제내역.Controls.Add(Me.Label22)
        Me.pnl결제내역.Controls.Add(Me.ed운반비)
        Me.pnl결제내역.Controls.Add(Me.Label25)
        Me.pnl결제내역.Controls.Add(Me.ed출고비고)
        Me.pnl결제내역.Location = New System.Drawing.Point(8, 160)
        Me.pnl결제내역.Name = "pnl결제내역"
        Me.pnl결제내역.Size = New System.Drawing.Size(916, 112)
        Me.pnl결제내역.TabIndex = 3
        Me.llb어음금액.LinkColor = System.Drawing.Color.Green
        Me.llb어음금액.Location = New System.Drawing.Point(560, 28)
        Me.llb어음금액.Name = "llb어음금액"
        Me.llb어음금액.Size = New System.Drawing.Size(64, 16)
        Me.llb어음금액.TabIndex = 60
        Me.llb어음금액.TabStop = True
        Me.llb어음금액.Text = "어음(F8):"
        Me.llb카드금액.LinkColor = System.Drawing.Color.Green
        Me.llb카드금액.Location = New System.Drawing.Point(368, 28)
        Me.llb카드금액.Name = "llb카드금액"
        Me.llb카드금액.Size = New System.Drawing.Size(60, 16)
        Me.llb카드금액.TabIndex = 50
        Me.llb카드금액.TabStop = True
        Me.llb카드금액.Text = "카드(F7):"
        Me.llb은행금액.LinkColor = System.Drawing.Color.Green
        Me.llb은행금액.Location = New System.Drawing.Point(176, 28)
        Me.llb은행금액.Name = "llb은행금액"
        Me.llb은행금액.Size = New System.Drawing.Size(64, 16)
        Me.llb은행금액.TabIndex = 40
        Me.llb은행금액.TabStop = True
        Me.llb은행금액.Text = "은행(F6):"
        Me.lb은행명.Location = New System.Drawing.Point(176, 68)
        Me.lb은행명.Name = "lb은행명"
        Me.lb은행명.Size = New System.Drawing.Size(184, 16)
        Me.lb은행명.TabIndex = 27
        Me.lb은행명.Text = "Label6"
        Me.cb계좌번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb계좌번호.Location = New System.Drawing.Point(176, 44)
        Me.cb계좌번호.MaxDropDownItems = 24
        Me.cb계좌번호.Name = "cb계좌번호"
        Me.cb계좌번호.Size = New System.Drawing.Size(184, 20)
        Me.cb계좌번호.TabIndex = 43
        Me.btn카드금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn카드금액대입.Location = New System.Drawing.Point(532, 24)
        Me.btn카드금액대입.Name = "btn카드금액대입"
        Me.btn카드금액대입.Size = New System.Drawing.Size(20, 23)
        Me.btn카드금액대입.TabIndex = 52
        Me.btn카드금액대입.TabStop = False
        Me.btn카드금액대입.Text = "<"
        Me.btn은행금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn은행금액대입.Location = New System.Drawing.Point(340, 24)
        Me.btn은행금액대입.Name = "btn은행금액대입"
        Me.btn은행금액대입.Size = New System.Drawing.Size(20, 23)
        Me.btn은행금액대입.TabIndex = 42
        Me.btn은행금액대입.TabStop = False
        Me.btn은행금액대입.Text = "<"
        Me.ed부가세.Location = New System.Drawing.Point(72, 24)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.Size = New System.Drawing.Size(96, 21)
        Me.ed부가세.TabIndex = 21
        Me.ed부가세.Text = "TextBox2"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed현금금액.Location = New System.Drawing.Point(432, 4)
        Me.ed현금금액.Name = "ed현금금액"
        Me.ed현금금액.TabIndex = 31
        Me.ed현금금액.Text = "TextBox1"
        Me.ed현금금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed공급가액.Location = New System.Drawing.Point(72, 4)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.Size = New System.Drawing.Size(96, 21)
        Me.ed공급가액.TabIndex = 20
        Me.ed공급가액.Text = "12,345,678,901"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(176, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "외상:"
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "공급가액:"
        Me.Label5.Location = New System.Drawing.Point(8, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "세액:"
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(8, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "합계금액:"
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(72, 44)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.Size = New System.Drawing.Size(96, 21)
        Me.ed합계금액.TabIndex = 22
        Me.ed합계금액.Text = "TextBox1"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label8.Location = New System.Drawing.Point(368, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "현금(F5):"
        Me.ed외상금액.ForeColor = System.Drawing.Color.Red
        Me.ed외상금액.Location = New System.Drawing.Point(240, 4)
        Me.ed외상금액.Name = "ed외상금액"
        Me.ed외상금액.TabIndex = 30
        Me.ed외상금액.Text = "TextBox1"
        Me.ed외상금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed은행금액.Location = New System.Drawing.Point(240, 24)
        Me.ed은행금액.Name = "ed은행금액"
        Me.ed은행금액.TabIndex = 41
        Me.ed은행금액.Text = "TextBox1"
        Me.ed은행금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed카드금액.Location = New System.Drawing.Point(432, 24)
        Me.ed카드금액.Name = "ed카드금액"
        Me.ed카드금액.TabIndex = 51
        Me.ed카드금액.Text = "TextBox1"
        Me.ed카드금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed어음금액.Enabled = False
        Me.ed어음금액.Location = New System.Drawing.Point(624, 24)
        Me.ed어음금액.Name = "ed어음금액"
        Me.ed어음금액.ReadOnly = True
        Me.ed어음금액.TabIndex = 61
        Me.ed어음금액.Text = "TextBox1"
        Me.ed어음금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed어음번호.Location = New System.Drawing.Point(560, 44)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.ReadOnly = True
        Me.ed어음번호.Size = New System.Drawing.Size(184, 21)
        Me.ed어음번호.TabIndex = 63
        Me.ed어음번호.TabStop = False
        Me.ed어음번호.Text = "TextBox1"
        Me.btn어음금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn어음금액대입.Location = New System.Drawing.Point(724, 24)
        Me.btn어음금액대입.Name = "btn어음금액대입"
        Me.btn어음금액대입.Size = New System.Drawing.Size(20, 23)
        Me.btn어음금액대입.TabIndex = 62
        Me.btn어음금액대입.TabStop = False
        Me.btn어음금액대입.Text = "<"
        Me.cb카드번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb카드번호.Location = New System.Drawing.Point(368, 44)
        Me.cb카드번호.MaxDropDownItems = 24
        Me.cb카드번호.Name = "cb카드번호"
        Me.cb카드번호.Size = New System.Drawing.Size(184, 20)
        Me.cb카드번호.TabIndex = 53
        Me.lb카드은행명.Location = New System.Drawing.Point(368, 68)
        Me.lb카드은행명.Name = "lb카드은행명"
        Me.lb카드은행명.Size = New System.Drawing.Size(128, 16)
        Me.lb카드은행명.TabIndex = 27
        Me.lb카드은행명.Text = "Label6"
        Me.lb카드수수료율.Location = New System.Drawing.Point(500, 68)
        Me.lb카드수수료율.Name = "lb카드수수료율"
        Me.lb카드수수료율.Size = New System.Drawing.Size(52, 16)
        Me.lb카드수수료율.TabIndex = 27
        Me.lb카드수수료율.Text = "Label6"
        Me.Label12.Location = New System.Drawing.Point(8, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "적요:"
        Me.ed적요.Location = New System.Drawing.Point(72, 84)
        Me.ed적요.MaxLength = 255
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(480, 21)
        Me.ed적요.TabIndex = 70
        Me.ed적요.Text = "TextBox1"
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(8, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "운반비:"
        Me.ed운반비.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ed운반비.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ed운반비.Location = New System.Drawing.Point(72, 64)
        Me.ed운반비.Name = "ed운반비"
        Me.ed운반비.ReadOnly = True
        Me.ed운반비.Size = New System.Drawing.Size(96, 21)
        Me.ed운반비.TabIndex = 23
        Me.ed운반비.Text = "TextBox1"
        Me.ed운반비.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(564, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(40, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "비고:"
        Me.ed출고비고.Location = New System.Drawing.Point(604, 84)
        Me.ed출고비고.Name = "ed출고비고"
        Me.ed출고비고.Size = New System.Drawing.Size(296, 21)
        Me.ed출고비고.TabIndex = 71
        Me.ed출고비고.Text = "TextBox2"
        Me.btn저장후계속.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn저장후계속.Location = New System.Drawing.Point(568, 280)
        Me.btn저장후계속.Name = "btn저장후계속"
        Me.btn저장후계속.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후계속.TabIndex = 60
        Me.btn저장후계속.Text = "저장 후 계속(F11)"
        Me.btn저장후닫기.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn저장후닫기.Location = New System.Drawing.Point(692, 280)
        Me.btn저장후닫기.Name = "btn저장후닫기"
        Me.btn저장후닫기.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후닫기.TabIndex = 61
        Me.btn저장후닫기.Text = "저장 후 닫기(F12)"
        Me.btn취소.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn취소.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn취소.Location = New System.Drawing.Point(828, 280)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(96, 24)
        Me.btn취소.TabIndex = 62
        Me.btn취소.Text = "취소"
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(8, 280)
        Me.chk폐기여부.Name = "chk폐기여부"
    End Sub

#End Region

End Class
