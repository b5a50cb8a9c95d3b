Option Strict Off
Option Explicit On
Partial Public Class cls데이터테이블


    '테이블 생성
    Public Function create주문서_개별(ByVal scrid As String) As Boolean
        ' The return value starts as True. In this method only the busy check below turns it to
        ' False, because any error from building or running the CREATE statement is caught with no
        ' message.
        create주문서_개별 = True

        Try
            ' g_canDoQuery is asked with the screen id whether a query may run now. When it
            ' refuses, the user is told to retry later and the method returns False before any
            ' command is prepared.
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                create주문서_개별 = False
                Exit Function
            End If

            ' Prepares the class-level cmd and _odbcReader fields, which resetodbcCmd releases at
            ' the end. writeDefaultData_환경설정 works on the same pair of fields.
            setodbcCmd(cmd, _odbcReader)

            Dim sqlstr As String
            ' The name comes from 테이블명변경: "products_order" when the DB kind is exactly "MYSQL",
            ' otherwise "주문서". That method must have run before this one.
            sqlstr = "CREATE TABLE " + DatabaseManager.TBLNAME_주문서_개별
            sqlstr = sqlstr + "("

            ' Only the exact text "MYSQL" gets MySQL's AUTO_INCREMENT. Every other DB kind gets
            ' the IDENTITY(1,1) form that SQL Server uses.
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlstr = sqlstr + "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlstr = sqlstr + "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sqlstr = sqlstr + "사업장코드     VARCHAR (10)  NULL ,"
            sqlstr = sqlstr + "주문서번호     VARCHAR (50) NULL  DEFAULT '',"
            sqlstr = sqlstr + "주문서종류     char (1) NULL  DEFAULT '1',"

            sqlstr = sqlstr + "작업일자       datetime NOT NULL ,"
            sqlstr = sqlstr + "작업번호       int NOT NULL  DEFAULT 0,"

            sqlstr = sqlstr + "거래처코드     VARCHAR (32) NOT NULL  DEFAULT '',"
            sqlstr = sqlstr + "상품코드       VARCHAR (128) NOT NULL  DEFAULT '',"

            ' These DatabaseManager fragments are appended with no comma here, so each fragment
            ' must end with its own separator for the next column name to parse.
            sqlstr = sqlstr + "단가           " + DatabaseManager.g_strFloat
            ' Quantity uses its own g_strFloatQty fragment, so its type can differ from the price
            ' and amount columns that share g_strFloat.
            sqlstr = sqlstr + "수량           " + DatabaseManager.g_strFloatQty
            sqlstr = sqlstr + "이전수량       " + DatabaseManager.g_strFloat

            sqlstr = sqlstr + "부가세포함단가 char (1) NULL  DEFAULT 'N',"
            sqlstr = sqlstr + "금액           " + DatabaseManager.g_strFloat
            sqlstr = sqlstr + "부가세         " + DatabaseManager.g_strFloat
            sqlstr = sqlstr + "외상금액       " + DatabaseManager.g_strFloat
            sqlstr = sqlstr + "현금금액       " + DatabaseManager.g_strFloat

            sqlstr = sqlstr + "주문여부       char (1) NULL  DEFAULT 'N',"
            sqlstr = sqlstr + "취소여부       char (1) NULL  DEFAULT 'N',"
            sqlstr = sqlstr + "주문일자       datetime NULL ,"
            sqlstr = sqlstr + "주문자         VARCHAR (32) NULL ,"
            sqlstr = sqlstr + "취소일자       datetime NULL ,"
            sqlstr = sqlstr + "취소자         VARCHAR (32) NULL ,"
            sqlstr = sqlstr + "비고           VARCHAR (255) NULL ,"
            sqlstr = sqlstr + "폐기여부       char (1) NULL  DEFAULT 'N',"
            sqlstr = sqlstr + "폐기일자       datetime NULL ,"
            sqlstr = sqlstr + "폐기자         VARCHAR (32) NULL ,"

            sqlstr = sqlstr + "매입종류       char (1) NULL  DEFAULT '1',"
            sqlstr = sqlstr + "집계여부       char (1) NULL  DEFAULT 'N',"
            sqlstr = sqlstr + "당일배송여부   char (1) NULL  DEFAULT 'N',"
            sqlstr = sqlstr + "두시간배송여부 char (1) NULL  DEFAULT 'N',"

            ' ID is part of the primary key and is also unique on its own. So the same product and
            ' customer can appear more than once under one work date and number, with ID telling
            ' the rows apart.
            sqlstr = sqlstr + "CONSTRAINT PK_주문서 PRIMARY KEY (작업일자,작업번호,상품코드,거래처코드, ID),"
            ' The last constraint has no trailing comma because the closing parenthesis follows.
            ' Anything added after it needs a comma added here.
            sqlstr = sqlstr + "CONSTRAINT U1_주문서 UNIQUE (ID)"
            ' The charset fragment comes after the closing parenthesis, so it has to be a
            ' table-level clause that the chosen database accepts.
            sqlstr = sqlstr + ") " + DatabaseManager.g_strCHARSET

            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        ' Runs after the Try block whether the CREATE succeeded or its exception was swallowed,
        ' and releases the shared command and reader.
        resetodbcCmd(cmd, _odbcReader)
    End Function

    '테이블 생성
    Public Function create주문서_관계(ByVal scrid As String) As Boolean
        ' As in create주문서_개별, only the busy check makes this method return False.
        create주문서_관계 = True

        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                create주문서_관계 = False
                Exit Function
            End If

            setodbcCmd(cmd, _odbcReader)

            Dim sqlstr As String
            ' Resolves to "products_order2_order" or "주문서2_주문서". Each row pairs one 작업일자/작업번호 with
            ' one 개별작업일자/개별작업번호.
            sqlstr = "CREATE TABLE " + DatabaseManager.TBLNAME_주문서_관계
            sqlstr = sqlstr + "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlstr = sqlstr + "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlstr = sqlstr + "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sqlstr = sqlstr + "사업장코드     VARCHAR (10)  NULL ,"
            sqlstr = sqlstr + "작업일자       datetime NOT NULL ,"
            sqlstr = sqlstr + "작업번호       int NOT NULL ,"
            sqlstr = sqlstr + "개별작업일자   datetime NOT NULL ,"
            sqlstr = sqlstr + "개별작업번호   int NOT NULL ,"
            ' The key is the four date and number columns, so a given pair of work keys can be
            ' stored only once. ID is kept unique by its own constraint.
            sqlstr = sqlstr + "CONSTRAINT PK_주문서2_주문서 PRIMARY KEY"
            sqlstr = sqlstr + "(작업일자,작업번호,개별작업일자,개별작업번호),"
            sqlstr = sqlstr + "CONSTRAINT U1_주문서2_주문서 UNIQUE (ID)"
            sqlstr = sqlstr + ") " + DatabaseManager.g_strCHARSET
            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try

        resetodbcCmd(cmd, _odbcReader)
    End Function

    ''' <summary>
    ''' Sets the password on every staff row whose 사용자아이디 matches. The count of changed rows is not
    ''' read, so an id that matches no row still returns True.
    ''' </summary>
    Public Function update사용자암호(ByVal scrid As String, ByVal str사용자아이디 As String, ByVal str사용자암호 As String) As Boolean
        update사용자암호 = True

        ' These locals hide the class-level cmd and _odbcReader, so setodbcCmd and resetodbcCmd
        ' work on this call's own command rather than on the shared fields.
        Dim cmd As Odbc.OdbcCommand
        Dim rd As Odbc.OdbcDataReader

        Try
            setodbcCmd(cmd, rd)
            Dim strSQL As String

            strSQL = "UPDATE " + cls직원마스터.TBLNAME_직원마스터
            strSQL = strSQL + " SET 사용자암호=?"
            strSQL = strSQL + " WHERE 사용자아이디=?"

            cmd.CommandText = strSQL
            ' ODBC binds ? markers by position and ignores the names given to AddWithValue. The
            ' password must therefore be added before the id to match the SET-then-WHERE order:
            ' for id "u1" and password "p1", the first ? gets "p1".
            cmd.Parameters.Clear()
            ' If(x, "") turns a Nothing argument into an empty string, so a missing password or id
            ' is sent as empty text.
            cmd.Parameters.AddWithValue("@사용자암호", If(str사용자암호, ""))
            cmd.Parameters.AddWithValue("@사용자아이디", If(str사용자아이디, ""))
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

        Catch ex As Exception
            ' On failure the result is False, the command is released, and disErrMsg reports the
            ' error against the calling screen.
            update사용자암호 = False
            resetodbcCmd(cmd, rd)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, rd)
    End Function

    ''' <summary>
    ''' Copies screen rows from the source database, read through oleCmd, into the target screen
    ''' table over ODBC. The caller must already have opened oleConn with openDB기본자료, as the callers
    ''' below do. Missing screens are inserted, and existing ones are updated unless b신규추가만 is True.
    ''' </summary>
    Public Function writeDefaultData_화면정보(ByVal scrid As String, Optional ByVal b신규추가만 As Boolean = False) As Boolean
        writeDefaultData_화면정보 = True

        Dim b추가 As Boolean
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim sqlstr As String
        ' objSecu is created once and used only for screens that get inserted.
        Dim objSecu As New cls사용권한(scrid)


        Try
            ' setcmd is called before oleCmd is used, and resetcmd is called at the end.
            setcmd()
            setodbcCmd(cmd1, rd1)

            ' The source table name is the literal "화면정보" whatever the DB kind. The target uses
            ' TBLNAME_화면정보, which is "screen_info" under MySQL.
            sqlstr = "SELECT * FROM 화면정보" & _
                    " ORDER BY 화면번호"
            oleCmd.CommandText = sqlstr
            _oleDbReader = oleCmd.ExecuteReader
            If _oleDbReader.HasRows Then
                ' The source reader stays open for the whole loop while each row runs its own ODBC
                ' statements on cmd1, a separate connection type.
                Do Until _oleDbReader.Read = False
                    sqlstr = "SELECT 화면번호 FROM " & cls화면정보.TBLNAME_화면정보
                    sqlstr = sqlstr & _
                            " WHERE 화면번호='" & checknull(_oleDbReader.Item("화면번호"), "S") & "'"
                    cmd1.CommandText = sqlstr
                    rd1 = cmd1.ExecuteReader
                    ' Assumes a new screen until the lookup finds a row with the same 화면번호.
                    b추가 = True

                    If rd1.HasRows Then
                        b추가 = False
                    End If

                    ' The lookup reader is closed before cmd1 runs the INSERT or UPDATE, because
                    ' an open data reader on the connection blocks the next command.
                    rd1.Close()

                    '추가
                    If b추가 Then
                        ' Worked case: the source has screens A and B, and only A is in the
                        ' target. B is inserted here, and A is updated in the branch below unless
                        ' b신규추가만 is set.
                        sqlstr = "INSERT INTO " & cls화면정보.TBLNAME_화면정보
                        sqlstr = sqlstr & "("
                        sqlstr = sqlstr & _
                            "화면번호, 사용여부, 화면제목, 화면설명, 비고, 폐기여부"
                        sqlstr = sqlstr & ")"
                        sqlstr = sqlstr & "VALUES("
                        ' Each value goes through checknull with "S" and is wrapped in single
                        ' quotes, so every column is written as a string literal.
                        sqlstr = sqlstr & "'" & checknull(_oleDbReader.Item("화면번호"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("사용여부"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("화면제목"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("화면설명"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("비고"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("폐기여부"), "S") & "'"
                        sqlstr = sqlstr & ")"
                        cmd1.CommandText = sqlstr
                        cmd1.ExecuteNonQuery()

                        ' Only newly inserted screens get this write관리자권한 call, with the add kind
                        ' and the new screen number. Updated screens get no such call.
                        objSecu.write관리자권한(cls작업종류.추가, checknull(_oleDbReader.Item("화면번호"), "S"))
                    '업데이트
                    ElseIf Not b신규추가만 Then
                        ' The UPDATE rewrites every copied column except the key 화면번호.
                        sqlstr = "UPDATE " & cls화면정보.TBLNAME_화면정보
                        sqlstr = sqlstr & _
                            " SET 사용여부='" & checknull(_oleDbReader.Item("사용여부"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", 화면제목='" & checknull(_oleDbReader.Item("화면제목"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", 화면설명='" & checknull(_oleDbReader.Item("화면설명"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", 비고='" & checknull(_oleDbReader.Item("비고"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", 폐기여부='" & checknull(_oleDbReader.Item("폐기여부"), "S") & "'"
                        sqlstr = sqlstr & _
                            " WHERE 화면번호='" & checknull(_oleDbReader.Item("화면번호"), "S") & "'"
                        cmd1.CommandText = sqlstr
                        cmd1.ExecuteNonQuery()
                    End If
                Loop
            End If

            ' Reached only when no exception occurred. Any error goes to the Catch, which returns
            ' False without a message and leaves reporting to the caller.
            _oleDbReader.Close()

        Catch ex As Exception
            writeDefaultData_화면정보 = False
        End Try

        resetcmd()
        resetodbcCmd(cmd1, rd1)
    End Function

    ''' <summary>
    ''' Replaces the whole target screen table with the source rows inside one transaction: it
    ''' deletes everything, then rewrites.
    ''' </summary>
    Public Function 기본화면정보복사(ByVal scrid As String) As Boolean
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim sqlstr As String
        Dim bSuccess As Boolean = True
        Dim bNeedRollback As Boolean = False

        Try
            If Not g_canDoQuery(scrid) Then
                ' Leaves before anything is opened. The function value was never set, so the
                ' caller gets False.
                Exit Function
            End If

            '기본데이터를 연다
            bSuccess = openDB기본자료(oleConn)
            If Not bSuccess Then
                ' A failed open skips the transaction entirely. bNeedRollback is still False, so
                ' no rollback follows, and oleConn.Close still runs below.
                Exit Try
            End If

            beginTrans()
            ' bNeedRollback records that a transaction is open, so both the Catch and the line
            ' after the Try know whether rollbackTrans is needed.
            bNeedRollback = True
            setodbcCmd(cmd1, rd1)

            sqlstr = "DELETE FROM " & cls화면정보.TBLNAME_화면정보
            cmd1.CommandText = sqlstr
            ' After this delete the target is empty, so writeDefaultData_화면정보 finds no existing
            ' row. It takes the INSERT path for every source screen, and each one also gets the
            ' rights call.
            cmd1.ExecuteNonQuery()

            bSuccess = writeDefaultData_화면정보(scrid)
            If Not bSuccess Then
                ' Leaving here keeps bNeedRollback True with bSuccess False, so the check after
                ' the Try rolls back the delete.
                Exit Try
            End If

            bSuccess = commitTrans()
            ' Cleared only after the commit, so a False from commitTrans does not lead to a
            ' rollback below.
            bNeedRollback = False
        Catch ex As Exception
            bSuccess = False
            resetodbcCmd(cmd1, rd1)
            If bNeedRollback Then rollbackTrans()
            bNeedRollback = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd1, rd1)
        ' Rolls back only when the transaction is still open and a step failed. This covers the
        ' Exit Try paths that bypass the Catch.
        If bNeedRollback And (Not bSuccess) Then rollbackTrans()

        '기본데이터를 닫는다.
        oleConn.Close()

        Return bSuccess

    End Function


    '변경된 기본화면정보
    Public Function 기본화면정보갱신(ByVal scrid As String) As Boolean
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim sqlstr As String
        Dim bSuccess As Boolean = False
        Dim bNeedRollback As Boolean = False
        Dim str기존화면제목 As String = ""
        Dim str신규화면제목 As String = ""

        Try
            If Not g_canDoQuery(scrid) Then
                ' Returns False, because the function value is never set on this path.
                Exit Function
            End If

            ' Pauses 200 ms here and again before preparing the source command. The Catch waits
            ' 500 ms before rolling back.
            System.Threading.Thread.Sleep(200)

            '기본데이터를 연다
            bSuccess = openDB기본자료(oleConn)
            If Not bSuccess Then
                Exit Try
            End If

            System.Threading.Thread.Sleep(200)
            Call setcmd()

            beginTrans()
            bNeedRollback = True
            setodbcCmd(cmd1, rd1)

            '기본데이터에 기록된 화면제목을 읽는다.
            sqlstr = "SELECT * FROM 화면정보"
            ' In both source and target, the row with 화면번호 'patch' holds a marker in its 화면제목
            ' column.
            sqlstr = sqlstr & " WHERE 화면번호='patch'"
            oleCmd.CommandText = sqlstr
            _oleDbReader = oleCmd.ExecuteReader
            If _oleDbReader.HasRows Then
                _oleDbReader.Read()
                ' Stays "" when the source has no 'patch' row.
                str신규화면제목 = checknull(_oleDbReader.Item("화면제목"), "S")
            End If
            _oleDbReader.Close()

            '색인정보에 기록된 화면제목을 읽는다.
            sqlstr = "SELECT * FROM " & cls화면정보.TBLNAME_화면정보
            sqlstr = sqlstr & " WHERE 화면번호='patch'"
            cmd1.CommandText = sqlstr
            rd1 = cmd1.ExecuteReader
            If rd1.HasRows Then
                rd1.Read()
                ' Stays "" when the target has no 'patch' row, so any non-empty source marker
                ' counts as newer.
                str기존화면제목 = checknull(rd1.Item("화면제목"), "S")
            End If
            rd1.Close()

            '화면정보가 갱신되지 않았으면
            If str기존화면제목 >= str신규화면제목 Then
                ' Nothing has been written yet, so the empty transaction is rolled back and the
                ' method reports success.
                If bNeedRollback Then rollbackTrans()
                bNeedRollback = False
                bSuccess = True
                Exit Try
            End If

            '화면정보에 기본값과 검증값을 넣는다
            bSuccess = writeDefaultData_화면정보(scrid)
            If Not bSuccess Then
                Exit Try
            End If

            '화면제목을 갱신한다.
            sqlstr = "UPDATE " & cls화면정보.TBLNAME_화면정보
            sqlstr = sqlstr & " SET 화면제목='" & str신규화면제목 & "'"
            sqlstr = sqlstr & " WHERE 화면번호='patch'"
            cmd1.CommandText = sqlstr
            cmd1.ExecuteNonQuery()

            ' The result of commitTrans is not read here, and bSuccess becomes True either way.
            If bNeedRollback Then commitTrans()
            bNeedRollback = False
            bSuccess = True
        Catch ex As Exception
            bSuccess = False
            Call Threading.Thread.Sleep(500)
            If bNeedRollback Then rollbackTrans()
            bNeedRollback = False
            resetodbcCmd(cmd1, rd1)
            Call resetcmd()
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd1, rd1)
        ' Covers the Exit Try after a failed writeDefaultData_화면정보, which leaves the transaction
        ' open.
        If bNeedRollback And (Not bSuccess) Then rollbackTrans()
        Call resetcmd()

        '기본데이터를 닫는다.
        Call closeDB기본자료(oleConn)

        Return bSuccess
    End Function
    '데이터 추가
    Public Function 기본화면정보신규추가(ByVal scrid As String) As Boolean
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim bSuccess As Boolean = True
        Dim bNeedRollback As Boolean = False

        Try
            If Not g_canDoQuery(scrid) Then
                Exit Function
            End If

            '기본데이터를 연다
            bSuccess = openDB기본자료(oleConn)
            If Not bSuccess Then
                Exit Try
            End If

            beginTrans()
            bNeedRollback = True
            setodbcCmd(cmd1, rd1)

            ' Passing True for b신규추가만 skips the UPDATE branch, so rows already present are not
            ' touched.
            bSuccess = writeDefaultData_화면정보(scrid, True)
            If Not bSuccess Then
                Exit Try
            End If

            ' bNeedRollback stays True after this line, so a False from commitTrans also leads to
            ' rollbackTrans after the Try.
            bSuccess = commitTrans()
        Catch ex As Exception
            bSuccess = False
            resetodbcCmd(cmd1, rd1)
            If bNeedRollback Then rollbackTrans()
            bNeedRollback = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd1, rd1)
        If bNeedRollback And (Not bSuccess) Then rollbackTrans()

        '기본데이터를 닫는다.
        oleConn.Close()

        Return bSuccess

    End Function
    '환경설정
    Public Function writeDefaultData_환경설정(ByVal scrid As String, _
                                    Optional ByVal b업데이트여부 As Boolean = False, _
                                    Optional ByVal b추가만 As Boolean = False, _
                                    Optional ByVal b공용변수만 As Boolean = False, _
                                    Optional ByVal b기본값갱신 As Boolean = False, _
                                    Optional ByVal b속성만갱신 As Boolean = False _
                                    ) As Boolean
        Dim b추가 As Boolean
        Dim sqlstr As String

        ' Copies config rows from the source 환경설정 table into the target config table, matched by
        ' var_name. Without b업데이트여부 it only fills an empty target. For an existing name, the flags
        ' are checked in order: not b추가만 gives a full update, then b기본값갱신, then b속성만갱신, else
        ' nothing. So the last two flags only matter when b추가만 is True.
        writeDefaultData_환경설정 = True
        Try
            setcmd()
            ' Uses the class-level cmd and _odbcReader, not the callers' cmd1 and rd1.
            setodbcCmd(cmd, _odbcReader)

            If Not b업데이트여부 Then
                sqlstr = "SELECT * FROM " & cls환경설정.TBLNAME_환경설정
                cmd.CommandText = sqlstr
                _odbcReader = cmd.ExecuteReader
                ' Any row at all in the target ends the method here with True and no changes.
                If _odbcReader.HasRows Then
                    _odbcReader.Close()

                    ' The jump skips the source reader, which was never opened on this path, and
                    ' goes straight to cleanup.
                    GoTo getend
                End If

                _odbcReader.Close()
            End If

            sqlstr = "SELECT * FROM 환경설정"
            If b공용변수만 Then
                '지역변수를 빼고
                sqlstr = sqlstr + " WHERE isitlocal <> 'True'"
            End If
            oleCmd.CommandText = sqlstr
            _oleDbReader = oleCmd.ExecuteReader
            If _oleDbReader.HasRows Then
                Do Until _oleDbReader.Read = False
                    sqlstr = "SELECT var_name FROM " & cls환경설정.TBLNAME_환경설정
                    sqlstr = sqlstr & _
                            " WHERE var_name='" & checknull(_oleDbReader("var_name"), "S") & "'"
                    cmd.CommandText = sqlstr
                    _odbcReader = cmd.ExecuteReader
                    b추가 = True

                    If _odbcReader.HasRows Then
                        b추가 = False
                    End If

                    ' Closed before the INSERT or UPDATE runs on the same command.
                    _odbcReader.Close()

                    '추가
                    If b추가 Then
                        sqlstr = "INSERT INTO " & cls환경설정.TBLNAME_환경설정
                        sqlstr = sqlstr & "("
                        sqlstr = sqlstr & _
                            "isitlocal, can_modify, var_name, var_value, var_value_default," & _
                            "var_value_mysql, var_value_mssql, var_value_oracle," & _
                            "var_desc"
                        sqlstr = sqlstr & ")"
                        sqlstr = sqlstr & "VALUES("
                        sqlstr = sqlstr & "'" & checknull(_oleDbReader.Item("isitlocal"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("can_modify"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("var_name"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("var_value"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("var_value_default"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("var_value_mysql"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("var_value_mssql"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("var_value_oracle"), "S") & "'"
                        sqlstr = sqlstr & ",'" & checknull(_oleDbReader.Item("var_desc"), "S") & "'"
                        sqlstr = sqlstr & ")"
                    ElseIf Not b추가만 Then
                        sqlstr = "UPDATE " & cls환경설정.TBLNAME_환경설정
                        sqlstr = sqlstr & _
                            " SET isitlocal='" & checknull(_oleDbReader.Item("isitlocal"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", can_modify='" & checknull(_oleDbReader.Item("can_modify"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value='" & checknull(_oleDbReader.Item("var_value"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_default='" & checknull(_oleDbReader.Item("var_value_default"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_mysql='" & checknull(_oleDbReader.Item("var_value_mysql"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_mssql='" & checknull(_oleDbReader.Item("var_value_mssql"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_oracle='" & checknull(_oleDbReader.Item("var_value_oracle"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_desc='" & checknull(_oleDbReader.Item("var_desc"), "S") & "'"
                        sqlstr = sqlstr & _
                            " WHERE var_name='" & checknull(_oleDbReader.Item("var_name"), "S") & "'"
                    ElseIf b기본값갱신 Then
                        sqlstr = "UPDATE " & cls환경설정.TBLNAME_환경설정
                        sqlstr = sqlstr & _
                            " SET isitlocal='" & checknull(_oleDbReader.Item("isitlocal"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", can_modify='" & checknull(_oleDbReader.Item("can_modify"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_default='" & checknull(_oleDbReader.Item("var_value_default"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_mysql='" & checknull(_oleDbReader.Item("var_value_mysql"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_mssql='" & checknull(_oleDbReader.Item("var_value_mssql"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_value_oracle='" & checknull(_oleDbReader.Item("var_value_oracle"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_desc='" & checknull(_oleDbReader.Item("var_desc"), "S") & "'"
                        sqlstr = sqlstr & _
                            " WHERE var_name='" & checknull(_oleDbReader.Item("var_name"), "S") & "'"
                    ElseIf b속성만갱신 Then
                        sqlstr = "UPDATE " & cls환경설정.TBLNAME_환경설정
                        sqlstr = sqlstr & _
                            " SET isitlocal='" & checknull(_oleDbReader.Item("isitlocal"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", can_modify='" & checknull(_oleDbReader.Item("can_modify"), "S") & "'"
                        sqlstr = sqlstr & _
                            ", var_desc='" & checknull(_oleDbReader.Item("var_desc"), "S") & "'"
                        sqlstr = sqlstr & _
                            " WHERE var_name='" & checknull(_oleDbReader.Item("var_name"), "S") & "'"
                    Else
                        ' An empty string marks that no statement applies to this existing row,
                        ' and the check below then skips execution.
                        sqlstr = ""
                    End If

                    If sqlstr <> "" Then
                        cmd.CommandText = sqlstr
                        cmd.ExecuteNonQuery()
                    End If

                Loop
            End If

            _oleDbReader.Close()

        Catch ex As Exception
            ' Errors return False with no message, and the caller decides how to report them.
            writeDefaultData_환경설정 = False
        End Try

getend:
        resetcmd()
        resetodbcCmd(cmd, _odbcReader)
    End Function

    '환경설정
    Public Function 기본환경설정복사(ByVal scrid As String) As Boolean
        ' Deletes every target config row and rewrites all rows from the source in one
        ' transaction.
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim sqlstr As String
        Dim bSuccess As Boolean = True
        Dim bNeedRollback As Boolean = False

        Try
            If Not g_canDoQuery(scrid) Then
                Exit Function
            End If

            '기본데이터를 연다
            bSuccess = openDB기본자료(oleConn)
            If Not bSuccess Then
                Exit Try
            End If

            beginTrans()
            bNeedRollback = True
            setodbcCmd(cmd1, rd1)

            sqlstr = "DELETE FROM " & cls환경설정.TBLNAME_환경설정
            cmd1.CommandText = sqlstr
            cmd1.ExecuteNonQuery()

            ' With default flags the emptiness check runs, and it passes only because of the
            ' delete just above, so every source row is inserted.
            bSuccess = writeDefaultData_환경설정(scrid)
            If Not bSuccess Then
                Exit Try
            End If

            bSuccess = commitTrans()
        Catch ex As Exception
            bSuccess = False
            resetodbcCmd(cmd1, rd1)
            If bNeedRollback Then rollbackTrans()
            bNeedRollback = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd1, rd1)
        If bNeedRollback And (Not bSuccess) Then rollbackTrans()

        '기본데이터를 닫는다.
        oleConn.Close()

        Return bSuccess
    End Function

    '환경설정
    Public Function 기본환경설정추가(ByVal scrid As String) As Boolean
        ' Adds only the config names the target lacks, and existing rows keep all their columns.
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim bSuccess As Boolean = True
        Dim bNeedRollback As Boolean = False

        Try
            If Not g_canDoQuery(scrid) Then
                Exit Function
            End If

            '기본데이터를 연다
            bSuccess = openDB기본자료(oleConn)
            If Not bSuccess Then
                Exit Try
            End If

            beginTrans()
            bNeedRollback = True
            setodbcCmd(cmd1, rd1)

            ' b업데이트여부 True skips the emptiness check, and b추가만 True with no other flag leaves
            ' existing rows alone.
            bSuccess = writeDefaultData_환경설정(scrid, True, True)
            If Not bSuccess Then
                Exit Try
            End If

            bSuccess = commitTrans()
        Catch ex As Exception
            bSuccess = False
            resetodbcCmd(cmd1, rd1)
            If bNeedRollback Then rollbackTrans()
            bNeedRollback = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd1, rd1)
        If bNeedRollback And (Not bSuccess) Then rollbackTrans()

        '기본데이터를 닫는다.
        oleConn.Close()

        Return bSuccess
    End Function

    '환경설정
    Public Function 기본환경설정추가및속성갱신(ByVal scrid As String) As Boolean
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim bSuccess As Boolean = True
        Dim bNeedRollback As Boolean = False

        Try
            If Not g_canDoQuery(scrid) Then
                Exit Function
            End If

            '기본데이터를 연다
            bSuccess = openDB기본자료(oleConn)
            If Not bSuccess Then
                Exit Try
            End If

            beginTrans()
            bNeedRollback = True
            setodbcCmd(cmd1, rd1)

            ' Same as 기본환경설정추가, except existing rows also get isitlocal, can_modify and var_desc
            ' refreshed, while their values and defaults stay.
            bSuccess = writeDefaultData_환경설정(scrid, True, True, False, False, True)
            If Not bSuccess Then
                Exit Try
            End If

            bSuccess = commitTrans()
        Catch ex As Exception
            bSuccess = False
            resetodbcCmd(cmd1, rd1)
            If bNeedRollback Then rollbackTrans()
            bNeedRollback = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd1, rd1)
        If bNeedRollback And (Not bSuccess) Then rollbackTrans()

        '기본데이터를 닫는다.
        oleConn.Close()

        Return bSuccess
    End Function

    ''' <summary>
    ''' Applies source defaults only when the local 패치_ID is greater than the shared one. It then
    ''' writes the local id into the shared variable within the same transaction.
    ''' </summary>
    Public Function 기본환경설정추가및기본값갱신(ByVal scrid As String) As Boolean
        Dim cmd1 As Odbc.OdbcCommand
        Dim rd1 As Odbc.OdbcDataReader
        Dim str지역패치ID As String
        Dim str공용패치ID As String
        Dim bSuccess As Boolean = True
        Dim bNeedRollback As Boolean = False

        Try
            ' The local id is read before the busy check and before anything is opened.
            bSuccess = g_작업환경.환경설정.get지역변수값("패치_ID", str지역패치ID)
            If Not bSuccess Then
                Exit Try
            End If

            If Not g_canDoQuery(scrid) Then
                Exit Function
            End If

            bSuccess = g_작업환경.환경설정.get공용변수값(scrid, "패치_ID", str공용패치ID)
            If Not bSuccess Then
                Exit Try
            End If

            ' Text comparison: local "0005" against shared "0004" proceeds. Equal ids, or an empty
            ' local id, stop here with True and no writes.
            If str지역패치ID <= str공용패치ID Then
                bSuccess = True
                Exit Try
            End If

            '기본데이터를 연다
            bSuccess = openDB기본자료(oleConn)
            If Not bSuccess Then
                Exit Try
            End If

            beginTrans()
            bNeedRollback = True
            setodbcCmd(cmd1, rd1)

            ' Inserts missing names and refreshes defaults and per-DB values on existing ones,
            ' leaving each var_value as it is.
            bSuccess = writeDefaultData_환경설정(scrid, True, True, False, True, False)
            If Not bSuccess Then
                Exit Try
            End If

            ' Storing the local id as the shared one makes the next call with the same local id
            ' stop at the comparison. If this write fails, the rollback also undoes the config
            ' writes.
            bSuccess = cls환경설정.write공용변수값(scrid, "패치_ID", str지역패치ID)
            If Not bSuccess Then
                Exit Try
            End If

            bSuccess = commitTrans()
            ' Cleared after the commit whatever commitTrans returned.
            bNeedRollback = False
        Catch ex As Exception
            bSuccess = False
            resetodbcCmd(cmd1, rd1)
            If bNeedRollback Then rollbackTrans()
            bNeedRollback = False
            closeDB기본자료(oleConn)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd1, rd1)
        If bNeedRollback And (Not bSuccess) Then rollbackTrans()

        '기본데이터를 닫는다.
        closeDB기본자료(oleConn)

        Return bSuccess
    End Function

End Class
