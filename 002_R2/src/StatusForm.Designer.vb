<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatusForm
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
    Friend WithEvents sb1 As System.Windows.Forms.StatusBar
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StatusForm))
		Me.sb1 = New System.Windows.Forms.StatusBar
		Me.lbMsg = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'sb1
		'
		Me.sb1.Location = New System.Drawing.Point(0, 54)
		Me.sb1.Name = "sb1"
		Me.sb1.Size = New System.Drawing.Size(396, 22)
		Me.sb1.SizingGrip = False
		Me.sb1.TabIndex = 0
		'
		'lbMsg
		'
		Me.lbMsg.Location = New System.Drawing.Point(12, 8)
		Me.lbMsg.Name = "lbMsg"
		Me.lbMsg.Size = New System.Drawing.Size(372, 40)
		Me.lbMsg.TabIndex = 1
		Me.lbMsg.Text = "Label1"
		'
		'StatusForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(396, 76)
		Me.ControlBox = False
		Me.Controls.Add(Me.lbMsg)
		Me.Controls.Add(Me.sb1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "StatusForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "0097-작업상태"
		Me.ResumeLayout(False)

	End Sub

#End Region
End Class
