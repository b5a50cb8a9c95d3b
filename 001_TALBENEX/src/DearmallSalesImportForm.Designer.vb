<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DearmallSalesImportForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn실행 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk기존자료갱신 As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chk부가세포함단가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk운반비추가 As System.Windows.Forms.CheckBox
    Friend WithEvents ed운반비단가 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn기존자료삭제하기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chk추가할인금추가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사용적립금추가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사용쿠폰추가 As System.Windows.Forms.CheckBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents spread아이디 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread아이디_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DearmallSalesImportForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.chk기존자료갱신 = New System.Windows.Forms.CheckBox
        Me.btn실행 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.chk부가세포함단가 = New System.Windows.Forms.CheckBox
        Me.chk운반비추가 = New System.Windows.Forms.CheckBox
        Me.ed운반비단가 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btn기존자료삭제하기 = New Infragistics.Win.Misc.UltraButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.spread아이디 = New FarPoint.Win.Spread.FpSpread
        Me.spread아이디_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.chk추가할인금추가 = New System.Windows.Forms.CheckBox
        Me.chk사용적립금추가 = New System.Windows.Forms.CheckBox
        Me.chk사용쿠폰추가 = New System.Windows.Forms.CheckBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Panel1 = New System.Windows.Forms.Panel
        CType(Me.spread아이디, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread아이디_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk기존자료갱신
        '
        Me.chk기존자료갱신.Checked = True
        Me.chk기존자료갱신.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk기존자료갱신.Location = New System.Drawing.Point(36, 16)
        Me.chk기존자료갱신.Name = "chk기존자료갱신"
        Me.chk기존자료갱신.Size = New System.Drawing.Size(172, 24)
        Me.chk기존자료갱신.TabIndex = 4
        Me.chk기존자료갱신.Text = "기존자료 갱신하기"
        '
        'btn실행
        '
        Me.btn실행.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn실행.Location = New System.Drawing.Point(380, 140)
        Me.btn실행.Name = "btn실행"
        Me.btn실행.Size = New System.Drawing.Size(116, 24)
        Me.btn실행.TabIndex = 9
        Me.btn실행.Text = "가져오기"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn취소.Location = New System.Drawing.Point(516, 140)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(108, 24)
        Me.btn취소.TabIndex = 10
        Me.btn취소.Text = "취소"
        '
        'chk부가세포함단가
        '
        Me.chk부가세포함단가.Checked = True
        Me.chk부가세포함단가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk부가세포함단가.ForeColor = System.Drawing.Color.Red
        Me.chk부가세포함단가.Location = New System.Drawing.Point(36, 44)
        Me.chk부가세포함단가.Name = "chk부가세포함단가"
        Me.chk부가세포함단가.Size = New System.Drawing.Size(192, 24)
        Me.chk부가세포함단가.TabIndex = 5
        Me.chk부가세포함단가.Text = "매입/매출단가 세액포함 여부"
        '
        'chk운반비추가
        '
        Me.chk운반비추가.Checked = True
        Me.chk운반비추가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk운반비추가.Enabled = False
        Me.chk운반비추가.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk운반비추가.Location = New System.Drawing.Point(36, 76)
        Me.chk운반비추가.Name = "chk운반비추가"
        Me.chk운반비추가.Size = New System.Drawing.Size(176, 20)
        Me.chk운반비추가.TabIndex = 6
        Me.chk운반비추가.Text = "운반비를 매출상품에 추가"
        '
        'ed운반비단가
        '
        Me.ed운반비단가.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ed운반비단가.Location = New System.Drawing.Point(136, 100)
        Me.ed운반비단가.Name = "ed운반비단가"
        Me.ed운반비단가.Size = New System.Drawing.Size(76, 21)
        Me.ed운반비단가.TabIndex = 7
        Me.ed운반비단가.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(52, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "운반비 단가:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn기존자료삭제하기
        '
        Me.btn기존자료삭제하기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn기존자료삭제하기.Location = New System.Drawing.Point(36, 140)
        Me.btn기존자료삭제하기.Name = "btn기존자료삭제하기"
        Me.btn기존자료삭제하기.Size = New System.Drawing.Size(148, 24)
        Me.btn기존자료삭제하기.TabIndex = 8
        Me.btn기존자료삭제하기.Text = "기존자료 삭제하기"
        Me.ToolTip1.SetToolTip(Me.btn기존자료삭제하기, "이미 가져온 다나와 매출자료를 삭제합니다.")
        '
        'spread아이디
        '
        Me.spread아이디.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread아이디.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.spread아이디.Location = New System.Drawing.Point(0, 0)
        Me.spread아이디.Name = "spread아이디"
        Me.spread아이디.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread아이디_Sheet1})
        Me.spread아이디.Size = New System.Drawing.Size(650, 183)
        Me.spread아이디.TabIndex = 12
        Me.spread아이디.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'spread아이디_Sheet1
        '
        Me.spread아이디_Sheet1.Reset()
        Me.spread아이디_Sheet1.ColumnCount = 8
        Me.spread아이디_Sheet1.RowCount = 20
        Me.spread아이디_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread아이디_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread아이디_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread아이디_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread아이디_Sheet1.Cells.Get(0, 2).Text = "master"
        Me.spread아이디_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread아이디_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread아이디_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread아이디_Sheet1.Cells.Get(0, 3).ParseFormatString = "n"
        Me.spread아이디_Sheet1.Cells.Get(0, 3).Text = "1111"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용여부"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "상점명"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "아이디"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "암호"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "상점URL"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "매출자료URL"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "상품목록URL"
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수정여부"
        Me.spread아이디_Sheet1.ColumnHeader.Rows.Get(0).Height = 29.0!
        Me.spread아이디_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.spread아이디_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(0).Label = "사용여부"
        Me.spread아이디_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(0).Width = 38.0!
        Me.spread아이디_Sheet1.Columns.Get(1).CellType = TextCellType1
        Me.spread아이디_Sheet1.Columns.Get(1).Label = "상점명"
        Me.spread아이디_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(1).Width = 102.0!
        Me.spread아이디_Sheet1.Columns.Get(2).CellType = TextCellType2
        Me.spread아이디_Sheet1.Columns.Get(2).Label = "아이디"
        Me.spread아이디_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(2).Width = 109.0!
        Me.spread아이디_Sheet1.Columns.Get(3).CellType = TextCellType3
        Me.spread아이디_Sheet1.Columns.Get(3).Label = "암호"
        Me.spread아이디_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(3).Width = 112.0!
        Me.spread아이디_Sheet1.Columns.Get(4).CellType = TextCellType4
        Me.spread아이디_Sheet1.Columns.Get(4).Label = "상점URL"
        Me.spread아이디_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(4).Width = 240.0!
        Me.spread아이디_Sheet1.Columns.Get(5).CellType = TextCellType5
        Me.spread아이디_Sheet1.Columns.Get(5).Label = "매출자료URL"
        Me.spread아이디_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(5).Width = 240.0!
        Me.spread아이디_Sheet1.Columns.Get(6).CellType = TextCellType6
        Me.spread아이디_Sheet1.Columns.Get(6).Label = "상품목록URL"
        Me.spread아이디_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread아이디_Sheet1.Columns.Get(6).Width = 240.0!
        Me.spread아이디_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread아이디_Sheet1.SheetName = "Sheet1"
        '
        'chk추가할인금추가
        '
        Me.chk추가할인금추가.Checked = True
        Me.chk추가할인금추가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk추가할인금추가.Enabled = False
        Me.chk추가할인금추가.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk추가할인금추가.Location = New System.Drawing.Point(244, 16)
        Me.chk추가할인금추가.Name = "chk추가할인금추가"
        Me.chk추가할인금추가.Size = New System.Drawing.Size(260, 20)
        Me.chk추가할인금추가.TabIndex = 6
        Me.chk추가할인금추가.Text = "추가금액/할인금액을 매출상품에 추가"
        '
        'chk사용적립금추가
        '
        Me.chk사용적립금추가.Checked = True
        Me.chk사용적립금추가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk사용적립금추가.Enabled = False
        Me.chk사용적립금추가.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk사용적립금추가.Location = New System.Drawing.Point(244, 40)
        Me.chk사용적립금추가.Name = "chk사용적립금추가"
        Me.chk사용적립금추가.Size = New System.Drawing.Size(260, 20)
        Me.chk사용적립금추가.TabIndex = 6
        Me.chk사용적립금추가.Text = "사용된 적립금을 매출상품에 추가"
        '
        'chk사용쿠폰추가
        '
        Me.chk사용쿠폰추가.Checked = True
        Me.chk사용쿠폰추가.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk사용쿠폰추가.Enabled = False
        Me.chk사용쿠폰추가.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk사용쿠폰추가.Location = New System.Drawing.Point(244, 64)
        Me.chk사용쿠폰추가.Name = "chk사용쿠폰추가"
        Me.chk사용쿠폰추가.Size = New System.Drawing.Size(260, 20)
        Me.chk사용쿠폰추가.TabIndex = 6
        Me.chk사용쿠폰추가.Text = "사용된 쿠폰을 매출상품에 추가"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(296, 100)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(96, 21)
        Me.dt시작일자.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(244, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 20)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "기간:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(392, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 20)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "~"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(404, 100)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(96, 21)
        Me.dt종료일자.TabIndex = 13
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chk부가세포함단가)
        Me.Panel1.Controls.Add(Me.chk운반비추가)
        Me.Panel1.Controls.Add(Me.chk기존자료갱신)
        Me.Panel1.Controls.Add(Me.ed운반비단가)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.btn기존자료삭제하기)
        Me.Panel1.Controls.Add(Me.dt시작일자)
        Me.Panel1.Controls.Add(Me.chk사용적립금추가)
        Me.Panel1.Controls.Add(Me.btn실행)
        Me.Panel1.Controls.Add(Me.btn취소)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chk추가할인금추가)
        Me.Panel1.Controls.Add(Me.dt종료일자)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.chk사용쿠폰추가)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 183)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(650, 184)
        Me.Panel1.TabIndex = 14
        '
        'DearmallSalesImportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(650, 367)
        Me.Controls.Add(Me.spread아이디)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DearmallSalesImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2814-디어몰 매출자료 가져오기"
        CType(Me.spread아이디, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread아이디_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
