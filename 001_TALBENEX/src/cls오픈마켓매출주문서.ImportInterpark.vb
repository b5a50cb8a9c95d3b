' Imports an Interpark sales spreadsheet into the open-market sales tables, one sheet row at a
' time, inside a single database transaction. The sheet is loaded into the FarPoint spread and
' checked by checkFormat_인터파크. Each row is then read into this object's own order fields, which
' serve as the working buffer, and written as an order header, bank and card records, and, when it
' has a product name, a product line and a product-info record. Consecutive rows with the same
' order number form one order: the first such row deletes that order's existing item lines, and
' later rows write the header in 누적 mode. Optional freight, points, e-money, coupon, discount and
' fee lines follow each row, and any write that returns False leaves through Exit Try so the
' transaction is rolled back.
Partial Public Class cls오픈마켓매출주문서

    ''' <summary>
    ''' Returns True only after the commit succeeds. It returns False when the file won't open, the
    ''' sheet has no rows, the format check fails or any write fails. Other exceptions are rolled
    ''' back and rethrown. The passed d운반비단가 is overwritten on every row, so freight comes only from
    ''' the sheet.
    ''' </summary>
    Function importHTML_인터파크(ByRef dlgStat As System.Windows.Forms.Form, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strExcelFile As String, ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, _
                         Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True, Optional ByVal b운반비추가 As Boolean = True, Optional ByVal d운반비단가 As Double = 2500, _
                         Optional ByVal b사용적립금추가 As Boolean = False, Optional ByVal b사용이머니추가 As Boolean = False, Optional ByVal b사용쿠폰추가 As Boolean = False, Optional ByVal b기타할인금액 As Boolean = False) As Boolean
        ' Handed to setodbcCmd after the transaction starts and given to resetodbcCmd on both the
        ' normal and the exception exits.
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader

        ' Holds each step's result and becomes the return value, so every Exit Try leaves the last
        ' failing result, False, in it.
        Dim brt As Boolean = False
        ' True from beginTrans until a successful commit; both exit paths use it to decide whether
        ' to roll back.
        Dim btrans As Boolean = False
        ' True when the current row repeats the previous row's order number, i.e. the row
        ' continues an order already started in this run.
        Dim b운반비 As Boolean
        Dim b자료확인 As Boolean
        Dim va As String
        Dim str금액 As String
        Dim nRowCount As Integer

        ' These four record objects are reused for every row; their fields are overwritten before
        ' each write rather than recreated.
        Dim r_orderItems As New cls오픈마켓매출주문상품(scrid)
        Dim r_itemInfo As New cls오픈마켓상품정보(scrid)
        Dim r_bank As New cls오픈마켓은행계좌(scrid)
        Dim r_cardInfo As New cls오픈마켓신용카드(scrid)

        Dim str주문번호 As String = ""
        ' Previous row's order number; comparing against it is what groups consecutive rows into
        ' one order.
        Dim str주문번호before As String = ""
        Dim b입력가능레코드 As Boolean = False
        ' Set True again on every row, so the freight and discount block below runs once per row
        ' and then clears it.
        Dim b운반비입력 As Boolean = False
        Dim str배송방법 As String = ""
        Dim nRow As Integer = 0
        ' Turns a percentage into a divisor, e.g. a rate of 10 gives (10 + 100) / 100 = 1.1.
        Dim d부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100
        Dim ncol상품명 As Integer = 0
        Dim nReadRow As Integer = 0

        '변수의 초기화 부분
        Try

            nReadRow = 0
            ' Loads the whole workbook into the spread; all later reads go through
            ' spread.ActiveSheet.
            brt = spread.OpenExcel(strExcelFile)
            If brt = False Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                Exit Try
            End If
            spread.Cursor = Cursors.WaitCursor
            ' Lets the wait cursor appear before the long, UI-blocking import loop starts.
            System.Windows.Forms.Application.DoEvents()


            '# spread에서 자료확인 - 필수항목 입력여부
            '1. 상품명
            b자료확인 = checkFormat_인터파크(spread, nReadRow)
            ' Data reading starts on the row after nReadRow as it stands after the format check.
            nReadRow = nReadRow + 1
            nRowCount = spread.ActiveSheet.RowCount
            ' The empty-sheet test comes before the format result is acted on, so an empty sheet
            ' reports "no data" rather than "wrong data".
            If nRowCount <= 0 Then
                brt = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                Exit Try
            End If
            b입력가능레코드 = True
            If b자료확인 = False Then
                brt = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf _
                        & "인터파크에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            '트랜잭션 시작
            '----------------------------------------------------------------------------------------
            DatabaseManager.beginTrans()
            btrans = True
            DatabaseManager.setodbcCmd(odbcCmd, odbcDr)


            '운반비 및 적립금등 기타 입력
            r_itemInfo.오픈마켓번호 = Me.오픈마켓번호
            ' Registers the fixed pseudo-products before any row is read; the two fee items are
            ' added only under the same setting that later controls the fee lines.
            r_itemInfo.append운반비()
            If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 Then
                r_itemInfo.append서비스이용료()
                r_itemInfo.append후불광고비()
            End If
            r_itemInfo.append적립금()
            r_itemInfo.append이머니()
            r_itemInfo.append할인쿠폰()
            r_itemInfo.append기타할인금()
            b운반비입력 = True

            ' Clears the buffer once before the loop; each iteration clears it again so no field
            ' leaks from one row into the next.
            initKey()
            initData()

            '----------------------------------------------------------------------------------------
            b운반비 = False

            For nRow = nReadRow To nRowCount - 1
                'Initialize
                With Me
                    .initKey()
                    .initData()
                    .오픈마켓번호 = cls오픈마켓종류.인터파크
                    .승인여부 = "N"
                    .취소여부 = "N"

                    ' 0001-01-01 is the "no date" sentinel; later code tests Year <> 1 to see
                    ' whether a real date was read.
                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")
                    .배송일자 = Date.Parse("0001-01-01")
                End With

                str주문번호 = ""
                With New EXCEL_COL_LIST_인터파크
                    If .주문번호 <> -1 Then
                        str주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .주문번호), "S").Replace("&nbsp;", "")
                    End If
                End With
                ' The first blank order number ends the import; rows already written are still
                ' committed after the loop.
                If str주문번호 = "" Then Exit For

                ' Only adjacent rows count as the same order; an order number that reappears after
                ' another order starts a new group.
                If str주문번호before = str주문번호 Then
                    b운반비 = True
                Else
                    b운반비 = False
                End If

                If str주문번호 <> "" Then
                    str주문번호before = str주문번호
                    With Me
                        .주문번호 = str주문번호
                        va = ""
                        '배송상태
                        .배송상태 = va

                        ' Stays at the sentinel when the shipping-completed column is absent.
                        va = "0001-01-01"
                        With New EXCEL_COL_LIST_인터파크
                            '배송완료일 *
                            If .발송완료일 <> -1 Then
                                va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .발송완료일), "S").Replace("&nbsp;", "")
                                va = va.Replace("/", "-")
                                If Trim(va) <> "" Then
                                    ' Compact values are reformatted: an eight-or-more-character
                                    ' yyyymmdd... value with no dash at position 5 and no period
                                    ' becomes yyyy-mm-dd from its first eight characters.
                                    If Mid(va, 5, 1) <> "-" And _
                                    Len(va) >= 8 And Not (InStr(va, ".") <> 0) Then
                                        va = Mid(va, 1, 4) & "-" & Mid(va, 5, 2) & "-" & Mid(va, 7, 2)
                                    End If
                                End If
                            End If
                        End With
                        ' Empty or all-zero years fall back to the sentinel. Text with a dash is
                        ' parsed as a date; anything else is treated as an Excel serial. For
                        ' example, 45000.5 contains a period, so it skips reformatting and goes
                        ' through FromOADate.
                        If va = "" Or Mid(va, 1, 4) = "0000" Then va = "0001-01-01"
                        If InStr(va, "-") <> 0 Then
                            .배송일자 = Date.Parse(va)
                        Else
                            .배송일자 = Date.FromOADate(CDbl(va))
                        End If
                        With New EXCEL_COL_LIST_인터파크

                            '배송업체
                            If .택배사 <> -1 Then
                                Me.배송회사 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .택배사), "S").Replace("&nbsp;", "")
                            End If

                            '송장번호
                            If .송장번호 <> -1 Then
                                Me.송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .송장번호), "S").Replace("&nbsp;", "")
                            End If

                            '결제일자
                            If .신규주문확인일시 <> -1 Then
                                ' Same normalization as the shipping date, applied to the
                                ' new-order confirmation column.
                                va = "0001-01-01"
                                va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .신규주문확인일시), "S").Replace("&nbsp;", "")
                                va = va.Replace("/", "-")
                                If Trim(va) <> "" Then
                                    If Mid(va, 5, 1) <> "-" And _
                                    Len(va) >= 8 And Not (InStr(va, ".") <> 0) Then
                                        va = Mid(va, 1, 4) & "-" & Mid(va, 5, 2) & "-" & Mid(va, 7, 2)
                                    End If
                                End If
                                If va = "" Or Mid(va, 1, 4) = "0000" Then va = "0001-01-01"
                                If InStr(va, "-") <> 0 Then
                                    Me.결제일자 = Date.Parse(va)
                                Else
                                    Me.결제일자 = Date.FromOADate(CDbl(va))
                                End If
                            Else
                                '결제일자(출고방법[선불]) *
                                va = str주문번호
                                ' Without the confirmation column, the order number itself goes
                                ' through the date normalization, so its leading characters are
                                ' taken as the payment date. A value that neither parses nor
                                ' converts to a number throws, and the catch rolls back.
                                va = va.Replace("/", "-")
                                If Trim(va) <> "" Then
                                    If Mid(va, 5, 1) <> "-" And _
                                    Len(va) >= 8 And Not (InStr(va, ".") <> 0) Then
                                        va = Mid(va, 1, 4) & "-" & Mid(va, 5, 2) & "-" & Mid(va, 7, 2)
                                    End If
                                End If
                                If va = "" Or Mid(va, 1, 4) = "0000" Then va = "0001-01-01"
                                If InStr(va, "-") <> 0 Then
                                    Me.결제일자 = Date.Parse(va)
                                Else
                                    Me.결제일자 = Date.FromOADate(CDbl(va))
                                End If
                            End If
                            '배송완료일이 있으면 결제일자는 배송완료일
                            If Me.배송일자.Year <> 1 Then
                                Me.결제일자 = Me.배송일자
                            End If

                        End With


                        '매출일자를 사용하는 경우 결제일자는 매출일자
                        If b매출일자사용 = True Then
                            ' The caller's sales date overrides everything, including a date taken
                            ' from the shipping-completed column.
                            .결제일자 = dt매출일자
                        End If
                        .주문일자 = .결제일자   '결제일자와 주문일자는 동일

                        With New EXCEL_COL_LIST_인터파크
                            If .실제주문금액 <> -1 Then
                                str금액 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .실제주문금액), "S").Replace("&nbsp;", "")
                                ' 실제주문금액 supplies the order amount; the same column is read again
                                ' below as the line total.
                                Me.주문금액 = CDbl(cls공통.checknull(str금액, "D"))
                            End If
                        End With

                        ' Payment defaults to the order amount and is replaced by 판매원가 when that
                        ' column exists.
                        .결제금액 = .주문금액
                        With New EXCEL_COL_LIST_인터파크
                            If .판매원가 <> -1 Then
                                va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .판매원가), "S").Replace("&nbsp;", "")
                                Me.결제금액 = CDbl(cls공통.checknull(va, "D"))
                            End If
                        End With

                        ' Reset to 0 so a missing column means no fee line; the fee blocks below
                        ' write only non-zero amounts.
                        .서비스이용료 = 0
                        With New EXCEL_COL_LIST_인터파크
                            If .기본판매수수료 <> -1 Then
                                va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .기본판매수수료), "S").Replace("&nbsp;", "")
                                Me.서비스이용료 = CDbl(cls공통.checknull(va, "D"))
                            End If
                        End With
                        .후불광고비 = 0
                        With New EXCEL_COL_LIST_인터파크
                            If .후불광고비 <> -1 Then
                                va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .후불광고비), "S").Replace("&nbsp;", "")
                                Me.후불광고비 = CDbl(cls공통.checknull(va, "D"))
                            End If
                        End With

                        .주문상태 = ""
                        ' Because 주문일자 was just copied from 결제일자, both Year tests here see the
                        ' same date.
                        If .주문일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문접수
                        End If

                        .결제상태 = ""
                        If .결제일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문확인
                            .결제상태 = cls오픈마켓_결제상태.입금확인
                        Else
                            If .주문상태 <> "" Then .결제상태 = cls오픈마켓_결제상태.입금대기
                        End If

                        With New EXCEL_COL_LIST_인터파크
                            '주문자명
                            If .주문자 <> -1 Then
                                Me.주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .주문자), "S").Replace("&nbsp;", "")
                            End If
                            '주문자전화번호
                            If .주문자전화번호 <> -1 Then
                                Me.주문자전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .주문자전화번호), "S").Replace("&nbsp;", "")
                            End If
                            '주문자휴대폰
                            If .주문자핸드폰번호 <> -1 Then
                                Me.주문자휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .주문자핸드폰번호), "S").Replace("&nbsp;", "")
                            End If
                            '주문자이메일
                            If .주문자이메일 <> -1 Then
                                Me.주문자이메일 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .주문자이메일), "S").Replace("&nbsp;", "")
                            End If
                            '주문자아이디
                            If .주문자아이디 <> -1 Then
                                Me.주문자아이디 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .주문자아이디), "S").Replace("&nbsp;", "")
                            End If

                            '수령인명
                            If .수령인 <> -1 Then
                                Me.수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .수령인), "S").Replace("&nbsp;", "")
                            End If
                            '수령인전화번호
                            If .수령인전화번호 <> -1 Then
                                Me.수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .수령인전화번호), "S").Replace("&nbsp;", "")
                            End If
                            '수령인휴대폰
                            If .수령인핸드폰번호 <> -1 Then
                                Me.수령인휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .수령인핸드폰번호), "S").Replace("&nbsp;", "")
                            End If
                            '수령인우편번호
                            If .수령인우편번호 <> -1 Then
                                Me.수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .수령인우편번호), "S").Replace("&nbsp;", "")
                            End If

                            '수령인주소
                            If .수령인주소 <> -1 Then
                                Me.수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .수령인주소), "S").Replace("&nbsp;", "")
                            End If

                            '배송메모
                            If .배송메시지 <> -1 Then
                                Me.배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .배송메시지), "S").Replace("&nbsp;", "")
                            End If
                            ' The gift message is used only when the delivery message is empty or
                            ' its column is absent.
                            If Me.배송메모 = "" And .선물메세지 <> -1 Then
                                Me.배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .선물메세지), "S").Replace("&nbsp;", "")
                            End If

                        End With

                        .판매자메모 = ""

                        '출고방법[선불]
                        If EXCEL_COL_LIST_인터파크.배송비납부방식 <> -1 Then
                            va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, EXCEL_COL_LIST_인터파크.배송비납부방식), "S").Replace("&nbsp;", "")
                            ' get번호 turns the sheet's text into the delivery-method code that is
                            ' compared with 선불 below.
                            va = cls오픈마켓_배송방법.get번호(va)
                            .배송방법 = va
                        End If

                        .배송비 = 0
                        ' Freight is zero unless this row is prepaid and the 배송비 column exists;
                        ' the same amount feeds the freight line.
                        d운반비단가 = 0
                        If EXCEL_COL_LIST_인터파크.배송비 <> -1 And .배송방법 = cls오픈마켓_배송방법.선불 Then
                            va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, EXCEL_COL_LIST_인터파크.배송비), "S").Replace("&nbsp;", "")
                            .배송비 = CDbl(cls공통.checknull(va, "D"))
                            d운반비단가 = .배송비
                        End If

                        If .배송방법 = cls오픈마켓_배송방법.선불 Then
                            ' For prepaid orders the payment includes freight; the quantity
                            ' scaling below takes it out again before multiplying.
                            .결제금액 += .배송비
                        End If

                        ' A shipping date means delivered; otherwise an order with a payment date
                        ' and a non-zero amount is marked ready to ship.
                        If .배송일자.Year <> 1 Then
                            .배송상태 = cls오픈마켓_배송상태.배송완료
                        Else
                            If .결제일자.Year <> 1 And .결제금액 <> 0 Then
                                .배송상태 = cls오픈마켓_배송상태.배송준비
                            End If
                        End If


                    End With 'Me

                End If

                '사이트에서 서비스하는 상품번호
                With New EXCEL_COL_LIST_인터파크
                    If .상품번호 <> -1 Then
                        Me.상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .상품번호), "S").Replace("&nbsp;", "")
                    End If
                    Me.상품번호 = ""
                End With
                '사이트에서 판매하였던 상품명
                With New EXCEL_COL_LIST_인터파크
                    If .상품명 <> -1 Then
                        Me.상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .상품명), "S").Replace("&nbsp;", "")
                    End If

                    If .상품옵션 <> -1 Then
                        va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .상품옵션), "S").Replace("&nbsp;", "")
                        ' Separators and the 선택1/선택2 labels are stripped, e.g. "선택1|red" becomes
                        ' "red", and the name becomes "name(red)".
                        va = va.Replace("|", "")
                        va = va.Replace("선택1", "")
                        va = va.Replace("선택2", "")

                        If va <> "" Then Me.상품명 &= "(" & va & ")"
                    End If
                End With

                '제조사
                With New EXCEL_COL_LIST_인터파크
                    If .제조사출판사 <> -1 Then
                        Me.제조사 = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .제조사출판사), "S").Replace("&nbsp;", "")
                    End If
                End With

                '수량
                With New EXCEL_COL_LIST_인터파크
                    If .수량 <> -1 Then
                        va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .수량), "S").Replace("&nbsp;", "")
                        Me.수량 = CDbl(cls공통.checknull(va, "D"))
                    End If
                End With

                '상품합계금액
                With New EXCEL_COL_LIST_인터파크
                    If .실제주문금액 <> -1 Then
                        va = cls공통.checknull(spread.ActiveSheet.GetValue(nRow, .실제주문금액), "S").Replace("&nbsp;", "")
                        ' This sheet total is replaced a few lines below by 수량 × 단가.
                        Me.합계금액 = CDbl(cls공통.checknull(va, "D"))
                    End If
                End With

                With Me
                    ' Scales the per-unit payment by quantity and keeps freight once, e.g. 12500
                    ' including 2500 freight with 수량 3 gives (12500 − 2500) × 3 + 2500 = 32500.
                    ' That yields 단가 (32500 − 2500) / 3 = 10000 and 합계금액 30000.
                    .결제금액 = (.결제금액 - .배송비) * .수량 + .배송비
                    ' A 수량 of 0 gives a unit price of 0.
                    .단가 = If(.수량 = 0, 0, (.결제금액 - .배송비) / .수량)
                    .합계금액 = .수량 * .단가
                    ' With VAT-inclusive prices and a rate of 1.1, 30000 / 1.1 is about 27272.7
                    ' before round_internal. Tax is the remainder, so supply amount plus tax always
                    ' equals the total.
                    .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / d부가세율), .합계금액)
                    .세액 = .합계금액 - .공급가액

                    ' Approval and slip fields are cleared so imported orders start unapproved and
                    ' unposted.
                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0
                    .매입전표일자 = Date.Parse("0001-01-01")
                    .매입전표번호 = 0

                End With

                Dim bheader As Boolean = True
                Dim binsert레코드 As Boolean = True
                ' Both flags are fixed True here, so this block runs on every row.
                If (binsert레코드 = True) Then
                    b운반비입력 = True
                    '현재 레코드를 입력해도 되는지 확인
                    If b운반비추가 = False Then
                        ' When freight is not wanted, any existing freight line for the order is
                        ' removed, on every row of the order.
                        brt = r_orderItems.delete레코드(Me.오픈마켓번호, 주문번호, "운반비", "운반비")
                        If brt = False Then Exit Try
                    End If

                    If b운반비 = False Then
                        ' On the first row of an order, all of its existing item lines are deleted
                        ' so re-importing doesn't duplicate them; later rows keep what earlier
                        ' rows wrote.
                        brt = r_orderItems.delete레코드BY주문번호(Me.오픈마켓번호, 주문번호)
                        If brt = False Then Exit Try

                        '이전에 서비스이용료가 입력된 건이 있으면 삭제한다.
                        If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 = True Then
                            brt = r_orderItems.delete레코드(Me.오픈마켓번호, 주문번호, "서비스이용료", "서비스이용료")
                            If brt = False Then Exit Try
                            brt = r_orderItems.delete레코드(Me.오픈마켓번호, 주문번호, "후불광고비", "후불광고비")
                            If brt = False Then Exit Try
                        End If

                    End If

                    ' The first row writes the header either as 갱신 or as 추가, depending on b기존자료갱신;
                    ' continuation rows use 누적.
                    If b운반비 = False Then
                        '오픈마켓매출주문자료의 기록
                        If b기존자료갱신 Then
                            brt = Me.write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            brt = Me.write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If

                    Else
                        brt = Me.write레코드(DatabaseManager.cls기록종류.누적, True)
                    End If
                    If brt = False Then Exit Try

                    ' The market's customer name labels the bank and card records, and the market
                    ' number stands in as both account and card number.
                    Dim str오픈마켓거래처명 As String = g_작업환경.get오픈마켓거래처명(Me.오픈마켓번호)

                    '카드, 은행, 계좌번호를 입력한다.
                    '은행계좌
                    Dim str계좌번호 As String = Me.오픈마켓번호
                    r_bank.은행명 = str오픈마켓거래처명
                    r_bank.계좌번호 = str계좌번호
                    ' Written with 추가 on every row, not once per order.
                    brt = r_bank.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If brt = False Then Exit Try

                    r_cardInfo.카드명 = str오픈마켓거래처명
                    r_cardInfo.카드번호 = str계좌번호
                    brt = r_cardInfo.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If brt = False Then Exit Try
                End If

                If brt = False Then Exit For

                '--------------------------------------------------------------------------------
                '관련 테이블에 입력한다.
                If bheader = True And Me.주문번호 <> "" Then
                    ' b자료확인 is always True here because a failed check exits before the loop, so
                    ' only an empty product name skips the product line.
                    If b자료확인 = True And Me.상품명 <> "" Then
                        '주문상품을 입력한다.
                        With r_orderItems
                            .오픈마켓번호 = Me.오픈마켓번호
                            .주문번호 = Me.주문번호
                            .상품번호 = Me.상품번호
                            ' The name is normalized before it is stored and reused as the
                            ' product-info key below.
                            .상품명 = cls공통.normStr(Me.상품명)
                            .수량 = Me.수량
                            .단가 = Me.단가
                            .합계금액 = Me.합계금액
                            .공급가액 = Me.공급가액
                            .세액 = Me.세액

                            ' The flag follows b부가세포함단가, as the amounts above were split.
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then .부가세포함여부 = "Y"

                            ' The product line is added after the first-row deletion above, so
                            ' each row of the order contributes its own line.
                            brt = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            If brt = False Then Exit Try

                            '[상품정보등록] 입력
                            With r_itemInfo
                                .오픈마켓번호 = r_orderItems.오픈마켓번호
                                .상품번호 = r_orderItems.상품번호
                                .상품명 = r_orderItems.상품명
                                .규격 = ""
                                .단위 = ""
                                .제조사 = Me.제조사
                                .모델명 = ""
                                .매입가격 = 0
                                .매입부가세포함여부 = "N"
                                If g_작업환경.b부가세포함매입단가 Then .매입부가세포함여부 = "Y"
                                ' The product's retail price and VAT flag come from the line just
                                ' written, so they follow the sheet's latest unit price.
                                .소매가격 = r_orderItems.단가
                                .매출부가세포함여부 = r_orderItems.부가세포함여부
                                brt = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                If brt = False Then Exit Try
                            End With

                        End With

                    End If

                    ' Cleared immediately so this block cannot run twice for the same row.
                    If b운반비입력 = True Then
                        b운반비입력 = False
                        ' A freight line is written only when freight was requested and the sheet
                        ' gave a non-zero prepaid 배송비. For example, 2500 gives 수량 1, 공급가액
                        ' round_internal(2500 / 1.1), and the rest as tax.
                        If b운반비추가 And d운반비단가 <> 0 Then
                            str배송방법 = Me.배송방법
                            Select Case str배송방법
                                Case cls오픈마켓_배송방법.선불
                                    '운반비
                                    With r_orderItems
                                        .initData()
                                        .오픈마켓번호 = Me.오픈마켓번호
                                        .주문번호 = Me.주문번호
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
                                        If b부가세포함단가 Then .부가세포함여부 = "Y"

                                        If .부가세포함여부 = "Y" Then
                                            .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                                        Else
                                            .공급가액 = .합계금액
                                        End If
                                        .세액 = .합계금액 - .공급가액
                                        If .수량 <> 0 Then
                                            ' Written with 갱신 and True, as each row of a prepaid
                                            ' order reaches this point with its own 배송비.
                                            brt = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            If brt = False Then Exit Try
                                        End If
                                    End With
                            End Select
                        End If

                        ' Deductions are stored as quantity −1 times the amount with no tax, e.g.
                        ' 사용적립금 3000 gives a 합계금액 of −3000.
                        If b사용적립금추가 = True And b자료확인 = True And 사용적립금 <> 0 Then
                            ' 적립금
                            With r_orderItems
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "적립금"
                                .상품명 = "적립금"
                                .수량 = -1
                                .단가 = 사용적립금
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                brt = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If brt = False Then Exit Try
                            End With
                        End If

                        ' Same negative-line pattern as the points deduction, using 사용이머니.
                        If b사용이머니추가 = True And b자료확인 = True And 사용이머니 <> 0 Then
                            ' 이머니
                            With r_orderItems
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "이머니"
                                .상품명 = "이머니"
                                .수량 = -1
                                .단가 = 사용이머니
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                brt = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If brt = False Then Exit Try
                            End With
                        End If

                        ' Same negative-line pattern, using 사용쿠폰금액.
                        If b사용쿠폰추가 = True And b자료확인 = True And 사용쿠폰금액 <> 0 Then
                            '할인쿠폰금액
                            With r_orderItems
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "할인쿠폰"
                                .상품명 = "할인쿠폰"
                                .수량 = -1
                                .단가 = 사용쿠폰금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                brt = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If brt = False Then Exit Try
                            End With
                        End If

                        ' Same negative-line pattern, using 기타할인금액.
                        If b기타할인금액 = True And b자료확인 = True And 기타할인금액 <> 0 Then
                            '기타할인금
                            With r_orderItems
                                .initData()
                                .오픈마켓번호 = Me.오픈마켓번호
                                .주문번호 = Me.주문번호
                                .상품번호 = "기타할인금"
                                .상품명 = "기타할인금"
                                .수량 = -1
                                .단가 = 기타할인금액
                                .공급가액 = .수량 * .단가
                                .세액 = 0
                                .합계금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                brt = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If brt = False Then Exit Try
                            End With
                        End If

                    End If

                    ' Fee lines depend only on the setting and the row's non-zero fee, not on
                    ' b운반비입력, and they are written with 추가 on each row that has a fee.
                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And 서비스이용료 <> 0 Then
                        '서비스이용료
                        With r_orderItems
                            .initData()
                            .오픈마켓번호 = Me.오픈마켓번호
                            .주문번호 = Me.주문번호
                            .상품번호 = "서비스이용료"
                            .상품명 = "서비스이용료"
                            .합계금액 = 서비스이용료

                            .단가 = 서비스이용료
                            If .단가 <> 0 Then
                                ' With 단가 equal to the total, this always gives 수량 1 for a
                                ' non-zero fee.
                                .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                            Else
                                .수량 = 1
                            End If
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then .부가세포함여부 = "Y"

                            If .부가세포함여부 = "Y" Then
                                .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                            Else
                                .공급가액 = .합계금액
                            End If
                            .세액 = .합계금액 - .공급가액

                            If .수량 <> 0 Then
                                brt = .write레코드(DatabaseManager.cls기록종류.추가, True)
                                If brt = False Then Exit Try
                            End If
                        End With

                    End If

                    ' Same construction as the service-fee line, using the 후불광고비 column.
                    If g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And 후불광고비 <> 0 Then
                        '후불광고비
                        With r_orderItems
                            .initData()
                            .오픈마켓번호 = Me.오픈마켓번호
                            .주문번호 = Me.주문번호
                            .상품번호 = "후불광고비"
                            .상품명 = "후불광고비"
                            .합계금액 = 후불광고비

                            .단가 = 후불광고비
                            If .단가 <> 0 Then
                                .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                            Else
                                .수량 = 1
                            End If
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then .부가세포함여부 = "Y"

                            If .부가세포함여부 = "Y" Then
                                .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세율)
                            Else
                                .공급가액 = .합계금액
                            End If
                            .세액 = .합계금액 - .공급가액

                            If .수량 <> 0 Then
                                brt = .write레코드(DatabaseManager.cls기록종류.추가, True)
                                If brt = False Then Exit Try
                            End If
                        End With

                    End If
                End If

                If brt = False Then Exit For
            Next
            ' Reached after the last row or the first blank order number. A failed commit exits
            ' with btrans still True, so the code after the Try rolls back.
            brt = DatabaseManager.commitTrans()
            If brt = False Then Exit Try
            btrans = False
            brt = True
        Catch ex As Exception
            ' Rolls back only if the transaction was opened, then restores the UI before
            ' rethrowing.
            If btrans = True Then DatabaseManager.rollbackTrans()
            btrans = False
            DatabaseManager.resetodbcCmd(odbcCmd, odbcDr)

            spread.Cursor = Cursors.Default
            dlgStat.Visible = False
            ' The new exception carries the original's full text as its message, not the original
            ' exception object.
            Throw New Exception(ex.ToString)
        End Try

        ' Normal and Exit Try paths end here. A False result with an open transaction, meaning a
        ' failed write or commit, is rolled back.
        DatabaseManager.resetodbcCmd(odbcCmd, odbcDr)
        If btrans = True And brt = False Then DatabaseManager.rollbackTrans()
        spread.Cursor = Cursors.Default
        dlgStat.Visible = False

        ' True only when the loop finished and the commit succeeded.
        importHTML_인터파크 = brt
    End Function

End Class
