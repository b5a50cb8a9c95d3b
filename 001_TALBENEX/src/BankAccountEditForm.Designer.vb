Partial Class BankAccountEditForm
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

    Friend WithEvents lb은행명 As System.Windows.Forms.Label
    Friend WithEvents cb은행명 As System.Windows.Forms.ComboBox
    Friend WithEvents lb개설번호 As System.Windows.Forms.Label
    Friend WithEvents ed개설번호 As System.Windows.Forms.TextBox
    Friend WithEvents lb예금종류 As System.Windows.Forms.Label
    Friend WithEvents cb예금종류 As System.Windows.Forms.ComboBox
    Friend WithEvents lb계좌번호 As System.Windows.Forms.Label
    Friend WithEvents ed계좌번호 As System.Windows.Forms.TextBox
    Friend WithEvents lb계좌명 As System.Windows.Forms.Label
    Friend WithEvents ed계좌명 As System.Windows.Forms.TextBox
    Friend WithEvents lb예금주 As System.Windows.Forms.Label
    Friend WithEvents ed예금주 As System.Windows.Forms.TextBox
    Friend WithEvents lb전화번호 As System.Windows.Forms.Label
    Friend WithEvents ed전화번호 As System.Windows.Forms.TextBox
    Friend WithEvents lb이자율 As System.Windows.Forms.Label
    Friend WithEvents ed이자율 As System.Windows.Forms.TextBox
    Friend WithEvents lb대출계좌한도금액 As System.Windows.Forms.Label
    Friend WithEvents ed대출계좌한도금액 As System.Windows.Forms.TextBox
    Friend WithEvents lb기초잔액 As System.Windows.Forms.Label
    Friend WithEvents ed기초잔액 As System.Windows.Forms.TextBox
    Friend WithEvents lb비고 As System.Windows.Forms.Label
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lb은행명 = New System.Windows.Forms.Label
        Me.cb은행명 = New System.Windows.Forms.ComboBox
        Me.lb개설번호 = New System.Windows.Forms.Label
        Me.ed개설번호 = New System.Windows.Forms.TextBox
        Me.lb예금종류 = New System.Windows.Forms.Label
        Me.cb예금종류 = New System.Windows.Forms.ComboBox
        Me.lb계좌번호 = New System.Windows.Forms.Label
        Me.ed계좌번호 = New System.Windows.Forms.TextBox
        Me.lb계좌명 = New System.Windows.Forms.Label
        Me.ed계좌명 = New System.Windows.Forms.TextBox
        Me.lb예금주 = New System.Windows.Forms.Label
        Me.ed예금주 = New System.Windows.Forms.TextBox
        Me.lb전화번호 = New System.Windows.Forms.Label
        Me.ed전화번호 = New System.Windows.Forms.TextBox
        Me.lb이자율 = New System.Windows.Forms.Label
        Me.ed이자율 = New System.Windows.Forms.TextBox
        Me.lb대출계좌한도금액 = New System.Windows.Forms.Label
        Me.ed대출계좌한도금액 = New System.Windows.Forms.TextBox
        Me.lb기초잔액 = New System.Windows.Forms.Label
        Me.ed기초잔액 = New System.Windows.Forms.TextBox
        Me.lb비고 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.SuspendLayout()
        '
        'lb은행명
        '
        Me.lb은행명.Location = New System.Drawing.Point(20, 15)
        Me.lb은행명.Name = "lb은행명"
        Me.lb은행명.Size = New System.Drawing.Size(85, 21)
        Me.lb은행명.TabIndex = 1
        Me.lb은행명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb은행명.Text = "은행명"
        '
        'cb은행명
        '
        Me.cb은행명.Location = New System.Drawing.Point(110, 15)
        Me.cb은행명.Name = "cb은행명"
        Me.cb은행명.Size = New System.Drawing.Size(260, 21)
        Me.cb은행명.TabIndex = 2
        Me.cb은행명.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lb개설번호
        '
        Me.lb개설번호.Location = New System.Drawing.Point(20, 43)
        Me.lb개설번호.Name = "lb개설번호"
        Me.lb개설번호.Size = New System.Drawing.Size(85, 21)
        Me.lb개설번호.TabIndex = 3
        Me.lb개설번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb개설번호.Text = "개설번호"
        '
        'ed개설번호
        '
        Me.ed개설번호.Location = New System.Drawing.Point(110, 43)
        Me.ed개설번호.Name = "ed개설번호"
        Me.ed개설번호.Size = New System.Drawing.Size(260, 21)
        Me.ed개설번호.TabIndex = 4
        Me.ed개설번호.ReadOnly = True
        Me.ed개설번호.Text = ""
        '
        'lb예금종류
        '
        Me.lb예금종류.Location = New System.Drawing.Point(20, 71)
        Me.lb예금종류.Name = "lb예금종류"
        Me.lb예금종류.Size = New System.Drawing.Size(85, 21)
        Me.lb예금종류.TabIndex = 5
        Me.lb예금종류.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb예금종류.Text = "예금종류"
        '
        'cb예금종류
        '
        Me.cb예금종류.Location = New System.Drawing.Point(110, 71)
        Me.cb예금종류.Name = "cb예금종류"
        Me.cb예금종류.Size = New System.Drawing.Size(260, 21)
        Me.cb예금종류.TabIndex = 6
        Me.cb예금종류.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lb계좌번호
        '
        Me.lb계좌번호.Location = New System.Drawing.Point(20, 99)
        Me.lb계좌번호.Name = "lb계좌번호"
        Me.lb계좌번호.Size = New System.Drawing.Size(85, 21)
        Me.lb계좌번호.TabIndex = 7
        Me.lb계좌번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb계좌번호.Text = "계좌번호"
        '
        'ed계좌번호
        '
        Me.ed계좌번호.Location = New System.Drawing.Point(110, 99)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.Size = New System.Drawing.Size(260, 21)
        Me.ed계좌번호.TabIndex = 8
        Me.ed계좌번호.Text = ""
        '
        'lb계좌명
        '
        Me.lb계좌명.Location = New System.Drawing.Point(20, 127)
        Me.lb계좌명.Name = "lb계좌명"
        Me.lb계좌명.Size = New System.Drawing.Size(85, 21)
        Me.lb계좌명.TabIndex = 9
        Me.lb계좌명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb계좌명.Text = "계좌명"
        '
        'ed계좌명
        '
        Me.ed계좌명.Location = New System.Drawing.Point(110, 127)
        Me.ed계좌명.Name = "ed계좌명"
        Me.ed계좌명.Size = New System.Drawing.Size(260, 21)
        Me.ed계좌명.TabIndex = 10
        Me.ed계좌명.Text = ""
        '
        'lb예금주
        '
        Me.lb예금주.Location = New System.Drawing.Point(20, 155)
        Me.lb예금주.Name = "lb예금주"
        Me.lb예금주.Size = New System.Drawing.Size(85, 21)
        Me.lb예금주.TabIndex = 11
        Me.lb예금주.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb예금주.Text = "예금주"
        '
        'ed예금주
        '
        Me.ed예금주.Location = New System.Drawing.Point(110, 155)
        Me.ed예금주.Name = "ed예금주"
        Me.ed예금주.Size = New System.Drawing.Size(260, 21)
        Me.ed예금주.TabIndex = 12
        Me.ed예금주.Text = ""
        '
        'lb전화번호
        '
        Me.lb전화번호.Location = New System.Drawing.Point(20, 183)
        Me.lb전화번호.Name = "lb전화번호"
        Me.lb전화번호.Size = New System.Drawing.Size(85, 21)
        Me.lb전화번호.TabIndex = 13
        Me.lb전화번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb전화번호.Text = "전화번호"
        '
        'ed전화번호
        '
        Me.ed전화번호.Location = New System.Drawing.Point(110, 183)
        Me.ed전화번호.Name = "ed전화번호"
        Me.ed전화번호.Size = New System.Drawing.Size(260, 21)
        Me.ed전화번호.TabIndex = 14
        Me.ed전화번호.Text = ""
        '
        'lb이자율
        '
        Me.lb이자율.Location = New System.Drawing.Point(20, 211)
        Me.lb이자율.Name = "lb이자율"
        Me.lb이자율.Size = New System.Drawing.Size(85, 21)
        Me.lb이자율.TabIndex = 15
        Me.lb이자율.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb이자율.Text = "이자율"
        '
        'ed이자율
        '
        Me.ed이자율.Location = New System.Drawing.Point(110, 211)
        Me.ed이자율.Name = "ed이자율"
        Me.ed이자율.Size = New System.Drawing.Size(260, 21)
        Me.ed이자율.TabIndex = 16
        Me.ed이자율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed이자율.Text = ""
        '
        'lb대출계좌한도금액
        '
        Me.lb대출계좌한도금액.Location = New System.Drawing.Point(20, 239)
        Me.lb대출계좌한도금액.Name = "lb대출계좌한도금액"
        Me.lb대출계좌한도금액.Size = New System.Drawing.Size(85, 21)
        Me.lb대출계좌한도금액.TabIndex = 17
        Me.lb대출계좌한도금액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb대출계좌한도금액.Text = "대출한도금액"
        '
        'ed대출계좌한도금액
        '
        Me.ed대출계좌한도금액.Location = New System.Drawing.Point(110, 239)
        Me.ed대출계좌한도금액.Name = "ed대출계좌한도금액"
        Me.ed대출계좌한도금액.Size = New System.Drawing.Size(260, 21)
        Me.ed대출계좌한도금액.TabIndex = 18
        Me.ed대출계좌한도금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed대출계좌한도금액.Text = ""
        '
        'lb기초잔액
        '
        Me.lb기초잔액.Location = New System.Drawing.Point(20, 267)
        Me.lb기초잔액.Name = "lb기초잔액"
        Me.lb기초잔액.Size = New System.Drawing.Size(85, 21)
        Me.lb기초잔액.TabIndex = 19
        Me.lb기초잔액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb기초잔액.Text = "기초잔액"
        '
        'ed기초잔액
        '
        Me.ed기초잔액.Location = New System.Drawing.Point(110, 267)
        Me.ed기초잔액.Name = "ed기초잔액"
        Me.ed기초잔액.Size = New System.Drawing.Size(260, 21)
        Me.ed기초잔액.TabIndex = 20
        Me.ed기초잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed기초잔액.Text = ""
        '
        'lb비고
        '
        Me.lb비고.Location = New System.Drawing.Point(20, 295)
        Me.lb비고.Name = "lb비고"
        Me.lb비고.Size = New System.Drawing.Size(85, 21)
        Me.lb비고.TabIndex = 21
        Me.lb비고.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb비고.Text = "비고"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(110, 295)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(260, 21)
        Me.ed비고.TabIndex = 22
        Me.ed비고.Text = ""
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(110, 323)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(120, 21)
        Me.chk폐기여부.TabIndex = 23
        Me.chk폐기여부.Text = "폐기여부"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(150, 356)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(88, 24)
        Me.btnWrite.TabIndex = 24
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnWrite.Text = "기록(F12)"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(245, 356)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnCancel.Text = "닫기"
        '
        'BankAccountEditForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(400, 394)
        Me.Controls.Add(Me.lb은행명)
        Me.Controls.Add(Me.cb은행명)
        Me.Controls.Add(Me.lb개설번호)
        Me.Controls.Add(Me.ed개설번호)
        Me.Controls.Add(Me.lb예금종류)
        Me.Controls.Add(Me.cb예금종류)
        Me.Controls.Add(Me.lb계좌번호)
        Me.Controls.Add(Me.ed계좌번호)
        Me.Controls.Add(Me.lb계좌명)
        Me.Controls.Add(Me.ed계좌명)
        Me.Controls.Add(Me.lb예금주)
        Me.Controls.Add(Me.ed예금주)
        Me.Controls.Add(Me.lb전화번호)
        Me.Controls.Add(Me.ed전화번호)
        Me.Controls.Add(Me.lb이자율)
        Me.Controls.Add(Me.ed이자율)
        Me.Controls.Add(Me.lb대출계좌한도금액)
        Me.Controls.Add(Me.ed대출계좌한도금액)
        Me.Controls.Add(Me.lb기초잔액)
        Me.Controls.Add(Me.ed기초잔액)
        Me.Controls.Add(Me.lb비고)
        Me.Controls.Add(Me.ed비고)
        Me.Controls.Add(Me.chk폐기여부)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.KeyPreview = True
        Me.Name = "BankAccountEditForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6210-은행계좌 정보"
        Me.ResumeLayout(False)

    End Sub

End Class
