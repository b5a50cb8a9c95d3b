' Keeps the program's shared database state in module-level variables, and opens, checks and
' closes connections through SqlClient, OLE DB and ODBC. openDB도소매관리, openDBTarget and
' openDatabase pick an ODBC driver, data source and database name from a DB kind string and pass
' them to getConnectionString. In the connection strings, the account and password segments are
' preceded by text that the decode helpers rebuild from the private tables near the end of the
' module. setCharset then sends a character-set statement to MySQL servers. The check and
' g_canDoQuery routines loop on a connection's State, reopening it and pumping Windows messages so
' other code can raise g_bResetDB to force a reopen or g_bCancelDB to stop waiting. setodbcCmd and
' its siblings bind each new command to whatever transaction variable is set at that moment, so
' beginTrans must run before creating the commands that should join it, and resetodbcCmd releases
' them afterwards.
Imports System.Data.Odbc
Imports System.Data.OleDb

Module DatabaseManager
    ''' <summary>
    ''' One SqlClient connection per area in the field name. openSql creates it only while the
    ''' variable is Nothing, and closeSql disposes it and sets it back to Nothing so the next
    ''' openSql builds a new one.
    ''' </summary>
    Public g_product_sqlConnection As System.Data.SqlClient.SqlConnection
    Public g_client_sqlConnection As System.Data.SqlClient.SqlConnection
    Public g_itcomputer_sqlConnection As System.Data.SqlClient.SqlConnection
    Public g_order_sqlConnection As System.Data.SqlClient.SqlConnection
    Public g_quot_sqlConnection As System.Data.SqlClient.SqlConnection
    Public g_stats_sqlConnection As System.Data.SqlClient.SqlConnection

    Public g_product_sqlCommand As System.Data.SqlClient.SqlCommand
    Public g_client_sqlCommand As System.Data.SqlClient.SqlCommand
    Public g_itcomputer_sqlCommand As System.Data.SqlClient.SqlCommand
    Public g_order_sqlCommand As System.Data.SqlClient.SqlCommand
    Public g_quot_sqlCommand As System.Data.SqlClient.SqlCommand
    Public g_stats_sqlCommand As System.Data.SqlClient.SqlCommand

    Public g_product_sqlAdapter As System.Data.SqlClient.SqlDataAdapter
    Public g_client_sqlAdapter As System.Data.SqlClient.SqlDataAdapter
    Public g_itcomputer_sqlAdapter As System.Data.SqlClient.SqlDataAdapter
    Public g_order_sqlAdapter As System.Data.SqlClient.SqlDataAdapter
    Public g_quot_sqlAdapter As System.Data.SqlClient.SqlDataAdapter
    Public g_stats_sqlAdapter As System.Data.SqlClient.SqlDataAdapter

    Public g_sqlReader As System.Data.SqlClient.SqlDataReader
    Public g_sqlTrans As System.Data.SqlClient.SqlTransaction
    Public g_sqlException As System.Data.SqlClient.SqlException

    'ODBC connection for xBase or Access database
    Public g_odbcConnection As System.Data.Odbc.OdbcConnection
    ''' <summary>
    ''' Opened by openMasterDB도소매관리 only when the matching DB분리여부 flag is set; otherwise it stays
    ''' Nothing.
    ''' </summary>
    Public g_odbcConn상품마스터 As System.Data.Odbc.OdbcConnection
    Public g_odbcConn거래처마스터 As System.Data.Odbc.OdbcConnection

    'DB Connection
    Public g_odbcTrans As System.Data.Odbc.OdbcTransaction
    Public g_odbcAdapter As System.Data.Odbc.OdbcDataAdapter
    Public g_odbcReader As System.Data.Odbc.OdbcDataReader
    Public g_odbcError As System.Data.Odbc.OdbcError
    Public g_odbcException As System.Data.Odbc.OdbcException

    '주문서 DB
    Public g_odbcConn주문서 As OdbcConnection
    Public g_odbcTrans주문서 As OdbcTransaction
    Public g_odbcConn주문서_개별 As OdbcConnection
    Public g_odbcTrans주문서_개별 As OdbcTransaction

    Public g_odbcConn업데이트 As OdbcConnection
    Public g_odbcTrans업데이트 As OdbcTransaction

    'Library Data
    Public g_conn기본자료 As OleDbConnection    '기본자료의 Connection 변수
    Public g_trans기본자료 As OleDbTransaction  '기본자료의 Transaction

    ''' <summary>
    ''' MYSQL_SET_CHARSET is the statement actually sent by setCharset, setodbcCmd and
    ''' g_canDoQueryTarget. It is sent only when the server version does not begin with "4.0".
    ''' </summary>
    Public Const MYSQL_CHARSET As String = "euckr"
    Public Const MYSQL_COLL_CHARSET As String = "euckr_korean_ci"
    Public Const MYSQL_SET_CHARSET As String = "set names euckr"

    'Database 관리 루틴       ///////////////////////////////////////////////////////////////////////////////////
    Public g_Dataset As DataSet

    Public strIF As String
    Public strTHEN As String
    Public strELSE As String
    Public strEND As String

    Public Const TBLNAME_IT_고객마스터 As String = "고객마스터"
    Public Const TBLNAME_IT_고객_배송지 As String = "고객_배송지"
    Public Const TBLNAME_IT_고객_사업자정보 As String = "고객_사업자내역"
    Public Const TBLNAME_IT_포인트원장 As String = "포인트원장"

    ''' <summary>
    ''' Separate connection used only by g_canDoQuery2, which opens it lazily, and by closeDB작업상태,
    ''' which disposes it and clears it.
    ''' </summary>
    Public g_odbcConn_작업상태 As OdbcConnection
    Public g_odbcTrans_작업상태 As OdbcTransaction

    ''' <summary>
    ''' Connection and transaction for the second database, described by the 2-suffixed settings in
    ''' g_작업환경. openDBTarget opens it, g_canDoQueryTarget checks it, and the Target transaction
    ''' wrappers act on it.
    ''' </summary>
    Public g_odbcConnTarget As OdbcConnection
    Public g_odbcTransTarget As OdbcTransaction

    ''' <summary>
    ''' May hold "host,port". The MSSQL branch of openDB도소매관리 splits it: "srv,1433" gives data
    ''' source "srv" and overwrites g_strDBPort with "1433".
    ''' </summary>
    Public g_strDBServer As String = "localhost"
    Public g_strDBPort As String = "3306"

    ''' <summary>
    ''' openDB기본자료 joins the startup folder, this name and g_strMDB확장명 into the file path it opens.
    ''' </summary>
    Public g_strDB명기본자료 As String = "기본자료R2"
    Public g_strMDB확장명 As String = ".mdb"

    Public g_strID As String = ""
    Public g_strPWD As String = ""
    Public g_strCHARSET As String = " CHARACTER SET euckr COLLATE euckr_korean_ci"
    Public g_strFloat As String = " money ,"
    Public g_strFloatQty As String = " float,"

    Public MSG_미지정 As String = ""
    Public MSG_미지정_계정분류 As String = ""

    ''' <summary>
    ''' A Date parsed from this text has Year 1, which valid거래일자 treats as no date.
    ''' </summary>
    Public DATE_NULL As String = "0001-01-01"
    ''' <summary>
    ''' Quote character that the get functions of cls기준일자종류 wrap around their date strings to make
    ''' SQL literals.
    ''' </summary>
    Public DATE_QT As String = "'"

    Public QT As String = "'"

    Public DBNAME_도소매관리 As String = "도소매관리_"

    Public TBLNAME_보조부원장출력 As String = "보조부원장출력"
    Public TBLNAME_어음대장 As String = "어음대장"
    Public TBLNAME_어음대장임시 As String = "어음대장_임시"
    Public TBLNAME_주문서_집계 As String = "주문서2"
    Public TBLNAME_주문서_관계 As String = "주문서2_주문서"
    Public TBLNAME_주문서_개별 As String = "주문서"

    ''' <summary>
    ''' Operation labels held in Shared fields rather than constants. Any code can reassign them at
    ''' run time, and every reader then sees the new value. The 미리보기 and 엑셀저장 entries hold shorter
    ''' text than their names.
    ''' </summary>
    Public Class cls작업종류
        Public Shared 추가 As String = "추가"
        Public Shared 수정 As String = "수정"
        Public Shared 조회 As String = "조회"
        Public Shared 폐기 As String = "폐기"
        Public Shared 삭제 As String = "삭제"
        Public Shared 인쇄 As String = "인쇄"
        Public Shared 미리보기 As String = "미보"
        Public Shared 엑셀저장 As String = "엑셀"
    End Class

    Public Class cls기록종류
        Public Shared 추가 As String = "추가"
        Public Shared 갱신 As String = "갱신"
        Public Shared 누적 As String = "누적"
    End Class

    ''' <summary>
    ''' Adds nothing to cls기록종류. Its inherited Shared members can also be reached through this class
    ''' name, e.g. cls기록방법.갱신 yields "갱신".
    ''' </summary>
    Public Class cls기록방법
        Inherits cls기록종류
    End Class

    ''' <summary>
    ''' Fixed reference dates kept as yyyy-MM-dd strings. 기초재고 and 기초 share one value, as do 현재고 and
    ''' 현재. Each get function returns its date wrapped in DATE_QT, e.g. get기초일자 returns '2004-01-01'
    ''' with the quotes included, ready to splice into SQL text.
    ''' </summary>
    Public Class cls기준일자종류
        Public Shared 전기1월 As String = "2003-01-01"
        Public Shared 전기12월 As String = "2003-12-01"
        Public Shared 기초재고 As String = "2004-01-01"
        Public Shared 기초 As String = "2004-01-01"
        Public Shared 현재고 As String = "2004-12-31"
        Public Shared 현재 As String = "2004-12-31"

        Public Shared Function get기초재고일자() As String
            Return DATE_QT & 기초재고 & DATE_QT
        End Function

        Public Shared Function get기초일자() As String
            Return DATE_QT & 기초 & DATE_QT
        End Function

        Public Shared Function get현재고일자() As String
            Return DATE_QT & 현재고 & DATE_QT
        End Function

        Public Shared Function get현재일자() As String
            Return DATE_QT & 현재 & DATE_QT
        End Function
    End Class

    ''' <summary>
    ''' Period-unit codes stored as strings "1" to "5", so they must be compared with strings, not
    ''' numbers.
    ''' </summary>
    Public Class cls처리기간단위
        Public Const 일 As String = "1"
        Public Const 주 As String = "2"
        Public Const 월 As String = "3"
        Public Const 분기 As String = "4"
        Public Const 년 As String = "5"
    End Class

