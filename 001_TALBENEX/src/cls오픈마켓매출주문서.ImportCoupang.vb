' Imports a Coupang sales export that has been opened in a FarPoint spread and writes it into the
' open-market sales tables inside one database transaction. Each spreadsheet row is parsed into
' this class's order fields. Product lines, freight, fee and discount lines, product info, and a
' bank-account and credit-card record for the market are then written through helper record
' objects. Consecutive rows with the same order number form one order: the first row replaces the
' order's stored product lines, and later rows accumulate onto it. Any failed write jumps to
' NormalExit, where the transaction is rolled back and False is returned; an exception also rolls
' back and is rethrown.
Imports VB = Microsoft.VisualBasic
Partial Public Class cls오픈마켓매출주문서

    ''' <summary>
    ''' Returns True only when every row has been written and the commit succeeds. b매출일자사용 forces
    ''' the payment date to dt매출일자. b기존자료갱신 chooses update rather than insert for an order's first
    ''' row. The b…추가 flags enable the extra freight and discount lines. d운반비단가 is replaced on each
    ''' row by that row's delivery fee, so the value passed in is not what gets written.
    ''' </summary>
    Public Function importHTML_쿠팡(ByRef dlgStat As System.Windows.Forms.Form, ByRef spread As FarPoint.Win.Spread.FpSpread, _
            ByVal strExcelFile As String, _
            ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, _
            Optional ByVal b기존자료갱신 As Boolean = False, _
            Optional ByVal b부가세포함단가 As Boolean = True, _
            Optional ByVal b운반비추가 As Boolean = False, Optional ByVal d운반비단가 As Double = 2500, _
            Optional ByVal b사용적립금추가 As Boolean = False, _
            Optional ByVal b사용이머니추가 As Boolean = False, _
            Optional ByVal b사용쿠폰추가 As Boolean = False, _
            Optional ByVal b기타할인금액 As Boolean = False) As Boolean
        ' cmd and dr are handed to setodbcCmd after the transaction starts and released by
        ' resetodbcCmd on both the normal and the exception exit.
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim bolret As Boolean = False
        ' Tracks whether a transaction is open, so the exit paths know whether a rollback is
        ' needed; it is cleared only after a successful commit.
        Dim blnBeginTrans As Boolean = False
        Dim o매출상품 As New cls오픈마켓매출주문상품(scrid)
        Dim o상품정보 As New cls오픈마켓상품정보(scrid)
        Dim o은행계좌 As New cls오픈마켓은행계좌(scrid)
        Dim o신용카드 As New cls오픈마켓신용카드(scrid)
        Dim strPrevKey As String = ""
        ' Holds the previous row's order number across iterations; comparing it with the current
        ' row is what groups adjacent rows into one order.
        Dim strCurKey As String = ""
        Dim bChange As Boolean = False
        Dim bContinue As Boolean = False
        Dim strThisDeliveryType As String = ""
        Dim intProgBarCount As Integer = 0
        ' Turns the configured VAT percentage into a divisor. For example, a rate of 10 gives (10
        ' + 100) / 100 = 1.1.
        Dim d부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100
        Try
            intProgBarCount = 0

            ' A failed open returns False straight away; the wait cursor has not been set yet, but
            ' NormalExit resets it anyway.
            bolret = spread.OpenExcel(strExcelFile)
            If bolret = False Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                GoTo NormalExit
            End If
            spread.Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            ' Validates the sheet layout before any database work; its result is only acted on
            ' after the empty-sheet check below.
            Dim bcheck As Boolean = checkFormat_쿠팡(spread, intProgBarCount)
            ' The first data row read is whatever intProgBarCount holds after the format check,
            ' plus one.
            intProgBarCount = intProgBarCount + 1
            Dim lngRowCnt As Integer = spread.ActiveSheet.RowCount
            If lngRowCnt <= 0 Then
                bolret = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                GoTo NormalExit
            Else
                bChange = True
            End If
            '초기화에 성공하면 rowcnt가 0보다 크다.

            If bcheck = False Then
                bolret = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & _
                        "쿠팡에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                GoTo NormalExit
            End If

            ' The transaction starts only after both the empty-sheet and format checks pass, so
            ' those early exits have nothing to roll back.
            DatabaseManager.beginTrans()
            blnBeginTrans = True

            '프로시저 콜스택에 의해 DatabaseManager.setodbcCmd에서 에러 발생시 cmd,dr 해제는 프로시저를 빠져나가기전 에러처리야 한다.
            DatabaseManager.setodbcCmd(cmd, dr)

            ' The pseudo-products for freight, fees and discounts are ensured for this market
            ' before any order line can refer to them.
            o상품정보.오픈마켓번호 = 오픈마켓번호

            o상품정보.append운반비() '루틴내에서 '운반비' 상품이 없으면 추가한다.
            If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                o상품정보.append서비스이용료()
                o상품정보.append후불광고비()
            End If
            o상품정보.append적립금()
            o상품정보.append이머니()
            o상품정보.append할인쿠폰()
            o상품정보.append기타할인금()

            bContinue = True
            ' Resets the key and data members so no values from an earlier import leak into the
            ' first row.
            Call initKey()  '멤버변수 초기화
            Call initData()

            Dim strValue As String
            Dim i As Integer
            bChange = False
            ' Per-order running totals of the service fee and post-paid ad fee; they are reset
            ' whenever the order number changes.
            Dim clgt서비스이용료 As Double = 0
            Dim clgt후불광고비 As Double = 0
            ' Rows must be sorted so that all rows of one order are adjacent; a repeated order
            ' number separated by other rows starts a new order and clears the earlier lines.
            For i = intProgBarCount To lngRowCnt - 1

                With Me

                    .오픈마켓번호 = cls오픈마켓종류.쿠팡
                    .승인여부 = "N"
                    .취소여부 = "N"

                    ' Year 1 serves as the "no date" marker throughout; later status logic tests
                    ' .Year <> 1.
                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")
                    .배송일자 = Date.Parse("0001-01-01")

                    Dim m_strOrderNo As String = _
                            checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.주문번호), "S").Replace("&nbsp;", "")
                    ' The first row with a blank order number ends the import, so trailing or
                    ' summary rows after the data are never read.
                    If m_strOrderNo = "" Then Exit For
                    ' bChange is True for the second and later rows of the same order. It decides
                    ' between replacing the order (first row) and accumulating onto it.
                    If strCurKey = m_strOrderNo Then
                        bChange = True
                    Else
                        bChange = False
                        clgt서비스이용료 = 0
                        clgt후불광고비 = 0
                    End If


                    '누적의 기준
                    '-------------------------------------------------------------------------------------------
                    If m_strOrderNo <> "" Then
                        ' The header fields in this block are rewritten on every row, so the last
                        ' row of an order determines the header values that are written last.
                        strCurKey = m_strOrderNo
                        .주문번호 = m_strOrderNo

                        strValue = ""
                        .배송상태 = strValue

                        strValue = ""
                        If EXCEL_COL_LIST_쿠팡.발송일자 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.발송일자), "S").Replace("&nbsp;", "")
                        End If
                        ' Compacts a digits-only date into ISO form. For example, "YYYYMMDD"
                        ' becomes "YYYY-MM-DD" by inserting dashes after characters 4 and 6. Text
                        ' that already has a dash at position 5, or that contains a dot, is left
                        ' unchanged.
                        strValue = strValue.Replace("/", "-")
                        If Trim(strValue) <> "" AndAlso _
                                Mid(strValue, 5, 1) <> "-" And Len(strValue) >= 8 And InStr(strValue, ".") = 0 Then
                            strValue = Mid(strValue, 1, 4) & "-" & Mid(strValue, 5, 2) & "-" & Mid(strValue, 7, 2)
                        End If
                        ' An empty cell or a zero year becomes the year-1 marker.
                        If strValue = "" Or Mid(strValue, 1, 4) = "0000" Then
                            strValue = "0001-01-01"
                        End If

                        ' A value with no dash is treated as an Excel serial number and converted
                        ' with FromOADate.
                        If InStr(strValue, "-") <> 0 Then
                            .배송일자 = Date.Parse(strValue)
                        Else
                            .배송일자 = Date.FromOADate(strValue)
                        End If

                        If EXCEL_COL_LIST_쿠팡.택배사 <> -1 Then
                            .배송회사 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.택배사), "S").Replace("&nbsp;", "")
                        Else
                            .배송회사 = ""
                        End If

                        .송장번호 = ""

                        ' The payment date is read from the order-date column, using the same
                        ' normalization as the delivery date.
                        strValue = "0001-01-01"
                        If EXCEL_COL_LIST_쿠팡.주문일 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.주문일), "S").Replace("&nbsp;", "")
                            strValue = strValue.Replace("/", "-")
                            If strValue = "" Or Mid(strValue, 1, 4) = "0000" Then
                                strValue = "0001-01-01"
                            End If
                            If Trim(strValue) <> "" AndAlso _
                                    Mid(strValue, 5, 1) <> "-" And Len(strValue) >= 8 And InStr(strValue, ".") = 0 Then
                                strValue = Mid(strValue, 1, 4) & "-" & Mid(strValue, 5, 2) & "-" & Mid(strValue, 7, 2)
                            End If
                        End If

                        If InStr(strValue, "-") <> 0 Then
                            .결제일자 = Date.Parse(strValue)
                        Else
                            .결제일자 = Date.FromOADate(strValue)
                        End If
                        ' The order of these overrides matters. A delivery date replaces the
                        ' payment date, and an explicit sales date replaces both, so dt매출일자 always
                        ' wins when b매출일자사용 is set.
                        If .배송일자.Year <> 1 Then     '배송일자가 있으면 배송된 것으로 간주
                            .결제일자 = .배송일자
                        End If
                        If b매출일자사용 = True Then
                            .결제일자 = dt매출일자
                        End If

                        ' The order date is read from the same column again and stored separately.
                        ' It drives the 주문접수 status below.
                        strValue = "0001-01-01"
                        If EXCEL_COL_LIST_쿠팡.주문일 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.주문일), "S").Replace("&nbsp;", "")
                            strValue = strValue.Replace("/", "-")
                            If strValue = "" Or Mid(strValue, 1, 4) = "0000" Then
                                strValue = "0001-01-01"
                            End If
                            If Trim(strValue) <> "" AndAlso _
                                    Mid(strValue, 5, 1) <> "-" And Len(strValue) >= 8 And InStr(strValue, ".") = 0 Then
                                strValue = Mid(strValue, 1, 4) & "-" & Mid(strValue, 5, 2) & "-" & Mid(strValue, 7, 2)
                            End If
                        End If

                        If InStr(strValue, "-") <> 0 Then
                            .주문일자 = Date.Parse(strValue)
                        Else
                            .주문일자 = Date.FromOADate(strValue)
                        End If

                        ' The amount is parsed with checknull(…, "D"); the same payment column is
                        ' reused for 결제금액 and 합계금액 further down.
                        If EXCEL_COL_LIST_쿠팡.결제액 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.결제액), "S").Replace("&nbsp;", "")
                            .주문금액 = checknull(strValue, "D")    '원
                        End If
                        .배송방법 = ""
                        If EXCEL_COL_LIST_쿠팡.배송비 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.배송비), "S").Replace("&nbsp;", "")
                            ' When the fee text contains "선결제", the fee is taken from a
                            ' space-separated piece of the text and the delivery method is set to
                            ' prepaid; otherwise the whole text is parsed as the fee.
                            If InStr(strValue, "선결제") > 0 Then
                                .배송비 = checknull(getSplitValue(strValue, " ", 1), "D")
                                .배송방법 = cls오픈마켓_배송방법.선불
                            Else
                                .배송비 = checknull(strValue, "D")
                                .배송방법 = ""
                            End If
                        Else
                            .배송비 = 0
                        End If
                        ' When the fee column exists, this second read overwrites both the fee and
                        ' the method from the block above. The fee becomes the raw cell value and
                        ' the method becomes prepaid whatever the text contains.
                        If EXCEL_COL_LIST_쿠팡.배송비 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.배송비), "S").Replace("&nbsp;", "")
                            .배송비 = checknull(strValue, "D")
                            .배송방법 = cls오픈마켓_배송방법.선불
                        End If
                        ' The freight line written later uses this row's delivery fee rather than
                        ' the optional default.
                        d운반비단가 = .배송비

                        .서비스이용료 = 0
                        If EXCEL_COL_LIST_쿠팡.수수료 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.수수료), "S").Replace("&nbsp;", "")
                            ' Drops any bracketed suffix before parsing. For example,
                            ' "1200(10.8%)" has "(" at position 5, so "1200" is kept. A bracket in
                            ' position 1 leaves the text unchanged.
                            Dim intSharp As Integer = InStr(strValue, "(")
                            If intSharp > 1 Then
                                strValue = Mid(strValue, 1, intSharp - 1)
                            End If
                            .서비스이용료 = checknull(strValue, "D")
                        End If
                        ' Accumulates the service fee over the order's rows; the total is written
                        ' as a single 서비스이용료 line per order.
                        clgt서비스이용료 += .서비스이용료

                        ' The post-paid ad fee is fixed at zero for this market, so its
                        ' accumulator stays zero and its line below is never written.
                        .후불광고비 = 0
                        clgt후불광고비 += .후불광고비

                        '옵션별 추가*****************************************************************

                        If EXCEL_COL_LIST_쿠팡.정산금액 <> -1 Then
                            ' The paid amount prefers the settlement column, then the payment
                            ' column, and falls back to the order amount when neither column
                            ' exists.
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.정산금액), "S").Replace("&nbsp;", "")
                            .결제금액 = checknull(strValue, "D")
                        ElseIf EXCEL_COL_LIST_쿠팡.결제액 <> -1 Then
                            strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.결제액), "S").Replace("&nbsp;", "")
                            .결제금액 = checknull(strValue, "D")
                        Else
                            .결제금액 = .주문금액
                        End If
                        ' A prepaid delivery fee is added to the paid amount here. It is
                        ' subtracted again when the unit price is derived.
                        If .배송방법 = cls오픈마켓_배송방법.선불 And .배송비 <> 0 Then
                            .결제금액 += .배송비
                        End If

                        ' The status is derived from which dates exist: an order date alone gives
                        ' 주문접수. A payment date upgrades the status to 주문확인 with 입금확인; without one,
                        ' payment is 입금대기 only if an order status was set.
                        If .주문일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문접수
                        Else
                            .주문상태 = ""
                        End If

                        If .결제일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문확인
                            .결제상태 = cls오픈마켓_결제상태.입금확인
                        Else
                            If .주문상태 <> "" Then
                                .결제상태 = cls오픈마켓_결제상태.입금대기
                            Else
                                .결제상태 = ""
                            End If
                        End If

                        If EXCEL_COL_LIST_쿠팡.구매자 <> -1 Then
                            .주문자명 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.구매자), "S").Replace("&nbsp;", "")
                        Else
                            .주문자명 = ""
                        End If
                        .주문자전화번호 = ""
                        .주문자휴대폰 = ""
                        .주문자이메일 = ""

                        If EXCEL_COL_LIST_쿠팡.수취인이름 <> -1 Then
                            .수령인명 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.수취인이름), "S").Replace("&nbsp;", "")
                        Else
                            .수령인명 = ""
                        End If
                        If EXCEL_COL_LIST_쿠팡.수취인전화번호 <> -1 Then
                            .수령인전화번호 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.수취인전화번호), "S").Replace("&nbsp;", "")
                        Else
                            .수령인전화번호 = ""
                        End If
                        ' The sheet has only one recipient phone column, so the same number fills
                        ' both the phone and mobile fields.
                        .수령인휴대폰 = .수령인전화번호

                        If EXCEL_COL_LIST_쿠팡.우편번호 <> -1 Then
                            .수령인우편번호 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.우편번호), "S").Replace("&nbsp;", "")
                        Else
                            .수령인우편번호 = ""
                        End If
                        If EXCEL_COL_LIST_쿠팡.수취인주소 <> -1 Then
                            .수령인주소 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.수취인주소), "S").Replace("&nbsp;", "")
                        Else
                            .수령인주소 = ""
                        End If


                        If EXCEL_COL_LIST_쿠팡.배송메세지 <> -1 Then
                            .배송메모 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.배송메세지), "S").Replace("&nbsp;", "")
                        Else
                            .배송메모 = ""
                        End If
                        .판매자메모 = ""

                        ' A delivery date means delivered. Otherwise the order becomes
                        ' ready-to-ship only when it is paid with a nonzero amount; if neither
                        ' holds, 배송상태 stays the empty value set above.
                        If .배송일자.Year <> 1 Then
                            .배송상태 = cls오픈마켓_배송상태.배송완료
                        Else
                            If .결제일자.Year <> 1 And .결제금액 <> 0 Then
                                .배송상태 = cls오픈마켓_배송상태.배송준비
                            End If
                        End If

                    End If

                    '-------------------------------------------------------------------------------------------

                    .상품번호 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.상품번호), "S").Replace("&nbsp;", "")
                    ' The product number read from the sheet is discarded. Both the sales line and
                    ' the product-info record are written with an empty 상품번호.
                    .상품번호 = ""
                    .상품명 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.상품명), "S").Replace("&nbsp;", "")
                    ' Appends the option to the product name in brackets. For example, "색상 선택:빨강"
                    ' keeps the text after "선택:" (three characters past its start), giving
                    ' "셔츠(빨강)" for a product named "셔츠".
                    If EXCEL_COL_LIST_쿠팡.옵션명 <> -1 Then
                        strValue = Trim(checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.옵션명), "S").Replace("&nbsp;", ""))
                        If strValue <> "" Then
                            Dim tmpI As Integer = 0
                            tmpI = InStr(strValue, "선택:")
                            If tmpI > 0 Then
                                strValue = Mid(strValue, tmpI + 3)
                            End If
                            .상품명 += "(" & strValue & ")"
                        End If
                    End If

                    .제조사 = ""

                    strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.구매수), "S").Replace("&nbsp;", "")
                    ' The quantity is parsed as a number. A zero quantity makes the unit price
                    ' zero below instead of dividing by zero.
                    .수량 = checknull(strValue, "D")

                    ' 합계금액 is overwritten two lines down from the derived unit price, so this
                    ' parsed value does not reach the database.
                    strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.결제액), "S").Replace("&nbsp;", "")
                    .합계금액 = checknull(strValue, "D")

                    strValue = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_쿠팡.옵션판매가), "S").Replace("&nbsp;", "")
                    ' The unit price is derived from the paid amount net of delivery. For example,
                    ' a payment of 33000 with a 3000 delivery fee and quantity 3 gives (33000 −
                    ' 3000) / 3 = 10000, and a total of 30000.
                    .단가 = If(.수량 = 0, 0, (.결제금액 - .배송비) / .수량)
                    .합계금액 = .수량 * .단가
                    ' d부가세율 is a multiplier. With VAT-inclusive prices and a 10 rate, 합계 11000 / 1.1
                    ' gives 공급가액 10000, and 세액 takes the 1000 remainder so the two always add
                    ' back to the total.
                    .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / d부가세율), .합계금액)
                    .세액 = .합계금액 - .공급가액

                    ' Approval and voucher fields are reset on each row so that imported orders
                    ' start unapproved and unposted.
                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0
                    .매입전표일자 = Date.Parse("0001-01-01")
                    .매입전표번호 = 0

                End With

                Dim bcond상품 As Boolean = True
                Dim bcond주문 As Boolean = True

                If bcond주문 = True Then

                    bContinue = True

                    ' If freight lines are not requested, any stored freight line for this order
                    ' is removed. This keeps a re-import with the option turned off from leaving a
                    ' stale line.
                    If b운반비추가 = False Then
                        bolret = o매출상품.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
                        If bolret = False Then
                            GoTo NormalExit
                        End If
                    End If
                    ' The fee lines are deleted on every row and rewritten afterwards with the
                    ' running totals, so only one line of each kind remains per order.
                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                        bolret = o매출상품.delete레코드(오픈마켓번호, 주문번호, "서비스이용료", "서비스이용료")
                        If bolret = False Then
                            GoTo NormalExit
                        End If
                        bolret = o매출상품.delete레코드(오픈마켓번호, 주문번호, "후불광고비", "후불광고비")
                        If bolret = False Then
                            GoTo NormalExit
                        End If
                    End If

                    ' On an order's first row, all stored product lines for the order are removed,
                    ' so re-importing the same file replaces the lines instead of duplicating
                    ' them.
                    If bChange = False Then
                        bolret = o매출상품.delete레코드BY주문번호(오픈마켓번호, 주문번호)
                        If bolret = False Then
                            GoTo NormalExit
                        End If
                    End If

                    ' The first row of an order inserts the header, or updates it when b기존자료갱신 is
                    ' set. Later rows of the same order use the 누적 mode.
                    If bChange = False Then
                        If b기존자료갱신 = True Then
                            bolret = Me.write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            bolret = Me.write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If
                        If bolret = False Then
                            GoTo NormalExit
                        End If
                    Else
                        bolret = Me.write레코드(DatabaseManager.cls기록종류.누적, True)
                        If bolret = False Then
                            GoTo NormalExit
                        End If
                    End If
                    '0-0db처리

                    Dim strName As String = Common.g_작업환경.get오픈마켓거래처명(오픈마켓번호)
                    Dim strNumber As String = 오픈마켓번호

                    ' The market's display name and number are written as a bank account and a
                    ' credit card with the insert mode on every row.
                    o은행계좌.은행명 = strName
                    o은행계좌.계좌번호 = strNumber
                    bolret = o은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If bolret = False Then GoTo NormalExit

                    o신용카드.카드명 = strName
                    o신용카드.카드번호 = strNumber
                    bolret = o신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If bolret = False Then GoTo NormalExit

                End If
                '2-1db처리
                If bolret = False Then Exit For
                ' A product line is written only when both the order number and the product name
                ' are nonblank.
                If bcond상품 = True And 주문번호 <> "" Then
                    If bcheck = True And 상품명 <> "" Then
                        With o매출상품
                            .오픈마켓번호 = Me.오픈마켓번호
                            .주문번호 = Me.주문번호
                            .상품번호 = Me.상품번호
                            ' The product name is normalized with normStr before it is stored, and
                            ' the same normalized name is copied into the product-info record
                            ' below.
                            .상품명 = cls공통.normStr(Me.상품명)
                            .수량 = Me.수량
                            .단가 = Me.단가
                            .합계금액 = Me.합계금액
                            .공급가액 = Me.공급가액
                            .세액 = Me.세액

                            .부가세포함여부 = "N"
                            If b부가세포함단가 = True Then
                                .부가세포함여부 = "Y"
                            End If

                            ' Each row adds its own line, which relies on the order's lines having
                            ' been cleared on its first row.
                            bolret = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            If bolret = False Then
                                GoTo NormalExit
                            End If

                            ' A product-info record is kept for each product sold. Its retail
                            ' price is this row's derived unit price and its purchase price is
                            ' zero.
                            o상품정보.오픈마켓번호 = .오픈마켓번호
                            o상품정보.상품번호 = .상품번호
                            o상품정보.상품명 = .상품명
                            o상품정보.규격 = ""
                            o상품정보.단위 = ""
                            o상품정보.제조사 = Me.제조사
                            o상품정보.모델명 = ""
                            o상품정보.매입가격 = 0
                            o상품정보.매입부가세포함여부 = "N"
                            If g_작업환경.b부가세포함매입단가 = True Then
                                o상품정보.매입부가세포함여부 = "Y"
                            End If
                            o상품정보.소매가격 = .단가

                            o상품정보.매출부가세포함여부 = .부가세포함여부

                            bolret = o상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If bolret = False Then
                                GoTo NormalExit
                            End If
                        End With
                    End If

                    ' bContinue is set on every row above, so the freight, fee and discount lines
                    ' are rewritten for each row of the order.
                    If bContinue = True Then
                        bContinue = False
                        ' A freight line is added only for prepaid delivery with a nonzero fee. It
                        ' uses the update mode, so repeated rows of one order do not stack
                        ' freight.
                        If b운반비추가 = True And d운반비단가 <> 0 Then
                            strThisDeliveryType = 배송방법
                            If strThisDeliveryType = cls오픈마켓_배송방법.선불 Then
                                With o매출상품
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "운반비"
                                    .상품명 = "운반비"
                                    .합계금액 = d운반비단가
                                    .단가 = d운반비단가
                                    If .단가 <> 0 Then
                                        ' With the unit price equal to the total, the quantity
                                        ' works out to 1; for example, 3000 / 3000 rounds to 1.
                                        .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                    Else
                                        .수량 = 1
                                    End If
                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 = True Then
                                        .부가세포함여부 = "Y"
                                    End If
                                    If .부가세포함여부 = "Y" Then
                                        .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                                    Else
                                        .공급가액 = .합계금액
                                    End If
                                    .세액 = .합계금액 - .공급가액
                                    If .수량 <> 0 Then
                                        bolret = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        If bolret = False Then
                                            GoTo NormalExit
                                        End If
                                    End If
                                End With
                            End If
                        End If

                        ' Written with the order's running fee total so far. Each later row of the
                        ' order rewrites the line with the larger sum, so the final row leaves the
                        ' full total.
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True And clgt서비스이용료 <> 0 Then
                            With o매출상품
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "서비스이용료"
                                .상품명 = "서비스이용료"
                                .합계금액 = clgt서비스이용료
                                .단가 = .합계금액
                                If .단가 <> 0 Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If
                                .부가세포함여부 = "N"
                                If b부가세포함단가 = True Then
                                    .부가세포함여부 = "Y"
                                End If
                                If .부가세포함여부 = "Y" Then
                                    ' For VAT-inclusive fees, the supply value is total / rate.
                                    ' For example, 1100 / 1.1 = 1000, and the tax takes the
                                    ' remaining 100.
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                                Else
                                    .공급가액 = .합계금액
                                End If
                                .세액 = .합계금액 - .공급가액
                                If .수량 <> 0 Then
                                    bolret = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If bolret = False Then
                                        GoTo NormalExit
                                    End If
                                End If
                            End With
                        End If
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True And clgt후불광고비 <> 0 Then
                            With o매출상품
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "후불광고비"
                                .상품명 = "후불광고비"
                                .합계금액 = clgt후불광고비
                                .단가 = .합계금액
                                If .단가 <> 0 Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If
                                .부가세포함여부 = "N"
                                If b부가세포함단가 = True Then
                                    .부가세포함여부 = "Y"
                                End If
                                If .부가세포함여부 = "Y" Then
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                                Else
                                    .공급가액 = .합계금액
                                End If
                                .세액 = .합계금액 - .공급가액
                                If .수량 <> 0 Then
                                    bolret = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If bolret = False Then
                                        GoTo NormalExit
                                    End If
                                End If
                            End With
                        End If
                        ' Discounts are stored as lines with quantity −1, so the total is negative
                        ' and reduces the order. For example, 2000 of points gives −1 × 2000 =
                        ' −2000 with no tax.
                        If b사용적립금추가 = True And bcheck = True And 사용적립금 <> 0 Then
                            With o매출상품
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
                                bolret = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bolret = False Then
                                    GoTo NormalExit
                                End If
                            End With
                        End If
                        ' The e-money discount follows the same negative-line pattern as points,
                        ' using the 사용이머니 member.
                        If b사용이머니추가 = True And bcheck = True And 사용이머니 <> 0 Then
                            With o매출상품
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
                                bolret = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bolret = False Then
                                    GoTo NormalExit
                                End If
                            End With
                        End If
                        ' The coupon discount is written as a negative line from the 사용쿠폰금액
                        ' member.
                        If b사용쿠폰추가 = True And bcheck = True And 사용쿠폰금액 <> 0 Then
                            With o매출상품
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
                                bolret = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bolret = False Then
                                    GoTo NormalExit
                                End If
                            End With
                        End If
                        ' Any other discount uses the same pattern under the 기타할인금 pseudo-product.
                        If b기타할인금액 = True And bcheck = True And 기타할인금액 <> 0 Then
                            With o매출상품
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
                                bolret = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bolret = False Then
                                    GoTo NormalExit
                                End If
                            End With
                        End If
                    End If
                End If
                ' Any failure inside the row body stops the loop, and bolret stays False for the
                ' rollback at NormalExit.
                If bolret = False Then Exit For
            Next i

            ' All rows commit together. A failed commit leaves blnBeginTrans set, so NormalExit
            ' still attempts a rollback.
            bolret = DatabaseManager.commitTrans()
            If bolret = False Then
                GoTo NormalExit
            End If
            blnBeginTrans = False
            bolret = True

        Catch e As Exception
            ' The exception path does its own rollback and cleanup because the Throw leaves before
            ' NormalExit is reached.
            If blnBeginTrans = True Then
                DatabaseManager.rollbackTrans()
            End If
            blnBeginTrans = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            spread.Cursor = Cursors.Default
            dlgStat.Visible = False
            ' The original exception is wrapped with its full text, including the stack trace, as
            ' the message of a new exception.
            Throw New Exception(e.ToString) '프로시저 콜스택에 의해 DatabaseManager.setodbcCmd에서 에러 발생시 cmd,dr 해제는 프로시저를 빠져나가기전 에러처리야 한다.
        End Try
' Shared exit for the success path and every GoTo. It releases the ODBC objects and rolls back
' only when a transaction is still open after a failure.
NormalExit:
        DatabaseManager.resetodbcCmd(cmd, dr)
        If blnBeginTrans = True And bolret = False Then
            DatabaseManager.rollbackTrans()
        End If

        spread.Cursor = Cursors.Default
        dlgStat.Visible = False
        ' The cursor and the status dialog are reset on every non-exception exit before the result
        ' is returned.
        Return bolret
    End Function

End Class
