' Imports one day's range of sales or purchase orders from a web page into the database. The
' importHTML method of cls종합쇼핑몰매출주문서 builds the URL and has loadHTML fill a spread sheet. It then
' walks the sheet rows inside one transaction, using the class's own fields as a per-row buffer.
' Each row that carries an order number writes an order header and its payment bank account or
' card. Every row with a product code writes an order line, makes sure its category and product
' exist, and adds shipping, discount and points lines once per order. Any failed write ends the
' loop, and the ExitSub path rolls the transaction back.
Imports System.Data.Odbc

Partial Public Class cls종합쇼핑몰매출주문서


    ''' <summary>
    ''' Returns True only when every row was written and the commit succeeded. The optional flags
    ''' control whether existing headers are updated or added and whether unit prices are marked
    ''' VAT-inclusive. They also control whether a shipping line is priced at d운반비단가 per unit. The
    ''' three 추가 flags are accepted but the discount and points lines depend only on their amounts.
    ''' </summary>
    Function importHTML(ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef spreadProducts As FarPoint.Win.Spread.FpSpread, ByVal str거래구분 As String, ByVal str상점명 As String, ByVal strID As String, ByVal strURLArg As String, ByVal strStartDate As String, ByVal strEndDate As String, Optional ByVal b기존자료갱신 As Boolean = False, Optional ByVal b부가세포함단가 As Boolean = True, Optional ByVal b운반비추가 As Boolean = False, Optional ByVal d운반비단가 As Double = 2500, Optional ByVal b추가할인금추가 As Boolean = True, Optional ByVal b사용적립금추가 As Boolean = True, Optional ByVal b사용쿠폰추가 As Boolean = True) As Boolean

        ' True only between beginTrans and a successful commit; ExitSub and Catch use it to decide
        ' whether a rollback is still owed.
        Dim bTrans As Boolean = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strURL As String

        Dim c종합쇼핑몰매출주문상품 As New cls종합쇼핑몰매출주문상품(scrid)
        Dim c매입매출분류 As New cls종합쇼핑몰상품분류(scrid)
        Dim c매입매출 As New cls종합쇼핑몰상품정보(scrid)
        Dim c은행계좌 As New cls종합쇼핑몰은행계좌(scrid)
        Dim c신용카드 As New cls종합쇼핑몰신용카드(scrid)

        Dim bFlag상품코드missing As Boolean = False
        Dim bFlag데이터가져온날 As Boolean = False
        Dim str분류코드alreadyImport As String = ""
        Dim i As Integer, rowIndex As Integer
        Dim strFlag As String
        Dim str거래코드 As String, str마켓주문번호 As String
        Dim bFlag5 As Boolean, bFlag운송장 As Boolean, bFlag무통장 As Boolean
        Dim bFlag현금 As Boolean, bFlag기타 As Boolean
        Dim bFlag신용카드 As Boolean, bFlag체크카드 As Boolean
        Dim bFlag5결제계좌 As Boolean
        Dim str품목구분 As String, str매입처코드 As String
        Try
11:         If (str거래구분 = cls전표종류.매출) Then
                strURL = strURLArg & "/orderSale.php"
            Else
                strURL = strURLArg & "/orderBuy.php"
            End If
            ' strID packs login and password as "login,password"; both parts are URL-escaped, and
            ' a missing part becomes an empty parameter.
            strURL = strURL & "?id=" & Uri.EscapeDataString(cls공통.getSplitValue(strID, ",", 0) & "")
            strURL = strURL & "&pwd=" & Uri.EscapeDataString(cls공통.getSplitValue(strID, ",", 1) & "")
            ' Dashes are stripped, so a yyyy-mm-dd range is sent as yyyymmdd.
            strURL = strURL & "&sdate=" & strStartDate.Replace("-", "")
            strURL = strURL & "&edate=" & strEndDate.Replace("-", "")
            If (str거래구분 = cls전표종류.매출) Then
                ' loadHTML fills the spread from the page; the last argument selects the sales or
                ' purchase layout.
                importHTML = loadHTML(spread, "", strURL, "매출")
            Else
                importHTML = loadHTML(spread, "", strURL, "매입")
            End If
12:         If Not importHTML Then
                ' The failure message shows the full URL, including the escaped password
                ' parameter.
                MsgBox("자료를 가져오는데 실패하였습니다. URL=" & strURL, MsgBoxStyle.Critical)
                GoTo ExitSub
            End If

            ' Lets the UI repaint after the download before the long row loop starts.
            Application.DoEvents()

