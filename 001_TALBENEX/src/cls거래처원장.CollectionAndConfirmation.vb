' Adds credit-collection figures and a per-day balance confirmation mark to the customer ledger
' class. get수금예정액 runs two sums over the ledger joined to the credit-limit table and fills a
' cls수금예정액. That object's get수금예정액 turns the balance and the later payments into an expected
' collection. write잔액확인여부 and get잔액확인여부 share one record pair per customer and date: a voucher of
' type 외상잔액확인 holding the remark texts, and a ledger row of the confirmation data kind whose 계정코드
' column holds the flag. The file also holds a column enum, ledger search conditions and freight
' payer codes.
Imports System.Data.Odbc

Partial Public Class cls거래처원장

    ''' <summary>
    ''' Fills the caller's 수금예정액, which must be an existing instance, and returns True. Errors are
    ''' reset and rethrown as a wrapped exception.
    ''' </summary>
    Public Function get수금예정액(ByVal str거래처코드 As String, ByVal dt기준일자 As Date, ByVal n여신한도일수 As Int32, ByRef 수금예정액 As cls수금예정액) As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String

        Dim dt과거기준일자 As New Date
        ' January 1 of 기준일자's year. The balance query counts only rows from this day on, so
        ' earlier years never enter the balance.
        Dim str과거기준년초 As String = DatabaseManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DatabaseManager.DATE_QT

        Dim n여신기준일외상잔액 As Double
        Dim n입금액 As Double

        Dim str여신시점일자 As String = ""
        Dim str여신시점일자_dbtype As String

        Dim strDelimit As String = DatabaseManager.DATE_QT
        Dim ts여신한도일수 As New TimeSpan(n여신한도일수, 0, 0, 0)

        ' A single cutoff built from the fallback day count only. Only the WHERE clause of the
        ' payment query uses it.
        dt과거기준일자 = dt기준일자.Subtract(ts여신한도일수)
        str여신시점일자 = strDelimit & dt과거기준일자.ToShortDateString & DatabaseManager.DATE_QT
        Try
            수금예정액.외상잔액 = 0
            수금예정액.입금액 = 0

            DatabaseManager.setodbcCmd(cmd, dr)

            ' The cutoff is worked out per row in SQL. It uses the customer's 여신일수, or n여신한도일수
            ' when that is 0, NULL, or missing because the LEFT JOIN found no credit row. Example:
            ' with base day D and 여신일수 45, the cutoff is D−45; with 여신일수 0 and a fallback of 30,
            ' it is D−30.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    str여신시점일자_dbtype = "subdate(" & strDelimit & _
                                             dt기준일자.ToShortDateString & strDelimit
                    str여신시점일자_dbtype = str여신시점일자_dbtype & _
                                             ",  case when b.여신일수 = 0 or b.여신일수 is null then" & _
                                             " " & n여신한도일수 & _
                                             " else b.여신일수 end )"
                Case Else
                    str여신시점일자_dbtype = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then" & _
                                             " " & "-" & n여신한도일수 & _
                                             " else -b.여신일수 end" & _
                                             ", " & strDelimit & dt기준일자.ToShortDateString & strDelimit & ")"
            End Select

            '-------------------------------------------------
            '당해년 외상매출금 잔액 산출
            '-------------------------------------------------
            strSQL = ""

            strSQL = strSQL & "select "
            ' Only rows on or before the cutoff count toward the balance, and later rows add 0.
            ' Example: sales debit 1000, sales credit 200 and purchase credit 300 give
            ' (1000−200)−(300−0) = 500.
            strSQL = strSQL & " sum(case when a.거래일자 <= " & str여신시점일자_dbtype _
                & " then " _
                & " (a.외상매출차변-a.외상매출대변)" _
                & "-" _
                & "(a.외상매입대변-a.외상매입차변)" _
                & " else 0 end) as 여신기준일외상잔액"

            strSQL = strSQL & " from " & TBLNAME_거래처원장 & " a"

            strSQL = strSQL & " left join " & _
                    cls거래처여신한도.TBLNAME_거래처여신한도 & _
                    " b on a.거래처코드=b.거래처코드"

            strSQL = strSQL & " where "
            strSQL = strSQL & "     a.거래처코드=?"

            ' 자료종류 is compared as text, so any kind sorting at or below '1' is included.
            strSQL = strSQL & " and a.자료종류 <= '1'"
            strSQL = strSQL & " and a.거래일자 >= " & str과거기준년초
            strSQL = strSQL & " and a.거래일자 <= " & strDelimit & dt기준일자.ToShortDateString & strDelimit
            strSQL = strSQL & " and a.폐기여부 = 'N'"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            dr = cmd.ExecuteReader()


            If dr.HasRows Then
                dr.Read()
                ' An aggregate query returns one row even when nothing matches. Its NULL sum goes
                ' through checknull.
                n여신기준일외상잔액 = CDbl(cls공통.checknull(dr("여신기준일외상잔액"), "D"))
            End If
            dr.Close()


            ' Rebuilds the same per-row cutoff expression for the payment query.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    str여신시점일자_dbtype = "subdate(" & strDelimit & _
                                             dt기준일자.ToShortDateString & strDelimit
                    str여신시점일자_dbtype = str여신시점일자_dbtype & _
                                             ", case when b.여신일수 = 0 or b.여신일수 is null then" & _
                                             " " & n여신한도일수 & _
                                             " else b.여신일수 end)"
                Case Else
                    str여신시점일자_dbtype = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then" & _
                                             " " & "-" & n여신한도일수 & _
                                             " else -b.여신일수 end" & _
                                             ", " & strDelimit & dt기준일자.ToShortDateString & strDelimit & ")"
            End Select

            strSQL = ""
            strSQL = strSQL & "select "
            ' The signs are the reverse of the balance sum, so money received (sales credit) and
            ' purchase debits count as positive payments. Example: a sales credit of 300 adds 300.
            strSQL = strSQL & " sum(case when a.거래일자 > " & str여신시점일자_dbtype _
                & " then " _
                & " (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변)" _
                & " else 0 end) as 여신기준일입금액"

            strSQL = strSQL & " from " & TBLNAME_거래처원장 & " a"

            strSQL = strSQL & " left join " & _
                        cls거래처여신한도.TBLNAME_거래처여신한도 & _
                        " b on a.거래처코드=b.거래처코드"

            strSQL = strSQL & " where "
            strSQL = strSQL & "     a.거래처코드=?"

            ' Only data kind '0' rows of the deposit or withdrawal voucher types are counted.
            strSQL = strSQL & " and a.자료종류='0'"
            ' The WHERE uses the fallback cutoff, while the CASE uses the per-customer cutoff, so
            ' a row counts only when it lies after both. Example: with 여신일수 60 and a fallback of
            ' 30, only the last 30 days count.
            strSQL = strSQL & " and a.거래일자 > " & str여신시점일자
            strSQL = strSQL & " and a.거래일자 <= " & strDelimit & dt기준일자.ToShortDateString & strDelimit
            strSQL = strSQL & " and (a.전표종류='" & cls전표종류.입금 & "'" _
                          & " or a.전표종류='" & cls전표종류.출금 & "')"
            strSQL = strSQL & " and a.폐기여부='N'"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            dr = cmd.ExecuteReader()


            If dr.HasRows Then
                dr.Read()
                n입금액 = CDbl(cls공통.checknull(dr("여신기준일입금액"), "D"))
            End If
            dr.Close()

            'Return value assignment
            수금예정액.외상잔액 = n여신기준일외상잔액
            수금예정액.입금액 = n입금액

            ret = True
        Catch e As Exception
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(e.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Writes or clears the balance confirmation for one customer and date inside one transaction.
    ''' "N" deletes any existing voucher and ledger row. Any other value creates or updates them,
    ''' keeping 적요 and 비고 on the voucher and the flag in the ledger row's 계정코드.
    ''' </summary>
    Public Function write잔액확인여부(ByVal str거래처코드 As String, _
                                       ByVal dt거래일자 As Date, _
                                       ByVal str확인여부 As String, _
                                       ByVal str적요 As String, _
                                       ByVal str비고 As String) As Boolean
        Dim ret As Boolean = True
        Dim scmd As OdbcCommand
        Dim dr As OdbcDataReader

        Dim b_transaction As Boolean = False

        Dim is_inserting As Boolean = True
        Dim strSQL As String

        Dim o전표 As New cls전표("")

        Try
            ' Checks the query gate with an empty screen id; a refusal throws instead of showing a
            ' message.
            If DatabaseManager.g_canDoQuery("") = False Then
                Throw New Exception("네트워크 또는 DB관련 오류가 발생되었습니다." & vbNewLine _
                                   & "잠시 후에 다시 시도하여주십시오." & vbNewLine)
            End If

            DatabaseManager.beginTrans()
            b_transaction = True

            DatabaseManager.setodbcCmd(scmd, dr)

            is_inserting = True

            ' Finds the confirmation voucher for this date and customer. Its 전표번호 is reused by the
            ' delete, the update and the ledger insert.
            strSQL = "SELECT 전표번호 FROM " & cls전표.TBLNAME_전표
            strSQL &= " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            strSQL &= " AND 전표종류='" & cls전표종류.외상잔액확인 & "'"
            strSQL &= " AND 거래처코드=?"
            scmd.CommandText = strSQL
            scmd.Parameters.Clear()
            scmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            dr = scmd.ExecuteReader()
            If dr.HasRows Then
                is_inserting = False
                dr.Read()

                o전표.전표번호 = cls공통.checknull(dr("전표번호"), "N")
            End If
            dr.Close()

            If str확인여부 = "N" Then
                If is_inserting = False Then
                    '기존자료삭제
                    strSQL = "DELETE FROM " & cls전표.TBLNAME_전표
                    strSQL &= " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자, True)
                    strSQL &= " AND 전표번호=" & o전표.전표번호
                    scmd.CommandText = strSQL
                    scmd.Parameters.Clear()
                    scmd.ExecuteNonQuery()
                    strSQL = "DELETE FROM " & TBLNAME_거래처원장
                    strSQL &= " WHERE 자료종류=" & cls자료종류.get잔액확인여부
                    strSQL &= " AND 거래일자=" & cls공통.getStrDate(dt거래일자, True)
                    strSQL &= " AND 거래처코드=?"
                    scmd.CommandText = strSQL
                    scmd.Parameters.Clear()
                    scmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
                    scmd.ExecuteNonQuery()
                End If

                If b_transaction Then
                    DatabaseManager.commitTrans()
                    b_transaction = False
                End If
                ' Leaves the Try after committing. b_transaction is already False, so the rollback
                ' after End Try is skipped and the method returns True. When no voucher existed,
                ' nothing was deleted.
                Exit Try
            End If


            If is_inserting Then
                o전표.거래일자 = dt거래일자
                o전표.전표번호 = 0
                o전표.전표종류 = cls전표종류.외상잔액확인
                o전표.거래처코드 = str거래처코드
                o전표.적요 = str적요
                o전표.비고 = str비고

                ' A new voucher starts with 전표번호 0. The ledger insert below takes o전표.전표번호 as it
                ' stands after this call.
                ret = o전표.write전표레코드(scrid, o전표, DatabaseManager.cls작업종류.추가)

                If ret = False Then
                    ' Leaves without committing while b_transaction is still True. The code after
                    ' End Try then rolls back, and the method returns False.
                    Exit Try
                End If
            Else
                strSQL = "UPDATE " & cls전표.TBLNAME_전표
                strSQL &= " SET 적요=?"
                strSQL &= ", 비고=?"
                strSQL &= ", 최종수정일자=" & cls공통.getStrDateFull(Date.Now, True)
                strSQL &= ", 최종수정자=?"
                strSQL &= " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자, True)
                strSQL &= " AND 전표번호=" & o전표.전표번호
                scmd.CommandText = strSQL
                scmd.Parameters.Clear()
                scmd.Parameters.AddWithValue("적요", If(str적요, ""))
                scmd.Parameters.AddWithValue("비고", If(str비고, ""))
                scmd.Parameters.AddWithValue("최종수정자", If(g_작업환경.작업자명, ""))
                scmd.ExecuteNonQuery()
            End If

            is_inserting = True

            ' A second existence check, this time on the ledger row keyed by confirmation kind,
            ' date and customer.
            strSQL = "SELECT ID FROM " & TBLNAME_거래처원장
            strSQL &= " WHERE 자료종류=" & cls자료종류.get잔액확인여부
            strSQL &= " AND 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            strSQL &= " AND 거래처코드=?"

            scmd.CommandText = strSQL
            scmd.Parameters.Clear()
            scmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            dr = scmd.ExecuteReader()

            If dr.HasRows Then
                is_inserting = False
            End If
            dr.Close()

            If is_inserting Then
                strSQL = "INSERT INTO " & TBLNAME_거래처원장
                strSQL &= " ("
                strSQL &= "    거래일자, 전표번호, 자료종류, 거래처코드, 계정코드"
                strSQL &= " )"
                strSQL &= " VALUES ("
                strSQL &= " " & cls공통.getStrDate(dt거래일자, True)
                strSQL &= "," & o전표.전표번호
                strSQL &= "," & cls자료종류.get잔액확인여부
                strSQL &= ",?"
                strSQL &= ",?"
                strSQL &= ")"

                scmd.CommandText = strSQL
                scmd.Parameters.Clear()
                scmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
                ' The confirmation flag is stored in the 계정코드 column of the ledger row.
                scmd.Parameters.AddWithValue("계정코드", If(str확인여부, ""))
                scmd.ExecuteNonQuery()
            Else
                strSQL = "UPDATE " & TBLNAME_거래처원장
                strSQL &= " SET 계정코드=?"
                strSQL &= " WHERE "
                strSQL &= " 자료종류=" & cls자료종류.get잔액확인여부
                strSQL &= " AND 거래일자=" & cls공통.getStrDate(dt거래일자, True)
                strSQL &= " AND 거래처코드=?"

                scmd.CommandText = strSQL
                scmd.Parameters.Clear()
                scmd.Parameters.AddWithValue("계정코드", If(str확인여부, ""))
                scmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
                scmd.ExecuteNonQuery()
            End If

            If b_transaction Then
                DatabaseManager.commitTrans()
                b_transaction = False
            End If
        Catch e As Exception
            ret = False
            DatabaseManager.resetodbcCmd(scmd, dr)
            If b_transaction Then
                DatabaseManager.rollbackTrans()
            End If
            b_transaction = False
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(scmd, dr)
        ' A transaction is still open here only after the failed write전표레코드 path.
        If b_transaction Then
            DatabaseManager.rollbackTrans()
        End If
        b_transaction = False

        Return ret
    End Function

    ''' <summary>
    ''' Returns the 계정코드 flag of the confirmation ledger row for this customer and date, or "" when
    ''' there is none. 적요 and 비고 come back through ByRef and stay unchanged when no row matches.
    ''' </summary>
    Public Function get잔액확인여부(ByVal str거래처코드 As String,
                                     ByVal dt거래일자 As Date,
                                     ByRef str적요 As String,
                                     ByRef str비고 As String) As String

        Dim ret As Boolean = True
        Dim scmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSQL As String

        Dim ret계정코드 As String = ""

        Try
            If DatabaseManager.g_canDoQuery("") = False Then
                Throw New Exception("네트워크 또는 DB관련 오류가 발생되었습니다." & vbNewLine _
                                   & "잠시 후에 다시 시도하여주십시오." & vbNewLine)
            End If

            DatabaseManager.setodbcCmd(scmd, dr)

            strSQL = "SELECT 원장.*, 전표.적요, 전표.비고 FROM "

            strSQL &= "(SELECT 거래일자, 전표번호, 계정코드 FROM " & TBLNAME_거래처원장
            strSQL &= " WHERE "
            strSQL &= " 자료종류=" & cls자료종류.get잔액확인여부
            strSQL &= " AND 거래일자=" & cls공통.getStrDate(dt거래일자, True)
            strSQL &= " AND 거래처코드=?"
            strSQL &= ") 원장"

            ' The LEFT JOIN keeps the ledger row even when no voucher matches. The missing 적요 and
            ' 비고 then pass through checknull.
            strSQL &= " LEFT JOIN " & cls전표.TBLNAME_전표 & " 전표"
            strSQL &= "    ON 원장.거래일자=전표.거래일자"
            strSQL &= "        AND 원장.전표번호=전표.전표번호"

            scmd.CommandText = strSQL
            scmd.Parameters.Clear()
            scmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))

            dr = scmd.ExecuteReader()

            ' Only the first matching row is read.
            If dr.Read Then
                ret계정코드 = cls공통.checknull(dr("계정코드"), "S")
                str적요 = cls공통.checknull(dr("적요"), "S")
                str비고 = cls공통.checknull(dr("비고"), "S")
            End If
            dr.Close()
        Catch e As Exception
            ret = False
            DatabaseManager.resetodbcCmd(scmd, dr)
            Throw New Exception(e.ToString)
        End Try

        DatabaseManager.resetodbcCmd(scmd, dr)

        If ret = False Then
            ret계정코드 = ""
        End If

        Return ret계정코드
    End Function

    ''' <summary>
    ''' Column positions for a combined receivable list. COUNT comes after 26 members, so its value
    ''' is 26.
    ''' </summary>
    Public Enum COL_LIST_외상잔액_통합
        사업장
        고객담당자
        거래처명
        상호
        사업자번호
        거래처코드
        대표자명
        대표자긴급전화
        긴급전화
        담당자명
        담당자긴급전화
        기초외상매출잔액
        기초카드외상매출잔액
        기초외상매입잔액
        기초외상잔액
        외상매출잔액
        카드외상매출잔액
        외상매입잔액
        외상잔액
        수금예정액
        여신한도액
        여신일수
        잔액확인일자
        적요
        주소
        사업장코드
        COUNT
    End Enum
End Class

''' <summary>
''' Holds the two sums from cls거래처원장.get수금예정액 and derives the expected collection from them.
''' </summary>
Public Class cls수금예정액
    Public scrid As String
    Public 외상잔액 As Double
    Public 입금액 As Double

    Public Sub New(Optional ByVal a_scrid As String = "")
        scrid = a_scrid
        Me.initData()
    End Sub

    Public Sub initData()
        외상잔액 = 0
        입금액 = 0
    End Sub

    ''' <summary>
    ''' Returns 외상잔액 − 입금액 only when the result has the balance's sign and is no larger in size;
    ''' otherwise it returns 0. Example: 100 − 30 = 70 is kept; 100 − (−50) = 150 exceeds 100 and
    ''' becomes 0; −100 − (−30) = −70 is kept.
    ''' </summary>
    Public Function get수금예정액() As Double
        Dim n수금예정액 As Double
        Dim n외상잔액 As Double = 외상잔액
        Dim n입금액 As Double = 입금액

        n수금예정액 = n외상잔액 - n입금액

        '외상잔액이 (-)인데 수금예정액이 (+)인 경우는 없다.
        '외상잔액이 0인데 수금예정액이 (-) 또는 (+)인 경우는 없다.
        '외상잔액이 (+)인데 수금예정액이 (-)인 경우는 없다.
        '외상잔액이 (+)이고 수금예정액과 (+)일때,
        '  수금예정액은 외상잔액보다 클수가 없다.
        '외상잔액이 (-)이고 수금예정액과 (-)일때,
        '  수금예정액은 외상잔액보다 작을 수 없다.

        If n외상잔액 < 0 And n수금예정액 > 0 Then
            n수금예정액 = 0
        End If

        If n외상잔액 > 0 And n수금예정액 < 0 Then
            n수금예정액 = 0
        End If

        ' A zero balance always yields 0, whatever the payments were.
        If n외상잔액 = 0 Then
            n수금예정액 = 0
        End If

        If n외상잔액 > 0 And n외상잔액 < n수금예정액 Then
            n수금예정액 = 0
        End If

        If n외상잔액 < 0 And n외상잔액 > n수금예정액 Then
            n수금예정액 = 0
        End If

        get수금예정액 = n수금예정액
    End Function
End Class

''' <summary>
''' Search filters plus running results for a ledger query.
''' </summary>
Public Class cls거래처원장검색조건
    '키조건
    Public 거래처코드 As String

    '부가조건
    Public 시작일자 As Date
    Public 종료일자 As Date
    Public 전표종류 As String
    Public 검색어 As String
    Public b품목포함 As Boolean
    Public b제조사포함 As Boolean
    Public b잔액분리인쇄 As Boolean
    Public b비고포함 As Boolean
    Public b일계표시 As Boolean
    Public b월계표시 As Boolean
    Public b카드매출입금표시 As Boolean
    Public bAS내역포함 As Boolean


    Public 자료개수 As Integer
    Public 누계 As New cls누계금액

    Public Sub New()
        init()
    End Sub

    ''' <summary>
    ''' Resets only the row count and the totals; the filter fields keep their values.
    ''' </summary>
    Public Sub init()
        자료개수 = 0
        누계.init()
    End Sub
End Class

''' <summary>
''' Freight-payer codes that fit the CHAR(1) 운반비부담자 column. initData in cls거래처여신한도 defaults to
''' 고객부담선불.
''' </summary>
Public Class cls운반비부담자
    Public Shared 고객부담선불 As String = "1"
    Public Shared 고객부담후불 As String = "2"
    Public Shared 자사부담선불 As String = "3"
    Public Shared 자사부담후불 As String = "4"
End Class
