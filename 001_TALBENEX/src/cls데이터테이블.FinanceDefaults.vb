' Seeds a working ODBC database with default reference rows read from a separate default-data OLE
' DB source, and creates the bill-ledger, temporary bill-ledger and order-summary tables. Each
' writeDefaultData_ method reads source rows through the shared oleCmd and _oleDbReader and writes
' them through the shared cmd and _odbcReader, building one parameterised statement per row. The
' 기본…복사 wrappers check g_canDoQuery, open the default-data source into oleConn, run a transaction
' around an optional DELETE plus the matching writer, then commit or roll back and close oleConn.
' The writers read through oleCmd, so they are meant to run after oleConn has been opened.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class cls데이터테이블


#Region "기본설정"

    ''' <summary>
    ''' Copies the default classification field rows into the target table only when that table is
    ''' empty, then marks as active only the rows whose 설정ID matches the current database kind.
    ''' Returns True when it skips, and also when the copy succeeds; an exception shows an error
    ''' message and returns False.
    ''' </summary>
    Public Function writeDefaultData_상품분류_필드정보(ByVal scrid As String) As Boolean
        writeDefaultData_상품분류_필드정보 = True

        Dim sSql As String
        Dim sVal As String
        Dim sSetID As String
        Try
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            ' Gate: if the target already has any row, the whole copy and the 사용여부 update are
            ' skipped. The caller 기본상품분류_필드정보_복사 deletes every row first, so the copy runs on that
            ' path.
            sSql = "SELECT * FROM " & cls상품분류_필드정보.TBLNAME_필드정보
            cmd.CommandText = sSql
            _odbcReader = cmd.ExecuteReader
            If _odbcReader.HasRows Then
                _odbcReader.Close()
                GoTo endproc
            End If
            _odbcReader.Close()
            ' The source table is named literally because it lives in the default-data file, while
            ' the target name comes from the class constant.
            sSql = "SELECT * FROM 상품분류_필드정보_매핑"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            ' This column list is built once and reused for every row; only the VALUES part is
            ' rebuilt per row, so the number of ? marks must stay in step with the parameters.
            sSql = "INSERT INTO " & cls상품분류_필드정보.TBLNAME_필드정보
            sSql = sSql & "("
            sSql = sSql & " 사용여부,설정ID,DB명,DB소유자,테이블명"
            sSql = sSql & ", 분류코드, 분류명, 분류단계, 상위코드, 폐기여부, SEQ"
            sSql = sSql & ") VALUES"
            Do While _oleDbReader.Read
                ' Parameters are cleared for each row because cmd is reused. The ODBC provider
                ' binds ? by position, not by name, so the AddWithValue calls must stay in the
                ' same order as the columns.
                cmd.Parameters.Clear()
                sVal = "("
                sVal = sVal & "?"
                cmd.Parameters.AddWithValue("사용여부", cls공통.checknull(_oleDbReader.Item("사용여부"), "S"))
                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("설정ID", cls공통.checknull(_oleDbReader.Item("설정ID"), "S"))
                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("DB명", g_작업환경.DB명)

                ' 데이터베이스 owner is bound only for MSSQL. Any other kind gets an empty string
                ' literal instead of a placeholder, so one fewer parameter is added and the
                ' positions still line up.
                If g_작업환경.DB종류 = "MSSQL" Then
                    sVal = sVal & ",?"
                    cmd.Parameters.AddWithValue("DB소유자", cls공통.checknull(_oleDbReader.Item("DB소유자"), "S"))
                Else
                    sVal = sVal & ",''"
                End If

                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("테이블명", cls공통.checknull(_oleDbReader.Item("테이블명"), "S"))

                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("분류코드", cls공통.checknull(_oleDbReader.Item("분류코드"), "S"))
                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("분류명", cls공통.checknull(_oleDbReader.Item("분류명"), "S"))
                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("분류단계", cls공통.checknull(_oleDbReader.Item("분류단계"), "S"))
                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("상위코드", cls공통.checknull(_oleDbReader.Item("상위코드"), "S"))
                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("폐기여부", cls공통.checknull(_oleDbReader.Item("폐기여부"), "S"))
                sVal = sVal & ",?"
                cmd.Parameters.AddWithValue("SEQ", cls공통.checknull(_oleDbReader.Item("SEQ"), "S"))
                sVal = sVal & ")"

                ' The statement is the shared column prefix plus this row's VALUES group, for
                ' example "INSERT INTO … (11 columns) VALUES(?,?,?,?,?,?,?,?,?,?,?)" under MSSQL.
                cmd.CommandText = sSql & sVal
                cmd.ExecuteNonQuery()
            Loop
            cmd.Parameters.Clear()

            _oleDbReader.Close()


            ' Every row is first switched off so that the next update leaves exactly the rows of
            ' one 설정ID active.
            sSql = "UPDATE " & cls상품분류_필드정보.TBLNAME_필드정보
            sSql = sSql & " SET 사용여부='N'"
            cmd.CommandText = sSql
            cmd.ExecuteNonQuery()

            ' Only "MYSQL" maps to itself. Every other database kind, including an empty value,
            ' falls back to the "MSSQL" setting set.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    sSetID = "MYSQL"
                Case Else
                    sSetID = "MSSQL"
            End Select


            ' sSetID can only be one of the two fixed literals above, so concatenating it into the
            ' WHERE clause needs no parameter. For example, under MySQL only rows with 설정ID
            ' 'MYSQL' end with 사용여부 'Y'.
            sSql = "UPDATE " & cls상품분류_필드정보.TBLNAME_필드정보
            sSql = sSql & " SET 사용여부='Y'"
            sSql = sSql & " WHERE 설정ID='" & sSetID & "'"
            cmd.CommandText = sSql
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            writeDefaultData_상품분류_필드정보 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached both by the early skip and by normal completion. The ODBC command is released before
' resetcmd, the reverse of the order the other writers use.
endproc:
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)

        resetcmd()
    End Function


    ''' <summary>
    ''' Wraps the 가져오기 variant of the classification field copy in one transaction: it clears that
    ''' table, calls writeDefaultData_상품분류_필드정보_가져오기, then commits. Returns False when the query
    ''' gate refuses, the default data cannot be opened, the writer fails, the commit fails or an
    ''' exception occurs.
    ''' </summary>
    Function 기본상품분류_필드정보_가져오기복사(ByVal scrid As String) As Boolean
        기본상품분류_필드정보_가져오기복사 = True

        Dim bGoodProc As Boolean = False

        Dim sSql As String
        ' These locals shadow the class field cmd, so the DELETE below runs on this command while
        ' the writer uses the shared field.
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim rd As System.Data.Odbc.OdbcDataReader

        Try
            ' When the busy check refuses, the method returns before any transaction or connection
            ' is touched. Because of that, the cleanup at endproc is not reached on this path.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' The transaction starts before the default data is opened. A failed open therefore
            ' jumps to endproc with bGoodProc still True and is rolled back there.
            DatabaseManager.beginTrans()
            bGoodProc = True

            '기본자료 화일 conntion 및 쿼리
            기본상품분류_필드정보_가져오기복사 = DatabaseManager.openDB기본자료(oleConn)
            If 기본상품분류_필드정보_가져오기복사 = False Then GoTo endproc


            DatabaseManager.setodbcCmd(cmd, rd)

            '기존 유저 정보 전체 삭제
            sSql = "DELETE FROM " & cls상품분류_필드정보_가져오기.TBLNAME_필드정보
            cmd.CommandText = sSql
            cmd.ExecuteNonQuery()

            기본상품분류_필드정보_가져오기복사 = writeDefaultData_상품분류_필드정보_가져오기(scrid)
            If 기본상품분류_필드정보_가져오기복사 = False Then GoTo endproc

            기본상품분류_필드정보_가져오기복사 = DatabaseManager.commitTrans()
            bGoodProc = False

        Catch ex As Exception
            기본상품분류_필드정보_가져오기복사 = False
            '사용자에게 오류 메시지를 뿌려준다.
            DatabaseManager.resetodbcCmd(cmd, rd)
            ' The rollback happens here and bGoodProc is cleared, so the endproc block that
            ' follows the Catch does not roll back a second time.
            If bGoodProc Then
                DatabaseManager.rollbackTrans()
            End If
            bGoodProc = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

