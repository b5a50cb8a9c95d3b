' Keeps the per-market product rows of the 오픈마켓상품정보 table and their link (매칭) to rows of the 상품마스터
' table, over ODBC with positional ? parameters. An instance serves both as a record buffer and as
' a search form. The key fields 오픈마켓번호, 상품번호 and 상품명 select a row, the 만상_ fields hold the linked
' master item, and the 검색조건_ fields drive loadSpread, which fills a spread grid whose columns
' follow COL_LIST and strFieldList. Links are made by assign완전매칭 (master lookup by code, then by
' name, for unlinked grid rows) or by assign만상상품정보 followed by update만상상품정보, and the update...해제
' methods clear them again. Each database method takes its command from DatabaseManager.setodbcCmd
' and hands it back through resetodbcCmd; some rethrow failures wrapped in a new Exception, others
' report them through disErrMsg and return False.
Imports System.Data.Odbc
Imports VB = Microsoft.VisualBasic

''' <summary>
''' An instance is a mutable row buffer. Most methods build their WHERE clauses from the key fields
''' in Me, so set 오픈마켓번호, 상품번호 and 상품명 before calling them. initData, read레코드, assign완전매칭 and the
''' append methods overwrite other fields as they run.
''' </summary>
Public Class cls오픈마켓상품정보

    ''' <summary>
    ''' Screen identifier taken by the constructor and passed to disErrMsg when an instance method
    ''' reports an error to the user.
    ''' </summary>
    Public scrid As String

    '**********************************************************************************
    '>>>
    ' Class Name   : cls오픈마켓상품정보
    '<<<
    '**********************************************************************************
    Public Const clsName As String = "오픈마켓상품정보"

#Region "사용자정의$Enum"
    '***********************************************************************************
    '>>>
    ' Enum Name        : COL_LIST
    '
    ' Description.     : Enum Declaration
    '<<<
    '***********************************************************************************
    Enum COL_LIST
        매칭여부
        만상등록여부
        상품번호
        상품명
        규격
        단위
        만상_상품분류
        만상_제조사
        만상_상품명
        만상_규격
        만상_단위
        만상_상품코드
        수정여부
        ''' <summary>
        ''' COUNT equals the number of grid columns above it (13) and bounds the per-cell loop in
        ''' loadSpread. strFieldList must hold exactly one entry per member above it, in the same
        ''' order, or cells will read the wrong result column.
        ''' </summary>
        COUNT
    End Enum

    '***********************************************************************************
    '>>>
    ' Enum Name        : FLD_LEN
    '
    ' Description.     : Enum Declaration
    '<<<
    '***********************************************************************************
    Enum FLD_LEN
        만상_상품코드      = 128
        만상_상품명        = 255
        만상_규격          = 255
        만상_단위          = 32
        만상_제조사        = 32
        만상_모델명        = 32
        오픈마켓번호       = 2
        상품번호           = 32
        상품명             = 255
        규격               = 255
        단위               = 32
        제조사             = 32
        모델명             = 32
        매입부가세포함여부 = 1
        매출부가세포함여부 = 1
        상품등록자         = 32
        상품수정자         = 32
        신규상품여부       = 1
        매칭여부           = 1
        만상등록여부       = 1
    End Enum
#End Region

#Region "Mem$Field"
    '***********************************************************************************
    '>>>
    ' Member Name    : (테이블정보)
    '
    ' Description.    : Member Field Declaration
    '<<<
    '***********************************************************************************

    Public Shared TBLNAME_오픈마켓상품정보 As String = "오픈마켓상품정보" '<- 테이블명

    ''' <summary>
    ''' Runs the four initializers in order: keys, record data, search conditions, result count.
    ''' 검색조건_오픈마켓번호 is not reset by any of them and keeps its declared initial value.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initKey()
        Call initData()
        Call init검색조건()
        Call init검색결과()
    End Sub

    ''' <summary>
    ''' Clears only the three columns that form the table's primary key. initData leaves these
    ''' untouched, and read레코드 relies on that: it calls initData and then queries by these same
    ''' fields.
    ''' </summary>
    Public Sub initKey()
        With Me
            .오픈마켓번호 = ""
            .상품번호 = ""
            .상품명 = ""
        End With
    End Sub

    ''' <summary>
    ''' Resets every non-key field to the defaults the table itself declares: both VAT flags 'Y' and
    ''' the status flags 'N'. Prices and ID become zero, and both timestamps become
    ''' DateTime.MinValue by parsing 0001-01-01. After read레코드 finds no row, ID is still the 0 set
    ''' here.
    ''' </summary>
    Public Sub initData()
        With Me
            .ID = 0
            .만상_상품코드 = ""
            .만상_상품명 = ""
            .만상_규격 = ""
            .만상_단위 = ""
            .만상_상품분류 = ""
            .만상_제조사 = ""
            .만상_모델명 = ""
            .제조사 = ""
            .규격 = ""
            .단위 = ""
            .매입가격 = 0
            .매입부가세포함여부 = "Y"
            .도매가격 = 0
            .소매가격 = 0
            .매출부가세포함여부 = "Y"
            .상품등록일시 = DateTime.Parse("0001-01-01")
            .상품등록자 = ""
            .상품수정일시 = DateTime.Parse("0001-01-01")
            .상품수정자 = ""
            .신규상품여부 = "N"
            .매칭여부 = "N"
            .만상등록여부 = "N"

        End With
    End Sub

    ''' <summary>
    ''' Default search: not the whole market, only unmatched rows (b매칭 False), and no keyword.
    ''' loadSpread shows how each flag shapes the WHERE clause.
    ''' </summary>
    Public Sub init검색조건()
        With Me
            .검색조건_b매칭 = False
            .검색조건_b전체 = False
            .검색조건_검색어 = ""
        End With
    End Sub

    Public Sub init검색결과()
        With Me
            ' Holds the row count of the last loadSpread. It is zeroed here and again at the start
            ' of every load, so a failed load leaves it at 0.
            .검색결과_n자료개수 = 0
        End With
    End Sub

#End Region

