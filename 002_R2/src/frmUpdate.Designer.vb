Partial Public Class frmUpdate
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    '폼이 System.Windows.Forms.Form을 대체합니다.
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

    Friend WithEvents btn종료 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents llb만상자료실에가기 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtBox As System.Windows.Forms.TextBox
    Friend WithEvents timerSend As System.Windows.Forms.Timer
    Friend WithEvents timerConnect As System.Windows.Forms.Timer
    Friend WithEvents timerReceive As System.Windows.Forms.Timer
    Friend WithEvents pb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents timerGetFile As System.Windows.Forms.Timer
    Friend WithEvents lbStatus As System.Windows.Forms.Label
    Friend WithEvents lbStatus2 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnRQLOGOUT As System.Windows.Forms.Button
    'NOTE: 다음 프로시저는 Windows 폼 디자이너에 필요합니다.
    'Windows 폼 디자이너를 사용하여 수정할 수 있습니다.  
    'Widnows 폼 디자이너에는 코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUpdate))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnRQLOGOUT = New System.Windows.Forms.Button
        Me.lbMsg = New System.Windows.Forms.Label
        Me.llb만상자료실에가기 = New System.Windows.Forms.LinkLabel
        Me.timerConnect = New System.Windows.Forms.Timer(Me.components)
        Me.txtBox = New System.Windows.Forms.TextBox
        Me.timerSend = New System.Windows.Forms.Timer(Me.components)
        Me.timerReceive = New System.Windows.Forms.Timer(Me.components)
        Me.timerGetFile = New System.Windows.Forms.Timer(Me.components)
        Me.pb1 = New System.Windows.Forms.ProgressBar
        Me.lbStatus = New System.Windows.Forms.Label
        Me.lbStatus2 = New System.Windows.Forms.Label
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btn종료 = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btnRQLOGOUT)
        Me.Panel1.Controls.Add(Me.lbMsg)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 64)
        Me.Panel1.TabIndex = 6
        '
        'btnRQLOGOUT
        '
        Me.btnRQLOGOUT.BackColor = System.Drawing.Color.Transparent
        Me.btnRQLOGOUT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRQLOGOUT.Location = New System.Drawing.Point(500, 8)
        Me.btnRQLOGOUT.Name = "btnRQLOGOUT"
        Me.btnRQLOGOUT.Size = New System.Drawing.Size(92, 24)
        Me.btnRQLOGOUT.TabIndex = 7
        Me.btnRQLOGOUT.Text = "RQLOGOUT"
        Me.btnRQLOGOUT.Visible = False
        '
        'lbMsg
        '
        Me.lbMsg.BackColor = System.Drawing.Color.Transparent
        Me.lbMsg.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbMsg.ForeColor = System.Drawing.Color.Blue
        Me.lbMsg.Location = New System.Drawing.Point(16, 16)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(568, 36)
        Me.lbMsg.TabIndex = 0
        Me.lbMsg.Text = "사용가능한 업데이트 검사 중..."
        '
        'llb만상자료실에가기
        '
        Me.llb만상자료실에가기.BackColor = System.Drawing.Color.Transparent
        Me.llb만상자료실에가기.Location = New System.Drawing.Point(12, 268)
        Me.llb만상자료실에가기.Name = "llb만상자료실에가기"
        Me.llb만상자료실에가기.Size = New System.Drawing.Size(148, 20)
        Me.llb만상자료실에가기.TabIndex = 3
        Me.llb만상자료실에가기.TabStop = True
        Me.llb만상자료실에가기.Text = "telreno 공지사항으로 가기"
        '
        'txtBox
        '
        Me.txtBox.Location = New System.Drawing.Point(12, 68)
        Me.txtBox.MaxLength = 10000000
        Me.txtBox.Multiline = True
        Me.txtBox.Name = "txtBox"
        Me.txtBox.ReadOnly = True
        Me.txtBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBox.Size = New System.Drawing.Size(576, 164)
        Me.txtBox.TabIndex = 1
        Me.txtBox.Text = ""
        Me.txtBox.WordWrap = False
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(12, 236)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(576, 16)
        Me.pb1.TabIndex = 8
        '
        'lbStatus
        '
        Me.lbStatus.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbStatus.Location = New System.Drawing.Point(164, 264)
        Me.lbStatus.Name = "lbStatus"
        Me.lbStatus.Size = New System.Drawing.Size(176, 16)
        Me.lbStatus.TabIndex = 4
        '
        'lbStatus2
        '
        Me.lbStatus2.BackColor = System.Drawing.Color.Transparent
        Me.lbStatus2.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbStatus2.Location = New System.Drawing.Point(164, 280)
        Me.lbStatus2.Name = "lbStatus2"
        Me.lbStatus2.Size = New System.Drawing.Size(176, 16)
        Me.lbStatus2.TabIndex = 5
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.Transparent
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Location = New System.Drawing.Point(372, 264)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(92, 24)
        Me.btnUpdate.TabIndex = 6
        Me.btnUpdate.Text = "업데이트"
        '
        'btn종료
        '
        Me.btn종료.BackColor = System.Drawing.Color.Transparent
        Me.btn종료.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn종료.Location = New System.Drawing.Point(488, 264)
        Me.btn종료.Name = "btn종료"
        Me.btn종료.Size = New System.Drawing.Size(92, 24)
        Me.btn종료.TabIndex = 7
        Me.btn종료.Text = "취소"
        '
        'frmUpdate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(600, 303)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lbStatus)
        Me.Controls.Add(Me.pb1)
        Me.Controls.Add(Me.txtBox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.llb만상자료실에가기)
        Me.Controls.Add(Me.lbStatus2)
        Me.Controls.Add(Me.btn종료)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TALBENEX 업데이트"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
