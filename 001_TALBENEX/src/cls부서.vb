''' <summary>
''' Keeps 부서 rows: creates their table, reads and writes single records, generates new codes, and
''' loads lists into combo boxes and spread sheets. The rows form a tree: 부서코드 is the parent's 부서코드
''' followed by a zero-padded sequence number, and 부서단계 is the depth. getMax부서코드 builds that code
''' from the 부서단계 table's 부서코드길이, and write부서레코드 calls it when a record arrives with an empty code.
''' Every query is limited to g_작업환경.사업장코드, except load하위부서목록 and exist직원정보. Each method pairs
''' setodbcCmd with resetodbcCmd around one command object. The list loaders skip rows whose 폐기여부 is
''' not 'N', and update부서폐기 is the only method that sets it.
''' </summary>
Public Class cls부서
    Public ID As Int64
    ''' <summary>
    ''' Shared by every instance. Each constructor call overwrites it, so error messages from
    ''' getMax부서코드 carry the screen id of the most recently created instance.
    ''' </summary>
    Public Shared scrid As String
    Public Const clsName As String = "부서"

    Public 사업장코드 As String
    Public 부서코드 As String
    Public 부서명 As String
    Public 부서단계 As Integer
    Public 부서단계명 As String
    Public 부서상위코드 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' These widths match the VARCHAR sizes in create부서. check필드값 passes each field to EStr with
    ''' its width before a save.
    ''' </summary>
    Public Const LEN_사업장코드 As Integer = 20
    Public Const LEN_부서코드 As Integer = 32
    Public Const LEN_부서명 As Integer = 128
    Public Const LEN_부서상위코드 As Integer = 32
    Public Const LEN_폐기여부 As Integer = 1

    Public Shared TBLNAME_부서 As String = "부서"

    ''' <summary>
    ''' The column order must match the VALUES list in write부서레코드: three placeholders, 부서단계 inline,
    ''' a placeholder for 부서상위코드, then 폐기여부 as a literal 'N'.
    ''' </summary>
    Public Const 부서레코드필드 = "사업장코드,부서코드,부서명,부서단계,부서상위코드,폐기여부"
    Public Shared 임시분류코드 As String = "999001"
    Public Shared 임시분류명 As String = "임시분류"

    ''' <summary>
    ''' Resets the key (ID 0, empty codes), then the data, so a new record starts at 부서단계 1 with
    ''' 폐기여부 N.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Sub initKey()
        ID = 0
        사업장코드 = ""
        부서코드 = ""
    End Sub

    Sub initData()
        부서명 = ""
        부서단계 = 1
        부서단계명 = ""
        부서상위코드 = ""
        폐기여부 = CStr(cls공통.BoolType.N)
    End Sub

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses. Failures while building or running the DDL are
    ''' caught without a message, and the result stays True.
    ''' </summary>
    Public Shared Function create부서(ByVal scrid As String) As Boolean
        create부서 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            setodbcCmd(cmd, dr)

            Dim strQuery As String = "CREATE TABLE " & TBLNAME_부서 & "("

            ' MySQL and the other engine write an auto-numbered column differently. ID is only a
            ' surrogate; records are addressed by the composite key below.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID     INTEGER NOT NULL AUTO_INCREMENT,"  ' autoincrement
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"  ' autoincrement
            End If

            strQuery = strQuery & "사업장코드      VARCHAR(20)     NOT NULL DEFAULT 'A0001',"
            strQuery = strQuery & "부서코드        VARCHAR(32)     NOT NULL DEFAULT '',"

            strQuery = strQuery & "부서명          VARCHAR(128),"
            strQuery = strQuery & "부서단계        INTEGER         DEFAULT 0,"
            strQuery = strQuery & "부서상위코드    VARCHAR(32),"
            strQuery = strQuery & "폐기여부        VARCHAR(1)      DEFAULT 'N',"

            ' Uniqueness is per (사업장코드, 부서코드), so the same code may exist in different 사업장코드
            ' values. write부서레코드 relies on this key to decide between insert and update.
            strQuery = strQuery & "CONSTRAINT 부서_PK PRIMARY KEY (사업장코드,부서코드),"
            strQuery = strQuery & "CONSTRAINT 부서_U1 UNIQUE (ID)"

            strQuery = strQuery & ")" & DatabaseManager.g_strCHARSET
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        resetodbcCmd(cmd, dr)

    End Function

    ''' <summary>
    ''' Applies each column's LEN_ width to the string fields. 부서단계 and 부서단계명 are not passed
    ''' through.
    ''' </summary>
    Sub check필드값()
        Me.사업장코드 = EStr(Me.사업장코드, Me.LEN_사업장코드)
        Me.부서코드 = EStr(Me.부서코드, Me.LEN_부서코드)

        Me.부서명 = EStr(Me.부서명, Me.LEN_부서명)
        Me.부서상위코드 = EStr(Me.부서상위코드, Me.LEN_부서상위코드)
        Me.폐기여부 = EStr(Me.폐기여부, Me.LEN_폐기여부)
    End Sub
    ''' <summary>
    ''' Builds the next child code under str부서상위코드 at level n부서단계 by appending a suffix padded to
    ''' the level's 부서코드길이. It returns "" on any error, and write부서레코드 treats "" as failure.
    ''' </summary>
    Public Function getMax부서코드(ByVal str부서상위코드 As String,
                                   ByVal n부서단계 As Integer) As String
        Dim strQuery As String

        Dim int부서코드길이 As Integer = 0
        Dim j As Integer
        Dim strNum As String, strMax As String
        Dim nMax As Integer
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim ret_value As String

        Try
            ret_value = ""
            setodbcCmd(cmd, dr)
            ' The suffix length comes from the 부서단계 row for this level. A missing row throws,
            ' which makes the method return "".
            strQuery = "select * from " & cls부서단계.TBLNAME_부서단계
            strQuery = strQuery & " where 사업장코드=?"
            strQuery = strQuery & " and 부서단계 = " & n부서단계
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            dr = cmd.ExecuteReader()

            If dr.HasRows Then
                dr.Read()
                int부서코드길이 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서코드길이")), "N")
            Else
                Throw New Exception("부서단계 " & n부서단계 & "은(는) 등록되어 있지않습니다." & vbCrLf & "먼저 부서단계 정보를 등록하여주십시오.")
            End If
            dr.Close()

            ' Builds the Format mask of int부서코드길이 zeros. For example, a length of 3 gives "000".
            strNum = ""
            For j = 1 To int부서코드길이
                strNum = strNum & "0"
            Next
            dr.Close()

            ' max is a string comparison over codes at this level that begin with the parent code.
            ' With the fixed-width suffixes this code produces, the string maximum matches the
            ' numeric one.
            strQuery = "select max(부서코드) as max부서코드 from " & TBLNAME_부서 _
                      & " where 사업장코드=?" _
                      & " and 부서코드 like ?" _
                      & " and 부서단계=" & n부서단계
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            ' The parent code becomes a LIKE prefix. An empty parent matches every code at the
            ' level.
            cmd.Parameters.AddWithValue("부서코드", str부서상위코드 & "%")
            dr = cmd.ExecuteReader()

            If dr.HasRows Then
                dr.Read()
                ' Removes the parent prefix and keeps the suffix. For example, parent "01" and max
                ' "01005" give Mid from position 3, which is "005".
                strMax = Mid$(Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("max부서코드")), "S")), str부서상위코드.Length + 1)

                ' An empty suffix means the aggregate found no rows, so numbering starts at 1.
                ' CInt requires the suffix to be numeric.
                If strMax <> "" Then
                    nMax = CInt(strMax) + 1
                Else
                    nMax = 1
                End If
            Else
                nMax = 1
            End If
            dr.Close()

            ' With the example above, nMax 6 and mask "000" give "01006". With no siblings, nMax 1
            ' gives "01001".
            ret_value = str부서상위코드 & Format(nMax, strNum)
        Catch ex As Exception
            int부서코드길이 = 0
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return ret_value
    End Function

    ''' <summary>
    ''' Adds one item per row whose 폐기여부 is 'N', sorted by g_작업환경.부서정렬기준. The items are not cleared
    ''' here; load부서목록 does that. Errors show a MsgBox and return False.
    ''' </summary>
    Public Shared Function makeComboItems부서(ByRef cb As ComboBox,
                                               Optional ByVal b단계포함 As Boolean = False) As Boolean
        makeComboItems부서 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            ' The sort expression is joined into the SQL text as it stands, so it must be a valid
            ' ORDER BY list for this table.
            Dim strQuery As String = "select * from " _
                & cls부서.TBLNAME_부서 _
                & " where 사업장코드=?" _
                & " and 폐기여부='N'" _
                & " order by " & g_작업환경.부서정렬기준

            Dim n부서단계 As Integer
            Dim str부서명, str부서코드 As String
            setodbcCmd(cmd, dr)
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            dr = cmd.ExecuteReader

            If dr.HasRows = True Then
                While dr.Read
                    ' A 부서단계 of zero or below is treated as 1, so such a row is shown with no
                    ' indent.
                    n부서단계 = CType(cls공통.checknull(dr.Item("부서단계"), "N"), Integer)
                    If n부서단계 <= 0 Then
                        n부서단계 = 1
                    End If
                    str부서명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서명")), "S")
                    ' Indents three spaces per level below 1. For example, "Sales" at level 3
                    ' becomes PadLeft(5 + 6), which is six spaces followed by the name.
                    str부서명 = str부서명.PadLeft(str부서명.Length + (n부서단계 - 1) * 3)
                    str부서코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서코드")), "S")
                    ' Items have the form "name=code", with "=level" appended when requested.
                    ' Readers of the combo split on "=", so a name that contains "=" adds an extra
                    ' part.
                    If b단계포함 = True Then
                        cb.Items.Add(str부서명 & "=" & str부서코드 & "=" & n부서단계)
                    Else
                        cb.Items.Add(str부서명 & "=" & str부서코드)
                    End If
                End While
            Else
            End If

            dr.Close()

            cmd.Dispose()
        Catch ex As Exception
            makeComboItems부서 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' The return value reports only whether the query ran. bExist reports whether any row in the
    ''' 직원마스터 table has this code in 직원부서. The check is not limited to the current 사업장코드.
    ''' </summary>
    Public Function exist직원정보(ByVal scrid As String,
                                  ByVal str부서코드 As String,
                                  ByRef bExist As Boolean) As Boolean
        exist직원정보 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            bExist = False

            Dim strQuery As String
            Dim str_first As String = ""
            Dim str_last As String = ""

            setodbcCmd(cmd, dr)

            ' Restricts the query to one row because only existence matters: MySQL takes LIMIT
            ' after the WHERE, and the other engine takes TOP after SELECT.
            If g_작업환경.DB종류 = "MYSQL" Then
                str_last = " LIMIT 1"
            Else
                str_first = " TOP 1"
            End If

            strQuery = "select " & str_first & " * from " & cls직원마스터.TBLNAME_직원마스터
            strQuery = strQuery & " where 직원부서=?"
            strQuery = strQuery & str_last
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("직원부서", If(str부서코드, ""))
            dr = cmd.ExecuteReader

            If dr.HasRows = True Then
                bExist = True
            Else
            End If
            dr.Close()
        Catch ex As Exception
            exist직원정보 = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Matches the exact name within the current 사업장코드, which lets callers detect duplicate names.
    ''' Like exist직원정보, the return value means the query succeeded, and bExist carries the answer.
    ''' </summary>
    Public Function exist부서(ByVal scrid As String,
                              ByVal str부서명 As String,
                              ByRef bExist As Boolean) As Boolean
        exist부서 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            bExist = False
            Dim str_first As String = ""
            Dim str_last As String = ""

            Dim strQuery As String
            setodbcCmd(cmd, dr)

            If g_작업환경.DB종류 = "MYSQL" Then
                str_last = " LIMIT 1"
            Else
                str_first = " TOP 1"
            End If

            ' 폐기여부 is not filtered, so a retired row with the same name still sets bExist.
            strQuery = "SELECT " & str_first & " * FROM " & TBLNAME_부서 _
                & " WHERE 사업장코드=? and 부서명=?" & str_last

            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            cmd.Parameters.AddWithValue("부서명", If(str부서명, ""))
            dr = cmd.ExecuteReader

            If dr.HasRows = True Then
                bExist = True
            Else
            End If
            dr.Close()
        Catch ex As Exception
            exist부서 = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Uses the current 부서명 as a search pattern and replaces it with the first matching row's 부서명
    ''' and 부서코드. With no match, 부서명 becomes "" and 부서코드 keeps its previous value. Errors are
    ''' rethrown, not shown.
    ''' </summary>
    Public Function find부서명() As Boolean
        find부서명 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Dim strQuery As String
        Dim str_부서명 As String
        ' The pattern must be saved before 부서명 is cleared below.
        str_부서명 = 부서명

        Try
            Dim str_first As String = ""
            Dim str_last As String = ""

            부서명 = ""

            setodbcCmd(cmd, dr)

            If g_작업환경.DB종류 = "MYSQL" Then
                str_last = " LIMIT 1"
            Else
                str_first = " TOP 1"
            End If

            strQuery = "SELECT " & str_first & " * FROM " & TBLNAME_부서 _
                & " WHERE 사업장코드=? and 부서명 LIKE ?" & str_last

            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            ' Substring match: "%"s are added on both sides. The row returned is whichever the
            ' engine gives first, because there is no ORDER BY.
            cmd.Parameters.AddWithValue("부서명", "%" & str_부서명 & "%")
            dr = cmd.ExecuteReader

            If dr.HasRows = True Then
                dr.Read()
                부서명 = cls공통.checknull(dr.Item("부서명"), "S")
                부서코드 = cls공통.checknull(dr.Item("부서코드"), "S")
            Else
            End If
            dr.Close()

            find부서명 = True
        Catch ex As Exception
            find부서명 = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' ComboBox overload. It optionally clears the items, then delegates to makeComboItems부서.
    ''' </summary>
    Public Shared Function load부서목록(ByRef cb As ComboBox,
                                         Optional ByVal b초기화 As Boolean = True,
                                         Optional ByVal b단계포함 As Boolean = False) As Boolean
        If b초기화 = True Then cb.Items.Clear()

        load부서목록 = makeComboItems부서(cb, b단계포함)
    End Function

    ''' <summary>
    ''' Overload for the spread combo cell type. Rows are sorted by 부서코드 and each name is indented
    ''' by level. b분류코드포함 chooses between "name=code" and the name alone.
    ''' </summary>
    Public Shared Function load부서목록(ByRef cb As FarPoint.Win.Spread.CellType.ComboBoxCellType,
                                         Optional ByVal b분류코드포함 As Boolean = True) As Boolean
        Dim alist As New ArrayList
        load부서목록 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            ' The cell type is always cleared, so there is no option to append.
            cb.Clear()
            alist.Clear()

            Dim strQuery As String = "select * from " & TBLNAME_부서
            strQuery = strQuery & " where 사업장코드=? and 폐기여부='N'"
            strQuery = strQuery & " order by 부서코드"

            setodbcCmd(cmd, dr)
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            dr = cmd.ExecuteReader()

            If dr.HasRows Then
                Dim str부서명, str부서코드 As String
                Dim n부서단계 As Integer
                While dr.Read()
                    n부서단계 = CType(cls공통.checknull(dr.Item("부서단계"), "N"), Integer)
                    If n부서단계 <= 0 Then
                        n부서단계 = 1
                    End If
                    str부서명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서명")), "S")
                    str부서명 = str부서명.PadLeft(str부서명.Length + (n부서단계 - 1) * 3)
                    str부서코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서코드")), "S")

                    If b분류코드포함 = True Then
                        alist.Add(str부서명 & "=" & str부서코드)
                    Else
                        alist.Add(str부서명)
                    End If
                End While
            End If

            dr.Close()
        Catch ex As Exception
            load부서목록 = False
            resetodbcCmd(cmd, dr)
            disErrMsg("load부서목록()", "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        ' Runs after the Try, so on an error the rows read so far are still assigned as the item
        ' array.
        cb.Items = alist.ToArray(GetType(String))
    End Function

    ''' <summary>
    ''' Infragistics overload. Each item stores 부서코드 as its value and the indented name as its
    ''' display text, so callers read the code without splitting strings.
    ''' </summary>
    Public Shared Function load부서목록(ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor,
                                         Optional ByVal b초기화 As Boolean = True) As Boolean
        load부서목록 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            If b초기화 = True Then cb.Items.Clear()

            Dim strQuery As String = "select * from " & TBLNAME_부서
            strQuery = strQuery & " where 사업장코드=? and 폐기여부='N'"
            strQuery = strQuery & " order by 부서코드"

            setodbcCmd(cmd, dr)
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            dr = cmd.ExecuteReader()

            If dr.HasRows Then
                Dim str부서명, str부서코드 As String
                Dim n부서단계 As Integer
                While dr.Read()
                    n부서단계 = CType(cls공통.checknull(dr.Item("부서단계"), "N"), Integer)
                    If n부서단계 <= 0 Then
                        n부서단계 = 1
                    End If
                    str부서명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서명")), "S")
                    str부서명 = str부서명.PadLeft(str부서명.Length + (n부서단계 - 1) * 3)
                    str부서코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서코드")), "S")
                    cb.Items.Add(str부서코드, str부서명)
                End While
            End If

            dr.Close()
        Catch ex As Exception
            load부서목록 = False
            resetodbcCmd(cmd, dr)
            disErrMsg("load부서목록()", "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Collects every row whose code starts with str부서코드, which means descendants at any depth, as
    ''' "name=code" strings. The 사업장코드 comes from the caller instead of g_작업환경.
    ''' </summary>
    Public Shared Function load하위부서목록(ByVal str사업장코드 As String,
                                             ByVal str부서코드 As String,
                                             ByRef strList As ArrayList,
                                             Optional ByVal b초기화 As Boolean = True) As Boolean
        load하위부서목록 = True

        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            If b초기화 = True Then strList.Clear()

            Dim strQuery As String = "select * from " & TBLNAME_부서 _
                & " where 사업장코드=?" _
                & " and 부서코드 like ?" _
                & " and 폐기여부='N'" _
                & " order by 부서코드"
            setodbcCmd(cmd, dr)
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(str사업장코드, ""))
            ' Child codes are built by appending to the parent code, so a prefix match covers the
            ' whole subtree.
            cmd.Parameters.AddWithValue("부서코드", str부서코드 & "%")
            dr = cmd.ExecuteReader
            If dr.HasRows = True Then
                Dim str부서명, str2부서코드 As String
                While dr.Read
                    str부서명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서명")), "S")
                    str2부서코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부서코드")), "S")
                    ' The prefix also matches the starting code itself, so that row is skipped.
                    If str2부서코드 <> str부서코드 Then
                        strList.Add(str부서명 & "=" & str2부서코드)
                    End If
                End While
            End If
            dr.Close()
        Catch ex As Exception
            load하위부서목록 = False
            resetodbcCmd(cmd, dr)
            disErrMsg("cls부서.load하위부서목록()", "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Inserts 부서 when its key is new and updates it otherwise. It fills 부서.부서코드 when the code is
    ''' empty and sets 부서.ID after an insert. On error it returns False and rethrows the error text.
    ''' </summary>
    Public Function write부서레코드(ByRef 부서 As cls부서,
                                    ByVal strMethod As String,
                                    Optional ByVal bOnlyUpdate분류명 As Boolean = False) As Boolean
        write부서레코드 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim new_row As Boolean = True

        Dim strQuery As String
        Dim str부서코드 As String

        Try
            setodbcCmd(cmd, dr)
            ' An empty code means a new child under 부서상위코드. The generated code is written back to
            ' 부서 before the existence check, so that check uses it.
            If Trim$(CBool(부서.부서코드 = "")) Then
                str부서코드 = Trim$(getMax부서코드(부서.부서상위코드, 부서.부서단계))
                If str부서코드 = "" Then
                    Throw New Exception("신규 부서코드를 구하는 중 오류가 발생되었습니다." _
                                         & vbCrLf & "등록하려는 부서에 해당되는 부서단계 정보를 확인하여 주십시오." & vbCrLf)
                End If
                부서.부서코드 = str부서코드
            End If

            ' Looks up the composite key to choose between insert and update.
            strQuery = "select * from " & TBLNAME_부서 _
                       & " where 사업장코드=?" _
                       & " and 부서코드=?"
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            cmd.Parameters.AddWithValue("부서코드", If(부서.부서코드, ""))
            dr = cmd.ExecuteReader

            If dr.HasRows = True Then
                '부서코드가 존재하는 경우
                new_row = False
            End If

            dr.Close()

            ' When strMethod is 추가, an existing key is refused with a message and False. Exit Try
            ' still falls through to resetodbcCmd. Any other strMethod updates existing rows and
            ' inserts missing ones.
            If strMethod = DatabaseManager.cls작업종류.추가 And new_row = False Then
                MsgBox("부서코드 [" & 부서.부서코드 & "]가 이미 존재합니다" & vbCrLf & "부서코드를 확인하여 주십시오", MsgBoxStyle.Critical)
                write부서레코드 = False
                Exit Try
            End If
            If new_row = True Then
                '새로운 부서레코드를 추가
                With cmd
                    ' A new row always starts with 폐기여부 'N'. 부서단계 is written into the text as a
                    ' number rather than passed as a parameter.
                    .CommandText = "insert into " & TBLNAME_부서 & " (" & 부서레코드필드 & ")" _
                                & "  values(" _
                                & " ?" _
                                & ",?" _
                                & ",?" _
                                & "," & 부서.부서단계 _
                                & ",?" _
                                & ",'N'" _
                                & ")"
                    ' ODBC "?" parameters are bound by position, not by name, so the AddWithValue
                    ' calls must follow the placeholder order.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
                    .Parameters.AddWithValue("부서코드", If(부서.부서코드, ""))
                    .Parameters.AddWithValue("부서명", If(부서.부서명, ""))
                    .Parameters.AddWithValue("부서상위코드", If(부서.부서상위코드, ""))
                End With
            Else
                '기존의 부서레코드를 수정
                If bOnlyUpdate분류명 = True Then
                    ' This path changes only 부서명, leaving 부서단계 and 부서상위코드 as stored.
                    With cmd
                        .CommandText = "update " & TBLNAME_부서 _
                                & " set 부서명=?" _
                                & " where 사업장코드=?" _
                                & " and 부서코드=?"
                        .Parameters.Clear()
                        .Parameters.AddWithValue("부서명", If(부서.부서명, ""))
                        .Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
                        .Parameters.AddWithValue("부서코드", If(부서.부서코드, ""))
                    End With
                Else
                    With cmd
                        .CommandText = "update " & TBLNAME_부서 _
                                & " set 부서명=?,부서단계=" _
                                & 부서.부서단계 & ",부서상위코드=?" _
                                & " where 사업장코드=?" _
                                & " and 부서코드=?"
                        ' Parameter order follows the SET and then the WHERE placeholders: 부서명,
                        ' 부서상위코드, 사업장코드, 부서코드.
                        .Parameters.Clear()
                        .Parameters.AddWithValue("부서명", If(부서.부서명, ""))
                        .Parameters.AddWithValue("부서상위코드", If(부서.부서상위코드, ""))
                        .Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
                        .Parameters.AddWithValue("부서코드", If(부서.부서코드, ""))
                    End With
                End If

            End If

            cmd.ExecuteNonQuery()

            ' Reads back the engine-generated ID so the caller's object matches the stored row. An
            ' update keeps the ID the caller already holds.
            If new_row = True Then
                cmd.CommandText = "select ID from " & TBLNAME_부서 _
                    & " where 사업장코드=?" _
                    & " and 부서코드=?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
                cmd.Parameters.AddWithValue("부서코드", If(부서.부서코드, ""))
                dr = cmd.ExecuteReader()
                If dr.HasRows = True Then
                    dr.Read()
                    부서.ID = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"))
                End If
                dr.Close()
            End If
        Catch ex As Exception
            write부서레코드 = False
            resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Sets 폐기여부 to Y when bVal is True and to N otherwise. Other methods filter on 'N', so a Y row
    ''' disappears from every list loader. This is the only method that changes the flag.
    ''' </summary>
    Public Function update부서폐기(ByVal scrid As String,
                                   ByVal str부서코드 As String,
                                   ByVal bVal As Boolean) As Boolean
        update부서폐기 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim str폐기 As String

        Try
            If bVal = True Then
                str폐기 = CStr(cls공통.BoolType.Y)
            Else
                str폐기 = CStr(cls공통.BoolType.N)
            End If
            setodbcCmd(cmd, dr)

            With cmd
                .CommandText = "update " & TBLNAME_부서 _
                    & " set 폐기여부='" & str폐기 & "'" _
                    & " where 사업장코드=?" _
                    & " and 부서코드=?"
                .Parameters.Clear()
                .Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
                .Parameters.AddWithValue("부서코드", If(str부서코드, ""))
            End With
            cmd.ExecuteNonQuery()
            cmd.Dispose()

        Catch ex As Exception
            update부서폐기 = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Fills the active sheet with one expandable row per record. Column i takes the field named by
    ''' strFieldArray(i), so the array needs at least col_count names that exist in the joined
    ''' result, such as 부서단계명.
    ''' </summary>
    Public Function loadSpread부서(ByRef spread부서 As FarPoint.Win.Spread.FpSpread,
                                   ByRef strFieldArray() As String,
                                   ByVal col_count As Integer,
                                   ByVal n부서단계 As Integer,
                                   Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread부서 = True

        Dim i As Integer
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim n부서그룹행 As Integer
        Dim strQuery As String, strField As String
        ' The filter is exclusive: True shows only retired rows, and False shows only active ones.
        Dim strFilter폐기여부 As String = CStr(cls공통.BoolType.N)

        If b폐기여부 = True Then
            strFilter폐기여부 = CStr(cls공통.BoolType.Y)
        End If

        Try
            spread부서.ActiveSheet.RowCount = 0

            setodbcCmd(cmd, dr)
            strQuery = "select 부서.*, 단계.부서단계명 from " & TBLNAME_부서 _
                & " as 부서" _
                & " left join " & cls부서단계.TBLNAME_부서단계 _
                & " as 단계" _
                & " on 부서.부서단계=단계.부서단계"

            ' A n부서단계 of 0 loads every level. Any other value loads only that level.
            If n부서단계 <> 0 Then
                strQuery = strQuery _
                    & " where 부서.사업장코드=?" _
                    & " and 부서.부서단계=" & n부서단계 _
                    & " and 부서.폐기여부='" & strFilter폐기여부 & "'"
            Else
                strQuery = strQuery _
                    & " where 부서.사업장코드=?" _
                    & " and 부서.폐기여부='" & strFilter폐기여부 & "'"
            End If

            strQuery = strQuery & " order by 부서.부서코드"
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            dr = cmd.ExecuteReader()

            If dr.HasRows = True Then
                n부서그룹행 = 0

                Do While dr.Read()
                    With spread부서
                        With .ActiveSheet
                            ' Adds a row at the current index and then advances, so sheet rows
                            ' follow the 부서코드 order.
                            .AddRows(n부서그룹행, 1)
                            .SetRowExpandable(n부서그룹행, True)
                            For i = 0 To col_count - 1
                                strField = cls공통.checknull(dr.GetValue(dr.GetOrdinal(strFieldArray(i))), "S")
                                .Cells(n부서그룹행, i).Text = strField
                            Next
                        End With
                    End With
                    n부서그룹행 += 1
                Loop
            End If

            dr.Close()
            cmd.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread부서 = False
        End Try

        resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Loads the same query into a DataTable, splits the rows into one table per 부서단계, and binds
    ''' the resulting DataSet to the spread. When all levels are loaded, it relates consecutive
    ''' levels so the spread can show them as parent and child.
    ''' </summary>
    Public Function loadSpread부서2(ByRef spread부서 As FarPoint.Win.Spread.FpSpread,
                                   ByRef strFieldArray() As String,
                                   ByVal col_count As Integer,
                                   ByVal n부서단계 As Integer,
                                   Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim da As New Odbc.OdbcDataAdapter
        Dim dtbl As New DataTable
        loadSpread부서2 = True

        Dim i As Integer
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim n부서그룹행 As Integer
        Dim strQuery As String
        Dim strFilter폐기여부 As String = CStr(cls공통.BoolType.N)

        If b폐기여부 = True Then
            strFilter폐기여부 = CStr(cls공통.BoolType.Y)
        End If

        Dim int단계 As Integer

        ' Index k holds level k+1, so 부서단계 must lie between 1 and 11.
        Dim dtbls(10) As DataTable
        Dim dset As New DataSet
        Dim dtr As DataRow
        Try
            spread부서.ActiveSheet.RowCount = 0

            setodbcCmd(cmd, dr)
            strQuery = "select 부서.*, 단계.부서단계명 from " & TBLNAME_부서 _
                & " as 부서" _
                & " left join " & cls부서단계.TBLNAME_부서단계 _
                & " as 단계" _
                & " on 부서.부서단계=단계.부서단계"

            If n부서단계 <> 0 Then
                strQuery = strQuery _
                    & " where 부서.사업장코드=?" _
                    & " and 부서.부서단계=" & n부서단계 _
                    & " and 부서.폐기여부='" & strFilter폐기여부 & "'"
            Else
                strQuery = strQuery _
                    & " where 부서.사업장코드=?" _
                    & " and 부서.폐기여부='" & strFilter폐기여부 & "'"
            End If

            strQuery = strQuery & " order by 부서.부서코드"
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("사업장코드", If(g_작업환경.사업장코드, ""))
            da.SelectCommand = cmd
            ' Fill opens and reads through the adapter, so dr is never used in this method.
            da.Fill(dtbl)

            Dim strFieldValue(col_count - 1) As String

            Dim n행수 As Integer = dtbl.Rows.Count

            n부서그룹행 = 0
            int단계 = 0

            Dim int최대단계 As Integer = 0

            For ii As Integer = 0 To n행수 - 1
                dtr = dtbl.Rows(ii)
                With spread부서
                    With .ActiveSheet
                        ' Tracks the deepest level seen, which bounds the relation loop below.
                        int단계 = CInt(cls공통.checknull(dtr.Item("부서단계"), "N"))
                        If int단계 > int최대단계 Then
                            int최대단계 = int단계
                        End If
                        ' Each level's table is created the first time a row of that level
                        ' appears. Its columns are named after the sheet's column labels, in
                        ' order.
                        If dtbls(int단계 - 1) Is Nothing Then
                            dtbls(int단계 - 1) = dset.Tables.Add(int단계)
                            For i = 0 To col_count - 1
                                ' Because columns take the sheet labels, the labels must be unique
                                ' and must include "분류코드" and "상위분류" for the relations below.
                                dtbls(int단계 - 1).Columns.Add(New DataColumn(.Columns(i).Label))
                            Next
                        End If

                        For i = 0 To col_count - 1
                            strFieldValue(i) = cls공통.checknull(dtr.Item(strFieldArray(i)), "S")
                        Next
                        dtbls(int단계 - 1).Rows.Add(strFieldValue)

                    End With
                End With
                n부서그룹행 += 1
            Next

            ' Relations are added only when every level was loaded. Level k's "상위분류" column refers
            ' to level k-1's "분류코드". For example, with levels 1 to 3, relations "2" and "3" link
            ' tables 0→1 and 1→2.
            If n부서단계 = 0 Then
                For int단계 = 2 To int최대단계
                    dset.Relations.Add(CStr(int단계), dtbls(int단계 - 2).Columns("분류코드"), dtbls(int단계 - 1).Columns("상위분류"))
                Next
            End If


            With spread부서
                ' Binding the DataSet replaces the rows cleared at the start with the per-level
                ' tables and their relations.
                .DataSource = dset
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread부서2 = False
        End Try

        resetodbcCmd(cmd, dr)
    End Function

End Class