#Region "TablenameList"
    ''' <summary>
    ''' Shared method that creates the table and its secondary index in the dialect of g_작업환경.DB종류.
    ''' It returns False, after an information box, only when DatabaseManager.g_canDoQuery refuses
    ''' the screen id. Exceptions from either CREATE statement are caught and dropped, so every
    ''' other path returns True.
    ''' </summary>
    Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Nothing)
                Return False
            End If

            Call cls데이터테이블.initFirst()
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "CREATE TABLE " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & "("

            ' ID is generated by the database in both dialects: AUTO_INCREMENT for MYSQL,
            ' IDENTITY(1,1) otherwise. No statement in this class writes ID. It is declared unique
            ' but is not the key.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "만상_상품코드      varchar(128) NULL ,"
            strSQL = strSQL & "만상_상품명        varchar(255) NULL ,"
            strSQL = strSQL & "만상_규격          varchar(255) NULL ,"
            strSQL = strSQL & "만상_단위          varchar(32) NULL ,"
            strSQL = strSQL & "만상_제조사        varchar(32) NULL ,"
            strSQL = strSQL & "만상_모델명        varchar(32) NULL ,"
            strSQL = strSQL & "오픈마켓번호       char(02) not NULL default '',"
            strSQL = strSQL & "상품번호           varchar(32)  NOT NULL default '',"
            strSQL = strSQL & "상품명             varchar(255) NOT NULL default '',"
            strSQL = strSQL & "규격               varchar(128) NULL,"
            strSQL = strSQL & "단위               varchar(32) NULL,"
            strSQL = strSQL & "제조사             varchar(32) NULL,"
            strSQL = strSQL & "모델명             varchar(32) NULL,"
            ' DatabaseManager.g_strFloat must supply both the column type and its trailing comma,
            ' because the next fragment starts without a separator. The same holds for the two
            ' price columns that follow.
            strSQL = strSQL & "매입가격           " & DatabaseManager.g_strFloat
            strSQL = strSQL & "매입부가세포함여부 char(1) null default 'Y',"
            strSQL = strSQL & "도매가격           " & DatabaseManager.g_strFloat
            strSQL = strSQL & "소매가격           " & DatabaseManager.g_strFloat
            strSQL = strSQL & "매출부가세포함여부 char(1) null default 'Y',"
            strSQL = strSQL & "상품등록일시       datetime null,"
            strSQL = strSQL & "상품등록자         varchar(32) null,"
            strSQL = strSQL & "상품수정일시       datetime null,"
            strSQL = strSQL & "상품수정자         varchar(32) null,"
            strSQL = strSQL & "신규상품여부       char(1) NULL default 'N',"
            strSQL = strSQL & "매칭여부           char(1) NULL default 'N',"
            strSQL = strSQL & "만상등록여부       char(1) NULL default 'N',"
            ' The key is the triple (오픈마켓번호, 상품번호, 상품명). One market may therefore hold rows that
            ' share a 상품번호 but differ in name, or several rows with an empty 상품번호 told apart only
            ' by name. For that reason the single-row methods add 상품명 to their WHERE only when
            ' 상품번호 is empty.
            strSQL = strSQL & "constraint p1_오픈마켓상품정보 primary key (오픈마켓번호, 상품번호, 상품명),"
            strSQL = strSQL & "constraint u1_오픈마켓상품정보 unique (ID)"
            strSQL = strSQL & ") " & DatabaseManager.g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' Secondary index on (오픈마켓번호, 상품명), the column pair used by the name-based lookups
            ' made when 상품번호 is empty.
            strSQL = "CREATE INDEX IDX1_오픈마켓상품정보 ON " & TBLNAME_오픈마켓상품정보 & "(오픈마켓번호, 상품명)"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Passes each string field through DatabaseManager.EStr together with the width of its column
    ''' in createDB테이블; 규격 uses 128, as the table does. write레코드 calls this before anything else, so
    ''' its existence check and SQL see the conditioned values.
    ''' </summary>
    Public Sub validate레코드()
        With Me
            .만상_상품코드 = DatabaseManager.EStr(.만상_상품코드, 128)
            .만상_상품명 = DatabaseManager.EStr(.만상_상품명, 255)
            .만상_규격 = DatabaseManager.EStr(.만상_규격, 255)
            .만상_단위 = DatabaseManager.EStr(.만상_단위, 32)
            .만상_제조사 = DatabaseManager.EStr(.만상_제조사, 32)
            .만상_모델명 = DatabaseManager.EStr(.만상_모델명, 32)
            .오픈마켓번호 = DatabaseManager.EStr(.오픈마켓번호, 2)
            .상품번호 = DatabaseManager.EStr(.상품번호, 32)
            .상품명 = DatabaseManager.EStr(.상품명, 255)
            .규격 = DatabaseManager.EStr(.규격, 128)
            .단위 = DatabaseManager.EStr(.단위, 32)
            .제조사 = DatabaseManager.EStr(.제조사, 32)
            .모델명 = DatabaseManager.EStr(.모델명, 32)
            .매입부가세포함여부 = DatabaseManager.EStr(.매입부가세포함여부, 1)
            .매출부가세포함여부 = DatabaseManager.EStr(.매출부가세포함여부, 1)
            .상품등록자 = DatabaseManager.EStr(.상품등록자, 32)
            .상품수정자 = DatabaseManager.EStr(.상품수정자, 32)
            .신규상품여부 = DatabaseManager.EStr(.신규상품여부, 1)
            .매칭여부 = DatabaseManager.EStr(.매칭여부, 1)
            .만상등록여부 = DatabaseManager.EStr(.만상등록여부, 1)
        End With
    End Sub

    ''' <summary>
    ''' Inserts or updates the row identified by the key fields. str기록방법 matters only when it equals
    ''' cls기록종류.추가 and the row already exists. In that case b중복오류표시 True throws a duplicate error
    ''' and False returns True without writing anything. Any other mode on an existing row updates
    ''' it, and any mode on a missing row inserts it. The method returns True or throws; it never
    ''' returns False.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim ret As Boolean = False
        Dim rs As OdbcDataReader
        Dim cmd As OdbcCommand

        Dim strSQL As String
        Dim bNew As Boolean = True

        Try
            Call validate레코드()
            Call DatabaseManager.setodbcCmd(cmd, rs)

            bNew = True

            ' ODBC binds ? markers by position, not by the names given to AddWithValue. Every
            ' AddWithValue sequence in this class must therefore follow the order of the ? markers
            ' in the statement text.
            cmd.Parameters.Clear()
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            ' With a 상품번호, existence is decided by market and 상품번호 alone, so a changed name still
            ' counts as the same row. With an empty 상품번호, the name is added to the lookup.
            If Me.상품번호 <> "" Then
                strSQL = strSQL & " WHERE 오픈마켓번호=? and 상품번호=?"
                ' Concatenating "" turns a Nothing field into an empty string, so the parameter is
                ' never bound as a null. The same idiom is used throughout the class.
                cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                cmd.Parameters.AddWithValue("상품번호", "" & Me.상품번호)
            Else
                strSQL = strSQL & " WHERE 오픈마켓번호=? and 상품번호=? and 상품명=?"
                cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                cmd.Parameters.AddWithValue("상품번호", "" & Me.상품번호)
                cmd.Parameters.AddWithValue("상품명", "" & Me.상품명)
            End If

            cmd.CommandText = strSQL
            rs = cmd.ExecuteReader
            If rs.HasRows Then
                bNew = False
            End If
            rs.Close()
            cmd.Parameters.Clear()

            ' Example: with 추가 and a row for market 01 and 상품번호 P1 already present, b중복오류표시 True
            ' raises the message naming the three key values, and the Catch below rewraps it. With
            ' False, the method jumps straight to the cleanup and returns True.
            If str기록방법 = DatabaseManager.cls기록종류.추가 And bNew = False Then
                If b중복오류표시 = True Then
                    Throw New Exception("오픈마켓번호 [" & Me.오픈마켓번호 & "],상품번호 [" & Me.상품번호 & "],상품명 [" & Me.상품명 & "]이 이미 존재하여" & vbCrLf & "같은 상품을 추가할 수 없습니다")
                Else
                    ret = True
                    Exit Try
                End If
            End If

            ' A new row records the current time and g_작업환경.작업자아이디 as its creation stamp. It is
            ' stored with 신규상품여부 'Y' and both match flags 'N' whatever Me holds, and the 만상_
            ' fields are not written on insert.
            If bNew Then
                Me.상품등록일시 = DateTime.Now
                Me.상품등록자 = g_작업환경.작업자아이디
                strSQL = "INSERT INTO " & TBLNAME_오픈마켓상품정보
                strSQL = strSQL & "(오픈마켓번호,상품번호,상품명,규격,단위,제조사,모델명"
                strSQL = strSQL & ",매입가격,매입부가세포함여부, 도매가격,소매가격, 매출부가세포함여부"
                strSQL = strSQL & ",상품등록일시, 상품등록자"
                strSQL = strSQL & ",신규상품여부,매칭여부,만상등록여부)"
                strSQL = strSQL & " VALUES ("
                strSQL = strSQL & "?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                ' Prices go into the text as numbers rather than bound parameters; only string
                ' values are passed through parameters.
                strSQL = strSQL & "," & Me.매입가격
                strSQL = strSQL & ",?"
                strSQL = strSQL & "," & Me.도매가격
                strSQL = strSQL & "," & Me.소매가격
                strSQL = strSQL & ",?"
                ' The timestamp is formatted with the "u" pattern (yyyy-MM-dd HH:mm:ssZ), the
                ' trailing Z is removed, and the result is wrapped in DatabaseManager.DATE_QT on
                ' both sides. "u" on a DateTime does not convert to UTC, so the local time from
                ' DateTime.Now is stored as it is.
                strSQL = strSQL & "," & DatabaseManager.DATE_QT & Me.상품등록일시.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strSQL = strSQL & ",?"
                ' Ten parameters for the ten ? markers above, in the same order: the seven text
                ' columns, the two VAT flags, then the creator.
                cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                cmd.Parameters.AddWithValue("상품번호", "" & Me.상품번호)
                cmd.Parameters.AddWithValue("상품명", "" & Me.상품명)
                cmd.Parameters.AddWithValue("규격", "" & Me.규격)
                cmd.Parameters.AddWithValue("단위", "" & Me.단위)
                cmd.Parameters.AddWithValue("제조사", "" & Me.제조사)
                cmd.Parameters.AddWithValue("모델명", "" & Me.모델명)
                cmd.Parameters.AddWithValue("매입부가세포함여부", "" & Me.매입부가세포함여부)
                cmd.Parameters.AddWithValue("매출부가세포함여부", "" & Me.매출부가세포함여부)
                cmd.Parameters.AddWithValue("상품등록자", "" & Me.상품등록자)

                strSQL = strSQL & ",'Y', 'N', 'N'"

                strSQL = strSQL & ")"
            Else
                ' An existing row keeps its 상품번호 and creation stamp. All editable columns,
                ' including the six 만상_ link fields, are overwritten from Me. 신규상품여부 and both
                ' match flags are left as stored, and 오픈마켓번호 is set to the value already used in
                ' the WHERE.
                Me.상품수정일시 = DateTime.Now
                Me.상품수정자 = g_작업환경.작업자아이디
                strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
                strSQL = strSQL & " SET"
                strSQL = strSQL & " 만상_상품코드=?"
                strSQL = strSQL & ",만상_상품명=?"
                strSQL = strSQL & ",만상_규격=?"
                strSQL = strSQL & ",만상_단위=?"
                strSQL = strSQL & ",만상_제조사=?"
                strSQL = strSQL & ",만상_모델명=?"

                strSQL = strSQL & ",오픈마켓번호=?"
                strSQL = strSQL & ",상품명=?"
                strSQL = strSQL & ",규격=?"
                strSQL = strSQL & ",단위=?"
                strSQL = strSQL & ",제조사=?"
                strSQL = strSQL & ",모델명=?"
                strSQL = strSQL & ",매입가격=" & Me.매입가격
                strSQL = strSQL & ",매입부가세포함여부=?"
                strSQL = strSQL & ",도매가격=" & Me.도매가격
                strSQL = strSQL & ",소매가격=" & Me.소매가격
                strSQL = strSQL & ",매출부가세포함여부=?"
                strSQL = strSQL & ",상품수정일시=" & DatabaseManager.DATE_QT & Me.상품수정일시.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strSQL = strSQL & ",상품수정자=?"
                strSQL = strSQL & " WHERE 오픈마켓번호=?"
                strSQL = strSQL & " and 상품번호=?"
                cmd.Parameters.AddWithValue("만상_상품코드", "" & Me.만상_상품코드)
                cmd.Parameters.AddWithValue("만상_상품명", "" & Me.만상_상품명)
                cmd.Parameters.AddWithValue("만상_규격", "" & Me.만상_규격)
                cmd.Parameters.AddWithValue("만상_단위", "" & Me.만상_단위)
                cmd.Parameters.AddWithValue("만상_제조사", "" & Me.만상_제조사)
                cmd.Parameters.AddWithValue("만상_모델명", "" & Me.만상_모델명)
                cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                cmd.Parameters.AddWithValue("상품명", "" & Me.상품명)
                cmd.Parameters.AddWithValue("규격", "" & Me.규격)
                cmd.Parameters.AddWithValue("단위", "" & Me.단위)
                cmd.Parameters.AddWithValue("제조사", "" & Me.제조사)
                cmd.Parameters.AddWithValue("모델명", "" & Me.모델명)
                cmd.Parameters.AddWithValue("매입부가세포함여부", "" & Me.매입부가세포함여부)
                cmd.Parameters.AddWithValue("매출부가세포함여부", "" & Me.매출부가세포함여부)
                cmd.Parameters.AddWithValue("상품수정자", "" & Me.상품수정자)
                ' The two or three WHERE parameters come after the fifteen SET parameters,
                ' matching the marker order. 상품명 joins the WHERE only for an empty 상품번호, the same
                ' rule the existence check used.
                cmd.Parameters.AddWithValue("W_오픈마켓번호", "" & Me.오픈마켓번호)
                cmd.Parameters.AddWithValue("W_상품번호", "" & Me.상품번호)
                If Me.상품번호 = "" Then
                    strSQL = strSQL & " and 상품명=?"
                    cmd.Parameters.AddWithValue("W_상품명", "" & Me.상품명)
                End If
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret
    End Function


    ''' <summary>
    ''' Fills the grid with the rows of 검색조건_오픈마켓번호 that pass the search conditions, plus display
    ''' columns joined from the master and category tables. It sets 검색결과_n자료개수 and returns True on
    ''' success. On error it shows disErrMsg and returns False, possibly leaving a partly filled
    ''' grid.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByRef StatusBar2 As StatusBar = Nothing) As Boolean
        Dim ret As Boolean = False
        Dim da As New OdbcDataAdapter

        Dim bProgressBar As Boolean
        Dim dt As New DataTable
        Dim cmd As OdbcCommand

        bProgressBar = False
        ' The progress bar exists only when a status bar is passed; every later use of pb1 is
        ' guarded by bProgressBar.
        If StatusBar2 IsNot Nothing Then
            bProgressBar = True
        End If

        Dim pb1 As ProgressBar
        If bProgressBar = True Then
            pb1 = cls공통.newProgressBar(Nothing)
            pb1.Parent = StatusBar2
            pb1.Visible = True
        End If

        Dim rs As OdbcDataReader
        Dim row As DataRow

        Try
            ' The grid and the count are cleared before the query, so a failing load cannot leave
            ' stale rows from an earlier search.
            spread.ActiveSheet.RowCount = 0
            Me.검색결과_n자료개수 = 0

            Call DatabaseManager.setodbcCmd(cmd, rs)
            cmd.Parameters.Clear()
            Dim nRow As Integer
            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            Dim strT, strW, str검색어 As String
            strW = ""
            ' The market filter is always the first condition and the first parameter. The clauses
            ' below are appended with AND after it.
            strW = strW & " 오픈마켓번호=?"
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & 검색조건_오픈마켓번호)

            ' Unless 검색조건_b전체 is set, rows are split by match state. b매칭 True keeps 매칭여부='Y';
            ' False keeps every other value, including NULL, so the two views together cover the
            ' whole market.
            If 검색조건_b전체 = False Then

                If strW <> "" Then strW = strW & " AND "

                If 검색조건_b매칭 Then
                    strW = strW & " 매칭여부='Y'"
                Else
                    strW = strW & " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If

            End If

            ' The keyword is wrapped in % and matched as a substring against four columns, bound
            ' as four identical parameters. For the keyword ab, each parameter is %ab%. Any % or _
            ' typed in the keyword also acts as a LIKE wildcard.
            If 검색조건_검색어 <> "" Then
                str검색어 = "%" & 검색조건_검색어 & "%"

                If strW <> "" Then strW = strW & " AND "
                strW = strW & "(상품번호 like ?" & " OR 상품명 LIKE ?" & " OR 규격 LIKE ?" & " OR 단위 LIKE ?)"
                cmd.Parameters.AddWithValue("상품번호", str검색어)
                cmd.Parameters.AddWithValue("상품명", str검색어)
                cmd.Parameters.AddWithValue("규격", str검색어)
                cmd.Parameters.AddWithValue("단위", str검색어)
            End If

            If strW <> "" Then
                strSQL = strSQL & " WHERE " & strW
            End If
            ' The filtered query becomes the derived table A, so the joins below add display
            ' columns without changing which rows qualify. The outer text adds no ? markers, so
            ' the parameters bound so far still line up.
            strT = strSQL
            strSQL = "SELECT A.*"
            Dim cls상품마스터_f As cls상품마스터_필드정보
            cls상품마스터_f = g_작업환경.m_cls상품마스터_필드정보
            ' The master's maker column is read through the join under the alias 마스터_제조사. With no
            ' configured name, a constant '' is selected instead.
            If cls상품마스터_f.상품제조사 <> "" Then
                strSQL = strSQL & ",B." & cls상품마스터_f.상품제조사 & " AS 마스터_제조사"
            Else
                strSQL = strSQL & ",'' AS 마스터_제조사"
            End If

            Dim cls상품분류_f As cls상품분류_필드정보
            cls상품분류_f = g_작업환경.m_cls상품분류_필드정보

            ' The category name is selected from alias 분류 only when both the code and the name
            ' columns are configured. Otherwise a constant '' fills the 만상_상품분류 column.
            If cls상품분류_f.분류코드 <> "" And cls상품분류_f.분류명 <> "" Then
                strSQL = strSQL & ", 분류." & cls상품분류_f.분류명 & " AS 만상_상품분류"
            Else
                strSQL = strSQL & ", '' as 만상_상품분류"
            End If

            strSQL = strSQL & " FROM (" & strT & ") A"
            ' LEFT JOIN keeps rows without a linked master item. Their joined columns come back
            ' NULL and are turned into empty text by checknull.
            strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
            strSQL = strSQL & " ON A.만상_상품코드=B." & cls상품마스터_f.상품코드
            Dim str상품분류코드 As String
            ' The master's category code column is copied before the field-info reference is
            ' dropped, because the second join still needs it.
            str상품분류코드 = cls상품마스터_f.상품분류코드
            cls상품마스터_f = Nothing

            ' The category join is added whenever 분류코드 is configured. The select list references
            ' 분류 only under the stricter test above, so it never names the alias without this
            ' join.
            If cls상품분류_f.분류코드 <> "" Then
                strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류" & " ON B." & str상품분류코드 & "=분류." & cls상품분류_f.분류코드
            End If

            cls상품분류_f = Nothing

            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)
            cmd.Parameters.Clear()
            Dim nCols As Integer = COL_LIST.COUNT
            Dim nDtRows As Integer
            nDtRows = dt.Rows.Count
            Dim nRows As Integer
            With spread.ActiveSheet
                .RowCount = nDtRows
                nRow = 0
                For nRows = 0 To nDtRows - 1
                    row = dt.Rows(nRows)
                    If bProgressBar = True Then
                        ' Progress moves in whole tens. With 40 rows, row 4 gives 10 and is shown,
                        ' while row 5 gives CInt(12.5)=12 and is skipped. An empty result never
                        ' enters the loop, so the division is never by zero.
                        If CInt((nRows / nDtRows) * 100) Mod 10 = 0 Then
                            pb1.Value = CInt((nRows / nDtRows) * 100)
                        End If
                    End If
                    If nRow >= .RowCount Then
                        .AddRows(nRow, 1)
                    End If

                    Dim str1 As String
                    Dim nCol As Integer
                    For nCol = 0 To nCols - 1
                        str1 = ""
                        Select Case nCol
                            ' The two flag columns are written as the formula True or False, which
                            ' the grid shows as check states. Only 'Y' or 'y' counts as checked;
                            ' NULL and every other value give False.
                            Case COL_LIST.매칭여부, COL_LIST.만상등록여부
                                str1 = cls공통.checknull(row(strFieldList(nCol)), "S")
                                If str1 = "Y" Or str1 = "y" Then
                                    str1 = "True"
                                Else
                                    str1 = "False"
                                End If

                                .Cells(nRow, nCol).Formula = str1
                            ' strFieldList maps the column index to a result column, and its empty
                            ' entry for 수정여부 leaves that cell blank. Column 만상_제조사 shows 마스터_제조사,
                            ' the maker read live from the master row, not the stored 만상_제조사.
                            Case Else

                                If strFieldList(nCol) <> "" Then
                                    str1 = cls공통.checknull(row(strFieldList(nCol)), "S")
                                End If

                                .Cells(nRow, nCol).Text = str1

                        End Select
                    Next
                    nRow = nRow + 1
                Next
            End With
            Me.검색결과_n자료개수 = nDtRows
            ret = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        If bProgressBar = True Then
            pb1.Visible = False
            pb1.Dispose()
            StatusBar2.Refresh()
        End If
        Return ret

    End Function

    ''' <summary>
    ''' Result column names in COL_LIST order, 13 entries for the 13 grid columns. Index 7 reads the
    ''' join alias 마스터_제조사, and the final empty entry marks the 수정여부 column, which has no database
    ''' source.
    ''' </summary>
    Public strFieldList() As String = New String() {"매칭여부", "만상등록여부", "상품번호", "상품명", "규격", "단위", "만상_상품분류", "마스터_제조사", "만상_상품명", "만상_규격", "만상_단위", "만상_상품코드", ""}

    ''' <summary>
    ''' For every grid row whose 만상_상품코드 cell is blank, looks up a master item and, if one is found,
    ''' stores the link in the table with 매칭여부 'Y'. The grid cells are not updated. Me.오픈마켓번호 must
    ''' hold the grid's market, and the Me.만상_ fields are overwritten as scratch space. The method
    ''' returns True or throws.
    ''' </summary>
    Public Function assign완전매칭(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByRef StatusBar2 As StatusBar = Nothing) As Boolean
        Dim ret As Boolean = False
        Dim da As New OdbcDataAdapter

        Dim bProgressBar As Boolean
        Dim dt As New DataTable
        Dim cmd As OdbcCommand

        bProgressBar = False
        If StatusBar2 IsNot Nothing Then
            bProgressBar = True
        End If

        Dim pb1 As ProgressBar
        If bProgressBar = True Then
            pb1 = cls공통.newProgressBar(Nothing)
            pb1.Parent = StatusBar2
            pb1.Visible = True
        End If

        Dim rs As OdbcDataReader

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim nRow As Integer
            Dim strT, strSQL, str상품명, str상품번호 As String
            Dim b상품존재 As Boolean
            Dim nCols As Integer = COL_LIST.COUNT
            Dim nRows, nDtRows As Integer


            b상품존재 = False

            With spread.ActiveSheet
                ' nRow and nRows advance together, so nRow is simply the index of the current grid
                ' row.
                nDtRows = .RowCount
                nRow = 0
                For nRows = 0 To nDtRows - 1
                    If bProgressBar = True Then
                        If CInt((nRows / nDtRows) * 100) Mod 10 = 0 Then
                            pb1.Value = CInt((nRows / nDtRows) * 100)
                        End If
                    End If
                    ' The key values come from the trimmed cell texts, not from Me, so each row is
                    ' matched and updated under its own 상품번호 and 상품명.
                    str상품명 = Trim(.Cells(nRow, COL_LIST.상품명).Text)
                    str상품번호 = Trim(.Cells(nRow, COL_LIST.상품번호).Text)

                    If Trim(.Cells(nRow, COL_LIST.만상_상품코드).Text) = "" Then
                        Dim cls_f As cls상품마스터_필드정보
                        cls_f = g_작업환경.m_cls상품마스터_필드정보

                        strT = ""

                        ' Each configured master column is selected under a fixed alias (상품명,
                        ' 상품규격, 상품단위, 상품제조사, 상품모델명, 상품코드), so the rs! reads below work whatever
                        ' the real column names are. The alias is omitted when the name already
                        ' equals it, and an unconfigured column is replaced by a constant ''.
                        If cls_f.상품명 <> "" Then
                            strT = strT & cls_f.상품명
                            If cls_f.상품명 <> "상품명" Then
                                strT = strT & " AS 상품명"
                            End If
                        Else
                            strT = strT & "'' as 상품명"
                        End If

                        If cls_f.상품규격 <> "" Then
                            strT = strT & ", " & cls_f.상품규격
                            If cls_f.상품규격 <> "상품규격" Then
                                strT = strT & " AS 상품규격"
                            End If
                        Else
                            strT = strT & ", " & "'' AS 상품규격"
                        End If

                        If cls_f.상품단위 <> "" Then
                            strT = strT & ", " & cls_f.상품단위
                            If cls_f.상품단위 <> "상품단위" Then
                                strT = strT & " AS 상품단위"
                            End If
                        Else
                            strT = strT & ", " & "'' AS 상품단위"
                        End If

                        If cls_f.상품제조사 <> "" Then
                            strT = strT & ", " & cls_f.상품제조사
                            If cls_f.상품제조사 <> "상품제조사" Then
                                strT = strT & " AS 상품제조사"
                            End If
                        Else
                            strT = strT & ", " & "'' AS 상품제조사"
                        End If

                        If cls_f.상품모델명 <> "" Then
                            strT = strT & ", " & cls_f.상품모델명
                            If cls_f.상품모델명 <> "상품모델명" Then
                                strT = strT & " AS 상품모델명"
                            End If
                        Else
                            strT = strT & ", '' AS 상품모델명"
                        End If

                        If cls_f.상품코드 <> "" Then
                            strT = strT & ", " & cls_f.상품코드
                            If cls_f.상품코드 <> "상품코드" Then
                                strT = strT & " AS 상품코드"
                            End If
                        Else
                            strT = strT & ", '' AS 상품코드"
                        End If

                        If strT = "" Then
                            strT = "*"
                        End If

                        Dim strF As String
                        strF = strT

                        cmd.Parameters.Clear()
                        strSQL = "SELECT " & strF & " FROM " & cls상품마스터.TBLNAME_상품마스터
                        ' Lookup order: by master code equal to the row's 상품번호, and only if that
                        ' finds nothing, by exact name. Example: 상품번호 P1 and name N tries code P1
                        ' first, then name N. A row with an empty 상품번호 is looked up by name only.
                        If str상품번호 <> "" Then
                            strSQL = strSQL & " WHERE " & cls_f.상품코드 & "=?"
                            cmd.Parameters.AddWithValue("상품코드", str상품번호)
                        Else
                            strSQL = strSQL & " WHERE " & cls_f.상품명 & "=?"
                            cmd.Parameters.AddWithValue("상품명", str상품명)
                        End If
                        cmd.CommandText = strSQL
                        rs = cmd.ExecuteReader
                        If str상품번호 <> "" And rs.HasRows = False Then
                            rs.Close()
                            cmd.Parameters.Clear()
                            strSQL = "SELECT " & strF & " FROM " & cls상품마스터.TBLNAME_상품마스터
                            strSQL = strSQL & " WHERE " & cls_f.상품명 & "=?"
                            cmd.Parameters.AddWithValue("상품명", str상품명)
                            cmd.CommandText = strSQL
                            rs = cmd.ExecuteReader
                        End If

                        ' Only the first returned master row is used when several rows share the
                        ' name.
                        b상품존재 = rs.HasRows
                        If b상품존재 = True Then
                            rs.Read()

                            Me.만상_상품코드 = cls공통.checknull(rs!상품코드, "S")
                            Me.만상_상품명 = cls공통.checknull(rs!상품명, "S")
                            Me.만상_규격 = cls공통.checknull(rs!상품규격, "S")
                            Me.만상_단위 = cls공통.checknull(rs!상품단위, "S")
                            Me.만상_제조사 = cls공통.checknull(rs!상품제조사, "S")
                            Me.만상_모델명 = cls공통.checknull(rs!상품모델명, "S")
                        End If
                        rs.Close()
                        cmd.Parameters.Clear()

                        ' The link is stored under the row's market and 상품번호, with 상품명 added when
                        ' 상품번호 is empty, mirroring the other single-row updates. Rows that found
                        ' no master item are left untouched.
                        If b상품존재 = True Then
                            strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
                            strSQL = strSQL & " SET 매칭여부='Y'"
                            strSQL = strSQL & ", 만상_상품명=?"
                            strSQL = strSQL & ", 만상_규격=?"
                            strSQL = strSQL & ", 만상_단위=?"
                            strSQL = strSQL & ", 만상_제조사=?"
                            strSQL = strSQL & ", 만상_모델명=?"
                            strSQL = strSQL & ", 만상_상품코드=?"
                            strSQL = strSQL & " WHERE 오픈마켓번호=?"
                            strSQL = strSQL & " AND 상품번호=?"
                            cmd.Parameters.AddWithValue("만상_상품명", "" & Me.만상_상품명)
                            cmd.Parameters.AddWithValue("만상_규격", "" & Me.만상_규격)
                            cmd.Parameters.AddWithValue("만상_단위", "" & Me.만상_단위)
                            cmd.Parameters.AddWithValue("만상_제조사", "" & Me.만상_제조사)
                            cmd.Parameters.AddWithValue("만상_모델명", "" & Me.만상_모델명)
                            cmd.Parameters.AddWithValue("만상_상품코드", "" & Me.만상_상품코드)
                            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                            cmd.Parameters.AddWithValue("상품번호", str상품번호)
                            If str상품번호 = "" Then
                                strSQL = strSQL & " AND 상품명=?"
                                cmd.Parameters.AddWithValue("상품명", str상품명)
                            End If


                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                        End If
                        cls_f = Nothing
                    End If
                    nRow = nRow + 1
                Next
            End With
            ret = True
        Catch ex As Exception
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)

        If bProgressBar = True Then
            pb1.Visible = False
            pb1.Dispose()
            StatusBar2.Refresh()
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Copies the chosen master item into the 만상_ fields and sets 매칭여부 'Y' in memory only; call
    ''' update만상상품정보 afterwards to store the link.
    ''' </summary>
    Public Sub assign만상상품정보(ByRef 원본_만상상품 As cls상품마스터)
        With 원본_만상상품
            Me.매칭여부 = "Y"
            Me.만상_상품명 = .상품명
            Me.만상_규격 = .상품규격
            Me.만상_단위 = .상품단위
            Me.만상_상품코드 = .상품코드
            Me.만상_상품분류 = .상품분류명
            Me.만상_제조사 = .상품제조사
            Me.만상_모델명 = .상품모델명
        End With
    End Sub

    ''' <summary>
    ''' Writes 매칭여부 and the six 만상_ columns of the current key row from Me, so the flag stored is
    ''' whatever Me holds rather than a fixed 'Y'. 만상_상품분류 has no table column and is not written.
    ''' Returns True or throws.
    ''' </summary>
    Public Function update만상상품정보() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strSQL As String

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)
            strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " SET 매칭여부=?"
            strSQL = strSQL & ", 만상_상품명=?"
            strSQL = strSQL & ", 만상_규격=?"
            strSQL = strSQL & ", 만상_단위=?"
            strSQL = strSQL & ", 만상_제조사=?"
            strSQL = strSQL & ", 만상_모델명=?"

            strSQL = strSQL & ", 만상_상품코드=?"

            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("매칭여부", "" & Me.매칭여부)
            cmd.Parameters.AddWithValue("만상_상품명", "" & Me.만상_상품명)
            cmd.Parameters.AddWithValue("만상_규격", "" & Me.만상_규격)
            cmd.Parameters.AddWithValue("만상_단위", "" & Me.만상_단위)
            cmd.Parameters.AddWithValue("만상_제조사", "" & Me.만상_제조사)
            cmd.Parameters.AddWithValue("만상_모델명", "" & Me.만상_모델명)
            cmd.Parameters.AddWithValue("만상_상품코드", "" & Me.만상_상품코드)
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
            cmd.Parameters.AddWithValue("상품번호", "" & Me.상품번호)
            If Me.상품번호 = "" Then
                strSQL = strSQL & " AND 상품명=?"
                cmd.Parameters.AddWithValue("상품명", "" & Me.상품명)
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

