' Builds the summary rows of the partner ledger table, which are keyed by 자료종류 codes, and copies
' the opening receivable and payable balances into the account tables. 일마감 sums the '0' rows into
' per-day '2' rows, and 월마감 sums them into '3' rows dated on the last day of the month.
' update현재외상잔액 builds the '4' rows at 현재일자 from the '1' opening rows plus the '3' monthly rows, so
' it depends on the monthly rows already being in place. update계정기초금액to기초잔액집계 reads the '1' rows
' and writes them to the 계정일계 and 계정원장 tables. Every method deletes its target rows before
' inserting them again, so running it twice over the same range does not create duplicates.
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls거래처원장

    ''' <summary>
    ''' Copies the opening ('1') 외상매출금 and 외상매입금 amounts from the partner ledger into 계정일계 as one
    ''' total row per account, and into 계정원장 as one row per partner row. When bTrans실행 is set, all
    ''' six statements run inside one transaction.
    ''' </summary>
    Public Function update계정기초금액to기초잔액집계(ByVal scrid As String, Optional ByVal bTrans실행 As Boolean = False) As Boolean

        ' The result starts as True and stays True unless a catch clears it or commitTrans returns
        ' False.
        update계정기초금액to기초잔액집계 = True

        ' 기초일자 is concatenated into the SQL as it is, without DATE_QT.
        Dim 기초일자 As String = DatabaseManager.cls기준일자종류.get기초일자()
        Dim nRetryCnt As Integer = 0

        ' Set only when this call began the transaction, so a rollback or commit happens only for
        ' a transaction this method owns.
        Dim bTransactionStarted As Boolean = False

' The retry path jumps back here, so a retried run begins a new transaction and repeats every
' statement from the first delete.
Retry:
        Try

            If (bTrans실행) Then
                DatabaseManager.beginTrans()
                bTransactionStarted = True
            End If

            ' Uses the class-level _odbcCommand and _odbcReader, not locals, so those fields are
            ' shared with other members of the partial class.
            DatabaseManager.setodbcCmd(_odbcCommand, _odbcReader)

            Dim strQury As String = ""

            ' Removes the existing opening rows for both account codes first, so the inserts below
            ' replace them instead of adding to them.
            strQury = "delete from " + cls계정일계.TBLNAME_계정일계 + " where 거래일자=" + 기초일자 + " and 자료종류='1'"
            strQury += " and (계정코드='" + cls계정코드.외상매출금 + "' OR 계정코드='" + cls계정코드.외상매입금 + "')"
            _odbcCommand.CommandText = strQury
            _odbcCommand.ExecuteNonQuery()

            ' Has no group by, so all matching partner rows fold into a single receivable row,
            ' with cash and card amounts added and null treated as 0. For example, 외상매출차변 100,
            ' 카드외상매출차변 50 and 외상매출대변 30 give 차변금액 150, 대변금액 30 and 잔액 120. If no row matches, the
            ' aggregate still yields one row whose sums are null.
            strQury = " insert into " + cls계정일계.TBLNAME_계정일계 + " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)"
            strQury += " select '" + cls계정코드.외상매출금 + "'"
            strQury += ", " + 기초일자 + " "
            strQury += ", '1' "
            strQury += ", sum(case when 외상매출차변 is null then 0 else 외상매출차변 end + case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end) as 차변금액"
            strQury += ", sum(case when 외상매출대변 is null then 0 else 외상매출대변 end + case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end) as 대변금액"
            strQury += ", sum((case when 외상매출차변 is null then 0 else 외상매출차변 end + case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end) "
            strQury += "       - (case when 외상매출대변 is null then 0 else 외상매출대변 end + case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end)) as 잔액"
            strQury += " from " + TBLNAME_거래처원장
            strQury += " where "
            strQury += "   자료종류 = '1'"
            strQury += " and 거래일자 = " + 기초일자
            strQury += " and ( 외상매출차변 <> 0 or 외상매출대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0 )"
            _odbcCommand.CommandText = strQury
            _odbcCommand.ExecuteNonQuery()

            ' The payable balance is credit minus debit, the reverse of the receivable side. For
            ' example, 차변 20 and 대변 70 give 잔액 50.
            strQury = " insert into " + cls계정일계.TBLNAME_계정일계 + " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)"
            strQury += " select '" + cls계정코드.외상매입금 + "' AS 계정코드"
            strQury += ", " + 기초일자 + " AS 거래일자"
            strQury += ", '1' AS 자료종류"
            strQury += ", sum(case when 외상매입차변 is null then 0 else 외상매입차변 end) as 차변금액"
            strQury += ", sum(case when 외상매입대변 is null then 0 else 외상매입대변 end) as 대변금액"
            strQury += ", sum(case when 외상매입대변 is null then 0 else 외상매입대변 end "
            strQury += "       - case when 외상매입차변 is null then 0 else 외상매입차변 end) as 잔액"
            strQury += " from " + TBLNAME_거래처원장
            strQury += " where "
            strQury += "     자료종류 = '1'"
            strQury += " and 거래일자 = " + 기초일자
            strQury += " and (외상매입차변 <> 0 or 외상매입대변 <> 0)"
            _odbcCommand.CommandText = strQury
            _odbcCommand.ExecuteNonQuery()

            strQury = "delete from " + cls계정원장.TBLNAME_계정원장 + " where 거래일자=" + 기초일자 + " and 자료종류='1'"
            strQury += " and (계정코드='" + cls계정코드.외상매입금 + "' OR 계정코드='" + cls계정코드.외상매출금 + "')"
            _odbcCommand.CommandText = strQury
            _odbcCommand.ExecuteNonQuery()

            ' Has no aggregation, so 계정원장 gets one row for each matching partner ledger row,
            ' keeping 거래처코드. 잔액 is not written here.
            strQury = " insert into " + cls계정원장.TBLNAME_계정원장 + " (계정코드, 거래처코드, 거래일자, 자료종류, 차변금액, 대변금액)"
            strQury += " select '" + cls계정코드.외상매출금 + "' AS 계정코드"
            strQury += ", 거래처코드"
            strQury += ", " + 기초일자 + " AS 거래일자"
            strQury += ", '1' AS 자료종류"
            strQury += ", (case when 외상매출차변 is null then 0 else 외상매출차변 end + case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end) as 차변금액"
            strQury += ", (case when 외상매출대변 is null then 0 else 외상매출대변 end + case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end) as 대변금액"
            strQury += " from " + TBLNAME_거래처원장
            strQury += " where "
            strQury += "     자료종류 = '1'"
            strQury += " and 거래일자 = " + 기초일자
            strQury += " and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0 )"
            _odbcCommand.CommandText = strQury
            _odbcCommand.ExecuteNonQuery()

            ' Same per-row copy for 외상매입금, using only the cash payable columns because there is no
            ' card payable column.
            strQury = " insert into " + cls계정원장.TBLNAME_계정원장 + " (계정코드, 거래처코드, 거래일자, 자료종류, 차변금액, 대변금액)"
            strQury += " select '" + cls계정코드.외상매입금 + "' AS 계정코드"
            strQury += ", 거래처코드"
            strQury += ", " + 기초일자 + " AS 거래일자"
            strQury += ", '1' AS 자료종류"
            strQury += ", (case when 외상매입차변 is null then 0 else 외상매입차변 end) as 차변금액"
            strQury += ", (case when 외상매입대변 is null then 0 else 외상매입대변 end) as 대변금액"
            strQury += " from " + TBLNAME_거래처원장
            strQury += " where "
            strQury += "     자료종류 = '1'"
            strQury += " and 거래일자 = " + 기초일자
            strQury += " and (외상매입차변 <> 0 or 외상매입대변 <> 0)"
            _odbcCommand.CommandText = strQury
            _odbcCommand.ExecuteNonQuery()

            ' The commit result becomes the return value. The check after the Try block acts on a
            ' False commit.
            If bTransactionStarted Then
                update계정기초금액to기초잔액집계 = DatabaseManager.commitTrans()
            End If
        Catch ex As OdbcException
            ' Retry trace: failures one to three raise nRetryCnt to 1, 2 and 3 and retry. The
            ' fourth failure makes it 4, which is greater than 3, so the error is rethrown. That
            ' allows four attempts in all.
            DatabaseManager.resetodbcCmd(_odbcCommand, _odbcReader)
            update계정기초금액to기초잔액집계 = False

            If bTransactionStarted Then
                DatabaseManager.rollbackTrans()
            End If
            bTransactionStarted = False

            nRetryCnt += 1
            If nRetryCnt > 3 Then
                Throw New Exception(ex.ToString)
            Else
                ' A retry happens only when checkDB도소매관리 returns True. Otherwise execution leaves
                ' the Try block with the result False and no exception.
                If DatabaseManager.checkDB도소매관리(scrid) Then
                    update계정기초금액to기초잔액집계 = True
                    GoTo Retry
                End If
            End If
        Catch ex As Exception
            ' Errors that are not ODBC errors are never retried. They roll back this method's
            ' transaction and are rethrown as a plain Exception carrying the full text of the
            ' original.
            update계정기초금액to기초잔액집계 = False

            DatabaseManager.resetodbcCmd(_odbcCommand, _odbcReader)
            If bTransactionStarted Then
                DatabaseManager.rollbackTrans()
            End If
            bTransactionStarted = False

            Throw New Exception(ex.ToString)
        End Try

        ' Reached after success or after an ODBC failure that was not retried. The shared command
        ' is reset in both cases.
        DatabaseManager.resetodbcCmd(_odbcCommand, _odbcReader)

        ' Rolls back only when this call began a transaction and the commit reported False. After
        ' any catch, bTransactionStarted is already False, so this does not run.
        If bTransactionStarted And Not update계정기초금액to기초잔액집계 Then
            DatabaseManager.rollbackTrans()
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the current-balance ('4') rows per partner at 현재일자 by adding the opening balances
    ''' to the monthly totals between 기초일자 and 현재일자. It runs outside any transaction.
    ''' </summary>
    Public Function update현재외상잔액(ByVal scrid As String) As Boolean
        update현재외상잔액 = True

        Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbcRd As System.Data.Odbc.OdbcDataReader = Nothing

        ' Both dates come from cls기준일자종류 and are wrapped in DATE_QT before they are concatenated
        ' into the SQL.
        Dim 기초일자 As String = DatabaseManager.DATE_QT + DatabaseManager.cls기준일자종류.기초 + DatabaseManager.DATE_QT
        Dim 현재일자 As String = DatabaseManager.DATE_QT + DatabaseManager.cls기준일자종류.현재 + DatabaseManager.DATE_QT
        Dim strQury As String = Nothing
        Dim strMsg As String = Nothing

        strMsg = "현외상잔액 갱신 작업에"

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            ' ODBC CommandTimeout is in seconds, so each statement may run up to 30 minutes.
            odbcCmd.CommandTimeout = 1800

            '1.
            strQury = "delete from " + cls거래처원장.TBLNAME_거래처원장
            ' Removes earlier '4' rows for 현재일자, so the insert below fully replaces them.
            strQury += " where "
            strQury += "     자료종류='4'"
            strQury += " and 거래일자=" + 현재일자
            odbcCmd.CommandText = strQury
            odbcCmd.ExecuteNonQuery()

            '2.
            strQury = "insert into " + cls거래처원장.TBLNAME_거래처원장
            ' 매입금액 and 매출금액 are written as 0 in '4' rows. Only the receivable and payable columns
            ' carry sums.
            strQury += " (거래처코드, 거래일자,자료종류,매입금액, 매출금액"
            strQury += "   , 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변"
            strQury += "   , 카드외상매출차변, 카드외상매출대변)"
            strQury += " select 거래처코드, " + 현재일자 + ",'4'"
            strQury += ", 0, 0"
            strQury += ", sum(외상매출차변)"
            strQury += ", sum(외상매출대변)"
            strQury += ", sum(외상매입차변)"
            strQury += ", sum(외상매입대변)"
            ' Card amounts are left out only when a row is both 전표종류 대체 and 계정코드 '미수'. A row that
            ' matches just one of the two conditions is still counted.
            strQury += ", sum(case when 전표종류<>'" + cls전표종류.대체 + "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end)"
            strQury += ", sum(case when 전표종류<>'" + cls전표종류.대체 + "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end)"
            strQury += " from " + cls거래처원장.TBLNAME_거래처원장
            strQury += " where "
            ' Takes two row sets: the opening rows dated exactly 기초일자, and the monthly rows dated
            ' from 기초일자 through 현재일자. Rows where every amount column is 0 are skipped.
            strQury += " (자료종류 = '1'"
            strQury += "    And 거래일자 = " + 기초일자
            strQury += "    and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 외상매입차변 <> 0 or 외상매입대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0)"
            strQury += " )"
            strQury += " or (자료종류 = '3'"
            strQury += "    and 거래일자 >= " + 기초일자
            strQury += "    and 거래일자 <= " + 현재일자
            strQury += "    and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 외상매입차변 <> 0 or 외상매입대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0)"
            strQury += " )"
            ' Produces one '4' row per partner that has at least one qualifying row. SQL sum
            ' ignores nulls in these columns.
            strQury += " group by 거래처코드"
            odbcCmd.CommandText = strQury
            odbcCmd.ExecuteNonQuery()

            strMsg += " 성공하였습니다."

        Catch ex As Exception
            ' The command is reset before the error is rethrown with the original exception's
            ' text.
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

            strMsg += " 실패하였습니다."
            update현재외상잔액 = False
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

    End Function

    ''' <summary>
    ''' Sets null amount columns to 0 for every 자료종류 in the date range. It returns True only when
    ''' the update succeeds.
    ''' </summary>
    Public Function NULL검사및갱신(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
        '----------------------------------------------------------------
        ' 기간 내 전체 데이터중 NULL 인 값 0(zero) 으로 갱신
        '----------------------------------------------------------------

        NULL검사및갱신 = False

        Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbcRd As System.Data.Odbc.OdbcDataReader = Nothing

        ' ToShortDateString follows the current culture's short date pattern, so the date text in
        ' the SQL depends on that setting.
        Dim 시작일자 As String = DatabaseManager.DATE_QT + dt시작일자.ToShortDateString + DatabaseManager.DATE_QT
        Dim 종료일자 As String = DatabaseManager.DATE_QT + dt종료일자.ToShortDateString + DatabaseManager.DATE_QT
        Dim strQury As String = Nothing

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandTimeout = 1800

            strQury = "update " + cls거래처원장.TBLNAME_거래처원장
            strQury += " set 매입금액 = case when 매입금액 is null then 0 else 매입금액 end"
            strQury += "    , 매출금액 = case when 매출금액 is null then 0 else 매출금액 end"
            strQury += "    , 외상매출차변 = case when 외상매출차변 is null then 0 else 외상매출차변 end"
            strQury += "    , 외상매출대변 = case when 외상매출대변 is null then 0 else 외상매출대변 end"
            strQury += "    , 외상매입차변 = case when 외상매입차변 is null then 0 else 외상매입차변 end"
            strQury += "    , 외상매입대변 = case when 외상매입대변 is null then 0 else 외상매입대변 end"
            strQury += "    , 카드외상매출차변 = case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end"
            strQury += "    , 카드외상매출대변 = case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end"
            strQury += " where 거래일자 >= " + 시작일자
            strQury += " and 거래일자 <= " + 종료일자
            ' Limits the update to rows with at least one null among the eight amount columns.
            ' Each case expression leaves values that are not null unchanged.
            strQury += " and (매입금액 is null or 매출금액 is null"
            strQury += "    or 외상매출차변 is null or 외상매출대변 is null"
            strQury += "    or 외상매입차변 is null or 외상매입대변 is null"
            strQury += "    or 카드외상매출차변 is null or 카드외상매출대변 is null"
            strQury += " )"
            odbcCmd.CommandText = strQury
            odbcCmd.ExecuteNonQuery()

            NULL검사및갱신 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

    End Function

    ''' <summary>
    ''' Rebuilds the daily ('2') rows for the date range from the '0' rows that are not discarded,
    ''' one row per date and partner.
    ''' </summary>
    Public Function 일마감(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean

        일마감 = False

        Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbcRd As System.Data.Odbc.OdbcDataReader = Nothing

        Dim 시작일자 As String = DatabaseManager.DATE_QT + dt시작일자.ToShortDateString + DatabaseManager.DATE_QT
        Dim 종료일자 As String = DatabaseManager.DATE_QT + dt종료일자.ToShortDateString + DatabaseManager.DATE_QT
        Dim strQury As String = Nothing

        Try
            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandTimeout = 1800

            ' Clears every '2' row in the inclusive range first, so running it again over
            ' overlapping ranges does not double the totals.
            strQury = "delete from " + cls거래처원장.TBLNAME_거래처원장
            strQury += " where "
            strQury += "     자료종류 = '2'"
            strQury += " and 거래일자 >= " + 시작일자
            strQury += " and 거래일자 <= " + 종료일자
            odbcCmd.CommandText = strQury
            odbcCmd.ExecuteNonQuery()

            strQury = "insert into " + cls거래처원장.TBLNAME_거래처원장
            strQury += " (거래일자,자료종류,거래처코드, 매입금액, 매출금액"
            strQury += "   , 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변"
            strQury += "   , 카드외상매출차변, 카드외상매출대변)"
            ' Groups by date and partner. For example, two '0' rows for one partner on the same
            ' day, with 매출금액 100 and 200, become one '2' row with 300. Nulls are counted as 0.
            strQury += " select 거래일자, '2',거래처코드"
            strQury += ", sum(case when 매입금액 is null then 0 else 매입금액 end)"
            strQury += ", sum(case when 매출금액 is null then 0 else 매출금액 end)"
            strQury += ", sum(case when 외상매출차변 is null then 0 else 외상매출차변 end)"
            strQury += ", sum(case when 외상매출대변 is null then 0 else 외상매출대변 end)"
            strQury += ", sum(case when 외상매입차변 is null then 0 else 외상매입차변 end)"
            strQury += ", sum(case when 외상매입대변 is null then 0 else 외상매입대변 end)"
            strQury += ", sum(case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end)"
            strQury += ", sum(case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end)"
            strQury += " from " + cls거래처원장.TBLNAME_거래처원장
            strQury += " where "
            strQury += "     자료종류 = '0'"
            strQury += " and 거래일자 >= " + 시작일자
            strQury += " and 거래일자 <=" + 종료일자
            ' Rows whose 폐기여부 is not 'N' are left out of the daily totals.
            strQury += " and 폐기여부 = 'N'"
            strQury += " group by 거래일자, 거래처코드"
            odbcCmd.CommandText = strQury
            odbcCmd.ExecuteNonQuery()

            일마감 = True
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

    End Function

    ''' <summary>
    ''' Rebuilds the monthly ('3') rows for the month that contains dt시작연월. Each row is dated on the
    ''' last day of that month, one per partner.
    ''' </summary>
    Public Function 월마감(ByVal scrid As String, ByVal dt시작연월 As Date, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        '입력받은 날자의 월의 입출고 자료를 집계하여 월계로 insert
        Dim dt시작일자 As Date
        Dim dt종료연월 As Date
        Dim nMonth As Integer

        Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbcRd As System.Data.Odbc.OdbcDataReader = Nothing
        Dim strQury As String = Nothing
        Dim nYear As Integer

        Try
            nYear = dt시작연월.Year
            nMonth = dt시작연월.Month
            ' Only the year and month of the argument are used. For a February in a non-leap year,
            ' DaysInMonth returns 28, so the range runs from day 01 through day 28.
            dt시작일자 = System.DateTime.Parse(Format(nYear, "0000") + "-" + Format(nMonth, "00") + "-01")
            dt종료연월 = System.DateTime.Parse(Format(nYear, "0000") + "-" + Format(nMonth, "00") + "-" + Format(System.DateTime.DaysInMonth(nYear, nMonth), "00"))

            DatabaseManager.setodbcCmd(odbcCmd, odbcRd)

            ' Progress text for the optional status bar passed in by the caller.
            cls공통.setTextSB(sb1, "거래처원장 월계 삭제 중...")

            strQury = "delete from " + cls거래처원장.TBLNAME_거래처원장
            strQury += " where "
            strQury += "     자료종류='3'"
            ' Deletes only the '3' rows on the month-end date, which is where the insert below
            ' writes them.
            strQury += " and 거래일자=" + DatabaseManager.DATE_QT + dt종료연월.ToShortDateString + DatabaseManager.DATE_QT
            odbcCmd.CommandText = strQury
            odbcCmd.ExecuteNonQuery()

            cls공통.setTextSB(sb1, "거래처원장 월계 집계 중...")

            strQury = "insert into " + cls거래처원장.TBLNAME_거래처원장
            strQury += " (거래일자,자료종류,거래처코드, 매입금액, 매출금액, 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변"
            strQury += "   , 카드외상매출차변, 카드외상매출대변)"

            ' The whole month's '0' rows collapse to a single row per partner, dated at month end.
            ' sum here has no null handling, so nulls are ignored by the aggregate.
            strQury += " (select " + DatabaseManager.DATE_QT + dt종료연월.ToShortDateString + DatabaseManager.DATE_QT
            strQury += ",'3'"
            strQury += ", 거래처코드"
            strQury += ", sum(매입금액), sum(매출금액)"
            strQury += ", sum(외상매출차변), sum(외상매출대변)"
            strQury += ", sum(외상매입차변), sum(외상매입대변)"
            ' Uses the same card rule as update현재외상잔액, which later reads these rows: a row is
            ' excluded only when it is 대체 and '미수' together.
            strQury += ", sum(case when 전표종류<>'" + cls전표종류.대체 + "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end)"
            strQury += ", sum(case when 전표종류<>'" + cls전표종류.대체 + "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end)"
            strQury += " from " + cls거래처원장.TBLNAME_거래처원장
            strQury += " where "
            strQury += "     자료종류 ='0'"
            strQury += " and 거래일자 >= " + DatabaseManager.DATE_QT + dt시작일자.ToShortDateString + DatabaseManager.DATE_QT
            strQury += " and 거래일자 <=" + DatabaseManager.DATE_QT + dt종료연월.ToShortDateString + DatabaseManager.DATE_QT
            strQury += " and 폐기여부 = 'N'"
            strQury += " group by 거래처코드"
            strQury += ")"

            odbcCmd.CommandText = strQury
            odbcCmd.ExecuteNonQuery()

            ' Clears the status bar text once both statements have completed.
            cls공통.setTextSB(sb1, "")

            월마감 = True
        Catch ex As Exception
            ' On failure the result stays at its default False, and the error is rethrown after
            ' the command is reset.
            DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

    End Function

End Class
