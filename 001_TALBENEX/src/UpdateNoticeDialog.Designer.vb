Partial Class UpdateNoticeDialog
    Inherits System.Windows.Forms.Form

#Region "  Designer code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents red내용 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button

    Friend WithEvents ed게시일자 As System.Windows.Forms.TextBox
    Friend WithEvents ed프로그램명 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ed현재버전 As System.Windows.Forms.TextBox
    Friend WithEvents ed최종버전 As System.Windows.Forms.TextBox
    Friend WithEvents ed최종버전일자 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UpdateNoticeDialog))
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed게시일자 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed프로그램명 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed현재버전 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed최종버전 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed최종버전일자 = New System.Windows.Forms.TextBox
        Me.red내용 = New System.Windows.Forms.RichTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "게시일자:"
        '
        'ed게시일자
        '
        Me.ed게시일자.Location = New System.Drawing.Point(100, 88)
        Me.ed게시일자.Name = "ed게시일자"
        Me.ed게시일자.Size = New System.Drawing.Size(128, 21)
        Me.ed게시일자.TabIndex = 1
        Me.ed게시일자.TabStop = False
        Me.ed게시일자.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(20, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "프로그램명:"
        '
        'ed프로그램명
        '
        Me.ed프로그램명.Location = New System.Drawing.Point(100, 112)
        Me.ed프로그램명.Name = "ed프로그램명"
        Me.ed프로그램명.Size = New System.Drawing.Size(128, 21)
        Me.ed프로그램명.TabIndex = 1
        Me.ed프로그램명.TabStop = False
        Me.ed프로그램명.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(256, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "현재 버전:"
        '
        'ed현재버전
        '
        Me.ed현재버전.Location = New System.Drawing.Point(360, 88)
        Me.ed현재버전.Name = "ed현재버전"
        Me.ed현재버전.Size = New System.Drawing.Size(128, 21)
        Me.ed현재버전.TabIndex = 1
        Me.ed현재버전.TabStop = False
        Me.ed현재버전.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(256, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "최신 버전:"
        '
        'ed최종버전
        '
        Me.ed최종버전.ForeColor = System.Drawing.Color.Blue
        Me.ed최종버전.Location = New System.Drawing.Point(360, 116)
        Me.ed최종버전.Name = "ed최종버전"
        Me.ed최종버전.Size = New System.Drawing.Size(128, 21)
        Me.ed최종버전.TabIndex = 1
        Me.ed최종버전.TabStop = False
        Me.ed최종버전.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(256, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "최신 버전 일자:"
        '
        'ed최종버전일자
        '
        Me.ed최종버전일자.Location = New System.Drawing.Point(360, 144)
        Me.ed최종버전일자.Name = "ed최종버전일자"
        Me.ed최종버전일자.Size = New System.Drawing.Size(128, 21)
        Me.ed최종버전일자.TabIndex = 1
        Me.ed최종버전일자.TabStop = False
        Me.ed최종버전일자.Text = "TextBox1"
        '
        'red내용
        '
        Me.red내용.Location = New System.Drawing.Point(20, 180)
        Me.red내용.Name = "red내용"
        Me.red내용.Size = New System.Drawing.Size(468, 196)
        Me.red내용.TabIndex = 2
        Me.red내용.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "업데이트 된 내용:"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(412, 392)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "닫기"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("굴림", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(20, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(548, 20)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "최신버전 프로그램이 FTP서버에 있습니다."
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("굴림", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(20, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(548, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "프로그램을 업데이트 할 것을 권장합니다."
        '
        'UpdateNoticeDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(502, 427)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.red내용)
        Me.Controls.Add(Me.ed게시일자)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ed프로그램명)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ed현재버전)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ed최종버전)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ed최종버전일자)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "UpdateNoticeDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "0098-업데이트 알림"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
