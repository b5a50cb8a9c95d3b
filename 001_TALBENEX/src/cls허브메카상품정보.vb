''' <summary>
''' Holds one row of the 허브메카상품정보 table together with the search state of the screen that lists it,
''' and moves that row between these fields, the database over ODBC, and a Spread grid. createDB테이블
''' builds the table with 상품코드 as primary key, write레코드 looks the row up by key and then inserts or
''' updates it, and read레코드 loads a stored row back into the fields. loadSpread runs the current
''' 검색조건 over the table, left-joins the product master and category tables whose column names come
''' from g_작업환경, and fills the grid in COL_LIST order. assign완전매핑 walks the grid rows, finds each
''' one in the product master by a composed name, and marks matches as mapped, while assign만상상품정보
''' with update만상상품정보, and update만상등록여부, record mapping results for one record. Each database method
''' takes its command from setodbcCmd and passes it back to resetodbcCmd.
''' </summary>
Public Class cls허브메카상품정보
    Public scrid As String

    Public Const clsName As String = "허브메카상품정보"
    '-------------------------------------------------------------------
    ' 클래스 데이터 멤버 정의
    '-------------------------------------------------------------------
    ' 테이블의 칼럼 멤버 정의
    Public ID As Integer
    ''' <summary>
    ''' Shared, so every instance and the Shared createDB테이블 build their SQL against the same table
    ''' name.
    ''' </summary>
    Public Shared TBLNAME_허브메카상품정보 As String = "허브메카상품정보"
    ''' <summary>
    ''' The 만상_ fields hold values taken from the matched product master row. Only 만상_상품코드, 만상_상품명,
    ''' 만상_상품규격 and 만상_상품단위 are table columns, while 만상_상품분류 and 만상_상품제조사 live only in memory here
    ''' and reach the grid through aliases in loadSpread's join.
    ''' </summary>
    Public 만상_상품코드 As String
    Public 만상_상품명 As String
    Public 만상_상품규격 As String
    Public 만상_상품단위 As String
    Public 만상_상품분류 As String
    Public 만상_상품제조사 As String
    Public 분류코드 As String
    Public 분류명 As String
    ''' <summary>
    ''' Primary key of the table. When it is non-empty it alone selects the row in every WHERE
    ''' clause of this class, and when it is empty the five fields 상품코드, 상품제조사, 상품명, 상품약정 and 상품옵션
    ''' are matched together.
    ''' </summary>
    Public 상품코드 As String
    Public 상품제조사 As String
    Public 상품명 As String
    Public 상품약정 As String
    Public 상품옵션 As String
    ''' <summary>
    ''' Prices are Doubles that write레코드 places into the SQL text itself rather than binding as
    ''' parameters.
    ''' </summary>
    Public 매입가격 As Double
    Public 매입부가세포함여부 As String 'Y/N
    Public 도매가격 As Double
    Public 소매가격 As Double
    Public 매출부가세포함여부 As String 'Y/N
    ''' <summary>
    ''' 0001-01-01 marks "no date", both in initData and when read레코드 finds an empty date column.
    ''' </summary>
    Public 상품등록일시 As System.DateTime
    Public 상품등록자 As String
    Public 상품수정일시 As System.DateTime
    Public 상품수정자 As String
    ''' <summary>
    ''' An INSERT from write레코드 writes 'Y' here whatever the field holds, and no UPDATE in this
    ''' class changes it.
    ''' </summary>
    Public 신규상품여부 As String 'Y/N
    Public 매핑여부 As String 'Y/N
    Public 만상등록여부 As String 'Y/N

    ''' <summary>
    ''' Enum values are grid column indexes and must stay in step with strFieldList, entry for
    ''' entry. 수정여부 maps to "", so that column is always written blank. COUNT (16) is the number of
    ''' grid columns loadSpread fills.
    ''' </summary>
    Enum COL_LIST
        매핑여부 = 0
        만상등록여부
        분류코드
        분류명
        상품코드
        상품제조사
        상품명
        상품약정
        상품옵션
        만상_상품분류
        만상_상품제조사
        만상_상품명
        만상_상품규격
        만상_상품단위
        만상_상품코드
        수정여부
        COUNT
    End Enum

    ''' <summary>
    ''' Widths match the varchar and char sizes in createDB테이블, and validate레코드 passes each one to
    ''' EStr, so a column resized in one place must be resized in the other.
    ''' </summary>
    Enum FLD_LEN
        상점명 = 64
        만상_상품코드 = 128
        만상_상품명 = 255
        만상_상품규격 = 255
        만상_상품단위 = 32
        분류코드 = 32
        분류명 = 128
        상품코드 = 32
        상품제조사 = 32
        상품명 = 255
        상품약정 = 32
        상품옵션 = 128
        매입부가세포함여부 = 1
        매출부가세포함여부 = 1
        상품등록자 = 32
        상품수정자 = 32
        신규상품여부 = 1
        매핑여부 = 1
        만상등록여부 = 1
    End Enum

    '-------------------------------------------------------------------
    ' 화면에 대한 조회조건 및 결과 저장
    '-------------------------------------------------------------------
    Public 검색조건_b매핑 As Boolean
    ''' <summary>
    ''' When True, loadSpread drops the mapping filter entirely and 검색조건_b매핑 is ignored.
    ''' </summary>
    Public 검색조건_b전체 As Boolean
    Public 검색조건_검색어 As String

    ''' <summary>
    ''' Set by loadSpread to the number of rows loaded, and reset to 0 at its start, so it stays 0
    ''' after a failed load.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    '-------------------------------------------------------------------
    ' 화면의 그리드 칼럼 순서(쿼리된 칼럼 순서)
    '-------------------------------------------------------------------
    Public strFieldList As String() = {"매핑여부", "만상등록여부", "분류코드", "분류명", "상품코드", "상품제조사", "상품명", "상품약정", "상품옵션", _
                                            "만상_상품분류", "만상_상품제조사", "만상_상품명", "만상_상품규격", "만상_상품단위", "만상_상품코드", _
                                            ""}
    ''' <summary>
    ''' scr_id is kept in scrid and later passed to disErrMsg. All four init routines run, so a new
    ''' instance starts with empty keys, zero prices, "Y" tax flags, "N" status flags and 0001-01-01
    ''' dates.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        '### 조회조건, 결과 초기화
        initKey()
        initData()
        init검색조건()
        init검색결과()
    End Sub
    ''' <summary>
    ''' Clears ID and the five fields that together identify a row in the WHERE clauses. Calling it
    ''' alone leaves the data fields of the previous record in place.
    ''' </summary>
    Sub initKey()
        ID = 0

        상품코드 = ""
        상품제조사 = ""
        상품명 = ""
        상품약정 = ""
        상품옵션 = ""
    End Sub
    ''' <summary>
    ''' Defaults mirror the column defaults in createDB테이블: 'Y' for both tax-included flags and 'N'
    ''' for the three status flags.
    ''' </summary>
    Sub initData()
        만상_상품코드 = ""
        만상_상품명 = ""
        만상_상품규격 = ""
        만상_상품단위 = ""
        만상_상품분류 = ""
        만상_상품제조사 = ""
        분류코드 = ""
        분류명 = ""
        매입가격 = 0
        매입부가세포함여부 = "Y"
        도매가격 = 0
        소매가격 = 0
        매출부가세포함여부 = "Y"
        상품등록일시 = Date.Parse("0001-01-01")
        상품등록자 = ""
        상품수정일시 = Date.Parse("0001-01-01")
        상품수정자 = ""
        신규상품여부 = "N"
        매핑여부 = "N"
        만상등록여부 = "N"
    End Sub
    ''' <summary>
    ''' With both flags False, loadSpread lists only unmapped rows.
    ''' </summary>
    Sub init검색조건()
        '### 조회조건
        검색조건_b매핑 = False
        검색조건_b전체 = False
        검색조건_검색어 = ""
    End Sub
    ''' <summary>
    ''' Only the count is held as a result; the rows themselves go straight into the grid.
    ''' </summary>
    Sub init검색결과()
        '### 조회결과
        검색결과_n자료개수 = 0
    End Sub
    ''' <summary>
    ''' Shared, so it needs no instance, and scrid is its own parameter. It returns False only when
    ''' g_canDoQuery refuses. An exception from either CREATE statement ends the Try with the result
    ''' still True, so running it against an existing table also returns True.
    ''' </summary>
    Overloads Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        createDB테이블 = True 'TRUE: 정상, FALSE:비정상
        Try
            ' The check runs before any command is taken, so the early exit has nothing to release
            ' and skips resetodbcCmd.
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                createDB테이블 = False
                Exit Function
            End If
            cls데이터테이블.initFirst()
            setodbcCmd(odbcCmd, odbcReader)
            Dim sqlstr As String = "CREATE TABLE " & TBLNAME_허브메카상품정보
            sqlstr = sqlstr & "("
            ' The ID column syntax depends on g_작업환경.DB종류: AUTO_INCREMENT for "MYSQL" and the
            ' IDENTITY(1,1) form for every other value.
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlstr = sqlstr & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlstr = sqlstr & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' These widths equal the FLD_LEN entries of the same names.
            sqlstr = sqlstr & "만상_상품코드      varchar(128) NULL ,"
            sqlstr = sqlstr & "만상_상품명        varchar(255) NULL ,"
            sqlstr = sqlstr & "만상_상품규격      varchar(255) NULL ,"
            sqlstr = sqlstr & "만상_상품단위      varchar(32) NULL ,"
            sqlstr = sqlstr & "분류코드           varchar(32) NULL ,"
            sqlstr = sqlstr & "분류명             varchar(128) NULL ,"
            sqlstr = sqlstr & "상품코드           varchar(32)  NOT NULL default '',"
            sqlstr = sqlstr & "상품제조사         varchar(32)  NOT NULL default '',"
            sqlstr = sqlstr & "상품명             varchar(255) NOT NULL default '',"
            sqlstr = sqlstr & "상품약정           varchar(32)  NOT NULL default '',"
            sqlstr = sqlstr & "상품옵션           varchar(128) NOT NULL default '',"
            ' Nothing else adds a comma after the three price columns, so g_strFloat must supply
            ' both the column type and the trailing separator.
            sqlstr = sqlstr & "매입가격           " & g_strFloat
            sqlstr = sqlstr & "매입부가세포함여부 char(1) null default 'Y',"
            sqlstr = sqlstr & "도매가격           " & g_strFloat
            sqlstr = sqlstr & "소매가격           " & g_strFloat
            sqlstr = sqlstr & "매출부가세포함여부 char(1) null default 'Y',"
            sqlstr = sqlstr & "상품등록일시       datetime null,"
            sqlstr = sqlstr & "상품등록자         varchar(32) null,"
            sqlstr = sqlstr & "상품수정일시       datetime null,"
            sqlstr = sqlstr & "상품수정자         varchar(32) null,"
            sqlstr = sqlstr & "신규상품여부       char(1) NULL default 'N',"
            sqlstr = sqlstr & "매핑여부           char(1) NULL default 'N',"
            sqlstr = sqlstr & "만상등록여부       char(1) NULL default 'N',"
            ' Because 상품코드 is the primary key, at most one row can hold an empty 상품코드, even though
            ' the code elsewhere tells empty-code rows apart by the other four key fields.
            sqlstr = sqlstr & "constraint p1_허브메카상품정보 primary key (상품코드),"
            ' ID is kept unique but is not the key, and no write in this class sets or reads it.
            sqlstr = sqlstr & "constraint u1_허브메카상품정보 unique (ID)"
            ' g_strCHARSET follows the closing parenthesis as table options.
            sqlstr = sqlstr & ") " & g_strCHARSET
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()
            ' The index is only created if the CREATE TABLE above succeeded, since a failure there
            ' jumps straight to the Catch.
            sqlstr = "CREATE INDEX IDX1_허브메카상품정보 ON " & TBLNAME_허브메카상품정보
            sqlstr = sqlstr & "(상품명)"
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()
        Catch exp As Exception
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Only string columns are passed, each with its FLD_LEN width. Prices, dates, and the two
    ''' in-memory 만상_상품분류 and 만상_상품제조사 fields are left as they are.
    ''' </summary>
    Sub validate레코드()
        만상_상품코드 = EStr(만상_상품코드, FLD_LEN.만상_상품코드)
        만상_상품명 = EStr(만상_상품명, FLD_LEN.만상_상품명)
        만상_상품규격 = EStr(만상_상품규격, FLD_LEN.만상_상품규격)
        만상_상품단위 = EStr(만상_상품단위, FLD_LEN.만상_상품단위)
        분류코드 = EStr(분류코드, FLD_LEN.분류코드)
        분류명 = EStr(분류명, FLD_LEN.분류명)
        상품코드 = EStr(상품코드, FLD_LEN.상품코드)
        상품제조사 = EStr(상품제조사, FLD_LEN.상품제조사)
        상품명 = EStr(상품명, FLD_LEN.상품명)
        상품약정 = EStr(상품약정, FLD_LEN.상품약정)
        상품옵션 = EStr(상품옵션, FLD_LEN.상품옵션)
        매입부가세포함여부 = EStr(매입부가세포함여부, FLD_LEN.매입부가세포함여부)
        매출부가세포함여부 = EStr(매출부가세포함여부, FLD_LEN.매출부가세포함여부)
        상품등록자 = EStr(상품등록자, FLD_LEN.상품등록자)
        상품수정자 = EStr(상품수정자, FLD_LEN.상품수정자)
        신규상품여부 = EStr(신규상품여부, FLD_LEN.신규상품여부)
        매핑여부 = EStr(매핑여부, FLD_LEN.매핑여부)
        만상등록여부 = EStr(만상등록여부, FLD_LEN.만상등록여부)
    End Sub
    ''' <summary>
    ''' Validates, then selects by key. If no row exists it inserts; if a row exists and str기록방법
    ''' equals cls기록종류.추가 it stops, throwing only when b중복오류표시 is True; any other mode updates. The
    ''' duplicate Throw is caught by this method's own Catch, so the caller sees disErrMsg and
    ''' False, not an exception. For example, 추가 on an existing code with b중복오류표시 False returns True
    ''' and writes nothing.
    ''' </summary>
    Function write레코드(ByVal str기록방법 As String, _
                        Optional ByVal b중복오류표시 As Boolean = True _
                         ) As Boolean
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim sqlstr As String
        Dim bDup As Boolean

        write레코드 = False
        bDup = False
        Try
            validate레코드()
            setodbcCmd(odbcCmd, odbcReader)
            '-----------------------------------------------------------------
            ' Read the record to see if we are working on a duplicate record
            '-----------------------------------------------------------------
            odbcCmd.Parameters.Clear()
            sqlstr = "SELECT * FROM " & TBLNAME_허브메카상품정보
            ' Both branches begin with 상품코드=?, so an empty code is matched as the literal empty
            ' string plus the other four key fields.
            If 상품코드 <> "" Then
                sqlstr = sqlstr & " WHERE 상품코드=?"
                odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
            Else
                sqlstr = sqlstr & " WHERE 상품코드=?"
                odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
                sqlstr = sqlstr & " AND 상품제조사=?"
                odbcCmd.Parameters.AddWithValue("상품제조사", 상품제조사)
                sqlstr = sqlstr & " AND 상품명=?"
                odbcCmd.Parameters.AddWithValue("상품명", 상품명)
                sqlstr = sqlstr & " AND 상품약정=?"
                odbcCmd.Parameters.AddWithValue("상품약정", 상품약정)
                sqlstr = sqlstr & " AND 상품옵션=?"
                odbcCmd.Parameters.AddWithValue("상품옵션", 상품옵션)
            End If

            odbcCmd.CommandText = sqlstr
            odbcReader = odbcCmd.ExecuteReader
            ' bDup ends True only when the SELECT returns no row, so below True leads to INSERT
            ' and False means the record already exists.
            bDup = True
            If odbcReader.HasRows Then bDup = False
            odbcReader.Close()
            ' The reader is closed and the parameter list emptied before the same command is
            ' reused for the write.
            odbcCmd.Parameters.Clear()
            If str기록방법 = cls기록종류.추가 And bDup = False Then
                If b중복오류표시 Then
                    If 상품코드 <> "" Then
                        Throw New Exception("상품코드 [" + 상품코드 + "]이 이미 존재하여" & vbCrLf & _
                                            "같은 상품을 추가할 수 없습니다")
                    Else
                        Throw New Exception("상품코드 [" + 상품코드 + "]" & _
                                            "상품제조사 [" + 상품제조사 + "]" & _
                                            "상품명 [" + 상품명 + "]" & _
                                            "상품약정 [" + 상품약정 + "]" & _
                                            "상품옵션 [" + 상품옵션 + "]이 이미 존재하여" & vbCrLf & _
                                            "같은 상품을 추가할 수 없습니다")
                    End If

                End If
                write레코드 = True
                ' Exit Try skips the write and continues at resetodbcCmd after End Try, keeping
                ' the True set just above.
                Exit Try
            End If
            ' Only the insert path stamps 상품등록일시 and 상품등록자, and only the update path stamps 상품수정일시
            ' and 상품수정자.
            If bDup Then
                상품등록일시 = Date.Now
                상품등록자 = g_작업환경.작업자아이디
                ' The 만상_ columns and the 수정 columns are not part of the INSERT, so they take
                ' their column defaults or NULL.
                sqlstr = "INSERT INTO " & TBLNAME_허브메카상품정보
                sqlstr = sqlstr & "(분류코드,분류명,상품코드,상품제조사,상품명,상품약정,상품옵션"
                sqlstr = sqlstr & ",매입가격,매입부가세포함여부, 도매가격,소매가격, 매출부가세포함여부"
                sqlstr = sqlstr & ",상품등록일시, 상품등록자"
                sqlstr = sqlstr & ",신규상품여부,매핑여부,만상등록여부"
                sqlstr = sqlstr & ")"
                sqlstr = sqlstr & " VALUES ("

                ' ODBC parameters are bound by position, not by name, so every AddWithValue must
                ' come in the same order as its ? mark. The three prices are concatenated as text
                ' and add no parameter, so they do not shift that order.
                sqlstr = sqlstr & " ?"
                odbcCmd.Parameters.AddWithValue("분류코드", 분류코드)
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("분류명", 분류명)
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("상품제조사", 상품제조사)
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("상품명", 상품명)
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("상품약정", 상품약정)
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("상품옵션", 상품옵션)
                sqlstr = sqlstr & "," & 매입가격
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("매입부가세포함여부", 매입부가세포함여부)
                sqlstr = sqlstr & "," & 도매가격
                sqlstr = sqlstr & "," & 소매가격
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("매출부가세포함여부", 매출부가세포함여부)
                ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ" without converting the time to UTC, and
                ' removing the Z leaves the local time as "yyyy-MM-dd HH:mm:ss" wrapped in
                ' DATE_QT.
                sqlstr = sqlstr & "," & DATE_QT & 상품등록일시.ToString("u").Replace("Z", "") & DATE_QT
                sqlstr = sqlstr & ",?"
                odbcCmd.Parameters.AddWithValue("상품등록자", 상품등록자)
                ' New rows always start as 신규상품여부 'Y', 매핑여부 'N' and 만상등록여부 'N', whatever the
                ' fields hold.
                sqlstr = sqlstr & ",'Y', 'N', 'N'"
                sqlstr = sqlstr & ")"
            Else
                상품수정일시 = Date.Now
                상품수정자 = g_작업환경.작업자아이디
                ' Every 만상_ column is overwritten from the fields, so a caller that did not load
                ' the row first with read레코드 writes the initData values ("" here) over any stored
                ' mapping. 상품코드, the registration stamp and the three status flags are left
                ' untouched.
                sqlstr = "UPDATE " & TBLNAME_허브메카상품정보
                sqlstr = sqlstr & " SET"

                sqlstr = sqlstr & " 만상_상품코드=?"
                odbcCmd.Parameters.AddWithValue("만상_상품코드", 만상_상품코드)
                sqlstr = sqlstr & ",만상_상품명=?"
                odbcCmd.Parameters.AddWithValue("만상_상품명", 만상_상품명)
                sqlstr = sqlstr & ",만상_상품규격=?"
                odbcCmd.Parameters.AddWithValue("만상_상품규격", 만상_상품규격)
                sqlstr = sqlstr & ",만상_상품단위=?"
                odbcCmd.Parameters.AddWithValue("만상_상품단위", 만상_상품단위)

                sqlstr = sqlstr & ",분류코드=?"
                odbcCmd.Parameters.AddWithValue("분류코드", 분류코드)
                sqlstr = sqlstr & ",분류명=?"
                odbcCmd.Parameters.AddWithValue("분류명", 분류명)
                sqlstr = sqlstr & ",상품제조사=?"
                odbcCmd.Parameters.AddWithValue("상품제조사", 상품제조사)
                sqlstr = sqlstr & ",상품명=?"
                odbcCmd.Parameters.AddWithValue("상품명", 상품명)
                sqlstr = sqlstr & ",상품약정=?"
                odbcCmd.Parameters.AddWithValue("상품약정", 상품약정)
                sqlstr = sqlstr & ",상품옵션=?"
                odbcCmd.Parameters.AddWithValue("상품옵션", 상품옵션)
                sqlstr = sqlstr & ",매입가격=" & 매입가격
                sqlstr = sqlstr & ",매입부가세포함여부=?"
                odbcCmd.Parameters.AddWithValue("매입부가세포함여부", 매입부가세포함여부)
                sqlstr = sqlstr & ",도매가격=" & 도매가격
                sqlstr = sqlstr & ",소매가격=" & 소매가격
                sqlstr = sqlstr & ",매출부가세포함여부=?"
                odbcCmd.Parameters.AddWithValue("매출부가세포함여부", 매출부가세포함여부)
                sqlstr = sqlstr & ",상품수정일시=" & DATE_QT & 상품수정일시.ToString("u").Replace("Z", "") & DATE_QT
                sqlstr = sqlstr & ",상품수정자=?"
                odbcCmd.Parameters.AddWithValue("상품수정자", 상품수정자)
                ' The key parameters are added after all SET parameters because their ? marks come
                ' last in the statement.
                If 상품코드 <> "" Then
                    sqlstr = sqlstr & " WHERE 상품코드=?"
                    odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
                Else
                    sqlstr = sqlstr & " WHERE 상품코드=?"
                    odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
                    sqlstr = sqlstr & " AND 상품제조사=?"
                    odbcCmd.Parameters.AddWithValue("상품제조사", 상품제조사)
                    sqlstr = sqlstr & " AND 상품명=?"
                    odbcCmd.Parameters.AddWithValue("상품명", 상품명)
                    sqlstr = sqlstr & " AND 상품약정=?"
                    odbcCmd.Parameters.AddWithValue("상품약정", 상품약정)
                    sqlstr = sqlstr & " AND 상품옵션=?"
                    odbcCmd.Parameters.AddWithValue("상품옵션", 상품옵션)
                End If

            End If
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()
            write레코드 = True
        Catch exp As Exception
            ' Any failure, including the duplicate message thrown above, is shown through
            ' disErrMsg with scrid and the method returns False.
            write레코드 = False
            resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", exp, 0)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Empties the grid, builds the filtered SELECT as a derived table A, left-joins the product
    ''' master B and the category table C for display names, and writes each result row into the
    ''' active sheet. sb1 is optional, and a progress bar is shown on it only when it is given. On
    ''' failure the grid stays empty and the method returns False.
    ''' </summary>
    Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, _
                     Optional ByRef sb1 As StatusBar = Nothing _
                     ) As Boolean
        Dim odbcDA As New System.Data.Odbc.OdbcDataAdapter
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim dtb As New DataTable
        Dim rowEach As DataRow

        Dim c As cls상품분류_필드정보
        Dim c2 As cls상품마스터_필드정보

        loadSpread = False '초기값
        '-------------------------------------------------------------------------------
        ' Progress Bar 디스플레이
        '-------------------------------------------------------------------------------
        Dim b_SBCLear As Boolean = False        'TRUE: Status Bar Clear by Last Column
        ' b_SBCLear only records whether a status bar was passed; it controls both the creation
        ' and the later disposal of the progress bar.
        If Not sb1 Is Nothing Then b_SBCLear = True
        Dim pb As ProgressBar
        If b_SBCLear Then
            pb = newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = True
        End If
        '-------------------------------------------------------------------------------

        Try
            With spread.ActiveSheet
                ' The grid is cleared before the query, so rows from an earlier load never survive
                ' a failed one.
                .RowCount = 0
            End With

            검색결과_n자료개수 = 0
            setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()
            '-------------------------------------------------------------------------------
            ' SELECT문 생성
            '-------------------------------------------------------------------------------
            Dim sqlstr As String
            Dim sqlstrCount As String
            Dim strWHERE As String
            Dim strLIKE As String
            sqlstr = "SELECT * FROM " & TBLNAME_허브메카상품정보

            '-------------------------------------------------------------------------------
            '검색조건: 
            '  -Read 대상 테이블에서 select
            '-------------------------------------------------------------------------------
            strWHERE = ""
            ' Example: b전체 False, b매핑 False and 검색어 "ab" give WHERE (매핑여부 IS NULL OR 매핑여부 <> 'Y')
            ' AND (분류코드 LIKE ? OR ... OR 상품옵션 LIKE ?), with "%ab%" bound seven times. NULL is
            ' listed because a NULL 매핑여부 would fail the <> test on its own.
            If Not 검색조건_b전체 Then
                If 검색조건_b매핑 Then
                    strWHERE = " 매핑여부='Y'"
                Else
                    strWHERE = " (매핑여부 IS NULL OR 매핑여부 <> 'Y')"
                End If
            End If
            ' The term is wrapped in % on both sides, so any % or _ the user types also acts as a
            ' LIKE wildcard. The seven parameters share one value and are added in the same order
            ' as their ? marks.
            If 검색조건_검색어 <> "" Then
                strLIKE = "%" & 검색조건_검색어 & "%"
                If strWHERE <> "" Then strWHERE = strWHERE & " AND "
                strWHERE = strWHERE & "(분류코드 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어1", strLIKE)
                strWHERE = strWHERE & " OR 분류명 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어2", strLIKE)
                strWHERE = strWHERE & " OR 상품코드 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어3", strLIKE)
                strWHERE = strWHERE & " OR 상품제조사 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어4", strLIKE)
                strWHERE = strWHERE & " OR 상품명 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어5", strLIKE)
                strWHERE = strWHERE & " OR 상품약정 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어6", strLIKE)
                strWHERE = strWHERE & " OR 상품옵션 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어7", strLIKE)
                strWHERE = strWHERE & ")"
            End If

            If strWHERE <> "" Then
                sqlstr = sqlstr & " WHERE " & strWHERE
            End If
            '-------------------------------------------------------------------------------
            ' SELECT절 추가(Select Column)
            '-------------------------------------------------------------------------------
            Dim strSelect As String
            Dim strFROM As String

            ' The filtered SELECT becomes derived table A, and its ? marks stay in the final text
            ' in the same order, so the parameters added above remain valid.
            strFROM = sqlstr
            sqlstr = "SELECT A.*"

            ' Master column names come from configuration and are spliced into the SQL text. An
            ' empty 상품제조사 name still yields a constant '' column, so the alias 만상_상품제조사 that
            ' strFieldList reads always exists.
            c2 = g_작업환경.m_cls상품마스터_필드정보
            If c2.상품제조사 <> "" Then
                sqlstr = sqlstr & ",B." & c2.상품제조사 & " AS 만상_상품제조사"
            Else
                sqlstr = sqlstr & ",'' AS 만상_상품제조사"
            End If

            With g_작업환경.m_cls상품분류_필드정보
                ' The category name is taken from C only when both the code and the name columns
                ' are configured; otherwise a constant '' keeps the 만상_상품분류 alias present.
                If .분류코드 <> "" And .분류명 <> "" Then
                    sqlstr = sqlstr & ", C." & .분류명 & " as 만상_상품분류"
                Else
                    sqlstr = sqlstr & ", '' as 만상_상품분류"
                End If
            End With


            sqlstr = sqlstr & " FROM (" & strFROM & ") A"
            ' LEFT JOIN keeps unmapped rows: their 만상_상품코드 finds no master row, so the B and C
            ' columns come back NULL.
            sqlstr = sqlstr & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 _
                                & " B ON A.만상_상품코드=B." & c2.상품코드

            Dim strFromJoin As String
            Dim strToJoin As String

            ' C is reached through B, from the master's 상품분류코드 column to the category table's 분류코드
            ' column.
            strFromJoin = c2.상품분류코드

            c = g_작업환경.m_cls상품분류_필드정보
            strToJoin = c.분류코드
            sqlstr = sqlstr & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 _
                                & " C ON B." & strFromJoin & "=C." & strToJoin
            c = Nothing
            c2 = Nothing
            '-------------------------------------------------------------------------------
            ' SELECT문 실행
            '-------------------------------------------------------------------------------
            odbcCmd.CommandText = sqlstr
            odbcDA.SelectCommand = odbcCmd
            dtb.Clear()
            odbcDA.Fill(dtb)
            '-------------------------------------------------------------------------------
            ' DataTable에 저장된 자료를 Spread에 Write
            '-------------------------------------------------------------------------------
            Dim strData As String
            Dim rowCount As Integer
            Dim colCount As Integer
            Dim iCol As Integer
            Dim iRow As Integer, nSpreadRow As Integer

            ' Columns 0 to 15 are filled, each read from the DataTable by the strFieldList entry
            ' at the same index.
            colCount = COL_LIST.COUNT
            rowCount = dtb.Rows.Count
            With spread.ActiveSheet
                .RowCount = rowCount
                nSpreadRow = 0
                For iRow = 0 To rowCount - 1
                    rowEach = dtb.Rows(iRow)
                    If b_SBCLear Then
                        ' The bar is only set when the rounded percentage is a multiple of 10.
                        ' Example with 37 rows: iRow 4 gives 10.8, rounded to 11, so no update;
                        ' iRow 11 gives 29.7, rounded to 30, so pb.Value becomes 30.
                        If CInt(iRow / rowCount * 100) Mod 10 = 0 Then
                            pb.Value = CInt(iRow / rowCount * 100)
                        End If
                    End If
                    If nSpreadRow >= .RowCount Then .AddRows(nSpreadRow, 1)
                    For iCol = 0 To colCount - 1
                        strData = ""
                        '-------------------------------------------------------------------
                        ' 한 줄(ROW) WRITE
                        '-------------------------------------------------------------------
                        Select Case iCol
                            ' Only "Y" or "y" shows as checked, and "N", empty or any other value
                            ' shows as unchecked.
                            Case COL_LIST.매핑여부, COL_LIST.만상등록여부
                                strData = checknull(rowEach.Item(strFieldList(iCol)), "S")
                                If strData = "Y" Or strData = "y" Then
                                    strData = "True"
                                Else
                                    strData = "False"
                                End If
                                .Cells(nSpreadRow, iCol).Formula = strData 'Cell Property[CheckBox]에 Setting
                            Case Else
                                If strFieldList(iCol) <> "" Then
                                    strData = checknull(rowEach.Item(strFieldList(iCol)), "S")
                                End If
                                .Cells(nSpreadRow, iCol).Text = strData
                        End Select
                    Next iCol
                    nSpreadRow = nSpreadRow + 1
                Next iRow
            End With
            검색결과_n자료개수 = rowCount '화면에 현재 보여지는 자료의 개수만 반환
            loadSpread = True
        Catch exp As Exception
            resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", exp, 0)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        '-------------------------------------------------------------------------------
        ' Progress Bar 소멸
        '-------------------------------------------------------------------------------
        If b_SBCLear Then
            ' The progress bar is removed after success and failure alike.
            pb.Visible = False
            pb.Parent = Nothing
            pb.Dispose()
            sb1.Refresh()
        End If
        '-------------------------------------------------------------------------------

    End Function
    ''' <summary>
    ''' Walks every grid row whose 만상_상품코드 cell is empty and searches the product master for a row
    ''' whose 상품명 column equals a name composed from the grid's key cells. On a match it sets 매핑여부
    ''' 'Y' and the four 만상_ columns on the table row, but the grid cells stay unchanged until the
    ''' next loadSpread. The instance's 만상_ fields are overwritten with each match.
    ''' </summary>
    Overloads Function assign완전매핑(ByRef spread As FarPoint.Win.Spread.FpSpread, _
                             Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim odbcDA As New System.Data.Odbc.OdbcDataAdapter
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim dtb As New DataTable


        assign완전매핑 = False '초기값
        '-------------------------------------------------------------------------------
        ' Progress Bar 디스플레이
        '-------------------------------------------------------------------------------
        Dim b_SBCLear As Boolean = False        'TRUE: Status Bar Clear by Last Column
        If Not sb1 Is Nothing Then b_SBCLear = True
        Dim pb As ProgressBar
        If b_SBCLear Then
            pb = newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = True
        End If
        '-------------------------------------------------------------------------------

        Try
            setodbcCmd(odbcCmd, odbcReader)

            Dim b완전매핑 As Boolean = False


            Dim colCount As Integer = COL_LIST.COUNT

            Dim c2 As cls상품마스터_필드정보
            Dim strUnique As String
            Dim strField As String
            Dim nRows As Integer, iRow As Integer, nSpreadRow As Integer

            With spread.ActiveSheet
                nRows = .RowCount

                nSpreadRow = 0
                For iRow = 0 To nRows - 1
                    If b_SBCLear Then
                        If CInt(iRow / nRows * 100) Mod 10 = 0 Then
                            pb.Value = CInt(iRow / nRows * 100)
                        End If
                    End If

                    ' A row whose 만상_상품코드 cell is already filled is skipped and never queried
                    ' again.
                    Dim str상품코드 As String = Trim(.Cells(nSpreadRow, COL_LIST.상품코드).Text)
                    Dim str상품제조사 As String = Trim(.Cells(nSpreadRow, COL_LIST.상품제조사).Text)
                    Dim str상품명 As String = Trim(.Cells(nSpreadRow, COL_LIST.상품명).Text)
                    Dim str상품약정 As String = Trim(.Cells(nSpreadRow, COL_LIST.상품약정).Text)
                    Dim str상품옵션 As String = Trim(.Cells(nSpreadRow, COL_LIST.상품옵션).Text)
                    ' Example: 상품제조사 "X", 상품명 "P", 상품약정 "24" and 상품옵션 "" compose "[X]P(24,)",
                    ' which must equal a master name exactly to count as a full mapping.
                    strUnique = "[" & str상품제조사 & "]" & str상품명 & "(" & str상품약정 & "," & str상품옵션 & ")"

                    '----------------------------------------
                    '이전에 __완전매핑__ 되지 않은 경우에만 처리
                    '----------------------------------------
                    If Trim(.Cells(nSpreadRow, COL_LIST.만상_상품코드).Text) <> "" Then GoTo NextRow


                    '----------------------------------------
                    ' '상품명'에 대한 Query
                    '----------------------------------------
                    c2 = g_작업환경.m_cls상품마스터_필드정보
                    ' Each master column is aliased to a fixed name (상품명, 상품규격, 상품단위, 상품코드)
                    ' because the reader below reads the values back by those names.
                    strField = ""
                    '-------------------------------------------------------------------------------
                    ' 상품명
                    '-------------------------------------------------------------------------------
                    If c2.상품명 <> "" Then
                        strField = strField & c2.상품명
                        If c2.상품명 <> "상품명" Then strField = strField & " AS 상품명"
                    Else
                        strField = strField & "'' as 상품명"
                    End If
                    '-------------------------------------------------------------------------------
                    ' 상품규격
                    '-------------------------------------------------------------------------------
                    If c2.상품규격 <> "" Then
                        strField = strField & ", " & c2.상품규격
                        If c2.상품규격 <> "상품규격" Then strField = strField & " AS 상품규격"
                    Else
                        strField = strField & ", '' AS 상품규격"
                    End If
                    '-------------------------------------------------------------------------------
                    ' 상품단위
                    '-------------------------------------------------------------------------------
                    If c2.상품단위 <> "" Then
                        strField = strField & ", " & c2.상품단위
                        If c2.상품단위 <> "상품단위" Then strField = strField & " AS 상품단위"
                    Else
                        strField = strField & ", '' AS 상품단위"
                    End If
                    '-------------------------------------------------------------------------------
                    ' 상품코드
                    '-------------------------------------------------------------------------------
                    If c2.상품코드 <> "" Then
                        strField = strField & ", " & c2.상품코드
                        If c2.상품코드 <> "상품코드" Then strField = strField & " AS 상품코드"
                    Else
                        strField = strField & ", '' AS 상품코드"
                    End If
                    If strField = "" Then
                        strField = "*"
                    End If
                    Dim sqlstr As String = "SELECT " & strField & " FROM " & cls상품마스터.TBLNAME_상품마스터
                    ' The lookup compares the configured master name column with strUnique as a
                    ' bound parameter.
                    sqlstr = sqlstr & " WHERE " & c2.상품명 & "=?"
                    odbcCmd.Parameters.Clear()
                    odbcCmd.Parameters.AddWithValue("상품명", strUnique)
                    odbcCmd.CommandText = sqlstr
                    odbcReader = odbcCmd.ExecuteReader
                    ' Only the first matching master row is read, even when several match.
                    b완전매핑 = odbcReader.HasRows
                    If b완전매핑 Then
                        odbcReader.Read()

                        만상_상품코드 = checknull(odbcReader.Item("상품코드"), "S")
                        만상_상품명 = checknull(odbcReader.Item("상품명"), "S")
                        만상_상품규격 = checknull(odbcReader.Item("상품규격"), "S")
                        만상_상품단위 = checknull(odbcReader.Item("상품단위"), "S")
                    End If
                    odbcReader.Close()
                    ' The WHERE is built from the trimmed grid cells with the same empty-code rule
                    ' as the other writes, and the key parameters follow the four SET parameters
                    ' in ? order.
                    If b완전매핑 Then
                        odbcCmd.Parameters.Clear()
                        sqlstr = "UPDATE " & TBLNAME_허브메카상품정보
                        sqlstr = sqlstr & " SET 매핑여부='Y'"
                        sqlstr = sqlstr & ", 만상_상품명=?"
                        odbcCmd.Parameters.AddWithValue("만상_상품명", 만상_상품명)
                        sqlstr = sqlstr & ", 만상_상품규격=?"
                        odbcCmd.Parameters.AddWithValue("만상_상품규격", 만상_상품규격)
                        sqlstr = sqlstr & ", 만상_상품단위=?"
                        odbcCmd.Parameters.AddWithValue("만상_상품단위", 만상_상품단위)
                        sqlstr = sqlstr & ", 만상_상품코드=?"
                        odbcCmd.Parameters.AddWithValue("만상_상품코드", 만상_상품코드)
                        sqlstr = sqlstr & " WHERE "
                        If str상품코드 <> "" Then
                            sqlstr = sqlstr & " 상품코드=?"
                            odbcCmd.Parameters.AddWithValue("상품코드", str상품코드)
                        Else
                            sqlstr = sqlstr & " 상품코드=?"
                            odbcCmd.Parameters.AddWithValue("상품코드", str상품코드)
                            sqlstr = sqlstr & " AND 상품제조사=?"
                            odbcCmd.Parameters.AddWithValue("상품제조사", str상품제조사)
                            sqlstr = sqlstr & " AND 상품명=?"
                            odbcCmd.Parameters.AddWithValue("상품명", str상품명)
                            sqlstr = sqlstr & " AND 상품약정=?"
                            odbcCmd.Parameters.AddWithValue("상품약정", str상품약정)
                            sqlstr = sqlstr & " AND 상품옵션=?"
                            odbcCmd.Parameters.AddWithValue("상품옵션", str상품옵션)
                        End If


                        odbcCmd.CommandText = sqlstr
                        odbcCmd.ExecuteNonQuery()
                    End If
                    c2 = Nothing
' Skipped rows jump here, so nSpreadRow still advances and stays equal to iRow.
NextRow:
                    nSpreadRow = nSpreadRow + 1
                Next iRow
            End With

            ' Each row's UPDATE runs on its own, so if an exception stops the loop partway, the
            ' rows already updated stay updated even though the result is False.
            assign완전매핑 = True
        Catch exp As Exception
            resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", exp, 0)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        '-------------------------------------------------------------------------------
        ' Progress Bar 소멸
        '-------------------------------------------------------------------------------
        If b_SBCLear Then
            pb.Visible = False
            pb.Parent = Nothing
            pb.Dispose()
            sb1.Refresh()
        End If
        '-------------------------------------------------------------------------------

    End Function

    ''' <summary>
    ''' Copies six master values into the 만상_ fields and sets 매핑여부 to "Y" in memory only.
    ''' update만상상품정보 must follow to store them, and only four of the six have table columns.
    ''' </summary>
    Overloads Sub assign만상상품정보(ByRef 원본_만상상품 As cls상품마스터)
        Dim c원본 As cls상품마스터
        c원본 = 원본_만상상품

        매핑여부 = "Y"

        만상_상품명 = c원본.상품명
        만상_상품규격 = c원본.상품규격
        만상_상품단위 = c원본.상품단위
        만상_상품코드 = c원본.상품코드
        만상_상품분류 = c원본.상품분류명
        만상_상품제조사 = c원본.상품제조사

        c원본 = Nothing
    End Sub
    ''' <summary>
    ''' Writes 매핑여부 and the four 만상_ columns, selected by the instance's key fields. Errors are
    ''' rethrown as a new Exception carrying the original's ToString text, so callers receive an
    ''' exception rather than False.
    ''' </summary>
    Function update만상상품정보() As Boolean
        update만상상품정보 = False
        Dim d2odbcCmd As System.Data.Odbc.OdbcCommand
        Dim d2odbcReader As System.Data.Odbc.OdbcDataReader

        Try
            setodbcCmd(d2odbcCmd, d2odbcReader)
            d2odbcCmd.Parameters.Clear()
            Dim sqlstr As String = "UPDATE " & TBLNAME_허브메카상품정보
            sqlstr = sqlstr & " SET 매핑여부=?"
            d2odbcCmd.Parameters.AddWithValue("매핑여부", 매핑여부)
            sqlstr = sqlstr & ", 만상_상품명=?"
            d2odbcCmd.Parameters.AddWithValue("만상_상품명", 만상_상품명)
            sqlstr = sqlstr & ", 만상_상품규격=?"
            d2odbcCmd.Parameters.AddWithValue("만상_상품규격", 만상_상품규격)
            sqlstr = sqlstr & ", 만상_상품단위=?"
            d2odbcCmd.Parameters.AddWithValue("만상_상품단위", 만상_상품단위)
            sqlstr = sqlstr & ", 만상_상품코드=?"
            d2odbcCmd.Parameters.AddWithValue("만상_상품코드", 만상_상품코드)
            If 상품코드 <> "" Then
                sqlstr = sqlstr & " WHERE 상품코드=?"
                d2odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
            Else
                sqlstr = sqlstr & " WHERE 상품코드=?"
                d2odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
                sqlstr = sqlstr & " AND 상품제조사=?"
                d2odbcCmd.Parameters.AddWithValue("상품제조사", 상품제조사)
                sqlstr = sqlstr & " AND 상품명=?"
                d2odbcCmd.Parameters.AddWithValue("상품명", 상품명)
                sqlstr = sqlstr & " AND 상품약정=?"
                d2odbcCmd.Parameters.AddWithValue("상품약정", 상품약정)
                sqlstr = sqlstr & " AND 상품옵션=?"
                d2odbcCmd.Parameters.AddWithValue("상품옵션", 상품옵션)
            End If

            d2odbcCmd.CommandText = sqlstr
            d2odbcCmd.ExecuteNonQuery()
            update만상상품정보 = True
        Catch exp As Exception
            update만상상품정보 = False
            resetodbcCmd(d2odbcCmd, d2odbcReader)
            ' The False set above never reaches the caller, since the Throw leaves the method
            ' first.
            Throw New Exception(exp.ToString)
        End Try
        resetodbcCmd(d2odbcCmd, d2odbcReader)

    End Function
    ''' <summary>
    ''' Changes only the 만상등록여부 column, using the same key rule and the same rethrow on error as
    ''' update만상상품정보.
    ''' </summary>
    Function update만상등록여부() As Boolean
        update만상등록여부 = False
        Dim d2odbcCmd As System.Data.Odbc.OdbcCommand
        Dim d2odbcReader As System.Data.Odbc.OdbcDataReader

        Try
            setodbcCmd(d2odbcCmd, d2odbcReader)
            d2odbcCmd.Parameters.Clear()
            Dim sqlstr As String = "UPDATE " & TBLNAME_허브메카상품정보
            sqlstr = sqlstr & " SET 만상등록여부=?"
            d2odbcCmd.Parameters.AddWithValue("만상등록여부", 만상등록여부)
            If 상품코드 <> "" Then
                sqlstr = sqlstr & " WHERE 상품코드=?"
                d2odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
            Else
                sqlstr = sqlstr & " WHERE 상품코드=?"
                d2odbcCmd.Parameters.AddWithValue("상품코드", 상품코드)
                sqlstr = sqlstr & " AND 상품제조사=?"
                d2odbcCmd.Parameters.AddWithValue("상품제조사", 상품제조사)
                sqlstr = sqlstr & " AND 상품명=?"
                d2odbcCmd.Parameters.AddWithValue("상품명", 상품명)
                sqlstr = sqlstr & " AND 상품약정=?"
                d2odbcCmd.Parameters.AddWithValue("상품약정", 상품약정)
                sqlstr = sqlstr & " AND 상품옵션=?"
                d2odbcCmd.Parameters.AddWithValue("상품옵션", 상품옵션)
            End If
            d2odbcCmd.CommandText = sqlstr
            d2odbcCmd.ExecuteNonQuery()
            update만상등록여부 = True
        Catch exp As Exception
            update만상등록여부 = False
            resetodbcCmd(d2odbcCmd, d2odbcReader)
            Throw New Exception(exp.ToString)
        End Try
        resetodbcCmd(d2odbcCmd, d2odbcReader)

    End Function

    ''' <summary>
    ''' Reads one row into the fields. An empty argument falls back to the current field of the same
    ''' name, so read레코드() reloads the current key. It returns True whether or not a row is found,
    ''' and when none is found the fields keep their previous values.
    ''' </summary>
    Function read레코드(Optional ByVal str상품코드 As String = "", _
                        Optional ByVal str상품제조사 As String = "", _
                        Optional ByVal str상품명 As String = "", _
                        Optional ByVal str상품약정 As String = "", _
                        Optional ByVal str상품옵션 As String = "" _
                        ) As Boolean


        read레코드 = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader

        Try
            ' Example: with the field 상품명 "P", read레코드("", "", "Q") has an empty code, so it
            ' matches 상품코드 '' together with 상품명 "Q" and the current 상품제조사, 상품약정 and 상품옵션.
            If str상품코드 = "" Then str상품코드 = 상품코드
            If str상품제조사 = "" Then str상품제조사 = 상품제조사
            If str상품명 = "" Then str상품명 = 상품명
            If str상품약정 = "" Then str상품약정 = 상품약정
            If str상품옵션 = "" Then str상품옵션 = 상품옵션
            setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()
            Dim sqlstr As String = "SELECT * FROM " & TBLNAME_허브메카상품정보
            If str상품코드 <> "" Then
                sqlstr = sqlstr & " WHERE 상품코드=?"
                odbcCmd.Parameters.AddWithValue("상품코드", str상품코드)
            Else
                sqlstr = sqlstr & " WHERE 상품코드=?"
                odbcCmd.Parameters.AddWithValue("상품코드", str상품코드)
                sqlstr = sqlstr & " AND 상품제조사=?"
                odbcCmd.Parameters.AddWithValue("상품제조사", str상품제조사)
                sqlstr = sqlstr & " AND 상품명=?"
                odbcCmd.Parameters.AddWithValue("상품명", str상품명)
                sqlstr = sqlstr & " AND 상품약정=?"
                odbcCmd.Parameters.AddWithValue("상품약정", str상품약정)
                sqlstr = sqlstr & " AND 상품옵션=?"
                odbcCmd.Parameters.AddWithValue("상품옵션", str상품옵션)
            End If
            odbcCmd.CommandText = sqlstr
            odbcReader = odbcCmd.ExecuteReader
            ' Only the first row is read. ID is not copied, and 만상_상품분류 and 만상_상품제조사 are not table
            ' columns, so they keep whatever they held.
            If odbcReader.HasRows Then
                Dim d As String
                odbcReader.Read()

                매핑여부 = checknull(odbcReader.Item("매핑여부"), "S")
                분류코드 = checknull(odbcReader.Item("분류코드"), "S")
                분류명 = checknull(odbcReader.Item("분류명"), "S")
                상품코드 = checknull(odbcReader.Item("상품코드"), "S")
                상품제조사 = checknull(odbcReader.Item("상품제조사"), "S")
                상품명 = checknull(odbcReader.Item("상품명"), "S")
                상품약정 = checknull(odbcReader.Item("상품약정"), "S")
                상품옵션 = checknull(odbcReader.Item("상품옵션"), "S")
                매입가격 = CDbl(checknull(odbcReader.Item("매입가격"), "D"))
                매입부가세포함여부 = checknull(odbcReader.Item("매입부가세포함여부"), "S")
                도매가격 = CDbl(checknull(odbcReader.Item("도매가격"), "D"))
                소매가격 = CDbl(checknull(odbcReader.Item("소매가격"), "D"))
                매출부가세포함여부 = checknull(odbcReader.Item("매출부가세포함여부"), "S")
                ' Dates are read as strings and parsed by Date.Parse, which uses the current
                ' culture. An empty value becomes 0001-01-01, matching initData.
                d = checknull(odbcReader.Item("상품등록일시"), "S")
                If d = "" Then d = "0001-01-01"
                상품등록일시 = Date.Parse(d)
                상품등록자 = checknull(odbcReader.Item("상품등록자"), "S")
                d = checknull(odbcReader.Item("상품수정일시"), "S")
                If d = "" Then d = "0001-01-01"
                상품수정일시 = Date.Parse(d)
                상품수정자 = checknull(odbcReader.Item("상품수정자"), "S")
                신규상품여부 = checknull(odbcReader.Item("신규상품여부"), "S")
                만상등록여부 = checknull(odbcReader.Item("만상등록여부"), "S")
                만상_상품명 = checknull(odbcReader.Item("만상_상품명"), "S")
                만상_상품규격 = checknull(odbcReader.Item("만상_상품규격"), "S")
                만상_상품단위 = checknull(odbcReader.Item("만상_상품단위"), "S")
                만상_상품코드 = checknull(odbcReader.Item("만상_상품코드"), "S")

            End If
            odbcReader.Close()
            read레코드 = True
        Catch exp As Exception
            read레코드 = False
            resetodbcCmd(odbcCmd, odbcReader)
            ' Unlike write레코드, failures are not shown here but rethrown as a new Exception with
            ' the original's text.
            Throw New Exception(exp.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)

    End Function

End Class
