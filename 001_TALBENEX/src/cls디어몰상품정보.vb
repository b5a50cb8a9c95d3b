''' <summary>
''' Keeps one row of the 디어몰상품정보 table in public fields and moves it between the database and
''' screens through ODBC commands built as SQL text. Text values pass through toSqlText, and
''' write레코드 validates the row first, then picks INSERT or UPDATE by looking the row up by 상점명 plus
''' 상품코드, or by 상점명 plus 상품명 when the code is empty. loadSpread fills a FarPoint sheet with rows
''' joined to the product master. assign완전매칭 links unlinked rows to master items with the same name.
''' process품명정리 renames products to normalized names in this table, in the master and in order
''' lines, all inside one transaction. The search fields and current-row fields are shared state
''' that callers set before the load and write methods; the append methods and update운반비 may call
''' initData and overwrite the current row. Every database method opens its command with setodbcCmd
''' and releases it with resetodbcCmd, and all of them except createDB테이블 report failures through
''' disErrMsg and return False.
''' </summary>
Public Class cls디어몰상품정보
    ''' <summary>
    ''' Screen id passed to disErrMsg so error messages are tied to the calling screen.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "디어몰상품정보"

    ''' <summary>
    ''' Column widths used in two places: createDB테이블 puts them in the varchar/char sizes, and
    ''' validate레코드 passes them to EStr, so changing a value here changes both the table schema and
    ''' the length applied to the field before writing.
    ''' </summary>
    Public Enum FLD_LEN
        상점명 = 32
        만상_상품코드 = 128
        만상_상품명 = 255
        만상_규격 = 255
        만상_단위 = 32
        분류코드 = 32
        분류명 = 128
        상품코드 = 64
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
    ''' <summary>
    ''' Sheet column indexes used by loadSpread and assign완전매칭; the order must match strFieldList
    ''' index for index, and COUNT (18) is the number of sheet columns the loader fills.
    ''' </summary>
    Public Enum COL_LIST
        상점명 = 0
        매칭여부
        만상등록여부
        분류코드
        분류명
        제조사
        모델명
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
        ''' <summary>
        ''' Stays last so its value equals the number of columns listed above it.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Source column name for each COL_LIST index; the last entry is empty, so the 수정여부 column
    ''' (index 17) is left as an empty cell instead of being read from the query result.
    ''' </summary>
    Public strFieldList() As String = {"상점명" _
                                       , "매칭여부", "만상등록여부" _
                                       , "분류코드", "분류명" _
                                       , "제조사", "모델명" _
                                       , "상품코드", "상품명" _
                                       , "규격", "단위" _
                                       , "만상_상품분류", "만상_제조사" _
                                       , "만상_상품명", "만상_규격", "만상_단위", "만상_상품코드", "" _
                                       }
    ''' <summary>
    ''' Sets up an empty record: keys cleared, data set to the same defaults the table uses ('Y' for
    ''' the VAT flags, 'N' for the status flags), and search conditions and result count reset.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
        init검색조건()
        init검색결과()
    End Sub
    ''' <summary>
    ''' Shared, so SQL in every method and in other classes uses the same table name.
    ''' </summary>
    Public Shared TBLNAME_디어몰상품정보 As String = "디어몰상품정보"
    ''' <summary>
    ''' Builds and runs a CREATE TABLE statement for this table. Any exception from running it, for
    ''' example when the table already exists, is caught and ignored, and True is still returned;
    ''' only a refused g_canDoQuery check returns False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim bReturn As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            ' When the query gate refuses, the user is told to retry later and no SQL is sent.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            cls데이터테이블.initFirst()
            setodbcCmd(cmd, dr)

            ' The SQL is assembled as one string; each column definition ends with its own comma.
            Dim strSQL As String = "CREATE TABLE " & TBLNAME_디어몰상품정보
            strSQL &= "("
            Dim strFLD_LEN As FLD_LEN

            ' The auto-numbering syntax differs by database: AUTO_INCREMENT for MySQL,
            ' IDENTITY(1,1) for any other value of DB종류.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL &= "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL &= "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' The width 32 here is written directly instead of using FLD_LEN.상점명, so the two must
            ' be kept equal by hand.
            strSQL &= "상점명             varchar(32) not NULL default '',"
            strSQL &= "만상_상품코드      varchar(" & strFLD_LEN.만상_상품코드 & ") NULL ,"
            strSQL &= "만상_상품명        varchar(" & strFLD_LEN.만상_상품명 & ") NULL ,"
            strSQL &= "만상_규격          varchar(" & strFLD_LEN.만상_규격 & ") NULL ,"
            strSQL &= "만상_단위          varchar(" & strFLD_LEN.만상_단위 & ") NULL ,"
            strSQL &= "분류코드            varchar(" & strFLD_LEN.분류코드 & ") NULL ,"
            strSQL &= "분류명             varchar(" & strFLD_LEN.분류명 & ") NULL ,"
            strSQL &= "제조사             varchar(32) NULL ,"
            strSQL &= "모델명             varchar(32) NULL ,"
            strSQL &= "상품코드           varchar(" & strFLD_LEN.상품코드 & ") not NULL default '',"
            strSQL &= "상품명             varchar(" & strFLD_LEN.상품명 & ") NOT NULL default '',"
            strSQL &= "규격               varchar(128) NULL,"
            strSQL &= "단위               varchar(" & strFLD_LEN.단위 & ") NULL ,"
            ' No comma is added after g_strFloat, so this column definition relies on that shared
            ' string to give both the numeric type and the separator; the same holds for 도매가격 and
            ' 소매가격.
            strSQL &= "매입가격           " & g_strFloat
            strSQL &= "매입부가세포함여부 char(" & strFLD_LEN.매입부가세포함여부 & ") null default 'Y',"
            strSQL &= "도매가격           " & g_strFloat
            strSQL &= "소매가격           " & g_strFloat
            strSQL &= "매출부가세포함여부 char(" & strFLD_LEN.매출부가세포함여부 & ") null default 'Y',"
            strSQL &= "상품등록일시       datetime null,"
            strSQL &= "상품등록자         varchar(" & strFLD_LEN.상품등록자 & ") null,"
            strSQL &= "상품수정일시       datetime null,"
            strSQL &= "상품수정자         varchar(" & strFLD_LEN.상품수정자 & ") null,"
            strSQL &= "신규상품여부       char(" & strFLD_LEN.신규상품여부 & ") NULL default 'N',"
            strSQL &= "매칭여부           char(" & strFLD_LEN.매칭여부 & ") NULL default 'N',"
            strSQL &= "만상등록여부       char(" & strFLD_LEN.만상등록여부 & ") NULL default 'N',"
            ' The primary key is the triple (상점명, 상품코드, 상품명), while lookups elsewhere use 상점명 with
            ' only one of code or name; ID is just a unique surrogate.
            strSQL &= "constraint " & "p1_디어몰상품정보" & " primary key (상점명, 상품코드, 상품명),"
            strSQL &= "constraint " & "u1_디어몰상품정보" & " unique (ID)"
            ' g_strCHARSET comes after the closing parenthesis, so it must hold table options such
            ' as a character set clause.
            strSQL &= ") " & g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' Runs on every path, including the early return above, because it comes after the Try
        ' block.
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Passes each text field that has a FLD_LEN entry through EStr with its column width. 제조사 and
    ''' 모델명 have no FLD_LEN entry and are not passed through EStr. write레코드 calls this first, so the
    ''' WHERE clause and the values written both use the processed strings.
    ''' </summary>
    Public Sub validate레코드()
        상점명 = EStr(상점명, FLD_LEN.상점명)

        만상_상품코드 = EStr(만상_상품코드, FLD_LEN.만상_상품코드)
        만상_상품명 = EStr(만상_상품명, FLD_LEN.만상_상품명)
        만상_규격 = EStr(만상_규격, FLD_LEN.만상_규격)
        만상_단위 = EStr(만상_단위, FLD_LEN.만상_단위)
        분류코드 = EStr(분류코드, FLD_LEN.분류코드)
        분류명 = EStr(분류명, FLD_LEN.분류명)
        상품코드 = EStr(상품코드, FLD_LEN.상품코드)
        상품명 = EStr(상품명, FLD_LEN.상품명)
        규격 = EStr(규격, FLD_LEN.규격)
        단위 = EStr(단위, FLD_LEN.단위)
        매입부가세포함여부 = EStr(매입부가세포함여부, FLD_LEN.매입부가세포함여부)
        매출부가세포함여부 = EStr(매출부가세포함여부, FLD_LEN.매출부가세포함여부)
        상품등록자 = EStr(상품등록자, FLD_LEN.상품등록자)
        상품수정자 = EStr(상품수정자, FLD_LEN.상품수정자)
        신규상품여부 = EStr(신규상품여부, FLD_LEN.신규상품여부)
        매칭여부 = EStr(매칭여부, FLD_LEN.매칭여부)
        만상등록여부 = EStr(만상등록여부, FLD_LEN.만상등록여부)
    End Sub
    ''' <summary>
    ''' Saves the current fields. str기록방법 equal to cls기록종류.추가 means add only: an existing match
    ''' throws when b중복오류표시 is True, which the Catch turns into an error message and False, and
    ''' returns True without writing when it is False. Any other mode updates an existing match. In
    ''' every mode a missing row is inserted.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim bReturn As Boolean = False
        Dim b존재함 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            ' Validating first means the lookup below and the write use the same processed key
            ' values.
            Me.validate레코드()

            setodbcCmd(cmd, dr)

            Dim strSQL As String = "SELECT * FROM " & Me.TBLNAME_디어몰상품정보
            ' The lookup key is 상점명 plus 상품코드 when a code is set, otherwise 상점명 plus 상품명; the
            ' UPDATE below uses the same choice so it hits the same rows that were found here.
            If 상품코드 <> "" Then
                strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품코드='" & toSqlText(상품코드) & "'"
            Else
                strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & toSqlText(상품명) & "'"
            End If

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()

            ' b존재함 ends True when no row matched and False when one did, so the True branch below
            ' inserts and the False branch updates.
            b존재함 = True
            If dr.HasRows = True Then b존재함 = False
            dr.Close()

            ' Add mode with a match found: stop here and do not write.
            If str기록방법 = cls기록종류.추가 And b존재함 = False Then
                If b중복오류표시 Then
                    Throw New Exception("상점명 [" & 상점명 & "], 상품코드 [" & 상품코드 & "]이 이미 존재하여" & vbCrLf & "같은 상품을 추가할 수 없습니다")
                Else
                    bReturn = True
                End If
                ' Exit Try jumps past End Try, so the command is still released by resetodbcCmd at
                ' the end.
                Exit Try
            End If

            ' Insert path: the registration time and user are stamped on the object before the SQL
            ' is built, so the caller's instance also holds them afterwards.
            If b존재함 Then
                상품등록일시 = Date.Now()
                상품등록자 = g_작업환경.작업자아이디
                ' The INSERT leaves out the 만상_ columns, so a new row starts with them NULL until
                ' matching fills them in.
                strSQL = "INSERT INTO " & Me.TBLNAME_디어몰상품정보
                strSQL &= "(상점명,분류코드,분류명,제조사,모델명,상품코드,상품명,규격,단위"
                strSQL &= ",매입가격,매입부가세포함여부, 도매가격,소매가격, 매출부가세포함여부"
                strSQL &= ",상품등록일시, 상품등록자"
                strSQL &= ",신규상품여부,매칭여부,만상등록여부)"
                strSQL &= " VALUES ("
                strSQL &= " '" & toSqlText(상점명) & "'"
                strSQL &= ",'" & toSqlText(분류코드) & "'"
                strSQL &= ",'" & toSqlText(분류명) & "'"
                strSQL &= ",'" & toSqlText(제조사) & "'"
                strSQL &= ",'" & toSqlText(모델명) & "'"
                strSQL &= ",'" & toSqlText(상품코드) & "'"
                strSQL &= ",'" & toSqlText(상품명) & "'"
                strSQL &= ",'" & toSqlText(규격) & "'"
                strSQL &= ",'" & toSqlText(단위) & "'"
                strSQL &= "," & 매입가격
                strSQL &= ",'" & toSqlText(매입부가세포함여부) & "'"
                strSQL &= "," & 도매가격
                strSQL &= "," & 소매가격
                strSQL &= ",'" & toSqlText(매출부가세포함여부) & "'"
                ' The "u" format writes yyyy-MM-dd HH:mm:ss followed by Z; the Z is removed and
                ' DATE_QT supplies the date quoting the current database expects.
                strSQL &= "," & DATE_QT & 상품등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strSQL &= ",'" & toSqlText(상품등록자) & "'"
                ' New rows are always flagged 신규상품여부 'Y', 매칭여부 'N', 만상등록여부 'N', whatever values
                ' the fields hold.
                strSQL &= ",'Y', 'N', 'N'"
                strSQL &= ")"
            Else
                상품수정일시 = Date.Now
                상품수정자 = g_작업환경.작업자아이디

                ' Update path: every data column, including the 만상_ link fields, is overwritten
                ' from the object, so read레코드 should have filled the object first or unread fields
                ' will replace stored values. 상점명 and 상품코드 are never changed here.
                strSQL = "UPDATE " & Me.TBLNAME_디어몰상품정보
                strSQL &= " SET"
                strSQL &= " 만상_상품코드='" & toSqlText(만상_상품코드) & "'"
                strSQL &= ",만상_상품명='" & toSqlText(만상_상품명) & "'"
                strSQL &= ",만상_규격='" & toSqlText(만상_규격) & "'"
                strSQL &= ",만상_단위='" & toSqlText(만상_단위) & "'"
                strSQL &= ",분류코드='" & toSqlText(분류코드) & "'"
                strSQL &= ",분류명='" & toSqlText(분류명) & "'"
                strSQL &= ",제조사='" & toSqlText(제조사) & "'"
                strSQL &= ",모델명='" & toSqlText(모델명) & "'"
                ' When the row is keyed by 상품명 this sets the name to the value it already has;
                ' only a code-keyed update can rename a product.
                strSQL &= ",상품명='" & toSqlText(상품명) & "'"
                strSQL &= ",규격='" & toSqlText(규격) & "'"
                strSQL &= ",단위='" & toSqlText(단위) & "'"
                strSQL &= ",매입가격=" & 매입가격
                strSQL &= ",매입부가세포함여부='" & toSqlText(매입부가세포함여부) & "'"
                strSQL &= ",도매가격=" & 도매가격
                strSQL &= ",소매가격=" & 소매가격
                strSQL &= ",매출부가세포함여부='" & toSqlText(매출부가세포함여부) & "'"
                strSQL &= ",상품수정일시=" & DATE_QT & 상품수정일시.ToString("u").Replace("Z", "") & DATE_QT
                strSQL &= ",상품수정자='" & toSqlText(상품수정자) & "'"
                ' Same key choice as the lookup above.
                If 상품코드 <> "" Then
                    strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품코드='" & toSqlText(상품코드) & "'"
                Else
                    strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & toSqlText(상품명) & "'"
                End If
            End If

            ' One statement, either INSERT or UPDATE, runs here for both paths.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Clears the sheet, runs a filtered query joined to the product master and product categories,
    ''' and writes one sheet row per result. It returns False and shows an error when the query
    ''' fails. When sb1 is given, a progress bar is shown inside it while rows are written.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim bReturn As Boolean = False
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim dt As New DataTable
        Dim drNew As DataRow
        Dim dr As Odbc.OdbcDataReader
        Dim n_row As Integer
        Dim bProgShow As Boolean = False
        ' The progress bar is created only when a status bar is passed, and it is disposed at the
        ' end.
        If Not sb1 Is Nothing Then bProgShow = True
        Dim prg As ProgressBar
        If bProgShow Then
            prg = cls공통.newProgressBar(Nothing)
            prg.Parent = sb1
            prg.Visible = True
        End If

        Try
            ' The sheet is emptied before querying, so it stays empty if the query fails.
            With spread.ActiveSheet
                .RowCount = 0
            End With
            '------------------------------------------------------------------------------------------------------------
            Me.검색결과_n자료개수 = 0
            setodbcCmd(cmd, dr)

            Dim strSQL As String = "SELECT * FROM " & TBLNAME_디어몰상품정보
            Dim strWhere As String = ""
            ' When 검색조건_b전체 is False, rows are filtered by match state: 'Y' rows when 검색조건_b매칭 is
            ' True, otherwise every row that is not 'Y', NULL included.
            If 검색조건_b전체 = False Then
                If 검색조건_b매칭 Then
                    strWhere = " 매칭여부='Y'"
                Else
                    strWhere = " (매칭여부 IS NULL OR 매칭여부 <> 'Y')"
                End If
            End If
            ' The search word is matched as a substring in any of nine text columns; it is passed
            ' through toSqlText, but % and _ inside it still act as LIKE wildcards.
            If 검색조건_검색어 <> "" Then
                Dim strTemp As String = toSqlText(검색조건_검색어)
                If strWhere <> "" Then strWhere &= " AND "
                strWhere &= "(상점명 like '%" & strTemp & "%'" & " OR 분류코드 LIKE '%" & strTemp & "%'" _
                             & " OR 분류명 LIKE '%" & strTemp & "%'" _
                             & " OR 제조사 LIKE '%" & strTemp & "%'" _
                             & " OR 모델명 LIKE '%" & strTemp & "%'" _
                             & " OR 상품코드 LIKE '%" & strTemp & "%'" _
                             & " OR 상품명 LIKE '%" & strTemp & "%'" _
                             & " OR 규격 LIKE '%" & strTemp & "%'" _
                             & " OR 단위 LIKE '%" & strTemp & "%'" _
                             & ")"
            End If
            If strWhere <> "" Then
                strSQL &= " WHERE " & strWhere
            End If

            ' The filtered SELECT becomes the derived table A, so its WHERE clause applies before
            ' the joins and the joins cannot remove rows.
            Dim strFrom As String = strSQL
            ' Master column names come from configuration; when one is not configured, an empty
            ' string constant is selected under the same alias, so the sheet column still exists.
            strSQL = "SELECT A.*"
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품제조사 <> "" Then
                    strSQL &= ",상품." & .상품제조사 & " AS 만상_제조사"
                Else
                    strSQL &= ",'' AS 만상_제조사"
                End If
            End With
            '상품분류 관련 필드
            With g_작업환경.m_cls상품분류_필드정보
                ' The category name is selected only when both the category code and name fields
                ' are configured.
                If .분류코드 <> "" And .분류명 <> "" Then
                    strSQL &= ", 분류." & .분류명 & " AS 만상_상품분류"
                Else
                    strSQL &= ", '' as 만상_상품분류"
                End If
            End With
            ' LEFT JOIN keeps rows with no master match; their 만상_제조사 and 만상_상품분류 come back NULL
            ' and checknull turns them into empty text.
            strSQL &= " FROM (" & strFrom & ") A"
            strSQL &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품" _
                            & " ON A.만상_상품코드=상품." & g_작업환경.m_cls상품마스터_필드정보.상품코드
            Dim 상품마스터_상품분류코드 As String = g_작업환경.m_cls상품마스터_필드정보.상품분류코드
            With g_작업환경.m_cls상품분류_필드정보
                ' The category join is added when a category code field is configured. It goes
                ' through the master's category code, so it only finds a category for rows that
                ' already have a master match.
                If .분류코드 <> "" Then
                    strSQL &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류" _
                        & " ON 상품." & 상품마스터_상품분류코드 & "=분류." & .분류코드
                End If
            End With

            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)
            ' Column count comes from COL_LIST, not from the query, so extra columns in the result
            ' are ignored.
            Dim n_colCount As Integer = COL_LIST.COUNT
            Dim n_rowCount As Integer = dt.Rows.Count

            n_row = 0
            With spread.ActiveSheet
                .RowCount = n_rowCount
                For I As Integer = 0 To CType(n_rowCount - 1, Integer)
                    drNew = dt.Rows(I)
                    If bProgShow Then
                        ' The bar moves only on whole tens of percent. For example, with 250 rows,
                        ' I = 25 gives 10 and I = 50 gives 20, while I = 26 gives 10.4, which
                        ' rounds to 10 and is set again.
                        If CInt((I / n_rowCount) * 100) Mod 10 = 0 Then
                            prg.Value = CInt((I / n_rowCount) * 100)
                        End If
                    End If
                    ' RowCount was already set to the result size above, so rows are added here
                    ' only if the sheet holds fewer rows than that.
                    If n_row >= .RowCount Then .AddRows(n_row, 1)

                    For j As Integer = 0 To CType(n_colCount - 1, Integer)
                        Dim str값 As String = ""
                        Select Case j
                            ' Columns 1 and 2 (매칭여부, 만상등록여부) are shown as booleans: 'Y' or 'y'
                            ' gives True and anything else, NULL included, gives False, written as
                            ' a cell formula.
                            Case 1, 2
                                str값 = cls공통.checknull(drNew(Me.strFieldList(j)), "S")
                                If str값 = "Y" Or str값 = "y" Then
                                    str값 = "True"
                                Else
                                    str값 = "False"
                                End If
                                .Cells(n_row, j).Formula = str값
                            Case Else
                                ' An empty field name, used for the 수정여부 column, leaves the cell
                                ' as empty text.
                                If strFieldList(j) <> "" Then
                                    str값 = cls공통.checknull(drNew(Me.strFieldList(j)), "S")
                                End If
                                .Cells(n_row, j).Text = str값
                        End Select
                    Next

                    n_row = n_row + 1
                Next
            End With
            검색결과_n자료개수 = n_rowCount
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        If bProgShow Then
            prg.Visible = False
            prg.Dispose()
            sb1.Refresh()
        End If

        Return bReturn
    End Function
    ''' <summary>
    ''' For each sheet row whose 만상 code cell is empty, looks up master items with exactly the same
    ''' name. On a hit, it stores the first item's code, name, spec and unit in this table and sets
    ''' 매칭여부 'Y'. The sheet cells themselves are not changed, and the current-row fields end up
    ''' holding the last match found.
    ''' </summary>
    Public Function assign완전매칭(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim bReturn As Boolean = False
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim dt As New DataTable
        Dim dr As Odbc.OdbcDataReader
        Dim bProgShow As Boolean = False
        If Not sb1 Is Nothing Then bProgShow = True
        Dim prg As ProgressBar
        If bProgShow Then
            prg = cls공통.newProgressBar(Nothing)
            prg.Parent = sb1
            prg.Visible = True
        End If

        Try
            setodbcCmd(cmd, dr)

            Dim bMatch As Boolean = False
            Dim n_colCount As Integer = COL_LIST.COUNT
            With spread.ActiveSheet
                Dim strSQL As String
                Dim strDMProdCode As String
                Dim strDMProdName As String
                Dim n_row As Integer = 0
                ' n_row is increased once per pass, so it always equals i.
                For i As Integer = 0 To .RowCount - 1
                    If bProgShow Then
                        If CInt((i / .RowCount) * 100) Mod 10 = 0 Then
                            prg.Value = CInt((i / .RowCount) * 100)
                        End If
                    End If
                    ' Cell text is trimmed, so leading and trailing spaces never reach the lookup.
                    strDMProdCode = Trim(.Cells(n_row, COL_LIST.상품코드).Text)
                    strDMProdName = Trim(.Cells(n_row, COL_LIST.상품명).Text)
                    ' Rows that already show a 만상 code are skipped, so existing links are never
                    ' replaced.
                    If Trim(.Cells(n_row, COL_LIST.만상_상품코드).Text) = "" Then
                        With g_작업환경.m_cls상품마스터_필드정보
                            strSQL = ""
                            ' Each configured master column is given a fixed alias (상품명, 상품규격,
                            ' 상품단위, 상품코드), so the reads below work whatever the real column names
                            ' are; unconfigured ones become empty constants.
                            If .상품명 <> "" Then
                                strSQL &= .상품명
                                If .상품명 <> "상품명" Then
                                    strSQL &= " AS 상품명"
                                End If
                            Else
                                strSQL &= "'' as 상품명"
                            End If
                            If .상품규격 <> "" Then
                                strSQL &= ", " & .상품규격
                                If .상품규격 <> "상품규격" Then
                                    strSQL &= " AS 상품규격"
                                End If
                            Else
                                strSQL &= ", '' AS 상품규격"
                            End If
                            If .상품단위 <> "" Then
                                strSQL &= ", " & .상품단위
                                If .상품단위 <> "상품단위" Then
                                    strSQL &= " AS 상품단위"
                                End If
                            Else
                                strSQL &= ", '' AS 상품단위"
                            End If
                            If .상품코드 <> "" Then
                                strSQL &= ", " & .상품코드
                                If .상품코드 <> "상품코드" Then
                                    strSQL &= " AS 상품코드"
                                End If
                            Else
                                strSQL &= ", '' AS 상품코드"
                            End If
                            If strSQL = "" Then strSQL = "*"
                            ' Only the first matching master row is read, so with duplicate master
                            ' names the link goes to whichever row the database returns first.
                            strSQL = "SELECT " & strSQL & " FROM " & cls상품마스터.TBLNAME_상품마스터
                            ' Exact equality, not LIKE: a name differing by case rules or spaces
                            ' under the database's collation may or may not match.
                            strSQL &= " WHERE " & .상품명 & "='" & toSqlText(strDMProdName) & "'"
                            cmd.CommandText = strSQL
                            dr = cmd.ExecuteReader()
                            bMatch = dr.HasRows
                            ' The reader has to be closed before the UPDATE below can run on the
                            ' same command.
                            If bMatch = True Then
                                dr.Read()
                                만상_상품코드 = cls공통.checknull(dr("상품코드"), "S")
                                만상_상품명 = cls공통.checknull(dr("상품명"), "S")
                                만상_규격 = cls공통.checknull(dr("상품규격"), "S")
                                만상_단위 = cls공통.checknull(dr("상품단위"), "S")
                            End If
                            dr.Close()
                            ' The UPDATE is keyed only by 상품명, so rows with that name in every
                            ' shop are linked, not just the sheet row's shop.
                            If bMatch Then
                                strSQL = "UPDATE " & TBLNAME_디어몰상품정보
                                strSQL &= " SET 매칭여부='Y'"
                                strSQL &= ", 만상_상품명='" & toSqlText(만상_상품명) & "'"
                                strSQL &= ", 만상_규격='" & toSqlText(만상_규격) & "'"
                                strSQL &= ", 만상_단위='" & toSqlText(만상_단위) & "'"
                                strSQL &= ", 만상_상품코드='" & toSqlText(만상_상품코드) & "'"
                                strSQL &= " WHERE 상품명='" & toSqlText(strDMProdName) & "'"

                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            End If
                        End With
                    End If
                    n_row = n_row + 1
                Next
            End With
            ' Returns True even when no row was matched; False only when an exception occurs.
            bReturn = True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        If bProgShow Then
            prg.Visible = False
            prg.Dispose()
            sb1.Refresh()
        End If

        Return bReturn
    End Function
    ''' <summary>
    ''' Copies a chosen master item into the 만상_ fields and sets 매칭여부 to 'Y' in memory only;
    ''' update만상상품정보 is what saves them.
    ''' </summary>
    Public Sub assign만상상품정보(ByRef 원본_만상상품 As cls상품마스터)
        With 원본_만상상품
            매칭여부 = "Y"
            만상_상품명 = .상품명
            만상_규격 = .상품규격
            만상_단위 = .상품단위
            만상_상품코드 = .상품코드
            만상_상품분류 = .상품분류명
            만상_제조사 = .상품제조사
        End With
    End Sub
    ''' <summary>
    ''' Saves only the match state and the four 만상 link columns. The WHERE clause has no 상점명, so
    ''' every shop's row with the same code, or the same name when the code is empty, is updated.
    ''' </summary>
    Public Function update만상상품정보() As Boolean

        Dim bReturn As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String = ""
            strSQL = "UPDATE " & TBLNAME_디어몰상품정보
            ' 매칭여부 is written from the field, so this can also clear a match when the caller has
            ' set it to 'N'.
            strSQL &= " SET 매칭여부='" & toSqlText(Me.매칭여부) & "'"
            strSQL &= ", 만상_상품명='" & toSqlText(만상_상품명) & "'"
            strSQL &= ", 만상_규격='" & toSqlText(만상_규격) & "'"
            strSQL &= ", 만상_단위='" & toSqlText(만상_단위) & "'"
            strSQL &= ", 만상_상품코드='" & toSqlText(만상_상품코드) & "'"
            ' Same key choice as write레코드, but without 상점명.
            If 상품코드 <> "" Then
                strSQL &= " WHERE 상품코드='" & toSqlText(상품코드) & "'"
            Else
                strSQL &= " WHERE 상품명='" & toSqlText(상품명) & "'"
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Saves only 만상등록여부, using the same shop-less key as update만상상품정보.
    ''' </summary>
    Public Function update만상등록여부() As Boolean

        Dim bReturn As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String = ""
            strSQL = "UPDATE " & TBLNAME_디어몰상품정보
            strSQL &= " SET 만상등록여부='" & toSqlText(만상등록여부) & "'"
            If 상품코드 <> "" Then
                strSQL &= " WHERE 상품코드='" & toSqlText(상품코드) & "'"
            Else
                strSQL &= " WHERE 상품명='" & toSqlText(상품명) & "'"
            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Loads one row into the fields. Empty arguments fall back to the current key fields, and 상점명
    ''' narrows the search only when it is non-empty. Returns True when the query runs even if no
    ''' row is found; in that case the fields are left unchanged.
    ''' </summary>
    Public Function read레코드(Optional ByVal str상점명 As String = "",
                               Optional ByVal str상품코드 As String = "",
                               Optional ByVal str상품명 As String = "") As Boolean

        Dim bReturn As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            ' Falling back to Me lets a caller set the key fields and call read레코드() with no
            ' arguments.
            If str상점명 = "" Then str상점명 = Me.상점명
            If str상품코드 = "" Then str상품코드 = Me.상품코드
            If str상품명 = "" Then str상품명 = Me.상품명

            setodbcCmd(cmd, dr)

            Dim strSQL As String = ""

            strSQL = "SELECT * FROM " & TBLNAME_디어몰상품정보
            ' The code wins over the name: with both given, only 상품코드 is used. With all three
            ' empty, the query looks for 상품명 = ''.
            If str상품코드 <> "" Then
                If str상점명 <> "" Then
                    strSQL &= " WHERE 상점명='" & toSqlText(str상점명) & "' and 상품코드='" & toSqlText(str상품코드) & "'"
                Else
                    strSQL &= " WHERE 상품코드='" & toSqlText(str상품코드) & "'"
                End If
            Else
                If str상점명 <> "" Then
                    strSQL &= " WHERE 상점명='" & toSqlText(str상점명) & "' and 상품명='" & toSqlText(str상품명) & "'"
                Else
                    strSQL &= " WHERE 상품명='" & toSqlText(str상품명) & "'"
                End If
            End If

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()
            ' Only the first matching row is read. ID, 만상_상품분류 and 만상_제조사 are not loaded, because
            ' the last two are not columns of this table.
            If dr.HasRows Then
                Dim strValue As String
                dr.Read()
                Me.상점명 = cls공통.checknull(dr("상점명"), "S")
                Me.매칭여부 = cls공통.checknull(dr("매칭여부"), "S")
                Me.분류코드 = cls공통.checknull(dr("분류코드"), "S")
                Me.분류명 = cls공통.checknull(dr("분류명"), "S")
                Me.제조사 = cls공통.checknull(dr("제조사"), "S")
                Me.모델명 = cls공통.checknull(dr("모델명"), "S")
                Me.상품코드 = cls공통.checknull(dr("상품코드"), "S")
                Me.상품명 = cls공통.checknull(dr("상품명"), "S")
                Me.규격 = cls공통.checknull(dr("규격"), "S")
                Me.단위 = cls공통.checknull(dr("단위"), "S")
                Me.매입가격 = cls공통.checknull(dr("매입가격"), "D")
                Me.매입부가세포함여부 = cls공통.checknull(dr("매입부가세포함여부"), "S")
                Me.도매가격 = cls공통.checknull(dr("도매가격"), "D")
                Me.소매가격 = cls공통.checknull(dr("소매가격"), "D")
                Me.매출부가세포함여부 = cls공통.checknull(dr("매출부가세포함여부"), "S")

                ' A NULL date becomes "0001-01-01", the same placeholder initData uses, so an
                ' unset date always reads back as DateTime.MinValue.
                strValue = cls공통.checknull(dr("상품등록일시"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                Me.상품등록일시 = DateTime.Parse(strValue)

                Me.상품등록자 = cls공통.checknull(dr("상품등록자"), "S")

                strValue = cls공통.checknull(dr("상품수정일시"), "S")
                If strValue = "" Then strValue = "0001-01-01"
                Me.상품수정일시 = DateTime.Parse(strValue)

                Me.상품수정자 = cls공통.checknull(dr("상품수정자"), "S")
                Me.신규상품여부 = cls공통.checknull(dr("신규상품여부"), "S")
                Me.만상등록여부 = cls공통.checknull(dr("만상등록여부"), "S")

                Me.만상_상품명 = cls공통.checknull(dr("만상_상품명"), "S")
                Me.만상_규격 = cls공통.checknull(dr("만상_규격"), "S")
                Me.만상_단위 = cls공통.checknull(dr("만상_단위"), "S")
                Me.만상_상품코드 = cls공통.checknull(dr("만상_상품코드"), "S")
            End If
            ' Closed before returning so the connection can be reused by resetodbcCmd.
            dr.Close()
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Resets ID and the three key fields that write레코드 and read레코드 use for lookups.
    ''' </summary>
    Public Sub initKey()
        ID = 0
        상점명 = ""
        상품코드 = ""
        상품명 = ""
    End Sub
    ''' <summary>
    ''' Resets every non-key field to the table's defaults. 상점명, 상품코드 and 상품명 are left alone, which
    ''' the append methods rely on to keep the shop while setting a new product.
    ''' </summary>
    Public Sub initData()
        Me.만상_상품코드 = ""
        Me.만상_상품명 = ""
        Me.만상_규격 = ""
        Me.만상_단위 = ""
        Me.만상_상품분류 = ""
        Me.만상_제조사 = ""
        Me.분류코드 = ""
        Me.분류명 = ""
        Me.제조사 = ""
        Me.모델명 = ""
        Me.규격 = ""
        Me.단위 = ""
        Me.매입가격 = 0
        ' 'Y' matches the column default in createDB테이블.
        Me.매입부가세포함여부 = "Y"
        Me.도매가격 = 0
        Me.소매가격 = 0
        Me.매출부가세포함여부 = "Y"
        ' Parsed to DateTime.MinValue, the placeholder read레코드 also uses for a missing date.
        Me.상품등록일시 = DateTime.Parse("0001-01-01")
        Me.상품등록자 = ""
        Me.상품수정일시 = DateTime.Parse("0001-01-01")
        Me.상품수정자 = ""
        Me.신규상품여부 = "N"
        Me.매칭여부 = "N"
        Me.만상등록여부 = "N"
    End Sub
    Public Sub init검색조건()
        검색조건_b매칭 = False
        검색조건_b전체 = False
        검색조건_검색어 = ""
    End Sub
    ''' <summary>
    ''' Reset to zero; loadSpread sets it to the number of rows loaded.
    ''' </summary>
    Public Sub init검색결과()
        검색결과_n자료개수 = 0
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' B.1.기본키
    Public ID As Integer

    ' B.2. 관련키
    Public 상점명 As String                         ' 32

    ' B.3. 기본정보
    Public 만상_상품코드 As String
    ''' <summary>
    ''' The 만상_ fields hold the linked master item; they are filled by assign완전매칭, assign만상상품정보 or
    ''' read레코드.
    ''' </summary>
    Public 만상_상품명 As String
    Public 만상_규격 As String
    Public 만상_단위 As String                        ' 32
    ''' <summary>
    ''' Not a column of this table; loadSpread gets it from the category join and assign만상상품정보 sets
    ''' it in memory.
    ''' </summary>
    Public 만상_상품분류 As String
    Public 만상_제조사 As String

    Public 분류코드 As String                        ' 32
    Public 분류명 As String                         ' 128
    Public 제조사 As String                         ' 32
    Public 모델명 As String                         ' 32
    Public 상품코드 As String
    Public 상품명 As String                         ' 255
    Public 규격 As String
    Public 단위 As String                          ' 32

    ' B.4. 도메값 정보
    Public Const 운반비_명칭 As String = "택배비"
    Public Const 추가할인금_명칭 As String = "추가할인금액"
    Public Const 적립금_명칭 As String = "적립금사용"
    Public Const 할인쿠폰_명칭 As String = "할인쿠폰"

    Public Const 운반비_단가 As Integer = 4000
    ''' <summary>
    ''' Prices are written into SQL as plain numbers through string concatenation, not quoted.
    ''' </summary>
    Public 매입가격 As Double
    Public 매입부가세포함여부 As String
    Public 도매가격 As Double
    Public 소매가격 As Double
    Public 매출부가세포함여부 As String

    ' B.5. 기록정보
    Public 상품등록일시 As DateTime
    Public 상품등록자 As String
    Public 상품수정일시 As DateTime
    Public 상품수정자 As String
    Public 신규상품여부 As String
    Public 매칭여부 As String
    Public 만상등록여부 As String
    '-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    Public Function append운반비() As Boolean
        Dim bReturn As Boolean = False
        Dim b추가필요 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try

            setodbcCmd(cmd, dr)

            Dim strSQL As String = "SELECT * FROM " & TBLNAME_디어몰상품정보
            ' The constant is put in without toSqlText; it holds no quote.
            strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & 운반비_명칭 & "'"

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()

            b추가필요 = True
            If dr.HasRows Then b추가필요 = False
            dr.Close()

            ' initData wipes the current non-key fields, so callers lose any product data held in
            ' this object; 상점명 is kept.
            If b추가필요 Then
                initData()
                상품코드 = 운반비_명칭
                상품명 = 운반비_명칭
                매입가격 = 0
                소매가격 = 운반비_단가

                ' Since 상품코드 is set, write레코드 looks the row up by 상점명 plus 상품코드, and with b중복오류표시
                ' False an existing row just gives True.
                bReturn = write레코드(cls기록종류.추가, False)
                If bReturn = False Then Exit Try
            End If
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        Return bReturn
    End Function
    ''' <summary>
    ''' Same pattern as append운반비 for the 추가할인금액 row, with both prices 0.
    ''' </summary>
    Public Function append추가금() As Boolean
        Dim bReturn As Boolean = False
        Dim b추가필요 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String = "SELECT * FROM " & TBLNAME_디어몰상품정보
            strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & 추가할인금_명칭 & "'"

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()

            b추가필요 = True
            If dr.HasRows Then b추가필요 = False
            dr.Close()

            ' Only inserted when missing, so running this again does nothing.
            If b추가필요 Then
                initData()
                상품코드 = 추가할인금_명칭
                상품명 = 추가할인금_명칭
                매입가격 = 0
                소매가격 = 0

                bReturn = write레코드(cls기록종류.추가, False)
                If bReturn = False Then Exit Try
            End If
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        Return bReturn
    End Function
    ''' <summary>
    ''' Same pattern for the 적립금사용 row with zero prices.
    ''' </summary>
    Public Function append적립금() As Boolean
        Dim bReturn As Boolean = False
        Dim b추가필요 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String = "SELECT * FROM " & TBLNAME_디어몰상품정보
            strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & 적립금_명칭 & "'"

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()

            b추가필요 = True
            If dr.HasRows Then b추가필요 = False
            dr.Close()

            If b추가필요 Then
                initData()
                상품코드 = 적립금_명칭
                상품명 = 적립금_명칭
                매입가격 = 0
                소매가격 = 0

                bReturn = write레코드(cls기록종류.추가, False)
                If bReturn = False Then Exit Try
            End If

            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        Return bReturn
    End Function
    ''' <summary>
    ''' Same pattern for the 할인쿠폰 row; 매입가격 is not set here but initData has already made it 0.
    ''' </summary>
    Public Function append할인쿠폰() As Boolean
        Dim bReturn As Boolean = False
        Dim b추가필요 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            setodbcCmd(cmd, dr)

            Dim strSQL As String = "SELECT * FROM " & TBLNAME_디어몰상품정보
            strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & 할인쿠폰_명칭 & "'"

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()

            b추가필요 = True
            If dr.HasRows Then b추가필요 = False
            dr.Close()

            ' On insert, the object's 상품코드 and 상품명 change to 할인쿠폰 and stay that way after the
            ' call.
            If b추가필요 Then
                initData()
                상품코드 = 할인쿠폰_명칭
                상품명 = 할인쿠폰_명칭
                소매가격 = 0

                bReturn = write레코드(cls기록종류.추가, False)
                If bReturn = False Then Exit Try
            End If
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        Return bReturn
    End Function
    ''' <summary>
    ''' Sets the retail price of the current shop's 택배비 row to d운반비_단가, inserting the row when it is
    ''' missing. For example, 3000 either inserts a 택배비 row priced 3000 or changes the existing
    ''' row's 소매가격 to 3000.
    ''' </summary>
    Public Function update운반비(ByVal d운반비_단가 As Double) As Boolean
        Dim bReturn As Boolean = False
        Dim b추가필요 As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try

            setodbcCmd(cmd, dr)

            Dim strSQL As String = "SELECT * FROM " & TBLNAME_디어몰상품정보
            strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & 운반비_명칭 & "'"
            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()

            b추가필요 = True
            If dr.HasRows Then b추가필요 = False
            dr.Close()

            ' Insert branch: the same steps as append운반비, but with the given price instead of
            ' 운반비_단가.
            If b추가필요 Then
                initData()
                상품코드 = 운반비_명칭
                상품명 = 운반비_명칭
                소매가격 = d운반비_단가
                bReturn = write레코드(cls기록종류.추가, False)
                If bReturn = False Then Exit Try
            Else
                '/;즉 존재하는 경우라고 간주
                strSQL = "UPDATE " & TBLNAME_디어몰상품정보
                ' The price is concatenated as a number; the UPDATE is keyed by shop and name,
                ' matching the lookup above.
                strSQL &= " SET 소매가격=" & d운반비_단가
                strSQL &= " WHERE 상점명='" & toSqlText(상점명) & "' and 상품명='" & 운반비_명칭 & "'"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If
            bReturn = True
        Catch ex As Exception
            bReturn = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)

        Return bReturn
    End Function
    ''' <summary>
    ''' Renames every product whose 상품명 differs from cls공통.normStr of itself, inside one
    ''' transaction. If the normalized name already exists in the same shop, the old row is deleted;
    ''' otherwise it is renamed. The matching master item and this shop's order lines are renamed
    ''' too. Any failure rolls everything back.
    ''' </summary>
    Public Function process품명정리() As Boolean
        Dim bReturn As Boolean = False
        Dim da As New Odbc.OdbcDataAdapter
        Dim cmd As Odbc.OdbcCommand
        Dim dt As New DataTable
        Dim drNew As DataRow
        Dim dr As Odbc.OdbcDataReader
        Dim bTrans As Boolean = False

        Try
            ' beginTrans comes before setodbcCmd so every statement in the loop joins the
            ' transaction.
            beginTrans()
            bTrans = True
            setodbcCmd(cmd, dr)

            ' The whole table is loaded once into a DataTable. Later changes in the loop do not
            ' refresh this snapshot, so rows deleted or renamed earlier are still visited with
            ' their old values.
            Dim strSQL As String = "SELECT * FROM " & TBLNAME_디어몰상품정보
            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)
            ' For example, if rows X and Y in one shop both normalize to N and no N row exists, X
            ' is renamed to N, and then Y finds N and is deleted.
            Dim n_rowCount = dt.Rows.Count
            Dim i = 0

            Dim b있음 As Boolean = False
            Dim str상점명 As String, str상품명 As String, str만상_상품코드 As String
            For i = 0 To n_rowCount - 1
                drNew = dt.Rows(i)

                str상점명 = cls공통.checknull(drNew("상점명"), "S")
                str상품명 = cls공통.checknull(drNew("상품명"), "S")
                str만상_상품코드 = cls공통.checknull(drNew("만상_상품코드"), "S")
                ' Rows already equal to their normalized name are skipped without any SQL.
                Dim str정리된_상품명 As String = cls공통.normStr(str상품명)
                If str상품명 <> str정리된_상품명 Then
                    Dim str정리된_만상_상품코드 = ""
                    '/;먼저 정리된 품명이 이미 존재하는 경우 디어몰상품정보 테이블을 처리
                    strSQL = "SELECT * FROM " & TBLNAME_디어몰상품정보
                    ' Checks whether the same shop already has the normalized name, and if so
                    ' takes that row's 만상 code.
                    strSQL &= " WHERE 상점명='" & toSqlText(str상점명) & "' and 상품명='" & toSqlText(str정리된_상품명) & "'"
                    cmd.CommandText = strSQL
                    dr = cmd.ExecuteReader()
                    b있음 = dr.HasRows()
                    If b있음 Then
                        dr.Read()
                        str정리된_만상_상품코드 = cls공통.checknull(dr("만상_상품코드"), "S")
                    End If
                    dr.Close()
                    ' The normalized row exists, so the unnormalized duplicate is removed rather
                    ' than renamed, which would clash with the primary key (상점명, 상품코드, 상품명) when
                    ' the codes also match.
                    If b있음 Then
                        '/;즉 정리된 품명이 이미 존재하는 경우 
                        strSQL = "DELETE FROM " & TBLNAME_디어몰상품정보
                        strSQL &= " WHERE 상점명='" & toSqlText(str상점명) & "' and 상품명='" & toSqlText(str상품명) & "'"
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                    Else
                        ' The 만상 name is set to the normalized name only on linked rows; in SQL,
                        ' <> '' is false for NULL, so unlinked rows keep NULL.
                        strSQL = "UPDATE " & TBLNAME_디어몰상품정보
                        strSQL &= " SET 만상_상품명='" & toSqlText(str정리된_상품명) & "'"
                        strSQL &= " WHERE 상점명='" & toSqlText(str상점명) & "' and 상품명='" & toSqlText(str상품명) & "'"
                        strSQL &= " AND 만상_상품코드<>''"
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                        ' Runs after the 만상 name update above, because that statement finds its
                        ' row by the old 상품명.
                        strSQL = "UPDATE " & TBLNAME_디어몰상품정보
                        strSQL &= " SET 상품명='" & toSqlText(str정리된_상품명) & "'"
                        strSQL &= " WHERE 상점명='" & toSqlText(str상점명) & "' and 상품명='" & toSqlText(str상품명) & "'"
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                    End If

                    ' The master item is renamed only when the original row was linked and no
                    ' linked row already has the normalized name; if such a row exists, its link
                    ' is kept and the master is left unchanged.
                    If str만상_상품코드 <> "" And str정리된_만상_상품코드 = "" Then
                        With g_작업환경.m_cls상품마스터_필드정보
                            '/;상품마스터
                            strSQL = "UPDATE " & cls상품마스터.TBLNAME_상품마스터
                            ' Master column names come from configuration, so the SET and WHERE
                            ' use the configured name and code fields.
                            strSQL &= " SET " & .상품명 & "='" & toSqlText(str정리된_상품명) & "'"
                            strSQL &= " WHERE " & .상품코드 & "='" & toSqlText(str만상_상품코드) & "'"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        End With
                    End If

                    '/;디어몰매출주문상품
                    strSQL = "UPDATE " & cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품
                    ' Order lines of the same shop that use the old name are renamed in every
                    ' case, so they still point to an existing product name after a delete or
                    ' rename.
                    strSQL &= " SET 상품명='" & toSqlText(str정리된_상품명) & "'"
                    strSQL &= " WHERE 상점명='" & toSqlText(str상점명) & "' and 상품명='" & toSqlText(str상품명) & "'"
                    cmd.CommandText = strSQL
                    cmd.ExecuteNonQuery()
                End If
            Next
            ' Commit only after every row is handled; bTrans is cleared so the rollback check
            ' after End Try does not fire.
            If bTrans Then commitTrans()
            bTrans = False
            bReturn = True
        Catch ex As Exception
            ' Any failure in the loop rolls back every delete and update made so far.
            If bTrans Then rollbackTrans()
            bTrans = False
            resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTrans And bReturn = False Then rollbackTrans()
        resetodbcCmd(cmd, dr)
        Return bReturn
    End Function
    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal. Nothing becomes "". For example,
    ''' O'Neil becomes O''Neil, and on MySQL a\b also becomes a\\b.
    ''' </summary>
    Private Shared Function toSqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        value = value.Replace("'", "''")
        ' MySQL by default reads a backslash in a string literal as an escape character, so it is
        ' doubled only for that database.
        If g_작업환경.DB종류 = "MYSQL" Then value = value.Replace("\", "\\")
        Return value
    End Function
    '-----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
    ' B.6. 검색조건
    Public 검색조건_b매칭 As Boolean
    Public 검색조건_b전체 As Boolean                '/;매칭,미매칭 모두 return
    ''' <summary>
    ''' Substring searched by loadSpread across nine columns; empty means no text filter.
    ''' </summary>
    Public 검색조건_검색어 As String
    ''' <summary>
    ''' Set by loadSpread to the number of rows loaded; reset to 0 at the start of each load.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer
End Class
