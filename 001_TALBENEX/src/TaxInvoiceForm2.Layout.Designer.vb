Partial Class TaxInvoiceForm2
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에 의해 생성된 코드 "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TaxInvoiceForm2))
        Me.pdoc1 = New System.Drawing.Printing.PrintDocument
        Me.dlgPageSetup = New System.Windows.Forms.PageSetupDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn저장 = New Infragistics.Win.Misc.UltraButton
        Me.btn닫기 = New Infragistics.Win.Misc.UltraButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed메모 = New System.Windows.Forms.TextBox
        Me.chk비과세1 = New System.Windows.Forms.CheckBox
        Me.chk거래품목 = New System.Windows.Forms.CheckBox
        Me.lb대표자성명 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb상호 = New System.Windows.Forms.Label
        Me.rb영수 = New System.Windows.Forms.RadioButton
        Me.ed월일1 = New System.Windows.Forms.TextBox
        Me.ed품목1 = New System.Windows.Forms.TextBox
        Me.ed수량1 = New System.Windows.Forms.TextBox
        Me.ed합계공급가액 = New System.Windows.Forms.TextBox
        Me.ed합계세액 = New System.Windows.Forms.TextBox
        Me.ed단가1 = New System.Windows.Forms.TextBox
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.rb청구 = New System.Windows.Forms.RadioButton
        Me.ed년월일 = New System.Windows.Forms.TextBox
        Me.ed규격1 = New System.Windows.Forms.TextBox
        Me.ed사업자번호 = New System.Windows.Forms.TextBox
        Me.ed상호 = New System.Windows.Forms.TextBox
        Me.ed대표자성명 = New System.Windows.Forms.TextBox
        Me.ed사업장주소 = New System.Windows.Forms.TextBox
        Me.ed업태 = New System.Windows.Forms.TextBox
        Me.ed종목 = New System.Windows.Forms.TextBox
        Me.ed거래처코드 = New System.Windows.Forms.TextBox
        Me.ed공급가액1 = New System.Windows.Forms.TextBox
        Me.ed세액1 = New System.Windows.Forms.TextBox
        Me.ed공란수 = New System.Windows.Forms.TextBox
        Me.lb사업자번호 = New System.Windows.Forms.Label
        Me.lb사업장주소 = New System.Windows.Forms.Label
        Me.lb업태 = New System.Windows.Forms.Label
        Me.lb종목 = New System.Windows.Forms.Label
        Me.ed책번호_권 = New System.Windows.Forms.TextBox
        Me.ed책번호_호 = New System.Windows.Forms.TextBox
        Me.ed일련번호 = New System.Windows.Forms.TextBox
        Me.ed현금 = New System.Windows.Forms.TextBox
        Me.ed수표 = New System.Windows.Forms.TextBox
        Me.ed어음 = New System.Windows.Forms.TextBox
        Me.ed외상미수금 = New System.Windows.Forms.TextBox
        Me.ed공급가액2 = New System.Windows.Forms.TextBox
        Me.ed단가2 = New System.Windows.Forms.TextBox
        Me.ed월일2 = New System.Windows.Forms.TextBox
        Me.ed규격2 = New System.Windows.Forms.TextBox
        Me.ed세액2 = New System.Windows.Forms.TextBox
        Me.ed수량2 = New System.Windows.Forms.TextBox
        Me.ed품목2 = New System.Windows.Forms.TextBox
        Me.ed공급가액3 = New System.Windows.Forms.TextBox
        Me.ed단가3 = New System.Windows.Forms.TextBox
        Me.ed월일3 = New System.Windows.Forms.TextBox
        Me.ed규격3 = New System.Windows.Forms.TextBox
        Me.ed세액3 = New System.Windows.Forms.TextBox
        Me.ed수량3 = New System.Windows.Forms.TextBox
        Me.ed품목3 = New System.Windows.Forms.TextBox
        Me.ed공급가액4 = New System.Windows.Forms.TextBox
        Me.ed월일4 = New System.Windows.Forms.TextBox
        Me.ed세액4 = New System.Windows.Forms.TextBox
        Me.ed품목4 = New System.Windows.Forms.TextBox
        Me.ed수량4 = New System.Windows.Forms.TextBox
        Me.ed규격4 = New System.Windows.Forms.TextBox
        Me.ed단가4 = New System.Windows.Forms.TextBox
        Me.chk비과세2 = New System.Windows.Forms.CheckBox
        Me.chk비과세3 = New System.Windows.Forms.CheckBox
        Me.chk비과세4 = New System.Windows.Forms.CheckBox
        Me.dlgPrintPreview = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dlgPageSetup
        '
        Me.dlgPageSetup.Document = Me.pdoc1
        '
        'dlgPrint
        '
        Me.dlgPrint.Document = Me.pdoc1
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.chk비과세1)
        Me.Panel2.Controls.Add(Me.chk거래품목)
        Me.Panel2.Controls.Add(Me.lb대표자성명)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.lb상호)
        Me.Panel2.Controls.Add(Me.rb영수)
        Me.Panel2.Controls.Add(Me.ed월일1)
        Me.Panel2.Controls.Add(Me.ed품목1)
        Me.Panel2.Controls.Add(Me.ed수량1)
        Me.Panel2.Controls.Add(Me.ed합계공급가액)
        Me.Panel2.Controls.Add(Me.ed합계세액)
        Me.Panel2.Controls.Add(Me.ed단가1)
        Me.Panel2.Controls.Add(Me.ed합계금액)
        Me.Panel2.Controls.Add(Me.ed비고)
        Me.Panel2.Controls.Add(Me.rb청구)
        Me.Panel2.Controls.Add(Me.ed년월일)
        Me.Panel2.Controls.Add(Me.ed규격1)
        Me.Panel2.Controls.Add(Me.ed사업자번호)
        Me.Panel2.Controls.Add(Me.ed상호)
        Me.Panel2.Controls.Add(Me.ed대표자성명)
        Me.Panel2.Controls.Add(Me.ed사업장주소)
        Me.Panel2.Controls.Add(Me.ed업태)
        Me.Panel2.Controls.Add(Me.ed종목)
        Me.Panel2.Controls.Add(Me.ed거래처코드)
        Me.Panel2.Controls.Add(Me.ed공급가액1)
        Me.Panel2.Controls.Add(Me.ed세액1)
        Me.Panel2.Controls.Add(Me.ed공란수)
        Me.Panel2.Controls.Add(Me.lb사업자번호)
        Me.Panel2.Controls.Add(Me.lb사업장주소)
        Me.Panel2.Controls.Add(Me.lb업태)
        Me.Panel2.Controls.Add(Me.lb종목)
        Me.Panel2.Controls.Add(Me.ed책번호_권)
        Me.Panel2.Controls.Add(Me.ed책번호_호)
        Me.Panel2.Controls.Add(Me.ed일련번호)
        Me.Panel2.Controls.Add(Me.ed현금)
        Me.Panel2.Controls.Add(Me.ed수표)
        Me.Panel2.Controls.Add(Me.ed어음)
        Me.Panel2.Controls.Add(Me.ed외상미수금)
        Me.Panel2.Controls.Add(Me.ed공급가액2)
        Me.Panel2.Controls.Add(Me.ed단가2)
        Me.Panel2.Controls.Add(Me.ed월일2)
        Me.Panel2.Controls.Add(Me.ed규격2)
        Me.Panel2.Controls.Add(Me.ed세액2)
        Me.Panel2.Controls.Add(Me.ed수량2)
        Me.Panel2.Controls.Add(Me.ed품목2)
        Me.Panel2.Controls.Add(Me.ed공급가액3)
        Me.Panel2.Controls.Add(Me.ed단가3)
        Me.Panel2.Controls.Add(Me.ed월일3)
        Me.Panel2.Controls.Add(Me.ed규격3)
        Me.Panel2.Controls.Add(Me.ed세액3)
        Me.Panel2.Controls.Add(Me.ed수량3)
        Me.Panel2.Controls.Add(Me.ed품목3)
        Me.Panel2.Controls.Add(Me.ed공급가액4)
        Me.Panel2.Controls.Add(Me.ed월일4)
        Me.Panel2.Controls.Add(Me.ed세액4)
        Me.Panel2.Controls.Add(Me.ed품목4)
        Me.Panel2.Controls.Add(Me.ed수량4)
        Me.Panel2.Controls.Add(Me.ed규격4)
        Me.Panel2.Controls.Add(Me.ed단가4)
        Me.Panel2.Controls.Add(Me.chk비과세2)
        Me.Panel2.Controls.Add(Me.chk비과세3)
        Me.Panel2.Controls.Add(Me.chk비과세4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(814, 683)
        Me.Panel2.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn저장)
        Me.Panel1.Controls.Add(Me.btn닫기)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ed메모)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 615)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(814, 68)
        Me.Panel1.TabIndex = 66
        '
        'btn저장
        '
        Me.btn저장.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn저장.Location = New System.Drawing.Point(608, 32)
        Me.btn저장.Name = "btn저장"
        Me.btn저장.Size = New System.Drawing.Size(116, 24)
        Me.btn저장.TabIndex = 4
        Me.btn저장.Text = "저장(F12)"
        '
        'btn닫기
        '
        Me.btn닫기.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn닫기.Location = New System.Drawing.Point(732, 32)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(75, 24)
        Me.btn닫기.TabIndex = 5
        Me.btn닫기.Text = "취소"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "메모:"
        '
        'ed메모
        '
        Me.ed메모.Location = New System.Drawing.Point(52, 4)
        Me.ed메모.Name = "ed메모"
        Me.ed메모.Size = New System.Drawing.Size(756, 21)
        Me.ed메모.TabIndex = 2
        Me.ed메모.Text = "TextBox1"
        '
        'chk비과세1
        '
        Me.chk비과세1.BackColor = System.Drawing.Color.Transparent
        Me.chk비과세1.ForeColor = System.Drawing.Color.Blue
        Me.chk비과세1.Location = New System.Drawing.Point(732, 380)
        Me.chk비과세1.Name = "chk비과세1"
        Me.chk비과세1.Size = New System.Drawing.Size(64, 24)
        Me.chk비과세1.TabIndex = 63
        Me.chk비과세1.Text = "비과세"
        Me.chk비과세1.Visible = False
        '
        'chk거래품목
        '
        Me.chk거래품목.BackColor = System.Drawing.Color.Transparent
        Me.chk거래품목.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk거래품목.ForeColor = System.Drawing.Color.Blue
        Me.chk거래품목.Location = New System.Drawing.Point(640, 320)
        Me.chk거래품목.Name = "chk거래품목"
        Me.chk거래품목.Size = New System.Drawing.Size(128, 24)
        Me.chk거래품목.TabIndex = 62
        Me.chk거래품목.Text = "거래품목 사용"
        Me.chk거래품목.Visible = False
        '
        'lb대표자성명
        '
        Me.lb대표자성명.BackColor = System.Drawing.Color.Transparent
        Me.lb대표자성명.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb대표자성명.Location = New System.Drawing.Point(700, 136)
        Me.lb대표자성명.Name = "lb대표자성명"
        Me.lb대표자성명.Size = New System.Drawing.Size(108, 36)
        Me.lb대표자성명.TabIndex = 6
        Me.lb대표자성명.Text = "홍길동"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("굴림체", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(28, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 24)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "(매입)"
        '
        'lb상호
        '
        Me.lb상호.BackColor = System.Drawing.Color.Transparent
        Me.lb상호.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb상호.Location = New System.Drawing.Point(488, 136)
        Me.lb상호.Name = "lb상호"
        Me.lb상호.Size = New System.Drawing.Size(180, 36)
        Me.lb상호.TabIndex = 5
        Me.lb상호.Text = "(주)샘플상사"
        '
        'rb영수
        '
        Me.rb영수.BackColor = System.Drawing.Color.Transparent
        Me.rb영수.Font = New System.Drawing.Font("굴림체", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.rb영수.Location = New System.Drawing.Point(632, 572)
        Me.rb영수.Name = "rb영수"
        Me.rb영수.Size = New System.Drawing.Size(60, 24)
        Me.rb영수.TabIndex = 54
        Me.rb영수.TabStop = True
        Me.rb영수.Text = "영수"
        '
        'ed월일1
        '
        Me.ed월일1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed월일1.Location = New System.Drawing.Point(8, 384)
        Me.ed월일1.Name = "ed월일1"
        Me.ed월일1.Size = New System.Drawing.Size(60, 21)
        Me.ed월일1.TabIndex = 21
        Me.ed월일1.Text = "TextBox1"
        '
        'ed품목1
        '
        Me.ed품목1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed품목1.Location = New System.Drawing.Point(72, 384)
        Me.ed품목1.MaxLength = 128
        Me.ed품목1.Name = "ed품목1"
        Me.ed품목1.Size = New System.Drawing.Size(188, 21)
        Me.ed품목1.TabIndex = 22
        Me.ed품목1.Text = "TextBox1"
        '
        'ed수량1
        '
        Me.ed수량1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed수량1.Location = New System.Drawing.Point(340, 384)
        Me.ed수량1.Name = "ed수량1"
        Me.ed수량1.Size = New System.Drawing.Size(60, 21)
        Me.ed수량1.TabIndex = 24
        Me.ed수량1.Text = "TextBox1"
        Me.ed수량1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed합계공급가액
        '
        Me.ed합계공급가액.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed합계공급가액.Font = New System.Drawing.Font("돋움", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed합계공급가액.Location = New System.Drawing.Point(132, 312)
        Me.ed합계공급가액.Name = "ed합계공급가액"
        Me.ed합계공급가액.ReadOnly = True
        Me.ed합계공급가액.Size = New System.Drawing.Size(260, 29)
        Me.ed합계공급가액.TabIndex = 18
        Me.ed합계공급가액.TabStop = False
        Me.ed합계공급가액.Text = "12,345,678,012"
        Me.ed합계공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed합계세액
        '
        Me.ed합계세액.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed합계세액.Font = New System.Drawing.Font("돋움", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed합계세액.Location = New System.Drawing.Point(396, 312)
        Me.ed합계세액.Name = "ed합계세액"
        Me.ed합계세액.ReadOnly = True
        Me.ed합계세액.Size = New System.Drawing.Size(232, 29)
        Me.ed합계세액.TabIndex = 19
        Me.ed합계세액.TabStop = False
        Me.ed합계세액.Text = "12,345,678,012"
        Me.ed합계세액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed단가1
        '
        Me.ed단가1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed단가1.Location = New System.Drawing.Point(404, 384)
        Me.ed단가1.Name = "ed단가1"
        Me.ed단가1.Size = New System.Drawing.Size(84, 21)
        Me.ed단가1.TabIndex = 25
        Me.ed단가1.Text = "1,234,567,890"
        Me.ed단가1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed합계금액
        '
        Me.ed합계금액.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed합계금액.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed합계금액.Location = New System.Drawing.Point(4, 580)
        Me.ed합계금액.MaxLength = 17
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.Size = New System.Drawing.Size(116, 26)
        Me.ed합계금액.TabIndex = 49
        Me.ed합계금액.Text = "12,345,678,012"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed비고
        '
        Me.ed비고.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed비고.Location = New System.Drawing.Point(640, 292)
        Me.ed비고.MaxLength = 50
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(164, 21)
        Me.ed비고.TabIndex = 20
        Me.ed비고.Text = ""
        '
        'rb청구
        '
        Me.rb청구.BackColor = System.Drawing.Color.Transparent
        Me.rb청구.Font = New System.Drawing.Font("굴림체", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.rb청구.Location = New System.Drawing.Point(704, 572)
        Me.rb청구.Name = "rb청구"
        Me.rb청구.Size = New System.Drawing.Size(60, 24)
        Me.rb청구.TabIndex = 55
        Me.rb청구.TabStop = True
        Me.rb청구.Text = "청구"
        '
        'ed년월일
        '
        Me.ed년월일.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed년월일.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed년월일.Location = New System.Drawing.Point(8, 312)
        Me.ed년월일.MaxLength = 8
        Me.ed년월일.Name = "ed년월일"
        Me.ed년월일.Size = New System.Drawing.Size(92, 29)
        Me.ed년월일.TabIndex = 16
        Me.ed년월일.Text = "050421"
        '
        'ed규격1
        '
        Me.ed규격1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed규격1.Location = New System.Drawing.Point(264, 384)
        Me.ed규격1.MaxLength = 128
        Me.ed규격1.Name = "ed규격1"
        Me.ed규격1.Size = New System.Drawing.Size(68, 21)
        Me.ed규격1.TabIndex = 23
        Me.ed규격1.Text = "TextBox1"
        '
        'ed사업자번호
        '
        Me.ed사업자번호.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed사업자번호.Font = New System.Drawing.Font("굴림", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed사업자번호.Location = New System.Drawing.Point(88, 92)
        Me.ed사업자번호.MaxLength = 12
        Me.ed사업자번호.Name = "ed사업자번호"
        Me.ed사업자번호.Size = New System.Drawing.Size(316, 32)
        Me.ed사업자번호.TabIndex = 10
        Me.ed사업자번호.Text = "TextBox1"
        '
        'ed상호
        '
        Me.ed상호.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed상호.Font = New System.Drawing.Font("굴림체", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed상호.Location = New System.Drawing.Point(88, 140)
        Me.ed상호.MaxLength = 50
        Me.ed상호.Name = "ed상호"
        Me.ed상호.Size = New System.Drawing.Size(184, 25)
        Me.ed상호.TabIndex = 11
        Me.ed상호.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed상호, "검색할 상호를 입력한 후 엔터키를 누르십시오.")
        '
        'ed대표자성명
        '
        Me.ed대표자성명.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed대표자성명.Font = New System.Drawing.Font("굴림체", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed대표자성명.Location = New System.Drawing.Point(300, 140)
        Me.ed대표자성명.MaxLength = 32
        Me.ed대표자성명.Name = "ed대표자성명"
        Me.ed대표자성명.Size = New System.Drawing.Size(104, 25)
        Me.ed대표자성명.TabIndex = 12
        Me.ed대표자성명.Text = "TextBox1"
        '
        'ed사업장주소
        '
        Me.ed사업장주소.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed사업장주소.Font = New System.Drawing.Font("굴림체", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed사업장주소.Location = New System.Drawing.Point(88, 184)
        Me.ed사업장주소.MaxLength = 255
        Me.ed사업장주소.Name = "ed사업장주소"
        Me.ed사업장주소.Size = New System.Drawing.Size(316, 25)
        Me.ed사업장주소.TabIndex = 13
        Me.ed사업장주소.Text = "TextBox1"
        '
        'ed업태
        '
        Me.ed업태.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed업태.Font = New System.Drawing.Font("굴림체", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed업태.Location = New System.Drawing.Point(88, 228)
        Me.ed업태.MaxLength = 50
        Me.ed업태.Name = "ed업태"
        Me.ed업태.Size = New System.Drawing.Size(156, 25)
        Me.ed업태.TabIndex = 14
        Me.ed업태.Text = "TextBox1"
        '
        'ed종목
        '
        Me.ed종목.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed종목.Font = New System.Drawing.Font("굴림체", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed종목.Location = New System.Drawing.Point(272, 228)
        Me.ed종목.MaxLength = 255
        Me.ed종목.Name = "ed종목"
        Me.ed종목.Size = New System.Drawing.Size(132, 25)
        Me.ed종목.TabIndex = 15
        Me.ed종목.Text = "TextBox1"
        '
        'ed거래처코드
        '
        Me.ed거래처코드.Location = New System.Drawing.Point(384, 12)
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.ReadOnly = True
        Me.ed거래처코드.Size = New System.Drawing.Size(136, 21)
        Me.ed거래처코드.TabIndex = 1
        Me.ed거래처코드.TabStop = False
        Me.ed거래처코드.Text = "TextBox1"
        Me.ed거래처코드.Visible = False
        '
        'ed공급가액1
        '
        Me.ed공급가액1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed공급가액1.Location = New System.Drawing.Point(504, 384)
        Me.ed공급가액1.Name = "ed공급가액1"
        Me.ed공급가액1.Size = New System.Drawing.Size(120, 21)
        Me.ed공급가액1.TabIndex = 26
        Me.ed공급가액1.Text = "1,234,567,890"
        Me.ed공급가액1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed세액1
        '
        Me.ed세액1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed세액1.Location = New System.Drawing.Point(628, 384)
        Me.ed세액1.Name = "ed세액1"
        Me.ed세액1.Size = New System.Drawing.Size(96, 21)
        Me.ed세액1.TabIndex = 27
        Me.ed세액1.Text = "1,234,567,890"
        Me.ed세액1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed공란수
        '
        Me.ed공란수.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed공란수.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed공란수.Location = New System.Drawing.Point(104, 312)
        Me.ed공란수.Name = "ed공란수"
        Me.ed공란수.ReadOnly = True
        Me.ed공란수.Size = New System.Drawing.Size(24, 29)
        Me.ed공란수.TabIndex = 17
        Me.ed공란수.TabStop = False
        Me.ed공란수.Text = "9"
        '
        'lb사업자번호
        '
        Me.lb사업자번호.BackColor = System.Drawing.Color.Transparent
        Me.lb사업자번호.Font = New System.Drawing.Font("돋움", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb사업자번호.Location = New System.Drawing.Point(488, 96)
        Me.lb사업자번호.Name = "lb사업자번호"
        Me.lb사업자번호.Size = New System.Drawing.Size(312, 24)
        Me.lb사업자번호.TabIndex = 4
        Me.lb사업자번호.Text = "123-12-12345"
        '
        'lb사업장주소
        '
        Me.lb사업장주소.BackColor = System.Drawing.Color.Transparent
        Me.lb사업장주소.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb사업장주소.Location = New System.Drawing.Point(484, 176)
        Me.lb사업장주소.Name = "lb사업장주소"
        Me.lb사업장주소.Size = New System.Drawing.Size(316, 44)
        Me.lb사업장주소.TabIndex = 7
        Me.lb사업장주소.Text = "서울 예시구 예시로1 "
        '
        'lb업태
        '
        Me.lb업태.BackColor = System.Drawing.Color.Transparent
        Me.lb업태.Font = New System.Drawing.Font("돋움", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb업태.Location = New System.Drawing.Point(484, 220)
        Me.lb업태.Name = "lb업태"
        Me.lb업태.Size = New System.Drawing.Size(156, 40)
        Me.lb업태.TabIndex = 8
        Me.lb업태.Text = "도소매"
        '
        'lb종목
        '
        Me.lb종목.BackColor = System.Drawing.Color.Transparent
        Me.lb종목.Font = New System.Drawing.Font("돋움", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb종목.Location = New System.Drawing.Point(672, 220)
        Me.lb종목.Name = "lb종목"
        Me.lb종목.Size = New System.Drawing.Size(132, 40)
        Me.lb종목.TabIndex = 9
        Me.lb종목.Text = "컴퓨터및주변기기"
        '
        'ed책번호_권
        '
        Me.ed책번호_권.Location = New System.Drawing.Point(608, 16)
        Me.ed책번호_권.MaxLength = 6
        Me.ed책번호_권.Name = "ed책번호_권"
        Me.ed책번호_권.Size = New System.Drawing.Size(68, 21)
        Me.ed책번호_권.TabIndex = 1
        Me.ed책번호_권.Text = "TextBox1"
        '
        'ed책번호_호
        '
        Me.ed책번호_호.Location = New System.Drawing.Point(716, 16)
        Me.ed책번호_호.MaxLength = 6
        Me.ed책번호_호.Name = "ed책번호_호"
        Me.ed책번호_호.Size = New System.Drawing.Size(68, 21)
        Me.ed책번호_호.TabIndex = 2
        Me.ed책번호_호.Text = "TextBox1"
        '
        'ed일련번호
        '
        Me.ed일련번호.Location = New System.Drawing.Point(608, 56)
        Me.ed일련번호.MaxLength = 6
        Me.ed일련번호.Name = "ed일련번호"
        Me.ed일련번호.Size = New System.Drawing.Size(192, 21)
        Me.ed일련번호.TabIndex = 3
        Me.ed일련번호.Text = "TextBox1"
        '
        'ed현금
        '
        Me.ed현금.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed현금.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed현금.Location = New System.Drawing.Point(124, 580)
        Me.ed현금.MaxLength = 17
        Me.ed현금.Name = "ed현금"
        Me.ed현금.Size = New System.Drawing.Size(116, 26)
        Me.ed현금.TabIndex = 50
        Me.ed현금.Text = "12,345,678,012"
        Me.ed현금.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed수표
        '
        Me.ed수표.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed수표.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed수표.Location = New System.Drawing.Point(244, 580)
        Me.ed수표.MaxLength = 17
        Me.ed수표.Name = "ed수표"
        Me.ed수표.Size = New System.Drawing.Size(116, 26)
        Me.ed수표.TabIndex = 51
        Me.ed수표.Text = "12,345,678,012"
        Me.ed수표.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed어음
        '
        Me.ed어음.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed어음.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed어음.Location = New System.Drawing.Point(364, 580)
        Me.ed어음.MaxLength = 17
        Me.ed어음.Name = "ed어음"
        Me.ed어음.Size = New System.Drawing.Size(116, 26)
        Me.ed어음.TabIndex = 52
        Me.ed어음.Text = "12,345,678,012"
        Me.ed어음.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed외상미수금
        '
        Me.ed외상미수금.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed외상미수금.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed외상미수금.Location = New System.Drawing.Point(484, 580)
        Me.ed외상미수금.MaxLength = 17
        Me.ed외상미수금.Name = "ed외상미수금"
        Me.ed외상미수금.Size = New System.Drawing.Size(116, 26)
        Me.ed외상미수금.TabIndex = 53
        Me.ed외상미수금.Text = "12,345,678,012"
        Me.ed외상미수금.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed공급가액2
        '
        Me.ed공급가액2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed공급가액2.Location = New System.Drawing.Point(504, 428)
        Me.ed공급가액2.Name = "ed공급가액2"
        Me.ed공급가액2.Size = New System.Drawing.Size(120, 21)
        Me.ed공급가액2.TabIndex = 33
        Me.ed공급가액2.Text = "1,234,567,890"
        Me.ed공급가액2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed단가2
        '
        Me.ed단가2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed단가2.Location = New System.Drawing.Point(404, 428)
        Me.ed단가2.Name = "ed단가2"
        Me.ed단가2.Size = New System.Drawing.Size(84, 21)
        Me.ed단가2.TabIndex = 32
        Me.ed단가2.Text = "1,234,567,890"
        Me.ed단가2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed월일2
        '
        Me.ed월일2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed월일2.Location = New System.Drawing.Point(8, 428)
        Me.ed월일2.MaxLength = 4
        Me.ed월일2.Name = "ed월일2"
        Me.ed월일2.Size = New System.Drawing.Size(60, 21)
        Me.ed월일2.TabIndex = 28
        Me.ed월일2.Text = "TextBox1"
        '
        'ed규격2
        '
        Me.ed규격2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed규격2.Location = New System.Drawing.Point(264, 428)
        Me.ed규격2.MaxLength = 128
        Me.ed규격2.Name = "ed규격2"
        Me.ed규격2.Size = New System.Drawing.Size(68, 21)
        Me.ed규격2.TabIndex = 30
        Me.ed규격2.Text = "TextBox1"
        '
        'ed세액2
        '
        Me.ed세액2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed세액2.Location = New System.Drawing.Point(628, 428)
        Me.ed세액2.Name = "ed세액2"
        Me.ed세액2.Size = New System.Drawing.Size(96, 21)
        Me.ed세액2.TabIndex = 34
        Me.ed세액2.Text = "1,234,567,890"
        Me.ed세액2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed수량2
        '
        Me.ed수량2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed수량2.Location = New System.Drawing.Point(340, 428)
        Me.ed수량2.Name = "ed수량2"
        Me.ed수량2.Size = New System.Drawing.Size(60, 21)
        Me.ed수량2.TabIndex = 31
        Me.ed수량2.Text = "TextBox1"
        Me.ed수량2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed품목2
        '
        Me.ed품목2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed품목2.Location = New System.Drawing.Point(72, 428)
        Me.ed품목2.MaxLength = 128
        Me.ed품목2.Name = "ed품목2"
        Me.ed품목2.Size = New System.Drawing.Size(188, 21)
        Me.ed품목2.TabIndex = 29
        Me.ed품목2.Text = "TextBox1"
        '
        'ed공급가액3
        '
        Me.ed공급가액3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed공급가액3.Location = New System.Drawing.Point(504, 472)
        Me.ed공급가액3.Name = "ed공급가액3"
        Me.ed공급가액3.Size = New System.Drawing.Size(120, 21)
        Me.ed공급가액3.TabIndex = 40
        Me.ed공급가액3.Text = "1,234,567,890"
        Me.ed공급가액3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed단가3
        '
        Me.ed단가3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed단가3.Location = New System.Drawing.Point(404, 472)
        Me.ed단가3.Name = "ed단가3"
        Me.ed단가3.Size = New System.Drawing.Size(84, 21)
        Me.ed단가3.TabIndex = 39
        Me.ed단가3.Text = "1,234,567,890"
        Me.ed단가3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed월일3
        '
        Me.ed월일3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed월일3.Location = New System.Drawing.Point(8, 472)
        Me.ed월일3.MaxLength = 4
        Me.ed월일3.Name = "ed월일3"
        Me.ed월일3.Size = New System.Drawing.Size(60, 21)
        Me.ed월일3.TabIndex = 35
        Me.ed월일3.Text = "TextBox1"
        '
        'ed규격3
        '
        Me.ed규격3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed규격3.Location = New System.Drawing.Point(264, 472)
        Me.ed규격3.MaxLength = 128
        Me.ed규격3.Name = "ed규격3"
        Me.ed규격3.Size = New System.Drawing.Size(68, 21)
        Me.ed규격3.TabIndex = 37
        Me.ed규격3.Text = "TextBox1"
        '
        'ed세액3
        '
        Me.ed세액3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed세액3.Location = New System.Drawing.Point(628, 472)
        Me.ed세액3.Name = "ed세액3"
        Me.ed세액3.Size = New System.Drawing.Size(96, 21)
        Me.ed세액3.TabIndex = 41
        Me.ed세액3.Text = "1,234,567,890"
        Me.ed세액3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed수량3
        '
        Me.ed수량3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed수량3.Location = New System.Drawing.Point(340, 472)
        Me.ed수량3.Name = "ed수량3"
        Me.ed수량3.Size = New System.Drawing.Size(60, 21)
        Me.ed수량3.TabIndex = 38
        Me.ed수량3.Text = "TextBox1"
        Me.ed수량3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed품목3
        '
        Me.ed품목3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed품목3.Location = New System.Drawing.Point(72, 472)
        Me.ed품목3.MaxLength = 128
        Me.ed품목3.Name = "ed품목3"
        Me.ed품목3.Size = New System.Drawing.Size(188, 21)
        Me.ed품목3.TabIndex = 36
        Me.ed품목3.Text = "TextBox1"
        '
        'ed공급가액4
        '
        Me.ed공급가액4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed공급가액4.Location = New System.Drawing.Point(504, 516)
        Me.ed공급가액4.Name = "ed공급가액4"
        Me.ed공급가액4.Size = New System.Drawing.Size(120, 21)
        Me.ed공급가액4.TabIndex = 47
        Me.ed공급가액4.Text = "1,234,567,890"
        Me.ed공급가액4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed월일4
        '
        Me.ed월일4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed월일4.Location = New System.Drawing.Point(8, 516)
        Me.ed월일4.MaxLength = 4
        Me.ed월일4.Name = "ed월일4"
        Me.ed월일4.Size = New System.Drawing.Size(60, 21)
        Me.ed월일4.TabIndex = 42
        Me.ed월일4.Text = "TextBox1"
        '
        'ed세액4
        '
        Me.ed세액4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed세액4.Location = New System.Drawing.Point(628, 516)
        Me.ed세액4.Name = "ed세액4"
        Me.ed세액4.Size = New System.Drawing.Size(96, 21)
        Me.ed세액4.TabIndex = 48
        Me.ed세액4.Text = "1,234,567,890"
        Me.ed세액4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed품목4
        '
        Me.ed품목4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed품목4.Location = New System.Drawing.Point(72, 516)
        Me.ed품목4.MaxLength = 128
        Me.ed품목4.Name = "ed품목4"
        Me.ed품목4.Size = New System.Drawing.Size(188, 21)
        Me.ed품목4.TabIndex = 43
        Me.ed품목4.Text = "TextBox1"
        '
        'ed수량4
        '
        Me.ed수량4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed수량4.Location = New System.Drawing.Point(340, 516)
        Me.ed수량4.Name = "ed수량4"
        Me.ed수량4.Size = New System.Drawing.Size(60, 21)
        Me.ed수량4.TabIndex = 45
        Me.ed수량4.Text = "TextBox1"
        Me.ed수량4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed규격4
        '
        Me.ed규격4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed규격4.Location = New System.Drawing.Point(264, 516)
        Me.ed규격4.MaxLength = 128
        Me.ed규격4.Name = "ed규격4"
        Me.ed규격4.Size = New System.Drawing.Size(68, 21)
        Me.ed규격4.TabIndex = 44
        Me.ed규격4.Text = "TextBox1"
        '
        'ed단가4
        '
        Me.ed단가4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed단가4.Location = New System.Drawing.Point(404, 516)
        Me.ed단가4.Name = "ed단가4"
        Me.ed단가4.Size = New System.Drawing.Size(84, 21)
        Me.ed단가4.TabIndex = 46
        Me.ed단가4.Text = "1,234,567,890"
        Me.ed단가4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk비과세2
        '
        Me.chk비과세2.BackColor = System.Drawing.Color.Transparent
        Me.chk비과세2.ForeColor = System.Drawing.Color.Blue
        Me.chk비과세2.Location = New System.Drawing.Point(732, 428)
        Me.chk비과세2.Name = "chk비과세2"
        Me.chk비과세2.Size = New System.Drawing.Size(64, 24)
        Me.chk비과세2.TabIndex = 63
        Me.chk비과세2.Text = "비과세"
        Me.chk비과세2.Visible = False
        '
        'chk비과세3
        '
        Me.chk비과세3.BackColor = System.Drawing.Color.Transparent
        Me.chk비과세3.ForeColor = System.Drawing.Color.Blue
        Me.chk비과세3.Location = New System.Drawing.Point(732, 472)
        Me.chk비과세3.Name = "chk비과세3"
        Me.chk비과세3.Size = New System.Drawing.Size(64, 24)
        Me.chk비과세3.TabIndex = 63
        Me.chk비과세3.Text = "비과세"
        Me.chk비과세3.Visible = False
        '
        'chk비과세4
        '
        Me.chk비과세4.BackColor = System.Drawing.Color.Transparent
        Me.chk비과세4.ForeColor = System.Drawing.Color.Blue
        Me.chk비과세4.Location = New System.Drawing.Point(732, 512)
        Me.chk비과세4.Name = "chk비과세4"
        Me.chk비과세4.Size = New System.Drawing.Size(64, 24)
        Me.chk비과세4.TabIndex = 63
        Me.chk비과세4.Text = "비과세"
        Me.chk비과세4.Visible = False
        '
        'dlgPrintPreview
        '
        Me.dlgPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.dlgPrintPreview.Enabled = True
        Me.dlgPrintPreview.Icon = CType(resources.GetObject("dlgPrintPreview.Icon"), System.Drawing.Icon)
        Me.dlgPrintPreview.Location = New System.Drawing.Point(218, 6)
        Me.dlgPrintPreview.MinimumSize = New System.Drawing.Size(375, 250)
        Me.dlgPrintPreview.Name = "dlgPrintPreview"
        Me.dlgPrintPreview.TransparencyKey = System.Drawing.Color.Empty
        Me.dlgPrintPreview.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'TaxInvoiceForm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(814, 683)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TaxInvoiceForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2107-매입세금계산서 등록"
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
