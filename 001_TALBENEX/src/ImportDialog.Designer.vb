Partial Class ImportDialog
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

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lb파일 As System.Windows.Forms.Label
    Friend WithEvents ed파일 As System.Windows.Forms.TextBox
    Friend WithEvents btn파일선택 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk기존자료갱신 As System.Windows.Forms.CheckBox
    Friend WithEvents chk부가세포함단가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk운반비추가 As System.Windows.Forms.CheckBox
    Friend WithEvents lb운반비단가 As System.Windows.Forms.Label
    Friend WithEvents ed운반비단가 As System.Windows.Forms.TextBox
    Friend WithEvents pnl오픈마켓 As System.Windows.Forms.Panel
    Friend WithEvents chk사용적립금추가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사용이머니추가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사용쿠폰추가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기타할인금추가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk매출일자사용 As System.Windows.Forms.CheckBox
    Friend WithEvents dt매출일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn실행 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lb파일 = New System.Windows.Forms.Label
        Me.ed파일 = New System.Windows.Forms.TextBox
        Me.btn파일선택 = New Infragistics.Win.Misc.UltraButton
        Me.chk기존자료갱신 = New System.Windows.Forms.CheckBox
        Me.chk부가세포함단가 = New System.Windows.Forms.CheckBox
        Me.chk운반비추가 = New System.Windows.Forms.CheckBox
        Me.lb운반비단가 = New System.Windows.Forms.Label
        Me.ed운반비단가 = New System.Windows.Forms.TextBox
        Me.pnl오픈마켓 = New System.Windows.Forms.Panel
        Me.chk사용적립금추가 = New System.Windows.Forms.CheckBox
        Me.chk사용이머니추가 = New System.Windows.Forms.CheckBox
        Me.chk사용쿠폰추가 = New System.Windows.Forms.CheckBox
        Me.chk기타할인금추가 = New System.Windows.Forms.CheckBox
        Me.chk매출일자사용 = New System.Windows.Forms.CheckBox
        Me.dt매출일자 = New System.Windows.Forms.DateTimePicker
        Me.btn실행 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.pnl오픈마켓.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        '
        'lb파일
        '
        Me.lb파일.Location = New System.Drawing.Point(10, 12)
        Me.lb파일.Name = "lb파일"
        Me.lb파일.Size = New System.Drawing.Size(60, 21)
        Me.lb파일.TabIndex = 0
        Me.lb파일.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb파일.Text = "엑셀파일"
        '
        'ed파일
        '
        Me.ed파일.Location = New System.Drawing.Point(75, 12)
        Me.ed파일.Name = "ed파일"
        Me.ed파일.Size = New System.Drawing.Size(290, 21)
        Me.ed파일.TabIndex = 1
        '
        'btn파일선택
        '
        Me.btn파일선택.Location = New System.Drawing.Point(370, 11)
        Me.btn파일선택.Name = "btn파일선택"
        Me.btn파일선택.Size = New System.Drawing.Size(75, 24)
        Me.btn파일선택.TabIndex = 2
        Me.btn파일선택.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn파일선택.Text = "파일선택"
        '
        'chk기존자료갱신
        '
        Me.chk기존자료갱신.Location = New System.Drawing.Point(15, 42)
        Me.chk기존자료갱신.Name = "chk기존자료갱신"
        Me.chk기존자료갱신.Size = New System.Drawing.Size(200, 21)
        Me.chk기존자료갱신.TabIndex = 3
        Me.chk기존자료갱신.Text = "기존자료 갱신하기"
        '
        'chk부가세포함단가
        '
        Me.chk부가세포함단가.Location = New System.Drawing.Point(15, 66)
        Me.chk부가세포함단가.Name = "chk부가세포함단가"
        Me.chk부가세포함단가.Size = New System.Drawing.Size(250, 21)
        Me.chk부가세포함단가.TabIndex = 4
        Me.chk부가세포함단가.Text = "매입/매출단가 세액포함 여부"
        '
        'chk운반비추가
        '
        Me.chk운반비추가.Location = New System.Drawing.Point(15, 90)
        Me.chk운반비추가.Name = "chk운반비추가"
        Me.chk운반비추가.Size = New System.Drawing.Size(200, 21)
        Me.chk운반비추가.TabIndex = 5
        Me.chk운반비추가.Text = "운반비를 매출상품에 추가"
        '
        'lb운반비단가
        '
        Me.lb운반비단가.Location = New System.Drawing.Point(230, 90)
        Me.lb운반비단가.Name = "lb운반비단가"
        Me.lb운반비단가.Size = New System.Drawing.Size(80, 21)
        Me.lb운반비단가.TabIndex = 6
        Me.lb운반비단가.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb운반비단가.Text = "운반비 단가:"
        '
        'ed운반비단가
        '
        Me.ed운반비단가.Location = New System.Drawing.Point(315, 90)
        Me.ed운반비단가.Name = "ed운반비단가"
        Me.ed운반비단가.Size = New System.Drawing.Size(90, 21)
        Me.ed운반비단가.TabIndex = 7
        '
        'pnl오픈마켓
        '
        Me.pnl오픈마켓.Controls.Add(Me.dt매출일자)
        Me.pnl오픈마켓.Controls.Add(Me.chk매출일자사용)
        Me.pnl오픈마켓.Controls.Add(Me.chk기타할인금추가)
        Me.pnl오픈마켓.Controls.Add(Me.chk사용쿠폰추가)
        Me.pnl오픈마켓.Controls.Add(Me.chk사용이머니추가)
        Me.pnl오픈마켓.Controls.Add(Me.chk사용적립금추가)
        Me.pnl오픈마켓.Location = New System.Drawing.Point(10, 114)
        Me.pnl오픈마켓.Name = "pnl오픈마켓"
        Me.pnl오픈마켓.Size = New System.Drawing.Size(440, 130)
        Me.pnl오픈마켓.TabIndex = 8
        '
        'chk사용적립금추가
        '
        Me.chk사용적립금추가.Location = New System.Drawing.Point(5, 4)
        Me.chk사용적립금추가.Name = "chk사용적립금추가"
        Me.chk사용적립금추가.Size = New System.Drawing.Size(300, 21)
        Me.chk사용적립금추가.TabIndex = 9
        Me.chk사용적립금추가.Text = "사용된 적립금을 매출상품에 추가"
        '
        'chk사용이머니추가
        '
        Me.chk사용이머니추가.Location = New System.Drawing.Point(5, 28)
        Me.chk사용이머니추가.Name = "chk사용이머니추가"
        Me.chk사용이머니추가.Size = New System.Drawing.Size(300, 21)
        Me.chk사용이머니추가.TabIndex = 10
        Me.chk사용이머니추가.Text = "사용된 이머니를 매출상품에 추가"
        '
        'chk사용쿠폰추가
        '
        Me.chk사용쿠폰추가.Location = New System.Drawing.Point(5, 52)
        Me.chk사용쿠폰추가.Name = "chk사용쿠폰추가"
        Me.chk사용쿠폰추가.Size = New System.Drawing.Size(300, 21)
        Me.chk사용쿠폰추가.TabIndex = 11
        Me.chk사용쿠폰추가.Text = "사용된 쿠폰을 매출상품에 추가"
        '
        'chk기타할인금추가
        '
        Me.chk기타할인금추가.Location = New System.Drawing.Point(5, 76)
        Me.chk기타할인금추가.Name = "chk기타할인금추가"
        Me.chk기타할인금추가.Size = New System.Drawing.Size(300, 21)
        Me.chk기타할인금추가.TabIndex = 12
        Me.chk기타할인금추가.Text = "기타 할인금액을 매출상품에 추가"
        '
        'chk매출일자사용
        '
        Me.chk매출일자사용.Location = New System.Drawing.Point(5, 100)
        Me.chk매출일자사용.Name = "chk매출일자사용"
        Me.chk매출일자사용.Size = New System.Drawing.Size(200, 21)
        Me.chk매출일자사용.TabIndex = 13
        Me.chk매출일자사용.Text = "매출일자를 다음 날짜로:"
        '
        'dt매출일자
        '
        Me.dt매출일자.Location = New System.Drawing.Point(210, 100)
        Me.dt매출일자.Name = "dt매출일자"
        Me.dt매출일자.Size = New System.Drawing.Size(110, 21)
        Me.dt매출일자.TabIndex = 14
        Me.dt매출일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'btn실행
        '
        Me.btn실행.Location = New System.Drawing.Point(270, 255)
        Me.btn실행.Name = "btn실행"
        Me.btn실행.Size = New System.Drawing.Size(85, 28)
        Me.btn실행.TabIndex = 15
        Me.btn실행.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn실행.Text = "가져오기"
        '
        'btn취소
        '
        Me.btn취소.Location = New System.Drawing.Point(360, 255)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(85, 28)
        Me.btn취소.TabIndex = 16
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn취소.Text = "취소"
        '
        'ImportDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(460, 300)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.btn실행)
        Me.Controls.Add(Me.pnl오픈마켓)
        Me.Controls.Add(Me.ed운반비단가)
        Me.Controls.Add(Me.lb운반비단가)
        Me.Controls.Add(Me.chk운반비추가)
        Me.Controls.Add(Me.chk부가세포함단가)
        Me.Controls.Add(Me.chk기존자료갱신)
        Me.Controls.Add(Me.btn파일선택)
        Me.Controls.Add(Me.ed파일)
        Me.Controls.Add(Me.lb파일)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "매출자료 가져오기"
        Me.pnl오픈마켓.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
