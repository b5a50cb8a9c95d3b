' Imports a 스토어팜 sales sheet into the open-market order tables inside one database transaction.
' The sheet is opened from a file into a FarPoint spread and checked with checkFormat_스토어팜. Each
' row, up to the first blank order number, is then mapped onto this instance's order fields: dates
' are normalised and amounts, the VAT split and statuses are derived. Each row is written as an
' order header plus a product line through cls오픈마켓매출주문상품, and product, bank and card master
' records are added alongside. Consecutive rows with the same order number form one order: the
' first row clears that order's stored lines and later rows are written with the 누적 kind. Optional
' freight, fee and discount pseudo-lines follow each row, and a failed write or an exception rolls
' the whole import back.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic 'MsgBox, InputBox, Val 쓰기 위해서
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolBars
Imports System.ComponentModel.ByteConverter
Imports Microsoft.Win32
Imports System.Web.HttpUtility
Imports System.Data.Odbc
Imports System.Web


Partial Public Class cls오픈마켓매출주문서
    ''' <summary>
    ''' Returns True only when every row was written and the commit succeeded. The b...추가 flags
    ''' switch the pseudo-lines on, b부가세포함단가 makes prices VAT-inclusive, and b매출일자사용 forces dt매출일자
    ''' as the payment date. The d운반비단가 argument is overwritten per order from the sheet's shipping
    ''' fee, so its default value never reaches a freight line.
    ''' </summary>
    Public Function importHTML_스토어팜(ByRef dlgStat As Form, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strExcelFile As String, ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True, Optional ByVal b운반비추가 As Boolean = False, Optional ByVal d운반비단가 As Double = 2500, Optional ByVal b사용적립금추가 As Boolean = False, Optional ByVal b사용이머니추가 As Boolean = False, Optional ByVal b사용쿠폰추가 As Boolean = False, Optional ByVal b기타할인금액 As Boolean = False) As Boolean


        Dim ok As Boolean = False
        ' Set only between beginTrans and a successful commit; both the Catch block and the code
        ' after the Try use it to decide whether a rollback is owed.
        Dim bTrans As Boolean = False
        Dim OdbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        ' Helper records that are reused across all rows. Each one is refilled before every write,
        ' and oSOD is cleared with initData before each pseudo-line.
        Dim oSOD As New cls오픈마켓매출주문상품(SCRID)
        Dim oPro As New cls오픈마켓상품정보(SCRID)
        Dim oBank As New cls오픈마켓은행계좌(SCRID)
        Dim oCard As New cls오픈마켓신용카드(SCRID)

        Dim strTmp As String = ""
        Dim strTmp2 As String
        Dim strOrderNo As String = ""

        Dim bInsertRecord As Boolean = False '오픈마켓 매출주문서 입력유무를 판단
        Dim bInsertProduct As Boolean = False '오픈마켓 매출주문상품 입력유무를 판단
        Dim strDeliveryCorp As String = ""
        Dim iSeq As Integer = 0

        ' Multiplier used to split a VAT-inclusive amount: with d부가세율 = 10, df = 1.1, so 1,100
        ' splits into a supply value of about 1,000 and a tax of about 100.
        Dim df As Double : df = (g_작업환경.d부가세율 + 100) / 100 '부가세율 계산

        Try
            iSeq = 0
            '엑셀파일 열기
            ok = spread.OpenExcel(strExcelFile)
            ' A file that fails to open returns False before any transaction starts, so nothing
            ' needs rolling back.
            If ok = False Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                Exit Try
            End If
            ' The wait cursor and the DoEvents call let the UI repaint before the long loop. Both
            ' exit paths restore the cursor and hide dlgStat.
            spread.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            ' The format check runs before the row-count check. iSeq is passed to it and then
            ' advanced by one, and the loop starts from the resulting row.
            Dim btypeOK As Boolean = checkFormat_스토어팜(spread, iSeq)
            iSeq = iSeq + 1

            '엑셀파일의 자료수가 0보다 크면, seq 값을 1부터 시작
            Dim lngRow2Max As Integer = spread.ActiveSheet.RowCount
            ' An empty sheet is reported and returns False without touching the database.
            If lngRow2Max <= 0 Then
                ok = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                Exit Try
            End If

            bInsertRecord = True

            ' A sheet rejected by the format check stops here, before the transaction, so no
            ' partial data is written.
            If btypeOK = False Then
                ok = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & "스토어팜에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            ' Everything from here to the commit is one transaction. An Exit Try with ok = False
            ' leads to the rollback after the Try, and an exception leads to the rollback in
            ' Catch.
            DatabaseManager.beginTrans()
            bTrans = True


            DatabaseManager.setodbcCmd(OdbcCmd, odbcReader)

            ' Takes this instance's 오픈마켓번호 before the loop assigns 스토어팜. The product-info records
            ' for the pseudo-items (freight, fees, reserve, e-money, coupon, other discount) are
            ' registered here, with the fee items only when the service-fee setting is on.
            oPro.오픈마켓번호 = 오픈마켓번호
            oPro.append운반비()
            If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                oPro.append서비스이용료()
                oPro.append후불광고비()
            End If

            oPro.append적립금()
            oPro.append이머니()
            oPro.append할인쿠폰()
            oPro.append기타할인금()

            bInsertProduct = True
            ' Clears this instance's key and data fields so values from a previous import do not
            ' leak into the first row.
            initKey()
            initData()

            Dim bFoundSameNo As Boolean = False '동일주문번호존재유무
            Dim d서비스이용료 As Double = 0
            Dim d후불광고비 As Double = 0
            ' Every row is treated as carrying order data, because a blank order number leaves the
            ' loop before any field is set.
            For lngRow2 As Integer = iSeq To lngRow2Max - 1
                With Me
                    ' Each row starts by resetting the status flags and the three dates to year 1.
                    ' The rest of the method treats Year <> 1 as "this date is present", so stale
                    ' dates from the previous row cannot carry over.
                    .오픈마켓번호 = cls오픈마켓종류.스토어팜
                    .승인여부 = "N"
                    .취소여부 = "N"
                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")
                    .배송일자 = Date.Parse("0001-01-01")

                    ' The 담당자낙찰번호 column is used as the order number. Literal "&nbsp;" text is
                    ' stripped from every cell read in this loop.
                    strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.담당자낙찰번호), "S").Replace("&nbsp;", "")

                    ' The first row with an empty order number ends the import; rows after it are
                    ' ignored even if they hold data.
                    If strTmp = "" Then
                        Exit For
                    Else
                        ' Only the previous row is compared, so a repeated order number counts as
                        ' the same order only when the rows are adjacent. A non-adjacent repeat is
                        ' handled as a new order, which deletes the lines stored earlier. The fee
                        ' accumulators reset on every new number.
                        If strOrderNo = strTmp Then 'cls오픈마켓종류.스토어팜은 주문번호 있을때만 Sequence 가 증가합니다
                            bFoundSameNo = True '동일주문번호존재유무
                        Else
                            bFoundSameNo = False '동일주문번호존재유무
                            d서비스이용료 = 0
                            d후불광고비 = 0
                        End If
                    End If

                    '/* 주문정보 */
                    If strTmp <> "" Then
                        '/* 주문번호 */
                        strOrderNo = strTmp
                        .주문번호 = strTmp
                        '/* 배송상태 */

                        strDeliveryCorp = "" : .배송상태 = strDeliveryCorp
                        '/* 발송일 */

                        strTmp = ""
                        ' A column index of -1 means the sheet layout has no such column, and the
                        ' field falls back to a default.
                        If EXCEL_COL_LIST_스토어팜.발송일자 <> -1 Then
                            strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.발송일자), "S").Replace("&nbsp;", "")
                        End If

                        ' Date cells are normalised: slashes become dashes, and an eight-digit
                        ' yyyyMMdd value with no dash in the fifth position and no dot becomes
                        ' yyyy-MM-dd.
                        strTmp = strTmp.Replace("/", "-")

                        If VB.Trim(strTmp) <> "" Then
                            If VB.Mid(strTmp, 5, 1) <> "-" And VB.Len(strTmp) >= 8 And VB.InStr(strTmp, ".") = 0 Then
                                strTmp = VB.Mid(strTmp, 1, 4) & "-" & VB.Mid(strTmp, 5, 2) & "-" & VB.Mid(strTmp, 7, 2)
                            End If
                        End If

                        ' An empty value or a year of 0000 becomes the year-1 sentinel, meaning
                        ' "not shipped".
                        If strTmp = "" Or VB.Mid(strTmp, 1, 4) = "0000" Then strTmp = "0001-01-01"

                        ' Text with a dash is parsed as a date. Anything else is taken as an Excel
                        ' serial number through CDbl and FromOADate, and non-numeric text there
                        ' throws and rolls back the import.
                        If InStr(strTmp, "-") <> 0 Then
                            .배송일자 = Date.Parse(strTmp)
                        Else
                            .배송일자 = DateTime.FromOADate(CDbl(strTmp))
                        End If

                        '/* 배송 회사 */
                        If EXCEL_COL_LIST_스토어팜.운임type <> -1 Then
                            ' The 운임type column is stored as the delivery company.
                            .배송회사 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.운임type), "S").Replace("&nbsp;", "")
                        Else
                            .배송회사 = ""
                        End If

                        '/* 송장 번호 */
                        .송장번호 = ""
                        '/* 결제 일자 */
                        strTmp = "0001-01-01"
                        ' Here the 0000 check runs before the yyyyMMdd reformat, unlike the
                        ' shipping date, so a compact value starting with 0000 is caught first. A
                        ' missing column leaves the year-1 sentinel.
                        If EXCEL_COL_LIST_스토어팜.결제일 <> -1 Then
                            strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.결제일), "S").Replace("&nbsp;", "")
                            strTmp = strTmp.Replace("/", "-")
                            If strTmp = "" Or VB.Mid(strTmp, 1, 4) = "0000" Then strTmp = "0001-01-01"
                            If VB.Trim(strTmp) <> "" Then
                                If VB.Mid(strTmp, 5, 1) <> "-" And VB.Len(strTmp) >= 8 And VB.InStr(strTmp, ".") = 0 Then
                                    strTmp = VB.Mid(strTmp, 1, 4) & "-" & VB.Mid(strTmp, 5, 2) & "-" & VB.Mid(strTmp, 7, 2)
                                End If
                            End If
                        End If
                        If InStr(strTmp, "-") <> 0 Then
                            .결제일자 = Date.Parse(strTmp)
                        Else
                            .결제일자 = DateTime.FromOADate(CDbl(strTmp))
                        End If
                        '/* 배송 일자 */
                        If .배송일자.Year <> 1 Then .결제일자 = .배송일자

                        ' This runs after the override that puts a real shipping date in place of
                        ' the payment date, so b매출일자사용 wins over both sheet dates and gives every
                        ' row the same payment date dt매출일자.
                        If b매출일자사용 = True Then
                            .결제일자 = dt매출일자
                        End If

                        '/* 주문 일자 */
                        strTmp = "0001-01-01"
                        ' The order date is parsed again from the same 결제일 column. It keeps the
                        ' sheet value even when the payment date above was replaced by the
                        ' shipping date or by dt매출일자.
                        If EXCEL_COL_LIST_스토어팜.결제일 <> -1 Then
                            strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.결제일), "S").Replace("&nbsp;", "")

                            strTmp = strTmp.Replace("/", "-")
                            If strTmp = "" Or VB.Mid(strTmp, 1, 4) = "0000" Then strTmp = "0001-01-01"

                            If VB.Trim(strTmp) <> "" Then
                                If VB.Mid(strTmp, 5, 1) <> "-" And VB.Len(strTmp) >= 8 And VB.InStr(strTmp, ".") = 0 Then
                                    strTmp = VB.Mid(strTmp, 1, 4) & "-" & VB.Mid(strTmp, 5, 2) & "-" & VB.Mid(strTmp, 7, 2)
                                End If
                            End If
                        End If

                        If InStr(strTmp, "-") <> 0 Then
                            .주문일자 = Date.Parse(strTmp)
                        Else
                            .주문일자 = DateTime.FromOADate(CDbl(strTmp))
                        End If

                        '/* 주문 금액 */
                        If EXCEL_COL_LIST_스토어팜.정산금액 <> -1 Then
                            ' The order amount comes from the 정산금액 column. checknull with "D"
                            ' turns an empty or null cell into a number before CDbl.
                            strTmp2 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.정산금액), "S").Replace("&nbsp;", "")
                            .주문금액 = CDbl(cls공통.checknull(strTmp2, "D"))
                        End If
                        .배송방법 = ""
                        ' A value containing 선결제 marks prepaid delivery. The fee is taken from the
                        ' space-separated piece that cls공통.getSplitValue returns, and the delivery
                        ' method is set to 선불. Any other value is converted whole as the fee, with
                        ' no delivery method.
                        If EXCEL_COL_LIST_스토어팜.선결제배송 <> -1 Then
                            strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.선결제배송), "S").Replace("&nbsp;", "")
                            If InStr(strTmp, "선결제") > 0 Then   '3,000-선결제  (35,000원 이상 구매 시 무료)
                                .배송비 = CDbl(cls공통.checknull(cls공통.getSplitValue(strTmp, " ", 1), "D"))
                                .배송방법 = cls오픈마켓_배송방법.선불
                            Else
                                .배송비 = CDbl(cls공통.checknull(strTmp, "D"))
                                .배송방법 = ""
                            End If
                        Else
                            .배송비 = 0
                        End If

                        .서비스이용료 = 0 '수수료
                        ' Text from the first "(" onwards is dropped when it is not the first
                        ' character, so a value such as "1,200(3%)" is read as 1,200.
                        If EXCEL_COL_LIST_스토어팜.수수료 <> -1 Then
                            strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.수수료), "S").Replace("&nbsp;", "") 'sar_fee_amt
                            Dim iPos As Integer
                            iPos = InStr(strTmp, "(")
                            If iPos > 1 Then strTmp = VB.Mid(strTmp, 1, iPos - 1)
                            .서비스이용료 = CDbl(cls공통.checknull(strTmp, "D"))
                        End If
                        ' Adds up the fee over the consecutive rows of one order number. The total
                        ' feeds the 서비스이용료 pseudo-line written after each row.
                        d서비스이용료 += .서비스이용료

                        .후불광고비 = 0 '후불광고비
                        d후불광고비 += .후불광고비

                        ' With the 정산금액 column, the payment amount equals the order amount read
                        ' above. Without it, the order amount is used, plus the delivery fee when
                        ' delivery is prepaid.
                        If EXCEL_COL_LIST_스토어팜.정산금액 <> -1 Then
                            strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.정산금액), "S").Replace("&nbsp;", "")
                            .결제금액 = CDbl(cls공통.checknull(strTmp, "D"))
                        Else
                            .결제금액 = .주문금액
                            If .배송방법 = cls오픈마켓_배송방법.선불 Then .결제금액 += .배송비
                        End If

                        '/* 주문 상태 */
                        .주문상태 = IIf(.주문일자.Year <> 1, cls오픈마켓_주문상태.주문접수, "")

                        '/* 결제 상태 */
                        If .결제일자.Year <> 1 Then
                            ' A present payment date makes the order 주문확인/입금확인. Otherwise the
                            ' order waits for payment (입금대기) only when an order date gave it the
                            ' 주문접수 status, and both statuses stay empty when neither date is
                            ' present.
                            .주문상태 = cls오픈마켓_주문상태.주문확인
                            .결제상태 = cls오픈마켓_결제상태.입금확인
                        Else
                            If .주문상태 <> "" Then
                                .결제상태 = cls오픈마켓_결제상태.입금대기
                            Else
                                .결제상태 = ""
                            End If
                        End If

                        '/* 주문자명 */
                        If EXCEL_COL_LIST_스토어팜.수령자이름 <> -1 Then
                            ' The orderer's name is filled from the recipient-name column. The
                            ' orderer's phone, mobile, e-mail and id are left empty for this
                            ' market.
                            .주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.수령자이름), "S").Replace("&nbsp;", "")
                        Else
                            .주문자명 = ""
                        End If
                        '/* 주문자 연락처 */
                        .주문자전화번호 = ""
                        '/* 주문자 핸드폰 */
                        .주문자휴대폰 = ""
                        '/* 주문자 이메일 */
                        .주문자이메일 = ""
                        '/* 주문자아이디 */
                        .주문자아이디 = ""
                        '/* 수령인 명 */
                        If EXCEL_COL_LIST_스토어팜.수령자이름 <> -1 Then
                            .수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.수령자이름), "S").Replace("&nbsp;", "")
                        Else
                            .수령인명 = ""
                        End If

                        '/* 수령인 연락처 */
                        If EXCEL_COL_LIST_스토어팜.수령자핸드폰 <> -1 Then
                            ' The recipient's mobile number below is a copy of this phone value,
                            ' so both fields always match.
                            .수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.수령자핸드폰), "S").Replace("&nbsp;", "")
                        Else
                            .수령인전화번호 = ""
                        End If
                        '/* 수령인 핸드폰  */
                        .수령인휴대폰 = .수령인전화번호

                        '/* 수령인 우편번호 (****-*** 형태임 */
                        If EXCEL_COL_LIST_스토어팜.수령자우편번호 <> -1 Then
                            .수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.수령자우편번호), "S").Replace("&nbsp;", "")
                        Else
                            .수령인우편번호 = ""
                        End If
                        '/* 수령인 주소 */
                        If EXCEL_COL_LIST_스토어팜.수령자주소 <> -1 Then
                            .수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.수령자주소), "S").Replace("&nbsp;", "")
                        Else
                            .수령인주소 = ""
                        End If


                        '/* 배송메모 */
                        If EXCEL_COL_LIST_스토어팜.배송시요구사항 <> -1 Then
                            .배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.배송시요구사항), "S").Replace("&nbsp;", "")
                        Else
                            .배송메모 = ""
                        End If

                        '/* 판매자메모 */
                        .판매자메모 = ""
                        ' Replaces the freight unit price with this order's delivery fee, so the
                        ' freight pseudo-line uses the sheet's amount and not the caller's
                        ' argument.
                        d운반비단가 = .배송비

                        ' A shipped order is 배송완료; a paid order with a nonzero amount is 배송준비;
                        ' anything else gets an empty delivery status.
                        .배송상태 = IIf(.배송일자.Year <> 1, cls오픈마켓_배송상태.배송완료, IIf(.결제일자.Year <> 1 And .결제금액 <> 0, cls오픈마켓_배송상태.배송준비, ""))
                    End If

                    '/* 주문상품 */
                    '/* 상품번호 */
                    .상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.상품번호), "S").Replace("&nbsp;", "")
                    ' The product number read from the sheet is discarded, so product lines and
                    ' product-info records are written with an empty 상품번호 and rely on 상품명.
                    .상품번호 = ""
                    '/* 상품명 */
                    .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.주문선택사항), "S").Replace("&nbsp;", "")
                    ' Appends the 주문추가구성 text to the product name in parentheses, dropping
                    ' everything up to and including "선택:". For example, "선택:Blue" adds "(Blue)".
                    If EXCEL_COL_LIST_스토어팜.주문추가구성 <> -1 Then
                        strTmp = VB.Trim(cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.주문추가구성), "S").Replace("&nbsp;", ""))
                        If strTmp <> "" Then
                            Dim iPos As Integer = 0
                            iPos = InStr(strTmp, "선택:")
                            If iPos > 0 Then strTmp = Mid(strTmp, (iPos + 3))
                            .상품명 &= "(" & strTmp & ")"
                        End If
                    End If

                    '/* 제조사 */
                    .제조사 = ""
                    '/* 수량 */
                    strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.구매수량), "S").Replace("&nbsp;", "")
                    ' A blank quantity cell gives 0, and the zero check below then makes the unit
                    ' price 0 with no division.
                    .수량 = CDbl(cls공통.checknull(strTmp, "D"))

                    '/* 합계금액 */
                    strTmp = cls공통.checknull(spread.ActiveSheet.GetValue(lngRow2, cls오픈마켓매출주문서.EXCEL_COL_LIST_스토어팜.정산금액), "S").Replace("&nbsp;", "")
                    .합계금액 = CDbl(cls공통.checknull(strTmp, "D"))

                    '/* 단가 */
                    .단가 = If(.수량 = 0, 0, .결제금액 / .수량)
                    ' The total equals 결제금액 again, and the total read from the sheet above is not
                    ' kept. For example, 결제금액 22,000 with 수량 2 gives 단가 11,000 and 합계 22,000. With
                    ' VAT-inclusive prices and a VAT rate of 10, df is 1.1, so 공급가액 is 20,000 and 세액 is 2,000.
                    .합계금액 = .수량 * .단가
                    ' When b부가세포함단가 is False, the whole total is the supply value and the tax is
                    ' 0.
                    .공급가액 = IIf(b부가세포함단가, cls작업환경.round_internal(.합계금액 / df), .합계금액)
                    .세액 = .합계금액 - .공급가액

                    '/* 전표 정보 */
                    '/* 승인일자 */
                    .승인일자 = Date.Parse("0001-01-01")
                    '/* 승인번호 */
                    .승인번호 = 0
                    '/* 전표일자 */
                    .전표일자 = Date.Parse("0001-01-01")
                    '/* 전표번호 */
                    .전표번호 = 0
                    '/* 매입전표일자 */
                    .매입전표일자 = Date.Parse("0001-01-01")
                    '/* 매입전표번호 */
                    .매입전표번호 = 0
                End With

                ' Both flags are set True on every row, so the block below and the product-line
                ' block run for every row.
                Dim bNewOrder As Boolean = True
                Dim bNewProduct As Boolean = True

                If bNewProduct Then
                    bInsertProduct = True
                    ' When freight lines are not being added, any earlier 운반비 line for this order
                    ' is removed so it does not survive a re-import.
                    If b운반비추가 = False Then
                        ok = oSOD.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
                        If ok = False Then Exit Try
                    End If

                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                        ok = oSOD.delete레코드(오픈마켓번호, 주문번호, "서비스이용료", "서비스이용료")
                        If ok = False Then Exit Try

                        ok = oSOD.delete레코드(오픈마켓번호, 주문번호, "후불광고비", "후불광고비")
                        If ok = False Then Exit Try
                    End If

                    ' Only the first row of a run of equal order numbers clears all stored lines
                    ' of the order. Later rows add to the lines written by the rows before them.
                    If bFoundSameNo = False Then
                        ok = oSOD.delete레코드BY주문번호(오픈마켓번호, 주문번호)
                        If ok = False Then Exit Try
                    End If

                    ' The first row writes the header as 갱신 or 추가 according to b기존자료갱신, and later
                    ' rows of the same order use 누적. Any failed write ends the import through the
                    ' rollback.
                    If bFoundSameNo = False Then
                        If b기존자료갱신 = True Then
                            ok = write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            ok = write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If
                    Else
                        ok = write레코드(DatabaseManager.cls기록종류.누적, True)
                    End If

                    If ok = False Then Exit Try

                    '매입처별(오픈마켓구분명) 거래처코드를 추가
                    Dim strNM, strNo As String
                    ' Registers the market's trading-partner name and number as both a bank
                    ' account and a card record, written with the 추가 kind on every row.
                    strNM = g_작업환경.get오픈마켓거래처명(오픈마켓번호)
                    strNo = 오픈마켓번호
                    oBank.은행명 = strNM
                    oBank.계좌번호 = strNo
                    ok = oBank.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If ok = False Then Exit Try

                    oCard.카드명 = strNM
                    oCard.카드번호 = strNo
                    ok = oCard.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If ok = False Then Exit Try
                    '/* 거래처 입력완료 */

                End If

                ' Any failure leaves the loop; the commit is then skipped because each failure
                ' path above has already left the Try.
                If ok = False Then Exit For
                '/* 입력여건 확인 */
                If bNewOrder = True And Not 주문번호 = "" Then
                    If btypeOK = True And Not 상품명 = "" Then
                        ' A product line is written only when the order number and the product
                        ' name are present and the format check passed. The product-info record
                        ' gets the same name and the unit price as its retail price.
                        With oSOD
                            .오픈마켓번호 = 오픈마켓번호
                            .주문번호 = 주문번호
                            .상품번호 = 상품번호
                            .상품명 = cls공통.normStr(상품명)
                            .수량 = 수량
                            .단가 = 단가
                            .합계금액 = 합계금액
                            .공급가액 = 공급가액
                            .세액 = 세액

                            ' The line's VAT flag follows the import option, so the stored amounts
                            ' can be read back as VAT-inclusive or not.
                            .부가세포함여부 = "N"
                            If b부가세포함단가 = True Then .부가세포함여부 = "Y"

                            ok = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            If ok = False Then Exit Try

                            ' The purchase-side VAT flag follows the g_작업환경 setting, while the
                            ' sales-side flag copies the product line's flag.
                            oPro.오픈마켓번호 = .오픈마켓번호
                            oPro.상품번호 = .상품번호
                            oPro.상품명 = .상품명
                            oPro.규격 = ""
                            oPro.단위 = ""
                            oPro.제조사 = 제조사
                            oPro.모델명 = ""
                            oPro.매입가격 = 0
                            oPro.매입부가세포함여부 = "N"
                            If g_작업환경.b부가세포함매입단가 = True Then
                                oPro.매입부가세포함여부 = "Y"
                            End If
                            oPro.소매가격 = .단가
                            oPro.매출부가세포함여부 = .부가세포함여부

                            ok = oPro.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If ok = False Then Exit Try
                        End With
                    End If

                    ' bInsertProduct is set True again on every row above, so the freight, fee and
                    ' discount lines are refreshed after each row. They are written with the 갱신 or
                    ' 누적 kind, keyed by this order number.
                    If bInsertProduct = True Then
                        bInsertProduct = False
                        '/* 운반비 입력 */
                        If b운반비추가 = True And d운반비단가 <> 0 Then
                            ' Freight is written only for prepaid (선불) orders with a nonzero fee.
                            ' The quantity works out to 1 because the total equals the unit price,
                            ' and a 3,000 fee with df 1.1 gives a supply value of about 2,727.
                            Select Case 배송방법
                                Case cls오픈마켓_배송방법.선불
                                    With oSOD
                                        .initData()
                                        .오픈마켓번호 = 오픈마켓번호
                                        .주문번호 = 주문번호
                                        .상품번호 = "운반비"
                                        .상품명 = "운반비"
                                        .합계금액 = d운반비단가
                                        .단가 = d운반비단가
                                        If .단가 <> 0 Then
                                            .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                        Else
                                            .수량 = 1
                                        End If

                                        .부가세포함여부 = "N"
                                        If b부가세포함단가 = True Then .부가세포함여부 = "Y"

                                        If .부가세포함여부 = "Y" Then
                                            .공급가액 = cls작업환경.round_internal(.합계금액 / df)
                                        Else
                                            .공급가액 = .합계금액
                                        End If

                                        .세액 = .합계금액 - .공급가액

                                        ' A zero quantity skips the write, so no empty freight
                                        ' line is stored.
                                        If .수량 <> 0 Then
                                            ok = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            If ok = False Then Exit Try
                                        End If
                                    End With
                                Case Else
                            End Select
                        End If

                        '/* 서비스이용료 입력 */
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And d서비스이용료 <> 0 Then
                            ' The total is the fee accumulated so far for this order. For two rows
                            ' with fees 500 and 700, the first row writes 500 and the second
                            ' writes 1,200 with the 갱신 kind.
                            With oSOD
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "서비스이용료"
                                .상품명 = "서비스이용료"
                                .합계금액 = d서비스이용료
                                .단가 = .합계금액
                                If .단가 <> 0 Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If

                                .부가세포함여부 = "N"
                                If b부가세포함단가 = True Then .부가세포함여부 = "Y"
                                If .부가세포함여부 = "Y" Then
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / df)
                                Else
                                    .공급가액 = .합계금액
                                End If
                                .세액 = .합계금액 - .공급가액
                                If .수량 <> 0 Then
                                    ok = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If ok = False Then Exit Try
                                End If
                            End With
                        End If

                        '/* 후불광고비 입력 */
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And d후불광고비 <> 0 Then
                            ' Built like the service-fee line, from the 후불광고비 accumulated for this
                            ' order.
                            With oSOD
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "후불광고비"
                                .상품명 = "후불광고비"
                                .합계금액 = d후불광고비
                                .단가 = .합계금액
                                If .단가 <> 0 Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If

                                .부가세포함여부 = "N"
                                If b부가세포함단가 = True Then .부가세포함여부 = "Y"
                                If .부가세포함여부 = "Y" Then
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / df)
                                Else
                                    .공급가액 = .합계금액
                                End If
                                .세액 = .합계금액 - .공급가액
                                If .수량 <> 0 Then
                                    ok = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If ok = False Then Exit Try
                                End If
                            End With
                        End If

                        '/* 적립금 입력 */
                        If b사용적립금추가 And btypeOK = True And 사용적립금 <> 0 Then
                            ' Discount-type lines use a quantity of -1 and the amount as the unit
                            ' price, so the total and the supply value are negative, the tax is 0,
                            ' and the line is always marked VAT-exclusive. The amounts come from
                            ' this instance's 사용적립금 and similar fields, not from the sheet.
                            With oSOD
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "적립금"
                                .상품명 = "적립금"
                                .수량 = -1
                                .단가 = 사용적립금
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                ok = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If ok = False Then Exit Try
                            End With
                        End If

                        '/* 이머니 입력 */
                        If b사용이머니추가 And btypeOK = True And 사용이머니 <> 0 Then
                            ' Written like the reserve line, with 사용이머니 as the negative amount.
                            With oSOD
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "이머니"
                                .상품명 = "이머니"
                                .수량 = -1
                                .단가 = 사용이머니
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                ok = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If ok = False Then Exit Try
                            End With
                        End If

                        '할인쿠폰 입력
                        If b사용쿠폰추가 And btypeOK = True And 사용쿠폰금액 <> 0 Then
                            ' Written like the reserve line, with 사용쿠폰금액 as the negative amount.
                            With oSOD
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "할인쿠폰"
                                .상품명 = "할인쿠폰"
                                .수량 = -1
                                .단가 = 사용쿠폰금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                ok = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If ok = False Then Exit Try
                            End With
                        End If

                        '기타할인금 입력
                        If b기타할인금액 And btypeOK = True And 기타할인금액 <> 0 Then
                            ' Written like the reserve line, with 기타할인금액 as the negative amount.
                            With oSOD
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "기타할인금"
                                .상품명 = "기타할인금"
                                .수량 = -1
                                .단가 = 기타할인금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                ok = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If ok = False Then Exit Try
                            End With
                        End If
                    End If
                End If
                '/* 입력여건 확인 끝 */


                If ok = False Then Exit For
            Next
            ' Commits all rows at once. bTrans is cleared only after a successful commit, so a
            ' failed commit is rolled back after the Try.
            ok = DatabaseManager.commitTrans()
            If ok = False Then Exit Try
            bTrans = False
            ok = True
        Catch ex As Exception
            ' Undoes every row written so far, releases the command and the reader, and restores
            ' the UI before passing the error on.
            If bTrans = True Then DatabaseManager.rollbackTrans()
            bTrans = False

            DatabaseManager.resetodbcCmd(OdbcCmd, odbcReader)

            spread.Cursor = Cursors.Default
            dlgStat.Visible = False
            ' Rethrows with the full text of the original exception as the message, so callers
            ' receive a plain Exception and not the original type.
            Throw New Exception(ex.ToString)
        End Try

        ' Runs on every path that did not throw, whether the import succeeded or stopped early.
        DatabaseManager.resetodbcCmd(OdbcCmd, odbcReader)

        ' Covers an Exit Try after beginTrans: a failed write or commit leaves the transaction
        ' open, and it is rolled back here.
        If bTrans = True And ok = False Then
            DatabaseManager.rollbackTrans()
        End If

        spread.Cursor = Cursors.Default
        dlgStat.Visible = False

        Return ok '엑셀 파일을 성공적으로 매핑하였으면, true값을 돌려준다.
    End Function


End Class
