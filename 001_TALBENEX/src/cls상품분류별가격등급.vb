' Persists and presents the price grades assigned to each product category, with one table row per
' category code and grade code pair, through ODBC commands obtained from setodbcCmd and released
' with resetodbcCmd. An instance carries one row in its public fields. write레코드, read레코드 and
' delete레코드 move that row to and from the table, choosing it by ID when ID is nonzero and by the
' two key codes otherwise. append가격등급 seeds a category with a copy of every row of the grade
' table, and each update method rewrites one display flag of the row identified by ID.
' loadTree상품분류 and loadSpread fill a tree and a grid from the same table, steered by the 조건_
' fields, and report their row count in 결과_자료개수. Every write path first asks g_canDoQuery and,
' where a bUseTrans flag is offered, wraps its statements in beginTrans and commitTrans, rolling
' back on an exception before rethrowing it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class cls상품분류별가격등급

    Public Const clsName As String = "상품분류별가격등급"

    ''' <summary>
    ''' Screen identifier that the instance methods pass to g_canDoQuery before querying; the Shared
    ''' create method receives its own copy as an argument instead.
    ''' </summary>
    Public scrid As String = ""

    ' 매개 변수

    Public ID As Long
    ''' <summary>
    ''' 상품분류명 and 가격등급명 are not columns of this table. read레코드 fills them from the joined category
    ''' and grade tables, and write레코드 never stores them.
    ''' </summary>
    Public 상품분류코드 As String
    Public 상품분류명 As String
    ''' <summary>
    ''' Together with 상품분류코드 this forms the table's primary key; delete레코드 treats 0 as "no grade
    ''' given".
    ''' </summary>
    Public 가격등급코드 As Integer
    Public 가격등급명 As String
    ''' <summary>
    ''' One-character code that the table defaults to '1'; loadSpread turns it into a display name
    ''' through cls상품가격등급기준항목.get기준항목명칭.
    ''' </summary>
    Public 기준항목 As String
    ''' <summary>
    ''' 비율 and 금액 are written into the SQL text as CStr literals rather than as parameters, and
    ''' append가격등급 starts both at 0.
    ''' </summary>
    Public 비율 As Double
    Public 금액 As Double
    ''' <summary>
    ''' The 표시여부 flags and 사용여부 are single characters. loadSpread shows "1" as true and any other
    ''' value, including empty, as false. The table defaults them to '1', except 매입가격표시여부, which
    ''' defaults to '0'.
    ''' </summary>
    Public 재고표시여부 As String
    Public 매입가격표시여부 As String
    Public 가격표시여부 As String
    Public 가격변동표시여부 As String
    Public 품목표시여부 As String
    Public 사용여부 As String
    ''' <summary>
    ''' 등록일시 and 수정일시 use 0001-01-01 as their empty value. read레코드 substitutes it for a null column,
    ''' and loadSpread shows any year-1 date as blank.
    ''' </summary>
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String

    ''' <summary>
    ''' Column layout of the spread grid: each member's value is both the sheet column index and the
    ''' index into strFieldList, so the two must be reordered together. COUNT (16) sizes both and is
    ''' not itself a column.
    ''' </summary>
    Enum COL_LIST
        사용여부

        가격등급코드
        가격등급명

        기준항목
        비율
        금액

        품목표시여부
        재고표시여부
        매입가격표시여부
        가격표시여부
        가격변동표시여부
        등록일시


        등록자
        수정일시


        수정자
        ''' <summary>
        ''' ID comes last, so it lands in the final grid column, index 15.
        ''' </summary>
        ID
        COUNT
    End Enum

    ' 조건

    Public 조건_검색필드 As String = "상품분류명"
    ''' <summary>
    ''' loadSpread always filters on this code, so the empty default matches only rows whose
    ''' category code is empty.
    ''' </summary>
    Public 조건_상품분류코드 As String = ""
    ''' <summary>
    ''' loadTree상품분류 matches this anywhere inside the category name using LIKE with % on both sides;
    ''' an empty value skips the filter.
    ''' </summary>
    Public 조건_검색어 As String = ""
    ''' <summary>
    ''' loadSpread filters on 사용여부 with this value unless it is empty.
    ''' </summary>
    Public 조건_사용여부 As String = cls사용여부.사용
    Public 조건_자료개수 As Integer = 0

    ' 결과
    Public 결과_자료개수 As Integer = 0


    ' 필드 길이
    Public Const FLEN_상품분류코드 As Integer = 32

    ''' <summary>
    ''' The FLEN constants mirror the column widths declared in create상품분류별가격등급 (VARCHAR(32) and
    ''' CHAR(1)) and are the limits that checkField hands to EStr.
    ''' </summary>
    Public Const FLEN_기준항목 As Integer = 1

    Public Const FLEN_재고표시여부 As Integer = 1
    Public Const FLEN_매입가격표시여부 As Integer = 1
    Public Const FLEN_가격표시여부 As Integer = 1
    Public Const FLEN_가격변동표시여부 As Integer = 1

    Public Const FLEN_품목표시여부 As Integer = 1
    Public Const FLEN_사용여부 As Integer = 1

    Public Const FLEN_등록자 As Integer = 32
    Public Const FLEN_수정자 As Integer = 32

    ''' <summary>
    ''' Source column name for each COL_LIST slot, in the same order. loadSpread reads DataTable
    ''' columns by these names, so each must match a column its query returns; 가격등급명 comes from the
    ''' joined grade table.
    ''' </summary>
    Public strFieldList() As String = New String(COL_LIST.COUNT - 1) {"사용여부", "가격등급코드", "가격등급명",
                                                         "기준항목", "비율", "금액", "품목표시여부",
                                                         "재고표시여부", "매입가격표시여부", "가격표시여부",
                                                         "가격변동표시여부", "등록일시", "등록자",
                                                         "수정일시", "수정자", "ID"}

    ''' <summary>
    ''' Shared and not constant, so assigning it changes the table used by every instance and by the
    ''' Shared create method; the _default copy keeps the original name.
    ''' </summary>
    Public Shared TBLNAME_상품분류별가격등급 As String = "상품분류별가격등급"
    Public Shared TBLNAME_상품분류별가격등급_default As String = "상품분류별가격등급"

    ''' <summary>
    ''' Stores the screen id and clears key and data fields, so a fresh instance has ID 0 and
    ''' write레코드 will insert it.
    ''' </summary>
    Public Sub New(Optional scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub
    Public Sub initAll()
        ' The key is cleared first and then the data; calling initKey alone resets which row the
        ' next read, delete or update targets, while calling initData alone keeps that target.
        Call initKey()
        Call initData()
    End Sub

    Public Sub initKey()
        With Me
            .ID = 0
            .상품분류코드 = ""
            .가격등급코드 = 0
        End With
    End Sub

    Public Sub initData()
        With Me
            .상품분류명 = ""
            .가격등급명 = ""
            .기준항목 = ""
            .재고표시여부 = ""
            .매입가격표시여부 = ""
            .가격표시여부 = ""
            .가격변동표시여부 = ""
            .품목표시여부 = ""
            .사용여부 = cls사용여부.사용
            ' Parsing "0001-01-01" gives the year-1 sentinel that read레코드 and loadSpread treat as
            ' "no date".
            .등록일시 = Date.Parse("0001-01-01")
            .등록자 = ""
            .수정일시 = Date.Parse("0001-01-01")
            .수정자 = ""
        End With
    End Sub

    ''' <summary>
    ''' Builds and runs a CREATE TABLE statement whose ID column syntax depends on g_작업환경.DB종류:
    ''' AUTO_INCREMENT for "MYSQL" and IDENTITY(1,1) for any other value. It returns False only when
    ''' g_canDoQuery refuses, after showing a retry message. Any exception from building or
    ''' executing the statement, such as the table already existing, is swallowed, and the result
    ''' stays True.
    ''' </summary>
    Public Shared Function create상품분류별가격등급(ByVal scrid As String) As Boolean
        create상품분류별가격등급 = True

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader

        Dim str생성문 As String = ""
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            ' setodbcCmd supplies the command and reader that resetodbcCmd releases at the end of
            ' the function.
            Call setodbcCmd(cmd, dr)

            str생성문 = "CREATE TABLE " & TBLNAME_상품분류별가격등급 & "("

            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    str생성문 = str생성문 & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    str생성문 = str생성문 & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select
            str생성문 = str생성문 & "상품분류코드    VARCHAR(32)     NOT NULL,"
            str생성문 = str생성문 & "가격등급코드    INTEGER         NOT NULL DEFAULT 0,"

            str생성문 = str생성문 & "기준항목        CHAR(1)         NULL DEFAULT '1',"

            ' No comma is appended after 비율 or 금액, so g_strFloat must carry both the column type
            ' and the separating comma.
            str생성문 = str생성문 & "비율            " & g_strFloat
            str생성문 = str생성문 & "금액            " & g_strFloat

            str생성문 = str생성문 & "재고표시여부    CHAR(1)         NULL DEFAULT '1',"
            str생성문 = str생성문 & "매입가격표시여부    CHAR(1)     NULL DEFAULT '0',"
            str생성문 = str생성문 & "가격표시여부    CHAR(1)         NULL DEFAULT '1',"
            str생성문 = str생성문 & "가격변동표시여부 CHAR(1)        NULL DEFAULT '1',"
            str생성문 = str생성문 & "품목표시여부        CHAR(1)         NULL DEFAULT '1',"

            str생성문 = str생성문 & "사용여부        CHAR(1)         NULL DEFAULT '1',"

            str생성문 = str생성문 & "등록일시        DATETIME        NULL ,"
            str생성문 = str생성문 & "등록자          VARCHAR (32)    NULL ,"
            str생성문 = str생성문 & "수정일시        DATETIME        NULL ,"
            str생성문 = str생성문 & "수정자          VARCHAR (32)    NULL ,"


            ' Row identity comes from the category and grade code pair, while ID is only UNIQUE;
            ' even so, every single-row method here looks rows up by ID first when it is set.
            str생성문 = str생성문 & "CONSTRAINT 상품분류별가격등급_PK PRIMARY KEY (상품분류코드, 가격등급코드),"
            str생성문 = str생성문 & "CONSTRAINT 상품분류별가격등급_U1 UNIQUE (ID)"

            ' g_strCHARSET goes after the closing parenthesis, where table options belong.
            str생성문 = str생성문 & ")" & g_strCHARSET
            cmd.CommandText = str생성문
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        ' Reached after a swallowed exception too, so the command is released whether or not
        ' CREATE TABLE succeeded.
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Runs each string column through EStr with its FLEN width; write레코드 calls this before
    ''' building SQL. 상품분류명 and 가격등급명 are skipped because they are never written.
    ''' </summary>
    Public Sub checkField()
        With Me
            .상품분류코드 = EStr(.상품분류코드, cls상품분류별가격등급.FLEN_상품분류코드)
            .기준항목 = EStr(.기준항목, cls상품분류별가격등급.FLEN_기준항목)

            .재고표시여부 = EStr(.재고표시여부, cls상품분류별가격등급.FLEN_재고표시여부)
            .매입가격표시여부 = EStr(.매입가격표시여부, cls상품분류별가격등급.FLEN_매입가격표시여부)
            .가격표시여부 = EStr(.가격표시여부, cls상품분류별가격등급.FLEN_가격표시여부)
            .가격변동표시여부 = EStr(.가격변동표시여부, cls상품분류별가격등급.FLEN_가격변동표시여부)

            .품목표시여부 = EStr(.품목표시여부, cls상품분류별가격등급.FLEN_품목표시여부)
            .사용여부 = EStr(.사용여부, cls상품분류별가격등급.FLEN_사용여부)
            .등록자 = EStr(.등록자, cls상품분류별가격등급.FLEN_등록자)
            .수정자 = EStr(.수정자, cls상품분류별가격등급.FLEN_수정자)

        End With
    End Sub

    ''' <summary>
    ''' Inserts the current fields when ID is 0 or when no row with that ID exists; otherwise it
    ''' updates the row with that ID, overwriting every column, including both key codes. An insert
    ''' stamps 등록일시 and 등록자 and then reads back the new ID; an update stamps 수정일시 and 수정자. It
    ''' returns True after commit and returns False without touching the table when g_canDoQuery
    ''' refuses. Any exception is rethrown after rollback.
    ''' </summary>
    Public Function write레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
        write레코드 = False

        Dim onComplete As Boolean = True
        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If

            Call setodbcCmd(cmd, dr)
            Call checkField()
            Dim strSQL As String = ""
            ' An ID of 0 skips this probe, so the row is inserted. Example: ID 0 gives an insert;
            ' ID 57 found gives an update of row 57; ID 57 not found gives an insert, after which
            ' ID is replaced by the new row's ID.
            If ID <> 0 Then
                strSQL = "SELECT ID FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
                strSQL = strSQL & " WHERE ID=" & CStr(ID)
                cmd.CommandText = strSQL
                dr = cmd.ExecuteReader
                If dr.HasRows = True Then
                    onComplete = False
                End If
                dr.Close()
            End If
            If onComplete = True Then
                '' 추가
                등록일시 = Date.Now
                등록자 = g_작업환경.작업자아이디
                ' The ODBC provider binds ? placeholders by position, so the nine addParam calls
                ' below must follow the order of the ? marks: 상품분류코드, 기준항목, the five display
                ' flags, 사용여부, then 등록자. 가격등급코드, 비율, 금액 and the timestamp are inlined as literals.
                strSQL = "INSERT INTO " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
                strSQL = strSQL & "(상품분류코드, 가격등급코드"
                strSQL = strSQL & ", 기준항목, 비율, 금액"
                strSQL = strSQL & ", 재고표시여부, 매입가격표시여부, 가격표시여부"
                strSQL = strSQL & ", 가격변동표시여부, 품목표시여부"
                strSQL = strSQL & ", 사용여부"
                strSQL = strSQL & ", 등록일시, 등록자)"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " ?"
                strSQL = strSQL & "," & CStr(가격등급코드)
                strSQL = strSQL & ",?"
                strSQL = strSQL & "," & CStr(비율)
                strSQL = strSQL & "," & CStr(금액)
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ", " & getStrDateFull(등록일시, True)
                strSQL = strSQL & ",?"
                strSQL = strSQL & ")"
                cmd.CommandText = strSQL
                cmd.Parameters.Clear()
                Call addParam(cmd, 상품분류코드)
                Call addParam(cmd, 기준항목)
                Call addParam(cmd, 재고표시여부)
                Call addParam(cmd, 매입가격표시여부)
                Call addParam(cmd, 가격표시여부)
                Call addParam(cmd, 가격변동표시여부)
                Call addParam(cmd, 품목표시여부)
                Call addParam(cmd, 사용여부)
                Call addParam(cmd, 등록자)
                cmd.ExecuteNonQuery()

                ' Recovers the generated ID by matching the key codes plus the registration time
                ' and user just written. The timestamp literal comes from the same getStrDateFull
                ' call as in the INSERT, so the two compare equal. If no row comes back, ID keeps
                ' its previous value.
                strSQL = "SELECT ID, 가격등급코드 FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
                strSQL = strSQL & " WHERE 상품분류코드=?"
                strSQL = strSQL & " AND 가격등급코드=" & CStr(가격등급코드)
                strSQL = strSQL & " AND 등록일시=" & getStrDateFull(등록일시, True)
                strSQL = strSQL & " AND 등록자=?"

                cmd.CommandText = strSQL
                cmd.Parameters.Clear()
                Call addParam(cmd, 상품분류코드)
                Call addParam(cmd, 등록자)
                dr = cmd.ExecuteReader
                If dr.HasRows = True Then
                    dr.Read()
                    ID = CLng(checknull(dr.Item("ID"), "L"))
                End If
                dr.Close()
            Else
                '' 수정
                수정일시 = Date.Now
                수정자 = g_작업환경.작업자아이디
                ' Both key codes are rewritten as well, so changing 상품분류코드 or 가격등급코드 moves row ID
                ' to the new key. The composite primary key rejects the update if that pair is
                ' already taken.
                strSQL = "UPDATE " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
                strSQL = strSQL & " SET "
                strSQL = strSQL & "  상품분류코드=?"
                strSQL = strSQL & ", 가격등급코드=" & CStr(가격등급코드)
                strSQL = strSQL & ", 기준항목=?"
                strSQL = strSQL & ", 비율=" & CStr(비율)
                strSQL = strSQL & ", 금액=" & CStr(금액)

                strSQL = strSQL & ", 재고표시여부=?"
                strSQL = strSQL & ", 매입가격표시여부=?"
                strSQL = strSQL & ", 가격표시여부=?"
                strSQL = strSQL & ", 가격변동표시여부=?"
                strSQL = strSQL & ", 품목표시여부=?"

                strSQL = strSQL & ", 사용여부=?"

                strSQL = strSQL & ", 수정일시=" & getStrDateFull(수정일시, True)
                strSQL = strSQL & ", 수정자=?"
                strSQL = strSQL & " WHERE ID=" & CStr(ID)
                cmd.CommandText = strSQL
                cmd.Parameters.Clear()
                Call addParam(cmd, 상품분류코드)
                Call addParam(cmd, 기준항목)
                Call addParam(cmd, 재고표시여부)
                Call addParam(cmd, 매입가격표시여부)
                Call addParam(cmd, 가격표시여부)
                Call addParam(cmd, 가격변동표시여부)
                Call addParam(cmd, 품목표시여부)
                Call addParam(cmd, 사용여부)
                Call addParam(cmd, 수정자)
                cmd.ExecuteNonQuery()
            End If
            ' Committing clears bTrans_started, so the rollback after End Try does nothing on
            ' success.
            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            write레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            ' The new exception carries the full text of the original, stack trace included, as
            ' its message.
            Throw New Exception(ex.ToString)
        End Try

        ' Reached on success and after Exit Try. Here Exit Try happens before beginTrans, so the
        ' rollback below fires only when the Try is left with a transaction still open.
        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function

    ''' <summary>
    ''' Copies every row of the cls상품가격등급 table into this table under str상품분류코드 with one INSERT …
    ''' SELECT. Each copy keeps its grade code, 기준항목 and flags, sets 비율 and 금액 to 0, and shares one
    ''' registration time and the current user. If the category already holds any of those grade
    ''' codes, the primary key rejects the whole statement, and the exception is rethrown after the
    ''' rollback (when a transaction was started).
    ''' </summary>
    Public Function append가격등급(ByVal str상품분류코드 As String, Optional ByVal bUseTrans As Boolean = True) As Boolean
        append가격등급 = False

        Dim onComplete As Boolean = True
        Dim bTrans_started As Boolean = False
        Dim strSQL As String

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If

            Call setodbcCmd(cmd, dr)
            '' 추가
            등록일시 = Date.Now
            등록자 = g_작업환경.작업자아이디
            ' The instance's 등록일시 and 등록자 are overwritten as a side effect of building this
            ' statement.
            strSQL = "INSERT INTO " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급 & "(상품분류코드,가격등급코드,기준항목,비율,금액,재고표시여부,매입가격표시여부,가격표시여부"
            strSQL = strSQL & "                                            ,가격변동표시여부,품목표시여부,사용여부,등록일시,등록자)"
            strSQL = strSQL & " (SELECT ?,가격등급코드,기준항목,0,0,재고표시여부,매입가격표시여부,가격표시여부"
            strSQL = strSQL & " ,가격변동표시여부,품목표시여부,사용여부," & getStrDateFull(등록일시, True) & ",?"
            strSQL = strSQL & " FROM " & cls상품가격등급.TBLNAME_상품가격등급
            strSQL = strSQL & " )"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            ' Two placeholders in order: the category code in the SELECT list, then 등록자.
            Call addParam(cmd, str상품분류코드)
            Call addParam(cmd, 등록자)
            cmd.ExecuteNonQuery()


            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            append가격등급 = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function

    '
    ' 읽기
    '
    Public Function exist레코드(ByVal str상품분류코드 As String, ByVal n가격등급코드 As Integer) As Boolean
        ' Returns True when a row with this category and grade pair exists. It also returns False
        ' without querying when g_canDoQuery refuses, so False alone does not prove the row is
        ' absent.
        exist레코드 = False

        Dim bTrans_started As Boolean = False
        Dim strSQL As String

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(cmd, dr)
            strSQL = "SELECT 가격등급코드 FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " WHERE 상품분류코드=? AND 가격등급코드=" & CStr(n가격등급코드)
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, str상품분류코드)
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                exist레코드 = True
            End If
            dr.Close()
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function

    '
    ' 읽기
    '
    Public Function exist레코드(ByVal str상품분류코드 As String) As Boolean
        ' Returns True when the category has at least one grade row; loadTree상품분류 gets the same
        ' fact for each category through level_cnt.
        exist레코드 = False

        Dim bTrans_started As Boolean = False
        Dim strSQL As String

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(cmd, dr)
            strSQL = "SELECT 가격등급코드 FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " WHERE 상품분류코드=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, str상품분류코드)
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                exist레코드 = True
            End If
            dr.Close()
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function


    '
    ' 삭제
    '
    Public Function deleteAll레코드(ByVal str분류코드 As String) As Boolean
        ' Removes every grade row of the category in one statement and opens no transaction of its
        ' own. Returns True even when no row matched, and False when g_canDoQuery refuses.
        deleteAll레코드 = False
        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If

            Call setodbcCmd(cmd, dr)
            Dim strSQL As String
            strSQL = "DELETE FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " WHERE 상품분류코드=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, str분류코드)
            cmd.ExecuteNonQuery()
            deleteAll레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Deletes by ID when ID is nonzero and then ignores the arguments; otherwise it deletes by the
    ''' code pair, which needs both a non-empty code and a nonzero grade. Example: ID 0, code "A01",
    ''' grade 0 leaves through Exit Try with nothing deleted and False returned, and the block after
    ''' End Try rolls back the transaction opened above.
    ''' </summary>
    Public Function delete레코드(Optional ByVal str상품분류코드 As String = "", Optional ByVal n가격등급코드 As Integer = 0, Optional ByVal bUseTrans As Boolean = True) As Boolean
        delete레코드 = False
        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim strSQL As String
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If
            Call setodbcCmd(cmd, dr)

            ' This exit comes after beginTrans, which is why the trailing block must still roll
            ' back.
            If ID = 0 And (str상품분류코드 = "" Or n가격등급코드 = 0) Then
                Exit Try
            End If
            strSQL = "DELETE FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            cmd.Parameters.Clear()
            If ID <> 0 Then
                strSQL = strSQL & " WHERE ID=" & CStr(ID)
            Else
                strSQL = strSQL & " WHERE 상품분류코드=? AND 가격등급코드=" & CStr(n가격등급코드)
                Call addParam(cmd, str상품분류코드)
            End If
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            delete레코드 = True
        Catch ex As Exception
            delete레코드 = False
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function


    '
    ' 읽기
    '
    Public Function read레코드(Optional ByVal str상품분류코드 As String = "", Optional ByVal n가격등급코드 As Integer = 0) As Boolean
        ' Loads one row into the fields, found by ID when it is nonzero and by the arguments
        ' otherwise; with ID 0 and default arguments it looks for an empty code and grade 0.
        ' Returns True whenever the query runs, even if nothing matched. In that case every field
        ' keeps its previous value, so callers must check ID to know whether a row was read.
        read레코드 = False

        Dim strSQL As String

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(cmd, dr)

            strSQL = "SELECT A.*, B.가격등급명, C.상품분류명 FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급 & " A"
            strSQL = strSQL & " LEFT JOIN " & cls상품가격등급.TBLNAME_상품가격등급 & " B ON A.가격등급코드=B.가격등급코드"
            ' The category table's code column name comes from the configured mapping, while its
            ' name column is selected literally as C.상품분류명, so that table must have a column with
            ' exactly that name.
            strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " C ON A.상품분류코드=C." & g_작업환경.m_cls상품분류_필드정보.분류코드

            cmd.Parameters.Clear()
            If ID <> 0 Then
                strSQL = strSQL & " WHERE A.ID=" & CStr(ID)
            Else
                strSQL = strSQL & " WHERE A.상품분류코드=? AND A.가격등급코드=" & CStr(n가격등급코드)
                Call addParam(cmd, str상품분류코드)
            End If
            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader
            ' Only the first row is read; the code pair is the primary key, so at most one row can
            ' match.
            If dr.Read = True Then
                '' 필드 구분 처리
                ID = CLng(checknull(dr.Item("ID"), "L"))
                상품분류코드 = checknull(dr.Item("상품분류코드"), "S")
                상품분류명 = checknull(dr.Item("상품분류명"), "S")
                가격등급코드 = CInt(checknull(dr.Item("가격등급코드"), "N"))
                가격등급명 = checknull(dr.Item("가격등급명"), "S")

                기준항목 = checknull(dr.Item("기준항목"), "S")

                비율 = CDbl(checknull(dr.Item("비율"), "D"))
                금액 = CDbl(checknull(dr.Item("금액"), "D"))

                재고표시여부 = checknull(dr.Item("재고표시여부"), "S")
                매입가격표시여부 = checknull(dr.Item("매입가격표시여부"), "S")
                가격표시여부 = checknull(dr.Item("가격표시여부"), "S")
                가격변동표시여부 = checknull(dr.Item("가격변동표시여부"), "S")

                품목표시여부 = checknull(dr.Item("품목표시여부"), "S")
                사용여부 = checknull(dr.Item("사용여부"), "S")

                Dim strTemp As String

                ' Dates are read as text and parsed again. An empty result from checknull is
                ' replaced by the 0001-01-01 sentinel so that Date.Parse still gets a valid date.
                strTemp = checknull(dr.Item("등록일시"), "S")
                If strTemp = "" Then
                    strTemp = "0001-01-01"
                End If
                등록일시 = Date.Parse(strTemp)

                등록자 = checknull(dr.Item("등록자"), "S")

                strTemp = checknull(dr.Item("수정일시"), "S")
                If strTemp = "" Then
                    strTemp = "0001-01-01"
                End If
                수정일시 = Date.Parse(strTemp)
                수정자 = checknull(dr.Item("수정자"), "S")
            End If
            dr.Close()

            read레코드 = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function


    ''
    '' 읽기
    ''
    Public Function loadTree상품분류(ByRef tree상품분류 As Infragistics.Win.UltraWinTree.UltraTree, ByRef imagelist1 As ImageList,
                                 Optional ByVal n상품분류단계 As Integer = 0, Optional b폐기여부 As Boolean = False) As Boolean

        ' Rebuilds the tree from the category table, using column names configured in
        ' g_작업환경.m_cls상품분류_필드정보 and aliasing them to the fixed names the loop reads. Each node is
        ' keyed by category code, shows the category name, and is checked when this table holds at
        ' least one grade row for that code. Sets 결과_자료개수 to the number of rows read and returns
        ' True; failures are rethrown.
        loadTree상품분류 = True

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim strSQL As String

        ' The discard filter compares the configured column against the literal 'Y' or 'N'.
        Dim str폐기여부 As String = "N"
        If b폐기여부 = True Then
            str폐기여부 = "Y"
        End If

        Try
            결과_자료개수 = 0

            tree상품분류.Nodes.Clear()
            Call setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()
            strSQL = "select "
            Dim field_list As String = ""

            With g_작업환경.m_cls상품분류_필드정보
                ' A mapping without a code column is rejected before any SQL is built, so the
                ' .분류코드 checks that follow always succeed.
                If .분류코드 = "" Then
                    Throw New Exception("상품분류 매핑 테이블에 상품분류코드가 지정되지 않았습니다." & vbCrLf & "환경설정->상품분류매핑 탭에서 상품분류코드를 확인하고 다시 시도새 주십시오.")
                End If


                ' Each configured column gets a fixed alias, and an unmapped entry is left out.
                ' The loop reads the aliases 상품분류코드, 상품분류명, 상품분류단계 and 상품분류상위코드, so those four
                ' mappings are needed.
                If .분류코드 <> "" Then    ''상품분류코드는 문자열임.
                    If field_list <> "" Then field_list = field_list & ","
                    field_list = field_list & "분류." & .분류코드 & " as 상품분류코드"
                End If
                If .분류명 <> "" Then
                    If field_list <> "" Then field_list = field_list & ","
                    field_list = field_list & "분류." & .분류명 & " as 상품분류명"
                End If
                If .분류단계 <> "" Then
                    If field_list <> "" Then field_list = field_list & ","
                    field_list = field_list & "분류." & .분류단계 & " as 상품분류단계"
                End If
                If .상위코드 <> "" Then
                    If field_list <> "" Then field_list = field_list & ","
                    field_list = field_list & "분류." & .상위코드 & " as 상품분류상위코드"
                End If
                If .폐기여부 <> "" Then
                    If field_list <> "" Then field_list = field_list & ","
                    field_list = field_list & "분류." & .폐기여부 & " as 상품분류폐기여부"
                End If

                If .SEQ <> "" Then
                    If field_list <> "" Then field_list = field_list & ","
                    field_list = field_list & "분류." & .SEQ & " as ID"
                End If
            End With
            strSQL = strSQL & field_list
            ' Without a level mapping, an empty 상품분류단계명 is selected in its place, so the result
            ' keeps the same columns.
            If g_작업환경.m_cls상품분류_필드정보.분류단계 <> "" Then
                strSQL = strSQL & ", 단계.상품분류단계명"
            Else
                strSQL = strSQL & ", '' as 상품분류단계명"
            End If
            strSQL = strSQL & ", 등급.level_cnt"
            strSQL = strSQL & " from " & cls상품분류.TBLNAME_상품분류 & " as 분류"
            With g_작업환경.m_cls상품분류_필드정보
                If .분류단계 <> "" Then
                    strSQL = strSQL & " left join " & cls상품분류단계.TBLNAME_상품분류단계 & " as 단계"
                    strSQL = strSQL & " on 분류." & .분류단계 & "=단계.상품분류단계"

                End If
                ' level_cnt counts this table's rows per category. A category with no grade row
                ' gets a null count from the left join, and such a category is shown unchecked.
                If .분류코드 <> "" Then
                    strSQL = strSQL & " left join (select 상품분류코드, count(*) as level_cnt from " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
                    strSQL = strSQL & "            group by 상품분류코드) 등급"
                    strSQL = strSQL & "    on 분류." & .분류코드 & "=등급.상품분류코드"
                End If

                field_list = ""

                ' The search term goes in as a parameter wrapped in %. It is the only placeholder
                ' in the query, so its position needs no care.
                If 조건_검색어 <> "" Then
                    If .분류명 <> "" Then
                        If field_list <> "" Then field_list = field_list & " and "
                        field_list = field_list & " 분류." & .분류명 & " like ?"
                        Call addParam(cmd, "%" & 조건_검색어 & "%")
                    End If
                End If

                ' A level of 0 means all levels; a nonzero level is inlined as a number.
                If n상품분류단계 <> 0 Then
                    If .분류단계 <> "" Then
                        If field_list <> "" Then field_list = field_list & " and "
                        field_list = field_list & " 분류." & .분류단계 & "=" & CStr(n상품분류단계)
                    End If
                End If

                If .폐기여부 <> "" Then
                    If field_list <> "" Then field_list = field_list & " and "
                    field_list = field_list & " 분류." & .폐기여부 & "='" & str폐기여부 & "'"
                End If

                If field_list <> "" Then
                    strSQL = strSQL & " where " & field_list
                End If

                ' Ordering by code decides which rows arrive one after another. The tree building
                ' below needs a parent's node to exist before its children are read.
                If .분류코드 <> "" Then
                    strSQL = strSQL & " order by 분류." & .분류코드
                End If
            End With

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader

            ' saveLevel keeps the last code seen at each level, stored at index level minus one,
            ' and has lev_max+1 slots.
            Const lev_max As Integer = 50 ''단계

            Dim saveLevel As String() = New String(lev_max) {}
            ' n단계 is the level of the previous row, -1 before the first row. node_upper is the
            ' parent for rows at that level and is recomputed only when the level changes.
            Dim n단계 As Integer = -1
            Dim n자료수 As Integer = 0
            Dim node As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
            Dim node_upper As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
            Dim str상위코드 As String

            Dim lev As Integer

            While dr.Read()
                n자료수 = n자료수 + 1
                lev = CInt(checknull(dr.Item("상품분류단계"), "N"))
                ' For the first row, its level becomes the current one; since node_upper is still
                ' Nothing, the row goes to the root whatever its level.
                If n단계 = -1 Then
                    n단계 = lev
                    saveLevel(lev - 1) = checknull(dr.Item("상품분류코드"), "S")
                End If

                With tree상품분류
                    If lev >= 1 Then    ''1단계 이상
                        saveLevel(lev - 1) = checknull(dr.Item("상품분류코드"), "S")
                    End If
                    ' Example with empty parent codes and rows A(1), A01(2), A02(2), B(1): A is
                    ' first and goes to the root. A01 changes the level, falls back to
                    ' saveLevel(0) = "A" and goes under A. A02 keeps node_upper A. B changes the
                    ' level back to 1 and goes to the root.
                    If lev <> n단계 Then
                        str상위코드 = checknull(dr.Item("상품분류상위코드"), "S")
                        ' Without a stored parent code, a deeper row falls back to the last code
                        ' seen one level up. A level-1 row keeps the empty code, and when
                        ' GetNodeByKey finds no node for it, the row is added at the root.
                        If str상위코드 = "" AndAlso lev <> 1 Then
                            str상위코드 = saveLevel(lev - 2)
                        End If
                        node_upper = .GetNodeByKey(str상위코드)

                        n단계 = lev
                    End If

                    ' After the block above, lev always equals n단계, so every row gets a node.
                    If lev = n단계 Then    ''같은 단계, 1단계 
                        If node_upper Is Nothing Then
                            node = .Nodes.Add(checknull(dr.Item("상품분류코드"), "S"), checknull(dr.Item("상품분류명"), "S"))
                        Else
                            node = node_upper.Nodes.Add(checknull(dr.Item("상품분류코드"), "S"), checknull(dr.Item("상품분류명"), "S"))
                        End If
                        node.LeftImages.Clear()

                        ' Every node takes the first image of imagelist1, so the list needs at
                        ' least one image.
                        node.LeftImages.Add(imagelist1.Images(0))

                        node.Override.NodeStyle = Infragistics.Win.UltraWinTree.NodeStyle.Standard
                        Dim n레벨수 As Integer = CInt(checknull(dr.Item("level_cnt"), "N"))
                        If n레벨수 > 0 Then
                            node.CheckedState = CheckState.Checked
                        Else
                            node.CheckedState = CheckState.Unchecked
                        End If
                    End If
                End With
            End While
            dr.Close()
            결과_자료개수 = n자료수
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function


    ''
    '' 읽기
    ''
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        ' Fills the active sheet with the grade rows of 조건_상품분류코드: one sheet row per table row,
        ' one column per COL_LIST member, ordered by the grade table's 조회순서. Rows are first
        ' buffered in a DataTable through an OdbcDataAdapter. Sets 결과_자료개수 to the row count and
        ' returns True; returns False with an empty sheet when g_canDoQuery refuses.
        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Dim dataAdapt As New System.Data.Odbc.OdbcDataAdapter
        Dim row As System.Data.DataRow
        Dim table As New System.Data.DataTable

        loadSpread = False
        Dim n필드 As Integer
        Dim n행 As Integer

        Dim strSQL_WHERE As String
        Dim strSQL As String

        Dim strCHECK As String
        Dim dtTemp As Date
        Try
            결과_자료개수 = 0
            ' The sheet is emptied before the gate, so a refused query still leaves it empty.
            spread.ActiveSheet.RowCount = 0
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If

            Call setodbcCmd(cmd, dr)
            cmd.Parameters.Clear()
            ' strSQL_WHERE starts empty, so the category condition is always present and always
            ' first. Its parameter therefore precedes the optional 사용여부 one, matching the ? order.
            strSQL_WHERE = ""
            If strSQL_WHERE <> "" Then strSQL_WHERE = strSQL_WHERE & " AND "
            strSQL_WHERE = strSQL_WHERE & " A.상품분류코드=?"
            Call addParam(cmd, 조건_상품분류코드)
            If 조건_사용여부 <> "" Then
                If strSQL_WHERE <> "" Then strSQL_WHERE = strSQL_WHERE & " AND "
                strSQL_WHERE = strSQL_WHERE & " A.사용여부=?"
                Call addParam(cmd, 조건_사용여부)
            End If

            strSQL = "SELECT A.*, B.가격등급명 FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급 & " A"
            strSQL = strSQL & " LEFT JOIN " & cls상품가격등급.TBLNAME_상품가격등급 & " B ON A.가격등급코드=B.가격등급코드"
            strSQL = strSQL & " WHERE " & strSQL_WHERE
            ' 조회순서 comes from the left-joined grade table, so a row whose grade code is missing
            ' there has a null sort key.
            strSQL = strSQL & " ORDER BY A.상품분류코드, B.조회순서"

            cmd.CommandText = strSQL

            dataAdapt.SelectCommand = cmd


            Call table.Clear()
            dataAdapt.Fill(table)

            Dim str_Formula_or_Value As String = ""
            Dim n자료개수 As Integer
            n자료개수 = table.Rows.Count
            결과_자료개수 = n자료개수
            ' n행상태 is the sheet row being written. Because the sheet was cleared, it tracks n행,
            ' and one sheet row is added per record.
            Dim n행상태 As Integer = 0
            For n행 = 0 To n자료개수 - 1
                row = table.Rows(n행)
                With spread.ActiveSheet
                    If n행상태 >= .RowCount Then
                        Call .AddRows(n행상태, 1)
                    End If
                End With
                For n필드 = 0 To COL_LIST.COUNT - 1
                    strCHECK = ""

                    str_Formula_or_Value = "C"
                    Select Case n필드
                        ' In the flag columns, "1" becomes True and any other value False; these
                        ' cells are written with SetFormula instead of SetValue.
                        Case COL_LIST.사용여부,
                            COL_LIST.품목표시여부,
                            COL_LIST.재고표시여부,
                            COL_LIST.매입가격표시여부,
                            COL_LIST.가격표시여부,
                            COL_LIST.가격변동표시여부
                            strCHECK = checknull(row.Item(strFieldList(n필드)), "S")
                            str_Formula_or_Value = "B"
                            If strCHECK = "1" Then
                                strCHECK = "True"
                            Else
                                strCHECK = "False"
                            End If

                        Case COL_LIST.기준항목
                            strCHECK = checknull(row.Item(strFieldList(n필드)), "S")
                            strCHECK = cls상품가격등급기준항목.get기준항목명칭(strCHECK)

                        ' 비율 goes through round_internal with 1, and 금액 through round_internal_단가,
                        ' before display.
                        Case COL_LIST.비율
                            strCHECK = CStr(round_internal(CDbl(checknull(row.Item("비율"), "D")), 1))

                        Case COL_LIST.금액
                            strCHECK = CStr(round_internal_단가(CDbl(checknull(row.Item("금액"), "D"))))

                        ' Year-1 dates, the sentinel set by initData, are shown blank; other dates
                        ' are reformatted with getStrDateFull. Example: a stored 0001-01-01
                        ' 00:00:00 shows as an empty cell.
                        Case COL_LIST.등록일시,
                            COL_LIST.수정일시
                            strCHECK = checknull(row.Item(strFieldList(n필드)), "S")
                            If strCHECK <> "" Then
                                dtTemp = Date.Parse(strCHECK)
                                If dtTemp.Year = 1 Then
                                    strCHECK = ""
                                Else
                                    strCHECK = getStrDateFull(dtTemp, True)
                                End If
                            End If
                        ' The remaining columns, including 가격등급명 from the join and ID, are read by
                        ' their strFieldList name and shown as text.
                        Case Else
                            If strFieldList(n필드) <> "" Then
                                strCHECK = checknull(row.Item(strFieldList(n필드)), "S")
                            End If
                    End Select
                    With spread.ActiveSheet
                        Select Case str_Formula_or_Value
                            Case "B" ''수식
                                Call .SetFormula(n행상태, n필드, strCHECK)
                            Case Else    ''문자열
                                Call .SetValue(n행상태, n필드, strCHECK)
                        End Select
                    End With
                Next n필드
                n행상태 = n행상태 + 1
            Next n행
            ' Drops the buffered rows once they are copied to the sheet.
            Call table.Clear()
            loadSpread = True
        Catch ex As Exception
            loadSpread = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Writes only 품목표시여부 of the row with this ID and leaves 수정일시 and 수정자 unchanged. With ID 0 it
    ''' exits after beginTrans, so the block after End Try rolls back and False is returned.
    ''' </summary>
    Public Function update품목표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        update품목표시여부 = False

        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If

            Call setodbcCmd(cmd, dr)
            If ID = 0 Then
                Exit Try
            End If
            Dim strSQL As String = ""
            strSQL = "UPDATE " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " SET 품목표시여부=?"
            strSQL = strSQL & " WHERE ID=" & CStr(ID)
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, 품목표시여부)
            cmd.ExecuteNonQuery()

            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            update품목표시여부 = True
        Catch ex As Exception
            update품목표시여부 = False
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function

    ''' <summary>
    ''' Same pattern for 재고표시여부: one parameterized column in the row chosen by ID, and ID 0 rolls
    ''' back and returns False.
    ''' </summary>
    Public Function update재고표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        update재고표시여부 = False

        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If

            Call setodbcCmd(cmd, dr)
            If ID = 0 Then
                Exit Try
            End If
            Dim strSQL As String = ""
            strSQL = "UPDATE " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " SET 재고표시여부=?"
            strSQL = strSQL & " WHERE ID=" & CStr(ID)
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, 재고표시여부)
            cmd.ExecuteNonQuery()

            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            update재고표시여부 = True
        Catch ex As Exception
            update재고표시여부 = False
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function

    ''' <summary>
    ''' Same pattern for 매입가격표시여부; no audit columns are touched, and ID 0 rolls back and returns
    ''' False.
    ''' </summary>
    Public Function update매입가격표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        update매입가격표시여부 = False

        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If

            Call setodbcCmd(cmd, dr)
            If ID = 0 Then
                Exit Try
            End If
            Dim strSQL As String = ""
            strSQL = "UPDATE " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " SET 매입가격표시여부=?"
            strSQL = strSQL & " WHERE ID=" & CStr(ID)
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, 매입가격표시여부)
            cmd.ExecuteNonQuery()

            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            update매입가격표시여부 = True
        Catch ex As Exception
            update매입가격표시여부 = False
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function

    ''' <summary>
    ''' Same pattern for 가격표시여부; the row must already have an ID, set by read레코드 or write레코드.
    ''' </summary>
    Public Function update가격표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        update가격표시여부 = False

        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If

            Call setodbcCmd(cmd, dr)
            If ID = 0 Then
                Exit Try
            End If
            Dim strSQL As String = ""
            strSQL = "UPDATE " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " SET 가격표시여부=?"
            strSQL = strSQL & " WHERE ID=" & CStr(ID)
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, 가격표시여부)
            cmd.ExecuteNonQuery()

            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            update가격표시여부 = True
        Catch ex As Exception
            update가격표시여부 = False
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function


    ''' <summary>
    ''' Same pattern for 가격변동표시여부; with bUseTrans False the caller's transaction handling applies
    ''' and nothing is committed here.
    ''' </summary>
    Public Function update가격변동표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        update가격변동표시여부 = False

        Dim bTrans_started As Boolean = False

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim dr As System.Data.Odbc.OdbcDataReader
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            If bUseTrans = True Then
                Call beginTrans()
                bTrans_started = True
            End If

            Call setodbcCmd(cmd, dr)
            If ID = 0 Then
                Exit Try
            End If
            Dim strSQL As String = ""
            strSQL = "UPDATE " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strSQL = strSQL & " SET 가격변동표시여부=?"
            strSQL = strSQL & " WHERE ID=" & CStr(ID)
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            Call addParam(cmd, 가격변동표시여부)
            cmd.ExecuteNonQuery()

            If bTrans_started = True Then
                Call commitTrans()
                bTrans_started = False
            End If
            update가격변동표시여부 = True
        Catch ex As Exception
            update가격변동표시여부 = False
            Call resetodbcCmd(cmd, dr)
            If bTrans_started = True Then
                Call rollbackTrans()
                bTrans_started = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If bTrans_started = True Then
            Call rollbackTrans()
            bTrans_started = False
        End If
    End Function

    Private Shared Sub addParam(ByVal cmd As System.Data.Odbc.OdbcCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), If(value, ""))
    End Sub

End Class
