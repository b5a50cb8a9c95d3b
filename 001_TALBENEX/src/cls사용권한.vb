' Holds one permission row, keyed by screen and user, and reads, writes and checks it against an
' ODBC table. The public fields carry the current row. read사용권한레코드 fills them, the have… checks
' interpret them, and write레코드 or the grid save methods write them back through positional
' parameters built by setInsertParams and setUpdateParams. There are two grid layouts: employees
' for one fixed screen, and screens for one fixed user. Each layout has its own column constants
' and field-name array, and its load and save methods follow that layout. The administrator
' account gets full rights through dedicated methods and is never refused by the checks.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
''' <summary>
''' The save methods assign the key and flag fields on every grid row they walk. After a save, the
''' instance therefore holds the last grid row rather than any record loaded earlier.
''' </summary>
Public Class cls사용권한
    Public Const clsName As String = "사용권한"
	
    Public ID As Integer
    Public 화면번호 As String
    Public 사용자아이디 As String
    ''' <summary>
    ''' Flags count as granted only when they trim and upper-case to "Y", so "y" or " Y" also pass.
    ''' Anything else, including an empty string, means not granted.
    ''' </summary>
    Public 사용권한모든권한 As String
    Public 사용권한추가 As String
    Public 사용권한수정 As String
    ''' <summary>
    ''' This field is bound to and read from the database column 사용권한삭제; no column carries this
    ''' field's own name.
    ''' </summary>
    Public 사용권한폐기 As String
    Public 사용권한조회 As String
    Public 사용권한인쇄 As String
    Public 기초잔액등록 As String
    Public 마감작업 As String
    ''' <summary>
    ''' This is the refusal flag. "Y" makes every have… check fail for anyone other than the
    ''' administrator.
    ''' </summary>
    Public 사용거부 As String
    ''' <summary>
    ''' These indexes address both the sheet cells of the per-screen user grid and the strFieldList
    ''' array, so the two must change together.
    ''' </summary>
    Public Const COL_사용자권한_사용자아이디 As Integer = 0
    Public Const COL_사용자권한_사용자명 As Integer = 1
    Public Const COL_사용자권한_모든권한 As Integer = 2
    Public Const COL_사용자권한_추가 As Integer = 3
    Public Const COL_사용자권한_수정 As Integer = 4
    Public Const COL_사용자권한_삭제 As Integer = 5
    Public Const COL_사용자권한_조회 As Integer = 6
    Public Const COL_사용자권한_인쇄 As Integer = 7
    Public Const COL_사용자권한_기초 As Integer = 8
    Public Const COL_사용자권한_마감 As Integer = 9
    Public Const COL_사용자권한_거부 As Integer = 10
    ''' <summary>
    ''' This column maps to no database field. The load methods write it blank, and the save methods
    ''' act only on rows where it reads "Y", clearing it after the write.
    ''' </summary>
    Public Const COL_사용자권한_변경여부 As Integer = 11
    ''' <summary>
    ''' This is the loop bound in loadSpread사용자권한: 12 columns, indexes 0 through 11.
    ''' </summary>
    Public Const COL_사용자권한_COUNT As Integer = 12
    ''' <summary>
    ''' These are reader column names indexed by the COL_사용자권한 constants. Entry 1 is the alias 사용자명
    ''' produced by the load query. The last entry is empty because the change column is never read
    ''' from the reader.
    ''' </summary>
    Private strFieldList() As String = {"사용자아이디", "사용자명" _
            , "사용권한모든권한", "사용권한추가", "사용권한수정", "사용권한삭제", "사용권한조회" _
            , "사용권한인쇄", "기초잔액등록", "마감작업", "사용거부", ""}
    ''' <summary>
    ''' This layout is for the per-user screen grid. Only columns 0 and 1 differ from the user grid,
    ''' so flag indexes 2 through 11 are identical in both layouts.
    ''' </summary>
    Public Const COL_화면권한_화면번호 As Integer = 0
    Public Const COL_화면권한_화면제목 As Integer = 1
    Public Const COL_화면권한_모든권한 As Integer = 2
    Public Const COL_화면권한_추가 As Integer = 3
    Public Const COL_화면권한_수정 As Integer = 4
    Public Const COL_화면권한_삭제 As Integer = 5
    Public Const COL_화면권한_조회 As Integer = 6
    Public Const COL_화면권한_인쇄 As Integer = 7
    Public Const COL_화면권한_기초 As Integer = 8
    Public Const COL_화면권한_마감 As Integer = 9
    Public Const COL_화면권한_거부 As Integer = 10
    Public Const COL_화면권한_변경여부 As Integer = 11
    Public Const COL_화면권한_COUNT As Integer = 12
    ''' <summary>
    ''' Index 1 reads 화면제목 from the screen table joined in loadSpread화면권한; the other entries match
    ''' strFieldList.
    ''' </summary>
    Private strFieldList2() As String = {"화면번호", "화면제목" _
            , "사용권한모든권한", "사용권한추가", "사용권한수정", "사용권한삭제", "사용권한조회" _
            , "사용권한인쇄", "기초잔액등록", "마감작업", "사용거부", ""}
    ''' <summary>
    ''' This field is shared by all instances, and each constructor call overwrites it. Methods that
    ''' take a scrid parameter use that parameter, which hides this field.
    ''' </summary>
    Public Shared scrid As String = ""
    ''' <summary>
    ''' Every statement in this class builds its table name from this shared, writable value.
    ''' Changing it redirects the queries of all instances.
    ''' </summary>
    Public Shared TBLNAME_사용권한 As String = "사용권한"
    '-------------------------------------------------------------------------------
    '	생성자
    '-------------------------------------------------------------------------------
    Public Sub New(Optional ByVal scr_id As String = "")
        ' This assigns the shared field, so the most recently constructed instance decides its
        ' value for every instance.
        scrid = scr_id
        ' After both resets, the new object is a refused record with empty keys until a read fills
        ' it.
        Call initKey()
        Call initData()
    End Sub

    Public Sub initKey()
        화면번호 = ""
        사용자아이디 = ""
    End Sub

    ''' <summary>
    ''' ID is zeroed because the database assigns it on insert. Empty flags plus 사용거부 "Y" make
    ''' have거부권한 report refusal for every user except the administrator.
    ''' </summary>
    Public Sub initData()
        ID = 0
        'The pk is auto increment.
        사용권한모든권한 = ""
        사용권한추가 = ""
        사용권한수정 = ""
        사용권한폐기 = ""
        사용권한조회 = ""
        사용권한인쇄 = ""
        기초잔액등록 = ""
        마감작업 = ""
        사용거부 = "Y"
    End Sub

    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal strVal As String)
        If strVal Is Nothing Then strVal = ""
        cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, strVal)
    End Sub

    ''' <summary>
    ''' The order matches the INSERT column list: screen, user, then the nine flags, with 사용권한폐기
    ''' going to 사용권한삭제. Clearing first drops the two key parameters left behind by the preceding
    ''' existence SELECT on the same command.
    ''' </summary>
    Private Sub setInsertParams(ByVal cmd As OdbcCommand)
        cmd.Parameters.Clear()
        addParam(cmd, 화면번호)
        addParam(cmd, 사용자아이디)
        addParam(cmd, 사용권한모든권한)
        addParam(cmd, 사용권한추가)
        addParam(cmd, 사용권한수정)
        addParam(cmd, 사용권한폐기)
        addParam(cmd, 사용권한조회)
        addParam(cmd, 사용권한인쇄)
        addParam(cmd, 기초잔액등록)
        addParam(cmd, 마감작업)
        addParam(cmd, 사용거부)
    End Sub

    ''' <summary>
    ''' The order matches the UPDATE text: the nine SET values come first, and the two WHERE keys go
    ''' last. For example, parameter 10 is 화면번호 and parameter 11 is 사용자아이디.
    ''' </summary>
    Private Sub setUpdateParams(ByVal cmd As OdbcCommand)
        cmd.Parameters.Clear()
        addParam(cmd, 사용권한모든권한)
        addParam(cmd, 사용권한추가)
        addParam(cmd, 사용권한수정)
        addParam(cmd, 사용권한폐기)
        addParam(cmd, 사용권한조회)
        addParam(cmd, 사용권한인쇄)
        addParam(cmd, 기초잔액등록)
        addParam(cmd, 마감작업)
        addParam(cmd, 사용거부)
        addParam(cmd, 화면번호)
        addParam(cmd, 사용자아이디)
    End Sub

    ''' <summary>
    ''' The identity syntax depends on g_작업환경.DB종류: AUTO_INCREMENT for "MYSQL", IDENTITY(1,1)
    ''' otherwise. The Catch is empty and bSuccess is never cleared. Once g_canDoQuery lets the call
    ''' through, the result is True whether or not the statement succeeded.
    ''' </summary>
    Public Shared Function create사용권한(ByVal scrid As String) As Boolean
        Dim bSuccess As Boolean = True
        Dim rs사용권한 As OdbcDataReader = Nothing
        Dim cmd사용권한 As OdbcCommand = Nothing
        Try
            If g_canDoQuery(scrid) = False Then
                Call MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(cmd사용권한, rs사용권한)
            Dim strSQL As String = "CREATE TABLE " & TBLNAME_사용권한
            strSQL = strSQL & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' 사업장코드 is part of the primary key, but no statement in this class writes or filters
            ' it. Rows inserted here take the default '', so in practice uniqueness rests on
            ' screen plus user.
            strSQL = strSQL & "사업장코드   VARCHAR (10)  NOT NULL DEFAULT '',"
            strSQL = strSQL & "화면번호 VARCHAR (10)  NOT NULL DEFAULT '',"
            strSQL = strSQL & "사용자아이디 VARCHAR (32)  NOT NULL DEFAULT '' ,"
            strSQL = strSQL & "사용권한모든권한 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "사용권한추가 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "사용권한수정 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "사용권한삭제 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "사용권한조회 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "사용권한인쇄 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "기초잔액등록 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "마감작업 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "사용거부 VARCHAR (1)  NULL  DEFAULT 'Y',"
            strSQL = strSQL & "CONSTRAINT P1_사용권한 PRIMARY KEY (사업장코드, 화면번호, 사용자아이디),"
            strSQL = strSQL & "CONSTRAINT U1_사용권한 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, where it acts as table
            ' options.
            strSQL = strSQL & ") " & g_strCHARSET
            cmd사용권한.CommandText = strSQL
            cmd사용권한.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Call resetodbcCmd(cmd사용권한, rs사용권한)
        Return bSuccess
    End Function

    ''' <summary>
    ''' This deletes every row for the administrator ID, then inserts one full-rights row per screen
    ''' that is in use and not discarded. With bTrans사용 True, both statements share one transaction
    ''' opened here. With False, no transaction is begun, committed or rolled back here.
    ''' </summary>
    Public Function 관리자기본권한설정(ByVal scrid As String, Optional ByVal bTrans사용 As Boolean = True) As Boolean
        Dim bSuccess As Boolean = True
        ' This flag is True only between beginTrans and the commit. The rollback after the Try
        ' therefore runs only when an exception was thrown inside that window. If commitTrans
        ' returns False, the flag is already cleared and no rollback is issued.
        Dim bTrans이상무 As Boolean = False
        Dim rs사용권한 As OdbcDataReader = Nothing
        Dim cmd사용권한 As OdbcCommand = Nothing
        Try
            If g_canDoQuery(scrid) = False Then
                Call MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            If bTrans사용 Then
                Call beginTrans()
                bTrans이상무 = True
            End If

            Call setodbcCmd(cmd사용권한, rs사용권한)
            Dim strSQL As String
            ' Deleting first means the following INSERT … SELECT never meets an existing
            ' administrator row for the same screen.
            strSQL = "DELETE FROM " & TBLNAME_사용권한 & " WHERE 사용자아이디=?"
            cmd사용권한.CommandText = strSQL
            cmd사용권한.Parameters.Clear()
            addParam(cmd사용권한, 관리자ID())
            cmd사용권한.ExecuteNonQuery()
            '관리자의 사용권한을 복사
            strSQL = "INSERT INTO " & TBLNAME_사용권한
            strSQL = strSQL & "(화면번호, 사용자아이디,사용권한모든권한, 사용권한추가"
            strSQL = strSQL & ", 사용권한수정, 사용권한삭제, 사용권한조회, 사용권한인쇄"
            strSQL = strSQL & ", 기초잔액등록, 마감작업"
            strSQL = strSQL & ", 사용거부)"
            ' The only bound value is the administrator ID. All eight rights are the literal 'Y'
            ' and refusal is 'N'. Screens whose 사용여부 is not 'Y' get no row at all.
            strSQL = strSQL & " SELECT 화면번호,?, 'Y','Y'"
            strSQL = strSQL & ", 'Y', 'Y', 'Y', 'Y'"
            strSQL = strSQL & ", 'Y', 'Y'"
            strSQL = strSQL & ", 'N'"
            strSQL = strSQL & " FROM " & cls화면정보.TBLNAME_화면정보
            strSQL = strSQL & " WHERE 사용여부='Y' AND 폐기여부='N'"
            cmd사용권한.CommandText = strSQL
            cmd사용권한.Parameters.Clear()
            addParam(cmd사용권한, 관리자ID())
            cmd사용권한.ExecuteNonQuery()
            If bTrans사용 Then
                bSuccess = commitTrans()
                bTrans이상무 = False
            End If
        Catch ex As Exception
            bSuccess = False
        End Try
        Call resetodbcCmd(cmd사용권한, rs사용권한)
        ' The rollback runs after the command is reset, so the command is closed before the
        ' transaction ends.
        If bTrans사용 And bTrans이상무 And (bSuccess = False) Then Call rollbackTrans()
        Return bSuccess
    End Function

    ''' <summary>
    ''' This upserts the instance fields: a SELECT by screen and user decides between INSERT and
    ''' UPDATE. When str작업종류 equals DatabaseManager.cls작업종류.추가 and the row exists, it jumps to
    ''' err_exit and returns True without writing. Any other 작업종류 updates an existing row. Errors
    ''' are rethrown as a new Exception whose message is the original's full text.
    ''' </summary>
    Public Function write레코드(ByVal str작업종류 As String) As Boolean
        Dim bSuccess As Boolean = True
        Dim bNewRec As Boolean = True
        Dim rs사용권한 As OdbcDataReader = Nothing
        Dim cmd사용권한 As OdbcCommand = Nothing
        Try
            Call setodbcCmd(cmd사용권한, rs사용권한)
            Dim strSQL As String
            strSQL = "SELECT 화면번호 FROM " & TBLNAME_사용권한
            strSQL = strSQL & " WHERE 화면번호=?"
            strSQL = strSQL & " AND 사용자아이디=?"
            cmd사용권한.CommandText = strSQL
            cmd사용권한.Parameters.Clear()
            addParam(cmd사용권한, 화면번호)
            addParam(cmd사용권한, 사용자아이디)
            rs사용권한 = cmd사용권한.ExecuteReader
            ' Only whether a row exists matters; the selected value is never used.
            If rs사용권한.Read Then
                bNewRec = False
            End If
            ' The reader must be closed before the same command can run the write statement.
            rs사용권한.Close()

            If (str작업종류 = DatabaseManager.cls작업종류.추가) And (bNewRec = False) Then GoTo err_exit

            If bNewRec Then
                'INSERT
                strSQL = "INSERT INTO " & TBLNAME_사용권한
                strSQL = strSQL & "(화면번호,사용자아이디,사용권한모든권한,사용권한추가,사용권한수정,사용권한삭제,사용권한조회"
                strSQL = strSQL & ",사용권한인쇄,기초잔액등록,마감작업,사용거부)"
                strSQL = strSQL & "VALUES("
                strSQL = strSQL & "?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ")"
                Call setInsertParams(cmd사용권한)
            Else
                strSQL = "UPDATE " & TBLNAME_사용권한
                strSQL = strSQL & " SET 사용권한모든권한=?"
                strSQL = strSQL & ",사용권한추가=?"
                strSQL = strSQL & ",사용권한수정=?"
                strSQL = strSQL & ",사용권한삭제=?"
                strSQL = strSQL & ",사용권한조회=?"
                strSQL = strSQL & ",사용권한인쇄=?"
                strSQL = strSQL & ",기초잔액등록=?"
                strSQL = strSQL & ",마감작업=?"
                strSQL = strSQL & ",사용거부=?"
                strSQL = strSQL & " WHERE 화면번호=?"
                strSQL = strSQL & " AND 사용자아이디=?"
                Call setUpdateParams(cmd사용권한)
            End If
            cmd사용권한.CommandText = strSQL
            cmd사용권한.ExecuteNonQuery()
        Catch ex As Exception
            bSuccess = False
            ' Cleanup happens here because the Throw skips the cleanup at err_exit.
            Call resetodbcCmd(cmd사용권한, rs사용권한)
            Throw New Exception(ex.ToString)
        End Try
' Both the normal path and the skip for an existing row reach this label, and each passes through
' resetodbcCmd once.
err_exit:
        Call resetodbcCmd(cmd사용권한, rs사용권한)
        Return bSuccess
    End Function

    ''' <summary>
    ''' This runs the same upsert for the administrator ID and the given screen. It writes fixed
    ''' full rights instead of the instance fields, which stay as they were. The behavior when the
    ''' row exists with 추가 matches write레코드.
    ''' </summary>
    Public Function write관리자권한(ByVal str작업종류 As String, ByVal str화면번호 As String) As Boolean
        Dim bSuccess As Boolean = True
        Dim bNewRec As Boolean = True
        Dim rs사용권한 As OdbcDataReader = Nothing
        Dim cmd사용권한 As OdbcCommand = Nothing
        Try
            Call setodbcCmd(cmd사용권한, rs사용권한)
            Dim strSQL As String
            strSQL = "SELECT 화면번호 FROM " & TBLNAME_사용권한
            strSQL = strSQL & " WHERE 화면번호=?"
            strSQL = strSQL & " AND 사용자아이디=?"
            cmd사용권한.CommandText = strSQL
            cmd사용권한.Parameters.Clear()
            addParam(cmd사용권한, str화면번호)
            addParam(cmd사용권한, 관리자ID())
            rs사용권한 = cmd사용권한.ExecuteReader
            If rs사용권한.Read Then
                bNewRec = False
            End If
            rs사용권한.Close()

            If (str작업종류 = DatabaseManager.cls작업종류.추가) And (bNewRec = False) Then GoTo err_exit

            If bNewRec Then
                'INSERT
                strSQL = "INSERT INTO " & TBLNAME_사용권한
                strSQL = strSQL & "(화면번호, 사용자아이디,사용권한모든권한, 사용권한추가"
                strSQL = strSQL & ", 사용권한수정, 사용권한삭제, 사용권한조회, 사용권한인쇄"
                strSQL = strSQL & ", 기초잔액등록, 마감작업"
                strSQL = strSQL & ", 사용거부)"
                strSQL = strSQL & " VALUES ("
                ' There are only two markers, screen then administrator ID; every flag value is a
                ' literal.
                strSQL = strSQL & "  ?,?, 'Y','Y'"
                strSQL = strSQL & ", 'Y', 'Y', 'Y', 'Y'"
                strSQL = strSQL & ", 'Y', 'Y'"
                strSQL = strSQL & ", 'N'"
                strSQL = strSQL & ")"
                cmd사용권한.CommandText = strSQL
                cmd사용권한.Parameters.Clear()
                addParam(cmd사용권한, str화면번호)
                addParam(cmd사용권한, 관리자ID())
                cmd사용권한.ExecuteNonQuery()
            Else
                strSQL = "UPDATE " & TBLNAME_사용권한
                strSQL = strSQL & " SET 사용권한모든권한='Y', 사용권한추가='Y', 사용권한수정='Y'"
                strSQL = strSQL & ", 사용권한삭제='Y', 사용권한조회='Y', 사용권한인쇄='Y'"
                strSQL = strSQL & ", 기초잔액등록='Y', 마감작업='Y', 사용거부='N'"
                strSQL = strSQL & " WHERE 화면번호=?"
                strSQL = strSQL & " AND 사용자아이디=?"
                cmd사용권한.CommandText = strSQL
                cmd사용권한.Parameters.Clear()
                ' The parameters follow the WHERE clause order: screen, then user.
                addParam(cmd사용권한, str화면번호)
                addParam(cmd사용권한, 관리자ID())
                cmd사용권한.ExecuteNonQuery()
            End If
        Catch ex As Exception
            bSuccess = False
            Call resetodbcCmd(cmd사용권한, rs사용권한)
            Throw New Exception(ex.ToString)
        End Try
