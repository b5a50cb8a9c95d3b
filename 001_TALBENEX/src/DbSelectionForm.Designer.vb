<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DbSelectionForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(24, 80)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(344, 44)
        Me.RadioButton1.TabIndex = 1
        Me.RadioButton1.Text = "MSDE(Microsoft SQL Server Desktop Engine)-만상에 포함됨"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(20, 140)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(344, 44)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Microsoft SQL Server"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(28, 212)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(344, 44)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.Text = "MySQL Server - 이것은 만상에 포함되어 있지 않습니다. www.mysql.com에서 다운로드하" & _
            "여 사용하십시오."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(356, 56)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "이 화면은"
        '
        'DbSelectionForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(412, 329)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton3)
        Me.Name = "DbSelectionForm"
        Me.Text = "만상에서 사용할 DB선택"
        Me.ResumeLayout(False)

    End Sub

End Class
