' Computes closing-report totals for a date range. cls결산보고서_단순 and cls결산보고서 each own four
' aggregators: performance, goods, cash on hand and vouchers. Their 집계처리 copies the report's site
' code and consolidation flag onto each aggregator and calls them in a fixed order, stopping at
' the first failure. The simplified voucher aggregator's get집계 builds one SQL query of per-type
' counts and amount sums. It runs that query through a shared ODBC command against the chosen site
' database, or against every site database in turn when consolidating, and adds each result into
' its counters. cls결산보고서종류 lists the report period codes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Module 결산보고서
	
	''' <summary>
	''' Simplified report: holds the filter settings and one instance of each simplified aggregator,
	''' created in the constructor so 집계처리 never meets a Nothing member.
	''' </summary>
	Public Class cls결산보고서_단순
		
		Public 보고서종류 As String
		Public 사업장코드 As String = ""
		''' <summary>
		''' Voucher totals are summed over every site database only when this is True and 사업장코드 is
		''' empty; a non-empty 사업장코드 limits the run to that one site.
		''' </summary>
		Public b통합집계 As Boolean = False
		''' <summary>
		''' Read by the two-argument 집계처리 overload; set both dates before calling it.
		''' </summary>
		Public 시작일자 As Date
		Public 종료일자 As Date
		
		''' <summary>
		''' Created once in New and reused; after 집계처리 the results stay on these objects for the
		''' caller to read.
		''' </summary>
		Public 전표 As cls전표집계_단순
		Public 상품 As cls결산상품계_단순
		Public 실적 As cls결산실적_단순
		Public 시재 As cls시재_단순
		
		Public Sub New()
			전표 = New cls전표집계_단순
			상품 = New cls결산상품계_단순
			실적 = New cls결산실적_단순
			시재 = New cls시재_단순
		End Sub
		
		''' <summary>
		''' Clears all four aggregators: the voucher one through ResetCounters and the goods one
		''' through init, whereas cls결산보고서 uses ResetAll for goods.
		''' </summary>
		Public Sub init()
			Call 전표.ResetCounters()
			Call 상품.init()
			Call 실적.init()
			Call 시재.init()
		End Sub
		
		''' <summary>
		''' Convenience overload that runs the aggregation over this object's 시작일자 to 종료일자.
		''' </summary>
		Public Function 집계처리(ByVal scrid As String, Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
			Return 집계처리(scrid, 시작일자, 종료일자, b매출원가재계산)
		End Function
		
		''' <summary>
		''' Copies the site filter onto each aggregator just before calling it, then runs
		''' performance, goods, cash on hand and vouchers in that order. Exit Function on a False
		''' result returns the default False without running the remaining steps, so earlier
		''' aggregators may already hold new totals while later ones keep their old values.
		''' </summary>
		Public Function 집계처리(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date, Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
			Try
				실적.조건_사업장코드 = 사업장코드
				실적.조건_b통합집계 = b통합집계
				' b매출원가재계산 is passed to this step alone.
				If 실적.get결산실적(scrid, dt시작일자, dt종료일자, b매출원가재계산) = False Then Exit Function
				
				상품.조건_사업장코드 = 사업장코드
				상품.조건_b통합집계 = b통합집계
				If 상품.get상품집계금액(scrid, dt시작일자, dt종료일자) = False Then Exit Function
				
				시재.조건_사업장코드 = 사업장코드
				시재.조건_b통합집계 = b통합집계
				' Cash on hand is taken as of the end date only; the start date plays no part.
				If 시재.get시재(scrid, dt종료일자) = False Then Exit Function
				
				전표.조건_사업장코드 = 사업장코드
				전표.조건_b통합집계 = b통합집계
				If 전표.get집계(scrid, dt시작일자, dt종료일자) = False Then Exit Function
				
				' Reached only when all four steps returned True.
				Return True
				
			Catch excpt As Exception
				' Wraps the original in a plain Exception whose message is its full ToString text,
				' so callers cannot catch it by its original type.
				Throw New Exception(excpt.ToString)
			End Try
		End Function
	End Class
	
	Partial Public Class cls전표집계_단순
		
		''' <summary>
		''' Counts and sums the vouchers dated 시작일자 to 종료일자, both days included. The counters are
		''' reset first, then each queried site database adds its single result row to them, so a
		''' consolidated run totals across sites. Returns True unless an exception occurs; any
		''' exception is rethrown.
		''' </summary>
		Public Function get집계(ByVal scrid As String, ByVal 시작일자 As Date, ByVal 종료일자 As Date) As Boolean
            Dim SQL, SQL2 As String

            Dim cmd As System.Data.Odbc.OdbcCommand 'ADODB.Command
            Dim rs As System.Data.Odbc.OdbcDataReader 'ADODB.Recordset

            ' Stays True on every non-exception path, including when no site matches and nothing
            ' is queried.
            Dim bSuccess As Boolean
            bSuccess = True

            Dim da As New System.Data.Odbc.OdbcDataAdapter
            Dim dr As DataRow
            Dim dt As New DataTable

            ' Parallel arrays kept in 사업장코드 order: the table prefix ("DB명." or "DB명.소유자명.") and
            ' the site name of each registered site.
            Dim db_names() As String
            Dim sajang_names() As String

            ' Target table prefix; it ends with a dot so the table name can be appended directly.
            Dim AssyCode As String
            Dim i As Integer
            Dim lngCount As Integer
            Dim sajang_info As New cls사업장정보("")
            AssyCode = ""

            Try
                '-----------------------------------------------------------------------------------------------------
                ResetCounters()
                '-----------------------------------------------------------------------------------------------------
                If 조건_사업장코드 <> "" Then
                    ' If the site record cannot be read, the Try is left before any query runs and
                    ' the function returns True with the counters still at zero.
                    If sajang_info.read레코드(조건_사업장코드) = False Then Exit Try
                    AssyCode = sajang_info.DB명
                    If sajang_info.DB소유자명 <> "" Then AssyCode = AssyCode & "." & sajang_info.DB소유자명
                Else
                    ' With no site given, the current database is used; on MSSQL ".dbo" is added
                    ' so the prefix can match a site row whose owner is dbo. For example, DB명 ACC
                    ' becomes "ACC.dbo.".
                    AssyCode = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then
                        AssyCode = AssyCode & ".dbo"
                    End If
                End If
                AssyCode = AssyCode & "."

                ' Prepares the shared ODBC command and reader; the same cmd serves both the
                ' site-list fill and every per-site query.
                DatabaseManager.setodbcCmd(cmd, rs)

                ' Loads every site so its prefix can be compared with AssyCode or, in a
                ' consolidated run, queried in turn.
                SQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                SQL = SQL & " ORDER BY 사업장코드"
                cmd.CommandText = SQL
                da.SelectCommand = cmd
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    ReDim db_names(dt.Rows.Count - 1)
                    ReDim sajang_names(dt.Rows.Count - 1)
                    For i = 0 To dt.Rows.Count - 1
                        dr = dt.Rows.Item(i)

                        ' Builds each prefix the same way as AssyCode above so the two can be
                        ' compared as text.
                        If cls공통.checknull(dr("DB소유자명"), "S") <> "" Then
                            db_names(i) = cls공통.checknull(dr("DB명"), "S") & "." & cls공통.checknull(dr("DB소유자명"), "S")
                        Else
                            db_names(i) = cls공통.checknull(dr("DB명"), "S")
                        End If
                        db_names(i) = db_names(i) & "."
                        sajang_names(i) = cls공통.checknull(dr("사업장명"), "S")
                    Next
                End If

                ' The site list is no longer needed once the arrays are filled.
                dt.Clear()

                i = 0
                ' With no site rows, -1 makes the loop below exit before querying anything.
                lngCount = -1
                If db_names Is Nothing = False Then lngCount = UBound(db_names)
                ' For one site, or for a non-consolidated run against the current database, finds
                ' the index whose prefix equals AssyCode, ignoring case; "acc.dbo." matches a row
                ' "ACC.dbo.". If nothing matches, the For leaves i at lngCount + 1 and no query
                ' runs.
                If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                    For i = 0 To lngCount
                        If db_names(i).ToLower = AssyCode.ToLower Then Exit For
                    Next
                End If
                ' Runs once for a single site; in a consolidated run without a site code it starts
                ' at index 0 and visits every site.
                Do While True
                    If i > lngCount Then Exit Do

                    ' Takes the stored prefix, so the query uses the site row's own spelling.
                    AssyCode = db_names(i)
                    ' On MDB, SQL2 is never assigned and concatenates as an empty string, so only
                    ' the total 전표개수 is selected; other databases get every per-type count and
                    ' amount.
                    Select Case g_작업환경.DB종류
                        Case "MDB"
                        Case Else
                            ' Each per-type count and amount includes only rows with 폐기여부 'N', so
                            ' discarded vouchers add nothing to these totals.
                            SQL2 = ", sum(case when 전표종류='" & cls전표종류.입금 & "' and 폐기여부='N' then 1 else 0 end) as 입금전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.출금 & "' and 폐기여부='N'  then 1 else 0 end) as 출금전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.매입 & "' and 폐기여부='N'  then 1 else 0 end) as 매입전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.매출 & "' and 폐기여부='N'  then 1 else 0 end) as 매출전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.대체 & "' and 폐기여부='N'  then 1 else 0 end) as 대체전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.AS입고 & "' and 폐기여부='N'  then 1 else 0 end) as AS입고개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.AS출고 & "' and 폐기여부='N'  then 1 else 0 end) as AS출고개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.AS교체 & "' and 폐기여부='N'  then 1 else 0 end) as AS교체개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.AS선출고 & "' and 폐기여부='N'  then 1 else 0 end) as AS선출고개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.데모위탁 & "' and 폐기여부='N'  then 1 else 0 end) as 데모위탁전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.판매위탁 & "' and 폐기여부='N'  then 1 else 0 end) as 판매위탁전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.데모수탁 & "' and 폐기여부='N'  then 1 else 0 end) as 데모수탁전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.판매수탁 & "' and 폐기여부='N'  then 1 else 0 end) as 판매수탁전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.입금 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 입금금액합계"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.출금 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 출금금액합계"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.매입 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 매입금액합계"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.매출 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 매출금액합계"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.AS선출고 & "' and 폐기여부='N'  then 합계금액 else 0 end) as AS선출고금액합계"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.사업장입고 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 사업장입고금액합계"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.사업장출고 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 사업장출고금액합계"

                            SQL2 = SQL2 & ", sum(1) as 전표입력개수"  '전표번호 를 count 로 사용하면 ms-access에선 행의 총 개수를 반환하지못한다.
                            ' These three columns ignore 폐기여부: 전표입력개수 counts every row, 전표수정개수
                            ' counts every row with a previous voucher number, and 전표폐기개수 counts
                            ' every discarded row.
                            SQL2 = SQL2 & ", sum(case when 이전전표번호 <> 0 then 1 else 0 end) as 전표수정개수"
                            SQL2 = SQL2 & ", sum(case when 폐기여부='Y' then 1 else 0 end) as 전표폐기개수"

                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.재고조정 & "' and 폐기여부='N'  then 1 else 0 end) as 재고조정전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.재고이동 & "' and 폐기여부='N'  then 1 else 0 end) as 재고이동전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.계좌이체 & "' and 폐기여부='N'  then 1 else 0 end) as 계좌이체전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.자체소모 & "' and 폐기여부='N'  then 1 else 0 end) as 자체소모전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.정상품전환 & "' and 폐기여부='N'  then 1 else 0 end) as 정상품전환전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.사업장입고 & "' and 폐기여부='N'  then 1 else 0 end) as 사업장입고전표개수"
                            SQL2 = SQL2 & ", sum(case when 전표종류='" & cls전표종류.사업장출고 & "' and 폐기여부='N'  then 1 else 0 end) as 사업장출고전표개수"
                    End Select

                    '자료값 읽기(전표 테이블)
                    SQL = "select count(전표번호) as 전표개수" & SQL2
                    SQL = SQL & " from " & AssyCode & cls전표.TBLNAME_전표
                    ' Both ends are inclusive; the dates are written with ToShortDateString, so
                    ' their text follows the current culture, and they are wrapped in
                    ' DatabaseManager.DATE_QT.
                    SQL = SQL & " where 거래일자 >=" & DatabaseManager.DATE_QT & 시작일자.ToShortDateString & DatabaseManager.DATE_QT & " and 거래일자 <=" & DatabaseManager.DATE_QT & 종료일자.ToShortDateString & DatabaseManager.DATE_QT

                    cmd.CommandText = SQL
                    rs = cmd.ExecuteReader
                    ' Every value passes through cls공통.checknull before conversion, since SUM over
                    ' no matching rows yields NULL.
                    If rs.HasRows Then
                        rs.Read()
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        전표개수 = 전표개수 + CLng(cls공통.checknull(rs.Item("전표개수"), "L"))
                        ' The per-type columns exist only when the database is not MDB. After
                        ' adding, 전표폐기개수 is reduced by 전표수정개수: rows A (discarded), A' (revising A)
                        ' and B give 입력 3, 수정 1 and 폐기 1 - 1 = 0.
                        If g_작업환경.DB종류 <> "MDB" Then
                        입금전표개수 = 입금전표개수 + CLng(cls공통.checknull(rs.Item("입금전표개수"), "L"))
                        출금전표개수 = 출금전표개수 + CLng(cls공통.checknull(rs.Item("출금전표개수"), "L"))
                        매입전표개수 = 매입전표개수 + CLng(cls공통.checknull(rs.Item("매입전표개수"), "L"))
                        매출전표개수 = 매출전표개수 + CLng(cls공통.checknull(rs.Item("매출전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        대체전표개수 = 대체전표개수 + CLng(cls공통.checknull(rs.Item("대체전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        AS입고개수 = AS입고개수 + CLng(cls공통.checknull(rs.Item("AS입고개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        AS출고개수 = AS출고개수 + CLng(cls공통.checknull(rs.Item("AS출고개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        AS교체개수 = AS교체개수 + CLng(cls공통.checknull(rs.Item("AS교체개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        AS선출고개수 = AS선출고개수 + CLng(cls공통.checknull(rs.Item("AS선출고개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        데모위탁전표개수 = 데모위탁전표개수 + CLng(cls공통.checknull(rs.Item("데모위탁전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        판매위탁전표개수 = 판매위탁전표개수 + CLng(cls공통.checknull(rs.Item("판매위탁전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        데모수탁전표개수 = 데모수탁전표개수 + CLng(cls공통.checknull(rs.Item("데모수탁전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        판매수탁전표개수 = 판매수탁전표개수 + CLng(cls공통.checknull(rs.Item("판매수탁전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        재고조정전표개수 = 재고조정전표개수 + CLng(cls공통.checknull(rs.Item("재고조정전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        재고이동전표개수 = 재고이동전표개수 + CLng(cls공통.checknull(rs.Item("재고이동전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        계좌이체전표개수 = 계좌이체전표개수 + CLng(cls공통.checknull(rs.Item("계좌이체전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        자체소모전표개수 = 자체소모전표개수 + CLng(cls공통.checknull(rs.Item("자체소모전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        정상품전환전표개수 = 정상품전환전표개수 + CLng(cls공통.checknull(rs.Item("정상품전환전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        사업장입고전표개수 = 사업장입고전표개수 + CLng(cls공통.checknull(rs.Item("사업장입고전표개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        사업장출고전표개수 = 사업장출고전표개수 + CLng(cls공통.checknull(rs.Item("사업장출고전표개수"), "L"))
                        '-------------------------------------------------------------------------
                        '금액 합계값은 double로 반환된다.
                        '-------------------------------------------------------------------------
                        'UPGRADE_WARNING: DoubleType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        입금금액합계 = 입금금액합계 + CDbl(cls공통.checknull(rs.Item("입금금액합계"), "D"))
                        'UPGRADE_WARNING: DoubleType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        출금금액합계 = 출금금액합계 + CDbl(cls공통.checknull(rs.Item("출금금액합계"), "D"))
                        'UPGRADE_WARNING: DoubleType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        매입금액합계 = 매입금액합계 + CDbl(cls공통.checknull(rs.Item("매입금액합계"), "D"))
                        'UPGRADE_WARNING: DoubleType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        매출금액합계 = 매출금액합계 + CDbl(cls공통.checknull(rs.Item("매출금액합계"), "D"))
                        'UPGRADE_WARNING: DoubleType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        AS선출고합계 = AS선출고합계 + CDbl(cls공통.checknull(rs.Item("AS선출고금액합계"), "D"))
                        'UPGRADE_WARNING: DoubleType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        사업장입고금액합계 = 사업장입고금액합계 + CDbl(cls공통.checknull(rs.Item("사업장입고금액합계"), "D"))
                        'UPGRADE_WARNING: DoubleType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        사업장출고금액합계 = 사업장출고금액합계 + CDbl(cls공통.checknull(rs.Item("사업장출고금액합계"), "D"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        전표입력개수 = 전표입력개수 + CLng(cls공통.checknull(rs.Item("전표입력개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        전표수정개수 = 전표수정개수 + CLng(cls공통.checknull(rs.Item("전표수정개수"), "L"))
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        전표폐기개수 = 전표폐기개수 + CLng(cls공통.checknull(rs.Item("전표폐기개수"), "L"))

                        '이렇게 해야 하나? 전표입력건중 수정된 건은 폐기된건으로 취급.
                        '이거 정책적인 문제지? 흠.. 생각좀.. 폐기 2개 입력 1개(수정된 1개)
                        'UPGRADE_WARNING: LongType을(를) System.Double에 복사하면 데이터가 잘릴 수 있습니다. 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'을(를) 클릭하십시오.
                        전표폐기개수 = 전표폐기개수 - CLng(cls공통.checknull(rs.Item("전표수정개수"), "L"))
                        End If

                    End If
                    ' Closed on every pass so the same command can open a new reader for the next
                    ' site.
                    rs.Close()

                    i = i + 1
                    ' Stops after one site unless the run is consolidating with no site code.
                    If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then Exit Do
                Loop

            Catch excpt As Exception
                bSuccess = False
                ' Releases the command and reader before rethrowing; the normal path does the same
                ' at the end.
                DatabaseManager.resetodbcCmd(cmd, rs)
                Throw New Exception(excpt.ToString)
            End Try

            DatabaseManager.resetodbcCmd(cmd, rs)
            Return bSuccess
        End Function

    End Class


    ''' <summary>
    ''' Report period codes stored as one-character strings: day, month, quarter, year and a custom
    ''' range.
    ''' </summary>
    Public Class cls결산보고서종류
        Public Const 일 As String = "1"
        Public Const 월 As String = "2"
        Public Const 분기 As String = "3"
        Public Const 연 As String = "4"
        Public Const 기간 As String = "5"
    End Class

    ''' <summary>
    ''' Full counterpart of cls결산보고서_단순, with the same fields and call order but built on the
    ''' non-simplified aggregator classes.
    ''' </summary>
    Public Class cls결산보고서
        
        Public 보고서종류 As String
        Public 사업장코드 As String = ""
        Public b통합집계 As Boolean = False
        Public 시작일자 As Date
        Public 종료일자 As Date
        
        Public 전표 As cls전표집계
        Public 상품 As cls결산상품계
        Public 실적 As cls결산실적
        Public 시재 As cls시재
        
        Public Sub New()
            전표 = New cls전표집계
            상품 = New cls결산상품계
            실적 = New cls결산실적
            시재 = New cls시재
        End Sub
        
        Public Sub init()
            Call 전표.ResetCounters()
            ' Here the goods aggregator is cleared with ResetAll rather than init.
            Call 상품.ResetAll()
            Call 실적.init()
            Call 시재.init()
        End Sub
        
        Public Function 집계처리(ByVal scrid As String, Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
            Return 집계처리(scrid, 시작일자, 종료일자, b매출원가재계산)
        End Function
        
        ''' <summary>
        ''' Same sequence as the simplified version: each step receives the site filter just before
        ''' it runs, the first False ends the call with False, and 시재 uses only the end date.
        ''' </summary>
        Public Function 집계처리(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date, Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
            Try
                실적.조건_사업장코드 = 사업장코드
                실적.조건_b통합집계 = b통합집계
                If 실적.get결산실적(scrid, dt시작일자, dt종료일자, b매출원가재계산) = False Then Exit Function

                상품.조건_사업장코드 = 사업장코드
                상품.조건_b통합집계 = b통합집계
                If 상품.get상품집계금액(scrid, dt시작일자, dt종료일자) = False Then Exit Function

                시재.조건_사업장코드 = 사업장코드
                시재.조건_b통합집계 = b통합집계
                If 시재.get시재(scrid, dt종료일자) = False Then Exit Function

                전표.조건_사업장코드 = 사업장코드
                전표.조건_b통합집계 = b통합집계
                If 전표.get집계(scrid, dt시작일자, dt종료일자) = False Then Exit Function
                
                Return True

            Catch excpt As Exception
                ' Rethrown as a plain Exception that carries the original's full text.
                Throw New Exception(excpt.ToString)
            End Try
        End Function

    End Class

End Module
