' Maintains a customer's rows in the ledger table over ODBC. It keeps a current-balance row (자료종류
' '4') that is inserted once and later adjusted in place, and an opening-balance row (자료종류 '1')
' that is inserted or overwritten. It also deletes voucher rows and card-receivable rows matched
' to deposit or withdrawal vouchers. The write methods get a command and reader from
' DatabaseManager.setodbcCmd, probe for an existing row with a select, close that reader, reuse
' the same command for the insert or update, and release both through resetodbcCmd. The
' parameterless overloads forward the instance's own fields, and get기초잔액 fills those fields back
' from the table.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class cls거래처원장

    ''' <summary>
    ''' Adds the given ledger's eight amounts to the customer's current-balance row, or subtracts
    ''' them when str연산자 is "-". If no live row exists yet, it inserts one holding the amounts as
    ''' given, with voucher number 0 and an empty voucher type. On any error it rethrows instead of
    ''' returning False.
    ''' </summary>
    Public Function write레코드_현재잔액(ByRef 거래처원장 As cls거래처원장, Optional ByVal str연산자 As String = "+") As Boolean
        Dim result As Boolean = True
        Dim cmd As Odbc.OdbcCommand, dr As Odbc.OdbcDataReader

        Dim str기준일자 As String
        Try
            ' The same date literal is used in both the probe and the update, so the update always
            ' targets exactly the row the probe found.
            str기준일자 = Common.g_작업환경.str날짜구분문자 & DatabaseManager.cls기준일자종류.현재 & DatabaseManager.DATE_QT
            Call DatabaseManager.setodbcCmd(cmd, dr)

            '동일자료 존재확인
            cmd.CommandText = "select ID from " & TBLNAME_거래처원장 & " where " & _
                "   자료종류='4'" & _
                " and 거래일자=" & str기준일자 & _
                " and 거래처코드=?" & _
                " and 폐기여부='N'"
            cmd.Parameters.Clear()
            ' A Nothing customer code is bound as an empty string, so the parameter always carries
            ' a value.
            cmd.Parameters.AddWithValue("@거래처코드", If(거래처원장.거래처코드, ""))
            dr = cmd.ExecuteReader
            ' The function's own return variable serves here as an "insert needed" flag. It stays
            ' True only when no live row matched.
            write레코드_현재잔액 = True
            If dr.HasRows Then write레코드_현재잔액 = False
            dr.Close()

            If write레코드_현재잔액 Then '추가
                ' Amounts are concatenated into the SQL text. Only the customer code, customer
                ' manager and account code are bound, as the three ? placeholders in that order.
                cmd.CommandText = "insert into " & TBLNAME_거래처원장 & " (거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 매입금액, 매출금액, 외상매입차변, 외상매입대변" & _
                    "   , 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변, 폐기여부" & _
                    "   , 고객담당자, 계정코드" & _
                    " )" & _
                    "  values(" & _
                    str기준일자 & _
                    ",'4',0,''" & _
                    ",?," & 거래처원장.매입금액 & "," & 거래처원장.매출금액 & "," & 거래처원장.외상매입차변 & "," & 거래처원장.외상매입대변 & _
                    "," & 거래처원장.외상매출차변 & "," & 거래처원장.외상매출대변 & "," & 거래처원장.카드외상매출차변 & "," & 거래처원장.카드외상매출대변 & _
                    ",'N'" & _
                    ",?" & _
                    ",?" & _
                    ")"
                ' ODBC binds ? placeholders by position, so these parameters must be added in the
                ' same order as the placeholders in the text above.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@거래처코드", If(거래처원장.거래처코드, ""))
                cmd.Parameters.AddWithValue("@고객담당자", If(거래처원장.고객담당자, ""))
                cmd.Parameters.AddWithValue("@계정코드", If(거래처원장.계정코드, ""))
            Else '동일자료 존재: 갱신
                ' All eight amount columns change here, including the card receivable columns.
                cmd.CommandText = "update " & TBLNAME_거래처원장 & " set " & _
                    "매입금액=매입금액" & str연산자 & 거래처원장.매입금액 & _
                    ",매출금액=매출금액" & str연산자 & 거래처원장.매출금액 & _
                    ",외상매입차변=외상매입차변" & str연산자 & 거래처원장.외상매입차변 & _
                    ",외상매입대변=외상매입대변" & str연산자 & 거래처원장.외상매입대변 & _
                    ",외상매출차변=외상매출차변" & str연산자 & 거래처원장.외상매출차변 & _
                    ",외상매출대변=외상매출대변" & str연산자 & 거래처원장.외상매출대변 & _
                    ",카드외상매출차변=카드외상매출차변" & str연산자 & 거래처원장.카드외상매출차변 & _
                    ",카드외상매출대변=카드외상매출대변" & str연산자 & 거래처원장.카드외상매출대변 & _
                    " where " & _
                    "   자료종류='4'" & _
                    " and 거래일자=" & str기준일자 & _
                    " and 거래처코드=?" & _
                    " and 폐기여부='N'"
                ' The update text has one placeholder, so only the customer code is rebound.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@거래처코드", If(거래처원장.거래처코드, ""))
            End If
            ' Runs whichever statement the branch above prepared. The operator is applied in SQL,
            ' e.g. "+" with 매출금액 30000 gives 매출금액=매출금액+30000.
            cmd.ExecuteNonQuery()
        Catch e As Exception
            result = False
            ' The command is released before rethrowing. The new exception carries the full text
            ' of the original, including its stack trace.
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(e.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        ' Overwrites the earlier insert flag with the outcome, so success returns True whether a
        ' row was inserted or updated.
        write레코드_현재잔액 = result
    End Function

    ''' <summary>
    ''' Deletes the ledger rows of 자료종류 '0' for one transaction date and voucher number. The date is
    ''' written with ToShortDateString between the environment's date delimiter and DATE_QT.
    ''' </summary>
    Public Function delete레코드(ByVal scrid As String, ByVal dt거래일자 As Date, ByVal n전표번호 As Long, ByVal str거래처코드 As String) As Boolean
        Dim cmd As Odbc.OdbcCommand, dr As Odbc.OdbcDataReader
        Dim FullDBName As String = ""
        ' Builds a qualified table prefix: DB명 "db1" with DB소유자 "own" gives "db1.own.", DB명 alone
        ' gives "db1.", and an empty DB명 gives no prefix even if an owner is set.
        If Me.DB명 <> "" Then
            FullDBName = Me.DB명
            If Me.DB소유자 <> "" Then
                FullDBName = FullDBName & "." & Me.DB소유자
            End If
            FullDBName = FullDBName & "."
        End If

        delete레코드 = True
        Dim str기준일자 As String
        Try
            str기준일자 = Common.g_작업환경.str날짜구분문자 & dt거래일자.ToShortDateString & _
                    DatabaseManager.DATE_QT
            Call DatabaseManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "delete from " & FullDBName & cls거래처원장.TBLNAME_거래처원장 & " where " & _
                "   자료종류='0'" & _
                " and 거래일자=" & str기준일자 & _
                " and 전표번호=" & n전표번호
            cmd.ExecuteNonQuery()
            delete레코드 = True
        Catch e As Exception
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(e.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Deletes every ledger row that carries a card-receivable amount and that joins to a voucher
    ''' with the same date and number. The voucher must be dated on or after dt거래일자, be a deposit or
    ''' withdrawal, have an empty card number, use neither account '외출' nor '외입', and not be
    ''' discarded. Errors are shown through disErrMsg and reported by returning False rather than
    ''' thrown.
    ''' </summary>
    Public Function delete중복자료_카드미수금(ByVal scrid As String, ByVal dt거래일자 As Date) As Boolean
        ' DB상의 테이블에서 삭제처리
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand, dr As Odbc.OdbcDataReader
        Dim sql As String = ""
        Dim FullDBName As String = ""
        If Me.DB명 <> "" Then
            FullDBName = Me.DB명
            If Me.DB소유자 <> "" Then
                FullDBName = FullDBName & "." & Me.DB소유자
            End If
            FullDBName = FullDBName & "."
        End If

        Dim dt As New DataTable
        Dim dr_read As DataRow
        Dim i_row As Integer

        delete중복자료_카드미수금 = True

        Try
            Call DatabaseManager.setodbcCmd(cmd, dr)
            ' The timeout is raised far above the default because the join scans every qualifying
            ' voucher from the start date onward.
            cmd.CommandTimeout = 300000

            sql = "SELECT A.ID FROM " & TBLNAME_거래처원장 & " A "
            sql = sql & " INNER JOIN "
            sql = sql & " (SELECT 거래일자, 전표번호,전표종류 FROM " & cls전표.TBLNAME_전표
            sql = sql & " WHERE 거래일자 >= " & getStrDate(dt거래일자, True)
            sql = sql & " AND (전표종류='" & cls전표종류.입금 & "' OR 전표종류='" & cls전표종류.출금 & "') AND 카드번호=''"
            sql = sql & " AND 계정코드 NOT IN ('외출', '외입')"
            sql = sql & " AND 폐기여부='N'"
            sql = sql & " ) B ON A.거래일자=B.거래일자 AND A.전표번호=B.전표번호"
            sql = sql & " WHERE A.카드외상매출차변 <> 0 OR A.카드외상매출대변<> 0"
            cmd.CommandText = sql

            da.SelectCommand = cmd

            ' All matching IDs are loaded into a DataTable first. This closes the reader before
            ' the same command is reused for the deletes.
            da.Fill(dt)

            For i_row = 0 To dt.Rows.Count - 1
                dr_read = dt.Rows(i_row)

                '레코드 삭제
                sql = "DELETE FROM " & TBLNAME_거래처원장
                ' Each matched row is deleted by its own ID, one statement per row. If deleting
                ' one row fails, the rows already removed stay deleted.
                sql = sql & " WHERE ID=" & checknull(dr_read("ID"), "S")

                cmd.CommandText = sql
                cmd.ExecuteNonQuery()

            Next

            delete중복자료_카드미수금 = True
        Catch e As Exception
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Call Common.disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
            delete중복자료_카드미수금 = False
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Writes one ledger row into the given sheet row, column by column. strFieldsArray names the
    ''' field shown in each of the first COL_COUNT columns. Values come either from drow or from the
    ''' preformatted strings passed in.
    ''' </summary>
    Private Sub setRowValueSpread전체거래처원장(ByRef drow As DataRow, ByRef spread전체거래처원장 As FarPoint.Win.Spread.FpSpread, _
                              ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal row As Integer, _
                              ByVal str상대계정코드 As String, ByVal str적요 As String, ByVal str수량 As String, ByVal str단가 As String, _
                              ByVal d합계금액 As Double, ByVal str외상매출금액 As String, ByVal str카드외상매출금액 As String, ByVal str외상매입금액 As String _
                              , ByVal str외상매출잔액 As String, ByVal str카드외상매출잔액 As String, ByVal str외상매입잔액 As String)

        Dim i As Integer
        Dim 차변금액 As Double
        Dim strValue As String
        Dim datTemp As Date
        ' An empty value leaves the cell's existing text untouched, because text is only written
        ' when strValue is non-empty.
        For i = 0 To COL_COUNT - 1
            Select Case strFieldsArray(i)
                Case "거래일자"
                    strValue = VB.Trim(checknull(drow(strFieldsArray(i)), "S"))
                    If Not strValue = "" Then
                        ' Reformats the stored date into the current culture's short date form. A
                        ' non-empty value that Date.Parse cannot read throws.
                        datTemp = Date.Parse(strValue)
                        strValue = datTemp.ToShortDateString
                    End If
                Case "전표번호"
                    strValue = VB.Trim(checknull(drow(strFieldsArray(i)), "N"))
                Case "전표종류"
                    ' Cells of this kind hold "name=code" pairs. When a counter-account code is
                    ' supplied, the voucher type is forced to the transfer type.
                    strValue = checknull(drow("전표종류명"), "S") & "=" & checknull(drow(strFieldsArray(i)), "S")
                    If Not str상대계정코드 = "" Then
                        strValue = cls전표종류명.대체 & "=" & cls전표종류.대체
                    End If
                Case "거래처명"
                    strValue = checknull(drow("거래처명"), "S") & "=" & checknull(drow("거래처코드"), "S")
                Case "적요"
                    strValue = str적요
                Case "수량"
                    strValue = str수량
                Case "단가"
                    strValue = str단가
                Case "금액"
                    strValue = cls작업환경.format_internal(d합계금액)
                Case "외상매출금액"
                    strValue = str외상매출금액
                    ' For receivables, a leading "-" (a decrease) is shown in blue and any other
                    ' value in red. Payables below use the reverse colours.
                    If strValue <> "" Then
                        If strValue(0) = "-" Then
                            spread전체거래처원장.ActiveSheet.Cells(row, i).ForeColor = System.Drawing.Color.Blue
                        Else
                            spread전체거래처원장.ActiveSheet.Cells(row, i).ForeColor = System.Drawing.Color.Red
                        End If
                    End If
                Case "카드외상매출금액"
                    strValue = str카드외상매출금액
                    If strValue <> "" Then
                        If strValue(0) = "-" Then
                            spread전체거래처원장.ActiveSheet.Cells(row, i).ForeColor = System.Drawing.Color.Blue
                        Else
                            spread전체거래처원장.ActiveSheet.Cells(row, i).ForeColor = System.Drawing.Color.Red
                        End If
                    End If
                Case "외상매입금액"
                    strValue = str외상매입금액
                    If strValue <> "" Then
                        If strValue(0) = "-" Then
                            spread전체거래처원장.ActiveSheet.Cells(row, i).ForeColor = System.Drawing.Color.Red
                        Else
                            spread전체거래처원장.ActiveSheet.Cells(row, i).ForeColor = System.Drawing.Color.Blue
                        End If
                    End If
                Case "외상매출잔액"
                    strValue = str외상매출잔액
                Case "카드외상매출잔액"
                    strValue = str카드외상매출잔액
                Case "외상매입잔액"
                    strValue = str외상매입잔액
                Case "외상잔액"
                    strValue = ""
                    차변금액 = CDbl(checknull(str외상매출잔액, "D")) - CDbl(checknull(str외상매입잔액, "D"))
                    If 차변금액 <> 0 Then
                        strValue = cls작업환경.format_internal(차변금액)
                    End If
                Case Else
                    strValue = ""
            End Select
            If Not strValue = "" Then
                spread전체거래처원장.ActiveSheet.Cells(row, i).Text = strValue
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Writes the instance's own code and opening payable credit, receivable debit and card
    ''' receivable debit as the opening balance.
    ''' </summary>
    Public Function write기초잔액() As Boolean
        write기초잔액 = write기초잔액(거래처코드, 외상매입대변, 외상매출차변, 카드외상매출차변)
    End Function
    ''' <summary>
    ''' Stores a customer's opening balance on the 자료종류 '1' row at the 기초재고 date. An existing row
    ''' has its three amounts replaced rather than added to. Otherwise a row is inserted with every
    ''' other amount set to 0.
    ''' </summary>
    Public Function write기초잔액(ByVal str거래처코드 As String, ByVal d외상매입대변 As Double, ByVal d외상매출차변 As Double, ByVal d카드외상매출차변 As Double) As Boolean
        Dim result As Boolean = True
        Dim cmd As Odbc.OdbcCommand, dr As Odbc.OdbcDataReader
        Dim sql As String
        Try
            Call DatabaseManager.setodbcCmd(cmd, dr)

            '동일자료 존재확인
            sql = "select * from " & cls거래처원장.TBLNAME_거래처원장 & " 원장" & _
                " where 원장.거래처코드=?" & _
                " and 원장.자료종류='1'" & _
                " and 원장.거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT

            cmd.CommandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            dr = cmd.ExecuteReader
            ' The reader must be closed in both branches before the same command can execute the
            ' next statement.
            If dr.HasRows Then '레코드 존재시 업데이트
                dr.Close()
                ' The update matches the row by get기초재고일자, and the probe above matches it by the
                ' quoted 기초재고 literal.
                cmd.CommandText = "update " & cls거래처원장.TBLNAME_거래처원장 & " set 외상매입대변=" & d외상매입대변 & ", 외상매출차변=" & d외상매출차변 & ", 카드외상매출차변=" & d카드외상매출차변 & _
                    " where 자료종류='1'" & _
                    " and 거래일자=" & DatabaseManager.cls기준일자종류.get기초재고일자 & _
                    " and 거래처코드=?"
            Else '레코드 존재하지 않으면 추가
                dr.Close()
                cmd.CommandText = "insert into " & TBLNAME_거래처원장 & "(거래처코드, 거래일자, 자료종류" & _
                    ", 매입금액, 매출금액" & _
                    ", 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변" & _
                    ", 카드외상매출차변, 카드외상매출대변, 폐기여부)" & _
                    " values (" & _
                    "?" & _
                    ", " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT & _
                    ",'1'" & _
                    ", 0, 0" & _
                    ", 0 " & _
                    ", " & d외상매입대변 & _
                    ", " & d외상매출차변 & _
                    ", 0 " & _
                    ", " & d카드외상매출차변 & _
                    ", 0 " & _
                    ",'N')"
            End If
            ' Both branches use a single ? for the customer code, so one parameter binding after
            ' the branch serves either statement.
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            cmd.ExecuteNonQuery()
        Catch e As Exception
            result = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(e.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        write기초잔액 = result
    End Function
    Public Function get기초잔액() As Boolean
        get기초잔액 = get기초잔액(거래처코드)
    End Function
    ''' <summary>
    ''' Loads the customer's opening balance into this instance's amount fields. Only payable
    ''' credit, receivable debit and card receivable debit are read. The other three are set to 0,
    ''' and all six are 0 when no opening row exists. Returns True or throws.
    ''' </summary>
    Public Function get기초잔액(ByVal str거래처코드 As String) As Boolean
        Dim result As Boolean = True
        Dim cmd As Odbc.OdbcCommand, dr As Odbc.OdbcDataReader
        Try
            Call DatabaseManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "select * from " & TBLNAME_거래처원장 & _
                " where 거래처코드=?" & _
                " and 자료종류='1'" & _
                " and 거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초재고 & DatabaseManager.DATE_QT
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                ' Only the first matching row is read, even if more than one exists.
                dr.Read()
                외상매입차변 = 0
                외상매입대변 = CDbl(checknull(dr.GetValue(dr.GetOrdinal("외상매입대변")), "D"))
                외상매출차변 = CDbl(checknull(dr.GetValue(dr.GetOrdinal("외상매출차변")), "D"))
                외상매출대변 = 0
                카드외상매출차변 = CDbl(checknull(dr.GetValue(dr.GetOrdinal("카드외상매출차변")), "D"))
                카드외상매출대변 = 0
            Else
                외상매입차변 = 0
                외상매입대변 = 0
                외상매출차변 = 0
                외상매출대변 = 0
                카드외상매출차변 = 0
                카드외상매출대변 = 0
            End If
            dr.Close()
        Catch e As Exception
            result = False
            Call DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(e.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        get기초잔액 = result
    End Function
    ''' <summary>
    ''' Applies the instance's own six receivable and payable amounts to its current balance, using
    ''' the given sign.
    ''' </summary>
    Public Function write현잔액(ByVal scrid As String, ByVal strSign As String) As Boolean
        write현잔액 = write현잔액(scrid, strSign, 거래처코드, 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변)
    End Function
    ''' <summary>
    ''' Adjusts the customer's 자료종류 '4' row at the 현재고 date by strSign, or inserts that row when it
    ''' is missing. An OdbcException restarts the whole probe-and-write attempt, up to four attempts
    ''' in all; the fourth failure is rethrown. Any other exception is rethrown at once, so a
    ''' failure never returns False.
    ''' </summary>
    Public Function write현잔액(ByVal scrid As String, ByVal strSign As String, ByVal str거래처코드 As String, _
                              ByVal d외상매입차변 As Double, ByVal d외상매입대변 As Double, _
                              ByVal d외상매출차변 As Double, ByVal d외상매출대변 As Double, _
                              ByVal d카드외상매출차변 As Double, ByVal d카드외상매출대변 As Double) As Boolean
        Dim result As Boolean = True
        Dim b추가 As Boolean
        Dim cmd As Odbc.OdbcCommand, dr As Odbc.OdbcDataReader
        Dim n재시도 As Integer
        Dim FullDBName As String
        Dim str작업내용 As String
        Dim str처리구분 As String

        ' This text records the sign, code and formatted amounts, and gets a success or failure
        ' suffix at the end.
        str작업내용 = "거래처원장 현잔액 갱신: 누적부호='" & strSign & "',거래처코드='" & str거래처코드 & "'" & _
            ",외상매입=" & cls작업환경.format_internal(d외상매입차변) & "," & cls작업환경.format_internal(d외상매입대변) & _
            ",외상매출=" & cls작업환경.format_internal(d외상매출차변) & "," & cls작업환경.format_internal(d외상매출대변) & _
            ",카드외상매출=" & cls작업환경.format_internal(d카드외상매출차변) & "," & cls작업환경.format_internal(d카드외상매출대변) & _
            " 에 대한 작업"
        n재시도 = 0
        b추가 = True
        FullDBName = ""
        If Me.DB명 <> "" Then
            FullDBName = Me.DB명
            If Me.DB소유자 <> "" Then
                FullDBName = FullDBName & "." & Me.DB소유자
            End If
            FullDBName = FullDBName & "."
        End If

        Do
            Try
                Call DatabaseManager.setodbcCmd(cmd, dr)

                '동일자료 존재확인
                cmd.CommandText = "select ID from " & FullDBName & TBLNAME_거래처원장 & _
                    " where 거래처코드=?" & _
                    " and 자료종류='4'" & _
                    " and 거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
                dr = cmd.ExecuteReader
                ' Re-evaluated on every retry, so a row inserted by an earlier partly completed
                ' attempt is then updated instead of inserted again.
                b추가 = Not dr.HasRows
                dr.Close()

                If Not b추가 Then
                    str처리구분 = "레코드 갱신"
                    ' Each amount is wrapped in parentheses, so a negative value keeps its sign.
                    ' For example, strSign "-" and -1000 give 외상매입차변=외상매입차변-(-1000), which adds
                    ' 1000.
                    cmd.CommandText = "update " & FullDBName & TBLNAME_거래처원장 & _
                        " set 외상매입차변=외상매입차변" & strSign & "(" & d외상매입차변 & ")" & _
                        "   , 외상매입대변=외상매입대변" & strSign & "(" & d외상매입대변 & ")" & _
                        "   , 외상매출차변=외상매출차변" & strSign & "(" & d외상매출차변 & ")" & _
                        "   , 외상매출대변=외상매출대변" & strSign & "(" & d외상매출대변 & ")" & _
                        "   , 카드외상매출차변=카드외상매출차변" & strSign & "(" & d카드외상매출차변 & ")" & _
                        "   , 카드외상매출대변=카드외상매출대변" & strSign & "(" & d카드외상매출대변 & ")" & _
                        " where 거래처코드=?" & _
                        " and 자료종류='4'" & _
                        " and 거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT
                Else
                    str처리구분 = "레코드 추가"
                    ' The inserted row stores the amounts exactly as passed, without strSign
                    ' applied, and leaves purchase and sales amounts at 0.
                    cmd.CommandText = "insert into " & FullDBName & TBLNAME_거래처원장 & _
                        "(거래처코드, 거래일자, 자료종류, 매입금액, 매출금액, 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변)" & _
                        " values (" & _
                        "?" & _
                        ", " & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                        ",'4'" & _
                        ", 0, 0" & _
                        ", " & d외상매입차변 & _
                        ", " & d외상매입대변 & _
                        ", " & d외상매출차변 & _
                        ", " & d외상매출대변 & _
                        ", " & d카드외상매출차변 & _
                        ", " & d카드외상매출대변 & _
                        ")"
                End If
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
                cmd.ExecuteNonQuery()
            Catch e As Odbc.OdbcException
                Call DatabaseManager.resetodbcCmd(cmd, dr)
                n재시도 = n재시도 + 1
                ' Counts failed attempts. Failures one to three loop back, and the fourth throws.
                If n재시도 > 3 Then
                    result = False
                    Throw New Exception("네트워크 또는 DB관련 오류가 발생되었습니다." & vbCrLf & e.ToString)
                End If
                ' The command was released above, so the next pass must call setodbcCmd again
                ' before reuse.
                Continue Do
            Catch e As Exception
                result = False
                Call DatabaseManager.resetodbcCmd(cmd, dr)
                Throw New Exception("오류가 발생되었습니다." & vbCrLf & e.ToString)
            End Try
            ' Reached only after a successful ExecuteNonQuery, ending the retry loop.
            Exit Do
        Loop
        Call DatabaseManager.resetodbcCmd(cmd, dr)
        If result Then
            str작업내용 = str작업내용 & " 성공."
        Else
            str작업내용 = str작업내용 & " 실패."
        End If
        write현잔액 = result
    End Function
    ''' <summary>
    ''' Forwards the instance's customer code, account code and purchase and sales amounts to the
    ''' six-argument overload with the given sign.
    ''' </summary>
    Public Function write일반현잔액(ByVal scrid As String, ByVal strSign As String) As Boolean
        write일반현잔액 = write일반현잔액(scrid, strSign, 거래처코드, 계정코드, 매입금액, 매출금액)
    End Function
End Class
