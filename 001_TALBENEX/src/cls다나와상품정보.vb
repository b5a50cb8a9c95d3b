' Keeps one row per product name in the table named by TBLNAME_다나와상품정보, and links each row to a
' product in the cls상품마스터 table by storing that product's code, name, spec and unit in the 만상_
' columns. An instance serves both as a record buffer and as a search request. Its public fields
' hold one row: read레코드 fills them, and write레코드, update만상상품정보 and update만상등록여부 store them by 상품명.
' The 검색조건 fields drive loadSpread, which fills a Spread grid whose columns follow COL_LIST and
' strFieldList. Matching happens in bulk through assign완전매칭, or one row at a time through
' assign만상상품정보 followed by update만상상품정보. The database methods other than createDB테이블 get their
' command through setodbcCmd, hand it back through resetodbcCmd, catch their own exceptions, show
' them through disErrMsg and return False.
Imports System.Data.Odbc

Public Class cls다나와상품정보
    ''' <summary>
    ''' Passed unchanged to disErrMsg with every error report from this instance.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "다나와상품정보"

    ''' <summary>
    ''' No method here fills this from the table. The ID column is generated by the database through
    ''' AUTO_INCREMENT or IDENTITY, and write레코드 never sends it.
    ''' </summary>
    Public ID As Integer

    ''' <summary>
    ''' The six 만상_ fields copy the linked master product. Code, name, spec and unit have table
    ''' columns. 만상_상품분류 and 만상_제조사 have none; they are filled only by the joins in loadSpread or by
    ''' assign만상상품정보.
    ''' </summary>
    Public 만상_상품코드 As String
    Public 만상_상품명 As String
    Public 만상_규격 As String
    Public 만상_단위 As String
    Public 만상_상품분류 As String
    Public 만상_제조사 As String

    ''' <summary>
    ''' Each single-row lookup, update and delete in this class finds the row by 상품명 alone, even
    ''' though the table's primary key is (상품명, 규격, 단위).
    ''' </summary>
    Public 상품코드 As String
    Public 상품명 As String
    Public 규격 As String
    Public 단위 As String

    ''' <summary>
    ''' Prices are put into the SQL text as literal numbers, not as parameters. The two 부가세포함여부
    ''' fields are one-character columns that default to 'Y'.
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

    ''' <summary>
    ''' The three flags are one-character 'Y'/'N' columns. write레코드 always inserts 'Y', 'N', 'N'
    ''' whatever these fields hold. 매칭여부 is set by the matching methods, and update삭제된품목_매칭해제 clears
    ''' both 매칭여부 and 만상등록여부.
    ''' </summary>
    Public 신규상품여부 As String
    Public 매칭여부 As String
    Public 만상등록여부 As String

    ''' <summary>
    ''' loadSpread reads these search fields. b전체 True drops the match filter; otherwise b매칭 selects
    ''' matched or unmatched rows. A non-empty 검색어 adds a substring filter. 검색결과_n자료개수 receives the
    ''' number of rows loaded.
    ''' </summary>
    Public 검색조건_b매칭 As Boolean
    Public 검색조건_b전체 As Boolean
    Public 검색조건_검색어 As String
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Fixed names of the rows that append운반비, append추가금, append적립금 and update운반비 create. 운반비_단가
    ''' has the same value as the literal 4000 that append운반비 writes into 소매가격.
    ''' </summary>
    Public Const 운반비_명칭 As String = "운반비"
    Public Const 추가금_명칭 As String = "추가금"
    Public Const 적립금_명칭 As String = "적립금"
    Public Const 운반비_단가 As Integer = 4000

    ''' <summary>
    ''' Grid column order used by loadSpread and assign완전매칭, so position k here must name the same
    ''' field as strFieldList(k). COUNT is 13, the number of grid columns. 수정여부 sits at index 12 and
    ''' pairs with the empty last entry of strFieldList, so loadSpread leaves that column blank.
    ''' </summary>
    Public Enum COL_LIST
        매칭여부
        만상등록여부
        상품코드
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
        COUNT
    End Enum

    ''' <summary>
    ''' These widths are used twice: createDB테이블 builds the varchar/char sizes from them, and
    ''' validate레코드 passes the same numbers to EStr. The 규격 column in the CREATE statement is a
    ''' literal 128, which equals FLD_LEN.규격.
    ''' </summary>
    Public Enum FLD_LEN
        만상_상품코드 = 128
        만상_상품명 = 255
        만상_규격 = 255
        만상_단위 = 32

        상품코드 = 128
        상품명 = 255
        규격 = 128
        단위 = 32

        매입부가세포함여부 = 1
        매출부가세포함여부 = 1

        상품등록자 = 32
        상품수정자 = 32

        신규상품여부 = 1
        매칭여부 = 1
        만상등록여부 = 1
    End Enum

    '클래스의 필드이름(db, spread에서 참고하기위해 사용), 관리처리 필드
    Public strFieldList() As String = {"매칭여부",
                        "만상등록여부",
                        "상품코드",
                        "상품명",
                        "규격",
                        "단위",
                        "만상_상품분류",
                        "만상_제조사",
                        "만상_상품명",
                        "만상_규격",
                        "만상_단위",
                        "만상_상품코드",
                        ""}

    ''' <summary>
    ''' Shared and assignable rather than constant, so all instances and the shared createDB테이블 read
    ''' the same table name.
    ''' </summary>
    Public Shared TBLNAME_다나와상품정보 As String = "다나와상품정보"

    ''' <summary>
    ''' Leaves the instance as a blank record with default flags, no search filter and a result
    ''' count of zero.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id

        initData()
        init검색조건()
        init검색결과()
    End Sub

    ''' <summary>
    ''' Resets the record to defaults: empty strings, zero prices, 'Y' for both tax flags and 'N'
    ''' for the three status flags. Both dates get the earliest DateTime, the same value read레코드
    ''' uses for a missing date. The append methods call this before adding a row, which discards
    ''' whatever record the instance held.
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

            .상품코드 = ""
            .상품명 = ""
            .규격 = ""
            .단위 = ""

            .매입가격 = 0.0
            .매입부가세포함여부 = "Y"
            .도매가격 = 0.0
            .소매가격 = 0.0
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
    ''' No filter: loadSpread with these values returns only rows whose 매칭여부 is not 'Y', because b전체
    ''' is False and b매칭 is False.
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
            .검색결과_n자료개수 = 0
        End With
    End Sub


    '테이블 작성 
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        ' Builds one CREATE TABLE statement and runs it. When g_canDoQuery refuses, a message is
        ' shown and False is returned. After that point, any exception from building or running
        ' the statement is discarded and the function returns True.
        createDB테이블 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String

            'db 테이블 추가
            sqlstr = "CREATE TABLE " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & "("
            ' The ID column syntax depends on the engine: AUTO_INCREMENT for "MYSQL" and
            ' IDENTITY(1,1) for any other DB종류 value.
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlstr = sqlstr & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlstr = sqlstr & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sqlstr = sqlstr & "만상_상품코드      varchar(" & (FLD_LEN.만상_상품코드) & ") NULL ,"
            sqlstr = sqlstr & "만상_상품명        varchar(" & (FLD_LEN.만상_상품명) & ") NULL ,"
            sqlstr = sqlstr & "만상_규격          varchar(" & (FLD_LEN.만상_규격) & ") NULL ,"
            sqlstr = sqlstr & "만상_단위          varchar(" & (FLD_LEN.만상_단위) & ") NULL ,"

            sqlstr = sqlstr & "상품코드           varchar(" & (FLD_LEN.상품코드) & ") NULL ,"
            sqlstr = sqlstr & "상품명             varchar(" & (FLD_LEN.상품명) & ") NOT NULL default '',"
            sqlstr = sqlstr & "규격               varchar(128) NOT NULL default '',"
            sqlstr = sqlstr & "단위               varchar(" & (FLD_LEN.단위) & ") NOT NULL default '',"

            ' No separator is added after g_strFloat, so its text has to complete the column
            ' definition before the next column name.
            sqlstr = sqlstr & "매입가격           " & (DatabaseManager.g_strFloat)
            sqlstr = sqlstr & "매입부가세포함여부 char(" & (FLD_LEN.매입부가세포함여부) & ") null default 'Y',"
            sqlstr = sqlstr & "도매가격           " & (DatabaseManager.g_strFloat)
            sqlstr = sqlstr & "소매가격           " & (DatabaseManager.g_strFloat)
            sqlstr = sqlstr & "매출부가세포함여부 char(" & (FLD_LEN.매출부가세포함여부) & ") null default 'Y',"

            sqlstr = sqlstr & "상품등록일시       datetime null,"
            sqlstr = sqlstr & "상품등록자         varchar(" & (FLD_LEN.상품등록자) & ") null,"
            sqlstr = sqlstr & "상품수정일시       datetime null,"
            sqlstr = sqlstr & "상품수정자         varchar(" & (FLD_LEN.상품수정자) & ") null,"

            sqlstr = sqlstr & "신규상품여부       char(" & (FLD_LEN.신규상품여부) & ") NULL default 'N',"
            sqlstr = sqlstr & "매칭여부           char(" & (FLD_LEN.매칭여부) & ") NULL default 'N',"
            sqlstr = sqlstr & "만상등록여부       char(" & (FLD_LEN.만상등록여부) & ") NULL default 'N',"

            ' The primary key enforces uniqueness of (상품명, 규격, 단위), while ID is only a unique
            ' column.
            sqlstr = sqlstr & "constraint p1_다나와상품정보 primary key (상품명, 규격, 단위),"
            sqlstr = sqlstr & "constraint u1_다나와상품정보 unique (ID)"

            sqlstr = sqlstr & ") " & DatabaseManager.g_strCHARSET
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try

        resetodbcCmd(odbcCmd, odbcDr)
        Exit Function
    End Function

    ''' <summary>
    ''' Passes each string field through EStr together with its FLD_LEN width. write레코드 calls this
    ''' first, so the INSERT or UPDATE receives whatever EStr returns. Prices and dates are left
    ''' untouched.
    ''' </summary>
    Public Sub validate레코드()
        With Me
            .만상_상품코드 = EStr(.만상_상품코드, FLD_LEN.만상_상품코드)
            .만상_상품명 = EStr(.만상_상품명, FLD_LEN.만상_상품명)
            .만상_규격 = EStr(.만상_규격, FLD_LEN.만상_규격)
            .만상_단위 = EStr(.만상_단위, FLD_LEN.만상_단위)

            .상품코드 = EStr(.상품코드, FLD_LEN.상품코드)
            .상품명 = EStr(.상품명, FLD_LEN.상품명)
            .규격 = EStr(.규격, FLD_LEN.규격)
            .단위 = EStr(.단위, FLD_LEN.단위)

            .매입부가세포함여부 = EStr(.매입부가세포함여부, FLD_LEN.매입부가세포함여부)
            .매출부가세포함여부 = EStr(.매출부가세포함여부, FLD_LEN.매출부가세포함여부)

            .상품등록자 = EStr(.상품등록자, FLD_LEN.상품등록자)
            .상품수정자 = EStr(.상품수정자, FLD_LEN.상품수정자)

            .신규상품여부 = EStr(.신규상품여부, FLD_LEN.신규상품여부)
            .매칭여부 = EStr(.매칭여부, FLD_LEN.매칭여부)
            .만상등록여부 = EStr(.만상등록여부, FLD_LEN.만상등록여부)


        End With
    End Sub

    '기존공통
    Public Function write레코드(ByVal str기록방법 As String _
                     , Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        ' Writes the record keyed by 상품명: a SELECT by name picks INSERT when no row exists and
        ' UPDATE when one does. For the 추가 kind with an existing name, b중복오류표시 True throws a
        ' message that disErrMsg shows and the result is False. With b중복오류표시 False, it returns
        ' True without writing. Any other str기록방법 updates an existing row or inserts a missing
        ' one.
        write레코드 = False

        Dim bOK As Boolean
        bOK = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            validate레코드()

            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String
            sqlstr = "SELECT * FROM " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & " WHERE 상품명=?"
            odbcCmd.CommandText = sqlstr
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.상품명)
            ' Only row existence matters here; no column of the found row is read.
            odbcDr = odbcCmd.ExecuteReader()
            bOK = True
            If odbcDr.HasRows Then
                bOK = False
            End If
            odbcDr.Close()

            ' Example: adding a 상품명 that is already stored leaves bOK False at this point. With
            ' b중복오류표시 False, bOK becomes True and the jump skips both the INSERT and the UPDATE.
            If str기록방법 = (DatabaseManager.cls기록종류.추가) And Not bOK Then
                If b중복오류표시 Then
                    Throw New Exception("상품명 [" & Me.상품명 & "]이 이미 존재하여" _
                                        & vbNewLine & "같은 상품명의 상품을 추가할 수 없습니다")
                Else
                    bOK = True
                    GoTo ERROR_EXIT
                End If
            End If

            ' On the insert path, the registration time and user are stamped before the SQL is
            ' built. The 만상_ columns and the modification columns are not listed, so they start as
            ' NULL.
            If bOK Then '입력
                Me.상품등록일시 = DateTime.Now
                Me.상품등록자 = g_작업환경.작업자아이디

                odbcCmd.Parameters.Clear()

                sqlstr = "INSERT INTO " & TBLNAME_다나와상품정보

                '<상품정보
                sqlstr = sqlstr & "(상품코드,상품명,규격,단위"
                '매입
                sqlstr = sqlstr & ",매입가격,매입부가세포함여부, 도매가격,소매가격, 매출부가세포함여부"
                '각구분상 등록, 수정
                sqlstr = sqlstr & ",상품등록일시, 상품등록자"
                '처리구분
                sqlstr = sqlstr & ",신규상품여부,매칭여부,만상등록여부)"

                sqlstr = sqlstr & " VALUES ("
                sqlstr = sqlstr & "?"
                addParam(odbcCmd, Me.상품코드)
                sqlstr = sqlstr & ",?"
                addParam(odbcCmd, Me.상품명)
                sqlstr = sqlstr & ",?"
                addParam(odbcCmd, Me.규격)
                sqlstr = sqlstr & ",?"
                addParam(odbcCmd, Me.단위)

                ' The Double is turned into text by string concatenation, so the statement
                ' contains the number's text form.
                sqlstr = sqlstr & "," & Me.매입가격
                sqlstr = sqlstr & ",?"
                addParam(odbcCmd, Me.매입부가세포함여부)
                sqlstr = sqlstr & "," & Me.도매가격
                sqlstr = sqlstr & "," & Me.소매가격
                sqlstr = sqlstr & ",?"
                addParam(odbcCmd, Me.매출부가세포함여부)

                ' The "u" format gives yyyy-MM-dd HH:mm:ssZ without converting to UTC. Removing
                ' the Z leaves the local time as a plain date-time literal between DATE_QT marks.
                sqlstr = sqlstr & "," & DATE_QT & Me.상품등록일시.ToString("u").Replace("Z", "") & DATE_QT
                sqlstr = sqlstr & ",?"
                addParam(odbcCmd, Me.상품등록자)

                '처리구분
                sqlstr = sqlstr & ",'Y', 'N', 'N'"

                sqlstr = sqlstr & ")"
            Else
                ' The update path rewrites every stored column except 상품명 (the lookup key), the
                ' registration stamp and the three flags. 매칭여부 and 만상등록여부 are changed only through
                ' their own update methods.
                Me.상품수정일시 = DateTime.Now
                Me.상품수정자 = g_작업환경.작업자아이디

                odbcCmd.Parameters.Clear()

                sqlstr = "UPDATE " & TBLNAME_다나와상품정보
                sqlstr = sqlstr & " SET"

                sqlstr = sqlstr & " 만상_상품코드=?"
                addParam(odbcCmd, Me.만상_상품코드)
                sqlstr = sqlstr & (",만상_상품명=?")
                addParam(odbcCmd, Me.만상_상품명)
                sqlstr = sqlstr & (",만상_규격=?")
                addParam(odbcCmd, Me.만상_규격)
                sqlstr = sqlstr & (",만상_단위=?")
                addParam(odbcCmd, Me.만상_단위)

                '상품
                sqlstr = sqlstr & (",상품코드=?")
                addParam(odbcCmd, Me.상품코드)
                sqlstr = sqlstr & (",규격=?")
                addParam(odbcCmd, Me.규격)
                sqlstr = sqlstr & (",단위=?")
                addParam(odbcCmd, Me.단위)

                '매입
                sqlstr = sqlstr & (",매입가격=" & Me.매입가격)
                sqlstr = sqlstr & (",매입부가세포함여부=?")
                addParam(odbcCmd, Me.매입부가세포함여부)

                sqlstr = sqlstr & (",도매가격=" & Me.도매가격)

                '매출
                sqlstr = sqlstr & (",소매가격=" & Me.소매가격)
                sqlstr = sqlstr & (",매출부가세포함여부=?")
                addParam(odbcCmd, Me.매출부가세포함여부)

                '수정
                sqlstr = sqlstr & (",상품수정일시=" & DATE_QT & Me.상품수정일시.ToString("u").Replace("Z", "") & DATE_QT)
                sqlstr = sqlstr & (",상품수정자=?")
                addParam(odbcCmd, Me.상품수정자)


                ' The 상품명 parameter is added last because its ? is the last marker in the
                ' statement.
                sqlstr = sqlstr & " WHERE 상품명=?"
                addParam(odbcCmd, Me.상품명)


            End If

            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

            bOK = True

        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

' Reached both after normal completion and through the duplicate jump. resetodbcCmd runs here even
' when the Catch already called it.
ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)

        write레코드 = bOK
    End Function

    'spread에 자료로딩
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread _
                            , Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        ' Queries the table with the current 검색조건, joins the linked master product and its
        ' category, and writes one grid row per result into the active sheet. The sheet is emptied
        ' and the count is set to 0 before the query, so a failed query leaves both empty. On
        ' success the count equals the rows loaded.
        loadSpread = False

        Dim bOK As Boolean = False
        Dim da As OdbcDataAdapter
        da = New OdbcDataAdapter

        '진행바 관련
        Dim bUseProgressBar As Boolean
        Dim pb As ProgressBar
        bUseProgressBar = False
        ' Passing a status bar turns on a progress bar placed on it. At the end the bar is hidden
        ' and disposed and the status bar is refreshed, whether or not loading succeeded.
        If Not sb1 Is Nothing Then
            bUseProgressBar = True
        End If


        If bUseProgressBar Then
            pb = newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = True
        End If

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Dim dt As New DataTable
        Dim dr As DataRow


        Try
            spread.ActiveSheet.RowCount = 0
            검색결과_n자료개수 = 0

            setodbcCmd(odbcCmd, odbcDr)
            odbcCmd.Parameters.Clear()
            Dim sqlstr As String = "SELECT * FROM " & TBLNAME_다나와상품정보

            Dim sqlwhere As String
            Dim str검색어 As String
            sqlwhere = ""
            ' Filter choice: b전체 True adds no condition. Otherwise b매칭 True keeps rows with 매칭여부
            ' 'Y', and False keeps rows whose flag is NULL or anything other than 'Y'.
            If Not Me.검색조건_b전체 Then
                If Me.검색조건_b매칭 Then
                    sqlwhere = " 매칭여부='Y'"
                Else '전체와 같음
                    sqlwhere = " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If
            End If

            ' Example: 검색어 abc adds four parameters of '%abc%', one for each LIKE, in the order of
            ' the four ? markers.
            If Me.검색조건_검색어 <> "" Then
                str검색어 = Me.검색조건_검색어
                If sqlwhere <> "" Then sqlwhere = sqlwhere & " AND "
                sqlwhere = sqlwhere _
                            & "(상품코드 like ?" _
                            & " OR 상품명 LIKE ?" _
                            & " OR 규격 LIKE ?" _
                            & " OR 단위 LIKE ?" _
                            & ")"
                addParam(odbcCmd, "%" & str검색어 & "%")
                addParam(odbcCmd, "%" & str검색어 & "%")
                addParam(odbcCmd, "%" & str검색어 & "%")
                addParam(odbcCmd, "%" & str검색어 & "%")
            End If
            If sqlwhere <> "" Then sqlstr = sqlstr & " WHERE " & sqlwhere

            '->만상상품필드 join
            Dim mailstr As String
            ' The filtered query becomes subquery A. Its ? markers keep their order and the outer
            ' query adds none, so the parameters added above still line up.
            mailstr = sqlstr
            sqlstr = "SELECT A.*"

            ' Master and category column names come from the configured field-info objects. An
            ' unconfigured name yields an empty-string column, so 만상_제조사 and 만상_상품분류 always exist
            ' for the grid loop below.
            With (g_작업환경.m_cls상품마스터_필드정보)
                If .상품제조사 <> "" Then
                    sqlstr = sqlstr & ",B." & .상품제조사 & " AS 만상_제조사"
                Else
                    sqlstr = sqlstr & ",'' AS 만상_제조사"
                End If

            End With


            ' 분류명 is selected only when both 분류코드 and 분류명 are configured, while the 분류 join below
            ' needs only 분류코드. This way the alias 분류 is referenced only when that join is present.
            If Not (g_작업환경.m_cls상품분류_필드정보.분류코드 = "") _
                    And Not (g_작업환경.m_cls상품분류_필드정보.분류명 = "") Then
                sqlstr = sqlstr & ", 분류." & g_작업환경.m_cls상품분류_필드정보.분류명 & " AS 만상_상품분류"
            Else
                sqlstr = sqlstr & ", '' as 만상_상품분류"
            End If

            sqlstr = sqlstr & " FROM (" & mailstr & ") A"

            ' The LEFT JOIN keeps rows with no linked product; their B and 분류 columns come back
            ' NULL.
            sqlstr = sqlstr _
                    & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B" _
                    & " ON A.만상_상품코드=B." & g_작업환경.m_cls상품마스터_필드정보.상품코드

            '=>분류
            Dim fld상품분류코드 As String = g_작업환경.m_cls상품마스터_필드정보.상품분류코드
            With g_작업환경.m_cls상품분류_필드정보
                If Not (.분류코드 = "") Then
                    sqlstr = sqlstr & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류" _
                                        & " ON B." & fld상품분류코드 & "=분류." & .분류코드
                End If
            End With

            odbcCmd.CommandText = sqlstr

            da.SelectCommand = odbcCmd
            dt.Clear()
            da.Fill(dt)

            Dim m As Integer

            m = COL_LIST.COUNT

            Dim i As Integer
            Dim rc As Integer
            rc = dt.Rows.Count '자료개수

            With spread.ActiveSheet
                ' RowCount is set to rc before the loop, so the AddRows branch does not fire here,
                ' and i runs in step with n.
                .RowCount = rc

                Dim strTmp As String

                i = 0

                For n As Integer = 0 To rc - 1
                    dr = dt.Rows(n)

                    If bUseProgressBar Then
                        ' Progress is rounded to a whole percent and written only when it is a
                        ' multiple of 10. Example: with rc=250, n=25 gives 10 and is written,
                        ' while n=30 gives 12 and is skipped. An rc of 0 skips the loop, so no
                        ' division by zero happens.
                        If CInt(n / rc * 100) Mod 10 = 0 Then
                            pb.Value = CInt(n / rc * 100)
                        End If
                    End If


                    If i >= .RowCount Then
                        .AddRows(i, 1)
                    End If


                    For k As Integer = 0 To m - 1
                        strTmp = ""
                        Select Case k
                            ' The two flag columns receive True or False as a cell formula, with
                            ' 'Y' or 'y' meaning True. Every other column receives the field's
                            ' text, and a column whose strFieldList name is empty receives empty
                            ' text.
                            Case (COL_LIST.매칭여부),
                                (COL_LIST.만상등록여부)
                                strTmp = checknull(dr(Me.strFieldList(k)), "S")
                                If strTmp = "Y" Or strTmp = "y" Then
                                    strTmp = "True"
                                Else
                                    strTmp = "False"
                                End If
                                .Cells(i, k).Formula = strTmp
                            Case Else
                                If strFieldList(k) <> "" Then
                                    strTmp = checknull(dr(Me.strFieldList(k)), "S")
                                End If
                                .Cells(i, k).Text = strTmp
                        End Select

                    Next
                    i = i + 1
                Next
            End With

            검색결과_n자료개수 = rc

            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDr)

        If bUseProgressBar Then
            pb.Visible = False
            pb.Dispose()
            sb1.Refresh()
        End If

        loadSpread = bOK
    End Function

    '완전매칭 건에 대한 상품정보
    Public Function assign완전매칭(ByRef spread As FarPoint.Win.Spread.FpSpread _
                        , Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        ' Walks every grid row whose 만상_상품코드 cell is blank and looks for a master product whose
        ' name equals that row's trimmed 상품명 exactly. On a hit, it stores 매칭여부 'Y' plus the
        ' master's code, name, spec and unit in this table by 상품명. Only the database changes, so
        ' the grid shows the result after loadSpread runs again. The instance's 만상_ fields are
        ' overwritten on each hit.
        assign완전매칭 = False

        Dim bOK As Boolean = False
        Dim da As OdbcDataAdapter
        da = New OdbcDataAdapter

        '진행바 관련
        Dim bUseProgressBar As Boolean
        Dim pb As ProgressBar
        bUseProgressBar = False
        If Not sb1 Is Nothing Then
            bUseProgressBar = True
        End If

        If bUseProgressBar Then
            pb = newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = True
        End If

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Dim dt As New DataTable


        Try
            setodbcCmd(odbcCmd, odbcDr)

            Dim bFound As Boolean

            bFound = False
            Dim m As Integer = COL_LIST.COUNT

            Dim sqlstr As String
            Dim str상품명 As String

            With spread.ActiveSheet
                Dim nRC As Integer = .RowCount
                ' r and n advance together, so r is always the row being read.
                Dim r As Integer = 0 '//spread row index it starts 0

                For n As Integer = 0 To nRC - 1
                    If bUseProgressBar Then
                        If CInt(n / nRC * 100) Mod 10 = 0 Then
                            pb.Value = CInt(n / nRC * 100)
                        End If
                    End If

                    str상품명 = Trim(.Cells(r, COL_LIST.상품명).Text)

                    If Trim(.Cells(r, COL_LIST.만상_상품코드).Text) = "" Then
                        '상품정보
                        With g_작업환경.m_cls상품마스터_필드정보
                            ' Builds the select list from the configured master column names and
                            ' aliases each to the fixed name the reader uses below. The alias is
                            ' skipped when the configured name already equals it, and an
                            ' unconfigured column becomes ''.
                            sqlstr = ""
                            If .상품명 <> "" Then
                                sqlstr = sqlstr & .상품명
                                If .상품명 <> "상품명" Then
                                    sqlstr = sqlstr & " AS 상품명"
                                End If
                            Else
                                sqlstr = sqlstr & "'' as 상품명"
                            End If

                            If .상품규격 <> "" Then
                                sqlstr = sqlstr & ", " & .상품규격
                                If .상품규격 <> "상품규격" Then
                                    sqlstr = sqlstr & " AS 상품규격"
                                End If
                            Else
                                sqlstr = sqlstr & ", '' AS 상품규격"
                            End If

                            If .상품단위 <> "" Then
                                sqlstr = sqlstr & ", " & .상품단위
                                If .상품단위 <> "상품단위" Then
                                    sqlstr = sqlstr & " AS 상품단위"
                                End If
                            Else
                                sqlstr = sqlstr & ", '' AS 상품단위"
                            End If

                            If .상품코드 <> "" Then
                                sqlstr = sqlstr & ", " & .상품코드
                                If .상품코드 <> "상품코드" Then
                                    sqlstr = sqlstr & " AS 상품코드"
                                End If
                            Else
                                sqlstr = sqlstr & ", '' AS 상품코드"
                            End If

                            If sqlstr = "" Then
                                sqlstr = "*"
                            End If

                            sqlstr = "SELECT " & (sqlstr) _
                                          & " FROM " & cls상품마스터.TBLNAME_상품마스터 _
                                          & " WHERE " & .상품명 & "=?"

                            odbcCmd.CommandText = sqlstr
                            odbcCmd.Parameters.Clear()
                            addParam(odbcCmd, str상품명)
                            odbcDr = odbcCmd.ExecuteReader()
                            ' When several master rows share the name, only the first one read is
                            ' used.
                            bFound = odbcDr.HasRows

                            If bFound Then
                                odbcDr.Read()

                                Me.만상_상품코드 = checknull(odbcDr("상품코드"), "S")
                                Me.만상_상품명 = checknull(odbcDr("상품명"), "S")
                                Me.만상_규격 = checknull(odbcDr("상품규격"), "S")
                                Me.만상_단위 = checknull(odbcDr("상품단위"), "S")

                            End If
                            odbcDr.Close()


                            ' Parameters are added in the order of the ? markers, with the grid
                            ' row's 상품명 last for the WHERE.
                            If bFound Then
                                sqlstr = "UPDATE " & TBLNAME_다나와상품정보
                                sqlstr = sqlstr & " SET 매칭여부='Y'"
                                sqlstr = sqlstr & (", 만상_상품명=?")
                                sqlstr = sqlstr & (", 만상_규격=?")
                                sqlstr = sqlstr & (", 만상_단위=?")
                                sqlstr = sqlstr & (", 만상_상품코드=?")

                                sqlstr = sqlstr & " WHERE 상품명=?"

                                odbcCmd.CommandText = sqlstr
                                odbcCmd.Parameters.Clear()
                                addParam(odbcCmd, Me.만상_상품명)
                                addParam(odbcCmd, Me.만상_규격)
                                addParam(odbcCmd, Me.만상_단위)
                                addParam(odbcCmd, Me.만상_상품코드)
                                addParam(odbcCmd, str상품명)
                                odbcCmd.ExecuteNonQuery()

                            End If

                        End With
                    End If

                    r = r + 1
                Next
            End With

            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcDr)

        If bUseProgressBar Then
            pb.Visible = False
            pb.Dispose()
            sb1.Refresh()
        End If

        assign완전매칭 = bOK
    End Function

    ''' <summary>
    ''' Copies the chosen master product into the 만상_ fields, including category name and maker, and
    ''' sets 매칭여부 to 'Y' in memory only. update만상상품정보 stores this, but it has no columns for 만상_상품분류
    ''' or 만상_제조사.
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
        End With

    End Sub

    '선택자료 수정. 매칭여부, 만상상품정보
    Public Function update만상상품정보() As Boolean
        ' Stores 매칭여부 and the four 만상_ columns for the row whose 상품명 matches the instance. A name
        ' with no row changes nothing and still returns True. Setting 매칭여부 to 'N' with blank 만상_
        ' fields before calling unlinks a row.
        update만상상품정보 = False

        Dim bOK As Boolean
        bOK = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try

            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String

            sqlstr = "UPDATE " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & " SET 매칭여부=?"
            sqlstr = sqlstr & (", 만상_상품명=?")
            sqlstr = sqlstr & (", 만상_규격=?")
            sqlstr = sqlstr & (", 만상_단위=?")
            sqlstr = sqlstr & (", 만상_상품코드=?")

            sqlstr = sqlstr & " WHERE 상품명=?"

            odbcCmd.CommandText = sqlstr
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.매칭여부)
            addParam(odbcCmd, Me.만상_상품명)
            addParam(odbcCmd, Me.만상_규격)
            addParam(odbcCmd, Me.만상_단위)
            addParam(odbcCmd, Me.만상_상품코드)
            addParam(odbcCmd, Me.상품명)
            odbcCmd.ExecuteNonQuery()

            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)
        update만상상품정보 = bOK
    End Function

    ''' <summary>
    ''' Unlinks rows whose stored master code finds no master product, or finds one with an empty
    ''' code. Both flags become 'N' and the four 만상_ columns become ''. Rows with no stored code are
    ''' excluded by the first WHERE condition.
    ''' </summary>
    Public Function update삭제된품목_매칭해제() As Boolean
        Dim bOK As Boolean
        bOK = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            setodbcCmd(odbcCmd, odbcDr)
            Dim sqlstr As String
            '2017.1.11 mysql
            If g_작업환경.DB종류 = "MYSQL" Then
                ' The alias A is needed on both paths because the shared WHERE below names A and
                ' B.
                sqlstr = "UPDATE " & TBLNAME_다나와상품정보 & " A"
                sqlstr = sqlstr & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B"
                sqlstr = sqlstr & " ON A.만상_상품코드=B." & g_작업환경.m_cls상품마스터_필드정보.상품코드
            Else
                sqlstr = "UPDATE " & TBLNAME_다나와상품정보
            End If

            ' The SET columns are unqualified, so the same SET text serves both the MySQL form and
            ' the UPDATE … FROM form.
            sqlstr = sqlstr & " SET 매칭여부='N'"
            sqlstr = sqlstr & ", 만상등록여부='N'"

            sqlstr = sqlstr & ", 만상_상품명=''"
            sqlstr = sqlstr & ", 만상_규격=''"
            sqlstr = sqlstr & ", 만상_단위=''"

            sqlstr = sqlstr & ", 만상_상품코드=''"


            With g_작업환경.m_cls상품마스터_필드정보

                Dim str As String = g_작업환경.DB종류
                ' The non-MySQL path uses UPDATE … FROM with a LEFT JOIN, MySQL a LEFT JOIN in the
                ' UPDATE clause. A stored code with no master row gives NULL for B's code, and that
                ' row's match is cleared.
                If str <> "MYSQL" Then

                    sqlstr = sqlstr & " FROM " & TBLNAME_다나와상품정보 & " A"

                    sqlstr = sqlstr _
                                & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B" _
                                & " ON A.만상_상품코드=B." & .상품코드
                End If

                sqlstr = sqlstr & " WHERE (A.만상_상품코드 IS NOT NULL AND A.만상_상품코드 <> '')"
                sqlstr = sqlstr & " AND (B." & .상품코드 & " IS NULL OR B." & .상품코드 & " = '')"
            End With

            odbcCmd.CommandText = sqlstr

            odbcCmd.ExecuteNonQuery()
            bOK = True
        Catch Ex As Exception
            bOK = False
            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)
        End Try
ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)
        update삭제된품목_매칭해제 = bOK
    End Function


    ''' <summary>
    ''' 만상상품이  신규 상품으로 매칭되었는지 여부
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function update만상등록여부() As Boolean
        ' Writes only 만상등록여부, for the row named by the instance's 상품명, so the caller sets both
        ' fields first.
        update만상등록여부 = False
        Dim bOK As Boolean
        bOK = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try

            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String

            sqlstr = "UPDATE " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & " SET 만상등록여부=?"

            sqlstr = sqlstr & " WHERE 상품명=?"

            odbcCmd.CommandText = sqlstr
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.만상등록여부)
            addParam(odbcCmd, Me.상품명)
            odbcCmd.ExecuteNonQuery()

            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

        resetodbcCmd(odbcCmd, odbcDr)

        Return bOK
    End Function

    ''' <summary>
    ''' Loads the row whose 상품명 equals the argument, or the instance's 상품명 when the argument is
    ''' empty. 상품명 itself, ID, 만상_상품분류 and 만상_제조사 are not assigned, so with a non-empty argument
    ''' later writes still target the old 상품명. When no row is found, the fields stay as they were
    ''' and the result is still True.
    ''' </summary>
    Public Function read레코드(Optional ByVal str상품명 As String = "") As Boolean
        read레코드 = False

        Dim bOK As Boolean
        bOK = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            If str상품명 = "" Then
                str상품명 = (Me.상품명)
            End If

            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String

            sqlstr = "SELECT * FROM " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & " WHERE 상품명=?"

            odbcCmd.CommandText = sqlstr
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, str상품명)
            odbcDr = odbcCmd.ExecuteReader()

            If odbcDr.HasRows Then
                odbcDr.Read()

                Me.매칭여부 = checknull(odbcDr("매칭여부"), "S")

                Me.상품코드 = checknull(odbcDr("상품코드"), "S")
                Me.규격 = checknull(odbcDr("규격"), "S")
                Me.단위 = checknull(odbcDr("단위"), "S")

                Me.매입가격 = checknull(odbcDr("매입가격"), "D")
                Me.매입부가세포함여부 = checknull(odbcDr("매입부가세포함여부"), "S")

                Me.도매가격 = checknull(odbcDr("도매가격"), "D")
                Me.소매가격 = checknull(odbcDr("소매가격"), "D")
                Me.매출부가세포함여부 = checknull(odbcDr("매출부가세포함여부"), "S")


                Dim str일시 As String
                ' An empty string from checknull is replaced by the earliest-date text that
                ' initData also uses, so DateTime.Parse gets a date to parse.
                str일시 = checknull(odbcDr("상품등록일시"), "S")
                If str일시 = "" Then
                    str일시 = "0001-01-01"
                End If
                Me.상품등록일시 = DateTime.Parse(str일시)


                Me.상품등록자 = checknull(odbcDr("상품등록자"), "S")

                str일시 = checknull(odbcDr("상품수정일시"), "S")
                If str일시 = "" Then
                    str일시 = "0001-01-01"
                End If
                Me.상품수정일시 = DateTime.Parse(str일시)

                Me.상품수정자 = checknull(odbcDr("상품수정자"), "S")


                Me.신규상품여부 = checknull(odbcDr("신규상품여부"), "S")
                Me.만상등록여부 = checknull(odbcDr("만상등록여부"), "S")
                Me.만상_상품명 = checknull(odbcDr("만상_상품명"), "S")
                Me.만상_규격 = checknull(odbcDr("만상_규격"), "S")
                Me.만상_단위 = checknull(odbcDr("만상_단위"), "S")
                Me.만상_상품코드 = checknull(odbcDr("만상_상품코드"), "S")

            End If
            odbcDr.Close()

            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)

        read레코드 = bOK
    End Function

    '상품마스터에  운반비 추가
    Public Function append운반비() As Boolean
        ' Makes sure a row named 운반비_명칭 exists. If it is absent, the method resets the instance
        ' with initData, sets the name and a 소매가격 of 4000, and adds the row through write레코드 with
        ' duplicate errors suppressed. An existing row is left unchanged and the result is True.
        ' The instance is overwritten only on the add path.
        append운반비 = False
        Dim bOK As Boolean
        bOK = False
        Dim bAssign As Boolean
        bAssign = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String = "SELECT * FROM " & TBLNAME_다나와상품정보
            ' The name is a class constant, so it goes into the SQL text directly instead of
            ' through addParam.
            sqlstr = sqlstr & " WHERE 상품명='" & 운반비_명칭 & "'"

            odbcCmd.CommandText = sqlstr
            odbcDr = odbcCmd.ExecuteReader()
            bAssign = True
            If odbcDr.HasRows Then
                bAssign = False
            End If
            odbcDr.Close()

            If bAssign Then
                Me.initData()

                Me.상품명 = 운반비_명칭
                Me.소매가격 = 4000
                bOK = write레코드(DatabaseManager.cls기록종류.추가, False)
                If Not bOK Then
                    GoTo ERROR_EXIT
                End If
            End If


            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)
        append운반비 = bOK
    End Function

    '상품마스터에  추가금 추가
    Public Function append추가금() As Boolean
        ' Same pattern as append운반비, for 추가금_명칭 with a 소매가격 of 0. An existing row is left
        ' unchanged, and only the add path resets the instance.
        append추가금 = False
        Dim bOK As Boolean
        bOK = False
        Dim bAssign As Boolean
        bAssign = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String = "SELECT * FROM " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & " WHERE 상품명='" & 추가금_명칭 & "'"

            odbcCmd.CommandText = sqlstr
            odbcDr = odbcCmd.ExecuteReader()
            bAssign = True
            If odbcDr.HasRows Then
                bAssign = False
            End If
            odbcDr.Close()

            If bAssign Then
                Me.initData()

                Me.상품명 = 추가금_명칭
                Me.소매가격 = 0
                bOK = write레코드(DatabaseManager.cls기록종류.추가, False)
                If Not bOK Then
                    GoTo ERROR_EXIT
                End If
            End If


            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)
        append추가금 = bOK
    End Function

    '상품마스터에  적립금 추가
    Public Function append적립금() As Boolean
        ' Same pattern as append운반비, for 적립금_명칭 with a 소매가격 of 0. An existing row is left
        ' unchanged, and only the add path resets the instance.
        append적립금 = False
        Dim bOK As Boolean
        bOK = False
        Dim bAssign As Boolean
        bAssign = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try
            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String = "SELECT * FROM " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & " WHERE 상품명='" & 적립금_명칭 & "'"

            odbcCmd.CommandText = sqlstr
            odbcDr = odbcCmd.ExecuteReader()
            bAssign = True
            If odbcDr.HasRows Then
                bAssign = False
            End If
            odbcDr.Close()

            If bAssign Then
                Me.initData()

                Me.상품명 = 적립금_명칭
                Me.소매가격 = 0
                bOK = write레코드(DatabaseManager.cls기록종류.추가, False)
                If Not bOK Then
                    GoTo ERROR_EXIT
                End If
            End If


            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)
        append적립금 = bOK
    End Function

    '운반비 소매가격 수정. 필요없음
    Public Function update운반비(ByVal d운반비_단가 As Double) As Boolean
        ' Adds the 운반비_명칭 row with the given price when it is missing, after resetting the
        ' instance. Otherwise it only sets 소매가격 on the existing row. Example: d운반비_단가 of 5000 on
        ' an existing row runs UPDATE … SET 소매가격=5000 WHERE 상품명='운반비'.
        update운반비 = False
        Dim bOK As Boolean
        bOK = False
        Dim bAppend As Boolean
        bAppend = False

        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader

        Try

            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String
            sqlstr = "SELECT * FROM " & TBLNAME_다나와상품정보
            sqlstr = sqlstr & " WHERE 상품명='" & 운반비_명칭 & "'"
            odbcCmd.CommandText = sqlstr
            odbcDr = odbcCmd.ExecuteReader()
            bAppend = True
            If odbcDr.HasRows Then
                bAppend = False
            End If
            odbcDr.Close()

            If bAppend Then
                initData()
                Me.상품명 = 운반비_명칭
                Me.소매가격 = d운반비_단가
                bOK = write레코드(DatabaseManager.cls기록종류.추가, False)
                If Not bOK Then
                    GoTo ERROR_EXIT
                End If
            Else
                ' The WHERE uses literal text equal to 운반비_명칭, and the price is concatenated into
                ' the statement.
                sqlstr = "UPDATE " & TBLNAME_다나와상품정보
                sqlstr = sqlstr & " SET 소매가격=" & d운반비_단가
                sqlstr = sqlstr & " WHERE 상품명='운반비'"
                odbcCmd.CommandText = sqlstr
                odbcCmd.ExecuteNonQuery()
            End If


            bOK = True
        Catch Ex As Exception
            bOK = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