#Region "Database Open"
    ''' <summary>
    ''' Builds a SqlClient-style string with the server name in single quotes and the TCP network
    ''' library. The account comes from g_strID and the password from g_strPWD, each preceded by a
    ''' decode fragment, and strDBName becomes the initial catalog.
    ''' </summary>
    Function getConnectionString(ByVal strDBMS As String, ByVal strDBName As String) As String
        getConnectionString = decode4() & "'" & strDBMS & "';Persist Security Info=true" & _
                              ";Network Library='dbmssocn'" & _
                              decode6() & g_strID & _
                              decode5() & g_strPWD & _
                              ";Initial Catalog=" & strDBName & ";"
    End Function

    ''' <summary>
    ''' Builds an ODBC connection string for the kind in strDB종류. Kinds differ in which of port,
    ''' account and database name they use, and an unrecognised kind returns an empty string.
    ''' </summary>
    Function getConnectionString(ByVal strDB종류 As String, _
                                 ByVal strDB포트 As String, _
                                 ByVal strID As String, _
                                 ByVal strPWD As String, _
                                 ByVal strProvider As String, _
                                 ByVal strDataSource As String, _
                                 ByVal strDBName As String) As String
        Select Case strDB종류
            ' For file databases, only the driver and the DBQ path are used; port, account and
            ' database name are ignored.
            Case "MDB", "DBF"
                getConnectionString = "Driver=" & strProvider & _
                                      ";DBQ" & "=" & strDataSource & ""

            ' Visual FoxPro reads a folder of free tables (SourceType DBF) in shared,
            ' non-exclusive mode.
            Case "VFP"
                getConnectionString = "Driver=" & strProvider & _
                                        ";BackgroundFetch=Yes" & _
                                        ";Exclusive = No" & _
                                        ";SourceType=DBF" & _
                                      ";SourceDB=" & strDataSource & ""

            ' The port is joined to the host with a comma, so host "db1" and port "1433" give
            ' "Server=db1,1433". The account and password follow the decode7 and decode8
            ' fragments, and the string also carries Integrated Security=SSPI.
            Case "MSSQL"
                getConnectionString = "Driver=" & strProvider & _
                                      ";Server=" & strDataSource & "," & strDB포트
                getConnectionString = getConnectionString & _
                                      ";Database=" & strDBName & _
                                      decode7() & strID & _
                                      decode8() & strPWD & _
                                      ";Persist Security Info=False" & _
                                      ";Integrated Security=SSPI"

            ' Oracle takes no port; strDB포트 is not used in this branch.
            Case "ORACLE"
                getConnectionString = "Driver=" & strProvider & _
                                      ";Server=" & strDataSource & "" & _
                                      ";Database=" & strDBName & _
                                      ";Persist Security Info=False;Integrated Security=yes" & _
                                       ";Trusted_Connection" & _
                                       "=" & _
                                       "yes" & _
                                       ";User=" & strID & _
                                        decode5() & strPWD

            ' MYSQL and TIBERO build strings of the same shape: server, port, database, then the
            ' decode9 and decode5 fragments in front of the account and password.
            Case "MYSQL"
                getConnectionString = "Driver=" & strProvider & _
                                          ";Server" & _
                                          "=" & _
                                          strDataSource & _
                                          ";Port" & _
                                          "=" & _
                                          strDB포트 & _
                                          ";Database" & _
                                          "=" & _
                                          strDBName & _
                                          ";Persist Security Info" & _
                                          "=" & _
                                          "False" & _
                                          ";Trusted_Connection" & _
                                          "=" & _
                                          "yes" & _
                                          decode9() & _
                                          strID & _
                                          decode5() & _
                                          strPWD

            Case "TIBERO"
                getConnectionString = "Driver=" & strProvider & _
                        ";Server" & _
                        "=" & _
                        strDataSource & _
                        ";Port" & _
                        "=" & _
                        strDB포트 & _
                        ";Database" & _
                        "=" & _
                        strDBName & _
                        ";Persist Security Info" & _
                        "=" & _
                        "False" & _
                        ";Trusted_Connection" & _
                        "=" & _
                        "yes" & _
                        decode9() & _
                        strID & _
                        decode5() & _
                        strPWD
            ' The empty string goes back to the caller unchanged; no exception is raised here.
            Case Else
                getConnectionString = ""
        End Select
    End Function

    ''' <summary>
    ''' Opens a SqlClient connection to strDB명 on the server, port and account from g_작업환경. Returns
    ''' True on success; on any error it shows the full exception in a message box and returns
    ''' False.
    ''' </summary>
    Function openSql(ByRef conn As System.Data.SqlClient.SqlConnection, ByVal strDB명 As String) As Boolean
        openSql = False

        Try
            Dim strConn As String
            strConn = ";Network Library='dbmssocn';Data Source='" & g_작업환경.DB서버 & "," & g_작업환경.DB포트 & "'" & _
                        ";Initial Catalog=" & strDB명 & _
                        ";Persist Security Info=False" & _
                        decode6() & _
                        g_작업환경.DB_UID & _
                        decode5() & _
                        g_작업환경.DB_PWD

            ' A new connection object is built only when the caller passes Nothing. An existing
            ' object keeps its earlier connection string, so passing a live connection with a
            ' different strDB명 reopens the old catalog.
            If conn Is Nothing Then
                conn = New System.Data.SqlClient.SqlConnection(strConn)
            End If

            ' Any state other than Closed or Broken is closed first, so Open always starts from a
            ' closed object.
            Select Case conn.State
                Case ConnectionState.Closed, ConnectionState.Broken
                Case Else
                    conn.Close()
            End Select
            conn.Open()
            openSql = True

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function

    ''' <summary>
    ''' Always returns True. Closes the connection if needed, disposes it, and clears the caller's
    ''' variable through ByRef so the next openSql creates a fresh object.
    ''' </summary>
    Function closeSql(ByRef conn As System.Data.SqlClient.SqlConnection) As Boolean

        If conn Is Nothing = False Then

            With conn

                Select Case .State
                    Case ConnectionState.Closed, ConnectionState.Broken
                    Case Else
                        .Close()
                End Select
                .Dispose()

            End With

            conn = Nothing
        End If
        Return True

    End Function

    ''' <summary>
    ''' Same pattern as openSql, but through the SQLOLEDB provider on an OleDbConnection. A
    ''' non-Nothing connection again keeps its original string.
    ''' </summary>
    Function openOleDb(ByRef conn As System.Data.OleDb.OleDbConnection, ByVal strDB명 As String) As Boolean
        openOleDb = False
        Dim strConn As String

        Try
            strConn = "Provider=SQLOLEDB" & _
                      ";Data Source='" & g_작업환경.DB서버 & "," & g_작업환경.DB포트 & "'" & _
                        ";Initial Catalog=" & strDB명 & _
                        ";Persist Security Info=False" & _
                       decode6() & _
                        g_작업환경.DB_UID & _
                        decode5() & _
                        g_작업환경.DB_PWD

            If conn Is Nothing Then
                conn = New OleDbConnection(strConn)
            End If

            Select Case conn.State
                Case ConnectionState.Closed, ConnectionState.Broken

                Case Else
                    conn.Close()
            End Select
            conn.Open()
            openOleDb = True

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function

    ''' <summary>
    ''' Mirror of closeSql for OleDb: returns True even when conn is already Nothing.
    ''' </summary>
    Function closeOleDb(ByRef conn As System.Data.OleDb.OleDbConnection) As Boolean


        If conn Is Nothing = False Then
            With conn
                Select Case .State
                    Case ConnectionState.Closed, ConnectionState.Broken
                    Case Else
                        .Close()
                End Select
                .Dispose()

            End With

            conn = Nothing

        End If

        Return True
    End Function
#End Region

#Region "db check"
    ''' <summary>
    ''' Wait-timer state for checkDB도소매관리(scrid). The guard flag keeps AddHandler from attaching the
    ''' Tick handler twice. resetWaitTimer2 detaches the handler and clears the guard so a later
    ''' call can attach it again.
    ''' </summary>
    Private bSetWaitTimer2 As Boolean = False
    Private wait_timer2 As New System.Windows.Forms.Timer
    Private bTimeOut2 As Boolean = False
    Private Sub wait_timer_handler2(ByVal sender As Object, ByVal e As System.EventArgs)
        bTimeOut2 = True
    End Sub
    ''' <summary>
    ''' Sets a 2000 ms interval and attaches the handler that raises bTimeOut2; returns at once if
    ''' already set.
    ''' </summary>
    Private Sub setWaitTimer2()
        If bSetWaitTimer2 Then Exit Sub

        bSetWaitTimer2 = True
        wait_timer2.Interval = 2000
        AddHandler wait_timer2.Tick, AddressOf wait_timer_handler2
    End Sub
    Private Sub resetWaitTimer2()
        If bSetWaitTimer2 = False Then Exit Sub
        wait_timer2.Interval = 0
        RemoveHandler wait_timer2.Tick, AddressOf wait_timer_handler2
        bSetWaitTimer2 = False
    End Sub
    ''' <summary>
    ''' Loops until g_odbcConnection reports Open, opening it without a dialog when it is Nothing,
    ''' Closed or Broken. It returns False when a reopen fails or after the fourth exception. Each
    ''' pass pumps messages, so other code can set g_bResetDB to force a reopen or g_bCancelDB to
    ''' stop waiting. Trace: exceptions on passes one to three leave the result True and loop again;
    ''' the fourth makes n = 4, shows the error and exits with False.
    ''' </summary>
    Function checkDB도소매관리(ByVal scrid As String) As Boolean
        checkDB도소매관리 = True
        Dim n As Integer = 0

        '지정한 명칭의 DB파일이 없다면
        Do While True

            Try
                ' A failed first open ends the loop with False before State is read.
                If g_odbcConnection Is Nothing Then
                    checkDB도소매관리 = openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, False)
                    If checkDB도소매관리 = False Then Exit Do
                End If

                Select Case g_odbcConnection.State
                    Case ConnectionState.Open
                        Exit Do
                    Case ConnectionState.Closed, ConnectionState.Broken
                        checkDB도소매관리 = openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, False)
                        If checkDB도소매관리 = False Then Exit Do
                    ' While the driver is busy, the loop keeps spinning and leaves only once
                    ' bTimeOut2 has been raised.
                    Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
                        If bSetWaitTimer2 = False Then
                            setWaitTimer2()
                        End If
                        If bTimeOut2 Then
                            resetWaitTimer2()
                            Exit Do
                        End If
                End Select


            Catch ex As Exception
                ' The result is set back to True while retries remain, so only the exception that
                ' pushes n past 3 leaves False.
                checkDB도소매관리 = False
                n = n + 1
                If n > 3 Then
                    disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                    Exit Do
                End If
                checkDB도소매관리 = True
            End Try
            ' Lets queued UI events run; only through them can the reset and cancel flags change
            ' while this loop spins.
            Application.DoEvents()

            If g_bResetDB = True Then
                g_bResetDB = False
                checkDB도소매관리 = openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, False)
                If checkDB도소매관리 = False Then Exit Do
            End If

            If g_bCancelDB = True Then
                g_bCancelDB = False
                Exit Do
            End If
        Loop

        If bSetWaitTimer2 Then
            resetWaitTimer2()
        End If
        ' Both flags are cleared on every exit, so a request raised during this call cannot carry
        ' over to the next one.
        g_bResetDB = False
        g_bCancelDB = False

    End Function

    ''' <summary>
    ''' Wait-timer state for the connection-taking checkDB도소매관리 overload. It is set, detached and
    ''' guarded the same way as the second timer pair.
    ''' </summary>
    Private bSetWaitTimer As Boolean = False
    Private wait_timer As New System.Windows.Forms.Timer
    Private bTimeOut As Boolean = False
    Private Sub wait_timer_handler(ByVal sender As Object, ByVal e As System.EventArgs)
        bTimeOut = True
    End Sub
    Private Sub setWaitTimer()
        If bSetWaitTimer Then Exit Sub

        bSetWaitTimer = True
        wait_timer.Interval = 2000
        AddHandler wait_timer.Tick, AddressOf wait_timer_handler
    End Sub
    Private Sub resetWaitTimer()
        If bSetWaitTimer = False Then Exit Sub
        wait_timer.Interval = 0
        RemoveHandler wait_timer.Tick, AddressOf wait_timer_handler
        bSetWaitTimer = False
    End Sub
    ''' <summary>
    ''' Same loop as the scrid-only overload, but for the connection passed by reference. Closed or
    ''' Broken connections are reopened in place on the same object and then run through setCharset.
    ''' A busy connection is rebuilt with openDB도소매관리 only after bTimeOut. ODBC errors are retried
    ''' up to three times; ADO.NET and other errors end the loop at once with False.
    ''' </summary>
    Function checkDB도소매관리(ByRef oleConn As System.Data.Odbc.OdbcConnection, ByVal scrid As String) As Boolean
        checkDB도소매관리 = True
        Dim n As Integer = 0

        '지정한 명칭의 DB파일이 없다면 
        Do While True

            Try
                ' openDB도소매관리 accepts a Nothing connection: its close and dispose calls sit in Try
                ' blocks whose errors are swallowed, and the new object comes back through ByRef.
                If oleConn Is Nothing Then
                    checkDB도소매관리 = openDB도소매관리(oleConn, g_작업환경.작업일자, False)
                    If checkDB도소매관리 = False Then Exit Do
                End If

                Select Case oleConn.State
                    Case ConnectionState.Open
                        Exit Do
                    Case ConnectionState.Closed, ConnectionState.Broken
                        ' Reopening the existing object keeps its connection string. After
                        ' setCharset, the next pass sees Open and exits, so the function returns
                        ' setCharset's result.
                        oleConn.Open()
                        checkDB도소매관리 = setCharset(oleConn)
                    Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
                        If bSetWaitTimer = False Then
                            setWaitTimer()
                        End If
                        If bTimeOut Then
                            resetWaitTimer()
                            ' After the wait expires, the connection is discarded and rebuilt from
                            ' current settings instead of being waited on further.
                            checkDB도소매관리 = openDB도소매관리(oleConn, g_작업환경.작업일자, False)
                            If checkDB도소매관리 = False Then Exit Do
                        End If
                End Select


            Catch ex As OdbcException
                checkDB도소매관리 = False
                n = n + 1
                If n > 3 Then
                    disErrMsg(scrid, "네트워크 또는 DB관련 오류가 발생되었습니다.", ex, 0)
                    Exit Do
                End If
                checkDB도소매관리 = True
            Catch ex As DataException
                checkDB도소매관리 = False
                disErrMsg(scrid, "ADO.NET 관련 오류가 발생되었습니다.", ex, 0)
                Exit Do
            Catch ex As Exception
                ' Other exceptions are shown and end the loop with False.
                checkDB도소매관리 = False
                disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                Exit Do
            End Try
            Application.DoEvents()

            If g_bResetDB = True Then
                g_bResetDB = False
                checkDB도소매관리 = openDB도소매관리(oleConn, g_작업환경.작업일자, False)
                If checkDB도소매관리 = False Then Exit Do
            End If

            If g_bCancelDB = True Then
                g_bCancelDB = False
                Exit Do
            End If
        Loop

        If bSetWaitTimer = True Then
            resetWaitTimer()
        End If
        g_bResetDB = False
        g_bCancelDB = False

    End Function

    ''' <summary>
    ''' Third timer pair, with a 1000 ms interval. g_canDoQuery(scrid) resets it on exit when its
    ''' guard is set.
    ''' </summary>
    Private bSetWaitTimer3 As Boolean = False
    Private wait_timer3 As New System.Windows.Forms.Timer
    Private bTimeOut3 As Boolean = False
    Private Sub wait_timer_handler3(ByVal sender As Object, ByVal e As System.EventArgs)
        bTimeOut3 = True
    End Sub
    Private Sub setWaitTimer3()
        If bSetWaitTimer3 Then Exit Sub

        bSetWaitTimer3 = True
        wait_timer3.Interval = 1000
        AddHandler wait_timer3.Tick, AddressOf wait_timer_handler3
    End Sub
    Private Sub resetWaitTimer3()
        If bSetWaitTimer3 = False Then Exit Sub
        wait_timer3.Interval = 0
        RemoveHandler wait_timer3.Tick, AddressOf wait_timer_handler3
        bSetWaitTimer3 = False
    End Sub
    Function g_canDoQuery(ByVal scrid As String) As Boolean
        g_canDoQuery = True

        '지정한 명칭의 DB파일이 없다면
        Try
            If g_odbcConnection Is Nothing Then
                g_canDoQuery = openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, True)
                ' Exit Try skips the wait loop and goes straight to the timer and flag cleanup
                ' below.
                If g_canDoQuery = False Then Exit Try
            End If

            Do While True
                Select Case g_odbcConnection.State
                    Case ConnectionState.Open
                        Exit Do
                    Case ConnectionState.Closed, ConnectionState.Broken
                        g_canDoQuery = openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, True)
                        If g_canDoQuery = False Then Exit Do
                    Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
                        ' Sleep holds the UI thread for one second and then leaves the loop with
                        ' the result still True.
                        Threading.Thread.Sleep(1000)
                        Exit Do
                End Select
                Application.DoEvents()

                If g_bResetDB = True Then
                    g_bResetDB = False
                    g_canDoQuery = openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, True)
                    If g_canDoQuery = False Then Exit Do
                End If

                If g_bCancelDB = True Then
                    g_bCancelDB = False
                    Exit Do
                End If
            Loop


        Catch ex As Exception
            g_canDoQuery = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        If bSetWaitTimer3 = True Then
            resetWaitTimer3()
        End If
        g_bResetDB = False
        g_bCancelDB = False

    End Function


    ''' <summary>
    ''' Fourth timer pair, 2000 ms, used by the connection-taking g_canDoQuery overload.
    ''' </summary>
    Private bSetWaitTimer4 As Boolean = False
    Private wait_timer4 As New System.Windows.Forms.Timer
    Private bTimeOut4 As Boolean = False
    Private Sub wait_timer_handler4(ByVal sender As Object, ByVal e As System.EventArgs)
        bTimeOut4 = True
    End Sub
    Private Sub setWaitTimer4()
        If bSetWaitTimer4 Then Exit Sub

        bSetWaitTimer4 = True
        wait_timer4.Interval = 2000
        AddHandler wait_timer4.Tick, AddressOf wait_timer_handler4
    End Sub
    Private Sub resetWaitTimer4()
        If bSetWaitTimer4 = False Then Exit Sub
        wait_timer4.Interval = 0
        RemoveHandler wait_timer4.Tick, AddressOf wait_timer_handler4
        bSetWaitTimer4 = False
    End Sub

    ''' <summary>
    ''' Checks g_odbcConn_작업상태, opening it without a dialog when needed. It starts from False and
    ''' becomes True only when the connection is Open or a reopen succeeds. A busy state is polled
    ''' every 500 ms up to six times, about three seconds, before giving up with False. Exceptions
    ''' are rethrown as a plain Exception carrying the original text, so callers lose the original
    ''' type.
    ''' </summary>
    Function g_canDoQuery2(ByVal scrid As String) As Boolean
        g_canDoQuery2 = False
        Dim n As Integer = 0
        Try
            If g_odbcConn_작업상태 Is Nothing Then
                g_canDoQuery2 = openDB도소매관리(g_odbcConn_작업상태, g_작업환경.작업일자, False)
                If g_canDoQuery2 = False Then Exit Try
            End If

            Do While True
                Select Case g_odbcConn_작업상태.State
                    Case ConnectionState.Open
                        g_canDoQuery2 = True
                        Exit Try

                    ' Closed and Broken both return the reopen result directly instead of looking
                    ' at State again.
                    Case ConnectionState.Closed
                        g_canDoQuery2 = openDB도소매관리(g_odbcConn_작업상태, g_작업환경.작업일자, False)
                        If g_canDoQuery2 = False Then Exit Try
                        Exit Do

                    Case ConnectionState.Broken
                        g_canDoQuery2 = openDB도소매관리(g_odbcConn_작업상태, g_작업환경.작업일자, False)
                        If g_canDoQuery2 = False Then Exit Try
                        Exit Do

                    Case Else
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()

                        ' The sixth busy poll makes n = 6 and ends the check with False.
                        n = n + 1
                        If n >= 6 Then
                            Exit Try
                        End If
                End Select
            Loop

        Catch ex As Exception
            g_canDoQuery2 = False
            Throw New Exception(ex.ToString)
        End Try


    End Function

    ''' <summary>
    ''' Makes sure g_odbcConnTarget is open, with up to three attempts counted in j. If the first
    ''' open fails, j jumps to 3 and ends the loop. For an open connection it sends the version
    ''' query and, unless the server reports 4.0, the charset statement; success returns True. If
    ''' that query throws, the connection is reopened. If the reopen fails, Exit Select leads to
    ''' another pass, where the Closed state counts an attempt. Busy states have no case, so the
    ''' inner loop spins with DoEvents until i reaches 5000; i is not reset between attempts.
    ''' </summary>
    Function g_canDoQueryTarget(ByVal scrid As String) As Boolean

        g_canDoQueryTarget = False
        Dim odbcCmd As Odbc.OdbcCommand = Nothing
        Dim odbcRd As Odbc.OdbcDataReader = Nothing
        Dim bVersion40 As Boolean = True
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' Up to three attempts. Exceptions and failed reopens count against them; a failed first open ends
        ' the loop.
        Do While j < 3
            Try
                If g_odbcConnTarget Is Nothing Then
                    g_canDoQueryTarget = openDBTarget(g_odbcConnTarget, g_작업환경.작업일자, False)
                    If g_canDoQueryTarget = False Then
                        j = 3
                        Continue Do
                    End If
                End If

                While True
                    Select Case g_odbcConnTarget.State
                        Case ConnectionState.Open
                            Try
                                ' setodbcCmdTarget binds the command to g_odbcTransTarget and runs
                                ' no charset step, which is why the version check is done here.
                                setodbcCmdTarget(odbcCmd, odbcRd)

                                odbcCmd.CommandText = "show variables like 'version'"
                                odbcRd = odbcCmd.ExecuteReader
                                If odbcRd.HasRows Then
                                    odbcRd.Read()
                                    ' bVersion40 stays True unless the version text begins with
                                    ' "4.0", e.g. "5.0.x" keeps it True and the charset statement
                                    ' is sent.
                                    If Mid(cls공통.checknull(odbcRd("Value"), "S"), 1, 3) = "4.0" Then bVersion40 = False
                                End If
                                odbcRd.Close()
                                If bVersion40 Then
                                    odbcCmd.CommandText = MYSQL_SET_CHARSET
                                    odbcCmd.ExecuteNonQuery()
                                End If

                            Catch ex As Exception
                                g_canDoQueryTarget = openDBTarget(g_odbcConnTarget, g_작업환경.작업일자, False)
                                If g_canDoQueryTarget = False Then
                                    Exit Select
                                End If
                            End Try
                            ' The command and reader are released before reporting success,
                            ' whether the check succeeded directly or after a reopen.
                            resetodbcCmd(odbcCmd, odbcRd)
                            g_canDoQueryTarget = True
                            Exit While


                        ' A successful reopen returns True without running the version check in
                        ' this function; openDBTarget has already called setCharset.
                        Case ConnectionState.Closed
                            g_canDoQueryTarget = openDBTarget(g_odbcConnTarget, g_작업환경.작업일자, False)
                            If g_canDoQueryTarget = False Then
                                j = j + 1
                                Continue Do
                            End If
                            Exit While

                        Case ConnectionState.Broken
                            g_canDoQueryTarget = openDBTarget(g_odbcConnTarget, g_작업환경.작업일자, False)
                            If g_canDoQueryTarget = False Then
                                j = j + 1
                                Continue Do
                            End If
                            Exit While
                    End Select

                    Application.DoEvents()
                    i = i + 1
                    If i >= 5000 Then
                        Exit While
                    End If
                End While

            Catch ex As Exception
                ' An exception anywhere in the pass costs one attempt; the third one ends the loop
                ' with False.
                g_canDoQueryTarget = False
                j = j + 1
                Continue Do
            End Try

            Exit Do
        Loop

    End Function

    ''' <summary>
    ''' Connection-taking version of g_canDoQuery, opening with the status dialog. Busy connections
    ''' are rebuilt after the fourth timer's timeout, and Closed or Broken ones are reopened at
    ''' once. On an exception it clears the timer and the reset and cancel flags before rethrowing,
    ''' so cleanup happens on both exits.
    ''' </summary>
    Function g_canDoQuery(ByRef oleConn As System.Data.Odbc.OdbcConnection, ByVal scrid As String) As Boolean
        g_canDoQuery = True

        '지정한 명칭의 DB파일이 없다면
        Try
            If oleConn Is Nothing Then
                g_canDoQuery = openDB도소매관리(oleConn, g_작업환경.작업일자, True)
                If g_canDoQuery = False Then Exit Try
            End If

            Do While True
                Select Case oleConn.State
                    Case ConnectionState.Open
                        Exit Do

                    Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
                        If bSetWaitTimer4 = False Then
                            setWaitTimer4()
                        End If
                        If bTimeOut4 Then
                            resetWaitTimer4()
                            g_canDoQuery = openDB도소매관리(oleConn, g_작업환경.작업일자, True)
                            If g_canDoQuery = False Then Exit Do
                        End If

                    Case ConnectionState.Closed, ConnectionState.Broken
                        g_canDoQuery = openDB도소매관리(oleConn, g_작업환경.작업일자, True)
                        If g_canDoQuery = False Then Exit Do
                End Select
                Application.DoEvents()

                If g_bResetDB = True Then
                    g_bResetDB = False
                    g_canDoQuery = openDB도소매관리(oleConn, g_작업환경.작업일자, True)
                    If g_canDoQuery = False Then Exit Do
                End If

                If g_bCancelDB = True Then
                    g_bCancelDB = False
                    Exit Do
                End If
            Loop


        Catch ex As Exception
            g_canDoQuery = False
            If bSetWaitTimer4 Then
                resetWaitTimer4()
            End If
            g_bResetDB = False
            g_bCancelDB = False
            Throw New Exception(ex.ToString)
        End Try

        If bSetWaitTimer4 Then
            resetWaitTimer4()
        End If

        g_bResetDB = False
        g_bCancelDB = False

    End Function
#End Region

    ''' <summary>
    ''' Returns True for every DB kind except MYSQL without sending anything. For MYSQL it reads the
    ''' server version and sends MYSQL_SET_CHARSET unless the version starts with "4.0", e.g.
    ''' "4.0.27" skips it. The decision uses g_작업환경.DB종류, not the connection's own kind, so it holds
    ''' for any connection passed in. Errors go to disErrMsg and return False.
    ''' </summary>
    Function setCharset(ByRef conn As OdbcConnection) As Boolean
        setCharset = True
        Dim bVersion40 As Boolean = True
        Try

            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    Dim cmd As OdbcCommand
                    cmd = conn.CreateCommand
                    cmd.CommandText = "show variables like 'version'"
                    Dim rd700 As OdbcDataReader = cmd.ExecuteReader
                    If rd700.HasRows Then
                        rd700.Read()
                        If Mid(cls공통.checknull(rd700("Value"), "S"), 1, 3) = "4.0" Then bVersion40 = False
                    End If
                    rd700.Close()

                    If bVersion40 Then
                        cmd.CommandText = MYSQL_SET_CHARSET
                        cmd.ExecuteNonQuery()
                    End If
                    cmd.Dispose()

            End Select

        Catch ex As Exception
            setCharset = False
            disErrMsg("DBMgt", "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    'mdb encoding
    Private Function decode3() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 23
        u = m_strName3.Length

        decode3 = ""

        For i = 0 To u - 1
            decode3 = decode3 & Chr(Asc((CType(m_strName3.Chars(i), String))) Xor k)
            k = k + 1
        Next i
    End Function

    'mdb encoding
    Public Function decode4() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 32
        u = m_strName4.Length

        decode4 = ""

        For i = 0 To u - 1
            decode4 = decode4 & Chr(Asc(CType(m_strName4.Chars(i), String)) Xor k)
            k = k + 1
        Next i
    End Function

    'mdb encoding
    Private Function decode1() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 45
        u = m_strName1.Length

        decode1 = ""
        For i = 0 To u - 1
            decode1 = decode1 & Chr(Asc(CType(m_strName1.Chars(i), String)) Xor k)
            k = k + 1
        Next i
    End Function

    'mdb encoding
    Private Function decode1_1() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 55
        u = m_strName1_1.Length

        decode1_1 = ""
        For i = 0 To u - 1
            decode1_1 = decode1_1 & Chr(Asc(CType(m_strName1_1.Chars(i), String)) Xor k)
            k = k + 1
        Next i
    End Function

    'mdb encoding
    Private Function decode2() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 45
        u = m_str0.Length

        decode2 = ""
        For i = 0 To u - 1
            decode2 = decode2 & Chr(Asc(CType(m_str0.Chars(i), String)) Xor k)
            k = k + 1
        Next i
    End Function

    ''' <summary>
    ''' Works on an Integer table instead of a string. UBound gives the last index, so the loop
    ''' covers every element: m_strName5 has 10 entries, XORed with keys 32 to 41. The result
    ''' precedes every password segment.
    ''' </summary>
    Public Function decode5() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 32

        u = UBound(m_strName5)
        decode5 = ""
        For i = 0 To u
            decode5 = decode5 & Chr(m_strName5(i) Xor k)
            k = k + 1
        Next i
    End Function

    ''' <summary>
    ''' Rising-key XOR over m_strName6 from 130. The result precedes the account in the SqlClient
    ''' and SQLOLEDB strings.
    ''' </summary>
    Public Function decode6() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 130

        u = UBound(m_strName6)
        decode6 = ""
        For i = 0 To u
            decode6 = decode6 & Chr(m_strName6(i) Xor k)
            k = k + 1
        Next i
    End Function

    ''' <summary>
    ''' Rising-key XOR over m_strName7 from 130. The result precedes the account in the MSSQL ODBC
    ''' string.
    ''' </summary>
    Private Function decode7() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 130

        u = UBound(m_strName7)
        decode7 = ""
        For i = 0 To u
            decode7 = decode7 & Chr(m_strName7(i) Xor k)
            k = k + 1
        Next i
    End Function

    ''' <summary>
    ''' Rising-key XOR over m_strName8 from 131. The result precedes the password in the MSSQL ODBC
    ''' string and in openMDB.
    ''' </summary>
    Private Function decode8() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 131

        u = UBound(m_strName8)
        decode8 = ""
        For i = 0 To u
            decode8 = decode8 & Chr(m_strName8(i) Xor k)
            k = k + 1
        Next i
    End Function

    ''' <summary>
    ''' Rising-key XOR over m_strName9 from 131. The result precedes the account in the MYSQL and
    ''' TIBERO strings.
    ''' </summary>
    Private Function decode9() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 131

        u = UBound(m_strName9)
        decode9 = ""
        For i = 0 To u
            decode9 = decode9 & Chr(m_strName9(i) Xor k)
            k = k + 1
        Next i
    End Function

    Private Function decodeMdbPassword() As String
        Dim i As Integer
        Dim u As Integer

        Dim k As Integer = 131

        u = UBound(m_strName10)
        decodeMdbPassword = ""
        For i = 0 To u
            decodeMdbPassword = decodeMdbPassword & Chr(m_strName10(i) Xor k)
            k = k + 1
        Next i
    End Function

    ''' <summary>
    ''' Set True after openDB기본자료 or the OleDb openDBF opens successfully.
    ''' </summary>
    Private m_bDecoded As Boolean = False
    Private Const m_strName3 As String = "Gjvlrxxl"""
    Private Const m_strName4 As String = ChrW(&H1B) & "eCWE" & ChrW(&H5) & "uH][IN" & ChrW(&H11)
    Private Const m_strName1 As String = ChrW(&H16) & "dJD" & ChrW(&H11) & "}" & ChrW(&H7F) & "qqt" & vbCr & "|XNZ^\MZ`" & ChrW(&H11) & "#072)5,t"
    Private Const m_strName1_1 As String = ChrW(&HC) & "|XNZ^\MZ`" & ChrW(&H11) & "#072)5,t"
    Private Const m_str0 As String = "JFDCEYWPXZCRX"
    Private m_strName5() As Integer = {27, 113, 67, 80, 87, 82, 73, 85, 76, 20}
    Private m_strName6() As Integer = {185, 214, 247, 224, 244, 167, 193, 205, 183}
    Private m_strName7() As Integer = {185, 214, 205, 193, 187}
    Private m_strName8() As Integer = {184, 212, 210, 194, 186}
    Private m_strName9() As Integer = {184, 209, 246, 227, 245, 181}
    Private m_strName10() As Integer = {0, 0, 0, 0, 0, 0, 0, 0, 0}

#Region "Database Open Close"
    ''' <summary>
    ''' Opens the Jet database named by g_strDB명기본자료 and g_strMDB확장명 in the startup folder. Any
    ''' previous connection in oleConn is closed and disposed first; a Nothing oleConn is absorbed
    ''' by the nested Try blocks. The string is the decode3 fragment, the provider, decode4, the
    ''' quoted path, then decode1 and decode2. Failure shows a message box and returns False.
    ''' </summary>
    Function openDB기본자료(ByRef oleConn As OleDb.OleDbConnection) As Boolean

        decode2()
        openDB기본자료 = True
        Dim strDB명 As String, strProvider As String
        Dim strDBF_File As String
        Dim strConn As String

        Try
            strDB명 = g_strDB명기본자료
            strProvider = "Microsoft.Jet.OLEDB.4.0"
            strDBF_File = System.Windows.Forms.Application.StartupPath & "\" & strDB명 & g_strMDB확장명
            Try
                If oleConn.State = ConnectionState.Open Then oleConn.Close()
                oleConn.Dispose()
            Catch ex As Exception
                Try
                    oleConn.Dispose()
                Catch ex1 As Exception
                End Try
            End Try
            strConn = decode3() & strProvider & decode4() & "'" & strDBF_File & "'" & decode1() & decode2() ';Jet OLEDB
            oleConn = New OleDbConnection(strConn)
            oleConn.Open()
            m_bDecoded = True

        Catch ex As Exception
            openDB기본자료 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function

    ''' <summary>
    ''' Only closes; the object is neither disposed nor cleared, so openDB기본자료 disposes it on its
    ''' next call.
    ''' </summary>
    Sub closeDB기본자료(ByRef oleConn As OleDb.OleDbConnection)
        Try
            If Not oleConn Is Nothing Then
                oleConn.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' OLE DB overload: the folder in strDir is passed quoted after decode4, with "xBase" as the
    ''' provider text after decode3.
    ''' </summary>
    Function openDBF(ByRef oleConn As OleDb.OleDbConnection, ByVal strDir As String) As Boolean

        decode2()
        openDBF = True
        Dim strFolder As String, strProvider As String
        Dim strDBF_File As String
        Dim strConn As String

        Try
            strFolder = strDir
            strProvider = "xBase"

            strDBF_File = strFolder

            Try
                If Not oleConn Is Nothing Then oleConn.Close()
            Catch ex As Exception
            End Try

            Try
                oleConn.Dispose()
            Catch ex As Exception
            End Try

            strConn = decode3() & strProvider & decode4() & "'" & strDBF_File & "'"
            oleConn = New OleDbConnection(strConn)
            oleConn.Open()
            m_bDecoded = True

        Catch ex As Exception
            openDBF = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function

    ''' <summary>
    ''' Unlike closeDB기본자료, this disposes the connection and clears the caller's variable.
    ''' </summary>
    Sub closeDBF(ByRef oleConn As OleDb.OleDbConnection)
        If Not oleConn Is Nothing Then
            Try
                oleConn.Close()
            Catch ex As Exception
            End Try
            oleConn.Dispose()
            oleConn = Nothing
        End If
    End Sub

    'db open
    Function openDB도소매관리(ByRef g_odbcConnection As OdbcConnection, ByVal dtWork As Date, Optional ByVal b대화상자표시 As Boolean = True) As Boolean

        '작업환경 개체에는 대문자로 정의한다.
        '작업환경을 가져올 수 없다면 기본적으로 MSSQL로 판단하라.
        Dim frm As StatusForm = Nothing
        If b대화상자표시 Then
            frm = New StatusForm
            frm.set제목("작업 상태")
            frm.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
            frm.Show()
            frm.TopMost = True
            Application.DoEvents()
        End If

        openDB도소매관리 = True
        '디비 열기

        Dim strDataSource As String
        Dim strDBName As String
        Dim strProvider As String
        Dim strConn As String


        Try

            ' When no kind is configured, port "3306" selects MYSQL and any other port, including
            ' an empty one, selects MSSQL. The choice is written back into g_작업환경.
            If g_작업환경.DB종류 = "" Then
                Select Case g_작업환경.DB포트
                    Case "3306"
                        g_작업환경.DB종류 = "MYSQL"
                    Case Else
                        g_작업환경.DB종류 = "MSSQL"
                End Select
            End If
            Select Case g_작업환경.DB종류
                Case "MDB"
                    ' Access keeps one file per year: DB명 followed by the four-digit year of
                    ' dtWork, plus ".MDB", in the startup folder. The database name is then
                    ' cleared because the file path already selects the data.
                    strDBName = g_작업환경.DB명 & dtWork.Year.ToString
                    strProvider = "{Microsoft Access Driver (*.mdb)}"
                    strDataSource = System.Windows.Forms.Application.StartupPath & "\" & strDBName & ".MDB"
                    strDBName = ""

                Case "MSSQL"
                    strDBName = g_작업환경.DB명
                    strProvider = "{SQL Server}"
                    ' The host comes from the part of g_strDBServer before the comma, but the port
                    ' passed to getConnectionString is g_작업환경.DB포트, not the g_strDBPort value set
                    ' here.
                    strDataSource = cls공통.getSplitValue(g_strDBServer, ",", 0)
                    g_strDBPort = cls공통.getSplitValue(g_strDBServer, ",", 1)

                Case "ORACLE"
                    strDBName = g_작업환경.DB명
                    strProvider = "{Microsoft ODBC for Oracle}"
                    strDataSource = g_strDBServer

                Case "MYSQL"
                    strDBName = g_작업환경.DB명
                    strProvider = "{MySQL ODBC 3.51 Driver}"
                    strDataSource = g_strDBServer

                Case "TIBERO"
                    strDBName = g_작업환경.DB명
                    strProvider = "{Tibero 3 ODBC Driver}"
                    strDataSource = g_strDBServer


                Case Else
                    If b대화상자표시 Then
                        frm.Visible = False
                    End If
                    Application.DoEvents()

                    openDB도소매관리 = False
                    ' Exit Try skips the connection work and goes to the dialog cleanup, leaving
                    ' the old connection object untouched.
                    Exit Try

            End Select
            ' Close and Dispose are wrapped so that a Nothing or already-disposed connection does
            ' not abort the reopen.
            Try
                g_odbcConnection.Close()
                g_odbcConnection.Dispose()
            Catch ex As Exception
                Try
                    g_odbcConnection.Dispose()
                Catch ex1 As Exception

                End Try
            End Try

            strConn = getConnectionString(g_작업환경.DB종류, _
                                              g_작업환경.DB포트, _
                                                g_작업환경.DB_UID, _
                                                g_작업환경.DB_PWD, _
                                                strProvider, _
                                                strDataSource, _
                                                strDBName)

            g_odbcConnection = New OdbcConnection(strConn)
            g_odbcConnection.ConnectionTimeout = 10
            g_odbcConnection.Open()

            ' The open only counts as successful if the MySQL charset step also succeeds; for
            ' other kinds setCharset returns True.
            openDB도소매관리 = setCharset(g_odbcConnection)
            If openDB도소매관리 = False Then Exit Try

        Catch ex As Exception
            openDB도소매관리 = False
            If b대화상자표시 Then
                frm.Visible = False
            End If
            Application.DoEvents()
        End Try

        If b대화상자표시 Then
            frm.Visible = False
            frm.Dispose()
        End If
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Same flow as openDB도소매관리, driven by the 2-suffixed settings for the second database. The
    ''' differences: no connect timeout is set, and the MSSQL branch does not touch g_strDBPort.
    ''' setCharset still decides on g_작업환경.DB종류.
    ''' </summary>
    Function openDBTarget(ByRef g_odbcConnection As OdbcConnection, ByVal dtWork As Date, Optional ByVal b대화상자표시 As Boolean = True) As Boolean

        '작업환경 개체에는 대문자로 정의한다.
        '작업환경을 가져올 수 없다면 기본적으로 MSSQL로 판단하라.
        Dim frm As StatusForm = Nothing
        If b대화상자표시 Then
            frm = New StatusForm
            frm.set제목("작업 상태")
            frm.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
            frm.Show()
            frm.TopMost = True
            Application.DoEvents()
        End If

        openDBTarget = True
        '디비 열기

        Dim strDataSource As String
        Dim strDBName As String
        Dim strProvider As String
        Dim strConn As String


        Try

            If g_작업환경.DB종류2 = "" Then
                Select Case g_작업환경.DB포트2
                    Case "3306"
                        g_작업환경.DB종류2 = "MYSQL"
                    Case Else
                        g_작업환경.DB종류2 = "MSSQL"
                End Select
            End If

            Select Case g_작업환경.DB종류2
                Case "MDB"
                    strDBName = g_작업환경.DB명2 & dtWork.Year.ToString
                    strProvider = "{Microsoft Access Driver (*.mdb)}"
                    strDataSource = System.Windows.Forms.Application.StartupPath & "\" & strDBName & ".MDB"
                    strDBName = ""

                Case "MSSQL"
                    strDBName = g_작업환경.DB명2
                    strProvider = "{SQL Server}"
                    strDataSource = cls공통.getSplitValue(g_작업환경.DB서버2, ",", 0)

                Case "ORACLE"
                    strDBName = g_작업환경.DB명2
                    strProvider = "{Microsoft ODBC for Oracle}"
                    strDataSource = g_작업환경.DB서버2

                Case "MYSQL"
                    strDBName = g_작업환경.DB명2
                    strProvider = "{MySQL ODBC 3.51 Driver}"
                    strDataSource = g_작업환경.DB서버2

                Case "TIBERO"
                    strDBName = g_작업환경.DB명2
                    strProvider = "{Tibero 3 ODBC Driver}"
                    strDataSource = g_작업환경.DB서버2

                Case Else
                    If b대화상자표시 Then
                        frm.Visible = False
                    End If
                    Application.DoEvents()

                    openDBTarget = False
                    Exit Try

            End Select
            Try
                g_odbcConnection.Close()
                g_odbcConnection.Dispose()
            Catch ex As Exception
                Try
                    g_odbcConnection.Dispose()
                Catch ex1 As Exception

                End Try
            End Try

            strConn = getConnectionString(g_작업환경.DB종류2, _
                                                g_작업환경.DB포트2, _
                                                g_작업환경.DB_UID2, _
                                                g_작업환경.DB_PWD2, _
                                                strProvider, _
                                                strDataSource, _
                                                strDBName)

            g_odbcConnection = New OdbcConnection(strConn)
            g_odbcConnection.Open()

            openDBTarget = setCharset(g_odbcConnection)
            If openDBTarget = False Then Exit Try

        Catch ex As Exception
            openDBTarget = False
            If frm Is Nothing = False Then
                frm.Visible = False
            End If
            If b대화상자표시 Then
                frm.Visible = False
            End If
            Application.DoEvents()
        End Try

        If b대화상자표시 Then
            frm.Visible = False
            frm.Dispose()
        End If
        Application.DoEvents()

    End Function

    ''' <summary>
    ''' Closes and disposes the global g_odbcConnection and clears it. It always returns True.
    ''' </summary>
    Function closeDB도소매관리() As Boolean

        If g_odbcConnection Is Nothing = False Then
            With g_odbcConnection

                Select Case .State
                    Case ConnectionState.Closed, ConnectionState.Broken
                    Case Else
                        .Close()
                End Select
                .Dispose()

            End With

            g_odbcConnection = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same release for g_odbcConn_작업상태; g_canDoQuery2 recreates it on its next call.
    ''' </summary>
    Function closeDB작업상태() As Boolean

        If g_odbcConn_작업상태 Is Nothing = False Then
            With g_odbcConn_작업상태

                Select Case .State
                    Case ConnectionState.Closed, ConnectionState.Broken
                    Case Else
                        .Close()
                End Select
                .Dispose()

            End With

            g_odbcConn_작업상태 = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens an Excel workbook through Jet with Excel 8.0 extended properties; the file path
    ''' follows decode4 without quotes. Any previous connection is closed, disposed and cleared
    ''' first. Failure shows a message box and returns False.
    ''' </summary>
    Public Function openExcel(ByRef oleConn As OleDb.OleDbConnection, ByVal strFile As String) As Boolean
        openExcel = False
        Dim strConn As String

        strConn = decode3() & "Microsoft.Jet.OLEDB.4.0;"
        strConn = strConn & decode4() & strFile & ";"
        strConn = strConn & "Extended Properties=Excel 8.0;"
        Try
            Try
                If Not oleConn Is Nothing Then
                    If oleConn.State = ConnectionState.Open Then oleConn.Close()
                    oleConn.Dispose()
                End If
                oleConn = Nothing

            Catch ex As Exception
            End Try

            oleConn = New OleDb.OleDbConnection(strConn)
            oleConn.Open()
            openExcel = True

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