err_exit:
        Call resetodbcCmd(cmd사용권한, rs사용권한)
        Return bSuccess
    End Function

    '화면 기준으로 사용자별 권한을 설정하는 스프레드를 load한다.
    Public Function loadSpread사용자권한(ByVal scrid As String, ByRef spread사용자권한 As FarPoint.Win.Spread.FpSpread _
            , ByVal str화면번호 As String, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' This fills the grid with one row per employee whose 직원재직여부 is 'Y', left-joined to that
        ' employee's row for the given screen. The argument checks before the Try throw. Inside
        ' the Try, a refusal from g_canDoQuery returns False silently, and errors go to disErrMsg
        ' and return False instead of propagating.
        Dim bSuccess As Boolean = True
        Dim rs사용자권한 As OdbcDataReader = Nothing
        Dim cmd사용자권한 As OdbcCommand = Nothing
        Dim strSQL As String
        Dim str폐기여부 As String = "N"
        If b폐기여부 Then
            str폐기여부 = "Y"
        End If

        If spread사용자권한 Is Nothing Then Throw New Exception("대상 스프레드가 지정되지 않았습니다.")
        If str화면번호 = "" Then Throw New Exception("화면번호가 지정되지 않았습니다.")

        Try
            ' The grid is emptied before the query check, so a refused call still leaves an empty
            ' grid.
            spread사용자권한.ActiveSheet.RowCount = 0
            spread사용자권한.Refresh()

            If g_canDoQuery(scrid) = False Then
                Return False
            End If

            Call setodbcCmd(cmd사용자권한, rs사용자권한)
            strSQL = "SELECT 권한.화면번호, 권한.사용권한모든권한, 권한.사용권한추가, 권한.사용권한수정, 권한.사용권한삭제"
            strSQL = strSQL & ", 권한.사용권한조회, 권한.사용권한인쇄, 권한.기초잔액등록, 권한.마감작업, 권한.사용거부"
            strSQL = strSQL & ", 직원.사용자아이디, 직원.직원명 AS 사용자명, 직원.직원재직여부"
            strSQL = strSQL & " FROM " & cls직원마스터.TBLNAME_직원마스터 & " 직원"
            ' The screen condition sits in ON rather than WHERE. That keeps employees with no
            ' permission row; their flag columns come back NULL.
            strSQL = strSQL & " LEFT JOIN " & TBLNAME_사용권한 & " 권한 ON 직원.사용자아이디=권한.사용자아이디 and 권한.화면번호=?"
            strSQL = strSQL & " WHERE 직원.직원재직여부='Y'"
            strSQL = strSQL & " ORDER BY 직원.직원재직여부 DESC, 직원.직원명"
            cmd사용자권한.CommandText = strSQL
            cmd사용자권한.Parameters.Clear()
            addParam(cmd사용자권한, str화면번호)
            rs사용자권한 = cmd사용자권한.ExecuteReader
            Dim i As Integer = 0
            Do While rs사용자권한.Read
                With spread사용자권한.ActiveSheet
                    ' Rows are appended one at a time at index i, which always equals the number
                    ' of rows read so far.
                    .AddRows(i, 1)
                    If Trim(cls공통.checknull(rs사용자권한("직원재직여부"), "S")).ToUpper <> "Y" Then
                        .Rows(i).BackColor = Color.LightGray
                    End If
                    Dim j As Integer
                    For j = 0 To COL_사용자권한_COUNT - 1
                        Dim str값 As String
                        ' Columns 0 and 1 are copied as text, and column 11 is left blank. Every
                        ' other column is a flag: a value that trims and upper-cases to "Y"
                        ' becomes True, and anything else, including a NULL from the join, becomes
                        ' False. For example, " y" gives True and NULL gives False.
                        Select Case j
                            Case COL_사용자권한_사용자아이디, COL_사용자권한_사용자명
                                '문자열
                                str값 = cls공통.checknull(rs사용자권한.Item(strFieldList(j)), "S")
                                .Cells(i, j).Text = str값
                            Case COL_사용자권한_변경여부
                                str값 = ""
                                .Cells(i, j).Text = str값
                            Case Else
                                'bool값
                                str값 = Trim(cls공통.checknull(rs사용자권한.Item(strFieldList(j)), "S"))
                                If str값.ToUpper = "Y" Then
                                    str값 = "True"
                                Else
                                    str값 = "False"
                                End If
                                ' The flags are written as the formula text True or False. The
                                ' save methods read the cell text back through true2yes.
                                .Cells(i, j).Formula = str값
                        End Select
                    Next
                End With
                i = i + 1
            Loop
            rs사용자권한.Close()
        Catch ex As Exception
            bSuccess = False
            Call resetodbcCmd(cmd사용자권한, rs사용자권한)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo died
        End Try
died:
        Call resetodbcCmd(cmd사용자권한, rs사용자권한)
        Return bSuccess
    End Function

    '사용자 기준으로 권한을 설정하는 스프레드를 load한다.
    Public Function loadSpread화면권한(ByVal scrid As String, ByRef spread화면권한 As FarPoint.Win.Spread.FpSpread _
            , ByVal str사용자아이디 As String, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' This mirrors the user grid. It lists one row per screen whose 폐기여부 is 'N', ordered by
        ' screen number, left-joined to the given user's rows. Unlike 관리자기본권한설정, it does not
        ' filter on 사용여부, so screens not in use still appear here.
        Dim bSuccess As Boolean = True
        Dim rs사용자권한 As OdbcDataReader = Nothing
        Dim cmd사용자권한 As OdbcCommand = Nothing
        Dim strSQL As String
        Dim str폐기여부 As String = "N"
        If b폐기여부 Then
            str폐기여부 = "Y"
        End If

        If spread화면권한 Is Nothing Then Throw New Exception("대상 스프레드가 지정되지 않았습니다.")
        If str사용자아이디 = "" Then Throw New Exception("사용자아이디가 지정되지 않았습니다.")

        Try
            spread화면권한.ActiveSheet.RowCount = 0
            spread화면권한.Refresh()

            If g_canDoQuery(scrid) = False Then
                Return False
            End If

            Call setodbcCmd(cmd사용자권한, rs사용자권한)
            strSQL = "SELECT  권한.사용권한모든권한, 권한.사용권한추가, 권한.사용권한수정, 권한.사용권한삭제"
            strSQL = strSQL & ", 권한.사용권한조회, 권한.사용권한인쇄, 권한.기초잔액등록, 권한.마감작업, 권한.사용거부"
            strSQL = strSQL & ", 화면.화면번호, 화면.화면제목"
            strSQL = strSQL & " FROM " & cls화면정보.TBLNAME_화면정보 & " 화면"
            ' The user condition sits in ON, so screens without a row for this user stay in the
            ' result with NULL flags.
            strSQL = strSQL & " LEFT JOIN " & TBLNAME_사용권한 & " 권한 ON 화면.화면번호=권한.화면번호 and 권한.사용자아이디=?"
            strSQL = strSQL & " WHERE 화면.폐기여부='N'"
            strSQL = strSQL & " ORDER BY 화면.화면번호"
            cmd사용자권한.CommandText = strSQL
            cmd사용자권한.Parameters.Clear()
            addParam(cmd사용자권한, str사용자아이디)
            rs사용자권한 = cmd사용자권한.ExecuteReader
            Dim i As Integer = 0
            Do While rs사용자권한.Read
                With spread화면권한.ActiveSheet
                    .AddRows(i, 1)
                    Dim j As Integer
                    For j = 0 To COL_화면권한_COUNT - 1
                        Dim str값 As String
                        Select Case j
                            Case COL_화면권한_화면번호, COL_화면권한_화면제목
                                '문자열
                                str값 = cls공통.checknull(rs사용자권한.Item(strFieldList2(j)), "S")
                                .Cells(i, j).Text = str값
                            Case COL_화면권한_변경여부
                                str값 = ""
                                .Cells(i, j).Text = str값
                            Case Else
                                'bool값
                                str값 = Trim(cls공통.checknull(rs사용자권한.Item(strFieldList2(j)), "S"))
                                If str값.ToUpper = "Y" Then
                                    str값 = "True"
                                Else
                                    str값 = "False"
                                End If
                                .Cells(i, j).Formula = str값
                        End Select
                    Next
                End With
                i = i + 1
            Loop
            rs사용자권한.Close()
        Catch ex As Exception
            bSuccess = False
            Call resetodbcCmd(cmd사용자권한, rs사용자권한)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo died
        End Try
died:
        Call resetodbcCmd(cmd사용자권한, rs사용자권한)
        Return bSuccess
    End Function

    ''' <summary>
    ''' "true" in any letter case becomes "Y". Everything else, including Nothing, empty text and
    ''' "False", becomes "N".
    ''' </summary>
    Private Function true2yes(ByVal strVal As String) As String
        If strVal Is Nothing Then Return "N"
        If strVal.ToLower = "true" Then
            Return "Y"
        Else
            Return "N"
        End If
    End Function

    '화면 기준으로 사용자의 권한을 설정하는 스프레드의 변경사항을 반영
    Public Function saveSpread사용자권한(ByVal scrid As String, ByRef spread사용자권한 As FarPoint.Win.Spread.FpSpread _
            , ByVal str화면번호 As String)
        ' This is declared without a return type, so under Option Strict Off the Boolean is
        ' returned as Object. An empty grid returns True before g_canDoQuery is consulted. No
        ' transaction is opened here. If a row fails, rows already written stay written with their
        ' marks cleared, while the failing row and later rows keep their "Y" marks.
        Dim bSuccess As Boolean = True
        If spread사용자권한 Is Nothing Then Throw New Exception("대상 스프레드가 지정되지 않았습니다.")

        If str화면번호 = "" Then Throw New Exception("화면번호가 지정되지 않았습니다.")
        If spread사용자권한.ActiveSheet.RowCount <= 0 Then
            Return bSuccess
        End If

        Dim rs사용권한 As OdbcDataReader = Nothing
        Dim cmd사용권한 As OdbcCommand = Nothing
        Dim strSQL As String
        Dim bNewRec As Boolean
        Dim str변경여부 As String
        Try
            If g_canDoQuery(scrid) = False Then
                Return False
            End If

            Call setodbcCmd(cmd사용권한, rs사용권한)
            Dim i As Integer
            For i = 0 To spread사용자권한.ActiveSheet.RowCount - 1
                ' The fields are filled for every row, changed or not, but only marked rows reach
                ' the database.
                With spread사용자권한.ActiveSheet
                    화면번호 = str화면번호
                    '자식의 사용자아이디 필드를 읽는다.
                    사용자아이디 = Trim(cls공통.checknull(.Cells(i, COL_사용자권한_사용자아이디).Text, "S"))
                    사용권한모든권한 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_모든권한).Text, "S")))
                    사용권한추가 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_추가).Text, "S")))
                    사용권한수정 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_수정).Text, "S")))
                    사용권한폐기 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_삭제).Text, "S")))
                    사용권한조회 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_조회).Text, "S")))
                    사용권한인쇄 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_인쇄).Text, "S")))
                    기초잔액등록 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_기초).Text, "S")))
                    마감작업 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_마감).Text, "S")))
                    사용거부 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_사용자권한_거부).Text, "S")))
                    '변경여부를 읽는다.
                    str변경여부 = Trim(.Cells(i, COL_사용자권한_변경여부).Text)
                End With
                ' The change mark is compared after upper-casing, so "y" also counts.
                If str변경여부.ToUpper = "Y" Then
                    '변경된 레코드인 경우

                    '먼저 사용권한테이블에서 찾아서 없을경우 insert, 있을경우 update
                    strSQL = "SELECT 사용자아이디 FROM " & TBLNAME_사용권한
                    strSQL = strSQL & " WHERE 화면번호=?"
                    strSQL = strSQL & " AND 사용자아이디=?"
                    cmd사용권한.CommandText = strSQL
                    cmd사용권한.Parameters.Clear()
                    addParam(cmd사용권한, 화면번호)
                    addParam(cmd사용권한, 사용자아이디)
                    rs사용권한 = cmd사용권한.ExecuteReader

                    'The default flag is NEW DATA.
                    bNewRec = True
                    ' HasRows is enough because only existence matters. The reader is closed
                    ' before the write because the same command object is reused.
                    If rs사용권한.HasRows Then '기존 데이터
                        bNewRec = False
                    End If
                    rs사용권한.Close()

                    If bNewRec Then
                        'INSERT
                        strSQL = "INSERT INTO " & TBLNAME_사용권한
                        strSQL = strSQL & "(화면번호,사용자아이디,사용권한모든권한,사용권한추가,사용권한수정,사용권한삭제,사용권한조회"
                        strSQL = strSQL & ",사용권한인쇄,기초잔액등록,마감작업,사용거부)"
                        strSQL = strSQL & "VALUES("
                        strSQL = strSQL & "?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ")"
                        Call setInsertParams(cmd사용권한)
                    Else
                        strSQL = "UPDATE " & TBLNAME_사용권한
                        strSQL = strSQL & " SET 사용권한모든권한=?"
                        strSQL = strSQL & ",사용권한추가=?"
                        strSQL = strSQL & ",사용권한수정=?"
                        strSQL = strSQL & ",사용권한삭제=?"
                        strSQL = strSQL & ",사용권한조회=?"
                        strSQL = strSQL & ",사용권한인쇄=?"
                        strSQL = strSQL & ",기초잔액등록=?"
                        strSQL = strSQL & ",마감작업=?"
                        strSQL = strSQL & ",사용거부=?"
                        strSQL = strSQL & " WHERE 화면번호=?"
                        strSQL = strSQL & " AND 사용자아이디=?"
                        Call setUpdateParams(cmd사용권한)
                    End If
                    cmd사용권한.CommandText = strSQL
                    Call cmd사용권한.ExecuteNonQuery()

                    '변경여부필드 clear
                    spread사용자권한.ActiveSheet.Cells(i, COL_사용자권한_변경여부).Text = ""
                End If
            Next
        Catch ex As Exception
            bSuccess = False
            Call resetodbcCmd(cmd사용권한, rs사용권한)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo died
        End Try