ERROR_EXIT:
        resetodbcCmd(odbcCmd, odbcDr)

        update운반비 = bOK
    End Function

    ''' <summary>
    ''' Inside one transaction, passes every product name through normStr. When a name changes, the
    ''' row is either deleted in favour of an existing row that already has the normalized name, or
    ''' renamed to it. Then the linked master product may be renamed, and rows with the old name in
    ''' the order-product table are renamed as well. Any exception rolls back every change made in
    ''' the loop.
    ''' </summary>
    Public Function process품명정리() As Boolean
        process품명정리 = False
        Dim bOK As Boolean
        bOK = False

        Dim da As OdbcDataAdapter
        da = New OdbcDataAdapter
        Dim odbcCmd As OdbcCommand
        Dim odbcDr As OdbcDataReader
        Dim dt As New DataTable
        Dim dr As DataRow

        Dim bTransStarted As Boolean
        bTransStarted = False

        Dim rc As Integer

        Try
            beginTrans()            '>>작업이 크면, 롤백세그먼트 부족 가능, 필요시 코드 변경
            bTransStarted = True

            setodbcCmd(odbcCmd, odbcDr)

            Dim sqlstr As String

            sqlstr = "SELECT * FROM " & TBLNAME_다나와상품정보

            odbcCmd.CommandText = sqlstr
            da.SelectCommand = odbcCmd
            dt.Clear()
            ' dt is a snapshot taken before any change, so rows are visited with their starting
            ' names. Example: two rows whose names both normalize to n2, with no n2 row at the
            ' start. The first row is renamed to n2; the second then finds that row and is
            ' deleted.
            da.Fill(dt)

            rc = dt.Rows.Count
            Dim n As Integer = 0

            Dim bExist As Boolean
            Dim str상품명, str상품명원본, str상품코드, str상품코드최종 As String

            bExist = False

            For n = 0 To rc - 1
                dr = dt.Rows(n)

                str상품명 = checknull(dr("상품명"), "S")
                str상품코드 = checknull(dr("만상_상품코드"), "S")

                str상품명원본 = normStr(str상품명)
                If str상품명 <> str상품명원본 Then
                    str상품코드최종 = ""

                    '다른 skus에 있으면(타 매출주문건), 기존꺼를 폐기
                    sqlstr = "SELECT * FROM " & TBLNAME_다나와상품정보
                    sqlstr = sqlstr & " WHERE 상품명=?"
                    odbcCmd.CommandText = sqlstr
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, str상품명원본)
                    odbcDr = odbcCmd.ExecuteReader()
                    bExist = odbcDr.HasRows
                    ' Only the first row with the normalized name is read, and its 만상_상품코드 becomes
                    ' str상품코드최종.
                    If bExist Then
                        odbcDr.Read()
                        str상품코드최종 = checknull(odbcDr("만상_상품코드"), "S")
                    End If
                    odbcDr.Close()

                    ' The row kept is the one already using the normalized name; the visited row
                    ' is removed together with its own link.
                    If bExist Then
                        sqlstr = "DELETE FROM " & TBLNAME_다나와상품정보
                        sqlstr = sqlstr & " WHERE 상품명=?"
                        odbcCmd.CommandText = sqlstr
                        odbcCmd.Parameters.Clear()
                        addParam(odbcCmd, str상품명)
                        odbcCmd.ExecuteNonQuery()
                    Else
                        'else 상품명만 변경
                        sqlstr = "UPDATE " & TBLNAME_다나와상품정보
                        ' This has to run before the rename below, because both statements find
                        ' the row by its old 상품명. It changes 만상_상품명 only when 만상_상품코드 is
                        ' non-empty, since NULL does not satisfy <>''.
                        sqlstr = sqlstr & " SET 만상_상품명=?"
                        sqlstr = sqlstr & " WHERE 상품명=?"
                        sqlstr = sqlstr & " AND 만상_상품코드<>''"
                        odbcCmd.CommandText = sqlstr
                        odbcCmd.Parameters.Clear()
                        addParam(odbcCmd, str상품명원본)
                        addParam(odbcCmd, str상품명)
                        odbcCmd.ExecuteNonQuery()


                        sqlstr = "UPDATE " & TBLNAME_다나와상품정보
                        sqlstr = sqlstr & " SET 상품명=?"
                        sqlstr = sqlstr & " WHERE 상품명=?"
                        odbcCmd.CommandText = sqlstr
                        odbcCmd.Parameters.Clear()
                        addParam(odbcCmd, str상품명원본)
                        addParam(odbcCmd, str상품명)
                        odbcCmd.ExecuteNonQuery()

                    End If

                    ' The master product is renamed only when the visited row had a code and no
                    ' existing normalized row supplied one. On the rename path str상품코드최종 is always
                    ' ''. On the delete path it is '' only when the kept row has no code.
                    If Not (str상품코드 = "") And str상품코드최종 = "" Then
                        With (g_작업환경.m_cls상품마스터_필드정보)
                            sqlstr = "UPDATE " & cls상품마스터.TBLNAME_상품마스터
                            sqlstr = sqlstr & " SET " & (.상품명) & "=?"
                            sqlstr = sqlstr & " WHERE " & (.상품코드) & "=?"
                            odbcCmd.CommandText = sqlstr
                            odbcCmd.Parameters.Clear()
                            addParam(odbcCmd, str상품명원본)
                            addParam(odbcCmd, str상품코드)
                            odbcCmd.ExecuteNonQuery()
                        End With
                    End If

                    '전 단계에서 매입일지, 매출주문 상품명을 먼저 수정한다
                    sqlstr = "UPDATE " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품
                    ' Runs for every changed name on both paths, so order rows end up using the
                    ' name that remains in this table.
                    sqlstr = sqlstr & " SET 상품명=?"
                    sqlstr = sqlstr & " WHERE 상품명=?"
                    odbcCmd.CommandText = sqlstr
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, str상품명원본)
                    addParam(odbcCmd, str상품명)
                    odbcCmd.ExecuteNonQuery()


                End If
            Next

            If bTransStarted Then
                commitTrans()           '>>작업이 크면, 롤백세그먼트 부족 가능, 필요시 코드 변경
            End If

            ' Cleared after commit so the ERROR_EXIT block cannot roll back work that was already
            ' committed.
            bTransStarted = False
            bOK = True

        Catch Ex As Exception
            bOK = False

            If bTransStarted Then
                rollbackTrans()         '>>작업이 크면, 롤백세그먼트 부족 가능, 필요시 코드 변경
            End If

            bTransStarted = False

            resetodbcCmd(odbcCmd, odbcDr)
            disErrMsg(scrid, "오류가 발생되었습니다.", Ex, 0)

        End Try

ERROR_EXIT:
        If bTransStarted And Not bOK Then
            rollbackTrans()         '>>작업이 크면, 롤백세그먼트 부족 가능, 필요시 코드 변경
        End If
        resetodbcCmd(odbcCmd, odbcDr)

        process품명정리 = bOK
    End Function

    '쿼리 매개변수 추가
    Private Shared Sub addParam(ByVal odbcCmd As OdbcCommand, ByVal value As String)
        ' Names each parameter p0, p1, … from the current count and turns Nothing into an empty
        ' string. ODBC ? markers bind by position, not by name, so every caller must add values in
        ' the order the markers appear in its SQL.
        If value Is Nothing Then value = ""
        odbcCmd.Parameters.AddWithValue("p" & odbcCmd.Parameters.Count, value)
    End Sub

End Class
