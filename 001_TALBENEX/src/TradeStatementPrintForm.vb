' Prepares one trade statement for printing and, depending on settings, e-mail. Callers hand over
' the statement with set거래명세서, which copies it and fills extra fields from the customer master.
' initMe then checks the e-mail addresses and runs initforms. initforms sets up the grid and the
' print events, loads item rows into spread거래명세서, posts an HTML copy to a mail endpoint, and
' prints. m_b출력여부 decides whether the print branch runs. The voucher type decides which fee rows
' are appended, each with its own VAT calculation.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread


Partial Public Class TradeStatementPrintForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btn인쇄 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn닫기 As System.Windows.Forms.Button
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents ed긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents spread거래명세서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread거래명세서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread거래명세서인쇄 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread거래명세서인쇄_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btn미리보기 As System.Windows.Forms.Button

#Region " 상수 "
    Public Const SCR_ID As String = "2105-거래명세서 인쇄"

#End Region

#Region " 객체 "
#End Region

#Region " 인쇄 관련 변수 "


#End Region

#Region " A4용지 사이즈 "
    Public Const A4_WIDTH As Integer = 827      'A4 WIDTH(PIXEL)
    Public Const A4_HEIGHT As Integer = 1169    'A4 HEIGHT(PIXEL)
    Private m_str인감File As String
    Private m_img인감 As System.Drawing.Image
#End Region

#Region " 테이블 구조 "
#Region "  헤더 부분 "

#Region "  상단 부분 "

    ''' <summary>
    ''' Font size constants for the header, item and footer areas of the printed sheet, grouped by
    ''' the region that uses them.
    ''' </summary>
    Private Const FSIZE_제목 As Int32 = 7
    Private Const FSIZE_출력일시 As Double = 2.5
    Private Const FSIZE_상단주석 As Double = 2.5
    Private Const FSIZE_전표종류 As Int32 = 4
    Private Const FSIZE_거래일자 As Double = 3.5
    Private Const FSIZE_결제방법 As Int32 = 3
    Private Const FSIZE_거래처명 As Double = 3.5
    Private Const FSIZE_거래처전화 As Int32 = 3
    Private Const FSIZE_거래처주소 As Int32 = 3
    Private Const FSIZE_등록번호 As Int32 = 5
    Private Const FSIZE_상호 As Int32 = 4
    Private Const FSIZE_주소 As Int32 = 3
    Private Const FSIZE_대표자 As Int32 = 3
    Private Const FSIZE_전화팩스 As Int32 = 3
    Private Const FSIZE_합계금액 As Int32 = 5

#End Region

#Region "  품목 리스트 부분 "
    Private Const FSIZE_상품제목 As Double = 3.5
    Private Const FSIZE_공급가액 As Double = 3.5
#End Region

#Region "  하단 부분 "

    Private Const FSIZE_영수청구 As Int32 = 4
    Private Const FSIZE_외상잔액 As Int32 = 3
    Private Const FSIZE_하단전달사항 As Int32 = 4
    Private Const FSIZE_하단주석 As Int32 = 3
    Private Const FSIZE_하단내부전달 As Double = 3.5
    Private Const FSIZE_고객담당자 As Int32 = 3
    Private Const FSIZE_작업자 As Double = 2.5

#End Region

    '인쇄 폰트들
    Private Const FSIZE_다음페이지 As Int32 = 4

    Private font품명 As Font
    Private font수량 As Font
    Private font단가 As Font
    Private font금액 As Font

#End Region
#End Region

#Region " 열거형 "
    ''' <summary>
    ''' The numeric values of these constants become the members of PAPER_KIND, so the enum and the
    ''' constants must stay in step.
    ''' </summary>
    Private Const 백지 As Integer = 1
    Private Const 양식지 As Integer = 2
    Private Const 양식지_가로 As Integer = 3
    Private Const 양식지_2012 As Integer = 4

    ' m_nPaperKind의 용지 종류: 백지, 양식지, 양식지 가로형, 2012년 양식지
    Private Enum PAPER_KIND
        NOM1 = 백지
        NOM2 = 양식지
        B7W = 양식지_가로
        B6 = 양식지_2012
    End Enum
