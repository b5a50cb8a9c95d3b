' Fills a FarPoint sheet with a per-product summary of quantities and amounts in twelve monthly
' column pairs for the chosen date range, slip type and warehouse. One SQL statement pivots the
' ledger rows by month per product code and left-joins the product master, purchase price,
' optional category and an opening-stock subquery. The result is loaded into a DataTable first,
' then each row is copied cell by cell, where strFieldArray maps each sheet column index to a
' result column name. Quantity and amount columns are summed into a totals row appended at the
' end. The status bar, when given, hosts a progress bar; errors are rethrown wrapped in a new
' Exception.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports system.Data.Odbc
Partial Public Class cls매입매출장


    ' 상품별 월별 집계표
    Function loadSpread상품별월별집계표(ByVal scrid As String, ByRef sb1 As System.Windows.Forms.StatusBar, _
                                            ByRef spread집계표 As FarPoint.Win.Spread.FpSpread, _
                                            ByRef strFieldArray() As String, ByVal col_count As Integer, _
                                            ByRef 검색조건 As cls매입매출장검색조건) As Boolean


        ' cmd and dr are prepared together by DatabaseManager.setodbcCmd and released together by
        ' resetodbcCmd, on the normal path and in the Catch block.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String
        ' rsTmp receives the whole result set through da.Fill before any sheet row is written, so
        ' the row count used for progress is known up front.
        Dim rsTmp As New System.Data.DataTable
        Dim da As New OdbcDataAdapter

        Dim j As Integer
        Dim drTmp As DataRow

        Dim nRow, nCol As Integer

        Dim nQty As Double
        Dim nAmt As Double

        Dim strWhere, strOrder As String

        ' Running totals for the footer row: index k holds the sum of sheet column 6+2k for
        ' quantities or 7+2k for amounts, for k from 0 to 12.
        Dim nQtyArray() As Double
        Dim nAmtArray() As Double
        Dim strMonthLess, strMonthLessEqual As String

        ' Stays True unless the Catch block runs; the failure paths either return False early or
        ' rethrow.
        Dim biz As Boolean = True
        Dim pb As ProgressBar = Nothing
        Dim SearchKey As String
        Dim strStartDate As String
        Dim strEndDate As String


        '------------------------------------------------------------
        '자료 종류 : 0=입출금, 1=기초, 2=재고조정입고 3=재고조정출고
        '------------------------------------------------------------

        SearchKey = "N"

        ' 일자 설정
        strStartDate = cls공통.getStr기초일자(검색조건.시작일자)
        strEndDate = cls공통.getStr기말일자(검색조건.종료일자)


        strWhere = ""
        ' The progress bar exists only when a status bar is supplied, and stays hidden until the
        ' query has returned.
        If Not sb1 Is Nothing Then

            pb = cls공통.newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = False
        End If

        Try
            ' When g_canDoQuery refuses the screen id, the user is told to retry and the sheet and
            ' search state are left untouched.
            If Not g_canDoQuery(scrid) Then
                MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            ' Clearing the sheet and the row count before querying means a failing query leaves an
            ' empty sheet and a zero count behind.
            spread집계표.ActiveSheet.RowCount = 0
            검색조건.n자료개수 = 0
            strMonthLess = " < "
            strMonthLessEqual = " <= "
            If 검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1 Then
                strMonthLess = " <= "
                strMonthLessEqual = " = "
            End If
            DatabaseManager.setodbcCmd(cmd, dr)
            ' Uses the aggregate-query timeout, as the pivot and the opening-stock subquery scan
            ' the ledger more than once.
            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계
            ' ODBC "?" placeholders bind by position, so each AddWithValue below must be added in
            ' the same order as its "like ?" in strWhere. For example, with maker and product name
            ' mapped and a search word of abc, strWhere becomes two OR-ed LIKE tests and two
            ' "%abc%" parameters are added.
            cmd.Parameters.Clear()
            strWhere = ""
            ' The field-info object maps logical product fields to physical column names, and an
            ' empty name means the field is not configured. In that case a constant with the same
            ' alias is selected, so the result always carries the aliases that strFieldArray can
            ' name.
            With g_작업환경.m_cls상품마스터_필드정보

                strSQL = "SELECT 집계.*"

                ' The category name is selected only when both the category code and name columns
                ' are configured. The alias is skipped when the column is already called 상품분류명.
                If .상품분류코드 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                    With g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" And .분류명 <> "" Then
                            strSQL = strSQL & ", 분류." & .분류명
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

                ' Maker, model, name and spec each add one OR-ed LIKE term when a non-blank search
                ' word is given, so a row matches if any mapped column contains the word.
                If .상품제조사 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품제조사 & " AS 상품제조사"
                    If Trim(검색조건.검색어) <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & " or "
                        strWhere = strWhere & " 상품." & .상품제조사 & " like ?"
                        cmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                Else
                    strSQL = strSQL & ", '' as 상품제조사"
                End If

                If .상품모델명 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품모델명 & " AS 상품모델명"
                    If Trim(검색조건.검색어) <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & " or "
                        strWhere = strWhere & " 상품." & .상품모델명 & " like ?"
                        cmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                Else
                    strSQL = strSQL & ", '' as 상품모델명"
                End If


                If .상품명 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품명 & " as 상품명"
                    If Trim(검색조건.검색어) <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & " or "
                        strWhere = strWhere & " 상품." & .상품명 & " like ?"
                        cmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                Else
                    strSQL = strSQL & ", '' as 상품명"
                End If


                If .상품규격 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품규격 & " as 상품규격"
                    If Trim(검색조건.검색어) <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & " or "
                        strWhere = strWhere & " 상품." & .상품규격 & " like ?"
                        cmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                Else
                    strSQL = strSQL & ", '' as 상품규격"
                End If

                ' Unit and retail price are only displayed; they take no part in the search or the
                ' sort.
                If .상품단위 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품단위 & " as 상품단위"
                Else
                    strSQL = strSQL + ", '' as 상품단위"
                End If

                If .상품소매출가격 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                Else
                    strSQL = strSQL + ", 0 as 상품소매출가격"
                End If

                ' 기초재고 is incoming minus outgoing quantity from the 이월 subquery. Because that join
                ' is a LEFT JOIN, products with no opening rows get NULL here rather than zero.
                strSQL = strSQL & ",(이월.매입수량-이월.매출수량) as 기초재고, 가격.매입가격"

                strSQL = strSQL + " FROM "
                strSQL = strSQL + "("
                ' Each CASE keeps only rows whose transaction month matches. month() ignores the
                ' year, so for a range longer than twelve months, rows from the same month of
                ' different years add into one column.
                strSQL += " SELECT 입출.상품코드"
                strSQL += ",sum(case when month(입출.거래일자) = 1 then 입출.수량 else 0 end) as 수량1"
                strSQL += ",sum(case when month(입출.거래일자) = 2 then 입출.수량 else 0 end) as 수량2"
                strSQL += ",sum(case when month(입출.거래일자) = 3 then 입출.수량 else 0 end) as 수량3"
                strSQL += ",sum(case when month(입출.거래일자) = 4 then 입출.수량 else 0 end) as 수량4"
                strSQL += ",sum(case when month(입출.거래일자) = 5 then 입출.수량 else 0 end) as 수량5"
                strSQL += ",sum(case when month(입출.거래일자) = 6 then 입출.수량 else 0 end) as 수량6"
                strSQL += ",sum(case when month(입출.거래일자) = 7 then 입출.수량 else 0 end) as 수량7"
                strSQL += ",sum(case when month(입출.거래일자) = 8 then 입출.수량 else 0 end) as 수량8"
                strSQL += ",sum(case when month(입출.거래일자) = 9 then 입출.수량 else 0 end) as 수량9"
                strSQL += ",sum(case when month(입출.거래일자) = 10 then 입출.수량 else 0 end) as 수량10"
                strSQL += ",sum(case when month(입출.거래일자) = 11 then 입출.수량 else 0 end) as 수량11"
                strSQL += ",sum(case when month(입출.거래일자) = 12 then 입출.수량 else 0 end) as 수량12"
                ' The totals cover every row in the range, regardless of month, so they equal the
                ' sum of the twelve monthly columns.
                strSQL += ",sum(입출.수량) as 수량합계"
                strSQL += ",sum(case when month(입출.거래일자) = 1 then 입출.합계금액 else 0 end) as 금액1"
                strSQL += ",sum(case when month(입출.거래일자) = 2 then 입출.합계금액 else 0 end) as 금액2"
                strSQL += ",sum(case when month(입출.거래일자) = 3 then 입출.합계금액 else 0 end) as 금액3"
                strSQL += ",sum(case when month(입출.거래일자) = 4 then 입출.합계금액 else 0 end) as 금액4"
                strSQL += ",sum(case when month(입출.거래일자) = 5 then 입출.합계금액 else 0 end) as 금액5"
                strSQL += ",sum(case when month(입출.거래일자) = 6 then 입출.합계금액 else 0 end) as 금액6"
                strSQL += ",sum(case when month(입출.거래일자) = 7 then 입출.합계금액 else 0 end) as 금액7"
                strSQL += ",sum(case when month(입출.거래일자) = 8 then 입출.합계금액 else 0 end) as 금액8"
                strSQL += ",sum(case when month(입출.거래일자) = 9 then 입출.합계금액 else 0 end) as 금액9"
                strSQL += ",sum(case when month(입출.거래일자) = 10 then 입출.합계금액 else 0 end) as 금액10"
                strSQL += ",sum(case when month(입출.거래일자) = 11 then 입출.합계금액 else 0 end) as 금액11"
                strSQL += ",sum(case when month(입출.거래일자) = 12 then 입출.합계금액 else 0 end) as 금액12"
                strSQL += ",sum(입출.합계금액) as 금액합계"
                strSQL = strSQL + " FROM " & TBLNAME_매입매출장 & " 입출"
                strSQL = strSQL + " WHERE "
                ' Only 자료종류 '0' rows (입출금 per the header above) feed the monthly figures; opening
                ' rows and stock adjustments do not.
                strSQL += "     입출.자료종류='0'"
                strSQL += " AND 입출.거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL += " AND 입출.거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT

                '<<<2009/07/21
                strSQL += " AND (입출.전표종류='" & 검색조건.전표종류 & "'"
                ' A 매출 search also counts AS선출고 slips, so those outgoing rows appear in the sales
                ' summary.
                If 검색조건.전표종류 = cls전표종류.매출 Then
                    strSQL += " OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                strSQL += ")"
                ' SearchKey is "N", so discarded ledger rows are excluded.
                strSQL = strSQL & " AND 입출.폐기여부='" & SearchKey & "'"
                ' A warehouse number of 0 means all warehouses, and no filter is added.
                If 검색조건.창고번호 <> 0 Then
                    strSQL = strSQL & " AND 입출.창고번호=" & 검색조건.창고번호
                End If
                ' One row per product code; products with no qualifying movement in the range do
                ' not appear at all.
                strSQL = strSQL + " GROUP BY 입출.상품코드"
                strSQL = strSQL + ") AS 집계"

                ' A LEFT JOIN keeps product codes that have no master row; their product columns
                ' come back NULL.
                strSQL = strSQL + " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드
                strSQL = strSQL + ""
                strSQL = strSQL + " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " 가격 ON 집계.상품코드=가격.상품코드 and 가격.폐기여부='N'"
                strSQL = strSQL + ""

                '<<2007.12.05
                If .상품분류코드 <> "" Then
                    ' Captures the product-side category column before the inner With switches the
                    ' context to the category field info, which is needed to build the ON clause.
                    Dim strFRFieldName As String = .상품분류코드

                    With g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" Then
                            strSQL = strSQL + " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & strFRFieldName & "=분류." & .분류코드
                        End If
                    End With
                End If
                '>>2007.12.05

                strSQL = strSQL + ""


                '<<2008.11.10
                strSQL = strSQL + " LEFT JOIN"
                ' The opening-stock subquery classifies slip types. 매입, 재고조정, 재고이동, 정상품전환 and
                ' 사업장입고 count as incoming, and 매출, AS선출고, AS교체, 자체소모 and 사업장출고 count as outgoing.
                ' Any other slip type adds to neither.
                strSQL = strSQL + "   (SELECT 상품코드"
                strSQL = strSQL + "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.매입 & "' OR 전표종류='" & cls전표종류.재고조정 & "'"
                strSQL = strSQL + "                OR 전표종류='" & cls전표종류.재고이동 & "' OR 전표종류='" & cls전표종류.정상품전환 & "'"
                strSQL = strSQL + "                OR 전표종류='" & cls전표종류.사업장입고 & "'"
                strSQL = strSQL + "            THEN 수량 ELSE 0 END) AS 매입수량"
                strSQL = strSQL + "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "'"
                strSQL = strSQL + "                OR 전표종류='" & cls전표종류.AS교체 & "' OR 전표종류='" & cls전표종류.자체소모 & "'"
                strSQL = strSQL + "                OR 전표종류='" & cls전표종류.사업장출고 & "'"
                strSQL = strSQL + "            THEN 수량 ELSE 0 END) AS 매출수량"
                strSQL = strSQL + "   FROM " & TBLNAME_매입매출장
                strSQL = strSQL + "   WHERE ("
                ' Three kinds of rows are combined. These are the opening row ('1') dated exactly
                ' strStartDate, stock adjustments ('3') from strStartDate up to the day before the
                ' search start, and ordinary transactions ('0') from the first of the start month
                ' up to the day before the start.
                strSQL = strSQL + "    (자료종류 ='1'"
                strSQL = strSQL + "        AND 거래일자 = " & strStartDate
                strSQL = strSQL + "        AND 폐기여부='N'"
                strSQL = strSQL + "        AND 수량 <> 0"
                strSQL = strSQL + "    )"
                strSQL = strSQL + "    OR (자료종류 ='3'"
                strSQL = strSQL + "       AND 거래일자 >= " & strStartDate
                strSQL = strSQL + "       AND 폐기여부='N'"
                strSQL = strSQL + "       AND 거래일자 < " & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL + "    )"
                ' Example: a search starting on the 15th takes ordinary transactions from the 1st
                ' through the 14th of that month. A search starting on the 1st takes none, because
                ' the range is empty.
                Dim firstYearDate As Date = cls공통.setFirstDayInMonth(검색조건.시작일자)
                strSQL = strSQL + "    OR (자료종류 ='0'"
                strSQL = strSQL + "       AND 거래일자 >= " & DatabaseManager.DATE_QT & firstYearDate.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL + "       AND 거래일자 < " & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL = strSQL + "       AND 폐기여부='N'"
                strSQL = strSQL + "    )"
                strSQL = strSQL + "   )"
                ' The same warehouse filter is applied, so the opening stock matches the warehouse
                ' of the monthly figures.
                If 검색조건.창고번호 <> 0 Then
                    strSQL = strSQL & "   AND 창고번호=" & 검색조건.창고번호
                End If
                strSQL = strSQL + "   GROUP BY 상품코드"
                strSQL = strSQL + ") 이월 ON 집계.상품코드=이월.상품코드"
                '>>2008.11.10

                If strWhere <> "" Then strSQL = strSQL + " where (" & strWhere & ")"
                ' Sort keys in order are category, maker and product name, each used only when
                ' mapped. Without any of them, the row order is whatever the database returns.
                strOrder = ""
                If .상품분류코드 <> "" Then
                    If strOrder <> "" Then strOrder = strOrder & ","
                    strOrder = strOrder & " 상품." & .상품분류코드
                End If

                If .상품제조사 <> "" Then
                    If strOrder <> "" Then strOrder = strOrder & ","
                    strOrder = strOrder & " 상품." & .상품제조사
                End If
                If strOrder <> "" And .상품명 <> "" Then strOrder = strOrder & ","
                ' 상품명, when mapped, is the last sort key.
                If .상품명 <> "" Then strOrder = strOrder & " 상품." & .상품명

                If strOrder <> "" Then strSQL = strSQL + " ORDER BY " & strOrder
            End With

            cmd.CommandText = strSQL

            If Not sb1 Is Nothing Then
                sb1.Text = "검색중..."
                ' DoEvents lets the status text repaint before da.Fill blocks the UI thread.
                System.Windows.Forms.Application.DoEvents()
            End If
            rsTmp.Clear()
            da.SelectCommand = cmd
            da.Fill(rsTmp)
            If Not sb1 Is Nothing Then
                sb1.Text = ""
                pb.Show()
                System.Windows.Forms.Application.DoEvents()
            End If

            Dim nRowCount As Integer
            nRowCount = rsTmp.Rows.Count
            검색조건.n자료개수 = nRowCount

            ' Both arrays get 14 slots, of which indexes 0 to 12 are reset and used.
            ReDim nAmtArray(13)
            ReDim nQtyArray(13)
            For nCol = 0 To 12
                nAmtArray(nCol) = 0
                nQtyArray(nCol) = 0
            Next

            ' j is the output row; it advances once per result row, so it ends equal to nRowCount
            ' and marks the totals row.
            j = 0 ' 출력행
            For nRow = 0 To nRowCount - 1
                drTmp = rsTmp.Rows(nRow)
                If Not sb1 Is Nothing Then
                    ' The bar updates only when the rounded percentage is a multiple of 10. For
                    ' example, with 250 rows, row 25 gives 10 and row 26 gives 10.4, which rounds
                    ' to 10 again. nRowCount is at least 1 inside the loop.
                    If (CInt((nRow) / nRowCount * 100)) Mod 10 = 0 Then
                        pb.Value = (CInt((nRow) / nRowCount * 100))
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
                spread집계표.ActiveSheet.Rows.Add(j, 1)


                nQty = 0
                '******************************************************************************************************
                ' 출력
                '******************************************************************************************************
                For nCol = 0 To col_count - 1
                    strSQL = ""
                    Select Case nCol
                        ' Even columns 6 to 30 hold quantities and add to nQtyArray((nCol-6)/2);
                        ' for example, column 14 goes to index 4. A zero value leaves the cell
                        ' blank but still adds nothing to the total.
                        Case 6, 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30
                            '수량은 정수
                            nQty = cls공통.checknull(drTmp.Item(strFieldArray(nCol)), "D")
                            If nQty <> 0 Then
                                strSQL = cls작업환경.format_internal_qty(nQty)
                            End If
                            Select Case nCol
                                Case 6
                                    nQtyArray(0) = nQtyArray(0) + nQty
                                Case 8
                                    nQtyArray(1) = nQtyArray(1) + nQty
                                Case 10
                                    nQtyArray(2) = nQtyArray(2) + nQty
                                Case 12
                                    nQtyArray(3) = nQtyArray(3) + nQty
                                Case 14
                                    nQtyArray(4) = nQtyArray(4) + nQty
                                Case 16
                                    nQtyArray(5) = nQtyArray(5) + nQty
                                Case 18
                                    nQtyArray(6) = nQtyArray(6) + nQty
                                Case 20
                                    nQtyArray(7) = nQtyArray(7) + nQty
                                Case 22
                                    nQtyArray(8) = nQtyArray(8) + nQty
                                Case 24
                                    nQtyArray(9) = nQtyArray(9) + nQty
                                Case 26
                                    nQtyArray(10) = nQtyArray(10) + nQty
                                Case 28
                                    nQtyArray(11) = nQtyArray(11) + nQty
                                Case 30
                                    nQtyArray(12) = nQtyArray(12) + nQty
                            End Select
                        ' Odd columns 7 to 31 hold amounts and add to nAmtArray((nCol-7)/2); for
                        ' example, column 31 goes to index 12.
                        Case 7, 9, 11, 13, 15, 17, 19, 21, 23, 25, 27, 29, 31
                            nAmt = cls공통.checknull(drTmp.Item(strFieldArray(nCol)), "D")
                            If nAmt <> 0 Then
                                strSQL = cls작업환경.format_internal(nAmt)
                            End If
                            Select Case nCol
                                Case 7
                                    nAmtArray(0) = nAmtArray(0) + nAmt
                                Case 9
                                    nAmtArray(1) = nAmtArray(1) + nAmt
                                Case 11
                                    nAmtArray(2) = nAmtArray(2) + nAmt
                                Case 13
                                    nAmtArray(3) = nAmtArray(3) + nAmt
                                Case 15
                                    nAmtArray(4) = nAmtArray(4) + nAmt
                                Case 17
                                    nAmtArray(5) = nAmtArray(5) + nAmt
                                Case 19
                                    nAmtArray(6) = nAmtArray(6) + nAmt
                                Case 21
                                    nAmtArray(7) = nAmtArray(7) + nAmt
                                Case 23
                                    nAmtArray(8) = nAmtArray(8) + nAmt
                                Case 25
                                    nAmtArray(9) = nAmtArray(9) + nAmt
                                Case 27
                                    nAmtArray(10) = nAmtArray(10) + nAmt
                                Case 29
                                    nAmtArray(11) = nAmtArray(11) + nAmt
                                Case 31
                                    nAmtArray(12) = nAmtArray(12) + nAmt
                            End Select
                        ' Column 32 is always written blank, in data rows and the totals row
                        ' alike.
                        Case 32 '금액합계 
                            nAmt = 0
                        Case Else
                            nAmt = 0
                            ' Any other column is shown as text, and an empty field name leaves
                            ' the cell blank instead of reading the row.
                            If strFieldArray(nCol) <> "" Then
                                strSQL = cls공통.checknull(drTmp.Item(strFieldArray(nCol)), "S")
                            End If
                    End Select
                    ' strSQL is reused as the cell-text buffer and is reset to "" for each column,
                    ' so a skipped value never carries over into the next cell.
                    spread집계표.ActiveSheet.Cells(j, nCol).Text = strSQL
                Next

                j = j + 1
            Next

            ' The totals row is appended even when the query returns nothing; it then lands at row
            ' 0 with all sums formatted from zero. Its label sits in column 3 and other text
            ' columns stay empty.
            With spread집계표.ActiveSheet
                .AddRows(j, 1)
                .Rows(j).BackColor = myCOLOR.COLOR_누계
                .Cells(j, 3).Text = "합  계"
                .Cells(j, 6).Text = cls작업환경.format_internal_qty(nQtyArray(0))
                .Cells(j, 8).Text = cls작업환경.format_internal_qty(nQtyArray(1))
                .Cells(j, 10).Text = cls작업환경.format_internal_qty(nQtyArray(2))
                .Cells(j, 12).Text = cls작업환경.format_internal_qty(nQtyArray(3))
                .Cells(j, 14).Text = cls작업환경.format_internal_qty(nQtyArray(4))
                .Cells(j, 16).Text = cls작업환경.format_internal_qty(nQtyArray(5))
                .Cells(j, 18).Text = cls작업환경.format_internal_qty(nQtyArray(6))
                .Cells(j, 20).Text = cls작업환경.format_internal_qty(nQtyArray(7))
                .Cells(j, 22).Text = cls작업환경.format_internal_qty(nQtyArray(8))
                .Cells(j, 24).Text = cls작업환경.format_internal_qty(nQtyArray(9))
                .Cells(j, 26).Text = cls작업환경.format_internal_qty(nQtyArray(10))
                .Cells(j, 28).Text = cls작업환경.format_internal_qty(nQtyArray(11))
                .Cells(j, 30).Text = cls작업환경.format_internal_qty(nQtyArray(12))
                .Cells(j, 7).Text = cls작업환경.format_internal(nAmtArray(0))
                .Cells(j, 9).Text = cls작업환경.format_internal(nAmtArray(1))
                .Cells(j, 11).Text = cls작업환경.format_internal(nAmtArray(2))
                .Cells(j, 13).Text = cls작업환경.format_internal(nAmtArray(3))
                .Cells(j, 15).Text = cls작업환경.format_internal(nAmtArray(4))
                .Cells(j, 17).Text = cls작업환경.format_internal(nAmtArray(5))
                .Cells(j, 19).Text = cls작업환경.format_internal(nAmtArray(6))
                .Cells(j, 21).Text = cls작업환경.format_internal(nAmtArray(7))
                .Cells(j, 23).Text = cls작업환경.format_internal(nAmtArray(8))
                .Cells(j, 25).Text = cls작업환경.format_internal(nAmtArray(9))
                .Cells(j, 27).Text = cls작업환경.format_internal(nAmtArray(10))
                .Cells(j, 29).Text = cls작업환경.format_internal(nAmtArray(11))
                .Cells(j, 31).Text = cls작업환경.format_internal(nAmtArray(12))
            End With
            rsTmp.Clear()
            If Not sb1 Is Nothing Then
                pb.Visible = False
            End If

        Catch exExcept As Exception
            ' Releases the command and reader before rethrowing; the new Exception carries the
            ' original's full ToString text, stack trace included, as its message.
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            If Not sb1 Is Nothing Then
                sb1.Refresh()
            End If
            biz = False
            Throw New Exception(exExcept.ToString)
        Finally
            ' Finally disposes the progress bar on both the success and the failure path.
            If Not pb Is Nothing Then pb.Dispose()
        End Try

        ' Normal-path release of the command and reader, matching the one in the Catch block.
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        If Not sb1 Is Nothing Then
            sb1.Refresh()
        End If
        Return biz
    End Function


End Class
