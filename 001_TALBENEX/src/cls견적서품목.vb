''' <summary>
''' Keeps one row of the 견적서품목 table in public fields and moves it to and from the database over
''' ODBC. createTable builds the table, read레코드 fills the fields from the row whose ID is set, and
''' write레코드 inserts or updates from the fields, reading the new ID back after an insert.
''' loadSpread견적서품목 joins the rows matching 검색조건_dt견적일자 and 검색조건_str견적번호 with the product master and
''' category tables and writes them into a grid. Every query first asks g_canDoQuery with scrid and
''' uses setodbcCmd/resetodbcCmd for the command and reader.
''' </summary>
Public Class cls견적서품목
    Public Const clsName As String = "견적서품목"
    ''' <summary>
    ''' Passed to g_canDoQuery before each query; when that returns False the method shows a message
    ''' box and returns False instead of running SQL.
    ''' </summary>
    Public scrid As String
    ':PK
    Public ID As Integer
    Public 사업장코드 As String
    Public 견적일자 As Date
    Public 견적번호 As String
    Public 정렬순서 As Integer
    Public 품목분류코드 As String
    Public 품번 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 공급가액 As Double
    Public 세액 As Double
    Public 합계금액 As Double

    '---크기속성
    Public Const LEN_사업장코드 As Integer = 10
    ''' <summary>
    ''' These widths, together with LEN_사업장코드, match the VARCHAR sizes declared in createTable (10,
    ''' 30, 32, 128).
    ''' </summary>
    Public Const LEN_견적번호 As Integer = 30
    Public Const LEN_품목분류코드 As Integer = 32
    Public Const LEN_품번 As Integer = 128

    '---기타
    Public strFieldList() As String = {"정렬순서", "품목분류명", "품목제조사", "품목모델명" _
                                     , "품명", "품목규격", "품목단위" _
                                     , "수량", "단가", "공급가액", "세액", "합계금액" _
                                     , "품목분류코드", "품번" _
                                     , "ID"}

    '검색 변수
    Public 검색조건_dt견적일자 As Date
    Public 검색조건_str견적번호 As String

    '검색된 자료개수
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Member k names grid column k and pairs with strFieldList(k), so both lists must keep the
    ''' same 15 entries in the same order.
    ''' </summary>
    Enum COL_LIST_견적서품목
        순서
        분류명
        제조사
        모델명
        품명
        규격
        단위
        수량
        단가
        공급가액
        세액
        합계금액
        분류코드
        품번
        ID
        ''' <summary>
        ''' Not a column: its value 15 is the loop bound for filling grid columns in
        ''' loadSpread견적서품목.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Shared table name used in every SQL statement of the class, including the join in
    ''' loadSpread견적서품목.
    ''' </summary>
    Public Shared TBLNAME_견적서품목 As String = "견적서품목"


    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id

        '키 배열변수 초기화
        initKey()
        '자료배열 변수 초기화
        initData()

    End Sub

    ''' <summary>
    ''' Resets the key fields; 0001-01-01 is the same placeholder date read레코드 uses when the stored
    ''' date is empty.
    ''' </summary>
    Public Sub initKey()
        ID = 0
        사업장코드 = ""
        견적일자 = Date.Parse("0001-01-01")
        견적번호 = ""
        정렬순서 = 0
    End Sub
    Public Sub initData()
        품목분류코드 = ""
        품번 = ""
        수량 = 0.0
        단가 = 0.0
        공급가액 = 0.0
        세액 = 0.0
        합계금액 = 0.0
    End Sub

    ''' <summary>
    ''' Builds and runs the CREATE TABLE statement; returns True on success, False when g_canDoQuery
    ''' refuses, and throws on any database error.
    ''' </summary>
    Public Function createTable() As Boolean
        Dim rtn As Boolean = False
        Dim dbCmd As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(dbCmd, dbReader)

            Dim sql As String
            sql = "CREATE TABLE " & TBLNAME_견적서품목
            sql &= "("
            ' The identity syntax differs between MySQL and the other engine, so only the ID
            ' column definition branches.
            If g_작업환경.isDB_MYSQL Then
                sql &= "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sql &= "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sql &= "사업장코드  VARCHAR(10)     NOT NULL DEFAULT '',"
            sql &= "견적일자    DATETIME        NOT NULL,"
            sql &= "견적번호    VARCHAR(30)     NOT NULL,"
            sql &= "정렬순서    INTEGER         NOT NULL DEFAULT 0,"
            sql &= "품목분류코드  VARCHAR(32)     NOT NULL,"
            sql &= "품번        VARCHAR(128)     NOT NULL,"
            ' g_strFloatQty and g_strFloat are appended with nothing after them, so they must
            ' supply the column type and the trailing comma themselves.
            sql &= "수량        " & g_strFloatQty
            sql &= "단가        " & g_strFloat
            sql &= "공급가액    " & g_strFloat
            sql &= "세액        " & g_strFloat
            sql &= "합계금액    " & g_strFloat
            ' ID is part of the primary key, so two rows may share 견적일자, 견적번호 and 정렬순서; U1 keeps
            ' ID unique by itself.
            sql &= "CONSTRAINT PK_견적서품목 PRIMARY KEY (견적일자, 견적번호, 정렬순서, ID),"
            sql &= "CONSTRAINT U1_견적서품목 UNIQUE (ID)"
            sql &= ")" & g_strCHARSET

            dbCmd.CommandText = sql
            dbCmd.ExecuteNonQuery()
            rtn = True

        Catch ex As Exception
            ' The command is released before rethrowing, so callers get an exception carrying the
            ' full original text rather than a False return.
            resetodbcCmd(dbCmd, dbReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(dbCmd, dbReader)

        Return rtn
    End Function

    Public Function read레코드() As Boolean
        Dim rtn As Boolean = False
        Dim dbCmd As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        Try
            ' For an Integer, Nothing equals 0, so an unset ID of 0 is rejected here.
            If Me.ID = Nothing Then
                Throw New Exception("잘못된 값입니다. " & "ID=" & Me.ID)
            End If

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(dbCmd, dbReader)

            Dim sql As String
            sql = "SELECT * FROM " & TBLNAME_견적서품목
            sql &= " WHERE ID=" & Me.ID

            dbCmd.CommandText = sql
            dbReader = dbCmd.ExecuteReader
            ' When no row matches, the fields keep their previous values and the method still
            ' returns True.
            If dbReader.HasRows = True Then
                dbReader.Read()
                Me.ID = CLng(cls공통.checknull(dbReader("ID"), "L"))
                Me.사업장코드 = cls공통.checknull(dbReader("사업장코드"), "S")
                Dim dt As String
                dt = cls공통.checknull(dbReader("견적일자"), "S")
                ' A null or empty date becomes 0001-01-01 so Date.Parse does not fail.
                If dt = "" Then : dt = "0001-01-01" : End If
                Me.견적일자 = Date.Parse(dt)
                Me.견적번호 = cls공통.checknull(dbReader("견적번호"), "S")
                Me.정렬순서 = cls공통.checknull(dbReader("정렬순서"), "N")
                Me.품목분류코드 = cls공통.checknull(dbReader("품목분류코드"), "S")
                Me.품번 = cls공통.checknull(dbReader("품번"), "S")
                Me.수량 = cls공통.checknull(dbReader("수량"), "D")
                Me.단가 = cls공통.checknull(dbReader("단가"), "D")
                Me.공급가액 = cls공통.checknull(dbReader("공급가액"), "D")
                Me.세액 = cls공통.checknull(dbReader("세액"), "D")
                Me.합계금액 = cls공통.checknull(dbReader("합계금액"), "D")
            End If

            dbReader.Close()

            rtn = True

        Catch ex As Exception
            resetodbcCmd(dbCmd, dbReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(dbCmd, dbReader)
        Return rtn
    End Function
    Private Function get정렬순서() As Boolean
        Dim rtn As Boolean = False
        Dim dbCmd As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        Try
            setodbcCmd(dbCmd, dbReader)

        Catch ex As Exception
            resetodbcCmd(dbCmd, dbReader)
        End Try

    End Function

    ''' <summary>
    ''' Any value of str기록방법 other than DatabaseManager.cls기록종류.갱신 inserts a new row; 갱신 updates the
    ''' row with the current ID.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim rtn As Boolean = False
        Dim dbCmd As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        Dim bAppendMode As Boolean = True
        bAppendMode = True
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(dbCmd, dbReader)

            If str기록방법 = DatabaseManager.cls기록종류.갱신 Then
                bAppendMode = False
                ' Update mode needs nonzero 정렬순서 and ID, because Nothing compares equal to 0 for
                ' Integers.
                If Me.정렬순서 = Nothing Then
                    Throw New Exception("잘못된 값입니다. " & "정렬순서=" & Me.정렬순서)
                End If
                If Me.ID = Nothing Then
                    Throw New Exception("잘못된 값입니다. " & "ID=" & Me.ID)
                End If
            End If

            Dim sql As String
            ' ODBC binds "?" markers by position, not by name, so the AddWithValue calls must
            ' follow the marker order exactly; that is why 견적번호 is added twice under two names.
            dbCmd.Parameters.Clear()
            If bAppendMode = True Then
                sql = "insert into " & TBLNAME_견적서품목
                sql &= "(사업장코드, 견적일자, 견적번호, 정렬순서, 품목분류코드, 품번, 수량, 단가, 공급가액, 세액, 합계금액)"
                sql &= (" values (")
                sql &= ("?")
                ' The business code is taken from g_작업환경, not from Me.사업장코드.
                dbCmd.Parameters.AddWithValue("@사업장코드", If(g_작업환경.사업장코드, ""))
                ' The date is embedded as text between DATE_QT marks, and ToShortDateString
                ' follows the current culture's short date format.
                sql &= ("," & DATE_QT & Me.견적일자.ToShortDateString & DATE_QT)
                sql &= ",?"
                dbCmd.Parameters.AddWithValue("@견적번호", If(Me.견적번호, ""))
                ' 정렬순서 is computed in SQL and Me.정렬순서 is ignored on insert: with no rows for this
                ' date and number it is 1, and if rows 1, 2 and 3 exist it becomes 4.
                sql &= ", (select case when max(정렬순서) is null then 1 else max(정렬순서) + 1 end from " & TBLNAME_견적서품목
                sql &= "    where 견적일자=" & DATE_QT & Me.견적일자.ToShortDateString & DATE_QT
                sql &= "    and 견적번호=?"
                dbCmd.Parameters.AddWithValue("@견적번호2", If(Me.견적번호, ""))
                sql &= "    )"
                sql &= ",?"
                dbCmd.Parameters.AddWithValue("@품목분류코드", If(Me.품목분류코드, ""))
                sql &= ",?"
                dbCmd.Parameters.AddWithValue("@품번", If(Me.품번, ""))
                ' Numbers are inserted as their default text, not bound as parameters.
                sql &= ("," & Me.수량 & "")
                sql &= ("," & Me.단가 & "")
                sql &= ("," & Me.공급가액 & "")
                sql &= ("," & Me.세액 & "")
                sql &= ("," & Me.합계금액 & "")
                sql &= (")")
            Else
                sql = "update " & TBLNAME_견적서품목
                sql &= " set "
                ' Only 정렬순서 and the item and amount columns change; 사업장코드, 견적일자 and 견적번호 stay as
                ' stored.
                sql &= "  정렬순서=" & Me.정렬순서
                sql &= ", 품목분류코드=?"
                dbCmd.Parameters.AddWithValue("@품목분류코드", If(Me.품목분류코드, ""))
                sql &= ", 품번=?"
                dbCmd.Parameters.AddWithValue("@품번", If(Me.품번, ""))
                sql &= ", 수량=" & Me.수량
                sql &= ", 단가=" & Me.단가
                sql &= ", 공급가액=" & Me.공급가액
                sql &= ", 세액=" & Me.세액
                sql &= ", 합계금액=" & Me.합계금액
                sql &= " WHERE ID=" & Me.ID
            End If
            dbCmd.CommandText = sql
            dbCmd.ExecuteNonQuery()

            '추가모드에서는 ID 값을 읽어온다.
            If bAppendMode = True Then
                ' Finds the new ID by taking the row with the highest 정렬순서 for the same date and
                ' number, which is the value the insert just assigned.
                dbCmd.Parameters.Clear()
                sql = "SELECT ID FROM " & TBLNAME_견적서품목
                sql &= " WHERE 견적일자=" & DATE_QT & Me.견적일자.ToShortDateString & DATE_QT
                sql &= " AND 견적번호=?"
                dbCmd.Parameters.AddWithValue("@견적번호", If(Me.견적번호, ""))
                sql &= " AND 정렬순서 IN"
                sql &= "    (SELECT MAX(정렬순서) AS 정렬순서 FROM " & TBLNAME_견적서품목
                sql &= "        WHERE 견적일자=" & DATE_QT & Me.견적일자.ToShortDateString & DATE_QT
                sql &= "        AND 견적번호=?"
                dbCmd.Parameters.AddWithValue("@견적번호2", If(Me.견적번호, ""))
                sql &= "    )"
                dbCmd.CommandText = sql
                dbReader = dbCmd.ExecuteReader
                If dbReader.HasRows = True Then
                    dbReader.Read()
                    ' If nothing matches, Me.ID keeps its old value.
                    Me.ID = cls공통.checknull(dbReader("ID"), "N")
                End If
                dbReader.Close()
            End If

            rtn = True

        Catch ex As Exception
            resetodbcCmd(dbCmd, dbReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(dbCmd, dbReader)
        Return rtn
    End Function


    ''' <summary>
    ''' Builds a SELECT whose column aliases match strFieldList, using column names from the
    ''' field-info objects in g_작업환경, and then copies every result row into the active sheet.
    ''' </summary>
    Public Function loadSpread견적서품목(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim rtn As Boolean = False
        Dim adapter As New Odbc.OdbcDataAdapter

        Dim dbCmd As Odbc.OdbcCommand
        Dim dbReader As Odbc.OdbcDataReader

        Dim datarow As DataRow
        Dim datatable As New DataTable

        Try
            Me.검색결과_n자료개수 = 0
            spread.ActiveSheet.Rows.Count = 0

            setodbcCmd(dbCmd, dbReader)
            Dim sql As String = "SELECT A.*"
            With g_작업환경.m_cls상품분류_필드정보
                ' Category columns come from C only when both the code and name columns are
                ' configured; otherwise empty literals keep the aliases 품목분류명 and 품목분류코드 present.
                If .분류코드 <> "" And .분류명 <> "" Then
                    sql &= ", C." & .분류명 & " AS 품목분류명"
                    sql &= ", C." & .분류코드 & " as 품목분류코드"
                Else
                    sql &= ", '' as 품목분류명"
                    sql &= ", '' as 품목분류코드"
                End If
            End With
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품제조사 <> "" Then
                    sql &= ", B." & .상품제조사
                    ' No alias is added when the configured column already has the target name,
                    ' since the plain column already carries that name.
                    If .상품제조사 <> "품목제조사" Then
                        sql &= " as 품목제조사"
                    End If
                Else
                    sql &= ", '' as 품목제조사"
                End If
                If .상품모델명 <> "" Then
                    sql &= ", B." & .상품모델명
                    If .상품모델명 <> "품목모델명" Then
                        sql &= " as 품목모델명"
                    End If
                Else
                    sql &= ", '' as 품목모델명"
                End If
                If .상품명 <> "" Then
                    sql &= ", B." & .상품명
                    If .상품명 <> "품명" Then
                        sql &= " as 품명"
                    End If
                Else
                    sql &= ", '' as 품명"
                End If
                If .상품규격 <> "" Then
                    sql &= ", B." & .상품규격
                    If .상품규격 <> "품목규격" Then
                        sql &= " as 품목규격"
                    End If
                Else
                    sql &= ", '' as 품목규격"
                End If
                If .상품단위 <> "" Then
                    sql &= ", B." & .상품단위
                    If .상품단위 <> "품목단위" Then
                        sql &= " as 품목단위"
                    End If
                Else
                    sql &= ", '' as 품목단위"
                End If
                If .상품코드 <> "" Then
                    sql &= ", B." & .상품코드
                    If .상품코드 <> "품번" Then
                        sql &= " as 품번"
                    End If
                Else
                    sql &= ", '' as 품번"
                End If

                sql &= " FROM " & TBLNAME_견적서품목 & " A"
                If .상품코드 <> "" Then
                    ' The product master is joined on 품번 only when a product code column is
                    ' configured.
                    sql &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B ON A.품번=B." & .상품코드
                Else
                    ' ON 1=0 keeps every A row while matching no B row, so the query still has the
                    ' same join shape.
                    sql &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B ON 1=0"
                End If
                Dim str상품분류코드 As String = .상품분류코드
                With g_작업환경.m_cls상품분류_필드정보
                    If .분류코드 <> "" Then
                        ' The category join goes through the product master's category column
                        ' named by 상품분류코드, so without a B match these columns come back null.
                        sql &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " C ON B." & str상품분류코드 & "=" & "C." & .분류코드
                    End If
                End With

                ' The caller must set 검색조건_dt견적일자 and 검색조건_str견적번호 before calling; they are the
                ' only filter.
                sql &= " WHERE A.견적일자=" & DATE_QT & 검색조건_dt견적일자.ToShortDateString & DATE_QT
                sql &= " AND A.견적번호=?"
            End With
            dbCmd.Parameters.Clear()
            dbCmd.Parameters.AddWithValue("@견적번호", If(검색조건_str견적번호, ""))
            dbCmd.CommandText = sql

            adapter.SelectCommand = dbCmd
            adapter.Fill(datatable)


            With spread.ActiveSheet
                ' Sizing the sheet to the row count first lets SetValue address rows 0 to Count-1
                ' directly.
                .RowCount = datatable.Rows.Count
                Dim j As Integer = 0
                Dim i As Integer
                For i = 0 To datatable.Rows.Count - 1
                    datarow = datatable.Rows(i)

                    Dim col As Integer
                    Dim str As String
                    For col = 0 To COL_LIST_견적서품목.COUNT - 1
                        ' Each cell is looked up by strFieldList name and converted to text; if a
                        ' name is missing from the result columns, the lookup throws and the error
                        ' is rethrown by the Catch below.
                        str = cls공통.checknull(datarow(strFieldList(col)), "S")
                        .SetValue(j, col, str)
                    Next
                    j += 1
                Next

            End With
            datatable.Clear()
            rtn = True
        Catch ex As Exception
            resetodbcCmd(dbCmd, dbReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(dbCmd, dbReader)
        Return rtn
    End Function

End Class