#End Region

#Region "UpdateCurr레코드"
    ''' <summary>
    ''' Deletes every row of the current 오픈마켓번호, including the pseudo items created by the append
    ''' methods. Returns True or throws.
    ''' </summary>
    Public Function deleteBY오픈마켓() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)
            Dim strSQL As String

            strSQL = "DELETE FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & 오픈마켓번호)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Deletes only rows whose 매칭여부 is exactly 'N'. Rows with 'Y', or with NULL (where the
    ''' comparison is not true), are kept.
    ''' </summary>
    Public Function delete비매칭상품BY오픈마켓() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)
            Dim strSQL As String

            strSQL = "DELETE FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=?"
            strSQL = strSQL & " AND 매칭여부='N'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & 오픈마켓번호)

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function


    ''' <summary>
    ''' Clears the link of every row in the market whose 만상_상품코드 is non-empty. The WHERE tests only
    ''' A's columns, so the joined master table B does not narrow which rows are reset. Returns True
    ''' or throws.
    ''' </summary>
    Public Function update삭제된품목_매칭해제() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)
            Dim strSQL, strT As String

            ' MYSQL takes the multi-table form UPDATE A LEFT JOIN B. Other DB종류 use UPDATE ... FROM with a
            ' LEFT JOIN, where the target table resolves to the alias A used in the WHERE.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                strSQL = strSQL & " ON A.만상_상품코드=B." & g_작업환경.m_cls상품마스터_필드정보.상품코드
            Else
                strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
            End If
            ' Clearing a link resets both flags to 'N' and blanks all six 만상_ columns, matching
            ' what a new row holds.
            strSQL = strSQL & " SET 매칭여부='N'"
            strSQL = strSQL & ", 만상등록여부='N'"
            strSQL = strSQL & ", 만상_상품명=''"
            strSQL = strSQL & ", 만상_규격=''"
            strSQL = strSQL & ", 만상_단위=''"
            strSQL = strSQL & ", 만상_제조사=''"
            strSQL = strSQL & ", 만상_모델명=''"
            strSQL = strSQL & ", 만상_상품코드=''"
            Dim cls_f As cls상품마스터_필드정보
            cls_f = g_작업환경.m_cls상품마스터_필드정보

            strT = g_작업환경.DB종류
            If strT <> "MYSQL" Then
                strSQL = strSQL & " FROM " & TBLNAME_오픈마켓상품정보 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                strSQL = strSQL & " ON A.만상_상품코드=B." & cls_f.상품코드
            End If

            strSQL = strSQL & " WHERE (A.오픈마켓번호=?)" & _
                " AND (A.만상_상품코드 IS NOT NULL AND A.만상_상품코드 <> '')"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & 오픈마켓번호)

            cls_f = Nothing

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Same reset as update삭제된품목_매칭해제, restricted to the single row given by the key fields. 상품명 is
    ''' added to the WHERE when 상품번호 is empty. Returns True or throws.
    ''' </summary>
    Public Function update매칭해제() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)
            Dim strSQL, strT As String

            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                strSQL = strSQL & " ON A.만상_상품코드=B." & g_작업환경.m_cls상품마스터_필드정보.상품코드
            Else
                strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
            End If
            strSQL = strSQL & " SET 매칭여부='N'"
            strSQL = strSQL & ", 만상등록여부='N'"
            strSQL = strSQL & ", 만상_상품명=''"
            strSQL = strSQL & ", 만상_규격=''"
            strSQL = strSQL & ", 만상_단위=''"
            strSQL = strSQL & ", 만상_제조사=''"
            strSQL = strSQL & ", 만상_모델명=''"
            strSQL = strSQL & ", 만상_상품코드=''"
            Dim cls_f As cls상품마스터_필드정보
            cls_f = g_작업환경.m_cls상품마스터_필드정보

            strT = g_작업환경.DB종류
            If strT <> "MYSQL" Then
                strSQL = strSQL & " FROM " & TBLNAME_오픈마켓상품정보 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                strSQL = strSQL & " ON A.만상_상품코드=B." & cls_f.상품코드
            End If

            strSQL = strSQL & " WHERE A.오픈마켓번호=?"
            strSQL = strSQL & " AND A.상품번호=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & 오픈마켓번호)
            cmd.Parameters.AddWithValue("상품번호", "" & 상품번호)
            If Me.상품번호 = "" Then
                strSQL = strSQL & " AND A.상품명=?"
                cmd.Parameters.AddWithValue("상품명", "" & Me.상품명)
            End If

            cls_f = Nothing

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function
    ''' <summary>
    ''' Stores only 만상등록여부 for the key row. Unlike the other single-row updates, a failure is shown
    ''' through disErrMsg and reported as False instead of being thrown.
    ''' </summary>
    Public Function update만상등록여부() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strSQL As String

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " SET 만상등록여부=?"

            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("만상등록여부", "" & Me.만상등록여부)
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
            cmd.Parameters.AddWithValue("상품번호", "" & Me.상품번호)
            If Me.상품번호 = "" Then
                strSQL = strSQL & " AND 상품명=?"
                cmd.Parameters.AddWithValue("상품명", "" & Me.상품명)
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            ret = True
        Catch ex As Exception
            ret = False

            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function
#End Region

#Region "Misc$Function"

    ''' <summary>
    ''' Loads the key row into Me. When no row matches it still returns True, leaving the defaults
    ''' from initData, with ID 0. Failures are thrown.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim ret As Boolean = False
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)
            Dim strSQL As String
            Dim str일시 As String

            ' initData runs first so that fields cannot carry values from an earlier row. It keeps
            ' the key fields, which the WHERE below is built from.
            Call initData()

            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=?"
            strSQL = strSQL & " AND 상품번호=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & 오픈마켓번호)
            cmd.Parameters.AddWithValue("상품번호", "" & 상품번호)
            If Me.상품번호 = "" Then
                strSQL = strSQL & " AND 상품명=?"
                cmd.Parameters.AddWithValue("상품명", "" & Me.상품명)
            End If

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            If rs.HasRows Then
                ' When several rows share a non-empty 상품번호 under different names, the WHERE does
                ' not include the name and only the first row read is loaded.
                rs.Read()

                Me.ID = CLng(cls공통.checknull(rs!ID, "L"))
                Me.오픈마켓번호 = cls공통.checknull(rs!오픈마켓번호, "S")
                Me.상품번호 = cls공통.checknull(rs!상품번호, "S")
                Me.상품명 = cls공통.checknull(rs!상품명, "S")
                Me.규격 = cls공통.checknull(rs!규격, "S")
                Me.단위 = cls공통.checknull(rs!단위, "S")
                Me.제조사 = cls공통.checknull(rs!제조사, "S")
                Me.모델명 = cls공통.checknull(rs!모델명, "S")
                Me.매입가격 = cls공통.checknull(rs!매입가격, "D")
                Me.매입부가세포함여부 = cls공통.checknull(rs!매입부가세포함여부, "S")
                Me.도매가격 = cls공통.checknull(rs!도매가격, "D")
                Me.소매가격 = cls공통.checknull(rs!소매가격, "D")
                Me.매출부가세포함여부 = cls공통.checknull(rs!매출부가세포함여부, "S")

                ' A NULL timestamp comes back as empty text and is replaced by 0001-01-01, so the
                ' field holds DateTime.MinValue instead of failing to parse.
                str일시 = cls공통.checknull(rs!상품등록일시, "S")
                If str일시 = "" Then str일시 = "0001-01-01"
                Me.상품등록일시 = DateTime.Parse(str일시)
                Me.상품등록자 = cls공통.checknull(rs!상품등록자, "S")

                str일시 = cls공통.checknull(rs!상품수정일시, "S")
                If str일시 = "" Then str일시 = "0001-01-01"
                Me.상품수정일시 = DateTime.Parse(str일시)
                Me.상품수정자 = cls공통.checknull(rs!상품수정자, "S")
                Me.신규상품여부 = cls공통.checknull(rs!신규상품여부, "S")

                Me.매칭여부 = cls공통.checknull(rs!매칭여부, "S")
                Me.만상등록여부 = cls공통.checknull(rs!만상등록여부, "S")

                Me.만상_상품코드 = cls공통.checknull(rs!만상_상품코드, "S")
                Me.만상_상품명 = cls공통.checknull(rs!만상_상품명, "S")
                Me.만상_규격 = cls공통.checknull(rs!만상_규격, "S")
                Me.만상_단위 = cls공통.checknull(rs!만상_단위, "S")
                Me.만상_제조사 = cls공통.checknull(rs!만상_제조사, "S")
                Me.만상_모델명 = cls공통.checknull(rs!만상_모델명, "S")

            End If
            rs.Close()
            ret = True

        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try

        Call DatabaseManager.resetodbcCmd(cmd, rs)

        Return ret

    End Function
