Partial Class DiscardForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed폐기사유 As System.Windows.Forms.TextBox
    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ed폐기사유 = New System.Windows.Forms.TextBox()
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton()
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(28, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(524, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "전표를 폐기하는 사유를 입력합니다."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(28, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "폐기사유:"
        '
        'ed폐기사유
        '
        Me.ed폐기사유.Location = New System.Drawing.Point(28, 76)
        Me.ed폐기사유.MaxLength = 100
        Me.ed폐기사유.Name = "ed폐기사유"
        Me.ed폐기사유.Size = New System.Drawing.Size(532, 21)
        Me.ed폐기사유.TabIndex = 1
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn확인.Location = New System.Drawing.Point(376, 116)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(88, 24)
        Me.btn확인.TabIndex = 2
        Me.btn확인.Text = "확인"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn취소.Location = New System.Drawing.Point(472, 116)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(88, 24)
        Me.btn취소.TabIndex = 3
        Me.btn취소.Text = "취소"
        '
        'DiscardForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(580, 157)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn확인)
        Me.Controls.Add(Me.ed폐기사유)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiscardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "0089-폐기사유"
        Me.ResumeLayout(False)

    End Sub

End Class
