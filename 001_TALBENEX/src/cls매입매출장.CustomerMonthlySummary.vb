' Builds and runs an ODBC query that totals ledger rows of the requested slip type per customer,
' or per customer and product, into twelve monthly quantity and amount columns plus overall
' totals. It then writes each result row into the active sheet of a FarPoint spread and appends a
' totals row. The product, classification and customer column names come from field-mapping
' objects held by g_작업환경. A mapping that is an empty string is selected as a literal '' so the
' result still has every column the spread loop looks up. The caller's strFieldArray maps each
' spread column index to a result column name, and columns 7 to 32 are read as alternating
' quantity and amount pairs.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType

Partial Public Class cls매입매출장


    '매입매출장 거래처별 월별 집계
    Public Function loadSpread거래처별월별집계표(ByVal scrid As String, _
                                              ByRef sb1 As StatusBar, _
                                              ByRef spread집계표 As FpSpread, _
                                              ByRef strFieldArray() As String, _
                                              ByVal col_count As Integer, _
                                              ByRef 검색조건 As cls매입매출장검색조건) As Boolean


        ' Returns True on success and False when g_canDoQuery refuses scrid. On any exception the
        ' caller instead receives a new exception whose message is the full text of the original,
        ' so the False set in the Catch is not observed. 검색조건 is also an output: its n자료개수 is set
        ' to the number of data rows, not counting the totals row.
        Dim query As String
        Dim conn_join As String
        Dim cmd As OdbcCommand
        Dim adapter As New OdbcDataAdapter

        Dim dr As OdbcDataReader

        Dim rs As New DataTable
        Dim drow As DataRow = Nothing

        ' pgb stays Nothing when sb1 is Nothing, which is why every use of it below sits behind a
        ' status-bar or Nothing check.
        Dim pgb As ProgressBar

        ' Cache Field Information....................
        Dim cls상품마스터_필드정보 As cls상품마스터_필드정보
        Dim cls거래처마스터_필드정보 As cls거래처마스터_필드정보
        Dim cls상품분류_필드정보 As cls상품분류_필드정보

        Dim 폐기여부 As String

        loadSpread거래처별월별집계표 = True

        폐기여부 = "N"

        Dim 기초일자, 기말일자 As String
        기초일자 = cls공통.getStr기초일자(검색조건.시작일자)
        기말일자 = cls공통.getStr기말일자(검색조건.종료일자)

        If Not sb1 Is Nothing Then
            pgb = cls공통.newProgressBar(Nothing)
            pgb.Parent = sb1
            pgb.Visible = False
        End If

        Try
            ' The check runs before the sheet is cleared, so a refused request leaves the previous
            ' results on screen.
            If g_canDoQuery(scrid) = False Then
                MsgBox("다시 시도하여 주십시오.", 64)
                Return False
            End If

            ' Rows are cleared first so that a reload replaces the sheet instead of appending to
            ' it.
            spread집계표.ActiveSheet.RowCount = 0
            검색조건.n자료개수 = 0

            Dim 시작_equal, 종료_equal As String

            시작_equal = " < "
            종료_equal = " <= "
            If 검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1 Then
                시작_equal = " <= "
                종료_equal = " = "
            End If

            Call setodbcCmd(cmd, dr)
            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계

            Dim idx As Integer
            Dim 합계수량() As Double, 합계금액() As Double
            Dim i As Integer
            Dim j As Integer
            Dim value As Double
            Dim strWork As String

            cls상품마스터_필드정보 = g_작업환경.m_cls상품마스터_필드정보

            ' The outer SELECT takes every column of the grouped subquery 집계 (거래처코드, 상품코드 in
            ' per-product mode, 수량1..12, 수량합계, 금액1..12, 금액합계) and adds descriptive columns from
            ' the master tables.
            query = "SELECT 집계.*"

            If 검색조건.b상품별집계 Then
                ' An empty mapping means the product table has no such column, so a literal ''
                ' with the expected alias keeps the row lookups by name from failing.
                If cls상품마스터_필드정보.상품분류코드 <> "" Then
                    query = query & ", 상품." & cls상품마스터_필드정보.상품분류코드 & " AS 상품분류코드"
                    cls상품분류_필드정보 = g_작업환경.m_cls상품분류_필드정보
                    If cls상품분류_필드정보.분류코드 <> "" And cls상품분류_필드정보.분류명 <> "" Then
                        query = query & ", 분류." & cls상품분류_필드정보.분류명
                        ' The classification name column gets the alias 상품분류명 unless the
                        ' configured name equals the literal compared here.
                        If cls상품분류_필드정보.분류명 <> " 상품분류명" Then
                            query = query & " as 상품분류명"
                        End If
                    Else
                        query = query & ", '' as 상품분류명"
                    End If
                    cls상품분류_필드정보 = Nothing
                Else
                    query = query & ", '' as 상품분류코드"
                    query = query & ", '' as 상품분류명"
                End If

                If cls상품마스터_필드정보.상품제조사 <> "" Then
                    query = query & ", 상품." & cls상품마스터_필드정보.상품제조사 & " AS 상품제조사"
                Else
                    query = query & ", '' as 상품제조사"
                End If

                If cls상품마스터_필드정보.상품모델명 <> "" Then
                    query = query & ", 상품." & cls상품마스터_필드정보.상품모델명 & " AS 상품모델명"
                Else
                    query = query & ", '' as 상품모델명"
                End If

                If cls상품마스터_필드정보.상품명 <> "" Then
                    query = query & ", 상품." & cls상품마스터_필드정보.상품명 & " as 상품명"
                Else
                    query = query & ", '' as 상품명"
                End If

                If cls상품마스터_필드정보.상품규격 <> "" Then
                    query = query & ", 상품." & cls상품마스터_필드정보.상품규격 & " as 상품규격"
                Else
                    query = query & ", '' as 상품규격"
                End If

                If cls상품마스터_필드정보.상품단위 <> "" Then
                    query = query & ", 상품." & cls상품마스터_필드정보.상품단위 & " as 상품단위"
                Else
                    query = query & ", '' as 상품단위"
                End If
            End If

            cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보
            ' The customer name is always selected, with no empty-mapping fallback.
            query = query & ", 거래처." & cls거래처마스터_필드정보.거래처명 & " as 거래처명"
            cls거래처마스터_필드정보 = Nothing

            query = query & " FROM "

            '가장 건수가 많은 상품과 가장 건수의 변별력이 강한 거래처로 먼저 묶어준다.
            query = query & "("
            ' Aggregation happens inside this subquery before any join, so each master table is
            ' joined once per group rather than once per ledger row.
            query = query & " SELECT 입출.거래처코드"

            If 검색조건.b상품별집계 Then
                query = query & ", 입출.상품코드"
            End If

            '0. 그룹함수로 월별데이터 한줄
            query = query & ",sum(case when month(입출.거래일자) = 1 then 입출.수량 else 0 end) as 수량1"
            ' Each CASE adds only rows whose transaction month equals n and adds 0 for the rest;
            ' month() ignores the year, so a range longer than twelve months puts the same month
            ' of different years into one column.
            query = query & ",sum(case when month(입출.거래일자) = 2 then 입출.수량 else 0 end) as 수량2"
            query = query & ",sum(case when month(입출.거래일자) = 3 then 입출.수량 else 0 end) as 수량3"
            query = query & ",sum(case when month(입출.거래일자) = 4 then 입출.수량 else 0 end) as 수량4"
            query = query & ",sum(case when month(입출.거래일자) = 5 then 입출.수량 else 0 end) as 수량5"
            query = query & ",sum(case when month(입출.거래일자) = 6 then 입출.수량 else 0 end) as 수량6"
            query = query & ",sum(case when month(입출.거래일자) = 7 then 입출.수량 else 0 end) as 수량7"
            query = query & ",sum(case when month(입출.거래일자) = 8 then 입출.수량 else 0 end) as 수량8"
            query = query & ",sum(case when month(입출.거래일자) = 9 then 입출.수량 else 0 end) as 수량9"
            query = query & ",sum(case when month(입출.거래일자) = 10 then 입출.수량 else 0 end) as 수량10"
            query = query & ",sum(case when month(입출.거래일자) = 11 then 입출.수량 else 0 end) as 수량11"
            query = query & ",sum(case when month(입출.거래일자) = 12 then 입출.수량 else 0 end) as 수량12"
            ' The total is summed over all matching rows, so it equals the sum of the twelve month
            ' columns.
            query = query & ",sum(입출.수량) as 수량합계"

            '0. 그룹함수로 월별데이터 한줄
            query = query & ",sum(case when month(입출.거래일자) = 1 then 입출.합계금액 else 0 end) as 금액1"
            query = query & ",sum(case when month(입출.거래일자) = 2 then 입출.합계금액 else 0 end) as 금액2"
            query = query & ",sum(case when month(입출.거래일자) = 3 then 입출.합계금액 else 0 end) as 금액3"
            query = query & ",sum(case when month(입출.거래일자) = 4 then 입출.합계금액 else 0 end) as 금액4"
            query = query & ",sum(case when month(입출.거래일자) = 5 then 입출.합계금액 else 0 end) as 금액5"
            query = query & ",sum(case when month(입출.거래일자) = 6 then 입출.합계금액 else 0 end) as 금액6"
            query = query & ",sum(case when month(입출.거래일자) = 7 then 입출.합계금액 else 0 end) as 금액7"
            query = query & ",sum(case when month(입출.거래일자) = 8 then 입출.합계금액 else 0 end) as 금액8"
            query = query & ",sum(case when month(입출.거래일자) = 9 then 입출.합계금액 else 0 end) as 금액9"
            query = query & ",sum(case when month(입출.거래일자) = 10 then 입출.합계금액 else 0 end) as 금액10"
            query = query & ",sum(case when month(입출.거래일자) = 11 then 입출.합계금액 else 0 end) as 금액11"
            query = query & ",sum(case when month(입출.거래일자) = 12 then 입출.합계금액 else 0 end) as 금액12"
            query = query & ",sum(입출.합계금액) as 금액합계"

            query = query & " FROM " & TBLNAME_매입매출장 & " 입출"

            query = query & " WHERE "

            '1. 입출고TYPE
            query = query & "     입출.자료종류='0'"

            ' Both ends of the range are inclusive; the dates are written with the current
            ' culture's short date pattern between DATE_QT marks.
            query = query & " AND 입출.거래일자 >=" & DATE_QT & 검색조건.시작일자.ToShortDateString & DATE_QT
            query = query & " AND 입출.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT

            'case by 전표종류
            query = query & " AND (입출.전표종류=?"

            ' For sales, slips of the AS선출고 kind are counted along with the bound slip type; for
            ' any other type only the bound value matches.
            If 검색조건.전표종류 = cls전표종류.매출 Then
                query = query & " OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"
            End If

            query = query & ")"

            ' Only rows whose 폐기여부 is 'N' are counted.
            query = query & " AND 입출.폐기여부='" & 폐기여부 & "'"

            ' A warehouse number of 0 leaves the filter off, so all warehouses are included.
            If 검색조건.창고번호 <> 0 Then
                query = query & " AND 입출.창고번호=" & CType(검색조건.창고번호, String)
            End If

            ' The group keys match the columns selected at the start of the subquery; per-product
            ' mode needs both keys or 상품코드 could not be selected.
            query = query & " GROUP BY 입출.거래처코드"

            If 검색조건.b상품별집계 Then
                query = query & ", 입출.상품코드"
            End If

            query = query & ") AS 집계"

            cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보

            '여기에 거래처정보 조인
            query = query & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처"

            ' LEFT JOIN keeps groups whose customer code has no master row; their 거래처명 comes back
            ' null.
            query = query & " ON 집계.거래처코드=거래처." & cls거래처마스터_필드정보.거래처코드

            cls거래처마스터_필드정보 = Nothing

            If 검색조건.b상품별집계 Then
                query = query & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품"
                query = query & " ON 집계.상품코드=상품." & cls상품마스터_필드정보.상품코드

                If cls상품마스터_필드정보.상품분류코드 <> "" Then
                    strWork = cls상품마스터_필드정보.상품분류코드
                    cls상품분류_필드정보 = g_작업환경.m_cls상품분류_필드정보
                    ' The join is added whenever the 분류코드 mapping is set, and the select refers to
                    ' 분류 only when that mapping is also set, so the alias is never referenced
                    ' without its join.
                    If cls상품분류_필드정보.분류코드 <> "" Then
                        query = query & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류"
                        query = query & " ON 상품." & strWork & "=분류." & cls상품분류_필드정보.분류코드
                    End If
                    cls상품분류_필드정보 = Nothing
                End If
            End If

            ' conn_join collects the ORDER BY list: customer name first, then in per-product mode
            ' the classification code, manufacturer and product name where mapped; model, spec and
            ' unit do not affect the order.
            conn_join = ""

            cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보

            If conn_join <> "" Then conn_join = conn_join & ","
            conn_join = conn_join & " 거래처." & cls거래처마스터_필드정보.거래처명

            cls거래처마스터_필드정보 = Nothing

            If 검색조건.b상품별집계 Then
                If cls상품마스터_필드정보.상품분류코드 <> "" Then
                    If conn_join <> "" Then conn_join = conn_join & ","
                    conn_join = conn_join & " 상품." & cls상품마스터_필드정보.상품분류코드
                End If

                If cls상품마스터_필드정보.상품제조사 <> "" Then
                    If conn_join <> "" Then conn_join = conn_join & ","
                    conn_join = conn_join & " 상품." & cls상품마스터_필드정보.상품제조사
                End If

                If cls상품마스터_필드정보.상품명 <> "" Then
                    If conn_join <> "" Then conn_join = conn_join & ","
                    conn_join = conn_join & " 상품." & cls상품마스터_필드정보.상품명
                End If
            End If

            If conn_join <> "" Then query = query & " ORDER BY " & conn_join

            cls상품마스터_필드정보 = Nothing
            cmd.CommandText = query
            cmd.Parameters.Clear()
            ' ODBC binds parameters by position to the single '?', so the name is only a label; a
            ' null 전표종류 is sent as an empty string.
            cmd.Parameters.AddWithValue("@전표종류", If(검색조건.전표종류, ""))

            If Not sb1 Is Nothing Then
                sb1.Text = "검색중..."
                ' DoEvents lets the status text paint before Fill blocks the UI thread.
                Application.DoEvents()
            End If

            rs.Clear()
            adapter.SelectCommand = cmd
            ' The whole result is loaded into rs before any spread row is written.
            adapter.Fill(rs)
            ' Parameters are cleared so a later reuse of cmd does not carry this value.
            cmd.Parameters.Clear()

            If Not sb1 Is Nothing Then
                sb1.Text = ""
                pgb.Show()
                Application.DoEvents()
            End If

            Dim rowCnt As Integer
            rowCnt = rs.Rows.Count
            검색조건.n자료개수 = rowCnt

            ' Index 0 holds the overall total from column 7 or 8 and indexes 1..12 hold months;
            ' the loop below zeroes 0..12.
            ReDim 합계수량(13)
            ReDim 합계금액(13)

            For j = 0 To 12
                합계수량(j) = 0
                합계금액(j) = 0
            Next

            idx = 0

            For i = 0 To rowCnt - 1
                drow = rs.Rows(i)

                ' Set Progress Bar...
                If Not sb1 Is Nothing Then
                    ' With rowCnt = 200, i = 20 gives 10 and updates the bar; CInt rounds half to
                    ' even, so i = 19 (9.5) and i = 21 (10.5) also give 10, so a few rows around
                    ' each tenth trigger an update. rowCnt = 0 skips the loop, so there is no
                    ' division by zero.
                    If CInt((i / rowCnt) * 100) Mod 10 = 0 Then
                        pgb.Value = i / rowCnt * 100
                        Application.DoEvents()
                    End If
                End If

                ' idx equals the number of data rows written so far, so each new row lands at the
                ' end.
                spread집계표.ActiveSheet.Rows.Add(idx, 1)

                value = 0

                ' j indexes both the spread column and strFieldArray, so strFieldArray needs at
                ' least col_count entries, each naming a result column or empty.
                For j = 0 To col_count - 1
                    strWork = ""
                    Select Case j
                        ' In customer-only mode the product columns are absent from the result, so
                        ' these cells stay blank; they also stay blank when no field name is
                        ' given.
                        Case 1, 2, 3, 4, 5, 6, 35 ' 문자열 항목

                            value = 0
                            If 검색조건.b상품별집계 Then
                                If strFieldArray(j) <> "" Then
                                    strWork = cls공통.checknull(drow(strFieldArray(j)), "S")
                                End If
                            End If
                            Exit Select

                        ' Column 7 is the quantity total and columns 9..31 are months (j - 7) / 2;
                        ' for example j = 13 gives month 3. A zero quantity leaves the cell blank
                        ' but is still added.
                        Case 7, 9, 11, 13, 15, 17, 19, 21, 23, 25, 27, 29, 31
                            '----------------------------------------------
                            '넘어오는값은 무조건 double
                            value = CType(cls공통.checknull(drow(strFieldArray(j)), "D"), Double)

                            If value <> 0 Then
                                strWork = cls작업환경.format_internal_qty(value)
                            End If

                            Select Case j
                                Case 9 : 합계수량(1) = 합계수량(1) + value
                                Case 11 : 합계수량(2) = 합계수량(2) + value
                                Case 13 : 합계수량(3) = 합계수량(3) + value
                                Case 15 : 합계수량(4) = 합계수량(4) + value
                                Case 17 : 합계수량(5) = 합계수량(5) + value
                                Case 19 : 합계수량(6) = 합계수량(6) + value
                                Case 21 : 합계수량(7) = 합계수량(7) + value
                                Case 23 : 합계수량(8) = 합계수량(8) + value
                                Case 25 : 합계수량(9) = 합계수량(9) + value
                                Case 27 : 합계수량(10) = 합계수량(10) + value
                                Case 29 : 합계수량(11) = 합계수량(11) + value
                                Case 31 : 합계수량(12) = 합계수량(12) + value
                                Case 7 : 합계수량(0) = 합계수량(0) + value
                                Case 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30

                                Case Else
                            End Select

                        ' Column 8 is the amount total and columns 10..32 are months (j - 8) / 2;
                        ' for example j = 32 gives month 12.
                        Case 8, 10, 12, 14, 16, 18, 20, 22, 24, 26, 28, 30, 32
                            '----------------------------------------------
                            '금액
                            value = CType(cls공통.checknull(drow(strFieldArray(j)), "D"), Double)

                            If value <> 0 Then
                                '금액 및 단가 전부 이것쓰면됨..
                                strWork = cls작업환경.format_internal(value)
                            End If

                            Select Case j
                                Case 10 : 합계금액(1) = 합계금액(1) + value
                                Case 12 : 합계금액(2) = 합계금액(2) + value
                                Case 14 : 합계금액(3) = 합계금액(3) + value
                                Case 16 : 합계금액(4) = 합계금액(4) + value
                                Case 18 : 합계금액(5) = 합계금액(5) + value
                                Case 20 : 합계금액(6) = 합계금액(6) + value
                                Case 22 : 합계금액(7) = 합계금액(7) + value
                                Case 24 : 합계금액(8) = 합계금액(8) + value
                                Case 26 : 합계금액(9) = 합계금액(9) + value
                                Case 28 : 합계금액(10) = 합계금액(10) + value
                                Case 30 : 합계금액(11) = 합계금액(11) + value
                                Case 32 : 합계금액(12) = 합계금액(12) + value

                                Case 8 : 합계금액(0) = 합계금액(0) + value
                                Case 9, 11, 13, 15, 17, 19, 21, 23, 25, 27, 29, 31

                                Case Else
                            End Select

                        Case 33
                            '다른데서 사용하므로 Reset Value!
                            value = 0

                        ' Other columns, such as 0 and 34, are read as strings whenever a field
                        ' name is set, in both modes.
                        Case Else
                            value = 0
                            If strFieldArray(j) <> "" Then
                                strWork = cls공통.checknull(drow(strFieldArray(j)), "S")
                            End If

                    End Select

                    ' Every column is written, so a cell with nothing to show gets an empty
                    ' string.
                    spread집계표.ActiveSheet.Cells(idx, j).Text = strWork
                Next j

                idx = idx + 1
            Next i

            ' The totals row is appended even when there are no data rows; unlike data cells, it
            ' shows zero totals as formatted zeros.
            With spread집계표.ActiveSheet

                .AddRows(idx, 1)

                ' Column 0 carries the label, and only the quantity and amount columns get values.
                .Rows(idx).BackColor = myCOLOR.COLOR_누계
                .Cells(idx, 0).Text = "합  계"
                .Cells(idx, 7).Text = cls작업환경.format_internal_qty(합계수량(0))
                .Cells(idx, 9).Text = cls작업환경.format_internal_qty(합계수량(1))
                .Cells(idx, 11).Text = cls작업환경.format_internal_qty(합계수량(2))
                .Cells(idx, 13).Text = cls작업환경.format_internal_qty(합계수량(3))
                .Cells(idx, 15).Text = cls작업환경.format_internal_qty(합계수량(4))
                .Cells(idx, 17).Text = cls작업환경.format_internal_qty(합계수량(5))
                .Cells(idx, 19).Text = cls작업환경.format_internal_qty(합계수량(6))
                .Cells(idx, 21).Text = cls작업환경.format_internal_qty(합계수량(7))
                .Cells(idx, 23).Text = cls작업환경.format_internal_qty(합계수량(8))
                .Cells(idx, 25).Text = cls작업환경.format_internal_qty(합계수량(9))
                .Cells(idx, 27).Text = cls작업환경.format_internal_qty(합계수량(10))
                .Cells(idx, 29).Text = cls작업환경.format_internal_qty(합계수량(11))
                .Cells(idx, 31).Text = cls작업환경.format_internal_qty(합계수량(12))

                .Cells(idx, 8).Text = cls작업환경.format_internal(합계금액(0))
                .Cells(idx, 10).Text = cls작업환경.format_internal(합계금액(1))
                .Cells(idx, 12).Text = cls작업환경.format_internal(합계금액(2))
                .Cells(idx, 14).Text = cls작업환경.format_internal(합계금액(3))
                .Cells(idx, 16).Text = cls작업환경.format_internal(합계금액(4))
                .Cells(idx, 18).Text = cls작업환경.format_internal(합계금액(5))
                .Cells(idx, 20).Text = cls작업환경.format_internal(합계금액(6))
                .Cells(idx, 22).Text = cls작업환경.format_internal(합계금액(7))
                .Cells(idx, 24).Text = cls작업환경.format_internal(합계금액(8))
                .Cells(idx, 26).Text = cls작업환경.format_internal(합계금액(9))
                .Cells(idx, 28).Text = cls작업환경.format_internal(합계금액(10))
                .Cells(idx, 30).Text = cls작업환경.format_internal(합계금액(11))
                .Cells(idx, 32).Text = cls작업환경.format_internal(합계금액(12))

            End With

            ' The table's rows are released once the sheet holds the text.
            rs.Clear()
            If Not sb1 Is Nothing Then
                pgb.Visible = False
            End If

        Catch ex As Exception
            ' The command is reset on the failure path here; the success path does the same after
            ' the Try.
            resetodbcCmd(cmd, dr)
            If Not sb1 Is Nothing Then
                sb1.Refresh()
            End If

            loadSpread거래처별월별집계표 = False

            ' Wrapping with ex.ToString keeps the original type, message and stack trace in the
            ' new message.
            Throw New Exception(ex.ToString)
        Finally
            ' Finally also runs on the early Return False, so the progress bar is disposed on that
            ' path too.
            If Not pgb Is Nothing Then
                pgb.Dispose()
            End If
        End Try

        ' This is reached only after success; the early return happens before setodbcCmd, so that
        ' path has nothing to reset.
        resetodbcCmd(cmd, dr)
        If Not sb1 Is Nothing Then
            sb1.Refresh()
        End If
    End Function


End Class
