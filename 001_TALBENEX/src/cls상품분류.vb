' Holds one product-category record in public fields and runs the ODBC data access for the
' category table: creating it, generating the next category code, existence checks, lookups by
' name, inserts and updates, marking records discarded, filling combo boxes, spread sheets and a
' tree, and importing rows from another table. Nearly every query takes its column names from
' g_작업환경.m_cls상품분류_필드정보 instead of fixed names, so an empty mapping entry either drops a column or
' puts a literal in its place. The querying methods get a command and reader from setodbcCmd and
' hand them back to resetodbcCmd. write상품분류레코드 calls getMax상품분류코드 to fill an empty code, and that
' method loops on exist상품분류코드 until it builds a code that is not yet used. The instance fields
' 조건_상품분류명 and 결과_자료개수 carry a name filter into the spread and tree loaders and a row count out of
' the tree loader.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc

Public Class cls상품분류
    ''' <summary>
    ''' Table's numbered ID column; initKey sets it to 0, and write상품분류레코드 fills it on the record
    ''' passed in after an insert, but only when a SEQ column is mapped.
    ''' </summary>
    Public ID As Long
    ''' <summary>
    ''' Shared by all instances, so each construction overwrites it for every other instance;
    ''' getMax상품분류코드 passes it on to exist상품분류코드 and disErrMsg.
    ''' </summary>
    Public Shared scrid As String '(2004.11.14)
    Public Const clsName As String = "상품분류"
    '---------------------------------------------------------------------------
    Public 상품분류코드 As String 'KEY
    Public 상품분류명 As String
    ''' <summary>
    ''' Category level, starting at 1 after initData; getMax상품분류코드 uses it to look up the code
    ''' length for that level and to restrict the MAX query to that level.
    ''' </summary>
    Public 상품분류단계 As Integer
    Public 상품분류단계명 As String
    Public 상품분류상위코드 As String
    ''' <summary>
    ''' Discard flag kept as "N" or "Y": new rows are always written with 'N', update상품분류폐기 switches
    ''' it, and the loaders filter on it.
    ''' </summary>
    Public 상품분류폐기여부 As String
    '---------------------------------------------------------------------------

    Public 조건_상품분류명 As String = ""
    Public 조건_상품분류단계 As Integer = 0
    ''' <summary>
    ''' Set to 0 when loadTree상품분류 starts and to the number of rows read once it finishes reading
    ''' without an error.
    ''' </summary>
    Public 결과_자료개수 As Integer = 0

    ''' <summary>
    ''' These widths equal the VARCHAR sizes in create상품분류 and are the limits check필드값 passes to
    ''' EStr.
    ''' </summary>
    Public Const LEN_상품분류코드 = 32
    Public Const LEN_상품분류명 = 128
    Public Const LEN_상품분류상위코드 = 128
    Public Const LEN_상품분류폐기여부 = 1

    '-- Record Fileds 표시 ---------------------------------------------------------------
    Public Const 상품분류레코드필드 = "상품분류코드,상품분류명,상품분류단계,상품분류상위코드,상품분류폐기여부"
    '--------------------------------------------------------------------------------------

    Public Shared TBLNAME_상품분류 As String = "상품분류" '<- SKEMA와 일치시킬 것...
    Public Shared 임시분류코드 As String = "999001"
    Public Shared 임시분류명 As String = "임시분류"


    ''' <summary>
    ''' Sets the shared scrid and then resets key and data, so a new instance starts with an empty
    ''' code, ID 0, level 1, empty names and parent code, and discard flag "N".
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "") '
        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Clears only the key part (ID and code), leaving the data fields for the caller to keep or
    ''' reset separately.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .상품분류코드 = ""
        End With
    End Sub

    Public Sub initData()
        With Me
            .상품분류명 = ""
            .상품분류단계 = 1
            .상품분류단계명 = ""
            .상품분류상위코드 = ""
            .상품분류폐기여부 = "N"
        End With
    End Sub

    ''' <summary>
    ''' Builds CREATE TABLE and two CREATE INDEX statements and runs them in order on one command.
    ''' The result is False only when g_canDoQuery refuses; an exception from any statement is
    ''' caught without a message, the rest of the statements are skipped, and True is still
    ''' returned.
    ''' </summary>
    Public Shared Function create상품분류(ByVal scrid As String) As Boolean
        create상품분류 = True
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String

        Try

            ' On refusal, the message is shown and the jump to lb_exit passes over resetodbcCmd,
            ' since no command has been set up at that point.
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly)
                GoTo lb_exit
            End If

            Call setodbcCmd(cmd, rs)

            '-- 상품분류 Table Create ------------------------------------------------------------------------------
            sql = "CREATE TABLE " & TBLNAME_상품분류
            sql = sql & "("
            ' The auto-numbering syntax for ID depends on DB종류: AUTO_INCREMENT for "MYSQL",
            ' IDENTITY(1,1) for anything else.
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql = sql & "ID          INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sql = sql & "상품분류코드    VARCHAR(32),"
            sql = sql & "상품분류명      VARCHAR(128),"
            sql = sql & "상품분류단계    INTEGER     DEFAULT 0,"
            sql = sql & "상품분류상위코드 VARCHAR(128),"
            sql = sql & "상품분류폐기여부 VARCHAR(1)  DEFAULT 'N',"
            ' The category code is the primary key and ID is only unique, so duplicate checks and
            ' lookups elsewhere in this class go by code.
            sql = sql & "CONSTRAINT 상품분류_PK PRIMARY KEY (상품분류코드),"
            sql = sql & "CONSTRAINT 상품분류_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis of the column list as table
            ' options.
            sql = sql & ")" & g_strCHARSET

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' The name and level indexes support the name searches and level filters built by the
            ' lookup and loader methods below.
            sql = "CREATE INDEX 상품분류_IDX1 ON " & TBLNAME_상품분류 & "(상품분류명)"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            sql = "CREATE INDEX 상품분류_IDX2 ON " & TBLNAME_상품분류 & "(상품분류단계)"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            '---------------------------------------------------------------------------
        End Try

        ' Reached after success and after a swallowed exception alike, so the command is always
        ' handed back here.
        Call resetodbcCmd(cmd, rs)

        Exit Function
