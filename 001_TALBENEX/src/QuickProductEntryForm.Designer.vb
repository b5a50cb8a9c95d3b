<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuickProductEntryForm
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
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn상품분류등록 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ed상품명 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품규격 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품단위 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품도매출가격 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품소매출가격 As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ed상품코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품제조사 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품모델명 As System.Windows.Forms.TextBox
    Friend WithEvents cb상품분류 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btn코드생성 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ed매입가격 As System.Windows.Forms.TextBox
    Friend WithEvents lb제조사 As System.Windows.Forms.Label

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(QuickProductEntryForm))
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.btn상품분류등록 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ed상품명 = New System.Windows.Forms.TextBox()
        Me.ed상품규격 = New System.Windows.Forms.TextBox()
        Me.ed상품단위 = New System.Windows.Forms.TextBox()
        Me.ed상품도매출가격 = New System.Windows.Forms.TextBox()
        Me.ed상품소매출가격 = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ed상품코드 = New System.Windows.Forms.TextBox()
        Me.ed상품제조사 = New System.Windows.Forms.TextBox()
        Me.ed상품모델명 = New System.Windows.Forms.TextBox()
        Me.cb상품분류 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lb제조사 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btn코드생성 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ed매입가격 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnAppend.Location = New System.Drawing.Point(248, 284)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 56
        Me.btnAppend.Text = "추가(F12)"
        Me.ToolTip1.SetToolTip(Me.btnAppend, "신규 상품을 추가한 후 선택합니다.")
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnClose.Location = New System.Drawing.Point(344, 284)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 57
        Me.btnClose.Text = "취소"
        Me.ToolTip1.SetToolTip(Me.btnClose, "신규상품 등록을 취소합니다.")
        '
        'btn상품분류등록
        '
        Me.btn상품분류등록.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn상품분류등록.Location = New System.Drawing.Point(396, 56)
        Me.btn상품분류등록.Name = "btn상품분류등록"
        Me.btn상품분류등록.Size = New System.Drawing.Size(24, 20)
        Me.btn상품분류등록.TabIndex = 45
        Me.btn상품분류등록.Text = "..."
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(12, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 79
        Me.Label8.Text = "분류:"
        '
        'ed상품명
        '
        Me.ed상품명.Location = New System.Drawing.Point(80, 152)
        Me.ed상품명.Name = "ed상품명"
        Me.ed상품명.Size = New System.Drawing.Size(340, 21)
        Me.ed상품명.TabIndex = 50
        Me.ed상품명.Text = "TextBox1"
        '
        'ed상품규격
        '
        Me.ed상품규격.Location = New System.Drawing.Point(80, 176)
        Me.ed상품규격.Name = "ed상품규격"
        Me.ed상품규격.Size = New System.Drawing.Size(340, 21)
        Me.ed상품규격.TabIndex = 51
        Me.ed상품규격.Text = "TextBox1"
        '
        'ed상품단위
        '
        Me.ed상품단위.Location = New System.Drawing.Point(80, 200)
        Me.ed상품단위.Name = "ed상품단위"
        Me.ed상품단위.Size = New System.Drawing.Size(340, 21)
        Me.ed상품단위.TabIndex = 52
        Me.ed상품단위.Text = "TextBox1"
        '
        'ed상품도매출가격
        '
        Me.ed상품도매출가격.Location = New System.Drawing.Point(320, 224)
        Me.ed상품도매출가격.Name = "ed상품도매출가격"
        Me.ed상품도매출가격.TabIndex = 54
        Me.ed상품도매출가격.Text = "TextBox1"
        Me.ed상품도매출가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed상품소매출가격
        '
        Me.ed상품소매출가격.Location = New System.Drawing.Point(320, 248)
        Me.ed상품소매출가격.Name = "ed상품소매출가격"
        Me.ed상품소매출가격.TabIndex = 55
        Me.ed상품소매출가격.Text = "TextBox1"
        Me.ed상품소매출가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ed상품코드
        '
        Me.ed상품코드.Location = New System.Drawing.Point(80, 80)
        Me.ed상품코드.Name = "ed상품코드"
        Me.ed상품코드.Size = New System.Drawing.Size(312, 21)
        Me.ed상품코드.TabIndex = 46
        Me.ed상품코드.Text = "TextBox1"
        '
        'ed상품제조사
        '
        Me.ed상품제조사.Location = New System.Drawing.Point(80, 104)
        Me.ed상품제조사.Name = "ed상품제조사"
        Me.ed상품제조사.Size = New System.Drawing.Size(340, 21)
        Me.ed상품제조사.TabIndex = 48
        Me.ed상품제조사.Text = "TextBox1"
        '
        'ed상품모델명
        '
        Me.ed상품모델명.Location = New System.Drawing.Point(80, 128)
        Me.ed상품모델명.Name = "ed상품모델명"
        Me.ed상품모델명.Size = New System.Drawing.Size(340, 21)
        Me.ed상품모델명.TabIndex = 49
        Me.ed상품모델명.Text = "TextBox1"
        '
        'cb상품분류
        '
        Me.cb상품분류.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cb상품분류.Location = New System.Drawing.Point(80, 56)
        Me.cb상품분류.MaxDropDownItems = 32
        Me.cb상품분류.Name = "cb상품분류"
        Me.cb상품분류.Size = New System.Drawing.Size(312, 20)
        Me.cb상품분류.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(12, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "품명:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "규격:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 204)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 75
        Me.Label5.Text = "단위:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(252, 228)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "도매출가:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(252, 252)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 78
        Me.Label10.Text = "소매출가:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(12, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "품번:"
        '
        'lb제조사
        '
        Me.lb제조사.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lb제조사.Location = New System.Drawing.Point(12, 108)
        Me.lb제조사.Name = "lb제조사"
        Me.lb제조사.Size = New System.Drawing.Size(64, 16)
        Me.lb제조사.TabIndex = 67
        Me.lb제조사.Text = "제조사:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(12, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "모델명:"
        '
        'btn코드생성
        '
        Me.btn코드생성.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn코드생성.Location = New System.Drawing.Point(396, 80)
        Me.btn코드생성.Name = "btn코드생성"
        Me.btn코드생성.Size = New System.Drawing.Size(24, 20)
        Me.btn코드생성.TabIndex = 47
        Me.btn코드생성.TabStop = False
        Me.btn코드생성.Text = "..."
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(80, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(316, 36)
        Me.Label1.TabIndex = 79
        Me.Label1.Text = "신규품목이면 이곳에서 품목정보를 등록하십시오. 등록하지 않으려면 <ESC>키를 눌러 취소하십시오."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 84
        Me.PictureBox1.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 228)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "매입가격:"
        '
        'ed매입가격
        '
        Me.ed매입가격.Location = New System.Drawing.Point(80, 224)
        Me.ed매입가격.Name = "ed매입가격"
        Me.ed매입가격.TabIndex = 53
        Me.ed매입가격.Text = "TextBox1"
        Me.ed매입가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'QuickProductEntryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(434, 319)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btn상품분류등록)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ed상품명)
        Me.Controls.Add(Me.ed상품규격)
        Me.Controls.Add(Me.ed상품단위)
        Me.Controls.Add(Me.ed상품도매출가격)
        Me.Controls.Add(Me.ed상품소매출가격)
        Me.Controls.Add(Me.ed상품코드)
        Me.Controls.Add(Me.ed상품제조사)
        Me.Controls.Add(Me.ed상품모델명)
        Me.Controls.Add(Me.ed매입가격)
        Me.Controls.Add(Me.cb상품분류)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lb제조사)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.btn코드생성)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "QuickProductEntryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "6150-신규품목 빠른 등록"
        Me.ResumeLayout(False)

    End Sub

End Class