#End Region

#Region " 변수 "
    Private m_수량합계 As Double

#End Region

#Region " 코드상수 "

#Region "  헤더 부분 "

#Region " 상단 "
    Public Const COL_인쇄시간 As Integer = 0
    Public Const ROW_인쇄시간 As Integer = 0
    Public Const COL_제목 As Integer = 3
    Public Const ROW_제목 As Integer = 2
    Public Const COL_거래일자 As Integer = 0
    Public Const ROW_거래일자 As Integer = 3
    Public Const COL_거래처명 As Integer = 0
    Public Const ROW_거래처명 As Integer = 4
    Public Const COL_거래처전화 As Integer = 0
    Public Const ROW_거래처전화 As Integer = 5
    Public Const COL_거래처주소 As Integer = 0
    Public Const ROW_거래처주소 As Integer = 6
    Public Const COL_공급자상호 As Integer = 5
    Public Const ROW_공급자상호 As Integer = 3
    Public Const COL_공급자주소 As Integer = 5
    Public Const ROW_공급자주소 As Integer = 4
    Public Const COL_공급자대표 As Integer = 5
    Public Const ROW_공급자대표 As Integer = 6
    Public Const COL_공급자전화 As Integer = 5
    Public Const ROW_공급자전화 As Integer = 7
#End Region

#End Region

