' Builds one ODBC SQL statement that totals after-sales (AS) movements per product and warehouse
' over the search period, runs it into a DataTable, and writes each result row into the spread
' sheet. The statement has an inner aggregate over the ledger table, joined to several AS-ledger
' aliases and the voucher table. An opening-balance subquery covers rows before the start date,
' and product, category and warehouse lookups supply names. ODBC `?` parameters are appended as
' their placeholders are written, so the order of the builder steps must be kept. An optional
' progress bar on the status bar is shown while rows are written and disposed in Finally.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class cls매입매출장
	
	''' <summary>
	''' Returns False only when g_canDoQuery refuses; other failures are rethrown as exceptions.
	''' strFieldArray maps a grid column index to a result column name, and col_count grid columns
	''' are filled per row.
	''' </summary>
	Public Function loadSpread상품별AS집계표(ByVal scrid As String, ByRef sb1 As StatusBar, ByRef spread집계표 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByRef 검색조건 As cls매입매출장검색조건) As Boolean
		
		Dim SQL As String
		Dim adapter As New System.Data.Odbc.OdbcDataAdapter
		Dim odbcCmd As System.Data.Odbc.OdbcCommand
		Dim odbcReader As System.Data.Odbc.OdbcDataReader
		Dim rec As System.Data.DataTable = New System.Data.DataTable
		
		Dim row As DataRow
		Dim asdf As Double
		Dim i As Integer
		Dim j As Integer
		Dim order_str As String
        Dim t As String
		Dim dataCount As Integer
		Dim col As Integer
		Dim tmp_str As String
        Dim 발생일자 As String
        Dim 폐기여부_str As String = "N"
        Dim Loadsucceed As Boolean
        ' Only created when a status bar is passed; every later use of bar is guarded by the same
        ' sb1 check.
        Dim bar As ProgressBar                          ' 상태바의 Tip위치에 ProgressBar를 사용합니다.
		
		Loadsucceed = True
        발생일자 = getStr기초일자(검색조건.시작일자)

        If sb1 IsNot Nothing Then
            bar = newProgressBar(Nothing)
            bar.Parent = sb1                             ' 프로그래스바의 위치를 상태바의 Tip위치로 선정합니다.
            bar.Visible = False                         ' 처음에는 안보이게 하도록 합니다.
        End If

		Try 
			
			' Exit Function inside Try still runs Finally, so the progress bar created above is
			' disposed on this path too.
			If g_canDoQuery(scrid) = False Then
				MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.Information)
				loadSpread상품별AS집계표 = False
				Exit Function
			End If
			
			' Clears the grid and the count before querying, so earlier results are not left on
			' screen if the query fails.
			spread집계표.ActiveSheet.RowCount = 0
			검색조건.n자료개수 = 0
			
			Dim compare1 As String
			Dim compare2 As String
            compare1 = " < "
            compare2 = " <= "
			' These operators shape the opening-balance subquery. Normally it takes 자료종류 <= '1'
			' dated strictly before the start date. When the start is January 1 it takes only 자료종류
			' = '1' dated on or before the start date.
			If (검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1) Then
				compare1 = " <= "
                compare2 = " = "
			End If
			
			'// odbc command 생성...
			setodbcCmd(odbcCmd, odbcReader)
			odbcCmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계
			odbcCmd.Parameters.Clear()
			
			'// 조회대상(sql 조건절) 생성...
			SQL = "SELECT 집계.*"
			
			'상품.상품분류코드, 상품.제조사, 상품.모델명, 상품.상품명"
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품분류코드 <> "" Then
                    SQL = SQL & ", " & "상품" & "." & .상품분류코드 & " AS 상품분류코드"
                    With g_작업환경.m_cls상품분류_필드정보
                        If (.분류코드 <> "" And .분류명 <> "") Then
                            SQL = SQL & ", " & "분류" & "." & .분류명
                            ' The alias is added only when the mapped column name differs, because
                            ' the column already carries that name otherwise.
                            If .분류명 <> "상품분류명" Then SQL = SQL & " as " & "상품분류명"
                        Else
                            SQL = SQL & ", " & "'' as 상품분류명"
                        End If
                    End With
                Else
                    SQL = SQL & ", " & "'' as 상품분류코드"
                    SQL = SQL & ", " & "'' as 상품분류명"
                End If
                If .상품제조사 <> "" Then
                    SQL = SQL & ", " & "상품" & "." & .상품제조사 & " AS 상품제조사"
                Else
                    SQL = SQL & ", " & "'' as 상품제조사"
                End If
                If .상품모델명 <> "" Then
                    SQL = SQL & ", " & "상품" & "." & .상품모델명 & " AS 상품모델명"
                Else
                    SQL = SQL & ", " & "'' as 상품모델명"
                End If
                If .상품명 <> "" Then
                    SQL = SQL & ", " & "상품" & "." & .상품명 & " as 상품명"
                Else
                    SQL = SQL & ", " & "'' as 상품명"
                End If
                If .상품규격 <> "" Then
                    SQL = SQL & ", " & "상품" & "." & .상품규격 & " as 상품규격"
                Else
                    SQL = SQL & ", " & "'' as 상품규격"
                End If
                If .상품단위 <> "" Then
                    SQL = SQL & ", " & "상품" & "." & .상품단위 & " as 상품단위"
                Else
                    SQL = SQL & ", " & "'' as 상품단위"
                End If
                If .상품소매출가격 <> "" Then
                    SQL = SQL & ", " & "상품" & "." & .상품소매출가격 & " as 상품소매출가격"
                Else
                    SQL = SQL & ", " & "0" & " as 상품소매출가격"
                End If
            End With
            SQL = SQL & ", 누계.기초입고수량, 누계.기초출고수량"
			SQL = SQL & ", " & "창고.창고명"
			
			SQL = SQL & " FROM "
            
            SQL = SQL & "("
            SQL = SQL & " SELECT 입출.상품코드,입출.창고번호"

            ' Conditional sums turn each ledger row into counts per category in a single pass
            ' grouped by product and warehouse.
            SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 입출.수량 else 0 end) as 입고수량"
            SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS출고 & "' then 입출.수량 else 0 end) as 출고수량"
            SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.정상품전환 & "' then 입출.수량 else 0 end) as 정상품전환"

            ' An AS출고 row counts as repaired when its AS ledger has 처리방법 '1' and 무상AS여부 'N', or
            ' when its voucher total is non-zero.
            SQL = SQL & ",sum(case when (입출.전표종류='" & cls전표종류.AS출고 & "' AND 출고.처리방법='1' AND 출고.무상AS여부='N')" & _
                          "       OR (입출.전표종류='" & cls전표종류.AS출고 & "' AND 전표.합계금액 <> 0)" & _
                          " then 입출.수량 else 0 end) as 수리수량"
            ' 교체수량 adds AS출고 rows whose ledger 처리방법 is '2' to all AS교체 rows.
            SQL = SQL & ",sum(case when (입출.전표종류='" & cls전표종류.AS출고 & "' AND 출고.처리방법='2')" & _
                          "       OR 입출.전표종류='" & cls전표종류.AS교체 & "'" & _
                          " then 입출.수량 else 0 end) as 교체수량"
            SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 선출고수량"
            SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' AND 환입.처리방법='3'" & " then 입출.수량 else 0 end) as 환입수량"

            ' An AS출고 with a non-zero voucher total is counted both here and in 수리수량.
            SQL = SQL & ",sum(case when  (입출.전표종류='" & cls전표종류.매출 & "'" & _
                                   "   AND (매출.처리방법='4'" & _
                                   "       OR 매출.처리방법='1'" & _
                                   "   )" & _
                          " ) OR " & _
                          " (입출.전표종류='" & cls전표종류.AS출고 & "'" & _
                          "   AND 전표.합계금액 <> 0" & _
                          " )" & _
                          " then 입출.수량 else 0 end) as 용역매출수량"
            SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' AND 매출.처리방법='5' then 입출.수량 else 0 end)" & " as 상품매출수량"
			
            ' The period rows use 자료종류 '0' and both date bounds inclusive; the dates are inlined
            ' between DATE_QT marks.
            SQL = SQL & " FROM (SELECT * FROM " & TBLNAME_매입매출장 & _
                        "       WHERE " & _
                        "           자료종류='0'"
            SQL = SQL & "       and 거래일자 >=" & DATE_QT & 검색조건.시작일자.ToShortDateString() & DATE_QT
            SQL = SQL & "       and 거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString() & DATE_QT
            If 검색조건.거래처코드 <> "" Then
                ' First possible positional parameter; it must be added before any later `?`.
                SQL = SQL & "   and 거래처코드=?"
                odbcCmd.Parameters.AddWithValue("거래처코드", 검색조건.거래처코드)
            End If
            SQL = SQL & "       and 폐기여부='" & 폐기여부_str & "'"
            If 검색조건.창고번호 <> 0 Then
                SQL = SQL & "    and 창고번호=" & CStr(검색조건.창고번호)
            End If
            SQL = SQL & ") AS 입출"

            ' The same AS ledger is joined four times under different aliases, each matched on
            ' date plus voucher number against a different date and voucher column pair.
            SQL = SQL & " LEFT JOIN " & clsAS관리대장.TBLNAME_AS관리대장 & " 출고" & _
                       " ON 입출.거래일자=출고.출고일자 AND 입출.전표번호=출고.출고전표번호"
            SQL = SQL & " LEFT JOIN " & clsAS관리대장.TBLNAME_AS관리대장 & " 선출" & _
                       " ON 입출.거래일자=선출.선출고일자 AND 입출.전표번호=선출.선출고전표번호"
            SQL = SQL & " LEFT JOIN " & clsAS관리대장.TBLNAME_AS관리대장 & " 환입" & _
                       " ON 입출.거래일자=환입.환입일자 AND 입출.전표번호=환입.환입전표번호"
            SQL = SQL & " LEFT JOIN " & clsAS관리대장.TBLNAME_AS관리대장 & " 매출" & _
                       " ON 입출.거래일자=매출.출고일자 AND 입출.전표번호=매출.매출전표번호"
            SQL = SQL & " LEFT JOIN " & cls전표.TBLNAME_전표 & " 전표" & _
                       " ON 입출.거래일자=전표.거래일자 AND 입출.전표번호=전표.전표번호"
            SQL = SQL & " WHERE 입출.전표종류='" & cls전표종류.AS입고 & "'"
            SQL = SQL & "    or 입출.전표종류='" & cls전표종류.AS출고 & "'"
            SQL = SQL & "    or 입출.전표종류='" & cls전표종류.AS교체 & "'"
            SQL = SQL & "    or 입출.전표종류='" & cls전표종류.AS선출고 & "'"
            SQL = SQL & "    or 입출.전표종류='" & cls전표종류.정상품전환 & "'"
            ' 매출 rows count only when the 매출 alias matched. An unmatched LEFT JOIN yields NULL,
            ' and NULL <> 0 is not true.
            SQL = SQL & "    or (입출.전표종류='" & cls전표종류.매출 & "' and 매출.매출전표번호 <> 0)"
            SQL = SQL & " GROUP BY 입출.상품코드, 입출.창고번호"
            SQL = SQL & ") AS 집계"

            With g_작업환경.m_cls상품마스터_필드정보
                SQL = SQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드
                SQL = SQL & ""
                SQL = SQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " 가격 ON 집계.상품코드=가격.상품코드 and 가격.폐기여부='N'"
                If .상품분류코드 <> "" Then
                    ' t keeps the product category column, because the inner With below switches
                    ' the implicit object to the category field info.
                    t = .상품분류코드
                    With g_작업환경.m_cls상품분류_필드정보
                        If .분류코드 <> "" Then
                            SQL = SQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품" & "." & t & "=분류." & .분류코드
                        End If
                    End With
                End If
            End With

            SQL = SQL & " LEFT JOIN"
            SQL = SQL & "   (SELECT 상품코드, 창고번호"
            SQL = SQL & "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.AS입고 & "' THEN 수량 ELSE 0 END) AS 기초입고수량"
            SQL = SQL & "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.AS출고 & "' THEN 수량 ELSE 0 END) AS 기초출고수량"
            SQL = SQL & "   FROM " & TBLNAME_매입매출장
            SQL = SQL & "   WHERE "
            SQL = SQL & "            자료종류 " & compare2 & "'" & "1" & "'"
            ' 발생일자 is concatenated as returned, without DATE_QT wrapping.
            SQL = SQL & "        AND 거래일자 >= " & 발생일자
            SQL = SQL & "        AND 거래일자  " & compare1 & DATE_QT & 검색조건.시작일자.ToShortDateString() & DATE_QT
            If 검색조건.거래처코드 <> "" Then
                SQL = SQL & "    and 거래처코드=?"
                ' Second 거래처코드 parameter for the second placeholder; ODBC binds by position, not
                ' by name.
                odbcCmd.Parameters.AddWithValue("거래처코드", 검색조건.거래처코드)
            End If
            SQL = SQL & "        AND 폐기여부='N'"
            If 검색조건.창고번호 <> 0 Then
                SQL = SQL & "    and 창고번호=" & CStr(검색조건.창고번호)
            End If
            SQL = SQL & "   GROUP BY 상품코드, 창고번호"
            ' Matched on both product and warehouse, so opening totals line up with the
            ' per-warehouse rows of 집계.
            SQL = SQL & ") 누계 ON 집계.상품코드=누계.상품코드"
            SQL = SQL & "        AND 집계.창고번호=누계.창고번호"

            SQL = SQL & " LEFT JOIN " & cls창고정보.TBLNAME_창고정보 & " 창고"
            SQL = SQL & "    ON 집계.창고번호=창고.창고번호"

            If 검색조건.검색어 <> "" Then
                SQL = SQL & " where "
                ' Each LIKE gets its own parameter holding the term wrapped in %, added in the
                ' same order as the placeholders.
                SQL = SQL & "    상품." & g_작업환경.m_cls상품마스터_필드정보.상품명 & " like ?"
                odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                If g_작업환경.m_cls상품마스터_필드정보.상품제조사 <> "" Then
                    SQL = SQL & " or 상품." & g_작업환경.m_cls상품마스터_필드정보.상품제조사 & " like ?"
                    odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품모델명 <> "" Then
                    SQL = SQL & " or 상품." & g_작업환경.m_cls상품마스터_필드정보.상품모델명 & " like ?"
                    odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                End If
                If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
                    With g_작업환경.m_cls상품분류_필드정보
                        If (.분류코드 <> "" And .분류명 <> "") Then
                            SQL = SQL & " OR 분류." & .분류명 & " like ?"
                            odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                        End If
                    End With
                End If
            End If

            order_str = ""
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품분류코드 <> "" Then
                    ' Sorts by category, then manufacturer, then name, using only the fields that
                    ' are mapped.
                    If order_str <> "" Then order_str = order_str & ","
                    order_str = order_str & " " & "상품" & "." & .상품분류코드
                End If
                If .상품제조사 <> "" Then
                    If order_str <> "" Then order_str = order_str & ","
                    order_str = order_str & " " & "상품" & "." & .상품제조사
                End If
                If .상품명 <> "" Then
                    If order_str <> "" Then order_str = order_str & ","
                    order_str = order_str & " " & "상품" & "." & .상품명
                End If
                ' ORDER BY is emitted only when at least one sort field is mapped.
                If order_str <> "" Then SQL = SQL & " ORDER BY " & order_str
            End With

            odbcCmd.CommandText = SQL

            If sb1 IsNot Nothing Then
                sb1.Text = "검색중..."
                ' DoEvents lets the status text repaint before the blocking Fill call.
                System.Windows.Forms.Application.DoEvents()
            End If

            rec.Clear()

            adapter.SelectCommand = odbcCmd
            adapter.Fill(rec)

            If sb1 IsNot Nothing Then
                sb1.Text = ""
                bar.Show()
                System.Windows.Forms.Application.DoEvents()
            End If

			' The row count is stored back into 검색조건 so the caller can read it.
			dataCount = rec.Rows.Count
			검색조건.n자료개수 = dataCount
			
			j = 0
			'// 조회된 자료수만큼 loop...
			For i = 0 To dataCount - 1
				row = rec.Rows(i)
                If sb1 IsNot Nothing Then
                    ' The bar moves only when the rounded percentage is a multiple of ten. For
                    ' example, with 250 rows, i = 24, 25 and 26 give 9.6, 10 and 10.4, which all
                    ' round to 10, so each of them updates the bar.
                    If (CInt(i / dataCount * 100) Mod 10 = 0) Then
                        bar.Value = CInt(i / dataCount * 100)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
				
				' j advances once per result row, so it always equals i.
				spread집계표.ActiveSheet.Rows.Add(j, 1)

                ' Zero numeric values are left blank; only non-zero results are formatted.
                asdf = 0
                For col = 0 To col_count - 1
                    tmp_str = ""
                    Select Case col
                        Case 6
                            ' Shows the warehouse name and number joined by "=".
                            tmp_str = checknull(row("창고명"), "S") & "=" & checknull(row("창고번호"), "S")
                        Case 7
                            ' Opening quantity equals opening in-quantity minus opening
                            ' out-quantity. For example, 10 in and 4 out gives 6.
                            asdf = CDbl(checknull(row("기초입고수량"), "D")) - CDbl(checknull(row("기초출고수량"), "D"))
                            If asdf <> 0 Then
                                tmp_str = format_internal_qty(asdf)
                            End If
                        Case 11 '재고수량 = "입고수량 - 출고수량"
                            asdf = CDbl(checknull(row("기초입고수량"), "D")) - CDbl(checknull(row("기초출고수량"), "D"))
                            ' Stock equals the opening quantity plus period in-quantity, minus
                            ' out-quantity, minus 정상품전환. For example, opening 6 with 5 in, 3 out
                            ' and 1 converted gives 7.
                            asdf = asdf + CDbl(checknull(row("입고수량"), "D")) - CDbl(checknull(row("출고수량"), "D")) - CDbl(checknull(row("정상품전환"), "D"))
                            If asdf <> 0 Then tmp_str = format_internal_qty(asdf)
                        Case 12 '수리수량
                            ' This column shows AS out-quantity minus the repaired quantity.
                            asdf = CDbl(checknull(row("출고수량"), "D")) - CDbl(checknull(row("수리수량"), "D"))
                            If asdf <> 0 Then tmp_str = format_internal_qty(asdf)
                        Case 8, 9, 10, 13, 14, 15, 16, 17, 18
                            ' These columns read the numeric result column named in strFieldArray
                            ' directly.
                            asdf = CDbl(checknull(row(strFieldArray(col)), "D"))
                            If asdf <> 0 Then tmp_str = format_internal_qty(asdf)
                        Case 19 '선출고수량
                            ' Combines pre-shipped quantity and returned quantity into one figure.
                            asdf = CDbl(checknull(row("선출고수량"), "D")) + CDbl(checknull(row("환입수량"), "D"))
                            If asdf <> 0 Then tmp_str = format_internal_qty(asdf)
                        Case Else
                            asdf = 0
                            ' An empty name in strFieldArray leaves the cell blank.
                            If strFieldArray(col) <> "" Then
                                tmp_str = checknull(row(strFieldArray(col)), "S")
                            End If
                    End Select
                    spread집계표.ActiveSheet.Cells(j, col).Text = tmp_str
                Next
                j = j + 1
            Next
			
			rec.Clear()

            If sb1 IsNot Nothing Then
                bar.Visible = False
            End If
		Catch excep As Exception
            ' Shows the name mapped to the column being processed when the error occurred.
            MsgBox("필드명=" & strFieldArray(col), MsgBoxStyle.Information)
            resetodbcCmd(odbcCmd, odbcReader)
            If sb1 IsNot Nothing Then sb1.Refresh()
            Loadsucceed = False
            ' Rethrows as a plain Exception carrying the original text, so the caller sees an
            ' exception rather than a False result.
            Throw New Exception(excep.ToString)
        Finally
            ' Runs on every path, including the early exit and the rethrow.
            If sb1 IsNot Nothing Then bar.Dispose()
        End Try
		
		' Releases the command only after the rows have been written.
		resetodbcCmd(odbcCmd, odbcReader)
        If sb1 IsNot Nothing Then sb1.Refresh()
		loadSpread상품별AS집계표 = Loadsucceed
		Exit Function
		
	End Function

End Class
