' Loads the customer master grid from the database for a quick search. The method clears and hides
' the grid, then builds one parameterized SQL SELECT. Its WHERE text comes from the column names
' configured in g_작업환경.m_cls거래처마스터_필드정보 and the caller's filters. It can add joined balance
' columns, and it caps the row count with TOP or LIMIT depending on the database type. It then
' copies each result row into the grid cell by cell, using strFieldsArray to map grid columns to
' result columns. The grid is shown and enabled again whether or not the load succeeded.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

Partial Public Class cls거래처마스터

    ''' <summary>
    ''' Fills spread거래처마스터 and returns True on success or False after showing the exception text.
    ''' The rows read are reported through n자료개수. A str거래처구분 of "" or "0" means no type filter. A
    ''' zero n최대개수 means no row cap. Only str미수금포함 = "1" selects the full balance formula. b폐기여부
    ''' picks whether discarded ('Y') or active ('N') customers are listed. strFieldsArray must hold
    ''' at least COL_COUNT names, and each name must be a column of the result set.
    ''' </summary>
    Public Function loadSpread거래처마스터(ByRef spread거래처마스터 As FarPoint.Win.Spread.FpSpread, _
        ByVal strFieldsArray() As String, _
        ByVal COL_COUNT As Integer, _
        ByVal str거래처구분 As String, _
        ByVal str고객담당자 As String, _
        ByVal str운반비부담 As String, _
        ByVal str검색문자 As String, _
        ByVal n최대개수 As Integer, _
        ByRef n자료개수 As Integer, _
        ByVal str미수금포함 As String, _
        ByVal b폐기여부 As Boolean) As Boolean

        ' Starts as True and becomes False only in the Catch block, so any exception makes the
        ' method return False.
        Dim bResult As Boolean = True
        Dim pOdbcCommand As Odbc.OdbcCommand
        Dim pOdbcDataReader As Odbc.OdbcDataReader

        Dim gtoday As String
        Dim strPolicy, strPolicy2, strPolicy3 As String

        Dim strSearchTarget As String
        Dim strSearchWord As String
        Dim strSelect As String
        Dim strOrderby As String

        Dim nCount As Integer
        Dim n금액 As Double
        Dim nRow As Integer

        Dim strField As String
        Dim strTemp As String

        Dim strSubquery As String

        Dim lstParam As New List(Of String)
        Dim strLike As String

        ' Builds the quoted literal for January 1 of the current year, such as DATE_QT & "Y-01-01"
        ' & DATE_QT for year Y. The opening-balance subqueries below use it to split the year's
        ' start from later entries.
        gtoday = DatabaseManager.DATE_QT & Format(Now.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

        Try

            ' The count is reset first, so a failure part way through still reports 0, because
            ' nRow is copied back only after the read loop ends.
            n자료개수 = 0

            ' The value is embedded as a literal in the discard-flag condition rather than bound
            ' as a parameter, so it adds nothing to lstParam.
            strPolicy = "N"
            If b폐기여부 = True Then strPolicy = "Y"

            ' Old rows are removed and the grid is disabled and hidden while rows are added. Both
            ' flags are restored after the Try block on every path.
            spread거래처마스터.ActiveSheet.RowCount = 0
            spread거래처마스터.Enabled = False
            spread거래처마스터.Visible = False

            ' setodbcCmd prepares pOdbcCommand (and the reader reference) for this load. The rest
            ' of the method sets CommandText and parameters on that command object.
            DatabaseManager.setodbcCmd(pOdbcCommand, pOdbcDataReader)

            strOrderby = ""
            strSubquery = ""
            strSearchTarget = ""

            ' Each property here holds the database column name for that field. An empty property
            ' means the column is not configured, and its condition is skipped entirely.
            With g_작업환경.m_cls거래처마스터_필드정보

                '----- 퀵서치 관련 ----------------------------------------------------------------------
                If .거래처구분 <> "" Then
                    ' "0" is treated like an empty value, meaning all customer types. Any other
                    ' value becomes an equality condition with one bound parameter.
                    If str거래처구분 <> "" And str거래처구분 <> "0" Then
                        If strSearchTarget <> "" Then
                            strSearchTarget = strSearchTarget & " and "
                        End If
                        strSearchTarget = strSearchTarget & " 거래처." & .거래처구분 & "=?"
                        ' Every "?" is appended to the SQL in the same order its value is added to
                        ' lstParam. ODBC binds parameters by position, so that order must hold
                        ' through the whole method.
                        lstParam.Add(str거래처구분)
                    End If
                End If

                If str검색문자 <> "" Then

                    If .거래처명 <> "" Then

                    End If

                    strSearchWord = ""
                    ' The search word is wrapped for a contains match, so "abc" becomes "%abc%".
                    ' The same value is then added once for each column that gets a "like ?"
                    ' placeholder.
                    strLike = "%" & str검색문자 & "%"


                    ' Each configured text column adds one "column like ?" term, OR-joined with
                    ' the others. A match in any of them keeps the row. Adding a searchable column
                    ' here needs both the SQL term and the matching lstParam.Add.
                    If .거래처명 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .거래처명 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .주민등록번호 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .주민등록번호 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .전화 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .전화 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .긴급전화 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .긴급전화 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .팩스 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .팩스 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .주소 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .주소 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .상가명_동 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .상가명_동 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .전자우편 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .전자우편 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .사용자아이디 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .사용자아이디 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .고객등급 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .고객등급 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .상태 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .상태 & " like ?"
                        lstParam.Add(strLike)
                    End If

                    If .상호 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .상호 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .사업자번호 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .사업자번호 & " like ?"
                        lstParam.Add(strLike)
                    End If

                    If .사업장주소 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .사업장주소 & " like ?"
                        lstParam.Add(strLike)
                    End If

                    If .사업장상가명_동 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .사업장상가명_동 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .업태 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .업태 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .업종 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .업종 & " like ?"
                        lstParam.Add(strLike)
                    End If

                    If .주거래품목 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .주거래품목 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .대표자명 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .대표자명 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .담당자명 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .담당자명 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .홈페이지 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .홈페이지 & " like ?"
                        lstParam.Add(strLike)
                    End If
                    If .비고 <> "" Then
                        If strSearchWord <> "" Then strSearchWord = strSearchWord & " or "
                        strSearchWord = strSearchWord & "거래처." & .비고 & " like ?"
                        lstParam.Add(strLike)
                    End If


                    ' The OR group is wrapped in parentheses before being AND-ed onto the earlier
                    ' conditions. That keeps the type filter applied to every search match instead
                    ' of binding only to the first OR term.
                    If strSearchTarget <> "" Then
                        strSearchTarget = strSearchTarget & " and "
                    End If
                    If strSearchWord <> "" Then
                        strSearchTarget = strSearchTarget & "(" & strSearchWord & ")"
                    End If
                End If

                ' The discard filter applies only when its column is configured. It then always
                ' restricts the list to one flag value, 'Y' or 'N', from strPolicy.
                If .폐기여부 <> "" Then
                    If strSearchTarget <> "" Then
                        strSearchTarget = strSearchTarget & " and "
                    End If
                    strSearchTarget = strSearchTarget & " 거래처." & .폐기여부 & "='" & strPolicy & "'"
                End If

                ' When the customer table has its own manager column, the manager filter goes
                ' here. Otherwise the same filter is applied later against the joined credit-limit
                ' table (여신).
                If str고객담당자 <> "" And .고객담당자 <> "" Then
                    If strSearchTarget <> "" Then
                        strSearchTarget = strSearchTarget & " and "
                    End If
                    strSearchTarget = strSearchTarget & " 거래처." & .고객담당자 & "=?"
                    lstParam.Add(str고객담당자)
                End If
            End With

            ' Only a non-empty condition list gets the " where " keyword. An empty one leaves the
            ' query unfiltered unless the 여신 conditions below force a WHERE.
            If strSearchTarget <> "" Then
                strSearchTarget = " where " & strSearchTarget
            End If

            strOrderby = ""
            strTemp = ""

            ' A cap of 100 becomes " LIMIT 100 " appended at the very end for MYSQL. For any other
            ' database type it becomes " TOP 100 " placed right after "select". A value of 0 adds
            ' neither.
            If n최대개수 <> 0 Then
                If g_작업환경.DB종류 = "MYSQL" Then
                    strOrderby = " LIMIT " & n최대개수 & " "
                Else
                    strTemp = " TOP " & n최대개수 & " "
                End If
            End If

            ' The finished WHERE clause is kept in strSubquery because strSearchTarget is reused
            ' from here on to build the whole statement.
            strSubquery = strSearchTarget

            With g_작업환경.m_cls거래처마스터_필드정보
                ' The select list comes from the field-info object with the 거래처. alias prefix. The
                ' balance columns are appended after it with leading commas.
                strSelect = .getSelectFields거래처마스터("거래처.")

                strSearchTarget = "select " & strTemp & strSelect & vbCrLf
                ' With 미수금포함 = "1", 외상잔액 starts from the 원장 net receivable: sales debit minus
                ' credit, less purchase credit minus debit. It then adds or subtracts the net
                ' amounts from both the 잔액 and 계정기초 subqueries. Asset-like accounts (선급금, 미수금,
                ' 대여금) are added as debit minus credit. Liability-like accounts (선수금, 미지급금, 차입금)
                ' are subtracted as credit minus debit.
                If str미수금포함 = "1" Then
                    strSearchTarget = strSearchTarget & ", ((원장.외상매출차변-원장.외상매출대변) - (원장.외상매입대변-원장.외상매입차변)"
                    ' Each CASE turns a NULL from the left-joined subqueries into 0. A customer
                    ' with no matching 잔액 or 계정기초 row therefore still gets a numeric result
                    ' instead of NULL for these terms.
                    strSearchTarget = strSearchTarget & " - ((case when 잔액.선수금대변 is not null then 잔액.선수금대변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 잔액.선수금차변 is not null then 잔액.선수금차변 else 0 end))"
                    strSearchTarget = strSearchTarget & " - ((case when 계정기초.선수금대변 is not null then 계정기초.선수금대변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 계정기초.선수금차변 is not null then 계정기초.선수금차변 else 0 end))"
                    strSearchTarget = strSearchTarget & " + ((case when 잔액.선급금차변 is not null then 잔액.선급금차변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 잔액.선급금대변 is not null then 잔액.선급금대변 else 0 end))"
                    strSearchTarget = strSearchTarget & " + ((case when 계정기초.선급금차변 is not null then 계정기초.선급금차변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 계정기초.선급금대변 is not null then 계정기초.선급금대변 else 0 end))"
                    strSearchTarget = strSearchTarget & " + ((case when 잔액.미수금차변 is not null then 잔액.미수금차변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 잔액.미수금대변 is not null then 잔액.미수금대변 else 0 end))"
                    strSearchTarget = strSearchTarget & " + ((case when 계정기초.미수금차변 is not null then 계정기초.미수금차변 else 0  end)"
                    strSearchTarget = strSearchTarget & "    - (case when 계정기초.미수금대변 is not null then 계정기초.미수금대변 else 0 end))"
                    strSearchTarget = strSearchTarget & " - ((case when 잔액.미지급금대변 is not null then 잔액.미지급금대변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 잔액.미지급금차변 is not null then 잔액.미지급금차변 else 0 end))"
                    strSearchTarget = strSearchTarget & " - ((case when 계정기초.미지급금대변 is not null then 계정기초.미지급금대변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 계정기초.미지급금차변 is not null then 계정기초.미지급금차변 else 0 end))"
                    strSearchTarget = strSearchTarget & " + ((case when 잔액.대여금차변 is not null then 잔액.대여금차변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 잔액.대여금대변 is not null then 잔액.대여금대변 else 0 end))"
                    strSearchTarget = strSearchTarget & " + ((case when 계정기초.대여금차변 is not null then 계정기초.대여금차변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 계정기초.대여금대변 is not null then 계정기초.대여금대변 else 0 end))"
                    strSearchTarget = strSearchTarget & " - ((case when 잔액.차입금대변 is not null then 잔액.차입금대변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 잔액.차입금차변 is not null then 잔액.차입금차변 else 0 end))"
                    strSearchTarget = strSearchTarget & " - ((case when 계정기초.차입금대변 is not null then 계정기초.차입금대변 else 0 end)"
                    strSearchTarget = strSearchTarget & "    - (case when 계정기초.차입금차변 is not null then 계정기초.차입금차변 else 0 end))"
                    strSearchTarget = strSearchTarget & ") as 외상잔액"
                    ' 미수금잔액 is only the 미수금 net, debit minus credit, summed over the current-year
                    ' 잔액 rows and the 계정기초 row. For example, 잔액 debit 500, credit 200 and 계정기초
                    ' debit 100, credit 0 give 400.
                    strSearchTarget = strSearchTarget & ", ((case when 잔액.미수금차변 is not null then 잔액.미수금차변 else 0 end)"
                    strSearchTarget = strSearchTarget & " - (case when 잔액.미수금대변 is not null then 잔액.미수금대변 else 0 end)"
                    strSearchTarget = strSearchTarget & " + (case when 계정기초.미수금차변 is not null then 계정기초.미수금차변 else 0 end)"
                    strSearchTarget = strSearchTarget & " - (case when 계정기초.미수금대변 is not null then 계정기초.미수금대변 else 0 end)) as 미수금잔액"
                Else
                    ' Without 미수금포함, only the 원장 receivable-minus-payable figure is computed.
                    ' 미수금잔액 is returned as a constant 0 so the result always has both columns the
                    ' grid may ask for.
                    strSearchTarget = strSearchTarget & ", ((원장.외상매출차변-원장.외상매출대변) - (원장.외상매입대변-원장.외상매입차변)) as 외상잔액" & vbCrLf
                    strSearchTarget = strSearchTarget & ", 0 as 미수금잔액"
                End If
                strSearchTarget = strSearchTarget & " from " & TBLNAME_거래처마스터 & " as 거래처" & vbCrLf
                ' The ledger join is restricted to rows whose 거래일자 equals the
                ' DatabaseManager.cls기준일자종류.현재 marker and whose 자료종류 is '4'. That gives at most
                ' the rows of that kind per customer, and NULL ledger columns when none exists.
                strSearchTarget = strSearchTarget & " left join " & cls거래처원장.TBLNAME_거래처원장 & " 원장 on 거래처." & .거래처코드 & "=원장.거래처코드"
                strSearchTarget = strSearchTarget & "    and 원장.거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT
                strSearchTarget = strSearchTarget & "    and 원장.자료종류='4'" & vbCrLf

                ' The credit-limit table is joined only when a 여신 condition will follow. That is
                ' when the manager filter cannot use the customer table, or when a freight-payer
                ' filter is given. These are the same tests used to add " where 1=1" and the two
                ' AND clauses below.
                If (.고객담당자 = "" And str고객담당자 <> "") Or str운반비부담 <> "" Then
                    strSearchTarget = strSearchTarget & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " 여신 on 거래처." & .거래처코드 & "=여신.거래처코드"
                End If
                If str미수금포함 = "1" Then
                    ' This subquery sums customer-ledger entries by customer per account group,
                    ' treating 매입금액 as debit and 매출금액 as credit. 대여금 and 차입금 each merge the
                    ' short-term and long-term account codes.
                    strSearchTarget = strSearchTarget & " left join ("
                    strSearchTarget = strSearchTarget & " select 거래처코드"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선수금 & "' then 매입금액 else 0 end) as 선수금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선수금 & "' then 매출금액 else 0 end) as 선수금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선급금 & "' then 매입금액 else 0 end) as 선급금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선급금 & "' then 매출금액 else 0 end) as 선급금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 매입금액 else 0 end) as 미수금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 매출금액 else 0 end) as 미수금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 매입금액 else 0 end) as 미지급금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 매출금액 else 0 end) as 미지급금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기대여금 & "' or 계정코드='" & cls계정코드.장기대여금 & "' then 매입금액 else 0 end) as 대여금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기대여금 & "' or 계정코드='" & cls계정코드.장기대여금 & "' then 매출금액 else 0 end) as 대여금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기차입금 & "' or 계정코드='" & cls계정코드.장기차입금 & "' then 매입금액 else 0 end) as 차입금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기차입금 & "' or 계정코드='" & cls계정코드.장기차입금 & "' then 매출금액 else 0 end) as 차입금대변"
                    strSearchTarget = strSearchTarget & " from " & cls거래처원장.TBLNAME_거래처원장
                    ' Only entries from January 1 of the current year onward are summed. They must
                    ' have a 자료종류 at or below '1' (a string comparison), be one of the listed
                    ' accounts, and not be discarded.
                    strSearchTarget = strSearchTarget & " where 자료종류 <= '1'"
                    strSearchTarget = strSearchTarget & " and 거래일자 >= " & gtoday
                    strSearchTarget = strSearchTarget & " and 계정코드 in ('" & cls계정코드.선수금 & "','" & cls계정코드.선급금 & "','" & cls계정코드.미수금 & "','" & cls계정코드.미지급금 & "'"
                    strSearchTarget = strSearchTarget & ",'" & cls계정코드.단기대여금 & "','" & cls계정코드.장기대여금 & "','" & cls계정코드.단기차입금 & "','" & cls계정코드.장기차입금 & "')"
                    strSearchTarget = strSearchTarget & " and 폐기여부 = 'N'"
                    strSearchTarget = strSearchTarget & " group by 거래처코드"
                    strSearchTarget = strSearchTarget & " ) 잔액 on 거래처." & .거래처코드 & "=잔액.거래처코드"

                    ' The second subquery takes per-customer debit and credit totals from the
                    ' account ledger. It reads only 자료종류 '1' rows dated exactly January 1, which
                    ' the formula above treats as the 계정기초 amounts.
                    strSearchTarget = strSearchTarget & " left join ("
                    strSearchTarget = strSearchTarget & " select 거래처코드"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선수금 & "' then 차변금액 else 0 end) as 선수금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선수금 & "' then 대변금액 else 0 end) as 선수금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선급금 & "' then 차변금액 else 0 end) as 선급금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.선급금 & "' then 대변금액 else 0 end) as 선급금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 차변금액 else 0 end) as 미수금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 대변금액 else 0 end) as 미수금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 차변금액 else 0 end) as 미지급금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 대변금액 else 0 end) as 미지급금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기대여금 & "' or 계정코드='" & cls계정코드.장기대여금 & "' then 차변금액 else 0 end) as 대여금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기대여금 & "' or 계정코드='" & cls계정코드.장기대여금 & "' then 대변금액 else 0 end) as 대여금대변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기차입금 & "' or 계정코드='" & cls계정코드.장기차입금 & "' then 차변금액 else 0 end) as 차입금차변"
                    strSearchTarget = strSearchTarget & ", sum(case when 계정코드='" & cls계정코드.단기차입금 & "' or 계정코드='" & cls계정코드.장기차입금 & "' then 대변금액 else 0 end) as 차입금대변"
                    strSearchTarget = strSearchTarget & " from " & cls계정원장.TBLNAME_계정원장
                    strSearchTarget = strSearchTarget & " where "
                    strSearchTarget = strSearchTarget & " 거래일자 = " & gtoday
                    strSearchTarget = strSearchTarget & " and 자료종류 = '1'"
                    strSearchTarget = strSearchTarget & " and 폐기여부 = 'N'"
                    strSearchTarget = strSearchTarget & " group by 거래처코드"
                    strSearchTarget = strSearchTarget & " ) 계정기초 on 거래처." & .거래처코드 & "=계정기초.거래처코드"
                End If
                ' If no earlier filter produced a WHERE clause but 여신 conditions are coming, "
                ' where 1=1" gives the following " AND ..." fragments a valid place to attach.
                If strSubquery = "" And ((.고객담당자 = "" And str고객담당자 <> "") Or str운반비부담 <> "") Then
                    strSubquery = " where 1=1"
                End If
                strSearchTarget = strSearchTarget & strSubquery

                ' These two placeholders come last in the SQL, so their values are added last to
                ' lstParam to keep positional binding aligned.
                If (.고객담당자 = "" And str고객담당자 <> "") Then
                    strSearchTarget = strSearchTarget & " AND 여신.고객담당자=?"
                    lstParam.Add(str고객담당자)
                End If
                If str운반비부담 <> "" Then
                    strSearchTarget = strSearchTarget & " AND 여신.운반비부담자=?"
                    lstParam.Add(str운반비부담)
                End If

                ' strOrderby carries only the MYSQL LIMIT tail here, so it must stay the final
                ' fragment of the statement.
                strSearchTarget = strSearchTarget & strOrderby

            End With

            pOdbcCommand.CommandText = strSearchTarget
            ' The "?" name passed to AddWithValue is not used for matching. The ODBC provider
            ' binds each value to the next "?" in CommandText in the order the values are added.
            For Each strValue As String In lstParam
                pOdbcCommand.Parameters.AddWithValue("?", strValue)
            Next
            pOdbcDataReader = pOdbcCommand.ExecuteReader

            nRow = 0
            ' Each result row becomes one grid row, and nRow tracks both the insert position and
            ' the number of rows read.
            Do While pOdbcDataReader.Read

                ' Inserting at index nRow, which equals the current row count, appends the new row
                ' at the bottom of the sheet.
                spread거래처마스터.ActiveSheet.AddRows(nRow, 1)

                ' 나머지 자료 처리 --------------------------------------------------------------------
                For nCount = 0 To COL_COUNT - 1
                    ' Grid column nCount is filled from the result column named
                    ' strFieldsArray(nCount), so the array order defines the grid layout.
                    strField = strFieldsArray(nCount)

                    ' Balance columns are formatted as numbers and colored by sign. For example,
                    ' 1500 shows red and -1500 shows blue, while 0 keeps the cell's existing
                    ' color.
                    If strField = "외상잔액" Or strField = "미수금잔액" Then
                        n금액 = CType(cls공통.checknull(pOdbcDataReader(strFieldsArray(nCount)), "D"), Double)
                        strTemp = cls작업환경.format_internal(n금액)
                        If n금액 > 0 Then
                            spread거래처마스터.ActiveSheet.Cells(nRow, nCount).ForeColor = Color.Red
                        ElseIf n금액 < 0 Then
                            spread거래처마스터.ActiveSheet.Cells(nRow, nCount).ForeColor = Color.Blue
                        End If
                    ElseIf strField = "전자우편" Then
                        ' The 전자우편 column shows the contact person's address (담당자전자우편) after
                        ' trimming. It falls back to the customer's own 전자우편 value only when that
                        ' is empty, so the result must include both columns.
                        strTemp = Trim(cls공통.checknull(pOdbcDataReader("담당자전자우편"), "S"))
                        If strTemp = "" Then
                            strTemp = cls공통.checknull(pOdbcDataReader(strFieldsArray(nCount)), "S")
                        End If
                    ElseIf strField = "전자우편2" Then
                        ' The grid column named 전자우편2 always shows the raw customer 전자우편 value,
                        ' without the contact-address fallback.
                        strTemp = cls공통.checknull(pOdbcDataReader("전자우편"), "S")
                    Else
                        ' Any other field is looked up by name through GetOrdinal. A name that is
                        ' not in the select list throws, which ends the load through the Catch
                        ' block.
                        strTemp = cls공통.checknull(pOdbcDataReader.GetValue(pOdbcDataReader.GetOrdinal(strFieldsArray(nCount))), "S")
                    End If
                    spread거래처마스터.ActiveSheet.Cells(nRow, nCount).Text = strTemp
                Next
                nRow = nRow + 1
            Loop
            ' Set only after every row has been read, so a failed load leaves the caller with 0
            ' even though some rows may already be in the grid.
            n자료개수 = nRow
            pOdbcDataReader.Close()

        Catch ex As Exception
            ' On failure the cursor is reset and the full exception text is shown. Rows added
            ' before the error stay in the grid.
            spread거래처마스터.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            bResult = False
        End Try

        ' Cleanup runs on both paths. The reader is closed if the Try block did not close it, and
        ' the command is disposed.
        If pOdbcDataReader IsNot Nothing Then
            If pOdbcDataReader.IsClosed = False Then
                pOdbcDataReader.Close()
            End If
        End If
        If pOdbcCommand IsNot Nothing Then
            pOdbcCommand.Dispose()
        End If
        ' The grid is re-enabled and shown again regardless of bResult, undoing the hide at the
        ' start of the method.
        spread거래처마스터.Enabled = True
        spread거래처마스터.Visible = True

        Return bResult
    End Function

End Class