#End Region

#Region "odbc connection"
    ''' <summary>
    ''' Opens an ODBC connection where the caller chooses the kind, data source and database name;
    ''' server kinds still take the account from g_작업환경. The status form is always created but shown
    ''' only when b상태표시 is True. For server kinds a "host,port" data source is split, e.g. MYSQL
    ''' with "dbhost,3306" gives port "3306" and host "dbhost". File kinds clear the database name.
    ''' </summary>
    Public Function openDatabase(ByRef odbcConn As OdbcConnection, _
                                 ByVal strDB종류 As String, _
                                 ByVal strDataSource As String, _
                                 ByVal strDBName As String, _
                                 Optional ByVal b상태표시 As Boolean = True) As Boolean

        openDatabase = True
        '어음을 관리할 디비가 다를 수도 있으므로, 겉에서 디비명칭을 지정해주어야 한다.
        Dim frm As New StatusForm
        frm.set제목("작업 상태")
        frm.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
        If b상태표시 Then
            frm.Show()
        End If
        frm.TopMost = True
        Application.DoEvents()

        '디비 열기
        Dim strProvider As String
        Dim strConn As String
        Dim str포트 As String = ""

        Try
            Select Case strDB종류
                Case "MDB"
                    strProvider = "{Microsoft Access Driver (*.mdb)}"
                    '20090416
                    strDBName = ""

                Case "DBF"
                    strProvider = "{Microsoft dBase Driver (*.dbf)}"
                    strDBName = ""

                Case "XLS"
                    strProvider = "{Microsoft Excel Driver (*.xls)}"
                    strDBName = ""

                Case "MSSQL"
                    strProvider = "{SQL Server}"
                    str포트 = cls공통.getSplitValue(strDataSource, ",", 1)
                    strDataSource = cls공통.getSplitValue(strDataSource, ",", 0)

                Case "ORACLE"
                    strProvider = "{Microsoft ODBC for Oracle}"
                    str포트 = cls공통.getSplitValue(strDataSource, ",", 1)
                    strDataSource = cls공통.getSplitValue(strDataSource, ",", 0)

                Case "MYSQL"
                    strProvider = "{MySQL ODBC 3.51 Driver}"
                    str포트 = cls공통.getSplitValue(strDataSource, ",", 1)
                    strDataSource = cls공통.getSplitValue(strDataSource, ",", 0)

                Case "TIBERO"
                    strProvider = "{Tibero 3 ODBC Driver}"
                    str포트 = cls공통.getSplitValue(strDataSource, ",", 1)
                    strDataSource = cls공통.getSplitValue(strDataSource, ",", 0)

                Case Else
                    frm.Visible = False
                    Application.DoEvents()
                    openDatabase = False
                    Exit Try

            End Select
            Try
                odbcConn.Close()
                odbcConn.Dispose()
            Catch ex As Exception
                Try
                    odbcConn.Dispose()
                Catch ex1 As Exception

                End Try
            End Try

            ' File types set only Driver and DBQ. Server types use getConnectionString with the
            ' host, port, database name and the configured account.
            If strDB종류 = "MDB" OrElse strDB종류 = "DBF" OrElse strDB종류 = "XLS" Then
                ' File kinds connect by driver and DBQ path alone. str포트 is still empty for them,
                ' so the comma suffix on the next line is not added.
                strConn = "Driver=" & strProvider & ";DBQ=" & strDataSource & ""
                If str포트 <> "" Then strConn = strConn & "," & str포트
            Else
                strConn = getConnectionString(strDB종류, str포트, g_작업환경.DB_UID, g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)
            End If
            odbcConn = New OdbcConnection(strConn)
            odbcConn.Open()

            ' Only MYSQL connections go through setCharset here, and the result of that step
            ' becomes the result of the open.
            If strDB종류 = "MYSQL" Then
                openDatabase = setCharset(odbcConn)
                If openDatabase = False Then
                    Exit Try
                End If
            End If

        Catch ex As Exception
            openDatabase = False
            frm.Visible = False
            Application.DoEvents()
        End Try

        frm.Visible = False
        frm.Dispose()
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' odbcConn is passed ByVal, so setting it to Nothing clears only the local copy; the caller's
    ''' variable still refers to the disposed connection. A Nothing argument makes Dispose throw,
    ''' and that error is swallowed.
    ''' </summary>
    Public Sub closeDatabase(ByVal odbcConn As OdbcConnection)
        '디비 닫기
        Try
            If Not odbcConn Is Nothing Then
                odbcConn.Close()
            End If
            odbcConn.Dispose()
        Catch ex As Exception
        End Try
        odbcConn = Nothing
    End Sub

    ''' <summary>
    ''' Opens the separate product-master and client-master connections when the DB분리여부 flags call
    ''' for them, using g_작업환경's kind, port and account. Kinds other than MSSQL, ORACLE and MYSQL
    ''' return True without opening anything. The result is the setCharset result of the last
    ''' connection opened. Any error shows a message box and returns False.
    ''' </summary>
    Public Function openMasterDB도소매관리(ByVal dtWork As Date) As Boolean
        '어음을 관리할 디비가 다를 수도 있으므로, 겉에서 디비명칭을 지정해주어야 한다.
        Dim frm As New StatusForm
        frm.set제목("작업 상태")
        frm.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
        frm.Show()
        frm.TopMost = True
        Application.DoEvents()

        openMasterDB도소매관리 = True

        '디비 열기
        Dim strDB명 As String

        Dim strDataSource As String = Nothing
        Dim strProvider As String = Nothing
        Dim bPersistSecurityInfo As Boolean

        Try

            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    strProvider = "{SQL Server}"
                    strDataSource = cls공통.getSplitValue(g_strDBServer, ",", 0)

                Case "ORACLE"
                    strProvider = "{Microsoft ODBC for Oracle}"
                    strDataSource = g_strDBServer

                Case "MYSQL"

                Case Else
                    frm.Visible = False
                    frm.Dispose()
                    openMasterDB도소매관리 = True
                    Exit Function

            End Select

            If g_작업환경.DB분리여부_상품마스터 Then
                strDB명 = g_작업환경.DB명_상품마스터
                g_odbcConn상품마스터 = New OdbcConnection(getConnectionString(g_작업환경.DB종류, _
                                                                              g_작업환경.DB포트, _
                                                                              g_작업환경.DB_UID, _
                                                                              g_작업환경.DB_PWD, _
                                                                              strProvider, _
                                                                              strDataSource, _
                                                                              strDB명))
                g_odbcConn상품마스터.Open()

                openMasterDB도소매관리 = setCharset(g_odbcConn상품마스터)

            End If

            If g_작업환경.DB분리여부_거래처마스터 Then
                strDB명 = g_작업환경.DB명_거래처마스터
                g_odbcConn거래처마스터 = New OdbcConnection(getConnectionString(g_작업환경.DB종류, _
                                                                                g_작업환경.DB포트, _
                                                                                g_작업환경.DB_UID, _
                                                                                g_작업환경.DB_PWD, _
                                                                                strProvider, _
                                                                                strDataSource, _
                                                                                strDB명))
                g_odbcConn거래처마스터.Open()

                openMasterDB도소매관리 = setCharset(g_odbcConn거래처마스터)

            End If

        Catch ex As Exception
            openMasterDB도소매관리 = False
            frm.SendToBack()
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        frm.Visible = False
        frm.Dispose()

    End Function

    '20080528 추가
    Public Function openDBF(ByRef odbcConn As OdbcConnection, ByVal strFolder As String) As Boolean
        openDBF = True
        Try
            Dim strProvider As String = "{Microsoft dBase Driver (*.dbf)}"
            Dim strDataSource As String = strFolder
            Dim strDBName As String = ""
            Dim strConn As String
            '디비 열기
            Try
                If odbcConn.State = ConnectionState.Open Then
                    odbcConn.Close()
                End If
                odbcConn.Dispose()
            Catch ex As Exception
                Try
                    odbcConn.Dispose()
                Catch ex1 As Exception

                End Try
            End Try

            strConn = getConnectionString("DBF", g_작업환경.DB포트, g_작업환경.DB_UID, g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)
            odbcConn = New OdbcConnection(strConn)
            odbcConn.Open()

        Catch ex As Exception
            openDBF = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Opens a folder of Visual FoxPro free tables through the VFP branch of getConnectionString,
    ''' in shared mode.
    ''' </summary>
    Public Function openVFP(ByRef odbcConn As OdbcConnection, ByVal strFolder As String) As Boolean
        openVFP = True
        Try
            Dim strProvider As String = "{Microsoft Visual FoxPro Driver}"
            Dim strDataSource As String = strFolder
            Dim strDBName As String = ""
            Dim strConn As String
            '디비 열기
            Try
                If odbcConn.State = ConnectionState.Open Then
                    odbcConn.Close()
                End If
                odbcConn.Dispose()
            Catch ex As Exception
                Try
                    odbcConn.Dispose()
                Catch ex1 As Exception

                End Try
            End Try

            strConn = getConnectionString("VFP", g_작업환경.DB포트, g_작업환경.DB_UID, g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)
            odbcConn = New OdbcConnection(strConn)
            odbcConn.Open()

        Catch ex As Exception
            openVFP = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Opens an Access file through the Access ODBC driver. strPassword is only tested for being
    ''' non-empty; the text appended is decode8 followed by decodeMdbPassword, not strPassword
    ''' itself.
    ''' </summary>
    Public Function openMDB(ByRef odbcConn As OdbcConnection, ByVal strMDBFile As String, Optional ByVal strPassword As String = "") As Boolean
        openMDB = True
        Try
            Dim strProvider As String = "{Microsoft Access Driver (*.mdb)}"
            Dim strDataSource As String = strMDBFile
            Dim strDBName As String = "" '9.24 추가
            Dim strConn As String
            '디비 열기
            Try
                If odbcConn.State = ConnectionState.Open Then
                    odbcConn.Close()
                End If
                odbcConn.Dispose()
            Catch ex As Exception
                Try
                    odbcConn.Dispose()
                Catch ex1 As Exception

                End Try
            End Try

            strConn = getConnectionString("MDB", g_작업환경.DB포트, g_작업환경.DB_UID, g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)

            If strPassword <> "" Then
                strConn = strConn & decode8() & decodeMdbPassword()
            End If

            odbcConn = New OdbcConnection(strConn)
            odbcConn.Open()

        Catch ex As Exception
            openMDB = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