#End Region

#Region "Member$Variable"
    Public ID As Integer
    ''' <summary>
    ''' The 만상_ fields describe the linked master item. write레코드 stores them only through its update
    ''' path; inserts leave them empty in the table.
    ''' </summary>
    Public 만상_상품코드 As String
    Public 만상_상품명 As String
    Public 만상_규격 As String
    Public 만상_단위 As String
    ''' <summary>
    ''' No table column backs this field. loadSpread fills the grid column of the same name from the
    ''' category join, and assign만상상품정보 sets it in memory.
    ''' </summary>
    Public 만상_상품분류 As String
    Public 만상_제조사 As String
    Public 만상_모델명 As String

    ''' <summary>
    ''' These three fields form the table key, so most statements in the class locate their row
    ''' through them.
    ''' </summary>
    Public 오픈마켓번호 As String
    Public 상품번호 As String
    Public 상품명 As String
    Public 규격 As String
    Public 단위 As String
    Public 제조사 As String
    Public 모델명 As String
    ''' <summary>
    ''' Prices are Double and are concatenated into SQL text as numbers instead of being bound as
    ''' parameters.
    ''' </summary>
    Public 매입가격 As Double
    Public 매입부가세포함여부 As String
    Public 도매가격 As Double
    Public 소매가격 As Double
    Public 매출부가세포함여부 As String
    Public 상품등록일시 As DateTime
    Public 상품등록자 As String
    Public 상품수정일시 As DateTime
    Public 상품수정자 As String
    Public 신규상품여부 As String
    ''' <summary>
    ''' The stored flags hold 'Y' or 'N'. The table default is 'N', and loadSpread renders any value
    ''' other than 'Y' or 'y' as unchecked.
    ''' </summary>
    Public 매칭여부 As String
    Public 만상등록여부 As String