' Both the early GoTo exits and the fall-through after the Try arrive here, so release and
' rollback live in one place.
endproc:
        DatabaseManager.resetodbcCmd(cmd, rd)

        ' A rollback is needed only if a transaction is open and a step failed. For example, if
        ' the default-data open fails, bGoodProc is True and the result is False, so the
        ' transaction is rolled back. After a successful commit, bGoodProc is False and nothing
        ' happens.
        If bGoodProc And 기본상품분류_필드정보_가져오기복사 = False Then
            DatabaseManager.rollbackTrans()
        End If

        ' oleConn is closed on every path that reaches this point, including after errors.
        oleConn.Close()
        Exit Function
    End Function


    ''' <summary>
    ''' Same transactional flow as the 가져오기 wrapper, but it targets the main classification field
    ''' table and its writer. That writer also re-applies the 사용여부 flags.
    ''' </summary>
    Function 기본상품분류_필드정보_복사(ByVal scrid As String) As Boolean
        기본상품분류_필드정보_복사 = True

        Dim bGoodProc As Boolean = False

        Dim sSql As String
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim rd As System.Data.Odbc.OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' As in the 가져오기 wrapper, the transaction begins before the default data is opened, so
            ' a failed open is rolled back at endproc.
            DatabaseManager.beginTrans()
            bGoodProc = True

            '기본자료 화일 conntion 및 쿼리
            기본상품분류_필드정보_복사 = DatabaseManager.openDB기본자료(oleConn)
            If 기본상품분류_필드정보_복사 = False Then GoTo endproc


            DatabaseManager.setodbcCmd(cmd, rd)

            '기존 유저 정보 전체 삭제
            sSql = "DELETE FROM " & cls상품분류_필드정보.TBLNAME_필드정보
            ' Emptying the table is what lets writeDefaultData_상품분류_필드정보 pass its "already has
            ' rows" check and copy again.
            cmd.CommandText = sSql
            cmd.ExecuteNonQuery()

            기본상품분류_필드정보_복사 = writeDefaultData_상품분류_필드정보(scrid)
            ' On writer failure the transaction is still open and the result is False, so endproc
            ' rolls back the DELETE as well.
            If 기본상품분류_필드정보_복사 = False Then GoTo endproc

            기본상품분류_필드정보_복사 = DatabaseManager.commitTrans()
            bGoodProc = False

        Catch ex As Exception
            기본상품분류_필드정보_복사 = False
            '사용자에게 오류 메시지를 뿌려준다.
            DatabaseManager.resetodbcCmd(cmd, rd)
            If bGoodProc Then
                DatabaseManager.rollbackTrans()
            End If
            bGoodProc = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

