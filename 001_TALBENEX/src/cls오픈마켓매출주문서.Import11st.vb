' Imports an 11st sales export, loaded into a FarPoint Spread sheet, into the open-market sales
' order tables inside a single database transaction. importHTML_11번가 first checks the sheet layout
' and then walks the data rows. Consecutive rows with the same order number form one order: its
' header record is written on the first row and accumulated on later rows, and each row also adds
' a product line and a product master entry. Per-order running totals for service fees and
' deferred ad fees are written as extra order-product lines, along with optional freight and
' discount lines. The first failed write stops the import, and the transaction is committed only
' if every row succeeds; otherwise it is rolled back.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread


Partial Public Class cls오픈마켓매출주문서
    ''' <summary>
    ''' Returns True only after a successful commit. It returns False if the file fails to open, the
    ''' sheet has no rows, the header check fails or any write fails. Exceptions trigger a rollback,
    ''' reset the cursor, hide dlgStat and are rethrown as a new Exception carrying the original
    ''' text.
    ''' </summary>
    Public Function importHTML_11번가(ByRef dlgStat As System.Windows.Forms.Form, _
                       ByRef spread As FarPoint.Win.Spread.FpSpread, _
                       ByVal strExcelFile As String, _
                       ByVal b매출일자사용 As Boolean, _
                       ByVal dt매출일자 As Date, _
                       Optional ByVal b기존자료갱신 As Boolean = False, _
                       Optional ByVal b부가세포함단가 As Boolean = True, _
                       Optional ByVal b운반비추가 As Boolean = False, _
                       Optional ByVal d운반비단가 As Double = 2500, _
                       Optional ByVal b사용적립금추가 As Boolean = False, _
                       Optional ByVal b사용이머니추가 As Boolean = False, _
                       Optional ByVal b사용쿠폰추가 As Boolean = False, _
                       Optional ByVal b기타할인금액 As Boolean = False _
                       ) As Boolean
        ' The command and reader are handed to setodbcCmd once the transaction starts, and
        ' resetodbcCmd releases them on both the normal and the exception exit paths.
        Dim objOdbcCmd As OdbcCommand
        Dim objOdbcDataReader As OdbcDataReader
        Dim b_Result As Boolean = False
        ' Marks that a rollback may be needed. It is cleared only after commitTrans succeeds, so a
        ' failed commit still rolls back after the Try.
        Dim bTransBegined As Boolean = False

        With Me
            ' These helper objects are reused for every row, and their fields are reassigned
            ' before each write.
            Dim o_주문상품 As New cls오픈마켓매출주문상품(scrid)
            Dim o_상품정보 As New cls오픈마켓상품정보(scrid)
            Dim o_은행계좌 As New cls오픈마켓은행계좌(scrid)
            Dim o_신용카드 As New cls오픈마켓신용카드(scrid)

            ' Grouping depends on rows of one order being adjacent. If an order number reappears
            ' after a different order, it counts as a new order and its product lines are deleted
            ' and rewritten.
            Dim strPrev주문번호 As String = ""
            Dim b_운반비옵션 As Boolean = False
            Dim b_운반비자료생성 As Boolean = False
            Dim strPrev배송방법 As String = ""
            Dim i_최대라인번호 As Integer = 0
            ' Divisor that turns a VAT-inclusive amount into its supply value. For example, a rate
            ' of 10 gives (10 + 100) / 100 = 1.1.
            Dim d_부가세포함계산용 As Double = (Common.g_작업환경.d부가세율 + 100) / 100

            Try
                i_최대라인번호 = 0

                ' OpenExcel loads the file into the spread control. On failure the user is told
                ' and the function returns False without starting a transaction.
                b_Result = spread.OpenExcel(strExcelFile)
                If b_Result <> True Then
                    Call MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                    Exit Try
                End If
                spread.Cursor = Cursors.WaitCursor

                ' Processes pending window messages so the wait cursor shows before the long row
                ' loop begins.
                Application.DoEvents()

                ' The layout check is given i_최대라인번호. The loop starts one row past the value it
                ' holds afterwards, which skips the header row.
                Dim b_헤더확인 As Boolean = checkFormat_11번가(spread, i_최대라인번호)
                i_최대라인번호 = i_최대라인번호 + 1

                Dim i_row_count As Integer = spread.ActiveSheet.RowCount
                ' The empty-sheet check runs before the header result is looked at, so an empty
                ' file reports missing data rather than a wrong format.
                If i_row_count <= 0 Then
                    b_Result = False
                    MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                    Exit Try
                End If
                b_운반비자료생성 = True

                If Not b_헤더확인 Then
                    b_Result = False
                    MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & "11번가에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                    Exit Try
                End If

                '트랜잭션 시작
                DatabaseManager.beginTrans()
                bTransBegined = True

                Call DatabaseManager.setodbcCmd(objOdbcCmd, objOdbcDataReader)

                ' The fixed product master entries for freight, points, e-money, coupons and other
                ' discounts are appended once, before any row, under the market number. The
                ' service-fee and ad-fee entries are added only when the fee setting is on.
                o_상품정보.오픈마켓번호 = .오픈마켓번호
                Call o_상품정보.append운반비()
                If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                    Call o_상품정보.append서비스이용료()
                    Call o_상품정보.append후불광고비()
                End If
                Call o_상품정보.append적립금()
                Call o_상품정보.append이머니()
                Call o_상품정보.append할인쿠폰()
                Call o_상품정보.append기타할인금()

                b_운반비옵션 = True

                ' Clears this instance before the first row. Each row then reassigns the fields it
                ' uses, so values can carry over only where a row leaves a field untouched.
                Call Me.initKey()
                Call Me.initData()

                Dim bExistOrder As Boolean = False
                Dim d_서비스이용료 As Double = 0 : Dim d_후불광고비 As Double = 0

                ' Iterates from the first data row to the last sheet row. An empty order number
                ' ends the import early.
                For i_row As Integer = i_최대라인번호 To (i_row_count - 1)
                    With Me
                        ' Per-row reset. A date of year 1 serves as the "no date" sentinel, and
                        ' every later status decision tests it with .Year <> 1.
                        .오픈마켓번호 = TALBENEX.cls오픈마켓종류.십일번가
                        .승인여부 = "N" : .취소여부 = "N"
                        .주문일자 = Date.Parse("0001-01-01") : .결제일자 = Date.Parse("0001-01-01") : .배송일자 = Date.Parse("0001-01-01")

                        '----------------------------------------------------------------------------------------------
                        Dim str주문번호 As String = checknull(spread.ActiveSheet.GetValue(i_row, cls오픈마켓매출주문서.EXCEL_COL_LIST_11번가.주문번호), "S").Replace("&nbsp;", "")
                        ' A blank order number ends the loop, so any rows below the first blank
                        ' one are ignored.
                        If str주문번호 = "" Then Exit For
                        ' A repeated order number means a further product row of the same order. A
                        ' new number resets the per-order fee totals to zero.
                        If strPrev주문번호 = str주문번호 Then
                            bExistOrder = True
                        Else
                            bExistOrder = False
                            d_서비스이용료 = 0 : d_후불광고비 = 0
                        End If
                        '----------------------------------------------------------------------------------------------

                        Dim strTemp As String = ""

                        If str주문번호 <> "" Then
                            strPrev주문번호 = str주문번호
                            .주문번호 = str주문번호

                            .배송상태 = ""

                            strTemp = ""
                            ' A column index of -1 means the column does not exist in this export
                            ' layout, so every optional field is checked before it is read.
                            If EXCEL_COL_LIST_11번가.발송처리일 <> -1 Then strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.발송처리일), "S").Replace("&nbsp;", "")

                            strTemp = strTemp.Replace("/", "-")

                            ' An eight-or-more-character value with no hyphen at position 5 and no
                            ' dot is treated as yyyyMMdd and rewritten as yyyy-MM-dd. Blank values
                            ' and values starting with 0000 become the sentinel.
                            If Trim(strTemp) <> "" Then
                                If Mid(strTemp, 5, 1) <> "-" And Len(strTemp) >= 8 And InStr(strTemp, ".") = 0 Then
                                    strTemp = Mid(strTemp, 1, 4) & "-" & Mid(strTemp, 5, 2) & "-" & Mid(strTemp, 7, 2)
                                End If
                            End If
                            If strTemp = "" Or Mid(strTemp, 1, 4) = "0000" Then strTemp = "0001-01-01"

                            ' Text containing a hyphen is parsed as a date. Anything else is taken
                            ' as a spreadsheet serial day number and converted with
                            ' Date.FromOADate.
                            If InStr(strTemp, "-") Then
                                .배송일자 = Date.Parse(strTemp)
                            Else
                                .배송일자 = Date.FromOADate(strTemp)
                            End If

                            If EXCEL_COL_LIST_11번가.택배사코드 <> -1 Then
                                .배송회사 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.택배사코드), "S").Replace("&nbsp;", "")
                            Else
                                .배송회사 = ""
                            End If
                            If EXCEL_COL_LIST_11번가.송장번호 <> -1 Then
                                .송장번호 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.송장번호), "S").Replace("&nbsp;", "")
                            Else
                                .송장번호 = ""
                            End If

                            strTemp = "0001-01-01"
                            ' The payment date gets the same normalisation as the shipping date.
                            ' When the column is missing, the sentinel is kept.
                            If EXCEL_COL_LIST_11번가.결제일시 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.결제일시), "S").Replace("&nbsp;", "")

                                strTemp = strTemp.Replace("/", "-")
                                If strTemp = "" Or Mid(strTemp, 1, 4) = "0000" Then strTemp = "0001-01-01"

                                If Trim(strTemp) <> "" Then
                                    If Mid(strTemp, 5, 1) <> "-" And Len(strTemp) >= 8 And InStr(strTemp, ".") = 0 Then
                                        strTemp = Mid(strTemp, 1, 4) & "-" & Mid(strTemp, 5, 2) & "-" & Mid(strTemp, 7, 2)
                                    End If
                                End If
                            End If
                            If InStr(strTemp, "-") Then
                                .결제일자 = Date.Parse(strTemp)
                            Else
                                .결제일자 = Date.FromOADate(strTemp)
                            End If

                            ' A real shipping date replaces the payment date, and a chosen sales
                            ' date overrides both whenever b매출일자사용 is set.
                            If .배송일자.Year <> 1 Then .결제일자 = .배송일자
                            If b매출일자사용 Then
                                .결제일자 = dt매출일자
                            End If

                            strTemp = "0001-01-01"
                            If EXCEL_COL_LIST_11번가.주문일시 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.주문일시), "S").Replace("&nbsp;", "")

                                strTemp = strTemp.Replace("/", "-")
                                If strTemp = "" Or Mid(strTemp, 1, 4) = "0000" Then strTemp = "0001-01-01"
                                If Trim(strTemp) <> "" Then
                                    If Mid(strTemp, 5, 1) <> "-" And Len(strTemp) >= 8 And InStr(strTemp, ".") = 0 Then
                                        strTemp = Mid(strTemp, 1, 4) & "-" & Mid(strTemp, 5, 2) & "-" & Mid(strTemp, 7, 2)
                                    End If
                                End If
                            End If
                            If InStr(strTemp, "-") Then
                                .주문일자 = Date.Parse(strTemp)
                            Else
                                .주문일자 = Date.FromOADate(strTemp)
                            End If

                            ' The total-order-amount column is preferred, and the per-row amount
                            ' column is the fallback.
                            If EXCEL_COL_LIST_11번가.총주문금액 <> -1 Then
                                Dim tmpTotal As String = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.총주문금액), "S").Replace("&nbsp;", "")
                                .주문금액 = checknull(tmpTotal, "D")
                            Else
                                Dim tmpTotal As String = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.주문금액), "S").Replace("&nbsp;", "")
                                .주문금액 = checknull(tmpTotal, "D")
                            End If

                            ' The shipping method comes from the shipping-fee type column, but the
                            ' shipping-fee columns below can overwrite it.
                            If EXCEL_COL_LIST_11번가.배송비구분 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.배송비구분), "S").Replace("&nbsp;", "")
                                strTemp = cls오픈마켓_배송방법.get번호(strTemp)
                                .배송방법 = strTemp
                            Else
                                .배송방법 = ""
                            End If

                            If EXCEL_COL_LIST_11번가.배송비 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.배송비), "S").Replace("&nbsp;", "")
                                ' A fee cell containing 선결제 is marked prepaid, and the fee is
                                ' taken from the token at index 1 of a space split. Otherwise the
                                ' cell is read as a plain number and the method is cleared.
                                If InStr(strTemp, "선결제") > 0 Then
                                    .배송비 = checknull(getSplitValue(strTemp, " ", 1), "D")
                                    .배송방법 = cls오픈마켓_배송방법.선불
                                Else
                                    .배송비 = checknull(strTemp, "D")
                                    .배송방법 = ""
                                End If
                            Else
                                .배송비 = 0
                            End If
                            ' When present, the customer-paid shipping column overrides the fee
                            ' and always marks the order prepaid.
                            If EXCEL_COL_LIST_11번가.고객결제배송비 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.고객결제배송비), "S").Replace("&nbsp;", "")
                                .배송비 = checknull(strTemp, "D")
                                .배송방법 = cls오픈마켓_배송방법.선불
                            End If
                            .서비스이용료 = 0
                            If EXCEL_COL_LIST_11번가.서비스이용료 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.서비스이용료), "S").Replace("&nbsp;", "")
                                ' Text from the first "(" onward is dropped when "(" is not the
                                ' first character. For example, "1200(x)" gives 1200.
                                Dim i As Integer = InStr(strTemp, "(")
                                If i > 1 Then
                                    strTemp = Mid(strTemp, 1, i - 1)
                                End If
                                .서비스이용료 = checknull(strTemp, "D")
                            End If
                            ' The fee is added to the per-order running total, which is written
                            ' later as a 서비스이용료 line.
                            d_서비스이용료 = d_서비스이용료 + .서비스이용료
                            .후불광고비 = 0
                            If EXCEL_COL_LIST_11번가.후불광고비 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.후불광고비), "S").Replace("&nbsp;", "")
                                Dim i As Integer = InStr(strTemp, "(")
                                If i > 1 Then
                                    strTemp = Mid(strTemp, 1, i - 1)
                                End If
                                .후불광고비 = checknull(strTemp, "D")
                            End If
                            d_후불광고비 = d_후불광고비 + .후불광고비
                            ' The payment amount comes from the settlement column, then the
                            ' paid-amount column, and otherwise it is computed. For example, an
                            ' order amount of 30000 plus prepaid shipping of 3000 minus a seller
                            ' discount of 1000 gives 32000.
                            If EXCEL_COL_LIST_11번가.정산예정금액 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.정산예정금액), "S").Replace("&nbsp;", "")
                                .결제금액 = checknull(strTemp, "D")
                            ElseIf EXCEL_COL_LIST_11번가.결재액 <> -1 Then
                                strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.결재액), "S").Replace("&nbsp;", "")
                                .결제금액 = checknull(strTemp, "D")
                            Else
                                .결제금액 = .주문금액
                                If .배송방법 = cls오픈마켓_배송방법.선불 Then .결제금액 = .결제금액 + .배송비
                                If EXCEL_COL_LIST_11번가.판매자할인 <> -1 Then
                                    strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.판매자할인), "S").Replace("&nbsp;", "")
                                    .결제금액 = .결제금액 - checknull(strTemp, "D")
                                End If
                            End If
                            ' The order becomes 주문접수 if it has an order date. A payment date
                            ' upgrades it to 주문확인 and 입금확인; an order date without payment gives
                            ' 입금대기.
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

                            If EXCEL_COL_LIST_11번가.구매자 <> -1 Then
                                .주문자명 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.구매자), "S").Replace("&nbsp;", "")
                            Else
                                .주문자명 = ""
                            End If

                            ' The export supplies no orderer phone, mobile or email, so these
                            ' fields are blanked on every row.
                            .주문자전화번호 = ""
                            .주문자휴대폰 = ""
                            .주문자이메일 = ""
                            If EXCEL_COL_LIST_11번가.구매자ID <> -1 Then
                                .주문자아이디 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.구매자ID), "S").Replace("&nbsp;", "")
                            Else
                                .주문자아이디 = ""
                            End If

                            If EXCEL_COL_LIST_11번가.수취인 <> -1 Then
                                .수령인명 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.수취인), "S").Replace("&nbsp;", "")
                            Else
                                .수령인명 = ""
                            End If
                            If EXCEL_COL_LIST_11번가.전화번호 <> -1 Then
                                .수령인전화번호 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.전화번호), "S").Replace("&nbsp;", "")
                            Else
                                .수령인전화번호 = ""
                            End If
                            If EXCEL_COL_LIST_11번가.휴대폰 <> -1 Then
                                .수령인휴대폰 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.휴대폰), "S").Replace("&nbsp;", "")
                            Else
                                .수령인휴대폰 = ""
                            End If

                            If EXCEL_COL_LIST_11번가.우편번호 <> -1 Then
                                .수령인우편번호 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.우편번호), "S").Replace("&nbsp;", "")
                            Else
                                .수령인우편번호 = ""
                            End If
                            If EXCEL_COL_LIST_11번가.주소 <> -1 Then
                                .수령인주소 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.주소), "S").Replace("&nbsp;", "")
                            Else
                                .수령인주소 = ""
                            End If
                            If EXCEL_COL_LIST_11번가.배송메시지 <> -1 Then
                                .배송메모 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.배송메시지), "S").Replace("&nbsp;", "")
                            Else
                                .배송메모 = ""
                            End If
                            .판매자메모 = ""
                            ' The freight line written later uses this row's shipping fee, not the
                            ' passed default of 2500.
                            d운반비단가 = .배송비

                            ' A shipped order becomes 배송완료, and a paid order with a non-zero
                            ' amount becomes 배송준비. Any other case keeps the blank status set
                            ' earlier.
                            If .배송일자.Year <> 1 Then
                                .배송상태 = cls오픈마켓_배송상태.배송완료
                            ElseIf .결제일자.Year <> 1 And .결제금액 <> 0 Then
                                .배송상태 = cls오픈마켓_배송상태.배송준비
                            End If
                        End If

                        .상품번호 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.상품번호), "S").Replace("&nbsp;", "")
                        .상품번호 = ""
                        .상품명 = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.상품명), "S").Replace("&nbsp;", "")
                        If EXCEL_COL_LIST_11번가.옵션 <> -1 Then
                            Dim strOption As String = Trim(checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.옵션), "S").Replace("&nbsp;", ""))
                            If strOption <> "" Then
                                Dim i As Integer = 0
                                ' Text up to and including 선택: is removed, since the label is
                                ' three characters long. For example, option "선택:red" on product
                                ' "cap" yields the name "cap(red)".
                                i = InStr(strOption, "선택:")
                                If i > 0 Then
                                    strOption = Mid(strOption, i + 3)
                                End If

                                .상품명 = .상품명 & "(" & strOption & ")"
                            End If
                        End If

                        .제조사 = ""
                        strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.수량), "S").Replace("&nbsp;", "")
                        .수량 = checknull(strTemp, "D")
                        strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.주문금액), "S").Replace("&nbsp;", "")
                        .합계금액 = checknull(strTemp, "D")
                        strTemp = checknull(spread.ActiveSheet.GetValue(i_row, EXCEL_COL_LIST_11번가.판매단가), "S").Replace("&nbsp;", "")
                        ' The unit price comes from the paid amount less shipping, spread over the
                        ' quantity. For example, 33000 paid, 3000 shipping and 2 units give 단가
                        ' 15000 and 합계금액 30000. If 수량 is 0, 단가 is 0.
                        If .수량 <> 0 Then
                            .단가 = (.결제금액 - .배송비) / .수량
                        Else
                            .단가 = 0
                        End If
                        .합계금액 = .수량 * .단가
                        ' With VAT-inclusive prices and a 10% rate, 30000 / 1.1 ≈ 27272.7 goes to
                        ' round_internal. Tax is whatever remains, so 공급가액 + 세액 always equals 합계금액.
                        If b부가세포함단가 Then
                            .공급가액 = cls작업환경.round_internal(.합계금액 / d_부가세포함계산용)
                        Else
                            .공급가액 = .합계금액
                        End If
                        .세액 = .합계금액 - .공급가액
                        ' Approval and slip dates are reset to the sentinel and their numbers to
                        ' zero, so an imported order starts unapproved and unposted.
                        .승인일자 = Date.Parse("0001-01-01") : .승인번호 = 0000 : .전표일자 = Date.Parse("0001-01-01") : .전표번호 = 0000
                        .매입전표일자 = Date.Parse("0001-01-01") : .매입전표번호 = 0000

                    End With
                    '----------------------------------------------------------------------------------------------

                    Dim bWrited As Boolean = True
                    Dim b운반비자료생성가능 As Boolean = True
                    If b운반비자료생성가능 Then
                        b_운반비옵션 = True

                        ' Without the freight option, any existing freight line for the order is
                        ' deleted on every row.
                        If b운반비추가 = False Then
                            '운반비 옵션이 False이면 기존 운반비자료를 삭제한다.
                            b_Result = o_주문상품.delete레코드(Me.오픈마켓번호, Me.주문번호, "운반비", "운반비")
                            If b_Result = False Then Exit Try
                        End If
                        ' Fee and ad lines are deleted on every row and then rewritten below with
                        ' the running total. After an order's last row, the written figure is its
                        ' sum; for example, fees of 500 and 700 give 1200.
                        If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                            b_Result = o_주문상품.delete레코드(Me.오픈마켓번호, Me.주문번호, "서비스이용료", "서비스이용료")
                            If b_Result = False Then Exit Try
                            b_Result = o_주문상품.delete레코드(Me.오픈마켓번호, Me.주문번호, "후불광고비", "후불광고비")
                            If b_Result = False Then Exit Try
                        End If
                        ' Only the first row of an order deletes all of its product lines, so a
                        ' re-import replaces lines instead of duplicating them.
                        If bExistOrder = False Then
                            b_Result = o_주문상품.delete레코드BY주문번호(Me.오픈마켓번호, Me.주문번호)
                            If b_Result = False Then Exit Try
                        End If

                        ' On the first row of an order the header is written as an update or an
                        ' insert, depending on b기존자료갱신. Later rows of the same order use the 누적
                        ' write kind.
                        If bExistOrder = False Then
                            If b기존자료갱신 Then
                                b_Result = Me.write레코드(DatabaseManager.cls기록종류.갱신, True)
                            Else
                                b_Result = Me.write레코드(DatabaseManager.cls기록종류.추가, False)
                            End If
                        Else
                            b_Result = Me.write레코드(DatabaseManager.cls기록종류.누적, True)
                        End If
                        If b_Result = False Then Exit Try

                        ' A bank-account record and a card record are written under the market's
                        ' client name, using the market number as the account and card number.
                        ' This happens on every row, with the 추가 kind.
                        Dim 거래처명 As String = Common.g_작업환경.get오픈마켓거래처명(Me.오픈마켓번호)

                        Dim 계좌번호 As String = Me.오픈마켓번호
                        o_은행계좌.은행명 = 거래처명 : o_은행계좌.계좌번호 = 계좌번호
                        b_Result = o_은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                        If b_Result = False Then Exit Try

                        Dim 카드번호 As String = Me.오픈마켓번호
                        o_신용카드.카드명 = 거래처명 : o_신용카드.카드번호 = 카드번호
                        b_Result = o_신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                        If b_Result = False Then Exit Try
                    End If
                    If b_Result = False Then Exit For
                    '---------------------------------------------------------------------------------------------------
                    If bWrited And (Me.주문번호 <> "") Then
                        If b_헤더확인 And (Me.상품명 <> "") Then
                            '----------------------------------------------------------------------------------------------
                            o_주문상품.오픈마켓번호 = Me.오픈마켓번호
                            o_주문상품.주문번호 = Me.주문번호
                            o_주문상품.상품번호 = Me.상품번호
                            o_주문상품.상품명 = normStr(Me.상품명)
                            o_주문상품.수량 = Me.수량
                            o_주문상품.단가 = Me.단가
                            o_주문상품.합계금액 = Me.합계금액
                            o_주문상품.공급가액 = Me.공급가액
                            o_주문상품.세액 = Me.세액
                            o_주문상품.부가세포함여부 = "N" : If b부가세포함단가 Then o_주문상품.부가세포함여부 = "Y"
                            b_Result = o_주문상품.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If b_Result = False Then Exit Try

                            o_상품정보.오픈마켓번호 = o_주문상품.오픈마켓번호
                            o_상품정보.상품번호 = o_주문상품.상품번호
                            o_상품정보.상품명 = o_주문상품.상품명
                            o_상품정보.규격 = ""
                            o_상품정보.단위 = ""
                            o_상품정보.제조사 = Me.제조사
                            o_상품정보.모델명 = ""
                            o_상품정보.매입가격 = 0.0
                            o_상품정보.매입부가세포함여부 = "N" : If Common.g_작업환경.b부가세포함매입단가 Then o_상품정보.매입부가세포함여부 = "Y"
                            ' The retail price in the product master is the derived unit price,
                            ' not the sheet's sale price column.
                            o_상품정보.소매가격 = o_주문상품.단가
                            o_상품정보.매출부가세포함여부 = o_주문상품.부가세포함여부
                            b_Result = o_상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If b_Result = False Then Exit Try
                            '----------------------------------------------------------------------------------------------
                        End If

                        ' This flag is set back to True on every row, so the freight, fee and
                        ' discount lines below are evaluated once per row.
                        If b_운반비옵션 Then
                            b_운반비옵션 = False

                            If b운반비추가 And (d운반비단가 <> 0) Then
                                ' Inside the outer With block, .배송방법 here is this order's shipping
                                ' method. Only prepaid orders get a freight line.
                                strPrev배송방법 = .배송방법
                                If strPrev배송방법 = cls오픈마켓_배송방법.선불 Then
                                    With o_주문상품
                                        .initData()
                                        .오픈마켓번호 = Me.오픈마켓번호 : .주문번호 = Me.주문번호
                                        .상품번호 = "운반비"
                                        .상품명 = "운반비"
                                        .합계금액 = d운반비단가
                                        .단가 = d운반비단가
                                        If .단가 <> 0.0 Then
                                            ' With 단가 equal to 합계금액, this quotient is always 1. A
                                            ' zero amount is already excluded by the d운반비단가 <> 0
                                            ' test.
                                            .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                        Else
                                            .수량 = 1
                                        End If
                                        .부가세포함여부 = "N" : If b부가세포함단가 Then .부가세포함여부 = "Y"
                                        If .부가세포함여부 = "Y" Then
                                            .공급가액 = cls작업환경.round_internal(.합계금액 / d_부가세포함계산용)
                                        Else
                                            .공급가액 = .합계금액
                                        End If
                                        .세액 = .합계금액 - .공급가액
                                        If .수량 <> 0 Then
                                            b_Result = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            If b_Result = False Then Exit Try
                                        End If
                                    End With
                                End If
                            End If

                            ' The service-fee line carries the per-order running total as a single
                            ' unit. It is VAT-split the same way as product lines when prices
                            ' include VAT.
                            If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And (d_서비스이용료 <> 0) Then
                                With o_주문상품
                                    .initData()
                                    .오픈마켓번호 = Me.오픈마켓번호 : .주문번호 = Me.주문번호
                                    .상품번호 = "서비스이용료"
                                    .상품명 = "서비스이용료"
                                    .합계금액 = d_서비스이용료
                                    .단가 = .합계금액
                                    If .단가 <> 0.0 Then
                                        .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                    Else
                                        .수량 = 1
                                    End If
                                    .부가세포함여부 = "N" : If b부가세포함단가 Then .부가세포함여부 = "Y"
                                    If .부가세포함여부 = "Y" Then
                                        .공급가액 = cls작업환경.round_internal(.합계금액 / d_부가세포함계산용)
                                    Else
                                        .공급가액 = .합계금액
                                    End If
                                    .세액 = .합계금액 - .공급가액
                                    If .수량 <> 0 Then
                                        b_Result = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        If b_Result = False Then Exit Try
                                    End If
                                End With
                            End If
                            ' The deferred ad fee line follows the same pattern, using the ad-fee
                            ' running total.
                            If Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And (d_후불광고비 <> 0) Then
                                With o_주문상품
                                    .initData()
                                    .오픈마켓번호 = Me.오픈마켓번호 : .주문번호 = Me.주문번호
                                    .상품번호 = "후불광고비"
                                    .상품명 = "후불광고비"
                                    .합계금액 = d_후불광고비
                                    .단가 = .합계금액
                                    If .단가 <> 0.0 Then
                                        .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                    Else
                                        .수량 = 1
                                    End If
                                    .부가세포함여부 = "N" : If b부가세포함단가 Then .부가세포함여부 = "Y"
                                    If .부가세포함여부 = "Y" Then
                                        .공급가액 = cls작업환경.round_internal(.합계금액 / d_부가세포함계산용)
                                    Else
                                        .공급가액 = .합계금액
                                    End If
                                    .세액 = .합계금액 - .공급가액
                                    If .수량 <> 0 Then
                                        b_Result = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        If b_Result = False Then Exit Try
                                    End If
                                End With
                            End If

                            ' Discount-type lines are written as negative quantities with no tax.
                            ' For example, 사용적립금 5000 gives 수량 -1, 단가 5000, and 합계금액 and 공급가액 of
                            ' -5000. These amounts are instance fields that this loop does not
                            ' read from the sheet.
                            If b사용적립금추가 And b_헤더확인 And (사용적립금 <> 0) Then
                                With o_주문상품
                                    .initData()
                                    .오픈마켓번호 = Me.오픈마켓번호 : .주문번호 = Me.주문번호
                                    .상품번호 = "적립금" : .상품명 = "적립금" : .수량 = -1 : .단가 = 사용적립금
                                    .공급가액 = .수량 * .단가 : .세액 = 0 : .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"
                                    b_Result = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If b_Result = False Then Exit Try
                                End With
                            End If

                            If b사용이머니추가 And b_헤더확인 And (사용이머니 <> 0) Then
                                With o_주문상품
                                    .initData()
                                    .오픈마켓번호 = Me.오픈마켓번호 : .주문번호 = Me.주문번호
                                    .상품번호 = "이머니" : .상품명 = "이머니" : .수량 = -1 : .단가 = 사용이머니
                                    .공급가액 = .수량 * .단가 : .세액 = 0 : .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"
                                    b_Result = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If b_Result = False Then Exit Try
                                End With
                            End If
                            If b사용쿠폰추가 And b_헤더확인 And (사용쿠폰금액 <> 0) Then
                                With o_주문상품
                                    .initData()
                                    .오픈마켓번호 = Me.오픈마켓번호 : .주문번호 = Me.주문번호
                                    .상품번호 = "할인쿠폰" : .상품명 = "할인쿠폰" : .수량 = -1 : .단가 = 사용쿠폰금액
                                    .공급가액 = .수량 * .단가 : .세액 = 0 : .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"
                                    b_Result = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If b_Result = False Then Exit Try
                                End With
                            End If
                            If b기타할인금액 And b_헤더확인 And (기타할인금액 <> 0) Then
                                With o_주문상품
                                    .initData()
                                    .오픈마켓번호 = Me.오픈마켓번호 : .주문번호 = Me.주문번호
                                    .상품번호 = "기타할인금" : .상품명 = "기타할인금" : .수량 = -1 : .단가 = 기타할인금액
                                    .공급가액 = .수량 * .단가 : .세액 = 0 : .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"
                                    b_Result = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If b_Result = False Then Exit Try
                                End With
                            End If

                            '----------------------------------------------------------------------------------------------
                        End If
                    End If
                    ' Any failed write sets b_Result to False. The import stops here and falls
                    ' through to the commit, or into the rollback after the Try.
                    If b_Result = False Then Exit For
                Next i_row

                '트랜잭션 커밋
                b_Result = DatabaseManager.commitTrans()
                If b_Result = False Then Exit Try
                bTransBegined = False

                b_Result = True
            Catch ex As Exception
                '트렌젝션이 시작되었다면 트렌젝션 롤백
                If bTransBegined Then DatabaseManager.rollbackTrans()
                bTransBegined = False

                Call DatabaseManager.resetodbcCmd(objOdbcCmd, objOdbcDataReader)
                spread.Cursor = Cursors.Default
                dlgStat.Visible = False
                Throw New Exception(ex.ToString)
            End Try

            ' The normal and early-exit paths both arrive here. Every Exit Try leaves b_Result
            ' False, so an open transaction is rolled back.
            Call DatabaseManager.resetodbcCmd(objOdbcCmd, objOdbcDataReader)
            '트렌젝션이 시작되었다면 트렌젝션 롤백
            If bTransBegined And Not b_Result Then DatabaseManager.rollbackTrans()
            spread.Cursor = Cursors.Default
            dlgStat.Visible = False
        End With

        Return b_Result
    End Function

End Class
