<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorMessageForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub
    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btn자세히 As System.Windows.Forms.Button
    Friend WithEvents btn닫기 As System.Windows.Forms.Button
    Friend WithEvents lbMsg As System.Windows.Forms.Label
	Friend WithEvents reMsg As System.Windows.Forms.RichTextBox
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ErrorMessageForm))
		Me.lbMsg = New System.Windows.Forms.Label
		Me.btn자세히 = New System.Windows.Forms.Button
		Me.btn닫기 = New System.Windows.Forms.Button
		Me.reMsg = New System.Windows.Forms.RichTextBox
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.SuspendLayout()
		'
		'lbMsg
		'
		Me.lbMsg.Location = New System.Drawing.Point(136, 16)
		Me.lbMsg.Name = "lbMsg"
		Me.lbMsg.Size = New System.Drawing.Size(376, 64)
		Me.lbMsg.TabIndex = 0
		Me.lbMsg.Text = "Label1"
		'
		'btn자세히
		'
		Me.btn자세히.Location = New System.Drawing.Point(344, 96)
		Me.btn자세히.Name = "btn자세히"
		Me.btn자세히.TabIndex = 1
		Me.btn자세히.Text = "자세히 >>"
		'
		'btn닫기
		'
		Me.btn닫기.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn닫기.Location = New System.Drawing.Point(436, 96)
		Me.btn닫기.Name = "btn닫기"
		Me.btn닫기.TabIndex = 2
		Me.btn닫기.Text = "닫기"
		'
		'reMsg
		'
		Me.reMsg.Location = New System.Drawing.Point(12, 136)
		Me.reMsg.Name = "reMsg"
		Me.reMsg.Size = New System.Drawing.Size(500, 168)
		Me.reMsg.TabIndex = 3
		Me.reMsg.Text = "RichTextBox1"
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(16, 12)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(104, 96)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 4
		Me.PictureBox1.TabStop = False
		'
		'ErrorMessageForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.CancelButton = Me.btn닫기
		Me.ClientSize = New System.Drawing.Size(526, 321)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.reMsg)
		Me.Controls.Add(Me.btn닫기)
		Me.Controls.Add(Me.btn자세히)
		Me.Controls.Add(Me.lbMsg)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "ErrorMessageForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "0099-오류 메시지"
		Me.ResumeLayout(False)

	End Sub

#End Region
End Class