#End Region

#Region "SQL Encoding Decoding Function"

    '콤마 & 괄호
    Public Function EStr(ByVal strVal As String) As String
        EStr = cls공통.checknull(strVal, "S")
        If EStr <> "" Then
            EStr = EStr.Replace("'", "`")
            EStr = EStr.Replace("%%", "%")
            EStr = EStr.Replace("%", "%%")
        End If
    End Function

    '콤마 & 괄호 & 문자수
    Public Function EStr(ByVal strVal As String, ByVal nLen As Integer) As String
        Dim strTemp As String = strVal
        If strTemp <> "" Then
            strTemp = strTemp.Replace("'", "`")
            strTemp = strTemp.Replace("%%", "%")
            strTemp = strTemp.Replace("%", "%%")
        End If
        EStr = strTemp

        If nLen <> 0 Then
            Dim i, j, n As Integer

            EStr = ""
            For i = 1 To nLen
                n = Asc(CChar(Mid(strTemp, i, 1)))
                If Math.Abs(n) > 255 Then
                    j = j + 2
                Else
                    j = j + 1
                End If
                If j > nLen Then Exit For
                EStr = EStr + Mid(strTemp, i, 1)
            Next i
        End If
    End Function

    ''' <summary>
    ''' Replaces each character whose Asc value is below 32 in magnitude with a space, so the length
    ''' is kept, e.g. a CR LF pair becomes two spaces.
    ''' </summary>
    Public Function delCtrlChar(ByVal strVal As String) As String
        Dim i As Integer
        Dim str1 As String
        str1 = strVal
        delCtrlChar = ""
        For i = 1 To Len(str1)
            If Math.Abs(Asc(CChar(Mid(str1, i, 1)))) < 32 Then
                delCtrlChar = delCtrlChar + " "
            Else
                delCtrlChar = delCtrlChar + Mid(str1, i, 1)
            End If
        Next i
    End Function

