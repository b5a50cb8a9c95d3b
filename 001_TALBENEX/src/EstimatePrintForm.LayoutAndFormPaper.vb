Partial Public Class EstimatePrintForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_bDoEvents = False
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not during finalization.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
            ' Every Font member declared in this class is in this array (24 of them). A font added
            ' to the members must be added here as well, or its handle is held until finalization.
            For Each f As System.Drawing.Font In New System.Drawing.Font() {font제목, font출력일시, font상단주석, font전표종류, font거래일자, font결제방법, _
                    font거래처명, font거래처전화, font거래처주소, font상호, font주소, font대표자, font전화팩스, font합계금액, font상품제목, font공급가액, _
                    font영수청구, font외상잔액, font하단전달사항, font하단주석, font하단내부전달, font고객담당자, font작업자, font만상}
                f.Dispose()
            Next
        End If
        ' The base Dispose runs last, after this class has released its own components and fonts.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed거래처코드 = New System.Windows.Forms.TextBox
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.ed전화 = New System.Windows.Forms.TextBox
        Me.ed긴급전화 = New System.Windows.Forms.TextBox
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.btn미리보기 = New System.Windows.Forms.Button
        Me.btn인쇄 = New System.Windows.Forms.Button
        Me.btn닫기 = New System.Windows.Forms.Button
        Me.pic견적서 = New System.Windows.Forms.PictureBox
        Me.spread견적서 = New FarPoint.Win.Spread.FpSpread
        Me.spread견적서_품목리스트 = New FarPoint.Win.Spread.SheetView
        Me.spread견적서인쇄 = New FarPoint.Win.Spread.FpSpread
        Me.spread견적서인쇄_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.Text = "거래처코드"
        '
        'ed거래처코드
        '
        Me.ed거래처코드.Location = New System.Drawing.Point(84, 8)
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.ReadOnly = True
        Me.ed거래처코드.Size = New System.Drawing.Size(200, 21)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.Text = "거래처명"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(84, 32)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.ReadOnly = True
        Me.ed거래처명.Size = New System.Drawing.Size(200, 21)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.Text = "전화"
        '
        'ed전화
        '
        Me.ed전화.Location = New System.Drawing.Point(84, 56)
        Me.ed전화.Name = "ed전화"
        Me.ed전화.ReadOnly = True
        Me.ed전화.Size = New System.Drawing.Size(200, 21)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.Text = "긴급전화"
        '
        'ed긴급전화
        '
        Me.ed긴급전화.Location = New System.Drawing.Point(84, 80)
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.ReadOnly = True
        Me.ed긴급전화.Size = New System.Drawing.Size(200, 21)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.Text = "주소"
        '
        'ed주소
        '
        Me.ed주소.Location = New System.Drawing.Point(84, 104)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.ReadOnly = True
        Me.ed주소.Size = New System.Drawing.Size(420, 21)
        '
        'btn미리보기
        '
        Me.btn미리보기.Location = New System.Drawing.Point(520, 8)
        Me.btn미리보기.Name = "btn미리보기"
        Me.btn미리보기.Size = New System.Drawing.Size(80, 26)
        Me.btn미리보기.Text = "미리보기"
        '
        'btn인쇄
        '
        Me.btn인쇄.Location = New System.Drawing.Point(604, 8)
        Me.btn인쇄.Name = "btn인쇄"
        Me.btn인쇄.Size = New System.Drawing.Size(80, 26)
        Me.btn인쇄.Text = "인쇄"
        '
        'btn닫기
        '
        Me.btn닫기.Location = New System.Drawing.Point(688, 8)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(80, 26)
        Me.btn닫기.Text = "닫기"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ed거래처코드)
        Me.Panel1.Controls.Add(Me.ed거래처명)
        Me.Panel1.Controls.Add(Me.ed전화)
        Me.Panel1.Controls.Add(Me.ed긴급전화)
        Me.Panel1.Controls.Add(Me.ed주소)
        Me.Panel1.Controls.Add(Me.btn미리보기)
        Me.Panel1.Controls.Add(Me.btn인쇄)
        Me.Panel1.Controls.Add(Me.btn닫기)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 132)
        '
        'pic견적서: 견적서 인쇄의 제목 그림
        '
        Me.pic견적서.Name = "pic견적서"
        Me.pic견적서.Size = New System.Drawing.Size(400, 100)
        Me.pic견적서.Visible = False
        Me.pic견적서.Image = New System.Drawing.Bitmap(400, 100)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(Me.pic견적서.Image)
            g.Clear(System.Drawing.Color.White)
            g.DrawString("견  적  서", New System.Drawing.Font("굴림체", 48, System.Drawing.FontStyle.Bold), System.Drawing.Brushes.Black, 20, 10)
        End Using
        '
        'spread견적서
        '
        Me.spread견적서.Name = "spread견적서"
        Me.spread견적서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread견적서_품목리스트})
        Me.spread견적서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread견적서_품목리스트.SheetName = "Sheet1"
        '
        'spread견적서인쇄
        '
        Me.spread견적서인쇄.Name = "spread견적서인쇄"
        Me.spread견적서인쇄.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread견적서인쇄_Sheet1})
        Me.spread견적서인쇄.Visible = False
        Me.spread견적서인쇄_Sheet1.SheetName = "Sheet1"
        '
        'EstimatePrintForm
        '
        Me.ClientSize = New System.Drawing.Size(792, 473)
        Me.Controls.Add(Me.spread견적서)
        Me.Controls.Add(Me.spread견적서인쇄)
        Me.Controls.Add(Me.pic견적서)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "EstimatePrintForm"
        Me.Text = "1103-견적서 출력"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    Public m_str작업종류 As String = DatabaseManager.cls작업종류.인쇄

    ''' <summary>
    ''' m_견적서출력 supplies the header and footer values that pd1_PrintPage reads on every page: date,
    ''' number, names, phone, fax, totals and bottom-left text.
    ''' </summary>
    Private m_견적서출력 As New cls견적서출력(ScreenId)
    Private m_상품마스터 As New cls상품마스터(ScreenId)
    Private m_전표 As New cls전표(ScreenId)
    Private m_매입매출장 As New cls매입매출장(ScreenId)

    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' When False, pd1_PrintPage prints m_strDemoPrint instead of the customer name, business
    ''' number, company name, representative and address. The seal image file is then looked up
    ''' under that text too.
    ''' </summary>
    Private m_bValidPrint As Boolean = False
    ''' <summary>
    ''' When False, m_strDemoPrint is also drawn in the large font만상 on each page, 80 mm below the
    ''' top.
    ''' </summary>
    Private m_bValidPrint2 As Boolean = False
    Private m_strDemoPrint As String = ""

    ''' <summary>
    ''' This is the page origin added to every position in pd1_PrintPage. It is already in printer
    ''' units, because mm offsets are converted with mm2unit before being added to it.
    ''' </summary>
    Private base_x As Single = 0
    Private base_y As Single = 0

    ''' <summary>
    ''' The font sizes are in millimetres, so printed text keeps the same physical size whatever the
    ''' printer's resolution.
    ''' </summary>
    Private font제목 As New System.Drawing.Font("돋움", 7.0!, FontStyle.Bold, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' This font is shared by the page number and the header line. The header overflow test
    ''' measures with font상단주석, which has the same family, size and style, so the measured width
    ''' matches the drawn text.
    ''' </summary>
    Private font출력일시 As New System.Drawing.Font("굴림", 2.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상단주석 As New System.Drawing.Font("굴림", 2.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font전표종류 As New System.Drawing.Font("굴림", 4.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래일자 As New System.Drawing.Font("굴림", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font결제방법 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래처명 As New System.Drawing.Font("굴림", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font거래처전화 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래처주소 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New System.Drawing.Font("굴림", 4.0!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font주소 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font대표자 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font전화팩스 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font합계금액 As New System.Drawing.Font("돋움", 4.0!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font상품제목 As New System.Drawing.Font("돋움", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font공급가액 As New System.Drawing.Font("굴림", 3.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font영수청구 As New System.Drawing.Font("돋움", 4.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font외상잔액 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단전달사항 As New System.Drawing.Font("바탕", 4.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단주석 As New System.Drawing.Font("돋움", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단내부전달 As New System.Drawing.Font("돋움", 3.5!, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font고객담당자 As New System.Drawing.Font("굴림", 3.0!, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font작업자 As New System.Drawing.Font("굴림", 2.5!, FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' 60 mm bold, used only for the demo text.
    ''' </summary>
    Private font만상 As New System.Drawing.Font("굴림", 60.0!, FontStyle.Bold, GraphicsUnit.Millimeter)

    ''' <summary>
    ''' These are the family names for the fonts pd1_PrintPage creates as it draws: 서체명_레이블 for
    ''' labels and 서체명_데이터 for values.
    ''' </summary>
    Private 서체명_레이블 As String = "돋움"
    Private 서체명_데이터 As String = "굴림"

    ''' <summary>
    ''' Only the value 1 draws the item grid frame and sets the pen and brush colours for the page.
    ''' </summary>
    Private m_nPaperKind As Integer = 1
    ''' <summary>
    ''' This is the index of the next spreadsheet row to print. pd1_PrintPage starts from it and
    ''' stores where it stopped, so it must be 0 when a job begins or the table does not start at
    ''' row 1. page_no likewise must be 1 for page numbering to start at 1.
    ''' </summary>
    Private m_nCurrentRow As Integer = 0
    Private page_no As Integer = 1
    ''' <summary>
    ''' This becomes the print job's DocumentName.
    ''' </summary>
    Private m_str제목 As String = "견적서"

    ''' <summary>
    ''' Sets the printer, colour mode and A4 portrait page on UltraPrintDocument1, then either
    ''' prints at once or opens the preview. In both cases the pages are produced by the document's
    ''' page events.
    ''' </summary>
    Private Sub process인쇄_양식지()
        Try
            With Me.UltraPrintDocument1
                .DocumentName = m_str제목
                With .PrinterSettings
                    ' The quotation printer takes priority and the general report printer is the
                    ' fallback. If neither name is valid, PrinterName is left as it was, so the
                    ' job goes to that printer.
                    If cls인쇄.valid프린터명(Common.g_작업환경.견적서_프린터명) Then
                        .PrinterName = Common.g_작업환경.견적서_프린터명
                    ElseIf cls인쇄.valid프린터명(Common.g_작업환경.일반보고서_프린터명) Then
                        .PrinterName = Common.g_작업환경.일반보고서_프린터명
                    End If

                    ' Colour output is turned on only when the chosen printer reports that it
                    ' supports colour.
                    .DefaultPageSettings.Color = .SupportsColor
                End With
                ' The width 827 is 210 mm / 25.4 × 100 = 826.77, rounded up to whole hundredths of
                ' an inch.
                With .DefaultPageSettings
                    ' The quotation layout is portrait only.
                    .Landscape = False
                    ' PaperSize takes hundredths of an inch. For the height, A4's 297 mm / 25.4 ×
                    ' 100 = 1169.29, kept as the whole number 1169.
                    .PaperSize = New Drawing.Printing.PaperSize("A4", 827, A4_HEIGHT)
                End With
                ' Printing directly and previewing are mutually exclusive. In preview mode nothing
                ' is printed here; output then comes only from the preview window.
                If Not Common.g_작업환경.견적서_b미리보기여부 Then .Print()

            End With

            With Me.PrintPreviewDialog1
                ' The same setting as the print check above, so exactly one of the two paths runs
                ' for each call.
                If Common.g_작업환경.견적서_b미리보기여부 Then
                    ' Maximized gives the full-screen preview. ShowDialog blocks until the preview
                    ' is closed.
                    .WindowState = FormWindowState.Maximized
                    .Document = Me.UltraPrintDocument1
                    .ShowDialog()
                End If
            End With

        Catch ex As System.Exception
            ' Any exception from printer setup, printing or preview is reported here and not
            ' rethrown, so the caller gets no signal that the job failed.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Every layout value in pd1_PrintPage is in millimetres and passes through here before
    ''' drawing. cls작업환경.mm2punit does the actual conversion.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Single) As Single
        mm2unit = cls작업환경.mm2punit(mm)
    End Function
    ''' <summary>
    ''' Inverse of mm2unit: it takes printer units and returns millimetres.
    ''' </summary>
    Private Function unit2mm(ByVal mm As Single) As Single
        unit2mm = cls작업환경.punit2mm(mm)
    End Function

    Private Sub process닫기()
        MyBase.Close()
    End Sub

    ''' <summary>
    ''' This sets the item row height f10 = 2 + 3 + 2 = 7 mm and the line step for wrapped names.
    ''' Rows per page are CInt(145 / 7) = CInt(20.71) = 21, so the grid is 147 mm deep and ends at
    ''' 90 + 147 = 237 mm, with the bottom block at 238 mm.
    ''' </summary>
    Private FSIZE_품명 As Double = 3
    ' 수량 - 2.5
    Private FSIZE_수량 As Double = 2.5
    Private FSIZE_단가 As Double = 3
    Private FSIZE_금액 As Double = 3
End Class
