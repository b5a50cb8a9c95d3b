<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DbPortForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed새포트 As System.Windows.Forms.TextBox
    Friend WithEvents ed기존포트 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DbPortForm))
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.ed새포트 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed기존포트 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn취소.Location = New System.Drawing.Point(192, 156)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(75, 24)
        Me.btn취소.TabIndex = 3
        Me.btn취소.Text = "취소"
        '
        'ed새포트
        '
        Me.ed새포트.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed새포트.Location = New System.Drawing.Point(156, 112)
        Me.ed새포트.Name = "ed새포트"
        Me.ed새포트.Size = New System.Drawing.Size(112, 21)
        Me.ed새포트.TabIndex = 2
        Me.ed새포트.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "새 포트 번호:"
        '
        'ed기존포트
        '
        Me.ed기존포트.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.ed기존포트.Location = New System.Drawing.Point(156, 72)
        Me.ed기존포트.Name = "ed기존포트"
        Me.ed기존포트.ReadOnly = True
        Me.ed기존포트.Size = New System.Drawing.Size(112, 21)
        Me.ed기존포트.TabIndex = 1
        Me.ed기존포트.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "기존 포트 번호:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(252, 32)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "이 화면은 DB서버(MSDE)의 포트를 변경하는 화면입니다."
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn확인.Location = New System.Drawing.Point(100, 156)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(75, 24)
        Me.btn확인.TabIndex = 3
        Me.btn확인.Text = "확인"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(286, 52)
        Me.Panel1.TabIndex = 15
        '
        'DbPortForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(286, 199)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.ed새포트)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ed기존포트)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn확인)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DbPortForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "0090-DB서버 포트 변경"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