endproc:
        DatabaseManager.resetodbcCmd(cmd, rd)

        ' The rollback runs only for a failure after beginTrans. A commit clears bGoodProc, and a
        ' rollback already done in the Catch clears it too.
        If bGoodProc And 기본상품분류_필드정보_복사 = False Then
            DatabaseManager.rollbackTrans()
        End If

        oleConn.Close()
        Exit Function
    End Function


    ''' <summary>
    ''' Copies the default credit-card kinds into the target table, but only if the target is empty.
    ''' Each source row becomes one two-column INSERT.
    ''' </summary>
    Public Function writeDefaultData_신용카드구분(ByVal scrid As String) As Boolean
        writeDefaultData_신용카드구분 = True

        Dim sSql As String
        Dim sVal As String

        Try
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            sSql = "SELECT * FROM " & cls카드구분.TBLNAME_신용카드구분
            cmd.CommandText = sSql
            _odbcReader = cmd.ExecuteReader

            ' Any existing row means the table has already been seeded, so nothing is copied.
            If _odbcReader.HasRows Then
                _odbcReader.Close()
                GoTo endproc
            End If
            _odbcReader.Close()

            ' The rows are read from the default-data source. HasRows guards the loop, so an empty
            ' source inserts nothing.
            sSql = "SELECT * FROM 신용카드구분"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            If _oleDbReader.HasRows Then
                Do While _oleDbReader.Read
                    cmd.Parameters.Clear()

                    ' The whole INSERT text is rebuilt on each pass because the ? marks are
                    ' appended to sSql itself.
                    sSql = "INSERT INTO " & cls카드구분.TBLNAME_신용카드구분
                    sSql = sSql & "("
                    sSql = sSql & "카드구분,카드구분명"
                    sSql = sSql & ")"
                    sSql = sSql & "VALUES("

                    sSql = sSql & "?"
                    cmd.Parameters.AddWithValue("카드구분", cls공통.checknull(_oleDbReader.Item("카드구분"), "S"))
                    sSql = sSql & ",?"
                    cmd.Parameters.AddWithValue("카드구분명", cls공통.checknull(_oleDbReader.Item("카드구분명"), "S"))

                    sSql = sSql & ")"

                    cmd.CommandText = sSql
                    cmd.ExecuteNonQuery()
                Loop
                cmd.Parameters.Clear()
            End If

            _oleDbReader.Close()

        Catch ex As Exception

        End Try


