' Brings existing database tables up to the schema the program expects, either by adding missing
' columns or by widening a column that is too short. Each public function follows the same path.
' It lists the target tables alongside parallel lists of column names, types, defaults and charset
' codes, then opens a transaction. It borrows the shared ODBC command and reader from
' DatabaseManager and reads each table's column definitions with a one-row SELECT passed to
' FillSchema. It issues ALTER TABLE only for columns that are absent or shorter than wanted. The
' SQL dialect and the charset clause depend on Common.g_작업환경.DB종류 ("MSSQL" or "MYSQL"). beginTrans
' and setodbcCmd must run before any statement, and resetodbcCmd runs on both the success and the
' error paths.
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient
Partial Public Class cls데이터테이블

    ''' <summary>매입, 매출 테이블의 card_code 컬럼 길이 확장</summary>
    Public Function alterTableSaleBuy2(ByVal scrid As String) As Boolean
        ' Widens card_code in the buy and sale tables to VARCHAR(24) when the live column is
        ' shorter, keeping its NULL/NOT NULL setting. The result is whatever commitTrans reports.
        ' On error it rolls back and rethrows instead of returning.
        Dim bRtn As Boolean = False
        ' Tracks whether a transaction has been opened and not yet committed; the catch block and
        ' the tail both check it before calling rollbackTrans.
        Dim bmycmd As Boolean = False
        Dim mycmd As Odbc.OdbcCommand
        Dim mSQLcmd As MySqlCommand
        Dim mAdapter As New Odbc.OdbcDataAdapter
        Dim mSQLAdapter As New MySqlDataAdapter
        Dim mColumn As DataColumn
        Dim mDataSet As New DataSet
        Dim mDataTable As New DataTable
        Dim mColDTable As New DataTable
        Dim mDr As OdbcDataReader

        bmycmd = False
        Dim strSQL As String
        Dim arrtblnames As New ArrayList
        Dim bSuccess As Boolean = False
        Dim ballownull As Boolean = True
        ' Three parallel lists where index k describes one column to check: its name, the full SQL
        ' type to apply, and the length that type provides. A new column needs an entry in each
        ' list at the same position.
        Dim arrColNames As New ArrayList, arrColTypes As New ArrayList, arrColLengths As New ArrayList
        Dim strTblName As String

        Dim tmpList2 As New ArrayList

        bSuccess = False
        ballownull = True

        Try
            '내부공유 테이블
            arrtblnames.Clear()
            arrtblnames.Add(clsBuy.TBLNAME_buy)
            arrtblnames.Add(clsSale.TBLNAME_sale)
            arrColNames.Clear()
            arrColNames.Add("card_code")
            arrColTypes.Clear()
            arrColTypes.Add("VARCHAR(24)")
            arrColLengths.Clear()
            ' Must agree with the size written in the type string above: the comparison uses this
            ' number, while the ALTER statement uses the string.
            arrColLengths.Add(24)

            '트랜잭션
            DatabaseManager.beginTrans()
            ' Set immediately after beginTrans so that any exception from here on rolls the
            ' transaction back.
            bmycmd = True

            '커맨드, 리더 설정
            DatabaseManager.setodbcCmd(mycmd, mDr)
            ' Only one of these becomes non-empty, so the probe is "SELECT  TOP 1 * FROM t" on SQL
            ' Server or "SELECT  * FROM t LIMIT 1" on MySQL; only the column definitions are
            ' wanted, not data.
            Dim selTopStr As String = "", selLimitStr As String = ""
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    selTopStr = " TOP 1"
                Case "MYSQL"
                    selLimitStr = " LIMIT 1"
                    '마이SQL 명령문 생성
                    mSQLcmd = DatabaseManager.g_mysqlConn.CreateCommand()
            End Select

            For j As Integer = 0 To arrtblnames.Count - 1
                strTblName = cls공통.checknull(arrtblnames.Item(j), "S")

                '각 테이블의 컬럼목록 조회
                strSQL = "SELECT " & selTopStr & " * FROM " & strTblName & selLimitStr
                mDataSet.Clear()
                Select Case Common.g_작업환경.DB종류
                    Case "MSSQL"
                        mycmd.CommandText = strSQL
                        mAdapter.SelectCommand = mycmd
                        ' FillSchema with SchemaType.Source loads column definitions such as
                        ' names, MaxLength and AllowDBNull into a DataTable named strTblName
                        ' without loading rows. The length and existence checks below depend on
                        ' this.
                        mAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                    Case "MYSQL"
                        '마이SQL 명령문
                        mSQLcmd.CommandText = strSQL
                        mSQLAdapter.SelectCommand = mSQLcmd
                        mSQLAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                End Select
                ' Looked up by the same name that was passed to FillSchema as the source table
                ' name.
                mColDTable = mDataSet.Tables.Item(strTblName)
                For j2 As Integer = 0 To arrColNames.Count - 1   '수정대상 길이값 비교
                    mColumn = mColDTable.Columns.Item(cls공통.checknull(arrColNames.Item(j2), "S"))
                    ' Example: a VARCHAR(20) card_code reports MaxLength 20; since 20 < 24 it is
                    ' altered. A column already 24 or longer is skipped, so running this again
                    ' issues no statement.
                    If mColumn.MaxLength < arrColLengths.Item(j2) Then
                        ' ALTER COLUMN and MODIFY COLUMN restate the whole column definition, so
                        ' the current nullability is read first and written back into the
                        ' statement.
                        ballownull = mColumn.AllowDBNull
                        Select Case Common.g_작업환경.DB종류
                            Case "MYSQL"
                                strSQL = "ALTER TABLE " & strTblName & " MODIFY COLUMN " & cls공통.checknull(arrColNames.Item(j2), "S")
                                strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j2), "S")
                                ' Only the MySQL branch pins the column to the euckr character set
                                ' with euckr_korean_ci collation; the SQL Server statement carries
                                ' no such clause.
                                strSQL = strSQL & " CHARACTER SET " & "euckr" & " COLLATE " & "euckr_korean_ci"
                            Case Else  '"MSSQL"
                                strSQL = "ALTER TABLE " & strTblName & " ALTER COLUMN " & cls공통.checknull(arrColNames.Item(j2), "S")
                                strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j2), "S")
                        End Select
                        ' Example SQL Server result for a non-nullable column: "ALTER TABLE <buy
                        ' table> ALTER COLUMN card_code VARCHAR(24) NOT NULL".
                        If ballownull Then
                            strSQL = strSQL & " NULL"
                        Else
                            strSQL = strSQL & " NOT NULL"
                        End If
                        mycmd.CommandText = strSQL
                        mycmd.ExecuteNonQuery()
                    End If
                Next
                mDataSet.Clear()
            Next
            If bmycmd Then
                bRtn = DatabaseManager.commitTrans()
            Else
                bRtn = True
            End If
            ' Cleared right after the commit attempt, so neither the catch block nor the tail
            ' rolls back once commitTrans has run, even if it returned False.
            bmycmd = False

        Catch ex As Exception
            If bmycmd Then
                DatabaseManager.rollbackTrans()
            End If
            bmycmd = False
            DatabaseManager.resetodbcCmd(mycmd, mDr)
            ' Only this method also calls closeMySQL on failure when running against MySQL, before
            ' rethrowing.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                closeMySQL()
            End If
            ' The new exception's message is the full ex.ToString() text, so callers get the
            ' original type, message and stack trace as a string rather than as InnerException.
            Throw New Exception(ex.ToString())
        End Try

        ' Reached only on success, because the catch rethrows. It releases the command and reader
        ' obtained from setodbcCmd.
        DatabaseManager.resetodbcCmd(mycmd, mDr)
        If (bmycmd = True) And (bRtn = False) Then
            DatabaseManager.rollbackTrans()
        End If
        bmycmd = False
        Return bRtn
    End Function

    ''' <summary>다나와매출주문서 테이블에 '부가세포함여부' 컬럼 추가</summary>
    Public Function alterTable다나와매출주문서(ByVal scrid As String) As Boolean
        ' Adds 부가세포함여부 as CHAR(1) NULL DEFAULT 'N' to the 다나와매출주문서 table when the column is
        ' absent. Errors are shown through Common.disErrMsg and swallowed, so the method then
        ' returns False instead of throwing.
        Dim bRtn As Boolean = False
        Dim bmycmd As Boolean = False
        Dim mycmd As Odbc.OdbcCommand
        Dim mSQLcmd As MySqlCommand
        Dim mAdapter As New Odbc.OdbcDataAdapter
        Dim mSQLAdapter As New MySqlDataAdapter
        Dim mColumn As DataColumn
        Dim mDataSet As New DataSet
        Dim mDataTable As New DataTable
        Dim mColDTable As New DataTable
        Dim mDr As OdbcDataReader

        bmycmd = False
        Dim strSQL As String
        Dim arrtblnames As New ArrayList
        Dim bSuccess As Boolean = False
        Dim ballownull As Boolean = True
        Dim arrColNames As New ArrayList, arrColTypes As New ArrayList
        Dim strTblName As String

        Dim tmpList2 As New ArrayList

        bSuccess = False
        ballownull = True

        Try
            arrtblnames.Clear()
            arrtblnames.Add(cls다나와매출주문서.TBLNAME_다나와매출주문서)
            arrColNames.Clear()
            arrColNames.Add("부가세포함여부")
            arrColTypes.Clear()
            ' The NULL DEFAULT 'N' clause is appended after the type (and, on MySQL, after the
            ' character set clause).
            arrColTypes.Add("CHAR(1)")

            '트랜잭션
            DatabaseManager.beginTrans()
            bmycmd = True

            '커맨드, 리더 설정
            DatabaseManager.setodbcCmd(mycmd, mDr)
            Dim selTopStr As String = "", selLimitStr As String = ""
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    selTopStr = " TOP 1"
                Case "MYSQL"
                    selLimitStr = " LIMIT 1"
                    '마이SQL 명령문 생성
                    mSQLcmd = DatabaseManager.g_mysqlConn.CreateCommand()
            End Select

            For j As Integer = 0 To arrtblnames.Count - 1
                strTblName = cls공통.checknull(arrtblnames.Item(j), "S")

                '각 테이블의 컬럼목록 조회
                strSQL = "SELECT " & selTopStr & " * FROM " & strTblName & selLimitStr
                mDataSet.Clear()
                Select Case Common.g_작업환경.DB종류
                    Case "MSSQL"
                        mycmd.CommandText = strSQL
                        mAdapter.SelectCommand = mycmd
                        mAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                    Case "MYSQL"
                        '마이SQL 명령문
                        mSQLcmd.CommandText = strSQL
                        mSQLAdapter.SelectCommand = mSQLcmd
                        mSQLAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                End Select
                mColDTable = mDataSet.Tables.Item(strTblName)
                ' Only the first listed name decides whether the table is altered. If it is
                ' missing, every listed column is added. With a single column this is the same
                ' test, but any later name would be skipped whenever the first one exists.
                mColumn = mColDTable.Columns.Item(cls공통.checknull(arrColNames.Item(0), "S"))
                ' DataColumnCollection.Item(String) returns Nothing for an unknown name, so a
                ' missing column is detected without an exception.
                If mColumn Is Nothing Then
                    mDataSet.Clear()
                    For j2 As Integer = 0 To arrColNames.Count - 1
                        Select Case Common.g_작업환경.DB종류
                            Case "MYSQL"
                                strSQL = "ALTER TABLE " & strTblName & " ADD COLUMN " & cls공통.checknull(arrColNames.Item(j2), "S")
                                strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j2), "S")
                                strSQL = strSQL & " CHARACTER SET " & "euckr" & " COLLATE " & "euckr_korean_ci"
                                ' MySQL result: "ALTER TABLE <t> ADD COLUMN 부가세포함여부 CHAR(1)
                                ' CHARACTER SET euckr COLLATE euckr_korean_ci NULL DEFAULT 'N'".
                                strSQL = strSQL & " NULL DEFAULT 'N'"
                            Case Else  '"MSSQL"
                                strSQL = "ALTER TABLE " & strTblName & " ADD " & cls공통.checknull(arrColNames.Item(j2), "S")
                                strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j2), "S")
                                ' SQL Server result: "ALTER TABLE <t> ADD 부가세포함여부 CHAR(1) NULL
                                ' DEFAULT 'N'". It has no COLUMN keyword and no charset clause.
                                strSQL = strSQL & " NULL DEFAULT 'N'"
                        End Select
                        mycmd.CommandText = strSQL
                        mycmd.ExecuteNonQuery()
                    Next
                End If
                mDataSet.Clear()
            Next
            ' bmycmd is not cleared after the commit here, so if commitTrans returns False the
            ' tail below calls rollbackTrans.
            If bmycmd Then
                bRtn = DatabaseManager.commitTrans()
            Else
                bRtn = True
            End If

        Catch ex As Exception
            If bmycmd Then
                DatabaseManager.rollbackTrans()
            End If
            bmycmd = False
            DatabaseManager.resetodbcCmd(mycmd, mDr)
            ' The error is reported to the user under the screen id scrid and not rethrown; bRtn
            ' stays False.
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' On the error path resetodbcCmd has already run in the catch block, so it runs a second
        ' time here.
        DatabaseManager.resetodbcCmd(mycmd, mDr)
        If (bmycmd = True) And (bRtn = False) Then
            DatabaseManager.rollbackTrans()
        End If
        bmycmd = False
        Return bRtn
    End Function

    ''' <summary>상품일자별매입가격 테이블에 '매입가격세액미분리' '매입가격재계산가능' 컬럼 추가</summary>
    Public Function alterTable상품일자별매입가격(ByVal scrid As String) As Boolean
        ' Adds 매입가격세액미분리 and 매입가격재계산가능 to the 상품일자별매입가격 table, each only if it is absent. Like
        ' alterTableSaleBuy2, it rethrows errors after rolling back.
        Dim bRtn As Boolean = False
        Dim bmycmd As Boolean = False
        Dim mycmd As Odbc.OdbcCommand
        Dim mSQLcmd As MySqlCommand
        Dim mAdapter As New Odbc.OdbcDataAdapter
        Dim mSQLAdapter As New MySqlDataAdapter
        Dim mColumn As DataColumn
        Dim mDataSet As New DataSet
        Dim mDataTable As New DataTable
        Dim mColDTable As New DataTable
        Dim mDr As OdbcDataReader

        bmycmd = False
        Dim strSQL As String
        Dim arrtblnames As New ArrayList
        Dim bSuccess As Boolean = False
        Dim ballownull As Boolean = True
        ' Four parallel lists indexed by column: name, type, trailing default clause, and a
        ' one-letter code. Only the code "C" adds the MySQL charset clause; other codes add
        ' nothing.
        Dim arrColNames As New ArrayList, arrColTypes As New ArrayList, arrColDefaults As New ArrayList
        Dim arrColDeleteds As New ArrayList
        Dim strTblName As String

        Dim tmpList2 As New ArrayList

        bSuccess = False
        ballownull = True

        Try
            arrtblnames.Clear()
            arrtblnames.Add(cls상품일자별매입가격.TBLNAME_상품일자별매입가격)
            arrColNames.Clear()
            arrColNames.Add("매입가격세액미분리")
            arrColNames.Add("매입가격재계산가능")
            arrColTypes.Clear()
            ' The first column's type is the part of DatabaseManager.g_strFloat that getSplitValue
            ' returns for separator "," and index 0, so it follows that setting. Its default entry
            ' is empty, which leaves nullability and default to the database.
            arrColTypes.Add(cls공통.getSplitValue(DatabaseManager.g_strFloat, ",", 0))
            arrColTypes.Add("CHAR(1)")
            arrColDefaults.Clear()
            arrColDefaults.Add("")
            arrColDefaults.Add("NULL DEFAULT 'N'")
            arrColDeleteds.Clear()
            arrColDeleteds.Add("D")
            arrColDeleteds.Add("C")

            '트랜잭션
            DatabaseManager.beginTrans()
            bmycmd = True

            '커맨드, 리더 설정
            DatabaseManager.setodbcCmd(mycmd, mDr)
            Dim selTopStr As String = "", selLimitStr As String = ""
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    selTopStr = " TOP 1"
                Case "MYSQL"
                    selLimitStr = " LIMIT 1"
                    '마이SQL 명령문 생성
                    mSQLcmd = DatabaseManager.g_mysqlConn.CreateCommand()
            End Select

            For j As Integer = 0 To arrtblnames.Count - 1
                strTblName = cls공통.checknull(arrtblnames.Item(j), "S")

                '각 테이블의 컬럼목록 조회
                strSQL = "SELECT " & selTopStr & " * FROM " & strTblName & selLimitStr
                mDataSet.Clear()
                Select Case Common.g_작업환경.DB종류
                    Case "MSSQL"
                        mycmd.CommandText = strSQL
                        mAdapter.SelectCommand = mycmd
                        mAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                    Case "MYSQL"
                        '마이SQL 명령문
                        mSQLcmd.CommandText = strSQL
                        mSQLAdapter.SelectCommand = mSQLcmd
                        mSQLAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                End Select
                mColDTable = mDataSet.Tables.Item(strTblName)
                ' Each column is tested separately here, unlike in alterTable다나와매출주문서. A table
                ' that already has one of the two columns still gets the other.
                For j2 As Integer = 0 To arrColNames.Count - 1
                    mColumn = mColDTable.Columns.Item(cls공통.checknull(arrColNames.Item(j2), "S"))
                    If mColumn Is Nothing Then
                        Select Case Common.g_작업환경.DB종류
                            Case "MYSQL"
                                strSQL = "ALTER TABLE " & strTblName & " ADD COLUMN " & cls공통.checknull(arrColNames.Item(j2), "S")
                                strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j2), "S")
                                ' Example on MySQL: the second column gives "ALTER TABLE <t> ADD
                                ' COLUMN 매입가격재계산가능 CHAR(1) CHARACTER SET euckr COLLATE
                                ' euckr_korean_ci NULL DEFAULT 'N'". The first column's statement
                                ' ends with a trailing space because its default is empty.
                                If cls공통.checknull(arrColDeleteds.Item(j2), "S") = "C" Then
                                    strSQL = strSQL & " CHARACTER SET euckr COLLATE euckr_korean_ci"
                                End If
                                strSQL = strSQL & " " & cls공통.checknull(arrColDefaults.Item(j2), "S")
                            Case Else  '"MSSQL"
                                strSQL = "ALTER TABLE " & strTblName & " ADD " & cls공통.checknull(arrColNames.Item(j2), "S")
                                strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j2), "S")
                                strSQL = strSQL & " " & cls공통.checknull(arrColDefaults.Item(j2), "S")
                        End Select
                        mycmd.CommandText = strSQL
                        mycmd.ExecuteNonQuery()
                    End If
                Next
                mDataSet.Clear()
            Next
            If bmycmd Then
                bRtn = DatabaseManager.commitTrans()
            Else
                bRtn = True
            End If

        Catch ex As Exception
            bRtn = False
            ' Here the command is reset before the rollback, whereas the other methods roll back
            ' first.
            DatabaseManager.resetodbcCmd(mycmd, mDr)
            If bmycmd Then
                DatabaseManager.rollbackTrans()
            End If
            bmycmd = False
            ' Rethrown with the full ex.ToString() text as the message, as in alterTableSaleBuy2.
            Throw New Exception(ex.ToString())
        End Try

        DatabaseManager.resetodbcCmd(mycmd, mDr)
        If (bmycmd = True) And (bRtn = False) Then
            DatabaseManager.rollbackTrans()
        End If
        bmycmd = False
        Return bRtn
    End Function

    ''' <summary>전표, 사내게시판, 다나와매출주문서 테이블에 누락된 컬럼 추가</summary>
    Public Function alterTable전표(ByVal scrid As String) As Boolean
        ' Assigning to the function name sets its implicit result, but the explicit Return bRtn at
        ' the end is what the caller receives.
        alterTable전표 = False
        ' Adds up to six columns across three tables. The table list and the column lists share
        ' one index j, so entry j means "column j on table j".
        Dim bRtn As Boolean = False
        Dim bmycmd As Boolean = False
        Dim mycmd As Odbc.OdbcCommand
        Dim mSQLcmd As MySqlCommand
        Dim mAdapter As New Odbc.OdbcDataAdapter
        Dim mSQLAdapter As New MySqlDataAdapter
        Dim mColumn As DataColumn
        Dim mDataSet As New DataSet
        Dim mDataTable As New DataTable
        Dim mColDTable As New DataTable
        Dim mDr As OdbcDataReader

        bmycmd = False
        Dim strSQL As String
        Dim arrtblnames As New ArrayList
        Dim bSuccess As Boolean = False
        Dim ballownull As Boolean = True
        Dim arrColNames As New ArrayList, arrColTypes As New ArrayList, arrColDefaults As New ArrayList
        Dim arrColDeleteds As New ArrayList
        Dim strTblName As String

        Dim tmpList2 As New ArrayList

        bSuccess = False
        ballownull = True

        Try
            '내부공유 테이블
            arrtblnames.Clear()
            ' Pairs by index: 0 is 전표/내부전달사항, 1 is 사내게시판/자료종류, 2 and 3 are 다나와매출주문서/전표일자 and 전표번호,
            ' 4 and 5 are 사내게시판/폐기자 and 폐기일시. A table listed twice has its schema read once per
            ' entry.
            arrtblnames.Add(cls전표.TBLNAME_전표)
            arrtblnames.Add(cls사내게시판.TBLNAME_사내게시판)
            arrtblnames.Add(cls다나와매출주문서.TBLNAME_다나와매출주문서)
            arrtblnames.Add(cls다나와매출주문서.TBLNAME_다나와매출주문서)
            arrtblnames.Add(cls사내게시판.TBLNAME_사내게시판)
            arrtblnames.Add(cls사내게시판.TBLNAME_사내게시판)
            arrColNames.Clear()
            arrColNames.Add("내부전달사항")
            arrColNames.Add("자료종류")
            arrColNames.Add("전표일자")
            arrColNames.Add("전표번호")
            arrColNames.Add("폐기자")
            arrColNames.Add("폐기일시")
            arrColTypes.Clear()
            arrColTypes.Add("VARCHAR(1024)")
            arrColTypes.Add("CHAR(1)")
            arrColTypes.Add("DATETIME")
            arrColTypes.Add("INT")
            arrColTypes.Add("VARCHAR(32)")
            arrColTypes.Add("DATETIME")
            arrColDefaults.Clear()
            arrColDefaults.Add("NULL")
            arrColDefaults.Add("NULL") 'N:일반 Y:사내게시판
            arrColDefaults.Add("NULL")
            ' 전표번호 is the only column here with a default value: INT NULL DEFAULT 0.
            arrColDefaults.Add("NULL DEFAULT 0")
            arrColDefaults.Add("NULL")
            arrColDefaults.Add("NULL")
            ' Only "C" entries, which are the VARCHAR and CHAR columns, get the MySQL euckr
            ' clause; the "T" and "N" entries get none.
            arrColDeleteds.Clear()
            arrColDeleteds.Add("C")
            arrColDeleteds.Add("C")
            arrColDeleteds.Add("T")
            arrColDeleteds.Add("N")
            arrColDeleteds.Add("C")
            arrColDeleteds.Add("T")

            '트랜잭션
            DatabaseManager.beginTrans()
            bmycmd = True

            '커맨드, 리더 설정
            DatabaseManager.setodbcCmd(mycmd, mDr)
            Dim selTopStr As String = "", selLimitStr As String = ""
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    selTopStr = " TOP 1"
                Case "MYSQL"
                    selLimitStr = " LIMIT 1"
                    '마이SQL 명령문 생성
                    mSQLcmd = DatabaseManager.g_mysqlConn.CreateCommand()
            End Select

            For j As Integer = 0 To arrtblnames.Count - 1
                strTblName = cls공통.checknull(arrtblnames.Item(j), "S")

                '각 테이블의 컬럼목록 조회
                strSQL = "SELECT " & selTopStr & " * FROM " & strTblName & selLimitStr
                mDataSet.Clear()
                Select Case Common.g_작업환경.DB종류
                    Case "MSSQL"
                        mycmd.CommandText = strSQL
                        mAdapter.SelectCommand = mycmd
                        mAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                    Case "MYSQL"
                        '마이SQL 명령문
                        mSQLcmd.CommandText = strSQL
                        mSQLAdapter.SelectCommand = mSQLcmd
                        mSQLAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                End Select
                mColDTable = mDataSet.Tables.Item(strTblName)
                ' The column is chosen with the table index j, which only works because all five
                ' lists have the same length and order.
                mColumn = mColDTable.Columns.Item(cls공통.checknull(arrColNames.Item(j), "S"))
                If mColumn Is Nothing Then
                    Select Case Common.g_작업환경.DB종류
                        Case "MYSQL"
                            ' Example for index 3 on MySQL: "ALTER TABLE <다나와매출주문서> ADD COLUMN
                            ' 전표번호 INT NULL DEFAULT 0". Index 0 gives "… 내부전달사항 VARCHAR(1024)
                            ' CHARACTER SET euckr COLLATE euckr_korean_ci NULL".
                            strSQL = "ALTER TABLE " & strTblName & " ADD COLUMN " & cls공통.checknull(arrColNames.Item(j), "S")
                            strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j), "S")
                            If cls공통.checknull(arrColDeleteds.Item(j), "S") = "C" Then
                                strSQL = strSQL & " CHARACTER SET euckr COLLATE euckr_korean_ci"
                            End If
                            strSQL = strSQL & " " & cls공통.checknull(arrColDefaults.Item(j), "S")
                        Case Else  '"MSSQL"
                            strSQL = "ALTER TABLE " & strTblName & " ADD " & cls공통.checknull(arrColNames.Item(j), "S")
                            strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j), "S")
                            strSQL = strSQL & " " & cls공통.checknull(arrColDefaults.Item(j), "S")
                    End Select
                    mycmd.CommandText = strSQL
                    mycmd.ExecuteNonQuery()
                End If
                mDataSet.Clear()
            Next
            ' bmycmd stays True after the commit, so a False result from commitTrans leads to
            ' rollbackTrans in the tail.
            If bmycmd Then
                bRtn = DatabaseManager.commitTrans()
            Else
                bRtn = True
            End If

        Catch ex As Exception
            If bmycmd Then
                DatabaseManager.rollbackTrans()
            End If
            bmycmd = False
            DatabaseManager.resetodbcCmd(mycmd, mDr)
            ' Shown to the user under scrid and swallowed, so the method returns False.
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DatabaseManager.resetodbcCmd(mycmd, mDr)
        If (bmycmd = True) And (bRtn = False) Then
            DatabaseManager.rollbackTrans()
        End If
        bmycmd = False
        Return bRtn
    End Function

    ''' <summary>조립품 테이블에 '부품수량' 컬럼 추가</summary>
    Public Function alterTable조립품정보_부품수량(ByVal scrid As String) As Boolean
        ' Adds 부품수량 to the 조립품 table when it is absent, using an empty default clause. A failure
        ' is rolled back and ends in a False return, with no message and no rethrow.
        alterTable조립품정보_부품수량 = False
        Dim bRtn As Boolean = False
        Dim bmycmd As Boolean = False
        Dim mycmd As Odbc.OdbcCommand
        Dim mSQLcmd As MySqlCommand
        Dim mAdapter As New Odbc.OdbcDataAdapter
        Dim mSQLAdapter As New MySqlDataAdapter
        Dim mColumn As DataColumn
        Dim mDataSet As New DataSet
        Dim mDataTable As New DataTable
        Dim mColDTable As New DataTable
        Dim mDr As OdbcDataReader

        bmycmd = False
        Dim strSQL As String
        Dim arrtblnames As New ArrayList
        Dim bSuccess As Boolean = False
        Dim ballownull As Boolean = True
        Dim arrColNames As New ArrayList, arrColTypes As New ArrayList, arrColDefaults As New ArrayList
        Dim arrColDeleteds As New ArrayList
        Dim strTblName As String

        Dim tmpList2 As New ArrayList

        bSuccess = False
        ballownull = True

        Try
            '내부공유 테이블
            arrtblnames.Clear()
            arrtblnames.Add(cls조립품정보.TBLNAME_조립품)
            arrColNames.Clear()
            arrColNames.Add("부품수량")
            arrColTypes.Clear()
            ' The type is the part of DatabaseManager.g_strFloatQty that getSplitValue returns for
            ' separator "," and index 0. It is not a fixed string.
            arrColTypes.Add(cls공통.getSplitValue(DatabaseManager.g_strFloatQty, ",", 0))
            arrColDefaults.Clear()
            arrColDefaults.Add("")
            arrColDeleteds.Clear()
            arrColDeleteds.Add("D")

            '트랜잭션
            DatabaseManager.beginTrans()
            bmycmd = True

            '커맨드, 리더 설정
            DatabaseManager.setodbcCmd(mycmd, mDr)
            Dim selTopStr As String = "", selLimitStr As String = ""
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    selTopStr = " TOP 1"
                Case "MYSQL"
                    selLimitStr = " LIMIT 1"
                    '마이SQL 명령문 생성
                    mSQLcmd = DatabaseManager.g_mysqlConn.CreateCommand()
            End Select

            For j As Integer = 0 To arrtblnames.Count - 1
                strTblName = cls공통.checknull(arrtblnames.Item(j), "S")

                '각 테이블의 컬럼목록 조회
                strSQL = "SELECT " & selTopStr & " * FROM " & strTblName & selLimitStr
                mDataSet.Clear()
                Select Case Common.g_작업환경.DB종류
                    Case "MSSQL"
                        mycmd.CommandText = strSQL
                        mAdapter.SelectCommand = mycmd
                        mAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                    Case "MYSQL"
                        '마이SQL 명령문
                        mSQLcmd.CommandText = strSQL
                        mSQLAdapter.SelectCommand = mSQLcmd
                        mSQLAdapter.FillSchema(mDataSet, SchemaType.Source, strTblName)
                End Select
                mColDTable = mDataSet.Tables.Item(strTblName)
                ' Like alterTable전표, the column lists are indexed by the table index j; here both
                ' lists hold a single entry.
                mColumn = mColDTable.Columns.Item(cls공통.checknull(arrColNames.Item(j), "S"))
                If mColumn Is Nothing Then
                    Select Case Common.g_작업환경.DB종류
                        Case "MYSQL"
                            strSQL = "ALTER TABLE " & strTblName & " ADD COLUMN " & cls공통.checknull(arrColNames.Item(j), "S")
                            strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j), "S")
                            If cls공통.checknull(arrColDeleteds.Item(j), "S") = "C" Then
                                strSQL = strSQL & " CHARACTER SET euckr COLLATE euckr_korean_ci"
                            End If
                            strSQL = strSQL & " " & cls공통.checknull(arrColDefaults.Item(j), "S")
                        Case Else  '"MSSQL"
                            strSQL = "ALTER TABLE " & strTblName & " ADD " & cls공통.checknull(arrColNames.Item(j), "S")
                            strSQL = strSQL & " " & cls공통.checknull(arrColTypes.Item(j), "S")
                            strSQL = strSQL & " " & cls공통.checknull(arrColDefaults.Item(j), "S")
                    End Select
                    mycmd.CommandText = strSQL
                    mycmd.ExecuteNonQuery()
                End If
                mDataSet.Clear()
            Next
            If bmycmd Then
                bRtn = DatabaseManager.commitTrans()
            Else
                bRtn = True
            End If

        Catch ex As Exception
            ' With no message and no rethrow, the caller can tell that a failure happened only
            ' through the False return value.
            bRtn = False
            If bmycmd Then
                DatabaseManager.rollbackTrans()
            End If
            bmycmd = False
            DatabaseManager.resetodbcCmd(mycmd, mDr)
        End Try

        DatabaseManager.resetodbcCmd(mycmd, mDr)
        If (bmycmd = True) And (bRtn = False) Then
            DatabaseManager.rollbackTrans()
        End If
        bmycmd = False
        Return bRtn
    End Function

End Class
