' Holds the database administration routines of this class: opening and closing a shared MySQL
' connection, reading a table's schema, seeding default reference data inside one transaction, and
' ODBC-based database creation, existence checks and account password handling. The MySQL methods
' share the global g_mysqlConn, so callers open it through openMySQL and end with closeMySQL;
' openMySQL first closes any connection left over from an earlier call. write기본자료 runs the
' default-data writers in a fixed order between beginTrans and commitTrans and stops at the first
' failure. The ODBC routines get their command through setodbcCmd and release it with resetodbcCmd
' after the Try block, on success and on failure alike.
Partial Public Class cls데이터테이블

    Public Function openMySQL(ByVal scrid As String) As Boolean
        ' The result starts as True, so when the working environment is not MySQL the function
        ' reports success without connecting; only an exception in the Try block turns it False.
        openMySQL = True
        Dim bNeed_set_names As Boolean = True

        If g_작업환경.DB종류 <> "MYSQL" Then
            Exit Function
        End If

        ' Drops any connection still held in g_mysqlConn so a second open never leaves the earlier
        ' one undisposed.
        closeMySQL()

        Try
            Dim connstr As String
            connstr = ""
            connstr = connstr & "Database=" & g_작업환경.DB명 'dbn
            ' The connection string is built from fixed keys plus pieces returned by
            ' DatabaseManager helpers, placed before the server name and around the user ID and
            ' password.
            connstr = connstr & DatabaseManager.decode4() & g_strDBServer 'svr
            connstr = connstr & "; port=" & g_strDBPort
            connstr = connstr & "; Persist Security Info=False"
            connstr = connstr & DatabaseManager.decode6() & g_strID & DatabaseManager.decode5() & g_strPWD 'uid, pwd
            connstr = connstr & "; character set=euckr"
            connstr = connstr & "; connect timeout=30"
            connstr = connstr & "; protocol=tcp"

            g_mysqlConn = New MySql.Data.MySqlClient.MySqlConnection(connstr)
            g_mysqlConn.Open()

            Dim mySQL명령 As MySql.Data.MySqlClient.MySqlCommand
            Dim myReader As MySql.Data.MySqlClient.MySqlDataReader
            mySQL명령 = g_mysqlConn.CreateCommand

            mySQL명령.CommandText = "show variables like 'version'"
            myReader = mySQL명령.ExecuteReader
            If myReader.HasRows Then
                myReader.Read()
                ' Only the first three characters of the version are compared: "4.0.27" gives
                ' "4.0" and skips SET NAMES, while "5.1.73" gives "5.1" and runs it.
                If Mid(cls공통.checknull(myReader.Item("Value"), "S"), 1, 3) = "4.0" Then
                    bNeed_set_names = False
                End If
            End If

            ' The reader must be closed before the same connection can run the SET NAMES command
            ' below.
            myReader.Close()

            If bNeed_set_names Then
                mySQL명령.CommandText = "set names euckr"
                mySQL명령.ExecuteNonQuery()
            End If
            mySQL명령.Dispose()

        Catch oExcept As Exception
            ' On failure the half-opened connection is disposed, and the caller receives False.
            openMySQL = False
            If Not g_mysqlConn Is Nothing Then
                g_mysqlConn.Dispose()
            End If
        End Try
    End Function

    Public Sub closeMySQL()
        If g_작업환경.DB종류 <> "MYSQL" Then
            Exit Sub
        End If

        Try
            If Not g_mysqlConn Is Nothing Then
                g_mysqlConn.Close()
                g_mysqlConn.Dispose()
            End If
        Catch oExcept As Exception

        End Try
        ' Cleared even when Close or Dispose threw, so the next openMySQL starts from an empty
        ' reference.
        g_mysqlConn = Nothing
    End Sub

    ''' <summary>
    ''' Returns whether the schema could be read; the separate ByRef flag reports whether the 거래처코드
    ''' column of the slip table is shorter than 32 characters.
    ''' </summary>
    Public Function mysql_check거래처코드_길이(ByVal scrid As String, ByRef bNeedModify As Boolean) As Boolean
        Dim bResult As Boolean
        mysql_check거래처코드_길이 = False
        bResult = False

        Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter()
        Dim mySQL명령 As MySql.Data.MySqlClient.MySqlCommand
        Dim m_sql As String
        Dim columnSize As Integer
        Dim table As DataTable
        Dim column As DataColumn

        Dim ds As New System.Data.DataSet
        Try
            bNeedModify = False

            bResult = openMySQL(scrid)

            ' A failed open jumps straight to the label, which still calls closeMySQL.
            If bResult = False Then GoTo ExitTrans
            mySQL명령 = g_mysqlConn.CreateCommand
            m_sql = "SELECT * FROM " & cls전표.TBLNAME_전표 & " LIMIT 1"

            mySQL명령.CommandText = m_sql
            da.SelectCommand = mySQL명령
            ds.Clear()

            ' FillSchema reads only column metadata, so the LIMIT 1 query keeps the server from
            ' sending rows that would be discarded anyway.
            da.FillSchema(ds, SchemaType.Source, cls전표.TBLNAME_전표)
            table = ds.Tables(cls전표.TBLNAME_전표)
            column = table.Columns("거래처코드")
            ' If the column is absent the size stays 32, so no change is requested. A VARCHAR(20)
            ' column gives a MaxLength of 20, which is below 32 and sets bNeedModify.
            columnSize = 32
            If Not column Is Nothing Then columnSize = column.MaxLength
            If columnSize < 32 Then
                bNeedModify = True
            End If

            ds.Clear()

            bResult = True
        Catch oExcept As Exception
            bResult = False
        End Try