endproc:
        resetcmd()
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)
    End Function


    ''' <summary>
    ''' Creates the bill-ledger table with a dialect-specific auto-number ID. Returns False only
    ''' when the query gate refuses; otherwise it returns True.
    ''' </summary>
    Public Function create어음대장(ByVal scrid As String) As Boolean
        create어음대장 = True

        Dim sSql As String

        Try
            ' The busy check runs before the command is prepared, so a refusal leaves nothing to
            ' release.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If


            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            sSql = "CREATE TABLE " & DatabaseManager.TBLNAME_어음대장
            sSql = sSql & "("
            ' MySQL uses AUTO_INCREMENT, and every other database kind uses SQL Server's
            ' IDENTITY(1,1), so IDs start at 1 and step by 1.
            If g_작업환경.DB종류 = "MYSQL" Then
                sSql = sSql & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sSql = sSql & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sSql = sSql & "사업장코드         VARCHAR (10)  NULL ,"

            sSql = sSql & "전표일자           datetime NULL ,"
            sSql = sSql & "전표번호           int NULL ,"
            sSql = sSql & "전표종류           VARCHAR (2)  NULL ,"
            sSql = sSql & "거래일자           datetime NULL ,"
            sSql = sSql & "거래처코드         VARCHAR (32)  NULL ,"
            sSql = sSql & "어음번호           VARCHAR (32)  NULL ,"
            sSql = sSql & "어음종류           VARCHAR (1)  NULL ,"
            ' The amount column takes its type text from DatabaseManager.g_strFloat with no
            ' separator added here. That string must therefore supply the type and the trailing
            ' comma before 발행일자.
            sSql = sSql & "액면가액           " & DatabaseManager.g_strFloat

            sSql = sSql & "발행일자           datetime NULL ,"
            sSql = sSql & "발행인             VARCHAR (32) NULL ,"
            sSql = sSql & "만기일자_지급일자  datetime NULL ,"
            sSql = sSql & "지급장소           VARCHAR (32) NULL ,"
            sSql = sSql & "처리구분           VARCHAR (1) NULL ,"
            sSql = sSql & "처리일자           datetime NULL ,"
            sSql = sSql & "처리거래처코드     VARCHAR (32) NULL ,"
            sSql = sSql & "처리전표일자       datetime NULL ,"
            sSql = sSql & "처리전표번호       int NULL ,"
            sSql = sSql & "처리전표종류       VARCHAR (2) NULL ,"
            sSql = sSql & "비고               VARCHAR (255) NULL ,"
            ' New rows start as not discarded ('N') unless a value is given.
            sSql = sSql & "폐기여부           VARCHAR (1) NULL DEFAULT 'N',"

            ' The UNIQUE constraint makes ID a key, which MySQL requires for an AUTO_INCREMENT
            ' column.
            sSql = sSql & "CONSTRAINT U1_어음대장 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, so it acts as a table option
            ' such as a character set.
            sSql = sSql & ") " & DatabaseManager.g_strCHARSET
            cmd.CommandText = sSql

            cmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        DatabaseManager.resetodbcCmd(cmd, _odbcReader)

    End Function


    ''' <summary>
    ''' Creates a temporary table with the same columns as the bill ledger. Its return value follows
    ''' the same rule as create어음대장.
    ''' </summary>
    Public Function create어음대장_임시(ByVal scrid As String) As Boolean
        create어음대장_임시 = True

        Dim sSql As String

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If


            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            sSql = "CREATE TABLE " & DatabaseManager.TBLNAME_어음대장임시
            sSql = sSql & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sSql = sSql & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sSql = sSql & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sSql = sSql & "사업장코드         VARCHAR (10)  NULL ,"

            sSql = sSql & "전표일자           datetime NULL ,"
            sSql = sSql & "전표번호           int NULL ,"
            sSql = sSql & "전표종류           VARCHAR (2)  NULL ,"
            sSql = sSql & "거래일자           datetime NULL ,"
            sSql = sSql & "거래처코드         VARCHAR (32)  NULL ,"
            sSql = sSql & "어음번호           VARCHAR (32)  NULL ,"
            sSql = sSql & "어음종류           VARCHAR (1)  NULL ,"
            sSql = sSql & "액면가액           " & DatabaseManager.g_strFloat

            sSql = sSql & "발행일자           datetime NULL ,"
            sSql = sSql & "발행인             VARCHAR (32) NULL ,"
            sSql = sSql & "만기일자_지급일자  datetime NULL ,"
            sSql = sSql & "지급장소           VARCHAR (32) NULL ,"
            sSql = sSql & "처리구분           VARCHAR (1) NULL ,"
            sSql = sSql & "처리일자           datetime NULL ,"
            sSql = sSql & "처리거래처코드     VARCHAR (32) NULL ,"
            sSql = sSql & "처리전표일자       datetime NULL ,"
            sSql = sSql & "처리전표번호       int NULL ,"
            sSql = sSql & "처리전표종류       VARCHAR (2) NULL ,"
            sSql = sSql & "비고               VARCHAR (255) NULL ,"
            sSql = sSql & "폐기여부           VARCHAR (1) NULL DEFAULT 'N',"

            ' The constraint gets its own name because SQL Server requires constraint names to be
            ' unique within a schema, and both tables can exist together.
            sSql = sSql & "CONSTRAINT U1_어음대장_임시 UNIQUE (ID)"
            sSql = sSql & ") " & DatabaseManager.g_strCHARSET
            cmd.CommandText = sSql

            cmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        DatabaseManager.resetodbcCmd(cmd, _odbcReader)


    End Function


    ''' <summary>
    ''' Copies default deposit kinds in one of two modes. With b삭제후복사 True it inserts every source
    ''' row, but only into an empty table. With False it upserts each row by 예금종류: rows that exist
    ''' are updated and new ones are inserted.
    ''' </summary>
    Public Function writeDefaultData_예금종류(ByVal scrid As String, Optional ByVal b삭제후복사 As Boolean = False) As Boolean
        writeDefaultData_예금종류 = True

        Dim sSql As String
        Dim sVal As String

        Dim b작업여부 As Boolean = True

        Try
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            ' The empty-table gate applies only in delete-then-copy mode. The merge mode must run
            ' against a populated table.
            If b삭제후복사 Then
                sSql = "SELECT * FROM " & cls예금종류.TBLNAME_예금종류
                cmd.CommandText = sSql
                _odbcReader = cmd.ExecuteReader

                If _odbcReader.HasRows Then
                    _odbcReader.Close()
                    GoTo endproc
                End If
                _odbcReader.Close()
            End If

            sSql = "SELECT * FROM 예금종류"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            If _oleDbReader.HasRows Then
                Do While _oleDbReader.Read

                    b작업여부 = True

                    '삭제후 복사가 아니면
                    If b삭제후복사 = False Then
                        ' Merge mode checks whether this key already exists. For example, if
                        ' source 예금종류 '01' is already in the target, b작업여부 becomes False and the
                        ' row is updated instead of inserted.
                        cmd.Parameters.Clear()
                        sSql = "SELECT * FROM " & cls예금종류.TBLNAME_예금종류
                        sSql = sSql & " WHERE 예금종류=?"
                        cmd.Parameters.AddWithValue("예금종류", cls공통.checknull(_oleDbReader.Item("예금종류"), "S"))

                        cmd.CommandText = sSql
                        _odbcReader = cmd.ExecuteReader

                        ' b작업여부 is reset to True at the top of each row, so one existing key does
                        ' not turn later rows into updates.
                        If _odbcReader.HasRows Then
                            b작업여부 = False
                        End If

                        _odbcReader.Close()
                    End If

                    cmd.Parameters.Clear()
                    ' The parameters for the existence check were cleared just above, so only the
                    ' parameters of the chosen statement are bound.
                    If b작업여부 Then
                        '추가인 경우
                        sSql = "INSERT INTO " & cls예금종류.TBLNAME_예금종류
                        sSql = sSql & "("
                        sSql = sSql & "예금종류,예금종류명,계정코드,비고,폐기여부"
                        sSql = sSql & ")"
                        sSql = sSql & "VALUES("

                        sSql = sSql & " ?"
                        cmd.Parameters.AddWithValue("예금종류", cls공통.checknull(_oleDbReader.Item("예금종류"), "S"))
                        sSql = sSql & ",?"
                        cmd.Parameters.AddWithValue("예금종류명", cls공통.checknull(_oleDbReader.Item("예금종류명"), "S"))
                        sSql = sSql & ",?"
                        cmd.Parameters.AddWithValue("계정코드", cls공통.checknull(_oleDbReader.Item("계정코드"), "S"))
                        sSql = sSql & ",?"
                        cmd.Parameters.AddWithValue("비고", cls공통.checknull(_oleDbReader.Item("비고"), "S"))
                        sSql = sSql & ",?"
                        cmd.Parameters.AddWithValue("폐기여부", cls공통.checknull(_oleDbReader.Item("폐기여부"), "S"))

                        sSql = sSql & ")"

                    Else

                        ' The SET values are bound before the WHERE key, matching the
                        ' left-to-right order of the ? marks.
                        sSql = "UPDATE " & cls예금종류.TBLNAME_예금종류
                        sSql = sSql & " SET 예금종류명=?"
                        cmd.Parameters.AddWithValue("예금종류명", cls공통.checknull(_oleDbReader.Item("예금종류명"), "S"))
                        sSql = sSql & ", 계정코드=?"
                        cmd.Parameters.AddWithValue("계정코드", cls공통.checknull(_oleDbReader.Item("계정코드"), "S"))
                        sSql = sSql & ", 비고=?"
                        cmd.Parameters.AddWithValue("비고", cls공통.checknull(_oleDbReader.Item("비고"), "S"))
                        sSql = sSql & ", 폐기여부=?"
                        cmd.Parameters.AddWithValue("폐기여부", cls공통.checknull(_oleDbReader.Item("폐기여부"), "S"))

                        ' The key is bound last because its ? is last in the UPDATE text.
                        sSql = sSql & " WHERE 예금종류=?"
                        cmd.Parameters.AddWithValue("예금종류", cls공통.checknull(_oleDbReader.Item("예금종류"), "S"))

                    End If

                    cmd.CommandText = sSql
                    cmd.ExecuteNonQuery()
                Loop
                cmd.Parameters.Clear()
            End If

            _oleDbReader.Close()
        Catch ex As Exception
            writeDefaultData_예금종류 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

endproc:
        resetcmd()
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)
    End Function

    ''' <summary>
    ''' Transactional wrapper for the deposit-kind copy. Unlike the classification wrappers, it
    ''' opens the default data before beginning the transaction, so a failed open jumps to endproc
    ''' with no transaction to roll back.
    ''' </summary>
    Function 기본예금종류복사(ByVal scrid As String, Optional ByVal b삭제후복사 As Boolean = False) As Boolean
        기본예금종류복사 = True

        Dim bGoodProc As Boolean = False

        Dim sSql As String
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim rd As System.Data.Odbc.OdbcDataReader

        Try
            ' When the busy check refuses, the method returns False with no message box, unlike
            ' the classification wrappers.
            If g_canDoQuery(scrid) = False Then
                Return False
            End If

            '기본자료 화일 conntion 및 쿼리
            기본예금종류복사 = DatabaseManager.openDB기본자료(oleConn)
            If 기본예금종류복사 = False Then GoTo endproc

            ' From here until the commit, bGoodProc marks an open transaction that endproc or the
            ' Catch must roll back on failure.
            DatabaseManager.beginTrans()
            bGoodProc = True

            DatabaseManager.setodbcCmd(cmd, rd)

            '기존 유저 정보 전체 삭제
            If b삭제후복사 Then
                ' The table is emptied only in delete-then-copy mode. In merge mode, existing rows
                ' stay and are updated or extended by the writer.
                sSql = "DELETE FROM " & cls예금종류.TBLNAME_예금종류
                cmd.CommandText = sSql
                cmd.ExecuteNonQuery()
            End If

            기본예금종류복사 = writeDefaultData_예금종류(scrid, b삭제후복사)
            If 기본예금종류복사 = False Then GoTo endproc

            ' bGoodProc is always True at this point, so the commit runs and the flag is cleared;
            ' a False commit is not then rolled back.
            If bGoodProc Then
                기본예금종류복사 = DatabaseManager.commitTrans()
                bGoodProc = False
            End If

        Catch ex As Exception
            기본예금종류복사 = False
            '사용자에게 오류 메시지를 뿌려준다.
            DatabaseManager.resetodbcCmd(cmd, rd)
            If bGoodProc Then
                DatabaseManager.rollbackTrans()
            End If
            bGoodProc = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

