' Imports an ESM (Auction/Gmarket) sales-order export that has been opened into a FarPoint spread
' sheet. Each sheet row becomes an order header on this class, product lines written through
' cls오픈마켓매출주문상품, and product master entries written through cls오픈마켓상품정보. Control runs row by row:
' the market number is picked from the ID column, header fields are filled on Me and written with
' write레코드, then the main line, add-on lines parsed from the 추가구성 text, and optional shipping, fee
' and discount lines are written for the same order number. Only consecutive rows with the same
' order number are treated as one order, so an order's rows must sit together in the sheet. All
' writes share one DatabaseManager transaction, which is committed at the end or rolled back on an
' exception.
Partial Public Class cls오픈마켓매출주문서
    ''' <summary>
    ''' Returns the final bRet and shows the imported-row count on every path that does not throw.
    ''' The d운반비단가 argument is overwritten from each row's shipping fee before it is used, so its
    ''' default never reaches a written line. b기존자료갱신 only picks the write mode for the first row of
    ''' an order, and b매출일자사용 replaces the payment date with dt매출일자.
    ''' </summary>
    Public Function importHTML_ESM옥션지마켓(ByRef dlgStat As System.Windows.Forms.Form, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strExcelFile As String, _
                           ByVal b매출일자사용 As Boolean, ByVal dt매출일자 As Date, Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True, _
                           Optional ByVal b운반비추가 As Boolean = True, Optional ByVal d운반비단가 As Double = 2500, _
                           Optional ByVal b사용적립금추가 As Boolean = False, Optional ByVal b사용이머니추가 As Boolean = False, _
                           Optional ByVal b사용쿠폰추가 As Boolean = False, Optional ByVal b기타할인금액 As Boolean = False) As Boolean
        ' bRet also carries the status of each write call, and whatever value it last held becomes
        ' the return value and decides commit or rollback after End Try.
        Dim bRet As Boolean = False
        ' Tells both cleanup paths (Catch and after End Try) whether a transaction is still open
        ' and must be rolled back or committed.
        Dim bTransStarted As Boolean = False
        Dim cmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim dr As System.Data.Odbc.OdbcDataReader = Nothing

        ' One instance is reused for every line of every order: its fields are overwritten per
        ' line, and initData is called before each extra line so values left from product lines do
        ' not leak into them.
        Dim rs상품 As New cls오픈마켓매출주문상품(Me.scrid)

        Dim rs상품정보 As New cls오픈마켓상품정보(Me.scrid)
        Dim rs은행 As New cls오픈마켓은행계좌(Me.scrid)
        Dim rs신용카드 As New cls오픈마켓신용카드(Me.scrid)

        ' sJUNO keeps the previous row's order number so a row can be recognised as a continuation
        ' of the same order.
        Dim s주문번호 As String = ""
        Dim sJUNO As String = ""

        Dim b시트변경 As Boolean = False
        Dim bAmountAdd As Boolean = False

        Dim s배송방법 As String = ""

        ' Sheet row index: 0 while opening, 1 after opening when it is handed to the format check,
        ' then incremented to the first data row used by the loop.
        Dim nListIndex As Integer = 0
        ' Converts the percent VAT rate into a divisor; a rate of 10 gives 1.1, so a VAT-inclusive
        ' total of 11000 splits into supply 10000 and tax 1000.
        Dim dVATRate As Double = (Common.g_작업환경.d부가세율 + 100) / 100
        Dim nCount As Integer = 0

        Dim bValidFormat As Boolean
        Dim i As Integer
        Dim exitrow As Integer
        Dim bAmountTrans As Boolean
        Dim bAmountPush As Boolean

        Dim s업체명 As String
        Dim s업체코드 As String
        Dim sDate As String
        Dim s정산예정금액 As String

        Dim arr수량 As String()

        Try

            nListIndex = 0
            ' OpenExcel loads the workbook into the spread, and its result is reused as bRet so a
            ' failed open ends the method before any transaction starts.
            bRet = spread.OpenExcel(strExcelFile)
            nListIndex = 1
            If (bRet = False) Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                Exit Try
            End If

            spread.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor appear before the long import begins.
            System.Windows.Forms.Application.DoEvents()

            ' The format check receives row index 1; data rows are read starting one row later, so
            ' with nListIndex 1 the loop starts at row 2.
            bValidFormat = checkFormat_ESM옥션지마켓(spread, nListIndex)
            nListIndex += 1

            ' The loop reads rows nListIndex through exitrow - 1.
            exitrow = spread.ActiveSheet.RowCount

            ' An empty sheet is rejected before any database work.
            If (exitrow <= 0) Then
                bRet = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Try
            End If

            b시트변경 = True
            ' A bad format is rejected before the transaction begins, so there is nothing to roll
            ' back.
            If (bValidFormat = False) Then
                bRet = False
                MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf & "ESM에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오." _
                    , MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Exit Try
            End If

            ' The transaction begins only after the sheet checks, so every header, line, master,
            ' bank and card write below is committed or rolled back together.
            DatabaseManager.beginTrans()
            bTransStarted = True

            ' Paired with resetodbcCmd, which both the Catch block and the normal exit call.
            DatabaseManager.setodbcCmd(cmd, dr)

            ' These append calls run with the market number already on the instance, before any
            ' row has chosen a market; they are repeated per row once the row's market is known.
            rs상품정보.오픈마켓번호 = 오픈마켓번호
            rs상품정보.append운반비()
            rs상품정보.append적립금()
            rs상품정보.append이머니()
            rs상품정보.append할인쿠폰()
            rs상품정보.append기타할인금()

            ' Gate for the extra shipping, fee and discount lines; it is set again for every row
            ' at the push step.
            bAmountAdd = True

            ' Header key and data fields are reset once, before the first row.
            Call initKey()
            Call initData()

            ' True when the current row continues the order of the row directly above it.
            Dim b기주문 As Boolean = False
            For i = nListIndex To exitrow - 1

                ' A column index of -1 means the column is absent. Each such check aborts with
                ' Exit Try, leaving bRet and the open transaction to the code after End Try.
                If (EXCEL_COL_LIST_ESM옥션지마켓.아이디 = -1) Then
                    MsgBox("아이디 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If

                ' sDate is a scratch string reused for many cells. The market is chosen by
                ' substring, and later tests override earlier ones: "옥션2" first matches "옥션" and
                ' is then replaced by 옥션2. If no name matches, the previous row's market number
                ' stays in effect.
                sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.아이디), "S").Replace("&nbsp;", "")
                If (InStr(sDate, "옥션") > 0) Then
                    Me.오픈마켓번호 = cls오픈마켓종류.옥션
                ElseIf (InStr(sDate, "지마켓") > 0) Then
                    Me.오픈마켓번호 = cls오픈마켓종류.지마켓
                End If
                If (InStr(sDate, "옥션2") > 0) Then
                    Me.오픈마켓번호 = cls오픈마켓종류.옥션2
                ElseIf (InStr(sDate, "지마켓2") > 0) Then
                    Me.오픈마켓번호 = cls오픈마켓종류.지마켓2
                End If
                If (InStr(sDate, "옥션3") > 0) Then
                    Me.오픈마켓번호 = cls오픈마켓종류.옥션3
                ElseIf (InStr(sDate, "지마켓3") > 0) Then
                    Me.오픈마켓번호 = cls오픈마켓종류.지마켓3
                End If
                ' Repeats the append calls for the row's market; the service-fee and deferred-ad
                ' items are added only when that setting is on.
                rs상품정보.오픈마켓번호 = Me.오픈마켓번호
                rs상품정보.append운반비()
                If (Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부) Then
                    rs상품정보.append서비스이용료()
                    rs상품정보.append후불광고비()
                End If
                rs상품정보.append적립금()
                rs상품정보.append이머니()
                rs상품정보.append할인쿠폰()
                rs상품정보.append기타할인금()

                승인여부 = "N"
                취소여부 = "N"
                주문일자 = Date.Parse("0001-01-01")
                결제일자 = Date.Parse("0001-01-01")

                '주문번호
                If (EXCEL_COL_LIST_ESM옥션지마켓.주문번호 = -1) Then
                    ' The order-number column is mandatory; its value keys every header and line
                    ' written for the row.
                    MsgBox("주문번호 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                s주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.주문번호), "S").Replace("&nbsp;", "")

                ' A blank order number ends the loop, so rows after the first blank one are
                ' ignored and not counted.
                If (s주문번호 = "") Then
                    Exit For
                End If

                ' Compares only with the directly preceding row; an order whose rows are split
                ' apart is treated as a new order each time it reappears.
                If (sJUNO = s주문번호) Then
                    b기주문 = True
                Else
                    b기주문 = False
                End If

                ' Always true here because blank numbers already left the loop, so header fields
                ' are refreshed on every row, repeated rows included.
                If (s주문번호 <> "") Then

                    sJUNO = s주문번호
                    주문번호 = s주문번호

                    sDate = ""
                    배송상태 = sDate

                    '배송일자
                    If (EXCEL_COL_LIST_ESM옥션지마켓.결제완료일 = -1 And EXCEL_COL_LIST_ESM옥션지마켓.발송일자 = -1) Then
                        MsgBox("발송일자(또는 결제완료일) 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If

                    ' Date year 1 ("0001-01-01") serves as the "no date" marker throughout; the
                    ' Year <> 1 tests below rely on it.
                    sDate = "0001-01-01"
                    If (EXCEL_COL_LIST_ESM옥션지마켓.발송일자 <> -1) Then
                        sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.발송일자), "S").Replace("&nbsp;", "")
                    End If
                    ' Slash-separated dates are turned into dash form so one parsing path handles
                    ' both.
                    sDate = sDate.Replace("/", "-")

                    ' A blank value or a 0000 year counts as no date.
                    If ((sDate = "") Or (Mid(sDate, 1, 4) = "0000")) Then
                        sDate = "0001-01-01"
                    End If


                    If (Trim(sDate) <> "") Then
                        ' A compact 8-digit yyyymmdd value gets dashes inserted into yyyy-mm-dd;
                        ' values that already have a dash in position 5 or contain a dot are left
                        ' as they are.
                        If ((Mid(sDate, 5, 1) <> "-") And ((Len(sDate) >= 8) And (InStr(sDate, ".") = 0))) Then
                            sDate = Mid(sDate, 1, 4) & "-" & Mid(sDate, 5, 2) & "-" & Mid(sDate, 7, 2)
                        End If
                    End If

                    ' Text with a dash is parsed as a date. Anything else is taken as an OLE
                    ' Automation serial number (Excel's numeric date) through FromOADate, and
                    ' non-numeric text makes CDbl throw into the Catch block.
                    If (InStr(sDate, "-") <> 0) Then
                        배송일자 = Date.Parse(sDate)
                    Else
                        배송일자 = Date.FromOADate(CDbl(sDate))
                    End If

                    '배송회사
                    배송회사 = ""

                    '송장번호
                    If EXCEL_COL_LIST_ESM옥션지마켓.배송번호 <> -1 Then
                        송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.배송번호), "S").Replace("&nbsp;", "")
                    Else
                        송장번호 = ""
                    End If

                    '결제일자 = 결제완료일
                    sDate = "0001-01-01"
                    ' The payment-completion date goes through the same normalisation, except that
                    ' here the blank/0000 test comes after the yyyymmdd reformat.
                    If EXCEL_COL_LIST_ESM옥션지마켓.결제완료일 <> -1 Then
                        sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.결제완료일), "S").Replace("&nbsp;", "")
                    End If
                    sDate = sDate.Replace("/", "-")


                    If (Trim(sDate) <> "") Then
                        If ((Mid(sDate, 5, 1) <> "-") And ((Len(sDate) >= 8) And (InStr(sDate, ".") = 0))) Then
                            sDate = Mid(sDate, 1, 4) & "-" & Mid(sDate, 5, 2) & "-" & Mid(sDate, 7, 2)
                        End If
                    End If

                    If ((sDate = "") Or (Mid(sDate, 1, 4) = "0000")) Then
                        sDate = "0001-01-01"
                    End If

                    ' 주문일자 keeps this payment-completion date, while 결제일자 is replaced below by the
                    ' ship date when one exists and by dt매출일자 when b매출일자사용 is set.
                    If (InStr(sDate, "-") <> 0) Then
                        결제일자 = Date.Parse(sDate)
                    Else
                        결제일자 = Date.FromOADate(CDbl(sDate))
                    End If
                    주문일자 = 결제일자

                    ' The ship date therefore wins over the payment-completion date as the sales
                    ' date.
                    If (배송일자.Year <> 1) Then
                        결제일자 = 배송일자
                    End If

                    ' The caller's fixed date overrides both sheet dates.
                    If (b매출일자사용 = True) Then
                        결제일자 = dt매출일자
                    End If

                    '주문금액
                    If EXCEL_COL_LIST_ESM옥션지마켓.정산예정금액 = -1 Then
                        ' The settlement-amount column is mandatory because it is the only source
                        ' of the order amount and of the unit prices derived below.
                        MsgBox("정산예정금액 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                    ' checknull with "D" normalises the cell text before CDbl, and the result
                    ' becomes both the order amount and the starting payment amount.
                    s정산예정금액 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.정산예정금액), "S").Replace("&nbsp;", "")
                    주문금액 = CDbl(cls공통.checknull(s정산예정금액, "D"))
                    결제금액 = 주문금액

                    '서비스이용료
                    서비스이용료 = 0
                    ' Optional fee columns leave the fee at 0 when absent; a nonzero value later
                    ' produces its own line if the service-fee setting is on.
                    If EXCEL_COL_LIST_ESM옥션지마켓.서비스이용료 <> -1 Then
                        sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.서비스이용료), "S").Replace("&nbsp;", "")
                        서비스이용료 = CDbl(cls공통.checknull(sDate, "D"))
                    End If

                    '후불광고비
                    후불광고비 = 0
                    ' Same pattern for the deferred advertising fee.
                    If EXCEL_COL_LIST_ESM옥션지마켓.후불광고비 <> -1 Then
                        sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.후불광고비), "S").Replace("&nbsp;", "")
                        후불광고비 = CDbl(cls공통.checknull(sDate, "D"))
                    End If

                    '주문상태
                    If (주문일자.Year <> 1) Then
                        주문상태 = cls오픈마켓_주문상태.주문접수
                    Else
                        주문상태 = ""
                    End If
                    ' Statuses follow from the dates: an order date gives 주문접수; a sales date
                    ' upgrades it to 주문확인 with 입금확인. Without a sales date, payment is 입금대기 when an
                    ' order status exists, else blank.
                    If (결제일자.Year <> 1) Then
                        주문상태 = cls오픈마켓_주문상태.주문확인
                        결제상태 = cls오픈마켓_결제상태.입금확인
                    Else
                        If (주문상태 <> "") Then
                            결제상태 = cls오픈마켓_결제상태.입금대기
                        Else
                            결제상태 = ""
                        End If

                    End If

                    '주문자명
                    If (EXCEL_COL_LIST_ESM옥션지마켓.구매자명 = -1) Then
                        ' Buyer name is mandatory, while buyer ID and the recipient fields below
                        ' are optional and default to empty strings.
                        MsgBox("구매자명 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Exit Try
                    End If
                    주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.구매자명), "S").Replace("&nbsp;", "")
                    주문자전화번호 = ""
                    주문자휴대폰 = ""
                    주문자이메일 = ""
                    주문자아이디 = ""
                    If (EXCEL_COL_LIST_ESM옥션지마켓.구매자ID <> -1) Then
                        주문자아이디 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.구매자ID), "S").Replace("&nbsp;", "")
                    End If

                    '수령인명
                    수령인명 = ""
                    ' Recipient fields are copied as text with "&nbsp;" removed; a missing column
                    ' leaves the field empty.
                    If EXCEL_COL_LIST_ESM옥션지마켓.수령인명 <> -1 Then
                        수령인명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.수령인명), "S").Replace("&nbsp;", "")
                    End If

                    '전화번호
                    수령인전화번호 = ""
                    If EXCEL_COL_LIST_ESM옥션지마켓.수령인전화번호 <> -1 Then
                        수령인전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.수령인전화번호), "S").Replace("&nbsp;", "")
                    End If

                    '휴대폰번호
                    수령인휴대폰 = ""
                    If EXCEL_COL_LIST_ESM옥션지마켓.수령인휴대폰 <> -1 Then
                        수령인휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.수령인휴대폰), "S").Replace("&nbsp;", "")
                    End If

                    '수령인주소
                    수령인주소 = ""
                    If EXCEL_COL_LIST_ESM옥션지마켓.주소 <> -1 Then
                        수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.주소), "S").Replace("&nbsp;", "")
                    End If

                    '수령인우편번호
                    수령인우편번호 = ""
                    If EXCEL_COL_LIST_ESM옥션지마켓.우편번호 <> -1 Then
                        수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.우편번호), "S").Replace("&nbsp;", "")
                    End If

                    '배송메모 : 배송시요구사항
                    배송메모 = ""
                    If EXCEL_COL_LIST_ESM옥션지마켓.배송시요구사항 <> -1 Then
                        배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.배송시요구사항), "S").Replace("&nbsp;", "")
                    End If

                    판매자메모 = ""

                    배송방법 = ""
                    ' The 배송비 column holds the shipping method text, which get번호 turns into a
                    ' method code; the fee amount comes from the 배송비금액 column.
                    If (EXCEL_COL_LIST_ESM옥션지마켓.배송비 <> -1) Then
                        sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.배송비), "S").Replace("&nbsp;", "")
                        sDate = cls오픈마켓_배송방법.get번호(sDate)
                        배송방법 = sDate
                    End If
                    배송비 = 0
                    If (EXCEL_COL_LIST_ESM옥션지마켓.배송비금액 <> -1) Then
                        배송비 = CDbl(cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.배송비금액), "D"))
                    End If
                    ' A fee without a method is treated as 선불, which is the only method that gets
                    ' a shipping line written further down.
                    If ((배송방법 = "") And (배송비 <> 0)) Then
                        배송방법 = cls오픈마켓_배송방법.선불
                    End If
                    ' The row's shipping fee replaces the parameter, so the shipping line always
                    ' carries the sheet amount.
                    d운반비단가 = 배송비

                    '주문상태에 따른 배송상태 결정
                    If (배송일자.Year <> 1) Then
                        배송상태 = cls오픈마켓_배송상태.배송완료
                    ElseIf (결제일자.Year <> 1 And 결제금액 <> 0) Then
                        배송상태 = cls오픈마켓_배송상태.배송준비
                    End If

                    ' 결제금액 includes shipping; the unit price below subtracts it back out.
                    If (배송비 <> 0) Then
                        결제금액 = 결제금액 + 배송비
                    End If
                End If

                '상품번호
                If (EXCEL_COL_LIST_ESM옥션지마켓.상품번호 = -1) Then
                    ' The product-number column must be present for the row to be imported.
                    MsgBox("상품번호 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                상품번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.상품번호), "S").Replace("&nbsp;", "")
                상품번호 = ""

                ' Product name is mandatory; an empty name still writes the header but skips the
                ' product lines.
                If (EXCEL_COL_LIST_ESM옥션지마켓.상품명 = -1) Then
                    MsgBox("상품명 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.상품명), "S").Replace("&nbsp;", "")

                If (EXCEL_COL_LIST_ESM옥션지마켓.주문옵션 = -1) Then
                    MsgBox("주문옵션 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                ' Option text has its fixed marker prefixes removed and is appended in
                ' parentheses; name "A" with option "필수선택:Red" becomes "A(Red)".
                sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.주문옵션), "S").Replace("&nbsp;", "")
                sDate = sDate.Replace("★", "")
                sDate = sDate.Replace("필수선택:", "")
                sDate = sDate.Replace("상품선택:", "")
                sDate = sDate.Replace("제품선택:", "")
                sDate = sDate.Replace("예판특가행사:", "")
                If (sDate <> "") Then
                    상품명 = 상품명 & "(" & sDate & ")"
                End If

                제조사 = ""

                ' 추가구성 is required as a column, though the cell may be empty; its text is kept as
                ' 판매자메모 and parsed into add-on lines further down.
                If (EXCEL_COL_LIST_ESM옥션지마켓.추가구성 = -1) Then
                    MsgBox("추가구성 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                판매자메모 = ""
                If (EXCEL_COL_LIST_ESM옥션지마켓.추가구성 <> -1) Then
                    판매자메모 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.추가구성), "S").Replace("&nbsp;", "")
                End If

                ' Quantity feeds the unit-price division below; a zero quantity gives a unit price
                ' of 0 instead of dividing by zero.
                If (EXCEL_COL_LIST_ESM옥션지마켓.수량 = -1) Then
                    MsgBox("수량 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.수량), "S").Replace("&nbsp;", "")
                수량 = CDbl(cls공통.checknull(sDate, "D"))

                If (EXCEL_COL_LIST_ESM옥션지마켓.판매금액 = -1) Then
                    MsgBox("판매금액 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.판매금액), "S").Replace("&nbsp;", "")
                합계금액 = CDbl(cls공통.checknull(sDate, "D"))

                If (EXCEL_COL_LIST_ESM옥션지마켓.판매단가 = -1) Then
                    MsgBox("판매단가 항목이 없습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Exit Try
                End If
                ' The unit price written below comes from the settlement amount: (결제금액 − 배송비) /
                ' 수량, which equals 정산예정금액 / 수량. With 정산예정금액 30000, 배송비 2500 and 수량 3, 결제금액 is
                ' 32500, 단가 is 10000 and 합계금액 is 30000.
                sDate = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.판매단가), "S").Replace("&nbsp;", "")
                단가 = If(수량 = 0, 0, (결제금액 - 배송비) / 수량)

                합계금액 = 수량 * 단가

                공급가액 = If(b부가세포함단가, cls작업환경.round_internal(합계금액 / dVATRate), 합계금액)

                세액 = 합계금액 - 공급가액

                승인일자 = Date.Parse("0001-01-01")
                승인번호 = 0
                전표일자 = Date.Parse("0001-01-01")
                전표번호 = 0
                매입전표일자 = Date.Parse("0001-01-01")
                매입전표번호 = 0

                ' Both flags are set on every row, so the push block and the line-writing block
                ' always run.
                bAmountTrans = True
                bAmountPush = True

                If (bAmountPush) Then
                    bAmountAdd = True

                    ' When shipping lines are turned off, any 운반비 line already stored for this
                    ' order is removed.
                    If (b운반비추가 = False) Then
                        bRet = rs상품.delete레코드(오픈마켓번호, 주문번호, "운반비", "운반비")
                        If (bRet = False) Then Exit Try
                    End If
                    ' Fee lines are deleted here and rewritten later only when the row has a
                    ' nonzero fee.
                    If (Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부) Then
                        bRet = rs상품.delete레코드(오픈마켓번호, 주문번호, "서비스이용료", "서비스이용료")
                        If (bRet = False) Then Exit Try
                        bRet = rs상품.delete레코드(오픈마켓번호, 주문번호, "후불광고비", "후불광고비")
                        If (bRet = False) Then Exit Try
                    End If

                    ' The first row of an order deletes all of that order's stored lines for this
                    ' market, so a re-import replaces them; continuation rows keep the lines
                    ' written by earlier rows.
                    If (b기주문 = False) Then
                        bRet = rs상품.delete레코드BY주문번호(오픈마켓번호, 주문번호)
                        If (bRet = False) Then Exit Try
                    End If

                    ' Header write mode: a first row uses 갱신 or 추가 depending on b기존자료갱신, and a
                    ' continuation row uses 누적.
                    If (b기주문 = False) Then
                        If (b기존자료갱신) Then
                            bRet = write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            bRet = write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If
                    Else
                        bRet = write레코드(DatabaseManager.cls기록종류.누적, True)
                    End If
                    If (bRet = False) Then Exit Try

                    ' A bank-account record and a credit-card record, both named after the
                    ' market's trading partner and keyed by the market number, are written on
                    ' every row.
                    s업체명 = Common.g_작업환경.get오픈마켓거래처명(오픈마켓번호)
                    s업체코드 = 오픈마켓번호

                    rs은행.은행명 = s업체명
                    rs은행.계좌번호 = s업체코드

                    bRet = rs은행.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If (bRet = False) Then Exit Try

                    rs신용카드.카드명 = s업체명
                    rs신용카드.카드번호 = s업체코드

                    bRet = rs신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If (bRet = False) Then Exit Try

                End If

                ' Any failed write in the push block has already left through Exit Try, so this
                ' exit is reached only if bRet was False on entry.
                If (bRet = False) Then
                    Exit For
                End If


                ' Lines are written only for rows with an order number on the header.
                If (bAmountTrans And (Me.주문번호 <> "")) Then

                    ' Main and add-on lines need a non-empty product name.
                    If (bValidFormat And (상품명 <> "")) Then
                        ' Line buffers indexed 0 to 20: slot 0 is unused, the main line takes slot
                        ' 1, add-ons follow, and nCnt is always the next free slot.
                        Dim 상품번호배열(20) As String
                        Dim 상품명배열(20) As String
                        Dim 수량배열(20) As Double
                        Dim 단가배열(20) As Double
                        Dim 공급가액배열(20) As Double
                        Dim 세액배열(20) As Double
                        Dim 합계금액배열(20) As Double
                        Dim nCnt As Integer = 1
                        Dim nTempTotal As Double = 0

                        ' rs상품 is filled first so its normalised name and values can be copied
                        ' into both the buffers and the product master entry.
                        With rs상품
                            .오픈마켓번호 = 오픈마켓번호
                            .주문번호 = 주문번호
                            .상품번호 = 상품번호
                            .상품명 = cls공통.normStr(상품명)
                            .수량 = 수량
                            .단가 = 단가
                            .합계금액 = 합계금액
                            .공급가액 = 공급가액
                            .세액 = 세액
                            .부가세포함여부 = "N"
                            If (b부가세포함단가 = True) Then
                                .부가세포함여부 = "Y"
                            End If

                            상품번호배열(nCnt) = .상품번호
                            상품명배열(nCnt) = .상품명
                            수량배열(nCnt) = .수량
                            단가배열(nCnt) = .단가
                            공급가액배열(nCnt) = .공급가액
                            세액배열(nCnt) = .세액
                            합계금액배열(nCnt) = .합계금액

                            nCnt += 1


                        End With

                        ' One product master entry is written for the main item, with the derived
                        ' unit price as its retail price and the same VAT flag as the line.
                        rs상품정보.오픈마켓번호 = rs상품.오픈마켓번호
                        rs상품정보.상품번호 = rs상품.상품번호
                        rs상품정보.상품명 = rs상품.상품명
                        rs상품정보.규격 = ""
                        rs상품정보.단위 = ""
                        rs상품정보.제조사 = 제조사
                        rs상품정보.모델명 = ""
                        rs상품정보.매입가격 = 0
                        rs상품정보.매입부가세포함여부 = "N"
                        If (Common.g_작업환경.b부가세포함매입단가) Then
                            rs상품정보.매입부가세포함여부 = "Y"
                        End If
                        rs상품정보.소매가격 = rs상품.단가
                        rs상품정보.매출부가세포함여부 = rs상품.부가세포함여부
                        bRet = rs상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                        If (bRet = False) Then
                            Exit Try
                        End If

                        Dim i색상명 As String = ""
                        Dim t금액 As Double = 0
                        Dim t수량 As Double = 0
                        ' Add-on text is split on '|' first and, if that gives a single piece, on
                        ' ','. Each piece reads "name/amount/qty" with the 원 and 개 suffixes
                        ' removed, so "Case/3000원/2개" becomes unit 3000, qty 2, total 6000.
                        Dim t상품명 As String = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_ESM옥션지마켓.추가구성), "S").Replace("&nbsp;", "")
                        arr수량 = t상품명.Split("|"c)
                        ' UBound of 0 means the split found no separator.
                        If (UBound(arr수량) <= 0) Then
                            arr수량 = t상품명.Split(","c)
                            If (UBound(arr수량) <= 0) Then
                                arr수량 = t상품명.Split(","c)
                            End If
                        End If

                        ' tot금액 sums every add-on total so it can be taken out of the main line.
                        Dim tot금액 As Double = 0
                        For j As Integer = 0 To UBound(arr수량)
                            ' Empty pieces, such as one left by a trailing separator, produce no
                            ' line.
                            If (Trim(arr수량(j)) <> "") Then

                                i색상명 = Trim(cls공통.getSplitValue(arr수량(j), "/", 0))
                                t금액 = 0
                                t수량 = 0

                                sDate = Trim(cls공통.getSplitValue(arr수량(j), "/", 1))
                                If (sDate <> "") Then
                                    sDate = sDate.Replace("원", "")
                                    t금액 = CDbl(cls공통.checknull(sDate, "D"))
                                End If

                                sDate = Trim(cls공통.getSplitValue(arr수량(j), "/", 2))
                                If (sDate <> "") Then
                                    sDate = sDate.Replace("개", "")
                                    t수량 = CDbl(cls공통.checknull(sDate, "D"))
                                End If

                                ' Market and order number stay as set for the main line; only item
                                ' fields are replaced for the add-on.
                                With rs상품
                                    .상품번호 = ""
                                    .상품명 = cls공통.normStr(i색상명)

                                    .수량 = t수량
                                    .단가 = t금액
                                    .합계금액 = t수량 * t금액
                                    .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / dVATRate), .합계금액)
                                    .세액 = .합계금액 - .공급가액
                                    .부가세포함여부 = "N"
                                    If (b부가세포함단가 = True) Then
                                        .부가세포함여부 = "Y"
                                    End If

                                    ' Each add-on's VAT split uses the same rule as the main line.
                                    nTempTotal += .단가

                                    상품번호배열(nCnt) = .상품번호
                                    상품명배열(nCnt) = .상품명
                                    수량배열(nCnt) = .수량
                                    단가배열(nCnt) = .단가
                                    공급가액배열(nCnt) = .공급가액
                                    세액배열(nCnt) = .세액
                                    합계금액배열(nCnt) = .합계금액
                                    tot금액 += .합계금액

                                    nCnt += 1

                                End With

                                ' Each add-on also gets its own product master entry, with an
                                ' empty product number.
                                rs상품정보.상품번호 = ""
                                rs상품정보.상품명 = rs상품.상품명
                                rs상품정보.규격 = ""
                                rs상품정보.단위 = ""
                                rs상품정보.제조사 = 제조사
                                rs상품정보.모델명 = ""
                                rs상품정보.매입가격 = 0
                                rs상품정보.매입부가세포함여부 = "N"
                                If (Common.g_작업환경.b부가세포함매입단가) Then
                                    rs상품정보.매입부가세포함여부 = "Y"
                                End If
                                rs상품정보.소매가격 = rs상품.단가
                                rs상품정보.매출부가세포함여부 = rs상품.부가세포함여부
                                bRet = rs상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)
                                If (bRet = False) Then
                                    Exit Try
                                End If

                            End If
                        Next

                        ' Writes the buffered lines in slot order. Slot 1 (the main line) is
                        ' reduced by the add-on totals so the order total is unchanged: main 30000
                        ' qty 3 with a 6000 add-on becomes main 24000 with unit 8000, plus the
                        ' 6000 add-on line.
                        For j As Integer = 1 To nCnt - 1


                            With rs상품
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = 상품번호배열(j)
                                .상품명 = 상품명배열(j)
                                .수량 = 수량배열(j)
                                .단가 = 단가배열(j)
                                .합계금액 = 합계금액배열(j)
                                .공급가액 = 공급가액배열(j)
                                .세액 = 세액배열(j)
                                ' Unit price, supply amount and tax of the main line are
                                ' recomputed from the reduced total with the same zero-quantity
                                ' and VAT rules.
                                If (j = 1) Then
                                    .합계금액 -= tot금액
                                    .단가 = If(.수량 = 0, 0, .합계금액 / .수량)
                                    .공급가액 = If(b부가세포함단가, cls작업환경.round_internal(.합계금액 / dVATRate), .합계금액)
                                    .세액 = .합계금액 - .공급가액
                                End If
                                .부가세포함여부 = "N"
                                If (b부가세포함단가 = True) Then
                                    .부가세포함여부 = "Y"
                                End If

                                ' Product lines are written in 추가 mode; the delete by order number
                                ' on the order's first row cleared older lines.
                                bRet = .write레코드(DatabaseManager.cls기록종류.추가, False)
                                If (bRet = False) Then Exit Try

                            End With
                        Next
                    End If


                    ' Cleared here but set again for the next row, so the extra lines are written
                    ' for each row, continuation rows included.
                    If (bAmountAdd = True) Then
                        bAmountAdd = False

                        ' A shipping line is written only when the option is on, the row's fee is
                        ' nonzero and the method is 선불.
                        If (b운반비추가 And d운반비단가 <> 0) Then
                            s배송방법 = 배송방법

                            If (s배송방법 = cls오픈마켓_배송방법.선불) Then
                                With rs상품
                                    .initData()
                                    .오픈마켓번호 = 오픈마켓번호
                                    .주문번호 = 주문번호
                                    .상품번호 = "운반비"
                                    .상품명 = "운반비"
                                    .합계금액 = d운반비단가
                                    .단가 = d운반비단가

                                    ' Price and total are the same value, so the quantity comes
                                    ' out as 1 whenever the price is nonzero.
                                    If (.단가 <> 0) Then
                                        .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                    Else
                                        .수량 = 1
                                    End If

                                    .부가세포함여부 = "N"
                                    If (b부가세포함단가 = True) Then
                                        .부가세포함여부 = "Y"
                                    End If

                                    If (.부가세포함여부 = "Y") Then
                                        .공급가액 = cls작업환경.round_internal(.합계금액 / dVATRate)
                                    Else
                                        .공급가액 = .합계금액
                                    End If

                                    .세액 = .합계금액 - .공급가액

                                    If (.수량 <> 0) Then
                                        ' Extra lines use 갱신 mode with True as the second
                                        ' argument, unlike the 추가 mode used for product lines.
                                        bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        If (bRet = False) Then
                                            Exit Try
                                        End If
                                    End If
                                End With
                            End If

                        End If

                        ' Service-fee line follows the same pattern, written only when the setting
                        ' is on and the row's fee is nonzero.
                        If (Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And 서비스이용료 <> 0) Then
                            With rs상품
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "서비스이용료"
                                .상품명 = "서비스이용료"
                                .합계금액 = 서비스이용료
                                .단가 = 서비스이용료

                                If (.단가 <> 0) Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If

                                .부가세포함여부 = "N"
                                If (b부가세포함단가 = True) Then
                                    .부가세포함여부 = "Y"
                                End If

                                If (.부가세포함여부 = "Y") Then
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / dVATRate)
                                Else
                                    .공급가액 = .합계금액
                                End If

                                .세액 = .합계금액 - .공급가액

                                If (.수량 <> 0) Then
                                    bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If (bRet = False) Then
                                        Exit Try
                                    End If
                                End If
                            End With
                        End If

                        ' Deferred advertising fee line, same pattern and conditions as the
                        ' service fee.
                        If (Common.g_작업환경.오픈마켓매출관리_서비스이용료_적용여부 And 후불광고비 <> 0) Then
                            With rs상품
                                .initData()
                                .오픈마켓번호 = 오픈마켓번호
                                .주문번호 = 주문번호
                                .상품번호 = "후불광고비"
                                .상품명 = "후불광고비"
                                .합계금액 = 후불광고비
                                .단가 = 후불광고비

                                If (.단가 <> 0) Then
                                    .수량 = cls작업환경.round_internal(.합계금액 / .단가)
                                Else
                                    .수량 = 1
                                End If

                                .부가세포함여부 = "N"
                                If (b부가세포함단가 = True) Then
                                    .부가세포함여부 = "Y"
                                End If

                                If (.부가세포함여부 = "Y") Then
                                    .공급가액 = cls작업환경.round_internal(.합계금액 / dVATRate)
                                Else
                                    .공급가액 = .합계금액
                                End If

                                .세액 = .합계금액 - .공급가액

                                If (.수량 <> 0) Then
                                    bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    If (bRet = False) Then
                                        Exit Try
                                    End If
                                End If
                            End With
                        End If

                        ' Discount lines use quantity -1 so their totals are negative: 사용적립금 1000
                        ' gives 합계금액 and 공급가액 of -1000 with tax 0. The amount comes from the class
                        ' field; this method does not read it from the sheet.
                        If (b사용적립금추가 And bValidFormat And (사용적립금 <> 0)) Then
                            With rs상품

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

                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)

                                If (bRet = False) Then
                                    Exit Try
                                End If
                            End With
                        End If

                        ' E-money discount line, built like the reserve-points line.
                        If (b사용이머니추가 And bValidFormat And (사용이머니 <> 0)) Then
                            With rs상품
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

                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)

                                If (bRet = False) Then
                                    Exit Try
                                End If
                            End With
                        End If

                        ' Coupon discount line, built the same way.
                        If (b사용쿠폰추가 And bValidFormat And (사용쿠폰금액 <> 0)) Then
                            With rs상품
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

                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)

                                If (bRet = False) Then
                                    Exit Try
                                End If
                            End With
                        End If

                        ' Other-discount line, built the same way.
                        If (b기타할인금액 And bValidFormat And (기타할인금액 <> 0)) Then
                            With rs상품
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

                                bRet = .write레코드(DatabaseManager.cls기록종류.갱신, True)

                                If (bRet = False) Then
                                    Exit Try
                                End If
                            End With
                        End If
                    End If

                End If

                ' Leaves the loop so nCount reflects the row where processing stopped.
                If (bRet = False) Then
                    Exit For
                End If

            Next

            ' After a full loop i equals exitrow; after Exit For it is the row that stopped it.
            ' With nListIndex 2 and a blank order number at row 7, the count is 5.
            nCount = i - nListIndex
            ' A failed commit leaves through Exit Try with bTransStarted still True, so the code
            ' after End Try rolls back.
            bRet = DatabaseManager.commitTrans()
            If (bRet = False) Then
                Exit Try
            End If
            ' Clearing the flag stops the cleanup after End Try from committing a second time.
            bTransStarted = False
            bRet = True
        Catch ex As Exception
            ' Exception path: roll back, release the ODBC objects, restore the UI, then rethrow a
            ' new exception whose message is the full text of the original.
            If (bTransStarted = True) Then
                DatabaseManager.rollbackTrans()
            End If
            bTransStarted = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            spread.Cursor = Cursors.Default
            dlgStat.Visible = False
            Throw New Exception(ex.ToString)
        End Try

        ' Reached on normal completion and on every Exit Try.
        DatabaseManager.resetodbcCmd(cmd, dr)

        ' After an early Exit Try the transaction is still open: it is rolled back when bRet is
        ' False and committed when bRet is still True from an earlier step.
        If (bTransStarted = True) Then
            If (bRet = False) Then
                DatabaseManager.rollbackTrans()
            Else
                DatabaseManager.commitTrans()
            End If
        End If

        spread.Cursor = Cursors.Default


        dlgStat.Visible = False

        ' The count message is shown on every path that does not throw, including early exits,
        ' where nCount is still 0.
        MsgBox("가져온 자료개수는 " & nCount & "개입니다", MsgBoxStyle.Information)

        ' Returns bRet, the status of the last step.
        importHTML_ESM옥션지마켓 = bRet

    End Function
End Class
