' Fills a FarPoint spread with a stock ledger for one search: a carried-forward opening row, one
' row per matching ledger record in date and slip order, optional monthly subtotal rows and a
' closing cumulative row. The opening balance comes from get이월재고 and is first reshaped for the
' chosen stock kind; it then seeds the running totals. The SQL text and its ODBC parameters are
' built side by side, so conditions must be appended in the same order as their AddWithValue
' calls. Each record updates the monthly and overall totals before its own row is written, so
' column 21 of a record row shows the stock balance after that record.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class cls매입매출장
    ''' <summary>
    ''' Returns True when the spread was filled. Returns False when the carried-forward balance
    ''' could not be loaded, and then the spread is left as it was. Any exception is rethrown as a
    ''' new Exception whose message holds the original exception text. n건수 receives the number of
    ''' ledger records read. strFieldsArray is indexed by spread column for column 0, column 2 and
    ''' every column without its own Case below, so it needs entries up to COL_COUNT - 1.
    ''' </summary>
    Public Function loadSpread상품별재고장(ByRef spread상품별재고장 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal 검색조건 As cls매입매출장검색조건, ByRef n건수 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean

        Dim iCmd As System.Data.Odbc.OdbcCommand
        Dim iDr As System.Data.Odbc.OdbcDataReader

        Dim i As Integer

        Dim sWhereString As String
        Dim strCustomCode As String

        ' b정상 is set False only in the Catch block, which rethrows, so a call that completes
        ' returns True.
        Dim b정상 As Boolean = True

        Dim sBizName As String
        Dim s폐기여부 As String

        ' Overall totals for the whole report. They are seeded from the carried-forward record
        ' when the first record is read and printed in the 누계 row. d총재고수량합계 is the running stock
        ' balance shown in column 21 of each record row.
        Dim d총매입수량합계 As Double, d총매출수량합계 As Double
        Dim d총AS선출고합계 As Double
        Dim d총교체수량합계 As Double
        Dim d총소모수량합계 As Double
        Dim d총재고이동수량합계 As Double
        Dim d총재고조정수량합계 As Double
        Dim d총정상품전환수량합계 As Double
        Dim d총사업장입고수량합계 As Double
        Dim d총사업장출고수량합계 As Double

        Dim d총재고수량합계 As Double

        Dim iRow As Integer

        ' Totals for one calendar month. They are printed and reset whenever a record's year-month
        ' key differs from n월. d월재고수량합계 is the month's net change, not a balance.
        Dim d월매입수량합계 As Double, d월매출수량합계 As Double
        Dim d월매입금액합계 As Double, d월매출금액합계 As Double
        Dim d월AS입고합계 As Double
        Dim d월교체수량합계 As Double
        Dim d월소모수량합계 As Double
        Dim d월재고이동수량합계 As Double
        Dim d월재고조정수량합계 As Double
        Dim d월정상품전환수량합계 As Double
        Dim d월사업장입고수량합계 As Double
        Dim d월사업장출고수량합계 As Double
        Dim d월재고수량합계 As Double
        Dim n월 As Integer

        ' VAT multiplier from the configured rate in percent: a rate of 10 gives (10 + 100) / 100
        ' = 1.1. The expression is zero only for a rate of -100, and then 1.1 is used.
        Dim dVatRate As Double = (g_작업환경.d부가세율 + 100) / 100
        If dVatRate = 0 Then dVatRate = 1.1

        Dim d단가 As Double
        Dim d단가1 As Double


        Dim d매입수량 As Double
        Dim d매입단가 As Double
        Dim d매입금액 As Double

        Dim d매출수량 As Double
        Dim d매출단가 As Double
        Dim d매출금액 As Double

        Dim dAS선출고수량 As Double

        Dim dAS교체수량 As Double

        Dim d자체소모수량 As Double
        Dim d재고조정수량 As Double
        Dim ds재고이동수량 As Double
        Dim ds정상품전환수량 As Double
        Dim d사업장입고수량 As Double
        Dim d사업장출고수량 As Double

        Dim strText As String

        Dim str전표종류 As String
        Dim custom As cls거래처마스터_필드정보

        ' 이월재고rec holds the carried-forward balance. During the read loop it also carries the
        ' running lowest and highest purchase price and 단가합계, which each record updates.
        Dim 이월재고rec As New cls상품별이월잔액
        Dim b이월잔액 As Boolean

        Dim str이월차감 As String

        ' str이월차감 is set to "차" here and never changed, so the stock formulas below always take
        ' their first branch: receipts add and issues subtract.
        str이월차감 = "차"

        Dim nJ As Integer
        Dim dt As Date

        Try

            ' Loads the balance carried into 검색조건.시작일자 for the product and warehouse. On failure
            ' the function returns before the spread is cleared or a command is prepared.
            b이월잔액 = get이월재고("", 검색조건.상품코드, 검색조건.창고번호, 검색조건.시작일자, 이월재고rec, False)

            If b이월잔액 = False Then
                Return False
            End If

            ' A lowest purchase price of 0 is treated as unset and replaced by 1.0E+99, so the
            ' first purchase price read below becomes the minimum. Column 5 stays blank while the
            ' value is still 1.0E+99.
            If 이월재고rec.최저매입가 = 0 Then

                이월재고rec.최저매입가 = 1.0E+99

            End If

            With 검색조건

                ' Folds the carried-forward figures into the purchase and sales quantities that
                ' the opening row shows for each stock kind. For ordinary goods, stock adjustments
                ' count as purchases, AS advance shipments count as sales, and 재고 is kept as
                ' loaded. The AS, demo and consignment kinds put their own net movement into the
                ' purchase figure and set sales to zero.
                Select Case .재고종류
                    ' Example: 매입수량합계 100 with 재고조정합계 -2 gives 98 carried-forward purchases, and
                    ' 매출수량합계 60 with AS선출고합계 5 gives 65 carried-forward sales. The adjustment and
                    ' AS totals are still printed in their own columns of the opening row.
                    Case cls재고종류.상품
                        이월재고rec.매입수량합계 = 이월재고rec.매입수량합계 + 이월재고rec.재고조정합계
                        이월재고rec.매출수량합계 = 이월재고rec.매출수량합계 + 이월재고rec.AS선출고합계

                    ' Net AS stock: 8 received, 3 shipped and 1 converted to normal goods give 4.
                    ' That value becomes both the purchase figure and 재고.
                    Case cls재고종류.AS상품
                        이월재고rec.매입수량합계 = 이월재고rec.AS입고합계 - 이월재고rec.AS출고합계 - 이월재고rec.정상품전환합계
                        이월재고rec.매출수량합계 = 0
                        이월재고rec.재고 = 이월재고rec.매입수량합계 - 이월재고rec.매출수량합계

                    ' For demo and consignment goods the net movement is also copied into 재고조정합계.
                    ' 재고 keeps the value from get이월재고.
                    Case cls재고종류.데모상품
                        이월재고rec.매입수량합계 = 이월재고rec.데모입출합계
                        이월재고rec.매출수량합계 = 0
                        이월재고rec.재고조정합계 = 이월재고rec.매입수량합계 - 이월재고rec.매출수량합계

                    Case cls재고종류.수탁상품
                        이월재고rec.매입수량합계 = 이월재고rec.수탁입출합계
                        이월재고rec.매출수량합계 = 0
                        이월재고rec.재고조정합계 = 이월재고rec.매입수량합계 - 이월재고rec.매출수량합계

                    Case Else

                End Select

            End With

            s폐기여부 = "N"
            If b폐기여부 Then s폐기여부 = "Y"

            ' All rows are cleared before the query, so a failure after this point leaves an empty
            ' or partly filled sheet.
            spread상품별재고장.ActiveSheet.RowCount = 0

            ' Prepares iCmd and iDr. Every exit after this point, normal or exceptional, passes
            ' through resetodbcCmd.
            DatabaseManager.setodbcCmd(iCmd, iDr)

            sWhereString = ""

            If sWhereString <> "" Then
                sWhereString = sWhereString & " and "
            End If

            ' Only records with 자료종류 '0' are listed. Because this condition is always present,
            ' sWhereString is never empty from here on.
            sWhereString = sWhereString & " 입출.자료종류='0'"

            ' A Date whose year is 1 is the default, unset value, so an unset start or end date
            ' adds no date bound. Dates are written into the SQL as literals in the current
            ' culture's short date format, wrapped in the DATE_QT quote character.
            If 검색조건.시작일자.Year <> 1 Then

                If sWhereString <> "" Then
                    sWhereString = sWhereString & " and "
                End If

                sWhereString = sWhereString & " 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT

            End If

            If 검색조건.종료일자.Year <> 1 Then

                If sWhereString <> "" Then
                    sWhereString = sWhereString & " and "
                End If

                sWhereString = sWhereString & " 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT

            End If

            If sWhereString <> "" Then
                sWhereString = sWhereString & " and "
            End If

            ' Restricts slip kinds to those that move the chosen stock kind. This list must stay
            ' in step with the Select Case on str전표종류 in the read loop, which sorts each slip kind
            ' into a column.
            Select Case 검색조건.재고종류

                Case cls재고종류.상품

                    sWhereString = sWhereString & " ("

                    sWhereString = sWhereString & " 입출.전표종류='" & cls전표종류.매입 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.매출 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.AS교체 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.자체소모 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.재고조정 & "'"

                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.재고이동 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.정상품전환 & "'"

                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.사업장입고 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.사업장출고 & "'"

                    ' Consignment-out slips for demo and sale are included only on request. In the
                    ' loop they count as sales, or as purchases when their quantity is negative.
                    If 검색조건.b위탁출고수량포함 Then

                        sWhereString = sWhereString & " or 입출.전표종류='" & cls전표종류.데모위탁 & "'"
                        sWhereString = sWhereString & " or 입출.전표종류='" & cls전표종류.판매위탁 & "'"

                    End If

                    sWhereString = sWhereString & ")"

                Case cls재고종류.AS상품

                    sWhereString = sWhereString & " (입출.전표종류='" & cls전표종류.AS입고 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.AS출고 & "'"
                    sWhereString = sWhereString & "    or 입출.전표종류='" & cls전표종류.정상품전환 & "'"

                    sWhereString = sWhereString & " )"


                Case cls재고종류.데모상품
                    sWhereString = sWhereString & " (입출.전표종류='" & cls전표종류.데모수탁 & "')"

                Case cls재고종류.수탁상품
                    sWhereString = sWhereString & " (입출.전표종류='" & cls전표종류.판매수탁 & "')"


                Case Else


            End Select

            ' The search term is matched anywhere in the customer name through a positional
            ' parameter. " and " is appended only when a name condition will follow. That is
            ' always the case without a separate customer master database; with one, it is the
            ' case only when its name field is configured, and otherwise the term is ignored.
            If 검색조건.검색어 <> "" Then

                If sWhereString <> "" And (g_작업환경.DB분리여부_거래처마스터 = False OrElse g_작업환경.m_cls거래처마스터_필드정보.거래처명 <> "") Then
                    sWhereString = sWhereString & " and "
                End If


                If g_작업환경.DB분리여부_거래처마스터 = True Then

                    custom = g_작업환경.m_cls거래처마스터_필드정보

                    If custom.거래처명 <> "" Then

                        sWhereString = sWhereString & " 거래처." & custom.거래처명 & " like ?"
                        iCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")

                    End If

                    custom = Nothing

                Else

                    sWhereString = sWhereString & " 거래처.거래처명 like ?"
                    iCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")

                End If

            End If

            ' strCustomCode first gathers the product and warehouse conditions. Further down it is
            ' reused for the extra select columns.
            strCustomCode = ""

            ' The product code parameter is added after the optional 검색어 parameter, matching the
            ' order of the ? marks in the final SQL. ODBC binds parameters by position, so
            ' reordering these blocks would swap the values.
            If 검색조건.상품코드 <> "" Then

                strCustomCode = strCustomCode & " 입출.상품코드=?"
                iCmd.Parameters.AddWithValue("상품코드", 검색조건.상품코드)

            End If

            ' A warehouse number of 0 means all warehouses. Since it is an Integer, it is written
            ' into the SQL directly.
            If 검색조건.창고번호 <> 0 Then

                If strCustomCode <> "" Then
                    strCustomCode = strCustomCode & " and "
                End If

                strCustomCode = strCustomCode & " 입출.창고번호=" & 검색조건.창고번호

            End If

            If strCustomCode <> "" Then

                If sWhereString <> "" Then
                    sWhereString = sWhereString & " and "
                End If

                sWhereString = sWhereString & "(" & strCustomCode & ")"

            End If

            If sWhereString <> "" Then
                sWhereString = sWhereString & " and "
            End If

            ' The normal listing treats NULL and empty as not discarded. With b폐기여부 True, only
            ' records marked 'Y' are listed.
            If b폐기여부 = False Then

                sWhereString = sWhereString & " (입출.폐기여부 <> 'Y' or 입출.폐기여부 IS NULL OR 입출.폐기여부 = '')"

            Else

                sWhereString = sWhereString & " 입출.폐기여부='Y'"

            End If


            If sWhereString <> "" Then
                ' The clauses above are built without the WHERE keyword, which is prefixed only
                ' here.
                sWhereString = " where " & sWhereString
            End If

            '거래처정보(객체)에 해당필드들을 담았읍니다.
            '이제는 필요한 곳에서 SELECT해서 쓰면 됩니다.
            '문맥상 매입매출장 테이블의 거래처코드와 거래처마스터 테이블의 거래처코드를 참조하는것으로 설정합니다.
            custom = g_작업환경.m_cls거래처마스터_필드정보

            ' When the customer master field mapping has a name field, names come from a left join
            ' on the mapped code field. Otherwise an empty 거래처명 column is selected so that
            ' iDr.Item("거래처명") still resolves in the loop.
            If custom.거래처명 <> "" Then

                strCustomCode = ",거래처." & custom.거래처명 & " as 거래처명"
                sBizName = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" &
                        " on 입출.거래처코드=거래처." & custom.거래처코드


            Else

                strCustomCode = ",'' as 거래처명"
                sBizName = ""

            End If
            custom = Nothing


            ' The warehouse name is always joined for column 22. Left joins keep ledger records
            ' whose warehouse or customer has no match, leaving those name fields null.
            strCustomCode = strCustomCode & ",창고.창고명"
            sBizName = sBizName & " left join " & cls창고정보.TBLNAME_창고정보 & " 창고 on 입출.창고번호=창고.창고번호"

            Dim isOrderByDesc As String = ""
            Dim topLimit As String = ""
            Dim mysqlLimit As String = ""

            ' Recent-order mode reverses both sort keys and keeps only the 10 newest records,
            ' using LIMIT for MySQL and TOP for other databases. In this mode no opening, monthly
            ' or cumulative rows are written.
            If 검색조건.b최근거래순서 Then
                If g_작업환경.DB종류 = "MYSQL" Then
                    mysqlLimit = " LIMIT 10"
                Else
                    topLimit = " TOP 10 "
                End If
                isOrderByDesc = " DESC"
            End If

            ' The slip table is joined on date and slip number to get its payment amounts, which
            ' column 23 turns into payment-method letters.
            iCmd.CommandText = "select " & topLimit & " 입출.* " & strCustomCode & _
                    ",전표.외상금액, 전표.현금금액, 전표.은행금액, 전표.카드금액, 전표.어음금액" & _
                    " from " & TBLNAME_매입매출장 & " as 입출" & sBizName & _
                    " left join " & cls전표.TBLNAME_전표 & " 전표" & _
                    " on 입출.거래일자=전표.거래일자 and 입출.전표번호=전표.전표번호" & _
                    sWhereString & " order by 입출.거래일자 " & isOrderByDesc & ", 입출.전표번호" & isOrderByDesc & mysqlLimit
            iDr = iCmd.ExecuteReader()

            iRow = 0
            n건수 = 0

            ' iRow counts every row added to the sheet, including opening and subtotal rows. n건수
            ' counts ledger records only.
            While iDr.Read()

                n건수 = n건수 + 1

                str전표종류 = VB.Trim(cls공통.checknull(iDr.Item("전표종류"), "S"))

                ' The opening row is written when the first record is read; with no records it is
                ' written after the loop instead. The first record's date sets n월, so no subtotal
                ' row comes before the first month.
                If iRow = 0 And Not 검색조건.b최근거래순서 Then

                    spread상품별재고장.ActiveSheet.AddRows(iRow, 1)

                    spread상품별재고장.ActiveSheet.Rows(iRow).ForeColor = myCOLOR.FCOLOR_이월

                    spread상품별재고장.ActiveSheet.SetValue(iRow, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(iRow, 4, "이월")

                    spread상품별재고장.ActiveSheet.Cells(iRow, 7).Text = format_internal_qty(이월재고rec.매입수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 10).Text = format_internal_qty(이월재고rec.매출수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 13).Text = format_internal_qty(이월재고rec.AS선출고합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 14).Text = format_internal_qty(이월재고rec.AS교체합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 15).Text = format_internal_qty(이월재고rec.자체소모합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 16).Text = format_internal_qty(이월재고rec.재고조정합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 17).Text = format_internal_qty(이월재고rec.재고이동합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 18).Text = format_internal_qty(이월재고rec.정상품전환합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 19).Text = format_internal_qty(이월재고rec.사업장입고수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 20).Text = format_internal_qty(이월재고rec.사업장출고수량합계)

                    spread상품별재고장.ActiveSheet.Cells(iRow, 21).Text = format_internal_qty(이월재고rec.재고)

                    ' Column 1 gets "0" on the opening and monthly rows. Record rows fill it from
                    ' strFieldsArray(1).
                    spread상품별재고장.ActiveSheet.SetValue(iRow, 1, "0")

                    iRow = iRow + 1

                    ' Overall totals start from the carried-forward figures, so the 누계 row and the
                    ' balance in column 21 include the opening stock. In recent-order mode this
                    ' block is skipped and they start at zero.
                    d총매입수량합계 = 이월재고rec.매입수량합계
                    d총매출수량합계 = 이월재고rec.매출수량합계
                    d총AS선출고합계 = 이월재고rec.AS선출고합계
                    d총교체수량합계 = 이월재고rec.AS교체합계
                    d총소모수량합계 = 이월재고rec.자체소모합계
                    d총재고조정수량합계 = 이월재고rec.재고조정합계
                    d총재고이동수량합계 = 이월재고rec.재고이동합계
                    d총정상품전환수량합계 = 이월재고rec.정상품전환합계
                    d총사업장입고수량합계 = 이월재고rec.사업장입고수량합계
                    d총사업장출고수량합계 = 이월재고rec.사업장출고수량합계
                    d총재고수량합계 = 이월재고rec.재고

                    d월매입수량합계 = 0
                    d월매출수량합계 = 0

                    d월매입금액합계 = 0
                    d월매출금액합계 = 0

                    d월AS입고합계 = 0

                    d월교체수량합계 = 0
                    d월소모수량합계 = 0
                    d월재고조정수량합계 = 0
                    d월재고이동수량합계 = 0
                    d월정상품전환수량합계 = 0
                    d월사업장입고수량합계 = 0

                    d월사업장출고수량합계 = 0
                    d월재고수량합계 = 0

                    dt = Date.Parse(cls공통.checknull(iDr.Item("거래일자"), "S"))
                    n월 = dt.Year * 100 + dt.Month

                End If

                ' Every per-record quantity and amount is reset, so only the columns for this
                ' record's slip kind can be non-zero.
                d매입수량 = 0
                d매출수량 = 0

                d매입단가 = 0
                d매출단가 = 0
                d매입금액 = 0
                d매출금액 = 0

                dAS선출고수량 = 0

                dAS교체수량 = 0

                d자체소모수량 = 0
                d재고조정수량 = 0
                ds재고이동수량 = 0

                ds정상품전환수량 = 0

                d사업장입고수량 = 0
                d사업장출고수량 = 0

                ' Sorts the record into one quantity column by slip kind. A kind not listed leaves
                ' every quantity at zero: its row still appears but changes no total.
                Select Case str전표종류

                    Case cls전표종류.매입

                        d매입수량 = cls공통.checknull(iDr.Item("수량"), "D")
                        d매입단가 = cls공통.checknull(iDr.Item("단가"), "D")
                        d매입금액 = cls공통.checknull(iDr.Item("합계금액"), "D")

                        d단가1 = d매입단가

                        ' When VAT-inclusive purchase prices are configured, a price stored
                        ' without VAT (부가세 0) is raised by dVatRate: 1000 becomes 1100 at a 10
                        ' percent rate. Only this adjusted d단가1 feeds the min/max prices and 단가합계;
                        ' column 8 still shows the stored d매입단가.
                        If g_작업환경.b부가세포함매입단가 = True Then
                            If cls공통.checknull(iDr.Item("부가세"), "D") = 0 Then
                                d단가1 = d매입단가 * dVatRate
                            End If
                        End If

                        If d단가1 < 이월재고rec.최저매입가 Then
                            이월재고rec.최저매입가 = d단가1
                        End If

                        If d단가1 > 이월재고rec.최고매입가 Then
                            이월재고rec.최고매입가 = d단가1
                        End If

                    Case cls전표종류.매출
                        d매출수량 = cls공통.checknull(iDr.Item("수량"), "D")
                        d매출단가 = cls공통.checknull(iDr.Item("단가"), "D")
                        d매출금액 = cls공통.checknull(iDr.Item("합계금액"), "D")

                    ' An AS advance shipment fills only its own column. The 단가 read here is not
                    ' displayed, because column 11 is printed only when d매출수량 is non-zero.
                    Case cls전표종류.AS선출고

                        dAS선출고수량 = cls공통.checknull(iDr.Item("수량"), "D")
                        d매출단가 = cls공통.checknull(iDr.Item("단가"), "D")


                    Case cls전표종류.AS교체

                        dAS교체수량 = cls공통.checknull(iDr.Item("수량"), "D")

                    Case cls전표종류.자체소모

                        d자체소모수량 = cls공통.checknull(iDr.Item("수량"), "D")

                    Case cls전표종류.재고조정

                        d재고조정수량 = cls공통.checknull(iDr.Item("수량"), "D")


                    Case cls전표종류.재고이동

                        ds재고이동수량 = cls공통.checknull(iDr.Item("수량"), "D")


                    Case cls전표종류.정상품전환

                        ds정상품전환수량 = cls공통.checknull(iDr.Item("수량"), "D")

                    ' AS receipts and shipments reuse the purchase and sales quantities, matching
                    ' how the AS carried-forward figures were computed above.
                    Case cls전표종류.AS입고

                        d매입수량 = cls공통.checknull(iDr.Item("수량"), "D")

                    Case cls전표종류.AS출고

                        d매출수량 = cls공통.checknull(iDr.Item("수량"), "D")

                    ' Consignment-in quantities are purchases when positive. A negative quantity
                    ' is shown as a sale of the same size: -3 becomes 매출 3 and 매입 0.
                    Case cls전표종류.데모수탁, cls전표종류.판매수탁

                        d매입수량 = cls공통.checknull(iDr.Item("수량"), "D")

                        If d매입수량 < 0 Then
                            d매출수량 = d매입수량 * -1
                            d매입수량 = 0
                        End If

                    ' Consignment-out is the mirror case: positive quantities are sales, and a
                    ' negative one such as -2 becomes 매입 2.
                    Case cls전표종류.데모위탁, cls전표종류.판매위탁

                        d매출수량 = cls공통.checknull(iDr.Item("수량"), "D")

                        If d매출수량 < 0 Then
                            d매입수량 = d매출수량 * -1
                            d매출수량 = 0
                        End If

                    Case cls전표종류.사업장입고

                        d사업장입고수량 = cls공통.checknull(iDr.Item("수량"), "D")

                    Case cls전표종류.사업장출고

                        d사업장출고수량 = cls공통.checknull(iDr.Item("수량"), "D")

                End Select


                dt = Date.Parse(cls공통.checknull(iDr.Item("거래일자"), "S"))
                ' The key is year * 100 + month, so a change of month or of year changes the key.
                nJ = dt.Year * 100 + dt.Month

                ' The subtotal for the previous month is emitted before this row's quantities are
                ' added, so the current row opens the new month. The year and month are
                ' compared.
                If n월 <> nJ And Not 검색조건.b최근거래순서 And 검색조건.b월계표시 Then

                    ' Column 13 of the subtotal row shows d월AS입고합계, which accumulates AS advance
                    ' shipment quantities. Column 21 shows the month's net stock change rather
                    ' than a balance. Amount columns 9 and 12 are formatted with
                    ' format_internal_qty like the quantities.
                    spread상품별재고장.ActiveSheet.AddRows(iRow, 1)

                    spread상품별재고장.ActiveSheet.Rows(iRow).BackColor = myCOLOR.COLOR_월계

                    spread상품별재고장.ActiveSheet.SetValue(iRow, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(iRow, 4, "월계")

                    spread상품별재고장.ActiveSheet.Cells(iRow, 7).Text = format_internal_qty(d월매입수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 9).Text = format_internal_qty(d월매입금액합계)

                    spread상품별재고장.ActiveSheet.Cells(iRow, 10).Text = format_internal_qty(d월매출수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 12).Text = format_internal_qty(d월매출금액합계)

                    spread상품별재고장.ActiveSheet.Cells(iRow, 13).Text = format_internal_qty(d월AS입고합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 14).Text = format_internal_qty(d월교체수량합계)

                    spread상품별재고장.ActiveSheet.Cells(iRow, 15).Text = format_internal_qty(d월소모수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 16).Text = format_internal_qty(d월재고조정수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 17).Text = format_internal_qty(d월재고이동수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 18).Text = format_internal_qty(d월정상품전환수량합계)

                    spread상품별재고장.ActiveSheet.Cells(iRow, 19).Text = format_internal_qty(d월사업장입고수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 20).Text = format_internal_qty(d월사업장출고수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 21).Text = format_internal_qty(d월재고수량합계)

                    spread상품별재고장.ActiveSheet.SetValue(iRow, 1, "0")

                    iRow = iRow + 1

                    n월 = nJ


                    d월매입수량합계 = 0
                    d월매출수량합계 = 0
                    d월매입금액합계 = 0
                    d월매출금액합계 = 0
                    d월AS입고합계 = 0
                    d월교체수량합계 = 0
                    d월소모수량합계 = 0
                    d월재고조정수량합계 = 0
                    d월재고이동수량합계 = 0
                    d월정상품전환수량합계 = 0
                    d월사업장입고수량합계 = 0
                    d월사업장출고수량합계 = 0
                    d월재고수량합계 = 0


                End If


                ' Monthly totals are added after the subtotal check, so the current record is
                ' counted in the month it opens.
                d월매입수량합계 = d월매입수량합계 + d매입수량
                d월매출수량합계 = d월매출수량합계 + d매출수량
                d월매입금액합계 = d월매입금액합계 + d매입금액
                d월매출금액합계 = d월매출금액합계 + d매출금액
                d월AS입고합계 = d월AS입고합계 + dAS선출고수량

                d월교체수량합계 = d월교체수량합계 + dAS교체수량
                d월소모수량합계 = d월소모수량합계 + d자체소모수량
                d월재고조정수량합계 = d월재고조정수량합계 + d재고조정수량
                d월재고이동수량합계 = d월재고이동수량합계 + ds재고이동수량
                d월정상품전환수량합계 = d월정상품전환수량합계 + ds정상품전환수량
                d월사업장입고수량합계 = d월사업장입고수량합계 + d사업장입고수량
                d월사업장출고수량합계 = d월사업장출고수량합계 + d사업장출고수량

                If str이월차감 = "차" Or str이월차감 = "" Then

                    ' Net stock change for the record. Purchases, stock adjustments, transfers,
                    ' normal-goods conversions and site receipts are added as signed values.
                    ' Sales, AS advance shipments, AS replacements, own use and site shipments are
                    ' subtracted.
                    d월재고수량합계 = d월재고수량합계 + d매입수량 - d매출수량 - dAS선출고수량 - dAS교체수량 - d자체소모수량 + d재고조정수량 + ds재고이동수량 + ds정상품전환수량 + d사업장입고수량 - d사업장출고수량

                Else

                    d월재고수량합계 = d월재고수량합계 + d매출수량 - d매입수량 + dAS선출고수량 + dAS교체수량 + d자체소모수량 - d재고조정수량 - ds재고이동수량 - ds정상품전환수량 - d사업장입고수량 + d사업장출고수량

                End If


                d총매입수량합계 = d총매입수량합계 + d매입수량
                d총매출수량합계 = d총매출수량합계 + d매출수량
                d총AS선출고합계 = d총AS선출고합계 + dAS선출고수량

                d총교체수량합계 = d총교체수량합계 + dAS교체수량
                d총소모수량합계 = d총소모수량합계 + d자체소모수량
                d총재고조정수량합계 = d총재고조정수량합계 + d재고조정수량
                d총재고이동수량합계 = d총재고이동수량합계 + ds재고이동수량
                d총정상품전환수량합계 = d총정상품전환수량합계 + ds정상품전환수량

                d총사업장입고수량합계 = d총사업장입고수량합계 + d사업장입고수량
                d총사업장출고수량합계 = d총사업장출고수량합계 + d사업장출고수량

                If str이월차감 = "차" Or str이월차감 = "" Then

                    ' The balance runs across the whole report. A carried-forward stock of 10,
                    ' then a purchase of 5, then a sale of 3 gives 15 and then 12 in column 21.
                    d총재고수량합계 = d총재고수량합계 + d매입수량 - d매출수량 - dAS선출고수량 - dAS교체수량 - d자체소모수량 + d재고조정수량 + ds재고이동수량 + ds정상품전환수량 + d사업장입고수량 - d사업장출고수량

                Else

                    d총재고수량합계 = d총재고수량합계 + d매출수량 - d매입수량 + dAS선출고수량 + dAS교체수량 + d자체소모수량 - d재고조정수량 - ds재고이동수량 - ds정상품전환수량 - d사업장입고수량 + d사업장출고수량

                End If


                이월재고rec.단가합계 = 이월재고rec.단가합계 + (d단가1 * d매입수량)

                ' 단가합계 accumulates price times purchase quantity, and dividing by d총매입수량합계, which
                ' includes carried-forward purchases, gives a weighted average: 50000 over 50
                ' units gives 1000. A zero total is replaced by 1 to avoid division by zero.
                Dim d분모 As Double
                d분모 = d총매입수량합계
                If d분모 = 0 Then d분모 = 1

                d단가 = round_internal(이월재고rec.단가합계 / d분모)


                ' A row is added for every record, including records whose kind produced no
                ' quantity.
                spread상품별재고장.ActiveSheet.AddRows(iRow, 1)

                ' Each column's text is chosen by its index. Columns without their own Case read
                ' the database field named in strFieldsArray, and an empty name leaves the cell
                ' blank.
                For i = 0 To COL_COUNT - 1

                    strText = ""

                    Select Case i

                        ' The date is parsed and rewritten as a short date in the current culture;
                        ' an empty value stays blank.
                        Case 0

                            strText = VB.Trim(cls공통.checknull(iDr.Item(strFieldsArray(i)), "S"))

                            If strText <> "" Then
                                dt = Date.Parse(strText)
                                strText = dt.ToShortDateString
                            End If

                        ' The slip kind is shown as "name=code", with the name from
                        ' cls전표.get전표종류명.
                        Case 2

                            strText = VB.Trim(cls공통.checknull(iDr.Item(strFieldsArray(i)), "S"))
                            strText = cls전표.get전표종류명(strText) & "=" & strText

                        ' Columns 5 and 6 show the lowest and highest purchase price seen so far,
                        ' so their values change down the sheet as purchases are read. The minimum
                        ' is blank until a purchase, or a non-zero carried-forward minimum, sets
                        ' it.
                        Case 5

                            If 이월재고rec.최저매입가 <> 1.0E+99 Then
                                strText = format_internal_price(이월재고rec.최저매입가)
                            End If

                        Case 6

                            strText = format_internal_price(이월재고rec.최고매입가)

                        Case 7

                            ' Quantity and amount columns stay blank when zero, so each row shows
                            ' only its own slip kind. Unit prices appear only when the matching
                            ' quantity is non-zero.
                            strText = ""

                            If d매입수량 <> 0 Then
                                strText = format_internal_qty(d매입수량)
                            End If

                        Case 8

                            strText = ""

                            If d매입수량 <> 0 Then

                                strText = format_internal_price(d매입단가)

                            End If


                        Case 9

                            strText = ""

                            If d매입금액 <> 0 Then

                                strText = format_internal_price(d매입금액)

                            End If

                        Case 10

                            strText = ""

                            If d매출수량 <> 0 Then
                                strText = format_internal_qty(d매출수량)
                            End If

                        Case 11

                            strText = ""

                            If d매출수량 <> 0 Then

                                strText = format_internal_price(d매출단가)

                            End If

                        Case 12

                            strText = ""

                            If d매출금액 <> 0 Then

                                strText = format_internal_price(d매출금액)

                            End If

                        Case 13

                            strText = ""
                            If dAS선출고수량 <> 0 Then
                                strText = format_internal_qty(dAS선출고수량)
                                ' Some movement kinds also colour their cell, using colours
                                ' defined in cls전표.
                                spread상품별재고장.ActiveSheet.Cells(iRow, i).BackColor = cls전표.색상_AS선출고_배경
                            End If


                        Case 14

                            strText = ""

                            If dAS교체수량 <> 0 Then
                                strText = format_internal_qty(dAS교체수량)
                            End If

                        Case 15

                            strText = ""

                            If d자체소모수량 <> 0 Then
                                strText = format_internal_qty(d자체소모수량)
                                spread상품별재고장.ActiveSheet.Cells(iRow, i).BackColor = cls전표.색상_자체소모_배경
                            End If

                        Case 16

                            strText = ""

                            If d재고조정수량 <> 0 Then
                                strText = format_internal_qty(d재고조정수량)
                                spread상품별재고장.ActiveSheet.Cells(iRow, i).BackColor = cls전표.색상_재고조정_배경
                            End If


                        Case 17

                            strText = ""

                            If ds재고이동수량 <> 0 Then
                                strText = format_internal_qty(ds재고이동수량)
                            End If

                        Case 18

                            strText = ""

                            If ds정상품전환수량 <> 0 Then
                                strText = format_internal_qty(ds정상품전환수량)
                                spread상품별재고장.ActiveSheet.Cells(iRow, i).BackColor = cls전표.색상_정상품전환_배경
                            End If

                        Case 19

                            strText = ""

                            If d사업장입고수량 <> 0 Then
                                strText = format_internal_qty(d사업장입고수량)
                            End If

                        Case 20

                            strText = ""

                            If d사업장출고수량 <> 0 Then
                                strText = format_internal_qty(d사업장출고수량)
                            End If

                        Case 21

                            ' Running stock balance after this record, carried-forward stock
                            ' included.
                            strText = format_internal_qty(d총재고수량합계)

                        Case 22

                            strText = cls공통.checknull(iDr.Item("창고명"), "S") & "=" & cls공통.checknull(iDr.Item("창고번호"), "S")

                        Case 4

                            ' Records under the fixed stock-adjustment customer code show the
                            ' fixed adjustment name instead of the joined customer name.
                            If VB.Trim(cls공통.checknull(iDr.Item("거래처코드"), "S")) = 거래처코드_재고조정 Then

                                strText = 거래처명_재고조정

                            Else

                                strText = cls공통.checknull(iDr.Item("거래처명"), "S")

                            End If

                        Case 23

                            ' Each non-zero payment amount of the slip adds one letter, joined
                            ' with "+", in the order 외상, 현금, 은행, 카드, 어음. A slip paid partly on
                            ' credit and partly by card shows "외+카".
                            If cls공통.checknull(iDr.Item("외상금액"), "D") <> 0 Then

                                If strText <> "" Then
                                    strText = strText & "+"
                                End If

                                strText = strText & "외"

                            End If

                            If cls공통.checknull(iDr.Item("현금금액"), "D") <> 0 Then

                                If strText <> "" Then
                                    strText = strText & "+"
                                End If

                                strText = strText & "현"

                            End If

                            If cls공통.checknull(iDr.Item("은행금액"), "D") <> 0 Then

                                If strText <> "" Then
                                    strText = strText & "+"
                                End If

                                strText = strText & "은"

                            End If

                            If cls공통.checknull(iDr.Item("카드금액"), "D") <> 0 Then

                                If strText <> "" Then
                                    strText = strText & "+"
                                End If

                                strText = strText & "카"

                            End If

                            If cls공통.checknull(iDr.Item("어음금액"), "D") <> 0 Then

                                If strText <> "" Then
                                    strText = strText & "+"
                                End If

                                strText = strText & "어"

                            End If

                        Case Else

                            If strFieldsArray(i) <> "" Then
                                strText = cls공통.checknull(iDr.Item(strFieldsArray(i)), "S")
                            End If

                    End Select

                    spread상품별재고장.ActiveSheet.Cells(iRow, i).Text = strText

                Next

                iRow = iRow + 1

            End While

            ' Closing rows are written only in date order, not in recent-order mode.
            If 검색조건.b최근거래순서 = False Then

                ' With no records, the opening row was never written in the loop. It is written
                ' here on its own, with no monthly or cumulative row.
                If n건수 = 0 Then

                    spread상품별재고장.ActiveSheet.AddRows(iRow, 1)

                    spread상품별재고장.ActiveSheet.Rows(iRow).ForeColor = myCOLOR.FCOLOR_이월

                    spread상품별재고장.ActiveSheet.SetValue(iRow, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(iRow, 4, "이월")

                    spread상품별재고장.ActiveSheet.Cells(iRow, 7).Text = format_internal_qty(이월재고rec.매입수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 10).Text = format_internal_qty(이월재고rec.매출수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 13).Text = format_internal_qty(이월재고rec.AS선출고합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 14).Text = format_internal_qty(이월재고rec.AS교체합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 15).Text = format_internal_qty(이월재고rec.자체소모합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 16).Text = format_internal_qty(이월재고rec.재고조정합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 17).Text = format_internal_qty(이월재고rec.재고이동합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 18).Text = format_internal_qty(이월재고rec.정상품전환합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 19).Text = format_internal_qty(이월재고rec.사업장입고수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 20).Text = format_internal_qty(이월재고rec.사업장출고수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 21).Text = format_internal_qty(이월재고rec.재고)

                    spread상품별재고장.ActiveSheet.SetValue(iRow, 1, "0")

                Else

                    ' Flushes the last month. The in-loop check never closes it, because no later
                    ' record has a different key.
                    If 검색조건.b월계표시 Then

                        spread상품별재고장.ActiveSheet.AddRows(iRow, 1)

                        spread상품별재고장.ActiveSheet.Rows(iRow).BackColor = myCOLOR.COLOR_월계

                        spread상품별재고장.ActiveSheet.SetValue(iRow, 0, "")
                        spread상품별재고장.ActiveSheet.SetValue(iRow, 4, "월계")

                        spread상품별재고장.ActiveSheet.Cells(iRow, 7).Text = format_internal_qty(d월매입수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 9).Text = format_internal_qty(d월매입금액합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 10).Text = format_internal_qty(d월매출수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 12).Text = format_internal_qty(d월매출금액합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 13).Text = format_internal_qty(d월AS입고합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 14).Text = format_internal_qty(d월교체수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 15).Text = format_internal_qty(d월소모수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 16).Text = format_internal_qty(d월재고조정수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 17).Text = format_internal_qty(d월재고이동수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 18).Text = format_internal_qty(d월정상품전환수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 19).Text = format_internal_qty(d월사업장입고수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 20).Text = format_internal_qty(d월사업장출고수량합계)
                        spread상품별재고장.ActiveSheet.Cells(iRow, 21).Text = format_internal_qty(d월재고수량합계)

                        iRow = iRow + 1

                    End If

                End If

                ' The cumulative row repeats the overall quantity totals, carried-forward figures
                ' included. It has no amount columns.
                If n건수 <> 0 Then

                    spread상품별재고장.ActiveSheet.AddRows(iRow, 1)

                    spread상품별재고장.ActiveSheet.Rows(iRow).BackColor = myCOLOR.COLOR_누계

                    spread상품별재고장.ActiveSheet.SetValue(iRow, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(iRow, 4, "누계")

                    spread상품별재고장.ActiveSheet.Cells(iRow, 7).Text = format_internal_qty(d총매입수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 10).Text = format_internal_qty(d총매출수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 13).Text = format_internal_qty(d총AS선출고합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 14).Text = format_internal_qty(d총교체수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 15).Text = format_internal_qty(d총소모수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 16).Text = format_internal_qty(d총재고조정수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 17).Text = format_internal_qty(d총재고이동수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 18).Text = format_internal_qty(d총정상품전환수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 19).Text = format_internal_qty(d총사업장입고수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 20).Text = format_internal_qty(d총사업장출고수량합계)
                    spread상품별재고장.ActiveSheet.Cells(iRow, 21).Text = format_internal_qty(d총재고수량합계)

                End If

            End If

            ' The reader is closed here. resetodbcCmd below then releases the command on the
            ' normal path.
            iDr.Close()

        Catch e As Exception

            ' Before rethrowing, the catch restores the default cursor and releases the command
            ' and reader. The new Exception carries the original text, stack trace included, as
            ' its message, but not the original exception type.
            b정상 = False

            spread상품별재고장.Cursor = Cursors.Default

            DatabaseManager.resetodbcCmd(iCmd, iDr)

            Throw New Exception(e.ToString)

        End Try

        DatabaseManager.resetodbcCmd(iCmd, iDr)

        Return b정상

    End Function
End Class