endproc:
        DatabaseManager.resetodbcCmd(cmd, rd)

        ' A rollback happens only when the writer failed after beginTrans. A failed default-data
        ' open never set bGoodProc.
        If bGoodProc And 기본예금종류복사 = False Then
            DatabaseManager.rollbackTrans()
        End If

        oleConn.Close()
        Exit Function

    End Function


    ''' <summary>
    ''' Copies default banks with the same two modes as the deposit-kind writer, keyed on 은행코드. The
    ''' existence check asks the database for at most one row.
    ''' </summary>
    Public Function writeDefaultData_은행(ByVal scrid As String, Optional ByVal b삭제후복사 As Boolean = False) As Boolean
        writeDefaultData_은행 = True

        Dim sSql As String
        Dim sVal As String

        Dim b작업여부 As Boolean = True
        Dim sTopQrySELECT As String
        Dim sTopQryUPDATE As String

        Try
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            If b삭제후복사 Then
                sSql = "SELECT * FROM " & cls은행.TBLNAME_은행
                cmd.CommandText = sSql
                _odbcReader = cmd.ExecuteReader

                If _odbcReader.HasRows Then
                    _odbcReader.Close()
                    GoTo endproc
                End If
                _odbcReader.Close()
            End If


            b작업여부 = True

            sTopQrySELECT = ""
            sTopQryUPDATE = ""

            ' The row limit is dialect-specific: MySQL puts LIMIT 1 after the WHERE clause, and
            ' SQL Server puts TOP 1 after SELECT. Each query uses exactly one of the two strings,
            ' and the other stays empty.
            If g_작업환경.DB종류 = "MYSQL" Then
                sTopQryUPDATE = " LIMIT 1"
            Else
                sTopQrySELECT = " TOP 1"
            End If

            sSql = "SELECT * FROM 은행"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            If _oleDbReader.HasRows Then
                Do While _oleDbReader.Read

                    b작업여부 = True

                    '삭제후 복사가 아니면
                    If b삭제후복사 = False Then
                        cmd.Parameters.Clear()
                        ' For example, under MySQL this becomes "SELECT  * FROM … WHERE 은행코드=?
                        ' LIMIT 1", and under MSSQL "SELECT  TOP 1 * FROM … WHERE 은행코드=?".
                        sSql = "SELECT " & sTopQrySELECT & " * FROM " & cls은행.TBLNAME_은행
                        sSql = sSql & " WHERE 은행코드=?"
                        cmd.Parameters.AddWithValue("은행코드", cls공통.checknull(_oleDbReader.Item("은행코드"), "S"))
                        sSql = sSql & sTopQryUPDATE

                        cmd.CommandText = sSql
                        _odbcReader = cmd.ExecuteReader

                        ' Any match turns this row into an UPDATE. b작업여부 was set back to True at
                        ' the top of the loop.
                        If _odbcReader.HasRows Then
                            b작업여부 = False
                        End If

                        _odbcReader.Close()
                    End If

                    cmd.Parameters.Clear()
                    If b작업여부 Then
                        '추가인 경우
                        sSql = "INSERT INTO " & cls은행.TBLNAME_은행
                        sSql = sSql & "("
                        sSql = sSql & "은행코드,은행명,폐기여부"
                        sSql = sSql & ")"
                        sSql = sSql & "VALUES("

                        sSql = sSql & "?"
                        cmd.Parameters.AddWithValue("은행코드", cls공통.checknull(_oleDbReader.Item("은행코드"), "S"))

                        sSql = sSql & ",?"
                        cmd.Parameters.AddWithValue("은행명", cls공통.checknull(_oleDbReader.Item("은행명"), "S"))

                        sSql = sSql & ",?"
                        cmd.Parameters.AddWithValue("폐기여부", cls공통.checknull(_oleDbReader.Item("폐기여부"), "S"))

                        sSql = sSql & ")"

                    Else
                        ' Only the name and discard flag are updated. The code is the match key,
                        ' and its parameter is added last to match the ? order.
                        sSql = "UPDATE " & cls은행.TBLNAME_은행
                        sSql = sSql & " SET 은행명=?"
                        cmd.Parameters.AddWithValue("은행명", cls공통.checknull(_oleDbReader.Item("은행명"), "S"))
                        sSql = sSql & ", 폐기여부=?"
                        cmd.Parameters.AddWithValue("폐기여부", cls공통.checknull(_oleDbReader.Item("폐기여부"), "S"))
                        sSql = sSql & " WHERE 은행코드=?"
                        cmd.Parameters.AddWithValue("은행코드", cls공통.checknull(_oleDbReader.Item("은행코드"), "S"))
                    End If

                    cmd.CommandText = sSql
                    cmd.ExecuteNonQuery()
                Loop
                cmd.Parameters.Clear()
            End If

            _oleDbReader.Close()
        Catch ex As Exception
            writeDefaultData_은행 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

