Partial Class BankTransferForm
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

    Friend WithEvents lb거래일자 As System.Windows.Forms.Label
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb전표번호 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents lb출금계좌 As System.Windows.Forms.Label
    Friend WithEvents cb출금계좌 As System.Windows.Forms.ComboBox
    Friend WithEvents lb입금계좌 As System.Windows.Forms.Label
    Friend WithEvents cb입금계좌 As System.Windows.Forms.ComboBox
    Friend WithEvents lb이체금액 As System.Windows.Forms.Label
    Friend WithEvents ed이체금액 As System.Windows.Forms.TextBox
    Friend WithEvents lb송금수수료 As System.Windows.Forms.Label
    Friend WithEvents ed송금수수료 As System.Windows.Forms.TextBox
    Friend WithEvents lb적요 As System.Windows.Forms.Label
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents lb비고 As System.Windows.Forms.Label
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents btn저장후계속 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn저장후닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lb거래일자 = New System.Windows.Forms.Label
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.lb전표번호 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.lb출금계좌 = New System.Windows.Forms.Label
        Me.cb출금계좌 = New System.Windows.Forms.ComboBox
        Me.lb입금계좌 = New System.Windows.Forms.Label
        Me.cb입금계좌 = New System.Windows.Forms.ComboBox
        Me.lb이체금액 = New System.Windows.Forms.Label
        Me.ed이체금액 = New System.Windows.Forms.TextBox
        Me.lb송금수수료 = New System.Windows.Forms.Label
        Me.ed송금수수료 = New System.Windows.Forms.TextBox
        Me.lb적요 = New System.Windows.Forms.Label
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.lb비고 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.btn저장후계속 = New Infragistics.Win.Misc.UltraButton
        Me.btn저장후닫기 = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.SuspendLayout()
        '
        'lb거래일자
        '
        Me.lb거래일자.Location = New System.Drawing.Point(20, 15)
        Me.lb거래일자.Name = "lb거래일자"
        Me.lb거래일자.Size = New System.Drawing.Size(80, 21)
        Me.lb거래일자.TabIndex = 1
        Me.lb거래일자.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb거래일자.Text = "거래일자"
        '
        'dt거래일자
        '
        Me.dt거래일자.Location = New System.Drawing.Point(105, 15)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(110, 21)
        Me.dt거래일자.TabIndex = 2
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb전표번호
        '
        Me.lb전표번호.Location = New System.Drawing.Point(230, 15)
        Me.lb전표번호.Name = "lb전표번호"
        Me.lb전표번호.Size = New System.Drawing.Size(60, 21)
        Me.lb전표번호.TabIndex = 3
        Me.lb전표번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb전표번호.Text = "전표번호"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(295, 15)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.Size = New System.Drawing.Size(110, 21)
        Me.ed전표번호.TabIndex = 4
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Text = ""
        '
        'lb출금계좌
        '
        Me.lb출금계좌.Location = New System.Drawing.Point(20, 45)
        Me.lb출금계좌.Name = "lb출금계좌"
        Me.lb출금계좌.Size = New System.Drawing.Size(80, 21)
        Me.lb출금계좌.TabIndex = 5
        Me.lb출금계좌.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb출금계좌.Text = "출금계좌"
        '
        'cb출금계좌
        '
        Me.cb출금계좌.Location = New System.Drawing.Point(105, 45)
        Me.cb출금계좌.Name = "cb출금계좌"
        Me.cb출금계좌.Size = New System.Drawing.Size(300, 21)
        Me.cb출금계좌.TabIndex = 6
        Me.cb출금계좌.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lb입금계좌
        '
        Me.lb입금계좌.Location = New System.Drawing.Point(20, 75)
        Me.lb입금계좌.Name = "lb입금계좌"
        Me.lb입금계좌.Size = New System.Drawing.Size(80, 21)
        Me.lb입금계좌.TabIndex = 7
        Me.lb입금계좌.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb입금계좌.Text = "입금계좌"
        '
        'cb입금계좌
        '
        Me.cb입금계좌.Location = New System.Drawing.Point(105, 75)
        Me.cb입금계좌.Name = "cb입금계좌"
        Me.cb입금계좌.Size = New System.Drawing.Size(300, 21)
        Me.cb입금계좌.TabIndex = 8
        Me.cb입금계좌.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lb이체금액
        '
        Me.lb이체금액.Location = New System.Drawing.Point(20, 105)
        Me.lb이체금액.Name = "lb이체금액"
        Me.lb이체금액.Size = New System.Drawing.Size(80, 21)
        Me.lb이체금액.TabIndex = 9
        Me.lb이체금액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb이체금액.Text = "이체금액"
        '
        'ed이체금액
        '
        Me.ed이체금액.Location = New System.Drawing.Point(105, 105)
        Me.ed이체금액.Name = "ed이체금액"
        Me.ed이체금액.Size = New System.Drawing.Size(150, 21)
        Me.ed이체금액.TabIndex = 10
        Me.ed이체금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed이체금액.Text = ""
        '
        'lb송금수수료
        '
        Me.lb송금수수료.Location = New System.Drawing.Point(20, 135)
        Me.lb송금수수료.Name = "lb송금수수료"
        Me.lb송금수수료.Size = New System.Drawing.Size(80, 21)
        Me.lb송금수수료.TabIndex = 11
        Me.lb송금수수료.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb송금수수료.Text = "송금수수료"
        '
        'ed송금수수료
        '
        Me.ed송금수수료.Location = New System.Drawing.Point(105, 135)
        Me.ed송금수수료.Name = "ed송금수수료"
        Me.ed송금수수료.Size = New System.Drawing.Size(150, 21)
        Me.ed송금수수료.TabIndex = 12
        Me.ed송금수수료.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed송금수수료.Text = ""
        '
        'lb적요
        '
        Me.lb적요.Location = New System.Drawing.Point(20, 165)
        Me.lb적요.Name = "lb적요"
        Me.lb적요.Size = New System.Drawing.Size(80, 21)
        Me.lb적요.TabIndex = 13
        Me.lb적요.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb적요.Text = "적요"
        '
        'ed적요
        '
        Me.ed적요.Location = New System.Drawing.Point(105, 165)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(300, 21)
        Me.ed적요.TabIndex = 14
        Me.ed적요.Text = ""
        '
        'lb비고
        '
        Me.lb비고.Location = New System.Drawing.Point(20, 195)
        Me.lb비고.Name = "lb비고"
        Me.lb비고.Size = New System.Drawing.Size(80, 21)
        Me.lb비고.TabIndex = 15
        Me.lb비고.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb비고.Text = "비고"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(105, 195)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(300, 21)
        Me.ed비고.TabIndex = 16
        Me.ed비고.Text = ""
        '
        'btn저장후계속
        '
        Me.btn저장후계속.Location = New System.Drawing.Point(105, 235)
        Me.btn저장후계속.Name = "btn저장후계속"
        Me.btn저장후계속.Size = New System.Drawing.Size(110, 24)
        Me.btn저장후계속.TabIndex = 17
        Me.btn저장후계속.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn저장후계속.Text = "저장후계속(F12)"
        '
        'btn저장후닫기
        '
        Me.btn저장후닫기.Location = New System.Drawing.Point(220, 235)
        Me.btn저장후닫기.Name = "btn저장후닫기"
        Me.btn저장후닫기.Size = New System.Drawing.Size(100, 24)
        Me.btn저장후닫기.TabIndex = 18
        Me.btn저장후닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn저장후닫기.Text = "저장후닫기"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(325, 235)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnCancel.Text = "닫기"
        '
        'BankTransferForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(430, 275)
        Me.Controls.Add(Me.lb거래일자)
        Me.Controls.Add(Me.dt거래일자)
        Me.Controls.Add(Me.lb전표번호)
        Me.Controls.Add(Me.ed전표번호)
        Me.Controls.Add(Me.lb출금계좌)
        Me.Controls.Add(Me.cb출금계좌)
        Me.Controls.Add(Me.lb입금계좌)
        Me.Controls.Add(Me.cb입금계좌)
        Me.Controls.Add(Me.lb이체금액)
        Me.Controls.Add(Me.ed이체금액)
        Me.Controls.Add(Me.lb송금수수료)
        Me.Controls.Add(Me.ed송금수수료)
        Me.Controls.Add(Me.lb적요)
        Me.Controls.Add(Me.ed적요)
        Me.Controls.Add(Me.lb비고)
        Me.Controls.Add(Me.ed비고)
        Me.Controls.Add(Me.btn저장후계속)
        Me.Controls.Add(Me.btn저장후닫기)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.KeyPreview = True
        Me.Name = "BankTransferForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "2115-계좌이체 전표"
        Me.ResumeLayout(False)

    End Sub

End Class
