' Fills a FarPoint spread sheet with one customer's account ledger for a date range. It first
' reads the opening balance, then runs a single ODBC query over ledger rows joined to their slip
' headers (and, when a search term is given, to line items and product data). It writes one sheet
' row per ledger record and inserts day and month subtotal rows whenever the date changes. Three
' cls누계금액 accumulators (day, month and running) receive each row's amounts. With 품목포함 set, a
' second query per product slip appends that slip's line items and adds their quantities to the
' same accumulators. The sheet ends with a running-total row and a block of summary rows, and the
' running total and row count are copied back into the search-condition object.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Partial Public Class cls거래처원장

    ''' <summary>
    ''' Returns True when the sheet was filled, and False when the opening balance could not be read
    ''' or any exception was caught. n건수 receives the number of ledger records shown, which excludes
    ''' subtotal, item and summary rows. strFieldsArray maps each sheet column index to the field it
    ''' displays, and COL_COUNT is how many of those columns are filled.
    ''' </summary>
    Public Function loadSpread거래처원장(ByRef spread거래처원장 As FarPoint.Win.Spread.FpSpread, _
                             ByVal strFieldsArray() As String, _
                             ByVal COL_COUNT As Integer, _
                             ByVal 검색조건 As cls거래처원장검색조건, _
                             ByRef n건수 As Integer, _
                             Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' b carries the result, and only the Catch block sets it to False. The early Exit Function
        ' below does not return b: it returns the Function's implicit return value, which VB
        ' defaults to False.
        Dim b As Boolean = True
        Dim con As OdbcCommand, rs As OdbcDataReader
        Dim con1 As OdbcCommand, rs1 As OdbcDataReader
        Dim da As New OdbcDataAdapter
        Dim rs_temp As System.Data.DataRow
        Dim ds As New DataSet
        Dim 금액 As Double, 표시금액 As Double
        Dim sql As String
        Dim 전표종류명 As String
        Dim sql_전표조건 As String
        Dim sql_전표검색어조건 As String
        Dim str필드명 As String
        Dim str거래일자 As String
        Dim import_from_전표 As String
        Dim 폐기 As String
        Dim buf As String

        ' Holds the amounts of the current ledger row only. It is re-initialised at the start of
        ' every row before its fields are filled, so a field the row's branch does not set stays
        ' at its initial value instead of carrying over from the previous row.
        Dim 작업누계금액 As cls누계금액 = New cls누계금액

        Dim 누계금액 As cls누계금액
        Dim 월계금액 As cls누계금액
        ' Opening balance as of the start date. It feeds the carry-forward row and is the starting
        ' point that the running total 누계금액 is copied from.
        Dim 이전잔액 As New cls누계금액
        Dim 일 As Integer, 월 As Integer

        누계금액 = New cls누계금액
        월계금액 = New cls누계금액

        Dim t As Integer
        Dim r As Integer

        ' Day accumulator. It is reset after each day subtotal row is written, so each day row
        ' shows only that day's ledger rows and item quantities.
        Dim 일계금액 As New cls누계금액

        검색조건.init()

        전표종류명 = "대"

        Try

            이전잔액.init()
            ' If the opening balance cannot be read, the method leaves before the sheet is
            ' cleared, so the caller's previous sheet contents stay in place and the call returns
            ' False.
            If get이월잔액(검색조건.거래처코드, 검색조건.시작일자, 이전잔액) = False Then
                Exit Function
            End If
            이전잔액.calc잔액()


            누계금액.init()
            누계금액.copyFrom(이전잔액)
            검색조건.누계.copyFrom(누계금액)

            폐기 = "N"
            ' Selects either discarded rows ('Y') or active rows ('N'). A single call never shows
            ' both.
            If b폐기여부 = True Then
                폐기 = "Y"
            End If

            ' Empties the sheet. From here on, t is always the index of the next free sheet row,
            ' and every row is inserted with AddRows at t.
            spread거래처원장.ActiveSheet.RowCount = 0

            ' con carries both the main ledger query and the later per-slip item queries. con1 is
            ' only prepared here and reset at the end.
            Call DatabaseManager.setodbcCmd(con, rs)
            Call DatabaseManager.setodbcCmd(con1, rs1)

            '원장정보 select문 생성
            sql_전표조건 = ""
            ' 원장 where절 생성
            If 검색조건.거래처코드 <> "" Then
                ' Each condition gets a leading " and " only when something precedes it, so the
                ' pieces join into one valid WHERE clause in any combination.
                If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
                sql_전표조건 = sql_전표조건 & " 원장.거래처코드=?"
                ' ODBC binds ? placeholders by position, not by the @ name. Parameters must
                ' therefore be added in the order their ? appear in the final SQL. 거래처코드 and 전표종류
                ' sit in the inner subquery, which comes before the search-term placeholders of
                ' the outer WHERE, so adding them first keeps the order right.
                con.Parameters.AddWithValue("@거래처코드", 검색조건.거래처코드)
            End If

            If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
            ' This clause is added unconditionally, so the WHERE always contains at least this
            ' data-kind restriction and the 폐기여부 condition.
            sql_전표조건 = sql_전표조건 & " (원장.자료종류='0'" & " OR 원장.자료종류=" & cls자료종류.get잔액확인여부() & ")"

            ' 원장 기간조건 추가
            If 검색조건.시작일자.Year <> 1 Then
                If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
                ' A Year of 1 is DateTime's default value and is read as "no bound". The date is
                ' embedded as text in the current culture's short date format between DATE_QT
                ' delimiters, so it adds no entry to Parameters and does not disturb the
                ' placeholder order.
                sql_전표조건 = sql_전표조건 & " 원장.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            If 검색조건.종료일자.Year <> 1 Then
                If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
                sql_전표조건 = sql_전표조건 & " 원장.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
            End If
            ' An empty 전표종류 or "0" applies no slip-type filter. Any other value must match
            ' exactly.
            If 검색조건.전표종류 <> "" And 검색조건.전표종류 <> "0" Then
                If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
                sql_전표조건 = sql_전표조건 & " 원장.전표종류=?"
                con.Parameters.AddWithValue("@전표종류", 검색조건.전표종류)
            End If
            'AS 포함/미포함
            If 검색조건.bAS내역포함 = False Then
                ' When AS records are excluded, the four AS slip types are filtered out by literal
                ' comparisons, not by parameters.
                If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
                sql_전표조건 = sql_전표조건 & " (원장.전표종류 <>'" & cls전표종류.AS입고 & "'"
                sql_전표조건 = sql_전표조건 & "    AND 원장.전표종류 <>'" & cls전표종류.AS출고 & "'"
                sql_전표조건 = sql_전표조건 & "    AND 원장.전표종류 <>'" & cls전표종류.AS교체 & "'"
                sql_전표조건 = sql_전표조건 & "    AND 원장.전표종류 <>'" & cls전표종류.AS선출고 & "'"
                sql_전표조건 = sql_전표조건 & " )"
            End If
            '카드외상매출 입금분 제외
            If 검색조건.b카드매출입금표시 = False Then
                If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
                ' Drops deposit rows that carry a card-sale credit amount, so card settlements do
                ' not appear as ordinary deposits unless 카드매출입금표시 is set.
                sql_전표조건 = sql_전표조건 & " NOT (원장.전표종류='" & cls전표종류.입금 & "' AND 원장.카드외상매출대변 <> 0)"
            End If
            If sql_전표조건 <> "" Then sql_전표조건 = sql_전표조건 & " and "
            sql_전표조건 = sql_전표조건 & " 원장.폐기여부='" & 폐기 & "'"

            If sql_전표조건 <> "" Then
                ' The filtered ledger query becomes a subquery that the outer SELECT aliases again
                ' as 원장, so all filters apply before any join can multiply rows.
                sql_전표조건 = "SELECT * FROM " & TBLNAME_거래처원장 & " 원장 WHERE " & sql_전표조건
            Else
                sql_전표조건 = "SELECT * FROM " & TBLNAME_거래처원장 & " 원장"
            End If


            sql_전표검색어조건 = ""
            ' The search term is matched as '%term%' with LIKE against the slip memo, the slip
            ' note, the item's product code and each product-master column whose mapped name is
            ' configured. Each LIKE needs its own parameter because a positional ? cannot be
            ' reused, and all tests are ORed inside one parenthesised group.
            If 검색조건.검색어 <> "" Then
                If sql_전표검색어조건 <> "" Then sql_전표검색어조건 = sql_전표검색어조건 & " and "
                sql_전표검색어조건 = sql_전표검색어조건 & "("
                sql_전표검색어조건 = sql_전표검색어조건 & " 전표.적요 LIKE ?"
                con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                sql_전표검색어조건 = sql_전표검색어조건 & " OR 전표.비고 LIKE ?"
                con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")

                sql_전표검색어조건 = sql_전표검색어조건 & " OR 입출.상품코드 LIKE ?"
                con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")

                With Common.g_작업환경.m_cls상품마스터_필드정보

                    ' The category name is searched only when the product master maps a
                    ' category-code column and the category table maps both its code and name.
                    ' That is a subset of the condition that creates the 분류 join below, so the
                    ' alias exists whenever it is referenced.
                    If .상품분류코드 <> "" Then
                        sql_전표검색어조건 = sql_전표검색어조건 & " OR 상품." & .상품분류코드 & " LIKE ?"
                        con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                        With Common.g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                sql_전표검색어조건 = sql_전표검색어조건 & " OR 분류." & .분류명 & " LIKE ?"
                                con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                            End If
                        End With
                    End If
                    If .상품제조사 <> "" Then
                        sql_전표검색어조건 = sql_전표검색어조건 & " OR 상품." & .상품제조사 & " LIKE ?"
                        con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품모델명 <> "" Then
                        sql_전표검색어조건 = sql_전표검색어조건 & " OR 상품." & .상품모델명 & " LIKE ?"
                        con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품명 <> "" Then
                        sql_전표검색어조건 = sql_전표검색어조건 & " OR 상품." & .상품명 & " LIKE ?"
                        con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품규격 <> "" Then
                        sql_전표검색어조건 = sql_전표검색어조건 & " OR 상품." & .상품규격 & " LIKE ?"
                        con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품검색키워드 <> "" Then
                        sql_전표검색어조건 = sql_전표검색어조건 & " OR 상품." & .상품검색키워드 & " LIKE ?"
                        con.Parameters.AddWithValue("@검색어", "%" & 검색조건.검색어 & "%")
                    End If

                End With
                sql_전표검색어조건 = sql_전표검색어조건 & ")"
            End If
            If sql_전표검색어조건 <> "" Then
                ' The WHERE keyword is added once, after all OR terms are assembled, and only when
                ' a search term exists.
                sql_전표검색어조건 = " where " & sql_전표검색어조건
            End If


            With Common.g_작업환경.m_cls상품마스터_필드정보

                ' The search clause is held back and appended after all joins, because it
                ' references the aliases 입출, 상품 and 분류, which exist only once those joins are in
                ' the statement.
                import_from_전표 = sql_전표검색어조건
                sql = "select "
                If 검색조건.검색어 <> "" Then
                    ' The line-item join repeats a ledger row once per matching item, so DISTINCT
                    ' collapses the copies. For example, a slip with three matching items would
                    ' otherwise yield three identical ledger rows.
                    sql = sql & " distinct"
                End If

                'AS선출고 코드 추가
                sql = sql & " 원장.*, 전표.공급가액, 전표.부가세, 전표.합계금액, 전표.적요, 전표.비고 as 전표비고"
                ' Slip-header columns are pulled alongside every ledger column. The header note is
                ' renamed 전표비고, the name the memo column reads below.
                sql = sql & ", 전표.이전거래일자, 전표.이전전표번호, 전표.이전전표종류"
                sql = sql & ", 전표.운반비, 전표.외상금액, 전표.현금금액, 전표.은행금액, 전표.카드금액, 전표.어음금액"
                sql = sql & ", 전표.창고번호, 창고.창고명"
                sql = sql & " from (" & sql_전표조건 & ") 원장"
                sql = sql & " inner join " & cls전표.TBLNAME_전표 & " as 전표"
                ' The inner join keeps only ledger rows whose slip header with the same date and
                ' number is not discarded. The left join to the warehouse keeps rows without a
                ' warehouse and gives them a null 창고명.
                sql = sql & "       on (원장.거래일자=전표.거래일자 AND 원장.전표번호=전표.전표번호 AND 전표.폐기여부='N')"
                sql = sql & " left join " & cls창고정보.TBLNAME_창고정보 & " 창고"
                sql = sql & "        on 전표.창고번호=창고.창고번호"

                '       with전표 where절 생성
                '       with전표 from절 생성
                If 검색조건.검색어 <> "" Then
                    sql = sql & " left join " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                    ' Line items are joined only when searching, and only rows with 자료종류 '0' are
                    ' matched.
                    sql = sql & "       on (입출.자료종류='0' and 원장.거래일자=입출.거래일자 and 원장.전표번호=입출.전표번호)"

                    '       상품 테이블 조인
                    sql = sql & " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품"
                    ' The product table's code column name comes from configuration, so the join
                    ' works with a mapped product master.
                    sql = sql & "       on (입출.상품코드=상품." & .상품코드 & ")"

                    '       상품분류 테이블 조인
                    If .상품분류코드 <> "" Then
                        str필드명 = .상품분류코드
                        With Common.g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" Then
                                sql = sql & " left join " & cls상품분류.TBLNAME_상품분류 & " as 분류"
                                sql = sql & "    on 상품." & str필드명 & "=분류." & .분류코드
                            End If
                        End With
                    End If
                End If

                ' Rows arrive ordered by 자료종류, then 거래일자, then 전표번호. The subtotal logic below
                ' compares each row only with the one before it.
                sql = sql & import_from_전표
                'AS선출고 코드 추가
                sql = sql & " order by 원장.자료종류, 원장.거래일자, 원장.전표번호"

            End With


            con.CommandText = sql

            ds.Clear()

            da.SelectCommand = con
            ' Fill loads the whole result into table "1" before any sheet row is written, so con
            ' is free to be reused for the per-slip item queries inside the loop.
            da.Fill(ds, "1")

            일계금액.init()
            월계금액.init()
            ' n건수 counts ledger records only. t tracks sheet rows, which also include
            ' carry-forward, subtotal, item and summary rows.
            n건수 = 0
            t = 0

            Dim 거래일자 As DateTime

            Dim sql_1 As String

            Dim irow As Integer

            Dim k As String
            Dim v As String
            Dim buf2 As String
            'AS선출고 코드 추가
            Dim buf3 As String

            Dim 이전행일 As Integer
            Dim 이전행월 As Integer
            Dim 전표번호 As Integer
            Dim 계정코드 As String
            Dim 자료종류 As String


            Dim dbl합계금액 As Double
            Dim dbl공급가액 As Double
            Dim dbl부가세 As Double
            Dim dbl운반비 As Double
            Dim dbl외상금액 As Double


            Dim dbl수량 As Double

            ' With no rows, the loop and the closing subtotals are skipped, and the carry-forward
            ' row is written further down on its own.
            If ds.Tables("1").Rows.Count > 0 Then
                For r = 0 To ds.Tables("1").Rows.Count - 1

                    rs_temp = ds.Tables("1").Rows.Item(r)

                    n건수 = n건수 + 1
                    ' The row for this record is inserted before the subtotal checks. A subtotal
                    ' branch writes into this pre-inserted row and then inserts a fresh one, so
                    ' the ledger record always lands at the current t.
                    spread거래처원장.ActiveSheet.AddRows(t, 1)

                    거래일자 = DateTime.Parse(cls공통.checknull(rs_temp("거래일자"), "S"))
                    ' Kept as text because the per-slip item query embeds it directly.
                    str거래일자 = 거래일자.ToShortDateString
                    이전행월 = 거래일자.Month
                    이전행일 = 거래일자.Day
                    전표번호 = CInt(cls공통.checknull(rs_temp("전표번호"), "N"))
                    전표종류명 = cls공통.checknull(rs_temp("전표종류"), "S")
                    계정코드 = cls공통.checknull(rs_temp("계정코드"), "S")
                    자료종류 = cls공통.checknull(rs_temp("자료종류"), "S")

                    ' t is 0 only for the first record. The carry-forward row is written from 이전잔액
                    ' (column 23 is sales balance minus purchase balance, e.g. 500,000 - 200,000 =
                    ' 300,000). 일 and 월 are then set to the first record's date so no subtotal
                    ' fires before any real row.
                    If t = 0 Then
                        spread거래처원장.ActiveSheet.Rows(t).ForeColor = myCOLOR.FCOLOR_이월

                        spread거래처원장.ActiveSheet.SetValue(t, 0, "")
                        spread거래처원장.ActiveSheet.SetValue(t, 1, "0")
                        spread거래처원장.ActiveSheet.SetValue(t, 3, "")
                        spread거래처원장.ActiveSheet.SetValue(t, 5, "전일 이월잔액")

                        spread거래처원장.ActiveSheet.Cells(t, 16).Text = cls작업환경.format_internal(이전잔액.외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(t, 19).Text = cls작업환경.format_internal(이전잔액.카드외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(t, 22).Text = cls작업환경.format_internal(이전잔액.외상매입잔액)
                        spread거래처원장.ActiveSheet.Cells(t, 23).Text = cls작업환경.format_internal(이전잔액.외상매출잔액 - 이전잔액.외상매입잔액)

                        spread거래처원장.ActiveSheet.SetValue(t, 26, "0")
                        ' Column 27 receives a row-kind code: "1" here for carry-forward, "4" for
                        ' day subtotals, "5" for month subtotals, "3" for item lines, "6" for the
                        ' running total and "7" for summary rows.
                        spread거래처원장.ActiveSheet.SetValue(t, 27, "1")

                        t = t + 1
                        spread거래처원장.ActiveSheet.AddRows(t, 1)


                        일계금액.init()
                        월계금액.init()

                        일 = 이전행일
                        월 = 이전행월

                    End If

                    ' Subtotals are written before the current row's amounts are added, so the day
                    ' total covers only the previous day's rows. The break compares day-of-month
                    ' and month numbers.
                    If 검색조건.b일계표시 And (일 <> 이전행일 Or 월 <> 이전행월) Then

                        spread거래처원장.ActiveSheet.Rows(t).BackColor = myCOLOR.COLOR_일계

                        spread거래처원장.ActiveSheet.SetValue(t, 0, "")
                        spread거래처원장.ActiveSheet.SetValue(t, 1, "0")
                        spread거래처원장.ActiveSheet.SetValue(t, 3, "")
                        spread거래처원장.ActiveSheet.SetValue(t, 5, "일계")

                        ' Quantity is purchased minus sold, e.g. 10 bought and 3 sold shows 7.
                        ' Column 23 is debits minus credits of both accounts, e.g. debits 120,000
                        ' and credits 50,000 + 30,000 give 40,000.
                        spread거래처원장.ActiveSheet.Cells(t, 7).Text = cls작업환경.format_internal_qty(일계금액.매입수량 - 일계금액.매출수량)

                        spread거래처원장.ActiveSheet.Cells(t, 11).Text = ""
                        spread거래처원장.ActiveSheet.Cells(t, 12).Text = cls작업환경.format_internal(일계금액.외상매출차변 + 일계금액.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(t, 13).Text = cls작업환경.format_internal(일계금액.외상매출대변 + 일계금액.외상매입대변)
                        spread거래처원장.ActiveSheet.Cells(t, 14).Text = cls작업환경.format_internal(일계금액.외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(t, 15).Text = cls작업환경.format_internal(일계금액.외상매출대변)

                        spread거래처원장.ActiveSheet.Cells(t, 16).Text = cls작업환경.format_internal(일계금액.외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(t, 17).Text = cls작업환경.format_internal(일계금액.카드외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(t, 18).Text = cls작업환경.format_internal(일계금액.카드외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(t, 19).Text = cls작업환경.format_internal(일계금액.카드외상매출잔액)


                        spread거래처원장.ActiveSheet.Cells(t, 20).Text = cls작업환경.format_internal(일계금액.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(t, 21).Text = cls작업환경.format_internal(일계금액.외상매입대변)
                        spread거래처원장.ActiveSheet.Cells(t, 22).Text = cls작업환경.format_internal(일계금액.외상매입잔액)
                        spread거래처원장.ActiveSheet.Cells(t, 23).Text = cls작업환경.format_internal(일계금액.외상매출차변 + 일계금액.외상매입차변 - (일계금액.외상매출대변 + 일계금액.외상매입대변))

                        spread거래처원장.ActiveSheet.SetValue(t, 26, "0")
                        spread거래처원장.ActiveSheet.SetValue(t, 27, "4")

                        t = t + 1
                        spread거래처원장.ActiveSheet.AddRows(t, 1)

                        일 = 이전행일
                        일계금액.init()

                    End If

                    ' Month subtotals compare only the month number and run after the day check,
                    ' so on a month change the day row comes first. For example, 3/31 followed by
                    ' 4/2 writes the 3/31 day row, then the March month row.
                    If 검색조건.b월계표시 And 월 <> 이전행월 Then
                        spread거래처원장.ActiveSheet.Rows(t).BackColor = myCOLOR.COLOR_월계

                        spread거래처원장.ActiveSheet.SetValue(t, 0, "")
                        spread거래처원장.ActiveSheet.SetValue(t, 1, "0")
                        spread거래처원장.ActiveSheet.SetValue(t, 3, "")
                        spread거래처원장.ActiveSheet.SetValue(t, 5, "월계")

                        spread거래처원장.ActiveSheet.Cells(t, 7).Text = cls작업환경.format_internal_qty(월계금액.매입수량 - 월계금액.매출수량)

                        spread거래처원장.ActiveSheet.Cells(t, 11).Text = ""
                        spread거래처원장.ActiveSheet.Cells(t, 12).Text = cls작업환경.format_internal(월계금액.외상매출차변 + 월계금액.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(t, 13).Text = cls작업환경.format_internal(월계금액.외상매출대변 + 월계금액.외상매입대변)
                        spread거래처원장.ActiveSheet.Cells(t, 14).Text = cls작업환경.format_internal(월계금액.외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(t, 15).Text = cls작업환경.format_internal(월계금액.외상매출대변)

                        spread거래처원장.ActiveSheet.Cells(t, 16).Text = cls작업환경.format_internal(월계금액.외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(t, 17).Text = cls작업환경.format_internal(월계금액.카드외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(t, 18).Text = cls작업환경.format_internal(월계금액.카드외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(t, 19).Text = cls작업환경.format_internal(월계금액.카드외상매출잔액)


                        spread거래처원장.ActiveSheet.Cells(t, 20).Text = cls작업환경.format_internal(월계금액.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(t, 21).Text = cls작업환경.format_internal(월계금액.외상매입대변)
                        spread거래처원장.ActiveSheet.Cells(t, 22).Text = cls작업환경.format_internal(월계금액.외상매입잔액)
                        spread거래처원장.ActiveSheet.Cells(t, 23).Text = cls작업환경.format_internal(월계금액.외상매출차변 + 월계금액.외상매입차변 - (월계금액.외상매출대변 + 월계금액.외상매입대변))

                        spread거래처원장.ActiveSheet.SetValue(t, 26, "0")
                        spread거래처원장.ActiveSheet.SetValue(t, 27, "5")

                        t = t + 1
                        spread거래처원장.ActiveSheet.AddRows(t, 1)
                        월 = 이전행월
                        월계금액.init()
                    End If

                    '금액 변수 초기화
                    작업누계금액.init()

                    ' The header total, freight and credit amounts decide the 거래금액 column value
                    ' (금액) and the settled amounts added to the payment totals.
                    dbl운반비 = CDbl(cls공통.checknull(rs_temp("운반비"), "D"))
                    dbl합계금액 = CDbl(cls공통.checknull(rs_temp("합계금액"), "D"))
                    dbl외상금액 = CDbl(cls공통.checknull(rs_temp("외상금액"), "D"))

                    Select Case 전표종류명

                        ' Purchase-like types show the header total. The paid part is total minus
                        ' credit, e.g. 110,000 - 40,000 = 70,000 added to 합계출금액.
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.사업장입고

                            작업누계금액.매입 = dbl합계금액
                            금액 = 작업누계금액.매입

                            월계금액.합계매입금액 = 월계금액.합계매입금액 + 작업누계금액.매입
                            누계금액.합계매입금액 = 누계금액.합계매입금액 + 작업누계금액.매입

                            월계금액.합계출금액 = 월계금액.합계출금액 + (dbl합계금액 - dbl외상금액)

                            누계금액.합계출금액 = 누계금액.합계출금액 + (dbl합계금액 - dbl외상금액)

                        ' Sales-like types show total plus prepaid freight. The received part is
                        ' total + freight - credit, e.g. 100,000 + 5,000 - 30,000 = 75,000. AS출고
                        ' reaches the freight and received totals, but its inner Case adds nothing
                        ' to 합계매출금액.
                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.AS출고, cls전표종류.사업장출고

                            작업누계금액.매출 = dbl합계금액

                            '운반비(선불) 금액 포함
                            금액 = 작업누계금액.매출 + dbl운반비

                            Select Case 전표종류명
                                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.사업장출고

                                    월계금액.합계매출금액 = 월계금액.합계매출금액 + 작업누계금액.매출
                                    누계금액.합계매출금액 = 누계금액.합계매출금액 + 작업누계금액.매출

                                    If 전표종류명 = cls전표종류.AS선출고 Then

                                        월계금액.합계AS선출고금액 = 월계금액.합계AS선출고금액 + 작업누계금액.매출
                                        누계금액.합계AS선출고금액 = 누계금액.합계AS선출고금액 + 작업누계금액.매출

                                    End If

                                Case cls전표종류.AS출고

                            End Select


                            월계금액.합계운반비 = 월계금액.합계운반비 + dbl운반비
                            누계금액.합계운반비 = 누계금액.합계운반비 + dbl운반비

                            '운반비 포함
                            월계금액.합계입금액 = 월계금액.합계입금액 + (dbl합계금액 + dbl운반비 - dbl외상금액)

                            누계금액.합계입금액 = 누계금액.합계입금액 + (dbl합계금액 + dbl운반비 - dbl외상금액)

                        ' A deposit shows its header total but counts toward 합계입금액 only for the
                        ' 외상매출금 or 외상매입금 accounts.
                        Case cls전표종류.입금

                            금액 = dbl합계금액

                            Select Case 계정코드

                                Case cls계정코드.외상매출금, cls계정코드.외상매입금

                                    월계금액.합계입금액 = 월계금액.합계입금액 + 금액
                                    누계금액.합계입금액 = 누계금액.합계입금액 + 금액
                            End Select

                        Case cls전표종류.출금

                            금액 = dbl합계금액

                            Select Case 계정코드

                                Case cls계정코드.외상매출금, cls계정코드.외상매입금

                                    월계금액.합계출금액 = 월계금액.합계출금액 + 금액
                                    누계금액.합계출금액 = 누계금액.합계출금액 + 금액
                            End Select

                        ' A transfer shows the ledger's purchase plus sales amount and changes no
                        ' settlement total.
                        Case cls전표종류.대체
                            금액 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D")) + _
                                   CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))


                        ' Every other slip type shows an empty 거래금액, because the column prints
                        ' only nonzero values.
                        Case Else
                            금액 = 0
                    End Select


                    작업누계금액.외상매입차변 = CDbl(cls공통.checknull(rs_temp("외상매입차변"), "D"))
                    작업누계금액.외상매입대변 = CDbl(cls공통.checknull(rs_temp("외상매입대변"), "D"))
                    작업누계금액.외상매출차변 = CDbl(cls공통.checknull(rs_temp("외상매출차변"), "D"))
                    작업누계금액.외상매출대변 = CDbl(cls공통.checknull(rs_temp("외상매출대변"), "D"))
                    '카드외상매출 대체건 제외
                    If Not (전표종류명 = cls전표종류.대체 And 계정코드 = "미수") Then
                        작업누계금액.카드외상매출차변 = CDbl(cls공통.checknull(rs_temp("카드외상매출차변"), "D"))
                        작업누계금액.카드외상매출대변 = CDbl(cls공통.checknull(rs_temp("카드외상매출대변"), "D"))
                    End If

                    ' For these accounts, the ledger's 매입금액 is taken as the debit and 매출금액 as the
                    ' credit. Short- and long-term loans share one pair of fields, and so do
                    ' short- and long-term borrowings.
                    If 계정코드 = CStr(cls계정코드.선수금) Then
                        작업누계금액.선수금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.선수금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    ElseIf 계정코드 = CStr(cls계정코드.선급금) Then
                        작업누계금액.선급금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.선급금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    ElseIf 계정코드 = cls계정코드.미수금 Then
                        작업누계금액.미수금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.미수금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    ElseIf 계정코드 = cls계정코드.미지급금 Then
                        작업누계금액.미지급금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.미지급금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    ElseIf 계정코드 = CStr(cls계정코드.단기대여금) Then
                        작업누계금액.대여금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.대여금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    ElseIf 계정코드 = CStr(cls계정코드.장기대여금) Then
                        작업누계금액.대여금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.대여금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    ElseIf 계정코드 = CStr(cls계정코드.단기차입금) Then
                        작업누계금액.차입금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.차입금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    ElseIf 계정코드 = CStr(cls계정코드.장기차입금) Then
                        작업누계금액.차입금차변 = CDbl(cls공통.checknull(rs_temp("매입금액"), "D"))
                        작업누계금액.차입금대변 = CDbl(cls공통.checknull(rs_temp("매출금액"), "D"))
                    End If

                    작업누계금액.calc잔액()

                    일계금액.add(작업누계금액)
                    월계금액.add(작업누계금액)
                    누계금액.add(작업누계금액)

                    ' Columns whose field name is handled below are computed; any other name is
                    ' read straight from the result row. A name that is not a result column makes
                    ' the DataRow indexer throw an ArgumentException, which lands in the Catch
                    ' block.
                    For irow = 0 To COL_COUNT - 1

                        buf = strFieldsArray(irow)

                        ' The date is reparsed so that only the date part is shown, in short
                        ' format.
                        If buf = "거래일자" Then
                            v = Trim(cls공통.checknull(rs_temp.Item(strFieldsArray(irow)), "S"))
                            If v <> "" Then

                                거래일자 = DateTime.Parse(v)
                                v = 거래일자.ToShortDateString
                            End If
                        ElseIf buf = "전표종류" Then
                            ' Shown as "name=code": red for deposits and blue for withdrawals.
                            v = cls전표.get전표종류명(전표종류명) & "=" & 전표종류명
                            Select Case 전표종류명
                                Case cls전표종류.입금
                                    spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Red
                                Case cls전표종류.출금
                                    spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Blue
                            End Select
                        ElseIf buf = "적요" Then
                            ' Precedence: without 품목포함, the slip memo replaces the simple memo.
                            ' With it, a note starting "A/S" replaces it. The note is appended in
                            ' parentheses when 비고포함 is set, and an empty result falls back to the
                            ' memo.
                            v = cls전표종류.getSimple적요(전표종류명, "")
                            If 검색조건.b품목포함 = False Then
                                v = cls공통.checknull(rs_temp("적요"), "S")
                            Else
                                If Mid(cls공통.checknull(rs_temp("전표비고"), "S"), 1, 3) = "A/S" Then
                                    v = cls공통.checknull(rs_temp("전표비고"), "S")
                                End If
                            End If
                            If 검색조건.b비고포함 = True Then
                                If cls공통.checknull(rs_temp("전표비고"), "S") <> "" Then
                                    v = v & "" & "(" & cls공통.checknull(rs_temp("전표비고"), "S") & ")" & ""
                                End If
                            End If

                            If v = "" Then
                                v = cls공통.checknull(rs_temp("적요"), "S")
                            End If

                            ' A negative amount gets a return prefix, e.g. a sale of -10,000 shows
                            ' "(환입)" followed by the memo.
                            If 금액 < 0 Then

                                k = "("

                                Select Case 전표종류명

                                    Case cls전표종류.매입, cls전표종류.사업장입고
                                        k = k & "환출"
                                    Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.사업장출고
                                        k = k & "환입"
                                    Case cls전표종류.데모위탁
                                        k = k & "환입"
                                    Case cls전표종류.판매위탁
                                        k = k & "환입"
                                    Case cls전표종류.데모수탁
                                        k = k & "환출"
                                    Case cls전표종류.판매수탁
                                        k = k & "환출"
                                End Select
                                k = k & ")"

                                v = k & v

                            End If
                            ' Rows with 자료종류 "5" discard the text built above, use memo plus note
                            ' or the fixed default text, and are recoloured as a whole row.
                            If 자료종류 = "5" Then
                                v = cls공통.checknull(rs_temp("적요"), "S")
                                If cls공통.checknull(rs_temp("전표비고"), "S") <> "" Then
                                    v = v & "" & "(" & cls공통.checknull(rs_temp("전표비고"), "S") & ")" & ""
                                End If
                                If v = "" Then
                                    v = "외상잔액확인"
                                End If
                                spread거래처원장.ActiveSheet.Rows(t).BackColor = Color.RoyalBlue
                                spread거래처원장.ActiveSheet.Rows(t).ForeColor = Color.White
                            End If
                        ElseIf buf = "창고번호" Then
                            ' Shown as "name=number". Cash and transfer slips show nothing.
                            Select Case 전표종류명
                                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.대체
                                    v = ""
                                Case Else
                                    v = cls공통.checknull(rs_temp("창고명"), "S") & "=" & cls공통.checknull(rs_temp("창고번호"), "S")
                            End Select
                        ElseIf buf = "수량" Or buf = "단가" Or buf = "합계금액" Then
                            ' These stay blank on ledger rows. Item lines fill columns 7 to 9
                            ' instead.
                            v = ""
                        ElseIf buf = "결제방법" Then

                            ' One letter per nonzero payment means, in fixed order. For example,
                            ' credit and cash both nonzero gives "외현".
                            v = ""
                            If dbl외상금액 <> 0 Then
                                v = v & "외"
                            End If

                            If CDbl(cls공통.checknull(rs_temp("현금금액"), "D")) <> 0 Then
                                v = v & "현"
                            End If
                            If CDbl(cls공통.checknull(rs_temp("은행금액"), "D")) <> 0 Then
                                v = v & "은"
                            End If
                            If CDbl(cls공통.checknull(rs_temp("카드금액"), "D")) <> 0 Then
                                v = v & "카"
                            End If
                            If CDbl(cls공통.checknull(rs_temp("어음금액"), "D")) <> 0 Then
                                v = v & "어"
                            End If
                        ElseIf buf = "거래금액" Then
                            v = ""
                            ' A zero amount is left blank instead of printed.
                            If 금액 <> 0 Then
                                v = cls작업환경.format_internal(금액)
                            End If
                            Select Case 전표종류명
                                Case cls전표종류.입금
                                    spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Red
                                Case cls전표종류.출금
                                    spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Blue
                            End Select
                        ElseIf buf = "외상매출금" Then
                            표시금액 = 작업누계금액.외상매출차변 + 작업누계금액.외상매입차변
                            표시금액 = 표시금액 + (작업누계금액.미수금차변 + 작업누계금액.미지급금차변)
                            표시금액 = 표시금액 + (작업누계금액.선급금차변 + 작업누계금액.선수금차변)
                            ' Sums this row's debit side across all tracked accounts. Formatted
                            ' zero is blanked, positive values are red and negative values are
                            ' blue.
                            v = cls작업환경.format_internal(표시금액)
                            If v = "0" Then
                                v = ""
                            End If
                            If 표시금액 > 0 Then
                                spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Red
                            ElseIf 표시금액 < 0 Then
                                spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Blue
                            End If
                        ElseIf buf = "외상매입금" Then
                            '   외상매입금
                            표시금액 = 작업누계금액.외상매출대변 + 작업누계금액.외상매입대변
                            표시금액 = 표시금액 + (작업누계금액.미지급금대변 + 작업누계금액.미수금대변)
                            표시금액 = 표시금액 + (작업누계금액.선수금대변 + 작업누계금액.선급금대변)
                            ' Credit-side counterpart of the previous column, with the colours
                            ' reversed: positive is blue, negative is red.
                            v = cls작업환경.format_internal(표시금액)
                            If v = "0" Then
                                v = ""
                            End If
                            If 표시금액 > 0 Then
                                spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Blue
                            ElseIf 표시금액 < 0 Then
                                spread거래처원장.ActiveSheet.Cells(t, irow).ForeColor = Color.Red
                            End If
                        ElseIf buf = "외상매출금차변" Then
                            ' Per-row debit and credit columns are blank when zero, while the
                            ' balance columns below always print.
                            v = ""
                            If 작업누계금액.외상매출차변 <> 0 Then
                                v = cls작업환경.format_internal(작업누계금액.외상매출차변)
                            End If
                        ElseIf buf = "외상매출금대변" Then
                            v = ""
                            If 작업누계금액.외상매출대변 <> 0 Then
                                v = cls작업환경.format_internal(작업누계금액.외상매출대변)
                            End If
                        ElseIf buf = "외상매출잔액" Then
                            표시금액 = 누계금액.외상매출잔액 + 누계금액.미수금잔액
                            표시금액 = 표시금액 - 누계금액.선수금잔액
                            ' Running receivable balance, e.g. 800,000 + 미수금 50,000 - 선수금 100,000
                            ' = 750,000. It uses 누계금액, which already includes this row.
                            v = cls작업환경.format_internal(표시금액)
                        ElseIf buf = "카드외상매출금차변" Then
                            v = ""
                            If 작업누계금액.카드외상매출차변 <> 0 Then
                                v = cls작업환경.format_internal(작업누계금액.카드외상매출차변)
                            End If

                        ElseIf buf = "카드외상매출금대변" Then
                            v = ""
                            If 작업누계금액.카드외상매출대변 <> 0 Then
                                v = cls작업환경.format_internal(작업누계금액.카드외상매출대변)
                            End If
                        ElseIf buf = "카드외상매출잔액" Then
                            ' Running card-sale balance, also taken after this row was added.
                            v = cls작업환경.format_internal(누계금액.카드외상매출잔액)
                        ElseIf buf = "외상매입금차변" Then
                            v = ""
                            If 작업누계금액.외상매입차변 <> 0 Then
                                v = cls작업환경.format_internal(작업누계금액.외상매입차변)
                            End If
                        ElseIf buf = "외상매입금대변" Then
                            v = ""
                            If 작업누계금액.외상매입대변 <> 0 Then
                                v = cls작업환경.format_internal(작업누계금액.외상매입대변)
                            End If
                        ElseIf buf = "외상매입잔액" Then
                            표시금액 = 누계금액.외상매입잔액 + 누계금액.미지급금잔액
                            표시금액 = 표시금액 - 누계금액.선급금잔액
                            ' Running payable balance plus 미지급금, less 선급금.
                            v = cls작업환경.format_internal(표시금액)
                        ElseIf buf = "외상잔액" Then
                            표시금액 = 누계금액.외상매출잔액 - 누계금액.외상매입잔액
                            표시금액 = 표시금액 + (누계금액.미수금잔액 + 누계금액.선급금잔액 - 누계금액.미지급금잔액 - 누계금액.선수금잔액)
                            ' Net position is receivable side minus payable side, e.g. 750,000 -
                            ' 300,000 = 450,000.
                            v = cls작업환경.format_internal(표시금액)
                        ElseIf buf = "이전전표번호" Then
                            v = cls공통.checknull(rs_temp.Item(strFieldsArray(irow)), "S")
                            If v = "0" Then
                                v = ""
                            End If
                        ElseIf buf = "행구분" Then
                            ' Marks an ordinary ledger row, using the same code scheme as column
                            ' 27 elsewhere.
                            v = "2"
                        Else
                            v = cls공통.checknull(rs_temp.Item(strFieldsArray(irow)), "S")
                        End If
                        spread거래처원장.ActiveSheet.Cells(t, irow).Text = v

                    Next irow

                    ' Advancing t here puts any item lines directly under their ledger row.
                    t = t + 1

                    Select Case 전표종류명

                        ' Only these product-bearing slip types can get item lines.
                        Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.재고조정, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, _
                             cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, _
                             cls전표종류.사업장입고, cls전표종류.사업장출고

                            If 검색조건.b품목포함 Then
                                dbl공급가액 = CDbl(cls공통.checknull(rs_temp("공급가액"), "D"))
                                dbl부가세 = CDbl(cls공통.checknull(rs_temp("부가세"), "D"))

                                dbl합계금액 = CDbl(cls공통.checknull(rs_temp("합계금액"), "D"))

                                ' 품목 정보 출력
                                If Common.g_작업환경.DB분리여부_상품마스터 = True Then
                                    ' When the product master is separate, configured column names
                                    ' are used. A missing name or maker mapping becomes an empty
                                    ' literal, so the item reader still finds those columns.
                                    With Common.g_작업환경.m_cls상품마스터_필드정보

                                        If .상품코드 <> "" Then
                                            sql_1 = .상품코드
                                        Else
                                            sql_1 = ""
                                        End If

                                        If .상품명 <> "" Then
                                            buf3 = ", 상품." & .상품명 & " as 상품명"
                                        Else
                                            buf3 = ", '' as 상품명"
                                        End If

                                        If .상품제조사 <> "" Then
                                            buf2 = ", 상품." & .상품제조사 & " as 상품제조사"
                                        Else
                                            buf2 = ", '' as 상품제조사"
                                        End If

                                    End With

                                Else
                                    ' Without separation, the fixed column names of the shared
                                    ' product table are used.
                                    sql_1 = "상품코드"
                                    buf3 = ", 상품.상품명 as 상품명"
                                    buf2 = ", 상품.상품제조사 as 상품제조사"
                                End If


                                ' Items are selected by the slip's date and number, embedded as
                                ' text. Ordering by ID lists them in stored order.
                                sql_1 = "select 입출.*" & buf3 & buf2 & " from " & cls매입매출장.TBLNAME_매입매출장 & " 입출" & " left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품 on 입출.상품코드=상품." & sql_1 & " where " & _
                                        "     입출.자료종류='0'" & _
                                        " and 입출.거래일자=" & DatabaseManager.DATE_QT & str거래일자 & DatabaseManager.DATE_QT & _
                                        " and 입출.전표번호=" & 전표번호

                                sql_1 = sql_1 & " ORDER BY 입출.ID"

                                ' Removes the main query's parameters, because this statement has
                                ' no placeholders and the leftover values must not be sent with
                                ' it.
                                con.Parameters.Clear()
                                con.CommandText = sql_1

                                da.SelectCommand = con

                                ' DataAdapter.Fill adds rows to an existing table. Clearing table
                                ' "2" first makes each slip show only its own items.
                                If ds.Tables("2") IsNot Nothing Then ds.Tables("2").Clear()
                                da.Fill(ds, "2")

                                Dim rs_temp1 As System.Data.DataRow
                                Dim t1 As Integer
                                For t1 = 0 To ds.Tables("2").Rows.Count - 1
                                    rs_temp1 = ds.Tables("2").Rows.Item(t1)

                                    With spread거래처원장.ActiveSheet
                                        ' Item lines are inserted at t in dark cyan, with the text
                                        ' "maker/name" when 제조사포함 is set and the maker is not
                                        ' empty.
                                        .AddRows(t, 1)
                                        .Rows(t).ForeColor = Color.DarkCyan

                                        v = ""


                                        If 검색조건.b제조사포함 Then
                                            v = v & Trim(cls공통.checknull(rs_temp1.Item("상품제조사"), "S"))
                                        End If
                                        If v <> "" Then
                                            v = v & "/"
                                        End If
                                        v = v & Trim(cls공통.checknull(rs_temp1.Item("상품명"), "S"))
                                        .Cells(t, 5).Text = v

                                        dbl수량 = CDbl(cls공통.checknull(rs_temp1.Item("수량"), "D"))

                                        .Cells(t, 7).Text = cls작업환경.format_internal_qty(dbl수량)

                                        .Cells(t, 8).Text = cls작업환경.format_internal_price(CDbl(cls공통.checknull(rs_temp1.Item("단가"), "D")))

                                        .Cells(t, 9).Text = cls작업환경.format_internal(CDbl(cls공통.checknull(rs_temp1.Item("합계금액"), "D")))
                                        .SetValue(t, 27, "3")

                                        ' Quantities count as purchased or sold by the item's own
                                        ' slip type, and other types are displayed but not
                                        ' counted. They are added before the next row's date
                                        ' check, so they fall into the same day's subtotal.
                                        Select Case cls공통.checknull(rs_temp1.Item("전표종류"), "S")
                                            Case cls전표종류.매입, cls전표종류.사업장입고
                                                일계금액.매입수량 = 일계금액.매입수량 + dbl수량
                                                월계금액.매입수량 = 월계금액.매입수량 + dbl수량
                                                누계금액.매입수량 = 누계금액.매입수량 + dbl수량

                                            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.사업장출고
                                                일계금액.매출수량 = 일계금액.매출수량 + dbl수량
                                                월계금액.매출수량 = 월계금액.매출수량 + dbl수량
                                                누계금액.매출수량 = 누계금액.매출수량 + dbl수량

                                        End Select

                                        t = t + 1
                                    End With
                                Next t1
                            End If

                    End Select

                Next r

                ' Closing subtotals for the last day and month, because inside the loop a subtotal
                ' is written only when a later row has a different date.
                If 검색조건.b일계표시 Then

                    spread거래처원장.ActiveSheet.AddRows(t, 1)
                    spread거래처원장.ActiveSheet.Rows(t).BackColor = myCOLOR.COLOR_일계

                    spread거래처원장.ActiveSheet.SetValue(t, 0, "")
                    spread거래처원장.ActiveSheet.SetValue(t, 1, "0")
                    spread거래처원장.ActiveSheet.SetValue(t, 3, "")
                    spread거래처원장.ActiveSheet.SetValue(t, 5, "일계")

                    spread거래처원장.ActiveSheet.Cells(t, 7).Text = cls작업환경.format_internal_qty(일계금액.매입수량 - 일계금액.매출수량)

                    spread거래처원장.ActiveSheet.Cells(t, 11).Text = ""
                    spread거래처원장.ActiveSheet.Cells(t, 12).Text = cls작업환경.format_internal(일계금액.외상매출차변 + 일계금액.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(t, 13).Text = cls작업환경.format_internal(일계금액.외상매출대변 + 일계금액.외상매입대변)
                    spread거래처원장.ActiveSheet.Cells(t, 14).Text = cls작업환경.format_internal(일계금액.외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(t, 15).Text = cls작업환경.format_internal(일계금액.외상매출대변)

                    spread거래처원장.ActiveSheet.Cells(t, 16).Text = cls작업환경.format_internal(일계금액.외상매출잔액)
                    spread거래처원장.ActiveSheet.Cells(t, 17).Text = cls작업환경.format_internal(일계금액.카드외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(t, 18).Text = cls작업환경.format_internal(일계금액.카드외상매출대변)
                    spread거래처원장.ActiveSheet.Cells(t, 19).Text = cls작업환경.format_internal(일계금액.카드외상매출잔액)

                    spread거래처원장.ActiveSheet.Cells(t, 20).Text = cls작업환경.format_internal(일계금액.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(t, 21).Text = cls작업환경.format_internal(일계금액.외상매입대변)
                    spread거래처원장.ActiveSheet.Cells(t, 22).Text = cls작업환경.format_internal(일계금액.외상매입잔액)
                    spread거래처원장.ActiveSheet.Cells(t, 23).Text = cls작업환경.format_internal(일계금액.외상매출차변 + 일계금액.외상매입차변 - (일계금액.외상매출대변 + 일계금액.외상매입대변))

                    spread거래처원장.ActiveSheet.SetValue(t, 26, "0")
                    spread거래처원장.ActiveSheet.SetValue(t, 27, "4")
                    t = t + 1

                End If
                If 검색조건.b월계표시 Then

                    spread거래처원장.ActiveSheet.AddRows(t, 1)
                    spread거래처원장.ActiveSheet.Rows(t).BackColor = myCOLOR.COLOR_월계

                    spread거래처원장.ActiveSheet.SetValue(t, 0, "")
                    spread거래처원장.ActiveSheet.SetValue(t, 1, "0")
                    spread거래처원장.ActiveSheet.SetValue(t, 3, "")
                    spread거래처원장.ActiveSheet.SetValue(t, 5, "월계")

                    spread거래처원장.ActiveSheet.Cells(t, 7).Text = cls작업환경.format_internal_qty(월계금액.매입수량 - 월계금액.매출수량)
                    spread거래처원장.ActiveSheet.Cells(t, 11).Text = ""
                    spread거래처원장.ActiveSheet.Cells(t, 12).Text = cls작업환경.format_internal(월계금액.외상매출차변 + 월계금액.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(t, 13).Text = cls작업환경.format_internal(월계금액.외상매출대변 + 월계금액.외상매입대변)
                    spread거래처원장.ActiveSheet.Cells(t, 14).Text = cls작업환경.format_internal(월계금액.외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(t, 15).Text = cls작업환경.format_internal(월계금액.외상매출대변)

                    spread거래처원장.ActiveSheet.Cells(t, 16).Text = cls작업환경.format_internal(월계금액.외상매출잔액)
                    spread거래처원장.ActiveSheet.Cells(t, 17).Text = cls작업환경.format_internal(월계금액.카드외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(t, 18).Text = cls작업환경.format_internal(월계금액.카드외상매출대변)
                    spread거래처원장.ActiveSheet.Cells(t, 19).Text = cls작업환경.format_internal(월계금액.카드외상매출잔액)

                    spread거래처원장.ActiveSheet.Cells(t, 20).Text = cls작업환경.format_internal(월계금액.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(t, 21).Text = cls작업환경.format_internal(월계금액.외상매입대변)
                    spread거래처원장.ActiveSheet.Cells(t, 22).Text = cls작업환경.format_internal(월계금액.외상매입잔액)
                    spread거래처원장.ActiveSheet.Cells(t, 23).Text = cls작업환경.format_internal(월계금액.외상매출차변 + 월계금액.외상매입차변 - (월계금액.외상매출대변 + 월계금액.외상매입대변))

                    spread거래처원장.ActiveSheet.SetValue(t, 26, "0")
                    spread거래처원장.ActiveSheet.SetValue(t, 27, "5")
                    t = t + 1

                End If
            End If

            ' With no records, the carry-forward row appears alone, built the same way as the
            ' first-row branch.
            If n건수 = 0 Then
                spread거래처원장.ActiveSheet.AddRows(t, 1)
                spread거래처원장.ActiveSheet.Rows(t).ForeColor = myCOLOR.FCOLOR_이월

                spread거래처원장.ActiveSheet.SetValue(t, 0, "")
                spread거래처원장.ActiveSheet.SetValue(t, 1, "0")
                spread거래처원장.ActiveSheet.SetValue(t, 3, "")
                spread거래처원장.ActiveSheet.SetValue(t, 5, "전일 이월잔액")

                spread거래처원장.ActiveSheet.Cells(t, 16).Text = cls작업환경.format_internal(이전잔액.외상매출잔액)
                spread거래처원장.ActiveSheet.Cells(t, 19).Text = cls작업환경.format_internal(이전잔액.카드외상매출잔액)
                spread거래처원장.ActiveSheet.Cells(t, 22).Text = cls작업환경.format_internal(이전잔액.외상매입잔액)
                spread거래처원장.ActiveSheet.Cells(t, 23).Text = cls작업환경.format_internal(이전잔액.외상매출잔액 - 이전잔액.외상매입잔액)

                spread거래처원장.ActiveSheet.SetValue(t, 26, "0")
                spread거래처원장.ActiveSheet.SetValue(t, 27, "1")
                t = t + 1

            End If

            ' The running-total row starts from the opening balance and includes every shown row.
            ' Column 16 adds 미수금 and subtracts 선수금, matching the per-row balance column.
            With spread거래처원장.ActiveSheet

                .AddRows(t, 1)

                .Rows(t).BackColor = myCOLOR.COLOR_누계

                .SetValue(t, 0, "")
                .SetValue(t, 1, "0")
                .SetValue(t, 3, "")
                .SetValue(t, 5, "누계")

                .Cells(t, 7).Text = cls작업환경.format_internal_qty(누계금액.매입수량 - 누계금액.매출수량)
                .Cells(t, 11).Text = ""
                .Cells(t, 12).Text = cls작업환경.format_internal(누계금액.외상매출차변 + 누계금액.외상매입차변)
                .Cells(t, 13).Text = cls작업환경.format_internal(누계금액.외상매출대변 + 누계금액.외상매입대변)
                .Cells(t, 12).ForeColor = Color.Red
                .Cells(t, 13).ForeColor = Color.Blue
                .Cells(t, 14).Text = cls작업환경.format_internal(누계금액.외상매출차변)
                .Cells(t, 15).Text = cls작업환경.format_internal(누계금액.외상매출대변)

                .Cells(t, 16).Text = cls작업환경.format_internal(누계금액.외상매출잔액 + 누계금액.미수금잔액 - 누계금액.선수금잔액)
                .Cells(t, 17).Text = cls작업환경.format_internal(누계금액.카드외상매출차변)
                .Cells(t, 18).Text = cls작업환경.format_internal(누계금액.카드외상매출대변)
                .Cells(t, 19).Text = cls작업환경.format_internal(누계금액.카드외상매출잔액)

                .Cells(t, 20).Text = cls작업환경.format_internal(누계금액.외상매입차변)
                .Cells(t, 21).Text = cls작업환경.format_internal(누계금액.외상매입대변)
                .Cells(t, 22).Text = cls작업환경.format_internal(누계금액.외상매입잔액 + 누계금액.미지급금잔액 - 누계금액.선급금잔액)
                ' Net total, e.g. 외상매출 700,000 - 외상매입 300,000 + 미수금 50,000 - 선수금 100,000 - 미지급금 0
                ' + 선급금 20,000 = 370,000.
                .Cells(t, 23).Text = cls작업환경.format_internal(누계금액.외상매출잔액 - 누계금액.외상매입잔액 + 누계금액.미수금잔액 - 누계금액.선수금잔액 - 누계금액.미지급금잔액 + 누계금액.선급금잔액)

                .SetValue(t, 26, "0")
                .SetValue(t, 27, "6")
                t = t + 1

                '-------------------------------------------------------------------------------

                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.Black
                .Rows(t).Border = New FarPoint.Win.LineBorder(Color.Blue, 1, False, True, False, False)
                ' The summary rows below all use code "7", with the label in column 5 and the
                ' amount in column 11.
                .SetValue(t, 5, "매출(상품) 합계금액")
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계매출금액))
                .SetValue(t, 27, "7")
                t = t + 1

                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.DarkGray
                .SetValue(t, 5, "(AS선출고 합계금액)")
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계AS선출고금액))
                .SetValue(t, 27, "7")
                t = t + 1

                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.Black
                .SetValue(t, 5, "매출(용역) 합계금액")
                ' No statement in this method adds to 합계용역매출금액, so this shows whatever 누계금액 held
                ' after the copy from 이전잔액.
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계용역매출금액))
                .SetValue(t, 27, "7")
                t = t + 1

                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.Green
                .SetValue(t, 5, "운반비(선불) 합계")
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계운반비))
                .SetValue(t, 27, "7")
                t = t + 1

                표시금액 = 누계금액.합계매출금액 + 누계금액.합계용역매출금액 + 누계금액.합계운반비

                ' Sales grand total is goods + services + freight, e.g. 100,000 + 0 + 5,000 =
                ' 105,000.
                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.Green
                .SetValue(t, 5, "(매출 총계)")
                .SetValue(t, 11, cls작업환경.format_internal(표시금액))
                .SetValue(t, 27, "7")
                t = t + 1

                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.Red
                .SetValue(t, 5, "매출 결제금액")
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계입금액))
                .SetValue(t, 27, "7")
                t = t + 1

                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.Red
                .SetValue(t, 5, "(외상매출금 잔액)(받을돈)")
                ' Amount still to be received, e.g. 105,000 total - 60,000 received = 45,000.
                .SetValue(t, 11, cls작업환경.format_internal(표시금액 - 누계금액.합계입금액))
                .SetValue(t, 27, "7")
                t = t + 1

                ' 매입
                .AddRows(t, 1)
                .Rows(t).Border = New FarPoint.Win.LineBorder(Color.Blue, 1, False, True, False, False)
                .Rows(t).ForeColor = Color.Black
                .SetValue(t, 5, "매입 합계금액")
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계매입금액))
                .SetValue(t, 27, "7")
                t = t + 1

                .AddRows(t, 1)
                .Rows(t).ForeColor = Color.Blue
                .SetValue(t, 5, "매입 결제금액")
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계출금액))
                .SetValue(t, 27, "7")
                t = t + 1


                .AddRows(t, 1)
                .Rows(t).Border = New FarPoint.Win.LineBorder(Color.Blue, 1, False, False, False, True)
                .Rows(t).ForeColor = Color.Blue
                .SetValue(t, 5, "(외상매입금 잔액)(줄돈)")
                ' Amount still to be paid, e.g. 110,000 purchased - 70,000 paid = 40,000.
                .SetValue(t, 11, cls작업환경.format_internal(누계금액.합계매입금액 - 누계금액.합계출금액))
                .SetValue(t, 27, "7")
                t = t + 1


            End With


            '------------------------------------------------------------------------------


            검색조건.누계.copyFrom(누계금액)
            검색조건.누계.calc잔액()
            검색조건.자료개수 = n건수


        Catch excpt As Exception
            ' On failure, 검색조건.누계 keeps the opening balance copied near the start and 자료개수 is not
            ' updated. The sheet keeps whatever rows were written before the error.
            Call DatabaseManager.resetodbcCmd(con, rs)
            Call DatabaseManager.resetodbcCmd(con1, rs1)
            b = False
            spread거래처원장.Cursor = System.Windows.Forms.Cursors.Default
            Call Common.disErrMsg(scrid, "", excpt, 0)
        End Try

        ' Command cleanup runs on both the success and failure paths before b is returned.
        Call DatabaseManager.resetodbcCmd(con, rs)
        Call DatabaseManager.resetodbcCmd(con1, rs1)
        Return b

    End Function

End Class