endproc:
        resetcmd()
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)
    End Function

    ''' <summary>
    ''' Transactional wrapper for the bank copy. The default data is opened before the transaction
    ''' starts, and the table is optionally cleared before calling writeDefaultData_은행.
    ''' </summary>
    Function 기본은행정보복사(ByVal scrid As String, Optional ByVal b삭제후복사 As Boolean = False) As Boolean
        기본은행정보복사 = True

        Dim bGoodProc As Boolean = False

        Dim sSql As String
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim rd As System.Data.Odbc.OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                Return False
            End If

            '기본자료 화일 conntion 및 쿼리
            기본은행정보복사 = DatabaseManager.openDB기본자료(oleConn)
            If 기본은행정보복사 = False Then GoTo endproc

            DatabaseManager.beginTrans()
            bGoodProc = True

            DatabaseManager.setodbcCmd(cmd, rd)

            '기존 유저 정보 전체 삭제
            If b삭제후복사 Then
                sSql = "DELETE FROM " & cls은행.TBLNAME_은행
                cmd.CommandText = sSql
                cmd.ExecuteNonQuery()
            End If

            기본은행정보복사 = writeDefaultData_은행(scrid, b삭제후복사)
            If 기본은행정보복사 = False Then GoTo endproc

            기본은행정보복사 = DatabaseManager.commitTrans()

        Catch ex As Exception
            기본은행정보복사 = False
            '사용자에게 오류 메시지를 뿌려준다.
            DatabaseManager.resetodbcCmd(cmd, rd)
            If bGoodProc Then
                DatabaseManager.rollbackTrans()
            End If
            bGoodProc = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

