<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm5301
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents ed외상매출금액 As System.Windows.Forms.TextBox
	Friend WithEvents btn이전자료 As System.Windows.Forms.ToolBarButton
	Friend WithEvents btn다음자료 As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnWrite As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents lb거래처코드 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents lb거래처명 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents ed외상매입금액 As System.Windows.Forms.TextBox
	Friend WithEvents btn닫기 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ed카드외상매출금액 As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
    'NOTE: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    'Code Editor를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm5301))
        Me.ed외상매출금액 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btn이전자료 = New System.Windows.Forms.ToolBarButton
        Me.btn다음자료 = New System.Windows.Forms.ToolBarButton
        Me.btn닫기 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnWrite = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lb거래처코드 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lb거래처명 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed외상매입금액 = New System.Windows.Forms.TextBox
        Me.ed카드외상매출금액 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ed외상매출금액
        '
        Me.ed외상매출금액.Location = New System.Drawing.Point(168, 120)
        Me.ed외상매출금액.Name = "ed외상매출금액"
        Me.ed외상매출금액.Size = New System.Drawing.Size(112, 21)
        Me.ed외상매출금액.TabIndex = 3
        Me.ed외상매출금액.Text = "-123,456,789"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 124)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "외상매출금 잔액:"
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btn이전자료, Me.btn다음자료, Me.btn닫기})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(296, 28)
        Me.ToolBar1.TabIndex = 1
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btn이전자료
        '
        Me.btn이전자료.Enabled = False
        Me.btn이전자료.Tag = "1"
        Me.btn이전자료.Text = "<- 이전자료"
        '
        'btn다음자료
        '
        Me.btn다음자료.Enabled = False
        Me.btn다음자료.Tag = "2"
        Me.btn다음자료.Text = "다음자료 ->"
        '
        'btn닫기
        '
        Me.btn닫기.Tag = "3"
        Me.btn닫기.Text = "닫기(ESC)"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(204, 192)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "닫기"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(112, 192)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.TabIndex = 5
        Me.btnWrite.Text = "기록(F12)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "거래처코드:"
        '
        'lb거래처코드
        '
        Me.lb거래처코드.Location = New System.Drawing.Point(112, 44)
        Me.lb거래처코드.Name = "lb거래처코드"
        Me.lb거래처코드.Size = New System.Drawing.Size(168, 16)
        Me.lb거래처코드.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "거래처명:"
        '
        'lb거래처명
        '
        Me.lb거래처명.Location = New System.Drawing.Point(112, 68)
        Me.lb거래처명.Name = "lb거래처명"
        Me.lb거래처명.Size = New System.Drawing.Size(168, 16)
        Me.lb거래처명.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "외상매입금 잔액:"
        '
        'ed외상매입금액
        '
        Me.ed외상매입금액.Location = New System.Drawing.Point(168, 92)
        Me.ed외상매입금액.Name = "ed외상매입금액"
        Me.ed외상매입금액.Size = New System.Drawing.Size(112, 21)
        Me.ed외상매입금액.TabIndex = 2
        Me.ed외상매입금액.Text = "-123,456,789"
        '
        'ed카드외상매출금액
        '
        Me.ed카드외상매출금액.Location = New System.Drawing.Point(168, 148)
        Me.ed카드외상매출금액.Name = "ed카드외상매출금액"
        Me.ed카드외상매출금액.ReadOnly = True
        Me.ed카드외상매출금액.Size = New System.Drawing.Size(112, 21)
        Me.ed카드외상매출금액.TabIndex = 4
        Me.ed카드외상매출금액.Text = "-123,456,789"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "카드매출 미수금 잔액:"
        '
        'frm5301
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(296, 235)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.ed외상매출금액)
        Me.Controls.Add(Me.ed외상매입금액)
        Me.Controls.Add(Me.ed카드외상매출금액)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lb거래처코드)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lb거래처명)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm5301"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "5301-기초외상잔액 수정"
        Me.ResumeLayout(False)

    End Sub

End Class
