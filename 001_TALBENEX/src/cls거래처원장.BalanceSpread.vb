' Fills a FarPoint spread with one row per ledger partner code, or one row per customer manager
' when 검색조건_b담당자별합계 is set, showing receivable, card receivable and payable balances, and fills
' two cls누계금액 totals for the caller. It builds one SQL string from the 검색조건_ members and the
' master-table field names configured in g_작업환경. With 검색조건_b기준일자 off it reads stored per-partner
' rows of 자료종류 '4'; with it on it sums ledger rows up to 검색조건_기준일자. Search values are bound
' through positional ODBC parameters gathered in lst_Param, and the result goes through a
' DataTable into the spread cell by cell, with several column indexes computed rather than copied.
' 현재잔액 accumulates from the displayed rows, while 기초잔액 comes from a second query over the opening
' ledger rows.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports System.Data.Odbc

Imports TALBENEX.DatabaseManager
Imports TALBENEX.cls공통
Imports TALBENEX.Common

Partial Public Class cls거래처원장

    '=======================================================================
    '거래처별잔액 조회(수금조회)
    '=======================================================================
    Public Function loadspread거래처외상잔액(ByRef spread거래처외상잔액 As FpSpread, _
                                ByVal strFieldsArray() As String, _
                                ByVal COL_COUNT As Integer, _
                                ByRef 기초잔액 As cls누계금액, _
                                ByRef 현재잔액 As cls누계금액, _
                                Optional ByVal b폐기여부 As Boolean = False, _
                                Optional ByRef sb1 As System.Windows.Forms.StatusBar = Nothing _
                                ) _
                                As Boolean

        ' b처리됨 is the return value. It is set to False only inside the Catch, which then throws,
        ' so a caller that receives a return value always receives True.
        Dim b처리됨 As Boolean = True

        ' The adapter fills dt1 from the single SELECT built below. The row loop reads dt1 columns
        ' by alias, so every alias it names (거래처코드2, 전화, 비고, 적요 and the 누계 and 잔액 columns) must
        ' exist in every SQL variant this method can build, or dr1.Item throws.
        Dim adapter As OdbcDataAdapter = New OdbcDataAdapter
        Dim dt1 As DataTable = New DataTable
        Dim dr1 As DataRow

        Dim s_SQL, strS_SQL_WHERE, s_view As String
        Dim i_row As Integer
        Dim IDX_COL As Integer

        Dim str_RETURN_거래처명 As String

        Dim cmd As OdbcCommand
        Dim cmd_read As OdbcDataReader

        ' Stays 0 unless 검색조건_b수금예정액표시 is set. In that case it is replaced by the largest 여신일수 in
        ' the credit-limit table, or by 검색조건_여신한도일수 when that maximum is not positive.
        Dim i_여신일수 As Integer = 0


        ' These are per-row scratch values. Each column case assigns the ones it uses before
        ' reading them, so nothing carries over from the previous DataRow.
        Dim n_외상매출차변누계 As Double
        Dim n_외상매출대변누계 As Double
        Dim n_카드외상매출차변누계 As Double
        Dim n_카드외상매출대변누계 As Double
        Dim n_외상매입차변누계 As Double
        Dim n_외상매입대변누계 As Double
        Dim n_기초외상매출잔액 As Double
        Dim n_기초카드외상매출잔액 As Double
        Dim n_기초외상매입잔액 As Double
        Dim n입금액 As Double
        Dim pb1 As ProgressBar

        Dim i_count As Integer
        Dim s_생산발주 As String = ""

        Dim i_ROW적용COUNT As Integer

        Dim str_거래처코드 As String
        Dim str_거래처명 As String

        ' n값 is shared by column cases 13 to 18. Each case recomputes it from the current row, so
        ' its value is only meaningful inside the case that set it.
        Dim n값 As Double

        Dim s_날짜구분문자 As String = Common.g_작업환경.str날짜구분문자
        Dim s_고객담당자_필드명 As String = ""
        Dim s_Select_고객담당자 As String
        Dim strSort정렬기준 As String '거래처명 정렬

        '검색어, 고객담당자는 파라미터로 전달
        Dim lst_Param As New List(Of String)
        ' Shows whether strS_SQL_WHERE holds a "?" for the search term. Each time that text is
        ' spliced into the SQL, s_검색어LIKE must be pushed to lst_Param again, and this flag decides
        ' whether that happens.
        Dim b검색어조건 As Boolean = False
        ' Wraps the search term for a contains match. For example, a term of kim becomes %kim%,
        ' which is bound as a parameter rather than written into the SQL text.
        Dim s_검색어LIKE As String = "%" & 검색조건_검색어 & "%"

        Dim s_기초일자 As String
        Dim s_현재일자 As String

        ' The default opening and current ledger dates. These strings are concatenated directly
        ' into the SQL, so they must already be valid date literals for the database.
        s_기초일자 = cls기준일자종류.get기초일자()
        s_현재일자 = cls기준일자종류.get현재일자()


        ' When a reference date is chosen, the opening and closing bounds are derived from it
        ' instead. The 확인 subqueries further down still call cls기준일자종류.get기초일자 and get현재일자
        ' directly, so they keep the default period.
        If 검색조건_b기준일자 = True Then
            s_기초일자 = getStr기초일자(검색조건_기준일자)
            s_현재일자 = getStr기말일자(검색조건_기준일자)
        End If


        Try

            '기초변수 초기화
            기초잔액.init()
            현재잔액.init()

            '폐기여부
            Dim s_폐기여부 As String = "N"
            If b폐기여부 = True Then
                s_폐기여부 = "Y"
            End If

            strSort정렬기준 = ""

            ' The spread is hidden so that it does not repaint for every cell written, and
            ' RowCount 0 drops the previous result. Both the normal exit and the Catch set Visible
            ' back to True.
            spread거래처외상잔액.Visible = False
            spread거래처외상잔액.ActiveSheet.RowCount = 0

            ' The progress bar is created only when a status bar is passed in. Otherwise pb1 stays
            ' Nothing, and every later use checks for that first.
            If sb1 Is Nothing = False Then
                pb1 = cls공통.newProgressBar(Nothing)
                pb1.Parent = sb1
                pb1.Visible = True
            End If

            ' cmd and cmd_read are used on the next line, so this call must come first. It is
            ' paired with resetodbcCmd on both exit paths.
            Call setodbcCmd(cmd, cmd_read)

            ' OdbcCommand.CommandTimeout is in seconds, so 900 allows 15 minutes for the aggregate
            ' queries over the ledger table.
            cmd.CommandTimeout = 900

            ' Reads the largest 여신일수 in the credit-limit table. If the table has no rows, or the
            ' maximum is 0 or negative, the search setting 검색조건_여신한도일수 is used instead.
            If 검색조건_b수금예정액표시 = True Then
                s_SQL = "SELECT MAX(여신일수) AS 최대여신한도일수 FROM " & cls거래처여신한도.TBLNAME_거래처여신한도
                cmd.CommandText = s_SQL
                cmd_read = cmd.ExecuteReader()

                If cmd_read.HasRows = True Then
                    cmd_read.Read()
                    i_여신일수 = CInt(CDbl(cls공통.checknull(cmd_read("최대여신한도일수"), "N")))
                End If

                cmd_read.Close()

                If i_여신일수 <= 0 Then
                    i_여신일수 = CInt(검색조건_여신한도일수)
                End If
            End If

            Dim s_일수계산 As String = ""

            '최대여신한도일수 - 여신한도일수는 빼주는 게 맞음
            s_일수계산 = DATE_QT & 검색조건_기준일자.Subtract(New TimeSpan(i_여신일수, 0, 0, 0)).ToShortDateString() & DATE_QT

            s_SQL = ""
            strS_SQL_WHERE = ""
            'select절의 개별필드 - 거래처 테이블 명시
            str_RETURN_거래처명 = ""
            ' Holds the alias prefix for the partner master table. str_RETURN_거래처명 collects a
            ' select-list fragment that starts with a comma, so it can be appended straight after
            ' another column.
            str_거래처명 = "거래처."

            With g_작업환경.m_cls거래처마스터_필드정보

                ' Each identity column is either the configured master column or an empty literal,
                ' and both carry the same alias. This keeps the result set column names fixed
                ' whatever the configuration. For example, if .전화 is TEL the fragment is ,거래처.TEL
                ' as 전화; if .전화 is blank it is , '' as 전화.
                If .거래처명 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .거래처명 & " as 거래처명"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ",'' as 거래처명"
                End If

                If .상호 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .상호 & " as 상호"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ",'' as 상호"
                End If

                If .사업자번호 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .사업자번호 & " as 사업자번호"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as 사업자번호"
                End If

                If .대표자명 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .대표자명 & " as 대표자명"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as 대표자명"
                End If

                If .대표자긴급전화 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .대표자긴급전화 & " as 대표자긴급전화"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as 대표자긴급전화"
                End If

                If .전화 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .전화 & " as 전화"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as 전화"
                End If

                If .긴급전화 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .긴급전화 & " as 긴급전화"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as 긴급전화"
                End If

                If .담당자명 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .담당자명 & " as 담당자명"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as  담당자명"
                End If

                If .담당자긴급전화 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .담당자긴급전화 & " as 담당자긴급전화"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as 담당자긴급전화"
                End If

                If .주소 <> "" Then
                    str_RETURN_거래처명 = str_RETURN_거래처명 & "," & str_거래처명 & .주소 & " as 주소"
                Else
                    str_RETURN_거래처명 = str_RETURN_거래처명 & ", '' as 주소"
                End If


                ' Only one Select Case branch can match, so strS_SQL_WHERE gets at most one "?".
                ' If the chosen item has no configured column, or the item is not listed here,
                ' nothing is added and b검색어조건 stays False.
                If 검색조건_검색어 <> "" Then
                    Select Case 검색조건_검색항목
                        Case "거래처코드"
                            If .거래처코드 <> "" Then
                                If strS_SQL_WHERE <> "" Then
                                    strS_SQL_WHERE = strS_SQL_WHERE & " or "
                                End If
                                strS_SQL_WHERE = strS_SQL_WHERE & " " & str_거래처명 & .거래처코드 & " like ?"
                                b검색어조건 = True
                            End If
                        Case "거래처명"
                            If .거래처명 <> "" Then
                                If strS_SQL_WHERE <> "" Then
                                    strS_SQL_WHERE = strS_SQL_WHERE & " or "
                                End If
                                strS_SQL_WHERE = strS_SQL_WHERE & " " & str_거래처명 & .거래처명 & " like ?"
                                b검색어조건 = True
                            End If
                        Case "상호"
                            If .상호 <> "" Then
                                If strS_SQL_WHERE <> "" Then
                                    strS_SQL_WHERE = strS_SQL_WHERE & " or "
                                End If
                                strS_SQL_WHERE = strS_SQL_WHERE & " " & str_거래처명 & .상호 & " like ?"
                                b검색어조건 = True
                            End If
                        Case "대표자명"
                            If .대표자명 <> "" Then
                                If strS_SQL_WHERE <> "" Then
                                    strS_SQL_WHERE = strS_SQL_WHERE & " or "
                                End If
                                strS_SQL_WHERE = strS_SQL_WHERE & " " & str_거래처명 & .대표자명 & " like ?"
                                b검색어조건 = True
                            End If
                        Case "주소"
                            If .주소 <> "" Then
                                If strS_SQL_WHERE <> "" Then
                                    strS_SQL_WHERE = strS_SQL_WHERE & " or "
                                End If
                                strS_SQL_WHERE = strS_SQL_WHERE & " " & str_거래처명 & .주소 & " like ?"
                                b검색어조건 = True
                            End If
                        Case "전화"
                            If .전화 <> "" Then
                                If strS_SQL_WHERE <> "" Then
                                    strS_SQL_WHERE = strS_SQL_WHERE & " or "
                                End If
                                strS_SQL_WHERE = strS_SQL_WHERE & " " & str_거래처명 & .전화 & " like ?"
                                b검색어조건 = True
                            End If
                    End Select
                End If

                ' An empty 고객담당자 field name means the manager is taken from the credit-limit table
                ' as 여신.고객담당자. The same choice is repeated in the WHERE, GROUP BY and ORDER BY
                ' built later, so all of them refer to the same expression.
                s_고객담당자_필드명 = .고객담당자

                '처리 SQL문

                s_SQL = "SELECT "

                ' The first select column is always exposed as 고객담당자. The AS clause is skipped
                ' only when the master column already has that name.
                If s_고객담당자_필드명 <> "" Then
                    s_SQL = s_SQL & " 거래처." & s_고객담당자_필드명

                    If s_고객담당자_필드명 <> "고객담당자" Then
                        s_SQL = s_SQL & " AS 고객담당자"
                    End If
                Else
                    s_SQL = s_SQL & " 여신.고객담당자"
                End If

                ' Per-partner mode selects the ledger code, the identity columns, and the master
                ' code as 거래처코드2. Column 4 of the spread falls back to 거래처코드2 when its own field
                ' is empty.
                If 검색조건_b담당자별합계 <> True Then
                    '담당자별합계(true) -> 그룹은 담당자별로 함
                    s_SQL = s_SQL & ", 원장집계.거래처코드" & str_RETURN_거래처명
                    If .거래처코드 <> "" Then
                        s_SQL = s_SQL & "," & str_거래처명 & .거래처코드 & " as 거래처코드2"
                    Else
                        s_SQL = s_SQL & ",'' as 거래처코드2"
                    End If
                Else

                    ' Grouped mode emits the same aliases as empty literals. This way the row loop
                    ' finds every column it expects, and the GROUP BY on the manager alone does
                    ' not need these columns.
                    s_SQL = s_SQL & ", '' as 거래처코드" & _
                        ", '' as 거래처코드2" & _
                        ", '' as 거래처명" & _
                        ", '' as 상호" & _
                        ", '' as 대표자명" & _
                        ", '' as 대표자긴급전화"

                    s_SQL = s_SQL & ", '' as 전화" & ", '' as 긴급전화" & ", '' as 담당자명" & ", '' as 담당자긴급전화" & ", '' as 주소"

                End If

                ' The name of the master code column. Every join between the master table and the
                ' ledger or credit tables uses it.
                s_생산발주 = .거래처코드

                ' Rows are sorted by partner name only when a name column is configured. In
                ' grouped mode the ORDER BY at the end sorts by manager instead.
                If .거래처명 <> "" Then
                    strSort정렬기준 = str_거래처명 & .거래처명
                End If

            End With

            ' Parentheses keep the OR search predicate intact when later conditions are joined to
            ' it with AND.
            If strS_SQL_WHERE <> "" Then
                strS_SQL_WHERE = "(" & strS_SQL_WHERE & ")"
            End If

            '검색어 일때
            If 검색조건_검색어 <> "" Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    str_거래처코드 = "(SELECT " & str_거래처명 & .거래처코드 & " FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처"
                    str_거래처코드 = str_거래처코드 & " WHERE " & strS_SQL_WHERE

                    str_거래처코드 = str_거래처코드 & ")"
                End With
            End If

            ' Without a reference date, the stored 자료종류 '4' rows dated s_현재일자 are used as the
            ' partner totals. With a reference date, ledger rows are summed per partner up to
            ' 검색조건_기준일자.
            If 검색조건_b기준일자 = False Then

                ' Grouped mode sums the amounts across all partners of a manager and averages
                ' 여신일수. The 확인 and 전표 tables are not joined here, so constants stand in for 확인일자,
                ' 확인전표, 적요 and 비고.
                If 검색조건_b담당자별합계 = True Then    '2012-04-06
                    s_SQL = s_SQL & ", SUM(원장집계.외상매출차변) AS 외상매출차변누계" & vbCrLf
                    s_SQL = s_SQL & ", SUM(원장집계.외상매출대변) AS 외상매출대변누계" & vbCrLf

                    s_SQL = s_SQL & ", SUM(원장집계.외상매입차변) AS 외상매입차변누계" & vbCrLf
                    s_SQL = s_SQL & ", SUM(원장집계.외상매입대변) AS 외상매입대변누계" & vbCrLf

                    s_SQL = s_SQL & ", SUM(원장집계.카드외상매출차변) AS 카드외상매출차변누계" & vbCrLf
                    s_SQL = s_SQL & ", SUM(원장집계.카드외상매출대변) AS 카드외상매출대변누계" & vbCrLf

                    s_SQL = s_SQL & ", SUM(기초.외상매출차변 - 기초.외상매출대변) AS 기초외상매출잔액" & vbCrLf
                    s_SQL = s_SQL & ", SUM(기초.외상매입대변 - 기초.외상매입차변) AS 기초외상매입잔액" & vbCrLf
                    s_SQL = s_SQL & ", SUM(기초.카드외상매출차변 - 기초.카드외상매출대변) AS 기초카드외상매출잔액" & vbCrLf

                    s_SQL = s_SQL & ", SUM(여신.여신한도액) AS 여신한도액" & vbCrLf
                    s_SQL = s_SQL & ", AVG(여신.여신일수) AS 여신일수" & vbCrLf

                    If 검색조건_b수금예정액표시 = True Then
                        s_SQL = s_SQL & ", SUM(E.여신기준일외상잔액) AS 여신기준일외상잔액" & vbCrLf
                        s_SQL = s_SQL & ", SUM(E.여신기준일입금액) AS 여신기준일입금액" & vbCrLf
                    End If

                    s_SQL = s_SQL & ", NULL AS 확인일자, 0 AS 확인전표, '' AS 적요, '' AS 비고" & vbCrLf

                Else
                    ' Per-partner mode renames the stored amounts to the 누계 aliases that the row
                    ' loop reads. This gives both top-level branches identical column names.
                    s_SQL = s_SQL & ", 원장집계.외상매출차변 AS 외상매출차변누계"
                    s_SQL = s_SQL & ", 원장집계.외상매출대변 AS 외상매출대변누계"

                    s_SQL = s_SQL & ", 원장집계.외상매입차변 AS 외상매입차변누계"
                    s_SQL = s_SQL & ", 원장집계.외상매입대변 AS 외상매입대변누계"

                    s_SQL = s_SQL & ", 원장집계.카드외상매출차변 AS 카드외상매출차변누계"
                    s_SQL = s_SQL & ", 원장집계.카드외상매출대변 AS 카드외상매출대변누계"

                    ' Opening balances keep each side's normal sign: receivables are 차변 minus 대변,
                    ' payables are 대변 minus 차변. For example, a payable 대변 of 800 and 차변 of 300
                    ' gives 500.
                    s_SQL = s_SQL & ", (기초.외상매출차변 - 기초.외상매출대변) AS 기초외상매출잔액"
                    s_SQL = s_SQL & ", (기초.외상매입대변 - 기초.외상매입차변) AS 기초외상매입잔액"
                    s_SQL = s_SQL & ", (기초.카드외상매출차변 - 기초.카드외상매출대변) AS 기초카드외상매출잔액"

                    s_SQL = s_SQL & ", 여신.여신한도액, 여신.여신일수"

                    If 검색조건_b수금예정액표시 = True Then
                        s_SQL = s_SQL & ", E.여신기준일외상잔액, E.여신기준일입금액"
                    End If

                    s_SQL = s_SQL & ", 확인.확인일자, 확인.확인전표, 전표.적요, 전표.비고"
                End If

                ' With no search term, the ledger rows drive the query and the master is LEFT
                ' JOINed. A code that is missing from the master still appears, but its identity
                ' columns are NULL.
                If 검색조건_검색어 = "" Then   '2009-03-19 검색어가 있을 때와 없을 때를 구분

                    s_SQL = s_SQL & " FROM (SELECT 거래처코드, 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변"
                    s_SQL = s_SQL & "                , 카드외상매출차변, 카드외상매출대변 FROM " & TBLNAME_거래처원장
                    s_SQL = s_SQL & "       WHERE "
                    s_SQL = s_SQL & "            자료종류='4'"
                    s_SQL = s_SQL & "        AND 거래일자=" & s_현재일자
                    s_SQL = s_SQL & "        AND (외상매출차변 <> 0 or 외상매출대변 <> 0 or 외상매입차변 <> 0 or 외상매입대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0)"

                    '거래처구분:매출금액>0이면 매출처
                    '          매출금액<0이면 매입처
                    '0,전체
                    '1,매출처
                    '2,매입처

                    Select Case Trim(검색조건_거래처구분)
                        ' With 잔액기준, the net is receivable net minus payable net. 매입처 keeps a net
                        ' below 0, 매출처 a net above 0, and 전체 any nonzero net. For example, a
                        ' receivable net of 200 and a payable net of 500 gives -300, which is kept
                        ' only for 매입처 or 전체. Without 잔액기준, only the matching side has to be
                        ' nonzero.
                        Case cls거래처구분.매입처
                            '매입처
                            If 검색조건_b잔액기준 = True Then
                                s_SQL = s_SQL & " AND ((외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변)) < 0"
                            Else
                                s_SQL = s_SQL & " AND (외상매입대변 - 외상매입차변) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            '매출처
                            If 검색조건_b잔액기준 = True Then
                                s_SQL = s_SQL & " AND ((외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변)) > 0"
                            Else
                                s_SQL = s_SQL & " AND (외상매출차변 - 외상매출대변) <> 0"
                            End If
                        Case Else
                            '전체
                            If 검색조건_b잔액기준 = True Then
                                s_SQL = s_SQL & " AND ( (외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변) ) <> 0"
                            Else
                                ' In 전체 mode without 잔액기준, a partner whose only balance is on card
                                ' receivables is also kept.
                                s_SQL = s_SQL & " AND ( (외상매출차변 - 외상매출대변) <> 0"
                                s_SQL = s_SQL & "        OR (외상매입대변 - 외상매입차변) <> 0"
                                s_SQL = s_SQL & "        OR (카드외상매출차변 - 카드외상매출대변) <> 0 )"
                            End If
                    End Select

                    If 검색조건_b사업장포함 = False Then   '2009-06-09
                        ' Codes whose first three characters are $BP are excluded unless
                        ' 검색조건_b사업장포함 is set. The same exclusion is repeated in every branch and
                        ' in the opening-total query.
                        s_SQL = s_SQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                    End If

                    s_SQL = s_SQL & ") AS 원장집계"

                    s_SQL = s_SQL & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 "
                    s_SQL = s_SQL & "    ON 원장집계.거래처코드 = 거래처." & s_생산발주

                    s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"

                    '기초거래금액 기본값 설정
                    s_SQL = s_SQL & " LEFT JOIN " & TBLNAME_거래처원장 & " 기초"
                    ' The partner's opening row is 자료종류 '1' dated s_기초일자. Because this is a LEFT
                    ' JOIN, a partner without such a row gets NULL opening values rather than
                    ' being dropped.
                    s_SQL = s_SQL & "    ON 원장집계.거래처코드 = 기초.거래처코드"
                    s_SQL = s_SQL & "        AND 기초.자료종류='1'"
                    s_SQL = s_SQL & "        AND 기초.거래일자=" & s_기초일자

                    If 검색조건_b담당자별합계 <> True Then    '검색조건 변경
                        '담당자별합계(true) -> 그룹은 담당자별로 함
                        s_SQL = s_SQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                        s_SQL = s_SQL & "        FROM " & TBLNAME_거래처원장
                        s_SQL = s_SQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()
                        s_SQL = s_SQL & "        AND 거래일자 >= " & cls기준일자종류.get기초일자()
                        s_SQL = s_SQL & "        AND 거래일자 <= " & cls기준일자종류.get현재일자()
                        s_SQL = s_SQL & "        GROUP BY 거래처코드) AS 확인"
                        s_SQL = s_SQL & "    ON 원장집계.거래처코드=확인.거래처코드"

                        s_SQL = s_SQL & " LEFT JOIN " & cls전표.TBLNAME_전표 & " AS 전표"
                        s_SQL = s_SQL & "    ON 확인.확인일자=전표.거래일자"
                        s_SQL = s_SQL & "        AND 확인.확인전표=전표.전표번호"
                    End If

                    Dim str여신SUBDATE As String = ""
                    ' Builds the credit cutoff date for each partner. MYSQL uses SUBDATE(date,
                    ' days) and any other DB uses DATEADD(DAY, -days, date). The days are B.여신일수,
                    ' or 검색조건_여신한도일수 when that is 0 or NULL. For example, 30 days gives a cutoff
                    ' 30 days before 검색조건_기준일자.
                    If 검색조건_b수금예정액표시 = True Then    '2012-03-28

                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                str여신SUBDATE = "SUBDATE(" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                                str여신SUBDATE = str여신SUBDATE & ",  CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN " & 검색조건_여신한도일수 & " ELSE B.여신일수 END )"
                            Case Else
                                str여신SUBDATE = "DATEADD(DAY, CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN -" & 검색조건_여신한도일수 & " ELSE -B.여신일수 END" &
                                    ", " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT & ")"
                        End Select

                        ' E has one row per partner. 여신기준일외상잔액 is the net balance of rows on or
                        ' before the cutoff. 여신기준일입금액 is the reverse-signed net of 자료종류 '0' 입금 or
                        ' 출금 rows after the cutoff. For example, 1000 and 300 produce 700 in
                        ' column 18.
                        s_SQL = s_SQL & " LEFT JOIN "
                        s_SQL = s_SQL & "(SELECT A.거래처코드"
                        s_SQL = s_SQL & ", SUM(CASE WHEN A.거래일자 <= " & str여신SUBDATE & _
                            " THEN (A.외상매출차변-A.외상매출대변)-(A.외상매입대변-A.외상매입차변) ELSE 0 END) AS 여신기준일외상잔액"
                        s_SQL = s_SQL & ", SUM(CASE WHEN A.자료종류='0' AND A.거래일자 > " & str여신SUBDATE
                        s_SQL = s_SQL & "            AND (A.전표종류='" & cls전표종류.입금 & "' OR A.전표종류='" & cls전표종류.출금 & "')"
                        s_SQL = s_SQL & "        THEN (A.외상매출대변 - A.외상매출차변) - (A.외상매입차변 - A.외상매입대변) ELSE 0 END) AS 여신기준일입금액"
                        s_SQL = s_SQL & " FROM " & TBLNAME_거래처원장 & " A"
                        s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B ON A.거래처코드=B.거래처코드"
                        s_SQL = s_SQL & " WHERE "
                        ' 자료종류 <= '1' is a string comparison. Rows must lie between s_기초일자 and the
                        ' reference date, have 폐기여부 'N', and have at least one nonzero amount.
                        s_SQL = s_SQL & "     A.자료종류 <= '1'"
                        s_SQL = s_SQL & " AND A.거래일자 >= " & s_기초일자
                        s_SQL = s_SQL & " AND A.거래일자 <= " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & " AND A.폐기여부 = 'N'"
                        s_SQL = s_SQL & " AND (A.외상매출차변 <> 0 OR A.외상매출대변 <> 0 OR A.외상매입차변 <> 0 OR A.외상매입대변 <> 0 OR A.카드외상매출차변 <> 0 OR A.카드외상매출대변 <> 0)"
                        s_SQL = s_SQL & " GROUP BY A.거래처코드) E"
                        s_SQL = s_SQL & "    ON 원장집계.거래처코드=E.거래처코드"
                    End If

                Else    '검색어 입력 했을 때

                    ' With a search term, the $BP exclusion joins the search predicate inside the
                    ' master subquery. That is why it uses the unqualified master code column
                    ' there.
                    If 검색조건_b사업장포함 = False Then
                        With g_작업환경.m_cls거래처마스터_필드정보
                            strS_SQL_WHERE = strS_SQL_WHERE & " AND SUBSTRING(" & .거래처코드 & ", 1, 3) <> '$BP'"
                        End With
                    End If

                    s_SQL = s_SQL & " FROM "
                    ' The filtered master subquery holds the first "?". ODBC parameters bind in
                    ' the order their placeholders appear in the text, so the LIKE value is added
                    ' here, before any later "?".
                    s_SQL = s_SQL & " (SELECT * FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 WHERE " & strS_SQL_WHERE & ") AS 거래처"
                    If b검색어조건 = True Then
                        lst_Param.Add(s_검색어LIKE)
                    End If

                    '기초거래금액
                    s_SQL = s_SQL & " INNER JOIN " & TBLNAME_거래처원장 & " AS 원장집계"
                    s_SQL = s_SQL & "    ON 거래처." & s_생산발주 & "=원장집계.거래처코드"
                    s_SQL = s_SQL & "        AND 원장집계.자료종류='4'"
                    s_SQL = s_SQL & "        AND 원장집계.거래일자=" & s_현재일자
                    s_SQL = s_SQL & "        AND (원장집계.외상매출차변 <> 0 OR 원장집계.외상매출대변 <> 0 OR 원장집계.외상매입차변 <> 0"
                    s_SQL = s_SQL & "                OR 원장집계.외상매입대변 <> 0 OR 원장집계.카드외상매출차변 <> 0 OR 원장집계.카드외상매출대변 <> 0)"

                    '거래처구분:매출금액>0이면 매출처
                    '          매출금액<0이면 매입처
                    '0,전체
                    '1,매출처
                    '2,매입처

                    Select Case Trim(검색조건_거래처구분)
                        ' These 거래처구분 conditions continue the INNER JOIN's ON clause. For an inner
                        ' join this has the same effect as filtering the rows.
                        Case cls거래처구분.매입처
                            '매입처
                            If 검색조건_b잔액기준 = True Then
                                s_SQL = s_SQL & " AND ((원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변)) < 0"
                            Else
                                s_SQL = s_SQL & " AND (원장집계.외상매입대변 - 원장집계.외상매입차변) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            '매출처
                            If 검색조건_b잔액기준 = True Then
                                s_SQL = s_SQL & " AND ((원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변)) > 0"
                            Else
                                s_SQL = s_SQL & " AND (원장집계.외상매출차변 - 원장집계.외상매출대변) <> 0"
                            End If
                        Case Else
                            '전체
                            If 검색조건_b잔액기준 = True Then
                                s_SQL = s_SQL & " AND ( (원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변) ) <> 0"
                            Else
                                s_SQL = s_SQL & " AND ( (원장집계.외상매출차변 - 원장집계.외상매출대변) <> 0"
                                s_SQL = s_SQL & "        OR (원장집계.외상매입대변 - 원장집계.외상매입차변) <> 0"
                                s_SQL = s_SQL & "        OR (원장집계.카드외상매출차변 - 원장집계.카드외상매출대변) <> 0 )"
                            End If
                    End Select

                    s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 거래처." & s_생산발주 & "=여신.거래처코드"

                    '기초거래금액 기본값 설정
                    s_SQL = s_SQL & " LEFT JOIN " & TBLNAME_거래처원장 & " 기초"
                    s_SQL = s_SQL & "        ON 거래처." & s_생산발주 & "=기초.거래처코드"
                    s_SQL = s_SQL & "        AND 기초.자료종류='1'"
                    s_SQL = s_SQL & "        AND 기초.거래일자=" & s_기초일자

                    If 검색조건_b담당자별합계 <> True Then    '검색조건 변경
                        '담당자별합계(true) -> 그룹은 담당자별로 함
                        s_SQL = s_SQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                        s_SQL = s_SQL & "        FROM " & TBLNAME_거래처원장
                        s_SQL = s_SQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()
                        s_SQL = s_SQL & "        AND 거래일자 >= " & cls기준일자종류.get기초일자()
                        s_SQL = s_SQL & "        AND 거래일자 <= " & cls기준일자종류.get현재일자()
                        s_SQL = s_SQL & "        GROUP BY 거래처코드) 확인"
                        s_SQL = s_SQL & "    ON 원장집계.거래처코드=확인.거래처코드"

                        s_SQL = s_SQL & " LEFT JOIN " & cls전표.TBLNAME_전표 & " 전표"
                        s_SQL = s_SQL & "    ON 확인.확인일자=전표.거래일자"
                        s_SQL = s_SQL & "        AND 확인.확인전표=전표.전표번호"
                    End If

                    Dim str여신SUBDATE As String = ""
                    ' Same cutoff and E subquery as the branch without a search term, but joined
                    ' on the master code. This part adds no "?", so parameter order is unaffected.
                    If 검색조건_b수금예정액표시 = True Then    '2012-03-28

                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                str여신SUBDATE = "SUBDATE(" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                                str여신SUBDATE = str여신SUBDATE & ",  CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN " & 검색조건_여신한도일수 & " ELSE B.여신일수 END )"
                            Case Else
                                str여신SUBDATE = "DATEADD(DAY, CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN -" & 검색조건_여신한도일수 & " ELSE -B.여신일수 END" &
                                    ", " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT & ")"
                        End Select

                        s_SQL = s_SQL & " LEFT JOIN "
                        s_SQL = s_SQL & " (SELECT A.거래처코드"
                        s_SQL = s_SQL & " , SUM(CASE WHEN A.거래일자 <= " & str여신SUBDATE & _
                            "        THEN (A.외상매출차변-A.외상매출대변)-(A.외상매입대변-A.외상매입차변) ELSE 0 END) AS 여신기준일외상잔액"

                        s_SQL = s_SQL & " , SUM(CASE WHEN A.거래일자 > " & str여신SUBDATE & " AND A.자료종류='" & "0" & "'"
                        s_SQL = s_SQL & "            AND (A.전표종류='" & cls전표종류.입금 & "' OR A.전표종류='" & cls전표종류.출금 & "')"
                        s_SQL = s_SQL & "        THEN (A.외상매출대변 - A.외상매출차변) - (A.외상매입차변 - A.외상매입대변) ELSE 0 END) AS 여신기준일입금액"
                        s_SQL = s_SQL & " FROM " & TBLNAME_거래처원장 & " A"
                        s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B ON A.거래처코드=B.거래처코드"
                        s_SQL = s_SQL & " WHERE "
                        s_SQL = s_SQL & "        A.자료종류 <= '1'"
                        s_SQL = s_SQL & "    AND A.거래일자 >= " & s_기초일자
                        s_SQL = s_SQL & "    AND A.거래일자 <= " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & "    AND A.폐기여부 = 'N'"
                        s_SQL = s_SQL & "    AND (A.외상매출차변 <> 0 OR A.외상매출대변 <> 0 OR A.외상매입차변 <> 0 OR A.외상매입대변 <> 0 OR A.카드외상매출차변 <> 0 OR A.카드외상매출대변 <> 0)"
                        s_SQL = s_SQL & " GROUP BY A.거래처코드) E"
                        s_SQL = s_SQL & "    ON 거래처." & s_생산발주 & "=E.거래처코드"
                    End If
                End If

                s_Select_고객담당자 = ""

                ' The manager filter is the last "?" in this branch's text, so 검색조건_고객담당자 is added
                ' after the search value. This keeps the order of lst_Param in step with the
                ' placeholders.
                If 검색조건_고객담당자 <> "" Then
                    If s_Select_고객담당자 <> "" Then
                        s_Select_고객담당자 = s_Select_고객담당자 & " and "
                    End If

                    If s_고객담당자_필드명 <> "" Then
                        s_Select_고객담당자 = s_Select_고객담당자 & " 거래처." & s_고객담당자_필드명 & "=?"
                    Else
                        s_Select_고객담당자 = s_Select_고객담당자 & " 여신.고객담당자" & "=?"
                    End If
                    lst_Param.Add(검색조건_고객담당자)
                End If

                If s_Select_고객담당자 <> "" Then
                    s_SQL = s_SQL & " where " & s_Select_고객담당자
                End If

                ' Groups by the same manager expression that the first select column uses. This is
                ' required because every other selected column is either aggregated or a constant
                ' in grouped mode.
                If 검색조건_b담당자별합계 = True Then    '2010-03-04
                    '담당자별합계(true) -> 그룹은 담당자별로 함
                    s_SQL = s_SQL & " GROUP BY "
                    If s_고객담당자_필드명 <> "" Then
                        s_SQL = s_SQL & " 거래처." & s_고객담당자_필드명
                    Else
                        s_SQL = s_SQL & " 여신.고객담당자"
                    End If
                End If

            Else    '기준일자 설정

                ' Grouped mode over the aggregated subquery. The amounts are summed again per
                ' manager, and the constant placeholders are used because 확인 and 전표 are not
                ' joined.
                If 검색조건_b담당자별합계 = True Then    '2012-04-06

                    s_SQL = s_SQL & ", SUM(원장집계.외상매입차변누계) AS 외상매입차변누계"
                    s_SQL = s_SQL & ", SUM(원장집계.외상매입대변누계) AS 외상매입대변누계"

                    s_SQL = s_SQL & ", SUM(원장집계.외상매출차변누계) AS 외상매출차변누계"
                    s_SQL = s_SQL & ", SUM(원장집계.외상매출대변누계) AS 외상매출대변누계"

                    s_SQL = s_SQL & ", SUM(원장집계.카드외상매출차변누계) AS 카드외상매출차변누계"
                    s_SQL = s_SQL & ", SUM(원장집계.카드외상매출대변누계) AS 카드외상매출대변누계"

                    s_SQL = s_SQL & ", SUM(기초.외상매입대변-기초.외상매입차변) AS 기초외상매입잔액"
                    s_SQL = s_SQL & ", SUM(기초.외상매출차변-기초.외상매출대변) AS 기초외상매출잔액"
                    s_SQL = s_SQL & ", SUM(기초.카드외상매출차변-기초.카드외상매출대변) AS 기초카드외상매출잔액"

                    s_SQL = s_SQL & ", SUM(여신.여신한도액) AS 여신한도액"
                    s_SQL = s_SQL & ", AVG(여신.여신일수) AS 여신일수"

                    If 검색조건_b수금예정액표시 = True Then
                        s_SQL = s_SQL & ", SUM(E.여신기준일외상잔액) AS 여신기준일외상잔액"
                        s_SQL = s_SQL & ", SUM(E.여신기준일입금액) AS 여신기준일입금액"
                    End If

                    s_SQL = s_SQL & ", NULL AS 확인일자, 0 AS 확인전표, '' AS 적요, '' AS 비고" & vbCrLf
                Else

                    s_SQL = s_SQL & ", 원장집계.외상매입차변누계, 원장집계.외상매입대변누계"
                    s_SQL = s_SQL & ", 원장집계.외상매출차변누계, 원장집계.외상매출대변누계"
                    s_SQL = s_SQL & ", 원장집계.카드외상매출차변누계, 원장집계.카드외상매출대변누계"

                    s_SQL = s_SQL & ", (기초.외상매입대변-기초.외상매입차변) AS 기초외상매입잔액"
                    s_SQL = s_SQL & ", (기초.외상매출차변-기초.외상매출대변) AS 기초외상매출잔액"
                    s_SQL = s_SQL & ", (기초.카드외상매출차변-기초.카드외상매출대변) AS 기초카드외상매출잔액"

                    s_SQL = s_SQL & ", 여신.여신한도액, 여신.여신일수"

                    If 검색조건_b수금예정액표시 = True Then
                        s_SQL = s_SQL & ", E.여신기준일외상잔액, E.여신기준일입금액"
                    End If

                    s_SQL = s_SQL & ", 확인.확인일자, 확인.확인전표, 전표.적요, 전표.비고"
                End If

                ' Builds the per-partner aggregate from the ledger rows instead of reading stored
                ' totals. The ledger subquery drives the query, and the master is LEFT JOINed.
                If 검색조건_검색어 = "" Then   '2009-03-19 검색어가 있을 때와 없을 때를 구분

                    s_SQL = s_SQL & " FROM (SELECT 거래처코드"
                    '매입금액 먼전 , 필드
                    s_SQL = s_SQL & "    , SUM(매입금액) AS 매입금액누계"
                    s_SQL = s_SQL & "   , SUM(매출금액) AS 매출금액누계"

                    s_SQL = s_SQL & "    , SUM(외상매입차변) AS 외상매입차변누계"
                    s_SQL = s_SQL & "   , SUM(외상매입대변) AS 외상매입대변누계"

                    s_SQL = s_SQL & "    , SUM(외상매출차변) AS 외상매출차변누계"
                    s_SQL = s_SQL & "   , SUM(외상매출대변) AS 외상매출대변누계"

                    ' A row is left out of the card totals only when its 전표종류 is 대체 and its 계정코드
                    ' is 미수 at the same time. The search-term variant below sums the card columns
                    ' without this exclusion.
                    s_SQL = s_SQL & ", SUM(CASE WHEN 전표종류<>'" & cls전표종류.대체 & "' OR 계정코드<>'미수' THEN 카드외상매출차변 ELSE 0 END) AS 카드외상매출차변누계"
                    s_SQL = s_SQL & ", SUM(CASE WHEN 전표종류<>'" & cls전표종류.대체 & "' OR 계정코드<>'미수' THEN 카드외상매출대변 ELSE 0 END) AS 카드외상매출대변누계"

                    s_SQL = s_SQL & "        FROM " & TBLNAME_거래처원장
                    s_SQL = s_SQL & "       WHERE "
                    s_SQL = s_SQL & "        ("
                    ' The included rows are the opening '1' rows dated s_기초일자, plus non-discarded
                    ' '3' rows from s_기초일자 through the reference date, each with at least one
                    ' nonzero amount.
                    s_SQL = s_SQL & "            (자료종류 ='1' AND 거래일자=" & s_기초일자
                    s_SQL = s_SQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    s_SQL = s_SQL & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    s_SQL = s_SQL & "            )"
                    s_SQL = s_SQL & "            OR  (자료종류='3'"
                    s_SQL = s_SQL & "                AND 거래일자 >=" & s_기초일자
                    s_SQL = s_SQL & "                AND 거래일자 <=" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                    s_SQL = s_SQL & "                AND 폐기여부='N'"
                    s_SQL = s_SQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    s_SQL = s_SQL & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    s_SQL = s_SQL & "            )"
                    ' When the reference date is not the last day of its month, '0' rows from the
                    ' first of that month up to the reference date are added as well. For example,
                    ' day 15 of a 30-day month adds days 1 to 15, while day 30 adds no '0' rows.
                    If 검색조건_기준일자.Day < DateTime.DaysInMonth(검색조건_기준일자.Year, 검색조건_기준일자.Month) Then '2010-03-11, 입력월의 마지막일 아닐 경우
                        Dim dt작업 As DateTime = DateTime.Parse(Format(검색조건_기준일자.Year, "0000") & "-" & Format(검색조건_기준일자.Month, "00") & "-01")
                        s_SQL = s_SQL & "        OR  (자료종류='0'"
                        s_SQL = s_SQL & "            AND 거래일자 >=" & DATE_QT & dt작업.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & "            AND 거래일자 <=" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & "            AND 폐기여부='N'"
                        s_SQL = s_SQL & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        s_SQL = s_SQL & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        s_SQL = s_SQL & "        )"
                    End If

                    s_SQL = s_SQL & "        )"

                    ' The $BP exclusion sits after the closing parenthesis, so it applies to every
                    ' alternative of the OR group above.
                    If 검색조건_b사업장포함 = False Then   '2009-06-09
                        s_SQL = s_SQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                    End If

                    ' HAVING keeps a partner only if some net over the period is nonzero. For
                    ' example, receivable 차변 500 and 대변 500 with nothing else is dropped.
                    s_SQL = s_SQL & "       GROUP BY 거래처코드"
                    s_SQL = s_SQL & "       HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                    s_SQL = s_SQL & "            OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                    s_SQL = s_SQL & "            OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                    s_SQL = s_SQL & "    ) AS 원장집계"

                    s_SQL = s_SQL & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & s_생산발주

                    s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"

                    ' This opening join also requires a nonzero amount, so an all-zero opening row
                    ' yields NULL 기초 values, just as a missing row would.
                    s_SQL = s_SQL & " LEFT JOIN " & TBLNAME_거래처원장 & " AS 기초"

                    s_SQL = s_SQL & "    ON 원장집계.거래처코드=기초.거래처코드"
                    s_SQL = s_SQL & "       AND 기초.자료종류='1'"
                    s_SQL = s_SQL & "       AND 기초.거래일자=" & s_기초일자

                    s_SQL = s_SQL & "        AND (기초.외상매출차변 <> 0 OR 기초.외상매출대변 <> 0 OR 기초.외상매입차변 <> 0 OR 기초.외상매입대변 <> 0"
                    s_SQL = s_SQL & "                OR 기초.카드외상매출차변 <> 0 OR 기초.카드외상매출대변 <> 0)"

                    If 검색조건_b담당자별합계 <> True Then    '검색조건 변경
                        '담당자별합계(true) -> 그룹은 담당자별로 함
                        s_SQL = s_SQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                        s_SQL = s_SQL & "        FROM " & TBLNAME_거래처원장
                        s_SQL = s_SQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()   '2014-03-21
                        s_SQL = s_SQL & "        AND 거래일자 >= " & cls기준일자종류.get기초일자()
                        s_SQL = s_SQL & "        AND 거래일자 <= " & cls기준일자종류.get현재일자()
                        s_SQL = s_SQL & "        GROUP BY 거래처코드) AS 확인"
                        s_SQL = s_SQL & "    ON 원장집계.거래처코드=확인.거래처코드"

                        s_SQL = s_SQL & " LEFT JOIN " & cls전표.TBLNAME_전표 & " AS 전표"
                        s_SQL = s_SQL & "    ON 확인.확인일자=전표.거래일자"
                        s_SQL = s_SQL & "        AND 확인.확인전표=전표.전표번호"
                    End If

                    Dim str여신SUBDATE As String = ""
                    ' In this branch the 여신기준일입금액 sum does not restrict 자료종류 to '0'. It counts
                    ' every 입금 or 출금 row after the cutoff that passes the subquery's WHERE.
                    If 검색조건_b수금예정액표시 = True Then    '2012-03-28

                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                str여신SUBDATE = "SUBDATE(" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                                str여신SUBDATE = str여신SUBDATE & ",  CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN " & 검색조건_여신한도일수 & " ELSE B.여신일수 END )"
                            Case Else
                                str여신SUBDATE = "DATEADD(DAY, CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN -" & 검색조건_여신한도일수 & " ELSE -B.여신일수 END" &
                                    ", " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT & ")"
                        End Select

                        s_SQL = s_SQL & " LEFT JOIN "
                        s_SQL = s_SQL & "(SELECT A.거래처코드"
                        s_SQL = s_SQL & ", SUM(CASE WHEN A.거래일자 <= " & str여신SUBDATE & _
                            "        THEN (A.외상매출차변 - A.외상매출대변) - (A.외상매입대변 - A.외상매입차변) ELSE 0 END) AS 여신기준일외상잔액"
                        s_SQL = s_SQL & ", SUM(CASE WHEN A.거래일자 > " & str여신SUBDATE & _
                            "        AND (A.전표종류='" & cls전표종류.입금 & "' OR A.전표종류='" & cls전표종류.출금 & "')" & _
                            "        THEN (A.외상매출대변 - A.외상매출차변) - (A.외상매입차변 - A.외상매입대변) ELSE 0 END) AS 여신기준일입금액"
                        s_SQL = s_SQL & " FROM " & TBLNAME_거래처원장 & " A"
                        s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B ON A.거래처코드=B.거래처코드"
                        s_SQL = s_SQL & " WHERE "
                        s_SQL = s_SQL & "     A.자료종류 <= '1'"
                        s_SQL = s_SQL & " AND A.거래일자 >= " & s_기초일자
                        s_SQL = s_SQL & " AND A.거래일자 <= " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & " AND A.폐기여부 = 'N'"
                        s_SQL = s_SQL & " AND (A.외상매출차변 <> 0 OR A.외상매출대변 <> 0 OR A.외상매입차변 <> 0 OR A.외상매입대변 <> 0"
                        s_SQL = s_SQL & "       OR A.카드외상매출차변 <> 0 OR A.카드외상매출대변 <> 0)"
                        s_SQL = s_SQL & " GROUP BY A.거래처코드) E ON 원장집계.거래처코드=E.거래처코드"
                    End If
                Else

                    '검색어가 있을 때
                    s_SQL = s_SQL & " FROM "
                    ' The first occurrence of the search "?". strS_SQL_WHERE is spliced in again
                    ' in the outer WHERE below, so s_검색어LIKE is pushed a second time there.
                    s_SQL = s_SQL & " (SELECT * FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 WHERE " & strS_SQL_WHERE & ") AS 거래처"
                    If b검색어조건 = True Then
                        lst_Param.Add(s_검색어LIKE)
                    End If

                    ' This is a LEFT JOIN from the filtered master. A matched partner with no
                    ' aggregate row keeps NULL totals, unless a 거래처구분 condition below removes it,
                    ' because NULL arithmetic never satisfies those comparisons.
                    s_SQL = s_SQL & " LEFT JOIN (SELECT 거래처코드"

                    s_SQL = s_SQL & "        , SUM( 매입금액 ) AS 매입금액누계"
                    s_SQL = s_SQL & "        , SUM( 매출금액 ) AS 매출금액누계"
                    s_SQL = s_SQL & "        , SUM( 외상매입차변 ) AS 외상매입차변누계"
                    s_SQL = s_SQL & "        , SUM( 외상매입대변 ) AS 외상매입대변누계"
                    s_SQL = s_SQL & "        , SUM( 외상매출차변 ) AS 외상매출차변누계"
                    s_SQL = s_SQL & "        , SUM( 외상매출대변 ) AS 외상매출대변누계"
                    s_SQL = s_SQL & "        , SUM( 카드외상매출차변 ) AS 카드외상매출차변누계"
                    s_SQL = s_SQL & "        , SUM( 카드외상매출대변 ) AS 카드외상매출대변누계"

                    s_SQL = s_SQL & "        FROM " & TBLNAME_거래처원장
                    s_SQL = s_SQL & "        WHERE "
                    s_SQL = s_SQL & "        ("
                    s_SQL = s_SQL & "            (자료종류 ='1' AND 거래일자=" & s_기초일자
                    s_SQL = s_SQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    s_SQL = s_SQL & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    s_SQL = s_SQL & "            )"
                    s_SQL = s_SQL & "            OR  (자료종류='3'"
                    s_SQL = s_SQL & "                AND 거래일자 >=" & s_기초일자
                    s_SQL = s_SQL & "                AND 거래일자 <=" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                    s_SQL = s_SQL & "                AND 폐기여부='N'"
                    s_SQL = s_SQL & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    s_SQL = s_SQL & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    s_SQL = s_SQL & "            )"
                    If 검색조건_기준일자.Day < DateTime.DaysInMonth(검색조건_기준일자.Year, 검색조건_기준일자.Month) Then '2010-03-11, 입력월의 마지막일 아닐 경우
                        Dim dt작업 As DateTime = DateTime.Parse(Format(검색조건_기준일자.Year, "0000") & "-" & Format(검색조건_기준일자.Month, "00") & "-01")
                        s_SQL = s_SQL & "        OR  (자료종류='0'"
                        s_SQL = s_SQL & "            AND 거래일자 >=" & DATE_QT & dt작업.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & "            AND 거래일자 <=" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & "            AND 폐기여부='N'"
                        s_SQL = s_SQL & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        s_SQL = s_SQL & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        s_SQL = s_SQL & "        )"
                    End If

                    s_SQL = s_SQL & "        )"

                    If 검색조건_b사업장포함 = False Then   '2009-06-09
                        s_SQL = s_SQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
                    End If

                    s_SQL = s_SQL & "        GROUP BY 거래처코드"
                    s_SQL = s_SQL & "        HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                    s_SQL = s_SQL & "                OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                    s_SQL = s_SQL & "                OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                    s_SQL = s_SQL & "    ) AS 원장집계"

                    s_SQL = s_SQL & "    ON 거래처." & s_생산발주 & "=원장집계.거래처코드"
                    s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 거래처." & s_생산발주 & "=여신.거래처코드"

                    '2010-03-11, 기초거래금액 기본값 설정
                    s_SQL = s_SQL & " LEFT JOIN " & TBLNAME_거래처원장 & " AS 기초"
                    s_SQL = s_SQL & "    ON 거래처." & s_생산발주 & "=기초.거래처코드"
                    s_SQL = s_SQL & "        AND 기초.자료종류='1'"
                    s_SQL = s_SQL & "        AND 기초.거래일자=" & s_기초일자
                    s_SQL = s_SQL & "        AND (기초.외상매출차변 <> 0 OR 기초.외상매출대변 <> 0 OR 기초.외상매입차변 <> 0 OR 기초.외상매입대변 <> 0"
                    s_SQL = s_SQL & "            OR 기초.카드외상매출차변 <> 0 OR 기초.카드외상매출대변 <> 0)"

                    If 검색조건_b담당자별합계 <> True Then    '검색조건 변경
                        '담당자별합계(true) -> 그룹은 담당자별로 함
                        s_SQL = s_SQL & " LEFT JOIN (SELECT 거래처코드, MAX(거래일자) AS 확인일자, MAX(전표번호) AS 확인전표"
                        s_SQL = s_SQL & "        FROM " & TBLNAME_거래처원장
                        s_SQL = s_SQL & "        WHERE 자료종류=" & cls자료종류.get잔액확인여부()
                        s_SQL = s_SQL & "        AND 거래일자 >= " & cls기준일자종류.get기초일자()
                        s_SQL = s_SQL & "        AND 거래일자 <= " & cls기준일자종류.get현재일자()
                        s_SQL = s_SQL & "        GROUP BY 거래처코드) AS 확인"
                        s_SQL = s_SQL & "    ON 원장집계.거래처코드=확인.거래처코드"

                        s_SQL = s_SQL & " LEFT JOIN " & cls전표.TBLNAME_전표 & " AS 전표"
                        s_SQL = s_SQL & "    ON 확인.확인일자=전표.거래일자"
                        s_SQL = s_SQL & "        AND 확인.확인전표=전표.전표번호"
                    End If

                    Dim str여신SUBDATE As String = ""
                    If 검색조건_b수금예정액표시 = True Then    '2012-03-28

                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                str여신SUBDATE = "SUBDATE(" & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                                str여신SUBDATE = str여신SUBDATE & ",  CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN " & 검색조건_여신한도일수 & " ELSE B.여신일수 END )"
                            Case Else
                                str여신SUBDATE = "DATEADD(DAY, CASE WHEN B.여신일수 = 0 OR B.여신일수 IS NULL THEN -" & 검색조건_여신한도일수 & " ELSE -B.여신일수 END" &
                                    ", " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT & ")"
                        End Select

                        s_SQL = s_SQL & " LEFT JOIN "
                        s_SQL = s_SQL & "(SELECT A.거래처코드"
                        s_SQL = s_SQL & ", SUM(CASE WHEN A.거래일자 <= " & str여신SUBDATE & _
                            "        THEN (A.외상매출차변 - A.외상매출대변) - (A.외상매입대변 - A.외상매입차변) ELSE 0 END) AS 여신기준일외상잔액"
                        s_SQL = s_SQL & ", SUM(CASE WHEN A.거래일자 > " & str여신SUBDATE & _
                            " AND (A.전표종류='" & cls전표종류.입금 & "' OR A.전표종류='" & cls전표종류.출금 & "')" & _
                            "        THEN (A.외상매출대변 - A.외상매출차변) - (A.외상매입차변 - A.외상매입대변) ELSE 0 END) AS 여신기준일입금액"
                        s_SQL = s_SQL & " FROM " & TBLNAME_거래처원장 & " A"
                        s_SQL = s_SQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B ON A.거래처코드=B.거래처코드"
                        s_SQL = s_SQL & " WHERE "
                        s_SQL = s_SQL & "     A.자료종류 <= '1'"
                        s_SQL = s_SQL & " AND A.거래일자 >= " & s_기초일자
                        s_SQL = s_SQL & " AND A.거래일자 <= " & DATE_QT & 검색조건_기준일자.ToShortDateString() & DATE_QT
                        s_SQL = s_SQL & " AND A.폐기여부 = 'N'"
                        s_SQL = s_SQL & " AND (A.외상매출차변 <> 0 OR A.외상매출대변 <> 0 OR A.외상매입차변 <> 0 OR A.외상매입대변 <> 0"
                        s_SQL = s_SQL & "          OR A.카드외상매출차변 <> 0 OR A.카드외상매출대변 <> 0)"
                        s_SQL = s_SQL & " GROUP BY A.거래처코드) E ON 원장집계.거래처코드=E.거래처코드"
                    End If

                End If

                ' The 거래처구분 conditions are appended to strS_SQL_WHERE only after it has been used
                ' inside the master subquery. The outer WHERE therefore repeats the search
                ' predicate and adds these balance conditions. In 전체 mode without 잔액기준, nothing is
                ' added.
                Select Case Trim(검색조건_거래처구분)
                    Case cls거래처구분.매입처
                        '매입처
                        If strS_SQL_WHERE <> "" Then
                            strS_SQL_WHERE = strS_SQL_WHERE & " and "
                        End If
                        If 검색조건_b잔액기준 = True Then
                            strS_SQL_WHERE = strS_SQL_WHERE & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            strS_SQL_WHERE = strS_SQL_WHERE & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) < 0"
                        Else
                            strS_SQL_WHERE = strS_SQL_WHERE & " (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계) <> 0"
                        End If
                    Case cls거래처구분.매출처
                        '매출처
                        If strS_SQL_WHERE <> "" Then
                            strS_SQL_WHERE = strS_SQL_WHERE & " and "
                        End If

                        If 검색조건_b잔액기준 = True Then
                            strS_SQL_WHERE = strS_SQL_WHERE & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            strS_SQL_WHERE = strS_SQL_WHERE & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) > 0"
                        Else
                            strS_SQL_WHERE = strS_SQL_WHERE & " (원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) <> 0"
                        End If
                    Case Else
                        '전체
                        If 검색조건_b잔액기준 = True Then
                            If strS_SQL_WHERE <> "" Then
                                strS_SQL_WHERE = strS_SQL_WHERE & " and "
                            End If

                            strS_SQL_WHERE = strS_SQL_WHERE & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            strS_SQL_WHERE = strS_SQL_WHERE & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) <> 0"
                        End If
                End Select

                ' The second binding of s_검색어LIKE matches the second copy of the search "?" that
                ' this outer WHERE contains.
                If strS_SQL_WHERE <> "" Then
                    s_SQL = s_SQL & " WHERE " & strS_SQL_WHERE
                    If b검색어조건 = True Then
                        lst_Param.Add(s_검색어LIKE)
                    End If
                End If

                ' The manager condition uses WHERE or AND depending on whether an outer WHERE
                ' already exists. Its value is added last, because its "?" is the last placeholder
                ' in the text.
                If 검색조건_고객담당자 <> "" Then
                    If strS_SQL_WHERE = "" Then
                        s_SQL = s_SQL & " WHERE "
                    Else
                        s_SQL = s_SQL & " AND "
                    End If

                    If s_고객담당자_필드명 <> "" Then
                        s_SQL = s_SQL & " 거래처." & s_고객담당자_필드명 & "=?"
                    Else
                        s_SQL = s_SQL & " 여신.고객담당자" & "=?"
                    End If
                    lst_Param.Add(검색조건_고객담당자)
                End If

                If 검색조건_b담당자별합계 = True Then
                    '담당자별합계(true) -> 그룹은 담당자별로 함
                    s_SQL = s_SQL & " GROUP BY "
                    If s_고객담당자_필드명 <> "" Then
                        s_SQL = s_SQL & " 거래처." & s_고객담당자_필드명
                    Else
                        s_SQL = s_SQL & " 여신.고객담당자"
                    End If
                End If
            End If


            ' The final ordering is by manager in grouped mode, otherwise by partner name when one
            ' is configured. If neither applies, row order is left to the database.
            If 검색조건_b담당자별합계 = True Then
                '담당자별합계(true) -> 그룹은 담당자별로 함
                s_SQL = s_SQL & " ORDER BY "
                If s_고객담당자_필드명 <> "" Then
                    s_SQL = s_SQL & " 거래처." & s_고객담당자_필드명
                Else
                    s_SQL = s_SQL & " 여신.고객담당자"
                End If
            ElseIf strSort정렬기준 <> "" Then
                s_SQL = s_SQL & " ORDER BY " & strSort정렬기준
            End If

            cmd.CommandText = s_SQL
            ' Parameters is cleared before binding. ODBC matches parameters by position, not by
            ' the @p name, so each list entry fills the next "?". For example, the reference-date
            ' branch with a search term and a manager binds LIKE, LIKE, then manager.
            cmd.Parameters.Clear()
            For Each s_Param As String In lst_Param
                cmd.Parameters.AddWithValue("@p", s_Param)
            Next

            adapter.SelectCommand = cmd

            dt1.Clear()
            ' Fill runs the whole query at once. dt1 was just created, so Clear only guarantees
            ' that it starts empty.
            adapter.Fill(dt1)

            i_count = dt1.Rows.Count

            ' This is the next spread row to write. It increases by one per DataRow, so it always
            ' equals i_row, and AddRows below appends at the end.
            i_ROW적용COUNT = 0

            For i_row = 0 To i_count - 1 Step 1
                dr1 = dt1.Rows(i_row)

                ' Updates the bar when the whole percentage is a multiple of 10. For example, with
                ' 200 rows, rows 0 and 1 set 0 and rows 20 and 21 set 10. i_count is at least 1
                ' inside the loop, so the division is defined. DoEvents lets the status bar
                ' repaint during the loop.
                If pb1 Is Nothing = False Then
                    If Fix(i_row / i_count * 100) Mod 10 = 0 Then
                        pb1.Value = CInt(Fix(i_row / i_count * 100))

                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
                spread거래처외상잔액.ActiveSheet.AddRows(i_ROW적용COUNT, 1)

                ' strFieldsArray must have at least COL_COUNT entries. Cases 13 to 18 and 22 read
                ' fixed aliases instead of the array. 현재잔액 only receives totals if COL_COUNT is
                ' greater than 17, so that those cases actually run.
                For IDX_COL = 0 To COL_COUNT - 1 Step 1
                    s_view = ""
                    Select Case IDX_COL
                        Case 3
                            ' A 10-character value with no dash is split 3-2-5. For example,
                            ' 1234567890 becomes 123-45-67890. Values that already contain a dash,
                            ' or have another length, are shown as they are.
                            s_view = cls공통.checknull(dr1.Item(strFieldsArray(IDX_COL)), "S")
                            If InStr(s_view, "-") <= 0 And s_view.Length = 10 Then
                                s_view = s_view.Substring(0, 3) & "-" & s_view.Substring(3, 2) & "-" & s_view.Substring(5)
                            End If
                        Case 4
                            ' If the mapped code is empty, which can happen in the no-search
                            ' branch when the ledger code has no master match, the master's own
                            ' code in 거래처코드2 is shown instead.
                            s_view = cls공통.checknull(dr1.Item(strFieldsArray(IDX_COL)), "S")
                            If s_view = "" Then
                                s_view = cls공통.checknull(dr1.Item("거래처코드2"), "S")
                            End If
                        Case 7
                            '담당자가 없을 경우 대표전화를 그대로 출력한다
                            s_view = cls공통.checknull(dr1.Item(strFieldsArray(IDX_COL)), "S")
                            If s_view = "" Then
                                s_view = cls공통.checknull(dr1.Item("전화"), "S")
                            End If
                        Case 10, 11, 12
                            ' Columns 10 to 12 are numeric. They go through checknull with the D
                            ' option and CDbl, and then through the shared display format.
                            s_view = cls작업환경.format_internal(CDbl(cls공통.checknull(dr1.Item(strFieldsArray(IDX_COL)), "D")))
                        Case 16 '외상매입잔액
                            ' The payable balance is reversed to 대변 minus 차변. For example, 대변 900
                            ' and 차변 400 gives 500. Only nonzero balances are counted in 외상매입처수
                            ' and added to the 현재잔액 totals.
                            n_외상매입차변누계 = CDbl(cls공통.checknull(dr1.Item("외상매입차변누계"), "D"))

                            n_외상매입대변누계 = CDbl(cls공통.checknull(dr1.Item("외상매입대변누계"), "D"))
                            '잔액역전
                            n값 = n_외상매입대변누계 - n_외상매입차변누계
                            If n값 <> 0 Then
                                With 현재잔액
                                    .외상매입처수 = .외상매입처수 + 1
                                    .외상매입차변 = .외상매입차변 + n_외상매입차변누계
                                    .외상매입대변 = .외상매입대변 + n_외상매입대변누계
                                    .외상매입잔액 = .외상매입잔액 + n값
                                End With
                            End If
                            s_view = cls작업환경.format_internal(n값)
                        Case 14
                            ' The receivable balance is 차변 minus 대변. A nonzero value increments
                            ' 외상매출처수 and adds this row's 차변, 대변 and balance to 현재잔액.
                            n_외상매출차변누계 = CDbl(cls공통.checknull(dr1.Item("외상매출차변누계"), "D"))
                            n_외상매출대변누계 = CDbl(cls공통.checknull(dr1.Item("외상매출대변누계"), "D"))
                            n값 = n_외상매출차변누계 - n_외상매출대변누계
                            If n값 <> 0 Then
                                With 현재잔액
                                    .외상매출처수 = .외상매출처수 + 1
                                    .외상매출차변 = .외상매출차변 + n_외상매출차변누계
                                    .외상매출대변 = .외상매출대변 + n_외상매출대변누계
                                    .외상매출잔액 = .외상매출잔액 + n값
                                End With
                            End If
                            s_view = cls작업환경.format_internal(n값)
                        Case 15
                            ' Card receivables follow the same rule as column 14 but use the card
                            ' columns and the card counters in 현재잔액.
                            n_카드외상매출차변누계 = CDbl(cls공통.checknull(dr1.Item("카드외상매출차변누계"), "D"))
                            n_카드외상매출대변누계 = CDbl(cls공통.checknull(dr1.Item("카드외상매출대변누계"), "D"))
                            n값 = n_카드외상매출차변누계 - n_카드외상매출대변누계

                            If n값 <> 0 Then
                                With 현재잔액
                                    .카드외상매출처수 = .카드외상매출처수 + 1
                                    .카드외상매출차변 = .카드외상매출차변 + n_카드외상매출차변누계
                                    .카드외상매출대변 = .카드외상매출대변 + n_카드외상매출대변누계

                                    .카드외상매출잔액 = .카드외상매출잔액 + n값
                                End With
                            End If
                            s_view = cls작업환경.format_internal(n값)
                        Case 13
                            ' Shows the opening receivable balance minus the opening payable
                            ' balance, and leaves the cell blank when the result is 0. The card
                            ' opening balance is read here but is not part of this value.
                            n_기초외상매출잔액 = CDbl(cls공통.checknull(dr1.Item("기초외상매출잔액"), "D"))
                            n_기초외상매입잔액 = CDbl(cls공통.checknull(dr1.Item("기초외상매입잔액"), "D"))
                            n_기초카드외상매출잔액 = CDbl(cls공통.checknull(dr1.Item("기초카드외상매출잔액"), "D"))

                            n값 = n_기초외상매출잔액 - n_기초외상매입잔액

                            If n값 <> 0 Then
                                s_view = cls작업환경.format_internal(n값)
                            End If
                        Case 17
                            ' The current net is (receivable 차변 minus 대변) minus (payable 대변 minus
                            ' 차변). For example, a receivable net of 800 and a payable net of 1100
                            ' gives -300, shown in blue. A zero net leaves the cell blank and adds
                            ' nothing to 외상잔액.
                            n값 = CDbl(cls공통.checknull(dr1.Item("외상매출차변누계"), "D")) - CDbl(cls공통.checknull(dr1.Item("외상매출대변누계"), "D")) - (CDbl(cls공통.checknull(dr1.Item("외상매입대변누계"), "D")) - CDbl(cls공통.checknull(dr1.Item("외상매입차변누계"), "D")))
                            '계산식에 -부호를 추가

                            If n값 <> 0 Then
                                With 현재잔액
                                    .외상잔액 = .외상잔액 + n값
                                End With

                                With spread거래처외상잔액.ActiveSheet
                                    If n값 < 0 Then
                                        .Cells(i_ROW적용COUNT, IDX_COL).ForeColor = Color.Blue
                                    End If
                                End With
                                s_view = cls작업환경.format_internal(n값)
                            End If
                        Case 18
                            ' The E columns exist only when 검색조건_b수금예정액표시 is set. Without this
                            ' guard, dr1.Item would not find them, so when the option is off the
                            ' cell stays blank.
                            If 검색조건_b수금예정액표시 = True Then
                                '2012-03-28
                                n_기초외상매출잔액 = CDbl(cls공통.checknull(dr1.Item("여신기준일외상잔액"), "D")) '여신기준일잔액
                                n입금액 = CDbl(cls공통.checknull(dr1.Item("여신기준일입금액"), "D")) '여신기준일입금액
                                ' Payments after the cutoff are subtracted from the balance at the
                                ' cutoff. For example, 1000 minus 300 gives 700, shown in red. The
                                ' checks below set the result to 0 when its sign flips (1000 minus
                                ' 1200), when the cutoff balance is 0, or when the result grows
                                ' past the cutoff balance, which only happens with negative
                                ' payments (1000 minus -100).
                                n값 = n_기초외상매출잔액 - n입금액 '기초외상매출잔액-입금액

                                If (n_기초외상매출잔액 < 0 And n값 > 0) Then
                                    n값 = 0
                                End If

                                If (n_기초외상매출잔액 > 0 And n값 < 0) Then
                                    n값 = 0
                                End If

                                If (n_기초외상매출잔액 = 0) Then
                                    n값 = 0
                                End If

                                If (n_기초외상매출잔액 > 0 And n_기초외상매출잔액 < n값) Then
                                    n값 = 0
                                End If

                                If (n_기초외상매출잔액 < 0 And n_기초외상매출잔액 > n값) Then
                                    n값 = 0
                                End If

                                s_view = cls작업환경.format_internal(n값)

                                If n값 > 0 Then
                                    spread거래처외상잔액.ActiveSheet.Cells(i_ROW적용COUNT, IDX_COL).ForeColor = Color.Red
                                End If

                                If n값 < 0 Then
                                    spread거래처외상잔액.ActiveSheet.Cells(i_ROW적용COUNT, IDX_COL).ForeColor = Color.Blue
                                End If

                            End If

                        Case 21
                            ' If the 확인일자 text parses to today's date, the cell gets the 오늘
                            ' colours. Dates are compared as short date strings, so the time of
                            ' day is ignored.
                            s_view = cls공통.checknull(dr1.Item(strFieldsArray(IDX_COL)), "S")

                            If s_view <> "" Then
                                If DateTime.Parse(s_view).ToShortDateString = DateTime.Now.ToShortDateString Then
                                    spread거래처외상잔액.ActiveSheet.Cells(i_ROW적용COUNT, IDX_COL).ForeColor = clsCOLOR.전경_오늘
                                    spread거래처외상잔액.ActiveSheet.Cells(i_ROW적용COUNT, IDX_COL).BackColor = clsCOLOR.배경_오늘
                                End If
                            End If
                        Case 22
                            ' Shows 적요 alone, or 적요 followed by 비고 in parentheses. For example, A
                            ' and B become A(B).
                            s_view = cls공통.checknull(dr1.Item("비고"), "S")
                            If s_view = "" Then
                                s_view = cls공통.checknull(dr1.Item("적요"), "S")
                            Else
                                s_view = cls공통.checknull(dr1.Item("적요"), "S") & "(" & s_view & ")"
                            End If

                        Case Else
                            ' A blank field name in strFieldsArray leaves that column empty, and
                            ' the row is not looked up at all.
                            If strFieldsArray(IDX_COL) <> "" Then
                                s_view = cls공통.checknull(dr1.Item(strFieldsArray(IDX_COL)), "S")
                            End If

                    End Select

                    '셀에 Data 입력
                    spread거래처외상잔액.ActiveSheet.Cells(i_ROW적용COUNT, IDX_COL).Text = s_view
                Next
                i_ROW적용COUNT = i_ROW적용COUNT + 1

            Next

            ' The opening totals come from all 자료종류 '1' rows dated s_기초일자. Only the $BP exclusion
            ' applies here, not the search term, manager or 거래처구분, so these totals can cover more
            ' partners than the spread shows.
            s_SQL = "select sum( 외상매출차변 ) as 외상매출차변누계"
            s_SQL = s_SQL & ", sum( 외상매출대변 ) as 외상매출대변누계"
            s_SQL = s_SQL & ", sum( 카드외상매출차변 ) as 카드외상매출차변누계"
            s_SQL = s_SQL & ", sum( 카드외상매출대변 ) as 카드외상매출대변누계"
            s_SQL = s_SQL & ", sum( 외상매입차변 ) as 외상매입차변누계"
            s_SQL = s_SQL & ", sum( 외상매입대변 ) as 외상매입대변누계"

            '거래처 수
            s_SQL = s_SQL & ", sum(case when 외상매출차변 <> 0 or 외상매출대변 <> 0 then 1 else 0 end) as 외상매출처수"
            s_SQL = s_SQL & ", sum(case when 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0 then 1 else 0 end) as 카드외상매출처수"
            s_SQL = s_SQL & ", sum(case when 외상매입차변 <> 0 or 외상매입대변 <> 0 then 1 else 0 end) as 외상매입처수"

            s_SQL = s_SQL & " from " & TBLNAME_거래처원장
            s_SQL = s_SQL & " where "
            s_SQL = s_SQL & "     자료종류='1'"
            s_SQL = s_SQL & " and 거래일자=" & s_기초일자
            s_SQL = s_SQL & " AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
            s_SQL = s_SQL & "         OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"

            If 검색조건_b사업장포함 = False Then   '2009-06-09
                s_SQL = s_SQL & " AND SUBSTRING(거래처코드, 1, 3) <> '$BP'"
            End If

            cmd.CommandText = s_SQL
            ' Clearing is required because this SQL has no "?" but the command still carries the
            ' previous query's parameters.
            cmd.Parameters.Clear()
            cmd_read = cmd.ExecuteReader()

            If cmd_read.HasRows = True Then
                cmd_read.Read()

                ' Opening balances use the same sign rules as the row loop. For example,
                ' receivable 5000 and 3000 give 2000, payable 대변 4000 and 차변 1000 give 3000, and
                ' 외상잔액 is then -1000.
                With 기초잔액
                    .외상매출처수 = CInt(cls공통.checknull(cmd_read("외상매출처수"), "N"))
                    .외상매출차변 = CDbl(cls공통.checknull(cmd_read("외상매출차변누계"), "D"))
                    .외상매출대변 = CDbl(cls공통.checknull(cmd_read("외상매출대변누계"), "D"))
                    .외상매출잔액 = .외상매출차변 - .외상매출대변

                    .카드외상매출처수 = CInt(cls공통.checknull(cmd_read("카드외상매출처수"), "N"))
                    .카드외상매출차변 = CDbl(cls공통.checknull(cmd_read("카드외상매출차변누계"), "D"))
                    .카드외상매출대변 = CDbl(cls공통.checknull(cmd_read("카드외상매출대변누계"), "D"))
                    .카드외상매출잔액 = .카드외상매출차변 - .카드외상매출대변


                    .외상매입처수 = CInt(cls공통.checknull(cmd_read("외상매입처수"), "N"))
                    .외상매입차변 = CDbl(cls공통.checknull(cmd_read("외상매입차변누계"), "D"))
                    .외상매입대변 = CDbl(cls공통.checknull(cmd_read("외상매입대변누계"), "D"))
                    '역계산
                    .외상매입잔액 = .외상매입대변 - .외상매입차변


                    .외상잔액 = .외상매출잔액 - .외상매입잔액

                End With
            End If

            cmd_read.Close()

        Catch ex As Exception
            ' The spread and progress bar are restored before the exception leaves the method. The
            ' new Exception carries ex.ToString, the type, message and stack text, as its message,
            ' so callers see an exception rather than a False result.
            b처리됨 = False
            Call resetodbcCmd(cmd, cmd_read)
            '종료전 콘트롤 Visible설정
            spread거래처외상잔액.Visible = True
            If pb1 Is Nothing = False Then
                pb1.Visible = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        ' Normal exit: the command is released, the spread is shown again, and the progress bar is
        ' hidden before the method returns b처리됨.
        Call resetodbcCmd(cmd, cmd_read)
        '종료전 콘트롤 Visible설정
        spread거래처외상잔액.Visible = True
        If pb1 Is Nothing = False Then
            pb1.Visible = False
        End If

        loadspread거래처외상잔액 = b처리됨
    End Function
End Class
