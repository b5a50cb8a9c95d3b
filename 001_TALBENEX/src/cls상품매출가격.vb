''' <summary>
''' Stores one sales price row for an item, keyed by site code, item number and sequence number
''' (사업장코드, 품번, 자료순서), and moves it between the object's fields and the 품목매출가격 table over ODBC.
''' Write and update methods act on the object's own key fields; the three load methods instead
''' filter on the separate 조건_ fields and fill a spreadsheet sheet or a list. Every database method
''' first asks g_canDoQuery(scrid), then takes a command from setodbcCmd and hands it back through
''' resetodbcCmd on both the normal and the error path. Errors are rethrown as a new Exception
''' carrying the original's text. Callers must set the key fields before writing, and the 조건_ fields
''' before loading, because initKey and initData reset them to defaults.
''' </summary>
Public Class cls상품매출가격
    Public Const clsName As String = "품목매출가격"
    ''' <summary>
    ''' Screen id passed to g_canDoQuery before every query, so each database call is gated by the
    ''' screen that owns this object.
    ''' </summary>
    Public scrid As String = ""
    Public ID As Long
    Public 사업장코드 As String
    Public 품번 As String
    Public 자료순서 As Integer
    Public 매출가격 As Double
    Public 세액포함여부 As String
    Public 사용여부 As String
    Public 등록일시 As Date
    Public 등록자 As String
    Public 수정일시 As Date
    Public 수정자 As String
    ''' <summary>
    ''' Column names indexed by sheet column; the order must match COL_LIST, because loadSpread
    ''' reads dataRow.Item(strFieldList(j)) for column j.
    ''' </summary>
    Public strFieldList() As String = {"ID", "자료순서", "매출가격", _
                                          "세액포함여부", "사용여부", _
                                          "등록일시", "등록자", _
                                          "수정일시", "수정자"}
    ''' <summary>
    ''' Sheet column positions for loadSpread. COUNT equals the nine names in strFieldList, so the
    ''' fill loop visits j = 0 to 8.
    ''' </summary>
    Enum COL_LIST
        ID = 0
        자료순서
        매출가격
        세액포함여부
        사용여부
        등록일시
        등록자
        수정일시
        수정자
        COUNT = 9
    End Enum
    ''' <summary>
    ''' Column positions for loadSpread2, mirroring the two-entry strFieldList2: price in column 0,
    ''' usage flag in column 1.
    ''' </summary>
    Enum COL_LIST2
        매출가격 = 0
        사용여부
        COUNT = 2
    End Enum
    ''' <summary>
    ''' Codes stored in the CHAR(1) 세액포함여부 column. initData and the loaders treat "1" as included
    ''' and any other value as not included.
    ''' </summary>
    Public Class cls세액포함여부
        Public Const 포함 As String = "1"
        Public Const 미포함 As String = "0"
    End Class

    ''' <summary>
    ''' Codes stored in 사용여부. The loaders show "1" as True and every other value, including empty or
    ''' NULL, as False.
    ''' </summary>
    Public Class cls사용여부
        Public Const 사용 As String = "1"
        Public Const 사용안함 As String = "0"
    End Class

    '/*-------------------------------------
    ' * 조건을 변수로 사용
    ' *-------------------------------------*/
    Public 조건_사업장코드 As String = ""
    ''' <summary>
    ''' The 조건_ fields feed only the WHERE clauses of loadSpread, loadSpread2 and load매출가격. Writes
    ''' and updates use 사업장코드 and 품번 instead, so setting one pair does not affect the other.
    ''' </summary>
    Public 조건_품번 As String = ""

    '/*-------------------------------------
    ' * Spread에 뿌려진 자료개수
    ' *-------------------------------------*/
    Public 결과_자료개수 As Integer = 0

    '/*-------------------------------------
    ' * spread 사용시 배열 사용
    ' *-------------------------------------*/
    Public strFieldList2() As String = {"매출가격", "사용여부"}

    ''' <summary>
    ''' Keeps the screen id for later g_canDoQuery checks, then resets every field. A new object
    ''' therefore starts on the current site with sequence 0.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub

    ''' <summary>
    ''' Resets key fields first and data fields second. Neither step depends on the other.
    ''' </summary>
    Public Sub initAll()
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Sequence 0 marks the object as not yet saved: write레코드 then skips the exact-row lookup and
    ''' always inserts. The site code comes from the working environment, so a fresh object targets
    ''' the current site.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .사업장코드 = g_작업환경.사업장코드
            .품번 = ""
            .자료순서 = 0
        End With
    End Sub

    ''' <summary>
    ''' The default tax flag follows the environment setting b부가세포함단가. Both timestamps are set to
    ''' the earliest Date value as a blank, and are overwritten by write레코드 or the update methods.
    ''' </summary>
    Public Sub initData()
        With Me
            .매출가격 = 0
            .세액포함여부 = "0"
            If g_작업환경.b부가세포함단가 = True Then .세액포함여부 = "1"
            .사용여부 = "1"

            .등록일시 = Date.Parse("0001-01-01")
            .등록자 = ""
            .수정일시 = Date.Parse("0001-01-01")
            .수정자 = ""
        End With
    End Sub

    ''' <summary>
    ''' ODBC binds "?" markers by position, so the order of addParam calls must follow the order of
    ''' "?" in the SQL text. A Nothing value is bound as an empty string.
    ''' </summary>
    Private Shared Sub addParam(ByVal odbcCmd As System.Data.Odbc.OdbcCommand, ByVal value As String)
        odbcCmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub

    '주요테이블 생성
    Public Shared TBLNAME_품목매출가격 As String = "품목매출가격"
    ''' <summary>
    ''' Builds CREATE TABLE text. Only the identity column syntax depends on DB종류: MYSQL gets
    ''' AUTO_INCREMENT, every other value gets IDENTITY(1,1). The primary key is (site, item,
    ''' sequence) and ID is only unique. The empty Catch absorbs any failure, including a table that
    ''' already exists, so the result stays True. False is returned only when g_canDoQuery refuses.
    ''' </summary>
    Public Shared Function create상품매출가격(ByVal scrid As String) As Boolean
        create상품매출가격 = True
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            setodbcCmd(odbcCmd, odbcReader)
            Dim strSql As String = "CREATE TABLE " & TBLNAME_품목매출가격 & "("
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strSql = strSql & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strSql = strSql & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select
            strSql = strSql & "사업장코드  VARCHAR(10)     NOT NULL DEFAULT '',"
            strSql = strSql & "품번        VARCHAR(128)    NOT NULL DEFAULT '',"
            strSql = strSql & "자료순서    INTEGER         NOT NULL DEFAULT  0,"
            ' No separator is added here, so g_strFloat must supply the column type and its own
            ' trailing comma before the next column definition.
            strSql = strSql & "매출가격    " & g_strFloat
            strSql = strSql & "세액포함여부 CHAR(1)        NULL DEFAULT '1',"
            strSql = strSql & "사용여부    CHAR(1)         NULL DEFAULT '1',"
            strSql = strSql & "등록일시    DATETIME        NULL ,"
            strSql = strSql & "등록자      VARCHAR (32)    NULL ,"
            strSql = strSql & "수정일시    DATETIME        NULL ,"
            strSql = strSql & "수정자      VARCHAR (32)    NULL ,"
            strSql = strSql & "CONSTRAINT 품목매출가격_PK PRIMARY KEY (사업장코드, 품번, 자료순서),"
            strSql = strSql & "CONSTRAINT 품목매출가격_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, where table options go.
            strSql = strSql & ")" & g_strCHARSET
            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    '개체의 값을 DB에 Write
    '동일한 자료가 없으면 INSERT 있으면 UPDATE 실행
    Public Function write레코드() As Boolean
        ' Decides between UPDATE and INSERT. When item and sequence are both set and that exact
        ' row exists, it updates. Otherwise it inserts at sequence 1 if the item has no rows yet,
        ' or at MAX(자료순서)+1 if it has. It then rereads the new row to learn its ID and sequence.
        ' Example: the item has sequences 1 and 2 and the object holds 0, so the row is inserted
        ' as 3 and 자료순서 becomes 3.
        write레코드 = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim bInsert As Boolean = True
        Dim bInsert2 As Boolean = True
        Dim strSql As String
        Try
            ' If the gate refuses, the method leaves through the normal path, releases the command
            ' and returns False without touching the database.
            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(odbcCmd, odbcReader)
            ' Both key parts must be set for an update to be possible. With 자료순서 = 0 the row is
            ' always treated as new.
            If Me.품번 <> "" And Me.자료순서 <> 0 Then
                strSql = "SELECT ID FROM " & TBLNAME_품목매출가격
                strSql = strSql & " WHERE 사업장코드=?"
                strSql = strSql & " AND 품번=?"
                strSql = strSql & " AND 자료순서=" & Me.자료순서
                odbcCmd.CommandText = strSql
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, Me.사업장코드)
                addParam(odbcCmd, Me.품번)
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bInsert = False
                End If
                odbcReader.Close()
            End If
            Dim strWhere As String = ""
            '조건절은 PRIMARI 순서대로.. 아니면 INDEX변경
            If Me.사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드=? OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If

            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"

            ' Insert path. The registration stamp is taken once here and reused by both INSERT
            ' forms and by the reread, so all three see the same value.
            If bInsert = True Then
                strSql = "SELECT ID, 자료순서 FROM " & TBLNAME_품목매출가격
                strSql = strSql & " WHERE " & strWhere
                odbcCmd.CommandText = strSql
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, Me.사업장코드)
                addParam(odbcCmd, Me.품번)
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    bInsert2 = False
                End If
                odbcReader.Close()

                등록일시 = Date.Now
                등록자 = g_작업환경.작업자아이디

                ' The item has no rows for this site, so the sequence is fixed at 1 on the client.
                If bInsert2 = True Then
                    자료순서 = 1

                    strSql = "INSERT INTO " & TBLNAME_품목매출가격
                    strSql = strSql & "(사업장코드, 품번, 자료순서, 매출가격, 세액포함여부, 사용여부, 등록일시, 등록자)"
                    strSql = strSql & " VALUES ("
                    strSql = strSql & " ?"
                    strSql = strSql & ",?"
                    strSql = strSql & ", " & Me.자료순서
                    strSql = strSql & ", " & Me.매출가격
                    strSql = strSql & ",?"
                    strSql = strSql & ",?"
                    ' Format "u" gives "yyyy-MM-dd HH:mm:ss" followed by Z. The Z is removed and
                    ' DATE_QT quotes the value, so fractional seconds are never stored.
                    strSql = strSql & ", " & DATE_QT & 등록일시.ToString("u").Replace("Z", "") & DATE_QT
                    strSql = strSql & ",?"
                    strSql = strSql & ")"
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, Me.사업장코드)
                    addParam(odbcCmd, Me.품번)
                    addParam(odbcCmd, Me.세액포함여부)
                    addParam(odbcCmd, Me.사용여부)
                    addParam(odbcCmd, 등록자)
                Else
                    ' The database computes the next sequence. GROUP BY yields one row per site
                    ' and item, and the CASE adds 1 to the highest sequence, e.g. existing 1, 2
                    ' and 5 give 6. The "?" markers in the SELECT list come before those in the
                    ' WHERE clause, so binding order is tax flag, usage flag, registrant, site,
                    ' item.
                    strSql = "INSERT INTO " & TBLNAME_품목매출가격
                    strSql = strSql & "(사업장코드, 품번, 자료순서, 매출가격, 세액포함여부, 사용여부, 등록일시, 등록자)"
                    strSql = strSql & " SELECT 사업장코드, 품번, CASE WHEN MAX(자료순서) IS NOT NULL THEN MAX(자료순서)+1 ELSE 1 END"
                    strSql = strSql & ", " & Me.매출가격
                    strSql = strSql & ",?"
                    strSql = strSql & ",?"
                    strSql = strSql & ", " & DATE_QT & 등록일시.ToString("u").Replace("Z", "") & DATE_QT
                    strSql = strSql & ",?"
                    strSql = strSql & " FROM " & TBLNAME_품목매출가격
                    If strWhere <> "" Then strSql = strSql & " WHERE " & strWhere
                    strSql = strSql & " GROUP BY 사업장코드, 품번"
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, Me.세액포함여부)
                    addParam(odbcCmd, Me.사용여부)
                    addParam(odbcCmd, 등록자)
                    addParam(odbcCmd, Me.사업장코드)
                    addParam(odbcCmd, Me.품번)
                End If
                odbcCmd.CommandText = strSql
                odbcCmd.ExecuteNonQuery()

                ' Finds the inserted row by site, item, the exact second-precision 등록일시 written
                ' above and 등록자, because the ID and the server-computed sequence are not returned
                ' by the INSERT. When several rows match, the first one read is used. When none
                ' match, ID and 자료순서 keep their earlier values.
                strSql = "SELECT ID, 자료순서 FROM " & TBLNAME_품목매출가격
                strSql = strSql & " WHERE " & strWhere
                strSql = strSql & " AND 등록일시=" & DATE_QT & 등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strSql = strSql & " AND 등록자=?"
                odbcCmd.CommandText = strSql
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, Me.사업장코드)
                addParam(odbcCmd, Me.품번)
                addParam(odbcCmd, 등록자)
                odbcReader = odbcCmd.ExecuteReader
                If odbcReader.HasRows = True Then
                    odbcReader.Read()
                    Me.ID = cls공통.checknull(odbcReader("ID"), "L")
                    Me.자료순서 = cls공통.checknull(odbcReader("자료순서"), "N")
                End If
                odbcReader.Close()
            Else
                수정일시 = Date.Now
                수정자 = g_작업환경.작업자아이디

                ' Update path. Only price, the two flags and the modification stamp change; the
                ' registration columns are left as stored. The row is located by site, item and
                ' the object's sequence.
                strSql = "UPDATE " & TBLNAME_품목매출가격
                strSql = strSql & " SET 매출가격=" & Me.매출가격
                strSql = strSql & ", 세액포함여부=?"
                strSql = strSql & ", 사용여부=?"
                strSql = strSql & ", 수정일시=" & DATE_QT & 수정일시.ToString("u").Replace("Z", "") & DATE_QT
                strSql = strSql & ", 수정자=?"
                strSql = strSql & " WHERE " & strWhere
                strSql = strSql & " AND 자료순서=" & Me.자료순서
                odbcCmd.CommandText = strSql
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, Me.세액포함여부)
                addParam(odbcCmd, Me.사용여부)
                addParam(odbcCmd, 수정자)
                addParam(odbcCmd, Me.사업장코드)
                addParam(odbcCmd, Me.품번)
                odbcCmd.ExecuteNonQuery()
            End If
            ' Reached only after every statement succeeds. On any exception the Catch rethrows, so
            ' callers see an exception rather than a False result.
            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            resetodbcCmd(odbcCmd, odbcReader)
            ' The new exception's message holds the original's full ToString text, including its
            ' stack trace, but its type is always plain Exception.
            Throw New Exception(ex.ToString)
        End Try
        ' The Catch has already released the command before rethrowing, so each path calls
        ' resetodbcCmd once.
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    Public Function update사용여부() As Boolean
        ' Sets 사용여부 and the modification stamp on the single row given by site, item and sequence.
        ' Existence is not checked: if no row matches, nothing changes and the result is still
        ' True.
        update사용여부 = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim strSql As String
        Try
            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(odbcCmd, odbcReader)
            Dim strWhere As String = ""
            '조건절은 PRIMARI 순서대로.. 아니면 INDEX변경
            If Me.사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드=? OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"
            수정일시 = Date.Now
            수정자 = g_작업환경.작업자아이디

            strSql = "UPDATE " & TBLNAME_품목매출가격
            strSql = strSql & " SET 사용여부=?"
            strSql = strSql & ", 수정일시=" & DATE_QT & 수정일시.ToString("u").Replace("Z", "") & DATE_QT
            strSql = strSql & ", 수정자=?"
            strSql = strSql & " WHERE " & strWhere
            strSql = strSql & " AND 자료순서=" & Me.자료순서
            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.사용여부)
            addParam(odbcCmd, 수정자)
            addParam(odbcCmd, Me.사업장코드)
            addParam(odbcCmd, Me.품번)
            odbcCmd.ExecuteNonQuery()
            update사용여부 = True
        Catch ex As Exception
            update사용여부 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function
    ''' <summary>
    ''' Same pattern as update사용여부 but writes 세액포함여부. Bindings are tax flag, modifier, site, item,
    ''' matching the "?" order.
    ''' </summary>
    Public Function update세액포함여부() As Boolean
        update세액포함여부 = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim strSql As String
        Try
            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(odbcCmd, odbcReader)
            Dim strWhere As String = ""
            '조건절은 PRIMARI 순서대로.. 아니면 INDEX변경
            If Me.사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드=? OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"
            수정일시 = Date.Now
            수정자 = g_작업환경.작업자아이디

            strSql = "UPDATE " & TBLNAME_품목매출가격
            strSql = strSql & " SET 세액포함여부=?"
            strSql = strSql & ", 수정일시=" & DATE_QT & 수정일시.ToString("u").Replace("Z", "") & DATE_QT
            strSql = strSql & ", 수정자=?"
            strSql = strSql & " WHERE " & strWhere
            strSql = strSql & " AND 자료순서=" & Me.자료순서
            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.세액포함여부)
            addParam(odbcCmd, 수정자)
            addParam(odbcCmd, Me.사업장코드)
            addParam(odbcCmd, Me.품번)
            odbcCmd.ExecuteNonQuery()
            update세액포함여부 = True
        Catch ex As Exception
            update세액포함여부 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    '개체의 값을 DB에 Read : Spread에 Write
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        ' Loads every row for 조건_사업장코드 and 조건_품번 in sequence order onto the active sheet, one
        ' sheet row per table row across the nine COL_LIST columns. It records the row count in
        ' 결과_자료개수.
        loadSpread = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim dataAdapter As System.Data.Odbc.OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter
        Dim dataTable As System.Data.DataTable = New DataTable
        Dim dataRow As System.Data.DataRow
        Dim strSql As String
        Dim strWhere As String
        Dim strValue As String
        Dim iCols As Integer
        Dim iRows As Integer
        Dim i As Integer
        Dim j As Integer
        Dim cellType As String = ""
        Try
            결과_자료개수 = 0
            With spread.ActiveSheet
                ' Setting RowCount to 0 and then 10 drops old cells and leaves ten blank rows.
                ' This happens before the gate, so a refused query still leaves the sheet cleared
                ' and the count at 0.
                .RowCount = 0
                .RowCount = 10
            End With

            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(odbcCmd, odbcReader)
            '조건
            strWhere = ""
            If Me.조건_사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드=? OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"

            strSql = "SELECT * FROM " & TBLNAME_품목매출가격
            strSql = strSql & " WHERE " & strWhere
            strSql = strSql & " ORDER BY 자료순서"
            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.조건_사업장코드)
            addParam(odbcCmd, Me.조건_품번)
            dataAdapter.SelectCommand = odbcCmd
            dataTable.Clear()
            dataAdapter.Fill(dataTable)
            cellType = ""
            iRows = dataTable.Rows.Count
            결과_자료개수 = iRows
            i = 0
            For Each dataRow In dataTable.Rows
                With spread.ActiveSheet
                    ' The sheet grows one row at a time past the initial ten. For example, 12
                    ' result rows add rows at i = 10 and i = 11.
                    If i >= .RowCount Then .AddRows(i, 1)
                End With
                j = 0
                While j <= COL_LIST.COUNT - 1
                    strValue = ""
                    cellType = "C"
                    Select Case j
                        Case COL_LIST.매출가격
                            ' The price is converted and then formatted by format_internal_price
                            ' before display.
                            strValue = cls작업환경.format_internal_price(cls공통.checknull(dataRow.Item(strFieldList(j)), "D"))
                        ' Both flag columns are turned into the text True or False, where any
                        ' value other than "1" counts as False. The text is later written with
                        ' SetFormula instead of SetValue.
                        Case COL_LIST.세액포함여부, COL_LIST.사용여부
                            strValue = cls공통.checknull(dataRow.Item(strFieldList(j)), "S")
                            If strValue = "1" Then
                                strValue = "True"
                            Else
                                strValue = "False"
                            End If
                            cellType = "B"
                        Case Else
                            ' Every remaining column, including ID and the date and user columns,
                            ' is written as plain text taken straight from the row.
                            If strFieldList(j) <> "" Then strValue = cls공통.checknull(dataRow.Item(strFieldList(j)), "S")
                    End Select

                    With spread.ActiveSheet
                        Select Case cellType
                            Case "B"
                                .SetFormula(i, j, strValue)
                            Case Else
                                .SetValue(i, j, strValue)
                        End Select
                    End With
                    j = j + 1
                End While
                i = i + 1
            Next

            ' The sheet now holds its own copies of the values, so the table rows can be dropped.
            dataTable.Clear()
            loadSpread = True
        Catch ex As Exception
            loadSpread = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    '개체의 값을 DB에 Read : Spread에 Write
    Public Function loadSpread2(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        ' Same query and row handling as loadSpread, but fills only two columns through COL_LIST2
        ' and strFieldList2: the formatted price and the usage flag. There is no Case Else, so any
        ' column added to COL_LIST2 without its own Case would stay blank.
        loadSpread2 = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim dataAdapter As System.Data.Odbc.OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter
        Dim dataTable As System.Data.DataTable = New DataTable
        Dim dataRow As System.Data.DataRow
        Dim strSql As String
        Dim strWhere As String
        Dim strValue As String
        Dim iRows As Integer
        Dim i As Integer
        Dim j As Integer
        Dim cellType As String = ""
        Try
            ' Unlike loadSpread, 결과_자료개수 is not set. The sheet is emptied first, so rows from a
            ' longer earlier load do not keep their old cells.
            With spread.ActiveSheet
                .RowCount = 0
                .RowCount = 10
            End With

            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(odbcCmd, odbcReader)
            '조건
            strWhere = ""
            If Me.조건_사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드=? OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"

            strSql = "SELECT * FROM " & TBLNAME_품목매출가격
            strSql = strSql & " WHERE " & strWhere
            strSql = strSql & " ORDER BY 자료순서"
            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.조건_사업장코드)
            addParam(odbcCmd, Me.조건_품번)
            dataAdapter.SelectCommand = odbcCmd
            dataTable.Clear()
            dataAdapter.Fill(dataTable)
            cellType = ""
            iRows = dataTable.Rows.Count
            i = 0
            For Each dataRow In dataTable.Rows
                With spread.ActiveSheet
                    If i >= .RowCount Then .AddRows(i, 1)
                End With
                j = 0
                While j <= COL_LIST2.COUNT - 1
                    strValue = ""
                    cellType = "C"
                    Select Case j
                        Case COL_LIST2.매출가격
                            strValue = cls작업환경.format_internal_price(cls공통.checknull(dataRow.Item(strFieldList2(j)), "D"))
                        Case COL_LIST2.사용여부
                            strValue = cls공통.checknull(dataRow.Item(strFieldList2(j)), "S")
                            If strValue = "1" Then
                                strValue = "True"
                            Else
                                strValue = "False"
                            End If
                            cellType = "B"
                    End Select

                    With spread.ActiveSheet
                        Select Case cellType
                            Case "B"
                                .SetFormula(i, j, strValue)
                            Case Else
                                .SetValue(i, j, strValue)
                        End Select
                    End With
                    j = j + 1
                End While
                i = i + 1
            Next

            dataTable.Clear()
            loadSpread2 = True
        Catch ex As Exception
            loadSpread2 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Fills the caller's list with prices only, in sequence order, and sets 결과_자료개수. List
    ''' positions are 0-based and are not sequence numbers: sequences 1, 2 and 5 land at indexes 0,
    ''' 1 and 2.
    ''' </summary>
    Public Function load매출가격(ByRef list매출가격 As System.Collections.ArrayList) As Boolean
        load매출가격 = False
        Dim odbcCmd As System.Data.Odbc.OdbcCommand
        Dim odbcReader As System.Data.Odbc.OdbcDataReader
        Dim dataAdapter As System.Data.Odbc.OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter
        Dim dataTable As System.Data.DataTable = New DataTable
        Dim dataRow As System.Data.DataRow
        Dim strSql As String
        Dim strWhere As String
        Dim i As Integer
        Dim iRows As Integer
        Try
            결과_자료개수 = 0
            ' The list is cleared before the gate check, so a refused query returns False with an
            ' empty list.
            list매출가격.Clear()

            If Not g_canDoQuery(scrid) Then Exit Try
            setodbcCmd(odbcCmd, odbcReader)
            '조건
            strWhere = ""
            If Me.조건_사업장코드 = "" Then
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "(사업장코드=? OR 사업장코드 IS NULL)"
            Else
                If strWhere <> "" Then strWhere = strWhere & " AND "
                strWhere = strWhere & "사업장코드=?"
            End If
            If strWhere <> "" Then strWhere = strWhere & " AND "
            strWhere = strWhere & " 품번=?"

            strSql = "SELECT 자료순서,매출가격 FROM " & TBLNAME_품목매출가격
            strSql = strSql & " WHERE " & strWhere
            strSql = strSql & " ORDER BY 자료순서"
            odbcCmd.CommandText = strSql
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, Me.조건_사업장코드)
            addParam(odbcCmd, Me.조건_품번)
            dataAdapter.SelectCommand = odbcCmd
            dataTable.Clear()
            dataAdapter.Fill(dataTable)
            iRows = dataTable.Rows.Count
            결과_자료개수 = iRows
            i = 0
            For Each dataRow In dataTable.Rows
                ' Only 매출가격 is read from each row, even though the query also returns 자료순서.
                list매출가격.Add(cls공통.checknull(dataRow.Item("매출가격"), "D"))
                i = i + 1
            Next

            dataTable.Clear()
            load매출가격 = True
        Catch ex As Exception
            load매출가격 = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

End Class
