' Manages the program's SQL Server database: full backups to a timestamped file, restore from a
' chosen backup file, detaching and re-attaching the data and log files, finding other sessions on
' the database, and splitting data into a new database. Every operation reads the database name
' from the shared g_작업환경.DB명. Long operations save the main dialog's m_bDoEvents flag, clear it
' while they work, and put it back at the end. Statements that change the current database and
' table lookups run through the shared ODBC command helpers setodbcCmd and resetodbcCmd. Backup,
' restore, attach and detach each open their own SqlClient connection with openSql and close it
' with closeSql. restore chains the other methods in a fixed order: close the program's own
' connections, check for other sessions, detach, copy the files aside, restore, then reconnect.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Public Class cls자료관리
    ''' <summary>
    ''' Screen identifier passed on to g_canDoQuery, g_canDoQuery2, existDB, disErrMsg and the table
    ''' and ledger classes that 자료분리 creates.
    ''' </summary>
    Public scrid As String
    Public Const 백업파일 As String = "ManSangBackup"
    ''' <summary>
    ''' Backup-set name that backup2 writes into its BACKUP statement; backup uses the database name
    ''' as the set name instead.
    ''' </summary>
    Public Const 백업이름 As String = "ManSangBackup"
    Public Shared className As String = "자료관리"
    '-------------------------------------------------------------------------------
    '   기    능 : 생성자
    '   반 환 값 :
    '   매 개 값 :
    '-------------------------------------------------------------------------------
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub
    '-------------------------------------------------------------------------------
    '   기    능 : 변수 초기화
    '   반 환 값 :
    '   매 개 값 :
    '-------------------------------------------------------------------------------
    Public Sub initData()
        scrid = ""
    End Sub
    '-------------------------------------------------------------------------------
    '   기    능 : DB백업(MSDE)
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 : 2006.02.21
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Function backup2() As Boolean
        ' Only the catch block turns this False, so the early exit taken when g_canDoQuery refuses
        ' still returns True.
        Dim return_value As Boolean = True
        Dim dbCommand As OdbcCommand
        Dim dbReader As OdbcDataReader

        ' 임시변수
        Dim sqlString As String
        Dim ls_return As String

        ' DB명
        Dim ls_DB명 As String = g_작업환경.DB명
        ' Keeps the current name so the shared g_작업환경.DB명 can be written back after TRANS_END,
        ' whichever path reaches it.
        Dim ls_DB명_Old As String

        Dim ls_파일D As String
        Dim ls_파일 As String

        Dim lb_canDoEvents As Boolean
        Try
            ' CheckForIllegalCrossThreadCalls = False 작업에 따른 처리 추가 - Timer에 대한 조정을 위함
            ' DoEvents 사용 중지
            ls_DB명_Old = ls_DB명

            ' Saves the dialog's DoEvents flag and clears it for the length of the backup; the
            ' saved value is restored just before the method returns.
            If Not (dlgMain Is Nothing) Then
                lb_canDoEvents = dlgMain.m_bDoEvents
                dlgMain.m_bDoEvents = False
            End If

            ' 접속 끊기
            closeDB도소매관리()

            ' g_canDoQuery runs while the shared database name is blank; the saved name is written
            ' back after TRANS_END.
            g_작업환경.DB명 = ""
            If g_canDoQuery(scrid) = False Then
                GoTo TRANS_END
            End If

            ls_DB명 = ls_DB명_Old

            '-----------------------------------------------------------------------------
            setodbcCmd(dbCommand, dbReader)

            ' 폴더 만들기
            IO.Directory.CreateDirectory(cls작업환경.백업저장폴더)

            ' The file name is the backup folder, a backslash, the database name, then "_" and the
            ' date as a four-digit year followed by two-digit month and day; for example, month 3
            ' becomes "03".
            ls_파일D = cls작업환경.백업저장폴더 + "\" + ls_DB명
            ls_파일D &= "_" & Format(Now.Year, "0000") & Format(Now.Month, "00")
            ls_파일D &= Format(Now.Day, "00")

            ' The time is appended after another "_" as two-digit hour, minute and second, so each
            ' file name changes once a second and has no extension.
            ls_파일 = ls_파일D & "_" & Format(Now.Hour, "00")
            ls_파일 &= Format(Now.Minute, "00") & Format(Now.Second, "00")

            'C:\ManSang\backup\ManSang2_20040102

            sqlString = "BACKUP DATABASE " + ls_DB명 + " TO DISK = N'" + ls_파일.Replace("'", "''") + "'"
            ' NOINIT appends this backup set to the file instead of overwriting it, and STATS = 10
            ' has the server report progress in steps of 10 percent.
            sqlString &= " WITH NOINIT, NOUNLOAD, NAME=N'" & 백업이름 & "', NOSKIP, STATS = 10, NOFORMAT"

            dbCommand.CommandText = sqlString

            ' A reader is used so that any rows the statement returns are collected; the loop
            ' joins the first column of each row with CRLF and shows the result in one message
            ' box.
            dbReader = dbCommand.ExecuteReader()

            ls_return = ""
            Do While dbReader.Read() = True
                ls_return &= cls공통.checknull(dbReader.Item(0), "S") + vbCrLf
            Loop

            dbReader.Close()
            MsgBox("result=" + vbCrLf + ls_return, MsgBoxStyle.Information)

        Catch e As Exception
            ' Any failure in connecting, folder creation or the BACKUP statement ends up here; the
            ' exception text is shown, and the cleanup after TRANS_END still runs.
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        ''-----------------------------------------------------------------------------
TRANS_END:
        ' Recordset 초기화 
        resetodbcCmd(dbCommand, dbReader)

        ' DB연결 닫기
        closeDB도소매관리()

        ' Puts the shared database name back, because it was blanked before the first g_canDoQuery
        ' call.
        g_작업환경.DB명 = ls_DB명_Old

        ' Lock상태의 경우 일종의 Update Blocking이고 UnLock 되었다는 것은 Blocking의 해제이므로 해당 부분의 쿼리가 가능하다는 것임 따라서 g_canDoQuery
        g_canDoQuery(scrid)


        ' Restores the DoEvents flag saved at the start; if the dialog was Nothing at the start,
        ' the flag was never changed.
        If Not (dlgMain Is Nothing) Then dlgMain.m_bDoEvents = lb_canDoEvents

        ' True after a backup that ran, and also after the g_canDoQuery early exit; False only
        ' when an exception was caught.
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : DB백업(MSDE)
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 : 2006.02.21
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Function backup(ByRef strResultFile As String) As Boolean
        ' Starts False and becomes True only after the BACKUP statement returns without an
        ' exception.
        Dim return_value As Boolean = False
        Dim dbCommand As SqlCommand
        Dim dbConnection As SqlConnection
        Dim dbReader As SqlDataReader
        Dim dbTrans As SqlTransaction

        ' DB명
        Dim ls_DB명 As String = g_작업환경.DB명

        ' 임시변수
        Dim sqlString As String
        Dim ls_backupFile As String

        Dim ls_backupFolder As String

        Dim lb_canDoEvents As Boolean

        Try
            ' CheckForIllegalCrossThreadCalls = False 작업에 따른 처리 추가 - Timer에 대한 조정을 위함
            ' DoEvents 사용 중지

            If Not (dlgMain Is Nothing) Then
                lb_canDoEvents = dlgMain.m_bDoEvents
                dlgMain.m_bDoEvents = False
            End If

            ' The connection result doubles as the return value, so a failed openSql makes the
            ' method return False without showing a message.
            return_value = openSql(dbConnection, "")
            If Not return_value Then
                GoTo TRANS_END
            End If

            '-----------------------------------------------------------------------------
            setSqlCmd(dbConnection, dbTrans, dbCommand, dbReader)

            ' 폴더 만들기
            ls_backupFolder = Trim(cls작업환경.백업저장폴더).Replace("\\", "\")

            ' Errors while creating the folder are ignored; if the folder is still missing, the
            ' BACKUP statement fails and the outer catch reports it.
            Try
                IO.Directory.CreateDirectory(ls_backupFolder)
            Catch ex As Exception

            End Try


            ' Same name pattern as backup2: folder, database name, "_" plus the yyyyMMdd date,
            ' then "_" plus the HHmmss time, with no extension.
            ls_backupFile = ls_backupFolder + "\" + g_작업환경.DB명
            ls_backupFile &= "_" & Format(Now.Year, "0000") & Format(Now.Month, "00")
            ls_backupFile &= Format(Now.Day, "00")

            ls_backupFile &= "_" & Format(Now.Hour, "00")
            ls_backupFile &= Format(Now.Minute, "00") & Format(Now.Second, "00")

            'C:\ManSang\backup\ManSang2_20040102

            sqlString = "BACKUP DATABASE @dbName TO DISK = @backupFile"
            ' FORMAT starts a new media set in the file instead of appending to it; because the
            ' name includes seconds, two runs in the same second would write the same file.
            sqlString &= " WITH FORMAT, NAME = @backupName, STATS = 10"

            dbCommand.CommandText = sqlString
            ' The database name, the target file and the set name are passed as parameters; BACKUP
            ' DATABASE accepts variables in these places, so no quoting is needed.
            dbCommand.Parameters.AddWithValue("@dbName", ls_DB명)
            dbCommand.Parameters.AddWithValue("@backupFile", ls_backupFile)
            dbCommand.Parameters.AddWithValue("@backupName", g_작업환경.DB명)
            ' 21600 seconds is six hours, which replaces the default command timeout so a large
            ' backup is not cut off.
            dbCommand.CommandTimeout = 21600

            dbCommand.ExecuteNonQuery()

            ' The ByRef argument is set only on success, so the caller's value is left unchanged
            ' when the method returns False.
            strResultFile = ls_backupFile

            return_value = True

        Catch e As Exception
            ' The command is reset here and again after TRANS_END, and the connection is closed
            ' only once, after the label.
            return_value = False

            ' Recordset 초기화 
            resetSqlCmd(dbCommand, dbReader)

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        ''-----------------------------------------------------------------------------
TRANS_END:
        ' Recordset 초기화 
        resetSqlCmd(dbCommand, dbReader)

        ' DB연결 닫기
        closeSql(dbConnection)

        ' Restores the DoEvents flag on every path, including the failed-connection exit.
        If Not (dlgMain Is Nothing) Then dlgMain.m_bDoEvents = lb_canDoEvents

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 만상DB에 연결된 연결을 안전하게 로그아웃시킴
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 : 2006.05.09
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function safeClose만상DB() As Boolean
        ' Set by each close step in turn; the method returns True only after both connections have
        ' been handled without error.
        Dim return_value As Boolean = False

        Dim dbCommand As OdbcCommand
        Dim dbReader As OdbcDataReader
        Dim sqlString As String

        Try
            '-----------------
            '  현재 작업환경 활성화
            If g_odbcConnection IsNot Nothing Then
                ' Only a live connection gets "use master" first; a closed or broken connection
                ' goes straight to closeDB도소매관리.
                If g_odbcConnection.State <> ConnectionState.Closed AndAlso g_odbcConnection.State <> ConnectionState.Broken Then
                    ' DBREADER를 클로즈 하면 연결된 커넷션도 종료되기때문에 커맨드로 마스터DB사용
                    setodbcCmd(dbCommand, dbReader)
                    ' Switching the session to master before closing moves it off the work
                    ' database, so the later detach or restore does not find this program's
                    ' session on it.
                    sqlString = "use master"

                    dbCommand.CommandText = sqlString
                    dbCommand.ExecuteNonQuery()
                    resetodbcCmd(dbCommand, dbReader)

                End If

                ' If the close fails, the method skips the 작업상태 connection and returns False.
                return_value = closeDB도소매관리()
                If Not return_value Then
                    GoTo TRANS_END
                End If
            End If

            '-----------------
            '  작업상태 활성화
            If g_odbcConn_작업상태 IsNot Nothing Then
                If g_odbcConn_작업상태.State <> ConnectionState.Closed AndAlso g_odbcConn_작업상태.State <> ConnectionState.Broken Then
                    ' DBREADER를 클로즈 하면 연결된 커넷션도 종료되기때문에 커맨드로 마스터DB사용
                    setodbcCmd(g_odbcConn_작업상태, g_odbcTrans_작업상태, dbCommand, dbReader)
                    sqlString = "use master"

                    dbCommand.CommandText = sqlString
                    dbCommand.ExecuteNonQuery()
                    resetodbcCmd(dbCommand, dbReader)

                End If

                return_value = closeDB작업상태()
                If Not return_value Then
                    GoTo TRANS_END
                End If
            End If
            ' Also True when both shared connections are Nothing, because then there is nothing to
            ' close.
            return_value = True
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

TRANS_END:
        ' Recordset 초기화 
        resetodbcCmd(dbCommand, dbReader)

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 테이블명이 존재하는지 확인
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 : 2007.06.15
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function existTable(ByVal str테이블명 As String) As Boolean
        ' False unless a listed table name equals the argument after both are lower-cased.
        Dim return_value As Boolean = False
        Dim dbCommand As OdbcCommand
        Dim dbReader As OdbcDataReader
        Dim sqlString As String
        Dim arr테이블 As New ArrayList
        Dim i As Integer
        Dim strTable As String

        Try
            setodbcCmd(dbCommand, dbReader)

            arr테이블.Clear()

            ' The listing statement depends on the configured database kind; any other kind jumps
            ' to TRANS_END and returns False without querying.
            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    ' sp_tables returns tables and views; the table_type check keeps only the rows
                    ' whose type is "table", compared in lower case.
                    sqlString = "exec sp_tables"
                Case "MYSQL"
                    sqlString = "show tables"
                Case Else  '* 개발시 Else 를 타면 바로 수정.
                    sqlString = ""
                    GoTo TRANS_END
            End Select

            dbCommand.CommandText = sqlString
            dbReader = dbCommand.ExecuteReader()

            Do While dbReader.Read() = True
                Select Case g_작업환경.DB종류
                    Case "MSSQL"
                        If cls공통.checknull(dbReader.Item("table_type"), "S").ToLower = "table" Then
                            ' If the requested name contains a dot, each row is compared as
                            ' qualifier.owner.name, for example "db.dbo.items"; otherwise only the
                            ' bare table name is compared.
                            If InStr(str테이블명, ".") <> 0 Then
                                strTable = cls공통.checknull(dbReader.Item("table_qualifier"), "S") & "." &
                                        cls공통.checknull(dbReader.Item("table_owner"), "S") & "." &
                                        cls공통.checknull(dbReader.Item("table_name"), "S")
                            Else
                                strTable = cls공통.checknull(dbReader.Item("table_name"), "S")
                            End If

                            strTable = strTable.ToLower
                        Else
                            strTable = ""
                        End If
                    Case "MYSQL"
                        ' MySQL's SHOW TABLES puts the names in a column called Tables_in_
                        ' followed by the database name, so the column is looked up with the
                        ' current DB명.
                        strTable = cls공통.checknull(dbReader.Item("tables_in_" & g_작업환경.DB명), "S")
                    Case Else
                        strTable = ""
                End Select

                ' Empty names, from filtered-out rows or unknown kinds, are not added to the list.
                If strTable <> "" Then
                    arr테이블.Add(strTable)
                End If
            Loop
            dbReader.Close()

            ' Linear scan that stops at the first match; an empty list leaves the result False.
            For i = 0 To arr테이블.Count - 1
                If arr테이블(i) = str테이블명.ToLower Then
                    return_value = True
                    GoTo TRANS_END
                End If
            Next

        Catch e As Exception
            ' Releases the command before rethrowing; only the message of the original exception
            ' is carried in the new one.
            resetodbcCmd(dbCommand, dbReader)

            Throw New System.Exception(e.Message)
        End Try

TRANS_END:
        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 지정한 DB를 사용
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Function useDB(ByVal strDB명 As String) As Boolean
        Dim return_value As Boolean = False
        Dim dbCommand As OdbcCommand
        Dim dbReader As OdbcDataReader
        Dim sqlString As String

        Try
            setodbcCmd(dbCommand, dbReader)

            ' The database name is added to the statement unchanged; after this runs, later
            ' queries on the same command connection use the new database until the name is
            ' switched back.
            sqlString = "use " & strDB명

            dbCommand.CommandText = sqlString
            dbCommand.ExecuteNonQuery()
            ' Becomes True only after the statement runs; a failure is rethrown instead of
            ' returning False.
            return_value = True

        Catch e As Exception
            resetodbcCmd(dbCommand, dbReader)

            Throw New System.Exception(e.Message)
        End Try

        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : DB명을 사용중인 사용자 찾기
    '   반 환 값 : 사용자 정보 (없으면 "")
    '   매 개 값 :
    '   작성일자 : 2006.05.12
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Function check만상DB사용자() As String
        ' An empty string means that no other session was found; a failed openSql also returns an
        ' empty string, so callers treat it the same as no user.
        Dim return_value As String = ""

        Dim bExist As Boolean = False
        Dim bCan As Boolean = False

        Dim dbCommand As SqlCommand
        Dim dbConnection As SqlConnection
        Dim dbReader As SqlDataReader
        Dim dbTrans As SqlTransaction

        Dim sqlString As String
        Dim str_dbname As String
        Dim str_status As String
        Dim str_command As String
        Dim str_hostname As String
        Dim str_login As String
        Dim str_program As String

        Try
            '-----------------
            '  DB연결 검사
            If openSql(dbConnection, "") = False Then
                GoTo TRANS_END
            End If

            setSqlCmd(dbConnection, dbTrans, dbCommand, dbReader)

            ' Switches this SqlClient session to master before listing sessions.
            sqlString = "use master"

            dbCommand.CommandText = sqlString
            dbCommand.ExecuteNonQuery()

            ' sp_who2 returns one row per server session, with columns such as dbname, login,
            ' hostname, status, ProgramName and Command.
            sqlString = "exec sp_who2"
            dbCommand.CommandText = sqlString

            dbReader = dbCommand.ExecuteReader()

            str_login = ""
            str_dbname = ""

            Do While dbReader.Read() = True
                str_dbname = Trim(cls공통.checknull(dbReader.Item("dbname"), "S"))

                ' Database names are compared after trimming and lower-casing, and only the first
                ' session on the work database is kept because of Exit Do.
                If str_dbname.ToLower = Trim(g_작업환경.DB명).ToLower Then
                    bExist = True

                    str_login = cls공통.checknull(dbReader.Item("login"), "S")
                    str_hostname = cls공통.checknull(dbReader.Item("hostname"), "S")
                    str_status = cls공통.checknull(dbReader.Item("status"), "S")
                    str_program = cls공통.checknull(dbReader.Item("ProgramName"), "S")
                    str_command = cls공통.checknull(dbReader.Item("Command"), "S")
                    Exit Do
                End If
            Loop

            dbReader.Close()

            ' 만상DB 연결 중이면서 활성화된 커넥션인 경우
            If bExist And Trim(str_program) <> "" Then
                bCan = False
                ' Builds a five-line description of the blocking session; callers show it in their
                ' message or exception.
                return_value = "연결된 컴퓨터 명 : " & str_hostname & vbCrLf &
                                "연결된 ID : " & str_login & vbCrLf &
                                "상태 : " & str_status & vbCrLf &
                                "실행중인 명령 : " & str_command & vbCrLf &
                                "프로그램 명 : " & str_program

                GoTo TRANS_END
            End If

            bCan = True

        Catch e As Exception
            bCan = False
            ' On an exception the error text becomes the result, so callers see a non-empty string
            ' and stop as if a user had been found.
            return_value = e.Message
            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
TRANS_END:
        ' The reader and the connection are released on every path, including the early exit when
        ' the connection fails.
        resetSqlCmd(dbCommand, dbReader)

        closeSql(dbConnection)

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : DB복원(MSDE)
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 :
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Function restore(ByVal strFile As String) As Boolean
        ' Holds the dialog's DoEvents flag from before the restore, so it can be put back at the
        ' end.
        Dim lb_prevDoEvents As Boolean
        Dim return_value As Boolean = True
        Dim bChanged As Boolean = False
        ' Set only if the end-of-method reconnect is attempted; it stays False otherwise.
        Dim bCanReconnect As Boolean = False
        Dim dbConnection As SqlConnection
        Dim dbCommand As SqlCommand
        Dim dbReader As SqlDataReader
        Dim dbTrans As SqlTransaction

        Dim sqlString As String
        Dim str경로_Data As String
        Dim str사용자 As String
        ' Saved at the start because the catch block and the cleanup both write this value back
        ' into the shared settings.
        Dim ls_DB명 As String = g_작업환경.DB명

        Dim fMsg As ProgressForm

        Dim lb_canDoEvent As Boolean

        ' This flag decides whether the program reconnects at the end even though the restore did
        ' not complete. It is set when another user blocks the restore, and once the detach has
        ' succeeded and the user might cancel.
        lb_canDoEvent = False

        ' 진행상황 메시지 35
        fMsg = New ProgressForm

        ' Left and Top are computed from the screen that contains point (50,50), and CenterScreen
        ' is also set, which positions the form when Show runs.
        Dim scrBound As Rectangle = Screen.GetBounds(New Point(50, 50))

        fMsg.Left = (scrBound.Width - fMsg.Width) / 2
        fMsg.Top = (scrBound.Height - fMsg.Height) / 2

        fMsg.StartPosition = FormStartPosition.CenterScreen

        fMsg.setMsg("만상DB 복원작업 준비중...", False, False)
        fMsg.Show()

        Try
            ' CheckForIllegalCrossThreadCalls = False 작업에 따른 처리 추가 - Timer에 대한 조정을 위함
            ' DoEvents 사용 중지
            If Not (dlgMain Is Nothing) Then
                lb_prevDoEvents = dlgMain.m_bDoEvents
                dlgMain.m_bDoEvents = False
            End If

            ' Stops 작업상태 updates while the database is offline; they are turned back on only after
            ' a successful reconnect at the end.
            cls작업상태.m_bCanUpdate작업상태 = False

            ' DB 접속상태를 닫음
            ' RESTORE DATABASE ManSang2 FROM DISK = N'C:\ManSang\backup\ManSang2_2006022210'
            ' WITH RECOVERY, REPLACE, STATS = 5, MOVE 'ManSang2' TO 'C:\ManSang\", MOVE 'ManSang2_log' TO 'C:\ManSang\'
            ' MOVE 'ManSang2' TO 'C:\myfolder\mydata.mdf'
            ' * .mdf : 데이터 파일용 FILEGROUP
            ' * .ndf : 테이블이나 인덱스 등의 
            ' * .ldf : 로그 파일을 위한 확장자 
            '  근본적으로 mdf파일과 copy해온 백업파일이 충돌을 한다고 하며 이 부분을 해결하기 위해서는
            '  mdf파일을 detach후에 backuo작업을 해야만 작업 에러가 나지 않습니다.
            ' 데이터베이스 복원 오류가 발생합니다.

            fMsg.setMsg("DB서버 연결 닫는 중...", False, False)

            ' Lets the progress form repaint before each blocking step; the same pattern repeats
            ' before each later stage.
            Application.DoEvents()
            ' The result is ignored, so the restore continues even if closing the program's own
            ' connections failed.
            safeClose만상DB()

            fMsg.setMsg(cls작업환경.프로그램명 & "DB 사용자 검사 중...", False, False)

            Application.DoEvents()
            ' Any non-empty text, either session details or an error message, stops the restore
            ' before anything is detached.
            str사용자 = check만상DB사용자()

            ' 만상DB사용자가 존재할 경우 FALSE 처리후 조건문 FALSE 진입
            If str사용자 <> "" Then
                return_value = False

                MsgBox(cls작업환경.프로그램명 & "DB를 사용중이기 때문에 지금은 DB복원작업을 할 수 없습니다." & vbCrLf & str사용자,
                    MsgBoxStyle.Exclamation)

                ' The program's connections are already closed at this point, so this flag makes
                ' the cleanup reconnect even though return_value is False.
                lb_canDoEvent = True
                GoTo TRANS_END
            End If

            ' detach
            fMsg.setMsg("현재 DB파일 보관 중..", False, False)

            Application.DoEvents()
            ' Detaching takes the current database offline so that its files can be copied and
            ' replaced; if it fails, the method ends without a reconnect.
            return_value = detach만상DB파일(g_작업환경.DB명)
            If Not return_value Then
                GoTo TRANS_END
            End If

            fMsg.setMsg("DB서버 연결 중...", False, False)
            Application.DoEvents()

            return_value = openSql(dbConnection, "")

            If Not return_value Then
                GoTo TRANS_END
            End If

            ' Reset so that cancelling at the prompt, or failing to copy the files, returns False.
            return_value = False

            ' From here on, the database is detached, so any outcome other than an exception must
            ' reconnect in the cleanup.
            lb_canDoEvent = True
            ' 메시지창 invisible
            fMsg.Visible = False
            Application.DoEvents()

            If MsgBox("<확인>버튼을 클릭하면 복원 작업을 진행합니다.", MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation) = MsgBoxResult.Ok Then
                ' backup
                return_value = backup만상DB파일(g_작업환경.DB명)
                If Not return_value Then
                    GoTo TRANS_END
                End If

                '-----------------------------------------------------------------------------
                setSqlCmd(dbConnection, dbTrans, dbCommand, dbReader)

                ' Six-hour timeout, as in backup, so a long restore is not cut off.
                dbCommand.CommandTimeout = 21600

                fMsg.setMsg("만상DB 복원작업 중...", False, True)

                fMsg.Visible = True
                Application.DoEvents()

                ' Short pause after showing the progress form again, before the blocking RESTORE
                ' call.
                System.Threading.Thread.Sleep(500)

                ' The data and log files are restored into the Data subfolder of the server root
                ' that getMSDEDataRoot_ManSang returns.
                str경로_Data = cls시스템환경.getMSDEDataRoot_ManSang & "\Data"

                ' REPLACE overwrites any database of the same name, and RECOVERY brings the
                ' database online when the restore finishes.
                sqlString = "RESTORE DATABASE @dbName FROM DISK = @backupFile"
                sqlString &= " WITH RECOVERY, REPLACE, STATS = 5"
                ' The MOVE clauses name logical files exactly as the database name and the
                ' database name plus "_log"; for a database Foo they map to Data\Foo.mdf and
                ' Data\Foo_log.ldf, and a backup with other logical names fails here.
                sqlString &= ", MOVE @dataName TO @dataFile"
                sqlString &= ", MOVE @logName TO @logFile"

                dbCommand.CommandText = sqlString
                dbCommand.Parameters.AddWithValue("@dbName", ls_DB명)
                ' strFile is sent to the server unchanged, so it must be a path that the SQL
                ' Server service itself can read.
                dbCommand.Parameters.AddWithValue("@backupFile", strFile)
                dbCommand.Parameters.AddWithValue("@dataName", ls_DB명)
                dbCommand.Parameters.AddWithValue("@dataFile", str경로_Data + "\" + ls_DB명 & ".mdf")
                dbCommand.Parameters.AddWithValue("@logName", ls_DB명 + "_log")
                dbCommand.Parameters.AddWithValue("@logFile", str경로_Data + "\" + ls_DB명 & "_log.ldf")
                dbCommand.ExecuteNonQuery()

                return_value = True
                ' Cleared because return_value now drives the reconnect on its own.
                lb_canDoEvent = False
            Else
                ' 취소 시 분리한 DB를 다시 연결
                attach만상DB파일(g_작업환경.DB명)
            End If

        Catch e As Exception
            ' Any exception, including a failed RESTORE, comes here; the shared name is restored,
            ' and the flags keep the cleanup from reconnecting.
            g_작업환경.DB명 = ls_DB명

            return_value = False
            lb_canDoEvent = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)

            ' The third argument True keeps the text on the still-visible progress form; because
            ' the form is visible and the result is False, the cleanup leaves it open so the text
            ' stays on screen.
            fMsg.setMsg("자료복원 작업에 실패하였습니다. 오류 메시지 내용이" & vbCrLf &
                        "백업된 자료가 잘못된 경우로 표시된 경우 해당 백업자료는" & vbCrLf &
                        "복원할 수 없습니다." & vbCrLf &
                        "이런 경우 백업자료는 백업작업이 잘못되었거나 자료가 변형" & vbCrLf &
                        "된 경우입니다." & vbCrLf &
                        vbCrLf &
                        "백업 이전의 만상DB는 자동분리되어 더 이상 사용할 수 없습니다." & vbCrLf &
                        "백업된 다른 자료를 복원하거나 만상DB를 새로 생성하여 사용하시기" & vbCrLf &
                        "바랍니다." & vbCrLf &
                        "만상DB를 새로 생성하려면 환경설정(7010)의 [지역환경]에서 다음과" & vbCrLf &
                        "같이 처리하십시오." & vbCrLf &
                        "1. <DB생성포함>을 체크하고 <연결테스트>버튼을 클릭합니다." & vbCrLf &
                        "2. <테이블생성>버튼을 클릭합니다." & vbCrLf &
                        "3. 관리자 암호 입력 화면이 표시되면 암호를 입력합니다." & vbCrLf &
                        "4. <확인>버튼을 클릭하여 [환경설정]을 종료합니다." & vbCrLf &
                        "5. 만상을 종료한 후 다시 실행합니다." & vbCrLf,
                         False, True)

            Application.DoEvents()
            '-----------------------------------------------------------------------------
            ' 2013.12.10 SQL Error발생(SELECT PERMISSION DENIED ON[TABLE]
            '     RESTORE DATABASE 수행 실패로 인한 것이며 다음과 같이 DETACH 수행 후 처리완료
            ' EXEC sp_detach_db '장부건001', 'true'
            '----------------------------------------------------------------------------

            ' 취소
            dbCommand.Cancel()

            ' DB detach
            sqlString = "EXEC sp_detach_db @dbname = @dbName, @skipchecks = 'true'"
            dbCommand.CommandText = sqlString
            ' The six RESTORE parameters are still attached to the command, so they are cleared
            ' before the detach parameter is added.
            dbCommand.Parameters.Clear()
            dbCommand.Parameters.AddWithValue("@dbName", ls_DB명)
            dbCommand.ExecuteNonQuery()

        End Try
TRANS_END:
        resetSqlCmd(dbCommand, dbReader)
        closeSql(dbConnection)

        ' Writes the name back on every path, because the catch may not have run and other steps
        ' read the shared value.
        g_작업환경.DB명 = ls_DB명

        ' Reconnects the program after a successful restore, after a cancel once the detach was
        ' done, or when another user blocks the restore. 작업상태 updates resume only when both the
        ' reconnect and g_canDoQuery2 succeed.
        If return_value Or lb_canDoEvent Then
            ' CheckForIllegalCrossThreadCalls = False 작업에 따른 처리 추가 - Timer시 sqlerror 발생 대비원본 자료 유지
            ' Timer 사용 변수 조정을 위함

            bCanReconnect = openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, False)

            ' g_canDoQuery2 runs only when the ODBC connection reopened, and both must succeed
            ' before 작업상태 updates resume.
            If bCanReconnect Then bCanReconnect = g_canDoQuery2(scrid)

            If bCanReconnect Then cls작업상태.m_bCanUpdate작업상태 = True

            ' A restore that worked but could not reconnect returns False, and the success message
            ' is not shown.
            return_value = return_value And bCanReconnect
        End If

        If return_value Then
            fMsg.Visible = False
            MsgBox("자료 복원작업이 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        End If

        ' The form is closed after a success, or when it was left hidden at the confirmation
        ' prompt; a failed run with the form visible keeps it open.
        If return_value OrElse Not fMsg.Visible Then
            fMsg.Close()
        End If

        ' Restores the DoEvents flag saved before the restore started.
        If Not (dlgMain Is Nothing) Then dlgMain.m_bDoEvents = lb_prevDoEvents

        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 만상DB파일이 존재하는지 확인
    '   반 환 값 : 
    '   매 개 값 :
    '   작성일자 :
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function exist만상DB파일(ByVal strDBName As String) As Boolean
        Dim return_value As Boolean = False
        Dim savefile As String
        Dim strMSDEDataFolder As String


        ' Exception 처리
        Try
            ' MSSQLSERVER\Data 경로 속성
            strMSDEDataFolder = cls시스템환경.getMSDEDataRoot_ManSang()
            ' Base path without an extension; the two checks that follow add the possible
            ' suffixes.
            savefile = strMSDEDataFolder & "\Data\" & strDBName

            ' DB명 뒤에 _data가 붙는경우도 있으나 해당부분은 원본 1차만 파일을 잘못 받아 사소한
            ' 처리때문에 발생된 것이기 때문에 _data부분은 X...
            return_value = IO.File.Exists(savefile & ".mdf")
            If Not return_value Then
                return_value = IO.File.Exists(savefile & "_data.mdf")
            End If

        Catch e As Exception

        End Try

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : rename 만상DB파일
    '   반 환 값 : 
    '   매 개 값 :
    '   작성일자 :
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function rename만상DB파일(ByVal strDBName As String) As Boolean
        Dim return_value As Boolean = False
        Dim bExist As Boolean
        Dim ls_time, ls_table, ls_file, ls_to As String
        Dim savefile1, savefile2, savefile_log As String
        Dim strMSDEDataFolder As String

        ' Exception 처리
        Try
            ' MSSQLSERVER\Data 경로 속성
            strMSDEDataFolder = cls시스템환경.getMSDEDataRoot_ManSang
            savefile1 = strMSDEDataFolder & "\Data\" & strDBName
            savefile2 = strMSDEDataFolder & "\Data\" & strDBName & "_data"
            savefile_log = strMSDEDataFolder & "\Data\" & strDBName & "_log"

            ' 백업시간 Label
            ls_time = Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") &
                        Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00")

            ' Chooses <db>.mdf if present, otherwise <db>_data.mdf; when neither exists there is
            ' nothing to rename, and True is returned.
            If IO.File.Exists(savefile1 & ".mdf") = True Then
                ls_table = savefile1
            ElseIf IO.File.Exists(savefile2 & ".mdf") = True Then
                ls_table = savefile2
            Else
                Return True
            End If

            ' 데이터 파일
            ls_file = ls_table & ".mdf"

            ' Copy with overwrite followed by delete acts as a rename, for example Foo.mdf becomes
            ' Foo_old_<yyyyMMddHHmmss>.mdf in the same folder.
            ls_to = ls_table & "_old_" & ls_time & ".mdf"
            IO.File.Copy(ls_file, ls_to, True)
            IO.File.Delete(ls_file)

            ' 로그 파일
            ls_file = savefile_log & ".ldf"
            ls_to = savefile_log & "_old_" & ls_time & ".ldf"
            IO.File.Copy(ls_file, ls_to, True)
            IO.File.Delete(ls_file)

            return_value = True

        Catch e As Exception
            return_value = False
            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 만상DB파일 백업
    '   반 환 값 : 
    '   매 개 값 :
    '   작성일자 :
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function backup만상DB파일(ByVal strDBName As String) As Boolean
        Dim return_value As Boolean = False
        Dim bExist As Boolean
        Dim ls_time, ls_table, ls_file, ls_to As String
        Dim savefile1, savefile2, savefile_log As String
        Dim strMSDEDataFolder As String

        ' Exception 처리
        Try
            ' MSSQLSERVER\Data 경로 속성
            strMSDEDataFolder = cls시스템환경.getMSDEDataRoot_ManSang
            savefile1 = strMSDEDataFolder & "\Data\" & strDBName
            savefile2 = strMSDEDataFolder & "\Data\" & strDBName & "_data"
            savefile_log = strMSDEDataFolder & "\Data\" & strDBName & "_log"

            ' 백업시간 Label
            ls_time = Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") &
                        Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00")

            ' Same choice as in rename만상DB파일; when no data file exists, True is returned and
            ' nothing is copied.
            If IO.File.Exists(savefile1 & ".mdf") = True Then
                ls_table = savefile1
            ElseIf IO.File.Exists(savefile2 & ".mdf") = True Then
                ls_table = savefile2
            Else
                Return True
            End If

            ' 데이터 파일
            ls_file = ls_table & ".mdf"

            ls_to = ls_table & "_old_" & ls_time & ".mdf"
            ' 폴더 / c:\data\ManSang2_data.mdf를
            ls_to = cls작업환경.백업저장폴더 & "\" & IO.Path.GetFileName(ls_to)

            ' The original files stay in place, unlike in rename만상DB파일; restore relies on this
            ' copy before it overwrites them.
            IO.File.Copy(ls_file, ls_to, True)

            ' 로그 파일
            ls_file = savefile_log & ".ldf"
            ls_to = savefile_log & "_old_" & ls_time & ".ldf"
            ' 폴더
            ls_to = cls작업환경.백업저장폴더 & "\" & IO.Path.GetFileName(ls_to)

            ' The log copy is named <db>_log_old_<timestamp>.ldf; if the log file is missing, the
            ' result is False after the data file was already copied.
            IO.File.Copy(ls_file, ls_to, True)

            return_value = True

        Catch e As Exception
            return_value = False
            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 만상DB파일 연결
    '   반 환 값 : 
    '   매 개 값 :
    '   작성일자 :
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function attach만상DB파일(ByVal strDBName As String) As Boolean
        Dim return_value As Boolean = False
        Dim dbCommand As SqlCommand
        Dim dbConnection As SqlConnection
        Dim dbReader As SqlDataReader
        Dim dbTrans As SqlTransaction

        Dim sqlString As String
        Dim savefile1, savefile2, savefile_data, savefile_log As String
        Dim strMSDEDataFolder As String

        ' Exception 처리
        Try
            ' Uses its own SqlClient connection, which is closed after TRANS_END on every path.
            return_value = openSql(dbConnection, "")
            If Not return_value Then
                GoTo TRANS_END
            End If

            '-----------------------------------------------------------------------------
            ' 만상DB명이 있는지 검사
            If existDB("", dbConnection, strDBName) Then
                ' 만상DB가 있으면 연결할 수 없음
                MsgBox("연결하려는 DB명이 이미 존재합니다.", MsgBoxStyle.Exclamation)
                return_value = False
                GoTo TRANS_END
            End If

            strMSDEDataFolder = cls시스템환경.getMSDEDataRoot_ManSang
            savefile_data = strMSDEDataFolder & "\Data\" & strDBName & ".mdf"
            savefile1 = strMSDEDataFolder & "\Data\" & strDBName & "_data.mdf"
            savefile_log = strMSDEDataFolder & "\Data\" & strDBName & "_log.ldf"

            ' Prefers <db>.mdf over <db>_data.mdf; if neither file exists, the method returns
            ' False without a message.
            If IO.File.Exists(savefile_data) Then
                savefile2 = savefile_data
            ElseIf IO.File.Exists(savefile1) Then
                savefile2 = savefile1
            Else
                return_value = False
                GoTo TRANS_END
            End If

            '-----------------------------------------------------------------------------
            setSqlCmd(dbConnection, dbTrans, dbCommand, dbReader)

            ' sp_attach_db attaches the data file as the first file and <db>_log.ldf as the
            ' second, and registers them under the given database name.
            sqlString = "EXEC sp_attach_db @dbname = @dbName,"
            sqlString &= " @filename1 = @file1,"
            sqlString &= " @filename2 = @file2"

            dbCommand.CommandText = sqlString
            dbCommand.Parameters.AddWithValue("@dbName", strDBName)
            dbCommand.Parameters.AddWithValue("@file1", savefile2)
            dbCommand.Parameters.AddWithValue("@file2", savefile_log)
            dbCommand.ExecuteNonQuery()

            return_value = True

        Catch e As Exception
            return_value = False
            resetSqlCmd(dbCommand, dbReader)

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
TRANS_END:
        resetSqlCmd(dbCommand, dbReader)
        closeSql(dbConnection)

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 만상DB명이 존재하는지 확인
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function existDB(ByVal scrid As String,
                            ByRef conn As SqlConnection,
                            ByVal strDB명 As String) As Boolean
        Dim return_value As Boolean = False
        Dim dbCommand As SqlCommand
        Dim dbReader As SqlDataReader
        Dim sqlString As String
        Dim dbTrans As SqlTransaction

        Try
            ' Runs on the caller's connection and does not close it; callers keep using that
            ' connection afterwards.
            setSqlCmd(conn, dbTrans, dbCommand, dbReader)

            ' sp_databases returns one row per database, with its name in DATABASE_NAME.
            sqlString = "EXEC sp_databases"
            dbCommand.CommandText = sqlString
            dbReader = dbCommand.ExecuteReader()

            Do While dbReader.Read = True
                ' Stops at the first name that equals the argument; the comparison is done on the
                ' names as returned.
                If cls공통.checknull(dbReader.Item("DATABASE_NAME"), "S") = strDB명 Then
                    return_value = True
                    Exit Do
                End If
            Loop
            dbReader.Close()

        Catch e As Exception
            ' Errors are reported in a message box and counted as "not found", so a caller cannot
            ' tell a failure from an absent database.
            return_value = False
            resetSqlCmd(dbCommand, dbReader)

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        resetSqlCmd(dbCommand, dbReader)
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 만상DB파일 연결해제
    '   반 환 값 : 
    '   매 개 값 :
    '   작성일자 :
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Shared Function detach만상DB파일(ByVal strDBName As String) As Boolean
        Dim return_value As Boolean = False
        Dim dbCommand As SqlCommand
        Dim dbConnection As SqlConnection
        Dim dbReader As SqlDataReader
        Dim dbTrans As SqlTransaction

        Dim sqlString As String

        Dim bAnother As Boolean = False

        Dim lb_canDoEvent As Boolean = False

        ' Exception 처리
        Try
            If Not (dlgMain Is Nothing) Then
                lb_canDoEvent = dlgMain.m_bDoEvents
                dlgMain.m_bDoEvents = False
            End If

            ' 사용중인 연결을 끊음
            ' 연결
            return_value = safeClose만상DB()
            If Not return_value Then
                GoTo TRANS_END
            End If


            return_value = openSql(dbConnection, "")

            If Not return_value Then
                GoTo TRANS_END
            End If

            '-----------------------------------------------------------------------------
            ' 만상DB명이 있는지 검사
            If existDB("", dbConnection, strDBName) Then
                '-----------------------------------------------------------------------------
                setSqlCmd(dbConnection, dbTrans, dbCommand, dbReader)

                ' Setting skipchecks to 'true' skips the statistics update that sp_detach_db would
                ' otherwise run before detaching.
                sqlString = "EXEC sp_detach_db @dbname = @dbName, @skipchecks = 'true'"
                dbCommand.CommandText = sqlString
                dbCommand.Parameters.AddWithValue("@dbName", strDBName)
                dbCommand.ExecuteNonQuery()
            End If

            return_value = True

        Catch e As Exception
            return_value = False
            resetSqlCmd(dbCommand, dbReader)

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
TRANS_END:
        resetSqlCmd(dbCommand, dbReader)
        closeSql(dbConnection)

        ' Restores the DoEvents flag on every path, including the early exits.
        If Not (dlgMain Is Nothing) Then dlgMain.m_bDoEvents = lb_canDoEvent

        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 다른 회계년도 만상DB에 추가
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 만상DB생성(ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbCommand As OdbcCommand
        Dim dbReader As OdbcDataReader
        Dim sqlString As String

        Try
            setodbcCmd(dbCommand, dbReader)

            ' The new database name is the current DB명 with the four-digit year added directly,
            ' with no separator; 만상장부분리 builds the same name for the later steps.
            sqlString = "CREATE DATABASE " & g_작업환경.DB명 & Format(dt작업연도.Year, "0000")

            dbCommand.CommandText = sqlString
            dbCommand.ExecuteNonQuery()

        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 상품관련 자료 복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 상품관련자료복사(ByVal str대상DB As String, ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbAdaptor As New OdbcDataAdapter

        Dim dbCommand As OdbcCommand
        Dim dtFrom As New DataTable
        Dim dbReader As OdbcDataReader

        Try
            setodbcCmd(dbCommand, dbReader)
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 거래처관련 자료 복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 거래처관련자료복사(ByVal str대상DB As String, ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbAdaptor As New OdbcDataAdapter

        Dim dbCommand As OdbcCommand
        Dim dtFrom As New DataTable
        Dim dbReader As OdbcDataReader

        Try
            setodbcCmd(dbCommand, dbReader)
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 은행관련 자료 복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 은행관련자료복사(ByVal str대상DB As String, ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbAdaptor As New OdbcDataAdapter

        Dim dbCommand As OdbcCommand
        Dim dtFrom As New DataTable
        Dim dbReader As OdbcDataReader

        Try
            setodbcCmd(dbCommand, dbReader)
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 카드관련 자료 복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 카드관련자료복사(ByVal str대상DB As String, ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbAdaptor As New OdbcDataAdapter

        Dim dbCommand As OdbcCommand
        Dim dtFrom As New DataTable
        Dim dbReader As OdbcDataReader

        Try
            setodbcCmd(dbCommand, dbReader)
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 계정과목관련 자료 복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 계정과목관련자료복사(ByVal str대상DB As String, ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbAdaptor As New OdbcDataAdapter

        Dim dbCommand As OdbcCommand
        Dim dtFrom As New DataTable
        Dim dbReader As OdbcDataReader

        Try
            setodbcCmd(dbCommand, dbReader)
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 전표관련 자료 복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 전표관련자료복사(ByVal str대상DB As String, ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbAdaptor As New OdbcDataAdapter

        Dim dbCommand As OdbcCommand
        Dim dtFrom As New DataTable
        Dim dbReader As OdbcDataReader

        Try
            setodbcCmd(dbCommand, dbReader)
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 만상 자료복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 만상자료복사(ByVal str대상DB As String, ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True

        ' 현재는 상품관련 자료를 복사
        return_value = 상품관련자료복사(str대상DB, dt작업연도)
        If Not return_value Then
            Return False
        End If

        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 만상 자료 삭제
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 만상자료삭제(ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim dbAdaptor As New OdbcDataAdapter

        Dim dbCommand As OdbcCommand
        Dim dtFrom As New DataTable
        Dim dbReader As OdbcDataReader

        Try
            setodbcCmd(dbCommand, dbReader)
        Catch e As Exception
            return_value = False

            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        resetodbcCmd(dbCommand, dbReader)
        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 만상DB 파일복사
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.05.09
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Private Function 만상DB파일복사(ByVal str대상DB As String, ByVal str대상폴더 As String) As Boolean
        Dim return_value As Boolean
        Dim strMSDEDataFolder As String
        Dim str원본파일 As String
        Dim str복사파일 As String

        strMSDEDataFolder = cls시스템환경.getMSDEDataRoot_ManSang
        str원본파일 = strMSDEDataFolder & "\DATA\" & str대상DB & "*.*"

        str복사파일 = str대상폴더
        IO.Directory.CreateDirectory(str복사파일)
        ' Copies every file in the Data folder whose name starts with the database name; this is a
        ' prefix match, so a database Foo also picks up FooBar.mdf.
        For Each str파일 As String In IO.Directory.GetFiles(strMSDEDataFolder & "\DATA", str대상DB & "*.*")
            ' Copy without overwrite: an existing target file throws, and because there is no Try
            ' here, the exception goes to the caller.
            IO.File.Copy(str파일, str복사파일 & "\" & IO.Path.GetFileName(str파일))
        Next
        return_value = True

        Return return_value
    End Function
    '-------------------------------------------------------------------------------
    '   기    능 : 만상장부분리
    '   반 환 값 : True/False
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '       1. 만상 DB 생성 : ODBC 처리 필요
    '       2. 자료 복사
    '       3. 자료 삭제
    '-------------------------------------------------------------------------------
    Public Function 만상장부분리(ByVal dt작업연도 As System.DateTime) As Boolean
        Dim return_value As Boolean = True
        Dim bstartTrans As Boolean = False
        Dim str임시DB As String
        Dim str폴더 As String

        '------------------------
        '  트랜젝션 처리
        Try
            ' The transaction wraps creating the database, copying and deleting; bstartTrans
            ' records whether a rollback is still owed.
            beginTrans()
            bstartTrans = True
            '------------------------
            '   1. 만상 DB 생성 : ODBC 처리 필요
            return_value = 만상DB생성(dt작업연도)
            If Not return_value Then
                GoTo TRANS_END
            End If

            '------------------------
            '   2. 년도별 기본 자료복사
            str임시DB = g_작업환경.DB명 & Format(dt작업연도.Year, "0000")

            ' 만상
            return_value = 만상자료복사(str임시DB, dt작업연도)
            If Not return_value Then
                GoTo TRANS_END
            End If

            '------------------------
            '   3. 년도별 기본 자료삭제
            return_value = 만상자료삭제(dt작업연도)
            If Not return_value Then
                GoTo TRANS_END
            End If

            '------------------------
            '   3. 트랜젝션 처리
            return_value = commitTrans()
            If Not return_value Then
                GoTo TRANS_END
            End If

            ' After the commit, nothing is owed, so later failures skip the rollback.
            bstartTrans = False
            '------------------------
            '   4. 생성된 장부를 분리
            return_value = detach만상DB파일(str임시DB)
            If Not return_value Then
                GoTo TRANS_END
            End If

            ' Split-off ledgers are copied into a subfolder of the backup folder, which 만상DB파일복사
            ' creates if it is missing.
            str폴더 = cls작업환경.백업저장폴더 + "\분리된장부"

            '------------------------
            '   5. 분리된 만상 장부 파일을 특정 폴더에 복사
            return_value = 만상DB파일복사(str임시DB, str폴더)

            ' 종료
            MsgBox(Format(dt작업연도.Year, "0000") & "년도 장부분리작업이 정상적으로 처리되었습니다." & vbCrLf & vbCrLf &
                    "분리된 장부는 디렉터리 [" & str폴더 & "]에 보관되었으며 파일명은" & vbCrLf &
                    "[" & str임시DB & ".mdf] 및 [" & str임시DB & "_log.ldf]입니다. 이 파일을" & vbCrLf &
                    "복사하여 안전한 곳에 보관하십시오.", MsgBoxStyle.Information)

        Catch e As Exception
            return_value = False

            ' An exception before the commit rolls back the open transaction.
            If bstartTrans Then
                rollbackTrans()
            End If
            bstartTrans = False

            ' Reports the failure through disErrMsg with the screen id, not through a message box.
            disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

TRANS_END:
        ' Rolls back when a step failed through a GoTo before the commit; after the catch, or
        ' after a commit, bstartTrans is already False.
        If bstartTrans And Not return_value Then
            rollbackTrans()
        End If


        Return return_value
    End Function

    '-------------------------------------------------------------------------------
    '   기    능 : 자료분리
    '   반 환 값 :
    '   매 개 값 :
    '   작성일자 : 2006.04.28
    '   변경사항 : 
    '-------------------------------------------------------------------------------
    Public Function 자료분리(ByVal dt기준일자 As System.DateTime, ByVal str신규DB명 As String, ByVal bDB생성포함 As Boolean) As Boolean
        Dim return_value As Boolean = False
        Dim dbConnection As SqlConnection
        Dim str사용자 As String = ""
        Dim cls_계정일계 As cls계정일계
        Dim cls_차기이월 As cls차기이월
        Dim cls_Table As cls데이터테이블

        Try
            ' 2008.05.14
            ' DB사용자 검사를 위해 Connection 객체 사용
            return_value = openSql(dbConnection, "")
            If Not return_value Then
                GoTo TRANS_END
            End If
            ' Reset after the connection check so that every early exit before the closing step
            ' returns False.
            return_value = False

            ' DB사용중인 연결이 있는지 검사
            str사용자 = check만상DB사용자()

            ' Throwing here goes to the catch, which closes the connection and rethrows with the
            ' same message.
            If str사용자 <> "" Then
                Throw New Exception("만상DB를 사용 중입니다." & vbCrLf &
                                "사용중인 경우엔 자료분리 작업을 수행할 수 없습니다." & vbCrLf & vbCrLf &
                                str사용자)
            End If

            ' DB생성 UI
            If bDB생성포함 = False Then
                If existDB(scrid, dbConnection, str신규DB명) Then
                    GoTo SKIP_DBMAKE
                Else
                    MsgBox("대상 DB명 '" & str신규DB명 & "'이 없습니다.", MsgBoxStyle.Exclamation)
                    GoTo TRANS_END
                End If
            Else
                ' With database creation, an existing target is used only if the user answers Yes;
                ' No ends the method with False.
                If existDB(scrid, dbConnection, str신규DB명) Then
                    If MsgBox("대상 DB명 '" & str신규DB명 & "'이 존재합니다." & vbCrLf & vbCrLf &
                            "이 DB명을 사용하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                        GoTo SKIP_DBMAKE
                    Else
                        GoTo TRANS_END
                    End If
                End If

            End If

SKIP_DBMAKE:
            ' 테이블 클래스
            cls_Table = New cls데이터테이블(scrid)

            ' DB생성
            If bDB생성포함 AndAlso cls데이터테이블.createDatabase(scrid, str신규DB명) = False Then
                GoTo TRANS_END
            End If

            ' 테이블 생성
            If useDB(str신규DB명) = False Then
                GoTo TRANS_END
            End If

            If cls_Table.create전체(scrid) = False Then
                GoTo TRANS_END
            End If

            ' Switching back is required because 일마감_종합 and later queries must run on the work
            ' database.
            If useDB(g_작업환경.DB명) = False Then
                GoTo TRANS_END
            End If

            cls_계정일계 = New cls계정일계(scrid)
            ' Runs 일마감_종합 over the range from 기초 to 현재; its result becomes this method's return
            ' value.
            return_value = cls_계정일계.일마감_종합(scrid,
                                            CType(cls기준일자종류.기초, DateTime),
                                            CType(cls기준일자종류.현재, DateTime),
                                            True,
                                            Nothing)
            If Not return_value Then
                GoTo TRANS_END
            End If

            cls_차기이월 = New cls차기이월("", "")

            cls_차기이월.당기연도 = dt기준일자
            cls_차기이월.차기연도 = dt기준일자

        Catch ex As Exception
            ' Closes the SqlClient connection before rethrowing; only the message of the original
            ' exception is kept.
            closeSql(dbConnection)
            Throw New Exception(ex.Message)
        End Try
TRANS_END:
        closeSql(dbConnection)
        Return return_value
    End Function

End Class