13:         If (str거래구분 = cls전표종류.매출) Then
                ' The column-index lists used below are read after this format check; any index of
                ' -1 means that column is absent and its field defaults to 0 or empty.
                checkFormat(spread)
            Else
                checkFormat_매입(spread)
            End If

            ' Each sheet row is one product line; only the first row of an order needs to carry
            ' the order number.
            rowIndex = spread.ActiveSheet.RowCount
            If (rowIndex <= 0) Then
                importHTML = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                GoTo ExitSub
            End If
14:         bFlag상품코드missing = False

            ' Every header, line, account, card, category and product write below belongs to this
            ' one transaction, so a failed import leaves none of them.
            DatabaseManager.beginTrans()
            bTrans = True

            DatabaseManager.setodbcCmd(cmd, dr)

            c매입매출.상점명 = str상점명
            ' Called once per import on the shared product-info object after its store name is
            ' set, before the loop reuses that object for each row's product.
            Call c매입매출.append운반비()
            Call c매입매출.append추가금()
            Call c매입매출.append적립금()
            Call c매입매출.append할인쿠폰()

            str거래코드 = ""
            str마켓주문번호 = ""
            ' Starts True so the first order gets its shipping, discount and points lines; it is
            ' set again for every later header row.
            bFlag데이터가져온날 = True
            ' Clears this object's key and data so nothing from an earlier use of the instance
            ' reaches the first row.
            Call initKey()
            Call initData()
