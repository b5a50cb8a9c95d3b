' Builds one ODBC query that totals each customer's 외상 ledger amounts, or totals them per 고객담당자,
' and writes the results row by row into a FarPoint spread. The column map in
' g_작업환경.m_cls거래처마스터_필드정보 decides which master columns are selected, searched, joined and sorted
' on; an unmapped column becomes a '' literal, and an unmapped manager column falls back to
' 여신.고객담당자 through a join with the credit-limit table. With b기준일자사용 the ledger rows are summed
' from the opening date to dt기준일자; otherwise stored rows of 자료종류 '4' on str기말일자 are read. Search
' values and the manager are bound to positional ? placeholders, search ones first. While filling,
' columns 9, 10 and 11 are computed and added into 현재잔액, and the spread is hidden during the load
' and shown again on both exit paths.
Imports System.Data.Odbc

Partial Public Class cls거래처원장

    Public Function loadspread거래처외상잔액_영업담당자별(ByRef spread거래처외상잔액 As FarPoint.Win.Spread.FpSpread _
                                               , ByVal strFieldsArray() As String _
                                               , ByVal COL_COUNT As Integer _
                                               , ByVal str고객담당자 As String _
                                               , ByVal str거래처구분 As String _
                                               , ByVal str검색어 As String _
                                               , ByVal b기준일자사용 As Boolean _
                                               , ByVal dt기준일자 As Date _
                                               , ByVal b잔액기준 As Boolean _
                                               , ByVal b담당자별합계 As Boolean _
                                               , ByRef 기초잔액 As cls누계금액 _
                                               , ByRef 현재잔액 As cls누계금액 _
                                               , Optional ByVal b폐기여부 As Boolean = False _
                                               , Optional ByRef sb1 As StatusBar = Nothing _
                                               ) As Boolean
        ' The function starts as True and is set False only in the Catch, which then rethrows, so
        ' a caller sees either True or an exception.
        loadspread거래처외상잔액_영업담당자별 = True
        Dim oda As New OdbcDataAdapter
        Dim dtb As New DataTable
        Dim cmd As OdbcCommand
        Dim dtr As OdbcDataReader
        Dim pgb As ProgressBar

        Dim str폐기여부, sql, where조건, sql검색어, 거래처검색어Sub, sql거래처, col, str고객담당자Col, str거래처명 As String
        Dim str거래처코드사칙 As String = g_작업환경.str날짜구분문자
        ' These default date strings are later concatenated into the SQL without DATE_QT, unlike
        ' dt기준일자, so they must already be in a form the database accepts.
        Dim str기초일자 = DatabaseManager.cls기준일자종류.get기초일자()
        Dim str기말일자 = DatabaseManager.cls기준일자종류.get현재일자()
        ' An empty str고객담당자 turns off both the manager condition and the manager parameter further
        ' down, so "전체" means no manager filter.
        If (str고객담당자 = "전체") Then
            str고객담당자 = ""
        End If

        If (b기준일자사용) Then
            str기초일자 = cls공통.getStr기초일자(dt기준일자)
            str기말일자 = cls공통.getStr기말일자(dt기준일자)
        End If


        ' Both totals objects are reset before the query runs; only 현재잔액 receives sums in the fill
        ' loop, and 기초잔액 is left as init() leaves it.
        Try
            기초잔액.init()
            현재잔액.init()
            str폐기여부 = "N"
            If (b폐기여부) Then
                str폐기여부 = "Y"
            End If

            str거래처명 = ""

            ' The spread is hidden and emptied so rows can be added without repainting; Visible is
            ' restored in the Catch and after the Try.
            With spread거래처외상잔액
                .Visible = False
                .ActiveSheet.RowCount = 0
            End With

            ' pgb stays Nothing when no status bar is passed, and every later use checks for that.
            If Not (sb1 Is Nothing) Then
                pgb = cls공통.newProgressBar(Nothing)
                pgb.Parent = sb1
                pgb.Visible = True
            End If

            ' Paired with resetodbcCmd on both the error path and the normal path.
            DatabaseManager.setodbcCmd(cmd, dtr)

            where조건 = ""
            ' Each member holds the physical master column for a logical field, or "" when that
            ' field is not mapped.
            With g_작업환경.m_cls거래처마스터_필드정보
                sql거래처 = ""
                거래처검색어Sub = "거래처."

                ' Every master field is aliased to its logical name, and unmapped ones become ''
                ' literals, so the DataTable always has a column under each of these names; for
                ' example an unmapped 상호 adds ",'' as 상호".
                If (.거래처명 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .거래처명 & " as 거래처명" Else sql거래처 &= ",'' as 거래처명"
                If (.상호 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .상호 & " as 상호" Else sql거래처 &= ",'' as 상호"
                If (.대표자명 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .대표자명 & " as 대표자명" Else sql거래처 &= ", '' as 대표자명"
                If (.대표자긴급전화 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .대표자긴급전화 & " as 대표자긴급전화" Else sql거래처 &= ", '' as 대표자긴급전화"
                If (.긴급전화 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .긴급전화 & " as 긴급전화" Else sql거래처 &= ", '' as 긴급전화"
                If (.담당자명 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .담당자명 & " as 담당자명" Else sql거래처 &= ", '' as  담당자명"
                If (.담당자긴급전화 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .담당자긴급전화 & " as 담당자긴급전화" Else sql거래처 &= ", '' as 담당자긴급전화"
                If (.주소 <> "") Then sql거래처 &= "," & 거래처검색어Sub & .주소 & " as 주소" Else sql거래처 &= ", '' as 주소"

                ' The search predicate ORs a "like ?" test over each mapped column among code,
                ' name, 상호 and 주소; with all four mapped it holds four placeholders.
                If (str검색어 <> "") Then
                    If (.거래처코드 <> "") Then
                        If (where조건 <> "") Then where조건 = where조건 + " or "
                        where조건 &= " " & 거래처검색어Sub & .거래처코드 & " like ?"
                    End If
                    If (.거래처명 <> "") Then
                        If (where조건 <> "") Then where조건 = where조건 & " or "
                        where조건 &= " " & 거래처검색어Sub & .거래처명 & " like ?"
                    End If

                    If (.상호 <> "") Then
                        If (where조건 <> "") Then where조건 = where조건 & " or "
                        where조건 &= " " & 거래처검색어Sub & .상호 & " like ?"
                    End If

                    If (.주소 <> "") Then
                        If (where조건 <> "") Then where조건 = where조건 & " or "
                        where조건 &= " " & 거래처검색어Sub & .주소 & " like ?"
                    End If
                End If

                ' col is the master's code column, used in every join to 원장집계.거래처코드.
                col = .거래처코드

                str고객담당자Col = .고객담당자

                sql = ""
                sql &= "SELECT"
                ' The manager comes from the master when that column is mapped, aliased to 고객담당자
                ' unless it already has that name; otherwise it comes from 여신, which is joined
                ' only in that case further down.
                If (str고객담당자Col <> "") Then
                    sql &= " 거래처." & str고객담당자Col
                    If Not (str고객담당자Col = "고객담당자") Then sql &= " AS 고객담당자"
                Else
                    sql &= " 여신.고객담당자"
                End If

                ' In per-manager mode only the manager and sums are selected, since any other
                ' column would break the GROUP BY on the manager; the fill loop matches this by
                ' reading only 고객담당자.
                If Not (b담당자별합계) Then
                    sql &= ", 원장집계.거래처코드" & sql거래처
                End If


                ' Kept for the secondary ORDER BY on name in per-customer mode.
                If (.거래처명 <> "") Then str거래처명 = 거래처검색어Sub & .거래처명
            End With

            ' The brackets keep the OR chain together when " and " conditions are appended;
            ' without them "a or b and c" would apply c to b only.
            If (where조건 <> "") Then where조건 = "(" & where조건 & ")"
            ' This subquery of matching codes is used only by the IN test in the branch without a
            ' base date.
            If (str검색어 <> "") Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    sql검색어 = "(SELECT " & .거래처코드 & " FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처"
                    sql검색어 = sql검색어 & " WHERE " & where조건
                    sql검색어 = sql검색어 & ")"
                End With

            End If

            ' Base-date branch: sums ledger movements up to dt기준일자. The other branch reads stored
            ' 자료종류 '4' rows on str기말일자 instead.
            If (b기준일자사용) Then

                '원장집계
                If (b담당자별합계) Then
                    sql &= ", sum(원장집계.외상매입차변누계) as 외상매입차변누계"
                    sql &= ", sum(원장집계.외상매입대변누계) as 외상매입대변누계"
                    sql &= ", sum(원장집계.외상매출차변누계) as 외상매출차변누계"
                    sql &= ", sum(원장집계.외상매출대변누계) as 외상매출대변누계"
                Else
                    sql &= ", 원장집계.외상매입차변누계, 원장집계.외상매입대변누계"
                    sql &= ", 원장집계.외상매출차변누계, 원장집계.외상매출대변누계"
                End If
                ' With a search term, the filtered master drives the query and the ledger sums are
                ' LEFT JOINed to it, so a matching customer with no qualifying ledger row still
                ' comes back, with NULL sums, unless a 거래처구분 condition below removes it.
                If (str검색어 <> "") Then
                    sql &= " FROM "
                    sql &= " (select * from " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 where " & where조건 & ") as 거래처"
                    sql &= " LEFT JOIN (SELECT 거래처코드"
                    sql &= "        , SUM( 매입금액 ) AS 매입금액누계"
                    sql &= "        , SUM( 매출금액 ) AS 매출금액누계"
                    sql &= "        , SUM( 외상매입차변 ) AS 외상매입차변누계"
                    sql &= "        , SUM( 외상매입대변 ) AS 외상매입대변누계"
                    sql &= "        , SUM( 외상매출차변 ) AS 외상매출차변누계"
                    sql &= "        , SUM( 외상매출대변 ) AS 외상매출대변누계"
                    sql &= "        , SUM( 카드외상매출차변 ) AS 카드외상매출차변누계"
                    sql &= "        , SUM( 카드외상매출대변 ) AS 카드외상매출대변누계"
                    sql &= "        FROM " & TBLNAME_거래처원장
                    sql &= "        WHERE "

                    sql &= "        ("
                    ' Three row sets feed the sums: 자료종류 '1' rows dated exactly str기초일자, and '3'
                    ' rows from str기초일자 through dt기준일자 that are not discarded. Each row must also
                    ' carry at least one nonzero 외상 amount.
                    sql &= "            (자료종류 ='1' AND 거래일자=" & str기초일자
                    sql &= "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sql &= "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sql &= "            )"
                    sql &= "            OR  (자료종류='3'"
                    sql &= "                AND 거래일자 >=" & str기초일자
                    ' ToShortDateString follows the current culture's short date pattern, so the
                    ' database must accept that text between DATE_QT marks.
                    sql &= "                AND 거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT
                    sql &= "                AND 폐기여부='N'"
                    sql &= "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sql &= "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sql &= "            )"
                    ' Only when dt기준일자 is before the month's last day are 자료종류 '0' rows from the
                    ' first of the month through dt기준일자 added; on day 15 of a 31-day month they
                    ' are included, and on day 31 they are not.
                    If (dt기준일자.Day < DateTime.DaysInMonth(dt기준일자.Year, dt기준일자.Month)) Then
                        ' Builds the first day of dt기준일자's month from a year-month text with a
                        ' padded month, so month 3 becomes "03".
                        Dim dt이월된기말일자 As DateTime = DateTime.Parse(Format(dt기준일자.Year, "0000") & "-" & Format(dt기준일자.Month, "00") & "-01")
                        sql &= "        OR  (자료종류='0'"
                        sql &= "            AND 거래일자 >=" & DatabaseManager.DATE_QT & dt이월된기말일자.ToShortDateString & DatabaseManager.DATE_QT
                        sql &= "            AND 거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT
                        sql &= "            AND 폐기여부='N'"
                        sql &= "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        sql &= "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        sql &= "        )"
                    End If

                    sql &= "        )"

                    ' 검색조건_b사업장포함 is a class member; when it is False, codes whose first three
                    ' characters are '$BP' are excluded. The condition sits after the closing
                    ' bracket, so it applies to all three row sets.
                    If Not (검색조건_b사업장포함) Then
                        sql &= " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                    End If
                    sql &= "        GROUP BY 거래처코드"
                    ' A code is kept only if its payable, receivable or card receivable balance is
                    ' nonzero; debits of 500 and credits of 500 on every pair drop it.
                    sql &= "        HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                    sql &= "                OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                    sql &= "                OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                    sql &= "    ) AS 원장집계"
                    ' The join uses the mapped code column of the master.
                    sql &= "    ON 거래처." & col & "=원장집계.거래처코드"

                Else
                    ' Without a search term the ledger sums drive the query and the master is LEFT
                    ' JOINed, so a code with no master row still appears, with NULL master fields.
                    ' The CASE expressions turn NULL amounts into 0 before summing.
                    sql &= " FROM (SELECT 거래처코드, SUM(case when 매입금액 is null then 0 else 매입금액 end) AS 매입금액누계, SUM(case when 매출금액 is null then 0 else 매출금액 end) AS 매출금액누계"
                    sql &= "        , SUM(case when 외상매입차변 is null then 0 else 외상매입차변 end) AS 외상매입차변누계, SUM(case when 외상매입대변 is null then 0 else 외상매입대변 end) AS 외상매입대변누계"
                    sql &= "        , SUM(case when 외상매출차변 is null then 0 else 외상매출차변 end) AS 외상매출차변누계, SUM(case when 외상매출대변 is null then 0 else 외상매출대변 end) AS 외상매출대변누계"
                    sql &= "        FROM " & TBLNAME_거래처원장
                    sql &= "       WHERE "

                    sql &= "        ("
                    sql &= "            (자료종류 ='1' AND 거래일자=" & str기초일자
                    sql &= "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sql &= "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sql &= "            )"
                    sql &= "            OR  (자료종류='3'"
                    sql &= "                AND 거래일자 >=" & str기초일자
                    sql &= "                AND 거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT
                    sql &= "                AND 폐기여부='N'"
                    sql &= "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sql &= "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sql &= "            )"

                    If (dt기준일자.Day < DateTime.DaysInMonth(dt기준일자.Year, dt기준일자.Month)) Then
                        Dim dt이월된기말일자 As DateTime = DateTime.Parse(Format(dt기준일자.Year, "0000") & "-" & Format(dt기준일자.Month, "00") & "-01")
                        sql &= "        OR  (자료종류='0'"
                        sql &= "            AND 거래일자 >=" & DatabaseManager.DATE_QT & dt이월된기말일자.ToShortDateString & DatabaseManager.DATE_QT
                        sql &= "            AND 거래일자 <=" & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT
                        sql &= "            AND 폐기여부='N'"
                        sql &= "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        sql &= "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        sql &= "        )"
                    End If
                    sql &= "        )"

                    If Not (검색조건_b사업장포함) Then
                        sql &= " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                    End If
                    sql &= "       GROUP BY 거래처코드"
                    ' This branch's HAVING tests only the two 외상 balances, not the card columns
                    ' tested in the search branch.
                    sql &= "       HAVING  SUM(case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                    sql &= "            OR SUM(case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                    sql &= "    ) AS 원장집계"
                    sql &= " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & col
                End If

                ' The credit-limit table is joined only when the manager column is unmapped,
                ' matching the 여신.고객담당자 used in SELECT, WHERE, GROUP BY and ORDER BY.
                If (str고객담당자Col = "") Then
                    sql &= " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"
                End If

                ' The net balance is (매출 debit minus credit) minus (매입 credit minus debit). With
                ' receivable 300 and payable 500 the net is -200, so with b잔액기준 the row qualifies
                ' as 매입처 (< 0) and not as 매출처 (> 0); without b잔액기준 each type only needs its own
                ' balance nonzero, and other types get no filter.
                Select Case Trim(str거래처구분)
                    Case cls거래처구분.매입처
                        If (where조건 <> "") Then where조건 = where조건 & " and "
                        If (b잔액기준) Then
                            where조건 &= " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            where조건 &= "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) < 0"
                        Else
                            where조건 = where조건 & " (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계) <> 0"
                        End If

                    Case cls거래처구분.매출처
                        If (where조건 <> "") Then where조건 = where조건 & " and "
                        If (b잔액기준) Then
                            where조건 &= " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            where조건 &= "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) > 0"
                        Else
                            where조건 = where조건 & " (원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) <> 0"
                        End If
                    Case Else
                        If (b잔액기준) Then
                            If (where조건 <> "") Then where조건 = where조건 & " and "
                            where조건 &= " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            where조건 &= "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) <> 0"
                        End If
                End Select

                ' If a search term was given, where조건 still holds the search predicate, so it
                ' appears both inside the FROM subquery and in this WHERE; the placeholder count
                ' below covers both.
                If (where조건 <> "") Then sql &= " where " & where조건
                ' The manager test is appended after all search placeholders, so its ? is always
                ' the last one in this branch.
                If (str고객담당자 <> "") Then
                    If (where조건 = "") Then
                        sql &= " where "
                    Else
                        sql &= " and "
                    End If

                    If (str고객담당자Col <> "") Then
                        sql &= " 거래처." & str고객담당자Col & "=?"
                    Else
                        sql &= " 여신.고객담당자=?"
                    End If

                End If

                ' Grouping uses the same manager expression as the SELECT list, which is the only
                ' non-aggregated column in this mode.
                If (b담당자별합계) Then
                    sql &= " GROUP BY "
                    If (str고객담당자Col <> "") Then
                        sql &= " 거래처." & str고객담당자Col
                    Else
                        sql &= " 여신.고객담당자"
                    End If

                End If
            Else
                '합계
                If (b담당자별합계) Then
                    ' Here 원장집계 is SELECT * over the stored rows, so the raw column names are
                    ' summed or read and aliased to the 누계 names; the fill loop then reads one set
                    ' of names in both branches.
                    sql &= ", SUM(case when 외상매입차변 is null then 0 else 외상매입차변 end) AS 외상매입차변누계" _
                             & ", SUM(case when 외상매입대변 is null then 0 else 외상매입대변 end) AS 외상매입대변누계" _
                             & ", SUM(case when 외상매출차변 is null then 0 else 외상매출차변 end) AS 외상매출차변누계" _
                             & ", SUM(case when 외상매출대변 is null then 0 else 외상매출대변 end) AS 외상매출대변누계"

                Else
                    ' Per-customer mode reads each stored row's amounts directly, with NULL shown
                    ' as 0.
                    sql &= ", case when 원장집계.외상매입차변 is null then 0 else 원장집계.외상매입차변 end AS 외상매입차변누계"
                    sql &= ", case when 원장집계.외상매입대변 is null then 0 else 원장집계.외상매입대변 end AS 외상매입대변누계"
                    sql &= ", case when 원장집계.외상매출차변 is null then 0 else 원장집계.외상매출차변 end AS 외상매출차변누계"
                    sql &= ", case when 원장집계.외상매출대변 is null then 0 else 원장집계.외상매출대변 end AS 외상매출대변누계"

                End If

                ' The search restricts the stored rows by an IN test on matching codes, and the
                ' master is joined afterwards only to supply display fields.
                If (str검색어 <> "") Then
                    sql &= " FROM (SELECT * FROM " & TBLNAME_거래처원장
                    sql &= "        WHERE 거래처코드 IN " & sql검색어
                    sql &= "        AND 자료종류='4'"
                    sql &= "        AND 거래일자=" & str기말일자

                    ' The 거래처구분 filter is applied inside the subquery to the raw columns. Unlike
                    ' the base-date branch, Case Else without b잔액기준 still requires the receivable
                    ' or payable balance to be nonzero.
                    Select Case Trim(str거래처구분)
                        Case cls거래처구분.매입처
                            If (b잔액기준) Then
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                sql &= "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) < 0"
                            Else
                                sql &= " AND (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            If (b잔액기준) Then
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                sql &= "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) > 0"
                            Else
                                sql &= " AND (case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                            End If
                        Case Else
                            If (b잔액기준) Then
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                sql &= "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) <> 0"
                            Else
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                                sql &= "      OR (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0 )"
                            End If
                    End Select
                    If Not (검색조건_b사업장포함) Then
                        sql &= " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                    End If
                    ' The discard flag is fixed to 'N' here.
                    sql &= "   AND 폐기여부='N'"
                    sql &= " ) AS 원장집계"
                    sql &= " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & col

                Else
                    ' Same as the search case but over all stored rows on str기말일자.
                    sql &= " FROM (SELECT * FROM " & TBLNAME_거래처원장
                    sql &= "       WHERE "
                    sql &= "            자료종류='4'"
                    sql &= "        AND 거래일자=" & str기말일자
                    Select Case Trim(str거래처구분)
                        Case cls거래처구분.매입처
                            If (b잔액기준) Then
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                sql &= "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) < 0"
                            Else
                                sql &= " AND (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            If (b잔액기준) Then
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                sql &= "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) > 0"
                            Else
                                sql &= " AND (case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                            End If
                        Case Else
                            If (b잔액기준) Then
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                sql &= "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) <> 0"
                            Else
                                sql &= " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                                sql &= "        OR (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                                sql &= "    )"
                            End If
                    End Select
                    If Not (검색조건_b사업장포함) Then
                        sql &= " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                    End If
                    sql &= "   AND 폐기여부='N'"
                    sql &= " ) AS 원장집계"
                    sql &= " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & col
                End If

                If (str고객담당자Col = "") Then
                    sql &= " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"
                End If

                ' This branch has no other outer WHERE, so the manager test always opens one.
                If (str고객담당자 <> "") Then
                    sql &= " where "
                    If (str고객담당자Col <> "") Then
                        sql &= " 거래처." & str고객담당자Col & "=?"
                    Else
                        sql &= " 여신.고객담당자=?"
                    End If
                End If

                ' Same grouping rule as the base-date branch.
                If (b담당자별합계) Then
                    sql &= " GROUP BY "
                    If (str고객담당자Col <> "") Then
                        sql &= " 거래처." & str고객담당자Col
                    Else
                        sql &= " 여신.고객담당자"
                    End If
                End If

            End If

            ' Rows are sorted by manager, then by customer name in per-customer mode when a name
            ' column is mapped.
            sql &= " ORDER BY "

            If (str고객담당자Col <> "") Then
                sql &= " 거래처." & str고객담당자Col
            Else
                sql &= " 여신.고객담당자"
            End If

            If (str거래처명 <> "") And Not (b담당자별합계) Then sql &= ", " & str거래처명

            cmd.CommandText = sql
            cmd.Parameters.Clear()
            ' OdbcCommand binds by position, not by name, so the number and order of parameters
            ' must match the ? marks. For example, four mapped search columns in the base-date
            ' branch give 8 search marks plus 1 manager mark, so n검색어수 is 8.
            Dim n검색어수 As Integer = sql.Split("?"c).Length - 1
            If (str고객담당자 <> "") Then n검색어수 -= 1
            For idx As Integer = 1 To n검색어수
                ' Each search value is wrapped in % so LIKE matches the term anywhere in the
                ' column.
                cmd.Parameters.AddWithValue("@검색어" & idx, "%" & str검색어 & "%")
            Next
            ' Added last because the manager ? is the last mark in both branches.
            If (str고객담당자 <> "") Then cmd.Parameters.AddWithValue("@고객담당자", str고객담당자)

            oda.SelectCommand = cmd

            dtb.Clear()
            ' The whole result is loaded into memory before the spread is filled.
            oda.Fill(dtb)

            Dim rowCount As Integer = dtb.Rows.Count
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim dr As DataRow
            Dim double대표자, double긴급, double합계 As Double
            ' j tracks the spread row and advances once per data row, so it equals i throughout.
            For i = 0 To rowCount - 1
                dr = dtb.Rows(i)
                If Not (pgb Is Nothing) Then
                    ' The bar moves only when the truncated percentage is a multiple of 10: with
                    ' 50 rows, i=5 gives 10 and updates, while i=6 gives 12 and does not. DoEvents
                    ' lets the hidden form keep processing messages.
                    If Fix(i / rowCount * 100) Mod 10 = 0 Then
                        pgb.Value = Fix(i / rowCount * 100)
                        Application.DoEvents()
                    End If
                End If

                spread거래처외상잔액.ActiveSheet.AddRows(j, 1)

                ' Columns 9, 10 and 11 are computed from the sums; every other column is read by
                ' the name in strFieldsArray(k), so that array needs at least COL_COUNT entries
                ' and each non-empty name must exist in the result.
                For k = 0 To COL_COUNT - 1
                    Dim str대표자 As String = ""
                    Select Case k
                        ' Payable balance is credit minus debit; with debit 200 and credit 700 it
                        ' is 500. Only nonzero balances add to the 매입 count and totals, but the
                        ' cell shows the formatted value even when it is zero.
                        Case 10
                            double대표자 = cls공통.checknull(dr("외상매입차변누계"), "D")
                            double긴급 = cls공통.checknull(dr("외상매입대변누계"), "D")
                            double합계 = double긴급 - double대표자
                            If Not (double합계 = 0) Then
                                With 현재잔액
                                    .외상매입처수 += 1
                                    .외상매입차변 += double대표자
                                    .외상매입대변 += double긴급
                                    .외상매입잔액 += double합계
                                End With
                            End If

                            str대표자 = cls작업환경.format_internal(double합계)

                        ' Receivable balance is debit minus credit, and it is counted into the 매출
                        ' totals under the same nonzero rule as the payable column.
                        Case 9
                            double대표자 = cls공통.checknull(dr("외상매출차변누계"), "D")
                            double긴급 = cls공통.checknull(dr("외상매출대변누계"), "D")
                            double합계 = double대표자 - double긴급
                            If Not (double합계 = 0) Then
                                With 현재잔액
                                    .외상매출처수 += 1
                                    .외상매출차변 += double대표자
                                    .외상매출대변 += double긴급
                                    .외상매출잔액 += double합계
                                End With
                            End If

                            str대표자 = cls작업환경.format_internal(double합계)
                        Case 11
                            ' Net balance is receivable minus payable; 300 minus 500 gives -200,
                            ' which is added to 외상잔액 and shown in blue. A zero net leaves the cell
                            ' blank, unlike columns 9 and 10.
                            double합계 = CDbl(cls공통.checknull(dr("외상매출차변누계"), "D")) - CDbl(cls공통.checknull(dr("외상매출대변누계"), "D")) - (CDbl(cls공통.checknull(dr("외상매입대변누계"), "D")) - CDbl(cls공통.checknull(dr("외상매입차변누계"), "D")))
                            If Not (double합계 = 0) Then
                                With 현재잔액
                                    .외상잔액 += double합계
                                End With
                                With spread거래처외상잔액.ActiveSheet
                                    If (double합계 < 0) Then .Cells(j, k).ForeColor = Color.Blue
                                End With
                                str대표자 = cls작업환경.format_internal(double합계)
                            End If
                        Case Else
                            ' An empty field name leaves the cell blank. In per-manager mode only
                            ' 고객담당자 is read, because the other master columns are not in the
                            ' result.
                            If Not (strFieldsArray(k) = "") Then
                                If (b담당자별합계) Then
                                    If (strFieldsArray(k) = "고객담당자") Then str대표자 = cls공통.checknull(dr(strFieldsArray(k)), "S")
                                Else
                                    str대표자 = cls공통.checknull(dr(strFieldsArray(k)), "S")
                                End If
                            End If
                    End Select
                    spread거래처외상잔액.ActiveSheet.Cells(j, k).Text = str대표자
                Next

                j += 1
            Next
        Catch ex As Exception
            loadspread거래처외상잔액_영업담당자별 = False
            DatabaseManager.resetodbcCmd(cmd, dtr)
            With spread거래처외상잔액
                .Visible = True
            End With
            If Not (pgb Is Nothing) Then pgb.Dispose()
            Throw New Exception(ex.ToString)
        End Try

        ' Normal-path cleanup, mirroring the Catch.
        DatabaseManager.resetodbcCmd(cmd, dtr)
        With spread거래처외상잔액
            .Visible = True
        End With

        If Not (pgb Is Nothing) Then pgb.Dispose()
    End Function
End Class