died:
        Call resetodbcCmd(cmd사용권한, rs사용권한)
        Return bSuccess
    End Function

    '사용자 기준으로 화면의 권한을 설정하는 스프레드의 변경사항을 반영
    Public Function saveSpread화면권한(ByVal scrid As String, ByRef spread화면권한 As FarPoint.Win.Spread.FpSpread _
            , ByVal str사용자아이디 As String)
        ' This is the per-user counterpart of saveSpread사용자권한. The user is fixed and the screen
        ' comes from column 0 of each row; the return type, empty-grid and failure behavior are
        ' the same.
        Dim bSuccess As Boolean = True
        If spread화면권한 Is Nothing Then Throw New Exception("대상 스프레드가 지정되지 않았습니다.")

        If str사용자아이디 = "" Then Throw New Exception("사용자아이디가 지정되지 않았습니다.")
        If spread화면권한.ActiveSheet.RowCount <= 0 Then
            Return bSuccess
        End If

        Dim rs사용권한 As OdbcDataReader = Nothing
        Dim cmd사용권한 As OdbcCommand = Nothing
        Dim strSQL As String
        Dim bNewRec As Boolean
        Dim str변경여부 As String
        Try
            If g_canDoQuery(scrid) = False Then
                Return False
            End If

            Call setodbcCmd(cmd사용권한, rs사용권한)
            Dim i As Integer
            For i = 0 To spread화면권한.ActiveSheet.RowCount - 1
                With spread화면권한.ActiveSheet
                    사용자아이디 = str사용자아이디
                    '자식의 화면번호 필드를 읽는다.
                    화면번호 = Trim(cls공통.checknull(.Cells(i, COL_화면권한_화면번호).Text, "S"))
                    사용권한모든권한 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_모든권한).Text, "S")))
                    사용권한추가 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_추가).Text, "S")))
                    사용권한수정 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_수정).Text, "S")))
                    사용권한폐기 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_삭제).Text, "S")))
                    사용권한조회 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_조회).Text, "S")))
                    사용권한인쇄 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_인쇄).Text, "S")))
                    기초잔액등록 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_기초).Text, "S")))
                    마감작업 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_마감).Text, "S")))
                    사용거부 = true2yes(Trim(cls공통.checknull(.Cells(i, COL_화면권한_거부).Text, "S")))
                    '변경여부를 읽는다.
                    str변경여부 = Trim(.Cells(i, COL_화면권한_변경여부).Text)
                End With
                ' Only rows marked "Y" are looked up and written; unmarked rows cost no database
                ' call.
                If str변경여부.ToUpper = "Y" Then
                    '변경된 레코드인 경우

                    '먼저 사용권한테이블에서 찾아서 없을경우 insert, 있을경우 update
                    strSQL = "SELECT 사용자아이디 FROM " & TBLNAME_사용권한
                    strSQL = strSQL & " WHERE 화면번호=?"
                    strSQL = strSQL & " AND 사용자아이디=?"
                    cmd사용권한.CommandText = strSQL
                    cmd사용권한.Parameters.Clear()
                    addParam(cmd사용권한, 화면번호)
                    addParam(cmd사용권한, 사용자아이디)
                    rs사용권한 = cmd사용권한.ExecuteReader

                    'The default flag is NEW DATA.
                    bNewRec = True
                    ' This existence test decides between INSERT and UPDATE, the same way as in
                    ' the per-screen save.
                    If rs사용권한.HasRows Then '기존 데이터
                        bNewRec = False
                    End If
                    rs사용권한.Close()

                    If bNewRec Then
                        'INSERT
                        strSQL = "INSERT INTO " & TBLNAME_사용권한
                        strSQL = strSQL & "(화면번호,사용자아이디,사용권한모든권한,사용권한추가,사용권한수정,사용권한삭제,사용권한조회"
                        strSQL = strSQL & ",사용권한인쇄,기초잔액등록,마감작업,사용거부)"
                        strSQL = strSQL & "VALUES("
                        strSQL = strSQL & "?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ",?"
                        strSQL = strSQL & ")"
                        Call setInsertParams(cmd사용권한)
                    Else
                        strSQL = "UPDATE " & TBLNAME_사용권한
                        strSQL = strSQL & " SET 사용권한모든권한=?"
                        strSQL = strSQL & ",사용권한추가=?"
                        strSQL = strSQL & ",사용권한수정=?"
                        strSQL = strSQL & ",사용권한삭제=?"
                        strSQL = strSQL & ",사용권한조회=?"
                        strSQL = strSQL & ",사용권한인쇄=?"
                        strSQL = strSQL & ",기초잔액등록=?"
                        strSQL = strSQL & ",마감작업=?"
                        strSQL = strSQL & ",사용거부=?"
                        strSQL = strSQL & " WHERE 화면번호=?"
                        strSQL = strSQL & " AND 사용자아이디=?"
                        Call setUpdateParams(cmd사용권한)
                    End If
                    cmd사용권한.CommandText = strSQL
                    Call cmd사용권한.ExecuteNonQuery()

                    '변경여부필드 clear
                    spread화면권한.ActiveSheet.Cells(i, COL_화면권한_변경여부).Text = ""
                End If
            Next
        Catch ex As Exception
            bSuccess = False
            Call resetodbcCmd(cmd사용권한, rs사용권한)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            GoTo died
        End Try
