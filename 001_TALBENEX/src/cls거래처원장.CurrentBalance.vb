' Maintains and reads balance rows for one trading party in the ledger table over ODBC. write일반현잔액
' looks for a row with 자료종류 '9' for a party and account code. It then either adjusts that row's
' 매입금액 and 매출금액 in place or inserts a new row, retrying on ODBC errors. get현잔액 loads six credit
' fields from the 자료종류 '4' row into the instance, and get현잔액집계 sums those fields plus purchase and
' sales totals over a date range. Each method acquires its command through
' DatabaseManager.setodbcCmd and releases it with resetodbcCmd.
Imports System.Data.Odbc
Partial Public Class cls거래처원장

    ''' <summary>
    ''' strSign is spliced between the column and the amount, so it is expected to be an arithmetic
    ''' operator; strSign "-" with d매입금액 500 yields 매입금액=매입금액-(500).
    ''' </summary>
    Public Function write일반현잔액(ByVal scrid As String, ByVal strSign As String, _
                                    ByVal str거래처코드 As String, ByVal str계정코드 As String, _
                                    ByVal d매입금액 As Double, ByVal d매출금액 As Double) As Boolean
        Dim OraError As OdbcException
        Dim Ordr As OdbcDataReader
        Dim OCmm As OdbcCommand
        Dim retValue As Boolean = True
        Dim icount As Integer = 0
        write일반현잔액 = True
        ' With DB명 "A" and DB소유자 "B" the table becomes A.B.<table>, and with only DB명 it becomes
        ' A.<table>; if DB명 is empty no prefix is added, even when DB소유자 is set.
        Dim strOwnerTable As String = ""
        If DB명 <> "" Then
            strOwnerTable = DB명
            If DB소유자 <> "" Then
                strOwnerTable = strOwnerTable & "." & DB소유자
            End If
            strOwnerTable = strOwnerTable & "."
        End If