23:         For i = 0 To rowIndex - 1 Step 1
                With Me
                    ' Per-row reset of store, status, dates and product code. 마켓종류, 마켓주문번호 and
                    ' 솔루션주문번호 are deliberately not reset, so a row without an order number still
                    ' belongs to the previous order.
                    .상점명 = str상점명
                    .거래구분 = str거래구분
                    .승인여부 = "N"
                    .취소여부 = "N"
                    .주문일자 = DateTime.Parse("0001-01-01")
                    .입금예정일자 = DateTime.Parse("0001-01-01")
                    .입금확인일 = DateTime.Parse("0001-01-01")
                    .완료일 = DateTime.Parse("0001-01-01")
                    .상품코드 = ""

                    If (str거래구분 = cls전표종류.매출) Then
                        ' Values come from an HTML table, so every cell read strips the &nbsp;
                        ' entity; checknull with "S" turns an empty cell into a string.
                        str거래코드 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.마켓종류), "S").Replace("&nbsp;", "")
                        str마켓주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.마켓주문번호), "S").Replace("&nbsp;", "")
                    Else
                        ' Purchase rows have no market column: the market is always 오프라인매장 and the
                        ' row's 고유번호 serves as the order number.
                        str거래코드 = cls오픈마켓종류.오프라인매장
                        str마켓주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.고유번호), "S").Replace("&nbsp;", "")
                    End If
                    ' Header fields are filled only on rows that carry an order number;
                    ' continuation rows keep the previous order's header values.
                    If (str마켓주문번호 <> "") Then
                        .마켓종류 = str거래코드
                        .마켓주문번호 = str마켓주문번호
                        If (str거래구분 = cls전표종류.매출) Then
                            .솔루션주문번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.솔루션주문번호), "S").Replace("&nbsp;", "")
                        Else
                            ' For purchases the solution order number equals the unique number, so
                            ' it keys line deletion and line writes the same way.
                            .솔루션주문번호 = str마켓주문번호
                        End If
                        If (str거래구분 = cls전표종류.매출) Then
                            .주문자아이디 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자아이디), "S").Replace("&nbsp;", "")
                            .주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자명), "S").Replace("&nbsp;", "")
                            .주문자연락처 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자연락처), "S").Replace("&nbsp;", "")
                            .수령자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자명), "S").Replace("&nbsp;", "")
                            .수령자전화번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자전화번호), "S").Replace("&nbsp;", "")
                            .수령자휴대폰 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자휴대폰), "S").Replace("&nbsp;", "")
                            .수령자우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자우편번호), "S").Replace("&nbsp;", "")
                            .수령자주소 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자주소), "S").Replace("&nbsp;", "")
                        Else
                            ' Purchase rows store the supplier code and name in the orderer id and
                            ' name fields; recipient fields stay empty.
                            .주문자아이디 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.매입처코드), "S").Replace("&nbsp;", "")
                            .주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.매입처), "S").Replace("&nbsp;", "")
                            .주문자연락처 = ""
                            .수령자명 = ""
                            .수령자전화번호 = ""
                            .수령자휴대폰 = ""
                            .수령자우편번호 = ""
                            .수령자주소 = ""
                        End If
                        .메모사항 = ""
                        If (str거래구분 = cls전표종류.매출) Then
                            ' The sales memo holds the warehouse column only when the sheet has
                            ' it.
                            If (EXCEL_COL_LIST.창고번호 <> -1) Then .메모사항 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.창고번호), "S").Replace("&nbsp;", "")
                        Else
                            If (EXCEL_COL_LIST_매입.창고번호 <> -1) Then
                                ' For purchases the memo becomes "warehouse,order info", with the
                                ' second part only when both columns exist.
                                .메모사항 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.창고번호), "S").Replace("&nbsp;", "")
                                If (EXCEL_COL_LIST_매입.주문정보 <> -1) Then
                                    .메모사항 += "," & cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.주문정보), "S").Replace("&nbsp;", "")
                                End If
                            End If
                        End If

                        If (str거래구분 = cls전표종류.매출) Then
                            .결제방법 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.결제방법), "S").Replace("&nbsp;", "")
                            ' Each numeric cell goes text, then checknull with "D", then Double,
                            ' so an empty or missing cell yields 0.
                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.사용적립금), "S").Replace("&nbsp;", "")
                            .사용적립금 = CType(cls공통.checknull(strFlag, "D"), Double)
                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품총액), "S").Replace("&nbsp;", "")
                            .상품총액 = CType(cls공통.checknull(strFlag, "D"), Double)
                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.배송비), "S").Replace("&nbsp;", "")
                            .배송비 = CType(cls공통.checknull(strFlag, "D"), Double)
                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.추가할인금액), "S").Replace("&nbsp;", "")
                            .추가할인금 = CType(cls공통.checknull(strFlag, "D"), Double)
                            ' str품목구분 is used here only as a temporary for the payment amount
                            ' text.
                            str품목구분 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.결제금액), "S").Replace("&nbsp;", "")
                            .결제금액 = CType(cls공통.checknull(str품목구분, "D"), Double)
                            ' The base-payment and extra-payment columns are optional in the sales
                            ' layout; an absent column (-1) gives 0.
                            If (EXCEL_COL_LIST.결제금액기본 <> -1) Then
                                strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.결제금액기본), "S").Replace("&nbsp;", "")
                                .기본결제금액 = CType(cls공통.checknull(strFlag, "D"), Double)
                            Else
                                .기본결제금액 = 0
                            End If

                            If (EXCEL_COL_LIST.추가금액카드 <> -1) Then
                                strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.추가금액카드), "S").Replace("&nbsp;", "")
                                .카드금액1 = CType(cls공통.checknull(strFlag, "D"), Double)
                            Else
                                .카드금액1 = 0
                            End If
                            If (EXCEL_COL_LIST.추가금액통장 <> -1) Then
                                strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.추가금액통장), "S").Replace("&nbsp;", "")
                                .은행금액1 = CType(cls공통.checknull(strFlag, "D"), Double)
                            Else
                                .은행금액1 = 0
                            End If
                            If (EXCEL_COL_LIST.추가금액현금 <> -1) Then
                                strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.추가금액현금), "S").Replace("&nbsp;", "")
                                .현금금액 = CType(cls공통.checknull(strFlag, "D"), Double)
                            Else
                                .현금금액 = 0
                            End If
                            If (EXCEL_COL_LIST.추가금액외상 <> -1) Then
                                strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.추가금액외상), "S").Replace("&nbsp;", "")
                                .외상금액 = CType(cls공통.checknull(strFlag, "D"), Double)
                            Else
                                .외상금액 = 0
                            End If
                            If (EXCEL_COL_LIST.추가금액기타 <> -1) Then
                                strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.추가금액기타), "S").Replace("&nbsp;", "")
                                .기타금액 = CType(cls공통.checknull(strFlag, "D"), Double)
                            Else
                                .기타금액 = 0
                            End If
                        Else
                            ' Purchases are always credit, so the payment switch below takes the
                            ' 외상 case and sets only bFlag기타; all amounts start at 0 and the totals
                            ' are filled from quantity and price later.
                            .결제방법 = "외상"
                            .사용적립금 = 0
                            .상품총액 = 0
                            .배송비 = 0
                            .추가할인금 = 0
                            .결제금액 = 0
                            .기본결제금액 = 0

                            .카드금액1 = 0
                            .카드금액2 = 0
                            .카드금액3 = 0
                            .은행금액1 = 0
                            .은행금액2 = 0
                            .은행금액3 = 0
                            .현금금액 = 0
                            .외상금액 = 0
                            .기타금액 = 0
                        End If

                        If (str거래구분 = cls전표종류.매출) Then
                            .카드사 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.카드사), "S").Replace("&nbsp;", "")
                            .카드승인번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.카드승인번호), "S").Replace("&nbsp;", "")
                            .입금은행 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금은행), "S").Replace("&nbsp;", "")
                            .입금자명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금자명), "S").Replace("&nbsp;", "")

                            ' Each date is normalised the same way: slashes become dashes, and an
                            ' empty value or one whose year is 0000 becomes 00010101 before
                            ' getStr2DateTime parses it. For example, 0000/00/00 is stored as the
                            ' minimum date instead of failing to parse.
                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금예정일), "S").Replace("&nbsp;", "")
                            strFlag = strFlag.Replace("/", "-")
                            If (strFlag = "" Or Mid(strFlag, 1, 4) = "0000") Then strFlag = "00010101"
                            .입금예정일자 = cls공통.getStr2DateTime(strFlag)

                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.습득적립금), "S").Replace("&nbsp;", "")
                            .습득적립금 = CType(cls공통.checknull(strFlag, "D"), Double)

                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문일), "S").Replace("&nbsp;", "")
                            strFlag = strFlag.Replace("/", "-")
                            If (strFlag = "" Or Mid(strFlag, 1, 4) = "0000") Then strFlag = "00010101"
                            .주문일자 = cls공통.getStr2DateTime(strFlag)

                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금확인일), "S").Replace("&nbsp;", "")
                            strFlag = strFlag.Replace("/", "-")
                            If (strFlag = "" Or Mid(strFlag, 1, 4) = "0000") Then strFlag = "00010101"
                            .입금확인일 = cls공통.getStr2DateTime(strFlag)

                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.완료일), "S").Replace("&nbsp;", "")
                            strFlag = strFlag.Replace("/", "-")
                            If (strFlag = "" Or Mid(strFlag, 1, 4) = "0000") Then strFlag = "00010101"
                            .완료일 = cls공통.getStr2DateTime(strFlag)

                            .송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.송장번호), "S").Replace("&nbsp;", "")
                        Else
                            .카드사 = ""
                            .카드승인번호 = ""
                            .입금은행 = ""
                            .입금자명 = ""
                            ' Purchase rows have no payment data, so deposit dates and points are
                            ' cleared.
                            .입금예정일자 = DateTime.Parse("0001-01-01")
                            .습득적립금 = 0

                            strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.매입날짜), "S").Replace("&nbsp;", "")
                            strFlag = strFlag.Replace("/", "-")
                            If (strFlag = "" Or Mid(strFlag, 1, 4) = "0000") Then strFlag = "00010101"
                            .주문일자 = cls공통.getStr2DateTime(strFlag)

                            .입금확인일 = DateTime.Parse("0001-01-01")

                            ' A purchase is treated as completed on its purchase date.
                            .완료일 = .주문일자

                            .송장번호 = ""
                        End If
                    End If

                    ' Product fields are read on every row, header or continuation, because each
                    ' row is one order line.
                    If (str거래구분 = cls전표종류.매출) Then
                        .상품분류코드 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품분류코드), "S").Replace("&nbsp;", "")
                        If (.상품분류코드 = "") Then str매입처코드 = .상품분류코드
                        .상품코드 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품코드), "S").Replace("&nbsp;", "")
                        .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품명), "S").Replace("&nbsp;", "")
                        strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수량), "S").Replace("&nbsp;", "")
                        .수량 = CType(cls공통.checknull(strFlag, "D"), Double)
                        strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.매출단가), "S").Replace("&nbsp;", "")
                        .단가 = CType(cls공통.checknull(strFlag, "D"), Double)
                    Else
                        .상품분류코드 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.상품분류코드), "S").Replace("&nbsp;", "")
                        .상품코드 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.상품코드), "S").Replace("&nbsp;", "")
                        .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.상품명), "S").Replace("&nbsp;", "")
                        strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.수량), "S").Replace("&nbsp;", "")
                        .수량 = CType(cls공통.checknull(strFlag, "D"), Double)
                        strFlag = cls공통.checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST_매입.매입단가), "S").Replace("&nbsp;", "")
                        .단가 = CType(cls공통.checknull(strFlag, "D"), Double)

                        ' Purchase totals come from the row itself, e.g. quantity 3 at 1200 gives
                        ' 3600 for both product total and payment amount; a header uses only its
                        ' own row's total.
                        .상품총액 = .수량 * .단가
                        .결제금액 = .상품총액
                    End If
                    ' Imported orders start unapproved and without a slip: approval and slip date
                    ' and number are cleared on every row.
                    .승인일자 = DateTime.Parse("0001-01-01")
                    .승인번호 = 0

                    .전표일자 = DateTime.Parse("0001-01-01")
                    .전표번호 = 0
                End With


                ' All payment and line flags are cleared per row so a previous row's payment type
                ' cannot leak into this one.
                bFlag5 = False
                bFlag5결제계좌 = False
                bFlag현금 = False
                bFlag신용카드 = False
                bFlag체크카드 = False
                bFlag무통장 = False
                bFlag기타 = False
                bFlag운송장 = False

                If (str거래구분 = cls전표종류.매출) Then
                    ' A sales header needs both market type and order number; a purchase header
                    ' needs only the number.
                    If (Me.마켓종류 <> "" And Me.마켓주문번호 <> "") Then
                        bFlag5 = True
                    End If
                Else
                    If (Me.마켓주문번호 <> "") Then
                        bFlag5 = True
                    End If
                End If

                ' Always True here, so the line checks below depend only on the order number and
                ' product code.
                bFlag운송장 = True

                ' Me.마켓주문번호 may still hold the previous order's number, so the row's own cell
                ' decides whether this is a header row.
                If (str마켓주문번호 = "") Then bFlag5 = False

                If (bFlag5) Then
                    ' Re-armed on each header row so this order receives its extra lines once, on
                    ' the first row with a product.
                    bFlag데이터가져온날 = True
