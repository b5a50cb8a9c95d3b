' Imports one auction market's order export, which is loaded into a FarPoint spread, into this
' order class and its related product, product-info, bank and card records, all inside one
' database transaction. Each sheet row is one product line, and consecutive rows with the same
' order number belong to one order. For each row the order header is rebuilt, its dates and
' statuses are derived, and the header is written. Then the product line and optional freight or
' discount lines are written. The result is True only when every write and the final commit
' succeed.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread


Partial Public Class cls오픈마켓매출주문서

#Region "옥션"

    ''' <summary>
    ''' Reads rows from the first data row to the end of the sheet, or up to the first blank order
    ''' number, and writes each one through the class's own fields. It returns False without
    ''' throwing when the file can't be opened, the sheet is empty or the format check fails.
    ''' Exceptions roll back the transaction and are rethrown as a new Exception that carries the
    ''' original's text.
    ''' </summary>
    Public Function importHTML_옥션(ByRef spread As FpSpread, _
                                     ByVal strExcelFile As String, _
                                     ByVal b매출일자사용 As Boolean, _
                                     ByVal dt매출일자 As Date, _
                                    Optional ByVal b기존자료갱신 As Boolean = False, _
                                    Optional ByVal b부가세포함단가 As Boolean = True, _
                                    Optional ByVal b운반비추가 As Boolean = True, _
                                    Optional ByVal d운반비단가 As Double = 2500, _
                                     Optional ByVal b사용적립금추가 As Boolean = False, _
                                     Optional ByVal b사용이머니추가 As Boolean = False, _
                                     Optional ByVal b사용쿠폰추가 As Boolean = False, _
                                     Optional ByVal b기타할인금액 As Boolean = False _
                                    ) As Boolean

        ' The command and reader are handed to DatabaseManager.setodbcCmd and released by
        ' resetodbcCmd on both the normal and the exception exit.
        Dim odbcCmd As OdbcCommand
        Dim odbcDataReader As OdbcDataReader

        ' Reused as the overall success flag: it first holds the open result and then the result
        ' of every delete, write and the commit, and it is the value returned.
        Dim bSpreadOpened As Boolean = False
        ' True only between beginTrans and a successful commit, so the rollback code after the Try
        ' knows whether a transaction is still open.
        Dim bBeginTrans As Boolean = False

        Dim rowCount As Integer
        ' Row index of the first data row; the loop starts here.
        Dim loop_i As Integer = 0

        Dim obj상품 As New cls오픈마켓매출주문상품(Me.scrid)
        Dim obj상품정보 As New cls오픈마켓상품정보(Me.scrid)
        Dim obj은행 As New cls오픈마켓은행계좌(Me.scrid)
        Dim obj카드 As New cls오픈마켓신용카드(Me.scrid)

        ' Order number of the previous row, used to detect that the current row continues the same
        ' order.
        Dim 주문번호old As String = ""
        Dim 주문번호new As String = ""

        Dim b데이터있음 As Boolean = False
        ' True when the current row repeats the previous row's order number. It controls whether
        ' old product lines are deleted and which write kind the header uses.
        Dim b운반비추가데이터준비 As Boolean

        Dim str날짜 As String
        Dim str금액 As String

        Dim i As Integer

        Dim str배송방법 As String = ""

        ' Multiplier that removes VAT from a VAT-inclusive amount. For example, a rate of 10 gives
        ' (10+100)/100 = 1.1.
        Dim d부가세포함매출단가배수 As Double = (Common.g_작업환경.d부가세율 + 100) / 100

        Dim b자료있음 As Boolean = False
        Dim b부가세포함여부 As Boolean
        Dim d배송발주확인 As Date

        Dim s은행계좌번호 As String
        Dim s은행명 As String

        Try

            loop_i = 0

            ' Loads the file into the spread's active sheet; everything below reads cells from
            ' that sheet.
            bSpreadOpened = spread.OpenExcel(strExcelFile)
            loop_i = 1

            If bSpreadOpened = False Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                Exit Try
            End If

            spread.Cursor = Cursors.WaitCursor
            ' Lets the wait cursor be painted before the long import blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()

            '자료 점검한다.
            Dim b라인확인 As Boolean = checkFormat_옥션(spread, loop_i)
            ' Whatever value checkFormat_옥션 leaves in loop_i is moved one row further and becomes
            ' the first row the loop reads.
            loop_i = loop_i + 1

            rowCount = spread.ActiveSheet.RowCount

            ' Both early exits happen before beginTrans, so nothing is written or rolled back and
            ' the function returns False.
            If rowCount <= 0 Then
                bSpreadOpened = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                Exit Try
            Else
                b자료있음 = True
            End If

            If b라인확인 = False Then
                bSpreadOpened = False
                MsgBox("이 자료는 잘못된 자료입니다." + _
                       vbCrLf & vbCrLf & _
                       "옥션에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", MsgBoxStyle.Exclamation)
                Exit Try
            End If

            ' All deletes and writes below share this transaction; it is committed once after the
            ' last row.
            Call DatabaseManager.beginTrans()
            bBeginTrans = True

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcDataReader)

            ' Sets the market number and calls the append methods once before any row is
            ' processed. Their names match the pseudo-product codes (운반비, 적립금, 이머니, 할인쿠폰, 기타할인금)
            ' that the loop may write as order lines.
            With obj상품정보

                .오픈마켓번호 = 오픈마켓번호
                .append운반비()
                .append적립금()
                .append이머니()
                .append할인쿠폰()
                .append기타할인금()

            End With

            b데이터있음 = True

            Call Me.initKey()
            Call Me.initData()
            b운반비추가데이터준비 = False

            ' Each iteration overwrites the class's own fields with one row and writes them. State
            ' carried between rows is only 주문번호old and the helper objects.
            For i = loop_i To rowCount - 1
                With Me
                    .오픈마켓번호 = cls오픈마켓종류.옥션
                    .승인여부 = "N"
                    .취소여부 = "N"
                    ' 0001-01-01 is the "no date" sentinel; later checks test Year <> 1 to see
                    ' whether a date was actually present.
                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")

                    주문번호new = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.주문번호), "S").Replace("&nbsp;", "")

                    If 주문번호new = "" Then
                        Exit For
                    End If

                    If 주문번호old = 주문번호new Then
                        b운반비추가데이터준비 = True
                    Else
                        b운반비추가데이터준비 = False
                    End If

                    ' Blank numbers already left the loop, so header fields are re-read from every
                    ' row, including continuation rows of the same order.
                    If 주문번호new <> "" Then
                        주문번호old = 주문번호new
                        .주문번호 = 주문번호new
                        str날짜 = ""
                        ' 배송상태 starts empty and is set below only when a shipped or paid state is
                        ' found.
                        .배송상태 = str날짜
                        str날짜 = "0001-01-01"
                        ' A column index of -1 means the column is absent from the layout, and the
                        ' sentinel date is kept.
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.발송일자 <> -1 Then
                            str날짜 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.발송일자), "S").Replace("&nbsp;", "")
                        End If
                        ' Normalises the text: "/" becomes "-", an empty value or a year of "0000"
                        ' becomes the sentinel, and an 8+ character run with no "-" at position 5
                        ' and no "." is read as yyyyMMdd and dashed.
                        str날짜 = str날짜.Replace("/", "-")
                        If str날짜 = "" Or Mid(str날짜, 1, 4) = "0000" Then
                            str날짜 = "0001-01-01"
                        End If
                        If Trim(str날짜) <> "" AndAlso Mid(str날짜, 5, 1) <> "-" And Len(str날짜) >= 8 And InStr(str날짜, ".") = 0 Then
                            str날짜 = Mid(str날짜, 1, 4) & "-" & Mid(str날짜, 5, 2) & "-" & Mid(str날짜, 7, 2)
                        End If
                        ' Text still without "-" is treated as a spreadsheet serial day number and
                        ' is converted implicitly from string by FromOADate.
                        If InStr(str날짜, "-") Then
                            .배송일자 = Date.Parse(str날짜)
                        Else
                            .배송일자 = DateTime.FromOADate(str날짜)
                        End If

                        ' Same normalisation as the shipping date, but the reformat runs before
                        ' the empty or "0000" check. Empty text fails the reformat's Trim test, so
                        ' the result is the same.
                        str날짜 = "0001-01-01"
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.발주확인시각 <> -1 Then
                            str날짜 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.발주확인시각), "S").Replace("&nbsp;", "")
                        End If
                        str날짜 = str날짜.Replace("/", "-")
                        If Trim(str날짜) <> "" AndAlso Mid(str날짜, 5, 1) <> "-" And Len(str날짜) >= 8 And InStr(str날짜, ".") = 0 Then
                            str날짜 = Mid(str날짜, 1, 4) & "-" & Mid(str날짜, 5, 2) & "-" & Mid(str날짜, 7, 2)
                        End If
                        If str날짜 = "" Or Mid(str날짜, 1, 4) = "0000" Then
                            str날짜 = "0001-01-01"
                        End If
                        If InStr(str날짜, "-") Then
                            d배송발주확인 = Date.Parse(str날짜)
                        Else
                            d배송발주확인 = DateTime.FromOADate(str날짜)
                        End If

                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.택배사 <> -1 Then
                            .배송회사 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.택배사), "S").Replace("&nbsp;", "")
                        Else
                            .배송회사 = ""
                        End If
                        ' The invoice number comes from the 배송번호 column and is left empty when
                        ' that column is absent.
                        If cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.배송번호 <> -1 Then
                            .송장번호 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.배송번호), "S").Replace("&nbsp;", "")
                        Else
                            .송장번호 = ""
                        End If

                        ' The payment-date column feeds 결제일자 and, through the copy below, 주문일자.
                        str날짜 = "0001-01-01"
                        If EXCEL_COL_LIST_옥션.결제일 <> -1 Then
                            str날짜 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.결제일), "S").Replace("&nbsp;", "")
                        End If
                        str날짜 = str날짜.Replace("/", "-")
                        If Trim(str날짜) <> "" AndAlso Mid(str날짜, 5, 1) <> "-" And Len(str날짜) >= 8 And InStr(str날짜, ".") = 0 Then
                            str날짜 = Mid(str날짜, 1, 4) & "-" & Mid(str날짜, 5, 2) & "-" & Mid(str날짜, 7, 2)
                        End If
                        If str날짜 = "" Or Mid(str날짜, 1, 4) = "0000" Then
                            str날짜 = "0001-01-01"
                        End If
                        If InStr(str날짜, "-") Then
                            .결제일자 = DateTime.Parse(str날짜)
                        Else
                            .결제일자 = DateTime.FromOADate(str날짜)
                        End If

                        ' 주문일자 keeps the sheet's payment date. 결제일자 is then overridden in rising
                        ' priority by the order-confirm time, the shipping date and, if requested,
                        ' the caller's sales date. For example, a row with both a confirm time and
                        ' a shipping date ends with 결제일자 equal to the shipping date.
                        .주문일자 = .결제일자
                        If d배송발주확인.Year <> 1 Then .결제일자 = d배송발주확인
                        If .배송일자.Year <> 1 Then
                            .결제일자 = .배송일자
                        End If
                        If b매출일자사용 = True Then
                            .결제일자 = dt매출일자
                        End If

                        ' The same 금액 column also becomes the line's 합계금액 below. On a multi-row
                        ' order, the header amount is therefore the amount of whichever row wrote
                        ' it last.
                        str금액 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.금액), "S").Replace("&nbsp;", "")
                        .주문금액 = CDbl(checknull(str금액, "D"))
                        .결제금액 = .주문금액

                        ' Status follows the dates: an order date gives 주문접수, and a resolved 결제일자
                        ' upgrades it to 주문확인 with 입금확인. An order date without a settlement date
                        ' gives 입금대기.
                        If .주문일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문접수
                        Else
                            .주문상태 = ""
                        End If

                        If .결제일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문확인
                            .결제상태 = cls오픈마켓_결제상태.입금확인
                        ElseIf .주문상태 <> "" Then
                            .결제상태 = cls오픈마켓_결제상태.입금대기
                        Else
                            .결제상태 = ""
                        End If

                        .주문자명 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.구매자), "S").Replace("&nbsp;", "")
                        .주문자전화번호 = ""
                        .주문자휴대폰 = ""
                        .주문자이메일 = ""
                        .주문자아이디 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.구매자ID), "S").Replace("&nbsp;", "")

                        .수령인명 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.수령자), "S").Replace("&nbsp;", "")
                        .수령인전화번호 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.전화번호), "S").Replace("&nbsp;", "")
                        .수령인휴대폰 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.핸드폰), "S").Replace("&nbsp;", "")
                        .수령인주소 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.주소), "S").Replace("&nbsp;", "")
                        .수령인우편번호 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.우편번호), "S").Replace("&nbsp;", "")

                        .배송메모 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.배송시요구사항), "S").Replace("&nbsp;", "")
                        .판매자메모 = ""

                        ' The shipping-cost cell's text is mapped to a delivery-method code by
                        ' get번호, not parsed as a number.
                        str날짜 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.배송비), "S").Replace("&nbsp;", "")
                        str날짜 = cls오픈마켓_배송방법.get번호(str날짜)
                        .배송방법 = str날짜

                        ' Only the 선불 method carries a fee, taken from d운반비단가. For example, 금액
                        ' 30000 with 선불 and a unit of 2500 gives 결제금액 32500.
                        .배송비 = 0
                        If .배송방법 = cls오픈마켓_배송방법.선불 Then .배송비 = d운반비단가
                        ' A shipping date marks the order 배송완료. Otherwise a settled, non-zero
                        ' payment marks it 배송준비, and anything else keeps the empty state.
                        If .배송일자.Year <> 1 Then
                            .배송상태 = cls오픈마켓_배송상태.배송완료
                        ElseIf .결제일자.Year <> 1 And .결제금액 <> 0 Then
                            .배송상태 = cls오픈마켓_배송상태.배송준비
                        End If
                        If .배송비 <> 0 Then
                            .결제금액 += .배송비
                        End If

                    End If

                    .상품번호 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.물품번호), "S").Replace("&nbsp;", "")
                    .상품명 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.물품명), "S").Replace("&nbsp;", "")
                    .제조사 = ""

                    ' Quantity and line total are converted through checknull with "D", so a blank
                    ' cell is passed to CDbl in whatever form checknull returns for it.
                    str날짜 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.수량), "S").Replace("&nbsp;", "")
                    .수량 = CDbl(checknull(str날짜, "D"))

                    str날짜 = checknull(spread.ActiveSheet.GetValue(i, cls오픈마켓매출주문서.EXCEL_COL_LIST_옥션.금액), "S").Replace("&nbsp;", "")
                    .합계금액 = CDbl(checknull(str날짜, "D"))
                    '여기서의 단가는 vat포함일때 이다.
                    If .수량 <> 0 Then
                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                    Else
                        .단가 = 0
                    End If
                    'vat제외일때의 공급가액 계산
                    If b부가세포함단가 Then
                        .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세포함매출단가배수)
                    Else
                        .공급가액 = .합계금액
                    End If
                    .세액 = .합계금액 - .공급가액

                    ' Approval and voucher fields are reset so the imported record carries no
                    ' approval or voucher data.
                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0
                    .매입전표일자 = Date.Parse("0001-01-01")
                    .매입전표번호 = 0

                End With

                b자료있음 = True
                ' The flag is set to True just before the test, so this block runs for every row.
                b부가세포함여부 = True

                If b부가세포함여부 = True Then
                    b데이터있음 = True

                    ' When freight lines aren't wanted, any existing 운반비 line for this order is
                    ' removed.
                    If b운반비추가 = False Then
                        bSpreadOpened = obj상품.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
                        If bSpreadOpened = False Then Exit Try
                    End If

                    ' On the first row of an order, every existing product line of that order is
                    ' deleted, so a re-import replaces them. Continuation rows skip this, which
                    ' keeps lines written by earlier rows of the same order.
                    If b운반비추가데이터준비 = False Then
                        bSpreadOpened = obj상품.delete레코드BY주문번호(오픈마켓번호, 주문번호)
                        If bSpreadOpened = False Then Exit Try
                    End If

                    ' The header is written as 갱신 or 추가 on an order's first row, depending on
                    ' b기존자료갱신, and with the 누적 kind on its later rows.
                    If b운반비추가데이터준비 = False Then
                        If b기존자료갱신 Then
                            bSpreadOpened = write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            bSpreadOpened = write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If
                    Else
                        bSpreadOpened = write레코드(DatabaseManager.cls기록종류.누적, True)
                    End If

                    If bSpreadOpened = False Then Exit Try

                    ' A bank-account record and a credit-card record are written with 추가 on every
                    ' row. Both are named after the market's client name and numbered with the
                    ' market number.
                    s은행명 = Common.g_작업환경.get오픈마켓거래처명(오픈마켓번호)
                    s은행계좌번호 = 오픈마켓번호

                    obj은행.은행명 = s은행명
                    obj은행.계좌번호 = s은행계좌번호
                    bSpreadOpened = obj은행.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If bSpreadOpened = False Then Exit Try

                    obj카드.카드명 = s은행명
                    obj카드.카드번호 = s은행계좌번호
                    bSpreadOpened = obj카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If bSpreadOpened = False Then Exit Try

                End If

                If bSpreadOpened = False Then Exit For

                ' A product line and its product-info record are written only when the row has
                ' both a product code and a name.
                If b자료있음 = True And 주문번호 <> "" Then
                    If b라인확인 = True And 상품번호 <> "" And 상품명 <> "" Then
                        With obj상품
                            .오픈마켓번호 = 오픈마켓번호
                            .주문번호 = 주문번호
                            .상품번호 = 상품번호
                            .상품명 = normStr(상품명)
                            .수량 = 수량
                            .단가 = 단가
                            .합계금액 = 합계금액
                            .공급가액 = 공급가액
                            .세액 = 세액
                            ' The VAT flag is stored as "Y" or "N" and follows the caller's
                            ' b부가세포함단가 choice.
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then .부가세포함여부 = "Y"

                            bSpreadOpened = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            If bSpreadOpened = False Then Exit Try
                        End With

                        '제품정보를 저장한다.
                        With obj상품정보
                            .오픈마켓번호 = obj상품.오픈마켓번호
                            .상품번호 = obj상품.상품번호
                            .상품명 = obj상품.상품명
                            .규격 = ""
                            .단위 = ""
                            .제조사 = 제조사
                            .모델명 = ""
                            .매입가격 = 0
                            .매입부가세포함여부 = "N"
                            If Common.g_작업환경.b부가세포함매입단가 = True Then
                                .매입부가세포함여부 = "Y"
                            End If
                            .소매가격 = obj상품.단가
                            .매출부가세포함여부 = obj상품.부가세포함여부

                            bSpreadOpened = .write레코드(DatabaseManager.cls기록종류.추가, False)
                            If bSpreadOpened = False Then Exit Try
                        End With
                    End If

                    ' b데이터있음 is set to True again on every row, so the extra lines below are
                    ' rebuilt once per row, not once per order. They use the 갱신 kind.
                    If b데이터있음 = True Then
                        b데이터있음 = False

                        ' A freight line is added only for 선불 orders when freight is enabled and
                        ' the unit price is non-zero.
                        If b운반비추가 = True And d운반비단가 <> 0 Then
                            str배송방법 = 배송방법

                            If str배송방법 = cls오픈마켓_배송방법.선불 Then
                                With obj상품
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "운반비"
                                    .상품명 = "운반비"

                                    ' 합계금액 and 단가 are equal, so 수량 works out to 1. The 수량 <> 0
                                    ' check below would skip the write only if rounding produced
                                    ' 0.
                                    .합계금액 = d운반비단가
                                    .단가 = d운반비단가
                                    If .단가 <> 0 Then
                                        .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                    Else
                                        .수량 = 1
                                    End If

                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 Then
                                        .부가세포함여부 = "Y"
                                    End If
                                    If .부가세포함여부 = "Y" Then
                                        ' For example, 2500 VAT-inclusive at 10% gives 공급가액 2273
                                        ' (if round_internal rounds to whole units) and 세액 227.
                                        .공급가액 = cls작업환경.round_internal(.합계금액 / d부가세포함매출단가배수)
                                    Else
                                        .공급가액 = .합계금액
                                    End If
                                    .세액 = .합계금액 - .공급가액

                                    If .수량 <> 0 Then
                                        bSpreadOpened = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        If bSpreadOpened = False Then Exit Try
                                    End If
                                End With 'obj상품
                            End If
                        End If

                        ' 사용적립금, 사용이머니, 사용쿠폰금액 and 기타할인금액 are class members that this method never
                        ' assigns, so they carry whatever the object already holds. Each one is
                        ' written as a negative line: 수량 -1 and 단가 3000 give 공급가액 and 합계금액 -3000,
                        ' with 세액 0.
                        If b사용적립금추가 = True And b라인확인 = True And 사용적립금 <> 0 Then
                            With obj상품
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
                                bSpreadOpened = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bSpreadOpened = False Then Exit Try
                            End With '적립금정보

                        End If

                        If b사용이머니추가 = True And b라인확인 = True And 사용이머니 <> 0 Then
                            With obj상품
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
                                bSpreadOpened = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bSpreadOpened = False Then Exit Try
                            End With 'obj상품

                        End If

                        If b사용쿠폰추가 = True And b라인확인 = True And 사용쿠폰금액 <> 0 Then
                            With obj상품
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
                                bSpreadOpened = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bSpreadOpened = False Then Exit Try
                            End With 'obj
                        End If

                        If b기타할인금액 = True And b라인확인 = True And 기타할인금액 <> 0 Then
                            With obj상품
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
                                bSpreadOpened = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If bSpreadOpened = False Then Exit Try
                            End With 'obj
                        End If

                    End If 'b데이터있음 = True Then
                End If 'If b자료있음 = True And 주문번호 <> "" Then

                ' Any failed write stops the loop. The rollback then happens after the Try,
                ' because bBeginTrans is still True.
                If bSpreadOpened = False Then Exit For
            Next

            ' If the commit fails, bBeginTrans stays True and the code after the Try rolls back.
            bSpreadOpened = DatabaseManager.commitTrans()
            If bSpreadOpened = False Then Exit Try

            bBeginTrans = False
            bSpreadOpened = True
        Catch e As Exception
            ' On an exception, the open transaction is rolled back and the command released, and
            ' the cursor is restored before rethrowing. The new exception keeps only the
            ' original's text, not its type.
            If bBeginTrans = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            bBeginTrans = False

            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
            spread.Cursor = Cursors.Default
            Throw New Exception(e.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)

        ' Covers the Exit Try paths taken after a failed write or commit while the transaction was
        ' still open.
        If bBeginTrans = True And bSpreadOpened = False Then
            Call DatabaseManager.rollbackTrans()
        End If

        spread.Cursor = Cursors.Default
        Return bSpreadOpened

    End Function

#End Region

End Class