ExitTrans:
        closeMySQL()
        ' The earlier assignment to the function name is overridden here; the outcome is whatever
        ' bResult holds.
        Return bResult
    End Function

    ''' <summary>
    ''' Creates a sample table if it does not exist, inserts two sample rows only when they are
    ''' missing, shows one row in a message box, and updates the other row's phone and birthday.
    ''' </summary>
    Private Function test_for_mysql(ByVal scrid As String) As Boolean
        test_for_mysql = True

        Dim bResult As Boolean = True

        Dim mySQL명령 As MySql.Data.MySqlClient.MySqlCommand
        Dim myReader As MySql.Data.MySqlClient.MySqlDataReader

        bResult = openMySQL(scrid)
        If bResult = False Then
            Return False
        End If

        Try
            mySQL명령 = g_mysqlConn.CreateCommand
            ' Uses whatever transaction is currently held in g_mysqlTrans; none is started here.
            mySQL명령.Transaction = g_mysqlTrans

            Dim 테이블이름, 전표, sql1 As String

            테이블이름 = "테스트"
            전표 = "CREATE TABLE IF NOT EXISTS " & 테이블이름 & "(" & _
                "이름     VARCHAR(32) NOT NULL," & _
                "전화     VARCHAR(32) NULL," & _
                "주소     VARCHAR(128) NULL," & _
                "birthday DATETIME NULL," & _
                "CONSTRAINT TEST_PK PRIMARY KEY (이름)" & _
                ")" & g_strCHARSET

            mySQL명령.CommandText = 전표
            mySQL명령.ExecuteNonQuery()

            sql1 = "INSERT INTO " & 테이블이름 & " (이름, 전화, 주소) values("

            전표 = "SELECT * FROM " & 테이블이름 & " where 이름='홍길동'"
            mySQL명령.CommandText = 전표
            myReader = mySQL명령.ExecuteReader
            ' Each existence check closes its reader before the INSERT, because the connection
            ' cannot run a new command while a reader is still open.
            If Not myReader.HasRows Then
                myReader.Close()
                mySQL명령.CommandText = sql1 & "'홍길동','123-1234','서울')"
                mySQL명령.ExecuteNonQuery()
            Else
                myReader.Close()
            End If

            전표 = "SELECT * FROM " & 테이블이름 & " where 이름='김철수'"
            mySQL명령.CommandText = 전표
            myReader = mySQL명령.ExecuteReader
            If Not myReader.HasRows Then
                myReader.Close()
                mySQL명령.CommandText = sql1 & "'김철수','231-1234','경기')"
                mySQL명령.ExecuteNonQuery()
            Else
                myReader.Close()
            End If

            전표 = "SELECT * FROM " & 테이블이름 & " where 이름='김철수'"
            mySQL명령.CommandText = 전표
            myReader = mySQL명령.ExecuteReader
            If myReader.HasRows Then
                myReader.Read()
                MsgBox("이름=" & cls공통.checknull(myReader.Item("이름"), "S") & _
                       ", 전화=" & cls공통.checknull(myReader.Item("전화"), "S") & _
                       ", 주소=" & cls공통.checknull(myReader.Item("주소"), "S"))
            End If
            myReader.Close()

            전표 = "UPDATE " & 테이블이름 & _
               " set 전화='" & Date.Now.ToShortTimeString & "'" & _
               ", birthday=" & DATE_QT & Date.Now.ToShortDateString & DATE_QT & _
               " WHERE 이름='홍길동'"

            mySQL명령.CommandText = 전표
            mySQL명령.ExecuteNonQuery()

        Catch oExcept As Exception
            test_for_mysql = False
            MsgBox(oExcept.ToString, MsgBoxStyle.Critical, scrid)
        End Try

        ' Disposal and closeMySQL run after the Try block, so the connection is released whether
        ' or not a statement threw.
        If Not mySQL명령 Is Nothing Then
            mySQL명령.Dispose()
        End If
        closeMySQL()
    End Function

