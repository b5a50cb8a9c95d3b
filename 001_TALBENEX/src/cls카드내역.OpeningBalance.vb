' Rebuilds the opening-date rows of several ledger tables from card sale transactions, and reads
' one card's opening amounts back into the instance. 기초잔액집계 runs one transaction that does the
' following: it zeroes the card columns, sums the period's sales per customer and per card,
' upserts 거래처원장 and 계정원장 rows, and finally regenerates the 계정일계 total from 계정원장. Each card is tied
' to a 거래처마스터 record found or created by a name made from its card fields. get기초잔액 reads the
' single opening-date row of 카드내역 for one card and copies its amounts into 거래금액 and 입출금액.
Partial Public Class cls카드내역

    ''' <summary>
    ''' Returns the result of commitTrans on success. It returns False if checkDB도소매관리 stops a retry
    ''' after an ODBC error. It throws when ODBC errors keep failing or when any other error occurs.
    ''' All writes target the date in str날짜 with 자료종류 '1'.
    ''' </summary>
    Public Function 기초잔액집계(ByVal scrid As String) As Boolean
        Dim odbcDA As New System.Data.Odbc.OdbcDataAdapter
        Dim dsTmp As New DataSet
        기초잔액집계 = True
        Dim tryNum As Integer = 0


        Dim bRollback As Boolean = False
        Dim strSQL As String
        Dim dr As DataRow
        Dim Command1 As Odbc.OdbcCommand
        Dim dataReader1 As Odbc.OdbcDataReader

        ' str날짜 carries its own delimiters, so the statements below append it to SQL as is. The
        ' period bounds are instead wrapped in DATE_QT inline.
        Dim str날짜 As String = Common.g_작업환경.str날짜구분문자 & cls기준일자종류.기초 & DATE_QT
        ' The loop runs once on success and leaves through Exit Do. Only an OdbcException with
        ' tryNum still at 3 or below and a True checkDB도소매관리 result starts another pass.
        Do While True
            Try
                beginTrans()
                ' bRollback records that a transaction is open. The catch blocks and the final
                ' guard use it so they roll back only an open transaction.
                bRollback = True
                setodbcCmd(Command1, dataReader1)


                Dim i As Integer

                ' Every customer row for the date is reset first. Customers with no sales in the
                ' period then end with 0 instead of a stale figure, because the loop below only
                ' touches customers that appear in the sum.
                strSQL = "UPDATE " + cls거래처원장.TBLNAME_거래처원장 & _
                        " SET 카드외상매출차변=0,카드외상매출대변=0" & _
                        " WHERE 거래일자=" & str날짜 & _
                        " AND 자료종류='" & "1" & "'"
                Command1.CommandText = strSQL
                Command1.ExecuteNonQuery()

                '거래처별잔액집계
                strSQL = " SELECT 거래처코드,SUM(거래금액) AS 거래금액합계 FROM " + TBLNAME_카드내역 & _
                    " WHERE 거래일자 >=" & DATE_QT & cls기준일자종류.전기12월 & DATE_QT & _
                    " AND 거래일자 <=" & DATE_QT & cls기준일자종류.현재 & DATE_QT & _
                    " AND 자료종류 = '" & "1" & "'" & _
                    " AND 카드구분='" & cls카드구분.판매 & "'" & _
                    " AND 카드거래종류='" & cls카드거래종류.거래 & "'" & _
                    " AND 폐기여부='N'" & _
                    " GROUP BY 거래처코드"
                Command1.CommandText = strSQL
                odbcDA.SelectCommand = Command1
                ' Clear empties the rows of every table in dsTmp. Table "1" is therefore refilled
                ' with only this query's result.
                dsTmp.Clear()
                odbcDA.Fill(dsTmp, "1")

                ' Example: customer C1 has two qualifying sales of 100 and 250. The group gives
                ' 거래금액합계 350, so C1's opening row ends with 카드외상매출차변=350.
                For i = 0 To dsTmp.Tables("1").Rows.Count - 1
                    dr = dsTmp.Tables("1").Rows(i)

                    strSQL = "SELECT 카드외상매출차변 FROM " + cls거래처원장.TBLNAME_거래처원장 & _
                            " WHERE " & _
                            "     거래처코드='" & checknull(dr("거래처코드"), "S") & "'" & _
                            " AND 자료종류='" & "1" & "'" & _
                            " AND 거래일자=" & str날짜
                    Command1.CommandText = strSQL
                    odbcDA.SelectCommand = Command1

                    ' Table "2" does not exist before the first Fill. After that it must be
                    ' cleared, or Fill would add to the previous customer's rows and the existence
                    ' test would go wrong.
                    If Not dsTmp.Tables("2") Is Nothing Then
                        dsTmp.Tables("2").Clear()
                    End If

                    odbcDA.Fill(dsTmp, "2")

                    ' This is an upsert on the customer's opening row. A new row gets 0 in every
                    ' amount column except 카드외상매출차변.
                    If dsTmp.Tables("2").Rows.Count > 0 Then
                        strSQL = "UPDATE " & cls거래처원장.TBLNAME_거래처원장 & _
                                " SET 카드외상매출차변=" & checknull(dr("거래금액합계"), "D") & _
                                " WHERE " & _
                                "   거래처코드='" & checknull(dr("거래처코드"), "S") & "'" & _
                                " AND 거래일자=" & str날짜 & _
                                " AND 자료종류='" & "1" & "'"
                    Else
                        strSQL = "INSERT INTO " + cls거래처원장.TBLNAME_거래처원장 & _
                                "(거래일자,자료종류,거래처코드" & _
                                ", 매입금액, 매출금액, 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변" & _
                                ", 카드외상매출차변, 카드외상매출대변)" & _
                                "VALUES(" & _
                                str날짜 & _
                                ",'" & "1" & "'" & _
                                ",'" & checknull(dr("거래처코드"), "S") & "'" & _
                                ", 0, 0, 0, 0, 0, 0" & _
                                "," & checknull(dr("거래금액합계"), "D") & _
                                ", 0" & _
                                ")"
                    End If
                    Command1.CommandText = strSQL
                    Command1.ExecuteNonQuery()
                Next

                '미결금은 판매만 관리한다.
                strSQL = " SELECT 카드구분,카드번호,카드명 FROM " + cls신용카드.TBLNAME_신용카드 & _
                        " WHERE 카드구분='" & cls카드구분.판매 & "'"
                Command1.CommandText = strSQL
                odbcDA.SelectCommand = Command1
                dsTmp.Clear()
                odbcDA.Fill(dsTmp, "1")

                ' A single 거래처마스터 instance is reused for every card in both loops below.
                Dim a거래처마스터 As New cls거래처마스터("")
                For i = 0 To dsTmp.Tables("1").Rows.Count - 1
                    dr = dsTmp.Tables("1").Rows(i)
                    ' 거래처코드 is cleared for each card. Because of this, the code used in the
                    ' statements below comes from the lookup or the add call for this card and not
                    ' from the previous pass.
                    a거래처마스터.거래처코드 = ""
                    ' The name is the plain concatenation 카드구분 & 카드번호 & 카드명. For example, "A",
                    ' "0001" and "Main" give "A0001Main". The second loop builds the same name, so
                    ' both loops reach the same record.
                    a거래처마스터.거래처명 = checknull(dr("카드구분"), "S") & checknull(dr("카드번호"), "S") & checknull(dr("카드명"), "S")
                    If a거래처마스터.exist거래처명(a거래처마스터.거래처명) = False Then
                        a거래처마스터.write거래처마스터레코드(a거래처마스터, cls작업종류.추가, False)
                    End If
                    ' This deletes the card's 미수금 rows for the date in both ledgers. Cards with no
                    ' sales in the period then keep no opening receivable. Cards with sales get
                    ' new rows in the next loop.
                    strSQL = "DELETE FROM " + cls거래처원장.TBLNAME_거래처원장 & _
                                " WHERE " & _
                                "     거래처코드='" & a거래처마스터.거래처코드 & "'" & _
                                " AND 자료종류='" & "1" & "'" & _
                                " AND 거래일자=" & str날짜 & _
                                " AND 계정코드='" & cls계정코드.미수금 & "'"
                    Command1.CommandText = strSQL
                    Command1.ExecuteNonQuery()
                    strSQL = "DELETE FROM " + cls계정원장.TBLNAME_계정원장 & _
                                " WHERE 거래일자=" & str날짜 & _
                                " AND 자료종류='" & "1" & "'" & _
                                " AND 계정코드='" & cls계정코드.미수금 & "'" & _
                                " AND 거래처코드='" & a거래처마스터.거래처코드 & "'"
                    Command1.CommandText = strSQL
                    Command1.ExecuteNonQuery()
                Next

                '계정집계
                strSQL = " SELECT A.카드구분,A.카드번호,B.카드명,SUM(A.거래금액) AS 거래금액합계 FROM " + TBLNAME_카드내역 & " A " & _
                    " LEFT JOIN " + cls신용카드.TBLNAME_신용카드 & " B ON A.카드구분=B.카드구분 AND A.카드번호=B.카드번호" & _
                    " WHERE A.거래일자 >=" & DATE_QT & cls기준일자종류.전기12월 & DATE_QT & _
                    " AND A.거래일자 <=" & DATE_QT & cls기준일자종류.현재 & DATE_QT & _
                    " AND A.자료종류 = '" & "1" & "'" & _
                    " AND A.카드구분='" & cls카드구분.판매 & "'" & _
                    " AND A.카드거래종류='" & cls카드거래종류.거래 & "'" & _
                    " AND A.폐기여부='N'" & _
                    " GROUP BY A.카드구분,A.카드번호,B.카드명"
                Command1.CommandText = strSQL
                odbcDA.SelectCommand = Command1
                dsTmp.Clear()
                odbcDA.Fill(dsTmp, "1")

                For i = 0 To dsTmp.Tables("1").Rows.Count - 1
                    dr = dsTmp.Tables("1").Rows(i)
                    a거래처마스터.거래처코드 = ""
                    a거래처마스터.거래처명 = checknull(dr("카드구분"), "S") & checknull(dr("카드번호"), "S") & checknull(dr("카드명"), "S")
                    If a거래처마스터.exist거래처명(a거래처마스터.거래처명) = False Then
                        a거래처마스터.write거래처마스터레코드(a거래처마스터, cls작업종류.추가, False)
                    End If
                    strSQL = "SELECT 매입금액 FROM " & cls거래처원장.TBLNAME_거래처원장 & _
                        " WHERE " & _
                        "     거래처코드='" & a거래처마스터.거래처코드 & "'" & _
                        " AND 자료종류='" & "1" & "'" & _
                        " AND 거래일자=" & str날짜 & _
                        " AND 계정코드='" & cls계정코드.미수금 & "'"
                    Command1.CommandText = strSQL
                    odbcDA.SelectCommand = Command1

                    If Not dsTmp.Tables("2") Is Nothing Then
                        dsTmp.Tables("2").Clear()
                    End If

                    odbcDA.Fill(dsTmp, "2")

                    ' If a 미수금 row exists, both 매입금액 and 카드외상매출차변 take the card's sum. Otherwise a
                    ' row is inserted with the same sum in those two columns and 0 elsewhere.
                    If dsTmp.Tables("2").Rows.Count > 0 Then
                        strSQL = "UPDATE " & cls거래처원장.TBLNAME_거래처원장 & _
                                " SET 매입금액=" & checknull(dr("거래금액합계"), "D") & _
                                " , 카드외상매출차변=" & checknull(dr("거래금액합계"), "D") & _
                                " WHERE " & _
                                "   거래처코드='" & a거래처마스터.거래처코드 & "'" & _
                                " AND 거래일자=" & str날짜 & _
                                " AND 자료종류='" & "1" & "'" & _
                                " AND 계정코드='" & cls계정코드.미수금 & "'"
                    Else
                        strSQL = "INSERT INTO " + cls거래처원장.TBLNAME_거래처원장 & _
                                "(거래일자,자료종류,거래처코드" & _
                                ", 계정코드" & _
                                ", 매입금액, 매출금액" & _
                                ", 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변" & _
                                ", 카드외상매출차변, 카드외상매출대변)" & _
                                "VALUES(" & _
                                str날짜 & _
                                ",'" & "1" & "'" & _
                                ",'" & a거래처마스터.거래처코드 & "'" & _
                                ",'" & cls계정코드.미수금 & "'" & _
                                ", " & checknull(dr("거래금액합계"), "D") & _
                                ", 0" & _
                                ", 0, 0, 0, 0" & _
                                ", " & checknull(dr("거래금액합계"), "D") & _
                                ", 0" & _
                                ")"
                    End If

                    Command1.CommandText = strSQL
                    Command1.ExecuteNonQuery()

                    ' The 계정원장 upsert checks and updates only rows with 폐기여부='N'. An inserted row
                    ' gets the sum as 차변금액, 0 as 대변금액 and 'N'.
                    strSQL = "SELECT 차변금액 FROM " & cls계정원장.TBLNAME_계정원장 & _
                            " WHERE 거래일자=" & str날짜 & _
                            " AND 자료종류='" & "1" & "'" & _
                            " AND 거래처코드='" & a거래처마스터.거래처코드 & "'" & _
                            " AND 계정코드='" & cls계정코드.미수금 & "'" & _
                            " AND 폐기여부='N'"
                    Command1.CommandText = strSQL
                    odbcDA.SelectCommand = Command1
                    If Not dsTmp.Tables("2") Is Nothing Then
                        dsTmp.Tables("2").Clear()
                    End If

                    odbcDA.Fill(dsTmp, "2")

                    If dsTmp.Tables("2").Rows.Count > 0 Then
                        strSQL = "UPDATE " & cls계정원장.TBLNAME_계정원장 & _
                                " SET 차변금액=" & checknull(dr("거래금액합계"), "D") & _
                                " WHERE 거래일자=" & str날짜 & _
                                " AND 자료종류='" & "1" & "'" & _
                                " AND 거래처코드='" & a거래처마스터.거래처코드 & "'" & _
                                " AND 계정코드='" & cls계정코드.미수금 & "'" & _
                                " AND 폐기여부='N'"
                    Else
                        strSQL = "INSERT INTO " + cls계정원장.TBLNAME_계정원장 & _
                                "(거래일자,자료종류,거래처코드,계정코드" & _
                                ", 차변금액, 대변금액, 폐기여부)" & _
                                "VALUES(" & _
                                str날짜 & _
                                ",'" & "1" & "'" & _
                                ",'" & a거래처마스터.거래처코드 & "'" & _
                                ",'" & cls계정코드.미수금 & "'" & _
                                "," & checknull(dr("거래금액합계"), "D") & _
                                ",0" & _
                                ",'N')"
                    End If
                    Command1.CommandText = strSQL
                    Command1.ExecuteNonQuery()
                Next

                ' The 미수금 daily total for the date is removed and then rebuilt from 계정원장. It
                ' therefore reflects the rows written above.
                strSQL = "DELETE FROM " + cls계정일계.TBLNAME_계정일계 & _
                    " WHERE 계정코드='" & cls계정코드.미수금 & "'" & _
                    " AND 거래일자=" & str날짜 & _
                    " AND 자료종류='" & "1" & "'"
                Command1.CommandText = strSQL
                Command1.ExecuteNonQuery()

                ' Example: non-discarded 미수금 rows with debits 350 and 120 and credits 0 produce
                ' 차변금액 470, 대변금액 0 and 잔액 470.
                strSQL = "INSERT INTO " + cls계정일계.TBLNAME_계정일계 & _
                        " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)" & _
                        " SELECT '" & cls계정코드.미수금 & "' AS 계정코드," & str날짜 & " AS 거래일자,'" & "1" & "' AS 자료종류" & _
                        ", SUM(차변금액) AS 차변금액, SUM(대변금액) AS 대변금액, SUM(차변금액-대변금액) AS 잔액" & _
                        " FROM " & cls계정원장.TBLNAME_계정원장 & _
                        " WHERE 거래일자=" & str날짜 & _
                        " AND 자료종류='" & "1" & "'" & _
                        " AND 계정코드='" & cls계정코드.미수금 & "'" & _
                        " AND 폐기여부='N'"
                ' MySQL gets an explicit GROUP BY on the three constant columns. Other engines run
                ' the plain aggregate, which in standard SQL yields one row even when no ledger
                ' rows match.
                If g_작업환경.isDB_MYSQL Then strSQL = strSQL & " GROUP BY 계정코드,거래일자,자료종류"
                Command1.CommandText = strSQL
                Command1.ExecuteNonQuery()
                ' The commit result becomes the method's return value. Clearing bRollback
                ' afterwards stops any later rollback.
                If bRollback Then
                    기초잔액집계 = commitTrans()
                    bRollback = False
                End If

            Catch odbcExp As Odbc.OdbcException
                ' On an ODBC error the transaction is rolled back and counted. The fourth failure
                ' raises a wrapped exception. Before that, checkDB도소매관리(scrid) decides between
                ' retrying with the result reset to True and leaving the loop with False.
                resetodbcCmd(Command1, dataReader1)
                기초잔액집계 = False
                If bRollback Then rollbackTrans()
                bRollback = False
                tryNum = tryNum + 1
                If tryNum > 3 Then
                    Throw New Exception("네트웍 관련 또는 DB 관련 오류가 발생되었습니다." + vbNewLine + "잠시후에 다시 시도하여 주십시오." + vbNewLine + odbcExp.ToString)
                Else
                    If checkDB도소매관리(scrid) = False Then
                        Exit Do
                    Else
                        기초잔액집계 = True
                        Continue Do
                    End If
                End If
            Catch ex As Exception
                기초잔액집계 = False
                ' Non-ODBC errors are not retried. They are rolled back and rethrown with the
                ' original text appended.
                resetodbcCmd(Command1, dataReader1)
                If bRollback Then rollbackTrans()
                bRollback = False
                Throw New Exception("일반 오류가 발생되었습니다." + vbNewLine + ex.ToString)
            End Try
            Exit Do
        Loop
        ' The command is released on every path that returns normally. The rollback here only runs
        ' if a transaction is still marked open with a False result.
        resetodbcCmd(Command1, dataReader1)
        If bRollback And Not 기초잔액집계 Then rollbackTrans()
    End Function

    Public Function get기초잔액() As Boolean
        ' Uses the instance's own 카드구분 and 카드번호 as the key.
        Return get기초잔액(카드구분, 카드번호)
    End Function
    ''' <summary>
    ''' Loads the opening-date, 자료종류 '1', 거래 row of 카드내역 for the given card into 거래금액 and 입출금액. Both
    ''' are set to 0 when no row exists. It returns True, and on failure it releases the command and
    ''' throws.
    ''' </summary>
    Public Function get기초잔액(ByVal str카드구분 As String, ByVal str카드번호 As String) As Boolean
        get기초잔액 = True
        Dim Command1 As Odbc.OdbcCommand
        Dim dataReader1 As Odbc.OdbcDataReader
        Try
            setodbcCmd(Command1, dataReader1)

            Command1.CommandText = "select * from " + TBLNAME_카드내역 + _
                " where 카드구분=?" & _
                " and 카드번호=?" & _
                " and 거래일자=" & DATE_QT & cls기준일자종류.기초 & DATE_QT & _
                " AND 자료종류='" & "1" & "'" & _
                " AND 카드거래종류='" & cls카드거래종류.거래 & "'"
            ' ODBC binds ? markers by position, so the two values must be added in the same order
            ' as the markers. The names are labels only. Nothing arguments are sent as empty
            ' strings.
            Command1.Parameters.Clear()
            Command1.Parameters.AddWithValue("@카드구분", If(str카드구분, ""))
            Command1.Parameters.AddWithValue("@카드번호", If(str카드번호, ""))
            dataReader1 = Command1.ExecuteReader()
            ' The parameters are cleared after execution so the shared command does not carry them
            ' into the next statement.
            Command1.Parameters.Clear()
            If dataReader1.HasRows Then
                ' Only the first matching row is read. Any further rows for the same card and date
                ' are ignored.
                dataReader1.Read()
                거래금액 = CDbl(checknull(dataReader1.GetValue(dataReader1.GetOrdinal("거래금액")), "D"))
                입출금액 = CDbl(checknull(dataReader1.GetValue(dataReader1.GetOrdinal("입출금액")), "D"))
            Else
                거래금액 = 0
                입출금액 = 0
            End If
            dataReader1.Close()
        Catch ex As Exception
            get기초잔액 = False
            resetodbcCmd(Command1, dataReader1)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(Command1, dataReader1)
    End Function


End Class
