' Records each user's working session in the 작업상태 table, one row per business code, login day and
' user ID, and lists those rows for an administrator. login must run first: it inserts or
' refreshes the row with the logon time and sets the shared logged-in flag, without which
' update작업상태 returns without writing. update작업상태 then stores the current screen and action through
' a separate connection and transaction, guarded by shared flags against reentry and repeated
' error pop-ups. logout clears the flag and stamps the logout time. loadSpread작업상태 reads a date
' range back into a spread sheet and derives the session length.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread

''' <summary>
''' Instances serve as a row buffer. The shared methods fill a fresh instance from Common.g_작업환경,
''' normalise it with check필드값 and build SQL from its fields, while loadSpread작업상태 uses the
''' instance's 검색조건 fields as its filter.
''' </summary>
Public Class cls작업상태
#Region "변수 선언"
    '외부 변수 
    Public scrid As String
    '클래스변수 
    Public Const clsName As String = "작업상태"


    '-상태- table 
    Public Shared TBLNAME_작업상태 As String = "작업상태"
    Public ID As Integer
    Public 사업장코드 As String
    Public 작업일자 As DateTime
    Public 사용자아이디 As String
    Public 사용자명 As String
    Public 작업화면번호 As String
    Public 작업동작 As String
    Public 로그온시간 As DateTime
    Public 로그아웃시간 As DateTime
    Public 작업시간 As TimeSpan
    Public 작업완료 As String

    ''' <summary>
    ''' Column order of the administrator spread. strFieldList must list the source column for each
    ''' member in the same order, and COUNT (7) is the number of spread columns loadSpread작업상태
    ''' writes.
    ''' </summary>
    Enum COL_LIST
        사업장코드 = 0
        사용자아이디
        사용자명
        현재작업
        로그온시간
        로그아웃시간
        작업시간
        COUNT
    End Enum

    '-작업상태- table 필드 길이 
    Public Const LEN_사업장코드 = 10
    ''' <summary>
    ''' Together with LEN_사업장코드 above, these match the VARCHAR sizes in create작업상태 and are the
    ''' limits check필드값 applies before any insert or update.
    ''' </summary>
    Public Const LEN_사용자아이디 = 32
    Public Const LEN_사용자명 = 32
    Public Const LEN_작업화면번호 = 6
    Public Const LEN_작업동작 = 255
    Public Const LEN_작업완료 = 1

    '로그온변수
    Private Shared m_bLogined As Boolean = False

    '화면의 조건
    Public strFieldList() As String = {"사업장코드", "사용자아이디", "사용자명", "현재작업", "로그온시간", "로그아웃시간", "작업시간"}

    '검색 조건
    Public 검색조건_작업일자 As Date
    ''' <summary>
    ''' Together with 검색조건_작업일자 above, this forms an inclusive day range for loadSpread작업상태; a
    ''' non-empty 검색조건_검색어 is matched against user ID or user name.
    ''' </summary>
    Public 검색조건_종료일자 As Date
    Public 검색조건_검색어 As String
