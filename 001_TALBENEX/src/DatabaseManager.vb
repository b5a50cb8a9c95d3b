Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc

Imports MySql.Data.MySqlClient

Module DatabaseManager

#Region "DB 연결문자열 및 엔진 변수들"

	Public g_product_sqlConnection As SqlConnection
	Public g_client_sqlConnection As SqlConnection
	Public g_itcomputer_sqlConnection As SqlConnection
	Public g_order_sqlConnection As SqlConnection
	Public g_quot_sqlConnection As SqlConnection
	Public g_stats_sqlConnection As SqlConnection
	Public g_product_sqlCommand As SqlCommand
	Public g_client_sqlCommand As SqlCommand
	Public g_itcomputer_sqlCommand As SqlCommand
	Public g_order_sqlCommand As SqlCommand
	Public g_quot_sqlCommand As SqlCommand
	Public g_stats_sqlCommand As SqlCommand

	Public g_product_sqlAdapter As SqlDataAdapter
	Public g_client_sqlAdapter As SqlDataAdapter
	Public g_itcomputer_sqlAdapter As SqlDataAdapter
	Public g_order_sqlAdapter As SqlDataAdapter
	Public g_quot_sqlAdapter As SqlDataAdapter
	Public g_stats_sqlAdapter As SqlDataAdapter

    ''' <summary>
    ''' These are shared slots for a SQL Server reader, transaction and last exception. No method in
    ''' this module assigns them.
    ''' </summary>
    Public g_sqlReader As SqlDataReader
    Public g_sqlTrans As SqlTransaction
	Public g_sqlException As SqlException

	''' <summary>
	''' g_odbcConnection is the main ODBC connection. The parameterless overloads of g_canDoQuery,
	''' checkDB도소매관리, setodbcCmd, beginTrans and closeDB도소매관리 all act on this field directly, so it
	''' is shared state for every caller that does not pass its own connection.
	''' </summary>
	Public g_odbcConnection As Odbc.OdbcConnection
	Public g_odbcConn상품마스터 As Odbc.OdbcConnection
	Public g_odbcConn거래처마스터 As Odbc.OdbcConnection
	''' <summary>
	''' g_odbcTrans is the transaction that setodbcCmd attaches to every command it builds on
	''' g_odbcConnection. It is Nothing until beginTrans runs, and commitTrans/rollbackTrans check
	''' it before use.
	''' </summary>
	Public g_odbcTrans As Odbc.OdbcTransaction
	Public g_odbcAdapter As Odbc.OdbcDataAdapter
	Public g_odbcReader As Odbc.OdbcDataReader
	Public g_odbcError As Odbc.OdbcError
	Public g_odbcException As Odbc.OdbcException
	'주문서별도
	Public g_odbcConn주문서 As Odbc.OdbcConnection
	''' <summary>
	''' Each of these connections has its own transaction field. Work on one of them is committed or
	''' rolled back through the ByRef overloads of commitTrans/rollbackTrans, not through
	''' g_odbcTrans.
	''' </summary>
	Public g_odbcTrans주문서 As Odbc.OdbcTransaction
	Public g_odbcConn주문서_개별 As Odbc.OdbcConnection
	Public g_odbcTrans주문서_개별 As Odbc.OdbcTransaction
	Public g_odbcConn업데이트 As Odbc.OdbcConnection
	Public g_odbcTrans업데이트 As Odbc.OdbcTransaction
	'기본자료
	Public g_conn기본자료 As OleDb.OleDbConnection
    Public g_trans기본자료 As OleDb.OleDbTransaction
	' MySQL 추가
	Public g_mysqlConn As MySqlConnection
	Public g_mysqlTrans As MySqlTransaction

	''' <summary>
	''' MYSQL_SET_CHARSET is the statement that setCharset, setodbcCmd, setmysqlCmd and
	''' g_canDoQueryTarget execute after the server-version probe shows it is allowed.
	''' </summary>
	Public Const MYSQL_CHARSET As String = "euckr"
	Public Const MYSQL_COLL_CHARSET As String = "euckr_korean_ci"
	Public Const MYSQL_SET_CHARSET As String = "set names euckr"
	Public g_Dataset As DataSet

#End Region

#Region "문자 변수 등"

	Public strIF As String
	Public strTHEN As String
	Public strELSE As String
	Public strEND As String
	Public MSG_미지정 As String = ""
	Public MSG_미지정_계정분류 As String = ""
	''' <summary>
	''' These are fixed table names for the customer and point-ledger tables. They are constants, so
	''' they cannot be changed at run time, unlike the TBLNAME_ variables further down.
	''' </summary>
	Public Const TBLNAME_IT_고객마스터 As String = "고객마스터"
	Public Const TBLNAME_IT_고객_배송지 As String = "고객_배송지"
	Public Const TBLNAME_IT_고객_사업자정보 As String = "고객_사업자내역"
	Public Const TBLNAME_IT_포인트원장 As String = "포인트원장"

#End Region

#Region "DB서버 관련 변수 - map 속성에 있는 파일명을 떼어낸다."

	''' <summary>
	''' In openDB도소매관리 the MSSQL case splits g_strDBServer at the comma into host and port, so a SQL
	''' Server value is expected in the form "host,port". The MYSQL, ORACLE and TIBERO cases use the
	''' whole value as the server.
	''' </summary>
	Public g_strDBServer As String = "localhost"
	Public g_strDBPort As String = "3306"
	Public g_strDB명기본자료 As String = "기본자료R2"
	''' <summary>
	''' openDB기본자료 appends this extension to g_strDB명기본자료 to build the file name it opens from the
	''' application's startup folder.
	''' </summary>
	Public g_strMDB확장명 As String = ".mdb"
	Public g_strID As String = ""
	Public g_strPWD As String = ""
	''' <summary>
	''' These are text fragments that each begin with a space. The two type fragments also end with
	''' a comma, so they can be spliced between column definitions in SQL text.
	''' </summary>
	Public g_strCHARSET As String = " CHARACTER SET euckr COLLATE euckr_korean_ci"
	Public g_strFloat As String = " money ,"
	Public g_strFloatQty As String = " float,"

	'서버접속 확인용 폼 사용버전 2011-09-18
	'2011-11-23
	Public g_odbcConn_작업상태 As Odbc.OdbcConnection
	''' <summary>
	''' g_odbcConn_작업상태 is the connection that g_canDoQuery2 polls and that closeDB작업상태 releases. It
	''' is kept apart from g_odbcConnection, so checking work status does not disturb the main
	''' connection.
	''' </summary>
	Public g_odbcTrans_작업상태 As Odbc.OdbcTransaction
	'2012-01-13
	Public g_odbcConnTarget As Odbc.OdbcConnection
	''' <summary>
	''' g_odbcConnTarget is opened by openDBTarget from the second set of work-environment settings
	''' (DB종류2, DB서버2 and so on). beginTransTarget, commitTransTarget, rollbackTransTarget and
	''' setodbcCmdTarget all pair it with g_odbcTransTarget.
	''' </summary>
	Public g_odbcTransTarget As Odbc.OdbcTransaction
#End Region

#Region "DB관련 상수들"

	''' <summary>
	''' DATE_NULL is year 1, the same value valid거래일자 rejects. A date stored this way therefore
	''' counts as "no date".
	''' </summary>
	Public DATE_NULL As String = "0001-01-01"
	''' <summary>
	''' DATE_QT is the quote character that the cls기준일자종류 getters place around their date strings so
	''' they can be pasted into SQL text. QT is the same character for general use.
	''' </summary>
	Public DATE_QT As String = "'"
	Public QT As String = "'"

	''' <summary>
	''' These are public variables, not constants, so other code can redirect table and database
	''' names at run time.
	''' </summary>
	Public DBNAME_도소매관리 As String = "도소매관리_"
	Public TBLNAME_보조부원장출력 As String = "보조부원장출력"
	Public TBLNAME_어음대장 As String = "어음대장"
	Public TBLNAME_어음대장임시 As String = "어음대장_임시"
	Public TBLNAME_주문서_집계 As String = "주문서2"
	Public TBLNAME_주문서_관계 As String = "주문서2_주문서"
	Public TBLNAME_주문서_개별 As String = "주문서"

#End Region

