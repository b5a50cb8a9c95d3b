<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnvironmentSettingsForm2
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed데이터폴더 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn폴더선택 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbDOS버전 As System.Windows.Forms.RadioButton
    Friend WithEvents rb윈도우버전 As System.Windows.Forms.RadioButton
    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents dlgFB As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed회계연도 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EnvironmentSettingsForm2))
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed데이터폴더 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn폴더선택 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbDOS버전 = New System.Windows.Forms.RadioButton
        Me.rb윈도우버전 = New System.Windows.Forms.RadioButton
        Me.btn확인 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.dlgFB = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed회계연도 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "장돌뱅이 폴더:"
        '
        'ed데이터폴더
        '
        Me.ed데이터폴더.Location = New System.Drawing.Point(140, 48)
        Me.ed데이터폴더.Name = "ed데이터폴더"
        Me.ed데이터폴더.Size = New System.Drawing.Size(368, 21)
        Me.ed데이터폴더.TabIndex = 2
        Me.ed데이터폴더.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(32, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(532, 48)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "본 화면은 장돌뱅이 장부를 조회하기 위하여 필요한 항목을 설정하는 화면입니다.  장돌뷰어는 로컬 컴퓨터 또는 랜으로 연결된 타 컴퓨터의 장돌뱅이 장부를 조회할 수" & _
            " 있습니다."
        '
        'btn폴더선택
        '
        Me.btn폴더선택.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn폴더선택.Location = New System.Drawing.Point(508, 48)
        Me.btn폴더선택.Name = "btn폴더선택"
        Me.btn폴더선택.Size = New System.Drawing.Size(28, 23)
        Me.btn폴더선택.TabIndex = 3
        Me.btn폴더선택.Text = "..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbDOS버전)
        Me.GroupBox1.Controls.Add(Me.rb윈도우버전)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(32, 292)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(228, 44)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "장돌뱅이 버전"
        '
        'rbDOS버전
        '
        Me.rbDOS버전.Location = New System.Drawing.Point(16, 16)
        Me.rbDOS버전.Name = "rbDOS버전"
        Me.rbDOS버전.Size = New System.Drawing.Size(88, 24)
        Me.rbDOS버전.TabIndex = 5
        Me.rbDOS버전.Text = "도스 버전"
        '
        'rb윈도우버전
        '
        Me.rb윈도우버전.Checked = True
        Me.rb윈도우버전.Location = New System.Drawing.Point(112, 16)
        Me.rb윈도우버전.Name = "rb윈도우버전"
        Me.rb윈도우버전.Size = New System.Drawing.Size(100, 24)
        Me.rb윈도우버전.TabIndex = 6
        Me.rb윈도우버전.TabStop = True
        Me.rb윈도우버전.Text = "윈도우 버전"
        '
        'btn확인
        '
        Me.btn확인.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn확인.Location = New System.Drawing.Point(408, 312)
        Me.btn확인.Name = "btn확인"
        Me.btn확인.Size = New System.Drawing.Size(75, 24)
        Me.btn확인.TabIndex = 10
        Me.btn확인.Text = "확인"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn취소.Location = New System.Drawing.Point(504, 312)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(75, 24)
        Me.btn취소.TabIndex = 11
        Me.btn취소.Text = "취소"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "작업연도(회계연도):"
        '
        'ed회계연도
        '
        Me.ed회계연도.Location = New System.Drawing.Point(140, 20)
        Me.ed회계연도.Name = "ed회계연도"
        Me.ed회계연도.Size = New System.Drawing.Size(76, 21)
        Me.ed회계연도.TabIndex = 1
        Me.ed회계연도.Text = "2005"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(224, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "예) 2005"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(140, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(292, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "1. 예) 로컬 컴퓨터에 장돌뱅이 데이터가 있는 경우"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(140, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(296, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "도스버전: c:\odym   윈도우버전: c:\wodym"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(140, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(396, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "타 컴퓨터IP=192.168.1.100,  장돌뱅이 폴더의 공유명=wodym"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(140, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(296, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "2. 예) 타 컴퓨터에 장돌뱅이 데이터가 있는 경우"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(140, 148)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(360, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "\\192.168.1.100\wodym"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Green
        Me.Label10.Location = New System.Drawing.Point(32, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(548, 28)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "장돌뱅이 장부를 공유하여 조회하려면 공유될 컴퓨터에서 장돌뱅이 폴더를 공유폴더로 지정해야합니다. 예) 폴더 c:\odym을 공유명 odym으로 지정"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.ed회계연도)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.ed데이터폴더)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.btn폴더선택)
        Me.GroupBox2.Location = New System.Drawing.Point(32, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(552, 172)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "장돌뱅이 환경"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(32, 344)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(248, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "장돌뱅이 버전은 자동으로 지정됩니다."
        '
        'EnvironmentSettingsForm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(610, 375)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btn확인)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EnvironmentSettingsForm2"
        Me.Text = "9590-장돌뷰어 환경설정"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
