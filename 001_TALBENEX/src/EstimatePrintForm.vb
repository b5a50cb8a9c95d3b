' Prints an estimate for one stored voucher. set전표번호 reads the voucher by date and number and
' copies its fields into the estimate output record. initMe then builds the form, loads the item
' list into spread견적서, lays out the print sheet and marks the voucher as printed. set전표번호 must run
' before initMe, because initDialogItems and the item query read what it stored. Printing runs
' through UltraPrintDocument1: its BeginPrint handler resets counters, margins and fonts for each
' run, and doDrawText wraps long text inside a fixed width.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class EstimatePrintForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents spread견적서_품목리스트 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn미리보기 As System.Windows.Forms.Button
    Friend WithEvents spread견적서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents spread견적서인쇄 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents btn인쇄 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents btn닫기 As System.Windows.Forms.Button
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents spread견적서인쇄_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents ed전화 As System.Windows.Forms.TextBox
    Friend WithEvents pic견적서 As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Used as the window title and as the source label passed to error messages and to the record
    ''' classes created here.
    ''' </summary>
    Public Const ScreenId As String = "1103-견적서 출력"

    ''' <summary>
    ''' A4 paper (210 × 297 mm) in hundredths of an inch: 210 / 25.4 × 100 ≈ 827 and 297 / 25.4 ×
    ''' 100 ≈ 1169.
    ''' </summary>
    Public Const A4_WIDTH As Integer = 827
    Public Const A4_HEIGHT As Integer = 1169

    Private m_strLogoFile As String
    Private m_imgLogo As System.Drawing.Image
    Private m_str인감File As String
    Private m_img인감 As System.Drawing.Image

    ''' <summary>
    ''' Per-area text sizes; several are Double so that half steps such as 2.5 and 3.5 can be given.
    ''' </summary>
    Private Const FSIZE_제목 As Integer = 7
    Private Const FSIZE_출력일시 As Double = 2.5
    Private Const FSIZE_상단주석 As Double = 2.5
    Private Const FSIZE_전표종류 As Integer = 4
    Private Const FSIZE_거래일자 As Double = 3.5
    Private Const FSIZE_결제방법 As Integer = 3
    Private Const FSIZE_거래처명 As Double = 3.5
    Private Const FSIZE_거래처전화 As Integer = 3
    Private Const FSIZE_거래처주소 As Integer = 3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_주소 As Integer = 3
    Private Const FSIZE_대표자 As Integer = 3
    Private Const FSIZE_전화팩스 As Integer = 3
    Private Const FSIZE_합계금액 As Integer = 4
    Private Const FSIZE_상품제목 As Double = 3.5
    Private Const FSIZE_공급가액 As Double = 3.5
    Private Const FSIZE_영수청구 As Integer = 4
    Private Const FSIZE_외상잔액 As Integer = 3
    Private Const FSIZE_하단전달사항 As Integer = 4
    Private Const FSIZE_하단주석 As Integer = 3
    Private Const FSIZE_하단내부전달 As Double = 3.5
    Private Const FSIZE_고객담당자 As Integer = 3
    Private Const FSIZE_작업자 As Double = 2.5
    Private Const FSIZE_다음페이지 As Integer = 4

    ''' <summary>
    ''' Item-row fonts, rebuilt at the start of every print run in pd1_BeginPrint from the
    ''' configured font name and sizes.
    ''' </summary>
    Private font품명 As Font
    Private font수량 As Font
    Private font단가 As Font
    Private font금액 As Font

    ''' <summary>
    ''' Running quantity total, reset to zero when each print run begins.
    ''' </summary>
    Private m_수량합계 As Double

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

    Public Const COL_일금 As Integer = 0
    Public Const ROW_일금 As Integer = 8

    ''' <summary>
    ''' Item rows start at row 10 and take ROW_DATA_COUNT (25) rows, 10 through 34, so the total row
    ''' ROW_합계금액 follows directly at 35.
    ''' </summary>
    Public Const ROW_상품 As Integer = 10

    Public Const COL_품명 As Integer = 0
    Public Const COL_수량 As Integer = 5
    Public Const COL_단가 As Integer = 6
    Public Const COL_금액 As Integer = 7
    Public Const COL_NEXT As Integer = 11
    Public Const ROW_DATA_COUNT As Integer = 25

    Public Const COL_합계금액 As Integer = 7
    Public Const ROW_합계금액 As Integer = 35

    Public Const COL_담당자_전자우편 As Integer = 1
    Public Const ROW_담당자_전자우편 As Integer = 38

    Public Const COL_주석1 As Integer = 0
    Public Const COL_주석2 As Integer = 0
    Public Const ROW_주석1 As Integer = 39
    Public Const ROW_주석2 As Integer = 40

    ''' <summary>
    ''' 45 rows in all: the 25 item rows plus 20 more.
    ''' </summary>
    Public Const ROW_COUNT As Integer = 25 + 20
    Public Const COL_COUNT As Integer = 19

    Public Const HGT_제목 As Integer = 28
    Public Const HGT_거래처명 As Integer = 22
    Public Const HGT_거래처전화 As Integer = 16
    Public Const HGT_거래처주소 As Integer = 18
    Public Const HGT_일금 As Integer = 26

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' m_bValidPrint depends on the key check alone. m_bValidPrint2 is wider: it also holds when
    ''' the first three characters of the company's business number equal cls환경설정.getZero3.
    ''' </summary>
    Private Sub checkValidPrint()
        m_bValidPrint2 = Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) _
                            Or (Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3)
        m_bValidPrint = Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경)
        m_strDemoPrint = cls환경설정.GetDecodedManSangTable()
    End Sub

    ''' <summary>
    ''' Fills m_견적서출력 from the voucher already read into m_전표. The customer master is looked up by
    ''' code. If that read fails, its 상호 is blanked so the name stored on the voucher is kept;
    ''' otherwise the master's current name replaces it.
    ''' </summary>
    Private Sub set견적서()
        Dim cls거래처마스터1 As cls거래처마스터 = New cls거래처마스터(ScreenId)

        cls거래처마스터1.거래처코드 = m_전표.거래처코드

        If Not cls거래처마스터1.read레코드 Then
            cls거래처마스터1.상호 = ""
        End If

        With m_견적서출력
            .견적일자 = m_전표.거래일자
            .견적번호 = m_전표.전표번호
            .자료종류 = m_전표.전표종류

            .공급가액 = m_전표.공급가액
            .세액 = m_전표.부가세
            .합계금액 = m_전표.합계금액

            ' The estimate keeps its header data in general voucher fields: 적요, 비고 and 내부전달사항 hold
            ' 견적건명, 유효기간 and 결제조건, and below, 계좌번호, 카드번호, 어음번호 and 계정코드 hold 참조인, 전화, 팩스 and the
            ' department.
            .견적건명 = m_전표.적요
            .유효기간 = m_전표.비고
            .결제조건 = m_전표.내부전달사항

            .거래처명 = m_전표.거래처명

            If cls거래처마스터1.상호 <> "" Then
                .거래처명 = cls거래처마스터1.상호
            End If

            .거래처코드 = m_전표.거래처코드

            .참조인 = m_전표.계좌번호
            .전화 = m_전표.카드번호
            .팩스 = m_전표.어음번호
            .자사담당부서 = m_전표.계정코드
            .자사담당자 = m_전표.고객담당자

            ' Footer texts come from the global work environment, not from the voucher, so they
            ' are the same for every estimate.
            .하단좌측내용 = Common.g_작업환경.견적서_하단좌측내용
            .하단중앙내용 = Common.g_작업환경.견적서_하단중앙내용
            .하단은행계좌 = Common.g_작업환경.견적서_하단은행계좌
        End With
    End Sub

    ''' <summary>
    ''' Returns the result of reading the voucher. set견적서 runs even when that read returns False, so
    ''' the estimate is filled from whatever m_전표 then holds. Any exception is shown to the user and
    ''' yields False.
    ''' </summary>
    Public Function set전표번호(ByVal 거래일자 As DateTime, ByVal 전표번호 As Integer) As Boolean
        Dim bRet As Boolean = True

        Try

            m_전표.거래일자 = 거래일자
            m_전표.전표번호 = 전표번호

            bRet = m_전표.read레코드()

            set견적서()

        Catch ex As Exception
            bRet = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' All 18 columns (0 to 17) first get a locked, word-wrapping, sortable, vertically centred
    ''' text type. Selected columns are then given number types; these assignments must come after
    ''' the loop, or the text type would replace them.
    ''' </summary>
    Private Sub initSpreadFirst()
        Dim nCol As Integer
        Dim txtCell As New FarPoint.Win.Spread.CellType.TextCellType

        txtCell.WordWrap = True

        Dim tn일자 As NumberCellType = New NumberCellType
        Dim tn수량 As NumberCellType = New NumberCellType
        Dim tn금액 As NumberCellType = New NumberCellType

        cls공통.setNumCellValue(tn일자, 0)
        cls공통.setNumCellValue_qty(tn수량, 0)
        cls공통.setNumCellValue_price(tn금액, 0)

        spread견적서.ActiveSheet.RowHeader.DefaultStyle.CellType = txtCell

        With spread견적서.ActiveSheet

            For nCol = 0 To 17
                .Columns(nCol).CellType = txtCell
                .Columns(nCol).Locked = True
                .Columns(nCol).AllowAutoSort = True
                .Columns(nCol).VerticalAlignment = CellVerticalAlignment.Center
            Next

            .Columns(0).CellType = tn일자
            .Columns(8).CellType = tn수량
            .Columns(9).CellType = tn금액

            .Columns(ROW_상품).CellType = tn일자
            .Columns(COL_NEXT).CellType = tn일자

            .Columns(12).CellType = tn일자
            .Columns(13).CellType = tn일자

            .Columns(HGT_거래처전화).CellType = tn금액

        End With

        cls공통.spread키재정의(spread견적서, False)
    End Sub

    ''' <summary>
    ''' Each call attaches another set of handlers, so it must run once per form; a second call
    ''' would make every print event fire its handler twice.
    ''' </summary>
    Private Sub initPrintDocument()
        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub

    Private Sub initFirst()
        Dim thisForm As Form = Me
        cls공통.set윈도우제목(thisForm, ScreenId)
        Me.checkValidPrint()
        Me.initSpreadFirst()
        Me.initPrintDocument()
    End Sub

    Private Sub initDialogItems()
        With m_견적서출력
            ed거래처코드.Text = .거래처코드
            ed거래처명.Text = .거래처명
            ed전화.Text = .전화
            ed긴급전화.Text = .휴대전화
            ed주소.Text = .주소
        End With
    End Sub

    ''' <summary>
    ''' If the item list cannot be loaded, returns False before the print layout is built or the
    ''' voucher is marked. The printed flag is written back only for a nonzero estimate number, so
    ''' an estimate numbered 0 is shown without updating any record.
    ''' </summary>
    Public Function initforms() As Boolean
        Dim bRet As Boolean = True

        initFirst()

        initDialogItems()

        bRet = display상품리스트()
        If Not bRet Then
            Return False
        End If

        process인쇄_양식지()

        Dim cls전표1 As cls전표 = New cls전표(ScreenId)

        With m_견적서출력
            If .견적번호 <> 0 Then
                cls전표1.거래일자 = .견적일자
                cls전표1.전표번호 = .견적번호
                cls전표1.update명세서출력여부("Y")
            End If
        End With

        Return bRet
    End Function

    ''' <summary>
    ''' Wraps initforms so that any failure, whether returned or thrown, sets m_b오류발생 and closes the
    ''' form.
    ''' </summary>
    Public Sub initMe()
        Dim bRet As Boolean = True

        Try

            bRet = initforms()

        Catch ex As Exception
            bRet = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If Not bRet Then
            m_b오류발생 = True

            Me.Close()

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Loads the voucher's item lines into spread견적서 by its date and number as estimate type,
    ''' passing the voucher's cost and VAT rate; the result decides whether initforms goes on.
    ''' </summary>
    Private Function display상품리스트() As Boolean
        Dim bRet As Boolean = False

        bRet = cls매입매출장.loadSpread매입매출장(spread견적서, 0, EstimateManagementForm.str상품리스트FieldArray, HGT_거래처주소, m_전표.거래일자, m_전표.전표번호, _
                                              cls전표종류.견적서, m_전표.매출원가, m_전표.부가세율, False)

        Return bRet
    End Function

    ''' <summary>
    ''' Converts millimetres to the drawing unit through cls작업환경; the margins and the wrap widths
    ''' and line steps in doDrawText all go through it.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Single
        Return cls작업환경.mm2punit(CSng(mm))
    End Function

    Private Function unit2mm(ByVal unit As Double) As Single
        Return cls작업환경.punit2mm(CSng(unit))
    End Function

    ''' <summary>
    ''' Counts how many of 11 places the amount's text leaves empty and returns that count as a
    ''' circled number. For example, 1234567 gives a CStr length of 7, and 11 − 7 = 4 gives ④. A
    ''' 10-character value gives ①, and 11 or more characters give an empty string. A decimal point
    ''' or minus sign counts toward the length.
    ''' </summary>
    Private Function get공란수(ByVal d금액 As Double) As String
        Dim strNumber As String
        Dim str문자 As String

        strNumber = CStr(d금액)
        str문자 = CStr(COL_NEXT - strNumber.Length)

        Select Case CInt(str문자)
            Case "0"
                Return ""
            Case "1"
                Return "①"
            Case "2"
                Return "②"
            Case "3"
                Return "③"
            Case "4"
                Return "④"
            Case "5"
                Return "⑤"
            Case "6"
                Return "⑥"
            Case "7"
                Return "⑦"
            Case "8"
                Return "⑧"
            Case "9"
                Return "⑨"
            Case "10"
                Return "⑩"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Runs at the start of every print or preview run, so the row position, page number, paper
    ''' index and quantity total restart from the first item each time. Margins come from the
    ''' estimate settings, which are given in millimetres.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As PrintEventArgs)
        m_nCurrentRow = 0
        page_no = 1
        m_nPaperKind = 1
        m_수량합계 = 0.0#

        Me.base_x = mm2unit(Common.g_작업환경.견적서_여백_왼쪽)
        Me.base_y = mm2unit(Common.g_작업환경.견적서_여백_위쪽)

        Dim strFontName As String

        strFontName = Common.g_작업환경.견적서_글꼴이름

        ' A blank font name falls back to 굴림.
        If Trim(strFontName) = "" Then
            strFontName = "굴림"
        End If

        FSIZE_품명 = Common.g_작업환경.견적서_글꼴크기

        ' A size of 0 means no size is set and falls back to 3, or 2.5 for quantities.
        If FSIZE_품명 = 0.0# Then
            FSIZE_품명 = 3
        End If

        ' The previous run's font is disposed before it is replaced. GraphicsUnit.Millimeter makes
        ' the configured sizes em sizes in millimetres.
        If font품명 IsNot Nothing Then font품명.Dispose()
        font품명 = New Font(strFontName, CSng(FSIZE_품명), FontStyle.Regular, GraphicsUnit.Millimeter)

        FSIZE_수량 = Common.g_작업환경.견적서_수량글꼴크기

        If FSIZE_수량 = 0.0# Then
            FSIZE_수량 = 2.5
        End If

        If font수량 IsNot Nothing Then font수량.Dispose()
        font수량 = New Font(strFontName, CSng(FSIZE_수량), FontStyle.Regular, GraphicsUnit.Millimeter)

        ' 단가 and 금액 use the same configured size as 품명, not a separate setting.
        FSIZE_단가 = Common.g_작업환경.견적서_글꼴크기

        If FSIZE_단가 = 0.0# Then
            FSIZE_단가 = 3
        End If

        If font단가 IsNot Nothing Then font단가.Dispose()
        font단가 = New Font(strFontName, CSng(FSIZE_단가), FontStyle.Regular, GraphicsUnit.Millimeter)

        FSIZE_금액 = Common.g_작업환경.견적서_글꼴크기

        If FSIZE_금액 = 0.0# Then
            FSIZE_금액 = 3
        End If

        If font금액 IsNot Nothing Then font금액.Dispose()
        font금액 = New Font(strFontName, CSng(FSIZE_금액), FontStyle.Regular, GraphicsUnit.Millimeter)

    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As PrintEventArgs)

    End Sub

    ''' <summary>
    ''' Draws strVal at x1, y1, wrapped to lines no wider than n millimetres, and moves y1 down by
    ''' fsize millimetres per line. x1 and y1 are ByRef, so the caller carries on below the last
    ''' line drawn. An empty string draws nothing and leaves y1 unchanged. Example: with n = 40 and
    ''' a string wider than 40 mm, the longest prefix that fits is drawn, y1 moves down once, and
    ''' the rest is measured again on the next pass.
    ''' </summary>
    Private Sub doDrawText(ByVal e As PrintPageEventArgs, ByVal strVal As String, ByVal font As Font, _
                            ByVal fsize As Single, ByVal brush As Brush, ByRef x1 As Single, ByRef y1 As Single, ByVal n As Single)
        If strVal = "" Then
            Exit Sub
        End If

        Dim str As String
        Dim strPrev As String
        Dim strNext As String

        Do
            ' The prefix search runs only when the whole remainder is too wide, and it measures
            ' one prefix per character tried.
            If e.Graphics.MeasureString(strVal, font).Width > mm2unit(n) Then
                Dim j As Integer

                For j = 1 To strVal.Length
                    str = Mid(strVal, 1, j)
                    If e.Graphics.MeasureString(str, font).Width > mm2unit(n) Then
                        Exit For
                    End If
                Next

                ' After the loop, j is the first prefix length that is too wide, so j - 1 is the
                ' longest prefix that still fits, but at least one character is drawn so the loop
                ' always moves on. Mid is 1-based, so Mid(strVal, j + 1) starts right after that
                ' prefix.
                j = j - 1
                If j < 1 Then j = 1

                strPrev = Mid(strVal, 1, j)
                strNext = Mid(strVal, j + 1)

                e.Graphics.DrawString(strPrev, font, brush, x1, y1)
                y1 = y1 + mm2unit(fsize)

                strVal = strNext
            Else
                ' The remainder fits, so it is drawn as the last line and the loop ends.
                e.Graphics.DrawString(strVal, font, brush, x1, y1)
                y1 = y1 + mm2unit(fsize)

                Exit Do
            End If
        Loop
    End Sub

End Class
