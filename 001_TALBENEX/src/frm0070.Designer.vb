Partial Class frm0070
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
    Friend WithEvents ed취소사유 As System.Windows.Forms.TextBox
    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'Windows 폼 디자이너에서 필요합니다.
    'Windows 폼 디자이너를 사용하여 수정하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm0070))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ed취소사유 = New System.Windows.Forms.TextBox()
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(28, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(524, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "계산서 발행취소, 공급자 발행취소 요청, 수신거부 사유를 입력합니다."
        '
        'ed취소사유
        '
        Me.ed취소사유.Location = New System.Drawing.Point(28, 76)
        Me.ed취소사유.MaxLength = 200
        Me.ed취소사유.Name = "ed취소사유"
        Me.ed취소사유.Size = New System.Drawing.Size(532, 21)
        Me.ed취소사유.TabIndex = 1
        Me.ed취소사유.Text = "TextBox1"
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn확인.Location = New System.Drawing.Point(472, 116)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(88, 24)
        Me.btn확인.TabIndex = 2
        Me.btn확인.Text = "확인"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(28, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "취소사유:"
        '
        'frm0070
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(580, 157)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn확인)
        Me.Controls.Add(Me.ed취소사유)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm0070"
        Me.Text = "0070-취소사유"
        Me.ResumeLayout(False)

    End Sub

End Class
