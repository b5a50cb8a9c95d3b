' Maps one purchase slip row of the buy table onto public fields and moves it to and from the
' database over ODBC, and also loads a filtered slip list into a FarPoint spread grid. Most
' methods take their key from the buy_date and buy_no fields, so a caller sets those (or lets
' write레코드 number a new slip) before reading, updating or deleting. Every database method wraps
' its work in DatabaseManager.setodbcCmd and resetodbcCmd, and string fields and search text pass
' through toSqlText before being spliced into SQL text. The approval and cancellation methods move
' approve_def and cancel_def between '0' and '1', and both delete methods leave an approved or
' cancelled slip in place. Reads join the customer master, the credit-limit table and the bank
' account table so that display names arrive in the same row as the slip.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Public Class clsBuy
    Public Const clsName As String = "buy"
    ''' <summary>
    ''' Screen id given to the constructor; read레코드(String) passes it to
    ''' DatabaseManager.g_canDoQuery, while create_buy takes its own parameter instead.
    ''' </summary>
    Public scrid As String = ""

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Escapes a value for placing between single quotes: every quote is doubled, and backslashes
    ''' are doubled too unless the environment reports MSSQL (an environment not yet set up counts
    ''' as non-MSSQL). Example: a'b\c becomes a''b\\c on a non-MSSQL database and a''b\c on MSSQL.
    ''' Nothing yields an empty string, so a null field is written as ''.
    ''' </summary>
    Private Shared Function toSqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        value = value.Replace("'", "''")
        If Common.g_작업환경 Is Nothing OrElse Common.g_작업환경.DB종류 <> "MSSQL" Then
            value = value.Replace("\", "\\")
        End If
        Return value
    End Function

    ''' <summary>
    ''' Shared and writable; every statement here concatenates this name, and the delete and list
    ''' code also use clsBuyItem.TBLNAME_buy_item.
    ''' </summary>
    Public Shared TBLNAME_buy As String = "buy"
    ''' <summary>
    ''' Returns False only when g_canDoQuery rejects the screen id; otherwise the CREATE TABLE is
    ''' attempted and any exception is swallowed, so True comes back whether or not the table was
    ''' created.
    ''' </summary>
    Public Shared Function create_buy(ByVal scrid As String) As Boolean
        Dim saveOK As Boolean = True
        Dim mySqlCmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader

        Dim SQL As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call DatabaseManager.setodbcCmd(mySqlCmd, myReader)

            SQL = "CREATE TABLE " & TBLNAME_buy
            SQL = SQL & "("
            SQL = SQL & "business_place     varchar(10) null,"
            SQL = SQL & "online_place       varchar(10) null,"
            SQL = SQL & "buy_date           char (8) NOT NULL ,"
            SQL = SQL & "buy_no             int NOT NULL ,"
            SQL = SQL & "cust_code          varchar (32) NULL ,"
            ' g_strFloat is appended with no comma after it, so the DDL relies on it supplying
            ' both the column type and the separator before the next column.
            SQL = SQL & "cash_amt           " & DatabaseManager.g_strFloat
            SQL = SQL & "bank_open_amt      " & DatabaseManager.g_strFloat
            SQL = SQL & "credit_amt         " & DatabaseManager.g_strFloat
            SQL = SQL & "card_amt           " & DatabaseManager.g_strFloat
            SQL = SQL & "tot_vat            " & DatabaseManager.g_strFloat
            SQL = SQL & "docu_type          char (1) NULL ,"
            SQL = SQL & "bank_code          char (2) NULL ,"
            SQL = SQL & "open_no            char (2) NULL ,"
            SQL = SQL & "card_type          char (1) NULL ,"
            SQL = SQL & "card_code          varchar (24) NULL ,"
            SQL = SQL & "finance_date       char (8) NULL ,"
            SQL = SQL & "slip_no            int NULL ,"
            SQL = SQL & "remarks            varchar (255) NULL ,"
            ' Both flags default to '0', the state that delete레코드() requires and that the list
            ' filter shows as neither approved nor cancelled.
            SQL = SQL & "approve_def        char (1) NULL  DEFAULT '0',"
            SQL = SQL & "cancel_def         char (1) NULL DEFAULT '0',"
            SQL = SQL & "slip_type          char (1) NULL ,"
            SQL = SQL & "tax_sheet_def      char (1) NULL ,"
            SQL = SQL & "work_date          char (8) NULL ,"
            SQL = SQL & "update_date        char (8) NULL ,"
            SQL = SQL & "emp_no             varchar (32) NULL ,"
            SQL = SQL & "ref_no             varchar (64) NULL, "
            ' The composite key (buy_date, buy_no) is what every read, update and delete in this
            ' class filters on, and write레코드 numbers slips per date to fit it.
            SQL = SQL & " CONSTRAINT pk_buy PRIMARY KEY (buy_date, buy_no)"
            ' g_strCHARSET is placed after the closing parenthesis, where table options go.
            SQL = SQL & ") " & DatabaseManager.g_strCHARSET

            mySqlCmd.CommandText = SQL
            mySqlCmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try
        Call DatabaseManager.resetodbcCmd(mySqlCmd, myReader)

        Return saveOK


    End Function

    ''' <summary>
    ''' Fields mirror the table columns, except that 거래처명, 고객담당자 and 계좌번호 have no column in buy and
    ''' are filled only from joined tables by getRecordValues, and 합계금액 is derived from the four
    ''' payment amounts.
    ''' </summary>
    Public business_place As String
    Public online_place As String

    Public buy_date As String
    Public buy_no As Integer
    Public cust_code As String
    Public 거래처명 As String
    Public 고객담당자 As String
    Public cash_amt As Double
    Public bank_open_amt As Decimal
    Public credit_amt As Decimal
    Public card_amt As Decimal
    Public 합계금액 As Decimal
    Public tot_vat As Decimal
    Public docu_type As String
    Public bank_code As String
    Public open_no As String
    Public 계좌번호 As String
    Public card_type As String
    Public card_code As String
    Public 카드수수료율 As Double
    Public finance_date As String
    Public slip_no As Integer
    Public remarks As String
    Public approve_def As String
    Public cancel_def As String
    Public slip_type As String
    Public tax_sheet_def As String
    Public work_date As String
    Public update_date As String
    Public emp_no As String
    Public ref_no As String

    Public old_approve_def As String
    Public old_cancel_def As String

    ''' <summary>
    ''' Hold the first item line (ser_no=1) of the slip as loaded by read레코드(String), or empty and
    ''' zero values set by init품목정보 when that line is absent.
    ''' </summary>
    Public 품목_품번 As String
    Public 품목_품명 As String
    Public 품목_수량 As Double
    Public 품목_단가 As Double
    Public 품목_공급가액 As Double
    Public 품목_세액 As Double
    Public 품목_합계금액 As Double

    ''' <summary>
    ''' Command and reader shared by write레코드, exist레코드 and delete레코드(); the update methods use a
    ''' local command but still pass this reader to setodbcCmd and resetodbcCmd.
    ''' </summary>
    Private odbcCmd As Odbc.OdbcCommand
    Private odbcRd As Odbc.OdbcDataReader

    ''' <summary>
    ''' str기록방법 chooses between an insert (추가) and a full update (갱신) keyed on buy_date and buy_no;
    ''' the result is False on a duplicate key or any exception, each reported in a message box.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim saveOK As Boolean = True

        Dim rd레코드가있으면 As Boolean = False
        Dim str작업 As String


        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    '- 번호가 없는 새 매입은 그 날짜의 다음 번호를 받는다 (clsSale과 같이)
                    If buy_no = 0 Then
                        ' MAX(buy_no) for the date plus one: if the date already holds slips
                        ' numbered up to 7, the new slip gets 8. The date is bound as an ODBC
                        ' positional parameter here, unlike the other statements, which splice
                        ' escaped text.
                        odbcCmd.CommandText = "select max(buy_no) from " & TBLNAME_buy & " where buy_date=?"
                        odbcCmd.Parameters.AddWithValue("buy_date", If(buy_date, ""))
                        buy_no = CInt(cls공통.checknull(odbcCmd.ExecuteScalar(), "N")) + 1
                        ' The same command object is reused for the duplicate check and the
                        ' insert, whose text has no placeholder, so the parameter must be removed
                        ' first.
                        odbcCmd.Parameters.Clear()
                    End If
                    '- 등록하려는 코드가 이미 존재하는지 확인
                    str작업 = "select cust_code from " & TBLNAME_buy
                    str작업 = str작업 & " where buy_date='" & toSqlText(buy_date) & "'"
                    str작업 = str작업 & " and buy_no=" & buy_no
                    odbcCmd.CommandText = str작업
                    ' Only HasRows decides the duplicate, and the reader is closed before the
                    ' command is reused for the insert.
                    odbcRd = odbcCmd.ExecuteReader()
                    If odbcRd.HasRows Then rd레코드가있으면 = True
                    odbcRd.Close()
                    If rd레코드가있으면 Then
                        ' The command is reset here because the early Return skips the reset after
                        ' the Try.
                        MsgBox("buy_date='" & buy_date & ", buy_no=" & buy_no & " 이(가) 중복되어 추가할 수 없습니다.", MsgBoxStyle.Critical)
                        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
                        Return False
                    End If

                    ' Every column except business_place and online_place is listed, so those two
                    ' take NULL; approve_def and cancel_def come from the fields rather than their
                    ' '0' defaults, so a Nothing field is stored as an empty string.
                    str작업 = "insert into " & TBLNAME_buy
                    str작업 &= "(buy_date, buy_no, cust_code, cash_amt, bank_open_amt"
                    str작업 &= ", credit_amt, card_amt, tot_vat, docu_type"
                    str작업 &= ", bank_code, open_no, card_type, card_code"
                    str작업 &= ", finance_date, slip_no, remarks, approve_def, slip_type"
                    str작업 &= ", tax_sheet_def, work_date, update_date, emp_no, cancel_def"
                    str작업 &= ", ref_no )"

                    str작업 &= " values ("
                    str작업 &= "'" & toSqlText(buy_date) & "',"
                    str작업 &= buy_no & ","
                    str작업 &= "'" & toSqlText(cust_code) & "',"
                    str작업 &= cash_amt & ","
                    str작업 &= bank_open_amt & ","
                    str작업 &= credit_amt & ","
                    str작업 &= card_amt & ","
                    str작업 &= tot_vat & ","
                    str작업 &= "'" & toSqlText(docu_type) & "'"
                    str작업 &= ",'" & toSqlText(bank_code) & "','" & toSqlText(open_no) & "','" & toSqlText(card_type) & "','" & toSqlText(card_code) & "'"
                    str작업 &= ",'" & toSqlText(finance_date) & "'," & slip_no & ",'" & toSqlText(remarks) & "','" & toSqlText(approve_def) & "','" & toSqlText(slip_type) & "'"
                    str작업 &= ",'" & toSqlText(tax_sheet_def) & "','" & toSqlText(work_date) & "','" & toSqlText(update_date) & "','" & toSqlText(emp_no) & "','" & toSqlText(cancel_def) & "'"
                    str작업 &= ",'" & toSqlText(ref_no) & "'"
                    str작업 &= ")"

                Case DatabaseManager.cls기록종류.갱신
                    ' Rewrites every data column except business_place and online_place; buy_date
                    ' and buy_no only locate the row, so this path cannot change a slip's key.
                    str작업 = "update " & TBLNAME_buy
                    str작업 &= " set cust_code='" & toSqlText(cust_code) & "', cash_amt=" & cash_amt & ", bank_open_amt=" & bank_open_amt
                    str작업 &= ", credit_amt=" & credit_amt & ", card_amt=" & card_amt & ", tot_vat=" & tot_vat & ", docu_type='" & toSqlText(docu_type) & "'"
                    str작업 &= ", bank_code='" & toSqlText(bank_code) & "', open_no='" & toSqlText(open_no) & "', card_type='" & toSqlText(card_type) & "', card_code='" & toSqlText(card_code) & "'"
                    str작업 &= ", finance_date='" & toSqlText(finance_date) & "', slip_no=" & slip_no
                    str작업 &= ", remarks='" & toSqlText(remarks) & "', approve_def='" & toSqlText(approve_def) & "', slip_type='" & toSqlText(slip_type) & "'"
                    str작업 &= ", tax_sheet_def='" & toSqlText(tax_sheet_def) & "', work_date='" & toSqlText(work_date) & "', update_date='" & toSqlText(update_date) & "', emp_no='" & toSqlText(emp_no) & "', cancel_def='" & toSqlText(cancel_def) & "'"
                    str작업 &= ", ref_no='" & toSqlText(ref_no) & "'"

                    str작업 &= " where buy_date='" & toSqlText(buy_date) & "'"
                    str작업 &= " and buy_no=" & buy_no

                ' Any other mode leaves the statement empty and triggers the message below.
                Case Else
                    str작업 = ""
            End Select
            If str작업 = "" Then
                MsgBox("기록방법 '" & str기록방법 & "' 이(가) 잘못되었습니다.", MsgBoxStyle.Critical)
            End If

            ' One execution covers whichever statement the Select built.
            odbcCmd.CommandText = str작업
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            ' resetodbcCmd runs here and again after End Try, so cleanup is reached on both the
            ' success and failure paths.
            saveOK = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

        Return saveOK
    End Function

    ''' <summary>
    ''' Rewrites only cust_code for the current key, leaving amounts and flags untouched; errors
    ''' show a message and return False.
    ''' </summary>
    Public Function update고객번호() As Boolean
        Dim saveOK As Boolean = True

        Dim myCmd As Odbc.OdbcCommand

        Try
            Call DatabaseManager.setodbcCmd(myCmd, odbcRd)
            myCmd.CommandText = "update " & TBLNAME_buy & _
                    " set cust_code='" & toSqlText(cust_code) & "'" & _
                    " where buy_date='" & toSqlText(buy_date) & "' and buy_no=" & buy_no
            myCmd.ExecuteNonQuery()

        Catch ex As Exception
            saveOK = False
            Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)

        Return saveOK
    End Function


    ''' <summary>
    ''' Marks the slip approved and not cancelled, copies the row's own buy_date column into
    ''' finance_date inside SQL (not from the field), stores the current slip_no field and stamps
    ''' work_date with getStr오늘.
    ''' </summary>
    Public Function update승인처리() As Boolean
        Dim saveOK As Boolean = True

        Dim myCmd As Odbc.OdbcCommand

        Try
            Call DatabaseManager.setodbcCmd(myCmd, odbcRd)
            myCmd.CommandText = "update " & TBLNAME_buy & _
                    " set approve_def='1', cancel_def='0', finance_date=buy_date" & _
                    " ,slip_no=" & slip_no & ", work_date='" & Common.g_작업환경.getStr오늘() & "'" & _
                    " where buy_date='" & toSqlText(buy_date) & "' and buy_no=" & buy_no
            myCmd.ExecuteNonQuery()

        Catch ex As Exception
            saveOK = False
            Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)

        Return saveOK
    End Function
    ''' <summary>
    ''' Sets approve_def '0' and cancel_def '1', empties finance_date and zeroes slip_no, stamping
    ''' work_date with today's text.
    ''' </summary>
    Public Function update취소처리() As Boolean
        Dim saveOK As Boolean = True

        Dim myCmd As Odbc.OdbcCommand

        Try
            Call DatabaseManager.setodbcCmd(myCmd, odbcRd)
            myCmd.CommandText = "update " & TBLNAME_buy & _
                    " set approve_def='0', cancel_def='1', finance_date=''" & _
                    " ,slip_no=0, work_date='" & Common.g_작업환경.getStr오늘() & "'" & _
                    " where buy_date='" & toSqlText(buy_date) & "' and buy_no=" & buy_no
            myCmd.ExecuteNonQuery()

        Catch ex As Exception
            saveOK = False
            Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)

        Return saveOK
    End Function
    ''' <summary>
    ''' Returns a slip to the state with both flags '0', clearing finance_date and slip_no the same
    ''' way cancellation does.
    ''' </summary>
    Public Function update취소해지처리() As Boolean
        Dim saveOK As Boolean = True

        Dim myCmd As Odbc.OdbcCommand

        Try
            Call DatabaseManager.setodbcCmd(myCmd, odbcRd)
            myCmd.CommandText = "update " & TBLNAME_buy & _
                    " set approve_def='0', cancel_def='0', finance_date=''" & _
                    " ,slip_no=0, work_date='" & Common.g_작업환경.getStr오늘() & "'" & _
                    " where buy_date='" & toSqlText(buy_date) & "' and buy_no=" & buy_no
            myCmd.ExecuteNonQuery()

        Catch ex As Exception
            saveOK = False
            Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)

        Return saveOK
    End Function
    ''' <summary>
    ''' Withdraws approval only: cancel_def is not in the SET list, so its stored value survives,
    ''' while finance_date and slip_no are cleared as in the other reversal methods.
    ''' </summary>
    Public Function update승인해지처리() As Boolean
        Dim saveOK As Boolean = True

        Dim myCmd As Odbc.OdbcCommand

        Try
            Call DatabaseManager.setodbcCmd(myCmd, odbcRd)
            myCmd.CommandText = "update " & TBLNAME_buy & _
                    " set approve_def='0', finance_date=''" & _
                    " ,slip_no=0, work_date='" & Common.g_작업환경.getStr오늘() & "'" & _
                    " where buy_date='" & toSqlText(buy_date) & "' and buy_no=" & buy_no
            myCmd.ExecuteNonQuery()

        Catch ex As Exception
            saveOK = False
            Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, odbcRd)

        Return saveOK
    End Function


    ''' <summary>
    ''' Returns True only when the key finds a row, and then overwrites the key, cust_code, both
    ''' flags, finance_date and slip_no from the database; every other field keeps what the caller
    ''' had. Exceptions show a message and give False.
    ''' </summary>
    Public Function exist레코드() As Boolean
        Dim rd있으면 As Boolean = False
        Dim rd As Odbc.OdbcDataReader


        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "select buy_date, buy_no, cust_code, approve_def, cancel_def, finance_date, slip_no from " & TBLNAME_buy & _
                    " where buy_date='" & toSqlText(buy_date) & "'" & _
                    " and buy_no=" & buy_no
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows Then
                odbcRd.Read()
                ' rd is only another name for the shared reader, dropped again after the copy.
                rd = odbcRd
                buy_date = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("buy_date")), "S"))
                buy_no = cls공통.checknull(rd.GetValue(rd.GetOrdinal("buy_no")), "N")
                cust_code = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("cust_code")), "S"))
                approve_def = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("approve_def")), "S"))
                cancel_def = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("cancel_def")), "S"))
                finance_date = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("finance_date")), "S"))
                slip_no = cls공통.checknull(rd.GetValue(rd.GetOrdinal("slip_no")), "N")
                rd = Nothing
                rd있으면 = True
            End If
            odbcRd.Close()

        Catch ex As Exception
            rd있으면 = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

        Return rd있으면
    End Function

    ''' <summary>
    ''' The WHERE clause carries the open-state test itself, so an approved, cancelled or missing
    ''' slip matches no row and the method still returns True, since the affected-row count is not
    ''' read. Item rows are not touched. Failures are rethrown as a new Exception whose message is
    ''' the original ex.ToString.
    ''' </summary>
    Public Function delete레코드() As Boolean
        'throw exception - 오류
        'Return True - delete성공
        Dim delete성공 As Boolean = True

        Try
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandText = "delete from " & TBLNAME_buy & _
                    " where buy_date='" & toSqlText(buy_date) & "'" & _
                    " and buy_no=" & buy_no & _
                    " and approve_def='0'" & _
                    " and cancel_def='0'"
            odbcCmd.ExecuteNonQuery()


        Catch ex As Exception
            delete성공 = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcRd)

        Return delete성공

    End Function

    ''' <summary>
    ''' Checks the flags first and, for an open slip, deletes the header row and then every item row
    ''' with the same date and number. An approved or cancelled slip is reported as success with
    ''' nothing deleted, so True does not mean rows were removed; errors are rethrown.
    ''' </summary>
    Public Function delete레코드(ByVal scrid As String) As Boolean
        Dim mySqlCmd As OdbcCommand
        Dim myRd As OdbcDataReader
        Dim SQL As String
        Dim saveOK As Boolean = False

        Dim rd수정가능 As Boolean = False

        Try
            Call DatabaseManager.setodbcCmd(mySqlCmd, myRd)

            SQL = "SELECT * FROM " & TBLNAME_buy
            SQL = SQL & " WHERE buy_date='" & toSqlText(buy_date) & "'"
            SQL = SQL & " AND buy_no=" & buy_no
            mySqlCmd.CommandText = SQL
            myRd = mySqlCmd.ExecuteReader()
            ' Starts True, so a key with no header row still falls through to both DELETEs, which
            ' then remove any item rows left under that key.
            rd수정가능 = True
            If myRd.HasRows Then
                myRd.Read()
                ' A '1' in either flag blocks deletion; any other value, including an empty one,
                ' counts as open.
                If cls공통.checknull(myRd("approve_def"), "S") = "1" Or _
                        cls공통.checknull(myRd("cancel_def"), "S") = "1" Then
                    rd수정가능 = False
                End If
            End If
            myRd.Close()
            If rd수정가능 = False Then
                saveOK = True
                ' Exit Try jumps past both DELETEs to the reset after End Try.
                Exit Try
            End If

            SQL = "DELETE FROM " & TBLNAME_buy
            SQL = SQL & " WHERE buy_date='" & toSqlText(buy_date) & "'"
            SQL = SQL & " AND buy_no=" & buy_no
            mySqlCmd.CommandText = SQL
            mySqlCmd.ExecuteNonQuery()

            SQL = "DELETE FROM " & clsBuyItem.TBLNAME_buy_item
            SQL = SQL & " WHERE buy_date='" & toSqlText(buy_date) & "'"
            SQL = SQL & " AND buy_no=" & buy_no
            mySqlCmd.CommandText = SQL
            mySqlCmd.ExecuteNonQuery()
            saveOK = True


        Catch ex As Exception
            saveOK = False
            Call DatabaseManager.resetodbcCmd(mySqlCmd, myRd)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(mySqlCmd, myRd)

        Return saveOK


    End Function
    ''' <summary>
    ''' Sums the four payment amounts and caches the result in 합계금액; tot_vat is not added. Example:
    ''' cash 1000 and card 2500 with the rest 0 give 3500. Mixing the Double cash_amt with the
    ''' Decimals makes the sum a Double, which is converted back to Decimal on storage.
    ''' </summary>
    Public Function get합계금액() As Decimal
        합계금액 = cash_amt + bank_open_amt + credit_amt + card_amt
        Return 합계금액
    End Function
    ''' <summary>
    ''' Both parameterless readers re-read the slip named by the current buy_date and buy_no fields.
    ''' </summary>
    Public Function get레코드() As Boolean
        Return get레코드(buy_date, buy_no)
    End Function
    Public Function read레코드() As Boolean
        Return get레코드(buy_date, buy_no)
    End Function

    ''' <summary>
    ''' Copies the current row of an already positioned reader into the fields. GetOrdinal throws
    ''' for a missing column, so the SELECT must supply 거래처명, 고객담당자 and 계좌번호 beside the buy columns,
    ''' which is why get레코드 and read레코드(String) alias those joins.
    ''' </summary>
    Private Sub getRecordValues(ByRef odbcRd As Odbc.OdbcDataReader)
        Dim rd As Odbc.OdbcDataReader = odbcRd
        buy_date = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("buy_date")), "S"))
        buy_no = cls공통.checknull(rd.GetValue(rd.GetOrdinal("buy_no")), "N")
        cust_code = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("cust_code")), "S"))
        거래처명 = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("거래처명")), "S"))
        고객담당자 = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("고객담당자")), "S"))
        cash_amt = cls공통.checknull(rd.GetValue(rd.GetOrdinal("cash_amt")), "D")
        bank_open_amt = cls공통.checknull(rd.GetValue(rd.GetOrdinal("bank_open_amt")), "D")
        credit_amt = cls공통.checknull(rd.GetValue(rd.GetOrdinal("credit_amt")), "D")
        card_amt = cls공통.checknull(rd.GetValue(rd.GetOrdinal("card_amt")), "D")
        tot_vat = cls공통.checknull(rd.GetValue(rd.GetOrdinal("tot_vat")), "D")
        합계금액 = cash_amt + bank_open_amt + credit_amt + card_amt
        docu_type = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("docu_type")), "S"))
        bank_code = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("bank_code")), "S"))
        open_no = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("open_no")), "S"))
        계좌번호 = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("계좌번호")), "S"))
        card_type = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("card_type")), "S"))
        card_code = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("card_code")), "S"))
        finance_date = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("finance_date")), "S"))
        slip_no = cls공통.checknull(rd.GetValue(rd.GetOrdinal("slip_no")), "N")
        remarks = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("remarks")), "S"))
        approve_def = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("approve_def")), "S"))
        cancel_def = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("cancel_def")), "S"))
        slip_type = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("slip_type")), "S"))
        tax_sheet_def = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("tax_sheet_def")), "S"))
        work_date = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("work_date")), "S"))
        update_date = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("update_date")), "S"))
        emp_no = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("emp_no")), "S"))
        ref_no = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("ref_no")), "S"))
        rd = Nothing

    End Sub

    ''' <summary>
    ''' The parameters hide the fields of the same name, so the query uses the arguments while
    ''' getRecordValues writes the fields. A missing row leaves every field unchanged and still
    ''' returns True; only an exception gives False, after a message box.
    ''' </summary>
    Public Function get레코드(ByVal buy_date As String, ByVal buy_no As Integer) As Boolean
        Dim get성공 As Boolean = True

        Dim myCmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader
        Dim str거래처명sql As String
        Dim str고객담당자sql As String
        Dim str_fields As String
        Dim str_select As String

        Try
            Call DatabaseManager.setodbcCmd(myCmd, myReader)

            str거래처명sql = ""
            str고객담당자sql = ""
            ' Customer master column names come from configuration. When 거래처명 is mapped, that
            ' column is selected, aliased to 거래처명 unless already so named, and the master is
            ' joined on cust_code; otherwise a constant '' keeps the column present for
            ' getRecordValues. Example: a mapping of custname adds ", 거래처.custname as 거래처명".
            Dim 거래처마스터 As cls거래처마스터_필드정보 = Common.g_작업환경.m_cls거래처마스터_필드정보
            If 거래처마스터.거래처명 <> "" Then
                str거래처명sql = ", 거래처." & 거래처마스터.거래처명
                If 거래처마스터.거래처명 <> "거래처명" Then str거래처명sql &= " as 거래처명"
                str고객담당자sql = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on s.cust_code=거래처." & 거래처마스터.거래처코드
            Else
                str거래처명sql = ", '' as 거래처명"
                str고객담당자sql = ""
            End If
            ' 고객담당자 comes from the master when mapped and otherwise from the credit-limit table
            ' joined on cust_code, so the column exists under that name either way.
            If 거래처마스터.고객담당자 <> "" Then
                str거래처명sql &= ", 거래처." & 거래처마스터.고객담당자
                If 거래처마스터.고객담당자 <> "고객담당자" Then str거래처명sql &= " as 고객담당자"
            Else
                str거래처명sql &= ", 여신.고객담당자"
                str고객담당자sql &= " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " as 여신 on s.cust_code=여신.거래처코드"
            End If
            거래처마스터 = Nothing

            ' The bank account table is left-joined on bank_code and open_no to supply 계좌번호; every
            ' join here is a LEFT JOIN, so the slip row survives when a lookup finds nothing.
            str_fields = "select s.*" & str거래처명sql & ", 계좌.계좌번호 "
            str_select = str_fields & _
                    " from " & TBLNAME_buy & " s" & _
                    " left join " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" & _
                    " on s.bank_code=계좌.은행코드 and s.open_no=계좌.개설번호" & str고객담당자sql & _
                    " where s.buy_date='" & toSqlText(buy_date) & "' and s.buy_no=" & buy_no
            myCmd.CommandText = str_select
            myReader = myCmd.ExecuteReader()
            If myReader.HasRows Then
                myReader.Read()
                Call getRecordValues(myReader)
            End If
            myReader.Close()
        Catch ex As Exception
            get성공 = False
            Call DatabaseManager.resetodbcCmd(myCmd, myReader)
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, myReader)

        Return get성공
    End Function
    ''' <summary>
    ''' Resets the item fields so a slip without a first item line does not keep the previous slip's
    ''' item values.
    ''' </summary>
    Public Sub init품목정보()
        품목_품번 = ""
        품목_품명 = ""
        품목_수량 = 0
        품목_단가 = 0
        품목_공급가액 = 0
        품목_세액 = 0
        품목_합계금액 = 0
    End Sub
    ''' <summary>
    ''' Finds the slip whose ref_no equals the argument, then loads its first item line into the 품목_
    ''' fields. Unlike get레코드, a failed g_canDoQuery check or any other error is thrown to the
    ''' caller instead of shown.
    ''' </summary>
    Public Function read레코드(ByVal str발주서번호 As String) As Boolean
        Dim saveOK As Boolean = True

        Dim mysqlCmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader
        Dim str거래처명sql As String
        Dim str고객담당자sql As String
        Dim str_fields As String
        Dim str_select As String
        Try
            ' The key is cleared first, so when no slip carries this ref_no the item query looks
            ' for date '' and number 0, and if that finds nothing init품목정보 empties the item
            ' fields.
            buy_date = ""
            buy_no = 0
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                Throw New Exception("연결이 끊겼습니다. 잠시 후 다시 시도하시기 바랍니다.")
            End If

            Call DatabaseManager.setodbcCmd(mysqlCmd, myReader)

            str거래처명sql = ""
            str고객담당자sql = ""
            Dim 거래처마스터 As cls거래처마스터_필드정보 = Common.g_작업환경.m_cls거래처마스터_필드정보
            If 거래처마스터.거래처명 <> "" Then
                str거래처명sql = ", 거래처." & 거래처마스터.거래처명
                If 거래처마스터.거래처명 <> "거래처명" Then str거래처명sql &= " as 거래처명"
                str고객담당자sql = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on b.cust_code=거래처." & 거래처마스터.거래처코드
            Else
                str거래처명sql = ", '' as 거래처명"
                str고객담당자sql = ""
            End If
            If 거래처마스터.고객담당자 <> "" Then
                str거래처명sql &= ", 거래처." & 거래처마스터.고객담당자
                If 거래처마스터.고객담당자 <> "고객담당자" Then str거래처명sql &= " as 고객담당자"
            Else
                str거래처명sql &= ", 여신.고객담당자"
                str고객담당자sql &= " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " as 여신 on b.cust_code=여신.거래처코드"
            End If
            거래처마스터 = Nothing

            str_fields = "select b.*" & str거래처명sql & ", 계좌.계좌번호 "
            str_select = str_fields & _
                    " from " & TBLNAME_buy & " b" & _
                    " left join " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" & _
                    " on b.bank_code=계좌.은행코드 and b.open_no=계좌.개설번호" & str고객담당자sql & _
                    " where b.ref_no='" & toSqlText(str발주서번호) & "'"

            mysqlCmd.CommandText = str_select
            myReader = mysqlCmd.ExecuteReader()
            ' Only the first matching row is read, and the query has no ORDER BY, so when several
            ' slips share a ref_no the database decides which one loads.
            If myReader.HasRows Then
                myReader.Read()
                Call getRecordValues(myReader)
            End If
            myReader.Close()

            Dim 상품마스터 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
            str_fields = "select a.*"
            ' The product name comes from the configured product-master column; when no product
            ' code column is mapped the join condition (1=0) matches nothing, so 품명 arrives as
            ' NULL while the item row itself is still returned.
            If 상품마스터.상품명 <> "" Then
                str_fields = str_fields & ", b." & 상품마스터.상품명 & " as 품명"
            Else
                str_fields &= ", '' as 품명"
            End If
            str_select = str_fields & _
                        " from " & clsBuyItem.TBLNAME_buy_item & " a" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " b" & _
                        " on " & If(상품마스터.상품코드 <> "", "a.item_code=b." & 상품마스터.상품코드, "(1=0)") & _
                        " where a.buy_date='" & toSqlText(buy_date) & "'" & _
                        " and a.buy_no=" & buy_no & _
                        " and a.ser_no=1"
            상품마스터 = Nothing

            mysqlCmd.CommandText = str_select
            myReader = mysqlCmd.ExecuteReader()
            If myReader.HasRows Then
                myReader.Read()
                품목_품번 = cls공통.checknull(myReader("item_code"), "S")
                품목_품명 = cls공통.checknull(myReader("품명"), "S")
                품목_수량 = cls공통.checknull(myReader("qty"), "D")
                품목_단가 = cls공통.checknull(myReader("cost"), "D")
                품목_공급가액 = cls공통.checknull(myReader("amt"), "D")
                품목_세액 = cls공통.checknull(myReader("vat"), "D")
                품목_합계금액 = 품목_공급가액 + 품목_세액
            Else
                init품목정보()
            End If
            myReader.Close()

        Catch ex As Exception
            saveOK = False
            Call DatabaseManager.resetodbcCmd(mysqlCmd, myReader)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(mysqlCmd, myReader)

        Return saveOK
    End Function
    ''' <summary>
    ''' Refreshes only approve_def and cancel_def for the current key; a missing row leaves both
    ''' fields as they were, and errors are rethrown.
    ''' </summary>
    Public Function get승인취소여부() As Boolean
        Dim get성공 As Boolean = True

        Dim myCmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader
        Dim str_select As String
        Try
            Call DatabaseManager.setodbcCmd(myCmd, myReader)

            str_select = "select b.approve_def, b.cancel_def "
            str_select &= " from " & TBLNAME_buy & " b"
            str_select &= " where b.buy_date='" & toSqlText(buy_date) & "' and b.buy_no=" & buy_no

            myCmd.CommandText = str_select
            myReader = myCmd.ExecuteReader()
            If myReader.HasRows Then
                myReader.Read()
                approve_def = Trim(cls공통.checknull(myReader("approve_def"), "S"))
                cancel_def = Trim(cls공통.checknull(myReader("cancel_def"), "S"))
            End If
            myReader.Close()
        Catch ex As Exception
            get성공 = False
            Call DatabaseManager.resetodbcCmd(myCmd, myReader)
            Throw New Exception(ex.ToString)
        End Try
        Call DatabaseManager.resetodbcCmd(myCmd, myReader)

        Return get성공
    End Function

    ''' <summary>
    ''' Builds one SELECT from the search conditions and configuration, then writes one spread row
    ''' per slip, filling cells by column index; strFieldsArray names the source column for indexes
    ''' without special handling. Also sets 검색조건.n전표개수 and 검색조건.d매입금액, and returns False only when
    ''' an exception is caught.
    ''' </summary>
    Public Function loadspread매입전표리스트(ByRef spread매입전표리스트 As FpSpread,
                                    ByVal strFieldsArray() As String,
                                    ByVal COL_COUNT As Integer,
                                    ByRef 검색조건 As cls전표검색조건,
                                    ByVal b전체 As Boolean,
                                    ByVal b승인여부 As Boolean,
                                    ByVal b취소여부 As Boolean,
                                    Optional ByVal b폐기여부 As Boolean = False) As Boolean

        Dim saveOK As Boolean = True
        Dim mySqlCmd As Odbc.OdbcCommand
        Dim myReader As Odbc.OdbcDataReader

        Dim str_select, strwhere, strcondition, str일자필드, strSQL전표whereCondition, strSQL전표From, str거래처명sql, str거래처조인sql As String
        Dim str_TopN As String = ""
        Dim str_LimitN As String = ""
        Dim irow As Integer
        Dim j As Integer
        Dim strText As String

        Dim str폐기여부조건 As String
        str폐기여부조건 = "N"
        If b폐기여부 = True Then
            str폐기여부조건 = "Y"
        End If

        Try
            ' The grid is hidden and emptied while loading; visibility and the cursor are restored
            ' after the Try on every path.
            spread매입전표리스트.Visible = False
            spread매입전표리스트.ActiveSheet.RowCount = 0
            spread매입전표리스트.Refresh()

            spread매입전표리스트.Cursor = Cursors.WaitCursor
            Call DatabaseManager.setodbcCmd(mySqlCmd, myReader)

            strwhere = ""
            strSQL전표whereCondition = ""
            str_TopN = ""
            str_LimitN = ""
            strSQL전표From = ""
            str거래처조인sql = ""
            str일자필드 = "buy_date"
            ' Year 1 is DateTime's default value and stands for no date. The range applies when a
            ' date is set and either the date is fixed or there is no search text, so a search
            ' term otherwise searches across all dates.
            If 검색조건.거래일자.Year <> 1 And (검색조건.b검색일자고정 Or Trim(검색조건.str검색어) = "") Then
                If strwhere <> "" Then strwhere &= " and "
                Dim str시작일자, str종료일자 As String
                ' Dates become the 8-character zero-padded year, month, day text that buy_date
                ' stores, so text comparison orders them correctly; equal start and end give an
                ' equality test, otherwise both ends are inclusive.
                str시작일자 = Format(검색조건.거래일자.Year, "0000") & Format(검색조건.거래일자.Month, "00") & Format(검색조건.거래일자.Day, "00")
                str종료일자 = Format(검색조건.종료일자.Year, "0000") & Format(검색조건.종료일자.Month, "00") & Format(검색조건.종료일자.Day, "00")
                If 검색조건.거래일자 = 검색조건.종료일자 Then
                    strcondition = " 전표." & str일자필드 & "='" & str시작일자 & "'"
                    strSQL전표whereCondition = strcondition
                    strwhere &= strSQL전표whereCondition
                Else
                    strcondition = " 전표." & str일자필드 & " >='" & str시작일자 & "'" & _
                            " and 전표." & str일자필드 & " <='" & str종료일자 & "'"

                    strSQL전표whereCondition = strcondition
                    strwhere &= strSQL전표whereCondition
                End If
            End If
            ' The term is matched with wildcards on both sides against cust_code, remarks and any
            ' mapped customer and product columns, but only as a prefix against ref_no. The
            ' product conditions use alias 상품, which is joined further down whenever a search term
            ' is present.
            If 검색조건.str검색어 <> "" Then
                If strwhere <> "" Then strwhere &= " and "
                Dim str거래처where As String
                Dim 검색거래처마스터 As cls거래처마스터_필드정보 = Common.g_작업환경.m_cls거래처마스터_필드정보
                str거래처where = ""
                If 검색거래처마스터.거래처명 <> "" Then str거래처where &= " or 거래처." & 검색거래처마스터.거래처명 & " like '%" & toSqlText(검색조건.str검색어) & "%'"
                If 검색거래처마스터.상호 <> "" Then str거래처where &= " or 거래처." & 검색거래처마스터.상호 & " like '%" & toSqlText(검색조건.str검색어) & "%'"
                검색거래처마스터 = Nothing

                Dim 검색상품마스터 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
                If 검색상품마스터.상품코드 <> "" Then str거래처where &= " or 상품." & 검색상품마스터.상품코드 & " like '%" & toSqlText(검색조건.str검색어) & "%'"
                If 검색상품마스터.상품명 <> "" Then str거래처where &= " or 상품." & 검색상품마스터.상품명 & " like '%" & toSqlText(검색조건.str검색어) & "%'"
                검색상품마스터 = Nothing

                strwhere &= " ( 전표.cust_code like '%" & toSqlText(검색조건.str검색어) & "%'"
                strwhere &= " or 전표.remarks like '%" & toSqlText(검색조건.str검색어) & "%'"
                strwhere &= " or 전표.ref_no like '" & toSqlText(검색조건.str검색어) & "%'"
                strwhere &= str거래처where
                strwhere &= ")"
            End If
            ' Unless b전체 is set, the list keeps exactly one approval state and one cancel state,
            ' e.g. b승인여부 True with b취소여부 False shows approved, uncancelled slips only.
            If b전체 = False Then
                If b승인여부 Then
                    strcondition = "'1'"
                Else
                    strcondition = "'0'"
                End If
                If strwhere <> "" Then strwhere &= " and "
                strwhere &= " approve_def=" & strcondition

                If b취소여부 = True Then
                    strcondition = "1"
                Else
                    strcondition = "0"
                End If
                If strwhere <> "" Then strwhere &= " and "
                strwhere &= " cancel_def=" & strcondition
            End If

            If strwhere <> "" Then strwhere = " where " & strwhere
            str거래처명sql = ""
            str거래처조인sql = ""
            Dim 거래처마스터 As cls거래처마스터_필드정보 = Common.g_작업환경.m_cls거래처마스터_필드정보
            ' The select always yields 거래처명 and 상호, using '' constants for unmapped columns,
            ' because the row loop reads both names unconditionally; the master is joined only
            ' when at least one is mapped.
            If 거래처마스터.거래처명 <> "" Or 거래처마스터.상호 <> "" Then
                If 거래처마스터.거래처명 <> "" Then
                    str거래처명sql = ",거래처." & 거래처마스터.거래처명
                    If 거래처마스터.거래처명 <> "거래처명" Then str거래처명sql &= " as 거래처명"
                Else
                    str거래처명sql &= ",'' as 거래처명"
                End If
                If 거래처마스터.상호 <> "" Then
                    str거래처명sql &= ", 거래처." & 거래처마스터.상호
                    If 거래처마스터.상호 <> "상호" Then str거래처명sql &= " as 상호"
                Else
                    str거래처명sql &= ",'' as 상호"
                End If
                str거래처조인sql = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 on" & _
                        " 전표.cust_code=거래처." & 거래처마스터.거래처코드
            Else
                str거래처명sql = ", '' as 거래처명, '' as 상호"
            End If
            거래처마스터 = Nothing

            Dim 상품마스터 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
            Dim str상품조인sql As String
            str상품조인sql = "  left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품" &
                " on " & If(상품마스터.상품코드 <> "", "item.item_code=상품." & 상품마스터.상품코드, "(1=0)")
            상품마스터 = Nothing

            ' A date condition is also applied inside a derived table aliased 전표, narrowing the
            ' slips before the joins, and the same condition stays in the outer WHERE.
            If strSQL전표whereCondition <> "" Then
                strSQL전표From = "(select * from " & TBLNAME_buy & " 전표 where " & strSQL전표whereCondition & ")"
            Else
                strSQL전표From = TBLNAME_buy
            End If

            ' Without independent-mall certification the result is capped: a limit of zero or less
            ' becomes 5 and is written back into 검색조건, expressed as TOP on MSSQL and as LIMIT at
            ' the end of the statement otherwise.
            If 검색조건.제약_b독립몰인증여부 = False Then
                If 검색조건.제약_n자료최대개수 <= 0 Then
                    검색조건.제약_n자료최대개수 = 5
                End If
                If Common.g_작업환경.DB종류 = "MSSQL" Then
                    str_TopN = " top " & 검색조건.제약_n자료최대개수
                Else
                    str_LimitN = " limit " & 검색조건.제약_n자료최대개수
                End If
            End If

            ' DISTINCT collapses the duplicate rows the item join produces when a slip has several
            ' item lines and no item columns are selected, so a slip with three lines still yields
            ' one grid row.
            str_select = "select  distinct " & str_TopN & " 전표.*, 계좌.계좌명, 계좌.계좌번호, 은행.은행명" & _
                                    " , 카드.카드구분, 카드.카드번호, 카드.카드명" & str거래처명sql
            ' In single-item mode the first item line's quantity, price and product name are added
            ' for grid columns 6 to 8.
            If Common.g_작업환경.b매입일괄처리_단일품목사용여부 Then
                str_select &= ", item.qty as 수량, item.cost as 단가"

                Dim 상품마스터이름_필드정보 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
                If 상품마스터이름_필드정보.상품명 <> "" Then
                    str_select &= ", 상품." & 상품마스터이름_필드정보.상품명 & _
                            " as 품명"
                Else
                    str_select &= ", '' as 품명"
                End If
                상품마스터이름_필드정보 = Nothing
            End If

            str_select &= " from " & strSQL전표From & " as 전표" & _
                    " left join " & clsBuyItem.TBLNAME_buy_item & " item "
            str_select &= "   on 전표.buy_date=item.buy_date and 전표.buy_no=item.buy_no"
            If Common.g_작업환경.b매입일괄처리_단일품목사용여부 Then
                str_select &= " and item.ser_no=1"
            End If

            ' The product join serves both the search conditions and the single-item name column,
            ' so it is added when either needs it.
            If 검색조건.str검색어 <> "" Or Common.g_작업환경.b매입일괄처리_단일품목사용여부 Then
                str_select &= str상품조인sql
            End If
            str_select &= ""

            ' Bank and card lookups join only when the matching amount is nonzero, so a leftover
            ' bank or card code on a slip paid another way brings in no names.
            str_select &= " left join " & cls은행계좌.TBLNAME_은행계좌 & " 계좌" &
                " on 전표.bank_open_amt <> 0.0" &
                " and 전표.bank_code=계좌.은행코드 and 전표.open_no=계좌.개설번호" &
                " left join " & cls은행.TBLNAME_은행 & " 은행" &
                " on 전표.bank_open_amt <> 0.0" &
                " and 전표.bank_code=은행.은행코드" &
                " left join " & cls신용카드.TBLNAME_신용카드 & " 카드" &
                " on 전표.card_amt <> 0.0 and 전표.card_type=카드.카드구분" &
                " and 전표.card_code=카드.카드번호"

            str_select &= " " & str거래처조인sql
            str_select &= " " & strwhere
            ' Rows sort by date then number; LIMIT has to follow ORDER BY, hence it is appended
            ' last.
            str_select = str_select & " order by 전표.buy_date, 전표.buy_no" & str_LimitN

            mySqlCmd.CommandText = str_select
            myReader = mySqlCmd.ExecuteReader()
            검색조건.n전표개수 = 0
            If myReader.HasRows Then
                Dim irowcount As Integer = 0
                irow = 0
                검색조건.d매입금액 = 0
                Dim dTemp As Double
                Dim dCreditAmt, dCashAmt, dBanKOpenAmt, dCardAmt As Double
                Dim str상호 As String
                Dim s승인여부, s취소여부 As String
                While myReader.Read
                    irowcount += 1 '- 레코드 count
                    ' Without certification the loop stops after five rows whatever the SQL limit
                    ' is, e.g. a limit of 20 still shows 5 rows.
                    If 검색조건.제약_b독립몰인증여부 = False And irowcount > 5 Then Exit While

                    spread매입전표리스트.ActiveSheet.AddRows(irow, 1)

                    ' Cells are filled in ascending index order, and later cases rely on earlier
                    ' ones in the same row: column 1 reads the approval flag set at column 0, and
                    ' columns 13, 16 and 17 use the amounts read at 9 to 12.
                    For j = 0 To COL_COUNT - 1
                        strText = ""
                        Select Case j
                            Case 0 '- 승인여부
                                s승인여부 = Trim(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("approve_def")), "S"))
                                If s승인여부 = "1" Then
                                    strText = "True"
                                    spread매입전표리스트.ActiveSheet.Rows(irow).ForeColor = Color.Green
                                    spread매입전표리스트.ActiveSheet.Cells(irow, 4).Locked = True
                                Else
                                    strText = "False"
                                End If
                                ' Columns 0 and 1 also get "True" or "False" as a formula; the
                                ' Text assignment after the Select writes the same string.
                                spread매입전표리스트.ActiveSheet.Cells(irow, j).Formula = strText
                            Case 1 '- 취소여부
                                s취소여부 = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("cancel_def")), "S")
                                If s취소여부 = "1" Then
                                    strText = "True"
                                    spread매입전표리스트.ActiveSheet.Rows(irow).ForeColor = Color.LightGray
                                    spread매입전표리스트.ActiveSheet.Cells(irow, 4).Locked = True
                                Else
                                    strText = "False"
                                End If
                                spread매입전표리스트.ActiveSheet.Cells(irow, j).Formula = strText
                                ' Cell 4 is unlocked only when both flags are '0'; an approved or
                                ' cancelled row locks it and is tinted green or light gray, the
                                ' gray winning when both apply because column 1 is handled after
                                ' column 0.
                                If s승인여부 = "0" And s취소여부 = "0" Then
                                    spread매입전표리스트.ActiveSheet.Cells(irow, 4).Locked = False
                                End If

                            Case 4 '- 거래처명
                                ' The shown name appends 상호 in parentheses when present, e.g. name
                                ' A with 상호 B shows A(B).
                                strText = Trim(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("거래처명")), "S"))
                                str상호 = Trim(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("상호")), "S"))
                                If str상호 <> "" Then strText &= "(" & str상호 & ")"
                            Case 5 '- cust_code
                                strText = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("cust_code")), "S")
                            Case 6 '품명
                                If Common.g_작업환경.b매입일괄처리_단일품목사용여부 Then
                                    strText = cls공통.checknull(myReader("품명"), "S")
                                End If
                            Case 7 '수량
                                If Common.g_작업환경.b매입일괄처리_단일품목사용여부 Then
                                    strText = cls작업환경.format_internal_qty(cls공통.checknull(myReader("수량"), "D"))
                                End If
                            Case 8 '단가
                                If Common.g_작업환경.b매입일괄처리_단일품목사용여부 Then
                                    strText = cls작업환경.format_internal_price(cls공통.checknull(myReader("단가"), "D"))
                                End If
                            Case 9 '신용금액
                                dCreditAmt = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("credit_amt")), "D")
                                If dCreditAmt <> 0 Then strText = cls작업환경.format_internal(dCreditAmt)
                            Case 10 '현금금액
                                dCashAmt = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("cash_amt")), "D")
                                If dCashAmt <> 0 Then strText = cls작업환경.format_internal(dCashAmt)
                            Case 11 '계좌입금액
                                dBanKOpenAmt = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("bank_open_amt")), "D")
                                If dBanKOpenAmt <> 0 Then strText = cls작업환경.format_internal(dBanKOpenAmt)
                            Case 12 '카드금액
                                dCardAmt = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("card_amt")), "D")
                                If dCardAmt <> 0 Then strText = cls작업환경.format_internal(dCardAmt)
                            Case 13 '합계금액
                                ' The row total sums the four amounts read for this row and is
                                ' also added to 검색조건.d매입금액, e.g. credit 3000 plus card 2000 shows
                                ' 5000 and adds 5000 to the running sum.
                                dTemp = dCreditAmt + dCashAmt + dBanKOpenAmt + dCardAmt
                                검색조건.d매입금액 += dTemp
                                strText = cls작업환경.format_internal(dTemp)
                            Case 14
                                ' Reads the column named in strFieldsArray for this index and
                                ' shows it with price formatting, leaving the cell blank when the
                                ' value is zero.
                                dTemp = cls공통.checknull(myReader(strFieldsArray(j)), "D")
                                If dTemp <> 0 Then strText = cls작업환경.format_internal_price(dTemp)
                            Case 16 '계좌번호=은행명=계좌명
                                ' Account text appears as number=bank=name only when the slip has
                                ' a bank amount and the joined account number is not blank; the
                                ' card column follows the same pattern with name=type=number.
                                If dBanKOpenAmt <> 0 And Trim(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("계좌번호")), "S")) <> "" Then
                                    strText = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("계좌번호")), "S") &
                            "=" & cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("은행명")), "S") &
                            "=" & cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("계좌명")), "S")
                                End If
                            Case 17 '카드명=카드구분=카드번호
                                If dCardAmt <> 0 And Trim(cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("카드번호")), "S")) <> "" Then
                                    strText = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("카드명")), "S") &
                            "=" & cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("카드구분")), "S") &
                            "=" & cls공통.checknull(myReader.GetValue(myReader.GetOrdinal("카드번호")), "S")
                                End If
                            Case Else
                                ' Any other index reads the column named in strFieldsArray as
                                ' text; an empty name leaves the cell blank, and a name the result
                                ' lacks makes GetOrdinal throw, ending the load through the catch.
                                If strFieldsArray(j) <> "" Then
                                    strText = cls공통.checknull(myReader.GetValue(myReader.GetOrdinal(strFieldsArray(j))), "S")
                                End If
                        End Select
                        spread매입전표리스트.ActiveSheet.Cells(irow, j).Text = strText
                    Next
                    irow += 1
                End While
                검색조건.n전표개수 = irow
            End If
            myReader.Close()

        Catch ex As Exception
            ' Rows already added to the grid before the failure stay in place.
            Call DatabaseManager.resetodbcCmd(mySqlCmd, myReader)
            saveOK = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Call DatabaseManager.resetodbcCmd(mySqlCmd, myReader)
        spread매입전표리스트.Cursor = Cursors.Default

        spread매입전표리스트.Visible = True

        Return saveOK

    End Function


End Class