endproc:
        DatabaseManager.resetodbcCmd(cmd, rd)

        ' bGoodProc stays True after the commit here, so a commit that returns False is followed
        ' by a rollback. A successful commit gives True and skips it.
        If bGoodProc And 기본은행정보복사 = False Then
            DatabaseManager.rollbackTrans()
        End If

        oleConn.Close()
        Exit Function

    End Function



    ''' <summary>
    ''' Copies the default voucher kinds into the target table only when it is empty. Each source
    ''' row becomes one six-column INSERT.
    ''' </summary>
    Public Function writeDefaultData_전표종류(ByVal scrid As String) As Boolean
        writeDefaultData_전표종류 = True

        Dim sSql As String
        Dim sVal As String

        Try
            setcmd()
            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            sSql = "SELECT * FROM " & cls전표종류.TBLNAME_전표종류
            cmd.CommandText = sSql
            _odbcReader = cmd.ExecuteReader

            ' An existing row means the table is already seeded, so the method jumps to endproc
            ' and returns True without copying.
            If _odbcReader.HasRows Then
                _odbcReader.Close()
                GoTo endproc
            End If
            _odbcReader.Close()

            sSql = "SELECT * FROM 전표종류"
            oleCmd.CommandText = sSql
            _oleDbReader = oleCmd.ExecuteReader

            If _oleDbReader.HasRows Then
                Do While _oleDbReader.Read
                    cmd.Parameters.Clear()

                    ' The INSERT text is rebuilt for each row, and the six ? marks are bound in
                    ' column order.
                    sSql = "INSERT INTO " & cls전표종류.TBLNAME_전표종류
                    sSql = sSql & "("
                    sSql = sSql & "전표종류,전표종류명,수정가능여부,차대변구분,입출금구분,폐기여부"
                    sSql = sSql & ")"
                    sSql = sSql & "VALUES("

                    sSql = sSql & "?"
                    cmd.Parameters.AddWithValue("전표종류", cls공통.checknull(_oleDbReader.Item("전표종류"), "S"))
                    sSql = sSql & ",?"
                    cmd.Parameters.AddWithValue("전표종류명", cls공통.checknull(_oleDbReader.Item("전표종류명"), "S"))
                    sSql = sSql & ",?"
                    cmd.Parameters.AddWithValue("수정가능여부", cls공통.checknull(_oleDbReader.Item("수정가능여부"), "S"))
                    sSql = sSql & ",?"
                    cmd.Parameters.AddWithValue("차대변구분", cls공통.checknull(_oleDbReader.Item("차대변구분"), "S"))
                    sSql = sSql & ",?"
                    cmd.Parameters.AddWithValue("입출금구분", cls공통.checknull(_oleDbReader.Item("입출금구분"), "S"))
                    sSql = sSql & ",?"
                    cmd.Parameters.AddWithValue("폐기여부", cls공통.checknull(_oleDbReader.Item("폐기여부"), "S"))
                    sSql = sSql & ")"

                    cmd.CommandText = sSql
                    cmd.ExecuteNonQuery()
                Loop
                cmd.Parameters.Clear()
            End If

            _oleDbReader.Close()
        Catch ex As Exception

        End Try