#End Region

    ''' <summary>
    ''' Starts every record with the current business code and the login timestamp as 작업일자, empty
    ''' strings, and year 1 for both log times, which logout treats as no logon time recorded.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        With Me
            Me.scrid = scr_id

            'table - 작업상태
            .ID = 0
            .사업장코드 = Common.g_작업환경.사업장코드
            .작업일자 = Common.g_작업환경.로그인일시
            .사용자아이디 = ""
            .사용자명 = ""
            .작업화면번호 = ""
            .작업동작 = ""
            .로그온시간 = DateTime.Parse("0001-01-01")
            .로그아웃시간 = DateTime.Parse("0001-01-01")
            .작업시간 = TimeSpan.FromSeconds(0)

            .작업완료 = "N"
        End With

    End Sub



#Region "테이블 생성"
    ''' <summary>
    ''' Builds a CREATE TABLE statement for 작업상태 whose ID clause differs between MySQL
    ''' (AUTO_INCREMENT) and other servers (IDENTITY). Any exception from running it is caught and
    ''' ignored, so the result is True unless g_canDoQuery refuses the request; in that case the
    ''' user sees a retry message and False is returned.
    ''' </summary>
    Public Shared Function create작업상태(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim ocmd As OdbcCommand
        Dim reader As OdbcDataReader

        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            DatabaseManager.setodbcCmd(ocmd, reader)
            Dim strSQL As String
            'table 생성 
            '-작업상태-
            strSQL = "CREATE TABLE " & TBLNAME_작업상태
            strSQL += "("
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSQL += "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL += "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL += "사업장코드     VARCHAR (10) not NULL default '',"
            strSQL += "작업일자       datetime not null,"
            strSQL += "사용자아이디   VARCHAR (32) not NULL ,"
            strSQL += "사용자명       VARCHAR (32) NULL ,"
            strSQL += "작업화면번호   VARCHAR (6) NULL ,"
            strSQL += "작업동작       VARCHAR (255) NULL ,"
            strSQL += "로그온시간     datetime NULL ,"
            strSQL += "로그아웃시간   datetime NULL ,"
            ' Nothing in this class writes 작업시간; the spread computes session length from the two
            ' log times instead.
            strSQL += "작업시간       timestamp NULL ,"
            strSQL += "작업완료       VARCHAR (1) NULL DEFAULT 'N' ,"
            ' The primary key allows one row per business code, day and user, which the
            ' select-then-insert-or-update logic in login, update작업상태 and logout relies on; ID is
            ' only kept unique.
            strSQL += "CONSTRAINT PK_작업상태 PRIMARY KEY (사업장코드, 작업일자, 사용자아이디) ,"
            strSQL += "CONSTRAINT U1_작업상태 UNIQUE (ID)"
            strSQL += ") " & DatabaseManager.g_strCHARSET

            ocmd.CommandText = strSQL
            ocmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        DatabaseManager.resetodbcCmd(ocmd, reader)

        Return ret

    End Function
#End Region

#Region "필드값 체크"
    ' 테이블 Insert/Update 전에 길이검증 및 필요한 경우 데이타 수정 
    Private Sub check필드값(Optional ByRef a작업상태 As cls작업상태 = Nothing)
        ' Works on Me unless another record is passed. Each string field is replaced by
        ' DatabaseManager.EStr's result for that field's LEN_ limit, so callers run this before
        ' building SQL from the fields.
        Dim p As cls작업상태 = Me
        If Not a작업상태 Is Nothing Then p = a작업상태

        With p
            '-작업상태-
            .사업장코드 = DatabaseManager.EStr(.사업장코드, LEN_사업장코드)
            .사용자아이디 = DatabaseManager.EStr(.사용자아이디, LEN_사용자아이디)
            .사용자명 = DatabaseManager.EStr(.사용자명, LEN_사용자명)
            .작업화면번호 = DatabaseManager.EStr(.작업화면번호, LEN_작업화면번호)
            .작업동작 = DatabaseManager.EStr(.작업동작, LEN_작업동작)
            .작업완료 = DatabaseManager.EStr(.작업완료, LEN_작업완료)
        End With

    End Sub

    ' SQL 문자열 값에 들어갈 따옴표 처리
    Private Shared Function toSqlStr(ByVal str As String) As String
        ' Doubles single quotes, so ab'c becomes ab''c inside a quoted literal. MySQL also treats
        ' backslash as an escape character in string literals, so for it a\b becomes a\\b. Nothing
        ' yields an empty string.
        If str Is Nothing Then Return ""
        str = str.Replace("'", "''")
        If Common.g_작업환경.DB종류 = "MYSQL" Then str = str.Replace("\", "\\")
        Return str
    End Function
#End Region

    ''' <summary>
    ''' Public switch that callers can clear to make update작업상태 report success without writing.
    ''' </summary>
    Public Shared m_bCanUpdate작업상태 As Boolean = True
    ''' <summary>
    ''' Reentrancy guard, set for the duration of one update작업상태 call. A nested or overlapping call
    ''' returns False instead of opening a second transaction on the shared 작업상태 connection.
    ''' </summary>
    Private Shared m_bRunUpdate작업상태 As Boolean = False
    '2015.5.2. 오류가 날떄에 다음 에러나지 않게 하기
    Private Shared m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Records the screen and action the logged-in user is working on. Guards run in order: not
    ''' allowed, not logged in, or no open main connection each return True, as there is nothing to
    ''' record. A refusal from g_canDoQuery2, an earlier error, or a call already in progress
    ''' returns False. The write goes through g_odbcConn_작업상태 in its own transaction, so it does not
    ''' mix with the caller's work on the main connection.
    ''' </summary>
    Public Shared Function update작업상태(ByVal scrid As String, Optional ByVal str작업동작 As String = "") As Boolean
        Dim bRet As Boolean = False
        Dim bChkCanUpdate As Boolean = True
        Dim bTrans As Boolean = False

        Dim ocmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim strSQL As String
        Dim oA As New cls작업상태
        Dim bCharSet As Boolean = True

        Try
            '배치작업
            If Not m_bCanUpdate작업상태 Then Return True

            '로그인전
            If Not m_bLogined Then Return True
            'db접속전
            If DatabaseManager.g_odbcConnection Is Nothing Then Return True
            '접속불가
            If Not DatabaseManager.g_odbcConnection.State() = ConnectionState.Open Then Return True

            '작업용DB관리
            If Not DatabaseManager.g_canDoQuery2(scrid) Then Return False

            '2014.11.14. 잘못처리시에 연속해서 update를 요구하는 문제처리
            If m_b오류발생 Then Return False

            If m_bRunUpdate작업상태 Then
                Return False
            End If
            ' Set only after all early returns, so each later exit path (reconnect failure, catch
            ' block, normal end) clears it again.
            m_bRunUpdate작업상태 = True

            '2016.12.10.
            '배치와 트랜잭션 안건것 제외됨
            Try
                'update작업상태를 다른 작업을 할때 같이 호출할수 있어서 
                DatabaseManager.beginTrans(DatabaseManager.g_odbcConn_작업상태, DatabaseManager.g_odbcTrans_작업상태)
            Catch ex As Exception
                ' beginTrans threw, so the 작업상태 connection is reopened for the current work date
                ' and the transaction is tried once more. If reopening fails, the guard is
                ' released and False is returned; if the second beginTrans throws, the outer Catch
                ' handles it.
                bRet = DatabaseManager.openDB도소매관리(DatabaseManager.g_odbcConn_작업상태, Common.g_작업환경.작업일자, False)
                If Not bRet Then
                    m_bRunUpdate작업상태 = False
                    Return False
                End If

                DatabaseManager.beginTrans(DatabaseManager.g_odbcConn_작업상태, DatabaseManager.g_odbcTrans_작업상태)
            End Try
            ' From here a rollback is owed on any failure; bTrans tells the Catch block and the
            ' final check whether one is needed.
            bTrans = True
            DatabaseManager.setodbcCmd(DatabaseManager.g_odbcConn_작업상태, DatabaseManager.g_odbcTrans_작업상태, ocmd, reader)

            With oA
                ' These values, with the constructor's 사업장코드, form the row key. 작업일자 comes from
                ' the login timestamp, not the current time, and only its date part reaches the
                ' SQL through ToShortDateString, so every update on a login day hits the same row.
                .작업일자 = Common.g_작업환경.로그인일시
                .사용자아이디 = Common.g_작업환경.작업자아이디
                .사용자명 = Common.g_작업환경.작업자명
                .작업화면번호 = cls공통.getScrId(scrid)
                .작업동작 = str작업동작

                .check필드값()

                '언어설정//////////////////////////////////////////////////////////
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    ocmd.CommandText = "show variables like 'version'"
                    reader = ocmd.ExecuteReader
                    If reader.HasRows Then
                        reader.Read()

                        ' A server version string starting with "4.0" skips SET NAMES euckr, and so
                        ' does MariaDB, whose ODBC driver refuses it and sets the charset itself.
                        If Mid(cls공통.checknull(reader.Item("Value"), "S"), 1, 3) = "4.0" Or InStr(cls공통.checknull(reader.Item("Value"), "S"), "MariaDB") > 0 Then
                            bCharSet = False
                        End If
                    End If
                    reader.Close()

                    If bCharSet Then
                        ocmd.CommandText = "set names euckr"
                        ocmd.ExecuteNonQuery()
                    End If
                End If
                '언어설정//////////////////////////////////////////////////////////

                strSQL = "SELECT * FROM " & TBLNAME_작업상태
                strSQL += " WHERE 사업장코드='" & toSqlStr(.사업장코드) & "'"
                strSQL += " AND 작업일자=" & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL += " AND 사용자아이디='" & toSqlStr(.사용자아이디) & "'"

                ocmd.CommandText = strSQL
                reader = ocmd.ExecuteReader
                If reader.HasRows Then bChkCanUpdate = False
                reader.Close()

                ' With no row yet for this key, one is inserted with 작업완료 N. Otherwise only the
                ' screen and action columns change, leaving the log times that login and logout
                ' manage untouched.
                If bChkCanUpdate Then
                    strSQL = "INSERT INTO " & TBLNAME_작업상태
                    strSQL += " (사업장코드, 작업일자, 사용자아이디, 사용자명, 작업화면번호, 작업동작, 작업완료)"
                    strSQL += " VALUES ("
                    strSQL += "'" & toSqlStr(.사업장코드) & "'"
                    strSQL += "," & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += ",'" & toSqlStr(.사용자아이디) & "'"
                    strSQL += ",'" & toSqlStr(.사용자명) & "'"
                    strSQL += ",'" & toSqlStr(.작업화면번호) & "'"
                    strSQL += ",'" & toSqlStr(.작업동작) & "'"
                    strSQL += ",'N'"
                    strSQL += ")"
                Else
                    strSQL = "UPDATE " & TBLNAME_작업상태
                    strSQL += " SET"
                    strSQL += " 작업화면번호='" & toSqlStr(.작업화면번호) & "'"
                    strSQL += ",작업동작='" & toSqlStr(.작업동작) & "'"
                    strSQL += " WHERE 사업장코드='" & toSqlStr(.사업장코드) & "'"
                    strSQL += " AND 작업일자=" & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += " AND 사용자아이디='" & toSqlStr(.사용자아이디) & "'"
                End If

                ocmd.CommandText = strSQL
                ocmd.ExecuteNonQuery()

                '2016.10.23.정리
                If bTrans Then
                    ' bRet becomes whatever commitTrans reports; a False here leads to the
                    ' rollback after the Try block.
                    bRet = DatabaseManager.commitTrans(DatabaseManager.g_odbcTrans_작업상태)
                End If
            End With
        Catch ex As Exception
            '오류후에 계속 에러가나면 에러팝업이 계속뜬다. 이것을 막아준다.
            m_b오류발생 = True

            ' The rollback runs only if a transaction was begun, and bTrans is then cleared so the
            ' check after End Try does not roll back a second time. m_b오류발생 stays True, since
            ' nothing in this class clears it, so later calls return False without another
            ' message.
            If bTrans Then DatabaseManager.rollbackTrans(DatabaseManager.g_odbcTrans_작업상태)
            bTrans = False
            DatabaseManager.resetodbcCmd(ocmd, reader)

            m_bRunUpdate작업상태 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        ' Covers the case where commitTrans returned False without throwing.
        If (bTrans) And Not (bRet) Then DatabaseManager.rollbackTrans(DatabaseManager.g_odbcTrans_작업상태)
        DatabaseManager.resetodbcCmd(ocmd, reader)
        '2016.8.26. sqlerror나면 error메세지 계속떠서 이중으로 방지한다.
        m_bRunUpdate작업상태 = False
        Return bRet

    End Function

    ''' <summary>
    ''' Opens the user's session row on the main connection inside DatabaseManager's default
    ''' transaction. An existing row for the same business code, day and user is reused: its name,
    ''' screen, action and logon time are overwritten, 로그아웃시간 becomes null and 작업완료 goes back to N,
    ''' so logging in again on the same day restarts the session. The result is commitTrans's return
    ''' value, or False on any exception, which also shows an error message.
    ''' </summary>
    Public Shared Function login(ByVal scrid As String) As Boolean
        Dim bRet As Boolean = True
        Dim ocmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim strSQL As String
        Dim oA As New cls작업상태
        Dim bChkCanUpdate As Boolean = True
        Dim bTrans As Boolean = False

        Try
            'db접속전
            If Not (DatabaseManager.g_odbcConnection.State() = ConnectionState.Open) Then Return False

            DatabaseManager.beginTrans()
            bTrans = True
            DatabaseManager.setodbcCmd(ocmd, reader)

            With oA
                .사업장코드 = Common.g_작업환경.사업장코드
                .작업일자 = Common.g_작업환경.로그인일시
                .사용자아이디 = Common.g_작업환경.작업자아이디
                .사용자명 = Common.g_작업환경.작업자명
                .작업화면번호 = cls공통.getScrId(scrid)
                ' The action is fixed to 로그인 and 로그온시간 takes the current time; both overwrite any
                ' earlier values for this key.
                .작업동작 = "로그인"
                .로그온시간 = DateTime.Now()
                .작업완료 = "N"

                .check필드값()

                strSQL = "SELECT * FROM " & TBLNAME_작업상태
                strSQL += " WHERE 사업장코드='" & toSqlStr(.사업장코드) & "'"
                strSQL += " AND 작업일자 = " & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL += " AND 사용자아이디='" & toSqlStr(.사용자아이디) & "'"

                ocmd.CommandText = strSQL
                reader = ocmd.ExecuteReader
                If reader.HasRows Then bChkCanUpdate = False
                reader.Close()

                If bChkCanUpdate Then
                    strSQL = "INSERT INTO " & TBLNAME_작업상태
                    strSQL += " (사업장코드, 작업일자, 사용자아이디, 사용자명, 작업화면번호, 작업동작, 로그온시간, 작업완료)"
                    strSQL += " VALUES ("
                    strSQL += "'" & toSqlStr(.사업장코드) & "'"
                    strSQL += "," & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += ",'" & toSqlStr(.사용자아이디) & "'"
                    strSQL += ",'" & toSqlStr(.사용자명) & "'"
                    strSQL += ",'" & toSqlStr(.작업화면번호) & "'"
                    strSQL += ",'" & toSqlStr(.작업동작) & "'"
                    ' The "u" format yields a sortable date and time ending in Z without
                    ' converting to UTC, so removing the Z leaves the local time as a plain
                    ' date-time literal.
                    strSQL += "," & DatabaseManager.DATE_QT & .로그온시간.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strSQL += ",'N'"
                    strSQL += ")"

                Else
                    strSQL = "UPDATE " & TBLNAME_작업상태
                    strSQL += " SET"
                    strSQL += " 사용자명='" & toSqlStr(.사용자명) & "'"
                    strSQL += ",작업화면번호='" & toSqlStr(.작업화면번호) & "'"
                    strSQL += ",작업동작='" & toSqlStr(.작업동작) & "'"
                    strSQL += ",로그온시간=" & DatabaseManager.DATE_QT & .로그온시간.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strSQL += ",로그아웃시간=null"
                    strSQL += ",작업완료='N'"
                    strSQL += " WHERE 사업장코드='" & toSqlStr(.사업장코드) & "'"
                    strSQL += " AND 작업일자=" & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += " AND 사용자아이디='" & toSqlStr(.사용자아이디) & "'"
                End If

                ocmd.CommandText = strSQL
                ocmd.ExecuteNonQuery()

            End With

            If bTrans Then bRet = DatabaseManager.commitTrans()

            ' Set once the statements ran without an exception, whatever commitTrans returned.
            ' From now on update작업상태 writes and logout proceeds.
            m_bLogined = True
        Catch ex As Exception
            bRet = False
            If bTrans Then DatabaseManager.rollbackTrans()
            bTrans = False
            DatabaseManager.resetodbcCmd(ocmd, reader)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        ' Rolls back when commitTrans reported failure without throwing.
        If bTrans And Not bRet Then DatabaseManager.rollbackTrans()
        DatabaseManager.resetodbcCmd(ocmd, reader)

        Return bRet

    End Function

    ''' <summary>
    ''' Closes the session row. It needs a prior login and a real login timestamp; otherwise it
    ''' exits and returns True. The logged-in flag is cleared before any database work, so a logout
    ''' that fails is not attempted again and update작업상태 stops writing. Writes go through the 작업상태
    ''' connection. A closed connection or a failing probe returns False, and other exceptions show
    ''' an error message and return False.
    ''' </summary>
    Public Shared Function logout(ByVal scrid As String) As Boolean
        Dim bRet As Boolean = True
        Dim ocmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim strSQL As String
        Dim oA As New cls작업상태
        Dim bChkCanDelete As Boolean = True
        Dim bTrans As Boolean = False

        Try
            '로그인되지 않았으면 return
            If Not m_bLogined Then Exit Try
            If Common.g_작업환경.로그인일시.Year = 1 Then Exit Try

            m_bLogined = False

            If DatabaseManager.g_odbcConn_작업상태 Is Nothing Then Return False

            'db접속전
            If Not (DatabaseManager.g_odbcConn_작업상태.State() = ConnectionState.Open) Then Return False

            DatabaseManager.setodbcCmd(DatabaseManager.g_odbcConn_작업상태, DatabaseManager.g_odbcTrans_작업상태, ocmd, reader)

            '작업상태 table의 존재 확인 및 lock확인 
            Try
                Dim strTop, strLimit As String
                strTop = ""
                strLimit = ""

                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                        strLimit = " LIMIT 1 "
                    Case Else
                        strTop = " TOP 1 "
                End Select

                ' A one-row probe in each dialect's syntax (TOP 1 for other servers, LIMIT 1 for
                ' MySQL) confirms the table can be read before the real lookup. If it throws, the
                ' command is released and False is returned.
                strSQL = "SELECT " & strTop & " * FROM " & TBLNAME_작업상태 & strLimit
                ocmd.CommandText = strSQL
                reader = ocmd.ExecuteReader
                reader.Close()
            Catch ex As Exception
                DatabaseManager.resetodbcCmd(ocmd, reader)
                Return False
            End Try

            With oA
                .사업장코드 = Common.g_작업환경.사업장코드
                .작업일자 = Common.g_작업환경.로그인일시
                .사용자아이디 = Common.g_작업환경.작업자아이디
                .사용자명 = Common.g_작업환경.작업자명
                .로그아웃시간 = DateTime.Now()
                .작업완료 = "Y"


                .check필드값()

                strSQL = "SELECT * FROM " & TBLNAME_작업상태
                strSQL += " WHERE 사업장코드='" & toSqlStr(.사업장코드) & "'"
                strSQL += " AND 작업일자=" & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                strSQL += " AND 사용자아이디='" & toSqlStr(.사용자아이디) & "'"

                ocmd.CommandText = strSQL
                reader = ocmd.ExecuteReader
                If reader.HasRows Then
                    bChkCanDelete = False

                    'Update 확인//////////////////////////////////////////
                    reader.Read()

                    Try
                        .로그온시간 = DateTime.Parse(cls공통.checknull(reader.Item("로그온시간"), "S"))
                    Catch ex As Exception
                        .로그온시간 = DateTime.Parse("0001-01-01")
                    End Try

                End If
                reader.Close()

                ' Year 1 means no usable logon time: either no row was found and the constructor
                ' default remains, or the stored value could not be parsed. The method then ends
                ' with True without writing.
                If .로그온시간.Year = 1 Then Exit Try

                Dim tsTime As New TimeSpan(0)
                If bChkCanDelete Then
                    strSQL = "INSERT INTO " & TBLNAME_작업상태
                    strSQL += " (사업장코드, 작업일자, 사용자아이디, 사용자명, 로그아웃시간, 작업완료)"
                    strSQL += " VALUES ("
                    strSQL += "'" & toSqlStr(.사업장코드) & "'"
                    strSQL += "," & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += ",'" & toSqlStr(.사용자아이디) & "'"
                    strSQL += ",'" & toSqlStr(.사용자명) & "'"
                    strSQL += "," & DatabaseManager.DATE_QT & .로그아웃시간.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strSQL += ",'Y'"
                    strSQL += ")"
                Else
                    tsTime = .로그아웃시간.Subtract(.로그온시간)

                    ' The existing row keeps its logon time. The action becomes 로그아웃, the logout
                    ' time is stamped and 작업완료 is set to Y.
                    strSQL = "UPDATE " & TBLNAME_작업상태
                    strSQL += " SET"
                    strSQL += " 사용자명='" & toSqlStr(.사용자명) & "'"
                    strSQL += ",작업동작='로그아웃'"
                    strSQL += ",로그아웃시간=" & DatabaseManager.DATE_QT & .로그아웃시간.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strSQL += ",작업완료='Y'"
                    strSQL += " WHERE 사업장코드='" & toSqlStr(.사업장코드) & "'"
                    strSQL += " AND 작업일자=" & DatabaseManager.DATE_QT & .작업일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSQL += " AND 사용자아이디='" & toSqlStr(.사용자아이디) & "'"
                End If

                ocmd.CommandText = strSQL
                ocmd.ExecuteNonQuery()

            End With

        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(ocmd, reader)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(ocmd, reader)

        Return bRet

    End Function

#Region "작업상태 조회 : 관리자 화면"
    ''' <summary>
    ''' Fills the given spread's active sheet with every 작업상태 row whose 작업일자 falls in the search
    ''' range and, if a search word is set, whose user ID or name contains it. The sheet is emptied
    ''' first, one row is added per record and columns follow COL_LIST. Returns True after all rows
    ''' are written, or False with an error message if anything throws.
    ''' </summary>
    Public Function loadSpread작업상태(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim bRet As Boolean = False
        Dim da As New OdbcDataAdapter
        Dim ocmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim dr As DataRow
        Dim dt As New DataTable

        Dim i As Integer, j As Integer, iRow As Integer, iCol As Integer, icol_end As Integer
        Dim strSql As String
        Dim strVal As String
        Dim dLogin As Date, dLogout As Date
        Dim ts작업시간 As TimeSpan

        Try
            DatabaseManager.setodbcCmd(ocmd, reader)

            With spread.ActiveSheet
                .RowCount = 0

                strSql = "SELECT * FROM " & TBLNAME_작업상태

                ' A single day uses equality; otherwise both ends of the range are included.
                If 검색조건_작업일자.Date = 검색조건_종료일자.Date Then
                    strSql += " WHERE 작업일자 =" & DatabaseManager.DATE_QT & 검색조건_작업일자.ToShortDateString & DatabaseManager.DATE_QT
                Else
                    strSql += " WHERE 작업일자 >=" & DatabaseManager.DATE_QT & 검색조건_작업일자.ToShortDateString & DatabaseManager.DATE_QT
                    strSql += " AND 작업일자 <=" & DatabaseManager.DATE_QT & 검색조건_종료일자.ToShortDateString & DatabaseManager.DATE_QT
                End If

                If Not (검색조건_검색어 = "") Then
                    ' The word is escaped with toSqlStr and wrapped in %, so it matches anywhere
                    ' in the ID or the name.
                    strSql += " AND (사용자아이디 LIKE '%" & toSqlStr(검색조건_검색어) & "%'"
                    strSql += "   OR 사용자명 LIKE '%" & toSqlStr(검색조건_검색어) & "%'"
                    strSql += ")"
                End If

                ocmd.CommandText = strSql
                dt.Clear()
                da.SelectCommand = ocmd
                da.Fill(dt)

                ' icol_end holds the number of fetched rows and iCol the number of spread columns.
                icol_end = dt.Rows.Count
                iCol = COL_LIST.COUNT
                iRow = 0

                For i = 0 To icol_end - 1
                    dr = dt.Rows(i)

                    If iRow >= .RowCount Then .AddRows(iRow, 1)

                    For j = 0 To iCol - 1
                        strVal = ""

                        Select Case j
                            ' 현재작업 has no column of its own; it shows the screen number, a colon,
                            ' then the action.
                            Case COL_LIST.현재작업
                                strVal = cls공통.checknull(dr.Item("작업화면번호"), "S") & ":" & cls공통.checknull(dr.Item("작업동작"), "S")

                            Case COL_LIST.로그온시간, COL_LIST.로그아웃시간
                                strVal = cls공통.checknull(dr.Item(strFieldList(j)), "S")

                            ' Session length is logout minus logon, shown as days then hh:mm:ss; a
                            ' logon at 09:00:00 and a logout at 17:30:15 on the same day give 00
                            ' 08:30:15. With no logout time the cell stays blank, and a missing
                            ' logon time is parsed as year 1.
                            Case COL_LIST.작업시간
                                '로그온시간 / 로그온시간이 있으면 실행... 
                                strVal = cls공통.checknull(dr.Item("로그온시간"), "S")
                                If strVal = "" Then strVal = "0001-01-01"
                                dLogin = DateTime.Parse(strVal)

                                strVal = cls공통.checknull(dr.Item("로그아웃시간"), "S")
                                If Not (strVal = "") Then
                                    dLogout = DateTime.Parse(strVal)
                                    ts작업시간 = dLogout.Subtract(dLogin)
                                    strVal = Format(ts작업시간.Days, "00") & _
                                        " " & Format(ts작업시간.Hours, "00") & ":" & Format(ts작업시간.Minutes, "00") & ":" & Format(ts작업시간.Seconds, "00")
                                End If

                            Case Else
                                ' Remaining columns copy the field of the same name listed in
                                ' strFieldList.
                                If Not strFieldList(j) = "" Then strVal = cls공통.checknull(dr.Item(strFieldList(j)), "S")
                        End Select

                        .Cells(iRow, j).Text = strVal
                    Next

                    iRow += 1
                Next

                dt.Clear()

                bRet = True
            End With

        Catch ex As Exception
            bRet = False
            DatabaseManager.resetodbcCmd(ocmd, reader)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        DatabaseManager.resetodbcCmd(ocmd, reader)
        Return bRet

    End Function
#End Region
End Class
