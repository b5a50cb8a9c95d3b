' Keeps the accounting database schema in step with the code for both MSSQL and MySQL back ends,
' branching on g_작업환경.DB종류. The constructor and the shared initFirst set DatabaseManager's
' column-type fragments. Each alterTable function opens a transaction through DatabaseManager,
' reads a table's column metadata with a one-row SELECT and FillSchema, and issues ALTER TABLE
' statements only for the columns its rules select. On any exception it rolls back, reports
' through disErrMsg with the caller's screen id and returns False; otherwise it returns what
' commitTrans reports, or the value set by an early exit.
Option Strict Off
Option Explicit On
Partial Public Class cls데이터테이블
    ''' <summary>
    ''' Screen id given to the constructor; the alter functions take their own scrid parameter,
    ''' which shadows this field inside them.
    ''' </summary>
    Dim scrid As String


    Dim cmd As System.Data.Odbc.OdbcCommand
    Dim _odbcReader As System.Data.Odbc.OdbcDataReader
    Dim odbcAdt As New System.Data.Odbc.OdbcDataAdapter

    Dim dset As New System.Data.DataSet

    ''' <summary>
    ''' setcmd creates oleCmd from this connection, so it must be assigned before setcmd is called.
    ''' </summary>
    Dim oleConn As System.Data.OleDb.OleDbConnection
    Dim oleCmd As System.Data.OleDb.OleDbCommand
    Dim _oleDbReader As System.Data.OleDb.OleDbDataReader


    ''' <summary>
    ''' Set True by the constructor when DB종류 is MYSQL; stays False for every other database type.
    ''' </summary>
    Public m_bUseMySqlClient As Boolean = False

    Dim strList삭제계정코드() As String = {"건물부속설비", "건물부속설비상각액", "국민연금퇴직전환금", "기타자이", "자종",
        "기업적립", "전기이월이익잉여금", "영외익", "기타이자수익", "투자처익",
        "유처익", "투유손환", "유평익", "영외비", "투처실",
        "유처실", "기타특별이익", "기타특별손실", "투증익", "투증실",
        "유평실", "전기오류수정이익", "전기오류수정손실", "전오익", "이법부",
        "법인제세", "기타자잉"}

    ''' <summary>
    ''' Matched by position with strList대상계정코드; both hold 25 names, and 기타투유증 appears at positions 0
    ''' and 6, each time opposite 매증 in the other list.
    ''' </summary>
    Dim strList원본계정코드() As String = {"기타투유증", "이연법인세차", "당좌차월", "판매보증충당금", "하자보수충당금",
        "기타부채성충당금", "기타투유증", "장금", "기타산업재산권", "기타무형자산",
        "전신전화가입권", "단체퇴직보험예치금", "이연법인세대", "기타고정부채", "해외사업환산차대",
        "전기오류수정이익", "전기오류수정손실", "매입", "지평익", "유형처실",
        "매처실", "재평실", "재감실", "잡실", "기투자"}

    Dim strList대상계정코드() As String = {"매증", "이법자산비유동", "당차", "판보충당", "하보충당",
        "기부충당", "매증", "기정품", "기산권", "기무자",
        "전전권", "단퇴보예", "이연부채비유동", "기비유채", "해외사환익",
        "전오수익", "전오수손", "상품", "지법익", "유처손",
        "매처손", "재평손", "재감손", "잡손", "기비유"}

    ''' <summary>
    ''' Matched by position with strList대상계정코드2; both hold 65 names, so their positions line up one
    ''' to one.
    ''' </summary>
    Dim strList원본계정코드2() As String = {"유증", "유증대충", "단대대충", "주임종단대대충", "외출대충",
        "받어대충", "주임종매채대충", "미수대충", "미익대충", "선급대충",
        "투자부동산", "장대대충", "부도어음", "부도어음대충", "장기보증금",
        "자본준비금", "배당건설이자", "미교부주식배당금", "주식할인발행차금", "해외사환차실",
        "현흐위험실", "전문용역수수료", "고문및자문수수료", "송금수수료", "등기소송비",
        "건물수선유지비", "공기구비품수선유지비", "기타수선유지비", "직무직능교육비", "직업훈련분담금",
        "사외위탁교육비", "예비군및민방위교육비", "기타교육훈련비", "수도", "난방연료비",
        "기타수도광열비", "전용회선사용료", "이동전화사용료", "우편물발송료", "사무용품비",
        "소모성비품비", "전산소모품비", "수표어음책대", "도서", "간행물구독료",
        "신문구독료", "도서구입비", "사보제작비", "인쇄물제작비", "판매보증충전입",
        "예금이자수익", "자감손환", "매증감손환", "만증감손환", "보험차익",
        "외환실", "지법실", "장투증손차", "법인세추납액", "기타의대손상각비",
        "재해손실", "매원", "용원", "기원", "감손누계"}

    Dim strList대상계정코드2() As String = {"단증", "단증충당", "단대충당", "주임종단대충당", "외출충당",
        "받어충당", "주임종매채충당", "미수충당", "미익충당", "선급충당",
        "투부", "장대충당", "부어", "부어충당", "장보",
        "자준금", "배건이자", "미주배금", "주할발금", "해외사환손",
        "현흐위험손", "전용료", "고문료", "송금료", "등소비",
        "건수비", "공기비", "기수비", "직교비", "직훈금",
        "사교비", "예민비", "기교비", "수도비", "난방비",
        "기수도비", "전용선료", "이동전화료", "우편료", "사무비",
        "소모비", "전산비", "수표비", "도서인쇄", "간행물료",
        "신문대", "도서비", "사보비", "인쇄물비", "판보충당전입",
        "예금익", "자감손입", "매증감손입", "만증감손입", "보험익",
        "외환손", "지법손", "장투증손상", "법인추납", "기의상각",
        "재해손", "상매원", "용매원", "기매원", "건물감손액"}

    ''' <summary>
    ''' Runs initFirst on every construction, so creating any instance rewrites the shared
    ''' DatabaseManager type fragments for the current DB종류 before the MySQL flag is set.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initFirst()

        If g_작업환경.DB종류 = "MYSQL" Then
            m_bUseMySqlClient = True
        End If
    End Sub

    ''' <summary>
    ''' Disposes any previous command and closes its open reader through resetcmd before creating a
    ''' fresh command on oleConn.
    ''' </summary>
    Private Sub setcmd()
        Call resetcmd()
        oleCmd = oleConn.CreateCommand
    End Sub

    Private Sub resetcmd()
        ' Errors while disposing are swallowed so the reader is still closed and oleCmd still
        ' cleared afterwards.
        Try
            If Not oleCmd Is Nothing Then
                oleCmd.Dispose()
            End If
        Catch ex As Exception
        End Try
        ' The reader is closed only when one exists and is still open; a reader already closed is
        ' left alone.
        If Not _oleDbReader Is Nothing Then
            If Not _oleDbReader.IsClosed Then
                _oleDbReader.Close()
            End If
        End If
        oleCmd = Nothing
    End Sub

    '20150210 초기값 설정부 추가
    Public Shared Sub initFirst()
        ' MYSQL gets an euckr charset and collation clause plus decimal(19, 4) and double types;
        ' any other DB종류, MSSQL included, gets no charset clause with money and float. Each
        ' numeric fragment already ends with default 0 and a trailing comma.
        Select Case g_작업환경.DB종류
            Case "MYSQL"
                DatabaseManager.g_strCHARSET = " CHARACTER SET euckr COLLATE euckr_korean_ci"
                DatabaseManager.g_strFloat = " decimal(19, 4) default 0,"
                DatabaseManager.g_strFloatQty = " double default 0,"
            Case Else
                DatabaseManager.g_strCHARSET = ""
                DatabaseManager.g_strFloat = " money default 0,"
                DatabaseManager.g_strFloatQty = " float default 0,"
        End Select
    End Sub

    ''' <summary>
    ''' Widens 거래처코드 and 처리거래처코드 to VARCHAR(32) in every base table that has them shorter than 32.
    ''' The 전표 table is the marker: when its 거래처코드 reports 32, or the column is absent and the
    ''' default 32 stands, nothing is altered, the transaction is rolled back and True is returned.
    ''' </summary>
    Public Function alterTable전표_거래처코드(ByVal scrid As String) As Boolean
        Dim cmd1 As System.Data.Odbc.OdbcCommand
        Dim rd1 As System.Data.Odbc.OdbcDataReader
        Dim odbcAdt1 As New System.Data.Odbc.OdbcDataAdapter
        Dim mysqlCmd1 As MySql.Data.MySqlClient.MySqlCommand
        Dim mysqlAdt1 As New MySql.Data.MySqlClient.MySqlDataAdapter

        Dim dset1 As New System.Data.DataSet
        Dim dc As System.Data.DataColumn
        Dim succeed As Boolean = False
        Dim IsTran As Boolean = False

        '20100407
        Dim dt As New System.Data.DataTable
        Dim dt1 As New System.Data.DataTable

        Dim MaxLen As Integer = 0
        Dim strCmd As String
        '비교컬럼
        Dim al As New ArrayList

        Dim i, cnt As Integer
        Dim col As String
        Dim tblList As New ArrayList
        Dim strTbl As String

        Dim Existflag As Boolean = False

        Dim Nullable As Boolean = True

        Try
            al.Clear()
            al.Add("거래처코드")
            al.Add("처리거래처코드")

            ' The transaction is opened before the schema is read, so every exit below must commit
            ' or roll back; IsTran records whether that is still owed.
            DatabaseManager.beginTrans()
            IsTran = True

            Call DatabaseManager.setodbcCmd(cmd1, rd1)

            ' One of these becomes non-empty: MSSQL puts TOP 1 after SELECT, MySQL puts LIMIT 1 at
            ' the end, so the schema read fetches at most one row. Only MySQL gets a MySqlCommand;
            ' the ODBC command from setodbcCmd serves everything else.
            Dim topQueryString As String = ""
            Dim limitQueryString As String = ""
            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    topQueryString = " TOP 1"
                Case "MYSQL"
                    limitQueryString = " LIMIT 1"
                    mysqlCmd1 = DatabaseManager.g_mysqlConn.CreateCommand
            End Select

            Dim strSelect As String = "SELECT " & topQueryString & " * FROM " & cls전표.TBLNAME_전표 & limitQueryString

            dset1.Clear()
            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    cmd1.CommandText = strSelect
                    odbcAdt1.SelectCommand = cmd1
                    odbcAdt1.FillSchema(dset1, SchemaType.Source, cls전표.TBLNAME_전표)
                Case "MYSQL"
                    mysqlCmd1.CommandText = strSelect
                    mysqlAdt1.SelectCommand = mysqlCmd1
                    mysqlAdt1.FillSchema(dset1, SchemaType.Source, cls전표.TBLNAME_전표)
            End Select

            dt1 = dset1.Tables(cls전표.TBLNAME_전표)

            dc = dt1.Columns("거래처코드")
            ' 32 is the default when the column is missing, which makes a 전표 table without 거래처코드
            ' count as already converted.
            MaxLen = 32
            If Not dc Is Nothing Then
                MaxLen = dc.MaxLength
                ' On MySQL the reported MaxLength is halved before comparing, so a reported 64
                ' counts as 32 and ends the method early, while a reported 40 counts as 20 and
                ' leads to the table scan.
                If g_작업환경.DB종류 = "MYSQL" Then
                    MaxLen = MaxLen / 2
                End If
            End If

            dset1.Clear()

            '데이터 길이 체크
            If MaxLen = 32 Then
                ' Only an exact 32 stops here; a length above 32 also goes on to the scan, where
                ' only columns under 32 change. This exit rolls back the empty transaction yet
                ' returns True.
                If IsTran Then
                    Call DatabaseManager.rollbackTrans()
                End If
                IsTran = False
                succeed = True
                Exit Try
            End If

            tblList.Clear()
            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    strSelect = "exec sp_tables"
                Case "MYSQL"
                    strSelect = "show tables"
                ' Any other DB종류 leaves succeed False with IsTran still True, so the code after
                ' the Try rolls back and the method returns False.
                Case Else
                    strSelect = ""
                    Exit Try
            End Select

            cmd1.CommandText = strSelect
            rd1 = cmd1.ExecuteReader

            strTbl = ""

            Do While rd1.Read
                Select Case g_작업환경.DB종류
                    Case "MSSQL"
                        ' sp_tables also lists views and system tables; only rows whose table_type
                        ' is TABLE, compared case-insensitively, are kept.
                        If cls공통.checknull(rd1("table_type"), "S").ToLower = "table" Then
                            strTbl = cls공통.checknull(rd1("table_name"), "S")
                        Else
                            strTbl = ""
                        End If
                    Case "MYSQL"
                        ' show tables names its column tables_in_ followed by the database name,
                        ' so g_작업환경.DB명 must match the connected database for the lookup to find
                        ' it.
                        strTbl = cls공통.checknull(rd1("tables_in_" & g_작업환경.DB명), "S")
                    Case Else
                        strTbl = ""
                End Select
                If strTbl <> "" Then
                    tblList.Add(strTbl)
                End If
            Loop
            rd1.Close()

            strTbl = ""
            '20100126 수정
            For cnt = 0 To tblList.Count - 1
                strTbl = cls공통.checknull(tblList.Item(cnt), "S")

                '거래처코드
                '처리거래처코드
                strSelect = "SELECT " & topQueryString & " * FROM " & strTbl & limitQueryString
                ' The same DataSet is reused for every table; Clear empties rows only, and
                ' FillSchema adds each table under its own name, which the lookup below relies on.
                dset1.Clear()
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        ' set names euckr is sent before each MySQL schema read, not once, so
                        ' every table's metadata is read under the same character set.
                        mysqlCmd1.CommandText = "set names euckr"
                        mysqlCmd1.ExecuteNonQuery()

                        mysqlCmd1.CommandText = strSelect
                        mysqlAdt1.SelectCommand = mysqlCmd1
                        mysqlAdt1.FillSchema(dset1, SchemaType.Source, strTbl)
                    Case Else
                        cmd1.CommandText = strSelect
                        odbcAdt1.SelectCommand = cmd1
                        odbcAdt1.FillSchema(dset1, SchemaType.Source, strTbl)
                End Select

                ' Each column is judged alone: one under 32 is altered, one at or above 32 or
                ' missing from the table is left as is. Existflag is reset per column so one
                ' column's decision never carries over to the next.
                For i = 0 To al.Count - 1
                    col = cls공통.checknull(al(i), "S")
                    Existflag = False

                    dt1 = dset1.Tables(strTbl)
                    dc = dt1.Columns(col)
                    If Not dc Is Nothing Then
                        MaxLen = dc.MaxLength
                        ' Halved on MySQL as for the marker column; a reported 20 becomes 10 and
                        ' is widened.
                        If g_작업환경.DB종류 = "MYSQL" Then
                            MaxLen = MaxLen / 2
                        End If

                        If MaxLen < 32 Then
                            Nullable = dc.AllowDBNull
                            Existflag = True
                        End If
                    End If
                    If Existflag Then

                        ' The statement keeps the column's current nullability, e.g. a nullable
                        ' 처리거래처코드 on MySQL becomes MODIFY COLUMN 처리거래처코드 VARCHAR(32) CHARACTER SET
                        ' euckr COLLATE euckr_korean_ci NULL.
                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                strCmd = "ALTER TABLE " & strTbl & " MODIFY COLUMN " & col
                                strCmd = strCmd & " VARCHAR(32)"
                                strCmd = strCmd & " CHARACTER SET " & "euckr" & " COLLATE " & "euckr_korean_ci"
                            Case Else
                                strCmd = "ALTER TABLE " & strTbl & " ALTER COLUMN " & col
                                strCmd = strCmd & " VARCHAR(32)"
                        End Select
                        If Nullable Then
                            strCmd = strCmd & " NULL"
                        Else
                            strCmd = strCmd & " NOT NULL"
                        End If

                        ' The ALTER runs through the ODBC command for both database types, inside
                        ' the transaction begun above, so a failure on any table undoes the tables
                        ' already altered.
                        cmd1.CommandText = strCmd
                        cmd1.ExecuteNonQuery()
                    End If
                Next
            Next

            ' succeed comes from commitTrans, so a failed commit is returned as False and rolled
            ' back below.
            If IsTran Then
                succeed = DatabaseManager.commitTrans()
            Else
                succeed = True
            End If

        Catch ex As Exception
            ' The transaction is rolled back here and IsTran cleared, so the cleanup after the Try
            ' does not roll back a second time.
            If IsTran Then
                Call DatabaseManager.rollbackTrans()
            End If
            IsTran = False
            Call DatabaseManager.resetodbcCmd(cmd1, rd1)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs on every path to release the ODBC command and reader; the rollback below fires only
        ' when an exit left IsTran set without success.
        Call DatabaseManager.resetodbcCmd(cmd1, rd1)
        If IsTran And Not succeed Then
            Call DatabaseManager.rollbackTrans()
        End If
        IsTran = False
        Return succeed

    End Function


    ''' <summary>
    ''' Changes 작업시간 in the 작업상태 table to TIMESTAMP, keeping its nullability. It returns False
    ''' without altering anything when the column's .NET type is already TimeSpan; otherwise the
    ''' ALTER runs on every call, whatever the column's current type.
    ''' </summary>
    Public Function alterTableWorkStatus(ByVal scrid As String) As Boolean
        Dim cmd1 As System.Data.Odbc.OdbcCommand
        Dim rd1 As System.Data.Odbc.OdbcDataReader
        Dim odbcAdt1 As New System.Data.Odbc.OdbcDataAdapter
        Dim mysqlCmd1 As MySql.Data.MySqlClient.MySqlCommand
        Dim mysqlAdt1 As New MySql.Data.MySqlClient.MySqlDataAdapter

        Dim dset1 As New System.Data.DataSet
        Dim dc As System.Data.DataColumn
        Dim succeed As Boolean = False
        Dim IsTran As Boolean = False

        '20100407
        Dim dt As New System.Data.DataTable
        Dim dt1 As New System.Data.DataTable

        Dim strCmd As String
        '비교컬럼
        Dim al As New ArrayList

        Dim col As String
        Dim tblList As New ArrayList
        Dim strTbl As String

        Dim Existflag As Boolean = False

        Dim Nullable As Boolean = True

        Try
            al.Clear()
            al.Add("작업시간")

            DatabaseManager.beginTrans()
            IsTran = True

            Call DatabaseManager.setodbcCmd(cmd1, rd1)

            Dim topQueryString As String = ""
            Dim limitQueryString As String = ""
            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    topQueryString = " TOP 1"
                Case "MYSQL"
                    limitQueryString = " LIMIT 1"
                    mysqlCmd1 = DatabaseManager.g_mysqlConn.CreateCommand
            End Select

            strTbl = cls작업상태.TBLNAME_작업상태

            Dim strSelect As String = "SELECT " & topQueryString & " * FROM " & strTbl & limitQueryString

            dset1.Clear()
            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    cmd1.CommandText = strSelect
                    odbcAdt1.SelectCommand = cmd1
                    odbcAdt1.FillSchema(dset1, SchemaType.Source, strTbl)
                Case "MYSQL"
                    mysqlCmd1.CommandText = strSelect
                    mysqlAdt1.SelectCommand = mysqlCmd1
                    mysqlAdt1.FillSchema(dset1, SchemaType.Source, strTbl)
            End Select

            dt1 = dset1.Tables(strTbl)

            ' A missing 작업시간 column leaves dc Nothing, so the type check raises and the catch path
            ' rolls back and returns False. In the TimeSpan case succeed is False with IsTran
            ' still True, so the rollback after the Try undoes the empty transaction.
            dc = dt1.Columns("작업시간")

            '20110228 계산식으로 항목이 변경된 경우 더이상 진행하지 않고 빠져 나온다
            If dc.DataType Is System.Type.GetType("System.TimeSpan") Then
                succeed = False
                dset1.Clear()
                Exit Try
            End If


            Nullable = dc.AllowDBNull

            dset1.Clear()
            col = cls공통.checknull(al(0), "S")

            ' Both branches build the same TIMESTAMP type; they differ only in MODIFY COLUMN
            ' versus ALTER COLUMN, and no charset clause is added.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strCmd = "ALTER TABLE " & strTbl & " MODIFY COLUMN " & col
                    strCmd = strCmd & " TIMESTAMP"
                Case Else
                    strCmd = "ALTER TABLE " & strTbl & " ALTER COLUMN " & col
                    strCmd = strCmd & " TIMESTAMP"
            End Select
            If Nullable Then
                strCmd = strCmd & " NULL"
            Else
                strCmd = strCmd & " NOT NULL"
            End If

            cmd1.CommandText = strCmd
            cmd1.ExecuteNonQuery()

            If IsTran Then
                succeed = DatabaseManager.commitTrans()
            Else
                succeed = True
            End If

        Catch ex As Exception
            If IsTran Then
                Call DatabaseManager.rollbackTrans()
            End If
            IsTran = False

            Call DatabaseManager.resetodbcCmd(cmd1, rd1)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd1, rd1)
        If IsTran And Not succeed Then
            Call DatabaseManager.rollbackTrans()
        End If
        IsTran = False
        Return succeed
    End Function

    ''' <summary>
    ''' Widens cust_code, emp_no and ref_no in the buy and sale tables to the widths listed in alv.
    ''' Unlike alterTable전표_거래처코드, lengths are compared as FillSchema reports them, with no halving
    ''' on MySQL.
    ''' </summary>
    Public Function alterTableSaleBuy(ByVal scrid As String) As Boolean
        Dim cmd1 As System.Data.Odbc.OdbcCommand
        Dim rd1 As System.Data.Odbc.OdbcDataReader
        Dim odbcAdt1 As New System.Data.Odbc.OdbcDataAdapter
        Dim mysqlCmd1 As MySql.Data.MySqlClient.MySqlCommand
        Dim mysqlAdt1 As New MySql.Data.MySqlClient.MySqlDataAdapter

        Dim dset1 As New System.Data.DataSet
        Dim dc As System.Data.DataColumn
        Dim succeed As Boolean = False
        Dim IsTran As Boolean = False

        '20100407
        Dim dt As New System.Data.DataTable
        Dim dt1 As New System.Data.DataTable

        Dim strCmd As String
        '비교컬럼
        Dim al As New ArrayList
        Dim alv As New ArrayList

        Dim i, cnt As Integer
        Dim tblList As New ArrayList
        Dim strTbl As String

        Dim Existflag As Boolean = False

        Dim Nullable As Boolean = True

        Try
            tblList.Clear()
            tblList.Add(clsBuy.TBLNAME_buy)
            tblList.Add(clsSale.TBLNAME_sale)

            al.Clear()
            al.Add("cust_code")
            al.Add("emp_no")
            al.Add("ref_no")

            alv.Clear()
            ' alv is positional with al: cust_code and emp_no go to VARCHAR(32), ref_no to
            ' VARCHAR(64).
            alv.Add("VARCHAR(32)")
            alv.Add("VARCHAR(32)")
            alv.Add("VARCHAR(64)")

            DatabaseManager.beginTrans()
            IsTran = True

            Call DatabaseManager.setodbcCmd(cmd1, rd1)

            Dim topQueryString As String = ""
            Dim limitQueryString As String = ""
            Select Case g_작업환경.DB종류
                Case "MSSQL"
                    topQueryString = " TOP 1"
                Case "MYSQL"
                    limitQueryString = " LIMIT 1"
                    mysqlCmd1 = DatabaseManager.g_mysqlConn.CreateCommand
            End Select

            '20130529 추가
            For cnt = 0 To tblList.Count - 1

                strTbl = cls공통.checknull(tblList.Item(cnt), "S")

                Dim strSelect As String = "SELECT " & topQueryString & " * FROM " & strTbl & limitQueryString

                dset1.Clear()
                Select Case g_작업환경.DB종류
                    Case "MSSQL"
                        cmd1.CommandText = strSelect
                        odbcAdt1.SelectCommand = cmd1
                        odbcAdt1.FillSchema(dset1, SchemaType.Source, strTbl)
                    Case "MYSQL"
                        mysqlCmd1.CommandText = strSelect
                        mysqlAdt1.SelectCommand = mysqlCmd1
                        mysqlAdt1.FillSchema(dset1, SchemaType.Source, strTbl)
                End Select

                dt1 = dset1.Tables(strTbl)

                ' cust_code must exist in each table; if it is missing, dc is Nothing, the length
                ' check raises and the whole change is rolled back.
                dc = dt1.Columns(cls공통.checknull(al(0), "S"))

                ' Only the length of cust_code decides whether a table is altered. When it is
                ' shorter than 32, each column still shorter than its new width is altered.
                If dc.MaxLength < 32 Then
                    ' Each column found in the schema keeps its own nullability.
                    Nullable = dc.AllowDBNull
                    dset1.Clear()
                    For i = 0 To al.Count - 1
                        dc = dt1.Columns(cls공통.checknull(al(i), "S"))
                        If Not dc Is Nothing Then
                            ' The target width is read from the type text: Mid from position 9 of
                            ' VARCHAR(64) gives 64), and Val stops at the parenthesis, giving 64.
                            ' A ref_no of length 50 is therefore widened; one of 64 or more is
                            ' skipped.
                            If dc.MaxLength >= Val(Mid(cls공통.checknull(alv(i), "S"), 9)) Then
                                Continue For
                            End If
                            Nullable = dc.AllowDBNull
                        End If
                        ' A column absent from the schema still gets an ALTER, built with the
                        ' nullability left from the previous column.
                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                strCmd = "ALTER TABLE " & strTbl & " MODIFY COLUMN " & cls공통.checknull(al(i), "S")
                                strCmd = strCmd & " " & cls공통.checknull(alv(i), "S")

                                strCmd = strCmd & " CHARACTER SET " & "euckr" & " COLLATE " & "euckr_korean_ci"
                            Case Else
                                strCmd = "ALTER TABLE " & strTbl & " ALTER COLUMN " & cls공통.checknull(al(i), "S")
                                strCmd = strCmd & " " & cls공통.checknull(alv(i), "S")
                        End Select

                        If Nullable Then
                            strCmd = strCmd & " NULL"
                        Else
                            strCmd = strCmd & " NOT NULL"
                        End If

                        ' Both tables are altered in one transaction, so a failure on sale also
                        ' undoes changes already made to buy.
                        cmd1.CommandText = strCmd
                        cmd1.ExecuteNonQuery()
                    Next
                End If

                dset1.Clear()

            Next

            ' succeed is whatever commitTrans reports; a failed commit leaves IsTran set for the
            ' rollback below.
            If IsTran Then
                succeed = DatabaseManager.commitTrans()
            Else
                succeed = True
            End If

        Catch ex As Exception
            If IsTran Then
                Call DatabaseManager.rollbackTrans()
            End If
            IsTran = False
            Call DatabaseManager.resetodbcCmd(cmd1, rd1)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd1, rd1)
        ' With no early exit in this function, only a commit that reports failure reaches here
        ' with IsTran set, since the catch path clears it first.
        If IsTran And Not succeed Then
            Call DatabaseManager.rollbackTrans()
        End If
        IsTran = False
        Return succeed

    End Function

End Class