endproc:
        resetcmd()
        DatabaseManager.resetodbcCmd(cmd, _odbcReader)
    End Function


    ''' <summary>
    ''' Creates the order-summary table with a dialect-specific auto-number ID and a composite
    ''' primary key. Returns False only when the query gate refuses.
    ''' </summary>
    Public Function create주문서_집계(ByVal scrid As String) As Boolean
        create주문서_집계 = True

        Dim sSql As String

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If


            DatabaseManager.setodbcCmd(cmd, _odbcReader)

            sSql = "CREATE TABLE " & DatabaseManager.TBLNAME_주문서_집계
            sSql = sSql & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                sSql = sSql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sSql = sSql & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sSql = sSql & "사업장코드     VARCHAR (10)  NULL ,"
            sSql = sSql & "주문서번호     VARCHAR (50) NULL ,"
            ' Several flag columns are one-character codes with defaults. For example, an inserted
            ' row that gives no 주문처리, 주문여부, 취소여부 or 폐기여부 value starts with 'N' in each.
            sSql = sSql & "주문서종류     char (1) NULL DEFAULT '1',"

            ' 작업일자 and 작업번호 are NOT NULL because together they form the primary key; 작업번호 defaults
            ' to 0.
            sSql = sSql & "작업일자       datetime NOT NULL ,"
            sSql = sSql & "작업번호       int NOT NULL DEFAULT 0,"
            sSql = sSql & "등록일시       datetime NULL,"
            sSql = sSql & "등록자         VARCHAR (32) NULL,"

            sSql = sSql & "거래처코드     VARCHAR (32) NULL ,"
            sSql = sSql & "상품코드       VARCHAR (128) NULL ,"
            sSql = sSql & "단가           " & DatabaseManager.g_strFloat
            ' Quantity uses g_strFloatQty instead of g_strFloat. Like the amount columns, the
            ' appended text must end with its own separator.
            sSql = sSql & "수량           " & DatabaseManager.g_strFloatQty
            sSql = sSql & "수량수정여부   char (1) NULL DEFAULT 'N',"
            sSql = sSql & "부가세포함단가 char (1) NULL DEFAULT 'Y',"
            sSql = sSql & "금액           " & DatabaseManager.g_strFloat
            sSql = sSql & "부가세         " & DatabaseManager.g_strFloat
            sSql = sSql & "외상금액       " & DatabaseManager.g_strFloat
            sSql = sSql & "현금금액       " & DatabaseManager.g_strFloat

            sSql = sSql & "주문처리       char (1) NULL DEFAULT 'N',"
            sSql = sSql & "주문여부       char (1) NULL DEFAULT 'N',"
            sSql = sSql & "취소여부       char (1) NULL DEFAULT 'N',"
            sSql = sSql & "주문일자       datetime NULL ,"
            sSql = sSql & "주문자         VARCHAR (32) NULL ,"
            sSql = sSql & "취소일자       datetime NULL ,"
            sSql = sSql & "취소자         VARCHAR (32) NULL ,"
            sSql = sSql & "비고           VARCHAR (255) NULL ,"

            sSql = sSql & "폐기여부       char (1) NULL DEFAULT 'N',"
            sSql = sSql & "폐기일자       datetime NULL ,"
            sSql = sSql & "폐기자         VARCHAR (32) NULL ,"

            sSql = sSql & "매입종류       char (1) NULL DEFAULT '1',"

            ' Rows are identified by work date plus work number, while ID stays unique for the
            ' auto-number rule.
            sSql = sSql & "CONSTRAINT PK_주문서2 PRIMARY KEY (작업일자,작업번호),"
            sSql = sSql & "CONSTRAINT U1_주문서2 UNIQUE (ID)"
            sSql = sSql & ") " & DatabaseManager.g_strCHARSET
            cmd.CommandText = sSql

            cmd.ExecuteNonQuery()


        Catch ex As Exception

        End Try

        DatabaseManager.resetodbcCmd(cmd, _odbcReader)

    End Function


#End Region


End Class
