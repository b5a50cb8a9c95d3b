' Builds and runs one SQL query that totals purchases, sales, AS advance issues and cost of sales
' from the ledger table of one business site, or of every active site joined by UNION ALL. It
' groups the totals by customer manager, customer and optionally product, then writes the rows
' into a FarPoint spread grid. The search-condition object carries the filters in and receives the
' row count and running totals out, which is why initResult is called before anything is added to
' it. Site database prefixes read from the site table decide which ledger each SELECT reads. Costs
' come from SQL VAT-free and are multiplied back by the VAT ratio on the client, and optional
' category subtotal rows are inserted whenever the category code changes.
Imports System.Data.Odbc

Partial Public Class cls매입매출장

#Region " 집계표 - 거래처별 - 통합 "
    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses the screen id; SQL or grid failures are
    ''' rethrown as exceptions carrying the query text. b품목별집계 adds product columns, b담당자별합계
    ''' collapses customers so rows total per manager, and str고객담당자 filters on one manager unless it
    ''' is empty or 전체. sb1 may be Nothing, in which case no progress bar or status text is shown.
    ''' </summary>
    Public Function loadSpread상품별매출손익집계표_거래처별_통합(ByVal scrid As String, ByRef sb1 As StatusBar, ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef 검색조건 As cls매입매출장검색조건, ByVal b품목별집계 As Boolean, ByVal str고객담당자 As String, ByVal b담당자별합계 As Boolean) As Boolean
        Dim oda As New OdbcDataAdapter
        Dim bReturn As Boolean = True

        Dim dt사업장 As New DataTable
        Dim dr사업장 As DataRow
        Dim i, n As Integer
        Dim v1 As Double

        ' Only non-discarded ledger rows are read; the value goes into the WHERE clause as
        ' 폐기여부='N'.
        Dim b폐기포함 As String = "N"

        Dim strFields As String
        ' Maps each grid column index to the result column it shows; the fill loop looks it up by
        ' the COL_LIST_집계표_거래처별_통합 index.
        Dim strFieldsArray As String() = strFieldsArray_집계표_거래처별_통합

        Dim cls2 As New cls사업장정보("")
        Dim DB소유자 As String = ""
        Dim strOld As String
        Dim str순서 As String = ""
        ' Turns the VAT percentage into a multiplier, e.g. a rate of 10 gives (10 + 100) / 100 =
        ' 1.1; it converts between VAT-inclusive and VAT-free amounts both in the SQL and in the
        ' grid.
        Dim ratio부가세율 As Double = CType(g_작업환경.d부가세율 + 100, Double) / 100

        Dim pb As ProgressBar
        ' The progress bar exists only when a status bar is given, and every later use of pb is
        ' guarded by the same sb1 check.
        If sb1 IsNot Nothing Then
            pb = cls공통.newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = False
        End If

        Dim odbcCmd As OdbcCommand, odr As OdbcDataReader

        Try
            ' If the query gate refuses this screen, the user is told to retry later and the
            ' function returns False before touching the grid.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Nothing)
                loadSpread상품별매출손익집계표_거래처별_통합 = False
                Exit Function
            End If
            ' Clears the grid and the result totals in the search condition, since rows and sums
            ' below are only ever added to.
            spread.ActiveSheet.RowCount = 0

            With 검색조건
                .initResult()
            End With

            Dim s다음날 As String = " < "
            If 검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1 Then
                s다음날 = " <= "
            End If

            If Trim(str고객담당자) = "전체" Then '2012-11-09 '마스터 FA 에서  고객담당자 적용하기 위해서..
                str고객담당자 = ""
            End If
            ' With a site code, the ledger prefix comes from that site's DB name and owner; if the
            ' site record cannot be read, Exit Try leaves the block with bReturn still True and no
            ' rows loaded.
            If 검색조건.사업장코드 <> "" Then
                If cls2.read레코드(검색조건.사업장코드) = False Then
                    Exit Try
                Else
                    DB소유자 = cls2.DB명

                    If cls2.DB소유자명 <> "" Then
                        DB소유자 += "." + cls2.DB소유자명
                    End If
                End If
            Else
                ' Without a site code the prefix is the current working database, with .dbo added
                ' on MSSQL so it has the same database.owner form as the site table entries.
                DB소유자 = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    DB소유자 += ".dbo"
                End If
            End If
            ' The trailing dot lets the prefix sit directly before a table name, e.g. a database
            ' SHOP on MSSQL gives SHOP.dbo. followed by the ledger table name.
            DB소유자 += "."
            'odbc 연결
            DatabaseManager.setodbcCmd(odbcCmd, odr)
            ' Uses the timeout configured for summary queries, because the query below may union
            ' every site.
            odbcCmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계

            ' Reads every active site in code order; that order fixes both the UNION ALL order and
            ' which site a shared prefix resolves to.
            strOld = "SELECT 사업장코드, 사업장명, DB명, DB소유자명 FROM " + cls사업장정보.TBLNAME_사업장정보
            strOld += " WHERE 사용여부='1'"
            strOld += " ORDER BY 사업장코드"
            '여기서부터 사업장 코드별 작업.

            odbcCmd.CommandText = strOld
            oda.SelectCommand = odbcCmd
            oda.Fill(dt사업장)
            Dim arrstr사업장약칭(), arrstr사업장명(), arrstr사업장코드() As String

            ' Builds three parallel arrays indexed like the site rows: a prefix in the same
            ' DB.owner. form as DB소유자, the site name, and the site code. When no site is active
            ' the arrays stay Nothing and e2 stays -1 below.
            If dt사업장.Rows.Count > 0 Then
                ReDim arrstr사업장약칭(0 To dt사업장.Rows.Count - 1)
                ReDim arrstr사업장명(0 To dt사업장.Rows.Count - 1)
                ReDim arrstr사업장코드(0 To dt사업장.Rows.Count - 1)

                For i = 0 To dt사업장.Rows.Count - 1
                    dr사업장 = dt사업장.Rows(i)
                    If checknull(dr사업장("DB소유자명"), "S") <> "" Then
                        arrstr사업장약칭(i) = checknull(dr사업장("DB명"), "S") & "." & checknull(dr사업장("DB소유자명"), "S")
                    Else
                        arrstr사업장약칭(i) = checknull(dr사업장("DB명"), "S")
                    End If
                    arrstr사업장약칭(i) += "."
                    arrstr사업장명(i) = checknull(dr사업장("사업장명"), "S")
                    arrstr사업장코드(i) = checknull(dr사업장("사업장코드"), "S")
                Next
            End If
            ' The same table is reused to hold the final result, so its site rows are cleared
            ' here.
            dt사업장.Clear()

            'DB명이 같으면서 통합집계
            Dim n시작, e2 As Integer
            ' n시작 is the first site index to query and e2 the last; by default the loop starts at
            ' the first site.
            n시작 = 0
            e2 = -1
            If arrstr사업장약칭 IsNot Nothing Then e2 = UBound(arrstr사업장약칭)
            ' For a single site or a non-combined run, the start index moves to the first site
            ' whose prefix matches DB소유자, ignoring case; if none matches it ends at e2 + 1 and the
            ' Do loop body never runs.
            If 검색조건.사업장코드 <> "" Or Not 검색조건.b통합집계 Then
                For n시작 = 0 To e2
                    If arrstr사업장약칭(n시작).ToLower = DB소유자.ToLower Then
                        Exit For
                    End If
                Next
            End If
            Dim fn거래처코드, fn고객담당자 As String
            fn거래처코드 = g_작업환경.m_cls거래처마스터_필드정보.거래처코드
            fn고객담당자 = g_작업환경.m_cls거래처마스터_필드정보.고객담당자
            Dim cls거래처마스터_필드정보 As New cls거래처마스터_필드정보
            strOld = ""
            ' Each pass appends one SELECT for site n시작, separated by UNION ALL; only a combined
            ' run without a site code goes past the first pass, covering every site through e2.
            Do While n시작 <= e2
                DB소유자 = arrstr사업장약칭(n시작)
                If strOld <> "" Then
                    strOld += vbCrLf + " UNION ALL " + vbCrLf
                End If

                ' Loads the customer master field names for this site's prefix, so the customer
                ' table and its name and code columns can differ between sites.
                cls거래처마스터_필드정보.get사용레코드(DB소유자)

                Dim cls상품 As cls상품마스터_필드정보 = g_작업환경.m_cls상품마스터_필드정보

                ' The outer SELECT regroups the inner per-manager, per-customer, per-product
                ' totals into the shape the options ask for.
                strOld += "SELECT "
                strOld += "  집계.사업장코드"
                strOld += ", 사업장.사업장명"
                strOld += ", 집계.고객담당자"

                ' Customer name is left out when rows are totalled per manager; the alias keeps
                ' the column name 거래처명 whatever the configured field is called.
                If b담당자별합계 = False Then
                    With cls거래처마스터_필드정보
                        strOld += ", 거래처." & .거래처명
                        If .거래처명 <> "거래처명" Then
                            strOld += " AS 거래처명"
                        End If
                    End With
                End If

                ' Without product detail the product-level rows are summed again, per customer or
                ' per manager alone, matching the GROUP BY built further down.
                If b품목별집계 = False Then
                    If b담당자별합계 = False Then
                        strOld += ", 집계.거래처코드"
                    End If
                    strOld += ", sum(매입수량) as 매입수량, avg(평균매입단가) as 평균매입단가, sum(매입금액) as 매입금액"
                    strOld += ", sum(매출수량) as 매출수량, avg(평균매출단가) as 평균매출단가, sum(매출금액) as 매출금액"
                    strOld += ", sum(매출금액세액미포함) as 매출금액세액미포함"
                    strOld += ", sum(매출원가) as 매출원가, sum(매출원가세액미포함) as 매출원가세액미포함"
                    strOld += ", sum(AS선출고) as AS선출고, avg(평균AS선출고단가) as 평균AS선출고단가, sum(AS선출고금액) as AS선출고금액"
                Else
                    ' With product detail and per customer, the inner rows are already one per
                    ' manager, customer and product, so columns pass through unsummed and no outer
                    ' GROUP BY is added.
                    If b담당자별합계 = False Then
                        strOld += ", 집계.거래처코드, 집계.상품코드"
                        strOld += ", 매입수량, 평균매입단가, 매입금액"
                        strOld += ", 매출수량, 평균매출단가, 매출금액"
                        strOld += ", 매출금액세액미포함"
                        strOld += ", 매출원가, 매출원가세액미포함"
                        strOld += ", AS선출고, 평균AS선출고단가, AS선출고금액"
                    Else
                        strOld += ", 집계.상품코드"
                        strOld += ", sum(매입수량) as 매입수량, avg(평균매입단가) as 평균매입단가, sum(매입금액) as 매입금액"
                        strOld += ", sum(매출수량) as 매출수량, avg(평균매출단가) as 평균매출단가, sum(매출금액) as 매출금액"
                        strOld += ", sum(매출금액세액미포함) as 매출금액세액미포함"
                        strOld += ", sum(매출원가) as 매출원가, sum(매출원가세액미포함) as 매출원가세액미포함"
                        strOld += ", sum(AS선출고) as AS선출고, avg(평균AS선출고단가) as 평균AS선출고단가, sum(AS선출고금액) as AS선출고금액"
                    End If

                    ' Each optional product column falls back to an empty string, or 0 for the
                    ' retail price, when no field is configured, so every UNION ALL part keeps the
                    ' same column list and the grid can always read the column by name.
                    If cls상품.상품분류코드 <> "" Then
                        strOld += ", 상품." & cls상품.상품분류코드 & " AS 상품분류코드"

                        With g_작업환경.m_cls상품분류_필드정보
                            ' Category name is taken only when both the code and name fields
                            ' exist; otherwise it is blank, and the category join further down is
                            ' made only when a code field exists.
                            If .분류코드 <> "" And .분류명 <> "" Then
                                strOld += ", 분류." & .분류명
                                If .분류명 <> "상품분류명" Then
                                    strOld += " as 상품분류명"
                                End If
                            Else
                                strOld += ", '' as 상품분류명"
                            End If
                        End With
                    Else
                        strOld += ", '' as 상품분류코드"
                        strOld += ", '' as 상품분류명"
                    End If

                    If cls상품.상품제조사 <> "" Then
                        strOld += ", 상품." & cls상품.상품제조사 & " AS 상품제조사"
                    Else
                        strOld += ", '' as 상품제조사"
                    End If

                    If cls상품.상품모델명 <> "" Then
                        strOld += ", 상품." & cls상품.상품모델명 & " AS 상품모델명"
                    Else
                        strOld += ", '' as 상품모델명"
                    End If

                    If cls상품.상품명 <> "" Then
                        strOld += ", 상품." & cls상품.상품명 & " as 상품명"
                    Else
                        strOld += ", '' as 상품명"
                    End If

                    If cls상품.상품규격 <> "" Then
                        strOld += ", 상품." & cls상품.상품규격 & " as 상품규격"
                    Else
                        strOld += ", '' as 상품규격"
                    End If

                    If cls상품.상품단위 <> "" Then
                        strOld += ", 상품." & cls상품.상품단위 & " as 상품단위"
                    Else
                        strOld += ", '' as 상품단위"
                    End If

                    If cls상품.상품소매출가격 <> "" Then
                        strOld += ", 상품." & cls상품.상품소매출가격 & " as 상품소매출가격"
                    Else
                        strOld += ", 0 as 상품소매출가격"
                    End If
                End If
                ' The inner derived table 집계 totals the ledger per manager, customer and product
                ' for this site, stamping the site code as a literal so rows from different sites
                ' stay apart.
                strOld += " FROM "
                strOld += "("
                strOld += " SELECT "
                strOld += " '" & arrstr사업장코드(n시작) & "' as 사업장코드"
                strOld += ","

                ' When customers are assigned by sales manager, the manager comes from the
                ' credit-limit table joined as B instead of from the ledger row; the same choice
                ' is repeated in the filter and the GROUP BY.
                If 검색조건.b거래처별_영업담당 Then
                    strOld += " B.고객담당자"
                Else
                    strOld += " 입출.고객담당자"
                End If
                strOld += ", 입출.거래처코드"
                strOld += ", 입출.상품코드"
                ' Each CASE picks rows of one slip type and adds 0 for the rest, pivoting
                ' purchases, sales and AS advance issues into columns of one row. The AVG columns
                ' also average in those zeros; the grid does not read them and instead divides
                ' amount by quantity.
                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.수량 else 0 end) as 매입수량"
                strOld += ",avg(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.단가 else 0 end) as 평균매입단가"
                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액"
                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액세액미포함"
                ' Sales quantity and amount include AS advance issues, which also get their own
                ' columns below.
                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 매출수량"
                strOld += ",avg(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else 0 end) as 평균매출단가"
                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as 매출금액"
                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

                ' Cost of sales is quantity times 이전단가. If purchase prices include VAT, the sum is
                ' the VAT-inclusive cost and is divided by the ratio for the VAT-free one;
                ' otherwise the sum is VAT-free and is multiplied. With ratio 1.1, an inclusive
                ' sum of 11000 gives 11000 and 10000, and an exclusive sum of 10000 gives the same
                ' pair. In this branch rows with zero supply value also add cost.
                If g_작업환경.b매출손익계산여부_매출단가0 Then
                    '매출단가 0이면 전표종류 없이...
                    If g_작업환경.b부가세포함매입단가 Then
                        strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) / " & CType(ratio부가세율, String) & " as 매출원가세액미포함"
                    Else
                        strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) * " & CType(ratio부가세율, String) & " as 매출원가"
                        strOld += ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If
                Else
                    ' Here sale rows whose supply value 공급가 is 0 are left out of cost, so
                    ' zero-priced issues add neither revenue nor cost.
                    If g_작업환경.b부가세포함매입단가 Then
                        strOld += ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strOld += ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) / " & CType(ratio부가세율, String) & " as 매출원가세액미포함"
                    Else
                        strOld += ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') " & " and 입출.공급가 <> 0"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) * " & CType(ratio부가세율, String) & " as 매출원가"
                        strOld += ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') " & " and 입출.공급가 <> 0"
                        strOld += "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If

                End If

                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as AS선출고"
                strOld += ",avg(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else 0 end) as 평균AS선출고단가"
                strOld += ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as AS선출고금액"
                ' The ledger is read through this site's prefix; the product, category and site
                ' tables joined later carry no prefix and resolve against the connection's default
                ' database.
                strOld += " FROM " + DB소유자 & TBLNAME_매입매출장 & " AS 입출"


                If 검색조건.b거래처별_영업담당 Then
                    strOld += " LEFT JOIN " & DB소유자 + cls거래처여신한도.TBLNAME_거래처여신한도 + " AS B ON 입출.거래처코드=B.거래처코드"
                End If
                ' Only data kind '0' rows count, and both date bounds are inclusive, written as
                ' quoted short date strings.
                strOld += " WHERE "
                strOld += "     입출.자료종류='0'"
                strOld += " AND 입출.거래일자 >=" & DATE_QT & 검색조건.시작일자.ToShortDateString & DATE_QT
                strOld += " AND 입출.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT

                ' Slip types are ORed together from the 매입 and 매출 switches, with sales bringing AS
                ' advance issues along; if neither is set no slip-type filter is added.
                With 검색조건
                    Dim str전표종류 As String = ""
                    If .b매입 Then
                        If str전표종류 <> "" Then
                            str전표종류 += " OR "
                        End If
                        str전표종류 += " 입출.전표종류='" & cls전표종류.매입 & "'"
                    End If
                    If .b매출 Then
                        If str전표종류 <> "" Then
                            str전표종류 += " OR "
                        End If
                        str전표종류 += " 입출.전표종류='" & cls전표종류.매출 & "'"
                        str전표종류 += " OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                    End If
                    If str전표종류 <> "" Then
                        strOld += " AND (" & str전표종류 & ")"
                    End If
                End With
                strOld += " and 입출.폐기여부='" & b폐기포함 & "'"
                ' Warehouse 0 means every warehouse.
                If 검색조건.창고번호 <> 0 Then
                    strOld += " and 입출.창고번호=" & 검색조건.창고번호
                End If
                ' The manager is passed as a positional ? parameter. ODBC binds parameters by
                ' order, so one is added for each UNION ALL part in the same order as the
                ' placeholders; the index suffix only keeps the names distinct.
                If str고객담당자 <> "" Then
                    If 검색조건.b거래처별_영업담당 Then
                        strOld += " and B.고객담당자=?"
                    Else
                        strOld += " and 입출.고객담당자=?"
                    End If
                    odbcCmd.Parameters.AddWithValue("@고객담당자" & n시작, str고객담당자)
                End If

                ' The inner GROUP BY must repeat the same manager source as the inner SELECT.
                strOld += " GROUP BY "
                If 검색조건.b거래처별_영업담당 Then
                    strOld += " B.고객담당자"
                Else
                    strOld += " 입출.고객담당자"
                End If
                strOld += ", 입출.거래처코드"
                strOld += ", 입출.상품코드"

                strOld += ") AS 집계"

                ' Product and category joins are needed only when product columns were selected.
                If b품목별집계 Then
                    strOld += " LEFT JOIN " + cls상품마스터.TBLNAME_상품마스터 + " 상품 ON 집계.상품코드=상품." & cls상품.상품코드

                    If cls상품.상품분류코드 <> "" Then
                        Dim fn분류코드 As String = cls상품.상품분류코드

                        With g_작업환경.m_cls상품분류_필드정보
                            If Not .분류코드 = "" Then
                                strOld += " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & fn분류코드 & "=분류." & .분류코드
                            End If
                        End With
                    End If
                End If
                With cls거래처마스터_필드정보
                    ' The customer table and key column come from the field info loaded for this
                    ' site.
                    strOld += " LEFT JOIN " & cls거래처마스터_필드정보.str테이블명 & " 거래처 ON 집계.거래처코드=거래처." & .거래처코드
                End With
                strOld += " LEFT JOIN " & cls사업장정보.TBLNAME_사업장정보 & " 사업장 ON 집계.사업장코드=사업장.사업장코드"

                ' Holds the ORDER BY columns after the site name; they name columns of the outer
                ' wrapper a built after the loop.
                Dim strOldOrderBy거래처 As String = ""
                If b품목별집계 Then
                    Dim s그룹바이필드 As String = ""
                    If b담당자별합계 = False Then
                        With cls거래처마스터_필드정보
                            s그룹바이필드 += " 거래처." & .거래처명 & ", 집계.거래처코드"
                        End With
                        strOldOrderBy거래처 += " a." & "거래처명" & ", a." + "거래처코드"
                    End If

                    If cls상품.상품분류코드 <> "" Then
                        If s그룹바이필드 <> "" Then
                            s그룹바이필드 += ","
                        End If
                        s그룹바이필드 += " 상품." & cls상품.상품분류코드
                    End If
                    If cls상품.상품제조사 <> "" Then
                        If s그룹바이필드 <> "" Then
                            s그룹바이필드 += ","
                        End If
                        s그룹바이필드 += " 상품." & cls상품.상품제조사
                    End If
                    ' Product name is always added, so s그룹바이필드 is never empty and the check below
                    ' always passes.
                    If s그룹바이필드 <> "" Then
                        s그룹바이필드 += ","
                    End If
                    s그룹바이필드 += " 상품." & cls상품.상품명

                    strOldOrderBy거래처 += ", a.상품분류코드, a." & "상품제조사, a." & "상품명"
                    If s그룹바이필드 <> "" Then
                        ' Only the per-manager product view needs an outer GROUP BY; it must list
                        ' every non-aggregated column selected above, including model, spec, unit,
                        ' price and category name when configured.
                        If b담당자별합계 Then
                            strOld += " GROUP BY "
                            strOld += "집계.사업장코드, 사업장.사업장명, 집계.고객담당자, " & s그룹바이필드 & ", 집계.상품코드"
                            If cls상품.상품모델명 <> "" Then
                                strOld += ", 상품." & cls상품.상품모델명
                            End If

                            If cls상품.상품규격 <> "" Then
                                strOld += ", 상품." & cls상품.상품규격
                            End If

                            If cls상품.상품단위 <> "" Then
                                strOld += ", 상품." & cls상품.상품단위
                            End If
                            If cls상품.상품소매출가격 <> "" Then
                                strOld += ", 상품." & cls상품.상품소매출가격
                            End If

                            With g_작업환경.m_cls상품분류_필드정보
                                If Not .분류코드 = "" And .분류명 <> "" Then '코드번호 필드가 존재하고 적어도 분류명이 있을 때
                                    strOld += ", 분류." & .분류명
                                End If
                            End With
                        End If

                        '2013-03-16
                        '통합집계가 아니면.
                        '혹은, 통합집계일 경우 사업장이 지정되어 있으면.
                        '혹은, 통합집계일 경우 사업장은 지정되어 있지 않으나 마지막 사업장이면,

                        If Not 검색조건.b통합집계 Or Not 검색조건.사업장코드 = "" _
                            Or (검색조건.b통합집계 And 검색조건.사업장코드 = "" And n시작 = e2) Then
                            ' The ORDER BY is added once for the whole statement: on the only pass
                            ' of a single-site run, or on the last pass (n시작 = e2) of a combined
                            ' run. Per customer it sorts by site name, customer name and code,
                            ' then category, maker and product name; per manager it puts the
                            ' manager before category.
                            str순서 += " ORDER BY "
                            str순서 += " a.사업장명, "
                            If Not b담당자별합계 Then
                                str순서 += strOldOrderBy거래처
                            Else
                                str순서 += "a.고객담당자" & strOldOrderBy거래처
                            End If
                        End If
                    End If
                Else
                    ' Without product detail the outer query groups by site, manager and, unless
                    ' totalling per manager, customer; its sort starts from the site code rather
                    ' than the site name.
                    With cls거래처마스터_필드정보
                        If b담당자별합계 = False Then
                            strOld += " GROUP BY 집계.사업장코드, 사업장.사업장명, 집계.고객담당자, 거래처." & .거래처명 & ", 집계.거래처코드"
                            '2013-03-16

                            If Not 검색조건.b통합집계 Or Not 검색조건.사업장코드 = "" _
                            Or (검색조건.b통합집계 And 검색조건.사업장코드 = "" And n시작 = e2) Then
                                str순서 += " ORDER BY a.사업장코드, a.고객담당자, a.거래처명, a.거래처코드"
                            End If
                        Else
                            strOld += " GROUP BY 집계.사업장코드, 사업장.사업장명, 집계.고객담당자"
                            '2013-03-16


                            If Not 검색조건.b통합집계 Or Not 검색조건.사업장코드 = "" _
                            Or (검색조건.b통합집계 And 검색조건.사업장코드 = "" And n시작 = e2) Then
                                str순서 += " ORDER BY a.사업장코드, a.고객담당자"
                            End If
                        End If
                    End With
                End If
                ' Advances to the next site; a single-site or non-combined run stops after this
                ' one pass.
                n시작 += 1


                ' The empty Then branch keeps looping only for a combined run with no site code.
                If 검색조건.b통합집계 And 검색조건.사업장코드 = "" Then

                Else
                    Exit Do
                End If
            Loop
            ' Wrapping the union in the derived table a lets one ORDER BY sort rows from every
            ' site together.
            strOld = "select * from (" + strOld + ") as a"
            strOld += " " + str순서
            odbcCmd.CommandText = strOld

            ' DoEvents lets the status text paint before Fill blocks the UI thread.
            If sb1 IsNot Nothing Then
                sb1.Text = "검색중..."
                Application.DoEvents()
            End If

            ' Fill runs the whole statement; the parameters are cleared afterwards so the shared
            ' command starts clean for its next use.
            dt사업장.Clear()
            oda.SelectCommand = odbcCmd
            oda.Fill(dt사업장)
            odbcCmd.Parameters.Clear()
            If sb1 IsNot Nothing Then
                sb1.Text = ""
                pb.Show()
                Application.DoEvents()
            End If
            ' The row count is also stored in the search condition for the caller.
            Dim dt_count_품목_거래처 As Integer = dt사업장.Rows.Count
            검색조건.n자료개수 = dt_count_품목_거래처

            ' The sentinel stands for no group yet, so the first row resets the counters without
            ' emitting a subtotal row.
            Dim strOld분류코드 As String = "strOld분류코드"
            ' Category subtotal counters; they grow only when 분류별집계 is on and are reset at each
            ' category change.
            Dim v소계수량 As Double = 0
            Dim v소계금액 As Double = 0
            Dim v소계금액2 As Double = 0
            Dim v소계매입금액 As Double = 0
            Dim v소계매출원가 As Double = 0
            Dim v소계매출금액2 As Double = 0
            Dim v소계매출원가2 As Double = 0
            Dim v소계매출손익 As Double = 0
            Dim v소계매출손익2 As Double = 0
            ' Next grid row to write; it runs ahead of n because subtotal rows are inserted
            ' between data rows.
            Dim nSpread행 As Integer = 0
            For n = 0 To dt_count_품목_거래처 - 1

                dr사업장 = dt사업장.Rows(n)

                ' Updates the progress bar only when the rounded percentage is a multiple of 10,
                ' e.g. with 200 rows at n = 20, 40, 60 and so on.
                If sb1 IsNot Nothing AndAlso CInt(n / dt_count_품목_거래처 * 100) Mod 10 = 0 Then
                    pb.Value = CInt(n / dt_count_품목_거래처 * 100)
                    Application.DoEvents()
                End If

                ' Subtotal rows are emitted only in product view with category totals on. A row is
                ' added whenever the category code differs from the previous row's, so it covers
                ' each run of consecutive rows in the sort order; with customers sorted first, one
                ' category can get several subtotals.
                If b품목별집계 = True And 검색조건.b분류별집계 = True Then
                    If strOld분류코드 <> checknull(dr사업장("상품분류코드"), "S") Then
                        If strOld분류코드 <> "strOld분류코드" Then
                            With spread.ActiveSheet
                                .AddRows(nSpread행, 1)
                                .Rows(nSpread행).BackColor = Color.Linen

                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.상품명).Text = "분류 소계"
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매입수량).Text = g_작업환경.format_internal_qty(v소계수량)
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매입금액).Text = g_작업환경.format_internal(v소계금액)
                                ' This counter collects sales quantity despite its name, so it is
                                ' shown in the sales quantity column.
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출수량).Text = g_작업환경.format_internal_qty(v소계매입금액)
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출금액).Text = g_작업환경.format_internal(v소계금액2)
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출원가).Text = g_작업환경.format_internal(v소계매출원가)
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익).Text = g_작업환경.format_internal(v소계매출손익)
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익세액미포함).Text = g_작업환경.format_internal(v소계매출손익2)
                                ' Margin is profit over the absolute cost, rounded to two places;
                                ' with zero cost the ratio is 1, shown as 100. E.g. profit 2200 on
                                ' cost 8800 gives 25.
                                v1 = If(v소계매출원가 <> 0, v소계매출손익 / System.Math.Abs(v소계매출원가), 1)
                                v1 *= 100
                                v1 = g_작업환경.round_internal(v1, 2)
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익율).Text = CType(v1, String)

                                v1 = If(v소계매출원가2 <> 0, v소계매출손익2 / System.Math.Abs(v소계매출원가2), 1)
                                v1 *= 100
                                v1 = g_작업환경.round_internal(v1, 2)
                                .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익율2).Text = CType(v1, String)
                                nSpread행 += 1
                            End With
                        End If
                        ' Starts the new group and resets every counter, which also happens on the
                        ' first row.
                        strOld분류코드 = checknull(dr사업장("상품분류코드"), "S")
                        v소계수량 = 0
                        v소계금액 = 0
                        v소계금액2 = 0
                        v소계매입금액 = 0
                        v소계매출원가 = 0
                        v소계매출금액2 = 0
                        v소계매출원가2 = 0
                        v소계매출손익 = 0
                        v소계매출손익2 = 0
                    End If

                End If

                ' Inserts the data row at nSpread행, then fills columns 0 to 22 one by one.
                spread.ActiveSheet.AddRows(nSpread행, 1)
                v1 = 0


                For i = 0 To 22
                    strFields = ""
                    Select Case i
                        Case COL_LIST_집계표_거래처별_통합.매입수량
                            v1 = CType(checknull(dr사업장(strFieldsArray(i)), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                v소계수량 += v1
                            End If
                            strFields = g_작업환경.format_internal_qty(v1)
                        Case COL_LIST_집계표_거래처별_통합.평균매입단가
                            ' Unit prices are derived from totals, e.g. 매입금액 30000 over 매입수량 12
                            ' gives 2500; zero quantity shows 0 instead of dividing.
                            strFields = g_작업환경.format_internal_price(If(CType(checknull(dr사업장("매입수량"), "D"), Double) <> 0, CType(checknull(dr사업장("매입금액"), "D"), Double) / CType(checknull(dr사업장("매입수량"), "D"), Double), 0.0))
                        Case COL_LIST_집계표_거래처별_통합.매입금액
                            v1 = CType(checknull(dr사업장(strFieldsArray(i)), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                v소계금액 += v1
                            End If
                            With 검색조건
                                .매입금액합계 += v1
                            End With
                            strFields = g_작업환경.format_internal(v1)
                        Case COL_LIST_집계표_거래처별_통합.매출수량
                            v1 = CType(checknull(dr사업장(strFieldsArray(i)), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                v소계매입금액 += v1
                            End If
                            strFields = g_작업환경.format_internal_qty(v1)
                        Case COL_LIST_집계표_거래처별_통합.평균매출단가
                            strFields = g_작업환경.format_internal_price(If(CType(checknull(dr사업장("매출수량"), "D"), Double) <> 0, CType(checknull(dr사업장("매출금액"), "D"), Double) / CType(checknull(dr사업장("매출수량"), "D"), Double), 0.0))
                        Case COL_LIST_집계표_거래처별_통합.매출금액
                            v1 = CType(checknull(dr사업장(strFieldsArray(i)), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                v소계금액2 += v1
                            End If
                            With 검색조건
                                .매출금액합계 += v1
                            End With
                            strFields = g_작업환경.format_internal(v1)

                            ' AS advance-issue amounts, already inside sales, are also totalled
                            ' separately.
                            v1 = CType(checknull(dr사업장("AS선출고금액"), "D"), Double)
                            With 검색조건
                                .AS선출고합계 += v1
                            End With
                        Case COL_LIST_집계표_거래처별_통합.매출원가
                            ' 매출원가금액
                            v1 = CType(checknull(dr사업장("매출원가세액미포함"), "D"), Double) * ratio부가세율
                            strFields = g_작업환경.format_internal(v1)
                            If 검색조건.b분류별집계 Then
                                v소계매출원가 += v1
                            End If
                            With 검색조건
                                .매출원가합계 += v1
                            End With
                        Case COL_LIST_집계표_거래처별_통합.매출이익
                            '매출손익금액
                            Dim v1매출금액, v2매출원가 As Double
                            v1매출금액 = CType(checknull(dr사업장("매출금액"), "D"), Double)
                            ' Profit compares VAT-inclusive sales with VAT-inclusive cost; a
                            ' negative result is drawn in blue.
                            v1 = v1매출금액 - CType(checknull(dr사업장("매출원가세액미포함"), "D"), Double) * ratio부가세율
                            If 검색조건.b분류별집계 Then
                                v소계매출손익 += v1
                            End If
                            With 검색조건
                                .매출손익합계 += v1
                            End With
                            strFields = g_작업환경.format_internal(v1)
                            If v1 < 0 Then
                                spread.ActiveSheet.Cells(nSpread행, i).ForeColor = Color.Blue
                            End If
                        Case COL_LIST_집계표_거래처별_통합.매출이익율
                            Dim v1매출금액, v2매출원가 As Double
                            v1매출금액 = CType(checknull(dr사업장("매출금액"), "D"), Double)
                            ' Per-row margin, e.g. sales 11000 and cost 8800 give (11000 - 8800) /
                            ' 8800 × 100 = 25; zero cost shows 100.
                            v2매출원가 = CType(checknull(dr사업장("매출원가세액미포함"), "D"), Double) * ratio부가세율
                            v1 = v1매출금액 - v2매출원가
                            If v2매출원가 <> 0 Then
                                v1 /= System.Math.Abs(v2매출원가)
                                v1 *= 100
                                v1 = g_작업환경.round_internal(v1)
                            Else
                                v1 = 100
                            End If
                            strFields = g_작업환경.format_internal(v1, 2)
                        Case COL_LIST_집계표_거래처별_통합.매출이익세액미포함
                            '18-매출금액2
                            Dim v1매출금액, v2매출원가 As Double
                            ' The VAT-free sales and cost totals (the ...2 sums) are gathered only
                            ' in this column, and the final cost and profit totals are derived
                            ' from them after the loop.
                            v1매출금액 = CType(checknull(dr사업장("매출금액세액미포함"), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                v소계매출금액2 += v1매출금액
                            End If
                            With 검색조건
                                .매출금액합계2 += v1매출금액
                            End With
                            v2매출원가 = CType(checknull(dr사업장("매출원가세액미포함"), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                v소계매출원가2 += v2매출원가
                            End If
                            With 검색조건
                                .매출원가합계2 += v2매출원가
                            End With
                            '매출손익금액
                            v1 = v1매출금액 - v2매출원가
                            If 검색조건.b분류별집계 Then
                                v소계매출손익2 += v1
                            End If
                            With 검색조건
                                .매출손익합계2 += v1
                            End With
                            strFields = g_작업환경.format_internal(v1)
                            If v1 < 0 Then
                                spread.ActiveSheet.Cells(nSpread행, i).ForeColor = Color.Blue
                            End If
                        Case COL_LIST_집계표_거래처별_통합.매출이익율2
                            '19-매출이익율2
                            Dim v1매출금액, v2매출원가 As Double
                            ' Same margin as above, on VAT-free figures.
                            v1매출금액 = CType(checknull(dr사업장("매출금액세액미포함"), "D"), Double)
                            v2매출원가 = CType(checknull(dr사업장("매출원가세액미포함"), "D"), Double)
                            v1 = v1매출금액 - v2매출원가
                            If v2매출원가 <> 0 Then
                                v1 /= System.Math.Abs(v2매출원가)
                                v1 *= 100
                                v1 = g_작업환경.round_internal(v1)
                            Else
                                v1 = 100
                            End If
                            strFields = g_작업환경.format_internal(v1, 2)
                        Case COL_LIST_집계표_거래처별_통합.비고

                        ' Text columns: in product view any named field is copied except customer
                        ' name and code in per-manager mode, which the query does not select;
                        ' otherwise only site name, manager and, per customer, customer name and
                        ' code are shown.
                        Case Else
                            v1 = 0

                            If b품목별집계 Then
                                If strFieldsArray(i) <> "" Then
                                    If b담당자별합계 And (strFieldsArray(i) = "거래처명" _
                                                                Or strFieldsArray(i) = "거래처코드") Then

                                    Else
                                        strFields = checknull(dr사업장(strFieldsArray(i)), "S")
                                    End If
                                End If
                            Else
                                Select Case strFieldsArray(i)
                                    Case "고객담당자", "거래처명", "거래처코드"
                                        If b담당자별합계 = False Then
                                            strFields = checknull(dr사업장(strFieldsArray(i)), "S")
                                        Else
                                            If strFieldsArray(i) = "고객담당자" Then
                                                strFields = checknull(dr사업장(strFieldsArray(i)), "S")
                                            End If
                                        End If
                                    Case "사업장명"
                                        strFields = checknull(dr사업장(strFieldsArray(i)), "S")
                                End Select
                            End If
                    End Select
                    ' Every column is written, so columns left unset, such as 비고, get an empty
                    ' string.
                    spread.ActiveSheet.Cells(nSpread행, i).Text = strFields
                Next

                nSpread행 += 1
            Next
            ' Adds a subtotal for the last group after the loop. Counters stay 0 when 분류별집계 is
            ' off, so the row is skipped then; with it on outside product view no earlier subtotal
            ' was written, so this row sums every row.
            If v소계수량 = 0 And v소계금액 = 0 And v소계매입금액 = 0 And v소계금액2 = 0 Then

            Else
                With spread.ActiveSheet
                    .AddRows(nSpread행, 1)
                    .Rows(nSpread행).BackColor = Color.Linen

                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.상품명).Text = "분류 소계"
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매입수량).Text = g_작업환경.format_internal_qty(v소계수량)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매입금액).Text = g_작업환경.format_internal(v소계금액)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출수량).Text = g_작업환경.format_internal_qty(v소계매입금액)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출금액).Text = g_작업환경.format_internal(v소계금액2)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출원가).Text = g_작업환경.format_internal(v소계매출원가)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익).Text = g_작업환경.format_internal(v소계매출손익)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익세액미포함).Text = g_작업환경.format_internal(v소계매출손익2)
                    v1 = If(v소계매출원가 <> 0, v소계매출손익 / System.Math.Abs(v소계매출원가), 1)
                    v1 *= 100
                    v1 = g_작업환경.round_internal(v1, 2)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익율).Text = CType(v1, String)

                    v1 = If(v소계매출원가2 <> 0, v소계매출손익2 / System.Math.Abs(v소계매출원가2), 1)
                    v1 *= 100
                    v1 = g_작업환경.round_internal(v1, 2)
                    .Cells(nSpread행, COL_LIST_집계표_거래처별_통합.매출이익율2).Text = CType(v1, String)
                    nSpread행 += 1
                End With
            End If
            ' Frees the result rows; the VAT-inclusive cost and profit totals are then replaced by
            ' the VAT-free totals times the ratio, so the per-row sums gathered into them above
            ' are discarded.
            dt사업장.Clear()
            '총계를 만들지 않는다
            검색조건.매출원가합계 = g_작업환경.round_internal(검색조건.매출원가합계2 * ratio부가세율)
            검색조건.매출손익합계 = g_작업환경.round_internal(검색조건.매출손익합계2 * ratio부가세율)

        Catch ex As Exception
            ' Keeps the SQL text before the command is reset so the rethrown exception shows the
            ' failing statement.
            Dim s1 As String = odbcCmd.CommandText
            odbcCmd.Parameters.Clear()
            ' bReturn is set, but the caller sees the rethrown exception rather than a False
            ' result.
            bReturn = False
            resetodbcCmd(odbcCmd, odr)

            If sb1 IsNot Nothing Then
                pb.Visible = False
                sb1.Refresh()
            End If
            Throw New Exception(ex.ToString + vbCrLf + s1)
        End Try
        ' The normal path resets the shared command and hides the progress bar, as the Catch block
        ' does.
        resetodbcCmd(odbcCmd, odr)

        If sb1 IsNot Nothing Then
            pb.Visible = False
            sb1.Refresh()
        End If

        ' True unless the query gate refused the screen.
        Return bReturn

    End Function

#End Region


End Class
