Partial Public Class ReceivableNoteLedgerForm
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows 폼 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 코드를 InitializeComponent() 호출 뒤에 추가하십시오.
    End Sub

    'Form이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    '다음 프로시저는 Windows 폼 디자이너에 필요합니다.
    '수정하려면 Windows 폼 디자이너를 사용하십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReceivableNoteLedgerForm))
        '
        'ReceivableNoteLedgerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ReceivableNoteLedgerForm"
        Me.Text = "3041-받을어음 출납장"

    End Sub

#End Region

End Class