31:                 importHTML = c종합쇼핑몰매출주문상품.delete레코드by주문번호(상점명, Me.마켓종류, Me.솔루션주문번호)
                    ' The delete above removes the order's existing lines by store, market and
                    ' solution number, so re-importing replaces lines instead of duplicating them.
                    ' If the same number heads two rows, the second delete also drops lines
                    ' written for the first.
                    If Not importHTML Then GoTo ExitSub
                    Select Case Me.결제방법
                        ' Bank transfers set bFlag5결제계좌 and virtual accounts set bFlag무통장; both
                        ' fill bank name and account number from the same 입금은행 cell.
                        Case "은행", "가상계좌"
412:                        If (Me.결제방법 = "은행") Then bFlag5결제계좌 = True
                            If (Me.결제방법 = "가상계좌") Then bFlag무통장 = True
                            Me.은행명 = Me.입금은행
                            Me.계좌번호 = Me.입금은행

                            ' The account is registered for the store only when there is a bank
                            ' value; a failed write aborts the whole import.
                            If (Me.은행명 <> "") Or (Me.계좌번호 <> "") Then
                                c은행계좌.상점명 = Me.상점명
                                c은행계좌.은행명 = Me.은행명
                                c은행계좌.계좌번호 = Me.계좌번호

43:                             importHTML = c은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                                If Not importHTML Then GoTo ExitSub
                            End If
                        Case "현금"
                            bFlag현금 = True

                        ' Online and offline card payments use the card company text as both card
                        ' name and number.
                        Case "온라인카드"
                            bFlag신용카드 = True
                            Me.카드명 = Me.카드사
                            Me.카드번호 = Me.카드사
                        Case "오프라인카드"
                            bFlag체크카드 = True
                            Me.카드명 = Me.카드사
                            Me.카드번호 = Me.카드사

                        Case "외상"
                            bFlag기타 = True

                        ' For these market and channel payment methods the method name itself
                        ' becomes the card name and number, so each is recorded as a card.
                        Case "옥션", "인터파크", "지마켓", "11번가", "미니샵", "샵N", "롯데닷컴", "GS홈쇼핑", "디앤샵", "롯데아이몰", "CJ홈쇼핑", "AK몰", "위메이크프라이스", "쿠팡", "티켓몬스터", "그루폰", "다나와PC", "다나와조립PC", "가상온라인견적", "특가몰(카드)", "특가몰(무통장)", "다나와연동몰(카드)", "다나와연동몰(무통장)", "다나와연동몰(부분보증카드)", "다나와연동몰(부분보증무통장)", "다나와연동몰(전체보증카드)", "다나와연동몰(전체보증무통장)", "다나와추천PC(카드)", "다나와추천PC(가상계좌)", "네티즌추천PC(카드)", "네티즌추천PC(가상계좌)", "다나와표준PC(카드)", "다나와표준PC(가상계좌)", "조립브랜드PC(카드)", "조립브랜드PC(가상계좌)", "얼티메이트(카드)", "얼티메이트(가상계좌)", "PC구매신청(카드)", "PC구매신청(가상계좌)", "PC구매상담(카드)", "PC구매상담(가상계좌)", "방문설치(카드)", "방문설치(가상계좌)", "멀쩡한중고PC(카드)", "멀쩡한중고PC(가상계좌)", "디어비즈(카드)", "디어비즈(무통장)", "기업용PC(가상계좌)", "가상온라인견적(카드)", "가상온라인견적(가상계좌)", "다나와온라인견적서(카드)", "다나와온라인견적서(가상계좌)", "판매점조립PC(카드)", "판매점조립PC(가상계좌)", "다나와미니샵(카드)", "다나와미니샵(가상계좌)", "다나와딜러몰(가상계좌)", "중고PC(가상계좌)", "중고PC(카드)", "중고모니터(가상계좌)", "중고모니터(카드)", "중고부품(가상계좌)", "중고부품(카드)"
                            bFlag신용카드 = True
                            Me.카드명 = Me.결제방법
                            Me.카드번호 = Me.카드명
                    End Select
                    ' The card is registered only when the name or number is non-empty. The header
                    ' then stores the name the card object holds after the write.
                    If (bFlag신용카드) Or (bFlag체크카드) Then
                        If (Me.카드명 <> "") Or (Me.카드번호 <> "") Then
                            c신용카드.상점명 = Me.상점명
                            c신용카드.카드명 = Me.카드명
                            c신용카드.카드번호 = Me.카드번호
