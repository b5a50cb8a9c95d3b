' Maps one row of the position_info table onto public fields and provides the ODBC operations that
' create, fill, read, save, delete and list those rows. Each instance method first checks
' DatabaseManager.g_canDoQuery with scrid, gets a command from setodbcCmd, and releases it with
' resetodbcCmd on every exit path. write레코드 decides between INSERT and UPDATE by looking the
' current ID up, and the read methods load a row by ID or by the (사업장코드, 직급코드) key. loadSpread
' builds its filter from the 조건_ fields and writes results into a grid by the COL_LIST column
' order. The shared methods create the table and indexes, seed default ranks, and fill combo boxes
' without needing an instance.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Public Class cls직급정보
    Public Const clsName As String = "직급정보"
    ''' <summary>
    ''' Screen id passed to g_canDoQuery by every instance method; the shared methods take their own
    ''' id argument or use a fixed string instead.
    ''' </summary>
    Public scrid As String = ""

    'Fields
    Public ID As Long
    ''' <summary>
    ''' Together with 직급코드 this forms the table's primary key, while ID is a separate generated
    ''' column that is only constrained to be unique.
    ''' </summary>
    Public 사업장코드 As String

    ''' <summary>
    ''' Not a column of position_info: it is filled only from the LEFT JOIN with the business-site
    ''' table when reading, and write레코드 never stores it.
    ''' </summary>
    Public 사업장명 As String

    Public 직급코드 As String
    Public 직급명 As String
    ''' <summary>
    ''' Defaults to 1 in initData, matching the column default, and is concatenated into SQL as a
    ''' number rather than bound as a parameter.
    ''' </summary>
    Public 권한등급 As Integer
    Public 비고 As String
    Public 사용여부 As String
    ''' <summary>
    ''' Year-1 dates (0001-01-01) serve as the empty value here and in 수정일시; loadSpread shows a
    ''' year-1 date as a blank cell.
    ''' </summary>
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String

    ''' <summary>
    ''' The 조건_ fields are read only by loadSpread; the site condition is always applied, so an
    ''' empty 조건_사업장코드 matches only rows whose site code is empty.
    ''' </summary>
    Public 조건_사업장코드 As String = ""
    ''' <summary>
    ''' loadSpread recognises 직급코드, 직급명, 권한등급 and 비고 here; any other value adds no search condition
    ''' even when 조건_검색어 is set.
    ''' </summary>
    Public 조건_검색필드 As String = "직급명"
    Public 조건_검색어 As String = ""
    Public 조건_사용여부 As String = cls사용여부.사용
    Public 조건_자료개수 As Integer = 0

    ''' <summary>
    ''' Reset to 0 at the start of loadSpread and set to the fetched row count only after the query
    ''' succeeds, so it stays 0 if loading stops earlier.
    ''' </summary>
    Public 결과_자료개수 As Integer = 0

    '필드길이
    Public Const FLEN_사업장코드 As Integer = 20
    ''' <summary>
    ''' These limits equal the VARCHAR/CHAR widths in create직급정보, and checkField passes each one to
    ''' EStr together with its field before every write.
    ''' </summary>
    Public Const FLEN_직급코드 As Integer = 20
    Public Const FLEN_직급명 As Integer = 64
    Public Const FLEN_비고 As Integer = 128
    Public Const FLEN_사용여부 As Integer = 1
    Public Const FLEN_등록자 As Integer = 32
    Public Const FLEN_수정자 As Integer = 32

    ''' <summary>
    ''' Gives the DataTable column name for each grid column index, so its order must match COL_LIST
    ''' entry for entry; for example, index 2 is COL_LIST.직급코드 and reads the 직급코드 column.
    ''' </summary>
    Public strFieldList() As String = New String() {COL_LIST.사용여부.ToString,
                                                COL_LIST.사업장명.ToString,
                                                COL_LIST.직급코드.ToString,
                                                COL_LIST.직급명.ToString,
                                                COL_LIST.권한등급.ToString,
                                                COL_LIST.비고.ToString,
                                                COL_LIST.사업장코드.ToString,
                                                COL_LIST.등록일시.ToString,
                                                COL_LIST.등록자.ToString,
                                                COL_LIST.수정일시.ToString,
                                                COL_LIST.수정자.ToString,
                                                COL_LIST.ID.ToString}

    ''' <summary>
    ''' Values are grid column indexes 0 to 11, in the same order as strFieldList; loadSpread loops
    ''' over them and picks the cell type and format per member.
    ''' </summary>
    Public Enum COL_LIST
        사용여부
        사업장명
        직급코드
        직급명
        권한등급
        비고
        사업장코드
        등록일시
        등록자
        수정일시
        수정자
        ID
        ''' <summary>
        ''' COUNT evaluates to 12 (ID is 11) and bounds the column loop, so it must remain one past
        ''' the last real column when members are added.
        ''' </summary>
        COUNT = ID + 1
    End Enum

    '생성자
    Public Sub New(Optional ByVal scr_id As String = "")
        ' scrid is stored before initAll so that it survives the reset and is ready for the later
        ' database calls.
        scrid = scr_id
        initAll()
    End Sub

    ''' <summary>
    ''' Every statement in this class builds its table name from this value, while constraint and
    ''' index names are written as fixed text.
    ''' </summary>
    Public Shared TBLNAME_직급정보 As String = "position_info"

    ''' <summary>
    ''' Resets the key fields first and then the data fields, giving the state of a brand-new
    ''' record.
    ''' </summary>
    Public Sub initAll()
        initKey()
        initData()
    End Sub
    ''' <summary>
    ''' With ID at 0, write레코드 inserts a new row and read레코드() looks the row up by its codes rather
    ''' than by ID.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .사업장코드 = ""
            .직급코드 = ""
        End With
    End Sub
    ''' <summary>
    ''' Leaves ID and both codes untouched, which lets read레코드() clear old data and then look up the
    ''' same key.
    ''' </summary>
    Public Sub initData()
        With Me
            .사업장명 = ""

            .직급명 = ""
            .권한등급 = 1
            .비고 = ""
            .사용여부 = cls사용여부.사용
            ' Year-1 date used as the "no date" value throughout this class.
            .등록일시 = Date.Parse("0001-01-01")
            .등록자 = ""
            .수정일시 = Date.Parse("0001-01-01")
            .수정자 = ""
        End With
    End Sub

    ''' <summary>
    ''' Returns False without an exception when the query gate is closed, after showing a retry
    ''' message, or when any statement fails, after reporting the error through disErrMsg.
    ''' </summary>
    Public Shared Function create직급정보(ByVal scrid As String) As Boolean
        create직급정보 = True
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "CREATE TABLE " & TBLNAME_직급정보 & "("
            ' "MYSQL" gets AUTO_INCREMENT and every other DB종류 value gets the IDENTITY(1,1) form,
            ' so a new engine type falls into the second branch.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strSQL = strSQL & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strSQL = strSQL & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select

            strSQL = strSQL & "사업장코드        VARCHAR(20)     NOT NULL DEFAULT '',"
            strSQL = strSQL & "직급코드        VARCHAR(20)     NOT NULL DEFAULT '',"
            strSQL = strSQL & "직급명          VARCHAR(64)     NULL ,"
            strSQL = strSQL & "권한등급        INTEGER         NULL DEFAULT 1,"
            strSQL = strSQL & "비고            VARCHAR(128)    NULL ,"
            strSQL = strSQL & "사용여부        CHAR(1)         NULL DEFAULT '1',"
            strSQL = strSQL & "등록일시        DATETIME        NULL ,"
            strSQL = strSQL & "등록자          VARCHAR (32)    NULL ,"
            strSQL = strSQL & "수정일시        DATETIME        NULL ,"
            strSQL = strSQL & "수정자          VARCHAR (32)    NULL ,"
            ' Because of this key, inserting a second row with the same 사업장코드 and 직급코드 fails,
            ' while ID stays unique for lookups by ID.
            strSQL = strSQL & "CONSTRAINT 직급정보_PK PRIMARY KEY (사업장코드, 직급코드),"
            strSQL = strSQL & "CONSTRAINT 직급정보_U1 UNIQUE (ID)"
            ' The charset clause from DatabaseManager is appended after the closing parenthesis of
            ' the column list.
            strSQL = strSQL & ")" & DatabaseManager.g_strCHARSET


            ' The table is created first and the indexes afterwards on the same command; if CREATE
            ' TABLE throws, for example because the table already exists, no index statement runs.
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()


            ' IDX1 supports name searches per site, IDX2 and IDX4 support 권한등급 and 비고 lookups, and
            ' IDX5 covers the ID lookup that write레코드 runs after an insert.
            strSQL = "CREATE INDEX 직급정보_IDX1 ON " & TBLNAME_직급정보 & " (사업장코드, 직급명)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            strSQL = "CREATE INDEX 직급정보_IDX2 ON " & TBLNAME_직급정보 & " (사업장코드, 권한등급)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            strSQL = "CREATE INDEX 직급정보_IDX4 ON " & TBLNAME_직급정보 & " (사업장코드, 비고)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            strSQL = "CREATE INDEX 직급정보_IDX5 ON " & TBLNAME_직급정보 & " (사업장코드, 직급코드, 등록일시, 등록자)"
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            create직급정보 = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Call disErrMsg(scrid, "오류가 발생되었습니다./" & TBLNAME_직급정보, ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Inserts the twelve default ranks for the current site as codes P0001 to P0012, all in a
    ''' single transaction when bUseTrans is True.
    ''' </summary>
    Public Shared Function writeDefault직급정보(ByVal scrid As String, _
                                       Optional ByVal bUseTrans As Boolean = True) As Boolean
        writeDefault직급정보 = False
        Dim bTrans As Boolean = False

        Dim objNew As New cls직급정보

        Dim cnt As Integer
        ' defaultValues and defaultCodes are parallel arrays indexed by the same cnt; for example,
        ' cnt 4 gives 실장 with 권한등급 5 and code P0005.
        Dim defaultValues() As String = New String() {"사장", "전무", "상무", _
                                                    "이사", "실장", "부장", "차장", "과장", _
                                                    "대리", "주임", "사원", "임시"}
        Dim defaultCodes() As Integer = New Integer() {0, 0, 0, _
                                                    0, 5, 5, 5, 4, _
                                                    3, 2, 1, 1}

        Try
            If (bUseTrans = True) Then
                Call DatabaseManager.beginTrans()
                bTrans = True
            End If

            With objNew
                .사업장코드 = g_작업환경.사업장코드
                .사용여부 = "1"

                ' UBound is 11, so the loop runs twelve times; both arrays must stay the same
                ' length.
                For cnt = 0 To UBound(defaultValues)
                    ' write레코드 stores the new ID after an insert, so it is reset here to make each
                    ' pass insert a new row instead of updating the previous one.
                    .ID = 0
                    ' Format pads to four digits, so cnt 0 gives P0001 and cnt 11 gives P0012.
                    .직급코드 = "P" & Format(cnt + 1, "0000")
                    .직급명 = defaultValues(cnt)
                    .권한등급 = defaultCodes(cnt)
                    ' write레코드 is called with False so it joins this transaction; a False result
                    ' (closed query gate) jumps to TheEnd, which rolls back and returns False.
                    If .write레코드(False) = False Then GoTo TheEnd
                Next
            End With

            If bTrans = True Then
                Call DatabaseManager.commitTrans()
                bTrans = False
            End If
            writeDefault직급정보 = True
        Catch ex As Exception
            ' An exception from any insert undoes all earlier inserts of this call when the
            ' transaction is owned here, and the function returns False.
            If bTrans = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            bTrans = False
        End Try
' Also reached after a successful commit; bTrans is already False then, so nothing is rolled back.
TheEnd:
        If bTrans = True Then
            Call DatabaseManager.rollbackTrans()
        End If
        bTrans = False
        Return writeDefault직급정보
    End Function

    ''' <summary>
    ''' Only the text fields are passed through EStr with their FLEN widths; 사업장명 and 권한등급 are not
    ''' processed.
    ''' </summary>
    Public Sub checkField()
        With Me
            .사업장코드 = DatabaseManager.EStr(.사업장코드, FLEN_사업장코드)
            .직급코드 = DatabaseManager.EStr(.직급코드, FLEN_직급코드)
            .직급명 = DatabaseManager.EStr(.직급명, FLEN_직급명)
            .비고 = DatabaseManager.EStr(.비고, FLEN_비고)
            .사용여부 = DatabaseManager.EStr(.사용여부, FLEN_사용여부)
            .등록자 = DatabaseManager.EStr(.등록자, FLEN_등록자)
            .수정자 = DatabaseManager.EStr(.수정자, FLEN_수정자)
        End With
    End Sub
    ''' <summary>
    ''' Saves the current fields as an insert or an update and returns True on success. It returns
    ''' False only when the query gate is closed and throws on any database error, after rolling
    ''' back a transaction it started itself.
    ''' </summary>
    Public Function write레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
        write레코드 = False
        Dim bTrans As Boolean = False

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        Dim strSQL As String
        Dim bNew As Boolean = True
        Try
            ' A closed gate jumps to TheEnd before any transaction starts, so the result stays
            ' False without an exception.
            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            ' With bUseTrans False the caller owns the transaction, as writeDefault직급정보 does, and
            ' nothing is committed or rolled back here.
            If (bUseTrans = True) Then
                Call DatabaseManager.beginTrans()
                bTrans = True
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Call checkField()

            'ID로 존재여부 판단하여 없으면 계속, 있으면(insert -> update로 변환) 하고 update로 처리
            If ID <> 0 Then
                ' When ID is nonzero but no row has it, bNew stays True and the record is
                ' inserted, and the ID found afterwards replaces the old value.
                strSQL = "SELECT ID FROM " & TBLNAME_직급정보
                strSQL = strSQL & " WHERE id=" & CStr(ID)
                odbcCmd.CommandText = strSQL
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows() Then bNew = False
                odbcReader.Close()
            End If

            If bNew = True Then

                '' 저장시간, 저장자 기록
                'check완료, 쿼리문 생성
                등록일시 = Date.Now
                등록자 = g_작업환경.작업자아이디

                ' ID is left out of the column list because the database generates it; 권한등급 and
                ' the timestamp are written into the SQL as text, and the other values are bound
                ' to the ? markers.
                strSQL = "INSERT INTO " & TBLNAME_직급정보
                strSQL = strSQL & "(사업장코드,직급코드,직급명,권한등급,비고"
                strSQL = strSQL & ", 사용여부, 등록일시, 등록자)"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & " ?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & "," & CStr(권한등급)
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ", " & getStrDateFull(등록일시, True)
                strSQL = strSQL & ",?"
                strSQL = strSQL & ")"

                odbcCmd.CommandText = strSQL
                ' ODBC ? markers are positional, so parameters must be added in the same order as
                ' the markers appear; the @names do not affect binding.
                odbcCmd.Parameters.Clear()
                ' If(x, "") turns a Nothing field into an empty string, so no NULL is sent for
                ' these columns.
                odbcCmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
                odbcCmd.Parameters.AddWithValue("@직급코드", If(직급코드, ""))
                odbcCmd.Parameters.AddWithValue("@직급명", If(직급명, ""))
                odbcCmd.Parameters.AddWithValue("@비고", If(비고, ""))
                odbcCmd.Parameters.AddWithValue("@사용여부", If(사용여부, ""))
                odbcCmd.Parameters.AddWithValue("@등록자", If(등록자, ""))
                odbcCmd.ExecuteNonQuery()


                'ID값 취득
                strSQL = "SELECT ID FROM " & TBLNAME_직급정보
                ' Reads back the generated ID by key, timestamp and user; since (사업장코드, 직급코드) is
                ' the primary key, the first two conditions already identify at most one row.
                strSQL = strSQL & " WHERE 사업장코드=?"
                strSQL = strSQL & " AND 직급코드=?"
                strSQL = strSQL & " AND 등록일시=" & getStrDateFull(등록일시, True)
                strSQL = strSQL & " AND 등록자=?"
                odbcCmd.CommandText = strSQL
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
                odbcCmd.Parameters.AddWithValue("@직급코드", If(직급코드, ""))
                odbcCmd.Parameters.AddWithValue("@등록자", If(등록자, ""))
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows() Then
                    odbcReader.Read()
                    ' If no row matches, ID keeps its previous value.
                    ID = checknull(odbcReader("ID"), "L")
                End If
                odbcReader.Close()
            Else
                ' 수정시간, 수정자 기록
                수정일시 = Date.Now
                수정자 = g_작업환경.작업자아이디

                'check완료, 쿼리문 생성
                strSQL = "UPDATE " & TBLNAME_직급정보
                ' The key columns are updated as well, so changing 사업장코드 or 직급코드 on a loaded
                ' record moves that row; a clash with an existing key throws. 등록일시 and 등록자 are
                ' left unchanged.
                strSQL = strSQL & " SET "
                strSQL = strSQL & "  사업장코드=?"
                strSQL = strSQL & ", 직급코드=?"
                strSQL = strSQL & ", 직급명=?"
                strSQL = strSQL & ", 권한등급=" & CStr(권한등급)
                strSQL = strSQL & ", 비고=?"
                strSQL = strSQL & ", 사용여부=?"
                strSQL = strSQL & ", 수정일시=" & getStrDateFull(수정일시, True)
                strSQL = strSQL & ", 수정자=?"
                ' The row is chosen by ID alone, which was confirmed to exist just above.
                strSQL = strSQL & " WHERE ID=" & CStr(ID)
                odbcCmd.CommandText = strSQL
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
                odbcCmd.Parameters.AddWithValue("@직급코드", If(직급코드, ""))
                odbcCmd.Parameters.AddWithValue("@직급명", If(직급명, ""))
                odbcCmd.Parameters.AddWithValue("@비고", If(비고, ""))
                odbcCmd.Parameters.AddWithValue("@사용여부", If(사용여부, ""))
                odbcCmd.Parameters.AddWithValue("@수정자", If(수정자, ""))
                odbcCmd.ExecuteNonQuery()

            End If
            ' Commits only a transaction this call started itself.
            If (bTrans = True) Then
                Call DatabaseManager.commitTrans()
                bTrans = False
            End If
            write레코드 = True

        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            If (bTrans = True) Then
                Call DatabaseManager.rollbackTrans()
                bTrans = False
            End If
            ' The rethrown exception carries the original text as its message, but callers always
            ' receive a plain Exception type.
            Throw New Exception(ex.ToString)
        End Try

