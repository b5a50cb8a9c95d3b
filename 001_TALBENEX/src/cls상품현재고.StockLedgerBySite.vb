' Builds a product stock ledger in a FarPoint spread, for one business site or for every site at
' once. Site database prefixes come from the site table, and one SELECT per site is generated,
' joined with UNION. The stock figures come either from a stored stock snapshot or from summed
' purchase and sales ledger rows up to a reference date. The combined result is sorted by category
' and product. The rows are then written out with per-category subtotal rows, tax-adjusted prices
' and amounts, and optional 53-row report pages. The query reads the shared 조건_ filter fields, and
' the routine fills the 결과_ totals for the caller.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class cls상품현재고
    ''' <summary>
    ''' Returns True unless an exception occurs, in which case it rethrows. If the site record
    ''' cannot be read, it jumps to the exit with True and an empty, re-enabled sheet. When b보고서출력
    ''' is set, rows are laid out in fixed pages with headers and footers instead of one row per
    ''' record.
    ''' </summary>
    Function loadSpread상품재고장_통합(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread, Optional ByVal b보고서출력 As Boolean = False) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String
        Dim strDB명() As String
        Dim strDB소유자명() As String
        Dim strQuery As String = ""
        Dim dRowStart As Integer
        Dim dRowEnd As Integer
        Dim i As Integer
        Dim mdr As Odbc.OdbcDataAdapter
        Dim mdt As DataTable
        Dim mrow As DataRow
        Dim strDBName As String
        Dim mcls As New cls사업장정보("")
        Dim strSQLTOP1 As String
        Dim strSQLTOP As String
        Dim str자료종류 As String
        Dim strHaving As String
        Dim str제품분류코드 As String
        Dim strTemp As String
        Dim strGROUP As String
        Dim strType As String

        ' The default is success; only the Catch block sets False.
        loadSpread상품재고장_통합 = True
        mdr = New Odbc.OdbcDataAdapter
        mdt = New DataTable

        Dim str기초일자 As String

        strDBName = ""

        ' Without a reference date, both dates are the stored-stock date kinds, each wrapped in
        ' DATE_QT so they can be placed into SQL as literals.
        str기초일자 = DATE_QT & cls기준일자종류.기초재고 & DATE_QT    ' 통합조회시 기초재고 찾기
        Dim str기준일자 As String
        str기준일자 = DATE_QT & cls기준일자종류.현재고 & DATE_QT

        ' A reference date switches to the ledger-summing branch, with dates derived from 조건_기준일자
        ' by the cls공통 helpers.
        If 조건_b기준일자 Then
            str기초일자 = cls공통.getStr기초일자(조건_기준일자)
            str기준일자 = cls공통.getStr기말일자(조건_기준일자)
        End If

        Dim str폐기여부 As String

        Try
            ' The value is compared later against the product master's disposal flag column, so
            ' only products whose flag matches the 조건_b폐기여부 choice are listed.
            str폐기여부 = "N"
            If 조건_b폐기여부 Then
                str폐기여부 = "Y"
            End If

            '--------------------------------------------------------------------------------
            '   1) 화면 정보 지우기 및 화면 잠그기
            '--------------------------------------------------------------------------------
            With spread상품재고장
                ' The sheet is hidden and cleared while rows are added. Both exit paths turn it
                ' back on.
                .Enabled = False
                .Visible = False
                .ActiveSheet.RowCount = 0
            End With

            '--------------------------------------------------------------------------------
            '   2) DB생성
            '--------------------------------------------------------------------------------
            If 조건_사업장코드 <> "" Then
                ' With a site code, the table prefix is that site's database, plus its owner when
                ' one is set. Otherwise the current working database is used, with MSSQL's default
                ' dbo owner.
                If Not mcls.read레코드(조건_사업장코드) Then GoTo Exit_LoadSpread
                strDBName = mcls.DB명
                If mcls.DB소유자명 <> "" Then
                    strDBName = strDBName & "." & mcls.DB소유자명
                End If
            Else
                strDBName = g_작업환경.DB명
                If g_작업환경.DB종류 = "MSSQL" Then
                    strDBName = strDBName & ".dbo"
                End If
            End If


            ' The trailing dot lets table names be appended directly, for example "DB.dbo."
            ' followed by the table name.
            strDBName = strDBName & "."

            strSQLTOP1 = ""
            strSQLTOP = ""

            '--------------------------------------------------------------------------------
            '   3) DB 연결
            '--------------------------------------------------------------------------------
            Call setodbcCmd(cmd, dr)
            ' The timeout is in seconds. The generated query may union many site databases and sum
            ' ledger rows, so it gets more than the default time.
            cmd.CommandTimeout = 120
            Call mysqlSetCharset(cmd)

            '--------------------------------------------------------------------------------
            '   4) 사업장 명단 가져오기
            '--------------------------------------------------------------------------------
            If Trim(조건_str검색어) = "" And 조건_b수량0포함 And 조건_n자료개수 <> 0 Then
                If g_작업환경.DB종류 = "MYSQL" Then
                    strSQLTOP = " LIMIT " & CStr(조건_n자료개수)
                Else
                    strSQLTOP1 = " TOP " & CStr(조건_n자료개수)
                End If
            End If


            ' Every site is read, ordered by code, so the integrated query visits sites in code
            ' order.
            strSQL = "SELECT 사업장명, DB명, DB소유자명 " &
                    "FROM " & cls사업장정보.TBLNAME_사업장정보

            strSQL = strSQL & " ORDER BY 사업장코드"

            cmd.CommandText = strSQL


            mdr.SelectCommand = cmd
            mdr.Fill(mdt)
            If mdt.Rows.Count > 0 Then

                ' Each strDB명 entry is built in the same "DB.owner." form as strDBName so the two
                ' can be matched below. strDB소유자명 holds the site name shown in the 사업장 column.
                ReDim strDB명(mdt.Rows.Count - 1)
                ReDim strDB소유자명(mdt.Rows.Count - 1)
                For dRowStart = 0 To mdt.Rows.Count - 1
                    mrow = mdt.Rows(dRowStart)

                    If cls공통.checknull(mrow("DB소유자명"), "S") <> "" Then
                        strDB명(dRowStart) = cls공통.checknull(mrow("DB명"), "S") & "." & cls공통.checknull(mrow("DB소유자명"), "S")
                    Else
                        strDB명(dRowStart) = cls공통.checknull(mrow("DB명"), "S")
                    End If
                    strDB명(dRowStart) += "."
                    strDB소유자명(dRowStart) = cls공통.checknull(mrow("사업장명"), "S")
                Next
            End If
            ' The site list is now in the arrays, and the table's rows are no longer needed.
            mdt.Clear()

            '사업장 루프 시작
            i = 0
            ' dRowEnd stays -1 when there are no sites, so the integrated loop exits before
            ' building any SELECT.
            dRowEnd = -1
            If IsNothing(strDB명) = False Then
                dRowEnd = UBound(strDB명)
            End If

            ' In single-site mode, i becomes the index whose prefix matches the chosen site,
            ' ignoring case, so the right site name is written into the 사업장 column.
            If 조건_사업장코드 <> "" Then
                For i = 0 To dRowEnd
                    If strDB명(i).ToLower = strDBName.ToLower Then
                        Exit For
                    End If
                Next
            End If

            ' Parameters are cleared once before the loop. Each site's SELECT appends its own
            ' values in the order its ? markers appear, which keeps the positional ODBC markers
            ' aligned with the values across the whole UNION.
            cmd.Parameters.Clear()
            strQuery = ""

            ' In integrated mode, the loop runs once per site and ends when i passes the last
            ' index. In single-site mode it runs exactly once.
            Do
                If 조건_사업장코드 = "" Then
                    '-------------------------------------------------------
                    ' 통합조회
                    '-------------------------------------------------------
                    '해당사업장 없으면 종료
                    If i > dRowEnd Then Exit Do

                    ' UNION removes identical rows. Because each SELECT carries its own site name
                    ' literal, rows from sites with different names stay apart.
                    If strQuery <> "" Then strQuery = strQuery & vbCrLf & " UNION " & vbCrLf
                    strDBName = strDB명(i)
                End If


                '-------------------------------------------------------------------------------------
                ' 동적쿼리 생성
                '-------------------------------------------------------------------------------------

                With g_작업환경.m_cls상품마스터_필드정보
                    strQuery = strQuery & "SELECT " & strSQLTOP1 & " 재고.상품코드, 재고.창고번호, 재고.상품현재고"

                    ' Single quotes in the site name are doubled so the name can sit inside a SQL
                    ' string literal.
                    strQuery = strQuery & ", '" & Replace(strDB소유자명(i), "'", "''") & "' as 사업장"

                    ' When other stock kinds are excluded, zero constants keep every SELECT's
                    ' column list identical, which the UNION and the later reading code both need.
                    If 조건_기타재고포함 Then
                        strQuery = strQuery & ", 재고.상품AS현재고, 재고.상품데모현재고, 재고.상품수탁현재고, 재고.상품데모출고수량, 재고.상품위탁출고수량"
                    Else
                        strQuery = strQuery & ", 0 AS 상품AS현재고, 0 AS 상품데모현재고, 0 AS 상품수탁현재고, 0 AS 상품데모출고수량, 0 AS 상품위탁출고수량"
                    End If

                    '----------------------------------------------
                    ' 환경설정에 필드명이 있는 경우에만 추가하여 준다.
                    '----------------------------------------------
                    str제품분류코드 = .상품분류코드
                    ' The category name column comes from the category table only when both the
                    ' product's category field and the category table's code and name fields are
                    ' configured. In every other case an empty string is selected under the same
                    ' alias.
                    If str제품분류코드 <> "" Then
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                strQuery = strQuery & ", 분류." & .분류명
                                If .분류명 <> "상품분류명" Then
                                    strQuery = strQuery & " as 상품분류명"
                                End If
                            Else
                                strQuery = strQuery & ", '' as 상품분류명"
                            End If
                        End With
                    Else
                        strQuery = strQuery & ", '' as 상품분류명"
                    End If
                    ' Each optional master field named in the environment settings is selected
                    ' under a fixed alias. An unset field becomes '' under that alias, so the
                    ' reader can always use the same column names.
                    If .상품분류코드 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품분류코드 & " as 상품분류코드"
                    Else
                        strQuery = strQuery & ", '' as 상품분류코드"
                    End If

                    If .상품제조사 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품제조사 & " as 상품제조사"
                    Else
                        strQuery = strQuery & ", '' as 상품제조사"
                    End If

                    If .상품모델명 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품모델명 & " as 상품모델명"
                    Else
                        strQuery = strQuery & ", '' as 상품모델명"
                    End If
                    If .상품명 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품명 & " as 상품명"
                    Else
                        strQuery = strQuery & ", '' as 상품명"
                    End If

                    If .상품규격 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        strQuery = strQuery & ", '' as 상품규격"
                    End If

                    If .상품단위 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품단위 & " as 상품단위"
                    Else
                        strQuery = strQuery & ", '' as 상품단위"
                    End If

                    If .상품소매출가격 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                    Else
                        strQuery = strQuery & ", '' as 상품소매출가격"
                    End If


                    If .상품등록일자 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품등록일자 & " as 상품등록일자"
                    Else
                        strQuery = strQuery & ", '' as 상품등록일자"
                    End If

                    If .상품단종여부 <> "" Then
                        strQuery = strQuery & ", 상품." & .상품단종여부 & " as 상품단종여부"
                    Else
                        strQuery = strQuery & ", '' as 상품단종여부"
                    End If

                    strQuery = strQuery & ", 매입가.매입가격, 매입가.매입가격세액포함"
                    strQuery = strQuery & ", 창고.창고명"

                    ' A derived table aliased 재고 supplies product code, warehouse, current stock
                    ' and the other stock kinds. The joins below attach price, master, warehouse
                    ' and category data to it.
                    strQuery = strQuery & " FROM ("

                    ' Without a reference date, stock is read from the stored snapshot rows for
                    ' str기준일자.
                    If 조건_b기준일자 = False Then
                        If 조건_b위탁출고수량차감 Then

                            'SUB SELECT 시작------------------------------'
                            strQuery = strQuery & " SELECT 상품코드, 창고번호"
                            ' With consignment deduction, demo-out and consignment-out quantities
                            ' are subtracted. For example, 20 in stock, 3 demo out and 5 consigned
                            ' out gives 12. All extra columns are selected here, whether or not
                            ' they end up used.
                            strQuery = strQuery & "    , (상품현재고-상품데모출고수량-상품위탁출고수량) AS 상품현재고"
                            strQuery = strQuery & "    , 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
                            strQuery = strQuery & " FROM " & strDBName & TBLNAME_상품현재고
                            'SUB SELECT 끝--------------------------------'

                        Else
                            'SUB SELECT 시작------------------------------'
                            strQuery = strQuery & " SELECT 상품코드, 창고번호, 상품현재고"

                            If 조건_기타재고포함 Then
                                strQuery = strQuery & "    , 상품AS현재고,상품데모현재고,상품수탁현재고"
                                strQuery = strQuery & "    , 상품데모출고수량, 상품위탁출고수량"
                            End If

                            strQuery = strQuery & " FROM " & strDBName & TBLNAME_상품현재고
                            'SUB SELECT 끝--------------------------------'
                        End If

                        strQuery = strQuery & " WHERE "
                        ' Only snapshot rows with 재고구분 '4' on the stock date are read. A 조건_창고번호
                        ' of 0 means all warehouses.
                        strQuery = strQuery & "        재고구분='4'"
                        strQuery = strQuery & "    AND 재고기준일자=" & str기준일자
                        If 조건_창고번호 <> 0 Then
                            strQuery = strQuery & " AND 창고번호=" & CStr(조건_창고번호)
                        End If

                        strHaving = ""

                        ' Zero-stock rows are dropped unless zero quantities were asked for or a
                        ' batch stock adjustment is in progress.
                        If 조건_b재고일괄조정 = False And 조건_b수량0포함 = False Then
                            If strHaving <> "" Then strHaving = strHaving & " AND "
                            strHaving = strHaving & " (상품현재고 <> 0)"
                        End If

                        If strHaving <> "" Then

                            strQuery = strQuery & " AND " & strHaving
                        End If
                    Else
                        ' With a reference date, stock is recomputed from the ledger. Inbound slip
                        ' types add 수량, outbound types subtract it, and every other type adds 0.
                        ' For example, a purchase of 10 and a sale of 3 give 7.
                        str자료종류 = "case when 전표종류='" & cls전표종류.매입 & "'"
                        str자료종류 = str자료종류 & "     or 전표종류='" & cls전표종류.재고조정 & "'"
                        str자료종류 = str자료종류 & "     or 전표종류='" & cls전표종류.재고이동 & "'"
                        str자료종류 = str자료종류 & "     or 전표종류='" & cls전표종류.정상품전환 & "'"
                        str자료종류 = str자료종류 & "     or 전표종류='" & cls전표종류.사업장입고 & "'"
                        str자료종류 = str자료종류 & "    then 수량 else "
                        str자료종류 = str자료종류 & " (case when 전표종류='" & cls전표종류.매출 & "'"
                        str자료종류 = str자료종류 & "           or 전표종류='" & cls전표종류.AS선출고 & "'"
                        str자료종류 = str자료종류 & "           or 전표종류='" & cls전표종류.AS교체 & "'"
                        str자료종류 = str자료종류 & "           or 전표종류='" & cls전표종류.자체소모 & "'"
                        str자료종류 = str자료종류 & "           or 전표종류='" & cls전표종류.사업장출고 & "'"

                        ' Demo and sales consignment slips count as outbound only when consignment
                        ' quantities are deducted. With a consignment of 2 added to the example
                        ' above, the result falls from 7 to 5.
                        If 조건_b위탁출고수량차감 Then
                            str자료종류 = str자료종류 & "    or 전표종류='" & cls전표종류.데모위탁 & "'"
                            str자료종류 = str자료종류 & "    or 전표종류='" & cls전표종류.판매위탁 & "'"
                        End If

                        str자료종류 = str자료종류 & "    then -수량 else 0 end) end"

                        Dim str자료종류AS As String
                        Dim str자료종류데모 As String
                        Dim str자료종류판매 As String
                        Dim str자료종류데모위탁 As String
                        Dim str자료종류판매위탁 As String
                        ' Each of the other stock kinds is summed separately from its own slip
                        ' types. For AS, AS 입고 adds, while AS 출고 and 정상품전환 subtract. 정상품전환 also
                        ' adds to the main stock above, so converting a unit moves it from AS
                        ' stock into normal stock.
                        str자료종류AS = "case when 전표종류='" & cls전표종류.AS입고 & "' then 수량 else " &
                                    " (case when 전표종류='" & cls전표종류.AS출고 & "' OR 전표종류='" & cls전표종류.정상품전환 & "' then -수량 else 0 end) end"
                        str자료종류데모 = "case when 전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"
                        str자료종류판매 = "case when 전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"
                        str자료종류데모위탁 = "case when 전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"
                        str자료종류판매위탁 = "case when 전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"

                        strQuery = strQuery & " select "
                        ' Constant 재고기준일자 and 재고구분 columns give this branch the same shape as the
                        ' snapshot rows, although the outer SELECT does not read them.
                        strQuery = strQuery & " 상품코드, 창고번호, " & str기준일자 & " AS 재고기준일자, '4' AS 재고구분"
                        strQuery = strQuery & " ,sum(" & str자료종류 & ") as 상품현재고"

                        If 조건_기타재고포함 Then
                            strQuery = strQuery & " ,sum(" & str자료종류AS & ") as 상품AS현재고"
                            strQuery = strQuery & " ,sum(" & str자료종류데모 & ") as 상품데모현재고"
                            strQuery = strQuery & " ,sum(" & str자료종류판매 & ") as 상품수탁현재고"
                            strQuery = strQuery & " ,sum(" & str자료종류데모위탁 & ") as 상품데모출고수량"
                            strQuery = strQuery & " ,sum(" & str자료종류판매위탁 & ") as 상품위탁출고수량"
                        End If
                        strQuery = strQuery & " from " & strDBName & cls매입매출장.TBLNAME_매입매출장
                        strQuery = strQuery & " where "
                        ' The first group takes 자료종류 '1' rows dated exactly on the base date. The
                        ' second group takes 자료종류 '3' rows from the base date through the
                        ' reference date, excluding disposed rows. Zero-quantity rows are skipped
                        ' in both.
                        strQuery = strQuery & "    (자료종류 ='1' and 거래일자 =" & str기초일자

                        strQuery = strQuery & "        and 수량 <> 0"

                        If 조건_창고번호 <> 0 Then
                            strQuery = strQuery & " and 창고번호=" & CStr(조건_창고번호)
                        End If
                        strQuery = strQuery & "    )"
                        strQuery = strQuery & "    or (자료종류='3'"
                        strQuery = strQuery & "        and 거래일자 >=" & str기초일자
                        strQuery = strQuery & "        and 거래일자 <=" & DATE_QT & 조건_기준일자.ToShortDateString & DATE_QT

                        If 조건_창고번호 <> 0 Then
                            strQuery = strQuery & " and 창고번호=" & CStr(조건_창고번호)
                        End If
                        strQuery = strQuery & "        and 폐기여부='N'"
                        strQuery = strQuery & "        and 수량 <> 0"
                        strQuery = strQuery & "    )"
                        ' 자료종류 '0' rows are added only when the reference date is not the last day
                        ' of its month. The 15th qualifies, but the 31st of a 31-day month does
                        ' not. Those rows are taken from the first of that month through the
                        ' reference date.
                        If 조건_기준일자.Day < DateTime.DaysInMonth(조건_기준일자.Year, 조건_기준일자.Month) Then

                            Dim 조건_기초일자 As DateTime
                            조건_기초일자 = DateTime.Parse(Format(조건_기준일자.Year, "0000") & "-" & Format(조건_기준일자.Month, "00") & "-01")
                            strQuery = strQuery & "    or (자료종류='0'"
                            strQuery = strQuery & "        and 거래일자 >=" & DATE_QT & 조건_기초일자.ToShortDateString & DATE_QT
                            strQuery = strQuery & "        and 거래일자 <=" & DATE_QT & 조건_기준일자.ToShortDateString & DATE_QT

                            If 조건_창고번호 <> 0 Then
                                strQuery = strQuery & " and 창고번호=" & CStr(조건_창고번호)
                            End If
                            strQuery = strQuery & "        and 폐기여부='N'"
                            strQuery = strQuery & "        and 수량 <> 0"
                            strQuery = strQuery & "    )"
                        End If
                        ' Sums are per product and warehouse. HAVING repeats the whole signed-sum
                        ' expression so that products netting to zero can be dropped, under the
                        ' same zero-stock rule as the snapshot branch.
                        strQuery = strQuery & " group by 상품코드, 창고번호"

                        strHaving = ""
                        If 조건_b재고일괄조정 = False And 조건_b수량0포함 = False Then
                            strHaving = strHaving & " having (sum(" & str자료종류 & ") <> 0)"
                        End If

                        If strHaving <> "" Then
                            strQuery = strQuery & strHaving
                        End If
                    End If

                    strQuery = strQuery & " ) AS 재고"

                    ' The price and warehouse tables come from the site's own database. The
                    ' product master and category tables get no site prefix, so every site's stock
                    ' is described by the same master data.
                    strQuery = strQuery & " LEFT JOIN " & strDBName & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
                    strQuery = strQuery & " on 재고.상품코드=매입가.상품코드"

                    strQuery = strQuery & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " AS 상품"
                    strQuery = strQuery & "        ON 재고.상품코드=상품." & .상품코드 & ""

                    strQuery = strQuery & " LEFT JOIN " & strDBName & cls창고정보.TBLNAME_창고정보 & " AS 창고"
                    strQuery = strQuery & "        ON 재고.창고번호=창고.창고번호"

                    ' The category join is made only when both sides' code fields are configured,
                    ' matching the condition under which the category name was selected above.
                    If .상품분류코드 <> "" Then
                        strTemp = .상품분류코드
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" Then
                                strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " AS 분류"
                                strQuery = strQuery & " ON 상품." & strTemp & "=분류." & .분류코드
                            End If
                        End With
                    End If

                    ' strHaving is reused here as the product-level WHERE clause on the joined
                    ' master.
                    strHaving = ""

                    '단종여부
                    If 조건_b단종포함 = False And Trim(.상품단종여부) <> "" Then
                        If strHaving <> "" Then strHaving = strHaving & " AND "
                        strHaving = strHaving & " 상품." & .상품단종여부 & "='N'"
                    End If


                    If .상품폐기여부 <> "" Then
                        If strHaving <> "" Then strHaving = strHaving & " AND "
                        strHaving = strHaving & " 상품." & .상품폐기여부 & "='" & str폐기여부 & "'"
                    End If


                    ' A category filter is a prefix match. For example, code "A1" becomes the
                    ' parameter "A1%", which also matches sub-categories such as "A105".
                    If 조건_상품분류코드 <> "" And .상품분류코드 <> "" Then
                        If strHaving <> "" Then strHaving = strHaving & " AND "
                        strHaving = strHaving & " 상품." & .상품분류코드 & " LIKE ?"
                        cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), 조건_상품분류코드 & "%")
                    End If

                    '상품명
                    If Trim(조건_str검색어) <> "" Then
                        If strHaving <> "" Then strHaving = strHaving & " AND "
                        strHaving = strHaving & " (상품." & .상품코드 & " LIKE ?"
                        cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), "%" & 조건_str검색어 & "%")
                        If .상품제조사 <> "" Then
                            strHaving = strHaving & " OR 상품." & .상품제조사 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), "%" & 조건_str검색어 & "%")
                        End If
                        If .상품모델명 <> "" Then
                            strHaving = strHaving & " OR 상품." & .상품모델명 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), "%" & 조건_str검색어 & "%")
                        End If
                        If .상품명 <> "" Then
                            strHaving = strHaving & " OR 상품." & .상품명 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), "%" & 조건_str검색어 & "%")
                        End If

                        If .상품규격 <> "" Then
                            strHaving = strHaving & " OR 상품." & .상품규격 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), "%" & 조건_str검색어 & "%")
                        End If

                        If .상품검색키워드 <> "" Then
                            strHaving = strHaving & " OR 상품." & .상품검색키워드 & " LIKE ?"
                            cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), "%" & 조건_str검색어 & "%")
                        End If

                        strHaving = strHaving & ")"
                    End If

                    If strHaving <> "" Then
                        strQuery = strQuery & " WHERE " & strHaving
                    End If

                End With
                ' Single-site mode ends after one SELECT. Integrated mode moves on to the next
                ' site prefix.
                If 조건_사업장코드 <> "" Then Exit Do
                i = i + 1

            Loop


            '맨바닥에 SORT구문을 추가한다.
            strQuery = "select * from (" & strQuery & ") as a"

            ' The sort runs by category code first, so that rows of the same category arrive
            ' together. The subtotal logic below depends on that order.
            strGROUP = ""

            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품분류코드"

            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품분류명"

            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품제조사"

            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품모델명"


            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품명"

            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품코드"

            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품규격"

            If strGROUP <> "" Then strGROUP = strGROUP & ","
            strGROUP = strGROUP & " a.상품단위"

            If strGROUP <> "" Then
                strQuery = strQuery & " ORDER BY " & strGROUP
            End If

            ' strSQLTOP is empty unless MySQL row capping was chosen above.
            strQuery = strQuery & strSQLTOP

            cmd.CommandText = strQuery

            dr = cmd.ExecuteReader
            If dr.HasRows = True Then

                '--------------------------------------------------------------------------------
                '   변수 초기화
                '--------------------------------------------------------------------------------
                dRowStart = 53
                Dim b매입가격세액포함 As Boolean
                Dim mtotal As Double
                Dim m계정범위금액 As Double
                Dim dQunitity As Double
                Dim strOld분류코드 As String
                Dim m창고현재고 As Double
                Dim m창고금액 As Double
                Dim iCnt As Integer

                b매입가격세액포함 = False
                m창고금액 = 0
                m계정범위금액 = 0
                dQunitity = 0
                strTemp = ""
                ' The sentinel string marks that no category has been seen yet, so the first
                ' record sets the current category without writing a subtotal.
                strOld분류코드 = "strOld분류코드"
                m창고현재고 = 0
                iCnt = 0
                결과_n자료개수 = 0
                결과_n합계수량 = 0
                결과_d재고금액세액미포함 = 0
                결과_d재고금액세액포함 = 0
                Dim 매입가격세액미포함 As Double
                Dim 매입가격세액포함 As Double
                Dim 매입가격V As Double
                매입가격세액미포함 = 0
                매입가격세액포함 = 0
                매입가격V = 0
                Do While dr.Read = True
                    If b보고서출력 Then
                        ' In report mode, a whole page of rows plus a header is inserted whenever
                        ' iCnt reaches a multiple of 53. In screen mode, one row is added per
                        ' record.
                        If iCnt Mod dRowStart = 0 Then
                            spread상품재고장.ActiveSheet.AddRows(iCnt, dRowStart)
                            drawHeader상품재고장(spread상품재고장, iCnt, dRowStart)
                        End If
                    Else
                        spread상품재고장.ActiveSheet.AddRows(iCnt, 1)
                    End If

                    strTemp = Trim(cls공통.checknull(dr("상품분류코드"), "S"))

                    If strOld분류코드 = "strOld분류코드" Then
                        strOld분류코드 = strTemp
                    End If

                    ' A category change writes the finished category's quantity and amount
                    ' subtotal before the current record. In screen mode an extra row is inserted
                    ' for it. Subtotal rows advance iCnt, so they also count toward report page
                    ' breaks.
                    If strTemp <> strOld분류코드 Then
                        With spread상품재고장.ActiveSheet
                            If b보고서출력 = False Then
                                .AddRows(iCnt, 1)
                            End If
                            .Cells(iCnt, 4).Text = "소계"
                            .Cells(iCnt, 12).Text = cls작업환경.format_internal_qty(m창고현재고)
                            .Cells(iCnt, 13).Text = cls작업환경.format_internal(m창고금액)
                            .Rows(iCnt).BackColor = Color.Beige
                        End With
                        strOld분류코드 = strTemp
                        m창고현재고 = 0
                        m창고금액 = 0
                        iCnt = iCnt + 1
                    End If


                    ' On a page's last row, a footer is drawn and the next page block is inserted
                    ' before the record is written.
                    If b보고서출력 And iCnt Mod dRowStart = dRowStart - 1 Then
                        drawFooter상품재고장(spread상품재고장, iCnt)
                        spread상품재고장.ActiveSheet.AddRows(iCnt, dRowStart)
                        drawHeader상품재고장(spread상품재고장, iCnt, dRowStart)
                    End If
                        ' The columns are filled 0 through 18. Column 9 must run before 13 because
                        ' the amount uses the price set at 9. strType "B" columns are written as
                        ' formulas, and all others as text.
                        For i = 0 To 18
                            strTemp = ""
                            strType = "C"
                            Select Case i
                                Case 0
                                    strTemp = Trim(cls공통.checknull(dr(strFieldsArray(i)), "S"))
                                Case 1
                                    strTemp = Trim(cls공통.checknull(dr(strFieldsArray(i)), "S"))
                                    If strTemp = "" Then
                                        ' An empty category name falls back to the category code.
                                        strTemp = cls공통.checknull(dr("상품분류코드"), "S")
                                    End If
                                Case 4
                                    strTemp = Trim(cls공통.checknull(dr(strFieldsArray(i)), "S"))
                                Case 8
                                    strType = "B"
                                    strTemp = cls공통.checknull(dr("매입가격세액포함"), "S")
                                    ' The checkbox in column 8 shows True only when the stored
                                    ' price includes tax and tax-inclusive display is selected.
                                    If strTemp.ToUpper = "Y" And 조건_b세액포함 Then
                                        strTemp = "True"
                                    Else
                                        strTemp = "False"
                                    End If
                                Case 9
                                    매입가격V = cls공통.checknull(dr.GetValue(dr.GetOrdinal("매입가격")), "D")
                                    ' A tax flag of anything but "N", including an empty value, is
                                    ' treated as tax included.
                                    b매입가격세액포함 = True
                                    If Trim(cls공통.checknull(dr("매입가격세액포함"), "S")).ToUpper = "N" Then
                                        b매입가격세액포함 = False
                                    End If
                                    매입가격세액포함 = 매입가격V
                                    If b매입가격세액포함 = False Then
                                        매입가격세액포함 = cls작업환경.round_internal(매입가격V * ((g_작업환경.d부가세율 + 100) / 100))
                                    End If

                                    매입가격세액미포함 = 매입가격V
                                    If b매입가격세액포함 Then
                                        매입가격세액미포함 = cls작업환경.round_internal(매입가격V / ((g_작업환경.d부가세율 + 100) / 100))
                                    End If


                                    ' The displayed price is converted to the form chosen by
                                    ' 조건_b세액포함. The amount in column 13 uses this displayed price.
                                    If 조건_b세액포함 Then
                                        If b매입가격세액포함 = False Then
                                            매입가격V = 매입가격세액포함
                                        End If
                                    Else
                                        If b매입가격세액포함 Then
                                            매입가격V = 매입가격세액미포함
                                        End If
                                    End If

                                    strTemp = cls작업환경.format_internal_price(매입가격V)

                                Case 11
                                    ' The warehouse cell combines name and number, as
                                    ' "name=number".
                                    strTemp = Trim(cls공통.checknull(dr(strFieldsArray(i)), "S")) & "=" & cls공통.checknull(dr("창고번호"), "S")
                                Case 12
                                    strTemp = cls작업환경.format_internal_qty(cls공통.checknull(dr.GetValue(dr.GetOrdinal("상품현재고")), "D"))
                                    ' Zero quantities are shown blank to keep the sheet readable.
                                    If strTemp = "0" Then
                                        strTemp = ""
                                    End If
                                Case 13
                                    ' The row amount is stock × displayed price, for example 12 ×
                                    ' 1100 = 13200. The 결과_ totals are kept in both tax forms,
                                    ' whichever form is displayed.
                                    mtotal = cls공통.checknull(dr.GetValue(dr.GetOrdinal("상품현재고")), "D") * 매입가격V
                                    strTemp = cls작업환경.format_internal(mtotal)
                                    dQunitity = cls공통.checknull(dr.GetValue(dr.GetOrdinal("상품현재고")), "D")
                                    결과_d재고금액세액미포함 = 결과_d재고금액세액미포함 + (dQunitity * 매입가격세액미포함)
                                    결과_d재고금액세액포함 = 결과_d재고금액세액포함 + (dQunitity * 매입가격세액포함)
                                Case 14
                                    strTemp = cls작업환경.format_internal_qty(cls공통.checknull(dr.GetValue(dr.GetOrdinal("상품AS현재고")), "D"))
                                    If strTemp = "0" Then
                                        strTemp = ""
                                    End If
                                Case 15
                                    strTemp = cls작업환경.format_internal_qty(cls공통.checknull(dr.GetValue(dr.GetOrdinal("상품데모현재고")), "D"))
                                    If strTemp = "0" Then
                                        strTemp = ""
                                    End If
                                Case 16
                                    strTemp = cls작업환경.format_internal_qty(cls공통.checknull(dr.GetValue(dr.GetOrdinal("상품수탁현재고")), "D"))
                                    If strTemp = "0" Then
                                        strTemp = ""
                                    End If
                                Case 17
                                    strType = "B"
                                    strTemp = Trim(cls공통.checknull(dr("상품단종여부"), "S"))

                                    If strTemp = "Y" Then
                                        strTemp = "True"
                                        ' Discontinued products get their whole row recoloured as
                                        ' well as the checkbox.
                                        spread상품재고장.ActiveSheet.Rows(iCnt).BackColor = myCOLOR.COLOR_단종상품
                                        spread상품재고장.ActiveSheet.Rows(iCnt).ForeColor = myCOLOR.FCOLOR_단종상품
                                    Else
                                        strTemp = "False"
                                    End If

                                Case Else
                                    ' Any other column comes straight from the reader through
                                    ' strFieldsArray. An empty field name leaves the cell blank.
                                    If strFieldsArray(i) <> "" Then
                                        strTemp = cls공통.checknull(dr.GetValue(dr.GetOrdinal(strFieldsArray(i))), "S")
                                    End If
                            End Select
                            If strType = "B" Then
                                spread상품재고장.ActiveSheet.Cells(iCnt, i).Formula = strTemp
                            Else
                                spread상품재고장.ActiveSheet.Cells(iCnt, i).Text = strTemp
                            End If
                        Next

                        '수량및 재고량 확인
                        m계정범위금액 = cls공통.checknull(dr("상품현재고"), "D")
                        ' The category subtotal and the overall totals add each record's stock and
                        ' the amount from column 13.
                        m창고현재고 = m창고현재고 + m계정범위금액
                        m창고금액 = m창고금액 + mtotal

                        결과_n합계수량 = 결과_n합계수량 + m계정범위금액
                        결과_n자료개수 = 결과_n자료개수 + 1
                        iCnt = iCnt + 1

                Loop

                ' The last category's subtotal is written after the loop, because no category
                ' change follows it.
                If iCnt > 0 Then
                    With spread상품재고장.ActiveSheet
                        If b보고서출력 = False Then
                            .AddRows(iCnt, 1)
                        End If
                        .Cells(iCnt, 4).Text = "소계"
                        .Cells(iCnt, 12).Text = cls작업환경.format_internal_qty(m창고현재고)
                        .Cells(iCnt, 13).Text = cls작업환경.format_internal(m창고금액)
                        .Rows(iCnt).BackColor = Color.Beige
                    End With
                End If
            End If

            dr.Close()


        Catch ex As Exception
            ' The sheet is re-enabled and the command reset before rethrowing. The new exception
            ' carries the original text, including its stack trace, as its message.
            loadSpread상품재고장_통합 = False
            resetodbcCmd(cmd, dr)
            spread상품재고장.Cursor = System.Windows.Forms.Cursors.Default
            With spread상품재고장
                .Enabled = True
                .Visible = True
            End With
            Throw New Exception(ex.ToString)
        End Try

Exit_LoadSpread:
        ' Both the normal path and the early jump on a failed site read end here, releasing the
        ' command and reader and showing the sheet again.
        resetodbcCmd(cmd, dr)

        With spread상품재고장
            .Enabled = True
            .Visible = True
        End With
    End Function


End Class