#End Region

#Region "oledb Transaction"
    ''' <summary>
    ''' Starts a ReadUncommitted transaction on g_odbcConnection and stores it in g_odbcTrans; it
    ''' returns True or throws. It must run before setodbcCmd, because commands only pick up the
    ''' transaction that exists when they are created.
    ''' </summary>
    Public Function beginTrans() As Boolean
        g_odbcTrans = g_odbcConnection.BeginTransaction(IsolationLevel.ReadUncommitted)
        beginTrans = True
    End Function

    ''' <summary>
    ''' Same isolation level on the caller's connection; the result reflects whether a transaction
    ''' object came back.
    ''' </summary>
    Public Function beginTrans(ByRef oleConnection As OdbcConnection, ByRef odbcTrans As OdbcTransaction) As Boolean
        odbcTrans = oleConnection.BeginTransaction(IsolationLevel.ReadUncommitted)

        If odbcTrans Is Nothing Then
            beginTrans = False
        Else
            beginTrans = True
        End If
    End Function

    Public Function beginTransTarget() As Boolean
        beginTransTarget = beginTrans(g_odbcConnTarget, g_odbcTransTarget)
    End Function

    ''' <summary>
    ''' Returns False when there is no transaction or its Connection is already Nothing, which
    ''' ADO.NET reports once a transaction has been committed or rolled back. g_odbcTrans is not
    ''' cleared, so a second commit returns False instead of throwing.
    ''' </summary>
    Public Function commitTrans() As Boolean
        If g_odbcTrans Is Nothing Then Return False
        If g_odbcTrans.Connection Is Nothing Then Return False
        g_odbcTrans.Commit()

        commitTrans = True
    End Function

    Public Function commitTrans(ByRef odbcTrans As OdbcTransaction) As Boolean
        If odbcTrans Is Nothing Then Return False
        If odbcTrans.Connection Is Nothing Then Return False
        odbcTrans.Commit()

        commitTrans = True
    End Function

    Public Function commitTransTarget() As Boolean
        commitTransTarget = commitTrans(g_odbcTransTarget)
    End Function

    ''' <summary>
    ''' Unlike the overload below, this also returns False when the owning connection is no longer
    ''' Open.
    ''' </summary>
    Public Function rollbackTrans() As Boolean
        If g_odbcTrans Is Nothing Then Return False
        If g_odbcTrans.Connection Is Nothing Then Return False
        If g_odbcTrans.Connection.State <> ConnectionState.Open Then Return False
        g_odbcTrans.Rollback()

        rollbackTrans = True
    End Function

    Public Function rollbackTrans(ByRef odbcTrans As OdbcTransaction) As Boolean
        If odbcTrans Is Nothing Then Return False
        If odbcTrans.Connection Is Nothing Then Return False
        odbcTrans.Rollback()

        rollbackTrans = True
    End Function

    Public Function rollbackTransTarget() As Boolean
        rollbackTransTarget = rollbackTrans(g_odbcTransTarget)
    End Function

    '호환성 유지
    Public Sub setocmd(ByRef odbcCmd As OdbcCommand, ByRef odbcRd As OdbcDataReader)
        setodbcCmd(odbcCmd, odbcRd)
    End Sub

    Public Sub setocmd(ByRef oleConn As OdbcConnection, ByRef odbcTrans As OdbcTransaction, ByRef odbcCmd As OdbcCommand, ByRef odbcRd As OdbcDataReader)
        setodbcCmd(oleConn, odbcTrans, odbcCmd, odbcRd)
    End Sub

    ''' <summary>
    ''' Disposes any previous command and creates a new one on g_odbcConnection, bound to
    ''' g_odbcTrans with the default timeout. For MYSQL it rechecks the version and sends the
    ''' charset statement for each new command. If a step throws, the connection is reopened with
    ''' the dialog and creation is retried. Failures one to three retry; the fourth makes n = 4 and
    ''' is rethrown as a plain Exception. odbcRd is left pointing to the closed version reader.
    ''' </summary>
    Public Sub setodbcCmd(ByRef odbcCmd As OdbcCommand, ByRef odbcRd As OdbcDataReader)
        Dim bVersion40 As Boolean = True
        Dim n As Integer

        Try
            If Not odbcCmd Is Nothing Then
                odbcCmd.Dispose()
            End If
        Catch ex As Exception

        End Try

        n = 0

        Do While True
            Try
                odbcCmd = g_odbcConnection.CreateCommand
                With odbcCmd
                    .Transaction = g_odbcTrans
                    .CommandTimeout = g_작업환경.DB_TIMEOUT_기본
                End With

                If g_작업환경.DB종류 = "MYSQL" Then
                    odbcCmd.CommandText = "show variables like 'version'"
                    odbcRd = odbcCmd.ExecuteReader
                    If odbcRd.HasRows Then
                        odbcRd.Read()
                        If Mid(cls공통.checknull(odbcRd("Value"), "S"), 1, 3) = "4.0" Then bVersion40 = False
                    End If
                    odbcRd.Close()

                    If bVersion40 Then
                        odbcCmd.CommandText = MYSQL_SET_CHARSET
                        odbcCmd.ExecuteNonQuery()
                    End If

                End If
                Exit Do

            Catch ex As Exception
                n = n + 1
                If n > 3 Then
                    Throw New Exception(ex.ToString)
                End If
                ' The reopen replaces g_odbcConnection, and the next pass builds the command on
                ' the new object.
                openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, True)
            End Try
        Loop

    End Sub

    ''' <summary>
    ''' Creates a command on the target connection bound to g_odbcTransTarget, with no charset step
    ''' and no retry.
    ''' </summary>
    Public Sub setodbcCmdTarget(ByRef odbcCmd As OdbcCommand, ByRef odbcRd As OdbcDataReader)
        setodbcCmd(g_odbcConnTarget, g_odbcTransTarget, odbcCmd, odbcRd)
    End Sub

    ''' <summary>
    ''' Plain command factory: no charset step, no retry, and odbcRd is not touched. It throws if
    ''' oleConn is Nothing.
    ''' </summary>
    Public Sub setodbcCmd(ByRef oleConn As OdbcConnection, ByRef odbcTrans As OdbcTransaction, ByRef odbcCmd As OdbcCommand, ByRef odbcRd As OdbcDataReader)
        Try
            If Not odbcCmd Is Nothing Then
                odbcCmd.Dispose()
            End If
        Catch ex As Exception

        End Try

        odbcCmd = oleConn.CreateCommand
        With odbcCmd
            .Transaction = odbcTrans
            .CommandTimeout = g_작업환경.DB_TIMEOUT_기본
        End With
    End Sub

    ''' <summary>
    ''' Releases a command and its reader and clears both variables. Each step has its own Try, so a
    ''' failing Dispose does not stop the reader from being closed. Safe to call with either
    ''' variable already Nothing.
    ''' </summary>
    Public Sub resetodbcCmd(ByRef odbcCmd As OdbcCommand, ByRef odbcRd As OdbcDataReader)
        Try
            If Not odbcCmd Is Nothing Then
                odbcCmd.Dispose()
            End If
        Catch ex As Exception

        End Try
        Try
            If Not odbcRd Is Nothing Then
                If Not odbcRd.IsClosed Then odbcRd.Close()
            End If
        Catch ex As Exception

        End Try
        odbcCmd = Nothing
        odbcRd = Nothing

    End Sub


    '20090331 추가
    Public Sub setOleCmd(ByRef oleConn As OleDbConnection, ByRef oleTrans As OleDbTransaction, ByRef oleCmd As OleDbCommand, ByRef oleRd As OleDbDataReader)
        Try
            If Not oleCmd Is Nothing Then
                oleCmd.Dispose()
            End If
        Catch ex As Exception

        End Try

        oleCmd = oleConn.CreateCommand
        With oleCmd
            .Transaction = oleTrans
            .CommandTimeout = g_작업환경.DB_TIMEOUT_기본
        End With
    End Sub

    ''' <summary>
    ''' OleDb counterpart of resetodbcCmd, with the same independent steps.
    ''' </summary>
    Public Sub resetOleCmd(ByRef oleCmd As OleDbCommand, ByRef oleRd As OleDbDataReader)
        Try
            If Not oleCmd Is Nothing Then
                oleCmd.Dispose()
            End If
        Catch ex As Exception

        End Try
        Try
            If Not oleRd Is Nothing Then
                If Not oleRd.IsClosed Then oleRd.Close()
            End If
        Catch ex As Exception

        End Try
        oleCmd = Nothing
        oleRd = Nothing

    End Sub

#End Region

#Region "Database 관리"
    '------------------------------------------------------------------------------------------------
    '   Sql Command & reader 설정
    '------------------------------------------------------------------------------------------------
    Public Sub setSqlCmd(ByRef sqlConn As System.Data.SqlClient.SqlConnection, ByRef sqlTrans As SqlClient.SqlTransaction, ByRef sqlCmd As System.Data.SqlClient.SqlCommand, ByRef sqlRd As System.Data.SqlClient.SqlDataReader)

        Dim frm As New StatusForm

        Try
            If Not sqlCmd Is Nothing Then
                sqlCmd.Dispose()
            End If
        Catch ex As Exception

        End Try

        ' The command is bound to sqlTrans and gets the default timeout; the sqlRd argument is not
        ' touched.
        sqlCmd = sqlConn.CreateCommand

        With sqlCmd
            .Transaction = sqlTrans
            .CommandTimeout = g_작업환경.DB_TIMEOUT_기본
        End With


    End Sub

    ''' <summary>
    ''' Disposes the SqlClient command, closes the reader if still open, and clears both variables.
    ''' </summary>
    Public Sub resetSqlCmd(ByRef sqlCmd As System.Data.SqlClient.SqlCommand, ByRef sqlRd As System.Data.SqlClient.SqlDataReader)
        Try
            If Not sqlCmd Is Nothing Then
                sqlCmd.Dispose()
            End If
        Catch ex As Exception

        End Try
        Try
            If Not sqlRd Is Nothing Then
                If sqlRd.IsClosed = False Then sqlRd.Close()
            End If
        Catch ex As Exception

        End Try
        sqlCmd = Nothing
        sqlRd = Nothing

    End Sub