45:                         importHTML = c신용카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                            If Not importHTML Then GoTo ExitSub
                            Me.카드사 = c신용카드.카드명
                        End If
                    End If

                    ' With b기존자료갱신 the header is written in update mode; otherwise it is added.
                    ' Either failure aborts.
                    If (b기존자료갱신) Then
51:                     importHTML = write레코드(DatabaseManager.cls기록종류.갱신, True)
                    Else
                        importHTML = Me.write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If
                    If Not importHTML Then GoTo ExitSub
                End If

                ' A header row without a product code stops the import. Only purchases show the
                ' row details; a sales row stops with no message.
                If bFlag운송장 And (str마켓주문번호 <> "") And (Me.상품코드 = "") Then
                    If (str거래구분 <> cls전표종류.매출) Then
                        MsgBox("매입자료에 상품이 없습니다." & _
                                vbCrLf + " row = " & CStr(i) & vbCrLf + _
                                "고유번호=" & str마켓주문번호 & vbCrLf + _
                                "매입날짜=" & CStr(Me.주문일자) & vbCrLf + _
                                "상품분류코드=" & Me.상품분류코드 & vbCrLf + _
                                "상품코드=" & Me.상품코드 & vbCrLf + _
                                "상품명=" & Me.상품명 & vbCrLf + _
                                "수량=" & CStr(Me.수량) & vbCrLf + _
                                "매입단가=" & CStr(Me.단가) & vbCrLf + _
                                "매입처명=" & Me.주문자명 & vbCrLf + _
                                "매입처코드=" & Me.주문자아이디 & vbCrLf + _
                            vbCrLf, MsgBoxStyle.Exclamation)
                    End If
                    ' Returning False jumps to ExitSub, where the open transaction is rolled back.
                    importHTML = False
                    GoTo ExitSub
                End If

                ' 주문상품 가져오기
                If bFlag운송장 And (Me.마켓주문번호 <> "") And (Me.상품코드 <> "") Then
                    ' Continuation rows reach here too, using the order number and market kept
                    ' from the last header row.
                    With c종합쇼핑몰매출주문상품
                        .Id = 0
                        .상점명 = 상점명
                        .마켓종류 = 마켓종류
                        .주문번호 = 솔루션주문번호
                        .상품코드 = 상품코드
                        .상품명 = cls공통.normStr(상품명)
                        If (str거래구분 = cls전표종류.매출) Then
                            ' Sales lines carry no purchase price; purchase lines use the row's
                            ' unit price as the purchase price.
                            .매입단가 = 0
                        Else
                            .매입단가 = 단가
                        End If
                        .수량 = 수량
                        .단가 = 단가

                        ' Line amount is quantity times unit price, e.g. 2 at 15000 gives 30000.
                        .금액 = .수량 * .단가

                        ' The VAT flag follows b부가세포함단가 and is copied into the product record
                        ' below.
                        .부가세포함여부 = "N"
                        If (b부가세포함단가) Then .부가세포함여부 = "Y"

