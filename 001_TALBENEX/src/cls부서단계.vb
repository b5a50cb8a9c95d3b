''' <summary>
''' Holds one department level row (site code, level number, code length, name, discard flag) and
''' provides routines that create the 부서단계 table, seed it, read it and write it through ODBC. Every
''' query filters by g_작업환경.사업장코드, so reads and writes are scoped to the current site rather than to
''' the object's own 사업장코드 field. Each routine gets its command and reader from setodbcCmd and
''' releases them with resetodbcCmd before returning. load부서단계 seeds the three default levels
''' through writeDefault부서단계 when the site has no active levels. write부서단계레코드 copies the generated
''' ID back into the object after an insert.
''' </summary>
Public Class cls부서단계
    ''' <summary>
    ''' Screen id passed to disErrMsg when an instance method reports an error; set once by the
    ''' constructor.
    ''' </summary>
    Dim scrid As String = ""
    Public ID As Long
    Public 사업장코드 As String
    Public 부서단계 As Integer
    Public 부서코드길이 As Integer
    Public 부서단계명 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' Column order here must match the VALUES list built in write부서단계레코드: site parameter, level,
    ''' name parameter, code length, then the literal 'N'.
    ''' </summary>
    Public Const 부서단계레코드필드 As String = "사업장코드,부서단계,부서단계명,부서코드길이,폐기여부"
    Public Shared TBLNAME_부서단계 As String = "부서단계"

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' ID stays 0 until write부서단계레코드 inserts the row and reads the generated value back.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .사업장코드 = ""
            .부서단계 = 0
        End With
    End Sub

    Public Sub initData()
        With Me
            .부서코드길이 = 0
            .부서단계명 = ""
            ' N matches the column default, so a fresh object counts as an active level for the
            ' queries below.
            .폐기여부 = "N"
        End With
    End Sub

    ''' <summary>
    ''' Returns False without touching the database when g_canDoQuery refuses the screen id.
    ''' </summary>
    Public Shared Function create부서단계(ByVal scr_id As String) As Boolean
        create부서단계 = True

        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            If Not g_canDoQuery(scr_id) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(cmd, dr)
            Dim strSql As String
            ' 부서단계테이블이 존재하지않으면 작성
            strSql = "CREATE TABLE " & TBLNAME_부서단계 & "("
            ' The auto-numbering syntax differs by database: AUTO_INCREMENT for MYSQL,
            ' IDENTITY(1,1) for any other DB종류.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID                 INTEGER         NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID                 INTEGER         IDENTITY(1,1) NOT NULL,"
            End If
            strSql = strSql & "사업장코드             VARCHAR(20)     NOT NULL DEFAULT 'A0001',"
            strSql = strSql & "부서단계               INTEGER         NOT NULL DEFAULT 0,"
            strSql = strSql & "부서코드길이           INTEGER         DEFAULT 0,"
            strSql = strSql & "부서단계명             VARCHAR(128),"
            strSql = strSql & "폐기여부               VARCHAR(1)      DEFAULT 'N',"
            ' Rows are identified by site plus level, so each site can hold each level number
            ' once; ID is a separate unique surrogate.
            strSql = strSql & "CONSTRAINT 부서단계_PK PRIMARY KEY (사업장코드, 부서단계),"
            strSql = strSql & "CONSTRAINT 부서단계_U1 UNIQUE (ID)"
            strSql = strSql & ")" & g_strCHARSET

            cmd.CommandText = strSql
            ' Any failure here, including the error raised when the table already exists, lands in
            ' the empty Catch, so the function still returns True.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Sums the code lengths of all active levels below n부서단계 for the current site. With the
    ''' defaults (levels 1 to 3, length 3 each), n부서단계 = 3 gives 3 + 3 = 6, and n부서단계 = 1 gives 0
    ''' because no row matches. Returns 0 after reporting any error.
    ''' </summary>
    Public Function getParentLength부서단계(ByVal n부서단계 As Integer) As Integer
        getParentLength부서단계 = 0
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSql As String = ""

        Try
            setodbcCmd(cmd, dr)
            strSql = "select * from " & TBLNAME_부서단계
            strSql = strSql & " where 사업장코드=?"
            strSql = strSql & " and 부서단계 < " & CStr(n부서단계)
            strSql = strSql & " and 폐기여부='N'"

            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                Do Until dr.Read = False
                    getParentLength부서단계 = getParentLength부서단계 + CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서코드길이")), "N"))
                Loop
            End If
            dr.Close()
            cmd.Dispose()
        Catch ex As Exception
            getParentLength부서단계 = 0
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Deletes the row for the current site and the given level; the row is removed, and 폐기여부 is
    ''' not changed. Returns False only when the command throws.
    ''' </summary>
    Public Function update부서단계폐기(ByVal str부서단계 As String) As Boolean
        update부서단계폐기 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSql As String = ""

        Try
            setodbcCmd(cmd, dr)
            strSql = "DELETE FROM " & TBLNAME_부서단계
            strSql = strSql & " where 사업장코드=?"
            strSql = strSql & " and 부서단계=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
            cmd.Parameters.AddWithValue("부서단계", str부서단계)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            update부서단계폐기 = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Inserts or updates the row keyed by the current site and 부서단계.부서단계. An existing row is
    ''' updated unless strMethod is 추가, which instead shows a message and returns False. A missing
    ''' row is inserted whatever strMethod says. Errors are rethrown as a new Exception carrying the
    ''' original text.
    ''' </summary>
    Public Function write부서단계레코드(ByRef 부서단계 As cls부서단계, ByVal strMethod As String) As Boolean
        write부서단계레코드 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim b신규 As Boolean

        Try
            ' 데이터 무결성 검사
            ' 인덱스 중복체크
            setodbcCmd(cmd, dr)

            cmd.CommandText = "select * from " & TBLNAME_부서단계 & _
                             " where 사업장코드=?" & _
                             " and 부서단계=" & CStr(부서단계.부서단계)
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
            dr = cmd.ExecuteReader
            b신규 = True
            ' This existence check decides between the INSERT and the UPDATE below.
            If dr.HasRows Then b신규 = False
            dr.Close()

            If strMethod = "추가" And Not b신규 Then
                MsgBox("추가할 자료가 이미 존재합니다" & vbCrLf & "부서단계를 확인하여 주십시오", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                write부서단계레코드 = False
                ' Jumps past the Catch to the shared cleanup at Function_Exit.
                GoTo Function_Exit
            End If

            If b신규 Then
                ' New rows always start with 폐기여부 'N'. The name is passed as a parameter, while
                ' the numbers are concatenated into the text.
                cmd.CommandText = "insert into " & TBLNAME_부서단계 & " (" & 부서단계레코드필드 & ")" & _
                                    "  values(" & _
                                    "?" & _
                                    "," & CStr(부서단계.부서단계) & _
                                    ",?" & _
                                    "," & CStr(부서단계.부서코드길이) & _
                                    ",'" & "N" & "'" & _
                                    ")"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
                cmd.Parameters.AddWithValue("부서단계명", If(부서단계.부서단계명, ""))
            Else
                cmd.CommandText = "update " & TBLNAME_부서단계 & _
                                    " set 부서단계명=?" & _
                                    ",부서코드길이=" & CStr(부서단계.부서코드길이) & _
                                    " where 사업장코드=?" & _
                                    " and 부서단계=" & CStr(부서단계.부서단계)
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("부서단계명", If(부서단계.부서단계명, ""))
                cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
            End If
            cmd.ExecuteNonQuery()

            If b신규 Then
                ' INSERT이면
                ' ID필드값 부여
                cmd.CommandText = "select ID from " & TBLNAME_부서단계 & _
                             " where 사업장코드=?" & _
                             " and 부서단계=" & CStr(부서단계.부서단계)
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    부서단계.ID = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"))
                End If
                dr.Close()
            End If
            cmd.Dispose()
        Catch ex As Exception
            write부서단계레코드 = False
            ' Cleanup runs here because Throw leaves the function before Function_Exit is reached.
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
Function_Exit:
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Inserts three levels for the current site: 대분류, 중분류 and 소분류 as levels 1, 2 and 3, each with
    ''' code length 3. The loop runs for n = 0, 1 and 2 and stops once n exceeds n부서 - 1 = 2. If an
    ''' insert fails, for example because the site already has that level under the primary key, the
    ''' remaining inserts are skipped and False is returned.
    ''' </summary>
    Public Shared Function writeDefault부서단계(ByVal scrid As String) As Boolean
        Const n부서 As Integer = 3
        Dim n부서단계() As String = {"1", "2", "3"}
        Dim n부서코드길이() As String = {"3", "3", "3"}
        Dim str부서단계ID() As String = {"대분류", "중분류", "소분류"}
        writeDefault부서단계 = True

        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            setodbcCmd(cmd, dr)
            Dim strField As String = "insert into " & TBLNAME_부서단계 & _
                                        "(사업장코드,부서단계,부서코드길이,부서단계명)" & _
                                        " values"
            Dim n As Integer = 0
            Do
                cmd.CommandText = strField & _
                                    "(" & _
                                    "?" & _
                                    "," & n부서단계(n) & _
                                    "," & n부서코드길이(n) & _
                                    ",'" & str부서단계ID(n) & "'" & _
                                    ")"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
                cmd.ExecuteNonQuery()
                n = n + 1
            Loop Until n > n부서 - 1
            cmd.Dispose()
        Catch ex As Exception
            writeDefault부서단계 = False
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Fills the combo box with one item per active level in level order, formatted as name=level,
    ''' for example 대분류=1.
    ''' </summary>
    Public Function load부서단계(ByRef cb As ComboBox) As Boolean
        load부서단계 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            cb.Items.Clear()

            Dim str부서단계순번 As String = ""
            Dim str부서단계명 As String = ""

            Dim strSql As String = "select * from " & TBLNAME_부서단계 & _
                    " where 사업장코드=?" & _
                    " and 폐기여부='N'" & _
                    " order by 부서단계"

            setodbcCmd(cmd, dr)
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
            dr = cmd.ExecuteReader
            ' An empty result triggers seeding with the defaults and a second, identical query, so
            ' a site with no active levels gets the three default ones listed. The result of the
            ' seeding call is not checked.
            If dr.HasRows = False Then
                dr.Close()
                Call writeDefault부서단계(scrid)
                cmd.CommandText = strSql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
                dr = cmd.ExecuteReader
            End If
            If dr.HasRows Then
                Do Until dr.Read = False
                    str부서단계명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서단계명")), "S")
                    str부서단계순번 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서단계")), "N")
                    cb.Items.Add(str부서단계명 & "=" & str부서단계순번)
                Loop
            End If
            dr.Close()
            cmd.Dispose()
        Catch ex As Exception
            load부서단계 = False
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

        resetodbcCmd(cmd, dr)
    End Function


    ''' <summary>
    ''' Shows rows whose 폐기여부 is Y when b폐기여부 is True, otherwise rows whose 폐기여부 is N, never both.
    ''' strFieldArray(i) names the column for grid column i, so it must hold at least col_count
    ''' valid column names.
    ''' </summary>
    Public Shared Function loadSpread부서단계(ByRef spread부서단계 As FarPoint.Win.Spread.FpSpread, _
                                        ByRef strFieldArray() As String, _
                                        ByVal col_count As Integer, _
                                        Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread부서단계 = True
        Dim str폐기여부 As String = "N"
        If b폐기여부 Then str폐기여부 = "Y"

        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            spread부서단계.ActiveSheet.RowCount = 0
            setodbcCmd(cmd, dr)
            Dim strSql As String = "select * from " & TBLNAME_부서단계
            strSql = strSql & " where 사업장코드=?"
            strSql = strSql & " and 폐기여부='" & str폐기여부 & "'"
            strSql = strSql & " order by 부서단계"

            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
            dr = cmd.ExecuteReader
            Dim n As Integer
            Dim n_i As Integer
            If dr.HasRows Then
                n = 0
                Do Until dr.Read = False
                    ' Each record adds a grid row at index n, and that row's cells 0 to col_count
                    ' - 1 are filled as text.
                    spread부서단계.ActiveSheet.Rows.Add(n, 1)
                    For n_i = 0 To col_count - 1
                        Dim strBuf As String
                        strBuf = cls공통.checknull(dr.GetValue(dr.GetOrdinal(strFieldArray(n_i))), "S")
                        spread부서단계.ActiveSheet.Cells(n, n_i).Text = strBuf
                    Next
                    n = n + 1
                Loop
            End If
            dr.Close()
            cmd.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            loadSpread부서단계 = False
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Returns the highest active level of the current site through n최종단계, which is set to 0 before
    ''' the query runs.
    ''' </summary>
    Public Shared Function get최종부서단계(ByRef n최종단계 As Integer) As Boolean
        get최종부서단계 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            n최종단계 = 0

            setodbcCmd(cmd, dr)
            Dim strSql As String

            strSql = "SELECT MAX(부서단계) AS 최종단계 FROM " & TBLNAME_부서단계
            strSql = strSql & " WHERE 사업장코드=? and 폐기여부='N'"

            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", g_작업환경.사업장코드)
            dr = cmd.ExecuteReader

            ' MAX yields a single row even when no level matches, and its NULL value is then
            ' passed through checknull.
            If dr.HasRows Then
                dr.Read()
                n최종단계 = CInt(cls공통.checknull(dr("최종단계"), "N"))
            End If
            dr.Close()

            get최종부서단계 = True
        Catch ex As Exception
            get최종부서단계 = False
            resetodbcCmd(cmd, dr)
            ' Errors are rethrown after cleanup, so callers must handle them; n최종단계 stays 0 if the
            ' failure happened before the value was read.
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, dr)
    End Function

End Class
