' Schema-migration and data-patch helpers that add or modify columns, create indexes, rebuild
' primary keys and re-post ledger rows. The target is either a MySQL connection or the shared ODBC
' command (MSSQL or any other DB종류), chosen by Common.g_작업환경.DB종류. The alterTable… wrappers build
' comma-separated spec strings of the form table,kind,column,type,flag,clause and hand them to
' do_alterTable. do_alterTable probes each table's schema to decide whether a column is already
' present. Every method follows the same order: DatabaseManager.beginTrans, then setodbcCmd to get
' the command, then commitTrans on success or rollbackTrans on failure, and resetodbcCmd to
' release the command.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.data.odbc
Imports MySql.Data.MySqlClient
Partial Public Class cls데이터테이블

    ''' <summary>
    ''' Applies each spec in list order inside one transaction and returns True only when
    ''' commitTrans reports success. Each entry is split on commas: 0 table, 1 kind ("A" add, "M"
    ''' modify, anything else ignored), 2 column, 3 type, 4 flag ("C" adds the euckr character set
    ''' on MySQL), 5 a clause appended verbatim. scrid is not read in the body. Any exception rolls
    ''' back and returns False, so one bad spec undoes every earlier spec in the list.
    ''' </summary>
    Public Function do_alterTable(ByVal scrid As String, ByVal strTableList As ArrayList) As Boolean
        Dim mdaMysql As New MySqlDataAdapter
        Dim oda As New Odbc.OdbcDataAdapter
        Dim dtp As New DataTable
        Dim dts As New DataTable
        ' True while the transaction opened here is still pending, so the exit paths know whether
        ' a rollback is owed.
        Dim bath As Boolean = False
        ' Result flag; it is set True only from the commitTrans return value.
        Dim do_it As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim reader As Odbc.OdbcDataReader = Nothing
        Dim conStrLists As New ArrayList
        Dim qry As String
        Dim conTRandED As Boolean = False
        ' Holds the probed column's AllowDBNull so an M spec with an empty clause keeps the
        ' column's current nullability.
        Dim nowNull As Boolean = True
        Dim selCmd As MySqlCommand = Nothing
        Dim tblName As String
        Dim chgKind As String
        Dim fld As String
        Dim tpe As String
        Dim empt As String
        Dim dummy As String

        Dim i As Integer
        Dim dc As DataColumn
        Dim Dst As New DataSet


        Try
            ' The transaction is begun before the command is fetched. The one-hour timeout leaves
            ' room for ALTERs on large tables.
            DatabaseManager.beginTrans()
            bath = True

            DatabaseManager.setodbcCmd(cmd, reader)
            cmd.CommandTimeout = 3600

            Dim pre_sql As String = ""
            Dim suf_sql As String = ""
            ' The probe must fetch at most one row: "SELECT TOP 1 * FROM t" on MSSQL, "SELECT *
            ' FROM t LIMIT 1" on MySQL, and an unlimited SELECT on other DBs. selCmd is created
            ' only for MySQL, and every MySQL branch below depends on it.
            Select Case Common.g_작업환경.DB종류
                Case "MSSQL"
                    pre_sql = " TOP 1"
                Case "MYSQL"
                    suf_sql = " LIMIT 1"
                    selCmd = DatabaseManager.g_mysqlConn.CreateCommand
            End Select

            For i = 0 To strTableList.Count - 1
                ''테이블,알터종류,칼럼명,칼럼유형,공란허용,공랗불허
                '항목의 수만큼 알터문을 실행
                tblName = cls공통.getSplitValue(strTableList(i), ",", 0)

                ' For example, on MSSQL with table 전표 this gives "SELECT  TOP 1 * FROM 전표"; the
                ' doubled space is harmless.
                qry = "SELECT " & pre_sql & " * FROM " & tblName & suf_sql

                ' DataSet.Clear removes rows only, so tables and columns from earlier iterations
                ' stay in Dst. A table named twice in the list reuses the same DataTable, and
                ' FillSchema adds any column created meanwhile.
                Dst.Clear()

                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                        selCmd.CommandText = qry
                        mdaMysql.SelectCommand = selCmd
                        ' FillSchema loads only column metadata (names, types, AllowDBNull,
                        ' defaults where the provider supplies them) into a table named tblName;
                        ' no data rows are loaded.
                        mdaMysql.FillSchema(Dst, SchemaType.Source, tblName)
                    Case Else
                        cmd.CommandText = qry
                        oda.SelectCommand = cmd
                        oda.FillSchema(Dst, SchemaType.Source, tblName)
                End Select

                dts = Dst.Tables(tblName)
                fld = cls공통.getSplitValue(strTableList(i), ",", 2)
                chgKind = cls공통.getSplitValue(strTableList(i), ",", 1)
                tpe = cls공통.getSplitValue(strTableList(i), ",", 3)
                empt = cls공통.getSplitValue(strTableList(i), ",", 5)
                dummy = cls공통.getSplitValue(strTableList(i), ",", 4)
                ' Types are normalised before use. "double" becomes "float" except on MySQL, and
                ' any case of "decimal" becomes "decimal(19,4)". A type such as "decimal(10,2)"
                ' matches neither case and is kept as written.
                Select Case tpe.ToLower
                    Case "double"
                        If Common.g_작업환경.DB종류 <> "MYSQL" Then
                            tpe = "float"
                        End If
                    Case "decimal"
                        tpe = "decimal(19,4)"
                End Select
                ' DataColumnCollection returns Nothing for an unknown name, so dc being Nothing
                ' means the column does not exist yet.
                dc = dts.Columns(fld)

                Select Case chgKind
                    Case "A"
                        ' An add runs only when the column is absent, so running the same list
                        ' again skips existing columns instead of failing on them.
                        If dc Is Nothing Then
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    qry = "ALTER TABLE " & tblName & " ADD COLUMN " & fld
                                    qry = qry & " " & tpe
                                    Select Case dummy
                                        Case "C"
                                            ' For example, the spec "…,A,메모,VARCHAR(255),C,NULL"
                                            ' on MySQL gives "ALTER TABLE t ADD COLUMN 메모
                                            ' VARCHAR(255) CHARACTER SET euckr COLLATE
                                            ' euckr_korean_ci NULL".
                                            qry = qry & " CHARACTER SET euckr COLLATE euckr_korean_ci"
                                    End Select
                                    qry = qry & " " & empt
                                    selCmd.CommandText = qry
                                    selCmd.ExecuteNonQuery()
                                ' The ODBC branch writes "ADD col type clause" without the COLUMN
                                ' keyword and ignores the C flag.
                                Case Else '디비가 설정되지 않았을 경우와 else 일 경우 mssql로 설정
                                    qry = "ALTER TABLE " & tblName & " ADD " & fld
                                    qry = qry & " " & tpe
                                    qry = qry & " " & empt
                                    cmd.CommandText = qry
                                    cmd.ExecuteNonQuery()
                            End Select


                        End If
                    Case "M"
                        ' A modify runs only on an existing column; a missing column is skipped
                        ' without error.
                        If Not dc Is Nothing Then
                            ' Captured before the statement is built, because MODIFY/ALTER COLUMN
                            ' redefines the column and would otherwise not restate its
                            ' nullability.
                            nowNull = dc.AllowDBNull
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    qry = "ALTER TABLE " & tblName & " MODIFY COLUMN " & fld
                                    qry = qry & " " & tpe
                                    Select Case dummy
                                        Case "C"
                                            qry = qry & " CHARACTER SET euckr COLLATE euckr_korean_ci"
                                    End Select
                                Case Else
                                    ' Only on MSSQL, do_drop_constraint is called on the column
                                    ' before ALTER COLUMN. Both branches of the inner Select make
                                    ' the same call, so it runs for every type. Other ODBC
                                    ' databases skip it.
                                    If Common.g_작업환경.DB종류 = "MSSQL" Then
                                        Select Case tpe.ToLower
                                            Case "double", "float", "int", "smallint", "money", "decimal"
                                                do_drop_constraint(cmd, reader, tblName, fld)
                                            Case Else
                                                do_drop_constraint(cmd, reader, tblName, fld)
                                        End Select
                                    End If
                                    qry = "ALTER TABLE " & tblName & " ALTER COLUMN " & fld
                                    qry = qry & " " & tpe

                            End Select
                            ' An empty clause rebuilds nullability and the default from the probed
                            ' schema. An explicit clause, as in the 재고구분 "NOT NULL" spec, replaces
                            ' both.
                            If empt = "" Then
                                Select Case tpe.ToLower
                                    ' A plain "decimal" never reaches this case, because the
                                    ' normalisation above turned it into "decimal(19,4)". That
                                    ' value is caught by the InStr test in the Else branch.
                                    ' Numeric defaults are appended unquoted and only on MySQL.
                                    Case "double", "float", "int", "smallint", "money", "decimal"
                                        If nowNull = True Then
                                            qry = qry & " NULL"
                                        Else
                                            qry = qry & " NOT NULL"
                                        End If
                                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                                            qry = qry & " default " & cls공통.checknull(dc.DefaultValue, "D")
                                        End If

                                    Case Else
                                        If InStr(tpe.ToLower, "decimal") <> 0 Then
                                            If nowNull = True Then
                                                qry = qry & " NULL"
                                            Else
                                                qry = qry & " NOT NULL"
                                            End If
                                            If Common.g_작업환경.DB종류 = "MYSQL" Then
                                                qry = qry & " default " & cls공통.checknull(dc.DefaultValue, "D")
                                            End If
                                        Else
                                            If nowNull = True Then
                                                qry = qry & " NULL"
                                            Else
                                                qry = qry & " NOT NULL"
                                            End If
                                            ' Non-numeric types get a quoted default on every DB
                                            ' when the probed default is non-empty. For example, a
                                            ' nullable CHAR(2) with default N on MSSQL gives
                                            ' "ALTER TABLE t ALTER COLUMN 처리상태 CHAR(2) NULL
                                            ' default 'N'".
                                            If cls공통.checknull(dc.DefaultValue, "S") <> "" Then qry = qry & " default '" & cls공통.checknull(dc.DefaultValue, "S") & "'"
                                        End If


                                End Select
                            Else
                                qry = qry & " " & empt
                            End If
                            ' The statement runs on the same connection type that did the probe:
                            ' selCmd for MySQL, the ODBC cmd otherwise.
                            Select Case Common.g_작업환경.DB종류
                                Case "MYSQL"
                                    selCmd.CommandText = qry
                                    selCmd.ExecuteNonQuery()
                                Case Else
                                    cmd.CommandText = qry
                                    cmd.ExecuteNonQuery()
                            End Select
                        End If

                End Select


                Dst.Clear()

            Next
            ' bath is always True here, since it is set right after beginTrans, so the result is
            ' whatever commitTrans returns.
            If bath Then
                do_it = DatabaseManager.commitTrans()
            Else
                do_it = True
            End If
        Catch ex As Exception
            ' The failure path rolls back, clears bath and releases the command; do_it stays
            ' False.
            If bath Then
                DatabaseManager.rollbackTrans()
            End If
            bath = False
            DatabaseManager.resetodbcCmd(cmd, reader)
        End Try

        DatabaseManager.resetodbcCmd(cmd, reader)
        ' This rolls back when the loop completed but commitTrans returned False. After the catch
        ' path bath is already False, so no second rollback happens there.
        If bath And Not do_it Then
            DatabaseManager.rollbackTrans()
        End If

        bath = False
        Return do_it
    End Function

    ''' <summary>
    ''' Runs one "CREATE INDEX name ON table (fields)" statement through the ODBC command whatever
    ''' DB종류 is. str필드 is inserted verbatim, so it may list several comma-separated columns. A
    ''' transaction is used only when bUseTrans is True. Returns False when g_canDoQuery refuses
    ''' Me.scrid or the statement throws; an existing index makes it throw.
    ''' </summary>
    Public Function do_createIndex(ByVal str인덱스명 As String, ByVal str테이블명 As String, ByVal str필드 As String, Optional ByVal bUseTrans As Boolean = False) As Boolean
        '인덱스 생성
        Dim do_it As Boolean = True
        Dim bath As Boolean = False
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim reader As Odbc.OdbcDataReader = Nothing

        Try
            ' Returning here happens before any transaction or command exists, so nothing needs
            ' releasing.
            If Not DatabaseManager.g_canDoQuery(Me.scrid) Then Return False
            If bUseTrans Then
                DatabaseManager.beginTrans()
                bath = True
            End If

            DatabaseManager.setodbcCmd(cmd, reader)
            cmd.CommandTimeout = 3600

            cmd.CommandText = "CREATE INDEX " & str인덱스명 & " ON " & str테이블명 & " (" & str필드 & ")"
            cmd.ExecuteNonQuery()

            ' bath is cleared after the commit so the tail below does not roll back a committed
            ' transaction.
            If bath Then
                DatabaseManager.commitTrans()
            End If

            bath = False

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, reader)
            do_it = False
            If bath Then
                DatabaseManager.rollbackTrans()
            End If
            bath = False
        End Try
        DatabaseManager.resetodbcCmd(cmd, reader)
        If bath Then
            DatabaseManager.rollbackTrans()
        End If
        bath = False
        Return do_it
    End Function


    ''' <summary>
    ''' Adds a nullable 고객담당자 VARCHAR(32) column to five ledger tables, and 계정코드 VARCHAR(24) to
    ''' 거래처원장, in one transaction. Tables that already have the column are skipped.
    ''' </summary>
    Public Function alterTable고객담당자(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        strTableList.Add(cls거래처여신한도.TBLNAME_거래처여신한도 & ",A,고객담당자,VARCHAR(32),C,NULL")
        strTableList.Add(cls전표.TBLNAME_전표 & ",A,고객담당자,VARCHAR(32),C,NULL")
        strTableList.Add(cls매입매출장.TBLNAME_매입매출장 & ",A,고객담당자,VARCHAR(32),C,NULL")
        strTableList.Add(cls계정원장.TBLNAME_계정원장 & ",A,고객담당자,VARCHAR(32),C,NULL")
        strTableList.Add(cls거래처원장.TBLNAME_거래처원장 & ",A,고객담당자,VARCHAR(32),C,NULL")
        strTableList.Add(cls거래처원장.TBLNAME_거래처원장 & ",A,계정코드,VARCHAR(24),C,NULL")

        Return do_alterTable(scrid, strTableList)

    End Function

    ''' <summary>
    ''' Creates the 상품마스터 field-info table, then copies default field info only if creation
    ''' succeeded. Returns False at the first step that fails.
    ''' </summary>
    Public Function createTable상품마스터_필드정보_가져오기() As Boolean
        Dim do_it As Boolean = False

        do_it = cls상품마스터_필드정보.create상품마스터_필드정보_가져오기(Me.scrid)

        If do_it Then do_it = 기본상품마스터필드정보_가져오기복사(Me.scrid)

        Return do_it
    End Function


    ''' <summary>
    ''' The spec adds a nullable CHAR(1) 운반비부담 column to 전표, using euckr on MySQL.
    ''' </summary>
    Public Function alterTable전표운반비부담(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        strTableList.Add(cls전표.TBLNAME_전표 & ",A,운반비부담,CHAR(1),C,NULL")

        Return do_alterTable(scrid, strTableList)

    End Function

    ''' <summary>
    ''' Two CHAR(1) flag columns are added to 전표 in one transaction; if either fails, both are
    ''' rolled back.
    ''' </summary>
    Public Function alterTable전표명세서출력여부(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        strTableList.Add(cls전표.TBLNAME_전표 & ",A,명세서출력여부,CHAR(1),C,NULL")
        strTableList.Add(cls전표.TBLNAME_전표 & ",A,계산서출력여부,CHAR(1),C,NULL")

        Return do_alterTable(scrid, strTableList)

    End Function

    ''' <summary>
    ''' Adds three columns and redefines 처리상태 and 처리방법 as CHAR(2) NULL. On MSSQL those two first go
    ''' through do_drop_constraint. The N flag on the INT spec leaves out the charset, so MySQL gets
    ''' "ALTER TABLE t ADD COLUMN 매출전표번호 INT NULL".
    ''' </summary>
    Public Function alterTableAS관리대장_매출전표번호(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        '테이블,구분,필드,타입,빈값여부,쿼리
        strTableList.Add(clsAS관리대장.TBLNAME_AS관리대장 & ",A,매출전표번호,INT,N,NULL")
        strTableList.Add(clsAS관리대장.TBLNAME_AS관리대장 & ",A,매출전표종류,VARCHAR(2),C,NULL")
        strTableList.Add(clsAS관리대장.TBLNAME_AS관리대장 & ",A,처리장소,CHAR(2),C,NULL")
        strTableList.Add(clsAS관리대장.TBLNAME_AS관리대장 & ",M,처리상태,CHAR(2),C,NULL")
        strTableList.Add(clsAS관리대장.TBLNAME_AS관리대장 & ",M,처리방법,CHAR(2),C,NULL")

        Return do_alterTable(scrid, strTableList)

    End Function

    ''' <summary>
    ''' The double type becomes float on MSSQL and other ODBC DBs, giving "ALTER TABLE t ADD 정액수수료
    ''' float NULL", and stays double on MySQL.
    ''' </summary>
    Public Function alterTable신용카드_정액수수료(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        strTableList.Add(cls신용카드.TBLNAME_신용카드 & ",A,정액수수료,double,N,NULL")

        Return do_alterTable(scrid, strTableList)

    End Function

    ''' <summary>
    ''' Adds a nullable VARCHAR(255) 메모 column, skipped when it already exists.
    ''' </summary>
    Public Function alterTable계산서발행대장_메모(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        strTableList.Add(cls계산서발행대장.TBLNAME_계산서발행대장 & ",A,메모,VARCHAR(255),C,NULL")

        Return do_alterTable(scrid, strTableList)

    End Function



    ''' <summary>
    ''' The clause field can carry a default, because everything after the fifth comma is appended
    ''' as is. 무상AS여부 on MySQL ends with "euckr_korean_ci NULL DEFAULT 'N'".
    ''' </summary>
    Public Function alterTableAS관리대장_방문예정일시(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        strTableList.Add(clsAS관리대장.TBLNAME_AS관리대장 & ",A,방문예정일시,DATETIME,N,NULL")
        strTableList.Add(clsAS관리대장.TBLNAME_AS관리대장 & ",A,무상AS여부,CHAR(1),C,NULL DEFAULT 'N'")

        Return do_alterTable(scrid, strTableList)
    End Function
    ''' <summary>
    ''' Makes 재고구분 NOT NULL; on MSSQL this runs after do_drop_constraint on that column. MSSQL
    ''' requires primary key columns to be NOT NULL, and alterTable상품현재고_인덱스추가 puts 재고구분 in the
    ''' 상품현재고 key.
    ''' </summary>
    Public Function alterTable상품현재고_재고구분(ByVal scrid As String) As Boolean
        Dim strTableList As New ArrayList
        strTableList.Clear()
        strTableList.Add(cls상품현재고.TBLNAME_상품현재고 & ",M,재고구분,CHAR(1),C,NOT NULL")

        Return do_alterTable(scrid, strTableList)
    End Function

    ''' <summary>
    ''' Rebuilds the primary keys and adds one secondary index each on 상품현재고, 거래처원장, 매입매출장 and 계정원장.
    ''' It then optionally indexes 거래처마스터 search columns, all in one transaction. Returns True after
    ''' commit and False when g_canDoQuery refuses. Any other unhandled error rolls back and is
    ''' rethrown wrapped in a new Exception.
    ''' </summary>
    Public Function alterTable상품현재고_인덱스추가(ByVal scrid As String) As Boolean
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim reader As Odbc.OdbcDataReader = Nothing
        Dim result As Boolean = False
        Dim bath As Boolean = False
        Dim qry As String
        Dim constName As String
        Try
            ' Exit Try jumps to the tail with bath still False, so no rollback is attempted and
            ' result stays False.
            If Not DatabaseManager.g_canDoQuery(scrid) Then Exit Try

            DatabaseManager.beginTrans()
            bath = True

            DatabaseManager.setodbcCmd(cmd, reader)
            cmd.CommandTimeout = 1800


            ' MySQL path, run through the ODBC cmd. Each table gets one ALTER that drops the key,
            ' adds the new key and adds the index. The surrounding Try swallows errors, so a
            ' failure on one table leaves the later tables in this branch unchanged while the
            ' method still commits.
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    Try
                        '상품현재고
                        qry = "ALTER TABLE " & cls상품현재고.TBLNAME_상품현재고
                        qry &= " DROP PRIMARY KEY"
                        qry &= " , ADD PRIMARY KEY (재고구분, 재고기준일자, 상품코드)"
                        qry &= " , ADD INDEX I1_상품현재고 (상품코드, 재고구분, 재고기준일자)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()

                        '거래처원장
                        qry = "ALTER TABLE " & cls거래처원장.TBLNAME_거래처원장
                        qry &= " DROP PRIMARY KEY"
                        qry &= " , ADD PRIMARY KEY PK_거래처원장 (자료종류, 거래일자, 전표번호, 거래처코드, ID)"
                        qry &= " , ADD INDEX I1_거래처원장 (거래처코드, 자료종류, 거래일자, 전표종류)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()

                        '매입매출장
                        qry = "ALTER TABLE " & cls매입매출장.TBLNAME_매입매출장
                        qry &= " DROP PRIMARY KEY"
                        qry &= " , ADD PRIMARY KEY PK_매입매출장 (자료종류, 거래일자, 전표번호, 거래처코드, 상품코드, ID)"
                        qry &= " , ADD INDEX I1_매입매출장 (상품코드, 자료종류, 거래일자, 전표종류)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()

                        '계정원장
                        qry = "ALTER TABLE " & cls계정원장.TBLNAME_계정원장
                        qry &= " DROP PRIMARY KEY"
                        qry &= " , ADD PRIMARY KEY PK_계정원장 (거래일자, 자료종류, 계정코드, ID)"
                        qry &= " , ADD INDEX I1_계정원장 (거래일자, 전표번호)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        'Do nothing
                    End Try

                ' Non-MySQL path. For each table the current key is looked up under two names
                ' (PK_x and x_PK, probed in a table-specific order) and dropped if found, then
                ' re-added as clustered PK_x. The ADD CONSTRAINT is not wrapped, so its failure
                ' rolls back everything; each CREATE INDEX is wrapped, so an existing index is
                ' ignored.
                Case Else

                    constName = "PK_상품현재고"
                    ' For example, if neither PK_상품현재고 nor 상품현재고_PK exists, constName ends up
                    ' empty and only the ADD CONSTRAINT runs.
                    If exist_constraint(cmd, reader, constName) = False Then
                        constName = "상품현재고_PK"
                        If exist_constraint(cmd, reader, constName) = False Then constName = ""
                    End If

                    If constName <> "" Then
                        qry = "ALTER TABLE " & cls상품현재고.TBLNAME_상품현재고
                        qry &= " DROP CONSTRAINT " & constName
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    End If

                    qry = "ALTER TABLE " & cls상품현재고.TBLNAME_상품현재고
                    qry &= " ADD CONSTRAINT PK_상품현재고 PRIMARY KEY CLUSTERED (재고구분, 재고기준일자, 상품코드)"
                    cmd.CommandText = qry
                    cmd.ExecuteNonQuery()
                    '----------------------------------------
                    Try
                        qry = "CREATE INDEX I1_상품현재고 ON " & cls상품현재고.TBLNAME_상품현재고 & "(상품코드, 재고구분, 재고기준일자)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                    '----------------------------------------
                    constName = "거래처원장_PK"
                    If exist_constraint(cmd, reader, constName) = False Then
                        constName = "PK_거래처원장"
                        If exist_constraint(cmd, reader, constName) = False Then constName = ""
                    End If

                    If constName <> "" Then
                        qry = "ALTER TABLE " & cls거래처원장.TBLNAME_거래처원장
                        qry &= " DROP CONSTRAINT " & constName
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    End If

                    qry = "ALTER TABLE " & cls거래처원장.TBLNAME_거래처원장
                    qry &= " ADD CONSTRAINT PK_거래처원장 PRIMARY KEY CLUSTERED (자료종류, 거래일자, 전표번호, 거래처코드, ID)"
                    cmd.CommandText = qry
                    cmd.ExecuteNonQuery()
                    '----------------------------------------

                    Try
                        qry = "CREATE INDEX I1_거래처원장 ON " & cls거래처원장.TBLNAME_거래처원장 & "(거래처코드, 자료종류, 거래일자, 전표종류)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                    '----------------------------------------
                    constName = "PK_매입매출장"
                    If exist_constraint(cmd, reader, constName) = False Then
                        constName = "매입매출장_PK"
                        If exist_constraint(cmd, reader, constName) = False Then constName = ""
                    End If

                    If constName <> "" Then
                        qry = "ALTER TABLE " & cls매입매출장.TBLNAME_매입매출장
                        qry &= " DROP CONSTRAINT " & constName
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    End If

                    qry = "ALTER TABLE " & cls매입매출장.TBLNAME_매입매출장
                    qry &= " ADD CONSTRAINT PK_매입매출장 PRIMARY KEY CLUSTERED (자료종류, 거래일자, 전표번호, 거래처코드, 상품코드, ID)"
                    cmd.CommandText = qry
                    cmd.ExecuteNonQuery()
                    '----------------------------------------

                    Try
                        qry = "CREATE INDEX I1_매입매출장 ON " & cls매입매출장.TBLNAME_매입매출장 & "(상품코드, 자료종류, 거래일자, 전표종류)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                    '----------------------------------------
                    constName = "PK_계정원장"
                    If exist_constraint(cmd, reader, constName) = False Then
                        constName = "계정원장_PK"
                        If exist_constraint(cmd, reader, constName) = False Then constName = ""
                    End If

                    If constName <> "" Then
                        qry = "ALTER TABLE " & cls계정원장.TBLNAME_계정원장
                        qry &= " DROP CONSTRAINT " & constName
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    End If

                    qry = "ALTER TABLE " & cls계정원장.TBLNAME_계정원장
                    qry &= " ADD CONSTRAINT PK_계정원장 PRIMARY KEY CLUSTERED (거래일자, 자료종류, 계정코드, ID)"
                    cmd.CommandText = qry
                    cmd.ExecuteNonQuery()
                    '----------------------------------------

                    Try
                        qry = "CREATE INDEX I1_계정원장 ON " & cls계정원장.TBLNAME_계정원장 & " (거래일자, 전표번호)"
                        cmd.CommandText = qry
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
            End Select


            ' The 거래처마스터 indexes are built only when the working DB name equals the 거래처마스터 DB
            ' name, compared case-insensitively after null-to-string conversion. Each index is
            ' created only when the field-info mapping for that column holds its default name. The
            ' first failure skips the remaining indexes but not the commit.
            If cls공통.checknull(Common.g_작업환경.DB명, "S").ToLower = cls공통.checknull(Common.g_작업환경.DB명_거래처마스터, "S").ToLower Then
                Try

                    With Common.g_작업환경.m_cls거래처마스터_필드정보

                        If .거래처명 = "거래처명" Then
                            qry = "CREATE INDEX 거래처마스터_I2 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (거래처명)"
                            cmd.CommandText = qry
                            cmd.ExecuteNonQuery()
                        End If

                        If .상호 = "상호" Then
                            qry = "CREATE INDEX 거래처마스터_I3 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (상호)"
                            cmd.CommandText = qry
                            cmd.ExecuteNonQuery()
                        End If

                        If .대표자명 = "대표자명" Then
                            qry = "CREATE INDEX 거래처마스터_I4 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (대표자명)"
                            cmd.CommandText = qry
                            cmd.ExecuteNonQuery()
                        End If

                        If .주소 = "주소" Then
                            qry = "CREATE INDEX 거래처마스터_I5 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (주소)"
                            cmd.CommandText = qry
                            cmd.ExecuteNonQuery()
                        End If

                        If .전화 = "전화" Then
                            qry = "CREATE INDEX 거래처마스터_I6 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (전화)"
                            cmd.CommandText = qry
                            cmd.ExecuteNonQuery()
                        End If

                        If .긴급전화 = "긴급전화" Then
                            qry = "CREATE INDEX 거래처마스터_I7 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (긴급전화)"
                            cmd.CommandText = qry
                            cmd.ExecuteNonQuery()
                        End If
                    End With
                Catch ex As Exception
                End Try
            End If

            ' The single commit covers every statement above that succeeded.
            If bath Then DatabaseManager.commitTrans()
            bath = False
            result = True

        Catch ex As Exception
            DatabaseManager.resetodbcCmd(cmd, reader)
            If bath Then DatabaseManager.rollbackTrans()
            bath = False
            ' Callers receive a plain Exception whose message is the full ToString of the original
            ' error.
            Throw New Exception(ex.ToString)
        End Try

        DatabaseManager.resetodbcCmd(cmd, reader)
        If bath Then DatabaseManager.rollbackTrans()
        bath = False

        Return result
    End Function

    ''' <summary>
    ''' Collects 거래일자 and 전표번호 of every voucher with 폐기여부='N' whose type is one of 데모수탁, 데모위탁, 판매수탁
    ''' or 판매위탁. For each one it reloads the record and passes it to cls_자동분개.거래처원장기록 with True, all
    ''' in one transaction.
    ''' </summary>
    Public Function 패치_위수탁전표2거래처원장(ByVal scrid As String) As Boolean
        Dim cmd As Odbc.OdbcCommand = Nothing
        Dim reader As Odbc.OdbcDataReader = Nothing
        Dim result As Boolean = False
        Dim adap As New Odbc.OdbcDataAdapter
        Dim row As DataRow
        Dim qry As String
        Dim dt As New DataTable
        Dim do_it As Boolean = False
        Dim cls As New cls전표(scrid)
        Dim cls_자동분개 As New cls자동분개
        Dim i As Integer
        Dim ex As Exception
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then Exit Try

            DatabaseManager.beginTrans()
            ' Here do_it plays the role bath has elsewhere: True while the transaction is open.
            do_it = True

            DatabaseManager.setodbcCmd(cmd, reader)
            cmd.CommandTimeout = 1800

            qry = "SELECT 거래일자, 전표번호 FROM " & cls전표.TBLNAME_전표
            qry &= " WHERE (전표종류='" & cls전표종류.데모수탁 & "' OR 전표종류='" & cls전표종류.데모위탁 & "'"
            qry &= "        OR 전표종류='" & cls전표종류.판매수탁 & "' OR 전표종류='" & cls전표종류.판매위탁 & "'"
            qry &= " )"
            qry &= " AND 폐기여부='N'"
            cmd.CommandText = qry
            adap.SelectCommand = cmd
            ' All matching keys are read into dt before any voucher is processed, so the loop does
            ' not iterate a live reader.
            adap.Fill(dt)

            For i = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)

                ' The date is converted through its string form with Date.Parse; a value that does
                ' not parse throws, and the catch rolls everything back.
                cls.거래일자 = Date.Parse(cls공통.checknull(row("거래일자"), "S"))
                cls.전표번호 = cls공통.checknull(row("전표번호"), "N")
                ' Exit Try on a read or posting failure skips the commit. do_it is still True, so
                ' the tail rolls back every voucher done so far and returns False.
                If Not cls.read레코드() Then Exit Try

                If Not cls_자동분개.거래처원장기록(scrid, cls, True) Then Exit Try
            Next
            dt.Clear()

            If do_it Then DatabaseManager.commitTrans()
            do_it = False
            result = True

        Catch ex
            If do_it Then DatabaseManager.rollbackTrans()
            do_it = False
            DatabaseManager.resetodbcCmd(cmd, reader)
            Throw New Exception(ex.ToString)
        End Try

        If do_it Then DatabaseManager.rollbackTrans()
        do_it = False
        DatabaseManager.resetodbcCmd(cmd, reader)

        Return result
    End Function

    Public Function 패치_거래처원장_NULL검사(ByVal scrid As String) As Boolean
        Dim result As Boolean = False
        Dim bath As Boolean = False
        ' Format "0000" pads the year to four digits before parsing. For current year Y the range
        ' runs from Y-5-01-01 through Y-12-31, six calendar years in total.
        Dim rec_date As Date = Date.Parse(Format(Date.Now.Year - 5, "0000") & "-01-01")
        Dim end_date As Date = Date.Parse(Format(Date.Now.Year, "0000") & "-12-31")
        Dim cls As cls거래처원장
        Dim ex As Exception
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then Exit Try

            DatabaseManager.beginTrans()
            bath = True

            cls = New cls거래처원장(scrid)
            ' A False result exits to the tail, which rolls back because bath is still True and
            ' returns False.
            If Not cls.NULL검사및갱신(scrid, rec_date, end_date) Then Exit Try

            If bath Then DatabaseManager.commitTrans()
            bath = False
            result = True

        Catch ex
            ' Exceptions are rolled back and rethrown as a new Exception carrying the original
            ' ToString text.
            If bath Then DatabaseManager.rollbackTrans()
            bath = False
            Throw New Exception(ex.ToString)
        End Try

        If bath Then DatabaseManager.rollbackTrans()
        bath = False

        Return result
    End Function

End Class