' Reached both after success and after a closed gate; after success bTrans is already False, so
' only the command is released.
TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        If (bTrans = True) Then
            Call DatabaseManager.rollbackTrans()
            bTrans = False
        End If
    End Function
    ''' <summary>
    ''' Checks the given key rather than the object's fields, and changes none of the fields.
    ''' </summary>
    Public Function exist레코드(ByVal str사업장코드 As String, ByVal str직급코드 As String) As Boolean
        exist레코드 = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String

        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "SELECT 직급코드 FROM " & TBLNAME_직급정보
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " AND 직급코드=?"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@사업장코드", If(str사업장코드, ""))
            odbcCmd.Parameters.AddWithValue("@직급코드", If(str직급코드, ""))
            odbcReader = odbcCmd.ExecuteReader
            If odbcReader.HasRows Then
                exist레코드 = True
            End If
            odbcReader.Close()
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Deletes the row whose ID equals the current ID and leaves the fields as they are; a later
    ''' write레코드 then finds no row with that ID and inserts a new one.
    ''' </summary>
    Public Function delete레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
        delete레코드 = False
        Dim bTrans As Boolean = False

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            If (bUseTrans = True) Then
                Call DatabaseManager.beginTrans()
                bTrans = True
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "DELETE FROM " & TBLNAME_직급정보
            ' When ID is 0, the generated ID column is not expected to hold that value, so
            ' normally no row is affected and the call still returns True.
            strSQL = strSQL & " WHERE ID=" & CStr(ID)
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            If (bTrans = True) Then
                Call DatabaseManager.commitTrans()
                bTrans = False
            End If
            delete레코드 = True
        Catch ex As Exception
            delete레코드 = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            If (bTrans = True) Then
                Call DatabaseManager.rollbackTrans()
                bTrans = False
            End If
            Throw New Exception(ex.ToString)
        End Try

TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        If (bTrans = True) Then
            Call DatabaseManager.rollbackTrans()
            bTrans = False
        End If
    End Function

    ''' <summary>
    ''' Reloads the data fields by ID when ID is nonzero, otherwise by the two codes. It returns
    ''' True whenever the query runs, even when no row matches; in that case the fields keep the
    ''' initData defaults.
    ''' </summary>
    Public Function read레코드() As Boolean
        read레코드 = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Dim strDate As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Call initData()

            ' The LEFT JOIN keeps rows whose site has no entry in the business-site table; 사업장명 is
            ' then NULL and comes back through checknull.
            strSQL = "SELECT A.*, B.사업장명 FROM " & TBLNAME_직급정보 & " A"
            strSQL = strSQL & " LEFT JOIN " & cls사업장정보.TBLNAME_사업장정보 & " B ON A.사업장코드=B.사업장코드"
            odbcCmd.Parameters.Clear()
            If ID <> 0 Then
                strSQL = strSQL & " WHERE A.ID=" & CStr(ID)
            Else
                strSQL = strSQL & " WHERE A.사업장코드=?"
                strSQL = strSQL & " AND A.직급코드=?"
                odbcCmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
                odbcCmd.Parameters.AddWithValue("@직급코드", If(직급코드, ""))
            End If
            odbcCmd.CommandText = strSQL
            odbcReader = odbcCmd.ExecuteReader
            If odbcReader.HasRows Then
                odbcReader.Read()

                ID = checknull(odbcReader("ID"), "L")
                사업장코드 = checknull(odbcReader("사업장코드"), "S")
                사업장명 = checknull(odbcReader("사업장명"), "S")
                직급코드 = checknull(odbcReader("직급코드"), "S")
                직급명 = checknull(odbcReader("직급명"), "S")
                권한등급 = checknull(odbcReader("권한등급"), "N")
                비고 = checknull(odbcReader("비고"), "S")
                사용여부 = checknull(odbcReader("사용여부"), "S")

                ' Dates are read as strings, and an empty value becomes 0001-01-01 so that
                ' Date.Parse does not fail on a NULL column.
                strDate = checknull(odbcReader("등록일시"), "S")
                If strDate = "" Then strDate = "0001-01-01"
                등록일시 = Date.Parse(strDate)
                등록자 = checknull(odbcReader("등록자"), "S")

                strDate = checknull(odbcReader("수정일시"), "S")
                If strDate = "" Then strDate = "0001-01-01"
                수정일시 = Date.Parse(strDate)
                수정자 = checknull(odbcReader("수정자"), "S")
            End If
            odbcReader.Close()
            read레코드 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' initAll clears ID as well, so the lookup always uses the given codes; when nothing matches,
    ''' ID remains 0.
    ''' </summary>
    Public Function read레코드(ByVal str사업장코드 As String, ByVal str직급코드 As String) As Boolean
        read레코드 = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Dim strDate As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            Call initAll()

            strSQL = "SELECT A.*, B.사업장명 FROM " & TBLNAME_직급정보 & " A"
            strSQL = strSQL & " LEFT JOIN " & cls사업장정보.TBLNAME_사업장정보 & " B ON A.사업장코드=B.사업장코드"
            strSQL = strSQL & " WHERE A.사업장코드=?"
            strSQL = strSQL & " AND A.직급코드=?"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@사업장코드", If(str사업장코드, ""))
            odbcCmd.Parameters.AddWithValue("@직급코드", If(str직급코드, ""))
            odbcReader = odbcCmd.ExecuteReader
            If odbcReader.HasRows Then
                odbcReader.Read()

                ID = checknull(odbcReader("ID"), "L")
                사업장코드 = checknull(odbcReader("사업장코드"), "S")
                사업장명 = checknull(odbcReader("사업장명"), "S")
                직급코드 = checknull(odbcReader("직급코드"), "S")
                직급명 = checknull(odbcReader("직급명"), "S")
                권한등급 = checknull(odbcReader("권한등급"), "N")
                비고 = checknull(odbcReader("비고"), "S")
                사용여부 = checknull(odbcReader("사용여부"), "S")

                strDate = checknull(odbcReader("등록일시"), "S")
                If strDate = "" Then strDate = "0001-01-01"
                등록일시 = Date.Parse(strDate)
                등록자 = checknull(odbcReader("등록자"), "S")

                strDate = checknull(odbcReader("수정일시"), "S")
                If strDate = "" Then strDate = "0001-01-01"
                수정일시 = Date.Parse(strDate)
                수정자 = checknull(odbcReader("수정자"), "S")
            End If
            odbcReader.Close()
            read레코드 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Proposes the next code for the current site from the highest existing code. For example, a
    ''' maximum of P0012 has its first character dropped by Mid, leaving 12, which gives P0013; with
    ''' no rows MAX yields NULL, which gives P0001.
    ''' </summary>
    Public Function get신규직급코드(ByRef str신규직급코드 As String) As Boolean
        get신규직급코드 = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Try
            ' Cleared first so the ByRef result is empty if the gate is closed or the query fails.
            str신규직급코드 = ""
            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)
            Dim strMax직급코드 As String
            Dim mx As Integer


            strSQL = "SELECT MAX(직급코드) AS 최종직급코드 FROM " & TBLNAME_직급정보
            strSQL = strSQL & " WHERE 사업장코드=?"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@사업장코드", If(사업장코드, ""))
            odbcReader = odbcCmd.ExecuteReader
            strMax직급코드 = ""
            If odbcReader.HasRows Then
                odbcReader.Read()
                strMax직급코드 = checknull(odbcReader("최종직급코드"), "S")
            End If
            odbcReader.Close()

            mx = 0
            ' MAX compares strings, which matches numeric order only while every code is one
            ' letter followed by four zero-padded digits.
            If strMax직급코드 <> "" Then
                mx = checknull(Mid(strMax직급코드, 2), "N")
            End If
            str신규직급코드 = "P" & Format(mx + 1, "0000")
            get신규직급코드 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Appends one item per rank whose 사용여부 equals cls사용여부.사용, ordered by code, as text like
    ''' "대리=P0009"; existing items are not cleared first.
    ''' </summary>
    Public Shared Function load직급목록(ByVal str사업장코드 As String, ByRef cb직급 As System.Windows.Forms.ComboBox) As Boolean
        load직급목록 = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Dim str항목 As String
        Try
            ' Being shared, this method has no scrid and passes its own name to the gate instead.
            If DatabaseManager.g_canDoQuery("cls직급정보.load직급목록()") = False Then GoTo TheEnd
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "SELECT * FROM " & TBLNAME_직급정보 '직급정보
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " AND 사용여부='" & cls사용여부.사용 & "'"
            strSQL = strSQL & " ORDER BY 직급코드"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@사업장코드", If(str사업장코드, ""))
            odbcReader = odbcCmd.ExecuteReader
            While (odbcReader.Read())
                str항목 = checknull(odbcReader("직급명"), "S")
                str항목 = str항목 & "=" & checknull(odbcReader("직급코드"), "S")
                cb직급.Items.Add(str항목)
            End While
            odbcReader.Close()
            load직급목록 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Same query as the ComboBox overload, but each item gets 직급코드 as its first argument and 직급명
    ''' as its second instead of one joined string.
    ''' </summary>
    Public Shared Function load직급목록(ByVal str사업장코드 As String, ByRef cb직급 As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        load직급목록 = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Try
            If DatabaseManager.g_canDoQuery("cls직급정보.load직급목록()") = False Then GoTo TheEnd
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "SELECT * FROM " & TBLNAME_직급정보 '직급정보
            strSQL = strSQL & " WHERE 사업장코드=?"
            strSQL = strSQL & " AND 사용여부='" & cls사용여부.사용 & "'"
            strSQL = strSQL & " ORDER BY 직급코드"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@사업장코드", If(str사업장코드, ""))
            odbcReader = odbcCmd.ExecuteReader
            While (odbcReader.Read())
                cb직급.Items.Add(checknull(odbcReader("직급코드"), "S"), checknull(odbcReader("직급명"), "S"))
            End While
            odbcReader.Close()
            load직급목록 = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Clears the grid, queries the rows that match the 조건_ fields, and writes each row into the
    ''' active sheet with the columns in COL_LIST order. It returns False without an exception when
    ''' the gate is closed and throws with the failing row and column otherwise.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim odbcAdapter As New OdbcDataAdapter
        Dim strSQL, strCondition, strFields As String
        Dim intRow, intCol As Integer
        Dim dtTemp As Date
        Dim oneRow As DataRow
        Dim dataTable As New DataTable

        Dim countRecord As Integer
        Dim strVal, strDataType As String
        Dim strErrPosition As String

        loadSpread = False

        Try
            결과_자료개수 = 0


            With spread.ActiveSheet
                .RowCount = 0
            End With


            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            ' Parameters are added as each condition is appended (site, then the optional search
            ' term, then 사용여부), which keeps them in the same order as the ? markers.
            odbcCmd.Parameters.Clear()
            strCondition = ""
            strCondition = strCondition & " A.사업장코드=?"
            odbcCmd.Parameters.AddWithValue("@사업장코드", If(조건_사업장코드, ""))
            If 조건_검색어 <> "" Then
                Dim strtmp As String = ""
                If 조건_검색필드 = "직급코드" Then
                    strtmp = strtmp & "   A.직급코드 like ?"
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & 조건_검색어 & "%")
                ElseIf 조건_검색필드 = "직급명" Then
                    strtmp = strtmp & "       A.직급명 like ?"
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & 조건_검색어 & "%")
                ElseIf 조건_검색필드 = "권한등급" Then
                    ' A 권한등급 search adds a condition only when the term converts to a nonzero
                    ' number, so "0" or non-numeric text applies no filter at all; the raw string
                    ' is bound as the value.
                    If checknull(조건_검색어, "N") <> 0 Then
                        strtmp = strtmp & "       A.권한등급 = ?"
                        odbcCmd.Parameters.AddWithValue("@검색어", 조건_검색어)
                    End If
                ElseIf 조건_검색필드 = "비고" Then
                    strtmp = strtmp & "       A.비고 like ?"
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & 조건_검색어 & "%")
                End If
                If strtmp <> "" Then
                    strCondition = strCondition & " AND " & strtmp
                End If
            End If
            ' An empty 조건_사용여부 lists rows of every 사용여부 value.
            If 조건_사용여부 <> "" Then
                ' strCondition always holds the site condition at this point, so the AND is always
                ' added.
                If strCondition <> "" Then strCondition = strCondition & " AND "
                strCondition = strCondition & " A.사용여부=?"
                odbcCmd.Parameters.AddWithValue("@사용여부", 조건_사용여부)
            End If

            strSQL = "SELECT A.*, B.사업장명 FROM " & TBLNAME_직급정보 & " A"
            strSQL = strSQL & " LEFT JOIN " & cls사업장정보.TBLNAME_사업장정보 & " B ON A.사업장코드=B.사업장코드"
            strSQL = strSQL & " WHERE " & strCondition
            strSQL = strSQL & " ORDER BY A.사업장코드, A.직급코드"
            odbcCmd.CommandText = strSQL
            odbcAdapter.SelectCommand = odbcCmd

            dataTable.Clear()
            ' The adapter runs the command and loads all matching rows into the DataTable before
            ' any cell is written.
            odbcAdapter.Fill(dataTable)

            strErrPosition = ""
            With dataTable
                countRecord = .Rows.Count
                결과_자료개수 = countRecord
                intRow = 0
                For intRec As Integer = 0 To countRecord - 1
                    oneRow = .Rows(intRec)
                    With spread.ActiveSheet
                        ' RowCount was set to 0 above, so one row is appended for each record in
                        ' order.
                        If intRow >= .RowCount Then .AddRows(intRow, 1)
                    End With

                    For intCol = 0 To COL_LIST.COUNT - 1
                        strVal = ""
                        strDataType = "C"

                        Select Case intCol
                            Case COL_LIST.사용여부
                                strVal = checknull(oneRow(strFieldList(intCol)), "S") 'Boolean
                                strDataType = "B"
                                ' "1" becomes "True" and any other value, including empty, becomes
                                ' "False"; this column is then written with SetFormula rather than
                                ' SetValue.
                                If strVal = "1" Then strVal = "True" Else strVal = "False"

                            Case COL_LIST.등록일시, COL_LIST.수정일시
                                strVal = checknull(oneRow(strFieldList(intCol)), "S") 'DateTime
                                If strVal <> "" Then
                                    dtTemp = Date.Parse(strVal)
                                    ' Year-1 dates, the empty value used by initData and read레코드,
                                    ' are shown blank; other dates are formatted by
                                    ' getStrDateFull.
                                    If dtTemp.Year = 1 Then
                                        strVal = ""
                                    Else
                                        strVal = getStrDateFull(dtTemp, True)
                                    End If
                                End If

                            Case Else

                                If strFieldList(intCol) <> "" Then
                                    strVal = checknull(oneRow(strFieldList(intCol)), "S")
                                End If

                        End Select

                        'spread에 값 설정 및 타입
                        With spread.ActiveSheet
                            Select Case strDataType
                                Case "B"
                                    .SetFormula(intRow, intCol, strVal)
                                Case Else
                                    .SetValue(intRow, intCol, strVal)
                            End Select
                        End With
                    Next
                    intRow = intRow + 1
                Next
            End With
            dataTable.Clear()

            loadSpread = True
        Catch ex As Exception
            loadSpread = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            ' The message includes the last row, column and value reached, so a conversion failure
            ' can be traced to a specific cell.
            Throw New Exception("row=" & CStr(intRow) & ",col=" & CStr(intCol) & ",strVal=" & strVal & vbCrLf & ex.ToString)
        End Try

TheEnd:
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Assigns the current work site's code to rows whose 사업장코드 is NULL or empty, within its own
    ''' transaction unless bUseTrans is False.
    ''' </summary>
    Public Function 패치_사업장코드_CASENULL(Optional ByVal bUseTrans As Boolean = True) As Boolean
        패치_사업장코드_CASENULL = False
        Dim bTrans As Boolean = False

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then GoTo TheEnd
            If (bUseTrans = True) Then
                Call DatabaseManager.beginTrans()
                bTrans = True
            End If
            Call DatabaseManager.setodbcCmd(odbcCmd, odbcReader)

            strSQL = "UPDATE " & TBLNAME_직급정보
            strSQL = strSQL & " SET 사업장코드=?"
            ' If the target site already has a row with the same 직급코드, the primary key makes the
            ' update fail, and the transaction is rolled back and the error rethrown.
            strSQL = strSQL & " WHERE 사업장코드 IS NULL OR 사업장코드=''"
            odbcCmd.CommandText = strSQL
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@사업장코드", If(g_작업환경.사업장코드, ""))
            odbcCmd.ExecuteNonQuery()
            If (bTrans = True) Then
                Call DatabaseManager.commitTrans()
                bTrans = False
            End If
            패치_사업장코드_CASENULL = True
        Catch ex As Exception
            패치_사업장코드_CASENULL = False
            Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
            If (bTrans = True) Then
                Call DatabaseManager.rollbackTrans()
                bTrans = False
            End If
            Throw New Exception(ex.ToString)
        End Try

TheEnd:
        ' Reached after success with bTrans already False, or after a closed gate before any
        ' transaction started, so in practice only the command is released here.
        Call DatabaseManager.resetodbcCmd(odbcCmd, odbcReader)
        If (bTrans = True) Then
            Call DatabaseManager.rollbackTrans()
            bTrans = False
        End If
    End Function
End Class
