<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CarryForwardForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chk상품재고 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk거래처외상잔액 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk카드잔액 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk자산계정 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk부채계정 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk자본계정 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chk계좌잔액 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents dt차기연도 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents btn이월 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents dt당기연도 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn전체선택 As System.Windows.Forms.Button
    Friend WithEvents btn전체해제 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lb상품 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb거래처 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb계좌 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb카드 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb자산 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb부채 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb자본 As Infragistics.Win.Misc.UltraLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CarryForwardForm))
        Me.chk상품재고 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk거래처외상잔액 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk카드잔액 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk자산계정 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk부채계정 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk자본계정 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.chk계좌잔액 = New Infragistics.Win.UltraWinEditors.UltraCheckEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.dt당기연도 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.dt차기연도 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.btn이월 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn전체선택 = New System.Windows.Forms.Button
        Me.btn전체해제 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lb상품 = New Infragistics.Win.Misc.UltraLabel
        Me.lb거래처 = New Infragistics.Win.Misc.UltraLabel
        Me.lb계좌 = New Infragistics.Win.Misc.UltraLabel
        Me.lb카드 = New Infragistics.Win.Misc.UltraLabel
        Me.lb자산 = New Infragistics.Win.Misc.UltraLabel
        Me.lb부채 = New Infragistics.Win.Misc.UltraLabel
        Me.lb자본 = New Infragistics.Win.Misc.UltraLabel
        CType(Me.dt당기연도, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dt차기연도, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk상품재고
        '
        Me.chk상품재고.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.chk상품재고.FlatMode = True
        Me.chk상품재고.Location = New System.Drawing.Point(16, 28)
        Me.chk상품재고.Name = "chk상품재고"
        Me.chk상품재고.TabIndex = 0
        Me.chk상품재고.Text = "상품재고"
        '
        'chk거래처외상잔액
        '
        Me.chk거래처외상잔액.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.chk거래처외상잔액.FlatMode = True
        Me.chk거래처외상잔액.Location = New System.Drawing.Point(16, 72)
        Me.chk거래처외상잔액.Name = "chk거래처외상잔액"
        Me.chk거래처외상잔액.TabIndex = 0
        Me.chk거래처외상잔액.Text = "거래처 외상잔액"
        '
        'chk카드잔액
        '
        Me.chk카드잔액.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.chk카드잔액.FlatMode = True
        Me.chk카드잔액.Location = New System.Drawing.Point(16, 160)
        Me.chk카드잔액.Name = "chk카드잔액"
        Me.chk카드잔액.TabIndex = 0
        Me.chk카드잔액.Text = "카드잔액"
        '
        'chk자산계정
        '
        Me.chk자산계정.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.chk자산계정.FlatMode = True
        Me.chk자산계정.Location = New System.Drawing.Point(200, 28)
        Me.chk자산계정.Name = "chk자산계정"
        Me.chk자산계정.TabIndex = 0
        Me.chk자산계정.Text = "자산 계정과목"
        '
        'chk부채계정
        '
        Me.chk부채계정.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.chk부채계정.FlatMode = True
        Me.chk부채계정.Location = New System.Drawing.Point(200, 72)
        Me.chk부채계정.Name = "chk부채계정"
        Me.chk부채계정.TabIndex = 0
        Me.chk부채계정.Text = "부채 계정과목"
        '
        'chk자본계정
        '
        Me.chk자본계정.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.chk자본계정.FlatMode = True
        Me.chk자본계정.Location = New System.Drawing.Point(200, 116)
        Me.chk자본계정.Name = "chk자본계정"
        Me.chk자본계정.TabIndex = 0
        Me.chk자본계정.Text = "자본 계정과목"
        '
        'chk계좌잔액
        '
        Me.chk계좌잔액.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.chk계좌잔액.FlatMode = True
        Me.chk계좌잔액.Location = New System.Drawing.Point(16, 116)
        Me.chk계좌잔액.Name = "chk계좌잔액"
        Me.chk계좌잔액.TabIndex = 0
        Me.chk계좌잔액.Text = "계좌잔액"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(20, 32)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(80, 16)
        Me.UltraLabel1.TabIndex = 1
        Me.UltraLabel1.Text = "당기 연도:"
        '
        'dt당기연도
        '
        Me.dt당기연도.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.dt당기연도.DateTime = New Date(2005, 1, 1, 0, 0, 0, 0)
        Me.dt당기연도.DisplayStyle = CType(4, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.dt당기연도.FormatString = "yyyy"
        Me.dt당기연도.Location = New System.Drawing.Point(152, 28)
        Me.dt당기연도.Name = "dt당기연도"
        Me.dt당기연도.Size = New System.Drawing.Size(112, 21)
        Me.dt당기연도.SpinButtonDisplayStyle = CType(2, Infragistics.Win.ButtonDisplayStyle)
        Me.dt당기연도.TabIndex = 2
        Me.dt당기연도.Value = New Date(2005, 1, 1, 0, 0, 0, 0)
        '
        'dt차기연도
        '
        Me.dt차기연도.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.dt차기연도.DateTime = New Date(2005, 1, 2, 0, 0, 0, 0)
        Me.dt차기연도.DisplayStyle = CType(4, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.dt차기연도.Enabled = False
        Me.dt차기연도.FormatString = "yyyy"
        Me.dt차기연도.Location = New System.Drawing.Point(152, 56)
        Me.dt차기연도.Name = "dt차기연도"
        Me.dt차기연도.Size = New System.Drawing.Size(112, 21)
        Me.dt차기연도.SpinButtonDisplayStyle = CType(2, Infragistics.Win.ButtonDisplayStyle)
        Me.dt차기연도.TabIndex = 2
        Me.dt차기연도.Value = New Date(2005, 1, 2, 0, 0, 0, 0)
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(20, 60)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(80, 16)
        Me.UltraLabel2.TabIndex = 1
        Me.UltraLabel2.Text = "차기 연도:"
        '
        'btn이월
        '
        Me.btn이월.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn이월.Location = New System.Drawing.Point(112, 340)
        Me.btn이월.Name = "btn이월"
        Me.btn이월.Size = New System.Drawing.Size(120, 24)
        Me.btn이월.TabIndex = 3
        Me.btn이월.Text = "이월 작업 실행"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn취소.Location = New System.Drawing.Point(256, 340)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(120, 24)
        Me.btn취소.TabIndex = 3
        Me.btn취소.Text = "닫기"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn전체선택)
        Me.GroupBox1.Controls.Add(Me.chk상품재고)
        Me.GroupBox1.Controls.Add(Me.chk거래처외상잔액)
        Me.GroupBox1.Controls.Add(Me.chk카드잔액)
        Me.GroupBox1.Controls.Add(Me.chk자산계정)
        Me.GroupBox1.Controls.Add(Me.chk부채계정)
        Me.GroupBox1.Controls.Add(Me.chk자본계정)
        Me.GroupBox1.Controls.Add(Me.chk계좌잔액)
        Me.GroupBox1.Controls.Add(Me.btn전체해제)
        Me.GroupBox1.Controls.Add(Me.lb상품)
        Me.GroupBox1.Controls.Add(Me.lb거래처)
        Me.GroupBox1.Controls.Add(Me.lb계좌)
        Me.GroupBox1.Controls.Add(Me.lb카드)
        Me.GroupBox1.Controls.Add(Me.lb자산)
        Me.GroupBox1.Controls.Add(Me.lb부채)
        Me.GroupBox1.Controls.Add(Me.lb자본)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 204)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "차기이월 대상"
        '
        'btn전체선택
        '
        Me.btn전체선택.Location = New System.Drawing.Point(172, 168)
        Me.btn전체선택.Name = "btn전체선택"
        Me.btn전체선택.Size = New System.Drawing.Size(75, 24)
        Me.btn전체선택.TabIndex = 1
        Me.btn전체선택.Text = "전체 선택"
        '
        'btn전체해제
        '
        Me.btn전체해제.Location = New System.Drawing.Point(268, 168)
        Me.btn전체해제.Name = "btn전체해제"
        Me.btn전체해제.TabIndex = 1
        Me.btn전체해제.Text = "선택 해제"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.UltraLabel2)
        Me.GroupBox2.Controls.Add(Me.UltraLabel1)
        Me.GroupBox2.Controls.Add(Me.dt당기연도)
        Me.GroupBox2.Controls.Add(Me.dt차기연도)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 92)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "대상 연도"
        '
        'lb상품
        '
        Me.lb상품.Location = New System.Drawing.Point(36, 48)
        Me.lb상품.Name = "lb상품"
        Me.lb상품.Size = New System.Drawing.Size(80, 16)
        Me.lb상품.TabIndex = 1
        Me.lb상품.Text = "count"
        '
        'lb거래처
        '
        Me.lb거래처.Location = New System.Drawing.Point(32, 92)
        Me.lb거래처.Name = "lb거래처"
        Me.lb거래처.Size = New System.Drawing.Size(80, 16)
        Me.lb거래처.TabIndex = 1
        Me.lb거래처.Text = "count"
        '
        'lb계좌
        '
        Me.lb계좌.Location = New System.Drawing.Point(32, 136)
        Me.lb계좌.Name = "lb계좌"
        Me.lb계좌.Size = New System.Drawing.Size(80, 16)
        Me.lb계좌.TabIndex = 1
        Me.lb계좌.Text = "count"
        '
        'lb카드
        '
        Me.lb카드.Location = New System.Drawing.Point(32, 180)
        Me.lb카드.Name = "lb카드"
        Me.lb카드.Size = New System.Drawing.Size(80, 16)
        Me.lb카드.TabIndex = 1
        Me.lb카드.Text = "count"
        '
        'lb자산
        '
        Me.lb자산.Location = New System.Drawing.Point(220, 48)
        Me.lb자산.Name = "lb자산"
        Me.lb자산.Size = New System.Drawing.Size(80, 16)
        Me.lb자산.TabIndex = 1
        Me.lb자산.Text = "count"
        '
        'lb부채
        '
        Me.lb부채.Location = New System.Drawing.Point(220, 92)
        Me.lb부채.Name = "lb부채"
        Me.lb부채.Size = New System.Drawing.Size(80, 16)
        Me.lb부채.TabIndex = 1
        Me.lb부채.Text = "count"
        '
        'lb자본
        '
        Me.lb자본.Location = New System.Drawing.Point(220, 136)
        Me.lb자본.Name = "lb자본"
        Me.lb자본.Size = New System.Drawing.Size(80, 16)
        Me.lb자본.TabIndex = 1
        Me.lb자본.Text = "count"
        '
        'CarryForwardForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(394, 375)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn이월)
        Me.Controls.Add(Me.btn취소)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CarryForwardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "8004-차기이월 작업"
        CType(Me.dt당기연도, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dt차기연도, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
