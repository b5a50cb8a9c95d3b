' Stores, reads and displays the rows of the 상품바코드 table through ODBC: it creates the table,
' inserts or updates one row from the public fields, changes only 사용여부, deletes a row, looks up 품번
' by 바코드 and fills a FarPoint spread sheet. An instance holds one row: callers set 사업장코드, 품번 and
' 자료순서 (initKey defaults 사업장코드 from g_작업환경) before writing or deleting, and set 조건_사업장코드 and 조건_품번
' before loading a grid. Every query method first asks g_canDoQuery(scrid), then prepares the
' command with setodbcCmd and releases it with resetodbcCmd. Where clauses match an empty 사업장코드
' with a literal '' or NULL test and no placeholder; addKeyParams skips that parameter to match,
' so placeholder order and addParam call order must stay aligned. The write methods wrap their
' statements in beginTrans/commitTrans, and on an exception they roll back and rethrow.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Public Class cls상품바코드
    Public Const clsName As String = "상품바코드"
    ''' <summary>
    ''' Screen id given to g_canDoQuery by every query method; when that check returns False, a
    ''' method does no database work.
    ''' </summary>
    Public scrid As String = ""

    'TABLE NAME
    Public Shared TBLNAME_상품바코드 As String = "상품바코드"

    'FIELD NAME
    Public ID As Long
    ''' <summary>
    ''' An empty value changes every key where clause to match rows whose 사업장코드 is '' or NULL, with
    ''' no bound parameter.
    ''' </summary>
    Public 사업장코드 As String
    Public 품번 As String
    ''' <summary>
    ''' Together with 사업장코드 and 품번 this forms the primary key. 0 means no stored row yet: write레코드
    ''' then skips the existence check and inserts with a new sequence number.
    ''' </summary>
    Public 자료순서 As Integer
    Public 바코드 As String
    ''' <summary>
    ''' Compared with the cls사용여부 constants; initData sets "1".
    ''' </summary>
    Public 사용여부 As String
    Public 비고 As String
    ''' <summary>
    ''' Besides being stored, this is used with 등록자 to find the row again after an insert.
    ''' </summary>
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String

    '// Spread 설정 ////////////////////////////////////////////////////////////////////
    Public strFieldList() As String = {"바코드", "사용여부", "비고", "자료순서", "등록일시", "등록자", "수정일시", "수정자", "ID"}
    ''' <summary>
    ''' Each member's ordinal is both the spread column index and the index into strFieldList, so
    ''' the two lists must keep the same order.
    ''' </summary>
    Enum COL_LIST
        바코드
        사용여부
        비고
        자료순서
        등록일시
        등록자
        수정일시
        수정자
        ID
        ''' <summary>
        ''' Must stay last so its value equals the column count (9) that loadSpread loops over.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Filter used only by loadSpread and loadSpread2, kept apart from the row key fields so a grid
    ''' load does not disturb the current row.
    ''' </summary>
    Public 조건_사업장코드 As String = ""
    Public 조건_품번 As String = ""
    ''' <summary>
    ''' Set to the number of fetched rows by loadSpread; loadSpread2 does not touch it.
    ''' </summary>
    Public 결과_자료개수 As Integer = 0

    ''' <summary>
    ''' Values read back from 사용여부. In the grids only "0" shows as unchecked; any other value,
    ''' including empty or NULL, shows as checked.
    ''' </summary>
    Class cls사용여부
        Public Const 사용 As String = "1"
        Public Const 사용안함 As String = "0"
    End Class

    ''' <summary>
    ''' Three-column subset for loadSpread2; as with strFieldList, its order must match COL_LIST2.
    ''' </summary>
    Public strFieldList2() As String = {"바코드", "사용여부", "비고"}
    ''' <summary>
    ''' Ordinals index strFieldList2 and the grid columns; COUNT gives 3.
    ''' </summary>
    Enum COL_LIST2
        바코드
        사용여부
        비고
        COUNT
    End Enum

    ''' <summary>
    ''' Stores the screen id used for the query guard, then resets key and data fields.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id

        initAll()
    End Sub

    Public Sub initAll()
        ' Key first, then data; both only assign fields and touch no database.
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        With Me


            ' ID and 자료순서 at 0 make the next write레코드 insert a new row instead of updating.
            .ID = 0
            .사업장코드 = g_작업환경.사업장코드
            .품번 = ""
            .자료순서 = 0
        End With
    End Sub

    Public Sub initData()
        With Me
            .바코드 = ""
            .사용여부 = "1"
            .비고 = ""
            ' Both date fields reset to 0001-01-01, the smallest Date value.
            .등록일시 = CDate("0001-01-01")
            .등록자 = ""
            .수정일시 = CDate("0001-01-01")
            .수정자 = ""
        End With
    End Sub

    '// 쿼리 파라미터 추가
    Private Shared Sub addParam(ByVal odbcCmd As System.Data.Odbc.OdbcCommand, ByVal value As String)
        ' ODBC binds "?" placeholders by position, not by name, so the order of addParam calls
        ' decides which value fills which placeholder. Nothing is sent as an empty string.
        odbcCmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    '// Key값 Where절 파라미터 추가
    Private Shared Sub addKeyParams(ByVal odbcCmd As System.Data.Odbc.OdbcCommand, ByVal str사업장코드 As String, ByVal strKey As String)
        ' Skipped for an empty code because the where clause then tests '' or NULL literally and
        ' has no placeholder for it.
        If str사업장코드 <> "" Then addParam(odbcCmd, str사업장코드)
        addParam(odbcCmd, strKey)
    End Sub

    ''' <summary>
    ''' Builds a CREATE TABLE statement for the database kind in g_작업환경, then a secondary index.
    ''' Shows a message and returns False only when g_canDoQuery fails. An exception from either
    ''' statement lands in the Catch, so a failed CREATE TABLE also skips the index, and the
    ''' function still returns True.
    ''' </summary>
    Public Shared Function create상품바코드(ByVal scrid As String) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim bReturn As Boolean = True
        Dim strSql As String
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcReader)

            strSql = "CREATE TABLE " & TBLNAME_상품바코드 & "("

            ' MYSQL needs AUTO_INCREMENT for the generated ID; every other DB종류 value gets
            ' IDENTITY(1,1) syntax.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strSql = strSql & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strSql = strSql & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select

            strSql = strSql & "사업장코드  VARCHAR(10)     NOT NULL DEFAULT '',"
            strSql = strSql & "품번        VARCHAR(128)    NOT NULL DEFAULT '',"
            strSql = strSql & "자료순서    INTEGER         NOT NULL DEFAULT  0,"
            strSql = strSql & "바코드      VARCHAR (32)    NULL ,"
            strSql = strSql & "사용여부    CHAR(1)         NULL DEFAULT 'Y',"
            strSql = strSql & "비고        VARCHAR (128)   NULL ,"
            strSql = strSql & "등록일시    DATETIME        NULL ,"
            strSql = strSql & "등록자      VARCHAR (32)    NULL ,"
            strSql = strSql & "수정일시    DATETIME        NULL ,"
            strSql = strSql & "수정자      VARCHAR (32)    NULL ,"
            ' Rows are addressed by the composite key everywhere in this class; ID is only unique
            ' and is read back after inserts.
            strSql = strSql & "CONSTRAINT 상품바코드_PK PRIMARY KEY (사업장코드, 품번, 자료순서),"
            strSql = strSql & "CONSTRAINT 상품바코드_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, where table options go.
            strSql = strSql & ")" & g_strCHARSET

            With odbcCmd
                .CommandText = strSql
                .ExecuteNonQuery()
            End With


            ' Index on (사업장코드, 바코드), the same columns read레코드 filters on.
            strSql = "CREATE INDEX 상품바코드_IDX1 ON " & TBLNAME_상품바코드 & " (사업장코드, 바코드)"

            With odbcCmd
                .CommandText = strSql
                .ExecuteNonQuery()
            End With

        Catch ex As Exception
        End Try

        ' Runs on every path except the early return when g_canDoQuery fails.
        resetodbcCmd(odbcCmd, odbcReader)
        Return bReturn
    End Function

    ''' <summary>
    ''' Inserts or updates the row described by the instance fields. An existing (사업장코드, 품번, 자료순서)
    ''' row is updated. Otherwise a new row is inserted with 자료순서 1 when the 품번 has no rows, or
    ''' MAX(자료순서)+1 when it has some. The generated ID and sequence are then read back into the
    ''' instance.
    ''' </summary>
    Public Function write레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim bReturn As Boolean = False
        Dim bUseMasterTrans As Boolean = False
        Dim bFirstData As Boolean = True
        Dim strSql As String
        Dim strWhere As String

        Try
            ' Exit Try goes to the code after End Try with bReturn False and no transaction
            ' started.
            If g_canDoQuery(scrid) = False Then Exit Try

            beginTrans()
            bUseMasterTrans = True

            setodbcCmd(odbcCmd, odbcReader)

            '// 처음 입력되는 자료인지 검사
            If 품번 <> "" And 자료순서 <> 0 Then
                ' Runs only when 품번 is set and 자료순서 is non-zero; a match means the row exists and
                ' the update branch is taken.
                strSql = "SELECT ID FROM " & TBLNAME_상품바코드
                strSql = strSql & " WHERE " & If(사업장코드 = "", "(사업장코드='' OR 사업장코드 IS NULL)", "사업장코드=?") & " AND 품번=?"
                ' 자료순서 is an Integer, so it is concatenated into the SQL text rather than bound.
                strSql = strSql & " AND 자료순서=" & CStr(자료순서)

                odbcCmd.Parameters.Clear()
                addKeyParams(odbcCmd, 사업장코드, 품번)
                With odbcCmd
                    .CommandText = strSql
                    odbcReader = .ExecuteReader()
                End With
                ' Only the presence of a row matters here; its ID is not read.
                If odbcReader.HasRows = True Then
                    bFirstData = False
                End If
                odbcReader.Close()
            End If

            '// 추가/변경을 위한 Key값 Where절 만들기
            strWhere = ""
            ' strWhere starts empty, so the "AND" guards add nothing before the first term; the
            ' resulting clause has one placeholder per non-empty key part.
            If 사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드='" & 사업장코드 & "' OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"

            If bFirstData = True Then
                '// 추가
                '// SEQUENCE 번호 얻기
                strSql = "SELECT ID, 자료순서 FROM " & TBLNAME_상품바코드
                ' Second check, on 사업장코드 and 품번 only: it decides whether this is the first row for
                ' the 품번 or the next in an existing sequence.
                strSql = strSql & " WHERE " & strWhere

                odbcCmd.Parameters.Clear()
                addKeyParams(odbcCmd, 사업장코드, 품번)
                With odbcCmd
                    .CommandText = strSql
                    odbcReader = .ExecuteReader()
                End With
                If odbcReader.HasRows = True Then
                    bFirstData = False
                End If
                odbcReader.Close()

                등록일시 = Date.Now
                등록자 = g_작업환경.작업자아이디

                ' No rows exist for this 품번, so the sequence starts at 1 and every value goes in
                ' through VALUES.
                If bFirstData = True Then
                    자료순서 = 1
                    '// 추가
                    strSql = "INSERT INTO " & TBLNAME_상품바코드
                    strSql = strSql & "(사업장코드, 품번, 자료순서, 바코드, 사용여부, 비고, 등록일시, 등록자)"
                    strSql = strSql & " VALUES ("
                    strSql = strSql & " ?"
                    strSql = strSql & ",?"
                    strSql = strSql & ", " & CStr(자료순서)
                    strSql = strSql & ",?"
                    strSql = strSql & ",?"
                    strSql = strSql & ",?"
                    ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ"; the trailing Z is removed and
                    ' the text is wrapped in DATE_QT.
                    strSql = strSql & ", " & DATE_QT & 등록일시.ToString("u").Replace("Z", "") & DATE_QT
                    strSql = strSql & ",?"
                    strSql = strSql & ")"

                    ' Six parameters, in the order of the six placeholders: 사업장코드, 품번, 바코드, 사용여부,
                    ' 비고, 등록자.
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, 사업장코드)
                    addParam(odbcCmd, 품번)
                    addParam(odbcCmd, 바코드)
                    addParam(odbcCmd, 사용여부)
                    addParam(odbcCmd, 비고)
                    addParam(odbcCmd, 등록자)
                Else
                    '// 추가
                    strSql = "INSERT INTO " & TBLNAME_상품바코드
                    strSql = strSql & "(사업장코드, 품번, 자료순서, 바코드, 사용여부, 비고, 등록일시, 등록자)"
                    ' INSERT … SELECT computes the next sequence from the existing rows of the
                    ' same key. For example, existing 자료순서 1, 2 and 5 give MAX 5, so the new row
                    ' gets 6. GROUP BY returns one row per key, so one row is inserted.
                    strSql = strSql & " SELECT 사업장코드, 품번, CASE WHEN MAX(자료순서) IS NOT NULL THEN MAX(자료순서)+1 ELSE 1 END"
                    strSql = strSql & ",?"
                    strSql = strSql & ",?"
                    strSql = strSql & ",?"
                    strSql = strSql & ", " & cls공통.getStrDateFull(등록일시, True)
                    strSql = strSql & ",?"
                    strSql = strSql & " FROM " & TBLNAME_상품바코드
                    If strWhere <> "" Then strSql = strSql & " WHERE " & strWhere
                    strSql = strSql & " GROUP BY 사업장코드, 품번"

                    ' The four select-list placeholders come before the WHERE placeholders in the
                    ' SQL text, so their values are bound first.
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, 바코드)
                    addParam(odbcCmd, 사용여부)
                    addParam(odbcCmd, 비고)
                    addParam(odbcCmd, 등록자)
                    ' Key values last, matching the WHERE clause at the end of the statement.
                    addKeyParams(odbcCmd, 사업장코드, 품번)
                End If

                With odbcCmd
                    .CommandText = strSql
                    .ExecuteNonQuery()
                End With

                '// ID 얻기
                strSql = "SELECT ID, 자료순서 FROM " & TBLNAME_상품바코드
                ' The new row is found again by its key plus 등록일시 and 등록자, because the INSERT does
                ' not return the generated ID. If several rows match, the one with the highest ID is used.
                strSql = strSql & " WHERE " & strWhere
                strSql = strSql & " AND 등록일시=" & cls공통.getStrDateFull(등록일시, True)
                strSql = strSql & " AND 등록자=?"
                strSql = strSql & " ORDER BY ID DESC"

                ' Key parameters, then 등록자, in the order of the WHERE placeholders.
                odbcCmd.Parameters.Clear()
                addKeyParams(odbcCmd, 사업장코드, 품번)
                addParam(odbcCmd, 등록자)
                With odbcCmd
                    .CommandText = strSql
                    odbcReader = .ExecuteReader()
                End With

                ' Copies the new ID and 자료순서 back so the caller knows which sequence was assigned.
                ' If nothing is found, both keep their previous values.
                If odbcReader.HasRows = True Then
                    odbcReader.Read()
                    ID = CLng(cls공통.checknull(odbcReader.Item("ID"), "L"))
                    자료순서 = CInt(cls공통.checknull(odbcReader.Item("자료순서"), "N"))
                End If
                odbcReader.Close()
            Else
                '// 변경
                수정일시 = Date.Now
                수정자 = g_작업환경.작업자아이디

                ' Update branch: overwrites 바코드, 사용여부, 비고 and the 수정 audit fields of the exact key
                ' row; 등록일시 and 등록자 are left unchanged.
                strSql = "UPDATE " & TBLNAME_상품바코드
                strSql = strSql & " SET 바코드=?"
                strSql = strSql & ", 사용여부=?"
                strSql = strSql & ", 비고=?"

                strSql = strSql & ", 수정일시=" & cls공통.getStrDateFull(수정일시, True)
                strSql = strSql & ", 수정자=?"
                strSql = strSql & " WHERE " & strWhere
                strSql = strSql & " AND 자료순서=" & CStr(자료순서)

                ' SET values first (four placeholders), then key values for the WHERE clause.
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, 바코드)
                addParam(odbcCmd, 사용여부)
                addParam(odbcCmd, 비고)
                addParam(odbcCmd, 수정자)
                addKeyParams(odbcCmd, 사업장코드, 품번)
                With odbcCmd
                    .CommandText = strSql
                    .ExecuteNonQuery()
                End With
            End If

            If bUseMasterTrans = True Then
                ' The flag is cleared after the commit so the rollback code after End Try cannot
                ' undo committed work.
                commitTrans()
                bUseMasterTrans = False
            End If

            bReturn = True
        Catch ex As Exception
            bReturn = False

            ' Releases the command, rolls back if the transaction was started, and rethrows a
            ' plain Exception whose message is the original ex.ToString text, so the original
            ' exception type does not reach callers.
            resetodbcCmd(odbcCmd, odbcReader)
            If bUseMasterTrans = True Then
                rollbackTrans()
                bUseMasterTrans = False
            End If

            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        If bUseMasterTrans = True Then
            rollbackTrans()
            bUseMasterTrans = False
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Changes only 사용여부 and the 수정 audit fields of the row with the current key; it never inserts.
    ''' When no row matches, the UPDATE affects nothing and the function still returns True.
    ''' </summary>
    Public Function update사용여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim bReturn As Boolean = False
        Dim bUseMasterTrans As Boolean = False
        Dim bFirstData As Boolean = True
        Dim strSql As String
        Dim strWhere As String

        Try
            If g_canDoQuery(scrid) = False Then Exit Try

            beginTrans()
            bUseMasterTrans = True

            setodbcCmd(odbcCmd, odbcReader)

            '// 추가/변경을 위한 Key값 Where절 만들기
            strWhere = ""
            If 사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드='" & 사업장코드 & "' OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"

            '// 변경

            수정일시 = Date.Now
            수정자 = g_작업환경.작업자아이디

            strSql = "UPDATE " & TBLNAME_상품바코드
            ' 수정일시 is written as a formatted literal; 사용여부 and 수정자 are bound in that order before
            ' the key parameters.
            strSql = strSql & " SET 사용여부=?"
            strSql = strSql & ", 수정일시=" & cls공통.getStrDateFull(수정일시, True)
            strSql = strSql & ", 수정자=?"
            strSql = strSql & " WHERE " & strWhere
            ' The key includes 자료순서, so only one row can change.
            strSql = strSql & " AND 자료순서=" & CStr(자료순서)

            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, 사용여부)
            addParam(odbcCmd, 수정자)
            addKeyParams(odbcCmd, 사업장코드, 품번)
            With odbcCmd
                .CommandText = strSql
                .ExecuteNonQuery()
            End With

            If bUseMasterTrans = True Then
                commitTrans()
                bUseMasterTrans = False
            End If

            bReturn = True
        Catch ex As Exception
            bReturn = False

            resetodbcCmd(odbcCmd, odbcReader)
            If bUseMasterTrans = True Then
                rollbackTrans()
                bUseMasterTrans = False
            End If

            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        If bUseMasterTrans = True Then
            rollbackTrans()
            bUseMasterTrans = False
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Deletes the single row matching 사업장코드, 품번 and 자료순서 inside a transaction. When no row
    ''' matches, it still returns True.
    ''' </summary>
    Public Function delete레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim bReturn As Boolean = False
        Dim bUseMasterTrans As Boolean = False
        Dim bFirstData As Boolean = True
        Dim strSql As String
        Dim strWhere As String

        Try
            If g_canDoQuery(scrid) = False Then Exit Try

            beginTrans()
            bUseMasterTrans = True

            setodbcCmd(odbcCmd, odbcReader)

            '// 추가/변경을 위한 Key값 Where절 만들기
            strWhere = ""
            If 사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드='" & 사업장코드 & "' OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"

            '// 변경

            수정일시 = Date.Now
            수정자 = g_작업환경.작업자아이디

            ' Only key placeholders appear here, so addKeyParams alone supplies every parameter.
            strSql = "DELETE FROM " & TBLNAME_상품바코드
            strSql = strSql & " WHERE " & strWhere
            strSql = strSql & " AND 자료순서=" & CStr(자료순서)

            odbcCmd.Parameters.Clear()
            addKeyParams(odbcCmd, 사업장코드, 품번)
            With odbcCmd
                .CommandText = strSql
                .ExecuteNonQuery()
            End With

            If bUseMasterTrans = True Then
                commitTrans()
                bUseMasterTrans = False
            End If

            bReturn = True
        Catch ex As Exception
            bReturn = False

            resetodbcCmd(odbcCmd, odbcReader)
            If bUseMasterTrans = True Then
                rollbackTrans()
                bUseMasterTrans = False
            End If

            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        If bUseMasterTrans = True Then
            rollbackTrans()
            bUseMasterTrans = False
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Looks up a 품번 by 바코드 within the workplace code in g_작업환경, not the instance's 사업장코드. On a
    ''' hit, 품번 is set from the first returned row; there is no ORDER BY, so duplicates give no
    ''' fixed choice. On a miss, 품번 keeps its prior value and the function still returns True.
    ''' </summary>
    Public Function read레코드(ByVal str바코드 As String) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim bReturn As Boolean = False
        Dim strSql As String
        Dim strWhere As String

        Try
            If g_canDoQuery(scrid) = False Then Exit Try
            setodbcCmd(odbcCmd, odbcReader)
            '// 추가/변경을 위한 Key값 Where절 만들기

            strWhere = ""
            ' Empty workplace code is matched as '' or NULL literally, so addKeyParams at the bind
            ' step sends only the 바코드 value.
            If g_작업환경.사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드='" & g_작업환경.사업장코드 & "' OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If

            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 바코드=?"


            strSql = "SELECT 품번 FROM " & TBLNAME_상품바코드
            strSql = strSql & " WHERE " & strWhere

            odbcCmd.Parameters.Clear()
            ' Same workplace code as in the where clause, so the skipped-parameter rule matches
            ' the SQL.
            addKeyParams(odbcCmd, g_작업환경.사업장코드, str바코드)
            With odbcCmd
                .CommandText = strSql
                odbcReader = .ExecuteReader()
            End With
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                품번 = cls공통.checknull(odbcReader.Item("품번"), "S")
            End If
            odbcReader.Close()
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return bReturn
    End Function

    ''' <summary>
    ''' Fills the active sheet with every row for 조건_사업장코드 and 조건_품번, ordered by 자료순서. One sheet row
    ''' per record, columns by COL_LIST order, values taken by column name from strFieldList. Sets
    ''' 결과_자료개수 to the row count.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        Dim i1 As Integer
        Dim r1 As Integer

        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim odbcAdapter As System.Data.Odbc.OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter
        Dim odbcDataSet As DataRow
        Dim odbcDataTable As DataTable = New DataTable

        Dim bReturn As Boolean = False

        Dim strSql As String
        Dim strWhere1 As String
        Dim strWhere2 As String
        Dim strData As String
        Dim intStartRow As Integer
        Dim intRowCount As Integer
        Dim intColCount As Integer
        Dim intRowPosition As Integer
        Dim strColType As String

        Try


            결과_자료개수 = 0
            ' Setting RowCount to 0 and then 10 clears earlier content and leaves ten blank rows,
            ' even when g_canDoQuery fails or nothing is found.
            With spread.ActiveSheet
                .RowCount = 0
                .RowCount = 10
            End With
            If g_canDoQuery(scrid) = False Then Exit Try

            setodbcCmd(odbcCmd, odbcReader)


            strWhere2 = ""
            If 조건_사업장코드 = "" Then
                If strWhere2 <> "" Then strWhere2 = strWhere2 & " AND "
                strWhere2 = strWhere2 & "(사업장코드='" & 조건_사업장코드 & "' OR 사업장코드 IS NULL)"
            Else
                If strWhere2 <> "" Then strWhere2 = strWhere2 & " AND "
                strWhere2 = strWhere2 & "사업장코드=?"
            End If
            If strWhere2 <> "" Then strWhere2 = strWhere2 & " AND "
            strWhere2 = strWhere2 & " 품번=?"

            '// 기본 쿼리문 작성
            strSql = "SELECT * FROM " & TBLNAME_상품바코드
            strSql = strSql & " WHERE " & strWhere2
            strSql = strSql & " ORDER BY 자료순서"
            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            ' Binds the filter values, not the row key fields, in the order of the WHERE
            ' placeholders.
            addKeyParams(odbcCmd, 조건_사업장코드, 조건_품번)
            odbcAdapter.SelectCommand = odbcCmd
            odbcDataTable.Clear()
            odbcAdapter.Fill(odbcDataTable)
            strColType = ""
            intRowCount = odbcDataTable.Rows.Count
            결과_자료개수 = intRowCount
            intRowPosition = 0
            ' Rows beyond the ten preset ones are added one at a time. For example, 12 records
            ' fill rows 0–9 and then add rows 10 and 11.
            For intStartRow = 0 To intRowCount - 1
                odbcDataSet = odbcDataTable.Rows(intStartRow)

                With spread.ActiveSheet
                    If intRowPosition >= .RowCount Then
                        .AddRows(intRowPosition, 1)
                    End If
                End With

                ' The inner loop visits every column index from 0 to COUNT-1, so each record
                ' writes all nine columns.
                For intColCount = 0 To COL_LIST.COUNT - 1
                    strData = ""
                    strColType = "C"
                    Select Case intColCount
                        Case COL_LIST.사용여부
                            strData = cls공통.checknull(odbcDataSet.Item(strFieldList(intColCount)), "S")
                            strColType = "B"
                            ' Only "0" becomes False; empty, NULL or any other value becomes True.
                            If strData = cls사용여부.사용안함 Then
                                strData = "False"
                            Else
                                strData = "True"
                            End If
                        Case Else
                            If strFieldList(intColCount) <> "" Then
                                strData = cls공통.checknull(odbcDataSet.Item(strFieldList(intColCount)), "S")
                            End If
                    End Select

                    With spread.ActiveSheet
                        Select Case strColType
                            Case "B"
                                ' The Boolean column is written through SetFormula with "True" or
                                ' "False"; every other column goes through SetValue as text.
                                .SetFormula(intRowPosition, intColCount, strData)
                            Case Else
                                .SetValue(intRowPosition, intColCount, strData)
                        End Select
                    End With
                Next

                intRowPosition = intRowPosition + 1
            Next
            odbcDataTable.Clear()

            bReturn = True
        Catch ex As Exception
            bReturn = False

            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bReturn
    End Function

    ''' <summary>
    ''' Same steps as loadSpread, but fills only the three COL_LIST2 columns and leaves 결과_자료개수
    ''' unchanged.
    ''' </summary>
    Public Function loadSpread2(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean

        Dim i1 As Integer
        Dim r1 As Integer

        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim odbcAdapter As System.Data.Odbc.OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter
        Dim odbcDataSet As DataRow
        Dim odbcDataTable As DataTable = New DataTable

        Dim bReturn As Boolean = False

        Dim strSql As String
        Dim strWhere1 As String
        Dim strWhere2 As String
        Dim strData As String
        Dim intStartRow As Integer
        Dim intRowCount As Integer
        Dim intColCount As Integer
        Dim intRowPosition As Integer
        Dim strColType As String

        Try

            With spread.ActiveSheet
                .RowCount = 0
                .RowCount = 10
            End With
            If g_canDoQuery(scrid) = False Then Exit Try

            setodbcCmd(odbcCmd, odbcReader)


            strWhere2 = ""
            If 조건_사업장코드 = "" Then
                If strWhere2 <> "" Then strWhere2 = strWhere2 & " AND "
                strWhere2 = strWhere2 & "(사업장코드='" & 조건_사업장코드 & "' OR 사업장코드 IS NULL)"
            Else
                If strWhere2 <> "" Then strWhere2 = strWhere2 & " AND "
                strWhere2 = strWhere2 & "사업장코드=?"
            End If
            If strWhere2 <> "" Then strWhere2 = strWhere2 & " AND "
            strWhere2 = strWhere2 & " 품번=?"

            '// 기본 쿼리문 작성
            strSql = "SELECT * FROM " & TBLNAME_상품바코드
            strSql = strSql & " WHERE " & strWhere2
            strSql = strSql & " ORDER BY 자료순서"
            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            addKeyParams(odbcCmd, 조건_사업장코드, 조건_품번)
            odbcAdapter.SelectCommand = odbcCmd
            odbcDataTable.Clear()
            odbcAdapter.Fill(odbcDataTable)
            strColType = ""
            intRowCount = odbcDataTable.Rows.Count
            intRowPosition = 0
            For intStartRow = 0 To intRowCount - 1
                odbcDataSet = odbcDataTable.Rows(intStartRow)

                With spread.ActiveSheet
                    If intRowPosition >= .RowCount Then
                        .AddRows(intRowPosition, 1)
                    End If
                End With

                ' Loops over the three columns of COL_LIST2, indexing strFieldList2 with the same
                ' ordinals.
                For intColCount = 0 To COL_LIST2.COUNT - 1
                    strData = ""
                    strColType = "C"
                    Select Case intColCount
                        Case COL_LIST2.사용여부
                            strData = cls공통.checknull(odbcDataSet.Item(strFieldList2(intColCount)), "S")
                            strColType = "B"
                            If strData = cls사용여부.사용안함 Then
                                strData = "False"
                            Else
                                strData = "True"
                            End If
                        Case Else
                            ' Reads each remaining column by name; every strFieldList2 entry is a
                            ' non-empty column name, so there is no empty-name check as in
                            ' loadSpread.
                            strData = cls공통.checknull(odbcDataSet.Item(strFieldList2(intColCount)), "S")
                    End Select

                    With spread.ActiveSheet
                        Select Case strColType
                            Case "B"
                                .SetFormula(intRowPosition, intColCount, strData)
                            Case Else
                                .SetValue(intRowPosition, intColCount, strData)
                        End Select
                    End With
                Next

                intRowPosition = intRowPosition + 1
            Next
            odbcDataTable.Clear()

            bReturn = True
        Catch ex As Exception
            bReturn = False

            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bReturn
    End Function

End Class