53:                     importHTML = .write레코드(DatabaseManager.cls기록종류.추가, False)
                        If Not importHTML Then GoTo ExitSub
                    End With

                    With c매입매출분류
                        ' A product line without a category code aborts the import, because the
                        ' category lookup and product record need it.
                        If (Me.상품분류코드 = "") Then
                            MsgBox("주문번호 [" & 마켓주문번호 & "] 상품분류코드가 없는 자료입니다. 확인 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                            importHTML = False
                            GoTo ExitSub
                        End If

                        ' initData clears the previous row's category before the read, so an
                        ' unknown code leaves 분류명 empty.
                        Call .initData()
55:                     importHTML = .read레코드(상점명, Me.상품분류코드, "")
                        If Not importHTML Then GoTo ExitSub
                        Me.상품분류명 = .분류명

                        ' An empty name for a given code triggers a category import from the web
                        ' into spreadProducts; its result is not checked.
                        If (.분류명 = "") And (Me.상품분류코드 <> "") Then
610:                        Call importHTML_상품분류(False, spreadProducts, 상점명, strID, strURLArg, Me.상품분류코드)
                        End If
                    End With
                    ' The product record is filled from the order line just written: purchase
                    ' price and retail price with the same VAT flag for both.
                    With c매입매출
                        .상점명 = 상점명
                        .분류코드 = Me.상품분류코드
                        .분류명 = Me.상품분류명
                        .상품코드 = c종합쇼핑몰매출주문상품.상품코드
                        .상품명 = c종합쇼핑몰매출주문상품.상품명
                        .매입가격 = c종합쇼핑몰매출주문상품.매입단가
                        .매입부가세포함여부 = c종합쇼핑몰매출주문상품.부가세포함여부
                        .소매가격 = c종합쇼핑몰매출주문상품.단가
                        .매출부가세포함여부 = c종합쇼핑몰매출주문상품.부가세포함여부

                        If (c종합쇼핑몰매출주문상품.상품코드 = "") Then
                            MsgBox("주문번호 [" & 마켓주문번호 & "] 상품코드가 없는 자료입니다. 확인 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                            importHTML = False
                            GoTo ExitSub
                        End If
71:                     If Not .exist상품코드(.상점명, .상품코드) Then
72:                         If (.상품코드 <> "") Then Call importHTML_상품(False, spreadProducts, 상점명, strID, strURLArg, .상품코드, False)
                        Else
74:                         importHTML = .update매입매출가격()
                            ' An unknown product is fetched from the web through importHTML_상품,
                            ' whose result is not checked. A known product instead gets its prices
                            ' updated from this line, and a failed update aborts.
                            If Not importHTML Then GoTo ExitSub
                        End If
                    End With
38:                 If bFlag데이터가져온날 Then
                        ' Cleared at once so later continuation rows of the same order do not add
                        ' the extra lines again.
                        bFlag데이터가져온날 = False

42:                     If (b운반비추가) And (Me.배송비 <> 0) Then
                            ' The shipping fee becomes one line when b운반비추가 is set and the order
                            ' has a non-zero fee. It is written in update mode, keyed by the fixed
                            ' code 택배비.
                            With c종합쇼핑몰매출주문상품
                                Call .initData()
                                .상점명 = 상점명
                                .마켓종류 = 마켓종류
                                .주문번호 = 솔루션주문번호
                                .상품명 = "택배비"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .금액 = Me.배송비
                                .단가 = d운반비단가
                                ' Quantity is the fee divided by the default unit price, e.g. 5000
                                ' at 2500 gives 2 units of 2500. If the two roundings of that
                                ' ratio disagree, quantity falls back to 1 so the whole fee is one
                                ' unit.
                                If (.단가 <> 0) Then
                                    .수량 = (cls작업환경.round_internal(.금액 / .단가))
                                    If (.수량 <> cls공통.round(.금액 / .단가, 0, "")) Then
                                        .수량 = 1
                                    End If
                                Else
                                    ' A zero default unit price would divide by zero, so the fee
                                    ' is booked as one unit.
                                    .수량 = 1
                                End If
                                ' The unit price is recomputed from fee and quantity, so quantity
                                ' 1 with a fee of 3000 gives a unit price of 3000.
                                If (.수량 <> 0) Then .단가 = cls작업환경.round_internal(.금액 / .수량)

                                .부가세포함여부 = "N"
                                If (b부가세포함단가) Then .부가세포함여부 = "Y"
46:                             If (.수량 <> 0) Then
47:                                 importHTML = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                    ' A zero quantity writes no line.
                                    If Not importHTML Then GoTo ExitSub
                                End If
                            End With
                        End If

48:                     If (Me.추가할인금 <> 0) Then
                            ' Any non-zero extra discount becomes a line coded 추가할인금액, written in
                            ' update mode.
                            With c종합쇼핑몰매출주문상품
                                .initData()
                                .상점명 = 상점명
                                .마켓종류 = 마켓종류
                                .주문번호 = 솔루션주문번호
                                .상품명 = "추가할인금액"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = 1
                                .단가 = Me.추가할인금
                                ' The sign moves into the quantity, e.g. -3000 becomes quantity -1
                                ' at 3000, so the amount stays -3000 while the unit price stays
                                ' positive.
                                If (.단가 < 0) Then
                                    .수량 = -1
                                    .단가 = System.Math.Abs(.단가)
                                End If
                                .금액 = .수량 * .단가

                                .부가세포함여부 = "N"
                                If (b부가세포함단가) Then .부가세포함여부 = "Y"

49:                             importHTML = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If Not importHTML Then GoTo ExitSub
                            End With
                        End If

50:                     If (Me.사용적립금 <> 0) Then
                            ' Points used become a line coded 적립금사용 with quantity -1, e.g. 1000
                            ' points give an amount of -1000.
                            With c종합쇼핑몰매출주문상품
                                .initData()
                                .상점명 = 상점명
                                .마켓종류 = 마켓종류
                                .주문번호 = 솔루션주문번호
                                .상품명 = "적립금사용"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = -1
                                .단가 = Me.사용적립금
                                .금액 = .수량 * .단가

                                ' Unlike the other extra lines, this one is always marked
                                ' VAT-exclusive, whatever b부가세포함단가 is.
                                .부가세포함여부 = "N"

52:                             importHTML = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If Not importHTML Then GoTo ExitSub
                            End With
                        End If
                    End If
                End If
32:             If Not importHTML Then Exit For
            Next i

61:         importHTML = DatabaseManager.commitTrans()
            ' If the commit fails, bTrans is still True, so ExitSub attempts the rollback.
            If Not importHTML Then GoTo ExitSub
            ' Cleared after a good commit so ExitSub does not roll back committed work.
            bTrans = False

            ' Set explicitly because the last value in importHTML came from the final row's write.
            importHTML = True
        Catch ex As Exception
            ' Any exception inside the loop discards everything written in this import.
            importHTML = False
62:         If (bTrans) Then
63:             Call DatabaseManager.rollbackTrans()
            End If
            ' Cleared after the rollback so ExitSub does not roll back a second time.
            bTrans = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
' The exception is shown to the user, and the method then leaves through ExitSub with False.
ExitDisErrMsg:
64:         Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo ExitSub
        End Try
' Reached by normal completion, by every failed write via GoTo, and after an exception.
ExitSub:
81:     Call DatabaseManager.resetodbcCmd(cmd, dr)
        ' The rollback is owed only while a transaction is open and the result is failure, which
        ' covers every GoTo exit between beginTrans and the commit.
        If (bTrans) And (Not importHTML) Then
82:         Call DatabaseManager.rollbackTrans()
        End If
    End Function
End Class
