Partial Class OpeningBalanceForm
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
    Friend WithEvents ed은행명 As System.Windows.Forms.TextBox
    Friend WithEvents lb계좌번호 As System.Windows.Forms.Label
    Friend WithEvents ed계좌번호 As System.Windows.Forms.TextBox
    Friend WithEvents lb계좌명 As System.Windows.Forms.Label
    Friend WithEvents ed계좌명 As System.Windows.Forms.TextBox
    Friend WithEvents lb기초잔액 As System.Windows.Forms.Label
    Friend WithEvents ed기초잔액 As System.Windows.Forms.TextBox
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lb은행명 = New System.Windows.Forms.Label
        Me.ed은행명 = New System.Windows.Forms.TextBox
        Me.lb계좌번호 = New System.Windows.Forms.Label
        Me.ed계좌번호 = New System.Windows.Forms.TextBox
        Me.lb계좌명 = New System.Windows.Forms.Label
        Me.ed계좌명 = New System.Windows.Forms.TextBox
        Me.lb기초잔액 = New System.Windows.Forms.Label
        Me.ed기초잔액 = New System.Windows.Forms.TextBox
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.SuspendLayout()
        '
        'lb은행명
        '
        Me.lb은행명.Location = New System.Drawing.Point(20, 20)
        Me.lb은행명.Name = "lb은행명"
        Me.lb은행명.Size = New System.Drawing.Size(85, 21)
        Me.lb은행명.TabIndex = 1
        Me.lb은행명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb은행명.Text = "은행명"
        '
        'ed은행명
        '
        Me.ed은행명.Location = New System.Drawing.Point(110, 20)
        Me.ed은행명.Name = "ed은행명"
        Me.ed은행명.Size = New System.Drawing.Size(220, 21)
        Me.ed은행명.TabIndex = 2
        Me.ed은행명.ReadOnly = True
        Me.ed은행명.Text = ""
        '
        'lb계좌번호
        '
        Me.lb계좌번호.Location = New System.Drawing.Point(20, 50)
        Me.lb계좌번호.Name = "lb계좌번호"
        Me.lb계좌번호.Size = New System.Drawing.Size(85, 21)
        Me.lb계좌번호.TabIndex = 3
        Me.lb계좌번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb계좌번호.Text = "계좌번호"
        '
        'ed계좌번호
        '
        Me.ed계좌번호.Location = New System.Drawing.Point(110, 50)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.Size = New System.Drawing.Size(220, 21)
        Me.ed계좌번호.TabIndex = 4
        Me.ed계좌번호.ReadOnly = True
        Me.ed계좌번호.Text = ""
        '
        'lb계좌명
        '
        Me.lb계좌명.Location = New System.Drawing.Point(20, 80)
        Me.lb계좌명.Name = "lb계좌명"
        Me.lb계좌명.Size = New System.Drawing.Size(85, 21)
        Me.lb계좌명.TabIndex = 5
        Me.lb계좌명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb계좌명.Text = "계좌명"
        '
        'ed계좌명
        '
        Me.ed계좌명.Location = New System.Drawing.Point(110, 80)
        Me.ed계좌명.Name = "ed계좌명"
        Me.ed계좌명.Size = New System.Drawing.Size(220, 21)
        Me.ed계좌명.TabIndex = 6
        Me.ed계좌명.ReadOnly = True
        Me.ed계좌명.Text = ""
        '
        'lb기초잔액
        '
        Me.lb기초잔액.Location = New System.Drawing.Point(20, 110)
        Me.lb기초잔액.Name = "lb기초잔액"
        Me.lb기초잔액.Size = New System.Drawing.Size(85, 21)
        Me.lb기초잔액.TabIndex = 7
        Me.lb기초잔액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb기초잔액.Text = "기초잔액"
        '
        'ed기초잔액
        '
        Me.ed기초잔액.Location = New System.Drawing.Point(110, 110)
        Me.ed기초잔액.Name = "ed기초잔액"
        Me.ed기초잔액.Size = New System.Drawing.Size(220, 21)
        Me.ed기초잔액.TabIndex = 8
        Me.ed기초잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed기초잔액.Text = ""
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(150, 150)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(88, 24)
        Me.btnWrite.TabIndex = 9
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnWrite.Text = "기록(F12)"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(245, 150)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnCancel.Text = "닫기"
        '
        'OpeningBalanceForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(350, 190)
        Me.Controls.Add(Me.lb은행명)
        Me.Controls.Add(Me.ed은행명)
        Me.Controls.Add(Me.lb계좌번호)
        Me.Controls.Add(Me.ed계좌번호)
        Me.Controls.Add(Me.lb계좌명)
        Me.Controls.Add(Me.ed계좌명)
        Me.Controls.Add(Me.lb기초잔액)
        Me.Controls.Add(Me.ed기초잔액)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.KeyPreview = True
        Me.Name = "OpeningBalanceForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6220-기초잔액 등록"
        Me.ResumeLayout(False)

    End Sub

End Class