#Region "  품목 리스트 부분 "
    Public Const COL_일금 As Integer = 0
    Public Const ROW_일금 As Integer = 8
    ''' <summary>
    ''' Item rows start at row 10 and a page holds ROW_DATA_COUNT (25) of them, so the last item row
    ''' is 34 and the total row ROW_합계금액 (35) follows directly; changing either constant shifts the
    ''' footer rows too.
    ''' </summary>
    Public Const ROW_상품 As Integer = 10
    Public Const COL_품명 As Integer = 0
    Public Const COL_수량 As Integer = 5
    Public Const COL_단가 As Integer = 6
    Public Const COL_금액 As Integer = 7
    Public Const COL_NEXT As Integer = 11

    Public Const ROW_DATA_COUNT As Integer = 25

#End Region

#Region "  합계 금액 부분 "
    Public Const COL_합계금액 As Integer = 7
    Public Const ROW_합계금액 As Integer = 35
#End Region

#Region "  하단 부분 "
    Public Const COL_담당자_전자우편 As Integer = 1
    Public Const ROW_담당자_전자우편 As Integer = 38
    Public Const COL_주석1 As Integer = 0
    Public Const COL_주석2 As Integer = 0
    Public Const ROW_주석1 As Integer = 39
    Public Const ROW_주석2 As Integer = 40

#End Region

    ''' <summary>
    ''' The printed layout is 45 rows by 19 columns; the row and column constants above must stay
    ''' inside these bounds.
    ''' </summary>
    Public Const ROW_COUNT As Integer = 45
    Public Const COL_COUNT As Integer = 19

    Public Const HGT_제목 As Integer = 28
    Public Const HGT_거래처명 As Integer = 22
    Public Const HGT_거래처전화 As Integer = 16
    Public Const HGT_거래처주소 As Integer = 18
    Public Const HGT_일금 As Integer = 26


#End Region

    ''' <summary>
    ''' m_bValidPrint requires a valid key, while m_bValidPrint2 also accepts a company whose
    ''' business number starts with the three characters returned by getZero3.
    ''' </summary>
    Private Sub checkValidPrint()
        m_bValidPrint2 = g_작업환경.환경설정.valid인증키(g_작업환경) Or (Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3())
        m_bValidPrint = g_작업환경.환경설정.valid인증키(g_작업환경)
        m_strDemoPrint = cls환경설정.GetDecodedManSangTable()

    End Sub
    Public Function set프린터명(ByVal str프린터명 As String) As Object
        m_str거래명세서_프린터명 = str프린터명
    End Function
    ''' <summary>
    ''' Returns False and shows the error, rather than throwing, if the copy or the customer master
    ''' read fails.
    ''' </summary>
    Public Function set거래명세서(ByVal 거래명세서 As cls거래명세서) As Boolean
        Dim bReturn As Boolean = True
        Try
            m_cls거래명세서.copyFrom(거래명세서)
            '거래처마스터을 읽어온다.
            Dim cls거래처마스터 As New cls거래처마스터(SCR_ID)
            cls거래처마스터.거래처코드 = 거래명세서.거래처코드
            cls거래처마스터.read레코드()
            ' The shop/building name falls back to the statement's address and is replaced only
            ' when the master holds a non-blank value.
            m_cls거래명세서.상가명_동 = m_cls거래명세서.주소
            If Trim(cls거래처마스터.상가명_동) <> "" Then
                m_cls거래명세서.상가명_동 = Trim(cls거래처마스터.상가명_동)
            End If


            m_cls거래명세서.업태 = Trim(cls거래처마스터.업태)
            m_cls거래명세서.종목 = Trim(cls거래처마스터.업종)
            m_cls거래명세서.전자우편 = Trim(cls거래처마스터.전자우편)
            m_cls거래명세서.담당자전자우편 = Trim(cls거래처마스터.담당자전자우편)

            ' E-mail sending for this customer is enabled only when the master's credit-limit
            ' record stores exactly "1"; any other value, including blank, leaves it False.
            m_cls거래명세서.이메일전송여부 = False
            If cls거래처마스터.여신한도.이메일전송여부 = "1" Then
                m_cls거래명세서.이메일전송여부 = True
            End If
        Catch ex As Exception
            bReturn = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return bReturn
    End Function

#Region " 공통 함수 "


    ''' <summary>
    ''' Row headers on both sheets use word-wrapping text. On the screen sheet, columns 0–14 are
    ''' locked, sortable and vertically centred, and columns 0–7 hold text.
    ''' </summary>
    Private Sub initSpreadFirst()
        Dim i As Int32
        Dim 수량Cell, 단가Cell, 금액Cell As NumberCellType
        Dim txtCell As New TextCellType
        txtCell.WordWrap = True
        수량Cell = New NumberCellType
        금액Cell = New NumberCellType
        단가Cell = New NumberCellType
        cls공통.setNumCellValue(수량Cell, 0)
        cls공통.setNumCellValue_qty(금액Cell, 0)
        cls공통.setNumCellValue_price(단가Cell, 0)
        spread거래명세서.ActiveSheet.RowHeader.DefaultStyle.CellType = txtCell
        spread거래명세서인쇄.ActiveSheet.RowHeader.DefaultStyle.CellType = txtCell
        ' Any column index above 14 keeps its default settings, including the fee rows' VAT column
        ' 12, which is configured only by this loop.
        For i = 0 To 14
            spread거래명세서.ActiveSheet.Columns(i).Locked = True
            spread거래명세서.ActiveSheet.Columns(i).AllowAutoSort = True
            spread거래명세서.ActiveSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center

        Next

        spread거래명세서.ActiveSheet.Columns(0).CellType = txtCell
        spread거래명세서.ActiveSheet.Columns(1).CellType = txtCell
        spread거래명세서.ActiveSheet.Columns(2).CellType = txtCell
        spread거래명세서.ActiveSheet.Columns(3).CellType = txtCell
        spread거래명세서.ActiveSheet.Columns(4).CellType = txtCell
        spread거래명세서.ActiveSheet.Columns(5).CellType = txtCell
        spread거래명세서.ActiveSheet.Columns(6).CellType = txtCell
        spread거래명세서.ActiveSheet.Columns(7).CellType = txtCell

        '금액
        spread거래명세서.ActiveSheet.Columns(8).CellType = 금액Cell

        '단가
        spread거래명세서.ActiveSheet.Columns(9).CellType = 단가Cell

        '수량
        spread거래명세서.ActiveSheet.Columns(10).CellType = 수량Cell

        cls공통.spread키재정의(spread거래명세서, False)

    End Sub

    ''' <summary>
    ''' AddHandler attaches a new subscription on each call, so this must run once per form instance
    ''' or every print event would fire its handler repeatedly.
    ''' </summary>
    Private Sub initPrintDocument()
        With UltraPrintDocument1

            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings

        End With
    End Sub

    ''' <summary>
    ''' The validity flags are set before the grids and the print document are prepared, so they are
    ''' in place before any printing starts.
    ''' </summary>
    Private Sub initFirst()
        Dim tempForm As Form = Me
        cls공통.set윈도우제목(tempForm, SCR_ID)


        checkValidPrint()
        initSpreadFirst()
        initPrintDocument()
    End Sub

    Private Sub initDialogItems()
        With m_cls거래명세서
            Me.ed거래처코드.Text = .거래처코드
            Me.ed거래처명.Text = .거래처명
            Me.ed전화.Text = .전화
            Me.ed긴급전화.Text = .긴급전화
            Me.ed주소.Text = .주소

        End With

    End Sub

    ''' <summary>
    ''' Reads the voucher only when the statement carries a nonzero voucher number, so a statement
    ''' without one never touches m_cls전표.
    ''' </summary>
    Public Function initforms() As Boolean
        Dim bReturn As Boolean = True
        '---------------------------------------------------------
        ' Custom
        '---------------------------------------------------------
        initFirst()
        initDialogItems()
        With m_cls거래명세서
            If .전표번호 <> 0 Then
                m_cls전표.거래일자 = CType(.거래일자, Date)
                m_cls전표.전표번호 = CType(.전표번호, Integer)
                m_cls전표.read레코드()
            End If
        End With

        bReturn = Me.display상품리스트()
        ' If loading the item rows fails, nothing is e-mailed or printed.
        If bReturn = False Then Return False

        ' E-mail is considered only when at least one of the customer's two addresses is
        ' non-blank.
        If Trim(m_cls거래명세서.담당자전자우편) <> "" Or Trim(m_cls거래명세서.전자우편) <> "" Then

            ' And binds tighter than Or, so this reads (not printing And global e-mail setting) Or
            ' (global e-mail setting And customer opted in). With the global setting off, nothing
            ' is sent.
            If m_b출력여부 = False And g_작업환경.거래명세서_b이메일전송여부 Or _
               g_작업환경.거래명세서_b이메일전송여부 And m_cls거래명세서.이메일전송여부 Then


                Dim httpWReq1 As System.Net.HttpWebRequest = Nothing
                Dim httpWReq2 As System.Net.HttpWebRequest = Nothing

                Dim byteArray As Byte()
                Dim requestStream As System.IO.Stream = Nothing
                Dim requestStream2 As System.IO.Stream = Nothing

                Dim enc As New System.Text.UTF8Encoding()
                Dim strReceiver As String

                ' The HTML body is built once and reused for all three posts.
                Dim strHTML As String = getHTMLInvoice()

                Dim strList As String = ""
                Dim b이메일전송여부 As Boolean = False

                Try
                    ' Up to three posts go out: to the customer's contact address, to the
                    ' customer's general address, and to the company's own contact address. Each
                    ' one is skipped when its address is blank.
                    strReceiver = Trim(m_cls거래명세서.담당자전자우편)
                    If strReceiver <> "" Then

                        httpWReq1 = DirectCast(System.Net.WebRequest.Create("http://invoice-mailer.example/send.php"), System.Net.HttpWebRequest)

                        httpWReq1.Method = "POST"
                        httpWReq1.ContentType = "application/x-www-form-urlencoded; charset=utf8;"
                        httpWReq1.KeepAlive = False

                        ' Each field is URL-encoded separately, so an ampersand or equals sign in
                        ' the HTML or the company name cannot break the form body.
                        strList = "receiver=" + System.Net.WebUtility.UrlEncode(strReceiver) + "&subject=" + System.Net.WebUtility.UrlEncode("거래명세서(" + g_작업환경.회사정보.상호 + ")") + "&message=" + System.Net.WebUtility.UrlEncode(strHTML)
                        byteArray = enc.GetBytes(strList)
                        ' ContentLength must be the UTF-8 byte count, not the string length,
                        ' because Korean characters take several bytes each.
                        httpWReq1.ContentLength = byteArray.Length


                        requestStream = httpWReq1.GetRequestStream()
                        requestStream.Write(byteArray, 0, byteArray.Length)
                        requestStream.Flush()
                        requestStream.Close()
                        requestStream = Nothing
                        ' After the body is written, the code waits 500 ms and then aborts the
                        ' request without reading any response. A failed delivery on the server
                        ' side therefore goes unnoticed here.
                        Threading.Thread.Sleep(500)

                        httpWReq1.Abort()
                        httpWReq1 = Nothing
                        b이메일전송여부 = True
                    End If

                    strReceiver = Trim(m_cls거래명세서.전자우편)
                    If strReceiver <> "" Then

                        httpWReq2 = DirectCast(System.Net.WebRequest.Create("http://invoice-mailer.example/send.php"), System.Net.HttpWebRequest)

                        httpWReq2.Method = "POST"
                        httpWReq2.ContentType = "application/x-www-form-urlencoded; charset=utf8;"
                        httpWReq2.KeepAlive = False

                        strList = "receiver=" + System.Net.WebUtility.UrlEncode(strReceiver) + "&subject=" + System.Net.WebUtility.UrlEncode("거래명세서(" + g_작업환경.회사정보.상호 + ")") + "&message=" + System.Net.WebUtility.UrlEncode(strHTML)
                        byteArray = enc.GetBytes(strList)
                        httpWReq2.ContentLength = byteArray.Length


                        requestStream2 = httpWReq2.GetRequestStream()
                        requestStream2.Write(byteArray, 0, byteArray.Length)
                        requestStream2.Flush()
                        requestStream2.Close()
                        requestStream2 = Nothing
                        Threading.Thread.Sleep(500)

                        httpWReq2.Abort()
                        httpWReq2 = Nothing
                        b이메일전송여부 = True
                    End If

                    ' This third copy goes to the company itself, and its subject names the
                    ' customer with business number in parentheses instead of the company name. It
                    ' does not set b이메일전송여부.
                    strReceiver = Trim(g_작업환경.회사정보.담당자이메일)
                    If strReceiver <> "" Then

                        httpWReq2 = DirectCast(System.Net.WebRequest.Create("http://invoice-mailer.example/send.php"), System.Net.HttpWebRequest)

                        httpWReq2.Method = "POST"
                        httpWReq2.ContentType = "application/x-www-form-urlencoded; charset=utf8;"
                        httpWReq2.KeepAlive = False

                        strList = "receiver=" + System.Net.WebUtility.UrlEncode(strReceiver) + "&subject=" + System.Net.WebUtility.UrlEncode("거래명세서(" + m_cls거래명세서.상호 + "(" + m_cls거래명세서.사업자번호 + ")" + ")") + "&message=" + System.Net.WebUtility.UrlEncode(strHTML)
                        byteArray = enc.GetBytes(strList)
                        httpWReq2.ContentLength = byteArray.Length


                        requestStream2 = httpWReq2.GetRequestStream()
                        requestStream2.Write(byteArray, 0, byteArray.Length)
                        requestStream2.Flush()
                        requestStream2.Close()
                        requestStream2 = Nothing
                        Threading.Thread.Sleep(500)

                        httpWReq2.Abort()
                        httpWReq2 = Nothing

                    End If

                    ' The confirmation appears if either customer post was sent, and lists both
                    ' customer addresses even when one of them is blank.
                    If b이메일전송여부 Then
                        MsgBox("거래명세서가 이메일로 전송되었습니다." + m_cls거래명세서.담당자전자우편 + "," + m_cls거래명세서.전자우편, MsgBoxStyle.Information)
                    End If


                Catch ex As Exception
                    bReturn = False
                    ' Wrapping the error discards the original exception type. initMe catches it,
                    ' shows the message and closes the form.
                    Throw New Exception(ex.ToString)
                Finally
                    If httpWReq1 IsNot Nothing Then httpWReq1.Abort()
                    If httpWReq2 IsNot Nothing Then httpWReq2.Abort()
                    If requestStream IsNot Nothing Then requestStream.Close()
                    If requestStream2 IsNot Nothing Then requestStream2.Close()
                End Try

            End If

        End If
        If m_b출력여부 Then
            '거래명세서를 출력하는 경우만 출력한다.
            Select Case g_작업환경.거래명세서_출력양식종류

                Case "양식지"
                    process인쇄_양식지()

                Case Else
                    process인쇄_양식지()

            End Select
            With m_cls거래명세서
                ' The voucher is marked as printed ("Y") only on the print path and only when it
                ' has a nonzero voucher number.
                If .전표번호 <> 0 Then
                    m_cls전표.거래일자 = CType(.거래일자, Date)
                    m_cls전표.전표번호 = CType(.전표번호, Integer)
                    m_cls전표.update명세서출력여부("Y")
                End If
            End With

        End If

        Return bReturn

    End Function

    ''' <summary>
    ''' Entry point after set거래명세서. When printing is off, the form exists only to e-mail, so it
    ''' closes at once if the customer has no address.
    ''' </summary>
    Public Sub initMe()
        Dim bReturn As Boolean = True
        Try
            If m_b출력여부 = False Then

                If Trim(m_cls거래명세서.담당자전자우편) = "" And Trim(m_cls거래명세서.전자우편) = "" Then
                    MsgBox("거래처정보에 이메일주소가 없습니다. 전자우편 또는 담당자전자우편 항목에 이메일 주소를 설정하세요.", MsgBoxStyle.Exclamation)
                    Me.Close()
                    Exit Sub
                End If
            End If

            bReturn = initforms()

        Catch ex As Exception
            bReturn = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Any failure, including an exception rethrown from the e-mail step, sets m_b오류발생 and
        ' closes the form, so callers can check that flag afterwards.
        If bReturn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If


    End Sub

#End Region

#Region " 출고명세서 전용 "
    ''' <summary>
    ''' Zeroes columns 9, 10, 11 and 12 (unit price, total, supply amount and VAT) on every loaded
    ''' row, leaving column 8, quantity, unchanged. It must run before the fee rows are appended so
    ''' that they keep their amounts.
    ''' </summary>
    Private Sub do수량제외0대입()
        Dim irow As Int32 = spread거래명세서.ActiveSheet.RowCount - 1
        For i As Int32 = 0 To irow
            spread거래명세서.ActiveSheet.SetValue(i, 9, 0)
            spread거래명세서.ActiveSheet.SetValue(i, 11, 0)
            spread거래명세서.ActiveSheet.SetValue(i, 12, 0)
            spread거래명세서.ActiveSheet.SetValue(i, 10, 0)
        Next
    End Sub
    ''' <summary>
    ''' VAT is added on top of the fee. At a 10% rate, a 50000 repair fee gives a VAT of 5000 before
    ''' rounding and a total of 55000; without b부가세포함 the VAT is 0 and the total equals the fee.
    ''' </summary>
    Private Sub do수리비품목추가()
        Dim row수리비품목 As String = ""
        Dim 수리비단가 As Double
        Dim 수리비금액 As Double
        Dim 수리비수량 As Double
        Dim 부가세율 As Double
        Dim 부가세액 As Double
        Dim 수리비총액 As Double

        부가세율 = g_작업환경.d부가세율 / 100

        With m_cls거래명세서
            If .수리비 <> 0 Then

                row수리비품목 = "수리비"

                수리비수량 = 1
                수리비단가 = .수리비
                수리비금액 = 수리비수량 * 수리비단가
                '부가세 계산
                부가세액 = 0
                If m_cls거래명세서.b부가세포함 Then

                    부가세액 = cls작업환경.round_internal(수리비금액 * 부가세율)
                End If

                수리비총액 = 수리비금액 + 부가세액


                With spread거래명세서.ActiveSheet
                    ' The new row goes at index RowCount, the current end, so fee rows follow the
                    ' loaded items in the order they are added.
                    Dim rowCnt As Integer = .RowCount
                    .AddRows(rowCnt, 1)
                    .SetValue(rowCnt, 5, row수리비품목)
                    .SetValue(rowCnt, 8, cls작업환경.format_internal_qty(수리비수량))
                    .SetValue(rowCnt, 9, cls작업환경.format_internal_price(수리비단가))
                    .SetValue(rowCnt, 11, cls작업환경.format_internal(수리비금액))
                    .SetValue(rowCnt, 12, cls작업환경.format_internal(부가세액))
                    .SetValue(rowCnt, 10, cls작업환경.format_internal(수리비총액))
                End With
            End If
        End With


    End Sub

    ''' <summary>
    ''' Unlike the repair fee, the shipping fee is treated as VAT-inclusive and the VAT is backed
    ''' out of it. At a 10% rate, 33000 gives 33000 × 0.1 / 1.1 = 3000 VAT and a supply amount of
    ''' 30000.
    ''' </summary>
    Private Sub do운반비품목추가()
        Dim str운반비품목 As String = ""
        Dim 운반비수량 As Double
        Dim 운반비단가 As Double
        Dim 운반비금액 As Double
        Dim 운반비부가세액 As Double
        Dim 부가세율 As Double
        Dim 운반비총액 As Double

        부가세율 = g_작업환경.d부가세율 / 100

        ' The row is added only when the global setting allows shipping rows and the fee is
        ' nonzero.
        If g_작업환경.거래명세서_b운반비항목_출력여부 = True Then
            If m_cls거래명세서.운반비 <> 0 Then
                str운반비품목 = "배송비(선불)"
                운반비수량 = 1
                운반비단가 = m_cls거래명세서.운반비
                운반비총액 = 운반비수량 * 운반비단가
                운반비부가세액 = 0
                If m_cls거래명세서.b부가세포함 Then
                    운반비부가세액 = cls작업환경.round_internal(운반비총액 * 부가세율 / (1 + 부가세율))
                End If
                운반비금액 = 운반비총액 - 운반비부가세액
                With spread거래명세서.ActiveSheet

                    Dim rowCnt As Integer = .RowCount
                    .AddRows(rowCnt, 1)
                    .SetValue(rowCnt, 5, str운반비품목)
                    .SetValue(rowCnt, 8, cls작업환경.format_internal_qty(운반비수량))
                    .SetValue(rowCnt, 9, cls작업환경.format_internal_price(운반비단가))
                    .SetValue(rowCnt, 11, cls작업환경.format_internal(운반비금액))
                    .SetValue(rowCnt, 12, cls작업환경.format_internal(운반비부가세액))
                    .SetValue(rowCnt, 10, cls작업환경.format_internal(운반비총액))



                End With


            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Returns the loader's result. On failure no fee rows are added. AS shipments get amounts
    ''' zeroed plus repair and shipping rows; AS pre-shipments and sales get the shipping row only;
    ''' other voucher types get no extra rows.
    ''' </summary>
    Private Function display상품리스트() As Boolean
        Dim bReturn As Boolean = False

        bReturn = m_cls거래명세서.loadSpread거래명세서(SCR_ID, Me.spread거래명세서, m_cls거래명세서.거래일자, CType(m_cls거래명세서.전표번호, Integer), True)
        If bReturn = False Then Return bReturn


        Select Case m_cls거래명세서.전표종류
            Case cls전표종류.AS출고
                do수량제외0대입()
                do수리비품목추가()
                do운반비품목추가()

            Case cls전표종류.AS선출고
                do운반비품목추가()
            Case cls전표종류.매출
                do운반비품목추가()
        End Select

        Return bReturn
    End Function

End Class
