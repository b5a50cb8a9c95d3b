' Keeps shop categories in the 디어몰상품분류 table and moves them between the database, an instance's
' public fields and a FarPoint spread sheet. A caller fills the fields. write레코드 then inserts or
' updates the row. update만상상품분류 and update만상등록여부 change only their own columns, and read레코드 loads
' one row back into the fields. Every row lookup keys on 상점명 plus 분류코드, or on 상점명 plus 분류명 when
' 분류코드 is empty, so all these methods depend on the same key fields being set. loadSpread reads
' the 검색조건 fields to filter rows, fills the active sheet in COL_LIST order and stores the row
' count in 검색결과_n자료개수. All SQL goes through ODBC with positional ? placeholders, so parameters are
' always added in placeholder order.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Public Class cls디어몰상품분류

    ''' <summary>
    ''' Screen id that the instance methods hand to disErrMsg when they report an error; the
    ''' constructor sets it.
    ''' </summary>
    Public scrid As String
    Public Const clsName = "디어몰상품분류"

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '// DB 테이블 변수
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Shared TBLNAME_디어몰상품분류 As String = "디어몰상품분류"

    ''' <summary>
    ''' initData resets this to 0, and no method in this class reads it from or writes it to the
    ''' table.
    ''' </summary>
    Public ID As Integer

    ''' <summary>
    ''' 분류코드 is the normal lookup key. When it is empty, 분류명 takes its place in every WHERE clause,
    ''' so updates then hit every row with that 분류명 under the same 상점명.
    ''' </summary>
    Public 상점명, 
           만상_분류코드, 만상_분류명, 
           분류코드, 분류명 As String
    ''' <summary>
    ''' Integer that is spliced into SQL as digits rather than passed as a parameter.
    ''' </summary>
    Public 분류단계 As Integer

    Public 등록일시 As DateTime
    Public 등록자 As String
    Public 수정일시 As DateTime
    Public 수정자 As String

    ''' <summary>
    ''' Single-character flags holding 'Y' or 'N'. initData and every INSERT start both at 'N', and
    ''' loadSpread treats only 'Y' or 'y' as true.
    ''' </summary>
    Public 매칭여부, 만상등록여부 As String

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '// 변수에 대한 열거형정의
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Enum COL_LIST

        상점명
        매칭여부
        만상등록여부
        분류코드 
        분류명
        분류단계
        만상_분류명
        만상_분류코드
        수정여부

        ''' <summary>
        ''' COUNT equals the number of spread columns (9) and bounds the column loop in loadSpread.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Indexed by COL_LIST values, so the entries must stay in enum order. The final empty entry
    ''' pairs with 수정여부, which has no table column and is left blank in the sheet.
    ''' </summary>
    Public strFieldList() As String = {
        "상점명", "매칭여부", "만상등록여부",
        "분류코드", "분류명", "분류단계",
        "만상_분류명", "만상_분류코드",
        ""}

    ''' <summary>
    ''' These lengths match the varchar and char sizes in createDB테이블 and are passed to EStr in
    ''' validate레코드.
    ''' </summary>
    Enum FLD_LEN

        상점명 = 32
        만상_분류코드 = 32
        만상_분류명 = 128
        분류코드 = 32
        분류명 = 128
        등록자 = 32
        수정자 = 32
        매칭여부 = 1
        만상등록여부 = 1

    End Enum

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '// 변수에 대한 IO 모듈
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Sub New(Optional scr_id As String = "")

        ' Stores the screen id, then resets the record fields, the search conditions and the
        ' result count.
        scrid = scr_id
        initData()
        init검색조건()
        init검색결과()

    End Sub

    Public Sub initData()

        Me.ID = 0
        Me.상점명 = ""
        Me.만상_분류코드 = ""
        Me.만상_분류명 = ""
        Me.분류코드 = ""
        Me.분류명 = ""
        Me.분류단계 = 0
        ' Parsing this string gives DateTime.MinValue, the same value read레코드 uses when a stored
        ' date is empty.
        Me.등록일시 = DateTime.Parse("0001-01-01")
        Me.등록자 = ""
        Me.수정일시 = DateTime.Parse("0001-01-01")
        Me.수정자 = ""
        Me.매칭여부 = "N"
        Me.만상등록여부 = "N"

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '// 읽기 조건
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public 검색조건_b매칭, 검색조건_b전체 As Boolean
    Public 검색조건_검색어 As String

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Sub init검색조건()

        ' With both flags False, loadSpread lists only rows whose 매칭여부 is not 'Y'.
        Me.검색조건_b매칭 = False
        Me.검색조건_b전체 = False
        Me.검색조건_검색어 = ""

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '// 읽기 결과
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public 검색결과_n자료개수 As Integer

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Sub init검색결과()

        Me.검색결과_n자료개수 = 0

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Private Shared Sub addParam(cmd As Odbc.OdbcCommand, value As String)

        ' Every parameter gets the same name because the ODBC provider binds ? placeholders by
        ' position, so call order decides which value fills which placeholder. A Nothing value is
        ' sent as an empty string.
        cmd.Parameters.AddWithValue("@p", If(value, ""))

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Shared Function createDB테이블(scrid As String) As Boolean

        ' Once the g_canDoQuery check passes, the result is True. Errors from CREATE TABLE, such
        ' as the table already existing, land in the empty Catch and are not shown.
        Dim tf As Boolean = True

        Dim mycmd As Odbc.OdbcCommand
        Dim myread As Odbc.OdbcDataReader

        Dim strQuery As String

        Try

            ' When g_canDoQuery returns False, the user is asked to retry later and nothing is
            ' created.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(mycmd, myread)

            strQuery = "CREATE TABLE " & TBLNAME_디어몰상품분류
            strQuery = strQuery & "("

            ' Identity syntax follows g_작업환경.DB종류: AUTO_INCREMENT for MYSQL, IDENTITY(1,1) for
            ' anything else.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' Column sizes here must stay in step with FLD_LEN.
            strQuery = strQuery & "상점명             varchar(32) not NULL default '',"
            strQuery = strQuery & "만상_분류코드       varchar(32) NULL ,"
            strQuery = strQuery & "만상_분류명         varchar(128) NULL ,"
            strQuery = strQuery & "분류코드            varchar(32) not NULL default '',"
            strQuery = strQuery & "분류명              varchar(128) not NULL default '',"
            strQuery = strQuery & "분류단계            int not null default 0,"

            strQuery = strQuery & "등록일시            datetime null,"
            strQuery = strQuery & "등록자              varchar(32) null,"
            strQuery = strQuery & "수정일시            datetime null,"
            strQuery = strQuery & "수정자              varchar(32) null,"

            strQuery = strQuery & "매칭여부            char(1) NULL default 'N',"
            strQuery = strQuery & "만상등록여부        char(1) NULL default 'N',"

            ' ID is in the key so that categories with an empty 분류코드, which are looked up by 분류명,
            ' each get a row.
            strQuery = strQuery & "constraint p1_디어몰상품분류 primary key (상점명, 분류코드, ID),"
            ' The separate unique constraint makes ID unique on its own, not only as part of the
            ' composite key.
            strQuery = strQuery & "constraint u1_디어몰상품분류 unique (ID)"
            strQuery = strQuery & ") " & g_strCHARSET

            mycmd.CommandText = strQuery
            mycmd.ExecuteNonQuery()

        Catch se As System.Exception

        End Try

        ' Runs on both the normal and the exception path, since the Catch does not return.
        resetodbcCmd(mycmd, myread)

        Return tf

    End Function

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Sub validate레코드()

        ' Each text field goes through EStr with its FLD_LEN value before it reaches SQL. 분류단계 and
        ' the two dates are left as they are.
        Me.상점명 = EStr(Me.상점명, FLD_LEN.상점명)
        Me.만상_분류코드 = EStr(Me.만상_분류코드, FLD_LEN.만상_분류코드)
        Me.만상_분류명 = EStr(Me.만상_분류명, FLD_LEN.만상_분류명)
        Me.분류코드 = EStr(Me.분류코드, FLD_LEN.분류코드)
        Me.분류명 = EStr(Me.분류명, FLD_LEN.분류명)
        Me.등록자 = EStr(Me.등록자, FLD_LEN.등록자)
        Me.수정자 = EStr(Me.수정자, FLD_LEN.수정자)

        Me.매칭여부 = EStr(Me.매칭여부, FLD_LEN.매칭여부)
        Me.만상등록여부 = EStr(Me.만상등록여부, FLD_LEN.만상등록여부)

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Function write레코드(str기록방법 As String, _
                                Optional b중복오류표시 As Boolean = True) As Boolean

        Dim tf As Boolean = False

        Dim bExistsSameOne As Boolean = False

        Dim mycmd As Odbc.OdbcCommand
        Dim myread As Odbc.OdbcDataReader
        Dim strQuery As String

        Try

            Call validate레코드()

            setodbcCmd(mycmd, myread)

            strQuery = "SELECT * FROM " & TBLNAME_디어몰상품분류
            ' The existence check uses the same key choice as the other methods: 분류코드 when
            ' present, otherwise 분류명.
            If Me.분류코드 <> "" Then strQuery = strQuery & " WHERE 상점명=? and 분류코드=?"
            If Me.분류코드 = "" Then strQuery = strQuery & " WHERE 상점명=? and 분류명=?"

            mycmd.CommandText = strQuery
            mycmd.Parameters.Clear()
            addParam(mycmd, Me.상점명)
            If Me.분류코드 <> "" Then addParam(mycmd, Me.분류코드)
            If Me.분류코드 = "" Then addParam(mycmd, Me.분류명)
            myread = mycmd.ExecuteReader
            ' bExistsSameOne ends True when the query returned no rows and False when a match
            ' exists. True later selects the INSERT branch.
            bExistsSameOne = True
            If myread.HasRows Then bExistsSameOne = False
            myread.Close()

            ' Using 추가 when the key already exists takes one of two paths. It either throws, which
            ' the Catch below turns into a disErrMsg message and a False result, or, with b중복오류표시
            ' False, returns True without writing. Any other 기록방법 value on an existing key falls
            ' through to the UPDATE.
            If str기록방법 = cls기록종류.추가 And bExistsSameOne = False Then
                If b중복오류표시 Then
                    Throw New System.Exception("상점명 [" & Me.상점명 & "], 분류명 [" & Me.분류명 & "], 분류코드 [" & Me.분류코드 & "]이 이미 존재하여" & vbCrLf & "같은 분류를 추가할 수 없습니다")
                Else
                    tf = True
                    GoTo finish
                End If
            End If

            ' Clears the existence check's parameters so the write's placeholders start again at
            ' position one.
            mycmd.Parameters.Clear()

            '//INSERT문장
            If bExistsSameOne Then

                ' Only the INSERT sets 등록일시 and 등록자. It writes no 만상 fields, and both flags start
                ' as literal 'N'.
                Me.등록일시 = DateTime.Now
                Me.등록자 = g_작업환경.작업자아이디

                strQuery = "INSERT INTO " & TBLNAME_디어몰상품분류
                strQuery = strQuery & "("

                strQuery = strQuery & " 상점명, 분류코드, 분류명, 분류단계"

                strQuery = strQuery & ",등록일시, 등록자"

                strQuery = strQuery & ",매칭여부,만상등록여부"

                strQuery = strQuery & ")"

                strQuery = strQuery & " VALUES ("

                strQuery = strQuery & " ?"
                addParam(mycmd, Me.상점명)
                strQuery = strQuery & ",?"
                addParam(mycmd, Me.분류코드)
                strQuery = strQuery & ",?"
                addParam(mycmd, Me.분류명)
                ' 분류단계 is an Integer, so it is concatenated as digits without a placeholder.
                strQuery = strQuery & "," & Me.분류단계
                ' Format "u" yields yyyy-MM-dd HH:mm:ss followed by Z without converting the local
                ' time. Removing Z leaves a plain timestamp that is wrapped in DATE_QT.
                strQuery = strQuery & "," & DATE_QT & Me.등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strQuery = strQuery & ",?"
                addParam(mycmd, Me.등록자)

                strQuery = strQuery & ", 'N', 'N'"

                strQuery = strQuery & ")"

            Else

                ' The UPDATE leaves 상점명, the 등록 columns, both flags and the 만상 fields untouched.
                ' The flags change only through the two update methods below.
                Me.수정일시 = DateTime.Now
                Me.수정자 = g_작업환경.작업자아이디

                strQuery = "UPDATE " & TBLNAME_디어몰상품분류
                strQuery = strQuery & " SET"
                strQuery = strQuery & " 분류코드=?"
                addParam(mycmd, Me.분류코드)
                strQuery = strQuery & ",분류명=?"
                addParam(mycmd, Me.분류명)
                strQuery = strQuery & ",분류단계=" & Me.분류단계
                strQuery = strQuery & ",수정일시=" & DATE_QT & Me.수정일시.ToString("u").Replace("Z", "") & DATE_QT
                strQuery = strQuery & ",수정자=?"
                addParam(mycmd, Me.수정자)

                ' WHERE parameters are added after the SET parameters to match placeholder order.
                ' With an empty 분류코드 the row is found by 분류명, so this path cannot rename 분류명.
                If Me.분류코드 <> "" Then strQuery = strQuery & " WHERE 상점명=? and 분류코드=?"
                If Me.분류코드 = "" Then strQuery = strQuery & " WHERE 상점명=? and 분류명=?"
                addParam(mycmd, Me.상점명)
                If Me.분류코드 <> "" Then addParam(mycmd, Me.분류코드)
                If Me.분류코드 = "" Then addParam(mycmd, Me.분류명)

            End If

            mycmd.CommandText = strQuery
            mycmd.ExecuteNonQuery()

            tf = True
            ' Jumps past the Catch to the shared cleanup at finish.
            GoTo finish

        Catch se As System.Exception

            tf = False
            resetodbcCmd(mycmd, myread)
            disErrMsg(scrid, "오류가 발생되었습니다.", se, 0)

        End Try

        ' Reached after normal completion, after the duplicate-skip path and after the Catch.
        finish:

        resetodbcCmd(mycmd, myread)

        Return tf

    End Function

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Function loadSpread(ByRef spread As FpSpread,
                        Optional ByRef sb1 As StatusBar = Nothing) As Boolean

        Dim tf As Boolean = False

        Dim myadapter As New Odbc.OdbcDataAdapter

        Dim mycmd As Odbc.OdbcCommand
        Dim Dt As New DataTable()
        Dim myrec As DataRow
        Dim myread As Odbc.OdbcDataReader

        Dim bShowProgress As Boolean
        Dim pb1 As ProgressBar

        Dim strQuery As String

        Dim strTBLNAME As String
        Dim strWHERE检索条件, strwhere검색어 As String
        Dim i, c, r As Integer
        Dim sheet As SheetView
        Dim strVal As String

        bShowProgress = False
        ' A progress bar is shown inside sb1 only when a status bar is passed in.
        If Not sb1 Is Nothing Then bShowProgress = True

        If bShowProgress Then
            pb1 = cls공통.newProgressBar(Nothing)
            pb1.Parent = sb1
            pb1.Visible = True
        End If

        Try

            With spread.ActiveSheet
                ' Rows are cleared first, so a failed query leaves the sheet empty rather than
                ' showing earlier results.
                .RowCount = 0
            End With

            검색결과_n자료개수 = 0

            setodbcCmd(mycmd, myread)
            mycmd.Parameters.Clear()

            strQuery = "SELECT * FROM " & TBLNAME_디어몰상품분류
            strWHERE检索条件 = ""

            ' 검색조건_b전체 True skips the 매칭여부 filter. Otherwise 검색조건_b매칭 picks matched rows ('Y') or
            ' all the rest, with NULL counted as unmatched.
            If 검색조건_b전체 = False Then
                If 검색조건_b매칭 Then
                    strWHERE检索条件 = " 매칭여부='Y'"
                Else
                    strWHERE检索条件 = " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If
            End If

            ' The search word is wrapped in % for a substring LIKE over five columns. Exactly five
            ' parameters are added, matching the five placeholders.
            If 검색조건_검색어 <> "" Then
                strwhere검색어 = "%" & 검색조건_검색어 & "%"
                If strWHERE检索条件 <> "" Then strWHERE检索条件 += " AND "
                strWHERE检索条件 += "(상점명 like ?" & " OR 분류코드 LIKE ?" _
                                 & " OR 분류명 LIKE ?" _
                                 & " OR 만상_분류코드 LIKE ?" _
                                 & " OR 만상_분류명 LIKE ?" _
                                 & ")"
                For np As Integer = 1 To 5
                    addParam(mycmd, strwhere검색어)
                Next
            End If

            '//SELECT문장을 완성

            If strWHERE检索条件 <> "" Then strQuery = strQuery & " WHERE " & strWHERE检索条件

            '//본쿼리 저장
            strTBLNAME = strQuery

            '//결과내에서 찾아보기에서 SELECT문장을 완성
            strQuery = "SELECT A.*"
            ' Wraps the filtered query as derived table A; the parameters still bind in the same
            ' order.
            strQuery = strQuery & " FROM (" & strTBLNAME & ") A"

            mycmd.CommandText = strQuery

            myadapter.SelectCommand = mycmd
            Dt.Clear()
            ' Fill reads the whole result into Dt before the sheet is touched.
            myadapter.Fill(Dt)

            c = COL_LIST.COUNT
            r = Dt.Rows.Count

            sheet = spread.ActiveSheet
            With sheet
                ' The sheet is sized to the result up front, so the AddRows branch below runs only
                ' when RowCount is below i.
                .RowCount = r
            End With

            i = 0

            For nn As Integer = 0 To r - 1

                myrec = Dt.Rows(nn)

                If bShowProgress Then
                    ' The bar updates only when the rounded percent is a multiple of 10. For r =
                    ' 200, row 20 gives 10, and row 21 gives CInt(10.5) = 10 as well because CInt
                    ' rounds halves to even.
                    If CInt(nn / r * 100) Mod 10 = 0 Then pb1.Value = CInt(nn / r * 100)
                End If

                If i >= sheet.RowCount Then
                    sheet.AddRows(i, 1)
                End If

                For nc As Integer = 0 To c - 1

                    strVal = ""

                    Select Case nc
                        ' Columns 1 and 2 (매칭여부, 만상등록여부) get the formula text True or False. Only
                        ' 'Y' or 'y' counts as True; any other value shows False.
                        Case 1, 2
                            strVal = cls공통.checknull(myrec(strFieldList(nc)), "S")
                            If strVal = "Y" Or strVal = "y" Then
                                strVal = "True"
                            Else
                                strVal = "False"
                            End If
                            sheet.Cells(i, nc).Formula = strVal
                            Continue For
                    End Select

                    ' Other columns take the table value named by strFieldList. 수정여부 has an empty
                    ' name, so its cell stays blank.
                    If strFieldList(nc) <> "" Then strVal = cls공통.checknull(myrec(strFieldList(nc)), "S")
                    sheet.Cells(i, nc).Text = strVal

                Next

                i += 1

            Next

            sheet = Nothing

            검색결과_n자료개수 = r

            tf = True

        Catch se As System.Exception

            resetodbcCmd(mycmd, myread)
            disErrMsg(scrid, "오류가 발생되었습니다.", se, 0)

        End Try

        resetodbcCmd(mycmd, myread)

        ' The bar is hidden even after an error, since this runs after the Try.
        If bShowProgress Then
            pb1.Visible = False
            sb1.Refresh()
        End If

        Return tf

    End Function

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '// 기타 UPDATE
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Function update만상상품분류() As Boolean

        update만상상품분류 = False

        Dim mycmd As Odbc.OdbcCommand
        Dim myread As Odbc.OdbcDataReader
        Dim strQuery As String

        Try

            setodbcCmd(mycmd, myread)
            mycmd.Parameters.Clear()

            ' Writes the category's mapping: 매칭여부 and both 만상 fields, found by the same key rule
            ' as write레코드. 수정일시 and 수정자 are not touched.
            strQuery = "UPDATE " & TBLNAME_디어몰상품분류
            strQuery = strQuery & " SET 매칭여부=?"
            addParam(mycmd, Me.매칭여부)
            strQuery = strQuery & ", 만상_분류명=?"
            addParam(mycmd, Me.만상_분류명)
            strQuery = strQuery & ", 만상_분류코드=?"
            addParam(mycmd, Me.만상_분류코드)

            ' Parameters run SET values first, then 상점명, then 분류코드 or 분류명, matching placeholder
            ' order.
            If Me.분류코드 <> "" Then strQuery = strQuery & " WHERE 상점명=? and 분류코드=?"
            If Me.분류코드 = "" Then strQuery = strQuery & " WHERE 상점명=? and 분류명=?"
            addParam(mycmd, Me.상점명)
            If Me.분류코드 <> "" Then addParam(mycmd, Me.분류코드)
            If Me.분류코드 = "" Then addParam(mycmd, Me.분류명)

            mycmd.CommandText = strQuery
            mycmd.ExecuteNonQuery()
            update만상상품분류 = True

        Catch se As System.Exception

            update만상상품분류 = False
            resetodbcCmd(mycmd, myread)
            disErrMsg(scrid, "오류가 발생되었습니다.", se, 0)

        End Try

        resetodbcCmd(mycmd, myread)

    End Function

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Function update만상등록여부() As Boolean

        update만상등록여부 = False

        Dim mycmd As Odbc.OdbcCommand
        Dim myread As Odbc.OdbcDataReader
        Dim strQuery As String

        Try

            setodbcCmd(mycmd, myread)
            mycmd.Parameters.Clear()

            strQuery = "UPDATE " & TBLNAME_디어몰상품분류
            ' Changes only 만상등록여부 for every row matching the key.
            strQuery = strQuery & " SET 만상등록여부=?"
            addParam(mycmd, Me.만상등록여부)
            If Me.분류코드 <> "" Then strQuery = strQuery & " WHERE 상점명=? and 분류코드=?"
            If Me.분류코드 = "" Then strQuery = strQuery & " WHERE 상점명=? and 분류명=?"
            addParam(mycmd, Me.상점명)
            If Me.분류코드 <> "" Then addParam(mycmd, Me.분류코드)
            If Me.분류코드 = "" Then addParam(mycmd, Me.분류명)

            mycmd.CommandText = strQuery
            mycmd.ExecuteNonQuery()
            update만상등록여부 = True

        Catch se As System.Exception

            update만상등록여부 = False
            resetodbcCmd(mycmd, myread)
            disErrMsg(scrid, "오류가 발생되었습니다.", se, 0)

        End Try

        resetodbcCmd(mycmd, myread)

    End Function

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Public Overloads Function read레코드(Optional ByVal str상점명 As String = "", _
                                         Optional ByVal str분류코드 As String = "", _
                                         Optional ByVal str분류명 As String = "") As Boolean

        read레코드 = False

        Dim tmps As String

        Dim mycmd As Odbc.OdbcCommand
        Dim myread As Odbc.OdbcDataReader
        Dim strQuery As String


        Try

            ' Empty arguments fall back to the instance's own key fields, so a caller can set
            ' those fields and call with no arguments.
            If str상점명 = "" Then str상점명 = Me.상점명
            If str분류코드 = "" Then str분류코드 = Me.분류코드
            If str분류명 = "" Then str분류명 = Me.분류명

            setodbcCmd(mycmd, myread)
            mycmd.Parameters.Clear()

            strQuery = "SELECT * FROM " & TBLNAME_디어몰상품분류
            If str분류코드 <> "" Then strQuery = strQuery & " WHERE 상점명=? and 분류코드=?"
            If str분류코드 = "" Then strQuery = strQuery & " WHERE 상점명=? and 분류명=?"
            addParam(mycmd, str상점명)
            If str분류코드 <> "" Then addParam(mycmd, str분류코드)
            If str분류코드 = "" Then addParam(mycmd, str분류명)

            mycmd.CommandText = strQuery
            myread = mycmd.ExecuteReader
            ' When no row matches, the fields keep their previous values and the function still
            ' returns True. Only the first matching row is read.
            If myread.HasRows Then

                myread.Read()

                ' ID and 상점명 are not read back, so Me.상점명 keeps its prior value even when str상점명
                ' looked up a different shop.
                Me.매칭여부 = cls공통.checknull(myread("매칭여부"), "S")

                Me.만상_분류코드 = cls공통.checknull(myread("만상_분류코드"), "S")
                Me.만상_분류명 = cls공통.checknull(myread("만상_분류명"), "S")
                Me.분류코드 = cls공통.checknull(myread("분류코드"), "S")
                Me.분류명 = cls공통.checknull(myread("분류명"), "S")
                ' Read with checknull in "N" mode, then converted with CInt.
                Me.분류단계 = CInt(cls공통.checknull(myread("분류단계"), "N"))

                tmps = cls공통.checknull(myread("등록일시"), "S")

                ' An empty date becomes the same minimum value that initData uses.
                If tmps = "" Then tmps = "0001-01-01"
                Me.등록일시 = DateTime.Parse(tmps)

                Me.등록자 = cls공통.checknull(myread("등록자"), "S")

                tmps = cls공통.checknull(myread("수정일시"), "S")

                If tmps = "" Then tmps = "0001-01-01"
                Me.수정일시 = DateTime.Parse(tmps)

                Me.수정자 = cls공통.checknull(myread("수정자"), "S")

                Me.만상등록여부 = cls공통.checknull(myread("만상등록여부"), "S")

            End If
            myread.Close()

            read레코드 = True

        Catch se As System.Exception

            read레코드 = False
            resetodbcCmd(mycmd, myread)
            disErrMsg(scrid, "오류가 발생되었습니다.", se, 0)

        End Try

        resetodbcCmd(mycmd, myread)

    End Function

End Class