#Region " ODBC로 샘플테이블 만들어 보기 "
    ''' <summary>
    ''' Performs the same check-then-insert and read-back sequence through ODBC, on a table named
    ''' test that this function does not create.
    ''' </summary>
    Private Function test(ByVal scrid As String) As Boolean
        test = True

        Dim odbc명령 As System.Data.Odbc.OdbcCommand
        Dim odbc읽기 As System.Data.Odbc.OdbcDataReader

        Try
            setodbcCmd(odbc명령, odbc읽기)

            Dim 전표 As String
            Dim sql1 As String
            Dim SQLstr As String

            전표 = "set names euckr"

            odbc명령.CommandText = 전표
            odbc명령.ExecuteNonQuery()

            '1. INSERT를 할 경우
            sql1 = "INSERT INTO test (이름, 전화, 주소, birthday) values("

            전표 = "SELECT * FROM test where 이름 = '홍길동'"
            odbc명령.CommandText = 전표
            odbc읽기 = odbc명령.ExecuteReader
            SQLstr = ""
            If Not odbc읽기.HasRows Then
                ' The INSERT is only prepared while the reader is open; an empty SQLstr after the
                ' reader closes means the row already exists.
                SQLstr = sql1 & "'홍길동','123-1234','서울','" & DateTime.Now.ToShortDateString() & "')"
            End If

            odbc읽기.Close()
            If Not SQLstr = "" Then
                odbc명령.CommandText = SQLstr
                odbc명령.ExecuteNonQuery()
            End If

            전표 = "SELECT * FROM test where 이름 = '김철수'"
            odbc명령.CommandText = 전표
            odbc읽기 = odbc명령.ExecuteReader
            SQLstr = ""
            If Not odbc읽기.HasRows Then
                SQLstr = sql1 & "'김철수','231-1234','경기','" & DateTime.Now.ToShortDateString() & "')"
            End If

            odbc읽기.Close()
            If Not SQLstr = "" Then
                odbc명령.CommandText = SQLstr
                odbc명령.ExecuteNonQuery()
            End If

            '2. SELECT를 할 경우
            전표 = "SELECT * FROM test where 이름='김철수'"
            odbc명령.CommandText = 전표
            odbc읽기 = odbc명령.ExecuteReader
            If odbc읽기.HasRows Then
                odbc읽기.Read()
                MsgBox("이름=" & cls공통.checknull(odbc읽기.Item("이름"), "S") & _
                       ", 전화=" & cls공통.checknull(odbc읽기.Item("전화"), "S") & _
                       ", 주소=" & cls공통.checknull(odbc읽기.Item("주소"), "S"))
            End If
            odbc읽기.Close()

        Catch oExcept As Exception
            test = False
            MsgBox(oExcept.ToString, MsgBoxStyle.Critical, scrid)
        End Try
        resetodbcCmd(odbc명령, odbc읽기)
    End Function

#End Region

    ''' <summary>
    ''' Writes every default reference table in one transaction. The True and False arguments are
    ''' passed through to the individual writers unchanged.
    ''' </summary>
    Public Function write기본자료(ByVal scrid As String) As Boolean
        Dim bTrans As Boolean = False
        Dim bResult As Boolean = True

        Try
            beginTrans()

            ' Set only after beginTrans returns, so an exception inside beginTrans never leads to
            ' a rollback of a transaction that was never started.
            bTrans = True

            ' Opens the source of the default data on oleConn; a failure jumps to the label, where
            ' oleConn is closed and the transaction rolled back.
            bResult = openDB기본자료(oleConn)

            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_거래처마스터_필드정보(scrid)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_상품마스터_필드정보(scrid)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_상품마스터_필드정보_가져오기(scrid)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_상품분류_필드정보_가져오기(scrid)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_상품분류(scrid)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_전표종류(scrid)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_은행(scrid, False)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_예금종류(scrid, False)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_신용카드구분(scrid)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_계정과목(scrid, True)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_계정대분류(scrid, True)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_계정그룹식별자(scrid, True)
            If bResult = False Then
                GoTo ExitTrans
            End If

            bResult = writeDefaultData_화면정보(scrid, False)
            If bResult = False Then
                GoTo ExitTrans
            End If

            ' A False result from commitTrans also leads to rollbackTrans at the label.
            bResult = commitTrans()

        Catch oExcept As Exception
            bResult = False
            If bTrans Then rollbackTrans()
            ' Cleared after the rollback in the handler so the label does not roll back a second
            ' time.
            bTrans = False
        End Try

