' Builds closing-report figures over ODBC: profit and loss for a period, cash receipt and payment
' totals for a period, and asset balances as of a date. Each function first works out a target
' database prefix, either from the chosen site or from the working environment. It then lists
' every site's database from the site-info table and picks the matching site, or starts from the
' first site when consolidating. A loop runs one aggregate query per selected site and adds each
' result row into the public total fields. Totals are reset at the start of each call, so they
' accumulate only within that call. Commands come from setodbcCmd and are released by resetodbcCmd
' on both the normal and the failure path.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Partial Module 결산보고서
    
    Partial Public Class cls결산실적_단순

        '주어진 기간내 손익
        Public Function get이익(ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
            Dim OdbcDA As New OdbcDataAdapter
            Dim OdbcCmd As OdbcCommand
            Dim OdbcDr As OdbcDataReader
            Dim DR As DataRow
            Dim DT_사업장정보 As New DataTable
            ' Result flag. It stays True when the named site record cannot be read: Exit Try then
            ' skips every query and returns True with the totals still at their reset zeros.
            Dim b As Boolean = True

            Dim i As Integer
            Dim n_DB명 As String
            Dim str매출계정 As String
            Dim s_SQL As String
            Dim 사업장 As New cls사업장정보("")

            Dim a_DB명() As String
            Dim a_사업장명() As String

            ' The target prefix ends up as "DB", "DB.owner" or, for the default MSSQL database,
            ' "DB.dbo", followed by a dot. It must be built the same way as the site-list entries
            ' below so the two can be compared.
            n_DB명 = "" 'default
            Try

                initVars이익()

                If 조건_사업장코드 <> "" Then
                    '지정
                    If 사업장.read레코드(조건_사업장코드) = False Then
                        Exit Try
                    End If
                    n_DB명 = 사업장.DB명
                    If 사업장.DB소유자명 <> "" Then
                        n_DB명 = n_DB명 & "." & 사업장.DB소유자명
                    End If
                Else
                    n_DB명 = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then
                        n_DB명 = n_DB명 & ".dbo"
                    End If
                End If

                ' The trailing dot lets table names be appended directly, e.g. "SALESDB.dbo." &
                ' table, and makes this value comparable with the a_DB명 entries, which also end in
                ' a dot.
                n_DB명 = n_DB명 & "." '<-- 필수. 연결문자

                Call setodbcCmd(OdbcCmd, OdbcDr)

                '사업장 정보
                s_SQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                s_SQL = s_SQL & " ORDER BY 사업장코드"

                OdbcCmd.CommandText = s_SQL

                OdbcDA.SelectCommand = OdbcCmd
                ' The adapter reuses the command prepared by setodbcCmd, so the site list is read
                ' on the same connection as the later aggregate queries.
                OdbcDA.Fill(DT_사업장정보)

                If DT_사업장정보.Rows.Count > 0 Then
                    ' When the site table has no rows, a_DB명 stays Nothing, n_ubound remains -1
                    ' and the Do loop exits on its first check, returning True with zero totals.
                    ReDim a_DB명(DT_사업장정보.Rows.Count - 1)
                    ReDim a_사업장명(DT_사업장정보.Rows.Count - 1)
                    For i = 0 To DT_사업장정보.Rows.Count - 1
                        DR = DT_사업장정보.Rows(i)
                        If cls공통.checknull(DR("DB소유자명"), "S") <> "" Then
                            a_DB명(i) = cls공통.checknull(DR("DB명"), "S") & "." & cls공통.checknull(DR("DB소유자명"), "S")
                        Else
                            a_DB명(i) = cls공통.checknull(DR("DB명"), "S")
                        End If
                        a_DB명(i) = a_DB명(i) & "."
                        a_사업장명(i) = cls공통.checknull(DR("사업장명"), "S")
                    Next
                End If
                ' Only the site names and prefixes are needed after this point, so the table's
                ' rows are dropped.
                DT_사업장정보.Clear()

                Dim c_Cnt_matching As Integer = 0
                Dim n_ubound As Integer = -1

                If Not (a_DB명 Is Nothing) Then
                    n_ubound = UBound(a_DB명)
                End If

                ' Single-site mode searches for the index whose prefix equals the target, ignoring
                ' case. If nothing matches, the For loop ends with c_Cnt_matching = n_ubound + 1,
                ' and the Do loop runs no query. For example, with three sites and a match at
                ' index 1, only index 1 is queried. Consolidated mode without a site code keeps
                ' index 0 and visits every site in site-code order.
                If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                    '특정사업장_집계 '원추적 '일반적 상황.
                    For c_Cnt_matching = 0 To n_ubound
                        If a_DB명(c_Cnt_matching).ToLower = n_DB명.ToLower Then
                            Exit For
                        End If
                    Next
                    '일치하는 DBVIEW DB명 존재, 해당 인덱스번째 실행.
                End If

                'view마다 작업.
                Do
                    If c_Cnt_matching > n_ubound Then
                        Exit Do
                    End If

                    n_DB명 = a_DB명(c_Cnt_matching)

                    ' Revenue-type categories are summed as credit minus debit and cost-type
                    ' categories as debit minus credit, so normal balances come out positive. Rows
                    ' whose category identifier matches none of the five add 0.
                    str매출계정 = "SUM(CASE WHEN 분류.식별자='매출액' THEN 일계.대변금액-일계.차변금액 ELSE 0 END) AS 매출액" & _
                                  ", SUM(CASE WHEN 분류.식별자='매출원가' THEN  일계.차변금액-일계.대변금액 ELSE  0 END) AS 매출원가" & _
                                  ", SUM(CASE WHEN 분류.식별자='판관비' THEN  일계.차변금액-일계.대변금액 ELSE  0 END) AS 판관비" & _
                                  ", SUM(CASE WHEN 분류.식별자='영업외수익' THEN  일계.대변금액-일계.차변금액 ELSE  0 END) AS 영업외수익" & _
                                  ", SUM(CASE WHEN 분류.식별자='영업외비용' THEN  일계.차변금액-일계.대변금액 ELSE  0 END) AS 영업외비용"

                    s_SQL = "SELECT " & str매출계정 & _
                            " FROM " & n_DB명 & cls계정일계.TBLNAME_계정일계 & " AS 일계" & _
                            " LEFT JOIN " & n_DB명 & cls계정과목.TBLNAME_계정과목 & _
                            " AS 계정 ON (일계.계정코드=계정.계정코드)" & _
                            " LEFT JOIN " & n_DB명 & cls계정대분류.TBLNAME_계정대분류 & _
                            " AS 분류 ON (계정.계정대분류=분류.계정대분류)"
                    ' Dates are embedded as literals wrapped in DATE_QT, using the current
                    ' culture's short date format. Only 자료종류 '2' rows that are not discarded are
                    ' summed, with both ends of the range inclusive.
                    s_SQL = s_SQL & " WHERE 일계.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT & _
                            " AND 일계.거래일자 <= " & DATE_QT & dt종료일자.ToShortDateString & DATE_QT & _
                            " AND 일계.자료종류 ='" & "2" & "'" & _
                            " AND 일계.폐기여부='N'"

                    OdbcCmd.CommandText = s_SQL
                    OdbcDr = OdbcCmd.ExecuteReader
                    ' The query has no GROUP BY and returns a single aggregate row. Derived
                    ' figures are recomputed from the running totals after each site. Example:
                    ' site A has sales 1000, cost 600 and SG&A 100, giving 상품매출이익 400 and 영업이익
                    ' 300. Site B then adds sales 500, cost 200 and SG&A 50, giving 상품매출이익 700,
                    ' 판매비와관리비 150 and 영업이익 550.
                    If OdbcDr.HasRows = True Then
                        OdbcDr.Read()
                        상품매출원가 = 상품매출원가 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("매출원가")), "D")) '<-- 매출원가임시 저장변수. 최종적으로 상품매출원가 = 매출액-매출원가
                        상품매출이익 = 상품매출이익 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("매출액")), "D")) - CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("매출원가")), "D"))
                        판매비와관리비 = 판매비와관리비 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("판관비")), "D"))
                        영업이익 = 상품매출이익 - 판매비와관리비
                        영업외수익 = 영업외수익 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("영업외수익")), "D"))
                        영업외비용 = 영업외비용 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("영업외비용")), "D"))
                        경상이익 = 영업이익 + 영업외수익 - 영업외비용
                    End If
                    ' The reader must be closed before the same command runs ExecuteReader again
                    ' for the next site.
                    OdbcDr.Close()

                    '다음사업장
                    c_Cnt_matching = c_Cnt_matching + 1

                    '통합이아니면 break while
                    If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                        ' In single-site or non-consolidated mode, exactly one pass runs. In
                        ' consolidated mode the loop ends only through the upper-bound check.
                        Exit Do
                    End If
                Loop


            Catch ex As Exception
                ' Any failure is logged nowhere here. The command is released and the full
                ' exception text is rethrown as a new Exception, so callers never actually receive
                ' False from this path.
                b = False
                Call resetodbcCmd(OdbcCmd, OdbcDr)
                Throw New Exception(ex.ToString)
            End Try

            ' Normal-path cleanup. The Exit Try paths also arrive here.
            Call resetodbcCmd(OdbcCmd, OdbcDr)

            Return b
        End Function
        '자금시재 및 상태
        Public Function get입출금계(ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
            Dim OdbcDA As New OdbcDataAdapter
            Dim OdbcCmd As OdbcCommand
            Dim OdbcDr As OdbcDataReader
            Dim DR As DataRow
            Dim DT_사업장정보 As New DataTable
            Dim b As Boolean = True

            Dim i As Integer
            Dim n_DB명 As String
            Dim s_SQL As String
            Dim 사업장 As New cls사업장정보("")

            Dim a_DB명() As String
            Dim a_사업장명() As String

            Dim str입출금계 As String

            n_DB명 = "" 'default
            Try

                initVars입출금계()

                If 조건_사업장코드 <> "" Then
                    '지정
                    If 사업장.read레코드(조건_사업장코드) = False Then
                        Exit Try
                    End If
                    n_DB명 = 사업장.DB명
                    If 사업장.DB소유자명 <> "" Then
                        n_DB명 = n_DB명 & "." & 사업장.DB소유자명
                    End If
                Else
                    n_DB명 = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then
                        n_DB명 = n_DB명 & ".dbo"
                    End If
                End If

                n_DB명 = n_DB명 & "." '<-- 필수. 연결문자

                Call setodbcCmd(OdbcCmd, OdbcDr)

                '사업장 정보
                s_SQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                s_SQL = s_SQL & " ORDER BY 사업장코드"

                OdbcCmd.CommandText = s_SQL

                OdbcDA.SelectCommand = OdbcCmd
                OdbcDA.Fill(DT_사업장정보)

                If DT_사업장정보.Rows.Count > 0 Then
                    ReDim a_DB명(DT_사업장정보.Rows.Count - 1)
                    ReDim a_사업장명(DT_사업장정보.Rows.Count - 1)
                    For i = 0 To DT_사업장정보.Rows.Count - 1
                        DR = DT_사업장정보.Rows(i)
                        If cls공통.checknull(DR("DB소유자명"), "S") <> "" Then
                            a_DB명(i) = cls공통.checknull(DR("DB명"), "S") & "." & cls공통.checknull(DR("DB소유자명"), "S")
                        Else
                            a_DB명(i) = cls공통.checknull(DR("DB명"), "S")
                        End If
                        a_DB명(i) = a_DB명(i) & "."
                        a_사업장명(i) = cls공통.checknull(DR("사업장명"), "S")
                    Next
                End If
                DT_사업장정보.Clear()

                Dim c_Cnt_matching As Integer = 0
                Dim n_ubound As Integer = -1

                If Not (a_DB명 Is Nothing) Then
                    n_ubound = UBound(a_DB명)
                End If

                If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                    '특정사업장_집계 '원추적 '일반적 상황.
                    For c_Cnt_matching = 0 To n_ubound
                        If a_DB명(c_Cnt_matching).ToLower = n_DB명.ToLower Then
                            Exit For
                        End If
                    Next
                    '일치하는 DBVIEW DB명 존재, 해당 인덱스번째 실행.
                End If

                'view마다 작업.
                Do
                    If c_Cnt_matching > n_ubound Then
                        Exit Do
                    End If

                    n_DB명 = a_DB명(c_Cnt_matching)

                    Select Case g_작업환경.DB종류
                        Case "MDB"

                        Case Else
                            ' Receipts count slips of type 입금, 매출 or AS선출고 whose account is not
                            ' cash, adding cash plus bank amounts. Credit receipts are 입금 slips on
                            ' the '외입' or '외출' accounts. Card receipts are 입금 slips with a bank
                            ' amount, a zero card amount and a card number, summing only the bank
                            ' amount. The 출금-side columns mirror these rules, with 매입 taking the
                            ' place of 매출 and AS선출고.
                            str입출금계 = " sum(case when (전표종류='" & cls전표종류.입금 & "'" & _
                                                        " or 전표종류='" & cls전표종류.매출 & "'" & _
                                                        " or 전표종류='" & cls전표종류.AS선출고 & "'" & _
                                                        ") and 계정코드<>'" & cls계정코드.현금 & "'" & _
                                                "       then 현금금액+은행금액 else 0 end) as 현금입금계" & _
                                        ",sum(case when 전표종류='" & cls전표종류.입금 & "' and (계정코드='외입' or 계정코드='외출')" & _
                                                "       then 현금금액+은행금액 else 0 end) as 외상입금계" & _
                                        ",sum(case when 전표종류='" & cls전표종류.입금 & "' and 은행금액 <> 0 and 카드금액=0 and 카드번호 <> ''" & _
                                                "       then 은행금액 else 0 end) as 카드입금계" & _
                                        ",sum(case when (전표종류='" & cls전표종류.출금 & "'" & _
                                                        " or 전표종류='" & cls전표종류.매입 & "'" & _
                                                        ")  and 계정코드<>'" & cls계정코드.현금 & "'" & _
                                                "       then 현금금액+은행금액 else 0 end) as 현금출금계" & _
                                        ",sum(case when 전표종류='" & cls전표종류.출금 & "' and (계정코드='외입' or 계정코드='외출')" & _
                                                "       then 현금금액+은행금액 else 0 end) as 외상출금계" & _
                                        ",sum(case when 전표종류='" & cls전표종류.출금 & "' and 은행금액 <> 0 and 카드금액=0 and 카드번호 <> ''" & _
                                                "       then 은행금액 else 0 end) as 카드출금계"
                    End Select

                    ' This query reads the slip table directly rather than the daily account
                    ' totals, so it has no 자료종류 filter. It only excludes discarded slips and keeps
                    ' the inclusive date range.
                    s_SQL = "select " & str입출금계 & _
                            " from " & n_DB명 & cls전표.TBLNAME_전표 & _
                            " where 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT & _
                                " and 거래일자 <= " & DATE_QT & dt종료일자.ToShortDateString & DATE_QT & _
                                " and 폐기여부='N'"
                    OdbcCmd.CommandText = s_SQL
                    ' Like the profit query, this returns one aggregate row per site, and each
                    ' column is added into the matching running total.
                    OdbcDr = OdbcCmd.ExecuteReader
                    If OdbcDr.HasRows = True Then
                        OdbcDr.Read()
                        현금입금합계 = 현금입금합계 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("현금입금계")), "D"))
                        외상수금합계 = 외상수금합계 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("외상입금계")), "D"))
                        카드입금합계 = 카드입금합계 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("카드입금계")), "D"))
                        현금출금합계 = 현금출금합계 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("현금출금계")), "D"))
                        외상결제합계 = 외상결제합계 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("외상출금계")), "D"))
                        카드출금합계 = 카드출금합계 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("카드출금계")), "D"))

                    End If
                    ' The reader is closed here so the shared command can be reused on the next
                    ' pass.
                    OdbcDr.Close()

                    '다음사업장
                    c_Cnt_matching = c_Cnt_matching + 1

                    '통합이아니면 break while
                    If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                        Exit Do
                    End If
                Loop

            Catch ex As Exception
                b = False
                Call resetodbcCmd(OdbcCmd, OdbcDr)
                Throw New Exception(ex.ToString)
            End Try

            Call resetodbcCmd(OdbcCmd, OdbcDr)

            Return b
        End Function
    End Class

    ''' <summary>
    ''' Holds asset balances as of a base date, summed over one site or over all sites. A caller
    ''' sets the two condition fields and then calls get자산, which resets and refills the totals.
    ''' </summary>
    Public Class cls자산시재
        ''' <summary>
        ''' A non-empty site code forces single-site mode even when 조건_b통합집계 is True.
        ''' </summary>
        Public 조건_사업장코드 As String = ""

        Public 조건_b통합집계 As Boolean = False

        Public 현금잔액 As Double
        Public 은행잔액 As Double
        Public 외상매출금 As Double
        ''' <summary>
        ''' Filled from the card ledger's aggregate balance, not from the daily account totals.
        ''' </summary>
        Public 카드잔액 As Double '카드사용집계
        Public 받을어음 As Double
        Public 대여금 As Double
        Public 기타당좌자산 As Double
        Public 당좌자산합계 As Double
        Public 당좌자산합계_임시 As Double

        Public 재평익 As Double
        Public 재평실 As Double

        Public 재고자산 As Double
        Public 재고금액세액미포함 As Double
        Public 재고금액세액포함 As Double
        Public 유동자산 As Double

        Public 비유동자산 As Double
        Public 기타비유동자산 As Double
        Public 자산총계 As Double
        Public 자산총계_임시 As Double

        ''' <summary>
        ''' Every total starts at zero. get자산 resets them again on each call.
        ''' </summary>
        Public Sub New()
            initVars()
        End Sub
        '***********************************************************************
        Public Sub initVars()
            현금잔액 = 0
            은행잔액 = 0
            외상매출금 = 0
            카드잔액 = 0
            받을어음 = 0
            대여금 = 0
            기타당좌자산 = 0
            당좌자산합계 = 0
            당좌자산합계_임시 = 0

            재평익 = 0
            재평실 = 0

            재고자산 = 0
            재고금액세액미포함 = 0
            재고금액세액포함 = 0
            유동자산 = 0

            비유동자산 = 0
            기타비유동자산 = 0
            자산총계 = 0
            자산총계_임시 = 0
        End Sub
        ''' <summary>
        ''' Returns True on success and False when the inventory or card lookup reports failure.
        ''' Query errors are rethrown instead of returned.
        ''' </summary>
        Public Function get자산(ByVal dt기준일자 As Date) As Boolean
            Dim OdbcDA As New OdbcDataAdapter
            Dim OdbcCmd As OdbcCommand
            Dim OdbcDr As OdbcDataReader
            Dim DR As DataRow
            Dim DT_사업장정보 As New DataTable
            Dim b As Boolean = True

            Dim i As Integer
            Dim n_DB명 As String
            Dim s_SQL As String
            Dim n_start_dt_str As String
            Dim 사업장 As cls사업장정보
            Dim 카드내역 As New cls카드내역("")
            Dim 상품현재고 As New cls상품현재고("")

            Dim a_DB명() As String
            Dim a_사업장명() As String

            Dim str항목 As String '선언된 모든 항목.

            Dim n_집계금액 As Double
            Dim n_qty_재고 As Double, n_금액_재고 As Double

            사업장 = New cls사업장정보("")
            n_DB명 = "" 'default
            ' Only daily totals from January 1 of the base date's year up to the base date are
            ' summed, so every balance is year-to-date.
            n_start_dt_str = DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DATE_QT

            Try

                initVars()

                If 조건_사업장코드 <> "" Then
                    '지정
                    If 사업장.read레코드(조건_사업장코드) = False Then
                        Exit Try
                    End If
                    n_DB명 = 사업장.DB명
                    If 사업장.DB소유자명 <> "" Then
                        n_DB명 = n_DB명 & "." & 사업장.DB소유자명
                    End If
                Else
                    n_DB명 = g_작업환경.DB명
                    If g_작업환경.DB종류 = "MSSQL" Then
                        n_DB명 = n_DB명 & ".dbo"
                    End If
                End If

                n_DB명 = n_DB명 & "." '<-- 필수. 연결문자

                Call setodbcCmd(OdbcCmd, OdbcDr)

                '사업장 정보
                s_SQL = "SELECT 사업장명, DB명, DB소유자명 FROM " & cls사업장정보.TBLNAME_사업장정보
                s_SQL = s_SQL & " ORDER BY 사업장코드"

                OdbcCmd.CommandText = s_SQL

                OdbcDA.SelectCommand = OdbcCmd
                OdbcDA.Fill(DT_사업장정보)

                If DT_사업장정보.Rows.Count > 0 Then
                    ReDim a_DB명(DT_사업장정보.Rows.Count - 1)
                    ReDim a_사업장명(DT_사업장정보.Rows.Count - 1)
                    For i = 0 To DT_사업장정보.Rows.Count - 1
                        DR = DT_사업장정보.Rows(i)
                        If cls공통.checknull(DR("DB소유자명"), "S") <> "" Then
                            a_DB명(i) = cls공통.checknull(DR("DB명"), "S") & "." & cls공통.checknull(DR("DB소유자명"), "S")
                        Else
                            a_DB명(i) = cls공통.checknull(DR("DB명"), "S")
                        End If
                        a_DB명(i) = a_DB명(i) & "."
                        a_사업장명(i) = cls공통.checknull(DR("사업장명"), "S")
                    Next
                End If
                DT_사업장정보.Clear()

                Dim c_Cnt_matching As Integer = 0
                Dim n_ubound As Integer = -1

                If Not (a_DB명 Is Nothing) Then
                    n_ubound = UBound(a_DB명)
                End If

                If 조건_사업장코드 <> "" Or 조건_b통합집계 = False Then
                    '특정사업장_집계 '원추적 '일반적 상황.
                    For c_Cnt_matching = 0 To n_ubound
                        If a_DB명(c_Cnt_matching).ToLower = n_DB명.ToLower Then
                            Exit For
                        End If
                    Next
                    '일치하는 DBVIEW DB명 존재, 해당 인덱스번째 실행.
                End If

                'view마다 작업.
                Do
                    If c_Cnt_matching > n_ubound Then
                        Exit Do
                    End If

                    n_DB명 = a_DB명(c_Cnt_matching)

                    '현금잔액:입금-출금
                    Select Case g_작업환경.DB종류
                        Case "MDB"
                            str항목 = ""

                        Case Else
                            ' Each listed account gets its own column. 기타당좌자산 takes the rest of
                            ' the quick-asset category and excludes those same accounts, so no
                            ' amount is counted twice. Valuation gain is credit minus debit,
                            ' valuation loss is debit minus credit, and all other columns are
                            ' debit minus credit.
                            str항목 = "sum(case when 일계.계정코드='현금'" & _
                                        " then 일계.차변금액-일계.대변금액 else 0 end) as 현금잔액" & _
                                    ", sum(case when 일계.계정코드='보예' or 일계.계정코드='당예'" & _
                                        " then  일계.차변금액-일계.대변금액 else  0 end) as 은행잔액" & _
                                    ", sum(case when 일계.계정코드='외출'" & _
                                        " then  일계.차변금액-일계.대변금액 else  0 end) as 외상매출금" & _
                                    ", sum(case when 일계.계정코드='받어'" & _
                                        " then  일계.차변금액-일계.대변금액 else  0 end) as 받을어음" & _
                                    ", sum(case when 계정.그룹식별자='단기대여금'" & _
                                        " then  일계.차변금액-일계.대변금액 else  0 end) as 단기대여금" & _
                                    ", sum(case when 분류.식별자='당좌자산'" & _
                                        " and 일계.계정코드<>'현금'" & _
                                        "           and 일계.계정코드<>'보예' and 일계.계정코드<>'당예' and 일계.계정코드<>'외출'" & _
                                        "           and 일계.계정코드<>'받어' and 계정.그룹식별자<>'단기대여금'" & _
                                        "        then  일계.차변금액-일계.대변금액 else  0 end) as 기타당좌자산" & _
                                    ", sum(case when 분류.식별자='재고자산'" & _
                                        " then  일계.차변금액-일계.대변금액 else  0 end) as 재고자산" & _
                                    ", sum(case when 일계.계정코드='재평익'" & _
                                        " then 일계.대변금액-일계.차변금액 else 0 end) as 재평익" & _
                                    ", sum(case when 일계.계정코드='재평실'" & _
                                        " then 일계.차변금액-일계.대변금액 else 0 end) as 재평실" & _
                                    ", sum(case when 분류.식별자='비유동자산'" & _
                                        " then  일계.차변금액-일계.대변금액 else  0 end) as 비유동자산" & _
                                    ", sum(case when 분류.식별자='기타비유동자산'" & _
                                        " then  일계.차변금액-일계.대변금액 else  0 end) as 기타비유동자산"
                    End Select

                    ' The WHERE condition on 분류.상위식별자 drops rows without a matching category, so
                    ' the left joins behave like inner joins. 자료종류 is compared as a string,
                    ' allowing values up to '2', which differs from the profit query's '2' only.
                    s_SQL = "select " & str항목 & _
                            " from " & n_DB명 & cls계정일계.TBLNAME_계정일계 & " as 일계" & _
                            " left join " & n_DB명 & cls계정과목.TBLNAME_계정과목 & " as 계정" & _
                            " on (일계.계정코드=계정.계정코드)" & _
                            " left join " & n_DB명 & cls계정대분류.TBLNAME_계정대분류 & " as 분류" & _
                            " on (계정.계정대분류=분류.계정대분류)" & _
                            " where 일계.거래일자 >=" & n_start_dt_str & _
                            " and 일계.거래일자 <=" & DATE_QT & dt기준일자.ToShortDateString & DATE_QT & _
                            " and 일계.자료종류 <='" & "2" & "'" & _
                            " and 일계.폐기여부='N'" & _
                            " and 분류.상위식별자='자산'"

                    OdbcCmd.CommandText = s_SQL
                    OdbcDr = OdbcCmd.ExecuteReader
                    ' 당좌자산합계 is recomputed from the running totals after each site, so it always
                    ' equals the sum of the six accumulated components.
                    If OdbcDr.HasRows = True Then
                        OdbcDr.Read()
                        현금잔액 = 현금잔액 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("현금잔액")), "D"))
                        은행잔액 = 은행잔액 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("은행잔액")), "D"))
                        외상매출금 = 외상매출금 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("외상매출금")), "D"))
                        받을어음 = 받을어음 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("받을어음")), "D"))
                        대여금 = 대여금 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("단기대여금")), "D"))
                        기타당좌자산 = 기타당좌자산 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("기타당좌자산")), "D"))
                        당좌자산합계 = 현금잔액 + 은행잔액 + 외상매출금 + 받을어음 + 대여금 + 기타당좌자산

                        '재고자산:입고-출고+재평가
                        재평익 = 재평익 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("재평익")), "D"))
                        재평실 = 재평실 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("재평실")), "D"))

                        ' When the inventory ledger is not used, inventory is taken from the
                        ' accounts and adjusted for revaluation. Example: inventory accounts 800,
                        ' 재평익 50 and 재평실 20 give 830 for this site.
                        If g_작업환경.b결산보고서_재고자산_재고장사용여부 = False Then
                            '수동으로 입력하는 경우
                            재고자산 = 재고자산 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("재고자산")), "D"))

                            재고자산 = 재고자산 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("재평익")), "D"))
                            재고자산 = 재고자산 - CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("재평실")), "D"))
                        End If
                        비유동자산 = 비유동자산 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("비유동자산")), "D"))
                        기타비유동자산 = 기타비유동자산 + CDbl(cls공통.checknull(OdbcDr.GetValue(OdbcDr.GetOrdinal("기타비유동자산")), "D"))
                    End If
                    OdbcDr.Close()
                    ' In ledger mode the inventory total is fetched with the same site and
                    ' consolidation flags. In consolidated mode this happens only on the first
                    ' pass (index 0), so it is added once rather than once per site.
                    If g_작업환경.b결산보고서_재고자산_재고장사용여부 = True And (c_Cnt_matching = 0 Or 조건_b통합집계 = False Or 조건_사업장코드 <> "") Then
                        '재고장 사용시

                        n_qty_재고 = 0
                        n_금액_재고 = 0

                        상품현재고.조건_사업장코드 = 조건_사업장코드
                        상품현재고.조건_b통합집계 = 조건_b통합집계
                        ' The first output is added to 재고금액세액미포함 and to 재고자산, and the second to
                        ' 재고금액세액포함. A False result leaves b False, and Exit Try returns it.
                        b = 상품현재고.get재고금액합계(dt기준일자, n_qty_재고, n_금액_재고)
                        If b = False Then Exit Try

                        재고금액세액미포함 = 재고금액세액미포함 + n_qty_재고
                        재고금액세액포함 = 재고금액세액포함 + n_금액_재고
                        재고자산 = 재고자산 + n_qty_재고
                    End If

                    유동자산 = 당좌자산합계 + 재고자산

                    자산총계 = 유동자산 + 비유동자산 + 기타비유동자산

                    ' The card balance follows the same once-only rule as the inventory ledger: it
                    ' is fetched on the first pass, or on the single pass in non-consolidated
                    ' mode. A failed lookup returns False.
                    If c_Cnt_matching = 0 Or 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                    카드내역.조건_사업장코드 = 조건_사업장코드
                    카드내역.조건_b통합집계 = 조건_b통합집계
                    If 카드내역.get집계잔액("", "", dt기준일자, n_집계금액, True, True) = False Then
                        b = False
                        Exit Try
                    End If
                    카드잔액 = 카드잔액 + n_집계금액
                    End If

                    '다음사업장
                    c_Cnt_matching = c_Cnt_matching + 1

                    '통합이아니면 break while
                    If 조건_b통합집계 = False Or 조건_사업장코드 <> "" Then
                        ' Non-consolidated or site-specific runs stop after the matched site.
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                ' The command is released before the wrapped exception is rethrown, so the caller
                ' sees an exception rather than a False result.
                b = False
                Call resetodbcCmd(OdbcCmd, OdbcDr)
                Throw New Exception(ex.ToString)
            End Try

            Call resetodbcCmd(OdbcCmd, OdbcDr)

            Return b
        End Function
    End Class

End Module
