''' <summary>
''' Maps one row of the 종합쇼핑몰상점 table onto public fields and moves it between those fields and the
''' database over ODBC, with 상점명 as the key that every single-row read and update filters on.
''' createDB테이블 builds the table for MYSQL or the other dialect, write레코드 inserts or updates the
''' current fields, and read레코드 and get사용상점 fill the fields from a row. Each update method rewrites
''' one or two columns of the row named by 상점명. loadSpread fills a grid from rows matching 검색조건_검색어
''' and records the count in 검색결과_n자료개수, while load목록 fills a combo box with names whose 사용여부 is
''' 'Y'. Every query binds its ? placeholders by position through setParams, so the value order in
''' each call must match the placeholder order in its SQL text.
''' </summary>
Public Class cls종합쇼핑몰상점
    ''' <summary>
    ''' Screen identifier passed to g_canDoQuery and to disErrMsg when an error is reported.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "종합쇼핑몰상점"

    ' 테이블 필드변수 정의
    Public ID As Int32
    Public 상점명 As String
    Public 아이디 As String
    Public 암호 As String
    Public 상점URL As String
    Public 매출자료URL As String
    Public 상품목록URL As String
    ''' <summary>
    ''' Sizes handed to EStr in validate레코드; each value equals the width declared for that column in
    ''' createDB테이블, for example 32 for varchar(32) and 1 for the CHAR(1) 사용여부.
    ''' </summary>
    Public Enum FLD_LEN
        상점명 = 32
        아이디 = 32
        암호 = 32
        상점URL = 255
        매출자료URL = 255
        상품목록URL = 255
        등록자 = 32
        수정자 = 32
        사용여부 = 1
    End Enum

    ''' <summary>
    ''' Both timestamp pairs are filled by write레코드 just before its INSERT or UPDATE, so values a
    ''' caller sets here are overwritten.
    ''' </summary>
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String
    Public 사용여부 As String

    ' spread 필드번호 정의
    Public Enum COL_LIST
        사용여부
        상점명
        아이디
        암호
        상점URL
        매출자료URL
        상품목록URL
        수정여부
        ''' <summary>
        ''' Not a grid column but the column total: with eight members before it, COUNT is 8, which
        ''' loadSpread uses as its loop bound.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Indexed by COL_LIST values, so each entry must stay at the same position as its enum member;
    ''' an entry names the DataTable column read for that grid column, and the empty one for 수정여부
    ''' leaves that cell blank.
    ''' </summary>
    Public strFieldList() As String = {"사용여부", "상점명", "아이디", "암호", _
                                       "상점URL", "매출자료URL", "상품목록URL", ""}

    ''' <summary>
    ''' Search term read by loadSpread; when empty, no WHERE clause is built and every row is
    ''' listed.
    ''' </summary>
    Public 검색조건_검색어 As String
    ''' <summary>
    ''' Set to the number of rows loaded by loadSpread, and left at 0 if the load fails after its
    ''' reset.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Clears the record fields, the search term and the result count, so a new instance starts
    ''' from the same defaults initData gives.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initData()

        ' 선택항목 비우기    
        Call init검색조건()
        Call init검색결과()
    End Sub


    ''' <summary>
    ''' Empty dates become 0001-01-01, the same value read레코드 uses for a null date column, so an
    ''' unset date looks identical whether freshly initialised or loaded.
    ''' </summary>
    Public Sub initData()
        ID = 0
        상점명 = ""
        아이디 = ""
        암호 = ""
        상점URL = ""
        매출자료URL = ""
        상품목록URL = ""
        등록일시 = DateTime.Parse("0001-01-01")
        등록자 = ""
        수정일시 = DateTime.Parse("0001-01-01")
        수정자 = ""
        사용여부 = ""
    End Sub

    Public Sub init검색조건()
        검색조건_검색어 = ""
    End Sub

    Public Sub init검색결과()
        검색결과_n자료개수 = 0
    End Sub

    Public Shared TBLNAME_종합쇼핑몰상점 As String = "종합쇼핑몰상점"
    ''' <summary>
    ''' Shared so it can run before any record exists. The result is True except when g_canDoQuery
    ''' refuses; any exception from building or executing CREATE TABLE is discarded by the empty
    ''' Catch, so True does not show that the table was created.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim rtn As Boolean = True
        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        Try
            ' 쿼리 가능 점검
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            Call setodbcCmd(Cmd, D)

            Dim sql As String
            sql = "CREATE TABLE " & TBLNAME_종합쇼핑몰상점
            sql = sql & "("

            ' Only the ID column differs between dialects: AUTO_INCREMENT for MYSQL, IDENTITY(1,1)
            ' for anything else.
            If g_작업환경.DB종류 = "MYSQL" Then
                sql = sql & "ID              INTEGER NOT NULL AUTO_INCREMENT,"
            Else ' mssql
                sql = sql & "ID              INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sql = sql & "상점명              varchar(32) not NULL default '',"
            sql = sql & "아이디              varchar(32) not NULL default '',"
            sql = sql & "암호                varchar(32) not NULL default '',"
            sql = sql & "상점URL             varchar(255) NULL,"
            sql = sql & "매출자료URL         varchar(255) NULL,"
            sql = sql & "상품목록URL         varchar(255) NULL,"
            sql = sql & "등록일시            datetime null,"
            sql = sql & "등록자              varchar(32) null,"
            sql = sql & "수정일시            datetime null,"
            sql = sql & "수정자              varchar(32) null,"
            sql = sql & "사용여부            CHAR(1) NULL DEFAULT 'Y',"
            ' 상점명 is the primary key, which is why every single-row read and update filters on it;
            ' ID is unique and generated by the database, and no method here writes it.
            sql = sql & "constraint p1_종합쇼핑몰상점 primary key (상점명),"
            sql = sql & "constraint u1_종합쇼핑몰상점 unique (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, so it must hold table
            ' options valid for the current dialect, or nothing.
            sql = sql & ") " & g_strCHARSET
            Cmd.CommandText = sql
            Cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ''' <summary>
    ''' Passes each string field through EStr with its FLD_LEN value; write레코드 calls this first, so
    ''' the values it binds have already been through it.
    ''' </summary>
    Public Sub validate레코드()
        상점명 = EStr(상점명, FLD_LEN.상점명)
        아이디 = EStr(아이디, FLD_LEN.아이디)
        암호 = EStr(암호, FLD_LEN.암호)
        상점URL = EStr(상점URL, FLD_LEN.상점URL)
        매출자료URL = EStr(매출자료URL, FLD_LEN.매출자료URL)
        상품목록URL = EStr(상품목록URL, FLD_LEN.상품목록URL)
        등록자 = EStr(등록자, FLD_LEN.등록자)
        수정자 = EStr(수정자, FLD_LEN.수정자)
        사용여부 = EStr(사용여부, FLD_LEN.사용여부)
    End Sub

    ''' <summary>
    ''' Chooses INSERT or UPDATE by looking up 상점명 first. With str기록방법 equal to 추가 and an existing
    ''' row, it raises the duplicate message, or returns True without writing when b중복오류표시 is False.
    ''' Any other mode with an existing row updates it, and a missing row is inserted whatever the
    ''' mode.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim rtn As Boolean = False

        Dim string_sql As String

        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        ' Ends True when no row with this 상점명 exists and False when one does.
        Dim b = False
        Try
            validate레코드()
            Call setodbcCmd(Cmd, D)
            string_sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상점
            string_sql = string_sql & " WHERE 상점명=?"

            Cmd.CommandText = string_sql
            setParams(Cmd, 상점명)
            D = Cmd.ExecuteReader()
            b = True
            If D.HasRows Then
                b = False
            End If
            ' Closed here so the same Cmd can be reused for the INSERT or UPDATE below.
            D.Close()
            ' 추가인데 자료가 있는 경우
            If str기록방법 = DatabaseManager.cls기록종류.추가 And (b = False) Then
                ' 오류처리
                If b중복오류표시 Then
                    ' Thrown inside the Try, so it lands in this method's own Catch: rtn stays
                    ' False and disErrMsg displays this text.
                    Throw New Exception("상점명 [" & 상점명 & "]이 이미 존재하여" & vbCrLf & _
                                        "같은 상점을 추가할 수 없습니다")
                Else
                    rtn = True
                    ' Leaves the Try with rtn True, skipping the write and going straight to
                    ' resetodbcCmd and Return.
                    Exit Try
                End If
            End If
            ' 추가인데 자료가 없는 경우: insert
            If b Then
                ' 사용자가 임의로 입력할 수 없는 필드값들은 자동으로 시스템이 구성한다
                등록일시 = DateTime.Now
                등록자 = g_작업환경.작업자아이디

                ' 사용여부 is not bound: a new row always gets the literal 'Y', whatever the field
                ' holds.
                string_sql = "INSERT INTO " & TBLNAME_종합쇼핑몰상점
                string_sql = string_sql & "("
                string_sql = string_sql & " 상점명, 아이디, 암호"
                string_sql = string_sql & ", 상점URL, 매출자료URL, 상품목록URL"
                string_sql = string_sql & ", 등록일시, 등록자, 사용여부"
                string_sql = string_sql & ")"

                string_sql = string_sql & " VALUES ("
                string_sql = string_sql & " ?"
                string_sql = string_sql & ",?"
                string_sql = string_sql & ",?"

                string_sql = string_sql & ",?"
                string_sql = string_sql & ",?"
                string_sql = string_sql & ",?"

                ' The timestamp goes into the SQL text rather than a parameter: format "u" gives
                ' yyyy-MM-dd HH:mm:ss followed by Z, and removing the Z leaves a plain date-time
                ' wrapped in DATE_QT on both sides.
                string_sql = string_sql & "," & DATE_QT & 등록일시.ToString("u").Replace("Z", "") & DATE_QT
                string_sql = string_sql & ",?"
                string_sql = string_sql & ", 'Y'"

                string_sql = string_sql & ")"
                ' Seven values for the seven ? marks above, in column order; setParams first
                ' clears the 상점명 parameter left from the SELECT.
                setParams(Cmd, 상점명, 아이디, 암호, 상점URL, 매출자료URL, 상품목록URL, 등록자)
            Else
                수정일시 = DateTime.Now
                수정자 = g_작업환경.작업자아이디

                ' 상점명, 등록일시, 등록자 and 사용여부 are not written; only the editable columns and the 수정
                ' pair change.
                string_sql = "UPDATE " & TBLNAME_종합쇼핑몰상점
                string_sql = string_sql & " SET"
                string_sql = string_sql & " 아이디=?"
                string_sql = string_sql & ",암호=?"
                string_sql = string_sql & ",상점URL=?"
                string_sql = string_sql & ",매출자료URL=?"
                string_sql = string_sql & ",상품목록URL=?"
                string_sql = string_sql & "," & "수정일시=" & DATE_QT & 수정일시.ToString("u").Replace("Z", "") & DATE_QT
                string_sql = string_sql & ",수정자=?"
                string_sql = string_sql & " WHERE 상점명=?"
                ' 상점명 comes last because its ? sits in the WHERE clause, after the six SET
                ' placeholders.
                setParams(Cmd, 아이디, 암호, 상점URL, 매출자료URL, 상품목록URL, 수정자, 상점명)
            End If

            Cmd.CommandText = string_sql
            Cmd.ExecuteNonQuery()

            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            ' On failure resetodbcCmd runs here and again after End Try, so it is called twice for
            ' the same objects on this path.
            Call resetodbcCmd(Cmd, D)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ' spread로 검색결과를 load
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread _
                               , Optional ByRef StatusBar2 As StatusBar = Nothing) As Boolean
        Dim rtn As Boolean = False
        Dim da As New Odbc.OdbcDataAdapter
        Dim myPB As ProgressBar
        Dim B_PROGRESS_SHOW As Boolean
        Dim Cmd As Odbc.OdbcCommand
        Dim DR As Odbc.OdbcDataReader
        Dim DT As New DataTable
        Dim R As DataRow
        Dim i_row As Integer

        ' The progress bar exists only when a StatusBar is passed; every later use of myPB is
        ' guarded by this same flag.
        B_PROGRESS_SHOW = False
        If (Not StatusBar2 Is Nothing) Then
            B_PROGRESS_SHOW = True
        End If
        If B_PROGRESS_SHOW = True Then
            myPB = newProgressBar(Nothing)
            myPB.Parent = StatusBar2
            myPB.Visible = True
        End If

        Try
            Dim col_value As String
            Dim j As Integer
            Dim n_colcount As Integer
            Dim m As Integer

            With spread.ActiveSheet
                ' Clearing rows first means a failed query leaves the grid empty rather than
                ' showing the previous results.
                .RowCount = 0
            End With

            검색결과_n자료개수 = 0

            Call setodbcCmd(Cmd, DR)
            ' Called with no values to empty any parameters left on the command; without a search
            ' term the query has no ? and must bind nothing.
            setParams(Cmd)
            Dim sql, t_sql, sql_where As String
            '------------------------------------------------------------ 1. 테이블에서 조건에 맞는
            ' 레코드를 읽는다
            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상점

            sql_where = ""
            If Not (검색조건_검색어 = "") Then
                col_value = 검색조건_검색어

                If (sql_where <> "") Then sql_where = sql_where & " AND "
                sql_where = sql_where & "(상점명 like ?" & _
                                        " OR 아이디 LIKE ?" & _
                            ")"
                ' One value per ?, both wrapped in % so the term matches anywhere: a term of abc
                ' binds %abc% to both 상점명 and 아이디.
                setParams(Cmd, "%" & col_value & "%", "%" & col_value & "%")
            End If

            ' where 절을 완성하여 수행문에 추가
            If Not (sql_where = "") Then
                sql = sql & " WHERE " & sql_where
            End If

            t_sql = sql
            ' from/where 절은 잘 구성되어야 한다

            sql = "SELECT A.*"
            ' The filtered SELECT becomes derived table A; the outer query selects only A.*, so it
            ' returns exactly the inner query's rows.
            sql = sql & " FROM (" & t_sql & ") A"

            Cmd.CommandText = sql
            da.SelectCommand = Cmd
            DT.Clear()
            ' The whole result is in DT before any grid cell is touched, so the loop below never
            ' talks to the database.
            da.Fill(DT)
            n_colcount = COL_LIST.COUNT

            Dim cnt_rec As Integer
            cnt_rec = DT.Rows.Count

            ' 검색된 자료수만큼 spread의 행수를 조절한다
            With spread.ActiveSheet
                ' Sized to the result up front, so the AddRows guard in the loop does not fire
                ' while grid rows and DataTable rows stay in step.
                .RowCount = cnt_rec
            End With

            i_row = 0
            Dim s_nvl As String
            For m = 0 To cnt_rec - 1
                R = DT.Rows(m)
                If B_PROGRESS_SHOW = True Then
                    ' The bar moves only when the rounded percentage is a multiple of 10: with 50
                    ' rows, m = 5 gives 10 and updates it; with 7 rows, m = 3 gives 42.86, rounded
                    ' to 43, and is skipped.
                    If (CInt(m / cnt_rec * 100) Mod 10) = 0 Then
                        myPB.Value = CInt(m / cnt_rec * 100)
                    End If
                End If
                With spread.ActiveSheet
                    If i_row >= .RowCount Then .AddRows(i_row, 1)
                    For j = 0 To n_colcount - 1
                        s_nvl = ""
                        Select Case j
                            Case COL_LIST.사용여부
                                ' The check column gets True only for Y or y; null, N or anything
                                ' else becomes False, and the text is written through SetFormula
                                ' rather than Text.
                                s_nvl = checknull(R(strFieldList(j)), "S")
                                If s_nvl.ToUpper = "Y" Then
                                    s_nvl = "True"
                                Else
                                    s_nvl = "False"
                                End If
                                .SetFormula(i_row, j, s_nvl)
                            Case Else
                                ' Entries with an empty name, here 수정여부, are not looked up in the
                                ' row, so that cell is set to an empty string.
                                If Not (strFieldList(j) = "") Then
                                    s_nvl = checknull(R(strFieldList(j)), "S")
                                End If
                                .Cells(i_row, j).Text = s_nvl
                        End Select
                    Next
                End With
                i_row = i_row + 1
            Next

            검색결과_n자료개수 = cnt_rec
            rtn = True
        Catch ex As Exception
            Call resetodbcCmd(Cmd, DR)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, DR)
        If B_PROGRESS_SHOW = True Then
            myPB.Visible = False
            StatusBar2.Refresh()
        End If

        Return rtn
    End Function

    ''' <summary>
    ''' Writes only 아이디 and 암호 for the row whose 상점명 matches the current field; there is no
    ''' existence check, so a name with no row still returns True after changing nothing.
    ''' </summary>
    Public Function update아이디및암호() As Boolean
        Dim rtn As Boolean = False

        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(Cmd, D)

            Dim sql As String
            sql = "UPDATE " & TBLNAME_종합쇼핑몰상점
            sql = sql & " SET 아이디=?"
            sql = sql & ", 암호=?"
            sql = sql & " WHERE 상점명=?"
            Cmd.CommandText = sql
            setParams(Cmd, 아이디, 암호, 상점명)
            Cmd.ExecuteNonQuery()

            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(Cmd, D)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ''' <summary>
    ''' Unlike the other update methods, the new value comes from the argument, and this object's
    ''' 사용여부 field is not changed.
    ''' </summary>
    Public Function update사용여부(ByVal str사용여부 As String) As Boolean
        Dim rtn As Boolean = False

        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(Cmd, D)

            Dim sql As String
            sql = "UPDATE " & TBLNAME_종합쇼핑몰상점
            sql = sql & " SET 사용여부=?"
            sql = sql & " WHERE 상점명=?"
            Cmd.CommandText = sql
            setParams(Cmd, str사용여부, 상점명)
            Cmd.ExecuteNonQuery()

            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(Cmd, D)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ''' <summary>
    ''' Writes the current 상점URL field to the row keyed by 상점명; True unless the statement throws,
    ''' even when no row matched.
    ''' </summary>
    Public Function update상점URL() As Boolean
        Dim rtn As Boolean = False

        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(Cmd, D)

            Dim sql As String
            sql = "UPDATE " & TBLNAME_종합쇼핑몰상점
            sql = sql & " SET 상점URL=?"
            sql = sql & " WHERE 상점명=?"
            Cmd.CommandText = sql
            setParams(Cmd, 상점URL, 상점명)
            Cmd.ExecuteNonQuery()

            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(Cmd, D)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ''' <summary>
    ''' Same pattern for the single 매출자료URL column, keyed by the current 상점명.
    ''' </summary>
    Public Function update매출자료URL() As Boolean
        Dim rtn As Boolean = False

        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(Cmd, D)

            Dim sql As String
            sql = "UPDATE " & TBLNAME_종합쇼핑몰상점
            sql = sql & " SET 매출자료URL=?"
            sql = sql & " WHERE 상점명=?"
            Cmd.CommandText = sql
            setParams(Cmd, 매출자료URL, 상점명)
            Cmd.ExecuteNonQuery()

            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(Cmd, D)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ''' <summary>
    ''' Same pattern for the single 상품목록URL column, keyed by the current 상점명.
    ''' </summary>
    Public Function update상품목록URL() As Boolean
        Dim rtn As Boolean = False

        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(Cmd, D)

            Dim sql As String
            sql = "UPDATE " & TBLNAME_종합쇼핑몰상점
            sql = sql & " SET 상품목록URL=?"
            sql = sql & " WHERE 상점명=?"
            Cmd.CommandText = sql
            setParams(Cmd, 상품목록URL, 상점명)
            Cmd.ExecuteNonQuery()

            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(Cmd, D)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ' 로드시 선택된 정보를 해당클래스 정보에 다시 셋팅해준다
    Public Function read레코드(Optional ByVal str상점명 As String = "") As Boolean
        Dim rtn As Boolean = False
        Dim Cmd As Odbc.OdbcCommand
        Dim D As Odbc.OdbcDataReader

        Try
            ' An empty argument falls back to the current 상점명, so a record just written can be
            ' reloaded without passing its name.
            If str상점명 = "" Then str상점명 = 상점명
            Call setodbcCmd(Cmd, D)
            Dim sql As String

            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상점
            sql = sql & " WHERE 상점명=?"
            Cmd.CommandText = sql
            setParams(Cmd, str상점명)
            D = Cmd.ExecuteReader()
            ' When no row matches, the fields keep their previous values and the method still
            ' returns True, so True means the query ran, not that a record was found.
            If D.HasRows Then
                D.Read()
                Me.ID = CLng(checknull(D("ID"), "L"))
                Me.상점명 = checknull(D("상점명"), "S")
                Me.아이디 = checknull(D("아이디"), "S")
                Me.암호 = checknull(D("암호"), "S")
                Me.상점URL = checknull(D("상점URL"), "S")
                Me.매출자료URL = checknull(D("매출자료URL"), "S")
                Me.상품목록URL = checknull(D("상품목록URL"), "S")
                Dim s_date As String = checknull(D("등록일시"), "S")
                ' A null date column reads as an empty string and is mapped to 0001-01-01,
                ' matching initData, because DateTime.Parse throws on an empty string.
                If s_date = "" Then s_date = "0001-01-01"
                Me.등록일시 = DateTime.Parse(s_date)
                Me.등록자 = checknull(D("등록자"), "S")
                s_date = checknull(D("수정일시"), "S")
                If s_date = "" Then s_date = "0001-01-01"
                Me.수정일시 = DateTime.Parse(s_date)
                Me.수정자 = checknull(D("수정자"), "S")
                Me.사용여부 = checknull(D("사용여부"), "S")
            End If
            D.Close()
            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(Cmd, D)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(Cmd, D)
        Return rtn
    End Function

    ''' <summary>
    ''' Loads into the fields the first row the reader returns with 사용여부 'Y'; the query has no ORDER
    ''' BY, so which row that is depends on the database, and with no such row the fields stay
    ''' unchanged while True is still returned.
    ''' </summary>
    Public Function get사용상점() As Boolean
        Dim rtn As Boolean = False
        ' 로드시 선택된 정보를 해당클래스 정보에 다시 셋팅해준다
        Dim cmd As Odbc.OdbcCommand
        Dim d As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(cmd, d)
            Dim sql As String

            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상점
            sql = sql & " WHERE 사용여부='Y'"
            cmd.CommandText = sql
            d = cmd.ExecuteReader()
            If d.HasRows Then
                d.Read()
                Me.ID = CLng(checknull(d("ID"), "L"))
                Me.상점명 = checknull(d("상점명"), "S")
                Me.아이디 = checknull(d("아이디"), "S")
                Me.암호 = checknull(d("암호"), "S")
                Me.상점URL = checknull(d("상점URL"), "S")
                Me.매출자료URL = checknull(d("매출자료URL"), "S")
                Me.상품목록URL = checknull(d("상품목록URL"), "S")
                Dim s_date As String = checknull(d("등록일시"), "S")
                If s_date = "" Then s_date = "0001-01-01"
                Me.등록일시 = DateTime.Parse(s_date)
                Me.등록자 = checknull(d("등록자"), "S")
                s_date = checknull(d("수정일시"), "S")
                If s_date = "" Then s_date = "0001-01-01"
                Me.수정일시 = DateTime.Parse(s_date)
                Me.수정자 = checknull(d("수정자"), "S")
                Me.사용여부 = checknull(d("사용여부"), "S")
            End If
            d.Close()
            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(cmd, d)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, d)
        Return rtn
    End Function

    ''' <summary>
    ''' Appends active names in 상점명 order to cb without clearing it, so calling it twice lists each
    ''' name twice. Unlike the instance methods it shows no message and hands errors back to the
    ''' caller.
    ''' </summary>
    Public Shared Function load목록(ByRef cb As ComboBox) As Boolean
        Dim rtn As Boolean = False
        Dim Cmd As Odbc.OdbcCommand
        Dim Data As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(Cmd, Data)

            Dim sql As String

            sql = "SELECT * FROM " & TBLNAME_종합쇼핑몰상점
            sql = sql & " WHERE 사용여부='Y'"
            sql = sql & " ORDER BY 상점명"
            Cmd.CommandText = sql
            Data = Cmd.ExecuteReader()
            Do Until Data.Read() = False
                cb.Items.Add(checknull(Data("상점명"), "S"))
            Loop

            Data.Close()
            rtn = True
        Catch ex As Exception
            rtn = False '<---------------------------------!!! 오류 발생시 기본값 반환하도록 설정
            Call resetodbcCmd(Cmd, Data)
            ' The new exception carries the original's ToString text as its message, not the
            ' original as an inner exception.
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(Cmd, Data)
        Return rtn
    End Function

    ' 쿼리의 ? 자리에 순서대로 값을 넣는다
    Private Shared Sub setParams(ByVal cmd As Odbc.OdbcCommand, ByVal ParamArray values() As String)
        ' Clearing first lets one command be reused across statements; each value then becomes the
        ' next positional parameter, since ODBC binds ? by order and not by the "?" name given
        ' here.
        cmd.Parameters.Clear()
        For Each value As String In values
            ' A Nothing value is bound as an empty string rather than DBNull, so nullable columns
            ' such as 상점URL receive an empty string instead of NULL.
            cmd.Parameters.AddWithValue("?", If(value, ""))
        Next
    End Sub

End Class
