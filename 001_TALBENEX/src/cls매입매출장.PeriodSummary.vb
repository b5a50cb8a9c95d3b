' Fills a FarPoint sheet with one row per product and warehouse that summarises stock movement
' over the period in 검색조건. A single SQL statement is built from the product and category field
' mappings in Common.g_작업환경. At its core is a grouped aggregate of the period's transaction rows.
' That aggregate is left-joined to the product master, purchase price, category, warehouse and a
' carry-forward subquery that yields opening stock, and optional search text and ordering are
' added. The result is loaded into a DataTable through an ODBC adapter, and each row becomes one
' sheet row whose cell text is chosen by column index, several cells combining more than one
' aggregate. An optional status bar shows progress, and the ODBC command is reset on both the
' normal and the exception path.
Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses the screen id; any other failure is rethrown.
    ''' strFieldArray must have an entry for every column index below col_count that reads it, and
    ''' 검색조건.n자료개수 ends up holding the number of result rows.
    ''' </summary>
    Public Function loadSpread기간별상품입출고집계표(ByVal scrid As String, _
                                                   ByRef sb1 As StatusBar, _
                                                   ByRef spread기간별상품입출고집계표 As FarPoint.Win.Spread.FpSpread, _
                                                   ByRef strFieldArray() As String, _
                                                   ByVal col_count As Integer, _
                                                   ByRef 검색조건 As cls매입매출장검색조건) As Boolean
        Dim isOk As Boolean = True

        Dim adapter As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim i As Integer, rcount As Integer, j As Integer


        Dim tbl As DataTable = New DataTable
        Dim row As DataRow
        Dim tmp As String, where As String
        ' Only rows with 폐기여부 'N' are summed in the period aggregate.
        Dim 폐기여부 As String = "N"
        Dim dval As Double
        Dim strSQL As String
        Dim strTempName As String
        Dim strOrderBy As String
        Dim str시작일자 As String
        Dim 이월시작일자 As Date
        Dim str이월종료일자 As String


        ' The string returned by getStr기초일자 goes into the carry-forward conditions as is, with no
        ' DATE_QT delimiters added here.
        str시작일자 = cls공통.getStr기초일자(검색조건.시작일자)
        str이월종료일자 = cls공통.getStr기말일자(검색조건.종료일자)

        Dim progress As ProgressBar
        ' progress exists only when a status bar is given; every later use is guarded by the same
        ' sb1 test, and Finally checks it for Nothing before disposing.
        If sb1 IsNot Nothing Then
            progress = cls공통.newProgressBar(Nothing)
            progress.Parent = sb1
            progress.Visible = False
        End If

        Try

            ' If the screen may not query now, the user is told to retry and the method returns
            ' before touching the sheet.
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("다시 시도하여 주십시오.", vbInformation)
                Return False
            End If


            ' The sheet is emptied and the count reset first, so a failed query leaves no rows
            ' from an earlier search.
            spread기간별상품입출고집계표.ActiveSheet.RowCount = 0
            검색조건.n자료개수 = 0
            Dim comp As String = " < "
            Dim compEQ As String = " <= "
            If 검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1 Then
                comp = " <= "
                compEQ = " = "
            End If
            ' cmd is assigned only through this ByRef call, so the timeout can be set only after
            ' it.
            Call DatabaseManager.setodbcCmd(cmd, reader)
            cmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_집계

            With Common.g_작업환경.m_cls상품마스터_필드정보

                ' Each optional product column is selected under a fixed alias, or replaced by ''
                ' (0 for the retail price) when its mapped field name is empty, so strFieldArray
                ' can always refer to the same result column names.
                strSQL = "SELECT 집계.*"

                If .상품분류코드 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                    With Common.g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" And .분류명 <> "" Then
                            strSQL = strSQL & ", 분류." & .분류명

                            ' When the category name field is already called 상품분류명, no alias is
                            ' added because the column already has that name.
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


                ' Opening stock is carry-forward inbound minus outbound, and it is null when no 이월
                ' row matches because of the LEFT JOIN; the grid code reads it through checknull.
                strSQL = strSQL & ",(이월.매입수량-이월.매출수량) as 기초재고, 가격.매입가격"
                strSQL = strSQL & ", 창고.창고명"


                strSQL = strSQL & " FROM "
                strSQL = strSQL & "("
                ' The 집계 subquery gives one row per product and warehouse; each SUM takes rows of
                ' a single 전표종류, adding 수량, or 수량*단가 for the four amount columns.
                strSQL = strSQL & " SELECT 입출.상품코드, 입출.창고번호"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 수량 else 0 end) as 매입수량"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 수량*단가 else 0 end) as 매입금액"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' then 수량 else 0 end) as 매출수량"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' then 수량*단가 else 0 end) as 매출금액"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 수량 else 0 end) as AS선출고"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS교체 & "' then 수량 else 0 end) as AS교체"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.자체소모 & "' then 수량 else 0 end) as 자체소모"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.재고조정 & "' then 수량 else 0 end) as 재고조정"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.재고이동 & "' then 수량 else 0 end) as 재고이동"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.정상품전환 & "' then 수량 else 0 end) as 정상품전환"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 수량 else 0 end) as AS입고"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS출고 & "' then 수량 else 0 end) as AS출고"

                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end) as 데모입출"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end) as 수탁입출"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.데모위탁 & "' THEN 수량 else 0 end) as 데모출입"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end) as 위탁출입"

                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장입고 & "' then 수량 else 0 end) as 사업장입고"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장입고 & "' then 수량*단가 else 0 end) as 사업장입고금액"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 수량 else 0 end) as 사업장출고"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 수량*단가 else 0 end) as 사업장출고금액"
                strSQL = strSQL & " FROM " & TBLNAME_매입매출장 & " 입출"
                strSQL = strSQL & " WHERE "
                ' Only 자료종류 '0' rows dated from 시작일자 through 종료일자 inclusive enter the period
                ' totals; dates are written with ToShortDateString between DATE_QT delimiters.
                strSQL = strSQL & "     입출.자료종류='0'"
                strSQL = strSQL & " AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL & " AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL & " AND 입출.폐기여부='" & 폐기여부 & "'"
                ' 창고번호 0 means all warehouses.
                If 검색조건.창고번호 <> 0 Then
                    strSQL = strSQL & " AND 입출.창고번호=" & 검색조건.창고번호
                End If
                strSQL = strSQL & " GROUP BY 입출.상품코드, 입출.창고번호"
                strSQL = strSQL & ") AS 집계"
                ' LEFT JOINs keep every aggregate row even when the product, price, category or
                ' warehouse row is missing; those columns then come back null.
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드
                strSQL = strSQL & ""
                strSQL = strSQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " 가격 ON 집계.상품코드=가격.상품코드 and 가격.폐기여부='N'"
                strSQL = strSQL & ""

                ' The category table is joined only when both the product's category field and the
                ' category code field are mapped, matching the select list above.
                If .상품분류코드 <> "" Then
                    strTempName = .상품분류코드
                    With Common.g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" Then
                            strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & strTempName & "=분류." & .분류코드
                        End If
                    End With
                End If

                strSQL = strSQL & " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " 창고 ON 집계.창고번호=창고.창고번호"
                strSQL = strSQL & ""

                ' The carry-forward subquery treats 매입, 재고조정, 재고이동, 정상품전환 and 사업장입고 as inbound and
                ' 매출, AS선출고, AS교체, 자체소모 and 사업장출고 as outbound; these sign rules match the
                ' closing-stock formula in column 18 and must change together with it.
                strSQL = strSQL & " LEFT JOIN"
                strSQL = strSQL & "   (SELECT 상품코드, 창고번호"
                strSQL = strSQL & "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.매입 & "' OR 전표종류='" & cls전표종류.재고조정 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.재고이동 & "' OR 전표종류='" & cls전표종류.정상품전환 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.사업장입고 & "'"
                strSQL = strSQL & "            THEN 수량 ELSE 0 END) AS 매입수량"
                strSQL = strSQL & "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.AS교체 & "' OR 전표종류='" & cls전표종류.자체소모 & "'"
                strSQL = strSQL & "                OR 전표종류='" & cls전표종류.사업장출고 & "'"
                strSQL = strSQL & "            THEN 수량 ELSE 0 END) AS 매출수량"
                strSQL = strSQL & "   FROM " & TBLNAME_매입매출장
                strSQL = strSQL & "   WHERE "

                ' Opening stock combines three sources: 자료종류 '1' rows on the opening date with
                ' nonzero quantity, '3' rows from that date up to the day before 시작일자, and '0'
                ' rows from the first of 시작일자's month up to the day before it. For a start of 15
                ' March the '0' branch covers 1–14 March; for a start on the 1st that range is
                ' empty.
                strSQL = strSQL & "    (자료종류 ='1'"
                strSQL = strSQL & "        AND 거래일자 = " & str시작일자
                strSQL = strSQL & "        AND 폐기여부='N'"
                strSQL = strSQL & "        AND 수량 <> 0"
                strSQL = strSQL & "    )"
                strSQL = strSQL & "    OR (자료종류 ='3'"
                strSQL = strSQL & "       AND 거래일자 >= " & str시작일자
                strSQL = strSQL & "       AND 거래일자 < " & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL & "    )"
                이월시작일자 = cls공통.setFirstDayInMonth(검색조건.시작일자)
                strSQL = strSQL & "    OR (자료종류 ='0'"
                strSQL = strSQL & "       AND 거래일자 >= " & DatabaseManager.DATE_QT & 이월시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL & "       AND 거래일자 < " & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL & "       AND 폐기여부='N'"
                strSQL = strSQL & "    )"

                strSQL = strSQL & "   GROUP BY 상품코드, 창고번호"

                ' The carry-forward row is matched on both product and warehouse, so each
                ' warehouse gets its own opening stock.
                strSQL = strSQL & ") 이월 ON 집계.상품코드=이월.상품코드 AND 집계.창고번호=이월.창고번호"

                ' Quotes in the search text are doubled so they stay inside the LIKE literals. The
                ' mapped code, name, maker and model fields are combined with OR, and the WHERE
                ' clause is added only if at least one of them is mapped.
                If 검색조건.검색어 <> "" Then
                    Dim 검색어 As String = Replace(검색조건.검색어, "'", "''")
                    where = ""
                    If .상품코드 <> "" Then
                        If where <> "" Then where = where & " OR "
                        where = where & " 상품." & .상품코드 & " LIKE '%" & 검색어 & "%'"
                    End If

                    If .상품명 <> "" Then
                        If where <> "" Then where = where & " OR "
                        where = where & " 상품." & .상품명 & " LIKE '%" & 검색어 & "%'"
                    End If

                    If .상품제조사 <> "" Then
                        If where <> "" Then where = where & " OR "
                        where = where & " 상품." & .상품제조사 & " LIKE '%" & 검색어 & "%'"
                    End If

                    If .상품모델명 <> "" Then
                        If where <> "" Then where = where & " OR "
                        where = where & " 상품." & .상품모델명 & " LIKE '%" & 검색어 & "%'"
                    End If

                    If where <> "" Then
                        strSQL = strSQL & " WHERE " & where
                    End If
                End If

                strOrderBy = ""



                ' Sorting is by category, then maker, then product name, using whichever of these
                ' are mapped; if none are mapped, no ORDER BY is added.
                If .상품분류코드 <> "" Then
                    If strOrderBy <> "" Then strOrderBy = strOrderBy & ","
                    strOrderBy = strOrderBy & " 상품." & .상품분류코드
                End If
                If .상품제조사 <> "" Then
                    If strOrderBy <> "" Then strOrderBy = strOrderBy & ","
                    strOrderBy = strOrderBy & " 상품." & .상품제조사
                End If

                If strOrderBy <> "" And .상품명 <> "" Then
                    strOrderBy = strOrderBy & ","
                End If
                If .상품명 <> "" Then strOrderBy = strOrderBy & " 상품." & .상품명

                If strOrderBy <> "" Then strSQL = strSQL & " ORDER BY " & strOrderBy
            End With
            cmd.CommandText = strSQL


            ' DoEvents lets the status text paint before Fill blocks the UI thread.
            If sb1 IsNot Nothing Then
                sb1.Text = "검색중..."
                System.Windows.Forms.Application.DoEvents()
            End If
            tbl.Clear()
            adapter.SelectCommand = cmd
            ' Fill runs the whole query at once; the rows are then copied to the sheet from the
            ' in-memory table.
            adapter.Fill(tbl)
            If sb1 IsNot Nothing Then
                sb1.Text = ""
                progress.Show()
                System.Windows.Forms.Application.DoEvents()
            End If

            ' With zero rows the loop below does not run, so the progress ratio never divides by
            ' zero.
            rcount = tbl.Rows.Count
            검색조건.n자료개수 = rcount

            Dim n As Integer = 0

            Dim var매입수량 As Decimal
            Dim var매출수량 As Decimal
            Dim var재고수량 As Decimal

            For i = 0 To rcount - 1
                row = tbl.Rows(i)

                If sb1 IsNot Nothing Then
                    ' The bar moves only when the rounded percentage is a multiple of 10; with 200
                    ' rows it updates at i = 0, 20, 40 and so on.
                    If CInt(((i) / rcount) * 100) Mod 10 = 0 Then
                        progress.Value = CInt(((i) / rcount) * 100)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
                ' n always equals i here, so each data row is appended at the end of the sheet in
                ' query order.
                spread기간별상품입출고집계표.ActiveSheet.Rows.Add(n, 1)
                dval = 0

                ' Each column index has its own rule, and indexes not listed fall to Case Else.
                ' Quantity and amount cells show a blank instead of zero.
                For j = 0 To col_count - 1


                    tmp = ""
                    Select Case j
                        Case 6
                            ' Column 6 shows the mapped field and the warehouse number joined by
                            ' "=", e.g. "본사=3" for field value 본사 and warehouse 3.
                            tmp = cls공통.checknull(row(strFieldArray(j)), "S") & "=" & cls공통.checknull(row("창고번호"), "S")
                        Case 7, 12, 13, 14, 15, 16, 17
                            dval = CDbl(cls공통.checknull(row(strFieldArray(j)), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(dval)
                            End If
                        Case 8
                            ' Columns 8 and 10 add the branch inbound or outbound quantity to
                            ' purchase or sales quantity, so transfers between business sites
                            ' appear as purchases and sales.
                            dval = CDbl(cls공통.checknull(row(strFieldArray(j)), "D"))
                            dval = dval + CDbl(cls공통.checknull(row("사업장입고"), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(dval)
                            End If
                        Case 10
                            dval = CDbl(cls공통.checknull(row(strFieldArray(j)), "D"))
                            dval = dval + CDbl(cls공통.checknull(row("사업장출고"), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(dval)
                            End If
                        Case 9
                            ' Columns 9 and 11 likewise add the branch transfer amounts to the
                            ' purchase and sales amounts.
                            dval = CDbl(cls공통.checknull(row(strFieldArray(j)), "D"))
                            dval = dval + CDbl(cls공통.checknull(row("사업장입고금액"), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal(dval)
                            End If
                        Case 11
                            dval = CDbl(cls공통.checknull(row(strFieldArray(j)), "D"))
                            dval = dval + CDbl(cls공통.checknull(row("사업장출고금액"), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal(dval)
                            End If
                        Case 18
                            ' Closing stock is opening stock plus inbound minus outbound, with
                            ' 재고조정 added with its own sign. Example: opening 10, purchase 5,
                            ' branch in 2, sales 4, branch out 1, AS교체 1, 재고조정 -1, 재고이동 3 gives
                            ' 13.
                            dval = CDbl(cls공통.checknull(row("기초재고"), "D")) _
                                + CDbl(cls공통.checknull(row("매입수량"), "D")) _
                                + CDbl(cls공통.checknull(row("사업장입고"), "D")) _
                                - CDbl(cls공통.checknull(row("매출수량"), "D")) _
                                - CDbl(cls공통.checknull(row("사업장출고"), "D")) _
                                - CDbl(cls공통.checknull(row("AS선출고"), "D")) _
                                - CDbl(cls공통.checknull(row("AS교체"), "D")) _
                                - CDbl(cls공통.checknull(row("자체소모"), "D")) _
                                + CDbl(cls공통.checknull(row("재고조정"), "D")) _
                                + CDbl(cls공통.checknull(row("재고이동"), "D")) _
                                + CDbl(cls공통.checknull(row("정상품전환"), "D"))

                            ' The closing quantity is kept in var매입수량 for columns 19 and 22 of the
                            ' same row, which see this row's value only because they are processed
                            ' after column 18.
                            var매입수량 = CDec(dval)
                            If var매입수량 = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(CDbl(var매입수량))
                            End If
                        Case 19
                            '매입단가
                            If CDbl(cls공통.checknull(row("매입가격"), "D")) <> 0 Then
                                dval = CDbl(var매입수량) * CDbl(cls공통.checknull(row("매입가격"), "D"))
                                If dval = 0 Then
                                    tmp = ""
                                Else
                                    tmp = cls작업환경.format_internal(dval)
                                End If
                            Else
                                dval = 0
                                If dval = 0 Then
                                    tmp = ""
                                Else
                                    tmp = cls작업환경.format_internal(dval)
                                End If
                            End If
                        Case 20
                            ' Column 20 holds consigned-out demo quantity and column 21
                            ' consigned-out sales quantity; both are kept for column 22 and
                            ' shaded.
                            dval = CDbl(cls공통.checknull(row("데모출입"), "D"))
                            var매출수량 = CDec(dval)
                            If var매출수량 = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(CDbl(var매출수량))
                            End If
                            spread기간별상품입출고집계표.ActiveSheet.Cells(n, j).BackColor = Color.LemonChiffon
                        Case 21
                            dval = CDbl(cls공통.checknull(row("위탁출입"), "D"))
                            var재고수량 = CDec(dval)
                            If var재고수량 = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(CDbl(var재고수량))
                            End If
                            spread기간별상품입출고집계표.ActiveSheet.Cells(n, j).BackColor = Color.LemonChiffon
                        Case 22
                            ' Available stock is closing stock minus the two consigned-out
                            ' quantities, e.g. 13 - 2 - 1 = 10. A negative result turns the whole
                            ' row red.
                            dval = CDbl(var매입수량 - var매출수량 - var재고수량)
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(dval)
                            End If
                            spread기간별상품입출고집계표.ActiveSheet.Cells(n, j).BackColor = Color.LemonChiffon
                            If dval < 0 Then
                                spread기간별상품입출고집계표.ActiveSheet.Rows(n).ForeColor = Color.Red
                            End If
                        Case 23
                            'A/S재고
                            dval = CDbl(cls공통.checknull(row("AS입고"), "D")) - _
                                   CDbl(cls공통.checknull(row("AS출고"), "D")) - _
                                   CDbl(cls공통.checknull(row("정상품전환"), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(dval)
                            End If
                        Case 24
                            '데모재고
                            dval = CDbl(cls공통.checknull(row("데모입출"), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(dval)
                            End If
                        Case 25
                            '보관수탁
                            dval = CDbl(cls공통.checknull(row("수탁입출"), "D"))
                            If dval = 0 Then
                                tmp = ""
                            Else
                                tmp = cls작업환경.format_internal_qty(dval)
                            End If
                        Case 26
                            '제작수량
                            dval = 0
                        Case Else
                            dval = 0
                            ' An empty field name leaves the cell blank instead of reading a
                            ' column.
                            If strFieldArray(j) <> "" Then
                                tmp = cls공통.checknull(row(strFieldArray(j)), "S")
                            End If
                    End Select
                    spread기간별상품입출고집계표.ActiveSheet.Cells(n, j).Text = tmp

                Next j
                n = n + 1
            Next i

            ' The rows have been copied to the sheet, so the table data is released.
            tbl.Clear()

            If sb1 IsNot Nothing Then
                progress.Visible = False
            End If

        Catch e As Exception
            ' On error the ODBC command is reset and the status bar repainted, then a new
            ' Exception carrying the full text of the original (including its stack trace) is
            ' thrown; the caller sees an exception, not a False result.
            DatabaseManager.resetodbcCmd(cmd, reader)
            If sb1 IsNot Nothing Then
                sb1.Refresh()
            End If
            isOk = False
            Throw New Exception(e.ToString)
        Finally
            ' Runs on both paths, so the progress bar created for the status bar is always
            ' disposed.
            If progress IsNot Nothing Then
                progress.Dispose()
            End If
        End Try

        ' The normal path resets the ODBC command and status bar the same way as the Catch block.
        DatabaseManager.resetodbcCmd(cmd, reader)
        If sb1 IsNot Nothing Then
            sb1.Refresh()
        End If

        Return isOk

    End Function


End Class