died:
        Call resetodbcCmd(cmd사용권한, rs사용권한)
        Return bSuccess
    End Function

    ''' <summary>
    ''' This overload reloads using the key already held in the instance fields.
    ''' </summary>
    Public Function read사용권한레코드() As Boolean
        Return read사용권한레코드(화면번호, 사용자아이디)
    End Function

    ''' <summary>
    ''' 사용거부 is preset to "Y" first. If g_canDoQuery refuses (checked here with the screen number as
    ''' its argument), the method returns True with refusal set and the other fields left as they
    ''' were. When no row matches, the keys take the requested values and initData leaves a refused
    ''' record with no rights. Errors are rethrown wrapped.
    ''' </summary>
    Public Function read사용권한레코드(ByVal str화면번호 As String, ByVal str사용자아이디 As String)
        Dim bSuccess As Boolean = True
        Dim rs사용권한 As OdbcDataReader = Nothing
        Dim cmd사용권한 As OdbcCommand = Nothing
        사용거부 = "Y"

        Try
            If g_canDoQuery(str화면번호) = False Then
                Return True
            End If

            Call setodbcCmd(cmd사용권한, rs사용권한)
            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_사용권한
            strSQL = strSQL & " WHERE 화면번호=? AND 사용자아이디=?"
            cmd사용권한.CommandText = strSQL
            cmd사용권한.Parameters.Clear()
            addParam(cmd사용권한, str화면번호)
            addParam(cmd사용권한, str사용자아이디)
            rs사용권한 = cmd사용권한.ExecuteReader
            ' Only the first row read is used, even if the key matches several rows that differ in
            ' 사업장코드.
            If rs사용권한.HasRows Then
                rs사용권한.Read()
                ' A NULL ID is passed through checknull with "N" before CInt converts it.
                ID = CInt(cls공통.checknull(rs사용권한.Item("ID"), "N"))
                화면번호 = Trim(cls공통.checknull(rs사용권한.Item("화면번호"), "S"))
                사용자아이디 = Trim(cls공통.checknull(rs사용권한.Item("사용자아이디"), "S"))
                사용권한모든권한 = Trim(cls공통.checknull(rs사용권한.Item("사용권한모든권한"), "S"))
                사용권한추가 = Trim(cls공통.checknull(rs사용권한.Item("사용권한추가"), "S"))
                사용권한수정 = Trim(cls공통.checknull(rs사용권한.Item("사용권한수정"), "S"))
                사용권한폐기 = Trim(cls공통.checknull(rs사용권한.Item("사용권한삭제"), "S"))
                사용권한조회 = Trim(cls공통.checknull(rs사용권한.Item("사용권한조회"), "S"))
                사용권한인쇄 = Trim(cls공통.checknull(rs사용권한.Item("사용권한인쇄"), "S"))
                기초잔액등록 = Trim(cls공통.checknull(rs사용권한.Item("기초잔액등록"), "S"))
                마감작업 = Trim(cls공통.checknull(rs사용권한.Item("마감작업"), "S"))
                사용거부 = Trim(cls공통.checknull(rs사용권한.Item("사용거부"), "S"))
            Else
                ' initData also resets ID, so this assignment and the one inside initData agree.
                ID = 0
                화면번호 = str화면번호
                사용자아이디 = str사용자아이디
                Call initData()
            End If
            rs사용권한.Close()
            bSuccess = True
        Catch ex As Exception
            bSuccess = False
            Call resetodbcCmd(cmd사용권한, rs사용권한)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd사용권한, rs사용권한)
        Return bSuccess
    End Function

    ''' <summary>
    ''' The administrator gets True without 사용권한모든권한 being consulted. For anyone else, the flag must
    ''' be "Y" after trim and upper-casing.
    ''' </summary>
    Public Function have모든권한() As Boolean
        If have거부권한() Then Return False
        If g_작업환경.작업자아이디 = 관리자ID() Then Return True
        If Trim(사용권한모든권한) = "" Then Return False
        If Trim(사용권한모든권한).ToUpper = "Y" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' There is no administrator shortcut and 사용권한모든권한 is not consulted here. A user with 사용권한모든권한
    ''' "Y" but 사용권한추가 empty gets False.
    ''' </summary>
    Public Function have추가권한() As Boolean
        If have거부권한() Then Return False
        If Trim(사용권한추가) = "" Then Return False
        If Trim(사용권한추가).ToUpper = "Y" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' The 사용권한수정 flag alone decides, after the refusal check.
    ''' </summary>
    Public Function have수정권한() As Boolean
        If have거부권한() Then Return False
        If Trim(사용권한수정) = "" Then Return False
        If Trim(사용권한수정).ToUpper = "Y" Then Return True
        Return False
    End Function
    ''' <summary>
    ''' This reads 사용권한폐기, which was loaded from the 사용권한삭제 column.
    ''' </summary>
    Public Function have폐기권한() As Boolean
        If have거부권한() Then Return False
        If Trim(사용권한폐기) = "" Then Return False
        If Trim(사용권한폐기).ToUpper = "Y" Then Return True
        Return False
    End Function
    Public Function have조회권한() As Boolean
        If have거부권한() Then Return False
        If Trim(사용권한조회) = "" Then Return False
        If Trim(사용권한조회).ToUpper = "Y" Then Return True
        Return False
    End Function
    Public Function have인쇄권한() As Boolean
        If have거부권한() Then Return False
        If Trim(사용권한인쇄) = "" Then Return False
        If Trim(사용권한인쇄).ToUpper = "Y" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' As with the other single-right checks, only this flag decides, for the administrator too.
    ''' </summary>
    Public Function have기초잔액등록() As Boolean
        If have거부권한() Then Return False
        If Trim(기초잔액등록) = "" Then Return False
        If Trim(기초잔액등록).ToUpper = "Y" Then Return True
        Return False
    End Function
    Public Function have마감작업() As Boolean
        If have거부권한() Then Return False
        If Trim(마감작업) = "" Then Return False
        If Trim(마감작업).ToUpper = "Y" Then Return True
        Return False
    End Function
    ''' <summary>
    ''' This throws when the IP is not local and the network cannot be used, so every have… check
    ''' raises an exception then rather than returning. After that, the order decides: an empty 사용거부
    ''' means not refused; the administrator is never refused; "Y" means refused. Otherwise the user
    ''' is refused only if none of the eight flags is "Y". For example, 사용거부 "N" with only 조회 "Y"
    ''' gives False.
    ''' </summary>
    Public Function have거부권한() As Boolean
        If g_작업환경.m_b로컬IP = False And g_작업환경.m_b네트워크사용가능 = False Then
            Throw New Exception("네트워크 연결 사용기간이 만료되었습니다." & vbCrLf & vbCrLf _
                    & "로컬 컴퓨터에만 연결이 가능합니다." & vbCrLf & vbCrLf _
                    & "인증키를 발급받은 무료사용자의 경우 45일간 네트워크로 연결된 다른컴퓨터와" & vbCrLf _
                    & "연결하여 사용할 수 있습니다." & vbCrLf)
        End If
        ' This comes before the no-rights rule, so 사용거부 "" with every flag empty returns False,
        ' while 사용거부 "N" with every flag empty returns True.
        If Trim(사용거부) = "" Then Return False
        If g_작업환경.작업자아이디 = 관리자ID() Then Return False
        If Trim(사용거부).ToUpper = "Y" Then Return True
        '권한이 하나도 없는 경우 사용거부된 것으로 판단한다.
        If (Trim(기초잔액등록).ToUpper <> "Y") And _
                (Trim(마감작업).ToUpper <> "Y") And _
                (Trim(사용권한모든권한).ToUpper <> "Y") And _
                (Trim(사용권한추가).ToUpper <> "Y") And _
                (Trim(사용권한수정).ToUpper <> "Y") And _
                (Trim(사용권한폐기).ToUpper <> "Y") And _
                (Trim(사용권한조회).ToUpper <> "Y") And _
                (Trim(사용권한인쇄).ToUpper <> "Y") Then Return True
        ' This is reached only when 사용거부 is set, is not "Y", and at least one of the eight flags
        ' is "Y".
        Return False
    End Function
End Class