#End Region

    '20080330 거래일자 체크 추가
    '20080814 함수 명령 변경
    Function valid거래일자(ByVal 거래일자 As Date) As Boolean
        '정상 거래일자
        If 거래일자.Year = 1 Then
            valid거래일자 = False
        Else
            valid거래일자 = True
        End If
    End Function

    '20100610 테이블 레코드 삭제 (SELECT * FROM TBLNAME_주문서_관계 WHERE 주문년월 = 201005 AND 주문일 = 20)
    Function delete지정테이블레코드(ByVal str테이블명 As String, ByVal str검색조건 As String) As Boolean
        delete지정테이블레코드 = True
        Dim odbcCmd As Odbc.OdbcCommand = Nothing
        Dim odbcRd As Odbc.OdbcDataReader = Nothing
        Try

            setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandTimeout = 600

            Dim str명령 As String = "delete from " & str테이블명

            If str검색조건 <> "" Then
                str명령 &= " where " & str검색조건
            End If

            odbcCmd.CommandText = str명령
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            delete지정테이블레코드 = False
            resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcRd)

    End Function

    ''' <summary>
    ''' For MYSQL only, sets the connection and result character sets and the collation with three
    ''' separate statements. It overwrites cmd.CommandText, so the caller must set its own query
    ''' text afterwards.
    ''' </summary>
    Public Sub mysqlSetCharset(ByRef cmd As OdbcCommand)
        If g_작업환경.DB종류 = "MYSQL" Then
            cmd.CommandText = "set character_set_connection = euckr"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "set character_set_results = euckr"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "set collation_connection = euckr_korean_ci"
            cmd.ExecuteNonQuery()
        End If
    End Sub

End Module
