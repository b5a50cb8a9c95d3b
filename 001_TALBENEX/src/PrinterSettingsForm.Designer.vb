Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class PrinterSettingsForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form 디자이너에서 생성한 코드 "
	
	<System.Diagnostics.DebuggerStepThrough()> Public Sub New()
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
	
	'Windows Form 디자이너에 필요함
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	'노트: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
	'Windows Form 디자이너를 사용하여 수정하십시오.  
	'코드 편집기는 사용하지 마십시오.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PrinterSettingsForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(36, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "용도별 프린터를 설정한다."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(36, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "거래명세서 인쇄용 프린터 명: 거래명세서"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(36, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(328, 23)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "세금계산서 인쇄용 프린터 명: 세금계산서"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(36, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(328, 23)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "일반 보고서용 프린터 명: 일반"
        '
        'PrinterSettingsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(528, 433)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PrinterSettingsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "7020-프린터 설정"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
