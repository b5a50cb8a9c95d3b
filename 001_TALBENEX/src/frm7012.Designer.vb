<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm7012
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm7012))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ed상호 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.ed사업자번호 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.ed대표자 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.ed우편번호 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.ed주소 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.ed전화 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.ed팩스 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.ed업태 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.ed종목 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.ed프로그램명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.ed프로그램버전 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btn등록 = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        CType(Me.ed상호, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed사업자번호, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed대표자, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed우편번호, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed주소, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed전화, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed팩스, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed업태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed종목, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed프로그램명, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ed프로그램버전, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ed상호
        '
        Me.ed상호.Location = New System.Drawing.Point(136, 60)
        Me.ed상호.Name = "ed상호"
        Me.ed상호.Size = New System.Drawing.Size(152, 21)
        Me.ed상호.TabIndex = 1
        Me.ed상호.Text = "UltraTextEditor1"
        '
        'UltraLabel1
        '
        Appearance1.ForeColor = System.Drawing.Color.Blue
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(24, 64)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel1.TabIndex = 2
        Me.UltraLabel1.Text = "상호/사용자명:"
        '
        'ed사업자번호
        '
        Me.ed사업자번호.Location = New System.Drawing.Point(136, 84)
        Me.ed사업자번호.Name = "ed사업자번호"
        Me.ed사업자번호.Size = New System.Drawing.Size(152, 21)
        Me.ed사업자번호.TabIndex = 1
        Me.ed사업자번호.Text = "UltraTextEditor1"
        '
        'UltraLabel2
        '
        Appearance2.ForeColor = System.Drawing.Color.Blue
        Me.UltraLabel2.Appearance = Appearance2
        Me.UltraLabel2.Location = New System.Drawing.Point(24, 88)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(112, 20)
        Me.UltraLabel2.TabIndex = 2
        Me.UltraLabel2.Text = "사업자/주민번호:"
        '
        'ed대표자
        '
        Me.ed대표자.Location = New System.Drawing.Point(136, 108)
        Me.ed대표자.Name = "ed대표자"
        Me.ed대표자.Size = New System.Drawing.Size(152, 21)
        Me.ed대표자.TabIndex = 1
        Me.ed대표자.Text = "UltraTextEditor1"
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(24, 112)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel3.TabIndex = 2
        Me.UltraLabel3.Text = "대표자:"
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(24, 136)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel4.TabIndex = 2
        Me.UltraLabel4.Text = "우편번호:"
        '
        'ed우편번호
        '
        Me.ed우편번호.Location = New System.Drawing.Point(136, 132)
        Me.ed우편번호.Name = "ed우편번호"
        Me.ed우편번호.Size = New System.Drawing.Size(152, 21)
        Me.ed우편번호.TabIndex = 1
        Me.ed우편번호.Text = "UltraTextEditor1"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(24, 160)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel5.TabIndex = 2
        Me.UltraLabel5.Text = "주소:"
        '
        'ed주소
        '
        Me.ed주소.Location = New System.Drawing.Point(136, 156)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.Size = New System.Drawing.Size(344, 21)
        Me.ed주소.TabIndex = 1
        Me.ed주소.Text = "UltraTextEditor1"
        '
        'ed전화
        '
        Me.ed전화.Location = New System.Drawing.Point(136, 180)
        Me.ed전화.Name = "ed전화"
        Me.ed전화.Size = New System.Drawing.Size(152, 21)
        Me.ed전화.TabIndex = 1
        Me.ed전화.Text = "UltraTextEditor1"
        '
        'UltraLabel6
        '
        Appearance3.ForeColor = System.Drawing.Color.Blue
        Me.UltraLabel6.Appearance = Appearance3
        Me.UltraLabel6.Location = New System.Drawing.Point(24, 184)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel6.TabIndex = 2
        Me.UltraLabel6.Text = "전화:"
        '
        'ed팩스
        '
        Me.ed팩스.Location = New System.Drawing.Point(136, 204)
        Me.ed팩스.Name = "ed팩스"
        Me.ed팩스.Size = New System.Drawing.Size(152, 21)
        Me.ed팩스.TabIndex = 1
        Me.ed팩스.Text = "UltraTextEditor1"
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(24, 208)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel7.TabIndex = 2
        Me.UltraLabel7.Text = "팩스:"
        '
        'ed업태
        '
        Me.ed업태.Location = New System.Drawing.Point(136, 228)
        Me.ed업태.Name = "ed업태"
        Me.ed업태.Size = New System.Drawing.Size(344, 21)
        Me.ed업태.TabIndex = 1
        Me.ed업태.Text = "UltraTextEditor1"
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Location = New System.Drawing.Point(24, 232)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel8.TabIndex = 2
        Me.UltraLabel8.Text = "업태:"
        '
        'ed종목
        '
        Me.ed종목.Location = New System.Drawing.Point(136, 252)
        Me.ed종목.Name = "ed종목"
        Me.ed종목.Size = New System.Drawing.Size(344, 21)
        Me.ed종목.TabIndex = 1
        Me.ed종목.Text = "UltraTextEditor1"
        '
        'UltraLabel9
        '
        Me.UltraLabel9.Location = New System.Drawing.Point(24, 256)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel9.TabIndex = 2
        Me.UltraLabel9.Text = "종목:"
        '
        'ed프로그램명
        '
        Me.ed프로그램명.Location = New System.Drawing.Point(136, 12)
        Me.ed프로그램명.Name = "ed프로그램명"
        Me.ed프로그램명.ReadOnly = True
        Me.ed프로그램명.Size = New System.Drawing.Size(336, 21)
        Me.ed프로그램명.TabIndex = 1
        Me.ed프로그램명.Text = "UltraTextEditor1"
        '
        'UltraLabel10
        '
        Me.UltraLabel10.Location = New System.Drawing.Point(24, 16)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel10.TabIndex = 2
        Me.UltraLabel10.Text = "프로그램명:"
        '
        'UltraLabel11
        '
        Me.UltraLabel11.Location = New System.Drawing.Point(24, 40)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel11.TabIndex = 2
        Me.UltraLabel11.Text = "프로그램버전:"
        '
        'ed프로그램버전
        '
        Me.ed프로그램버전.Location = New System.Drawing.Point(136, 36)
        Me.ed프로그램버전.Name = "ed프로그램버전"
        Me.ed프로그램버전.ReadOnly = True
        Me.ed프로그램버전.Size = New System.Drawing.Size(152, 21)
        Me.ed프로그램버전.TabIndex = 1
        Me.ed프로그램버전.Text = "UltraTextEditor1"
        '
        'btn등록
        '
        Me.btn등록.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn등록.Location = New System.Drawing.Point(308, 308)
        Me.btn등록.Name = "btn등록"
        Me.btn등록.TabIndex = 3
        Me.btn등록.Text = "등록"
        '
        'UltraLabel12
        '
        Appearance4.ForeColor = System.Drawing.Color.Blue
        Me.UltraLabel12.Appearance = Appearance4
        Me.UltraLabel12.Location = New System.Drawing.Point(24, 284)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(100, 20)
        Me.UltraLabel12.TabIndex = 2
        Me.UltraLabel12.Text = "%% 필수 항목 %%"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn취소.Location = New System.Drawing.Point(408, 308)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.TabIndex = 3
        Me.btn취소.Text = "취소"
        '
        'frm7012
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(516, 369)
        Me.Controls.Add(Me.btn등록)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.ed상호)
        Me.Controls.Add(Me.ed사업자번호)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.ed대표자)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.ed우편번호)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.ed주소)
        Me.Controls.Add(Me.ed전화)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.ed팩스)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.ed업태)
        Me.Controls.Add(Me.UltraLabel8)
        Me.Controls.Add(Me.ed종목)
        Me.Controls.Add(Me.UltraLabel9)
        Me.Controls.Add(Me.ed프로그램명)
        Me.Controls.Add(Me.UltraLabel10)
        Me.Controls.Add(Me.UltraLabel11)
        Me.Controls.Add(Me.ed프로그램버전)
        Me.Controls.Add(Me.UltraLabel12)
        Me.Controls.Add(Me.btn취소)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm7012"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "7012-사용자 등록"
        CType(Me.ed상호, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed사업자번호, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed대표자, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed우편번호, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed주소, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed전화, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed팩스, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed업태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed종목, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed프로그램명, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ed프로그램버전, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ed상호 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed사업자번호 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed대표자 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed우편번호 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed주소 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed전화 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed팩스 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed업태 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed종목 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed프로그램명 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ed프로그램버전 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btn등록 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
End Class