#End Region

#Region "Search$Condition"
    ''' <summary>
    ''' Inputs to loadSpread. The market number is always applied; b전체 disables the match filter,
    ''' b매칭 chooses between matched and unmatched rows, and a non-empty keyword adds the LIKE
    ''' search.
    ''' </summary>
    Public 검색조건_오픈마켓번호 As String = ""
    Public 검색조건_b매칭 As Boolean
    Public 검색조건_b전체 As Boolean
    Public 검색조건_검색어 As String
#End Region

#Region "Search$Result"
    Public 검색결과_n자료개수 As Integer
#End Region

#Region "Data$DefinitionConst"
    ''' <summary>
    ''' Names of pseudo items. The append methods store each one as a row whose 상품번호 and 상품명 both
    ''' equal the name, at most one per market per name.
    ''' </summary>
    Public Const 운반비_명칭 As String = "운반비"
    Public Const 적립금_명칭 As String = "적립금"
    Public Const 이머니_명칭 As String = "이머니"
    Public Const 할인쿠폰_명칭 As String = "할인쿠폰"
    Public Const 기타할인금_명칭 As String = "기타할인금"
    Public Const 서비스이용료_명칭 As String = "서비스이용료"
    Public Const 후불광고비_명칭 As String = "후불광고비"
    ''' <summary>
    ''' Retail price given to a new 운반비 row by append운반비; update운반비 takes its price as an argument
    ''' instead.
    ''' </summary>
    Public Const 운반비_단가 As Integer = 2500


#End Region

#Region "Append$Item"

    ''' <summary>
    ''' Ensures the market has a 운반비 row, creating it with 운반비_단가 as its retail price. An existing
    ''' row is left unchanged. Errors are shown through disErrMsg and reported as False.
    ''' </summary>
    Public Function append운반비() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            ' The item name is a class constant, so it is placed in the text directly; only the
            ' market number is bound.
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.운반비_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            ' initData clears Me's non-key fields and the item name replaces the key, so after
            ' this call Me describes the pseudo item rather than any product it held before.
            If b신규 = True Then
                Call initData()

                Me.상품번호 = cls오픈마켓상품정보.운반비_명칭
                Me.상품명 = cls오픈마켓상품정보.운반비_명칭
                Me.소매가격 = cls오픈마켓상품정보.운반비_단가
                ' Duplicate errors are suppressed because the row's absence was just checked.
                ' write레코드 itself signals failure by throwing, which the Catch here turns into
                ' disErrMsg and False.
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Same pattern as append운반비 for 서비스이용료_명칭, with a retail price of 0.
    ''' </summary>
    Public Function append서비스이용료() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.서비스이용료_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            If b신규 = True Then
                Call initData()

                Me.상품번호 = cls오픈마켓상품정보.서비스이용료_명칭
                Me.상품명 = cls오픈마켓상품정보.서비스이용료_명칭
                Me.소매가격 = 0
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Same pattern as append운반비 for 후불광고비_명칭, with a retail price of 0.
    ''' </summary>
    Public Function append후불광고비() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.후불광고비_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            If b신규 = True Then
                Call initData()

                Me.상품번호 = cls오픈마켓상품정보.후불광고비_명칭
                Me.상품명 = cls오픈마켓상품정보.후불광고비_명칭
                Me.소매가격 = 0
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Same pattern as append운반비 for 적립금_명칭, with a retail price of 0.
    ''' </summary>
    Public Function append적립금() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.적립금_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            If b신규 = True Then
                Call initData()

                Me.상품번호 = cls오픈마켓상품정보.적립금_명칭
                Me.상품명 = cls오픈마켓상품정보.적립금_명칭
                Me.소매가격 = 0
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Same pattern as append운반비 for 이머니_명칭, with a retail price of 0.
    ''' </summary>
    Public Function append이머니() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.이머니_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            If b신규 = True Then
                Call initData()
                Me.상품번호 = cls오픈마켓상품정보.이머니_명칭
                Me.상품명 = cls오픈마켓상품정보.이머니_명칭
                Me.소매가격 = 0
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Same pattern as append운반비 for 할인쿠폰_명칭, with a retail price of 0.
    ''' </summary>
    Public Function append할인쿠폰() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.할인쿠폰_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            If b신규 = True Then
                Call initData()

                Me.상품번호 = cls오픈마켓상품정보.할인쿠폰_명칭
                Me.상품명 = cls오픈마켓상품정보.할인쿠폰_명칭
                Me.소매가격 = 0
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Same pattern as append운반비 for 기타할인금_명칭, with a retail price of 0.
    ''' </summary>
    Public Function append기타할인금() As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.기타할인금_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            If b신규 = True Then
                Call initData()

                Me.상품번호 = cls오픈마켓상품정보.기타할인금_명칭
                Me.상품명 = cls오픈마켓상품정보.기타할인금_명칭
                Me.소매가격 = 0
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

#End Region

    ''' <summary>
    ''' Sets the 운반비 retail price for the current market to d운반비_단가. It creates the row through
    ''' write레코드 when missing and updates it otherwise; errors are shown through disErrMsg and
    ''' reported as False.
    ''' </summary>
    Public Function update운반비(ByVal d운반비_단가 As Double) As Boolean
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader

        Dim ret As Boolean = False
        Dim b신규 As Boolean = False
        Try
            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim strSQL As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.운반비_명칭 & "'"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL

            rs = cmd.ExecuteReader
            b신규 = True
            If rs.HasRows Then
                b신규 = False
            End If
            rs.Close()

            If b신규 = True Then
                Call initData()

                Me.상품번호 = cls오픈마켓상품정보.운반비_명칭
                Me.상품명 = cls오픈마켓상품정보.운반비_명칭
                Me.소매가격 = d운반비_단가
                ret = write레코드(DatabaseManager.cls기록종류.추가, False)
                If ret = False Then
                    Exit Try
                End If
            Else
                ' The existing row's price is rewritten directly. The WHERE has no name condition,
                ' so every row of the market with 상품번호 운반비 receives the new price.
                strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
                strSQL = strSQL & " SET 소매가격=" & d운반비_단가
                strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호='" & cls오픈마켓상품정보.운반비_명칭 & "'"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function

    ''' <summary>
    ''' Inside one transaction, replaces every product name in the market that differs from
    ''' cls공통.normStr of itself with the normalized form. It merges into an already existing
    ''' normalized row and carries the new name into the master and order tables. Commits on
    ''' success; on error it rolls back and throws.
    ''' </summary>
    Public Function process품명정리() As Boolean
        Dim ret As Boolean = False
        Dim da As New OdbcDataAdapter

        Dim dt As New DataTable
        Dim cmd As OdbcCommand

        Dim bStarted As Boolean = False

        Dim rs As OdbcDataReader
        Dim row As DataRow

        Try
            ' The transaction starts before any command is issued. bStarted records that a
            ' rollback or commit is owed.
            Call DatabaseManager.beginTrans()
            bStarted = True

            Call DatabaseManager.setodbcCmd(cmd, rs)

            Dim str상품명, str상품번호, str만상상품코드, str트림, str만상상품코드_매칭 As String
            Dim strSQL, strT As String
            strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
            strSQL = strSQL & " WHERE 오픈마켓번호=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)

            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            dt.Clear()
            ' All rows of the market are read into a DataTable first, so the loop walks a fixed
            ' snapshot while its own updates and deletes change the table.
            da.Fill(dt)
            cmd.Parameters.Clear()
            Dim nDtRows, nRow As Integer
            Dim b레코드있음 As Boolean


            Dim nRows As Integer
            nDtRows = dt.Rows.Count
            nRow = 0
            b레코드있음 = False
            For nRows = 0 To nDtRows - 1
                row = dt.Rows(nRows)

                str상품명 = cls공통.checknull(row("상품명"), "S")
                str상품번호 = cls공통.checknull(row("상품번호"), "S")
                str만상상품코드 = cls공통.checknull(row("만상_상품코드"), "S")
                ' Only rows whose name changes under normalization are touched; all others are
                ' skipped.
                str트림 = cls공통.normStr(str상품명)
                If str상품명 <> str트림 Then

                    str만상상품코드_매칭 = ""
                    ' Because the key includes 상품명, renaming would collide when a row with the
                    ' normalized name already exists under the same 상품번호. That row is looked for
                    ' first, and its 만상_ code is remembered.
                    cmd.Parameters.Clear()
                    strSQL = "SELECT * FROM " & TBLNAME_오픈마켓상품정보
                    strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호=?"
                    strSQL = strSQL & " AND 상품명=?"
                    cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                    cmd.Parameters.AddWithValue("상품번호", "" & str상품번호)
                    cmd.Parameters.AddWithValue("상품명", "" & str트림)
                    cmd.CommandText = strSQL
                    rs = cmd.ExecuteReader

                    b레코드있음 = rs.HasRows
                    If b레코드있음 Then
                        rs.Read()
                        str만상상품코드_매칭 = cls공통.checknull(rs!만상_상품코드, "S")
                    End If
                    rs.Close()
                    cmd.Parameters.Clear()

                    ' The normalized row already exists, so the unnormalized duplicate is removed
                    ' instead of renamed.
                    If b레코드있음 Then
                        strSQL = "DELETE FROM " & TBLNAME_오픈마켓상품정보
                        strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호=?"
                        strSQL = strSQL & " AND 상품명=?"
                        cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                        cmd.Parameters.AddWithValue("상품번호", "" & str상품번호)
                        cmd.Parameters.AddWithValue("상품명", "" & str상품명)
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    Else

                        ' 만상_상품명 is set first, while the WHERE can still match the old name, and
                        ' only on linked rows. The next statement then renames 상품명 itself;
                        ' reversing the two would leave the first matching nothing.
                        strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
                        strSQL = strSQL & " SET 만상_상품명=?"
                        strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호=?"
                        strSQL = strSQL & " AND 상품명=?"
                        strSQL = strSQL & " AND 만상_상품코드<>''"
                        cmd.Parameters.AddWithValue("만상_상품명", "" & str트림)
                        cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                        cmd.Parameters.AddWithValue("상품번호", "" & str상품번호)
                        cmd.Parameters.AddWithValue("상품명", "" & str상품명)
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()

                        strSQL = "UPDATE " & TBLNAME_오픈마켓상품정보
                        strSQL = strSQL & " SET 상품명=?"
                        strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호=?"
                        strSQL = strSQL & " AND 상품명=?"
                        cmd.Parameters.AddWithValue("상품명", "" & str트림)
                        cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                        cmd.Parameters.AddWithValue("상품번호", "" & str상품번호)
                        cmd.Parameters.AddWithValue("W_상품명", "" & str상품명)
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                    End If

                    ' The master item's name is rewritten only when this row was linked and no
                    ' normalized twin supplied a link of its own.
                    If str만상상품코드 <> "" And str만상상품코드_매칭 = "" Then
                        Dim cls상품마스터_f As cls상품마스터_필드정보
                        cls상품마스터_f = g_작업환경.m_cls상품마스터_필드정보

                        strSQL = "UPDATE " & cls상품마스터.TBLNAME_상품마스터
                        strSQL = strSQL & " SET " & cls상품마스터_f.상품명 & "=?"
                        strSQL = strSQL & " WHERE " & cls상품마스터_f.상품코드 & "=?"
                        cmd.Parameters.AddWithValue("상품명", "" & str트림)
                        cmd.Parameters.AddWithValue("상품코드", "" & str만상상품코드)
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()

                        cls상품마스터_f = Nothing
                    End If
                    ' Order lines in the 오픈마켓매출주문상품 table carrying the old name are renamed in
                    ' every case, so they keep matching the surviving product row.
                    strSQL = "UPDATE " & cls오픈마켓매출주문상품.TBLNAME_오픈마켓매출주문상품
                    strSQL = strSQL & " SET 상품명=?"
                    strSQL = strSQL & " WHERE 오픈마켓번호=? AND 상품번호=?"
                    strSQL = strSQL & " AND 상품명=?"
                    cmd.Parameters.AddWithValue("상품명", "" & str트림)
                    cmd.Parameters.AddWithValue("오픈마켓번호", "" & Me.오픈마켓번호)
                    cmd.Parameters.AddWithValue("상품번호", "" & str상품번호)
                    cmd.Parameters.AddWithValue("W_상품명", "" & str상품명)
                    cmd.CommandText = strSQL
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                End If
            Next nRows

            ' Reaching here means every statement succeeded; committing clears bStarted so the
            ' check after the Try does not roll back.
            If bStarted = True Then
                Call DatabaseManager.commitTrans()
            End If
            bStarted = False
            ret = True
        Catch ex As Exception

            ' Any failure rolls back all changes of the run and rethrows the error wrapped in a
            ' new Exception.
            If bStarted = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            bStarted = False
            Call DatabaseManager.resetodbcCmd(cmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        If bStarted = True And ret = False Then
            Call DatabaseManager.rollbackTrans()
        End If


        Call DatabaseManager.resetodbcCmd(cmd, rs)
        Return ret

    End Function


End Class