ExitTrans:
        oleConn.Close()
        If bTrans And Not bResult Then
            rollbackTrans()
        End If

        Return bResult
    End Function

#Region " 데이터베이스 생성 및 확인 "
    ''' <summary>
    ''' Appends the given name directly to CREATE DATABASE. Any server error is shown in a message
    ''' box and returned as False.
    ''' </summary>
    Public Shared Function createDatabase(ByVal scrid As String, ByVal strDB명 As String) As Boolean
        createDatabase = True

        Dim odbc명령 As System.Data.Odbc.OdbcCommand
        Dim odbc읽기 As System.Data.Odbc.OdbcDataReader

        Try
            setodbcCmd(odbc명령, odbc읽기)
            Dim SQL문 As String
            SQL문 = "CREATE DATABASE " & strDB명

            odbc명령.CommandText = SQL문
            odbc명령.ExecuteNonQuery()

        Catch oExcept As Exception
            createDatabase = False
            MsgBox(oExcept.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(odbc명령, odbc읽기)
    End Function

    Public Shared Function existDatabase(ByVal scrid As String, ByVal strDB명 As String) As Boolean
        existDatabase = False

        Dim odbc명령 As System.Data.Odbc.OdbcCommand
        Dim odbc읽기 As System.Data.Odbc.OdbcDataReader

        Try
            setodbcCmd(odbc명령, odbc읽기)
            Dim SQL문 As String
            ' Lists the server's databases through a stored procedure, and the loop below matches
            ' on its DATABASE_NAME column.
            SQL문 = "EXEC sp_databases"

            odbc명령.CommandText = SQL문
            odbc읽기 = odbc명령.ExecuteReader
            While odbc읽기.Read

                ' Stops at the first row whose name equals strDB명. If nothing matches, or any
                ' error occurs, the function returns False.
                If cls공통.checknull(odbc읽기.Item("DATABASE_NAME"), "S") = strDB명 Then
                    existDatabase = True
                    Exit While
                End If
            End While
            odbc읽기.Close()

        Catch oExcept As Exception
            existDatabase = False
            MsgBox(oExcept.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(odbc명령, odbc읽기)
    End Function

#End Region


#Region " SA 계정 암호변경 "
    Public Shared Function changePassword(ByVal scrid As String, ByVal strPWD As String) As Boolean
        changePassword = False

        Dim odbc명령 As System.Data.Odbc.OdbcCommand
        Dim odbc읽기 As System.Data.Odbc.OdbcDataReader
        Dim SQL문 As String
        Dim MSDE_PWD As String

        Try

            ' The current password comes from the per-folder configuration after decoding and
            ' trimming; an empty value falls back to MSDE기본PWD().
            MSDE_PWD = Trim(cls환경설정.getConfigString폴더별WithDecode("DB서버암호"))

            If MSDE_PWD = "" Then
                MSDE_PWD = MSDE기본PWD()
            End If

            ' Security events are written before the attempt and again on the success path or in
            ' the handler, so each call leaves a trace in the security log.
            cls작업이벤트.write보안이벤트("MSDE 암호변경 시도.")
            setodbcCmd(odbc명령, odbc읽기)
            ' ODBC binds the ? markers by position, so the parameters must be added in the order
            ' old password, new password, login name; the @ names are not used for binding.
            SQL문 = "EXEC sp_password ?, ?, ?"

            odbc명령.CommandText = SQL문
            odbc명령.Parameters.AddWithValue("@old", MSDE_PWD)
            odbc명령.Parameters.AddWithValue("@new", strPWD)
            odbc명령.Parameters.AddWithValue("@loginame", MSDE기본ID())
            cls작업이벤트.write보안이벤트("MSDE 암호변경 완료.")
            changePassword = True
        Catch oExcept As Exception
            changePassword = False
            cls작업이벤트.write보안이벤트("MSDE 암호변경 실패.")
            MsgBox(oExcept.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(odbc명령, odbc읽기)
    End Function

#End Region
End Class