lb_exit:
        create상품분류 = False
    End Function


    ''' <summary>
    ''' Passes the four string fields that are stored in the table through EStr with their LEN_
    ''' widths; 상품분류단계 is numeric and 상품분류단계명 has no column in this table, so neither is touched.
    ''' </summary>
    Public Sub check필드값()
        With Me
            .상품분류코드 = EStr(.상품분류코드, LEN_상품분류코드)
            .상품분류명 = EStr(.상품분류명, LEN_상품분류명)
            .상품분류상위코드 = EStr(.상품분류상위코드, LEN_상품분류상위코드)
            .상품분류폐기여부 = EStr(.상품분류폐기여부, LEN_상품분류폐기여부)
        End With
    End Sub

    ''' <summary>
    ''' Builds the next free code for a category under a parent code at a level, returning an empty
    ''' string on error or when the level is not registered. Example: parent "01", level 2 with code
    ''' length 3, and stored maximum "01A007": the parent prefix is cut to "A007", the letter prefix
    ''' "A" is split off, 7 + 1 = 8 is formatted as "008", giving "01A008"; if exist상품분류코드 reports
    ''' it taken, "01A009" is tried, and so on.
    ''' </summary>
    Public Function getMax상품분류코드(ByVal str상품분류상위코드 As String, ByVal n상품분류단계 As Integer) As String
        Dim i분류코드길이 As Integer = 0
        Dim n신규코드 As Integer
        Dim str임시코드 As String = ""

        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim i As Integer
        Dim bExist As Boolean
        Dim str새코드포맷 As String = ""
        Dim strNAME As String
        Dim str접두어 As String
        Dim cls_fd As cls상품분류_필드정보

        getMax상품분류코드 = ""

        Try
            str임시코드 = ""
            Call setodbcCmd(cmd, rs)

            ' Reads the level definition row; a level with no row throws the message below, which
            ' the Catch shows through disErrMsg before returning "".
            sql = "select * from " & cls상품분류단계.TBLNAME_상품분류단계
            sql = sql & " where 상품분류단계 = " & CStr(n상품분류단계)
            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                rs.Read()
                ' 상품분류코드길이 is the number of digits the numeric part of a new code is padded to.
                i분류코드길이 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("상품분류코드길이")), "N")
            Else
                Throw New Exception("상품분류단계 " & CStr(n상품분류단계) & "은(는) 등록되어 있지않습니다." & vbCrLf & "먼저 상품분류단계 정보를 등록하여주십시오.")
            End If
            rs.Close()

            '마지막 분류코드 길이만큼 '0'을 입력함...
            str새코드포맷 = ""
            ' One "0" per digit, so Format pads with leading zeros: length 3 turns 8 into "008".
            For i = 1 To i분류코드길이
                str새코드포맷 = str새코드포맷 & "0"
            Next
            rs.Close()

            str접두어 = ""
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .분류코드 <> "" Then
                    sql = "select "
                    sql = sql & " max(" & cls_fd.분류코드 & ") as max상품분류코드"
                    sql = sql & " from " & TBLNAME_상품분류
                    ' With a parent code, only codes starting with it count toward the maximum;
                    ' the trailing % is added to the parameter value, and the parameter list is
                    ' cleared so this is the single value bound to the ?.
                    If str상품분류상위코드 <> "" Then
                        sql = sql & " where " & .분류코드 & " like ?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@상위코드", str상품분류상위코드 & "%")
                        If cls_fd.분류단계 <> "" Then
                            ' The level is placed into the SQL as a number rather than bound as a
                            ' parameter, so the ? above stays the only parameter.
                            sql = sql & " and " & .분류단계 & "=" & CStr(n상품분류단계)
                        End If
                    ElseIf cls_fd.분류단계 <> "" Then
                        ' Without a parent code, the maximum is taken over the whole level when a
                        ' level column is mapped, or over the whole table when it is not.
                        sql = sql & " where " & .분류단계 & "=" & CStr(n상품분류단계)
                    End If
                End If
            End With
            cls_fd = Nothing


            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            ' MAX without GROUP BY returns one row even when nothing matched; when the text left
            ' after cutting the parent prefix is empty, numbering starts at 1.
            If rs.HasRows Then
                rs.Read()
                ' Mid from parent length + 1 drops the parent prefix: parent "01" and maximum
                ' "01A007" leave "A007".
                strNAME = VB.Mid(Trim(cls공통.checknull(rs("max상품분류코드"), "S")), str상품분류상위코드.Length + 1)

                If strNAME <> "" Then
                    ' Collects leading non-digit characters into the prefix and stops at the first
                    ' digit, leaving i on that digit; with no digit at all, i ends one past the
                    ' end.
                    For i = 1 To Len(strNAME)
                        If Mid(strNAME, i, 1) >= "0" And Mid(strNAME, i, 1) <= "9" Then
                            Exit For
                        End If
                        str접두어 = str접두어 & Mid(strNAME, i, 1)
                    Next i
                    If str접두어 <> "" Then
                        ' Keeps the text from the first digit on, so "A007" becomes "007"; when
                        ' there is no prefix the string already starts with a digit.
                        strNAME = Mid(strNAME, i)
                    End If
                    ' The numeric part plus one becomes the first candidate; the letter prefix is
                    ' reused so new codes follow the same pattern as the current maximum.
                    n신규코드 = CInt(cls공통.checknull(strNAME, "N")) + 1
                Else
                    n신규코드 = 1
                End If
            Else
                n신규코드 = 1
            End If
            rs.Close()

            bExist = False
KeyCheck:
            ' Candidate = parent code + letter prefix + zero-padded number; this label is jumped
            ' back to for each retry.
            str임시코드 = str상품분류상위코드 & str접두어 & Format(n신규코드, str새코드포맷)

            bExist = False   '-- 함수내에서 처리하므로 함수호출전에 명시적으로 값을 삽입한다.
            ' A False result from the existence check gives up and returns "", without another
            ' try.
            If Not exist상품분류코드(scrid, str임시코드, bExist) Then
                str임시코드 = ""
                GoTo lb_exit
            End If

            ' A taken code bumps the number by one and rebuilds the candidate, so gaps or manually
            ' entered codes above the maximum are stepped over one at a time.
            If bExist Then
                n신규코드 = n신규코드 + 1
                GoTo KeyCheck
            End If

        Catch ex As Exception
            ' Any exception, including the unregistered-level one and those rethrown by
            ' exist상품분류코드, ends here and the function returns "".
            i분류코드길이 = 0
            str임시코드 = ""
            Call resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

lb_exit:
        ' Runs on the normal path as well, so the command is handed back once more after the Catch
        ' has already done so.
        Call resetodbcCmd(cmd, rs)
        getMax상품분류코드 = str임시코드
    End Function
     

    ''' <summary>
    ''' Adds one combo item per category, in the order set by g_작업환경.상품분류정렬기준, with discarded rows
    ''' left out when a discard column is mapped. Each item is "name=code", or "name=code=level"
    ''' when b단계포함 is set, and the name is indented three spaces for each level below the first.
    ''' Example: level 3 "사과" becomes six spaces followed by "사과". Items are appended to whatever
    ''' the combo already holds; load상품분류 decides whether it is cleared first.
    ''' </summary>
    Public Shared Function makeComboItems상품분류(ByRef cb As ComboBox, Optional ByVal b단계포함 As Boolean = False) As Boolean
        makeComboItems상품분류 = True
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim n상품분류단계 As Integer
        Dim str상품분류명 As String
        Dim str상품분류코드 As String
        Dim cls_fd As cls상품분류_필드정보

        Try
            sql = "select "
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                ' Unmapped columns are replaced by literals (0 for level, '' for name and code) so
                ' the reader can still fetch each alias by name.
                If .분류단계 <> "" Then
                    sql = sql & " " & .분류단계 & " AS 상품분류단계"
                Else
                    sql = sql & " 0 as 상품분류단계"
                End If
                If .분류명 <> "" Then
                    sql = sql & "," & .분류명 & " AS 상품분류명"
                Else
                    sql = sql & ",'' as 상품분류명"
                End If
                If .분류코드 <> "" Then
                    sql = sql & "," & .분류코드 & " AS 상품분류코드 "
                Else
                    sql = sql & ",'' as 상품분류코드"
                End If

            End With
            cls_fd = Nothing
            sql = sql & " from " & TBLNAME_상품분류
            cls_fd = g_작업환경.m_cls상품분류_필드정보

            With cls_fd
                If .폐기여부 <> "" Then
                    sql = sql & " where " & .폐기여부 & "='N'"
                End If
            End With
            cls_fd = Nothing

            ' The ORDER BY text comes straight from configuration, so the tree-like indentation
            ' only reads correctly when that order puts children after their parents.
            sql = sql & " order by " _
             & g_작업환경.상품분류정렬기준

            Call setodbcCmd(cmd, rs)

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                Do While rs.Read

                    n상품분류단계 = cls공통.checknull(rs.Item("상품분류단계"), "N")
                    ' A level of 0 or less, including the literal 0 used when no level column is
                    ' mapped, is treated as level 1 and gets no indent.
                    If n상품분류단계 <= 0 Then
                        n상품분류단계 = 1
                    End If
                    str상품분류명 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("상품분류명")), "S")
                    ' PadLeft to the name length plus (level - 1) × 3 adds exactly that many
                    ' leading spaces: level 2 adds 3, level 4 adds 9.
                    str상품분류명 = str상품분류명.PadLeft(str상품분류명.Length + ((n상품분류단계 - 1) * 3))
                    str상품분류코드 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("상품분류코드")), "S")
                    If b단계포함 Then
                        cb.Items.Add(str상품분류명 & "=" & str상품분류코드 & "=" & CStr(n상품분류단계))
                    Else
                        cb.Items.Add(str상품분류명 & "=" & str상품분류코드)
                    End If
                Loop
            End If

            rs.Close()
            cmd.Dispose()
        Catch ex As Exception

            ' On failure the full exception text is shown and False returned; items added before
            ' the failure stay in the combo.
            makeComboItems상품분류 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)

            '---------------------------------------------------------------------------

        End Try

        Call resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Sets bExist when at least one product master row carries the given category code, fetching a
    ''' single row at most. When the product master mapping has no category code column, the query
    ''' is skipped and the result is True with bExist False.
    ''' </summary>
    Public Overloads Function exist상품정보(ByVal scrid As String, ByVal str상품분류코드 As String, ByRef bExist As Boolean) As Boolean
        exist상품정보 = True

        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim str_top As String
        Dim str_limit As String
        Dim cls_fd As cls상품마스터_필드정보

        Try
            bExist = False

            str_top = ""
            str_limit = ""
            Call setodbcCmd(cmd, rs)
            '---------------------------------------------
            cls_fd = g_작업환경.m_cls상품마스터_필드정보
            ' Only one of the two row limits is filled: TOP 1 goes right after SELECT, LIMIT 1 at
            ' the end of the statement.
            If g_작업환경.DB종류 = "MYSQL" Then
                str_limit = " LIMIT 1"
            Else
                str_top = " TOP 1"
            End If

            sql = "select " & str_top
            sql = sql & " * from " & cls상품마스터.TBLNAME_상품마스터

            With cls_fd
                If .상품분류코드 <> "" Then
                    sql = sql & " where " & .상품분류코드 & "=?"
                    ' Concatenating "" turns a Nothing argument into an empty string before it is
                    ' bound.
                    cmd.Parameters.AddWithValue("@상품분류코드", str상품분류코드 & "")
                    sql = sql & str_limit
                Else
                    ' Exit Try skips running a query and leaves bExist at False.
                    Exit Try
                End If
            End With
            '----------------------------------------------------------

            cls_fd = Nothing

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                bExist = True
            End If
            rs.Close()

        Catch ex As Exception
            exist상품정보 = False
            Call resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, rs)
    End Function

    ''' <summary>
    ''' Sets bExist when a category with exactly this name exists. With no name column mapped there
    ''' is no WHERE clause, so any row in the table sets bExist. Errors are rethrown with the full
    ''' exception text rather than shown here.
    ''' </summary>
    Public Overloads Function exist상품분류(ByVal scrid As String, ByVal str상품분류명 As String, ByRef bExist As Boolean) As Boolean
        exist상품분류 = True
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim cls_fd As cls상품분류_필드정보
        Dim cls_fd2 As cls상품마스터_필드정보
        Dim sql As String
        Dim str_top As String
        Dim str_limit As String
        Try
            bExist = False
            str_top = ""
            str_limit = ""
            Call setodbcCmd(cmd, rs)

            cls_fd2 = g_작업환경.m_cls상품마스터_필드정보
            If g_작업환경.DB종류 = "MYSQL" Then
                str_limit = " LIMIT 1"
            Else
                str_top = " TOP 1"
            End If
            sql = "SELECT " & str_top & " * FROM " _
             & TBLNAME_상품분류
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .분류명 <> "" Then
                    sql = sql & " WHERE "
                    sql = sql & " " & .분류명 & "=?"
                    ' The ? placeholder is positional, so this single parameter is what it binds
                    ' to.
                    cmd.Parameters.AddWithValue("@상품분류명", str상품분류명 & "")
                End If
            End With
            cls_fd = Nothing

            sql = sql & str_limit
            cls_fd2 = Nothing

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                bExist = True
            End If
            rs.Close()

        Catch ex As Exception
            exist상품분류 = False
            Call resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, rs)
    End Function


    ''' <summary>
    ''' Same check as exist상품분류 but on the code column; getMax상품분류코드 relies on it to reject
    ''' candidate codes that are already used.
    ''' </summary>
    Public Overloads Function exist상품분류코드(ByVal scrid As String, ByVal str상품분류코드 As String, ByRef bExist As Boolean) As Boolean
        exist상품분류코드 = True

        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim cls_fd As cls상품분류_필드정보
        Dim cls_fd2 As cls상품마스터_필드정보
        Dim sql As String
        Dim str_top As String
        Dim str_limit As String
        Try
            bExist = False

            str_top = ""
            str_limit = ""
            Call setodbcCmd(cmd, rs)

            cls_fd2 = g_작업환경.m_cls상품마스터_필드정보
            If g_작업환경.DB종류 = "MYSQL" Then
                str_limit = " LIMIT 1"
            Else
                str_top = " TOP 1"
            End If
            sql = "SELECT " & str_top & " * FROM " _
             & TBLNAME_상품분류
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .분류코드 <> "" Then
                    sql = sql & " WHERE "
                    sql = sql & " " & .분류코드 & "=?"
                    cmd.Parameters.AddWithValue("@상품분류코드", str상품분류코드 & "")
                End If
            End With
            cls_fd = Nothing
            sql = sql & str_limit
            cls_fd2 = Nothing
            cmd.CommandText = sql

            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                bExist = True
            End If
            rs.Close()
        Catch ex As Exception
            ' Because the exception is rethrown, a caller that tests the False result never sees
            ' it; the caller's own Catch receives the error instead.
            exist상품분류코드 = False
            Call resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, rs)
    End Function

    ''' <summary>
    ''' Uses the current 상품분류명 as a search fragment, clears it, and on a match copies the first
    ''' returned row's name and code into the fields. Example: "사과" also matches "청사과". Which row
    ''' comes first is left to the database, since there is no ORDER BY; with no match the name
    ''' stays empty and 상품분류코드 keeps its previous value.
    ''' </summary>
    Public Function find분류명() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim cls_fd As cls상품분류_필드정보
        Dim cls_fd2 As cls상품마스터_필드정보
        Dim sql As String
        Dim str_top As String
        Dim str_limit As String
        Dim str상품분류명 As String
        find분류명 = True
        ' The input has to be saved before the field is cleared, because the same field receives
        ' the output.
        str상품분류명 = 상품분류명 '입력필드 

        Try
            상품분류명 = "" '출력필드 

            str_top = ""
            str_limit = ""
            Call setodbcCmd(cmd, rs)

            cls_fd2 = g_작업환경.m_cls상품마스터_필드정보
            If g_작업환경.DB종류 = "MYSQL" Then
                str_limit = " LIMIT 1"
            Else
                str_top = " TOP 1"
            End If
            sql = "SELECT " & str_top
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .분류명 <> "" Then
                    sql = sql & " " & .분류명 & " as 상품분류명"
                Else
                    sql = sql & " '' as 상품분류명"
                End If
                If .분류코드 <> "" Then
                    sql = sql & ", " & .분류코드 & " as 상품분류코드"
                Else
                    sql = sql & ", '' as 상품분류코드"
                End If

            End With
            cls_fd = Nothing

            sql = sql & " FROM " & TBLNAME_상품분류

            cls_fd = g_작업환경.m_cls상품분류_필드정보

            With cls_fd
                If .분류명 <> "" Then
                    sql = sql & " WHERE "
                    '정확히 일치하는 경우보다는 유사한 경우 많다
                    sql = sql & " " & .분류명 & " LIKE ?"
                    ' The % on both sides makes this a contains search, not a prefix search.
                    cmd.Parameters.AddWithValue("@상품분류명", "%" & str상품분류명 & "%")
                End If
            End With
            cls_fd = Nothing
            sql = sql & str_limit
            cls_fd2 = Nothing

            '--------------------------------------------------------------------------

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()


            If rs.HasRows = True Then
                rs.Read()
                With Me

                    상품분류명 = cls공통.checknull(rs.Item("상품분류명"), "S")
                    상품분류코드 = cls공통.checknull(rs.Item("상품분류코드"), "S")
                End With
            End If

            rs.Close()
            find분류명 = True
        Catch ex As Exception
            find분류명 = False
            Call resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Looks up the category whose name equals the current 상품분류명 and loads all five stored fields
    ''' from the first returned row. With no match, every field keeps its previous value and the
    ''' result is still True.
    ''' </summary>
    Public Function read레코드BY분류명() As Boolean
        read레코드BY분류명 = True
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim cls_fd As cls상품분류_필드정보
        Dim cls_fd2 As cls상품마스터_필드정보
        Dim sql As String

        Try
            Call setodbcCmd(cmd, rs)
            cls_fd2 = g_작업환경.m_cls상품마스터_필드정보

            sql = "SELECT "
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd

                If .분류명 <> "" Then
                    sql = sql & " " & .분류명 & " as 상품분류명"
                Else
                    sql = sql & " '' as 상품분류명"
                End If
                If .분류코드 <> "" Then
                    sql = sql & ", " & .분류코드 & " as 상품분류코드"
                Else
                    sql = sql & ", '' as 상품분류코드"
                End If
                If .분류단계 <> "" Then
                    sql = sql & ", " & .분류단계 & " as 상품분류단계"
                Else
                    ' When no level column is mapped an empty string is selected, and the "N" mode
                    ' of checknull is relied on to turn it into a number for 상품분류단계.
                    sql = sql & ", '' as 상품분류단계"
                End If
                If .상위코드 <> "" Then
                    sql = sql & ", " & .상위코드 & " as 상품분류상위코드"

                Else
                    sql = sql & ", '' as 상품분류상위코드"
                End If
                If .폐기여부 <> "" Then
                    sql = sql & ", " & .폐기여부 & " as 상품분류폐기여부"
                Else
                    sql = sql & ", '' as 상품분류폐기여부"
                End If

            End With
            cls_fd = Nothing

            sql = sql & " FROM " & TBLNAME_상품분류
            cls_fd = g_작업환경.m_cls상품분류_필드정보

            With cls_fd
                If .분류명 <> "" Then
                    sql = sql & " WHERE "
                    sql = sql & " " & .분류명 & " = ?"
                    ' The lookup key is the instance's own name field, so callers set 상품분류명 before
                    ' calling.
                    cmd.Parameters.AddWithValue("@상품분류명", 상품분류명 & "")
                End If
            End With
            cls_fd = Nothing
            cls_fd2 = Nothing

            '-------------------------------------

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                rs.Read()
                With Me

                    상품분류명 = cls공통.checknull(rs.Item("상품분류명"), "S")
                    상품분류코드 = cls공통.checknull(rs.Item("상품분류코드"), "S")
                    상품분류단계 = cls공통.checknull(rs.Item("상품분류단계"), "N")
                    상품분류상위코드 = cls공통.checknull(rs.Item("상품분류상위코드"), "S")
                    상품분류폐기여부 = cls공통.checknull(rs.Item("상품분류폐기여부"), "S")
                End With
            End If

            rs.Close()
            read레코드BY분류명 = True
        Catch ex As Exception
            read레코드BY분류명 = False
            Call resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, rs)
    End Function

    ''' <summary>
    ''' Clears the combo first unless b초기화 is False, in which case the new items are appended after
    ''' the existing ones.
    ''' </summary>
    Public Shared Overloads Function load상품분류(ByRef cb As ComboBox, Optional ByVal b초기화 As Boolean = True, Optional ByVal b단계포함 As Boolean = False) As Boolean
        If b초기화 Then
            cb.Items.Clear()
        End If
        load상품분류 = makeComboItems상품분류(cb, b단계포함)
    End Function

    ''' <summary>
    ''' Fills a spread combo cell type with one entry per category not marked discarded, ordered by
    ''' code when a code column is mapped. Entries are "name=code", or the indented name alone when
    ''' b분류코드포함 is False, and use the same three-spaces-per-level indent as makeComboItems상품분류.
    ''' </summary>
    Public Shared Overloads Function load상품분류(ByRef cb As FarPoint.Win.Spread.CellType.ComboBoxCellType, Optional ByVal b분류코드포함 As Boolean = True) As Boolean
        Dim arrItems As New ArrayList
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim n상품분류단계 As Integer
        Dim str상품분류명 As String
        Dim str상품분류코드 As String
        Dim cls_fd As cls상품분류_필드정보

        load상품분류 = True

        Try
            ' The cell type is cleared before the query, so after a failure it shows only the rows
            ' read up to that point.
            cb.Clear()
            arrItems.Clear()

            sql = "select "
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .분류단계 <> "" Then
                    sql = sql & " " & .분류단계 & " as 상품분류단계"
                Else
                    sql = sql & " 0 as 상품분류단계"
                End If
                If .분류명 <> "" Then
                    sql = sql & "," & .분류명 & " as 상품분류명"
                Else
                    sql = sql & ",'' as 상품분류명"
                End If
                If .분류코드 <> "" Then
                    sql = sql & "," & .분류코드 & " as 상품분류코드"
                Else
                    sql = sql & ",'' as 상품분류코드"
                End If
            End With
            cls_fd = Nothing
            sql = sql & " from " & TBLNAME_상품분류
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .폐기여부 <> "" Then
                    sql = sql & " where " & .폐기여부 & "='N'"
                End If
                If .분류코드 <> "" Then
                    sql = sql & " order by " & .분류코드
                End If
            End With
            cls_fd = Nothing

            Call setodbcCmd(cmd, rs)

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                Do While rs.Read

                    n상품분류단계 = cls공통.checknull(rs.Item("상품분류단계"), "N")
                    If n상품분류단계 <= 0 Then
                        n상품분류단계 = 1
                    End If
                    str상품분류명 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("상품분류명")), "S")
                    ' Same indent rule as in makeComboItems상품분류: (level - 1) × 3 leading spaces,
                    ' with levels of 0 or less treated as 1.
                    str상품분류명 = str상품분류명.PadLeft(str상품분류명.Length + ((n상품분류단계 - 1) * 3))
                    str상품분류코드 = cls공통.checknull(rs.GetValue(rs.GetOrdinal("상품분류코드")), "S")
                    If b분류코드포함 Then
                        arrItems.Add(str상품분류명 & "=" & str상품분류코드)
                    Else
                        arrItems.Add(str상품분류명)
                    End If
                Loop
            End If

            rs.Close()
        Catch ex As Exception
            load상품분류 = False
            Call resetodbcCmd(cmd, rs)
            Call disErrMsg("load상품분류()", "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, rs)
        ' The collected items are assigned once, after the reader is handed back, and this also
        ' runs on the error path.
        cb.Items = arrItems.ToArray(GetType(String))
    End Function

    ''' <summary>
    ''' Inserts or updates the record passed in, keyed by its category code, and generates a code
    ''' first when the code is empty. With strMethod equal to cls작업종류.추가 and the code already
    ''' present, a message is shown and False returned without writing. Otherwise an existing code
    ''' is updated (only the name when bOnlyUpdate분류명 is set) and a new code is inserted with the
    ''' discard flag 'N', after which ID is read back when a SEQ column is mapped. Other errors are
    ''' rethrown with the full exception text.
    ''' </summary>
    Public Overloads Function write상품분류레코드(ByRef 상품분류 As cls상품분류, ByVal strMethod As String, Optional ByVal bOnlyUpdate분류명 As Boolean = False) As Boolean
        write상품분류레코드 = True
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String
        Dim bNewRecord As Boolean = True
        Dim strNewKey As String

        Try

            Call setodbcCmd(cmd, rs)

            ' The comparison yields a Boolean that Trim turns into "True" or "False", and Option
            ' Strict Off converts that back for the If, so this branch runs only when the code is
            ' exactly empty.
            If Trim(상품분류.상품분류코드 = "") Then
                ' The generated code depends on the record's parent code and level, so both have
                ' to be set before a new record without a code is written.
                strNewKey = Trim(getMax상품분류코드(상품분류.상품분류상위코드, 상품분류.상품분류단계))
                If strNewKey = "" Then
                    Throw New Exception("신규 상품분류코드를 구하는 중 오류가 발생되었습니다." & vbCrLf & _
                                        "등록하려는 상품분류에 해당되는 상품분류단계 정보를 확인하여 주십시오." & vbCrLf)
                Else
                    상품분류.상품분류코드 = strNewKey
                End If
            End If

            '-- 같은 Record가 있는지 확인...
            Dim cls_fd As cls상품분류_필드정보
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            sql = "select * from " & TBLNAME_상품분류
            With cls_fd
                ' The code column is required, since existence, insert and update all locate the
                ' row by it.
                If Trim(.분류코드) = "" Then
                    Throw New Exception("상품분류 매핑 테이블에 상품분류코드가 지정되지 않았습니다." & vbCrLf & "상품분류코드를 지정한 후에 다시 시도하십시오.")
                Else
                    sql = sql & " where " & .분류코드 & "=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드 & "")
                End If
            End With
            cls_fd = Nothing
            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            ' An existing row with this code switches the write from insert to update.
            If rs.HasRows = True Then
                bNewRecord = False
            End If
            rs.Close()

            '-- 추가인데, 이미 같은 key의 자료가 있으면 추가가 불가능함...
            If strMethod = cls작업종류.추가 And bNewRecord = False Then
                MsgBox("상품분류코드 [" & 상품분류.상품분류코드 & "]가 이미 존재합니다" & vbCrLf & _
                           "상품분류코드를 확인하여 주십시오", MsgBoxStyle.Critical)
                write상품분류레코드 = False
                GoTo lb_exit
            End If

            ' Clears the parameter bound for the existence query so that only the insert or update
            ' values are bound to the next statement's placeholders.
            cmd.Parameters.Clear()

            ' The column list and the value list are built from the same mapping checks in the
            ' same order, so each mapped column lines up with its value.
            If bNewRecord Then '-- 자료추가...

                sql = "insert into " & TBLNAME_상품분류

                '-- field name들을 입력한다.
                sql = sql & " ("
                Dim cls_fd2 As cls상품분류_필드정보
                Dim strFields As String
                Dim strValues As String
                cls_fd2 = g_작업환경.m_cls상품분류_필드정보
                strFields = ""
                With cls_fd2
                    If .분류코드 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .분류코드
                    End If

                    If .분류명 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .분류명
                    End If

                    If .분류단계 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .분류단계
                    End If

                    If .상위코드 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .상위코드
                    End If

                    If .폐기여부 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .폐기여부
                    End If
                    '----------------------------------------------------------------------------------

                End With
                cls_fd2 = Nothing
                sql = sql & strFields

                sql = sql & ")"


                sql = sql & "  values("
                '-------------------------------------------------
                ' 필드에  값을 대입한다.
                '-------------------------------------------------
                cls_fd = g_작업환경.m_cls상품분류_필드정보
                strValues = ""
                With cls_fd
                    If .분류코드 <> "" Then
                        If strValues <> "" Then strValues = strValues & ","
                        strValues = strValues & "?"
                        ' ODBC binds ? placeholders by position, so parameters are added in
                        ' exactly the order their ? marks appear in the value list.
                        cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드 & "")
                    End If

                    If .분류명 <> "" Then
                        If strValues <> "" Then strValues = strValues & ","
                        strValues = strValues & "?"
                        cmd.Parameters.AddWithValue("@상품분류명", 상품분류.상품분류명 & "")
                    End If

                    If .분류단계 <> "" Then
                        If strValues <> "" Then strValues = strValues & ","
                        ' The level is placed into the SQL as a number and adds no parameter,
                        ' which keeps the parameter positions in step with the ? marks.
                        strValues = strValues & CStr(상품분류.상품분류단계)
                    End If

                    If .상위코드 <> "" Then
                        If strValues <> "" Then strValues = strValues & ","
                        strValues = strValues & "?"
                        cmd.Parameters.AddWithValue("@상품분류상위코드", 상품분류.상품분류상위코드 & "")
                    End If

                    If .폐기여부 <> "" Then
                        If strValues <> "" Then strValues = strValues & ","
                        ' New rows are always stored as not discarded, whatever the record's
                        ' 상품분류폐기여부 holds.
                        strValues = strValues & "'N'"
                    End If
                    '----------------------------------------------------------------------------------
                End With
                cls_fd = Nothing
                sql = sql & strValues
                sql = sql & ")"

            Else

                ' Name-only update: sets the name column for the matching code and leaves level
                ' and parent code alone.
                If bOnlyUpdate분류명 Then
                    '-- 동일한 Key 값이 있는 경우...
                    sql = "update " & TBLNAME_상품분류
                    Dim cls_fd3 As cls상품분류_필드정보
                    cls_fd3 = g_작업환경.m_cls상품분류_필드정보
                    With cls_fd3

                        If .분류코드 <> "" And .분류명 <> "" Then
                            sql = sql & " set " & .분류명 & "=?"
                            cmd.Parameters.AddWithValue("@상품분류명", 상품분류.상품분류명 & "")
                            sql = sql & " where " & .분류코드 & "=?"
                            cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드 & "")
                        End If
                        '----------------------------------------------------------------------------------
                    End With
                    cls_fd3 = Nothing

                Else

                    Dim cls_fd2 As cls상품분류_필드정보
                    cls_fd2 = g_작업환경.m_cls상품분류_필드정보
                    With cls_fd2

                        ' Full update writes name, level and parent code but never the discard
                        ' flag, which only update상품분류폐기 changes.
                        If .분류코드 <> "" And .분류명 <> "" Then
                            '-- 동일한 Key 값이 있는 경우...
                            sql = "update " & TBLNAME_상품분류
                            sql = sql & " set " & .분류명 & "=?"
                            cmd.Parameters.AddWithValue("@상품분류명", 상품분류.상품분류명 & "")

                            If .분류단계 <> "" Then
                                ' The level is again put into the SQL as a number, so the ? for
                                ' the parent code still follows the ? for the name.
                                sql = sql & "," & .분류단계 & "=" & CStr(상품분류.상품분류단계)
                            End If
                            If .상위코드 <> "" Then
                                sql = sql & "," & .상위코드 & "=?"
                                cmd.Parameters.AddWithValue("@상품분류상위코드", 상품분류.상품분류상위코드 & "")
                            End If
                            sql = sql & " where " & .분류코드 & "=?"
                            cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드 & "")
                            '----------------------------------------------------------------------------------
                        End If

                    End With
                    cls_fd2 = Nothing
                End If
            End If

            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            '----------------------------------------------------------------------------------
            If bNewRecord Then
                Dim cls3 As cls상품분류_필드정보
                cls3 = g_작업환경.m_cls상품분류_필드정보

                With cls3
                    If .분류코드 <> "" And .SEQ <> "" Then
                        cmd.CommandText = "select " & .SEQ & " as ID from " & TBLNAME_상품분류 & " where " & .분류코드 & "=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드 & "")
                        rs = cmd.ExecuteReader()
                        If rs.HasRows Then
                            rs.Read()
                            상품분류.ID = CInt(cls공통.checknull(rs.GetValue(rs.GetOrdinal("ID")), "N"))
                        End If
                        rs.Close()
                    End If
                End With
                cls3 = Nothing
            End If
        Catch ex As Exception
            write상품분류레코드 = False
            Call resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

