' Builds a per-product purchase and sales profit report and fills a FarPoint spread grid with it.
' One SQL statement is assembled from the active settings and 검색조건: an inner query filters ledger
' rows by date range, slip kinds, disposal flag and warehouse, then sums quantities, amounts and
' costs per product code. The outer query adds product master and category columns, an optional
' LIKE search and an ORDER BY. The DataTable is then walked row by row into the grid, with
' category subtotal rows inserted when 분류별집계 is on. Grand totals are added into 검색조건 as rows are
' written. A status bar, when given, hosts a progress bar and search text.
Partial Public Class cls매입매출장
    '
    Public Function loadSpread상품별매출손익집계표(ByVal scrid As String, ByRef sb1 As System.Windows.Forms.StatusBar, ByRef spread As FarPoint.Win.Spread.FpSpread, _
                       ByRef strFieldArray() As String, ByVal col_count As Integer, ByRef 검색조건 As cls매입매출장검색조건) As Boolean

        ' Declared without a value; DatabaseManager.setodbcCmd receives cmd and dr ByRef before
        ' use, and resetodbcCmd gets them back after the Try block, whether or not it failed.
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        ' The adapter runs cmd once and loads the whole result into dtjob, so the grid loop below
        ' works from memory and not from an open reader.
        Dim da As New Odbc.OdbcDataAdapter

        Dim dtjob As New DataTable

        Dim i As Integer
        Dim rowData As DataRow
        Dim col As Integer
        Dim str전표종류 As String
        Dim strSQL As String
        ' Compared against 폐기여부 in the inner WHERE, so only rows whose flag equals this value are
        ' summed.
        Dim strWhere_거래종류 As String = "N" '폐기여부
        '
        Dim dbl부가세율_1증가 As Double = (Common.g_작업환경.d부가세율 + 100) / 100

        ' Row count of dtjob; it drives the loop and the progress percentage, and it is copied to
        ' 검색조건.n자료개수.
        Dim nList_Count As Integer
        '
        Dim strOld분류코드 As String
        Dim str출력문자열 As String
        ' Index of the next grid row to insert at; it counts product rows and subtotal rows
        ' together, so every insert lands at the end of the sheet.
        Dim int데이터건수_한페이지 As Integer
        ' These accumulators collect one category's totals and are only added to when 분류별집계 is on;
        ' they are zeroed at each category change.
        Dim dbl수량_분류 As Double, dbl매입금액합계_분류 As Double ' 분류별 합계
        Dim dbl매출수량_분류 As Double, dbl매출금액합계_분류 As Double ' 분류별 합계
        Dim dbl매출금액합계_세액미포함_분류 As Double
        Dim dbl매출원가합계_분류 As Double ' 분류별 합계
        Dim dbl매출원가합계_세액미포함_분류 As Double
        Dim dbl매출손익합계_분류 As Double ' 분류별 합계
        Dim dbl매출손익합계_세액미포함_분류 As Double
        '
        Dim dbl금액 As Double
        Dim dbl금액2 As Double

        ' Scratch value reused for each column's number and for the margin percentages.
        Dim f As Double

        ' Reused below to hold the master table's category field name for the category join.
        Dim vstrFld명_단가마스터_분류코드 As String
        ' Reused below to collect the ORDER BY field list.
        Dim vstrFld명_단가마스터_모델명명 As String
        ' Reused below to hold the current search item name inside the search loop.
        Dim vstrFld명_단가마스터_상품명 As String

        Dim strWhere_검색필드 As String

        Dim prg1 As System.Windows.Forms.ProgressBar

        '
        loadSpread상품별매출손익집계표 = True
        '
        If Not sb1 Is Nothing Then
            ' Placed on the status bar and kept hidden until the query returns; it only exists
            ' when a status bar was passed, which is why each use checks sb1.
            prg1 = newProgressBar(Nothing)
            prg1.Parent = sb1
            prg1.Visible = False
        End If
        Try
            ' When the query gate refuses this screen id, the user is told to retry and the
            ' function returns False with the grid untouched.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                loadSpread상품별매출손익집계표 = False
                Exit Function
            End If
            ' Clears any earlier result before rows are inserted from index 0.
            spread.ActiveSheet.RowCount = 0

            검색조건.initResult()
            vstrFld명_단가마스터_분류코드 = " < "
            If 검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1 Then
                vstrFld명_단가마스터_분류코드 = " <= "
            End If

            DatabaseManager.setodbcCmd(cmd, dr)

            ' Aggregation queries get their own timeout setting instead of the default.
            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계

            With Common.g_작업환경.m_cls상품마스터_필드정보
                ' Each product master field is optional; a missing field is replaced by an empty
                ' string or 0 under the same alias, so the grid lookups by name always find a
                ' column.
                strSQL = "SELECT 집계.*"
                If .상품분류코드 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                    With g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" And .분류명 <> "" Then
                            strSQL = strSQL & ", 분류." & .분류명
                            ' The alias is only added when the configured field name differs,
                            ' because a field already named 상품분류명 needs no alias.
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
            End With
            strSQL = strSQL & "("
            strSQL = strSQL & " SELECT 입출.상품코드"
            ' Purchase and sales slips are summed when either is selected; otherwise the branch
            ' below treats site transfers in and out as the purchase and sale sides.
            If 검색조건.b매입 Or 검색조건.b매출 Then
                ' Each sum uses CASE so one GROUP BY pass yields purchase and sale figures per
                ' product side by side.
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.수량 else 0 end) as 매입수량"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액"
                '2002.03.19->
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액세액미포함"
                '<-2002.03.19
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 매출수량"
                ' A sale recorded without tax has 합계금액 equal to 공급가 and is grossed up: 공급가 1000
                ' and 합계금액 1000 count as 1100; a row whose total already differs from its supply
                ' price counts as it is.
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then (case when 입출.합계금액=입출.공급가 then 입출.합계금액*" & dbl부가세율_1증가 & " else 입출.합계금액 end) else 0 end) as 매출금액"
                ' The tax-excluded sales amount is the plain sum of 공급가 over sale and AS
                ' pre-shipment rows.
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

                '2002.05.17->
                If g_작업환경.b매출손익계산여부_매출단가0 Then
                    ' Cost is quantity times 이전단가. When unit costs already include VAT, the sum is
                    ' the taxed cost and dividing by the factor gives the untaxed one (11000 / 1.1
                    ' = 10000); otherwise the sum is untaxed and is multiplied for the taxed
                    ' figure.
                    If g_작업환경.b부가세포함매입단가 Then
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) / " & dbl부가세율_1증가 & " as 매출원가세액미포함"
                    Else
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) * " & dbl부가세율_1증가 & " as 매출원가"
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If
                Else
                    ' With this setting off, sale rows whose 공급가 is 0 add no cost, so zero-priced
                    ' items do not lower the profit.
                    If g_작업환경.b부가세포함매입단가 Then
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) / " & dbl부가세율_1증가 & " as 매출원가세액미포함"
                    Else
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') " & " and 입출.공급가 <> 0"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) * " & dbl부가세율_1증가 & " as 매출원가"
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') " & " and 입출.공급가 <> 0"
                        strSQL = strSQL & "            then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If
                End If
                '<-2002.05.17

                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as AS선출고"
                '2002.01.25->
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then (case when 입출.합계금액=입출.공급가 then 입출.합계금액*" & dbl부가세율_1증가 & " else 입출.합계금액 end) else 0 end) as AS선출고금액"
                '<-2002.01.25
            Else
                ' Site-transfer branch: 사업장입고 fills the purchase columns and 사업장출고 fills the sale
                ' columns, using the same grossing-up and cost rules as above.
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장입고 & "' then 입출.수량 else 0 end) as 매입수량"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장입고 & "' then 입출.합계금액 else 0 end) as 매입금액"
                '2002.03.19->
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장입고 & "' then 입출.합계금액 else 0 end) as 매입금액세액미포함"
                '<-2002.03.19
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 입출.수량 else 0 end) as 매출수량"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then (case when 입출.합계금액=입출.공급가 then 입출.합계금액*" & dbl부가세율_1증가 & " else 입출.합계금액 end) else 0 end) as 매출금액"
                strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

                '2002.05.17->
                If g_작업환경.b매출손익계산여부_매출단가0 Then
                    If g_작업환경.b부가세포함매입단가 Then
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 입출.수량*입출.이전단가 else 0 end) / " & dbl부가세율_1증가 & " as 매출원가세액미포함"
                    Else
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 입출.수량*입출.이전단가 else 0 end) * " & dbl부가세율_1증가 & " as 매출원가"
                        strSQL = strSQL & ",sum(case when 입출.전표종류='" & cls전표종류.사업장출고 & "' then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If
                Else
                    If g_작업환경.b부가세포함매입단가 Then
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.사업장출고 & "') and 입출.공급가 <> 0 then 입출.수량*입출.이전단가 else 0 end) as 매출원가"
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.사업장출고 & "') and 입출.공급가 <> 0 then 입출.수량*입출.이전단가 else 0 end) / " & dbl부가세율_1증가 & " as 매출원가세액미포함"
                    Else
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.사업장출고 & "') and 입출.공급가 <> 0 then 입출.수량*입출.이전단가 else 0 end) * " & dbl부가세율_1증가 & " as 매출원가"
                        strSQL = strSQL & ",sum(case when (입출.전표종류='" & cls전표종류.사업장출고 & "') and 입출.공급가 <> 0 then 입출.수량*입출.이전단가 else 0 end) as 매출원가세액미포함"
                    End If
                End If
                '<-2002.05.17

                '2002.01.25->
                strSQL = strSQL & ", 0 as AS선출고"
                strSQL = strSQL & ", 0 as AS선출고금액"
                '<-2002.01.25
            End If

            ' Inner filtered set of ledger rows, aliased 입출 below.
            strSQL = strSQL & " FROM ("
            strSQL = strSQL & " SELECT * FROM " & TBLNAME_매입매출장

            strSQL = strSQL & " WHERE "
            ' Only rows with 자료종류 '0' are read; both date bounds are inclusive.
            strSQL = strSQL & "     자료종류='0'"
            ' Dates are written with ToShortDateString, which follows the current culture, and are
            ' wrapped in the quote string that DatabaseManager provides.
            strSQL = strSQL & " AND 거래일자 >=" & DatabaseManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DatabaseManager.DATE_QT
            strSQL = strSQL & " AND 거래일자 <=" & DatabaseManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DatabaseManager.DATE_QT

            '********************************************************************************
            '전표종류 Query문 만들기
            '2002.12.13->
            With 검색조건
                ' Builds an OR list of the selected slip kinds; the separator is only added once
                ' the list has content.
                str전표종류 = ""
                If .b매입 Then
                    If str전표종류 <> "" Then
                        str전표종류 = str전표종류 & " OR "
                    End If
                    str전표종류 = str전표종류 & " 전표종류='" & cls전표종류.매입 & "'"
                End If
                If .b매출 Then
                    If str전표종류 <> "" Then
                        str전표종류 = str전표종류 & " OR "
                    End If
                    str전표종류 = str전표종류 & " 전표종류='" & cls전표종류.매출 & "'"
                    ' Selecting sales also brings in AS pre-shipment slips, matching the sale sums
                    ' above.
                    str전표종류 = str전표종류 & " OR 전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                If .b사업장입고 Then
                    If str전표종류 <> "" Then
                        str전표종류 = str전표종류 & " OR "
                    End If
                    str전표종류 = str전표종류 & " 전표종류='" & cls전표종류.사업장입고 & "'"
                End If
                If .b사업장출고 Then
                    If str전표종류 <> "" Then
                        str전표종류 = str전표종류 & " OR "
                    End If
                    str전표종류 = str전표종류 & " 전표종류='" & cls전표종류.사업장출고 & "'"
                End If
                ' With no slip kind selected, no slip-kind condition is added and every kind in
                ' range is read.
                If str전표종류 <> "" Then
                    strSQL = strSQL & " AND (" & str전표종류 & ")"
                End If
            End With
            '<-2002.12.13
            '********************************************************************************

            strSQL = strSQL & " AND 폐기여부='" & strWhere_거래종류 & "'"
            ' A warehouse number of 0 means all warehouses.
            If 검색조건.창고번호 <> 0 Then
                strSQL = strSQL & " AND 창고번호=" & 검색조건.창고번호
            End If

            strSQL = strSQL & ") 입출"
            ' Left join, so ledger rows with no matching entry in the dated purchase price table
            ' are still summed.
            strSQL = strSQL & " LEFT JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
            strSQL = strSQL & "    ON 입출.거래일자=일가.거래일자 AND 입출.전표번호=일가.전표번호 AND 입출.상품코드=일가.상품코드"
            ' One result row per product code.
            strSQL = strSQL & " GROUP BY 입출.상품코드"
            strSQL = strSQL & ") AS 집계"
            With Common.g_작업환경.m_cls상품마스터_필드정보
                ' Left join to the master, so products missing from it still appear with null
                ' master columns.
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드
                If .상품분류코드 <> "" Then
                    ' The category join is only added when both the master's category field and
                    ' the category table's code field are set; this matches the select list, which
                    ' only reads 분류 columns under the same setting.
                    vstrFld명_단가마스터_분류코드 = .상품분류코드
                    With Common.g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" Then
                            strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & vstrFld명_단가마스터_분류코드 & "=분류." & .분류코드
                        End If
                    End With
                End If
            End With
            ' With a search word, each configured search item adds an OR'd LIKE condition whose
            ' field name comes from settings and whose pattern is passed as a parameter.
            If 검색조건.검색어 <> "" Then
                strWhere_검색필드 = ""
                ' ODBC parameters are positional, so each AddWithValue must follow the order of
                ' the ? marks; this WHERE is the only place that adds them.
                cmd.Parameters.Clear()
                For i = 0 To UBound(검색조건.검색항목)
                    vstrFld명_단가마스터_상품명 = 검색조건.검색항목(i)
                    If vstrFld명_단가마스터_상품명 = "분류명" Then
                        With Common.g_작업환경.m_cls상품분류_필드정보
                            If .분류코드 <> "" And .분류명 <> "" Then
                                If strWhere_검색필드 <> "" Then
                                    strWhere_검색필드 = strWhere_검색필드 & " or "
                                End If
                                strWhere_검색필드 = strWhere_검색필드 & "분류." & .분류명 & " like ?"
                                ' The pattern wraps the word in %, so "ab" matches any value
                                ' containing ab.
                                cmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                            End If
                        End With
                    ElseIf vstrFld명_단가마스터_상품명 = "제조사" Then
                        With Common.g_작업환경.m_cls상품마스터_필드정보
                            If .상품제조사 <> "" Then
                                If strWhere_검색필드 <> "" Then
                                    strWhere_검색필드 = strWhere_검색필드 & " or "
                                End If
                                strWhere_검색필드 = strWhere_검색필드 & "상품." & .상품제조사 & " LIKE ?"
                                cmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                            End If
                        End With
                    ElseIf vstrFld명_단가마스터_상품명 = "모델명" Then
                        With Common.g_작업환경.m_cls상품마스터_필드정보
                            If .상품모델명 <> "" Then
                                If strWhere_검색필드 <> "" Then
                                    strWhere_검색필드 = strWhere_검색필드 & " or "
                                End If
                                strWhere_검색필드 = strWhere_검색필드 & "상품." & .상품모델명 & " LIKE ?"
                                cmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                            End If
                        End With
                    ElseIf vstrFld명_단가마스터_상품명 = "품번" Then
                        If strWhere_검색필드 <> "" Then
                            strWhere_검색필드 = strWhere_검색필드 & " or "
                        End If
                        ' 품번 searches the grouped product code and needs no master field, so it is
                        ' always available.
                        strWhere_검색필드 = strWhere_검색필드 & " 집계.상품코드 LIKE ?"
                        cmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                    ElseIf vstrFld명_단가마스터_상품명 = "품명" Then
                        With Common.g_작업환경.m_cls상품마스터_필드정보
                            If .상품명 <> "" Then
                                If strWhere_검색필드 <> "" Then
                                    strWhere_검색필드 = strWhere_검색필드 & " or "
                                End If
                                strWhere_검색필드 = strWhere_검색필드 & "상품." & .상품명 & " LIKE ?"
                                cmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                            End If
                        End With
                    ElseIf vstrFld명_단가마스터_상품명 = "규격" Then
                        With Common.g_작업환경.m_cls상품마스터_필드정보
                            If .상품규격 <> "" Then
                                If strWhere_검색필드 <> "" Then
                                    strWhere_검색필드 = strWhere_검색필드 & " or "
                                End If
                                strWhere_검색필드 = strWhere_검색필드 & "상품." & .상품규격 & " LIKE ?"
                                cmd.Parameters.AddWithValue("?", "%" & 검색조건.검색어 & "%")
                            End If
                        End With
                    End If
                Next

                ' If no search item had a configured field, no WHERE is added and the search word
                ' has no effect.
                If strWhere_검색필드 <> "" Then
                    strSQL = strSQL & " WHERE ("
                    strSQL = strSQL & strWhere_검색필드
                    strSQL = strSQL & ")"
                End If
            End If

            ' The category code comes first in the ORDER BY, which keeps each category's rows
            ' together so the subtotal logic below sees each code as one block.
            vstrFld명_단가마스터_모델명명 = ""
            With Common.g_작업환경.m_cls상품마스터_필드정보
                If .상품분류코드 <> "" Then
                    If vstrFld명_단가마스터_모델명명 <> "" Then
                        vstrFld명_단가마스터_모델명명 = vstrFld명_단가마스터_모델명명 & ","
                    End If
                    vstrFld명_단가마스터_모델명명 = vstrFld명_단가마스터_모델명명 & " 상품." & .상품분류코드
                End If
                If .상품제조사 <> "" Then
                    If vstrFld명_단가마스터_모델명명 <> "" Then
                        vstrFld명_단가마스터_모델명명 = vstrFld명_단가마스터_모델명명 & ","
                    End If
                    vstrFld명_단가마스터_모델명명 = vstrFld명_단가마스터_모델명명 & " 상품." & .상품제조사
                End If
                If .상품명 <> "" Then
                    If vstrFld명_단가마스터_모델명명 <> "" Then
                        vstrFld명_단가마스터_모델명명 = vstrFld명_단가마스터_모델명명 & ","
                    End If
                    vstrFld명_단가마스터_모델명명 = vstrFld명_단가마스터_모델명명 & " 상품." & .상품명
                End If
            End With
            ' With none of these fields configured, rows come back in whatever order the database
            ' returns.
            If vstrFld명_단가마스터_모델명명 <> "" Then
                strSQL = strSQL & " ORDER BY " & vstrFld명_단가마스터_모델명명
            End If

            cmd.CommandText = strSQL

            '************************************************************************************
            '리스트 보이기...

            If Not sb1 Is Nothing Then
                ' DoEvents lets the status text repaint before the query blocks the UI thread.
                sb1.Text = "검색중..."
                System.Windows.Forms.Application.DoEvents()
            End If

            dtjob.Clear()
            da.SelectCommand = cmd
            ' Fill runs the query here; any SQL or timeout error goes to the Catch block.
            da.Fill(dtjob)

            If Not sb1 Is Nothing Then
                sb1.Text = ""
                ' The search text is cleared and the progress bar shown once rows are in memory.
                prg1.Show()
                System.Windows.Forms.Application.DoEvents()
            End If

            nList_Count = dtjob.Rows.Count

            '2001.09.21->
            검색조건.n자료개수 = nList_Count
            '<-2001.09.21
            strOld분류코드 = "strOld분류코드"
            '
            dbl수량_분류 = 0
            ' The category accumulators start at zero. strOld분류코드 was just set to its own name as
            ' a marker, so the first product row counts as a category change without writing a
            ' subtotal for an empty group.
            dbl매입금액합계_분류 = 0
            dbl매출수량_분류 = 0
            dbl매출금액합계_분류 = 0
            dbl매출원가합계_분류 = 0
            dbl매출금액합계_세액미포함_분류 = 0
            dbl매출원가합계_세액미포함_분류 = 0
            dbl매출손익합계_분류 = 0
            dbl매출손익합계_세액미포함_분류 = 0
            '
            int데이터건수_한페이지 = 0
            ' Each DataTable row becomes one grid row; subtotal rows are inserted in between.
            For i = 0 To nList_Count - 1
                rowData = dtjob.Rows(i)

                '2001.05.31->
                If Not sb1 Is Nothing Then
                    ' The bar only moves when the rounded percentage is a multiple of ten; with 40
                    ' rows, row 4 gives 10 and updates the bar.
                    If CInt((i / nList_Count) * 100) Mod 10 = 0 Then
                        prg1.Value = (i / nList_Count) * 100
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
                '<-2001.05.31

                If 검색조건.b분류별집계 Then
                    ' A null category code is read as a string by checknull, so rows without a
                    ' code form their own group.
                    If strOld분류코드 <> checknull(rowData.Item("상품분류코드"), "S") Then
                        ' The first change is only the marker being replaced, so no subtotal is
                        ' written for it.
                        If strOld분류코드 <> "strOld분류코드" Then
                            With spread.ActiveSheet
                                ' The subtotal row goes at the current end, after the last product
                                ' of the previous category.
                                .AddRows(int데이터건수_한페이지, 1)
                                .Rows(int데이터건수_한페이지).BackColor = System.Drawing.Color.Linen
                                .Cells(int데이터건수_한페이지, 3).Text = "분류 소계"
                                .Cells(int데이터건수_한페이지, 6).Text = format_internal_qty(dbl수량_분류)
                                .Cells(int데이터건수_한페이지, 8).Text = format_internal(dbl매입금액합계_분류)
                                .Cells(int데이터건수_한페이지, 9).Text = format_internal_qty(dbl매출수량_분류)
                                .Cells(int데이터건수_한페이지, 11).Text = format_internal(dbl매출금액합계_분류)
                                .Cells(int데이터건수_한페이지, 12).Text = format_internal(dbl매출원가합계_분류)
                                .Cells(int데이터건수_한페이지, 13).Text = format_internal(dbl매출손익합계_분류)
                                .Cells(int데이터건수_한페이지, 15).Text = format_internal(dbl매출손익합계_세액미포함_분류)
                                ' Margin is profit over the absolute cost, times 100. Profit 2000
                                ' on cost 10000 gives 20.00, and a negative cost keeps the sign of
                                ' the profit. With zero cost, the margin is shown as 100, as in
                                ' the product rows.
                                If dbl매출원가합계_분류 <> 0 Then
                                    ' Margin is profit over the absolute cost, times 100, rounded
                                    ' to 2 places: profit 2000 on cost 10000 gives 20.
                                    f = dbl매출손익합계_분류 / (Math.Abs(dbl매출원가합계_분류))
                                    f = f * 100
                                    f = round_internal(f, 2)
                                Else
                                    f = 100
                                End If
                                .Cells(int데이터건수_한페이지, 14).Text = f
                                '2002.01.28->
                                If dbl매출원가합계_세액미포함_분류 <> 0 Then
                                    f = dbl매출손익합계_세액미포함_분류 / (Math.Abs(dbl매출원가합계_세액미포함_분류))
                                    f = f * 100
                                    f = round_internal(f, 2)
                                Else
                                    f = 100
                                End If
                                .Cells(int데이터건수_한페이지, 16).Text = f
                                '<-2002.01.28
                                int데이터건수_한페이지 = int데이터건수_한페이지 + 1
                            End With
                        End If
                        ' The new category becomes current and its accumulators are zeroed below.
                        strOld분류코드 = checknull(rowData.Item("상품분류코드"), "S")

                        dbl수량_분류 = 0
                        dbl매입금액합계_분류 = 0
                        dbl매출수량_분류 = 0
                        dbl매출금액합계_분류 = 0
                        dbl매출원가합계_분류 = 0
                        dbl매출금액합계_세액미포함_분류 = 0
                        dbl매출원가합계_세액미포함_분류 = 0
                        dbl매출손익합계_분류 = 0
                        dbl매출손익합계_세액미포함_분류 = 0
                    End If
                End If

                ' An empty row is inserted, then filled column by column from strFieldArray and
                ' the cases below.
                spread.ActiveSheet.AddRows(int데이터건수_한페이지, 1)

                f = 0
                ' col_count and strFieldArray come from the caller; columns 6 to 17 have fixed
                ' meanings here, and the others copy the named field as text.
                For col = 0 To col_count - 1
                    str출력문자열 = ""
                    Select Case col
                        Case 6
                            ' Quantity comes from whatever field strFieldArray names for this
                            ' column; it adds to the category quantity only.
                            f = checknull(rowData.Item(strFieldArray(col)), "D")
                            If 검색조건.b분류별집계 Then
                                dbl수량_분류 = dbl수량_분류 + f
                            End If
                            str출력문자열 = format_internal_qty(f)
                        Case 7
                            ' Average purchase price is purchase amount over purchase quantity,
                            ' computed per product from the grouped sums.
                            str출력문자열 = format_internal_price(checknull(rowData.Item("매입금액"), "D") / checknull(rowData.Item("매입수량"), "D"))
                        Case 8
                            ' Purchase amount adds to the category and to 검색조건's grand total.
                            f = checknull(rowData.Item(strFieldArray(col)), "D")
                            If 검색조건.b분류별집계 Then
                                dbl매입금액합계_분류 = dbl매입금액합계_분류 + f
                            End If
                            검색조건.매입금액합계 = 검색조건.매입금액합계 + f
                            str출력문자열 = format_internal(f)
                        Case 9
                            f = checknull(rowData.Item(strFieldArray(col)), "D")
                            If 검색조건.b분류별집계 Then
                                dbl매출수량_분류 = dbl매출수량_분류 + f
                            End If
                            str출력문자열 = format_internal_qty(f)
                        Case 10
                            ' Average sale price is the VAT-including sales amount over sales
                            ' quantity.
                            str출력문자열 = format_internal_price(checknull(rowData.Item("매출금액"), "D") / checknull(rowData.Item("매출수량"), "D"))
                        Case 11
                            f = checknull(rowData.Item(strFieldArray(col)), "D")
                            If 검색조건.b분류별집계 Then
                                dbl매출금액합계_분류 = dbl매출금액합계_분류 + f
                            End If
                            검색조건.매출금액합계 = 검색조건.매출금액합계 + f
                            str출력문자열 = format_internal(f)
                            ' f is reused for the AS pre-shipment amount, which only adds to
                            ' 검색조건's AS total and is not shown.
                            f = checknull(rowData.Item("AS선출고금액"), "D")
                            검색조건.AS선출고합계 = 검색조건.AS선출고합계 + f
                        Case 12
                            ' The taxed cost shown is always the untaxed cost times the factor,
                            ' not the query's 매출원가 column: an untaxed cost of 10000 shows as 11000
                            ' at a 1.1 factor.
                            f = checknull(rowData.Item("매출원가세액미포함"), "D") * dbl부가세율_1증가
                            str출력문자열 = format_internal(f)
                            If 검색조건.b분류별집계 Then
                                dbl매출원가합계_분류 = dbl매출원가합계_분류 + f
                            End If
                            검색조건.매출원가합계 = 검색조건.매출원가합계 + f
                        Case 13
                            dbl금액 = checknull(rowData.Item("매출금액"), "D")
                            ' Profit is the VAT-including sales minus the taxed cost: 13200 -
                            ' 10000 * 1.1 = 2200.
                            f = dbl금액 - checknull(rowData.Item("매출원가세액미포함"), "D") * dbl부가세율_1증가
                            If 검색조건.b분류별집계 Then
                                dbl매출손익합계_분류 = dbl매출손익합계_분류 + f
                            End If
                            검색조건.매출손익합계 = 검색조건.매출손익합계 + f
                            str출력문자열 = format_internal(f)
                            ' Losses are shown in blue.
                            If f < 0 Then
                                spread.ActiveSheet.Cells(int데이터건수_한페이지, col).ForeColor = System.Drawing.Color.Blue
                            End If
                        Case 14
                            dbl금액 = checknull(rowData.Item("매출금액"), "D")
                            dbl금액2 = checknull(rowData.Item("매출원가세액미포함"), "D") * dbl부가세율_1증가
                            f = dbl금액 - dbl금액2
                            ' Margin over the absolute taxed cost; 2200 / 11000 gives 20. A zero
                            ' cost shows 100.
                            If dbl금액2 <> 0 Then
                                f = f / (Math.Abs(dbl금액2))
                                f = f * 100
                                f = round_internal(f)
                            Else
                                f = 100
                            End If
                            str출력문자열 = format_internal(f, 2)
                        Case 15
                            ' Tax-excluded sales and cost are added into the category and into
                            ' 검색조건's ...2 totals, which later set the final taxed totals.
                            dbl금액 = checknull(rowData.Item("매출금액세액미포함"), "D")
                            If 검색조건.b분류별집계 Then
                                dbl매출금액합계_세액미포함_분류 = dbl매출금액합계_세액미포함_분류 + dbl금액
                            End If
                            검색조건.매출금액합계2 = 검색조건.매출금액합계2 + dbl금액
                            '
                            dbl금액2 = checknull(rowData.Item("매출원가세액미포함"), "D")
                            If 검색조건.b분류별집계 Then
                                dbl매출원가합계_세액미포함_분류 = dbl매출원가합계_세액미포함_분류 + dbl금액2
                            End If
                            검색조건.매출원가합계2 = 검색조건.매출원가합계2 + dbl금액2

                            ' Tax-excluded profit: sales 12000 minus cost 10000 gives 2000.
                            f = dbl금액 - dbl금액2
                            If 검색조건.b분류별집계 Then
                                dbl매출손익합계_세액미포함_분류 = dbl매출손익합계_세액미포함_분류 + f
                            End If
                            '1999.08.03->
                            검색조건.매출손익합계2 = 검색조건.매출손익합계2 + f
                            '<-1999.08.03

                            str출력문자열 = format_internal(f)
                            If f < 0 Then
                                spread.ActiveSheet.Cells(int데이터건수_한페이지, col).ForeColor = System.Drawing.Color.Blue
                            End If
                        Case 16
                            dbl금액 = checknull(rowData.Item("매출금액세액미포함"), "D")
                            dbl금액2 = checknull(rowData.Item("매출원가세액미포함"), "D")
                            f = dbl금액 - dbl금액2
                            ' Same margin rule on tax-excluded figures: 2000 / 10000 gives 20, and
                            ' a zero cost shows 100.
                            If dbl금액2 <> 0 Then
                                f = f / (Math.Abs(dbl금액2))
                                f = f * 100
                                f = round_internal(f)
                            Else
                                f = 100
                            End If
                            str출력문자열 = format_internal(f, 2)
                        ' Column 17 is left blank because the text stays empty.
                        Case 17
                        Case Else
                            ' Other columns copy the named field as a string; a blank field name
                            ' leaves the cell empty.
                            f = 0
                            If strFieldArray(col) <> "" Then
                                str출력문자열 = checknull(rowData.Item(strFieldArray(col)), "S")
                            End If
                    End Select
                    ' Every column's cell text is set, including blank ones.
                    spread.ActiveSheet.Cells(int데이터건수_한페이지, col).Text = str출력문자열
                Next
                ' The counter moves past the product row so the next insert goes after it.
                int데이터건수_한페이지 = int데이터건수_한페이지 + 1
            Next
            '마지막 분류에 대한 소계...
            If dbl수량_분류 <> 0 Or dbl매입금액합계_분류 <> 0 Or dbl매출수량_분류 <> 0 Or dbl매출금액합계_분류 <> 0 Then
                ' The last category's subtotal is written after the loop. It only appears when one
                ' of these four sums is non-zero, so nothing is added when 분류별집계 is off or the
                ' last group's quantities and amounts are all zero.
                With spread.ActiveSheet
                    .AddRows(int데이터건수_한페이지, 1)
                    .Rows(int데이터건수_한페이지).BackColor = System.Drawing.Color.Linen
                    .Cells(int데이터건수_한페이지, 3).Text = "분류 소계"
                    .Cells(int데이터건수_한페이지, 6).Text = format_internal_qty(dbl수량_분류)
                    .Cells(int데이터건수_한페이지, 8).Text = format_internal(dbl매입금액합계_분류)
                    .Cells(int데이터건수_한페이지, 9).Text = format_internal_qty(dbl매출수량_분류)
                    .Cells(int데이터건수_한페이지, 11).Text = format_internal(dbl매출금액합계_분류)
                    .Cells(int데이터건수_한페이지, 12).Text = format_internal(dbl매출원가합계_분류)
                    .Cells(int데이터건수_한페이지, 13).Text = format_internal(dbl매출손익합계_분류)
                    .Cells(int데이터건수_한페이지, 15).Text = format_internal(dbl매출손익합계_세액미포함_분류)
                    If dbl매출원가합계_분류 <> 0 Then
                        f = dbl매출손익합계_분류 / (Math.Abs(dbl매출원가합계_분류))
                        f = f * 100
                        f = round_internal(f, 2)
                    Else
                        f = 100
                    End If
                    .Cells(int데이터건수_한페이지, 14).Text = f
                    '2002.01.28->
                    If dbl매출원가합계_세액미포함_분류 <> 0 Then
                        f = dbl매출손익합계_세액미포함_분류 / (Math.Abs(dbl매출원가합계_세액미포함_분류))
                        f = f * 100
                        f = round_internal(f, 2)
                    Else
                        f = 100
                    End If
                    .Cells(int데이터건수_한페이지, 16).Text = f
                    '<-2002.01.28
                    int데이터건수_한페이지 = int데이터건수_한페이지 + 1
                End With
            End If

            ' The grid now holds all values, so the in-memory table is emptied.
            dtjob.Clear()

            If Not sb1 Is Nothing Then
                ' After the bar is hidden, the taxed cost and profit totals in 검색조건 are replaced
                ' by the tax-excluded totals times the factor and rounded; a 매출원가합계2 of 10000
                ' gives 11000.
                prg1.Visible = False
            End If

            검색조건.매출원가합계 = round_internal(검색조건.매출원가합계2 * dbl부가세율_1증가)
            검색조건.매출손익합계 = round_internal(검색조건.매출손익합계2 * dbl부가세율_1증가)

        Catch ex As Exception
            ' Any error is shown in full to the user and the function returns False instead of
            ' rethrowing; rows already inserted stay in the grid.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread상품별매출손익집계표 = False
        End Try
        '
        DatabaseManager.resetodbcCmd(cmd, dr)
        '
        If Not sb1 Is Nothing Then
            ' The status bar is repainted after the progress bar is hidden and the text is
            ' cleared.
            sb1.Refresh()
        End If

    End Function

End Class