' Retry target for the OdbcException handler; icount is declared above the label so attempts
' accumulate across jumps.
TryAgain:
        Try
            ' This throws a general Exception, so it reaches the second Catch and is never
            ' retried.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                retValue = False
                Throw New System.Exception("만상DB서버에 연결되지 않았습니다.")
            End If

            Call DatabaseManager.setodbcCmd(OCmm, Ordr)

            ' The existence check chooses update or insert; only the party and account codes are
            ' bound, while the date literal comes from DatabaseManager wrapped in DATE_QT.
            OCmm.CommandText = "select ID from " + strOwnerTable + TBLNAME_거래처원장 + " where 거래처코드=?" _
                                                + " and 자료종류='9'" _
                                                + " and 거래일자=" + DatabaseManager.DATE_QT + DatabaseManager.cls기준일자종류.현재 + DatabaseManager.DATE_QT _
                                                + " and 계정코드=?"
            OCmm.Parameters.Clear()
            OCmm.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            OCmm.Parameters.AddWithValue("@계정코드", If(str계정코드, ""))

            Ordr = OCmm.ExecuteReader
            ' A found row sets the function value to False here, which selects the update branch;
            ' the value is overwritten from retValue at the end.
            write일반현잔액 = Not Ordr.HasRows
            Ordr.Close()
            If Not write일반현잔액 Then

                ' Amounts are inserted as parenthesised literals, so a negative amount with sign
                ' "+" still subtracts; the two placeholders reuse the parameters bound above, in
                ' the same order.
                OCmm.CommandText = "update " + strOwnerTable + TBLNAME_거래처원장 _
                                        + " set 매입금액=매입금액" + strSign + "(" + CStr(d매입금액) + ")" _
                                        + "   , 매출금액=매출금액" + strSign + "(" + CStr(d매출금액) + ")" _
                                        + " where 거래처코드=?" _
                                        + " and 자료종류='9'" _
                                        + " and 거래일자=" + DatabaseManager.DATE_QT + DatabaseManager.cls기준일자종류.현재 + DatabaseManager.DATE_QT _
                                        + " and 계정코드=?"

            Else

                ' A new row takes the amounts as given, without strSign, and starts all six credit
                ' columns at zero.
                OCmm.CommandText = "insert into " + strOwnerTable + TBLNAME_거래처원장 + "(거래처코드, 계정코드, 거래일자, 자료종류, 매입금액, 매출금액" _
                                        + ", 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변)" _
                                        + " values (" + "?" + ",?" + ", " + DatabaseManager.DATE_QT + DatabaseManager.cls기준일자종류.현재고 + DatabaseManager.DATE_QT _
                                        + ",'9'" + ", " + CStr(d매입금액) + ", " + CStr(d매출금액) _
                                        + ", 0, 0" _
                                        + ", 0, 0" _
                                        + ", 0, 0" _
                                        + ")"

            End If

            OCmm.ExecuteNonQuery()


        Catch OraError
            Call DatabaseManager.resetodbcCmd(OCmm, Ordr)

            System.Threading.Thread.Sleep(500)
            ' Each ODBC failure resets the command, waits 500 ms and repeats the lookup and write;
            ' icount reaches 4 on the fourth failure, which raises a general Exception carrying
            ' the ODBC text.
            icount = icount + 1
            If icount > 3 Then
                retValue = False
                Throw New System.Exception("네트워크 또는 DB관련 오류가 발생되었습니다." & vbNewLine + OraError.ToString())
            Else
                GoTo TryAgain
            End If
        Catch Err As System.Exception
            retValue = False
            Call DatabaseManager.resetodbcCmd(OCmm, Ordr)
            ' Non-ODBC errors are wrapped and rethrown without retry.
            Throw New System.Exception("오류가 발생되었습니다." & vbNewLine + Err.ToString())
        End Try

        Call DatabaseManager.resetodbcCmd(OCmm, Ordr)
        ' Reached only on success, so callers see True or an exception.
        write일반현잔액 = retValue

    End Function

    '거래처원장에 현잔액내역이 있으면 현잔액~을  읽어온다
    Public Function get현잔액() As Boolean
        ' Uses the instance's current 거래처코드 field.
        Return get현잔액(거래처코드)

    End Function

    '거래처원장에 현잔액내역이 있으면 현잔액~을  읽어온다
    Public Function get현잔액(ByVal str거래처코드 As String) As Boolean
        Dim Ordr As OdbcDataReader
        Dim OCmm As OdbcCommand
        Dim retValue As Boolean = True

        Try
            Call DatabaseManager.setodbcCmd(OCmm, Ordr)

            ' Reads the row with 자료종류 '4' at the 현재고 date, with no owner prefix on the table; if
            ' several rows match, only the first one read is used.
            OCmm.CommandText = "select * from " + TBLNAME_거래처원장 + " where 거래처코드=?" _
                                            + " and 자료종류='4'" _
                                            + " and 거래일자=" + DatabaseManager.DATE_QT + DatabaseManager.cls기준일자종류.현재고 + DatabaseManager.DATE_QT
            OCmm.Parameters.Clear()
            OCmm.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            Ordr = OCmm.ExecuteReader()
            ' When no row exists all six fields are set to zero, so values left from an earlier
            ' call do not carry over.
            If Ordr.HasRows Then
                Ordr.Read()
                외상매입차변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매입차변")), "D")
                외상매입대변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매입대변")), "D")
                외상매출차변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매출차변")), "D")
                외상매출대변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매출대변")), "D")
                카드외상매출차변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("카드외상매출차변")), "D")
                카드외상매출대변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("카드외상매출대변")), "D")

            Else
                외상매입차변 = 0
                외상매입대변 = 0
                외상매출차변 = 0
                외상매출대변 = 0
                카드외상매출차변 = 0
                카드외상매출대변 = 0

            End If
            Ordr.Close()


        Catch Err As System.Exception
            retValue = False
            Call DatabaseManager.resetodbcCmd(OCmm, Ordr)
            Throw New System.Exception(Err.ToString())
        End Try

        Call DatabaseManager.resetodbcCmd(OCmm, Ordr)
        get현잔액 = retValue

    End Function

    '거래처원장에 현잔액집계내역을  읽어온다
    Public Function get현잔액집계() As Boolean
        Return get현잔액집계(거래처코드)

    End Function

    '거래처원장에 현잔액내역이 있으면 현잔액집계~을  읽어온다
    Public Function get현잔액집계(ByVal str거래처코드 As String) As Boolean
        Dim Ordr As OdbcDataReader
        Dim OCmm As OdbcCommand
        Dim DBString As String = ""
        Dim retValue As Boolean = True
        Dim strDateSign As String

        Try
            strDateSign = Common.g_작업환경.str날짜구분문자
            Call DatabaseManager.setodbcCmd(OCmm, Ordr)

            DBString = "select sum(매입금액) as 매입금액합계, sum(매출금액) as 매출금액합계"
            DBString = DBString + " , sum(외상매입차변) as 외상매입차변합계, sum(외상매입대변) as 외상매입대변합계"
            DBString = DBString + " , sum(외상매출차변) as 외상매출차변합계, sum(외상매출대변) as 외상매출대변합계"
            ' Card receivable amounts count unless the row is both a 대체 voucher and account 미수; a
            ' 대체 row of account 미수 with 카드외상매출차변 1000 adds 0, while the same row under another
            ' account adds 1000.
            DBString = DBString + ", sum(case when 전표종류<>'" + cls전표종류.대체 + "' or 계정코드<>'미수' then 카드외상매출차변 else 0 end) as 카드외상매출차변합계"
            DBString = DBString + ", sum(case when 전표종류<>'" + cls전표종류.대체 + "' or 계정코드<>'미수' then 카드외상매출대변 else 0 end) as 카드외상매출대변합계"

            DBString = DBString + " from " + cls거래처원장.TBLNAME_거래처원장
            DBString = DBString + " where 거래처코드=?"
            ' 자료종류 is compared as text, so '0' and '1' qualify, while the '4' and '9' rows used by
            ' the methods above are left out.
            DBString = DBString + " and 자료종류 <= '1'"


            ' Date bounds are quoted with the working environment's 날짜구분문자 rather than DATE_QT.
            DBString = DBString + " and 거래일자 >=" + strDateSign + DatabaseManager.cls기준일자종류.기초 + strDateSign
            DBString = DBString + " and 거래일자 <=" + strDateSign + DatabaseManager.cls기준일자종류.현재 + strDateSign

            DBString = DBString + " and 폐기여부='N'"


            OCmm.CommandText = DBString
            OCmm.Parameters.Clear()
            OCmm.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))


            Ordr = OCmm.ExecuteReader
            ' An aggregate without GROUP BY returns one row, so sums over no matching rows arrive
            ' as NULL and go through cls공통.checknull with "D".
            If Ordr.HasRows Then
                Ordr.Read()
                매입금액 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("매입금액합계")), "D")
                매출금액 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("매출금액합계")), "D")
                외상매입차변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매입차변합계")), "D")
                외상매입대변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매입대변합계")), "D")
                외상매출차변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매출차변합계")), "D")
                외상매출대변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("외상매출대변합계")), "D")
                카드외상매출차변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("카드외상매출차변합계")), "D")
                카드외상매출대변 = cls공통.checknull(Ordr.GetValue(Ordr.GetOrdinal("카드외상매출대변합계")), "D")

            Else
                매입금액 = 0
                매출금액 = 0
                외상매입차변 = 0
                외상매입대변 = 0
                외상매출차변 = 0
                외상매출대변 = 0
                카드외상매출차변 = 0
                카드외상매출대변 = 0

            End If
            Ordr.Close()
            OCmm.Dispose()

        Catch Err As System.Exception
            retValue = False
            Call DatabaseManager.resetodbcCmd(OCmm, Ordr)
            Throw New System.Exception(Err.ToString())
        End Try

        ' Also runs after the explicit close and dispose above; the Catch block resets before
        ' rethrowing instead.
        Call DatabaseManager.resetodbcCmd(OCmm, Ordr)
        get현잔액집계 = retValue

    End Function


End Class
