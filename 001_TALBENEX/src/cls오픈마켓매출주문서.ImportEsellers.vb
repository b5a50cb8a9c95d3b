' Reads an order export, opened through the FarPoint spread control, and writes each order row
' into the open-market sales order tables inside one ODBC transaction. importHTML_이셀러스 checks the
' sheet format first. For each data row it fills this object's order fields and writes the order
' header and a card record. It then splits the product text into product lines and option lines,
' each with a matching product catalog entry, and finishes with fee and discount lines. Any failed
' write jumps to ExitFunction, which rolls the transaction back; an exception also rolls back and
' is rethrown. Rows are handled in sheet order, and the loop ends at the first row whose order
' number is blank.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Partial Public Class cls오픈마켓매출주문서
    ''' <summary>
    ''' Returns True only when every row up to the first blank order number was written and the
    ''' transaction committed. The spread receives the opened file and shows a wait cursor during
    ''' the run, and dlgStat is hidden on every exit path. b매출일자사용 replaces each row's payment date
    ''' with dt매출일자. b기존자료갱신 chooses update mode instead of append mode for the header and product
    ''' lines. d운반비단가 is overwritten from each row before it is read, so the caller's value does not
    ''' reach the fee line.
    ''' </summary>
    Public Function importHTML_이셀러스(ByRef dlgStat As Form, ByRef spread As FarPoint.Win.Spread.FpSpread, _
                                      ByVal strExcelFile As String, _
                                      ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, _
                                      Optional ByVal b기존자료갱신 As Boolean = False, _
                                      Optional ByVal b부가세포함단가 As Boolean = True, _
                                      Optional ByVal b운반비추가 As Boolean = True, Optional ByVal d운반비단가 As Double = 2500, _
                                      Optional ByVal b사용적립금추가 As Boolean = False, _
                                      Optional ByVal b사용이머니추가 As Boolean = False, _
                                      Optional ByVal b사용쿠폰추가 As Boolean = False, _
                                      Optional ByVal b기타할인금액 As Boolean = False) As Boolean
        ' objCmd and odr are handed to DatabaseManager.setodbcCmd after the transaction starts,
        ' and they are released through resetodbcCmd on both the normal path and the exception
        ' path.
        Dim objCmd As OdbcCommand = Nothing, odr As OdbcDataReader = Nothing
        ' bBegTrans is True only between beginTrans and a successful commit; ExitFunction and the
        ' Catch block use it to decide whether a rollback is due.
        Dim bSucc As Boolean = False, bBegTrans As Boolean = False
        Dim bFormat As Boolean
        Dim n가격 As Double, n부가세율 As Double, n수량 As Double
        Dim i As Integer, j As Integer
        Dim ii As Integer, jj As Integer, nPos As Integer, pos As Integer, nPos옵션 As Integer
        Dim str상품명n As String(), str상품번호n As String(), stemp상품명n As String(), stemp상품n As String()
        Dim str상품명 As String, strExcelText As String, str추가구성 As String, str주문금액 As String, str임시 As String
        Dim str항목 As String, str구성 As String
        Dim str카드번호 As String, str카드명 As String
        ' These helper objects are created once and reused for every row, with their fields
        ' reassigned before each write. The option lines rely on this: they set no market or order
        ' number of their own and write with the ones set by the product lines before them.
        Dim cls오픈마켓매출주문상품 As New cls오픈마켓매출주문상품(scrid)
        Dim cls오픈마켓상품 As New cls오픈마켓상품정보(scrid)
        Dim cls오픈마켓은행계좌 As New cls오픈마켓은행계좌(scrid)
        Dim cls오픈마켓신용카드 As New cls오픈마켓신용카드(scrid)
        Dim strOrderNum As String = ""
        Dim bPostImport As Boolean = False, b운반비추가필요Row As Boolean = False, str운반비타입 As String = ""
        Dim nCnt As Integer = 0

        ' Turns the configured VAT percentage into a divisor. For example, 10 becomes (10 + 100) /
        ' 100 = 1.1, so dividing a VAT-inclusive total by it gives the supply amount.
        n부가세율 = (Common.g_작업환경.d부가세율 + 100) / 100
        Try
            nCnt = 0
            ' On failure the message names the file and ExitFunction returns False; no transaction
            ' has begun yet, so there is nothing to roll back.
            bSucc = spread.OpenExcel(strExcelFile) '엑셀문서 불러오기'
            If Not bSucc Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", vbCritical)
                GoTo ExitFunction
            End If
            ' DoEvents lets the window repaint with the wait cursor before the long loop starts.
            spread.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            '자료형식 체크'
            bFormat = CBool(checkFormat_이셀러스(spread, nCnt)) : nCnt += 1

            '첫번째 행이 비어 있으면'
            Dim nRow As Integer = spread.ActiveSheet.RowCount
            ' An empty sheet ends the import before any transaction is opened.
            If nRow <= 0 Then
                bSucc = False
                MsgBox("자료가 없습니다.", vbInformation)
                GoTo ExitFunction
            End If
            bPostImport = True

            ' bFormat is tested only after the row count, so an empty sheet reports missing data
            ' rather than a wrong format.
            If Not bFormat Then
                bSucc = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & _
                        "이셀러스 프로그램에서 주문자료를 다시 저장한 후 이 작업을 계속하여 주십시오.", vbExclamation)
                GoTo ExitFunction
            End If

            ' Everything from here to commitTrans forms one transaction. A failing write anywhere
            ' leaves bSucc False, and its GoTo reaches the rollback in ExitFunction.
            DatabaseManager.beginTrans() : bBegTrans = True

            DatabaseManager.setodbcCmd(objCmd, odr)

            ' These append calls use the market number this object holds before any row is read;
            ' inside the loop they are repeated once per row with that row's market.
            cls오픈마켓상품.오픈마켓번호 = 오픈마켓번호
            cls오픈마켓상품.append운반비()
            cls오픈마켓상품.append적립금()
            cls오픈마켓상품.append이머니()
            cls오픈마켓상품.append할인쿠폰()
            cls오픈마켓상품.append기타할인금()
            b운반비추가필요Row = True

            ' Clears this object's key and data fields once; each row then reassigns the fields it
            ' uses.
            initKey()
            initData()

            '첫 Data행(row)부터 마지막 행까지 반복수행
            For i = nCnt To nRow - 1
                With Me
                    ' The export is HTML-derived, so every cell value has "&nbsp;" stripped before
                    ' use.
                    strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.오픈마켓명), "S").Replace("&nbsp;", "")
                    ' The market name cell is mapped to a market number, and the product catalog
                    ' object is switched to that market so the per-row append calls below work on
                    ' it.
                    .오픈마켓번호 = cls오픈마켓종류.get종류(strExcelText)
                    cls오픈마켓상품.오픈마켓번호 = .오픈마켓번호
                    cls오픈마켓상품.append운반비()
                    cls오픈마켓상품.append적립금()
                    cls오픈마켓상품.append이머니()
                    cls오픈마켓상품.append할인쿠폰()
                    cls오픈마켓상품.append기타할인금()

                    ' Dates start at 0001-01-01, which the later Year <> 1 tests treat as no date.
                    .승인여부 = "N"
                    .취소여부 = "N"
                    .주문일자 = Date.Parse("0001-01-01")
                    .결제일자 = Date.Parse("0001-01-01")
                    .배송일자 = Date.Parse("0001-01-01")
                    strOrderNum = ""
                    ' With no order number column the number stays blank, and the loop exits on
                    ' the first row.
                    If EXCEL_COL_LIST_이셀러스.고객주문번호 <> -1 Then strOrderNum = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.고객주문번호), "S").Replace("&nbsp;", "")
                    If strOrderNum = "" Then Exit For
                    '주문번호
                    If strOrderNum <> "" Then
                        .주문번호 = strOrderNum
                        '배송상태
                        .배송상태 = ""

                        '배송일자:
                        strExcelText = ""
                        ' The text was set blank just above, so 배송일자 always ends as 0001-01-01
                        ' through Date.Parse.
                        If strExcelText = "" Or Mid(strExcelText, 1, 4) = "0000" Then strExcelText = "0001-01-01"
                        If InStr(strExcelText, "-") <> 0 Then
                            .배송일자 = Date.Parse(strExcelText)
                        Else
                            .배송일자 = Date.FromOADate(strExcelText)
                        End If

                        '배송회사명
                        .배송회사 = ""
                        '송장번호
                        .송장번호 = ""
                        ' Invoice numbers come from the 송장번호 column, while the courier name stays
                        ' blank.
                        If EXCEL_COL_LIST_이셀러스.송장번호 <> -1 Then .송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.송장번호), "S").Replace("&nbsp;", "")

                        '결제일시
                        strExcelText = ""
                        ' The confirmation date column is what fills the payment date.
                        If EXCEL_COL_LIST_이셀러스.발주확인일 <> -1 Then strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.발주확인일), "S").Replace("&nbsp;", "")
                        ' Before parsing, slashes become dashes and AM/PM become the Korean
                        ' designators 오전/오후.
                        strExcelText = strExcelText.Replace("/", "-")
                        strExcelText = strExcelText.Replace("AM", "오전")
                        strExcelText = strExcelText.Replace("PM", "오후")
                        ' A blank or zero-year value becomes 0001-01-01, which parses to the
                        ' no-date value.
                        If strExcelText = "" Or Mid(strExcelText, 1, 4) = "0000" Then strExcelText = "0001-01-01"
                        If Trim(strExcelText) <> "" Then
                            ' A compact yyyymmdd value with no dash and no dot is rewritten as
                            ' yyyy-mm-dd from its first eight characters; anything after them,
                            ' such as a time, is dropped.
                            If Mid(strExcelText, 5, 1) <> "-" And Len(strExcelText) >= 8 And InStr(strExcelText, ".") = 0 Then
                                strExcelText = Mid(strExcelText, 1, 4) & "-" & Mid(strExcelText, 5, 2) & "-" & Mid(strExcelText, 7, 2)
                            End If
                        End If

                        ' Text that still has no dash is taken as a spreadsheet serial number and
                        ' converted with Date.FromOADate. Option Strict Off lets the string pass
                        ' as a Double, and non-numeric text throws into the Catch block.
                        If InStr(strExcelText, "-") <> 0 Then
                            .결제일자 = Date.Parse(strExcelText)
                        Else
                            .결제일자 = Date.FromOADate(strExcelText)
                        End If

                        ' dt매출일자 replaces the parsed date whatever the sheet holds, and 주문일자 then
                        ' copies it as well.
                        If b매출일자사용 Then .결제일자 = dt매출일자

                        .주문일자 = .결제일자

                        .서비스이용료 = 0
                        .후불광고비 = 0

                        strExcelText = ""
                        ' 결제금액 and 주문금액 are both read from the same 실결제금액 cell.
                        If EXCEL_COL_LIST_이셀러스.실결제금액 <> -1 Then strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.실결제금액), "S").Replace("&nbsp;", "")
                        .결제금액 = CDbl(cls공통.checknull(strExcelText, "D"))
                        str주문금액 = ""
                        If EXCEL_COL_LIST_이셀러스.실결제금액 <> -1 Then str주문금액 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.실결제금액), "S").Replace("&nbsp;", "")
                        .주문금액 = CDbl(cls공통.checknull(str주문금액, "D"))
                        ' A zero paid amount falls back to 총주문가격 for both amounts; for example,
                        ' paid 0 with a total of 18000 gives 18000 for each. With no total column
                        ' the fallback text is "0", and both amounts stay 0.
                        If .결제금액 = 0 Then
                            '2016.11.01일자로 수정. [실결제금액]이 0인것을 가장 크게 개선시킴.

                            '2016.10.24일자로 수정. .결제금액컬럼에는 [총주문가격]을 넣어준다.
                            strExcelText = "0"
                            If EXCEL_COL_LIST_이셀러스.총주문가격 <> -1 Then strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.총주문가격), "S").Replace("&nbsp;", "")
                            .결제금액 = CDbl(cls공통.checknull(strExcelText, "D"))

                            '2016.11.01일자로 수정. [실결제금액]이 0인것을 가장 크게 개선시킴.
                            .주문금액 = .결제금액
                        End If

                        '주문상태
                        If .주문일자.Year <> 1 Then
                            .주문상태 = cls오픈마켓_주문상태.주문접수
                        Else
                            .주문상태 = ""
                        End If
                        '결제상태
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

                        '주문자명
                        .주문자명 = ""
                        ' The orderer fields take the recipient columns, so the orderer and
                        ' recipient name, phone and mobile are identical.
                        If EXCEL_COL_LIST_이셀러스.수령자이름 <> -1 Then .주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자이름), "S").Replace("&nbsp;", "")
                        '주문자전화번호
                        .주문자전화번호 = ""
                        If EXCEL_COL_LIST_이셀러스.수령자전화번호 <> -1 Then .주문자전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자전화번호), "S").Replace("&nbsp;", "")
                        '주문자휴대폰
                        .주문자휴대폰 = ""
                        If EXCEL_COL_LIST_이셀러스.수령자핸드폰 <> -1 Then .주문자휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자핸드폰), "S").Replace("&nbsp;", "")
                        '주문자이메일
                        .주문자이메일 = ""
                        '주문자아이디
                        .주문자아이디 = ""

                        '수령인명
                        .수령인명 = ""
                        If EXCEL_COL_LIST_이셀러스.수령자이름 <> -1 Then .수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자이름), "S").Replace("&nbsp;", "")
                        '수령인전화번호
                        .수령인전화번호 = ""
                        If EXCEL_COL_LIST_이셀러스.수령자전화번호 <> -1 Then .수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자전화번호), "S").Replace("&nbsp;", "")
                        '수령인휴대폰
                        .수령인휴대폰 = ""
                        If EXCEL_COL_LIST_이셀러스.수령자핸드폰 <> -1 Then .수령인휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자핸드폰), "S").Replace("&nbsp;", "")
                        '수령인주소
                        .수령인주소 = ""
                        If EXCEL_COL_LIST_이셀러스.수령자주소 <> -1 Then .수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자주소), "S").Replace("&nbsp;", "")
                        '수령인우편번호
                        .수령인우편번호 = ""
                        If EXCEL_COL_LIST_이셀러스.수령자우편번호 <> -1 Then .수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.수령자우편번호), "S").Replace("&nbsp;", "")

                        '배송메시지
                        strExcelText = ""
                        If EXCEL_COL_LIST_이셀러스.배송요구사항1 <> -1 Then strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.배송요구사항1), "S").Replace("&nbsp;", "")
                        .배송메모 = strExcelText
                        ' 판매자메모 is cleared here and refilled further down from the 주문추가구성 cell.
                        .판매자메모 = ""

                        strExcelText = ""
                        '배송비구분
                        If EXCEL_COL_LIST_이셀러스.배송비구분 <> -1 Then strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.배송비구분), "S").Replace("&nbsp;", "")
                        ' The 배송비구분 text is mapped to a delivery method code. Only the 선불 code
                        ' reads the 배송비 column, so every other method carries a fee of 0.
                        strExcelText = cls오픈마켓_배송방법.get번호(strExcelText)
                        .배송방법 = strExcelText
                        '배송비
                        .배송비 = 0
                        If .배송방법 = cls오픈마켓_배송방법.선불 Then
                            strExcelText = ""
                            If EXCEL_COL_LIST_이셀러스.배송비 <> -1 Then strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.배송비), "S").Replace("&nbsp;", "")
                            .배송비 = CDbl(cls공통.checknull(strExcelText, "D"))
                        End If

                        ' d운반비단가 takes this row's fee, so a row without a prepaid fee has 0 and
                        ' skips the fee line further down.
                        d운반비단가 = .배송비
                        ' The fee is folded into both amounts before the unit price is derived.
                        ' For example, paid 20000 with fee 2500 and quantity 2 gives 결제금액 22500
                        ' and 단가 11250. When fee lines are on, the product line leaves the fee
                        ' out, because the fee line carries it.
                        .주문금액 += .배송비
                        .결제금액 += .배송비
                    End If

                    '상품ID
                    .상품번호 = ""
                    ' 상품번호 is used below to detect a row holding several "/" separated products.
                    If EXCEL_COL_LIST_이셀러스.상품번호 <> -1 Then .상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.상품번호), "S").Replace("&nbsp;", "")
                    '상품명
                    .상품명 = ""
                    ' 상품명 comes from the order option column, not from a product name column.
                    If EXCEL_COL_LIST_이셀러스.주문선택사항 <> -1 Then .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.주문선택사항), "S").Replace("&nbsp;", "")
                    '제조사
                    .제조사 = ""

                    .판매자메모 = ""
                    If EXCEL_COL_LIST_이셀러스.주문추가구성 <> -1 Then
                        .판매자메모 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.주문추가구성), "S").Replace("&nbsp;", "")
                    End If

                    strExcelText = ""
                    If EXCEL_COL_LIST_이셀러스.구매수량 <> -1 Then strExcelText = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.구매수량), "S").Replace("&nbsp;", "")
                    '수량:
                    .수량 = CDbl(cls공통.checknull(strExcelText, "D"))
                    '단가:
                    .단가 = CDbl(cls작업환경.format_internal_price((.결제금액 - If(b운반비추가, .배송비, 0)) / If(.수량 = 0, 1, .수량)))
                    '합계금액:
                    .합계금액 = .결제금액 - If(b운반비추가, .배송비, 0)
                    '공급가액:
                    .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / n부가세율), .합계금액)
                    '세액:
                    .세액 = .합계금액 - .공급가액

                    '승인일자
                    .승인일자 = Date.Parse("0001-01-01")
                    '승인번호
                    .승인번호 = 0
                    '전표일자
                    .전표일자 = Date.Parse("0001-01-01")
                    '전표번호
                    .전표번호 = 0
                End With

                Dim bSuccess As Boolean = True
                Dim b사업자번호존재함 As Boolean = False

                ' bFormat is already True here because a False value left the method earlier, so
                ' this block runs for every row.
                b사업자번호존재함 = bFormat
                If b사업자번호존재함 Then
                    b운반비추가필요Row = True

                    ' With fee lines off, any existing 운반비 line for this order is deleted.
                    If Not b운반비추가 Then
                        bSucc = cls오픈마켓매출주문상품.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
                        If Not bSucc Then GoTo ExitFunction
                    End If

                    '상품명
                    bSucc = cls오픈마켓매출주문상품.delete레코드BY주문번호(오픈마켓번호, 주문번호)
                    If Not bSucc Then GoTo ExitFunction

                    ' The header's write mode follows b기존자료갱신, and a failed write ends the import
                    ' with a rollback.
                    If b기존자료갱신 Then
                        bSucc = write레코드(DatabaseManager.cls기록종류.갱신, True)
                    Else
                        bSucc = write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If
                    If Not bSucc Then GoTo ExitFunction

                    ' A card record is written for each row, with the market's customer name as
                    ' 카드명 and the market number as 카드번호, always in append mode.
                    str카드명 = Common.g_작업환경.get오픈마켓거래처명(오픈마켓번호)
                    str카드번호 = 오픈마켓번호
                    With cls오픈마켓신용카드
                        .카드명 = str카드명
                        .카드번호 = str카드번호
                        bSucc = .write레코드(DatabaseManager.cls기록종류.추가, False)
                        If Not bSucc Then GoTo ExitFunction
                    End With
                End If
                If bSucc Then
                    If bSuccess And (주문번호 <> "") Then
                        '상품명에 입출서 문자가 있으면(상품명은 규격이다, ..... 판단을 위하여)
                        If bFormat And (상품명 <> "") Then

                            '상품명이 '/'로 구분 되어 있을때...상품이 두개 들어있을때
                            str상품명n = 상품번호.Split("/")
                            '상품명이 '/'로 구분 되어 있지 않을때
                            If UBound(str상품명n) = 0 Then str상품명n = 상품명.Split("/")

                            '하나의 행에 하나의 상품이 있을때
                            If UBound(str상품명n) = 0 Then
                                '상품명을 제품명과 분리

                                If Me.오픈마켓번호 = cls오픈마켓종류.인터파크 Then
                                    '인터파크는 제품정보가 상세비고에 들어 있다.
                                    str상품명n = 상품명.Split("|")
                                    str임시 = "" : str상품명 = ""
                                    For ii = 0 To UBound(str상품명n)
                                        str항목 = Trim(str상품명n(ii))
                                        If str항목 <> "기종선택" Then
                                            If str항목 <> "색상선택" Then str임시 &= str상품명n(ii)
                                        End If
                                    Next
                                Else
                                    ' Other markets hold name|option text: the part before the
                                    ' first "|" is the name, and the part after it is the option.
                                    str임시 = Trim(cls공통.getSplitValue(상품명, "|", 0))
                                    str상품명 = Trim(cls공통.getSplitValue(상품명, "|", 1))
                                    If Me.오픈마켓번호 = cls오픈마켓종류.십일번가 Then
                                        ' For 십일번가, a 제품선택 label moves the option text into the
                                        ' name and leaves no option.
                                        If str임시 = "제품선택" Then str임시 = str상품명 : str상품명 = ""
                                    End If
                                End If
                                '수량
                                n가격 = 0 : n수량 = 0
                                If str상품명 <> "" Then
                                    strExcelText = cls공통.getSplitValue(str상품명, "-", 0)
                                    If strExcelText <> "" Then
                                        If InStr(strExcelText, "원") <> 0 Then
                                            strExcelText = strExcelText.Replace("원", "")
                                            n가격 = CDbl(cls공통.checknull(strExcelText, "D"))
                                        ElseIf InStr(strExcelText, "개") <> 0 Then
                                            strExcelText = strExcelText.Replace("개", "")
                                            strExcelText = strExcelText.Replace("-", "")
                                            strExcelText = Trim(strExcelText)
                                            n수량 = CDbl(cls공통.checknull(strExcelText, "D"))
                                        End If
                                    End If
                                    strExcelText = cls공통.getSplitValue(str상품명, "-", 1)
                                    If strExcelText <> "" Then
                                        strExcelText = strExcelText.Replace("개", "")
                                        strExcelText = strExcelText.Replace("-", "")
                                        strExcelText = Trim(strExcelText)
                                        n수량 = CDbl(cls공통.checknull(strExcelText, "D"))
                                    End If
                                Else
                                    ' A name ending in "-N개" is split into name and quantity.
                                    ' "A타입-2개" gives "A타입-2" before the last 개, then the last dash
                                    ' at position 4, quantity text "2" and name "A타입". A name with
                                    ' no 개 is kept whole.
                                    nPos = InStrRev(str임시, "개")
                                    If nPos <> 0 Then
                                        str상품명 = Left(str임시, InStrRev(str임시, "개") - 1)
                                        nPos = InStrRev(str상품명, "-")
                                        strExcelText = ""
                                        If nPos > 0 Then strExcelText = Mid(str상품명, nPos + 1).Replace("개", "")

                                        n수량 = CDbl(cls공통.checknull(strExcelText, "D"))

                                        ' A dash at position 1, or no dash at all, leaves no name
                                        ' before the quantity, so the import stops with a message.
                                        If nPos >= 2 Then
                                            str임시 = Left(str상품명, nPos - 1)
                                        Else
                                            MsgBox(str임시 & vbCrLf & _
                                                   vbCrLf & _
                                                   "수량 구분 문자 '-'가 없는 자료가 있습니다." & vbCrLf & _
                                                   "수량을 분리하려면 해당 문자가 필요합니다." & vbCrLf & _
                                                   vbCrLf & _
                                                   "예) 상품명 A타입-2개" & vbCrLf & _
                                                   "2개 앞에 '-' 문자가 있어야 수량을 분리할 수 있습니다.", vbExclamation)
                                            ' This ends the import without a commit, so the
                                            ' rows processed so far are rolled back.
                                            bSucc = False : GoTo ExitFunction
                                        End If
                                    End If
                                End If

                                상품명 = cls공통.normStr(str임시)
                                상품명 = 상품명.Replace("★필수선택★:", "")
                                상품번호 = ""

                                With cls오픈마켓매출주문상품
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = 상품번호
                                    .상품명 = 상품명
                                    ' A zero quantity on the header is set to 1 before the line
                                    ' copies it. 단가 and the amounts were computed earlier and are
                                    ' not recalculated.
                                    If 수량 = 0 Then 수량 = 1
                                    .수량 = 수량
                                    .단가 = 단가
                                    .합계금액 = 합계금액
                                    .공급가액 = 공급가액
                                    .세액 = 세액

                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 Then
                                        .부가세포함여부 = "Y"
                                    End If
                                    If b기존자료갱신 Then
                                        bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    Else
                                        bSucc = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                    End If
                                    If Not bSucc Then GoTo ExitFunction

                                    ' Each written line is also recorded in the product catalog
                                    ' with a purchase price of 0 and the line's unit price as the
                                    ' retail price. The purchase VAT flag follows the global
                                    ' setting.
                                    With cls오픈마켓상품
                                        .오픈마켓번호 = cls오픈마켓매출주문상품.오픈마켓번호
                                        .상품번호 = cls오픈마켓매출주문상품.상품번호
                                        .상품명 = cls오픈마켓매출주문상품.상품명
                                        .규격 = ""
                                        .단위 = ""
                                        .제조사 = 제조사
                                        .모델명 = ""
                                        .매입가격 = 0
                                        .매입부가세포함여부 = "N"
                                        If Common.g_작업환경.b부가세포함매입단가 Then
                                            .매입부가세포함여부 = "Y"
                                        End If
                                        .소매가격 = cls오픈마켓매출주문상품.단가
                                        .매출부가세포함여부 = cls오픈마켓매출주문상품.부가세포함여부
                                        bSucc = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                        If Not bSucc Then GoTo ExitFunction
                                    End With
                                End With

                            Else
                                ' For a multi-product row, both fields are split again on "/".
                                ' Each nonblank part of 상품명 becomes its own line, and blank parts
                                ' are skipped.
                                str상품명n = 상품명.Split("/")
                                str상품번호n = 상품번호.Split("/")
                                For j = 0 To UBound(str상품명n)
                                    If Trim(str상품명n(j)) <> "" Then
                                        If Me.오픈마켓번호 = cls오픈마켓종류.인터파크 Then
                                            '인터파크는 제품정보가 상세비고에 들어 있다.
                                            stemp상품n = str상품명n(j).Split("|")
                                            str임시 = "" : str상품명 = ""
                                            For jj = 0 To UBound(stemp상품n)
                                                str구성 = Trim(stemp상품n(jj))
                                                If str구성 <> "기종선택" Then
                                                    If str구성 <> "색상선택" Then str임시 &= stemp상품n(jj)
                                                End If
                                            Next
                                        Else
                                            str임시 = Trim(cls공통.getSplitValue(str상품명n(j), "|", 0))
                                            str상품명 = Trim(cls공통.getSplitValue(str상품명n(j), "|", 1))
                                            If Me.오픈마켓번호 = cls오픈마켓종류.십일번가 Then
                                                If str임시 = "제품선택" Then str임시 = str상품명 : str상품명 = ""
                                            End If
                                        End If
                                        ' Quantity defaults to 1 here, so a part with no quantity
                                        ' becomes one unit.
                                        n가격 = 0 : n수량 = 1
                                        ' Option text such as "5000원-2개" gives price 5000 and
                                        ' quantity 2. A first segment holding 개 instead of 원 is
                                        ' read as the quantity, and any second segment replaces
                                        ' it.
                                        If str상품명 <> "" Then
                                            strExcelText = cls공통.getSplitValue(str상품명, "-", 0)
                                            If strExcelText <> "" Then
                                                If InStr(strExcelText, "원") <> 0 Then
                                                    strExcelText = strExcelText.Replace("원", "")
                                                    n가격 = CDbl(cls공통.checknull(strExcelText, "D"))
                                                ElseIf InStr(strExcelText, "개") <> 0 Then
                                                    strExcelText = strExcelText.Replace("개", "")
                                                    strExcelText = strExcelText.Replace("-", "")
                                                    strExcelText = Trim(strExcelText)
                                                    n수량 = CDbl(cls공통.checknull(strExcelText, "D"))
                                                End If
                                            End If
                                            strExcelText = cls공통.getSplitValue(str상품명, "-", 1)
                                            If strExcelText <> "" Then
                                                strExcelText = strExcelText.Replace("개", "")
                                                strExcelText = strExcelText.Replace("-", "")
                                                strExcelText = Trim(strExcelText)
                                                n수량 = CDbl(cls공통.checknull(strExcelText, "D"))
                                            End If
                                        Else
                                            ' Uses the same "-N개" split as the single-product
                                            ' case, but a part with no 개 keeps its whole name and
                                            ' quantity 1.
                                            pos = InStrRev(str임시, "개")
                                            If pos <> 0 Then
                                                str상품명 = Left(str임시, InStrRev(str임시, "개") - 1)
                                                pos = InStrRev(str상품명, "-")
                                                strExcelText = Mid(str상품명, pos + 1).Replace("개", "")
                                                n수량 = CDbl(cls공통.checknull(strExcelText, "D"))

                                                If pos >= 2 Then
                                                    str임시 = Left(str상품명, pos - 1)
                                                Else
                                                    MsgBox(str임시 & vbCrLf & _
                                                           vbCrLf & _
                                                           "수량 구분 문자 '-'가 없는 자료가 있습니다." & vbCrLf & _
                                                           "수량을 분리하려면 해당 문자가 필요합니다." & vbCrLf & _
                                                           vbCrLf & _
                                                           "예) 상품명 A타입-2개" & vbCrLf & _
                                                           "2개 앞에 '-' 문자가 있어야 수량을 분리할 수 있습니다.", vbExclamation)
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                        With cls오픈마켓매출주문상품
                                            ' Each part is priced at the header's 단가, so with a 단가
                                            ' of 10000, a part parsed as 2개 gets a 합계금액 of 20000.
                                            n가격 = 단가
                                            If n수량 = 0 Then n수량 = 1

                                            .오픈마켓번호 = 오픈마켓번호
                                            .주문번호 = 주문번호
                                            ' The line's name is normalised and stripped of the
                                            ' marker, as in the single-product case, and its
                                            ' product number is left blank.
                                            .상품명 = cls공통.normStr(str임시)
                                            .상품명 = .상품명.Replace("★필수선택★:", "")
                                            .상품번호 = ""
                                            .수량 = n수량
                                            .단가 = n가격
                                            .합계금액 = n수량 * n가격
                                            ' Same VAT split as the header: with VAT-inclusive
                                            ' prices, 22500 / 1.1 gives about 20454.55 before
                                            ' round_internal, and the tax is the remainder.
                                            .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / n부가세율), .합계금액)
                                            .세액 = .합계금액 - .공급가액
                                            .부가세포함여부 = "N"
                                            If b부가세포함단가 Then
                                                .부가세포함여부 = "Y"
                                            End If
                                            If b기존자료갱신 Then
                                                bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            Else
                                                bSucc = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                            End If
                                            If Not bSucc Then GoTo ExitFunction

                                            With cls오픈마켓상품
                                                .오픈마켓번호 = 오픈마켓번호
                                                .상품번호 = cls오픈마켓매출주문상품.상품번호
                                                .상품명 = cls오픈마켓매출주문상품.상품명
                                                .규격 = ""
                                                .단위 = ""
                                                .제조사 = 제조사
                                                .모델명 = ""
                                                .매입가격 = 0
                                                .매입부가세포함여부 = "N"
                                                If Common.g_작업환경.b부가세포함매입단가 Then
                                                    .매입부가세포함여부 = "Y"
                                                End If
                                                .소매가격 = cls오픈마켓매출주문상품.단가
                                                .매출부가세포함여부 = cls오픈마켓매출주문상품.부가세포함여부
                                                bSucc = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                                If Not bSucc Then GoTo ExitFunction
                                            End With
                                        End With
                                    End If
                                Next
                            End If

                            '옵션의 상품을 처리한다.
                            str추가구성 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_이셀러스.주문추가구성), "S").Replace("&nbsp;", "")
                            stemp상품명n = str추가구성.Split("/")
                            For j = 0 To UBound(stemp상품명n)
                                If Trim(stemp상품명n(j)) <> "" Then
                                    str임시 = Trim(cls공통.getSplitValue(stemp상품명n(j), "|", 0))
                                    str상품명 = Trim(cls공통.getSplitValue(stemp상품명n(j), "|", 1))
                                    '수량
                                    n가격 = 0 : n수량 = 1
                                    ' An option with a dash is read as price-quantity, so
                                    ' "1000원-2개" gives quantity 2. Without a dash the whole text
                                    ' is the quantity, so "3개" gives 3.
                                    If str상품명 <> "" Then
                                        If InStr(str상품명, "-") > 0 Then
                                            strExcelText = cls공통.getSplitValue(str상품명, "-", 0)
                                            If strExcelText <> "" Then
                                                strExcelText = strExcelText.Replace("원", "")
                                                n가격 = CDbl(cls공통.checknull(strExcelText, "D"))
                                            End If
                                            strExcelText = cls공통.getSplitValue(str상품명, "-", 1)
                                            If strExcelText <> "" Then
                                                strExcelText = strExcelText.Replace("개", "")
                                                n수량 = CDbl(cls공통.checknull(strExcelText, "D"))
                                            End If
                                        Else
                                            strExcelText = str상품명.Replace("개", "")
                                            n수량 = CDbl(cls공통.checknull(strExcelText, "D"))
                                        End If
                                    Else
                                        ' With no option text, a trailing "-N" on the name is the
                                        ' quantity, so "케이스-2개" gives "케이스" and 2. A name without
                                        ' a dash stays whole with quantity 1.
                                        nPos옵션 = InStrRev(str임시, "-")
                                        If nPos옵션 <> 0 Then
                                            strExcelText = Mid(str임시, nPos옵션 + 1).Replace("개", "")
                                            n수량 = CDbl(cls공통.checknull(strExcelText, "D"))

                                            If nPos옵션 >= 2 Then
                                                str임시 = Left(str임시, nPos옵션 - 1)
                                            Else
                                                MsgBox(str임시 & vbCrLf & _
                                                       vbCrLf & _
                                                       "수량 구분 문자 '-'가 없는 자료가 있습니다." & vbCrLf & _
                                                       "수량을 분리하려면 해당 문자가 필요합니다." & vbCrLf & _
                                                       vbCrLf & _
                                                       "예) 상품명 A타입-2개" & vbCrLf & _
                                                       "2개 앞에 '-' 문자가 있어야 수량을 분리할 수 있습니다.", vbExclamation)
                                                ' This Exit For ends only the option loop; the fee
                                                ' and discount lines are still written.
                                                Exit For
                                            End If
                                        End If
                                    End If

                                    ' The price is reset to 0 here, so option lines carry a
                                    ' quantity but an amount of 0 and no tax.
                                    n가격 = 0
                                    With cls오픈마켓매출주문상품
                                        .상품번호 = ""
                                        .상품명 = cls공통.normStr(str임시)
                                        .수량 = n수량
                                        .단가 = n가격
                                        .합계금액 = n수량 * n가격
                                        .공급가액 = cls작업환경.round_internal(.합계금액 / n부가세율)
                                        .세액 = .합계금액 - .공급가액
                                        .부가세포함여부 = "N"
                                        If b부가세포함단가 Then
                                            .부가세포함여부 = "Y"
                                        End If
                                        ' The write mode follows b기존자료갱신, as for the product
                                        ' lines.
                                        If b기존자료갱신 Then
                                            bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        Else
                                            bSucc = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                        End If
                                        If Not bSucc Then GoTo ExitFunction

                                        ' The catalog entry likewise keeps the market number from
                                        ' its previous use.
                                        With cls오픈마켓상품
                                            .상품번호 = ""
                                            .상품명 = cls오픈마켓매출주문상품.상품명
                                            .규격 = ""
                                            .단위 = ""
                                            .제조사 = 제조사
                                            .모델명 = ""
                                            .매입가격 = 0
                                            .매입부가세포함여부 = "N"
                                            If Common.g_작업환경.b부가세포함매입단가 Then
                                                .매입부가세포함여부 = "Y"
                                            End If
                                            .소매가격 = cls오픈마켓매출주문상품.단가
                                            .매출부가세포함여부 = cls오픈마켓매출주문상품.부가세포함여부
                                            bSucc = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                            If Not bSucc Then GoTo ExitFunction
                                        End With
                                    End With
                                End If
                            Next
                        End If

                        ' The flag is set True for each row at the header write and cleared here,
                        ' so these closing lines are written once per row.
                        If b운반비추가필요Row Then
                            b운반비추가필요Row = False

                            ' A fee line is added only with fee lines on, a nonzero fee from this
                            ' row and the 선불 method.
                            If b운반비추가 And d운반비단가 <> 0 Then
                                '마지막 행: 운반비
                                str운반비타입 = 배송방법
                                If str운반비타입 = cls오픈마켓_배송방법.선불 Then
                                    With cls오픈마켓매출주문상품
                                        .initData()
                                        .오픈마켓번호 = 오픈마켓번호
                                        .주문번호 = 주문번호
                                        .상품번호 = "운반비"
                                        .상품명 = "운반비"

                                        .합계금액 = d운반비단가
                                        .단가 = d운반비단가
                                        ' 단가 equals 합계금액, so 수량 comes out as 1. A VAT-inclusive
                                        ' fee of 2500 gives a supply amount of about 2272.73
                                        ' before rounding.
                                        If .단가 <> 0 Then .수량 = cls작업환경.round_internal(.합계금액 / .단가) Else .수량 = 1
                                        .부가세포함여부 = "N"
                                        If b부가세포함단가 Then .부가세포함여부 = "Y"
                                        If .부가세포함여부 = "Y" Then
                                            .공급가액 = cls작업환경.round_internal(.합계금액 / n부가세율)
                                        Else
                                            .공급가액 = .합계금액
                                        End If
                                        .세액 = .합계금액 - .공급가액

                                        If .수량 <> 0 Then
                                            ' The fee line is always written in update mode,
                                            ' whatever b기존자료갱신 holds.
                                            bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                            If Not bSucc Then GoTo ExitFunction
                                        End If
                                    End With
                                End If
                            End If

                            ' Each discount line needs its flag and a nonzero amount held on this
                            ' object; none of these amounts is read from the sheet in this method.
                            If b사용적립금추가 And bFormat And (사용적립금) <> 0 Then
                                '마지막 행: 적립금
                                With cls오픈마켓매출주문상품
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "적립금"
                                    .상품명 = "적립금"
                                    '적립금 반영
                                    .수량 = -1
                                    .단가 = 사용적립금
                                    .공급가액 = .수량 * .단가
                                    .세액 = 0
                                    .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"

                                    bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If Not bSucc Then GoTo ExitFunction
                                End With
                            End If

                            ' Builds the same kind of negative line for the 이머니 amount.
                            If b사용이머니추가 And bFormat And (사용이머니) <> 0 Then
                                '마지막 행: 이머니
                                With cls오픈마켓매출주문상품
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "이머니"
                                    .상품명 = "이머니"
                                    '이머니 반영
                                    .수량 = -1
                                    .단가 = 사용이머니
                                    .공급가액 = .수량 * .단가
                                    .세액 = 0
                                    .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"

                                    bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If Not bSucc Then GoTo ExitFunction
                                End With
                            End If

                            ' Builds the same kind of negative line for the coupon discount
                            ' amount.
                            If b사용쿠폰추가 And bFormat And (사용쿠폰금액) <> 0 Then
                                '마지막 행: 쿠폰 할인금액
                                With cls오픈마켓매출주문상품
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "할인쿠폰"
                                    .상품명 = "할인쿠폰"
                                    '쿠폰 반영
                                    .수량 = -1
                                    .단가 = 사용쿠폰금액
                                    .공급가액 = .수량 * .단가
                                    .세액 = 0
                                    .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"

                                    bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If Not bSucc Then GoTo ExitFunction
                                End With
                            End If

                            ' Builds the same kind of negative line for the 기타할인금액 amount, again
                            ' in update mode.
                            If b기타할인금액 And bFormat And (기타할인금액) <> 0 Then
                                '마지막 행: 기타할인금
                                With cls오픈마켓매출주문상품
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "기타할인금"
                                    .상품명 = "기타할인금"
                                    '기타할인 반영
                                    .수량 = -1
                                    .단가 = 기타할인금액
                                    .공급가액 = .수량 * .단가
                                    .세액 = 0
                                    .합계금액 = .수량 * .단가
                                    .부가세포함여부 = "N"

                                    bSucc = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If Not bSucc Then GoTo ExitFunction
                                End With
                            End If
                        End If
                    End If

                End If
                If Not bSucc Then Exit For
            Next

            ' A failed commit leaves bBegTrans True, so ExitFunction rolls back and the method
            ' returns False.
            bSucc = DatabaseManager.commitTrans()
            If Not bSucc Then GoTo ExitFunction
            bBegTrans = False
            bSucc = True
        Catch ex As Exception
            ' After the rollback, the cursor reset and hiding the dialog that ExitFunction would
            ' also do, the error is rethrown as a new Exception whose message is the full text of
            ' the original.
            If bBegTrans Then DatabaseManager.rollbackTrans()
            bBegTrans = False
            DatabaseManager.resetodbcCmd(objCmd, odr)
            spread.Cursor = Cursors.Default
            dlgStat.Visible = False
            Throw New Exception(ex.ToString)
        End Try
' Reached by every GoTo and by the normal end of the Try. A rollback happens only when a
' transaction is still open and the run did not succeed.
ExitFunction:
        DatabaseManager.resetodbcCmd(objCmd, odr)
        If bBegTrans And Not bSucc Then DatabaseManager.rollbackTrans()

        spread.Cursor = Cursors.Default
        dlgStat.Visible = False
        ' bSucc becomes the return value.
        importHTML_이셀러스 = bSucc
    End Function
End Class
