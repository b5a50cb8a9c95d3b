' Builds a per-product purchase and sales profit summary for one business site or for every site,
' and writes it into the spread sheet. The site registry is read first to get each site's database
' prefix and name. One SQL statement is then assembled: a single SELECT when a site code is given,
' or one SELECT per registered site joined with UNION. Each result row is written column by
' column, with category subtotal rows inserted when 분류별집계 is set. Grand totals are accumulated
' into 검색조건, and cost figures are the VAT-exclusive cost scaled by (100 + VAT rate) / 100.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls매입매출장

    '************************************************************************************************
    '  전표별 매입매출 손익집계표 (통합)
    '   Ver 2.1.4.14 양식변경
    '   Ver 2.1.6.4(통합) 매출손익계산시 부가세를 제외하도록 구현
    '   Ver 2.9.0.3 분류별 집계 분류명 표시 변경에따른 변수 변경(sFieldList(1) -> sFieldList(2))
    '************************************************************************************************
    Public Function loadSpread상품별매출손익집계표_통합(ByVal scrid As String, ByRef sb1 As System.Windows.Forms.StatusBar, ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef 검색조건 As cls매입매출장검색조건) As Boolean

        ' cmd and dr are filled by DatabaseManager.setodbcCmd and handed back to resetodbcCmd at
        ' proc_exit, on both the normal and the early-exit paths.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        ' The same adapter and the same DataTable serve two queries: first the site registry, then
        ' the summary.
        Dim da As New System.Data.Odbc.OdbcDataAdapter
        Dim dc As Integer
        Dim drow As DataRow
        Dim bReturn As Boolean

        Dim dt As New DataTable

        Dim strSQL As String

        Dim sOpration As String

        Dim progress1 As System.Windows.Forms.ProgressBar

        Dim b매입매출제외여부 As String

        Dim 사업장정보 As New cls사업장정보("")

        Dim sDBName As String = ""


        '초기화
        bReturn = True
        ' This value is written into the 폐기여부 filter below, so only slip rows whose 폐기여부 is 'N'
        ' reach the aggregate.
        b매입매출제외여부 = "N"


        ' The progress bar exists only when a status bar is passed, so every later use of
        ' progress1 sits behind the same sb1 check.
        If sb1 IsNot Nothing Then
            progress1 = cls공통.newProgressBar(Nothing)
            progress1.Parent = sb1
            progress1.Visible = False
        End If


        Try

            ' When the query gate refuses, the method returns False before the spread or 검색조건 is
            ' touched.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' Rows are cleared because product and subtotal rows are later inserted at nRowPos,
            ' starting from 0.
            spread.ActiveSheet.RowCount = 0


            '검색조건초기화
            With 검색조건
                ' This runs before any total in 검색조건 is used, because the loop below only adds to
                ' those totals with +.
                .initResult()
            End With

            sOpration = " < "
            '1월1일인 경우 예외처리
            If 검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1 Then
                sOpration = " <= "
            End If

            ' The prefix is built as DB name, then owner, then a trailing dot, so a table name can
            ' be appended directly. For example, DB명 ACC with owner dbo gives "ACC.dbo.".
            If 검색조건.사업장코드 <> "" Then
                If Not 사업장정보.read레코드(검색조건.사업장코드) Then
                    ' An unreadable site code jumps to proc_exit with bReturn still True, so the
                    ' caller gets True and an empty sheet.
                    GoTo proc_exit
                End If
                sDBName = 사업장정보.DB명
                If 사업장정보.DB소유자명 <> "" Then
                    sDBName = sDBName & "." & 사업장정보.DB소유자명
                End If
            Else
                sDBName = g_작업환경.DB명
                ' Without a site code, the working environment's DB is used, and the dbo owner is
                ' added only for MSSQL.
                If g_작업환경.DB종류 = "MSSQL" Then
                    sDBName = sDBName & ".dbo"
                End If
            End If
            sDBName = sDBName & "."

            DatabaseManager.setodbcCmd(cmd, dr)
            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계

            Dim sDBs() As String
            Dim sGos() As String

            ' All registered sites are read in 사업장코드 order into the parallel arrays sDBs (prefix)
            ' and sGos (display name), which share the same index.
            strSQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
            strSQL = strSQL & " ORDER BY 사업장코드"

            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            da.Fill(dt)
            ' If the registry is empty, sDBs stays Nothing, mCntMax stays -1 and the all-sites
            ' loop exits at once with an empty strSQL.
            If dt.Rows.Count > 0 Then
                ReDim sDBs(dt.Rows.Count - 1)
                ReDim sGos(dt.Rows.Count - 1)
                For dc = 0 To dt.Rows.Count - 1
                    drow = dt.Rows(dc)
                    If cls공통.checknull(drow("DB소유자명"), "S") <> "" Then
                        sDBs(dc) = cls공통.checknull(drow("DB명"), "S") & "." & cls공통.checknull(drow("DB소유자명"), "S")
                    Else
                        sDBs(dc) = cls공통.checknull(drow("DB명"), "S")
                    End If
                    ' The registry prefix is built the same way as sDBName above, so the two can
                    ' be compared in the lookup below.
                    sDBs(dc) = sDBs(dc) & "."
                    sGos(dc) = cls공통.checknull(drow("사업장명"), "S")
                Next
            End If
            dt.Clear()


            Dim mCnt As Integer = 0
            Dim mCntMax As Integer = -1
            ' mCnt is the index into sDBs/sGos, and mCntMax is the last valid index.
            If sDBs IsNot Nothing Then mCntMax = UBound(sDBs)

            ' For a single site, mCnt is set to that site's position in the registry by a
            ' case-insensitive match on the prefix, so sGos(mCnt) gives its name for the 사업장
            ' column.
            If 검색조건.사업장코드 <> "" Then
                For mCnt = 0 To mCntMax
                    If sDBs(mCnt).ToLower = sDBName.ToLower Then
                        Exit For
                    End If
                Next
            End If

            strSQL = ""
            ' The loop runs once for a specific site, leaving at the Exit Do after the SELECT is
            ' built. Otherwise it builds one SELECT per registry entry, from mCnt = 0 up to
            ' mCntMax.
            Do
                If 검색조건.사업장코드 = "" Then
                    '전체사업장 선택시
                    If mCnt > mCntMax Then Exit Do

                    ' Each branch after the first is joined with UNION. The rows from different
                    ' sites still differ, because each branch carries its own 사업장 literal.
                    If strSQL <> "" Then
                        strSQL = strSQL & vbCrLf & " UNION " & vbCrLf
                    End If

                    sDBName = sDBs(mCnt)
                End If

                ' The field-info object maps logical product fields to real column names. An empty
                ' name means the column is absent, so a constant placeholder is selected instead.
                ' This keeps the column list identical in every UNION branch and keeps the names
                ' sFieldList reads.
                With g_작업환경.m_cls상품마스터_필드정보
                    strSQL = strSQL & "SELECT 집계.*"
                    strSQL = strSQL & ", '" & sGos(mCnt) & "' as 사업장"
                    '상품정보
                    If .상품분류코드 <> "" Then
                        strSQL = strSQL & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                strSQL = strSQL & ", 분류." & .분류명
                                ' The alias is added only when the real category-name column is
                                ' not already called 상품분류명.
                                If .분류명 <> "상품분류명" Then
                                    strSQL = strSQL & " as 상품분류명"
                                End If
                            Else
                                strSQL = strSQL & ", '' as 상품분류명"
                            End If
                        End With
                    Else
                        strSQL = strSQL & ", '' as 상품분류코드"
                        strSQL = strSQL & ", '' as 상품분류명"
                    End If

                    If .상품제조사 <> "" Then
                        strSQL = strSQL & ", 상품." & .상품제조사 & " AS 상품제조사"
                    Else
                        strSQL = strSQL & ", '' as 상품제조사"
                    End If

                    If .상품모델명 <> "" Then
                        strSQL = strSQL & ", 상품." & .상품모델명 & " AS 상품모델명"
                    Else
                        strSQL = strSQL & ", '' as 상품모델명"
                    End If

                    If .상품명 <> "" Then
                        strSQL = strSQL & ", 상품." & .상품명 & " as 상품명"
                    Else
                        strSQL = strSQL & ", '' as 상품명"
                    End If

                    If .상품규격 <> "" Then
                        strSQL = strSQL & ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        strSQL = strSQL & ", '' as 상품규격"
                    End If

                    If .상품단위 <> "" Then
                        strSQL = strSQL & ", 상품." & .상품단위 & " as 상품단위"
                    Else
                        strSQL = strSQL & ", '' as 상품단위"
                    End If

                    If .상품소매출가격 <> "" Then
                        strSQL = strSQL & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                    Else
                        strSQL = strSQL & ", 0 as 상품소매출가격"
                    End If
                    strSQL = strSQL & " FROM "

                    ' The inner query 집계 aggregates slip lines per 상품코드, and the outer SELECT
                    ' attaches product and category details to each aggregate row.
                    strSQL = strSQL & "("
                    strSQL = strSQL & " SELECT 입출.상품코드"
                    ' Each measure is a conditional sum over one slip kind. 합계금액 carries the
                    ' tax-inclusive amount and 공급가 the supply value without tax.
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.수량 else 0 end) as 매입수량"
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액"
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.공급가 else 0 end) as 매입금액세액미포함"
                    ' Sales figures count both 매출 and AS선출고 slips.
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 매출수량"
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as 매출금액"
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

                    ' With the setting on, every sales line adds quantity times that day's
                    ' purchase price to cost. With it off, lines whose 공급가 is 0 add no cost; for
                    ' example, a free line of 2 units at 1000 adds 2000 in one mode and 0 in the
                    ' other.
                    If g_작업환경.b매출손익계산여부_매출단가0 Then
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
                    Else
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0 then 입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0 then 입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
                    End If

                    ' AS선출고 quantity and amount are summed separately, so the AS total can be
                    ' reported apart from sales.
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as AS선출고"
                    strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as AS선출고금액"

                    strSQL = strSQL & " FROM ("

                    ' The slip rows are read from the site's prefixed table and limited to 자료종류
                    ' '0' and the inclusive date range. Dates are written with ToShortDateString
                    ' between DATE_QT quotes.
                    strSQL = strSQL & " SELECT * FROM " & sDBName & TBLNAME_매입매출장
                    strSQL = strSQL & " WHERE "
                    strSQL = strSQL & "     자료종류='0'"
                    strSQL = strSQL & " AND 거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL = strSQL & " AND 거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT

                    With 검색조건
                        Dim sTemp1 As String = ""
                        ' The slip-type filter is OR-ed from the 매입/매출 flags. When neither flag is
                        ' set, no 전표종류 filter is added.
                        If .b매입 Then
                            If sTemp1 <> "" Then sTemp1 = sTemp1 & " OR "
                            sTemp1 = sTemp1 & " 전표종류='" & cls전표종류.매입 & "'"
                        End If
                        If .b매출 Then
                            If sTemp1 <> "" Then sTemp1 = sTemp1 & " OR "
                            sTemp1 = sTemp1 & " 전표종류='" & cls전표종류.매출 & "'"
                            sTemp1 = sTemp1 & " OR 전표종류='" & cls전표종류.AS선출고 & "'"
                        End If
                        If sTemp1 <> "" Then
                            strSQL = strSQL & " AND (" & sTemp1 & ")"
                        End If
                    End With

                    '거래전표 폐기여부 조건 추가 'Ver 1.9.9.1
                    strSQL = strSQL & " AND 폐기여부='" & b매입매출제외여부 & "'"

                    ' A 창고번호 of 0 means every warehouse.
                    If 검색조건.창고번호 <> 0 Then
                        strSQL = strSQL & " AND 창고번호=" & 검색조건.창고번호
                    End If

                    strSQL = strSQL & ") 입출"

                    ' The per-date purchase price is matched on date, slip number and product.
                    ' Lines without a match yield null products, which SUM skips, so they add no
                    ' cost.
                    strSQL = strSQL & " LEFT JOIN " & sDBName & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
                    strSQL = strSQL & "    ON 입출.거래일자=일가.거래일자 AND 입출.전표번호=일가.전표번호 AND 입출.상품코드=일가.상품코드"

                    strSQL = strSQL & " GROUP BY 입출.상품코드"
                    strSQL = strSQL & ") AS 집계"

                    ' The product master and category tables are named without sDBName, so they
                    ' resolve in the connection's current database, while the slip and price
                    ' tables use each site's prefix.
                    strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드
                    If .상품분류코드 <> "" Then
                        ' The category column name is saved before the inner With switches context
                        ' to the category field info.
                        Dim sCode As String = .상품분류코드
                        With g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" Then
                                strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & sCode & "=분류." & .분류코드
                            End If
                        End With
                    End If


                    ' Each selected search field adds an OR-ed "LIKE ?" together with a parameter.
                    ' ODBC binds ? markers by position, so every AddWithValue must stay in the
                    ' same order as its marker. In all-sites mode, each UNION branch adds its own
                    ' markers and parameters.
                    If 검색조건.검색어 <> "" Then

                        Dim sWhere As String = ""
                        ' Wrapping the keyword in % makes each LIKE a contains match.
                        Dim sKeyword As String = "%" & 검색조건.검색어 & "%"
                        Dim i As Integer
                        For i = 0 To UBound(검색조건.검색항목)
                            Select Case 검색조건.검색항목(i)
                                Case "분류명"
                                    With g_작업환경.m_cls상품분류_필드정보
                                        If .분류코드 <> "" And .분류명 <> "" Then
                                            If sWhere <> "" Then sWhere = sWhere & " or "
                                            sWhere = sWhere & "분류." & .분류명 & " like ?"
                                            cmd.Parameters.AddWithValue("@검색어", sKeyword)
                                        End If
                                    End With
                                Case "제조사"
                                    If .상품제조사 <> "" Then
                                        If sWhere <> "" Then sWhere = sWhere & " or "
                                        sWhere = sWhere & "상품." & .상품제조사 & " LIKE ?"
                                        cmd.Parameters.AddWithValue("@검색어", sKeyword)
                                    End If
                                Case "모델명"
                                    If .상품모델명 <> "" Then
                                        If sWhere <> "" Then sWhere = sWhere & " or "
                                        sWhere = sWhere & "상품." & .상품모델명 & " LIKE ?"
                                        cmd.Parameters.AddWithValue("@검색어", sKeyword)
                                    End If
                                Case "품번"
                                    ' The 품번 search matches the aggregated product code, so it
                                    ' needs no field-info check.
                                    If sWhere <> "" Then sWhere = sWhere & " or "
                                    sWhere = sWhere & " 집계.상품코드 LIKE ?"
                                    cmd.Parameters.AddWithValue("@검색어", sKeyword)
                                Case "품명"
                                    If .상품명 <> "" Then
                                        If sWhere <> "" Then sWhere = sWhere & " or "
                                        sWhere = sWhere & "상품." & .상품명 & " LIKE ?"
                                        cmd.Parameters.AddWithValue("@검색어", sKeyword)
                                    End If
                                Case "규격"
                                    If .상품규격 <> "" Then
                                        If sWhere <> "" Then sWhere = sWhere & " or "
                                        sWhere = sWhere & "상품." & .상품규격 & " LIKE ?"
                                        cmd.Parameters.AddWithValue("@검색어", sKeyword)
                                    End If
                            End Select

                        Next
                        ' A WHERE clause is added only if at least one searchable field produced a
                        ' marker.
                        If sWhere <> "" Then
                            strSQL = strSQL & " WHERE ("
                            strSQL = strSQL & sWhere
                            strSQL = strSQL & ")"
                        End If

                    End If

                End With 'g_작업환경.m_cls상품마스터_필드정보

                If 검색조건.사업장코드 <> "" Then Exit Do
                mCnt = mCnt + 1
            Loop

            ' The whole statement is wrapped as a derived table, so one ORDER BY applies across
            ' every UNION branch.
            strSQL = "select * from (" & strSQL & ") as a"

            Dim strOrderBy As String = ""

            If strOrderBy <> "" Then strOrderBy = strOrderBy & ","
            ' Sorting by category code first keeps each category's rows together, and the subtotal
            ' break below depends on that adjacency.
            strOrderBy = strOrderBy & " a.상품분류코드"

            If strOrderBy <> "" Then strOrderBy = strOrderBy & ","
            strOrderBy = strOrderBy & " a.상품제조사"
            If strOrderBy <> "" Then strOrderBy = strOrderBy & ","
            strOrderBy = strOrderBy & " a.상품명"

            ' The site condition is true for any 사업장코드, so ORDER BY is appended in both
            ' single-site and all-site modes.
            If strOrderBy <> "" And (검색조건.사업장코드 <> "" Or 검색조건.사업장코드 = "") Then
                strSQL = strSQL & " ORDER BY " & strOrderBy
            End If

            cmd.CommandText = strSQL

            If sb1 IsNot Nothing Then
                sb1.Text = "검색중..."
                ' DoEvents lets the status text repaint before the blocking Fill.
                Application.DoEvents()
            End If

            dt.Clear()
            da.SelectCommand = cmd
            da.Fill(dt)
            ' The progress bar is shown only after the query returns, because the loop below is
            ' what drives it.
            If sb1 IsNot Nothing Then
                sb1.Text = ""
                progress1.Show()
                Application.DoEvents()
            End If

            검색조건.n자료개수 = dt.Rows.Count

            Dim sFieldList() As String
            ' sFieldList maps each spread column index to a result column name. The Case Else
            ' branch and the quantity and amount cases read drow through it.
            sFieldList = strFieldList_매입매출집계표_통합

            ' The sentinel never equals a real category code, so the first row always starts a
            ' group. The check at the next break test stops a subtotal from being emitted before
            ' any rows.
            Dim strOld분류코드 As String = "strOld분류코드"
            ' These per-category running sums are filled only when 분류별집계 is set and are reset at
            ' each category change.
            Dim d2매입수량합계 As Double = 0
            Dim d2매입금액합계 As Double = 0

            Dim d2매출수량합계 As Double = 0
            Dim d2매출금액합계 As Double = 0
            Dim d2매출금액합계2 As Double = 0
            Dim d2매출원가합계 As Double = 0
            Dim d2매출원가합계2 As Double = 0
            Dim d2매출손익합계 As Double = 0
            Dim d2매출손익합계2 As Double = 0

            Dim d매출원가율D As Double
            d매출원가율D = 0

            Dim d2부가세율D As Double
            d2부가세율D = g_작업환경.d부가세율
            ' The VAT percent becomes a multiplier: for example, 10 gives (10 + 100) / 100 = 1.1.
            d2부가세율D = (d2부가세율D + 100) / 100

            Dim nRowPos As Integer
            ' nRowPos is the next row to insert and advances for both product rows and subtotal
            ' rows.
            nRowPos = 0

            For dc = 0 To dt.Rows.Count - 1

                drow = dt.Rows(dc)


                If sb1 IsNot Nothing Then
                    ' The bar is updated only when the percent rounds to a multiple of 10; for
                    ' example, with 200 rows, dc = 20 gives 10.
                    If CInt(dc / dt.Rows.Count * 100) Mod 10 = 0 Then
                        progress1.Value = CInt(dc / dt.Rows.Count * 100)
                        Application.DoEvents()
                    End If
                End If


                If 검색조건.b분류별집계 Then
                    ' A change of 상품분류코드 closes the previous group: its subtotal row is written at
                    ' nRowPos, then the sums restart for the new code.
                    If strOld분류코드 <> cls공통.checknull(drow("상품분류코드"), "S") Then
                        If strOld분류코드 <> "strOld분류코드" Then
                            With spread.ActiveSheet
                                .AddRows(nRowPos, 1)
                                .Rows(nRowPos).BackColor = Color.Linen
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.상품명).Text = "분류 소계"
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매입수량).Text = cls작업환경.format_internal_qty(d2매입수량합계)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매입금액).Text = cls작업환경.format_internal(d2매입금액합계)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출수량).Text = cls작업환경.format_internal_qty(d2매출수량합계)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출금액).Text = cls작업환경.format_internal(d2매출금액합계)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출원가).Text = cls작업환경.format_internal(d2매출원가합계)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익).Text = cls작업환경.format_internal(d2매출손익합계)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익세액미포함).Text = cls작업환경.format_internal(d2매출손익합계2)   'Ver 2.2.1.3

                                ' The ratio is profit over the absolute cost, times 100, falling
                                ' back to 100 when cost is 0. For example, profit 550 and cost
                                ' 1100 give 50.
                                If d2매출원가합계 <> 0 Then
                                    d매출원가율D = d2매출손익합계 / Math.Abs(d2매출원가합계)
                                    d매출원가율D = 100 * d매출원가율D
                                Else
                                    d매출원가율D = 100
                                End If
                                d매출원가율D = cls작업환경.round_internal(d매출원가율D, 2)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익율).Text = d매출원가율D

                                'Ver 2.2.1.3 , 세액미포합 로직 반영
                                If d2매출원가합계2 <> 0 Then
                                    d매출원가율D = d2매출손익합계2 / Math.Abs(d2매출원가합계2)
                                    d매출원가율D = 100 * d매출원가율D
                                Else
                                    d매출원가율D = 100
                                End If
                                d매출원가율D = cls작업환경.round_internal(d매출원가율D, 2)
                                .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익율2).Text = d매출원가율D

                                nRowPos = nRowPos + 1
                            End With
                        End If
                        ' The new code and zeroed sums take effect before the current row is
                        ' added, so the current row counts toward its own group.
                        strOld분류코드 = cls공통.checknull(drow("상품분류코드"), "S")
                        d2매입수량합계 = 0
                        d2매입금액합계 = 0
                        d2매출수량합계 = 0
                        d2매출금액합계 = 0
                        d2매출금액합계2 = 0
                        d2매출원가합계 = 0
                        d2매출원가합계2 = 0
                        d2매출손익합계 = 0
                        d2매출손익합계2 = 0
                    End If
                End If

                ' One sheet row is inserted per result row, and every column is filled by the Do
                ' loop from index 0 up to COUNT - 1.
                spread.ActiveSheet.AddRows(nRowPos, 1)

                Dim d As Double = 0

                Dim column As Integer = 0
                Do
                    Dim sTemp1 As String = ""

                    Select Case column
                        Case COL_LIST_매입매출집계표_통합.매입수량 '매입수량
                            d = CDbl(cls공통.checknull(drow(sFieldList(column)), "D"))
                            If 검색조건.b분류별집계 Then
                                d2매입수량합계 = d2매입수량합계 + d
                            End If
                            sTemp1 = cls작업환경.format_internal_qty(d)
                        Case COL_LIST_매입매출집계표_통합.평균매입단가 '매입단가
                            ' The average purchase price is the tax-inclusive 매입금액 divided by 매입수량
                            ' from the same row.
                            sTemp1 = cls작업환경.format_internal_price(CDbl(cls공통.checknull(drow("매입금액"), "D")) / CDbl(cls공통.checknull(drow("매입수량"), "D")))
                        Case COL_LIST_매입매출집계표_통합.매입금액 '매입금액
                            d = CDbl(cls공통.checknull(drow(sFieldList(column)), "D"))
                            If 검색조건.b분류별집계 Then
                                d2매입금액합계 = d2매입금액합계 + d
                            End If

                            검색조건.매입금액합계 = 검색조건.매입금액합계 + d

                            sTemp1 = cls작업환경.format_internal(d)
                        Case COL_LIST_매입매출집계표_통합.매출수량 '매출수량
                            d = CDbl(cls공통.checknull(drow(sFieldList(column)), "D"))
                            If 검색조건.b분류별집계 Then
                                d2매출수량합계 = d2매출수량합계 + d
                            End If
                            sTemp1 = cls작업환경.format_internal_qty(d)
                        Case COL_LIST_매입매출집계표_통합.평균매출단가 '매출단가
                            sTemp1 = cls작업환경.format_internal_price(CDbl(cls공통.checknull(drow("매출금액"), "D")) / CDbl(cls공통.checknull(drow("매출수량"), "D")))
                        Case COL_LIST_매입매출집계표_통합.매출금액 '매출금액
                            d = CDbl(cls공통.checknull(drow(sFieldList(column)), "D"))
                            If 검색조건.b분류별집계 Then
                                d2매출금액합계 = d2매출금액합계 + d
                            End If
                            검색조건.매출금액합계 = 검색조건.매출금액합계 + d
                            sTemp1 = cls작업환경.format_internal(d)

                            ' The AS amount is totalled inside the 매출금액 case, so it is counted
                            ' once per row.
                            d = CDbl(cls공통.checknull(drow("AS선출고금액"), "D"))
                            검색조건.AS선출고합계 = 검색조건.AS선출고합계 + d
                        Case COL_LIST_매입매출집계표_통합.매출원가 '매출원가 , 2014 01 14, 손익계산은, 매출원가 *1.1
                            ' The displayed cost is the VAT-exclusive cost grossed up by the VAT
                            ' multiplier, not the SQL 매출원가 column; for example, 1000 × 1.1 gives
                            ' 1100.
                            d = CDbl(cls공통.checknull(drow("매출원가세액미포함"), "D")) * d2부가세율D
                            sTemp1 = cls작업환경.format_internal(d)
                            If 검색조건.b분류별집계 Then
                                d2매출원가합계 = d2매출원가합계 + d
                            End If
                            검색조건.매출원가합계 = 검색조건.매출원가합계 + d
                        Case COL_LIST_매입매출집계표_통합.매출이익    '매출손익
                            '2014 01 14, 손익계산은, 매출원가 *1.1
                            Dim d2매출금액 = CDbl(cls공통.checknull(drow("매출금액"), "D"))
                            Dim d2매출원가세액미포함 = CDbl(cls공통.checknull(drow("매출원가세액미포함"), "D")) * d2부가세율D

                            ' Profit compares tax-inclusive sales with the grossed-up cost; for
                            ' example, 1650 − 1000 × 1.1 gives 550.
                            d = d2매출금액 - d2매출원가세액미포함



                            If 검색조건.b분류별집계 Then
                                d2매출손익합계 = d2매출손익합계 + d
                            End If

                            검색조건.매출손익합계 = 검색조건.매출손익합계 + d

                            sTemp1 = cls작업환경.format_internal(d)
                            ' Negative profit is shown in blue.
                            If d < 0 Then
                                spread.ActiveSheet.Cells(nRowPos, column).ForeColor = Color.Blue
                            End If
                        Case COL_LIST_매입매출집계표_통합.매출이익율 '매출원가율
                            '2014 01.14 매출원가 * 1.1
                            Dim d2매출금액 = CDbl(cls공통.checknull(drow("매출금액"), "D"))
                            ' This uses the same grossed-up cost as the 매출원가 column, so the rate
                            ' matches the 매출이익 figure; for example, 550 / 1100 × 100 gives 50.
                            Dim d2매출원가 = CDbl(cls공통.checknull(drow("매출원가세액미포함"), "D")) * d2부가세율D

                            d = d2매출금액 - d2매출원가

                            If d2매출원가 <> 0 Then
                                d = d / Math.Abs(d2매출원가)
                                d = 100 * d
                                d = cls작업환경.round_internal(d)
                            Else
                                d = 100
                            End If

                            sTemp1 = cls작업환경.format_internal(d, 2)

                        ' This column compares the VAT-exclusive supply value with the
                        ' VAT-exclusive cost; for example, 1500 − 1000 gives 500. Its branch is
                        ' also the only place where 매출금액합계2, 매출원가합계2 and 매출손익합계2 are accumulated.
                        Case COL_LIST_매입매출집계표_통합.매출이익세액미포함 '매출금액2
                            d = CDbl(cls공통.checknull(drow("매출금액세액미포함"), "D")) '매출금액세액미포함
                            If 검색조건.b분류별집계 Then
                                d2매출금액합계2 = d2매출금액합계2 + d
                            End If

                            검색조건.매출금액합계2 = 검색조건.매출금액합계2 + d

                            Dim d2매출원가 = CDbl(cls공통.checknull(drow("매출원가세액미포함"), "D")) '매출원가 세액 미포함
                            If 검색조건.b분류별집계 Then
                                d2매출원가합계2 = d2매출원가합계2 + d2매출원가
                            End If

                            검색조건.매출원가합계2 = 검색조건.매출원가합계2 + d2매출원가

                            d = d - d2매출원가
                            If 검색조건.b분류별집계 Then
                                d2매출손익합계2 = d2매출손익합계2 + d
                            End If

                            검색조건.매출손익합계2 = 검색조건.매출손익합계2 + d

                            sTemp1 = cls작업환경.format_internal(d)
                            If d < 0 Then
                                spread.ActiveSheet.Cells(nRowPos, column).ForeColor = Color.Blue
                            End If

                        Case COL_LIST_매입매출집계표_통합.매출이익율2 '매출원가율2
                            Dim d매출금액 As Double = CDbl(cls공통.checknull(drow("매출금액세액미포함"), "D"))
                            Dim d매출원가 As Double = CDbl(cls공통.checknull(drow("매출원가세액미포함"), "D"))

                            ' This is the same rate formula, applied to the VAT-exclusive figures;
                            ' for example, 500 / 1000 × 100 gives 50.
                            d = d매출금액 - d매출원가

                            If d매출원가 <> 0 Then
                                d = d / Math.Abs(d매출원가)
                                d = 100 * d
                                d = cls작업환경.round_internal(d)
                            Else
                                d = 100
                            End If

                            sTemp1 = cls작업환경.format_internal(d, 2)

                        ' The 비고 column is left as empty text.
                        Case COL_LIST_매입매출집계표_통합.비고
                            '비고 2014 01.14, 노출되던 것 비고 란 삭제

                        Case Else
                            ' Any other column is copied as text from the result column named in
                            ' sFieldList, and a column with no mapped name stays blank.
                            d = 0
                            If sFieldList(column) <> "" Then
                                sTemp1 = cls공통.checknull(drow(sFieldList(column)), "S")
                            End If
                    End Select
                    ' Every column is written, even when sTemp1 is empty, so each cell of the
                    ' inserted row is set.
                    spread.ActiveSheet.Cells(nRowPos, column).Text = sTemp1


                    column = column + 1
                    If column >= COL_LIST_매입매출집계표_통합.COUNT Then Exit Do
                Loop


                nRowPos = nRowPos + 1
            Next


            ' This closes the last category, which no following code change can trigger. The sums
            ' are non-zero only when 분류별집계 is on, and a final group whose four sums are all zero
            ' gets no subtotal row.
            If d2매입수량합계 <> 0 Or d2매입금액합계 <> 0 Or d2매출수량합계 <> 0 Or d2매출금액합계 <> 0 Then
                With spread.ActiveSheet
                    .AddRows(nRowPos, 1)
                    .Rows(nRowPos).BackColor = Color.Linen
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.상품명).Text = "분류 소계"
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매입수량).Text = cls작업환경.format_internal_qty(d2매입수량합계)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매입금액).Text = cls작업환경.format_internal(d2매입금액합계)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출수량).Text = cls작업환경.format_internal_qty(d2매출수량합계)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출금액).Text = cls작업환경.format_internal(d2매출금액합계)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출원가).Text = cls작업환경.format_internal(d2매출원가합계)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익).Text = cls작업환경.format_internal(d2매출손익합계)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익세액미포함).Text = cls작업환경.format_internal(d2매출손익합계2)  'Ver 2.2.1.3


                    If d2매출원가합계 <> 0 Then
                        d매출원가율D = d2매출손익합계 / Math.Abs(d2매출원가합계)
                        d매출원가율D = 100 * d매출원가율D
                    Else
                        d매출원가율D = 100
                    End If
                    d매출원가율D = cls작업환경.round_internal(d매출원가율D, 2)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익율).Text = d매출원가율D


                    If d2매출원가합계2 <> 0 Then
                        d매출원가율D = d2매출손익합계2 / Math.Abs(d2매출원가합계2)
                        d매출원가율D = 100 * d매출원가율D
                    Else
                        d매출원가율D = 100
                    End If
                    d매출원가율D = cls작업환경.round_internal(d매출원가율D, 2)
                    .Cells(nRowPos, COL_LIST_매입매출집계표_통합.매출이익율2).Text = d매출원가율D

                    nRowPos = nRowPos + 1
                End With
            End If

            ' After this, 매출원가합계 and 매출손익합계 are overwritten with the VAT-exclusive totals times
            ' the multiplier, so the per-row sums added above are discarded; for example, 매출손익합계2
            ' of 500 becomes 550.
            dt.Clear()

            검색조건.매출원가합계 = cls작업환경.round_internal(검색조건.매출원가합계2 * d2부가세율D)
            검색조건.매출손익합계 = cls작업환경.round_internal(검색조건.매출손익합계2 * d2부가세율D)

            If sb1 IsNot Nothing Then
                progress1.Visible = False
            End If

        Catch ex As Exception
            ' Any exception in the query or fill is shown in full and the method returns False.
            ' The rows written so far stay in the sheet.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            bReturn = False
        End Try

' proc_exit is reached both after normal completion and from the early GoTo.
proc_exit:

        ' The search parameters added above are cleared so they do not stay on the command after
        ' resetodbcCmd.
        If cmd IsNot Nothing Then cmd.Parameters.Clear()
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        ' The status bar is refreshed so the cleared text and hidden progress bar are repainted.
        If sb1 IsNot Nothing Then sb1.Refresh()
        Return bReturn

    End Function

End Class
