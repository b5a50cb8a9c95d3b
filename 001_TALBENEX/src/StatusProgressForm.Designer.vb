Partial Class StatusProgressForm
    Inherits System.Windows.Forms.Form

    'Form은 컴포넌트 목록을 정리하는 dispose를 재정의합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너를 사용하여 수정할 수 있습니다. 
    'Code 편집기를 사용하여 수정하지 마십시오.
    Friend WithEvents StatusBarControl As System.Windows.Forms.StatusBar
    Friend WithEvents lbMsg As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressIndicator As System.Windows.Forms.ProgressBar


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StatusProgressForm))
        Me.StatusBarControl = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.lbMsg = New System.Windows.Forms.Label
        Me.ProgressIndicator = New System.Windows.Forms.ProgressBar
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBarControl
        '
        Me.StatusBarControl.Location = New System.Drawing.Point(0, 54)
        Me.StatusBarControl.Name = "StatusBarControl"
        Me.StatusBarControl.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBarControl.ShowPanels = True
        Me.StatusBarControl.Size = New System.Drawing.Size(396, 22)
        Me.StatusBarControl.SizingGrip = False
        Me.StatusBarControl.TabIndex = 0
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Icon = CType(resources.GetObject("StatusBarPanel1.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel1.Text = "만상"
        Me.StatusBarPanel1.Width = 396
        '
        'lbMsg
        '
        Me.lbMsg.ForeColor = System.Drawing.Color.White
        Me.lbMsg.Location = New System.Drawing.Point(12, 8)
        Me.lbMsg.Name = "lbMsg"
        Me.lbMsg.Size = New System.Drawing.Size(372, 40)
        Me.lbMsg.TabIndex = 1
        Me.lbMsg.Text = "Label1"
        '
        'ProgressIndicator
        '
        Me.ProgressIndicator.Location = New System.Drawing.Point(76, 59)
        Me.ProgressIndicator.Name = "ProgressIndicator"
        Me.ProgressIndicator.Size = New System.Drawing.Size(300, 14)
        Me.ProgressIndicator.TabIndex = 2
        Me.ProgressIndicator.Visible = False
        '
        'StatusProgressForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(396, 76)
        Me.ControlBox = False
        Me.Controls.Add(Me.ProgressIndicator)
        Me.Controls.Add(Me.lbMsg)
        Me.Controls.Add(Me.StatusBarControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 150)
        Me.Name = "StatusProgressForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