#Region "DB연결"

	''' <summary>
	''' Connection String(Sql Server)을 가져온다.
	''' </summary>
	''' <param name="strDBMS"></param>
	''' <param name="strDBName"></param>
	''' <returns></returns>
	Public Function getConnectionString(ByVal strDBMS As String, ByVal strDBName As String) As String
		Dim strConnect As String

		' The connection string is built in this order: fixed text from decode4, the quoted server
		' name, the TCP network library, fixed text from decode6, g_strID, fixed text from
		' decode5, g_strPWD, and finally the catalog. The decoders therefore supply the keywords
		' that introduce each value, and their order must match the values that follow them.
		strConnect = decode4() & _
								"'" & strDBMS & "';Persist Security Info=true" & _
								";Network Library='dbmssocn'" + decode6() & g_strID & _
								decode5() + g_strPWD & _
								";Initial Catalog=" & strDBName & ";"
		getConnectionString = strConnect
	End Function

	''' <summary>
	''' These character tables are read only by decode3, decode4, decode1, decode1_1 and decode2.
	''' Each decoder XORs its own table with its own starting key, so a table and its decoder must
	''' be changed together.
	''' </summary>
	Private Const m_strName3 As String = "Gjvlrxxl"""
	Private Const m_strName4 As String = ChrW(27) & "eCWE" & ChrW(5) & "uH][IN" & ChrW(17)
	Private Const m_strName1 As String = ChrW(22) & "dJD" & ChrW(17) & "}" & ChrW(127) & "qqt" & ChrW(13) & "|XNZ^\MZ`" & ChrW(17) & "#072)5,t"

	Private Const m_strName1_1 As String = ChrW(12) & "|XNZ^\MZ`" & ChrW(17) & "#072)5,t"

	Private Const m_str0 As String = "JFDCEYWPXZCRX"

	''' <summary>
	''' These integers make up the tables m_strName5 to m_strName10 below, in the order listed. The
	''' arrays take their values when the module is initialised, and decode5 to decode10 read them
	''' with keys starting at 32, 130 or 131.
	''' </summary>
	Private Const c51 As Integer = 27
	Private Const c52 As Integer = 113
	Private Const c53 As Integer = 67
	Private Const c54 As Integer = 80
	Private Const c55 As Integer = 87
	Private Const c56 As Integer = 82
	Private Const c57 As Integer = 73
	Private Const c58 As Integer = 85
	Private Const c59 As Integer = 76
	Private Const c510 As Integer = 20

	Private Const c61 As Integer = 185
	Private Const c62 As Integer = 214
	Private Const c63 As Integer = 247
	Private Const c64 As Integer = 224
	Private Const c65 As Integer = 244
	Private Const c66 As Integer = 167
	Private Const c67 As Integer = 193
	Private Const c68 As Integer = 205
	Private Const c69 As Integer = 183

	Private Const c71 As Integer = 185
	Private Const c72 As Integer = 214
	Private Const c73 As Integer = 205
	Private Const c74 As Integer = 193
	Private Const c75 As Integer = 187

	Private Const c81 As Integer = 184
	Private Const c82 As Integer = 212
	Private Const c83 As Integer = 210
	Private Const c84 As Integer = 194
	Private Const c85 As Integer = 186

	Private Const c91 As Integer = 184
	Private Const c92 As Integer = 209
	Private Const c93 As Integer = 246
	Private Const c94 As Integer = 227
	Private Const c95 As Integer = 245
	Private Const c96 As Integer = 181

	Private Const c101 As Integer = 234
	Private Const c102 As Integer = 169
	Private Const c103 As Integer = 241
	Private Const c104 As Integer = 233
	Private Const c105 As Integer = 247
	Private Const c106 As Integer = 251
	Private Const c107 As Integer = 236
	Private Const c108 As Integer = 239
	Private Const c109 As Integer = 239

	''' <summary>
	''' m_bDecoded is set to True after openDB기본자료 or openDBF has opened its connection
	''' successfully.
	''' </summary>
	Private m_bDecoded As Boolean = False
	Private m_strName5() As Integer = {c51, c52, c53, c54, c55, c56, c57, c58, c59, c510}
	Private m_strName6() As Integer = {c61, c62, c63, c64, c65, c66, c67, c68, c69}
	Private m_strName7() As Integer = {c71, c72, c73, c74, c75}
	Private m_strName8() As Integer = {c81, c82, c83, c84, c85}
	Private m_strName9() As Integer = {c91, c92, c93, c94, c95, c96}
	Private m_strName10() As Integer = {c101, c102, c103, c104, c105, c106, c107, c108, c109}

	''' <summary>
	''' This overload returns an ODBC connection string for one database kind. Driver comes from
	''' strProvider in every case. MDB and DBF put a file or folder in DBQ. VFP points SourceDB at a
	''' free-table folder and opens it non-exclusively. The server kinds add a server, a database
	''' and credentials. Any other kind yields an empty string, which leaves the caller's
	''' OdbcConnection with nothing to open.
	''' </summary>
	Public Function getConnectionString(ByVal strDB종류 As String, ByVal strDB포트 As String, ByVal strID As String, ByVal strPWD As String, ByVal strProvider As String, ByVal strDataSource As String, ByVal strDBName As String) As String
		Dim strConnect As String

		Select Case strDB종류
			Case "MDB", "DBF"
				strConnect = "Driver=" & strProvider & ";DBQ=" & strDataSource & ""
			Case "VFP"
				strConnect = "Driver=" & strProvider
				strConnect = strConnect & ";BackgroundFetch=Yes"
				strConnect = strConnect & ";Exclusive = No"
				strConnect = strConnect & ";SourceType=DBF"
				strConnect = strConnect & ";SourceDB=" & strDataSource & ""
			Case "MSSQL"
				' For SQL Server the port goes after a comma in Server. For example, data source
				' "dbhost" and port "1433" give "Server=dbhost,1433".
				strConnect = "Driver=" & strProvider & _
					";Server=" & strDataSource + "," + strDB포트
				' The SQL Server case places fixed text from decode7 before the user id and from
				' decode8 before the password. It then also sets SSPI integrated security.
				strConnect = strConnect & ";Database=" & strDBName & _
								decode7() & strID & _
								decode8() & strPWD
				strConnect = strConnect & ";Persist Security Info=False"
				strConnect = strConnect & ";Integrated Security=SSPI"
			Case "ORACLE"
				strConnect = "Driver=" & strProvider & _
								";Server=" & strDataSource & _
												"" & _
								";Database=" & strDBName & ";Persist Security Info=False;Integrated Security=yes" & _
                                ";Trusted_Connection=yes" & _
								";User=" & strID & decode5() + strPWD
			Case "MYSQL"
				' MYSQL and TIBERO build identical strings. Both include a Port element and both
				' introduce the user id with decode9.
				strConnect = "Driver=" & strProvider & _
								";Server=" & strDataSource & _
								";Port=" & strDB포트 & _
								";Database=" & strDBName & ";Persist Security Info=False;Trusted_Connection=yes" & _
								decode9() & strID & _
								decode5() + strPWD
			Case "TIBERO"
				strConnect = "Driver=" & strProvider & _
								";Server=" & strDataSource & _
								";Port=" & strDB포트 & _
								";Database=" & strDBName & ";Persist Security Info=False;Trusted_Connection=yes" & _
								decode9() & strID & _
								decode5() + strPWD
			Case Else
				strConnect = ""

		End Select

		getConnectionString = strConnect

	End Function

	''' <summary>
	''' openSql opens a SQL Server connection to database strDB명 on the work environment's server
	''' and port. It returns False and shows the exception in a message box instead of throwing.
	''' </summary>
	Public Function openSql(ByRef conn As SqlConnection, ByVal strDB명 As String) As Boolean
		Dim bReturn As Boolean = False
		Dim strConnect As String

		Try

			strConnect = ";Network Library='dbmssocn'" & _
								";Data Source='" & _
								 Common.g_작업환경.DB서버 & _
								 "," & _
								 Common.g_작업환경.DB포트 & _
								 "'" & _
							 ";Initial Catalog=" & strDB명 & _
							 ";Persist Security Info=False" + _
							 decode6() & g_작업환경.DB_UID & decode5() & g_작업환경.DB_PWD

			' A new SqlConnection is created only when the caller's variable is Nothing. An
			' existing object keeps the connection string it was created with, so a different
			' strDB명 has effect only on first creation.
			If conn Is Nothing Then
				conn = New SqlConnection(strConnect)
			End If

            ' A connection in any state other than Closed or Broken is closed before it is
            ' reopened, so the method never calls Open on an already open connection.
            Select Case conn.State
                Case ConnectionState.Closed, ConnectionState.Broken
                Case Else
                    conn.Close()
            End Select
            conn.Open()
            bReturn = True

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        openSql = bReturn
    End Function


	''' <summary>
	''' closeSql closes the connection unless it is already closed or broken, disposes it, and
	''' clears the caller's variable through ByRef. Calling it again on the same variable is
	''' therefore a no-op. It always returns True.
	''' </summary>
	Public Function closeSql(ByRef conn As SqlConnection) As Boolean
		If conn Is Nothing = False Then
            Select Case conn.State
                Case ConnectionState.Closed, ConnectionState.Broken
                Case Else
                    conn.Close()
            End Select
            conn.Dispose()

			conn = Nothing
		End If


		Return True

	End Function


	''' <summary>
	''' openOleDb follows the same pattern as openSql but connects through the SQLOLEDB provider. It
	''' also creates a connection only when the variable is Nothing, and returns False after showing
	''' a message box on failure.
	''' </summary>
	Public Function openOleDb(ByRef conn As OleDb.OleDbConnection, ByVal strDB명 As String) As Boolean
		Dim bReturn As Boolean = False
		Dim strConnect As String

		Try

			strConnect = "Provider=SQLOLEDB;Data Source='" & _
								 Common.g_작업환경.DB서버 & _
								 "," & _
								 Common.g_작업환경.DB포트 & _
								 "'" & _
							 ";Initial Catalog=" & strDB명 & _
							 ";Persist Security Info=False" + _
							 decode6() & g_작업환경.DB_UID & decode5() & g_작업환경.DB_PWD

			If conn Is Nothing Then
				conn = New OleDb.OleDbConnection(strConnect)
			End If

            Select Case conn.State
                Case ConnectionState.Closed, ConnectionState.Broken
                Case Else
                    conn.Close()
            End Select
            conn.Open()
            bReturn = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        openOleDb = bReturn
    End Function


    ''' <summary>
    ''' closeOleDb mirrors closeSql for an OleDbConnection. It closes unless already closed or
    ''' broken, disposes, and leaves the caller's variable set to Nothing.
    ''' </summary>
    Public Function closeOleDb(ByRef conn As OleDbConnection) As Boolean
        If conn Is Nothing = False Then
            Select Case conn.State
                Case ConnectionState.Closed, ConnectionState.Broken
                Case Else
                    conn.Close()
            End Select
            conn.Dispose()

            conn = Nothing
        End If

        Return True

    End Function
#End Region

#Region "DB관리 프로그램 연결 및 연결해제"

    ''' <summary>
    ''' Each numbered timer group (2, unnumbered, 3, 4) has its own registration flag and timeout
    ''' flag, so each checking routine below waits on its own timer. bTimeOut2 becomes True only
    ''' when wait_timer2 raises Tick.
    ''' </summary>
    Private bSetWaitTimer2 As Boolean = False
    Private wait_timer2 As New System.Windows.Forms.Timer
    Private bTimeOut2 As Boolean = False

    Private Sub wait_timer_handler2(ByVal sender As Object, ByVal e As EventArgs)
        bTimeOut2 = True
    End Sub
    ''' <summary>
    ''' setWaitTimer2 sets a 2000 ms interval and attaches the Tick handler only once. The
    ''' bSetWaitTimer2 guard prevents the handler from being added twice.
    ''' </summary>
    Private Sub setWaitTimer2()
        If bSetWaitTimer2 = False Then
            bSetWaitTimer2 = True
            wait_timer2.Interval = 2000
            AddHandler wait_timer2.Tick, AddressOf wait_timer_handler2
        End If
    End Sub
    ''' <summary>
    ''' resetWaitTimer2 detaches the handler and clears the registration flag, so a later
    ''' setWaitTimer2 registers it afresh.
    ''' </summary>
    Private Sub resetWaitTimer2()
        If bSetWaitTimer2 = True Then
            wait_timer2.Interval = 0
            RemoveHandler wait_timer2.Tick, AddressOf wait_timer_handler2
            bSetWaitTimer2 = False
        End If
    End Sub

    ''' <summary>
    ''' 올바른 연결인지 확인(2011-02-15)
    ''' Timer를 이용한 대기는 사용불가
    ''' </summary>
    ''' <param name="scrid"></param>
    ''' <returns></returns>
    Public Function checkDB도소매관리(ByVal scrid As String) As Boolean
        ' checkDB도소매관리 loops until g_odbcConnection is open, the user cancels, or a failure ends
        ' the loop. Reconnects are silent: the progress dialog argument is False.
        Dim bReturn As Boolean = True

        Dim iIdx As Integer = 0

		While True
			Try
				If g_odbcConnection Is Nothing Then
					bReturn = DatabaseManager.openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자, False)
					If bReturn = False Then
						Exit While
					End If
				End If

                ' Closed or Broken triggers a full rebuild through openDB도소매관리. Connecting,
                ' Executing and Fetching fall through to keep looping, ending only if the timer's
                ' timeout flag is set, or on a reset or cancel request.
                Select Case g_odbcConnection.State
                    Case ConnectionState.Closed, ConnectionState.Broken
                        bReturn = DatabaseManager.openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자, False)
                        If bReturn = False Then
                            Exit While
                        End If
                    Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
                        If bSetWaitTimer2 = False Then
                            setWaitTimer2()
                        End If
                        If bTimeOut2 = True Then
                            resetWaitTimer2()
                            Exit While
                        End If
                    Case ConnectionState.Open
                        Exit While
                    Case Else

				End Select

			Catch ex As Exception
				' Exceptions are counted rather than fatal. The first three set bReturn back to
				' True and loop again. On the fourth, iIdx is 4, the error is shown through
				' Common.disErrMsg, and the method returns False.
				bReturn = False
				iIdx += 1
				If iIdx > 3 Then
					Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
					Exit While
				Else
					bReturn = True
				End If
			End Try

			' DoEvents lets UI handlers run, so they can set g_bResetDB or g_bCancelDB while this
			' loop is spinning. Both flags are read right after it.
			Application.DoEvents()

			' A reset request forces a rebuild of the connection even if it looked usable. If the
			' rebuild fails, the loop ends with False.
			If g_bResetDB = True Then
				g_bResetDB = False
				bReturn = DatabaseManager.openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자, False)
				If bReturn = False Then
					Exit While
				End If
			End If

			If g_bCancelDB = True Then
				g_bCancelDB = False
				Exit While
			End If

		End While

        If bSetWaitTimer2 = True Then
            resetWaitTimer2()
        End If

		' Both request flags are cleared on every exit. A reset or cancel raised during this call
		' therefore cannot leak into the next call.
		g_bResetDB = False
		g_bCancelDB = False


		Return bReturn

	End Function

	Private bSetWaitTimer As Boolean = False
	Private wait_timer As New System.Windows.Forms.Timer
	Private bTimeOut As Boolean = False



	Private Sub wait_timer_handler(ByVal sender As Object, ByVal e As EventArgs)
		bTimeOut = True
    End Sub
    Private Sub setWaitTimer()
        If bSetWaitTimer = False Then
            bSetWaitTimer = True
            wait_timer.Interval = 2000
            AddHandler wait_timer.Tick, AddressOf wait_timer_handler
        End If
    End Sub
    Private Sub resetWaitTimer()
        If bSetWaitTimer = True Then
            wait_timer.Interval = 0
            RemoveHandler wait_timer.Tick, AddressOf wait_timer_handler
            bSetWaitTimer = False
        End If
    End Sub

    ''' <summary>
    ''' 올바른 연결인지 확인(2011-02-15)
    ''' </summary>
    ''' <param name="oleConn"></param>
    ''' <param name="scrid"></param>
    ''' <returns></returns>
    Public Function checkDB도소매관리(ByRef oleConn As Odbc.OdbcConnection, ByVal scrid As String) As Boolean
        ' This overload checks a caller-supplied connection. When Closed or Broken, it reopens the
        ' same object with Open and then reapplies the MySQL charset, instead of rebuilding it
        ' through openDB도소매관리.
        Dim bReturn As Boolean = True

		Dim iIdx As Integer = 0

		While True

			Try

				If oleConn Is Nothing Then
					bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, False)
					If bReturn = False Then
						Exit While
					End If
				End If

                ' The Nothing check is needed because openDB도소매관리 can return without having
                ' created a connection, for example for an unknown database kind.
                If oleConn Is Nothing = False Then
                    Select Case oleConn.State
                        Case ConnectionState.Broken, ConnectionState.Closed
                            oleConn.Open()
                            bReturn = DatabaseManager.setCharset(oleConn)

                        Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
                            If bSetWaitTimer = False Then
                                setWaitTimer()
                            End If
                            ' After a timeout the connection is rebuilt through openDB도소매관리 rather
                            ' than waited on further. A failed rebuild ends the loop with False.
                            If bTimeOut = True Then
                                resetWaitTimer()
                                bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, False)
                                If bReturn = False Then
                                    Exit While
                                End If
                            End If
                        Case ConnectionState.Open
                            Exit While
                    End Select
                End If

            Catch ex As Odbc.OdbcException
                ' Only OdbcException is retried, up to three times; the fourth is reported.
                ' DataException and any other exception are reported at once and end the loop with
                ' False.
                bReturn = False
                iIdx += 1
                If iIdx > 3 Then
                    Common.disErrMsg(scrid, "네트워크 또는 DB관련 오류가 발생되었습니다.", ex, 0)
                    Exit While
                Else
                    bReturn = True
                End If
            Catch ex As Data.DataException
                bReturn = False
                Common.disErrMsg(scrid, "ADO.NET 관련 오류가 발생되었습니다.", ex, 0)
                Exit While
            Catch ex As Exception
                bReturn = False
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                Exit While
            End Try

			Application.DoEvents()

			If g_bResetDB = True Then
				g_bResetDB = False

				bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, False)

				If bReturn = False Then
					Exit While
				End If
			End If


			If g_bCancelDB = True Then
				g_bCancelDB = False
				Exit While
			End If

		End While

        If bSetWaitTimer = True Then
            resetWaitTimer()
        End If

		g_bResetDB = False
		g_bCancelDB = False

		Return bReturn


	End Function

	Private bSetWaitTimer3 As Boolean = False
	Private wait_timer3 As New System.Windows.Forms.Timer
	Private bTimeOut3 As Boolean = False

	Private Sub wait_timer_handler3(ByVal sender As Object, ByVal e As EventArgs)
		bTimeOut3 = True
	End Sub
	Private Sub setWaitTimer3()
		If bSetWaitTimer3 = False Then
			bSetWaitTimer3 = True
			' wait_timer3 uses a 1000 ms interval, shorter than the 2000 ms of the other three
			' timers.
			wait_timer3.Interval = 1000
			AddHandler wait_timer3.Tick, AddressOf wait_timer_handler3
		End If
	End Sub
	Private Sub resetWaitTimer3()
		If bSetWaitTimer3 = True Then
			wait_timer3.Interval = 0
			RemoveHandler wait_timer3.Tick, AddressOf wait_timer_handler3
			bSetWaitTimer3 = False
		End If
	End Sub

	''' <summary>
	''' g_canDoQuery makes sure g_odbcConnection is usable before a query runs. It opens the
	''' connection with the progress dialog if none exists and loops over its state. Unlike
	''' checkDB도소매관리, it reports errors by message box and returns False instead of retrying.
	''' </summary>
	Public Function g_canDoQuery(ByVal scrid As String) As Boolean
		Dim bReturn As Boolean = True

		Try
			If g_odbcConnection Is Nothing Then
				bReturn = DatabaseManager.openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자, True)
				If bReturn = False Then
					Exit Try
				End If
			End If

			While True

				If g_odbcConnection Is Nothing = True Then
					Exit While
				Else
					Select Case g_odbcConnection.State
						Case ConnectionState.Open
							Exit While
						' A busy connection is not waited on here. The thread sleeps one second,
						' the loop exits, and bReturn stays True, so the caller proceeds.
						Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
							System.Threading.Thread.Sleep(1000)
							Exit While
						' After a successful reopen the loop goes round again. The next pass
						' normally sees Open and exits with True.
						Case ConnectionState.Closed
							bReturn = DatabaseManager.openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자)
							If bReturn = False Then
								Exit While
							End If
						Case ConnectionState.Broken
							bReturn = DatabaseManager.openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자)
							If bReturn = False Then
								Exit While
							End If

					End Select
				End If


				Application.DoEvents()

				If g_bResetDB = True Then
					g_bResetDB = False

					bReturn = DatabaseManager.openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자)

					If bReturn = False Then
						Exit While
					End If
				End If


				If g_bCancelDB = True Then
					g_bCancelDB = False
					Exit While
				End If
			End While

		Catch ex As Exception
			bReturn = False
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		If bSetWaitTimer3 = True Then
			resetWaitTimer3()
		End If

		g_bResetDB = False
		g_bCancelDB = False

		Return bReturn

	End Function

	Private bSetWaitTimer4 As Boolean = False
	Private wait_timer4 As New System.Windows.Forms.Timer
	Private bTimeOut4 As Boolean = False

	Private Sub wait_timer_handler4(ByVal sender As Object, ByVal e As EventArgs)
		bTimeOut4 = True
	End Sub
	Private Sub setWaitTimer4()
		If bSetWaitTimer4 = False Then
			bSetWaitTimer4 = True
			wait_timer4.Interval = 2000
			AddHandler wait_timer4.Tick, AddressOf wait_timer_handler4
		End If
	End Sub
	Private Sub resetWaitTimer4()
		If bSetWaitTimer4 = True Then
			wait_timer4.Interval = 0
			RemoveHandler wait_timer4.Tick, AddressOf wait_timer_handler4
			bSetWaitTimer4 = False
		End If
	End Sub

	''' <summary>
	''' g_canDoQuery2 checks g_odbcConn_작업상태, opening it quietly if it does not exist yet. Broken or
	''' Closed gets exactly one reopen attempt, and that attempt's result is returned.
	''' </summary>
	Public Function g_canDoQuery2(ByVal scrid As String) As Boolean
		Dim bReturn As Boolean = False
		Dim iCnt As Integer = 0

		Try
			If g_odbcConn_작업상태 Is Nothing Then
				bReturn = DatabaseManager.openDB도소매관리(g_odbcConn_작업상태, Common.g_작업환경.작업일자, False)
				If bReturn = False Then
					Exit Try
				End If
			End If

			While True
				Select Case g_odbcConn_작업상태.State
					Case ConnectionState.Open
						bReturn = True
						Exit While
					Case ConnectionState.Broken
						bReturn = DatabaseManager.openDB도소매관리(g_odbcConn_작업상태, Common.g_작업환경.작업일자, False)
						Exit While
					Case ConnectionState.Closed
						bReturn = DatabaseManager.openDB도소매관리(g_odbcConn_작업상태, Common.g_작업환경.작업일자, False)
						Exit While
					Case Else
						' For any other state the loop polls every 500 ms. After six polls (about
						' three seconds) it gives up with bReturn still False.
						System.Threading.Thread.Sleep(500)
						Application.DoEvents()
						iCnt += 1
						If iCnt >= 6 Then
							Exit While
						End If
				End Select
			End While

		Catch ex As Exception
			bReturn = False
			' Errors are rethrown as a new Exception carrying the full text of the original, so
			' the caller must catch them. This routine shows no message itself.
			Throw New Exception(ex.ToString)
		End Try

		Return bReturn

	End Function

	'2012-01-04 - 타겟 스크립트 실행시 Target일때 set names euckr 추가 ===> 문제 없음
	Public Function g_canDoQueryTarget(ByVal scrid As String) As Boolean
		Dim odbcCmd As Odbc.OdbcCommand = Nothing
		Dim odbcRd As Odbc.OdbcDataReader = Nothing
		Dim bReturn As Boolean = False
		Dim bSetNames As Boolean
		Dim iRetry As Integer
		Dim iCnt As Integer = 0

		iRetry = 0
		bSetNames = True

		Do While iRetry < 3
			Try
				If g_odbcConnTarget Is Nothing Then
					bReturn = DatabaseManager.openDBTarget(g_odbcConnTarget, Common.g_작업환경.작업일자, False)
					If bReturn = False Then
						iRetry = 3
						Continue Do
					End If
				End If

				While True
					Select Case g_odbcConnTarget.State
						Case ConnectionState.Open
							' When the connection is open, a version probe runs through
							' setodbcCmd. "set names euckr" is sent unless the version starts with
							' "4.0". A failure during this step triggers a rebuild of the target
							' connection.
							Try
								setodbcCmd(odbcCmd, odbcRd)
								odbcCmd.CommandText = "show variables like 'version'"
								odbcRd = odbcCmd.ExecuteReader()
								If odbcRd.HasRows Then
									odbcRd.Read()
									If Mid(cls공통.checknull(odbcRd("Value"), "S"), 1, 3) = "4.0" Then
										bSetNames = False
									End If
								End If
								odbcRd.Close()
								If bSetNames = True Then
									odbcCmd.CommandText = MYSQL_SET_CHARSET
									odbcCmd.ExecuteNonQuery()
								End If
							Catch ex As Exception
								bReturn = DatabaseManager.openDBTarget(g_odbcConnTarget, Common.g_작업환경.작업일자, False)
								If bReturn = False Then
									Exit Select
								End If
							End Try
							resetodbcCmd(odbcCmd, odbcRd)
							bReturn = True
							Return bReturn
						Case ConnectionState.Broken
							' A reopen failure uses up one attempt and restarts the outer loop. A
							' successful reopen leaves the inner loop, and Exit Do then returns
							' True; openDBTarget has already applied the charset in that case.
							bReturn = DatabaseManager.openDBTarget(g_odbcConnTarget, Common.g_작업환경.작업일자, False)
							If bReturn = False Then
								iRetry += 1
								Continue Do
							End If
							Exit While
						Case ConnectionState.Closed
							bReturn = DatabaseManager.openDBTarget(g_odbcConnTarget, Common.g_작업환경.작업일자, False)
							If bReturn = False Then
								iRetry += 1
								Continue Do
							End If
							Exit While
					End Select

					Application.DoEvents()
					' States other than Open, Broken and Closed simply spin. iCnt caps this at
					' 5000 passes before the method gives up with the current bReturn.
					iCnt += 1
					If iCnt >= 5000 Then
						Exit Do
					End If
				End While

			Catch ex As Exception
				bReturn = False
				iRetry += 1
				Continue Do
			End Try

			Exit Do
		Loop

		Return bReturn

	End Function

	''' <summary>
	''' This overload works like the parameterless g_canDoQuery but on a caller-supplied connection.
	''' Every reopen shows the progress dialog. Busy states are waited on through wait_timer4
	''' instead of a one-second sleep.
	''' </summary>
	Public Function g_canDoQuery(ByRef oleConn As Odbc.OdbcConnection, ByVal scrid As String) As Boolean
		Dim bReturn As Boolean = True

		Try
			If oleConn Is Nothing Then
				bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, True)
				If bReturn = False Then
					Exit Try
				End If
			End If

			While True

				If oleConn Is Nothing = False Then
					Select Case oleConn.State
						Case ConnectionState.Open
							Exit While
						Case ConnectionState.Connecting, ConnectionState.Executing, ConnectionState.Fetching
							If bSetWaitTimer4 = False Then
								setWaitTimer4()
							End If
							If bTimeOut4 = True Then
								resetWaitTimer4()
								bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, True)
								If bReturn = False Then
									Exit While
								End If
							End If
						Case ConnectionState.Broken
							bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, True)
							If bReturn = False Then
								Exit While
							End If
						Case ConnectionState.Closed
							bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, True)
							If bReturn = False Then
								Exit While
							End If
					End Select
				End If

				Application.DoEvents()

				If g_bResetDB = True Then
					g_bResetDB = False

					bReturn = DatabaseManager.openDB도소매관리(oleConn, Common.g_작업환경.작업일자, True)

					If bReturn = False Then
						Exit While
					End If
				End If

				If g_bCancelDB = True Then
					g_bCancelDB = False
					Exit While
				End If
			End While

		Catch ex As Exception
			' The catch clears the timer and both request flags before rethrowing. The caller
			' therefore gets the error with no state left behind from this call.
			bReturn = False
			If bSetWaitTimer4 = True Then
				resetWaitTimer4()
			End If
			g_bResetDB = False
			g_bCancelDB = False
			Throw New Exception(ex.ToString)
		End Try

		If bSetWaitTimer4 = True Then
			resetWaitTimer4()
		End If

		g_bResetDB = False
		g_bCancelDB = False

		Return bReturn

	End Function

	''' <summary>
	''' setCharset acts only when the global DB종류 is "MYSQL"; for any other kind it returns True
	''' without touching the connection. It reads the server version, skips SET NAMES for 4.0
	''' servers and for MariaDB, and otherwise sends "set names euckr".
	''' </summary>
	Public Function setCharset(ByRef conn As Odbc.OdbcConnection) As Boolean
		Dim bReturn As Boolean = True
		Dim bSetNames As Boolean = True
		Dim odbcCmd As Odbc.OdbcCommand
		Dim odbcRd As Odbc.OdbcDataReader

		Try
			Select Case Common.g_작업환경.DB종류
				Case "MYSQL"
					odbcCmd = conn.CreateCommand()
					odbcCmd.CommandText = "show variables like 'version'"
					odbcRd = odbcCmd.ExecuteReader()
					If odbcRd.HasRows Then
						odbcRd.Read()
						' MariaDB's ODBC driver refuses SET NAMES: it sets the connection's charset itself.
						If Mid(cls공통.checknull(odbcRd("Value"), "S"), 1, 3) = "4.0" Or InStr(cls공통.checknull(odbcRd("Value"), "S"), "MariaDB") > 0 Then
							bSetNames = False
						End If
					End If
					odbcRd.Close()
					If bSetNames = True Then
						odbcCmd.CommandText = MYSQL_SET_CHARSET
						odbcCmd.ExecuteNonQuery()
					End If
					odbcCmd.Dispose()
			End Select
		Catch ex As Exception
			' Failures are shown through Common.disErrMsg under screen id "DBMgt" and return
			' False. openDB도소매관리 passes that False on as its own result.
			bReturn = False
			Common.disErrMsg("DBMgt", "오류가 발생되었습니다.", ex, 0)
		End Try

		Return bReturn

	End Function

#End Region

#Region "연결문자열 복원"

	''' <summary>
	''' decode3 rebuilds m_strName3 by XOR-ing each character's ANSI code with a key. The key starts
	''' at 23 and rises by one per character. The other table-based decoders use the same scheme,
	''' differing only in their table and starting key.
	''' </summary>
	Private Function decode3() As String
		Dim i, iLen As Integer
		Dim strResult As String
		Dim iKey As Integer = 23

		iLen = m_strName3.Length
		strResult = ""
		For i = 0 To iLen - 1
			strResult &= Chr(Asc(m_strName3.Chars(i)) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	''' <summary>
	''' decode4 uses starting key 32. It is Public because getConnectionString and openExcel in this
	''' module use it, and callers elsewhere may as well.
	''' </summary>
	Public Function decode4() As String
		Dim i, iLen As Integer
		Dim strResult As String
		Dim iKey As Integer = 32

		iLen = m_strName4.Length
		strResult = ""
		For i = 0 To iLen - 1
			strResult &= Chr(Asc(m_strName4.Chars(i)) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	''' <summary>
	''' decode1 and decode2 both start at key 45 but read different tables. decode1_1 starts at 55.
	''' </summary>
	Private Function decode1() As String
		Dim i, iLen As Integer
		Dim strResult As String
		Dim iKey As Integer = 45

		iLen = m_strName1.Length
		strResult = ""
		For i = 0 To iLen - 1
			strResult &= Chr(Asc(m_strName1.Chars(i)) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	Private Function decode1_1() As String
		Dim i, iLen As Integer
		Dim strResult As String
		Dim iKey As Integer = 55

		iLen = m_strName1_1.Length
		strResult = ""
		For i = 0 To iLen - 1
			strResult &= Chr(Asc(m_strName1_1.Chars(i)) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	Private Function decode2() As String
		Dim i, iLen As Integer
		Dim strResult As String
		Dim iKey As Integer = 45

		iLen = m_str0.Length
		strResult = ""
		For i = 0 To iLen - 1
			strResult &= Chr(Asc(m_str0.Chars(i)) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	''' <summary>
	''' decode5 to decode10 work on Integer arrays instead of strings. UBound gives the last index,
	''' so each array is walked in full, with the key starting at 32, 130 or 131 and increasing by
	''' one per element.
	''' </summary>
	Public Function decode5() As String
		Dim i, iUpper As Integer
		Dim strResult As String
		Dim iKey As Integer = 32

		iUpper = UBound(m_strName5, 1)
		strResult = ""
		For i = 0 To iUpper
			strResult &= Chr(m_strName5(i) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	Public Function decode6() As String
		Dim i, iUpper As Integer
		Dim strResult As String
		Dim iKey As Integer = 130

		iUpper = UBound(m_strName6, 1)
		strResult = ""
		For i = 0 To iUpper
			strResult &= Chr(m_strName6(i) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	Private Function decode7() As String
		Dim i, iUpper As Integer
		Dim strResult As String
		Dim iKey As Integer = 130

		iUpper = UBound(m_strName7, 1)
		strResult = ""
		For i = 0 To iUpper
			strResult &= Chr(m_strName7(i) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	Private Function decode8() As String
		Dim i, iUpper As Integer
		Dim strResult As String
		Dim iKey As Integer = 131

		iUpper = UBound(m_strName8, 1)
		strResult = ""
		For i = 0 To iUpper
			strResult &= Chr(m_strName8(i) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	Private Function decode9() As String
		Dim i, iUpper As Integer
		Dim strResult As String
		Dim iKey As Integer = 131

		iUpper = UBound(m_strName9, 1)
		strResult = ""
		For i = 0 To iUpper
			strResult &= Chr(m_strName9(i) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

	Private Function decode10() As String
		Dim i, iUpper As Integer
		Dim strResult As String
		Dim iKey As Integer = 131

		iUpper = UBound(m_strName10, 1)
		strResult = ""
		For i = 0 To iUpper
			strResult &= Chr(m_strName10(i) Xor iKey)
			iKey += 1
		Next
		Return strResult
	End Function

#End Region

#Region "각종 DB 연결 및 해제"

	''' <summary>
	''' openDB기본자료 opens the Jet database file built from g_strDB명기본자료 plus g_strMDB확장명 in the
	''' application's startup folder. It closes and disposes any previous connection held in the
	''' caller's variable first. Failure shows a message box and returns False.
	''' </summary>
	Public Function openDB기본자료(ByRef oleConn As OleDb.OleDbConnection) As Boolean
		decode2()
		Dim bReturn As Boolean = True
		Dim strFile, strDBName, strProvider, strConnect As String

		Try
			strDBName = g_strDB명기본자료
			strProvider = "Microsoft.Jet.OLEDB.4.0"
			strFile = Application.StartupPath & "\" & strDBName & g_strMDB확장명

			' An error while closing the old connection falls back to Dispose alone, and any error
			' from that is ignored. A broken previous connection therefore never blocks opening
			' the new one.
			If oleConn Is Nothing = False Then
				Try
					If oleConn.State = ConnectionState.Open Then
						oleConn.Close()
					End If
					oleConn.Dispose()
				Catch ex As Exception
					Try
						oleConn.Dispose()
					Catch ex2 As Exception
					End Try
				End Try
			End If

			' The file path is wrapped in single quotes, so a path containing spaces stays one
			' value inside the connection string.
			strConnect = decode3() & strProvider & decode4() & "'" & strFile & "'" & decode1() & decode2()
			oleConn = New OleDb.OleDbConnection(strConnect)
			oleConn.Open()
			m_bDecoded = True
		Catch ex As Exception
			bReturn = False
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		Return bReturn
	End Function

	''' <summary>
	''' closeDB기본자료 only closes the connection, ignoring errors. The object is neither disposed nor
	''' cleared, so it can be reopened later.
	''' </summary>
	Public Sub closeDB기본자료(ByRef oleConn As OleDb.OleDbConnection)
		Try
			If oleConn Is Nothing = False Then
				oleConn.Close()
			End If
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' This OleDb overload of openDBF treats strDir as the data source folder. A Nothing connection
	''' is allowed: the failing Dispose call is caught and ignored.
	''' </summary>
	Public Function openDBF(ByRef oleConn As OleDb.OleDbConnection, ByVal strDir As String) As Boolean
		decode2()
		Dim bReturn As Boolean = True
		Dim strFile, strFolder, strProvider, strConnect As String

		Try
			strFolder = strDir
			strProvider = "xBase"
			strFile = strFolder

			Try
				If oleConn Is Nothing = False Then
					oleConn.Close()
				End If
			Catch ex As Exception
			End Try

			Try
				oleConn.Dispose()
			Catch ex As Exception
			End Try

			strConnect = decode3() & strProvider & decode4() & "'" & strFile & "'"
			oleConn = New OleDb.OleDbConnection(strConnect)
			oleConn.Open()
			m_bDecoded = True
		Catch ex As Exception
			bReturn = False
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		Return bReturn
	End Function

	''' <summary>
	''' closeDBF ignores errors from Close, then disposes the connection and clears the caller's
	''' variable.
	''' </summary>
	Public Sub closeDBF(ByRef oleConn As OleDb.OleDbConnection)
		If oleConn Is Nothing = False Then
			Try
				oleConn.Close()
			Catch ex As Exception
			End Try
			oleConn.Dispose()
			oleConn = Nothing
		End If
	End Sub

	''' <summary>
	''' The ByRef parameter g_odbcConnection hides the module field of the same name. This routine
	''' therefore rebuilds whichever connection the caller passes, which is why it serves both the
	''' main and the work-status connections. It returns False on an unknown database kind or any
	''' error, without a message.
	''' </summary>
	Public Function openDB도소매관리(ByRef g_odbcConnection As Odbc.OdbcConnection, ByVal dtWork As Date, Optional ByVal b대화상자표시 As Boolean = True) As Boolean
		Dim frmStatus As StatusProgressForm = Nothing

		If b대화상자표시 = True Then
			frmStatus = New StatusProgressForm
			frmStatus.set제목("작업 상태")
			frmStatus.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
			frmStatus.Show()
			frmStatus.TopMost = True
			Application.DoEvents()
		End If

		Dim bReturn As Boolean = True
		Dim strConnect, strDataSource, strDBName, strProvider As String

		Try
			' When no database kind is configured, it is inferred from the port: "3306" means
			' MYSQL, and any other value, including empty, means MSSQL. The inferred kind is saved
			' into g_작업환경, so later calls use it directly.
			If Common.g_작업환경.DB종류 = "" Then
				Select Case Common.g_작업환경.DB포트
					Case "3306"
						Common.g_작업환경.DB종류 = "MYSQL"
					Case Else
						Common.g_작업환경.DB종류 = "MSSQL"
				End Select
			End If

			Select Case Common.g_작업환경.DB종류
				Case "MDB"
					' MDB keeps one file per year. For DB명 "X" and a work date in year Y, the file
					' is StartupPath\XY.MDB. The database name is then blanked because the file
					' path is the data source.
					strDBName = Common.g_작업환경.DB명 & dtWork.Year.ToString
					strProvider = "{Microsoft Access Driver (*.mdb)}"
					strDataSource = Application.StartupPath & "\" & strDBName & ".MDB"
					strDBName = ""
				Case "MSSQL"
					strDBName = Common.g_작업환경.DB명
					strProvider = "{SQL Server}"
					' For MSSQL, "host,port" in g_strDBServer is split: the host becomes the data
					' source and the port part is stored in g_strDBPort.
					strDataSource = cls공통.getSplitValue(g_strDBServer, ",", 0)
					g_strDBPort = cls공통.getSplitValue(g_strDBServer, ",", 1)
				Case "ORACLE"
					strDBName = Common.g_작업환경.DB명
					strProvider = "{Microsoft ODBC for Oracle}"
					strDataSource = g_strDBServer
				Case "MYSQL"
					strDBName = Common.g_작업환경.DB명
					strProvider = "{MySQL ODBC 3.51 Driver}"
					strDataSource = g_strDBServer
				Case "TIBERO"
					strDBName = Common.g_작업환경.DB명
					strProvider = "{Tibero 3 ODBC Driver}"
					strDataSource = g_strDBServer
				Case Else
					If b대화상자표시 = True Then
						frmStatus.Visible = False
					End If
					Application.DoEvents()
					bReturn = False
					Exit Try
			End Select

			' The old connection is closed and disposed before its variable is replaced. If Close
			' throws, Dispose is tried alone, so a broken connection still releases its resources.
			If g_odbcConnection Is Nothing = False Then
				Try
					g_odbcConnection.Close()
					g_odbcConnection.Dispose()
				Catch ex As Exception
					Try
						g_odbcConnection.Dispose()
					Catch ex2 As Exception
					End Try
				End Try
			End If

			strConnect = getConnectionString(Common.g_작업환경.DB종류, Common.g_작업환경.DB포트, Common.g_작업환경.DB_UID, Common.g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)
			g_odbcConnection = New Odbc.OdbcConnection(strConnect)
			' A 10-second connection timeout keeps an unreachable server from holding the UI for
			' long, since the progress form stays up until Open returns.
			g_odbcConnection.ConnectionTimeout = 10
			g_odbcConnection.Open()

			bReturn = setCharset(g_odbcConnection)
			If bReturn = False Then
				Exit Try
			End If
		Catch ex As Exception
			bReturn = False
			If b대화상자표시 = True Then
				frmStatus.Visible = False
			End If
			Application.DoEvents()
		End Try

		' The form is hidden and disposed on every path that created it, including failures.
		' Callers never need to clean it up.
		If b대화상자표시 = True Then
			frmStatus.Visible = False
			frmStatus.Dispose()
		End If
		Application.DoEvents()

		Return bReturn
	End Function

	''' <summary>
	''' openDBTarget mirrors openDB도소매관리 but reads the second set of settings (DB종류2, DB명2, DB서버2,
	''' DB_UID2, DB_PWD2). It sets no connection timeout, so the driver's default applies.
	''' </summary>
	Public Function openDBTarget(ByRef g_odbcConnection As Odbc.OdbcConnection, ByVal dtWork As Date, Optional ByVal b대화상자표시 As Boolean = True) As Boolean
		Dim frmStatus As StatusProgressForm = Nothing

		If b대화상자표시 = True Then
			frmStatus = New StatusProgressForm
			frmStatus.set제목("작업 상태")
			frmStatus.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
			frmStatus.Show()
			frmStatus.TopMost = True
			Application.DoEvents()
		End If

		Dim bReturn As Boolean = True
		Dim strConnect, strDataSource, strDBName, strProvider As String

		Try
			If Common.g_작업환경.DB종류2 = "" Then
				Select Case Common.g_작업환경.DB포트2
					Case "3306"
						Common.g_작업환경.DB종류2 = "MYSQL"
					Case Else
						Common.g_작업환경.DB종류2 = "MSSQL"
				End Select
			End If

			Select Case Common.g_작업환경.DB종류2
				Case "MDB"
					strDBName = Common.g_작업환경.DB명2 & dtWork.Year.ToString
					strProvider = "{Microsoft Access Driver (*.mdb)}"
					strDataSource = Application.StartupPath & "\" & strDBName & ".MDB"
					strDBName = ""
				Case "MSSQL"
					strDBName = Common.g_작업환경.DB명2
					strProvider = "{SQL Server}"
					strDataSource = cls공통.getSplitValue(Common.g_작업환경.DB서버2, ",", 0)
				Case "ORACLE"
					strDBName = Common.g_작업환경.DB명2
					strProvider = "{Microsoft ODBC for Oracle}"
					strDataSource = Common.g_작업환경.DB서버2
				Case "MYSQL"
					strDBName = Common.g_작업환경.DB명2
					strProvider = "{MySQL ODBC 3.51 Driver}"
					strDataSource = Common.g_작업환경.DB서버2
				Case "TIBERO"
					strDBName = Common.g_작업환경.DB명2
					strProvider = "{Tibero 3 ODBC Driver}"
					strDataSource = Common.g_작업환경.DB서버2
				Case Else
					If b대화상자표시 = True Then
						frmStatus.Visible = False
					End If
					Application.DoEvents()
					bReturn = False
					Exit Try
			End Select

			' The old connection is closed without a Nothing check. If the variable is empty, the
			' resulting exception is caught and ignored, and a first-time open proceeds normally.
			Try
				g_odbcConnection.Close()
				g_odbcConnection.Dispose()
			Catch ex As Exception
				Try
					g_odbcConnection.Dispose()
				Catch ex2 As Exception
				End Try
			End Try

			strConnect = getConnectionString(Common.g_작업환경.DB종류2, Common.g_작업환경.DB포트2, Common.g_작업환경.DB_UID2, Common.g_작업환경.DB_PWD2, strProvider, strDataSource, strDBName)
			g_odbcConnection = New Odbc.OdbcConnection(strConnect)
			g_odbcConnection.Open()

			' setCharset checks the primary DB종류, not DB종류2. The target connection therefore gets
			' the MySQL charset only when the primary kind is MYSQL.
			bReturn = setCharset(g_odbcConnection)
			If bReturn = False Then
				Exit Try
			End If
		Catch ex As Exception
			bReturn = False
			If frmStatus Is Nothing = False Then
				frmStatus.Visible = False
			End If
			If b대화상자표시 = True Then
				frmStatus.Visible = False
			End If
			Application.DoEvents()
		End Try

		If b대화상자표시 = True Then
			frmStatus.Visible = False
			frmStatus.Dispose()
		End If
		Application.DoEvents()

		Return bReturn
	End Function

	''' <summary>
	''' closeDB도소매관리 always works on the module-level g_odbcConnection and leaves it Nothing. The
	''' next g_canDoQuery or checkDB도소매관리 call will then open a fresh one.
	''' </summary>
	Public Function closeDB도소매관리() As Boolean
		If g_odbcConnection Is Nothing = False Then
			Select Case g_odbcConnection.State
				Case ConnectionState.Closed, ConnectionState.Broken
				Case Else
					g_odbcConnection.Close()
			End Select
			g_odbcConnection.Dispose()

			g_odbcConnection = Nothing
		End If

		Return True
	End Function

	''' <summary>
	''' closeDB작업상태 does the same for g_odbcConn_작업상태, so the next g_canDoQuery2 call reopens it.
	''' </summary>
	Public Function closeDB작업상태() As Boolean
		If g_odbcConn_작업상태 Is Nothing = False Then
			Select Case g_odbcConn_작업상태.State
				Case ConnectionState.Closed, ConnectionState.Broken
				Case Else
					g_odbcConn_작업상태.Close()
			End Select
			g_odbcConn_작업상태.Dispose()

			g_odbcConn_작업상태 = Nothing
		End If

		Return True
	End Function

	''' <summary>
	''' openExcel opens an Excel 8.0 workbook through Jet. Any previous connection in the variable
	''' is closed and disposed, with errors ignored. Open errors are shown by message box and return
	''' False.
	''' </summary>
	Public Function openExcel(ByRef oleConn As OleDb.OleDbConnection, ByVal strFile As String) As Boolean
		Dim bReturn As Boolean = False
		Dim strConnect As String = decode3() & "Microsoft.Jet.OLEDB.4.0;"

		strConnect = strConnect & decode4() & strFile & ";"
		strConnect = strConnect & "Extended Properties=Excel 8.0;"

		Try
			Try
				If oleConn Is Nothing = False Then
					If oleConn.State = ConnectionState.Open Then
						oleConn.Close()
					End If
					oleConn.Dispose()
				End If
				oleConn = Nothing
			Catch ex As Exception
			End Try

			oleConn = New OleDb.OleDbConnection(strConnect)
			oleConn.Open()
			bReturn = True
		Catch ex As Exception
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		Return bReturn
	End Function

	''' <summary>
	''' openDatabase opens a caller-supplied ODBC connection for any supported file or server kind.
	''' The progress form is always created and disposed but shown only when b상태표시 is True.
	''' </summary>
	Public Function openDatabase(ByRef odbcConn As Odbc.OdbcConnection, ByVal strDB종류 As String, ByVal strDataSource As String, ByVal strDBName As String, Optional ByVal b상태표시 As Boolean = True) As Boolean
		Dim bReturn As Boolean = True
		Dim frmStatus As New StatusProgressForm

		frmStatus.set제목("작업 상태")
		frmStatus.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
		If b상태표시 = True Then
			frmStatus.Show()
		End If
		frmStatus.TopMost = True
		Application.DoEvents()

		Dim strConnect, strPort, strProvider, strServer As String

		Try
			strPort = ""

			Select Case strDB종류
				Case "MDB"
					strProvider = "{Microsoft Access Driver (*.mdb)}"
					strDBName = ""
				Case "DBF"
					strProvider = "{Microsoft dBase Driver (*.dbf)}"
					strDBName = ""
				Case "XLS"
					strProvider = "{Microsoft Excel Driver (*.xls)}"
					strDBName = ""
				Case "MSSQL"
					strProvider = "{SQL Server}"
					strServer = strDataSource
					' For server kinds, strDataSource may carry a port after a comma.
					' "dbhost,3306" becomes data source "dbhost" and port "3306", and the port is
					' appended back after a comma in the connection string.
					strDataSource = cls공통.getSplitValue(strServer, ",", 0)
					strPort = cls공통.getSplitValue(strServer, ",", 1)
				Case "ORACLE"
					strProvider = "{Microsoft ODBC for Oracle}"
					strServer = strDataSource
					strDataSource = cls공통.getSplitValue(strServer, ",", 0)
					strPort = cls공통.getSplitValue(strServer, ",", 1)
				Case "MYSQL"
					strProvider = "{MySQL ODBC 3.51 Driver}"
					strServer = strDataSource
					strDataSource = cls공통.getSplitValue(strServer, ",", 0)
					strPort = cls공통.getSplitValue(strServer, ",", 1)
				Case "TIBERO"
					strProvider = "{Tibero 3 ODBC Driver}"
					strServer = strDataSource
					strDataSource = cls공통.getSplitValue(strServer, ",", 0)
					strPort = cls공통.getSplitValue(strServer, ",", 1)
				Case Else
					frmStatus.Visible = False
					Application.DoEvents()
					bReturn = False
					Exit Try
			End Select

			Try
				odbcConn.Close()
				odbcConn.Dispose()
			Catch ex As Exception
				Try
					odbcConn.Dispose()
				Catch ex2 As Exception
				End Try
			End Try

			' Every kind is passed to the driver through DBQ, whether it holds a file, a folder or
			' a server name.
			strConnect = "Driver=" & strProvider & ";DBQ=" & strDataSource & ""
			If strPort <> "" Then
				strConnect = strConnect & "," & strPort
			End If

			odbcConn = New Odbc.OdbcConnection(strConnect)
			odbcConn.Open()

			If strDB종류 = "MYSQL" Then
				bReturn = setCharset(odbcConn)
				If bReturn = False Then
					Exit Try
				End If
			End If
		Catch ex As Exception
			bReturn = False
			frmStatus.Visible = False
			Application.DoEvents()
		End Try

		frmStatus.Visible = False
		frmStatus.Dispose()
		Application.DoEvents()

		Return bReturn
	End Function

	''' <summary>
	''' closeDatabase takes the connection ByVal, so clearing odbcConn at the end has no effect on
	''' the caller's variable. Close and Dispose errors, including those from a Nothing argument,
	''' are ignored.
	''' </summary>
	Public Sub closeDatabase(ByVal odbcConn As Odbc.OdbcConnection)
		Try
			If odbcConn Is Nothing = False Then
				odbcConn.Close()
			End If
			odbcConn.Dispose()
		Catch ex As Exception
		End Try
		odbcConn = Nothing
	End Sub

	''' <summary>
	''' openMasterDB도소매관리 opens separate product and customer master connections, each only when its
	''' DB분리여부 flag is set. Kinds other than MSSQL, ORACLE and MYSQL return True at once without
	''' opening anything.
	''' </summary>
	Public Function openMasterDB도소매관리(ByVal dtWork As Date) As Boolean
		Dim bSkipped As Boolean
		Dim strDataSource As String = Nothing
		Dim strProvider As String = Nothing
		Dim bReturn As Boolean
		Dim frmStatus As New StatusProgressForm

		frmStatus.set제목("작업 상태")
		frmStatus.lbMsg.Text = "데이터베이스 서버에 연결 중입니다." & vbCrLf & "잠시 기다려주십시오."
		frmStatus.Show()
		frmStatus.TopMost = True
		Application.DoEvents()

		bReturn = True

		Dim strDBName As String

		Try
			Select Case Common.g_작업환경.DB종류
				Case "MSSQL"
					strProvider = "SQLOLEDB"
					strDataSource = CStr(bSkipped)
				Case "ORACLE"
					strProvider = "MSDAORA"
					strDataSource = CStr(bSkipped)
				Case "MYSQL"
				Case Else
					frmStatus.Visible = False
					frmStatus.Dispose()
					bSkipped = True
					Return bSkipped
			End Select

			If Common.g_작업환경.DB분리여부_상품마스터 = True Then
				strDBName = Common.g_작업환경.DB명_상품마스터
				g_odbcConn상품마스터 = New Odbc.OdbcConnection(getConnectionString(Common.g_작업환경.DB종류, Common.g_작업환경.DB포트, Common.g_작업환경.DB_UID, Common.g_작업환경.DB_PWD, strProvider, strDataSource, strDBName))
				g_odbcConn상품마스터.Open()
				' bReturn takes the result of the last setCharset call. If both masters are
				' opened, the customer connection's result overwrites the product connection's.
				bReturn = setCharset(g_odbcConn상품마스터)
			End If

			If Common.g_작업환경.DB분리여부_거래처마스터 = True Then
				strDBName = Common.g_작업환경.DB명_거래처마스터
				g_odbcConn거래처마스터 = New Odbc.OdbcConnection(getConnectionString(Common.g_작업환경.DB종류, Common.g_작업환경.DB포트, Common.g_작업환경.DB_UID, Common.g_작업환경.DB_PWD, strProvider, strDataSource, strDBName))
				g_odbcConn거래처마스터.Open()
				bReturn = setCharset(g_odbcConn거래처마스터)
			End If
		Catch ex As Exception
			' SendToBack keeps the progress form from covering the error message box that follows.
			bReturn = False
			frmStatus.SendToBack()
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		frmStatus.Visible = False
		frmStatus.Dispose()

		Return bReturn
	End Function

	''' <summary>
	''' This ODBC overload of openDBF opens a folder of dBase files through getConnectionString's
	''' "DBF" case. The port and credentials it passes are ignored by that case.
	''' </summary>
	Public Function openDBF(ByRef odbcConn As Odbc.OdbcConnection, ByVal strFolder As String) As Boolean
		Dim bReturn As Boolean = True

		Try
			Dim strDataSource, strDBName As String
			Dim strProvider As String = "{Microsoft dBase Driver (*.dbf)}"
			strDataSource = strFolder
			strDBName = ""
			Dim strConnect As String

			Try
				' Reading State on a Nothing connection throws. The catch then tries Dispose,
				' which also fails and is ignored, so a first-time open works.
				If odbcConn.State = ConnectionState.Open Then
					odbcConn.Close()
				End If
				odbcConn.Dispose()
			Catch ex As Exception
				Try
					odbcConn.Dispose()
				Catch ex2 As Exception
				End Try
			End Try

			strConnect = getConnectionString("DBF", Common.g_작업환경.DB포트, Common.g_작업환경.DB_UID, Common.g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)
			odbcConn = New Odbc.OdbcConnection(strConnect)
			odbcConn.Open()
		Catch ex As Exception
			bReturn = False
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		Return bReturn
	End Function

	''' <summary>
	''' openVFP opens a folder of FoxPro free tables through getConnectionString's "VFP" case, which
	''' sets shared rather than exclusive access.
	''' </summary>
	Public Function openVFP(ByRef odbcConn As Odbc.OdbcConnection, ByVal strFolder As String) As Boolean
		Dim bReturn As Boolean = True

		Try
			Dim strDataSource, strDBName As String
			Dim strProvider As String = "{Microsoft Visual FoxPro Driver}"
			strDataSource = strFolder
			strDBName = ""
			Dim strConnect As String

			Try
				If odbcConn.State = ConnectionState.Open Then
					odbcConn.Close()
				End If
				odbcConn.Dispose()
			Catch ex As Exception
				Try
					odbcConn.Dispose()
				Catch ex2 As Exception
				End Try
			End Try

			strConnect = getConnectionString("VFP", Common.g_작업환경.DB포트, Common.g_작업환경.DB_UID, Common.g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)
			odbcConn = New Odbc.OdbcConnection(strConnect)
			odbcConn.Open()
		Catch ex As Exception
			bReturn = False
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		Return bReturn
	End Function

	''' <summary>
	''' openMDB opens an Access file through the "MDB" case. When strPassword is non-empty, fixed
	''' text from decode8 and decode10 is appended to the connection string.
	''' </summary>
	Public Function openMDB(ByRef odbcConn As Odbc.OdbcConnection, ByVal strMDBFile As String, Optional ByVal strPassword As String = "") As Boolean
		Dim bReturn As Boolean = True

		Try
			Dim strDataSource, strDBName As String
			Dim strProvider As String = "{Microsoft Access Driver (*.mdb)}"
			strDataSource = strMDBFile
			strDBName = ""
			Dim strConnect As String

			Try
				If odbcConn.State = ConnectionState.Open Then
					odbcConn.Close()
				End If
				odbcConn.Dispose()
			Catch ex As Exception
				Try
					odbcConn.Dispose()
				Catch ex2 As Exception
				End Try
			End Try

			strConnect = getConnectionString("MDB", Common.g_작업환경.DB포트, Common.g_작업환경.DB_UID, Common.g_작업환경.DB_PWD, strProvider, strDataSource, strDBName)
			If strPassword <> "" Then
				strConnect = strConnect & decode8() & decode10()
			End If

			odbcConn = New Odbc.OdbcConnection(strConnect)
			odbcConn.Open()
		Catch ex As Exception
			bReturn = False
			MsgBox(ex.ToString, MsgBoxStyle.Critical)
		End Try

		Return bReturn
	End Function

#End Region

#Region "문자열 처리"

	''' <summary>
	''' EStr prepares text for SQL literals. Single quotes become backticks, and every % is doubled
	''' after any existing %% pair is first collapsed, so already-escaped input is not escaped
	''' twice. Example: "a'b%c%%d" becomes "a`b%%c%%d". Nothing is treated as an empty string by
	''' checknull.
	''' </summary>
	Public Function EStr(ByVal strVal As String) As String
		Dim strResult As String = cls공통.checknull(strVal, "S")

		If strResult <> "" Then
			strResult = strResult.Replace("'", "`")
			strResult = strResult.Replace("%%", "%")
			strResult = strResult.Replace("%", "%%")
		End If

		Return strResult
	End Function

	''' <summary>
	''' This overload escapes as above and then, when nLen is non-zero, cuts the result to at most
	''' nLen bytes. A character whose Asc code has an absolute value above 255 counts as two bytes.
	''' Example: "가나a" with nLen 3 keeps "가", because adding "나" would make 4 bytes.
	''' </summary>
	Public Function EStr(ByVal strVal As String, ByVal nLen As Integer) As String
		Dim strTemp As String = strVal

		If strTemp <> "" Then
			strTemp = strTemp.Replace("'", "`")
			strTemp = strTemp.Replace("%%", "%")
			strTemp = strTemp.Replace("%", "%%")
		End If

		Dim strResult As String = strTemp

		If nLen <> 0 Then
			strResult = ""
			Dim iCode, i As Integer
			Dim iByte As Integer = 0

			For i = 1 To nLen
				iCode = Asc(CChar(Mid(strTemp, i, 1)))
				' Math.Abs is needed because Asc can return negative values for double-byte
				' characters in the ANSI code page. Without it those characters would be counted
				' as one byte.
				If Math.Abs(iCode) > 255 Then
					iByte += 2
				Else
					iByte += 1
				End If
				If iByte > nLen Then
					Exit For
				End If
				strResult &= Mid(strTemp, i, 1)
			Next
		End If

		Return strResult
	End Function

	''' <summary>
	''' delCtrlChar replaces each character whose Asc code has an absolute value below 32 with a
	''' space, so the length is unchanged. Example: "a" &amp; vbTab &amp; "b" becomes "a b".
	''' Double-byte characters survive because their absolute codes are large.
	''' </summary>
	Public Function delCtrlChar(ByVal strVal As String) As String
		Dim i As Integer
		Dim strSource As String = strVal
		Dim strResult As String = ""

		For i = 1 To Len(strSource)
			If Math.Abs(Asc(CChar(Mid(strSource, i, 1)))) < 32 Then
				strResult &= " "
			Else
				strResult &= Mid(strSource, i, 1)
			End If
		Next

		Return strResult
	End Function

#End Region

#Region "트랜잭션"

	''' <summary>
	''' beginTrans starts a ReadCommitted transaction on g_odbcConnection. Commands get it only if
	''' they are built by setodbcCmd after this call, because setodbcCmd copies g_odbcTrans at
	''' creation time.
	''' </summary>
	Public Function beginTrans() As Boolean
		g_odbcTrans = g_odbcConnection.BeginTransaction(IsolationLevel.ReadCommitted)
		Return True
	End Function

	''' <summary>
	''' This overload stores the new transaction in the caller's variable. It returns False only if
	''' BeginTransaction yields Nothing; errors from BeginTransaction itself propagate.
	''' </summary>
	Public Function beginTrans(ByRef oleConnection As Odbc.OdbcConnection, ByRef odbcTrans As Odbc.OdbcTransaction) As Boolean
		odbcTrans = oleConnection.BeginTransaction(IsolationLevel.ReadCommitted)
		If odbcTrans Is Nothing Then
			Return False
		End If
		Return True
	End Function

	Public Function beginTransMySql() As Boolean
		g_mysqlTrans = g_mysqlConn.BeginTransaction(IsolationLevel.ReadCommitted)
		Return True
	End Function

	Public Function beginTransTarget() As Boolean
		Return beginTrans(g_odbcConnTarget, g_odbcTransTarget)
	End Function

	''' <summary>
	''' ADO.NET clears a transaction's Connection once it has been committed or rolled back. The
	''' second check therefore makes a repeated commit return False instead of throwing.
	''' </summary>
	Public Function commitTrans() As Boolean
		If g_odbcTrans Is Nothing Then
			Return False
		End If
		If g_odbcTrans.Connection Is Nothing Then
			Return False
		End If
		g_odbcTrans.Commit()
		Return True
	End Function

	Public Function commitTrans(ByRef odbcTrans As Odbc.OdbcTransaction) As Boolean
		If odbcTrans Is Nothing Then
			Return False
		End If
		If odbcTrans.Connection Is Nothing Then
			Return False
		End If
		odbcTrans.Commit()
		Return True
	End Function

	Public Function commitTransMySql() As Boolean
		If g_mysqlTrans Is Nothing Then
			Return False
		End If
		If g_mysqlTrans.Connection Is Nothing Then
			Return False
		End If
		g_mysqlTrans.Commit()
		Return True
	End Function

	Public Function commitTransTarget() As Boolean
		Return commitTrans(g_odbcTransTarget)
	End Function

	''' <summary>
	''' rollbackTrans also refuses when the owning connection is no longer open. A rollback after a
	''' dropped connection returns False instead of raising an error.
	''' </summary>
	Public Function rollbackTrans() As Boolean
		If g_odbcTrans Is Nothing Then
			Return False
		End If
		If g_odbcTrans.Connection Is Nothing Then
			Return False
		End If
		If g_odbcTrans.Connection.State <> ConnectionState.Open Then
			Return False
		End If
		g_odbcTrans.Rollback()
		Return True
	End Function

	''' <summary>
	''' Unlike the parameterless version, this overload does not check the connection state, so
	''' Rollback on a closed connection can throw to the caller.
	''' </summary>
	Public Function rollbackTrans(ByRef odbcTrans As Odbc.OdbcTransaction) As Boolean
		If odbcTrans Is Nothing Then
			Return False
		End If
		If odbcTrans.Connection Is Nothing Then
			Return False
		End If
		odbcTrans.Rollback()
		Return True
	End Function

	''' <summary>
	''' rollbackTransMySql swallows any exception from Rollback and then returns True. True
	''' therefore means only that the guards passed or an error was ignored.
	''' </summary>
	Public Function rollbackTransMySql() As Boolean
		Try
			If g_mysqlTrans Is Nothing Then
				Return False
			End If
			If g_mysqlTrans.Connection Is Nothing Then
				Return False
			End If
			If g_mysqlTrans.Connection.State <> ConnectionState.Open Then
				Return False
			End If
			g_mysqlTrans.Rollback()
		Catch ex As Exception
		End Try
		Return True
	End Function

	Public Function rollbackTransTarget() As Boolean
		Return rollbackTrans(g_odbcTransTarget)
	End Function

#End Region

#Region "Command 준비 및 해제"

	''' <summary>
	''' The setocmd overloads are short aliases that forward their arguments unchanged to the
	''' matching setodbcCmd overload.
	''' </summary>
	Public Sub setocmd(ByRef odbcCmd As Odbc.OdbcCommand, ByRef odbcRd As Odbc.OdbcDataReader)
		setodbcCmd(odbcCmd, odbcRd)
	End Sub

	Public Sub setocmd(ByRef oleConn As Odbc.OdbcConnection, ByRef odbcTrans As Odbc.OdbcTransaction, ByRef odbcCmd As Odbc.OdbcCommand, ByRef odbcRd As Odbc.OdbcDataReader)
		setodbcCmd(oleConn, odbcTrans, odbcCmd, odbcRd)
	End Sub

	''' <summary>
	''' setodbcCmd disposes the caller's previous command and builds a new one on g_odbcConnection,
	''' attached to g_odbcTrans with the default timeout. For MySQL it then applies the charset
	''' through the same version probe as setCharset. The probe reuses the command, so callers must
	''' set CommandText afterwards.
	''' </summary>
	Public Sub setodbcCmd(ByRef odbcCmd As Odbc.OdbcCommand, ByRef odbcRd As Odbc.OdbcDataReader)
		Dim bSetNames As Boolean = True
		Dim iRetry As Integer

		Try
			If odbcCmd Is Nothing = False Then
				odbcCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		iRetry = 0
		While True
			Try
				odbcCmd = g_odbcConnection.CreateCommand()
				With odbcCmd
					.Transaction = g_odbcTrans
					.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_기본
				End With

				If Common.g_작업환경.DB종류 = "MYSQL" Then
					odbcCmd.CommandText = "show variables like 'version'"
					odbcRd = odbcCmd.ExecuteReader()
					If odbcRd.HasRows Then
						odbcRd.Read()
						If Mid(cls공통.checknull(odbcRd("Value"), "S"), 1, 3) = "4.0" Or InStr(cls공통.checknull(odbcRd("Value"), "S"), "MariaDB") > 0 Then
							bSetNames = False
						End If
					End If
					odbcRd.Close()
					If bSetNames = True Then
						odbcCmd.CommandText = MYSQL_SET_CHARSET
						odbcCmd.ExecuteNonQuery()
					End If
				End If
			Catch ex As Exception
				' Any failure reopens g_odbcConnection with the progress dialog and tries again.
				' Attempts 1 to 3 reconnect; the fourth failure (iRetry 4) rethrows the error text
				' wrapped in a new Exception.
				iRetry += 1
				If iRetry > 3 Then
					Throw New Exception(ex.ToString)
				End If
				openDB도소매관리(g_odbcConnection, Common.g_작업환경.작업일자, True)
				Continue While
			End Try
			Exit While
		End While
	End Sub

	''' <summary>
	''' setmysqlCmd does the same job for the native MySQL connection and g_mysqlTrans. It skips SET
	''' NAMES only for 4.0 servers, not for MariaDB, and it never retries: errors are rethrown at
	''' once.
	''' </summary>
	Public Sub setmysqlCmd(ByRef mysqlCmd As MySqlCommand, ByRef mysqlRd As MySqlDataReader)
		Dim bSetNames As Boolean = True

		Try
			If mysqlCmd Is Nothing = False Then
				mysqlCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		Try
			mysqlCmd = g_mysqlConn.CreateCommand()
			With mysqlCmd
				.Transaction = g_mysqlTrans
			End With

			If Common.g_작업환경.DB종류 = "MYSQL" Then
				mysqlCmd.CommandText = "show variables like 'version'"
				mysqlRd = mysqlCmd.ExecuteReader()
				If mysqlRd.HasRows Then
					mysqlRd.Read()
					If Mid(cls공통.checknull(mysqlRd("Value"), "S"), 1, 3) = "4.0" Then
						bSetNames = False
					End If
				End If
				mysqlRd.Close()
				If bSetNames = True Then
					mysqlCmd.CommandText = MYSQL_SET_CHARSET
					mysqlCmd.ExecuteNonQuery()
				End If
			End If
		Catch ex As Exception
			Throw New Exception(ex.ToString)
		End Try
	End Sub

	Public Sub setodbcCmdTarget(ByRef odbcCmd As Odbc.OdbcCommand, ByRef odbcRd As Odbc.OdbcDataReader)
		setodbcCmd(g_odbcConnTarget, g_odbcTransTarget, odbcCmd, odbcRd)
	End Sub

	''' <summary>
	''' This overload only disposes the old command and creates a new one on the given connection
	''' and transaction. It performs no charset step and no retry, so a charset needed on that
	''' connection must already be set.
	''' </summary>
	Public Sub setodbcCmd(ByRef oleConn As Odbc.OdbcConnection, ByRef odbcTrans As Odbc.OdbcTransaction, ByRef odbcCmd As Odbc.OdbcCommand, ByRef odbcRd As Odbc.OdbcDataReader)
		Try
			If odbcCmd Is Nothing = False Then
				odbcCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		odbcCmd = oleConn.CreateCommand()
		odbcCmd.Transaction = odbcTrans
		odbcCmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_기본
	End Sub

	''' <summary>
	''' resetodbcCmd releases both objects, ignoring errors, and sets both caller variables to
	''' Nothing. The pair can then be passed to setodbcCmd again. Calling it twice is harmless.
	''' </summary>
	Public Sub resetodbcCmd(ByRef odbcCmd As Odbc.OdbcCommand, ByRef odbcRd As Odbc.OdbcDataReader)
		Try
			If odbcCmd Is Nothing = False Then
				odbcCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		Try
			If odbcRd Is Nothing = False AndAlso odbcRd.IsClosed = False Then
				odbcRd.Close()
			End If
		Catch ex As Exception
		End Try

		odbcCmd = Nothing
		odbcRd = Nothing
	End Sub

	Public Sub resetmysqlCmd(ByRef mysqlCmd As MySqlCommand, ByRef mysqlRd As MySqlDataReader)
		Try
			If mysqlCmd Is Nothing = False Then
				mysqlCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		Try
			If mysqlRd Is Nothing = False AndAlso mysqlRd.IsClosed = False Then
				mysqlRd.Close()
			End If
		Catch ex As Exception
		End Try

		mysqlCmd = Nothing
		mysqlRd = Nothing
	End Sub

	''' <summary>
	''' setOleCmd and resetOleCmd, and setSqlCmd and resetSqlCmd below, follow the same
	''' create-then-release pattern for OleDb and SqlClient, with no charset step.
	''' </summary>
	Public Sub setOleCmd(ByRef oleConn As OleDb.OleDbConnection, ByRef oleTrans As OleDb.OleDbTransaction, ByRef oleCmd As OleDb.OleDbCommand, ByRef oleRd As OleDb.OleDbDataReader)
		Try
			If oleCmd Is Nothing = False Then
				oleCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		oleCmd = oleConn.CreateCommand()
		oleCmd.Transaction = oleTrans
		oleCmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_기본
	End Sub

	Public Sub resetOleCmd(ByRef oleCmd As OleDb.OleDbCommand, ByRef oleRd As OleDb.OleDbDataReader)
		Try
			If oleCmd Is Nothing = False Then
				oleCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		Try
			If oleRd Is Nothing = False AndAlso oleRd.IsClosed = False Then
				oleRd.Close()
			End If
		Catch ex As Exception
		End Try

		oleCmd = Nothing
		oleRd = Nothing
	End Sub

	Public Sub setSqlCmd(ByRef sqlConn As SqlConnection, ByRef sqlTrans As SqlTransaction, ByRef sqlCmd As SqlCommand, ByRef sqlRd As SqlDataReader)
		Try
			If sqlCmd Is Nothing = False Then
				sqlCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		sqlCmd = sqlConn.CreateCommand()
		sqlCmd.Transaction = sqlTrans
		sqlCmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_기본
	End Sub

	Public Sub resetSqlCmd(ByRef sqlCmd As SqlCommand, ByRef sqlRd As SqlDataReader)
		Try
			If sqlCmd Is Nothing = False Then
				sqlCmd.Dispose()
			End If
		Catch ex As Exception
		End Try

		Try
			If sqlRd Is Nothing = False AndAlso sqlRd.IsClosed = False Then
				sqlRd.Close()
			End If
		Catch ex As Exception
		End Try

		sqlCmd = Nothing
		sqlRd = Nothing
	End Sub

#End Region

#Region "기타"

	''' <summary>
	''' Year 1 is the default value of Date and the year of DATE_NULL, so it marks a transaction
	''' date that was never set.
	''' </summary>
	Public Function valid거래일자(ByVal 거래일자 As Date) As Boolean
		If 거래일자.Year = 1 Then
			Return False
		End If
		Return True
	End Function

	''' <summary>
	''' delete지정테이블레코드 builds a DELETE statement from the table name and the condition as given. An
	''' empty condition removes every row of the table. The timeout is raised to 600 seconds for
	''' large deletes, and errors are rethrown after the command is released.
	''' </summary>
	Public Function delete지정테이블레코드(ByVal str테이블명 As String, ByVal str검색조건 As String) As Boolean
		Dim bReturn As Boolean = True
		Dim odbcCmd As Odbc.OdbcCommand = Nothing
		Dim odbcRd As Odbc.OdbcDataReader = Nothing

		Try
			setodbcCmd(odbcCmd, odbcRd)
			odbcCmd.CommandTimeout = 600

			Dim strSQL As String = "delete from " & str테이블명
			If str검색조건 <> "" Then
				strSQL = strSQL & " where " & str검색조건
			End If

			odbcCmd.CommandText = strSQL
			odbcCmd.ExecuteNonQuery()
		Catch ex As Exception
			bReturn = False
			resetodbcCmd(odbcCmd, odbcRd)
			Throw New Exception(ex.ToString)
		End Try

		resetodbcCmd(odbcCmd, odbcRd)

		Return bReturn
	End Function

	''' <summary>
	''' mysqlSetCharset sets the connection charset, result charset and collation one by one through
	''' the caller's command, overwriting its CommandText. It acts only when DB종류 is "MYSQL" and the
	''' driver name does not contain "maodbc".
	''' </summary>
	Public Sub mysqlSetCharset(ByRef cmd As Odbc.OdbcCommand)
		' As with SET NAMES in setCharset: MariaDB's ODBC driver (libmaodbc) keeps the connection's
		' charset itself, and text it reads in another charset fails its conversion.
		If Common.g_작업환경.DB종류 = "MYSQL" AndAlso InStr(cmd.Connection.Driver, "maodbc") = 0 Then
			cmd.CommandText = "set character_set_connection = euckr"
			cmd.ExecuteNonQuery()
			cmd.CommandText = "set character_set_results = euckr"
			cmd.ExecuteNonQuery()
			cmd.CommandText = "set collation_connection = euckr_korean_ci"
			cmd.ExecuteNonQuery()
		End If
	End Sub

#End Region

#Region "작업 구분 클래스"

	''' <summary>
	''' These are shared labels for the kind of work performed. 미리보기 and 엑셀저장 hold two-character
	''' abbreviations, so stored values do not match the member names.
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

	''' <summary>
	''' These are shared labels for how a record is written: added, refreshed or accumulated.
	''' </summary>
	Public Class cls기록종류
		Public Shared 추가 As String = "추가"
		Public Shared 갱신 As String = "갱신"
		Public Shared 누적 As String = "누적"
	End Class

	''' <summary>
	''' cls기록방법 adds nothing of its own. Through inheritance, cls기록방법.추가 refers to the same shared
	''' field as cls기록종류.추가.
	''' </summary>
	Public Class cls기록방법
		Inherits cls기록종류
	End Class

	''' <summary>
	''' These are fixed reference dates held as text. The getters wrap a date in DATE_QT, so the
	''' result can be spliced into SQL as a quoted literal, e.g. get기초일자 returns 기초 between single
	''' quotes.
	''' </summary>
	Public Class cls기준일자종류
		Public Shared 전기1월 As String = "2003-01-01"
		Public Shared 전기12월 As String = "2003-12-01"
		Public Shared 기초재고 As String = "2004-01-01"
		Public Shared 기초 As String = "2004-01-01"
		Public Shared 현재고 As String = "2004-12-31"
		Public Shared 현재 As String = "2004-12-31"

		Public Shared Function get기초재고일자() As String
			Return DatabaseManager.DATE_QT & 기초재고 & DatabaseManager.DATE_QT
		End Function

		Public Shared Function get기초일자() As String
			Return DatabaseManager.DATE_QT & 기초 & DatabaseManager.DATE_QT
		End Function

		Public Shared Function get현재고일자() As String
			Return DatabaseManager.DATE_QT & 현재고 & DatabaseManager.DATE_QT
		End Function

		Public Shared Function get현재일자() As String
			Return DatabaseManager.DATE_QT & 현재 & DatabaseManager.DATE_QT
		End Function
	End Class

	''' <summary>
	''' These are one-digit codes for the processing period, in order from the shortest unit (day,
	''' "1") to the longest (year, "5").
	''' </summary>
	Public Class cls처리기간단위
		Public Const 일 As String = "1"
		Public Const 주 As String = "2"
		Public Const 월 As String = "3"
		Public Const 분기 As String = "4"
		Public Const 년 As String = "5"
	End Class

#End Region

End Module