' Also the target of the duplicate-key jump, so the command is handed back on that path too.
lb_exit:
        Call resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Sets the discard flag of the category with the given code to 'Y' when bVal is True and to
    ''' 'N' otherwise. The flag value is written into the SQL as a literal, while the code is bound
    ''' as a parameter. Errors are shown through disErrMsg and give False.
    ''' </summary>
    Public Function update상품분류폐기(ByVal scrid As String, ByVal str상품분류코드 As String, ByVal bVal As Boolean) As Boolean
        update상품분류폐기 = True

        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim str폐기여부 As String


        Try
            If bVal Then
                str폐기여부 = "Y"
            Else
                str폐기여부 = "N"
            End If

            Call setodbcCmd(cmd, rs)

            Dim cls_fd As cls상품분류_필드정보
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd

                If .분류코드 <> "" And .폐기여부 <> "" Then
                    cmd.CommandText = "update " & TBLNAME_상품분류 _
                        & " set " & .폐기여부 & "='" & str폐기여부 & "'" _
                        & " where " & .분류코드 & "=?"
                    cmd.Parameters.AddWithValue("@상품분류코드", str상품분류코드 & "")
                End If
            End With
            cls_fd = Nothing

            cmd.ExecuteNonQuery()
            cmd.Dispose()

        Catch ex As Exception
            update상품분류폐기 = False
            Call resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Fills the spread's active sheet with one row per category matching the filters, in code
    ''' order. The optional name filter comes from 조건_상품분류명, the level filter is skipped when
    ''' n상품분류단계 is 0, and the discard filter shows 'N' rows by default or only 'Y' rows when b폐기여부
    ''' is set. Each entry of strFieldArray must be one of the select's aliases (상품분류코드, 상품분류명,
    ''' 상품분류단계, 상품분류상위코드, 상품분류폐기여부, ID, 상품분류단계명), and the first col_count entries fill columns 0 to
    ''' col_count - 1.
    ''' </summary>
    Public Overloads Function loadSpread상품분류(ByRef spread상품분류 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, Optional ByVal n상품분류단계 As Integer = 0, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread상품분류 = True
        Dim i As Integer
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim n행번호 As Integer
        Dim str조건 As String
        Dim sql As String
        Dim str필드값 As String
        Dim str폐기여부 As String = "N"
        If b폐기여부 Then
            str폐기여부 = "Y"
        End If

        Try

            ' The sheet is emptied first, so an error during the query leaves it empty or partly
            ' filled.
            spread상품분류.ActiveSheet.RowCount = 0

            Call setodbcCmd(cmd, rs)

            sql = "select "

            Dim cls_fd As cls상품분류_필드정보
            Dim fd_분류단계 As cls상품분류_필드정보
            Dim str상품분류정보_매핑필드 As String
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                ' The code column is required because the result is ordered by it and the sheet
                ' rows are keyed to it.
                If .분류코드 = "" Then
                    Throw New Exception("상품분류 매핑 테이블에 상품분류코드가 지정되지 않았습니다." _
                        & vbCrLf & "환경설정->상품분류매핑 탭에서 상품분류코드를 확인하고 다시 시도새 주십시오.")
                End If
                str상품분류정보_매핑필드 = ""
                If .분류코드 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .분류코드 & " as 상품분류코드"
                End If
                If .분류명 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .분류명 & " as 상품분류명"
                End If
                If .분류단계 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .분류단계 & " as 상품분류단계"
                End If
                If .상위코드 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .상위코드 & " as 상품분류상위코드"
                End If
                If .폐기여부 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .폐기여부 & " as 상품분류폐기여부"
                End If
                If .SEQ <> "" Then '환경설정 옵션에 SEQ 추가
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .SEQ & " as ID"
                End If
            End With
            cls_fd = Nothing

            sql = sql & str상품분류정보_매핑필드

            fd_분류단계 = g_작업환경.m_cls상품분류_필드정보
            With fd_분류단계
                If .분류단계 <> "" Then
                    ' The level name comes from the level table through the join below, so it is
                    ' selected only when a level column exists to join on.
                    sql = sql & ", 단계.상품분류단계명"
                    '---------------------------------------------------------------------------------------------
                End If
            End With

            '-------------------------------------------

            sql = sql & " from " & TBLNAME_상품분류 & " as 분류"

            With fd_분류단계
                If .분류단계 <> "" Then
                    ' A left join keeps categories whose level has no row in the level table;
                    ' their 상품분류단계명 comes back NULL.
                    sql = sql & " left join " & cls상품분류단계.TBLNAME_상품분류단계 & " as 단계"
                    sql = sql & " on " & "분류." & .분류단계 & "=단계.상품분류단계"
                End If
            End With

            str조건 = ""

            If 조건_상품분류명 <> "" Then
                With fd_분류단계
                    If .분류명 <> "" Then
                        If str조건 <> "" Then
                            str조건 = str조건 & " and "
                        End If
                        ' Contains-search on the name, bound as the only parameter, so no other ?
                        ' may be added to this statement.
                        str조건 = str조건 & " 분류." & .분류명 & " like ?"
                        cmd.Parameters.AddWithValue("@상품분류명", "%" & 조건_상품분류명 & "%")
                    End If
                End With
            End If

            If n상품분류단계 <> 0 Then
                With fd_분류단계
                    If .분류단계 <> "" Then
                        If str조건 <> "" Then
                            str조건 = str조건 & " and "
                        End If
                        str조건 = str조건 & " 분류." & .분류단계 & "=" & n상품분류단계
                    End If
                End With
            End If

            With fd_분류단계
                If .폐기여부 <> "" Then

                    If str조건 <> "" Then
                        str조건 = str조건 & " and "
                    End If
                    ' The discard filter is always applied when that column is mapped, so active
                    ' and discarded categories are never listed together.
                    str조건 = str조건 & " 분류." & .폐기여부 & "='" & str폐기여부 & "'"
                    '----------------------------------------------------------------------------------
                End If
            End With

            If str조건 <> "" Then
                sql = sql & " where " & str조건
            End If

            With fd_분류단계
                If .분류코드 <> "" Then
                    sql = sql & " order by " & "분류." & .분류코드
                End If
            End With
            fd_분류단계 = Nothing

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            If rs.HasRows = True Then
                n행번호 = 0
                Do While rs.Read

                    With spread상품분류
                        With .ActiveSheet
                            ' n행번호 equals the current row count, so each row is appended at the
                            ' end of the sheet.
                            .AddRows(n행번호, 1)
                            .SetRowExpandable(n행번호, True)

                            For i = 0 To col_count - 1
                                ' Values are looked up by alias name rather than position, so a
                                ' name in strFieldArray that is not in the select makes GetOrdinal
                                ' throw, and the Catch reports it in a message box.
                                str필드값 = cls공통.checknull(rs.GetValue(rs.GetOrdinal(strFieldArray(i))), "S")

                                .Cells(n행번호, i).Text = str필드값

                            Next

                        End With
                    End With
                    n행번호 = n행번호 + 1

                Loop
            End If

            rs.Close()
            cmd.Dispose()


        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread상품분류 = False
        End Try

        Call resetodbcCmd(cmd, rs)

    End Function
    ''' <summary>
    ''' Loads the matching categories into a DataTable and regroups them into one table per level
    ''' inside a DataSet, naming the columns after the spread's column labels. Consecutive levels
    ''' are chained by data relations and the DataSet is bound to the spread, so lower levels appear
    ''' as child rows of their parent category. The level filter is skipped when n상품분류단계 is 0, and
    ''' the discard filter shows 'N' rows by default or only 'Y' rows when b폐기여부 is set.
    ''' </summary>
    Public Overloads Function loadSpread상품분류2(ByRef spread상품분류 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByVal n상품분류단계 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim da As New OdbcDataAdapter
        loadSpread상품분류2 = True
        Dim cmd As OdbcCommand
        Dim i As Integer, j As Integer
        Dim n단계 As Integer
        Dim n최대단계 As Integer
        Dim rows As DataRow
        Dim ds As DataSet
        Dim dt() As DataTable
        Dim str조건 As String
        Dim sql As String
        Dim rs As OdbcDataReader
        Dim k As Integer
        Dim dt2 As New DataTable
        Dim str폐기여부 As String = "N"
        If b폐기여부 Then
            str폐기여부 = "Y"
        End If

        ' Eleven slots, so levels 1 to 11 map to indexes 0 to 10; a level outside that range has
        ' no slot.
        ReDim dt(10)
        ds = New DataSet()

        Try

            spread상품분류.ActiveSheet.RowCount = 0
            Call setodbcCmd(cmd, rs)
            sql = "select "

            Dim cls_fd As cls상품분류_필드정보
            Dim fd_분류단계 As cls상품분류_필드정보
            Dim 상품분류정보_매핑필드 As String
            '-------------------------------------------
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .분류코드 = "" Then
                    Throw New Exception("상품분류 매핑 테이블에 상품분류코드가 지정되지 않았습니다." _
                        & vbCrLf & "환경설정->상품분류매핑 탭에서 상품분류코드를 확인하고 다시 시도새 주십시오.")
                End If
                상품분류정보_매핑필드 = ""
                If .분류코드 <> "" Then
                    If 상품분류정보_매핑필드 <> "" Then 상품분류정보_매핑필드 = 상품분류정보_매핑필드 & ","
                    상품분류정보_매핑필드 = 상품분류정보_매핑필드 & .분류코드 & " as 상품분류코드"
                End If
                If .분류명 <> "" Then
                    If 상품분류정보_매핑필드 <> "" Then 상품분류정보_매핑필드 = 상품분류정보_매핑필드 & ","
                    상품분류정보_매핑필드 = 상품분류정보_매핑필드 & .분류명 & " as 상품분류명"
                End If
                If .분류단계 <> "" Then
                    If 상품분류정보_매핑필드 <> "" Then 상품분류정보_매핑필드 = 상품분류정보_매핑필드 & ","
                    상품분류정보_매핑필드 = 상품분류정보_매핑필드 & .분류단계 & " as 상품분류단계"
                End If
                If .상위코드 <> "" Then
                    If 상품분류정보_매핑필드 <> "" Then 상품분류정보_매핑필드 = 상품분류정보_매핑필드 & ","
                    상품분류정보_매핑필드 = 상품분류정보_매핑필드 & .상위코드 & " as 상품분류상위코드"
                End If
                If .폐기여부 <> "" Then
                    If 상품분류정보_매핑필드 <> "" Then 상품분류정보_매핑필드 = 상품분류정보_매핑필드 & ","
                    상품분류정보_매핑필드 = 상품분류정보_매핑필드 & .폐기여부 & " as 상품분류폐기여부"
                End If
                If .SEQ <> "" Then '환경설정 옵션에 SEQ 추가
                    If 상품분류정보_매핑필드 <> "" Then 상품분류정보_매핑필드 = 상품분류정보_매핑필드 & ","
                    상품분류정보_매핑필드 = 상품분류정보_매핑필드 & .SEQ & " as ID"
                End If
            End With
            cls_fd = Nothing

            sql = sql & 상품분류정보_매핑필드

            fd_분류단계 = g_작업환경.m_cls상품분류_필드정보
            With fd_분류단계
                If .분류단계 <> "" Then
                    sql = sql & ", 단계.상품분류단계명"
                    '---------------------------------------------------------------------------------------------
                End If
            End With
            fd_분류단계 = Nothing
            sql = sql & " from " & TBLNAME_상품분류 & " as 분류"

            fd_분류단계 = g_작업환경.m_cls상품분류_필드정보
            With fd_분류단계
                If .분류단계 <> "" Then
                    sql = sql & " left join " & cls상품분류단계.TBLNAME_상품분류단계 & " as 단계"
                    sql = sql & " on " & "분류." & .분류단계 & "=단계.상품분류단계"
                End If
            End With

            str조건 = ""
            If n상품분류단계 <> 0 Then

                With fd_분류단계
                    If .분류단계 <> "" Then
                        If str조건 <> "" Then
                            str조건 = str조건 & " and "
                        End If
                        str조건 = str조건 & " 분류." & .분류단계 & "=" & n상품분류단계
                    End If
                    If .폐기여부 <> "" Then
                        If str조건 <> "" Then
                            str조건 = str조건 & " and "
                        End If
                        str조건 = str조건 & " 분류." & .폐기여부 & "='" & str폐기여부 & "'"
                    End If
                End With
            Else
                With fd_분류단계

                    If .폐기여부 <> "" Then

                        ' The condition string is always empty at this point, so the discard
                        ' filter needs no leading " and ".
                        str조건 = str조건 & " 분류." & .폐기여부 & "='" & str폐기여부 & "'"
                    End If
                End With
            End If

            If str조건 <> "" Then
                sql = sql & " where " & str조건
            End If
            With fd_분류단계
                If .분류코드 <> "" Then
                    sql = sql & " order by " & "분류." & .분류코드
                End If
                '----------------------------------------
            End With
            fd_분류단계 = Nothing


            '------------------------------------------------------

            cmd.CommandText = sql
            da.SelectCommand = cmd
            ' The adapter opens the reader, fills dt2 and closes the reader itself, so no reader
            ' is left open while the per-level tables are built.
            da.Fill(dt2)

            ' One buffer is reused for every row; Rows.Add copies the values into a new DataRow,
            ' so later rows do not change earlier ones.
            Dim strVals(col_count - 1) As String
            Dim rows_count As Integer = dt2.Rows.Count
            Dim str단계 As String
            k = 0
            n최대단계 = 0


            For i = 0 To rows_count - 1

                rows = dt2.Rows.Item(i)

                With spread상품분류
                    With .ActiveSheet

                        n단계 = cls공통.checknull(rows.Item("상품분류단계"), "N")

                        If n단계 > n최대단계 Then
                            n최대단계 = n단계
                        End If

                        ' Each level's table is created on its first row and named after the level
                        ' number, with one column per spread column label in index order, so the
                        ' labels must be distinct.
                        If dt(n단계 - 1) Is Nothing Then

                            dt(n단계 - 1) = ds.Tables.Add(CStr(n단계)) '


                            For j = 0 To col_count - 1
                                str단계 = .Columns.Item(j).Label

                                dt(n단계 - 1).Columns.Add(New DataColumn(str단계))
                            Next
                        End If

                        For j = 0 To col_count - 1
                            ' Values are taken by the names in strFieldArray and stored by index,
                            ' so strFieldArray(j) must hold the field shown under column label j.
                            strVals(j) = cls공통.checknull(rows.Item(strFieldArray(j)), "S")
                        Next

                        dt(n단계 - 1).Rows.Add(strVals)

                        k = k + 1
                    End With
                End With



            Next

            ' One relation per level from 2 up to the highest level: with highest level 3,
            ' relation "2" links level 1 to level 2 and relation "3" links level 2 to level 3.
            ' Labels "분류코드" and "상위분류" are required, every level in between must have rows, and
            ' the constraints the relation creates require each parent code to be unique and each
            ' child's parent code to appear in the level above.
            For i = 2 To n최대단계
                ds.Relations.Add(CStr(i), dt(i - 2).Columns.Item("분류코드"), dt(i - 1).Columns("상위분류"))
            Next


            With spread상품분류
                ' Binding the DataSet hands layout to the spread, which builds its hierarchy from
                ' the relations added above.
                .DataSource = ds
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread상품분류2 = False
        End Try

        Call resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Rebuilds the tree from the categories matching the filters, read in code order, with each
    ''' node keyed by its category code and carrying the first image of imagelist1. Filters work as
    ''' in loadSpread상품분류: name from 조건_상품분류명, level when n상품분류단계 is not 0, and discard flag 'N' by
    ''' default or 'Y' when b폐기여부 is set. The row count ends up in 결과_자료개수, and errors are rethrown
    ''' with the full exception text.
    ''' </summary>
    Public Overloads Function loadTree상품분류(ByRef tree상품분류 As Infragistics.Win.UltraWinTree.UltraTree, ByRef imagelist1 As System.Windows.Forms.ImageList, Optional ByVal n상품분류단계 As Integer = 0, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadTree상품분류 = True
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim sql As String

        Dim str폐기여부 As String = "N"
        If b폐기여부 Then
            str폐기여부 = "Y"
        End If

        Dim n현재단계 As Integer
        Dim tn As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim str조건 As String
        Dim old상품분류단계 As Integer
        Dim tnp As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim rec_count As Integer
        Dim strParents() As String
        Dim str상위코드 As String

        Try
            Me.결과_자료개수 = 0
            With tree상품분류
                .Nodes.Clear()
            End With

            Call setodbcCmd(cmd, rs)
            sql = "select "

            Dim cls_fd As cls상품분류_필드정보
            Dim fd_분류단계 As cls상품분류_필드정보
            Dim str상품분류정보_매핑필드 As String
            '-------------------------------------------
            cls_fd = g_작업환경.m_cls상품분류_필드정보
            With cls_fd
                If .분류코드 = "" Then
                    Throw New Exception("상품분류 매핑 테이블에 상품분류코드가 지정되지 않았습니다." _
                        & vbCrLf & "환경설정->상품분류매핑 탭에서 상품분류코드를 확인하고 다시 시도새 주십시오.")
                End If
                str상품분류정보_매핑필드 = ""
                If .분류코드 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .분류코드 & " as 상품분류코드"
                End If
                If .분류명 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .분류명 & " as 상품분류명"
                End If
                If .분류단계 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .분류단계 & " as 상품분류단계"
                End If
                If .상위코드 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .상위코드 & " as 상품분류상위코드"
                End If
                If .폐기여부 <> "" Then
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .폐기여부 & " as 상품분류폐기여부"
                End If
                '-----------------------------------------
                If .SEQ <> "" Then '환경설정 옵션에 SEQ 추가
                    If str상품분류정보_매핑필드 <> "" Then str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & ","
                    str상품분류정보_매핑필드 = str상품분류정보_매핑필드 & "분류." & .SEQ & " as ID"
                End If

            End With
            cls_fd = Nothing

            sql = sql & str상품분류정보_매핑필드

            fd_분류단계 = g_작업환경.m_cls상품분류_필드정보
            With fd_분류단계
                If .분류단계 <> "" Then
                    sql = sql & ", 단계.상품분류단계명"
                    '---------------------------------------------------------------------------------------------
                End If
            End With
            fd_분류단계 = Nothing
            sql = sql & " from " & TBLNAME_상품분류 & " as 분류"

            fd_분류단계 = g_작업환경.m_cls상품분류_필드정보
            With fd_분류단계
                If .분류단계 <> "" Then
                    sql = sql & " left join " & cls상품분류단계.TBLNAME_상품분류단계 & " as 단계"
                    sql = sql & " on " & "분류." & .분류단계 & "=단계.상품분류단계"
                End If
                '----------------------------------------
            End With
            str조건 = ""

            If 조건_상품분류명 <> "" Then
                With fd_분류단계
                    If .분류명 <> "" Then
                        If str조건 <> "" Then
                            str조건 = str조건 & " and "
                        End If
                        str조건 = str조건 & " 분류." & .분류명 & " like ?"
                        cmd.Parameters.AddWithValue("@상품분류명", "%" & 조건_상품분류명 & "%")
                    End If
                End With

            End If

            If n상품분류단계 <> 0 Then
                With fd_분류단계
                    If .분류단계 <> "" Then
                        If str조건 <> "" Then
                            str조건 = str조건 & " and "
                        End If
                        str조건 = str조건 & " 분류." & .분류단계 & "=" & n상품분류단계
                    End If
                End With
            End If

            With fd_분류단계
                If .폐기여부 <> "" Then

                    If str조건 <> "" Then
                        str조건 = str조건 & " and "
                    End If
                    str조건 = str조건 & " 분류." & .폐기여부 & "='" & str폐기여부 & "'"
                    '----------------------------------------------------------------------------------
                End If
            End With

            If str조건 <> "" Then
                sql = sql & " where " & str조건
            End If

            fd_분류단계 = g_작업환경.m_cls상품분류_필드정보
            With fd_분류단계
                If .분류코드 <> "" Then
                    sql = sql & " " _
                     & "order by " & "분류." & .분류코드
                End If
            End With
            fd_분류단계 = Nothing

            cmd.CommandText = sql
            rs = cmd.ExecuteReader()

            ' strParents keeps the last code seen at each level (index = level - 1), covering
            ' levels 1 to 51, so a row with no parent code can use the code of the most recent row
            ' one level up.
            ReDim strParents(50)

            old상품분류단계 = -1
            rec_count = 0
            tnp = Nothing
            tn = Nothing

            Do While rs.Read
                rec_count = rec_count + 1
                n현재단계 = cls공통.checknull(rs.Item("상품분류단계"), "N")
                ' For the first row the level is only recorded; no parent is looked up, so the
                ' first row always becomes a root node.
                If old상품분류단계 = -1 Then
                    old상품분류단계 = n현재단계
                    strParents(n현재단계 - 1) = cls공통.checknull(rs.Item("상품분류코드"), "S")
                End If

                With tree상품분류

                    If n현재단계 >= 1 Then strParents(n현재단계 - 1) = cls공통.checknull(rs.Item("상품분류코드"), "S")
                    ' The parent node is resolved only when the level changes; following rows at
                    ' the same level reuse it, so the code order must put each category's children
                    ' directly after it. Example: 01, 0101, 0102, 02, 0201 gives 01 as a root,
                    ' 0101 and 0102 under 01, 02 looked up by an empty key and added at the root
                    ' when that finds no node, and 0201 under 02.
                    If n현재단계 <> old상품분류단계 Then

                        str상위코드 = cls공통.checknull(rs.Item("상품분류상위코드"), "S")
                        If str상위코드 = "" Then
                            ' A missing parent code is taken from the last code at the level
                            ' above; level 1 keeps the empty key.
                            If n현재단계 <> 1 Then str상위코드 = strParents(n현재단계 - 2)
                        End If

                        tnp = .GetNodeByKey(str상위코드)
                        old상품분류단계 = n현재단계

                    End If

                    If n현재단계 = old상품분류단계 Then
                        ' When no parent node is found, the row is added at the root instead of
                        ' being skipped.
                        If tnp Is Nothing Then
                            tn = .Nodes.Add(cls공통.checknull(rs.Item("상품분류코드"), "S"), cls공통.checknull(rs.Item("상품분류명"), "S"))
                        Else
                            tn = tnp.Nodes.Add(cls공통.checknull(rs.Item("상품분류코드"), "S"), cls공통.checknull(rs.Item("상품분류명"), "S"))
                        End If
                        tn.LeftImages.Clear()
                        tn.LeftImages.Add(imagelist1.Images(0))
                        tn.Override.NodeStyle = Infragistics.Win.UltraWinTree.NodeStyle.Standard

                    End If
                End With

            Loop

            rs.Close()
            Me.결과_자료개수 = rec_count
        Catch ex As Exception
            Call resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, rs)

    End Function

    ''' <summary>
    ''' Copies categories from the table configured in the import mapping into the local category
    ''' table inside a transaction, optionally deleting all local rows first. Only source codes that
    ''' have no local row, or whose local name is empty, are inserted, taking name and level from
    ''' the source. When the import mapping names the same database and the same table as the local
    ''' one, nothing is done and True is returned.
    ''' </summary>
    Public Function getNewDataFromExternalDB(Optional ByVal b기존자료삭제여부 As Boolean = False) As Boolean
        Dim cmd_db As OdbcCommand
        Dim rs_db As OdbcDataReader

        Dim cmd_al As OdbcCommand
        Dim rs_al As OdbcDataReader

        Dim bTransaction As Boolean

        Dim da As New OdbcDataAdapter
        Dim dt As New DataTable

        Dim cls_fd2 As cls상품분류_필드정보
        Dim sql_al As String
        Dim tbl_name_db As String
        Dim strFields As String
        Dim matching_field As String

        getNewDataFromExternalDB = False
        bTransaction = False

        Try

            '-- local database인 경우에는 아무런 작업도 하지 않음...
            With g_작업환경.m_cls상품분류_필드정보_가져오기
                ' Both names are trimmed and lower-cased before comparing, so differences in case
                ' or surrounding spaces still count as the same table.
                If (VB.Trim(g_작업환경.DB명).ToLower = VB.Trim(.DB명).ToLower) And _
                (VB.Trim(TBLNAME_상품분류).ToLower = VB.Trim(.테이블명).ToLower) Then
                    getNewDataFromExternalDB = True
                    Exit Function
                End If
            End With

            ' From here on, any exception rolls back everything done inside this transaction,
            ' including the optional delete.
            Call beginTrans()
            bTransaction = True
            Call setodbcCmd(cmd_db, rs_db)
            Call setodbcCmd(cmd_al, rs_al)
            '-----------------------------------------------------------------------


            With g_작업환경.m_cls상품분류_필드정보_가져오기
                tbl_name_db = cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기


                ' The delete runs in the same transaction as the insert, so a failed insert also
                ' restores the deleted rows.
                If b기존자료삭제여부 Then
                    '-- existing data를 delete한다.
                    sql_al = "DELETE FROM " & TBLNAME_상품분류
                    cmd_al.CommandText = sql_al
                    cmd_al.ExecuteNonQuery()
                End If

                sql_al = "INSERT INTO " & TBLNAME_상품분류
                strFields = ""

                cls_fd2 = g_작업환경.m_cls상품분류_필드정보
                With cls_fd2
                    If .분류코드 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .분류코드
                    End If

                    If .분류명 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .분류명
                    End If

                    If .분류단계 <> "" Then
                        If strFields <> "" Then strFields = strFields & ","
                        strFields = strFields & .분류단계
                    End If

                End With

                ' With none of code, name or level mapped locally there is no column list to
                ' insert into, so the import stops with this message.
                If strFields = "" Then
                    Throw New Exception("상품분류 필드가 존재하지 않습니다." & vbCrLf & _
                                         "환경설정->상품분류매핑 탭에서 매핑된 필드명을 확인하십시오.")
                End If

                sql_al = sql_al & "(" & strFields & ")"
                cls_fd2 = Nothing


                ' The SELECT always supplies three values (code, name, level), so all three local
                ' columns must be mapped for the column count to match.
                sql_al = sql_al & "SELECT C.분류코드, C.가져온분류명, C.가져온분류단계"
                sql_al = sql_al & " FROM "
                ' Inside this With, the names refer to the import mapping, so A.분류코드 uses the
                ' source table's column. A null source code becomes an empty string. The name and
                ' level inserted come from the source table too; the local ones below only test
                ' whether the code is there already.
                sql_al = sql_al & " (SELECT cast(case when A." & .분류코드 & " is null then '' else A." & .분류코드 & " end  as char) as 분류코드"
                ' Inside the outer With these members belong to the import mapping, so the name
                ' and level are read from the source table's columns.
                sql_al = sql_al & ", A." & .분류명 & " as 가져온분류명, A." & .분류단계 & " as 가져온분류단계"

                cls_fd2 = g_작업환경.m_cls상품분류_필드정보
                With cls_fd2
                    ' When the local code or name column is not mapped, '' is selected, so the
                    ' filter at the end lets every source row through.
                    If .분류코드 <> "" And .분류명 <> "" Then
                        sql_al = sql_al & ", 분류." & .분류명
                        ' The alias is added only when the column name differs, so C.상품분류명 and
                        ' C.상품분류단계 resolve either way.
                        If .분류명 <> "상품분류명" Then
                            sql_al = sql_al & " as 상품분류명"
                        End If
                    Else
                        sql_al = sql_al & ", '' as 상품분류명"
                    End If

                    If .분류코드 <> "" And .분류단계 <> "" Then
                        sql_al = sql_al & ", 분류." & .분류단계
                        If .분류단계 <> "상품분류단계" Then
                            sql_al = sql_al & " as 상품분류단계"
                        End If
                    Else
                        sql_al = sql_al & ", 0 as 상품분류단계"
                    End If
                End With
                cls_fd2 = Nothing

                sql_al = sql_al & " FROM " & tbl_name_db & " A"
                matching_field = .분류코드
                With g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" Then
                        ' The left join pairs each source row with the local row of the same code;
                        ' source rows with no local match get NULL in the local columns.
                        sql_al = sql_al & " LEFT JOIN " & TBLNAME_상품분류 & " 분류 ON A." & matching_field & "=분류." & .분류코드
                    End If
                End With
                sql_al = sql_al & " ) C"
                ' Keeps only codes missing locally or stored with an empty name. Example: source
                ' codes 01 and 02 with only 01 stored locally under a name inserts just 02; after
                ' the optional delete every source row is inserted.
                sql_al = sql_al & " WHERE C.상품분류명 IS NULL OR C.상품분류명 = ''"

                cmd_al.CommandText = sql_al
                cmd_al.ExecuteNonQuery()
            End With
            '-----------------------------------------------------------------------

            If bTransaction Then
                ' Commit is reached only after the delete and insert have both succeeded.
                Call commitTrans()
            End If

            bTransaction = False

            getNewDataFromExternalDB = True
        Catch ex As Exception
            getNewDataFromExternalDB = False

            Call resetodbcCmd(cmd_db, rs_db)
            Call resetodbcCmd(cmd_al, rs_al)
            ' The rollback runs only if the transaction was started, so an error raised before
            ' beginTrans does not call it.
            If bTransaction Then
                Call rollbackTrans()
            End If

            bTransaction = False

            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd_db, rs_db)
        Call resetodbcCmd(cmd_al, rs_al)
        If bTransaction And Not getNewDataFromExternalDB Then
            Call rollbackTrans()
        End If
        bTransaction = False
    End Function


End Class
