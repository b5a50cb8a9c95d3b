''' <summary>
''' Stores and queries bulletin-board records in an ODBC table whose name is held in a shared field,
''' and renders query results into a FarPoint spread grid. create사내게시판 builds the table with SQL
''' chosen by g_작업환경.DB종류; the instance fields mirror one row, and the 조건_ fields feed the WHERE
''' clause that loadSpread builds. read레코드 fills the fields by ID, write레코드 inserts or updates the
''' whole row inside a transaction, and each update method rewrites only one flag group of an
''' existing row. Each method takes its command from setodbcCmd and releases it with resetodbcCmd,
''' and values are bound through addParam as positional "?" parameters, so they must be added in the
''' same order as their markers appear in the SQL text.
''' </summary>
Public Class cls사내게시판
    Public Const clsName As String = "사내게시판"

    ''' <summary>
    ''' Shared by all instances: the constructor overwrites it, so the screen id given to the most
    ''' recently constructed instance is the one every instance passes to g_canDoQuery.
    ''' </summary>
    Public Shared scrid As String = ""
    ''' <summary>
    ''' Both names are Shared and mutable; once loadSpread swaps in the _OLD name, every method of
    ''' every instance uses it for the rest of the process.
    ''' </summary>
    Public Shared TBLNAME_사내게시판 = "intranetbulletinboard"
    Public Shared TBLNAME_사내게시판_OLD = "IntranetBulletinBoard"

    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses; otherwise it returns True, because every
    ''' database error is caught and discarded, including a failed CREATE TABLE. The parameter
    ''' shadows the shared scrid field.
    ''' </summary>
    Public Shared Function create사내게시판(ByVal scrid As String) As Boolean
        create사내게시판 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Try
            ' When the query gate refuses, the user is asked to retry later and nothing is
            ' created.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            ' setodbcCmd supplies the command and reader used by every statement below;
            ' resetodbcCmd at the end releases them.
            Call setodbcCmd(odbcCmd, odbcReader)

            ' A missing table makes the probe SELECT throw, and this inner Catch goes straight on
            ' to CREATE.
            Try
                Dim boolTableExist As Boolean = False
                Dim strSelect As String
                ' MySQL limits rows with LIMIT; other engines use TOP.
                If g_작업환경.DB종류 = "MYSQL" Then
                    strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판 & " LIMIT 1"
                Else
                    strSelect = "SELECT TOP 1 * FROM " & cls사내게시판.TBLNAME_사내게시판
                End If
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader

                If odbcReader.HasRows = True Then
                    boolTableExist = True
                End If

                odbcReader.Close()
                ' An existing but empty table is dropped so CREATE rebuilds it with the current
                ' column list; a table that holds rows is kept, the CREATE below then fails, and
                ' the outer Catch swallows that error.
                If boolTableExist = False Then
                    strSelect = "DROP TABLE " & cls사내게시판.TBLNAME_사내게시판
                    odbcCmd.CommandText = strSelect
                    odbcCmd.ExecuteNonQuery()
                End If

            Catch ex As Exception
            End Try

            Dim sql As String
            sql = "CREATE TABLE " & cls사내게시판.TBLNAME_사내게시판 & "("
            ' Only the identity column differs between dialects: AUTO_INCREMENT for MySQL,
            ' IDENTITY(1,1), starting at 1 and stepping by 1, otherwise.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    sql = sql & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    sql = sql & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select

            ' The CHAR(1) flag columns below hold "0" or "1" and default to "0"; the rest of the
            ' class compares them with those strings.
            sql = sql & "자료종류    CHAR(1)         NULL,"
            sql = sql & "등록일자    DATETIME        NOT NULL,"
            sql = sql & "등록일시    DATETIME        NOT NULL,"
            sql = sql & "등록자      VARCHAR(32)     NOT NULL DEFAULT '',"
            sql = sql & "대상자      VARCHAR(32)     NULL ,"
            sql = sql & "참조자      VARCHAR(255)    NULL ,"
            sql = sql & "제목        VARCHAR(1024)   NULL ,"
            sql = sql & "내용        VARCHAR(4000)   NULL ,"
            sql = sql & "예정일시    DATETIME        NULL ,"
            sql = sql & "완료일시    DATETIME        NULL ,"
            sql = sql & "완료여부    CHAR(1)         NULL DEFAULT '0',"
            sql = sql & "보류여부    CHAR(1)         NULL DEFAULT '0',"
            sql = sql & "취소여부    CHAR(1)         NULL DEFAULT '0',"
            sql = sql & "항상표시    CHAR(1)         NULL DEFAULT '0',"
            sql = sql & "폐기여부    CHAR(1)         NULL DEFAULT '0',"
            sql = sql & "폐기자      VARCHAR(32)     NULL ,"
            sql = sql & "폐기일시    DATETIME        NULL ,"

            'ID,등록일자, 등록일시, 등록자 Index
            sql = sql & "CONSTRAINT IntranetBulletinBoard_PK PRIMARY KEY " & "(등록일자, 등록일시, 등록자, ID),"
            ' The primary key leads with 등록일자, 등록일시 and 등록자 and ends with ID, while ID alone is
            ' also unique; write레코드 updates by ID and finds new rows through MAX(ID).
            sql = sql & "CONSTRAINT IntranetBulletinBoard_U1 UNIQUE " & "(ID)"
            ' g_strCHARSET is appended after the closing parenthesis, so it must hold a
            ' table-option clause valid for the active database, or be empty.
            sql = sql & ")" & g_strCHARSET
            odbcCmd.CommandText = sql
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Grid column indexes: spread column c shows COL_LIST value c, and strFieldList(c) names its
    ''' database column, so the enum and that array must stay in the same order. 내용 is in neither,
    ''' so the body never reaches the grid.
    ''' </summary>
    Public Enum COL_LIST
        ID = 0

        자료종류
        등록일자
        등록일시
        등록자
        대상자
        참조자
        제목

        예정일시
        완료일시
        완료여부
        보류여부
        취소여부
        항상표시

        폐기여부
        폐기자
        폐기일시

        ''' <summary>
        ''' COUNT equals 17, one past the last column, and bounds the column loop in loadSpread.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Codes stored in the 자료종류 column; each of "1" to "5" has a label in get자료종류명 and get자료종류명2.
    ''' </summary>
    Public Class cls자료종류
        Public Const 공지사항 As String = "1"
        Public Const 참조자료 As String = "2"
        Public Const 업무지시 As String = "3"
        Public Const 업무계획 As String = "4"
        Public Const 개인일정 As String = "5"
    End Class
    ''' <summary>
    ''' Short label for a 자료종류 code, shown in the grid by loadSpread; any code outside "1" to "5",
    ''' including empty, gives "".
    ''' </summary>
    Public Shared Function get자료종류명(ByVal str자료종류 As String) As String
        get자료종류명 = ""
        Select Case str자료종류
            Case "1" : get자료종류명 = "공지"
            Case "2" : get자료종류명 = "참조"
            Case "3" : get자료종류명 = "지시"
            Case "4" : get자료종류명 = "계획"
            Case "5" : get자료종류명 = "개인"
        End Select
    End Function
    ''' <summary>
    ''' Long label for a code, with the same codes and the same "" fallback as get자료종류명.
    ''' </summary>
    Public Shared Function get자료종류명2(ByVal str자료종류 As String) As String
        get자료종류명2 = ""
        Select Case str자료종류
            Case "1" : get자료종류명2 = "공지사항"
            Case "2" : get자료종류명2 = "참조자료"
            Case "3" : get자료종류명2 = "업무지시"
            Case "4" : get자료종류명2 = "업무계획"
            Case "5" : get자료종류명2 = "개인일정"
        End Select
    End Function
    ''' <summary>
    ''' Fixed-code wrappers: each passes one literal code to get자료종류명2.
    ''' </summary>
    Public Shared Function get자료종류명2_공지사항() As String
        get자료종류명2_공지사항 = get자료종류명2("1")
    End Function
    Public Shared Function get자료종류명2_참조자료() As String
        get자료종류명2_참조자료 = get자료종류명2("2")
    End Function
    Public Shared Function get자료종류명2_업무지시() As String
        get자료종류명2_업무지시 = get자료종류명2("3")
    End Function
    Public Shared Function get자료종류명2_업무계획() As String
        get자료종류명2_업무계획 = get자료종류명2("4")
    End Function
    Public Shared Function get자료종류명2_개인일정() As String
        get자료종류명2_개인일정 = get자료종류명2("5")
    End Function


    ''' <summary>
    ''' ID 0 means no stored row: write레코드 then inserts, and the update methods write nothing.
    ''' </summary>
    Public ID As Long
    Public 자료종류 As String
    ''' <summary>
    ''' Date fields use 0001-01-01 00:00:00 as their empty value; initData and read레코드 set it, and
    ''' loadSpread blanks 등록일자 text starting with "0001".
    ''' </summary>
    Public 등록일자 As DateTime
    Public 등록일시 As DateTime
    Public 등록자 As String
    Public 대상자 As String
    Public 참조자 As String
    Public 제목 As String
    Public 내용 As String
    Public 예정일시 As DateTime
    Public 완료일시 As DateTime
    ''' <summary>
    ''' Flag fields hold "0" or "1" as text, matching the CHAR(1) columns.
    ''' </summary>
    Public 완료여부 As String
    Public 보류여부 As String
    Public 취소여부 As String
    Public 항상표시 As String

    Public 폐기여부 As String
    Public 폐기자 As String
    Public 폐기일시 As DateTime

    '조회조건===========================================================================
    Public 조건_자료종류 As String = ""
    ''' <summary>
    ''' Inclusive range on 등록일자, written into the SQL as ToShortDateString text between DATE_QT
    ''' marks.
    ''' </summary>
    Public 조건_시작일자 As DateTime
    Public 조건_종료일자 As DateTime
    Public 조건_검색어 As String
    ''' <summary>
    ''' True keeps only rows whose flag is '1'; False applies no filter on 완료여부, 보류여부 or 취소여부.
    ''' 조건_폐기여부 differs: False keeps only rows with 폐기여부='0'.
    ''' </summary>
    Public 조건_완료여부 As Boolean
    Public 조건_보류여부 As Boolean
    Public 조건_취소여부 As Boolean
    Public 조건_폐기여부 As Boolean
    '=====================================================================================
    Public 결과_자료개수 As Integer
    '=====================================================================================
    Public strFieldList() As String = { _
        "ID", _
        "자료종류", "등록일자", "등록일시", "등록자", "대상자", "참조자", "제목", _
        "예정일시", "완료일시", "완료여부", "보류여부", "취소여부", "항상표시", _
        "폐기여부", "폐기자", "폐기일시" _
    }

    ''' <summary>
    ''' The optional screen id goes to the shared scrid, not to this instance alone.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initKey()
        Call initData()
    End Sub

    Public Sub initKey()
        With Me
            .ID = 0
        End With
    End Sub
    ''' <summary>
    ''' 등록자 defaults to the current 작업자명, so a new record is attributed to the signed-in worker
    ''' unless changed.
    ''' </summary>
    Public Sub initData()
        With Me
            .자료종류 = ""
            .등록일자 = Date.Parse("0001-01-01")
            .등록일시 = Date.Parse("0001-01-01 00:00:00")
            .등록자 = g_작업환경.작업자명
            .대상자 = ""
            .참조자 = ""
            .제목 = ""
            .내용 = ""
            .예정일시 = Date.Parse("0001-01-01 00:00:00")
            .완료일시 = Date.Parse("0001-01-01 00:00:00")
            .완료여부 = "0"
            .보류여부 = "0"
            .취소여부 = "0"
            .항상표시 = "0"

            .폐기여부 = "0"
            .폐기자 = ""
            .폐기일시 = Date.Parse("0001-01-01 00:00:00")
        End With
    End Sub

    ''' <summary>
    ''' Clears the grid, queries the rows visible to the current worker and writes one sheet row per
    ''' record, setting 결과_자료개수 to the row count. Returns False when g_canDoQuery refuses; any
    ''' database error is rethrown wrapped in a new Exception after the command is released.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread = False
        Dim odbcDataAdapter As New Odbc.OdbcDataAdapter
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim dt As New DataTable
        Dim dr As DataRow
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            spread.ActiveSheet.RowCount = 0
            Me.결과_자료개수 = 0
            Call setodbcCmd(odbcCmd, odbcReader)
            ' Parameters are positional, so the list must start empty before addParam numbers them
            ' p0, p1 and so on.
            odbcCmd.Parameters.Clear()

            Dim strSelect As String
            ' Probe for the table name: if the query fails with an exception whose text contains
            ' "exist" after its first character, the shared name switches to TBLNAME_사내게시판_OLD.
            ' Any other failure leaves the name unchanged.
            Try
                strSelect = "SELECT ID FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE ID = 1"
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                odbcReader.Close()
            Catch ex As Exception
                If ex.ToString.IndexOf("exist") > 0 Then
                    cls사내게시판.TBLNAME_사내게시판 = cls사내게시판.TBLNAME_사내게시판_OLD
                End If
            End Try

            strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
            ' With 조건_폐기여부 False the filter reads "WHERE 항상표시='1' OR ( ... )", so rows flagged
            ' 항상표시 pass whatever the date, type, audience, search or discard filters say; with
            ' True only the parenthesised block applies. The block opened below is closed after
            ' the search clause.
            If Me.조건_폐기여부 = True Then
                strSelect = strSelect & " WHERE "
            Else
                strSelect = strSelect & " WHERE 항상표시='1' OR "
            End If
            strSelect = strSelect & " ("
            strSelect = strSelect & " 등록일자 >= " & DATE_QT & Me.조건_시작일자.ToShortDateString & DATE_QT
            strSelect = strSelect & " AND 등록일자 <= " & DATE_QT & Me.조건_종료일자.ToShortDateString & DATE_QT
            If Me.조건_자료종류 <> "" Then
                strSelect = strSelect & " AND 자료종류=" & addParam(odbcCmd, Me.조건_자료종류)
            End If
            ' Visibility: the worker's own rows, matched by name or id, rows addressed to '전체',
            ' and rows whose 대상자 or 참조자 contains the worker's id or name as a substring. Example:
            ' when 조건_자료종류 is "3" it is bound as p0, so 작업자명 becomes p1 and 작업자아이디 p2.
            strSelect = strSelect & " AND ("
            strSelect = strSelect & " 등록자=" & addParam(odbcCmd, g_작업환경.작업자명)
            strSelect = strSelect & " OR 등록자=" & addParam(odbcCmd, g_작업환경.작업자아이디)
            strSelect = strSelect & " OR 대상자='전체'"
            strSelect = strSelect & " OR 대상자 LIKE " & addParam(odbcCmd, "%" & g_작업환경.작업자아이디 & "%")
            strSelect = strSelect & " OR 대상자 LIKE " & addParam(odbcCmd, "%" & g_작업환경.작업자명 & "%")
            strSelect = strSelect & " OR 참조자 LIKE " & addParam(odbcCmd, "%" & g_작업환경.작업자아이디 & "%")
            strSelect = strSelect & " OR 참조자 LIKE " & addParam(odbcCmd, "%" & g_작업환경.작업자명 & "%")
            strSelect = strSelect & ")"
            If Me.조건_완료여부 = True Then
                strSelect = strSelect & " AND 완료여부='1'"
            End If
            If Me.조건_보류여부 = True Then
                strSelect = strSelect & " AND 보류여부='1'"
            End If
            If Me.조건_취소여부 = True Then
                strSelect = strSelect & " AND 취소여부='1'"
            End If
            If Me.조건_폐기여부 = True Then
                strSelect = strSelect & " AND 폐기여부='1'"
            Else
                strSelect = strSelect & " AND 폐기여부='0'"
            End If

            ' The search term is matched as a substring against six text columns; 내용 is searched
            ' even though the grid does not show it.
            Dim strSEARCH As String = ""
            If Me.조건_검색어 <> "" Then
                strSEARCH = strSEARCH & "("
                strSEARCH = strSEARCH & "    등록자 like " & addParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSEARCH = strSEARCH & " OR 대상자 like " & addParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSEARCH = strSEARCH & " OR 참조자 like " & addParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSEARCH = strSEARCH & " OR 제목 like " & addParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSEARCH = strSEARCH & " OR 내용 like " & addParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSEARCH = strSEARCH & " OR 폐기자 like " & addParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSEARCH = strSEARCH & ")"
            End If
            If strSEARCH <> "" Then
                strSelect = strSelect & " AND " & strSEARCH
            End If

            strSelect = strSelect & ")"
            ' Newest first by 등록일시, with the larger ID first on ties.
            strSelect = strSelect & " ORDER BY 등록일시 DESC, ID" & " DESC"
            odbcCmd.CommandText = strSelect
            odbcDataAdapter.SelectCommand = odbcCmd
            dt.Clear()
            odbcDataAdapter.Fill(dt)
            ' The count includes rows that passed only through 항상표시.
            Dim intRowCount As Integer = dt.Rows.Count
            Dim r As Integer = 0
            Me.결과_자료개수 = intRowCount
            With spread.ActiveSheet
                ' RowCount was set to 0 above, so every record adds one sheet row and r stays
                ' equal to i.
                For i As Integer = 0 To intRowCount - 1
                    dr = dt.Rows(i)
                    If r >= .RowCount Then
                        .AddRows(r, 1)
                    End If
                    Dim c As Integer

                    For c = 0 To COL_LIST.COUNT - 1
                        Dim strSpreadData As String = ""
                        Dim strSpreadDataType As String = "C"
                        Select Case c

                            Case COL_LIST.자료종류
                                ' Unknown or empty codes display as a blank cell.
                                strSpreadData = cls사내게시판.get자료종류명(cls공통.checknull(dr(Me.strFieldList(c)), "S"))

                            Case COL_LIST.등록일자
                                strSpreadData = cls공통.checknull(dr(Me.strFieldList(c)), "S")
                                ' A sentinel 0001 date shows blank; a date whose text equals
                                ' today's short date string colours the whole row blue.
                                If Mid(strSpreadData, 1, 4) = "0001" Then strSpreadData = ""
                                Select Case strSpreadData
                                    Case Date.Now.ToShortDateString
                                        .Rows(r).ForeColor = Drawing.Color.Blue
                                End Select

                            Case COL_LIST.등록일시
                                If (dr(Me.strFieldList(c))) IsNot Nothing Then
                                    Dim d As Date = dr(Me.strFieldList(c))
                                    ' Only the time part is shown, zero-padded: 9 h 5 min 7 s
                                    ' becomes "09:05:07".
                                    strSpreadData = Format(d.Hour, "00") & ":" & Format(d.Minute, "00") & ":" & Format(d.Second, "00")
                                Else
                                    strSpreadData = ""
                                End If

                            Case COL_LIST.예정일시
                                If (dr(Me.strFieldList(c))) IsNot Nothing Then
                                    Dim dt예정일시 As Date = dr(Me.strFieldList(c))
                                    ' The "u" format yields yyyy-MM-dd HH:mm:ssZ; dropping the Z
                                    ' leaves yyyy-MM-dd HH:mm:ss.
                                    strSpreadData = dt예정일시.ToString("u").Replace("Z", "")
                                Else
                                    strSpreadData = ""
                                End If

                            Case COL_LIST.완료일시
                                ' 완료일시 is shown only when 완료여부 is "1"; otherwise the cell stays
                                ' blank whatever the column holds.
                                If cls공통.checknull(dr("완료여부"), "S") = "1" Then
                                    If (dr(Me.strFieldList(c))) IsNot Nothing Then
                                        Dim dt완료일시 As Date = dr(Me.strFieldList(c))
                                        strSpreadData = dt완료일시.ToString("u").Replace("Z", "")
                                    End If
                                End If

                            Case COL_LIST.폐기일시
                                ' As with 완료일시, 폐기일시 is shown only for rows whose 폐기여부 is "1".
                                If cls공통.checknull(dr("폐기여부"), "S") = "1" Then
                                    If (dr(Me.strFieldList(c))) IsNot Nothing Then
                                        Dim dt폐기일시 As Date = dr(Me.strFieldList(c))
                                        strSpreadData = dt폐기일시.ToString("u").Replace("Z", "")
                                    End If
                                End If

                            ' Flag columns are written through the cell Formula as "True" or
                            ' "False" instead of SetValue; any value other than "1", including
                            ' empty, becomes "False". A discarded row turns light gray, and
                            ' because 폐기여부 (14) is handled after 등록일자 (2), gray replaces today's
                            ' blue.
                            Case COL_LIST.완료여부, COL_LIST.보류여부, COL_LIST.취소여부, COL_LIST.폐기여부
                                strSpreadDataType = "B"
                                strSpreadData = cls공통.checknull(dr(Me.strFieldList(c)), "S")
                                If strSpreadData = "1" Then
                                    strSpreadData = "True"
                                    If c = COL_LIST.폐기여부 Then
                                        .Rows(r).ForeColor = Drawing.Color.LightGray
                                    End If
                                Else
                                    strSpreadData = "False"
                                End If

                            Case Else
                                ' Covers ID, 등록자, 대상자, 참조자, 제목, 항상표시 and 폐기자 as plain text; every
                                ' strFieldList entry is non-empty, so this test always passes with
                                ' the current list.
                                If Me.strFieldList(c) <> "" Then
                                    strSpreadData = cls공통.checknull(dr(Me.strFieldList(c)), "S")
                                End If
                        End Select


                        If strSpreadDataType = "B" Then
                            .Cells(r, c).Formula = strSpreadData
                        Else
                            .SetValue(r, c, strSpreadData)
                        End If
                    Next
                    r = r + 1
                Next
            End With
            loadSpread = True

        Catch ex As Exception
            loadSpread = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Loads the row whose ID equals Me.ID into the fields. initData runs first, so when no row
    ''' matches the fields keep their defaults and the method still returns True; the result does
    ''' not tell a miss from a hit.
    ''' </summary>
    Public Function read레코드() As Boolean
        read레코드 = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        '========================================
        Try
            Call Me.initData()

            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(odbcCmd, odbcReader)

            Dim strSelect As String
            strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
            strSelect = strSelect & " WHERE ID=" & Me.ID
            odbcCmd.CommandText = strSelect
            odbcReader = odbcCmd.ExecuteReader
            Dim strTemp As String
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                With Me
                    .자료종류 = cls공통.checknull(odbcReader("자료종류"), "S")

                    strTemp = cls공통.checknull(odbcReader("등록일자"), "S")
                    ' NULL or empty dates become 0001-01-01 before parsing, the same empty value
                    ' initData uses.
                    If strTemp = "" Then strTemp = "0001-01-01"
                    .등록일자 = Date.Parse(strTemp)

                    strTemp = cls공통.checknull(odbcReader("등록일시"), "S")
                    If strTemp = "" Then strTemp = "0001-01-01"
                    .등록일시 = Date.Parse(strTemp)

                    .등록자 = cls공통.checknull(odbcReader("등록자"), "S")
                    .대상자 = cls공통.checknull(odbcReader("대상자"), "S")
                    .참조자 = cls공통.checknull(odbcReader("참조자"), "S")
                    .제목 = cls공통.checknull(odbcReader("제목"), "S")
                    .내용 = cls공통.checknull(odbcReader("내용"), "S")

                    strTemp = cls공통.checknull(odbcReader("예정일시"), "S")
                    If strTemp = "" Then strTemp = "0001-01-01"
                    .예정일시 = Date.Parse(strTemp)

                    strTemp = cls공통.checknull(odbcReader("완료일시"), "S")
                    If strTemp = "" Then strTemp = "0001-01-01"
                    .완료일시 = Date.Parse(strTemp)

                    .완료여부 = cls공통.checknull(odbcReader("완료여부"), "S")
                    .보류여부 = cls공통.checknull(odbcReader("보류여부"), "S")
                    .취소여부 = cls공통.checknull(odbcReader("취소여부"), "S")
                    .항상표시 = cls공통.checknull(odbcReader("항상표시"), "S")

                    .폐기여부 = cls공통.checknull(odbcReader("폐기여부"), "S")
                    .폐기자 = cls공통.checknull(odbcReader("폐기자"), "S")
                    strTemp = cls공통.checknull(odbcReader("폐기일시"), "S")
                    If strTemp = "" Then strTemp = "0001-01-01"
                    .폐기일시 = Date.Parse(strTemp)

                End With

            End If
            odbcReader.Close()
            read레코드 = True
        Catch ex As Exception
            read레코드 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Saves all fields: when ID is non-zero and a row with that ID exists the row is updated,
    ''' otherwise a new row is inserted and Me.ID is set to the new row's ID. The statements run
    ''' between beginTrans and commitTrans; an error rolls back and is rethrown wrapped.
    ''' </summary>
    Public Function write레코드() As Boolean
        write레코드 = False '--입력
        Dim bln트랜잭션 As Boolean = False
        Dim bln신규입력 As Boolean = True '--입력
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        '========================================
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call beginTrans()
            bln트랜잭션 = True
            Call setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()

            Dim strSelect As String
            ' ID 0 skips the lookup so the record is inserted; a non-zero ID with no matching row
            ' is also inserted, and the database assigns a new ID.
            If Me.ID <> 0 Then
                strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bln신규입력 = False
                End If
                odbcReader.Close()
            End If


            ' Before inserting, looks for a row with the same 등록일자, 등록일시 and 등록자; if one exists
            ' 등록일시 moves forward one second, e.g. 10:00:00 becomes 10:00:01. The check runs once,
            ' using Me.등록자 as it stands before the next step overwrites it.
            If bln신규입력 = True Then
                '------------------------------------------------------------
                odbcCmd.Parameters.Clear()
                strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE 등록일자 = " & DATE_QT & Me.등록일자.ToShortDateString & DATE_QT
                strSelect = strSelect & " AND 등록일시=" & DATE_QT & Me.등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strSelect = strSelect & " AND 등록자=" & addParam(odbcCmd, Me.등록자)
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    Me.등록일시 = Me.등록일시.Add(New TimeSpan(0, 0, 1))
                End If
                odbcReader.Close()
            End If

            odbcCmd.Parameters.Clear()
            If bln신규입력 = True Then
                ' Inserted rows are attributed to the current 작업자명 whatever 등록자 held.
                Me.등록자 = g_작업환경.작업자명
                strSelect = "INSERT INTO " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & "(자료종류, 등록일자, 등록일시, 등록자, 대상자, 참조자, 제목, 내용"
                strSelect = strSelect & ", 예정일시"
                strSelect = strSelect & ", 완료여부"
                ' 완료일시 is listed only when 완료여부 is "1", so other inserts leave it NULL; the VALUES
                ' list applies the same test so columns and values stay paired.
                If Me.완료여부 = "1" Then
                    strSelect = strSelect & ", 완료일시"
                End If
                strSelect = strSelect & ", 보류여부, 취소여부, 항상표시"
                strSelect = strSelect & ", 폐기여부"
                strSelect = strSelect & ") VALUES ("
                strSelect = strSelect & "  " & addParam(odbcCmd, Me.자료종류)
                strSelect = strSelect & ",  " & DATE_QT & Me.등록일자.ToShortDateString & DATE_QT
                strSelect = strSelect & ",  " & DATE_QT & Me.등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.등록자)
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.대상자)
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.참조자)
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.제목)
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.내용)

                strSelect = strSelect & ",  " & DATE_QT & Me.예정일시.ToString("u").Replace("Z", "") & DATE_QT
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.완료여부)
                If Me.완료여부 = "1" Then
                    strSelect = strSelect & ", " & DATE_QT & Me.완료일시.ToString("u").Replace("Z", "") & DATE_QT
                End If

                strSelect = strSelect & ", " & addParam(odbcCmd, Me.보류여부)
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.취소여부)
                strSelect = strSelect & ", " & addParam(odbcCmd, Me.항상표시)

                ' New rows start with 폐기여부 '0' and leave 폐기자 and 폐기일시 NULL; ID is omitted so the
                ' database assigns it.
                strSelect = strSelect & ", '0'"
                strSelect = strSelect & ")"

            Else
                ' Rewrites every field except ID and the 폐기 group, which among updates only
                ' update폐기 writes.
                strSelect = "UPDATE " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " SET "
                strSelect = strSelect & "  자료종류=" & addParam(odbcCmd, Me.자료종류)
                strSelect = strSelect & ", 등록일자=" & DATE_QT & Me.등록일자.ToShortDateString & DATE_QT
                strSelect = strSelect & ", 등록일시=" & DATE_QT & Me.등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strSelect = strSelect & ", 등록자=" & addParam(odbcCmd, Me.등록자)
                strSelect = strSelect & ", 대상자=" & addParam(odbcCmd, Me.대상자)
                strSelect = strSelect & ", 참조자=" & addParam(odbcCmd, Me.참조자)
                strSelect = strSelect & ", 제목=" & addParam(odbcCmd, Me.제목)
                strSelect = strSelect & ", 내용=" & addParam(odbcCmd, Me.내용)

                strSelect = strSelect & ", 예정일시=" & DATE_QT & Me.예정일시.ToString("u").Replace("Z", "") & DATE_QT


                ' Clearing 완료여부 leaves the stored 완료일시 unchanged.
                If Me.완료여부 = "1" Then
                    strSelect = strSelect & ", 완료일시=" & DATE_QT & Me.완료일시.ToString("u").Replace("Z", "") & DATE_QT
                End If
                strSelect = strSelect & ", 완료여부=" & addParam(odbcCmd, Me.완료여부)
                strSelect = strSelect & ", 보류여부=" & addParam(odbcCmd, Me.보류여부)
                strSelect = strSelect & ", 취소여부=" & addParam(odbcCmd, Me.취소여부)
                strSelect = strSelect & ", 항상표시=" & addParam(odbcCmd, Me.항상표시)

                strSelect = strSelect & " WHERE ID=" & Me.ID
            End If

            odbcCmd.CommandText = strSelect
            odbcCmd.ExecuteNonQuery()

            If bln신규입력 = True Then
                '==============================================    
                odbcCmd.Parameters.Clear()
                ' The new ID is read as the largest ID among this 등록자's rows, inside the same
                ' transaction right after the INSERT.
                strSelect = "SELECT MAX(ID) AS MAX_ID FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE 등록자=" & addParam(odbcCmd, Me.등록자)
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    odbcReader.Read()
                    Me.ID = cls공통.checknull(odbcReader("MAX_ID"), "L")
                End If
                odbcReader.Close()
            End If

            ' Clearing the flag after commit keeps the check after End Try from rolling back a
            ' committed transaction.
            If bln트랜잭션 = True Then
                Call commitTrans()
            End If
            bln트랜잭션 = False
            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            If bln트랜잭션 = True Then
                Call rollbackTrans()
            End If
            bln트랜잭션 = False
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
        If bln트랜잭션 = True And write레코드 = False Then
            Call rollbackTrans()
        End If
    End Function

    ''' <summary>
    ''' Writes 완료여부, and 완료일시 only when the flag is "1", to the row with Me.ID, outside any
    ''' transaction. Returns True only when that row exists and was updated; ID 0 or a missing row
    ''' returns False without writing, so clearing the flag keeps the old 완료일시.
    ''' </summary>
    Public Function update완료() As Boolean
        update완료 = False
        Dim bln신규입력 As Boolean = True '--입력
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        '========================================
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()

            Dim strSelect As String
            If Me.ID <> 0 Then
                strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bln신규입력 = False
                End If
                odbcReader.Close()
            End If

            If bln신규입력 = False Then
                strSelect = "UPDATE " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " SET "
                strSelect = strSelect & " 완료여부=" & addParam(odbcCmd, Me.완료여부)
                If Me.완료여부 = "1" Then
                    strSelect = strSelect & ", 완료일시=" & DATE_QT & Me.완료일시.ToString("u").Replace("Z", "") & DATE_QT
                End If
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcCmd.ExecuteNonQuery()

                update완료 = True
            End If
        Catch ex As Exception
            update완료 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Rewrites only 보류여부 for the row with Me.ID, with the same existence check and return rules as
    ''' update완료.
    ''' </summary>
    Public Function update보류() As Boolean
        update보류 = False
        Dim bln신규입력 As Boolean = True '--입력
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        '========================================
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()

            Dim strSelect As String
            If Me.ID <> 0 Then
                strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bln신규입력 = False
                End If
                odbcReader.Close()
            End If

            If bln신규입력 = False Then
                strSelect = "UPDATE " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " SET "
                strSelect = strSelect & " 보류여부=" & addParam(odbcCmd, Me.보류여부)
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcCmd.ExecuteNonQuery()

                update보류 = True
            End If
        Catch ex As Exception
            update보류 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Rewrites only 취소여부 for the row with Me.ID, with the same existence check and return rules as
    ''' update완료.
    ''' </summary>
    Public Function update취소() As Boolean
        update취소 = False
        Dim bln신규입력 As Boolean = True '--입력
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        '========================================
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()

            Dim strSelect As String
            If Me.ID <> 0 Then
                strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bln신규입력 = False
                End If
                odbcReader.Close()
            End If

            If bln신규입력 = False Then
                strSelect = "UPDATE " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " SET "
                strSelect = strSelect & " 취소여부=" & addParam(odbcCmd, Me.취소여부)
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcCmd.ExecuteNonQuery()

                update취소 = True
            End If
        Catch ex As Exception
            update취소 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Always writes 폐기여부 and 폐기자, but 폐기일시 only when 폐기여부 is "1", so clearing the flag keeps the
    ''' old 폐기일시; existence check and return rules match update완료.
    ''' </summary>
    Public Function update폐기() As Boolean
        update폐기 = False
        Dim bln신규입력 As Boolean = True '--입력
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        '========================================
        Try
            If g_canDoQuery(scrid) = False Then
                Exit Try
            End If
            Call setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()

            Dim strSelect As String
            If Me.ID <> 0 Then
                strSelect = "SELECT * FROM " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bln신규입력 = False
                End If
                odbcReader.Close()
            End If

            If bln신규입력 = False Then
                strSelect = "UPDATE " & cls사내게시판.TBLNAME_사내게시판
                strSelect = strSelect & " SET "
                strSelect = strSelect & "  폐기여부=" & addParam(odbcCmd, Me.폐기여부)
                strSelect = strSelect & ", 폐기자=" & addParam(odbcCmd, Me.폐기자)
                If Me.폐기여부 = "1" Then
                    strSelect = strSelect & ", 폐기일시=" & DATE_QT & Me.폐기일시.ToString("u").Replace("Z", "") & DATE_QT
                End If
                strSelect = strSelect & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = strSelect
                odbcCmd.ExecuteNonQuery()

                update폐기 = True
            End If
        Catch ex As Exception
            update폐기 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Adds value as the next positional parameter, named "p" plus the current count (p0, then p1),
    ''' and returns the "?" marker to splice into the SQL text; ODBC binds by position, so calls
    ''' must follow the order of markers. Nothing is bound as "".
    ''' </summary>
    Private Shared Function addParam(ByVal odbcCmd As Odbc.OdbcCommand, ByVal value As Object) As String
        If value Is Nothing Then value = ""
        odbcCmd.Parameters.AddWithValue("p" & odbcCmd.Parameters.Count, value)
        addParam = "?"
    End Function

End Class
