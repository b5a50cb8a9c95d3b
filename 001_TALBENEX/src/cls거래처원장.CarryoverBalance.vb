' Computes a customer's carryover receivable and payable sums up to a reference date and keeps a
' per-customer table of year-to-date credit totals. get이월잔액 sums 거래처원장 rows from 1 January up to
' the date, adds the opening rows dated 1 January in 계정원장, then has cls누계금액 derive the balances.
' get이월잔액기록_계산 empties TBLNAME_거래처외상잔액_계산용 and refills it with one grouped row per customer.
' get외상잔액_계산 reads one customer's row back, and write외상잔액_계산 inserts or increments it, so the
' rebuild must run before reads or incremental writes are meaningful. Each method takes its
' command from DatabaseManager.setodbcCmd, releases it with resetodbcCmd, and rethrows failures
' wrapped in a new Exception.
Imports System.Data.Odbc

Partial Public Class cls거래처원장

    '[추가] 카드외상매출 구분열 추가
    '카드외상매출 합계 사용시 차변 + 대변
    '[2013년 이후 불용]

    '계정코드에 관계없이 거래원장에 카드외상매출이 있다면  매출금액은 제외해주어야함
    Public Function get이월잔액(ByVal str거래처코드 As String, ByVal dt기준일자 As Date, ByRef 이월잔액 As cls누계금액) As Boolean

        ' Fills the caller's cls누계금액 in place and returns True. The False set in the Catch is
        ' followed by a rethrow, so failures reach the caller only as exceptions.
        Dim sRetVal As Boolean = True

        Dim sqlcmd As OdbcCommand
        Dim sqlrd As OdbcDataReader

        Dim sSqlStr As String
        Dim str년초 As String

        ' Start of the reference year as a quoted literal with a fixed yyyy-01-01 text, e.g.
        ' reference 2015-03-10 gives 2015-01-01 wrapped in DATE_QT.
        str년초 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

        Try

            Dim str날짜구분문자 As String
            Dim strCompareChar As String
            Dim isJan1st As Boolean

            str날짜구분문자 = g_작업환경.str날짜구분문자
            strCompareChar = " < "
            isJan1st = False

            '[추가] 년초이면서 1월1일 ''< 1월1일 '=' <= 1월1일'
            If dt기준일자.Month = 1 And dt기준일자.Day = 1 Then
                ' On 1 January the window becomes "on or before 1 January", so the opening rows
                ' dated that day are still counted; with " < " the window would be empty.
                strCompareChar = " <= "
                isJan1st = True
            End If

            DatabaseManager.setodbcCmd(sqlcmd, sqlrd)


            ' Without GROUP BY this aggregate returns a single row for the customer; SUM over no
            ' matching rows yields NULL rather than zero.
            sSqlStr = "select sum(외상매입차변) as 외상매입차변합계,sum(외상매입대변) as 외상매입대변합계"
            sSqlStr &= ", sum(외상매출차변) as 외상매출차변합계, sum(외상매출대변) as 외상매출대변합계"

            '[추가] 카드외상매출 누계액
            sSqlStr &= ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end) as 카드외상매출차변합계"
            ' Like the line above, card amounts are counted except on rows whose 전표종류 is 대체 and
            ' whose 계정코드 is '미수' at the same time; either condition alone keeps the row.
            sSqlStr &= ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end) as 카드외상매출대변합계"

            ' In 거래처원장 the debit side of each account group is taken from 매입금액 and the credit side
            ' from 매출금액; the 계정원장 query below uses 차변금액/대변금액 for the same output names.
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.선수금 + "' then 매입금액 else 0 end) as 선수금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.선수금 + "' then 매출금액 else 0 end) as 선수금대변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.선급금 + "' then 매입금액 else 0 end) as 선급금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.선급금 + "' then 매출금액 else 0 end) as 선급금대변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 매입금액 else 0 end) as 미수금차변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 매출금액 else 0 end) as 미수금대변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 매입금액 else 0 end) as 미지급금차변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 매출금액 else 0 end) as 미지급금대변"
            ' Short- and long-term loans are merged into one 대여금 pair, and likewise 차입금 below, so
            ' the result cannot separate them.
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기대여금 + "' or 계정코드='" + cls계정코드.장기대여금 + "' then 매입금액 else 0 end) as 대여금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기대여금 + "' or 계정코드='" + cls계정코드.장기대여금 + "' then 매출금액 else 0 end) as 대여금대변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기차입금 + "' or 계정코드='" + cls계정코드.장기차입금 + "' then 매입금액 else 0 end) as 차입금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기차입금 + "' or 계정코드='" + cls계정코드.장기차입금 + "' then 매출금액 else 0 end) as 차입금대변"
            sSqlStr &= " from " & TBLNAME_거래처원장

            ' The customer code is the only bound value; ODBC matches "?" markers by position, so
            ' it must be the first and only parameter added.
            sSqlStr &= " where 거래처코드=?"

            '[테스트] 1월1일 년초이월

            '전일까지 합계
            If isJan1st Then
                ' For 1 January only 자료종류 '1' rows on that day are taken.
                sSqlStr &= " and 자료종류 = '1'"
            Else
                ' Other dates take every 자료종류 value sorting at or below '1', e.g. reference
                ' 2015-03-10 sums rows dated 2015-01-01 to 2015-03-09.
                sSqlStr &= " and 자료종류 <= '1'"
            End If

            sSqlStr &= " and 거래일자 >= " & str년초

            ' The upper bound uses the working environment's date quote and ToShortDateString,
            ' which follows the current culture's short date pattern, while the lower bound uses
            ' DATE_QT and a fixed format.
            sSqlStr &= " and 거래일자 " & strCompareChar & str날짜구분문자 & dt기준일자.ToShortDateString & str날짜구분문자

            sSqlStr &= " and 폐기여부 = 'N'"

            sqlcmd.CommandText = sSqlStr
            sqlcmd.Parameters.Clear()
            ' A Nothing code is sent as an empty string.
            sqlcmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            sqlrd = sqlcmd.ExecuteReader

            ' init runs before either query; the second query then adds with += onto what the
            ' first assigned, so the two must stay in this order.
            Call 이월잔액.init()

            ' Every value passes through cls공통.checknull with "D" because empty sums come back as
            ' NULL.
            If sqlrd.HasRows Then

                sqlrd.Read()
                '합계금액
                이월잔액.외상매입차변 = CDec(cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매입차변합계")), "D"))
                이월잔액.외상매입대변 = CDec(cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매입대변합계")), "D"))
                이월잔액.외상매출차변 = CDec(cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매출차변합계")), "D"))
                이월잔액.외상매출대변 = CDec(cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매출대변합계")), "D"))

                '[추가] 카드외상매출
                이월잔액.카드외상매출차변 = CDec(cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("카드외상매출차변합계")), "D"))
                이월잔액.카드외상매출대변 = CDec(cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("카드외상매출대변합계")), "D"))

                '[추가] 계정코드별
                이월잔액.선수금차변 = cls공통.checknull(sqlrd!선수금차변, "D")
                이월잔액.선수금대변 = cls공통.checknull(sqlrd!선수금대변, "D")
                이월잔액.선급금차변 = cls공통.checknull(sqlrd!선급금차변, "D")
                이월잔액.선급금대변 = cls공통.checknull(sqlrd!선급금대변, "D")
                이월잔액.미수금차변 = cls공통.checknull(sqlrd!미수금차변, "D")
                이월잔액.미수금대변 = cls공통.checknull(sqlrd!미수금대변, "D")
                이월잔액.미지급금차변 = cls공통.checknull(sqlrd!미지급금차변, "D")
                이월잔액.미지급금대변 = cls공통.checknull(sqlrd!미지급금대변, "D")
                이월잔액.대여금차변 = cls공통.checknull(sqlrd!대여금차변, "D")
                이월잔액.대여금대변 = cls공통.checknull(sqlrd!대여금대변, "D")
                이월잔액.차입금차변 = cls공통.checknull(sqlrd!차입금차변, "D")
                이월잔액.차입금대변 = cls공통.checknull(sqlrd!차입금대변, "D")

            End If
            ' The reader must be closed before the same command runs the next query.
            sqlrd.Close()

            '/-----------------------------------------------------------------------------------------------------------------------------
            '             거래원장 : 외상매출금, 외상매입금, 미수금[선수금,선급금], 미지급금[대여금, 차입금 - 계정코드와 별도관리]
            '  카드외상매출금, 현금 계정원장 : 선수금, 선급금, 미수금, 미지급금, 대여금, 차입금 - 거래처코드, 어느 금액이든 반드시 존재
            '/-----------------------------------------------------------------------------------------------------------------------------

            '[추가] 계정원장에서 매출, 매입 데이터가 거래일자에 발생할 경우 기 이월잔액 데이터가 생성되여 있을 수 있음
            '2014년까지는 이월입력 되었다고 간주
            'ado접근 - 낙장불입

            sSqlStr = "select "

            '[추가] 매입, 매출 금액 구분
            sSqlStr += " sum(case when 계정코드='" + cls계정코드.선수금 + "' then 차변금액 else 0 end) as 선수금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.선수금 + "' then 대변금액 else 0 end) as 선수금대변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.선급금 + "' then 차변금액 else 0 end) as 선급금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.선급금 + "' then 대변금액 else 0 end) as 선급금대변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 차변금액 else 0 end) as 미수금차변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미수금 & "' then 대변금액 else 0 end) as 미수금대변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 차변금액 else 0 end) as 미지급금차변"
            sSqlStr &= ", sum(case when 계정코드='" & cls계정코드.미지급금 & "' then 대변금액 else 0 end) as 미지급금대변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기대여금 + "' or 계정코드='" + cls계정코드.장기대여금 + "' then 차변금액 else 0 end) as 대여금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기대여금 + "' or 계정코드='" + cls계정코드.장기대여금 + "' then 대변금액 else 0 end) as 대여금대변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기차입금 + "' or 계정코드='" + cls계정코드.장기차입금 + "' then 차변금액 else 0 end) as 차입금차변"
            sSqlStr += ", sum(case when 계정코드='" + cls계정코드.단기차입금 + "' or 계정코드='" + cls계정코드.장기차입금 + "' then 대변금액 else 0 end) as 차입금대변"

            sSqlStr &= " from " & cls계정원장.TBLNAME_계정원장

            sSqlStr &= " where "

            ' Only 계정원장 rows dated exactly 1 January of the reference year are added, whatever the
            ' reference date is.
            sSqlStr &= " 거래일자 = " & str년초

            '[2014년까지]
            sSqlStr &= " and 자료종류 = '1'"

            sSqlStr &= " and 거래처코드=?"

            sSqlStr &= " and 폐기여부 = 'N'"

            sqlcmd.CommandText = sSqlStr
            sqlcmd.Parameters.Clear()
            sqlcmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            ' Parameters are cleared and re-added because the command object is reused from the
            ' first query.
            sqlrd = sqlcmd.ExecuteReader

            '계정원장에 이월 데이터가 있을 경우 거래원장 이월잔액에 숫자 더해줌
            If sqlrd.HasRows Then

                ' Adds to, rather than replaces, the 거래처원장 sums read above.
                sqlrd.Read()

                이월잔액.선수금차변 += cls공통.checknull(sqlrd!선수금차변, "D")
                이월잔액.선수금대변 += cls공통.checknull(sqlrd!선수금대변, "D")
                이월잔액.선급금차변 += cls공통.checknull(sqlrd!선급금차변, "D")
                이월잔액.선급금대변 += cls공통.checknull(sqlrd!선급금대변, "D")
                이월잔액.미수금차변 += cls공통.checknull(sqlrd!미수금차변, "D")
                이월잔액.미수금대변 += cls공통.checknull(sqlrd!미수금대변, "D")
                이월잔액.미지급금차변 += cls공통.checknull(sqlrd!미지급금차변, "D")
                이월잔액.미지급금대변 += cls공통.checknull(sqlrd!미지급금대변, "D")
                이월잔액.대여금차변 += cls공통.checknull(sqlrd!대여금차변, "D")
                이월잔액.대여금대변 += cls공통.checknull(sqlrd!대여금대변, "D")
                이월잔액.차입금차변 += cls공통.checknull(sqlrd!차입금차변, "D")
                이월잔액.차입금대변 += cls공통.checknull(sqlrd!차입금대변, "D")

            End If
            sqlrd.Close()

            ' Balances are derived only after both sources are summed; calling this earlier would
            ' miss the 계정원장 amounts.
            Call 이월잔액.calc잔액()

        Catch ex As Exception
            sRetVal = False
            DatabaseManager.resetodbcCmd(sqlcmd, sqlrd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(sqlcmd, sqlrd)

        Return sRetVal

    End Function

    '해당입력일자(년월일) 기준 거래처외상잔액 1557*건-3796sec 
    Public Function get이월잔액기록_계산(ByVal dt기준일자 As Date) As Boolean

        ' Rebuilds the whole scratch table for every customer in one INSERT ... SELECT; it uses
        ' the class field _odbcReader instead of a local reader.
        Dim sRetVal As Boolean = True
        Dim sqlcmd As OdbcCommand
        Dim strSQL As String = ""
        Dim bYearFt As Boolean = False

        Dim str년초 As String = ""

        Try

            'str년초 = 1월1일이면 불포함 <=; 나머지 포함 >=

            '거래처외상잔액(누계용)테이블 삭제후 전년도 누계잔액을 다시 집계
            str년초 = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT
            DatabaseManager.setodbcCmd(sqlcmd, _odbcReader)
            ' All existing rows are removed first, so the table holds only the totals for this
            ' reference date after the insert.
            sqlcmd.CommandText = "delete from " & TBLNAME_거래처외상잔액_계산용
            sqlcmd.ExecuteNonQuery()

            Dim strCompareChar As String = " < "

            '년초이면서 1월1일 ''< 1월1일 '=' <= 1월1일'
            If dt기준일자.Month = 1 And dt기준일자.Day = 1 Then
                strCompareChar = " <= "
                bYearFt = True
            End If

            '72건 3~4sec
            '1557건 3,796,750mmsec
            strSQL = "insert into " & TBLNAME_거래처외상잔액_계산용

            ' The insert column list is matched by position to the SELECT list, 외상매출 before 외상매입
            ' and card columns last; reordering one without the other swaps the totals.
            strSQL &= " (거래처코드, 외상매출차변누계, 외상매출대변누계, 외상매입차변누계, 외상매입대변누계"
            strSQL &= "   , 카드외상매출차변누계, 카드외상매출대변누계)"
            strSQL &= " select 거래처코드, sum(외상매출차변) as 외상매출차변누계, sum(외상매출대변) as 외상매출대변누계"
            strSQL &= ", sum(외상매입차변) as 외상매입차변누계, sum(외상매입대변) as 외상매입대변누계"

            '[추가] 카드외상매출 누계액
            strSQL &= ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end) as 카드외상매출차변누계"
            strSQL &= ", sum(case when 전표종류<>'" & cls전표종류.대체 & "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end) as 카드외상매출대변누계"

            strSQL &= " from " & TBLNAME_거래처원장

            strSQL &= " where "

            '[2015년기준]
            If bYearFt Then
                ' Same 1 January rule as get이월잔액: only 자료종류 '1' rows on that day.
                strSQL &= "   자료종류 = '1'"
            Else
                strSQL &= "   자료종류 <= '1'"
            End If

            strSQL &= " and 거래일자 >= " & str년초

            ' Both bounds here are quoted with DATE_QT, unlike get이월잔액, which uses the working
            ' environment's date quote for the upper bound.
            strSQL &= " and 거래일자 " & strCompareChar & DatabaseManager.DATE_QT & dt기준일자.ToShortDateString & DatabaseManager.DATE_QT

            strSQL &= " and 폐기여부 = 'N'"

            ' Customers with no matching rows get no row at all, which get외상잔액_계산 then treats as
            ' zero totals after init.
            strSQL &= " group by 거래처코드"

            sqlcmd.CommandText = strSQL
            sqlcmd.ExecuteNonQuery()

        Catch ex As Exception
            sRetVal = False
            DatabaseManager.resetodbcCmd(sqlcmd, _odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(sqlcmd, _odbcReader)

        Return sRetVal

    End Function

    ''' <summary>
    ''' Returns three balances through ByRef arguments, derived by cls누계금액.calc잔액 from the stored
    ''' debit and credit totals.
    ''' </summary>
    Public Function get외상잔액_계산(ByVal str거래처코드 As String, ByRef d외상매입잔액 As Double, ByRef d외상매출잔액 As Double, ByRef d카드외상매출잔액 As Double) As Boolean

        Dim sRetVal As Boolean = True
        Dim sqlcmd As OdbcCommand
        Dim sqlrd As OdbcDataReader
        Dim c누계금액 As New cls누계금액

        Try

            DatabaseManager.setodbcCmd(sqlcmd, sqlrd)

            sqlcmd.CommandText = "select * from " & TBLNAME_거래처외상잔액_계산용 & " where 거래처코드=?"
            sqlcmd.Parameters.Clear()
            sqlcmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))

            sqlrd = sqlcmd.ExecuteReader

            ' A fresh cls누계금액 is initialised, so when the customer has no row the outputs come
            ' from calc잔액 on the initial values.
            Call c누계금액.init()



            If sqlrd.HasRows Then

                sqlrd.Read()

                c누계금액.외상매입차변 = cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매입차변누계")), "D")
                c누계금액.외상매입대변 = cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매입대변누계")), "D")
                c누계금액.외상매출차변 = cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매출차변누계")), "D")
                c누계금액.외상매출대변 = cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("외상매출대변누계")), "D")

                '[추가] 카드외상매출 
                c누계금액.카드외상매출차변 = cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("카드외상매출차변누계")), "D")
                c누계금액.카드외상매출대변 = cls공통.checknull(sqlrd.GetValue(sqlrd.GetOrdinal("카드외상매출대변누계")), "D")
            End If
            sqlrd.Close()

            ' calc잔액 runs whether or not a row was read, so the ByRef outputs are assigned on
            ' every successful call.
            c누계금액.calc잔액()

            d외상매입잔액 = c누계금액.외상매입잔액
            d외상매출잔액 = c누계금액.외상매출잔액
            d카드외상매출잔액 = c누계금액.카드외상매출잔액

        Catch ex As Exception
            sRetVal = False
            DatabaseManager.resetodbcCmd(sqlcmd, sqlrd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(sqlcmd, sqlrd)

        Return sRetVal

    End Function

    ''' <summary>
    ''' Upsert for one customer: a new row takes the given amounts, an existing row has them added
    ''' to its totals, so repeated calls accumulate.
    ''' </summary>
    Public Function write외상잔액_계산(ByVal str거래처코드 As String, _
                                      ByVal d외상매입차변 As Double, ByVal d외상매입대변 As Double, _
                                        ByVal d외상매출차변 As Double, ByVal d외상매출대변 As Double, _
                                       ByVal d카드외상매출차변 As Double, ByVal d카드외상매출대변 As Double) As Boolean

        Dim sRetVal As Boolean = True
        Dim sqlcmd As OdbcCommand
        Dim sqlrd As OdbcDataReader

        Try
            Dim bInsertMode As Boolean = True

            DatabaseManager.setodbcCmd(sqlcmd, sqlrd)

            sqlcmd.CommandText = "SELECT 거래처코드 FROM " & TBLNAME_거래처외상잔액_계산용 & " WHERE 거래처코드=?"
            sqlcmd.Parameters.Clear()
            sqlcmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            sqlrd = sqlcmd.ExecuteReader

            ' Any returned row switches to update mode; the selected value itself is not used.
            If sqlrd.HasRows Then
                bInsertMode = False
            End If

            sqlrd.Close()

            If bInsertMode = True Then

                ' The arguments arrive 외상매입 first but are written 외상매출 first to match the column
                ' list; the amounts are embedded as text and only the customer code is a bound
                ' parameter.
                sqlcmd.CommandText = "INSERT INTO " & TBLNAME_거래처외상잔액_계산용 _
                & "(거래처코드, 외상매출차변누계, 외상매출대변누계, 외상매입차변누계, 외상매입대변누계" _
                & ", 카드외상매출차변누계, 카드외상매출대변누계)" _
                & "VALUES (" _
                & "?," _
                & d외상매출차변 & "," _
                & d외상매출대변 & "," _
                & d외상매입차변 & "," _
                & d외상매입대변 & "," _
                & d카드외상매출차변 & "," _
                & d카드외상매출대변 _
                & ")"
            Else
                ' Each total is incremented by its delta, e.g. an existing 외상매출차변누계 of 1000 with
                ' d외상매출차변 250 becomes 1250.
                sqlcmd.CommandText = "update " & TBLNAME_거래처외상잔액_계산용 _
                                        & " set 외상매입차변누계 = 외상매입차변누계 + " & d외상매입차변 _
                                        & ", 외상매입대변누계 = 외상매입대변누계 + " & d외상매입대변 _
                                        & ", 외상매출차변누계 = 외상매출차변누계 + " & d외상매출차변 _
                                        & ", 외상매출대변누계 = 외상매출대변누계 + " & d외상매출대변 _
                                        & ", 카드외상매출차변누계 = 카드외상매출차변누계 + " & d카드외상매출차변 _
                                        & ", 카드외상매출대변누계 = 카드외상매출대변누계 + " & d카드외상매출대변 _
                                        & " where 거래처코드=?"
            End If
            ' The SELECT's parameter is cleared and re-added here so that the single "?" in either
            ' the INSERT or the UPDATE receives the customer code.
            sqlcmd.Parameters.Clear()
            sqlcmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))

            sqlcmd.ExecuteNonQuery()

        Catch ex As Exception
            sRetVal = False
            DatabaseManager.resetodbcCmd(sqlcmd, sqlrd)
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(sqlcmd, sqlrd)

        Return sRetVal

    End Function

End Class
