''' <summary>
''' Stores one row of the 조립품정보 table, which pairs an assembly code with one component at a given
''' 부품순서, and reads and writes that table over ODBC. Callers fill the public fields and then call
''' write레코드 to insert or update, or call the narrower update, delete and exist methods. Those
''' methods match rows on an empty 사업장코드, the 조립품코드 and, for a single component, 부품순서. Each method
''' gets its command from DatabaseManager.setodbcCmd and releases it through resetodbcCmd. The two
''' loadSpread methods fill a FarPoint grid whose columns follow the COL_LIST enums and the
''' index-aligned strFieldList arrays.
''' </summary>
Public Class cls조립품정보
    Public Const clsName As String = "조립품정보"
    ''' <summary>
    ''' Screen identifier that is passed to DatabaseManager.g_canDoQuery before each write or
    ''' lookup. The constructor sets it.
    ''' </summary>
    Public scrid As String = ""

    ''' <summary>
    ''' Shared table name used in every query of this class. createTable creates the table under
    ''' this name.
    ''' </summary>
    Public Shared TBLNAME_조립품 As String = "조립품정보"

    ''' <summary>
    ''' 조립품명, 조립품분류명, 부품명 and 부품분류명 have no column in the table built by createTable. The load
    ''' queries get such names through joins instead.
    ''' </summary>
    Public ID As Long, 사업장코드 As String, 조립품코드 As String, 조립품명 As String, 조립품분류코드 As String, 조립품분류명 As String
    Public 부품순서 As Integer, 부품코드 As String, 부품명 As String, 부품분류코드 As String, 부품분류명 As String, 부품수량 As Double
    Public 비고 As String, 등록일시 As DateTime, 등록자 As String
    Public 폐기여부 As String, 폐기일시 As DateTime, 폐기자 As String

    Public 조립품매출단가 As Double, 부품매출단가 As Double

    ''' <summary>
    ''' The entries are index-aligned with COL_LIST_조립품. Grid column j is read from the result
    ''' column named at index j, so the array and the enum must change together.
    ''' </summary>
    Public strFieldList_조립품() As String = {"조립품분류명", "조립품명", "매출단가", "조립품코드"}
    ''' <summary>
    ''' Index 0 is empty to line up with COL_LIST_부품.전체검색. Because it is empty, the Case Else in
    ''' loadSpread_부품 writes an empty cell in that column.
    ''' </summary>
    Public strFieldList_부품() As String = {"", "부품순서", "부품분류명", "부품명", "부품수량", "매출단가", "부품코드", "ID"}

    ''' <summary>
    ''' Grid column positions for the assembly list. COUNT equals 4 and bounds the column loop in
    ''' loadSpread_조립품.
    ''' </summary>
    Public Enum COL_LIST_조립품
        조립품분류명 = 0
        조립품명
        매출단가
        조립품코드
        ''' <summary>
        ''' COUNT must stay the last member so that it equals the number of real columns.
        ''' </summary>
        COUNT
    End Enum
    ''' <summary>
    ''' Grid column positions for the component list, running from 전체검색 = 0 to ID = 7. COUNT equals
    ''' 8 and bounds the column loop in loadSpread_부품.
    ''' </summary>
    Public Enum COL_LIST_부품
        전체검색 = 0
        부품순서
        부품분류명
        부품명
        부품수량
        매출단가
        부품코드
        ID
        COUNT
    End Enum
    ''' <summary>
    ''' Stores the screen id before resetting the fields, so scrid is set before any database method
    ''' can run.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' Resets the key, component and audit fields, with 폐기여부 set to "N" to match the table default.
    ''' It leaves 사업장코드, 등록일시, 폐기일시 and the two price fields unchanged.
    ''' </summary>
    Public Sub initData()
        Me.ID = 0
        Me.조립품코드 = ""
        Me.조립품명 = ""
        Me.조립품분류코드 = ""
        Me.조립품분류명 = ""
        Me.부품순서 = 0
        Me.부품코드 = ""
        Me.부품명 = ""
        Me.부품분류코드 = ""
        Me.부품분류명 = ""
        Me.부품수량 = 0
        Me.비고 = ""
        Me.등록자 = ""
        Me.폐기여부 = "N"
        Me.폐기자 = ""
    End Sub

    ''' <summary>
    ''' Builds a CREATE TABLE statement for the active database type and runs it. It returns False
    ''' only when g_canDoQuery refuses. Exceptions raised while running the statement are caught
    ''' with no action, and the result stays True.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        createTable = True
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If
            DatabaseManager.setodbcCmd(cmd, dr)
            Dim strQry As String = "CREATE TABLE " & TBLNAME_조립품 & "("
            ' MySQL needs AUTO_INCREMENT, while the other branch uses IDENTITY(1,1). Either way
            ' the database assigns ID, which is why the INSERTs never supply it.
            Select Case Common.g_작업환경.DB종류
                Case "MYSQL"
                    strQry &= "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strQry &= "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select

            strQry &= "사업장코드      VARCHAR(10)     NOT NULL DEFAULT '',"
            strQry &= "조립품코드      VARCHAR(128)    NOT NULL DEFAULT '',"
            strQry &= "조립품분류코드  VARCHAR(32)     NOT NULL DEFAULT '',"
            strQry &= "부품순서        INTEGER         NOT NULL DEFAULT  0,"
            strQry &= "부품코드        VARCHAR(128)    NOT NULL DEFAULT '',"
            strQry &= "부품분류코드    VARCHAR(32)     NOT NULL DEFAULT '',"
            ' No comma is appended after this fragment. The text from g_strFloatQty must therefore
            ' carry both the column type and the separator before the 비고 column.
            strQry &= "부품수량        " & DatabaseManager.g_strFloatQty
            strQry &= "비고            VARCHAR (255)   NULL ,"
            strQry &= "등록일시        DATETIME        NULL ,"
            strQry &= "등록자          VARCHAR (32)    NULL ,"
            strQry &= "폐기여부        CHAR(1)         NULL DEFAULT 'N',"
            strQry &= "폐기일시        DATETIME        NULL ,"
            strQry &= "폐기자          VARCHAR (32)    NULL ,"
            ' The composite key lets one 조립품코드 own many rows, each told apart by 부품순서 and 부품코드. ID
            ' gets its own UNIQUE constraint so that a single row can be addressed by ID when
            ' updating.
            strQry &= "CONSTRAINT 조립품정보_PK PRIMARY KEY (사업장코드, 조립품코드, 부품순서, 부품코드),"
            strQry &= "CONSTRAINT 조립품정보_U1 UNIQUE (ID)"
            strQry &= ")" & DatabaseManager.g_strCHARSET

            cmd.CommandText = strQry
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Inserts or updates one component row, chosen by comparing str기록방법 with
    ''' DatabaseManager.cls기록종류. For 추가, it appends after existing rows of the same assembly, or
    ''' starts a new assembly at 부품순서 1. For 갱신, it requires a nonzero ID that exists and updates by
    ''' ID. After an insert, it reads the new ID and 부품순서 back into the fields. It returns False on
    ''' an early exit and rethrows errors.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b갱신추가 As Boolean = False) As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim strQry As String
        write레코드 = False
        ' True leads to an INSERT and False to an UPDATE. If str기록방법 matches neither case, this
        ' stays True with b추가으로변환 False, so a plain VALUES insert runs.
        Dim b기록시추가 As Boolean = True
        ' When True, the INSERT copies the assembly columns from existing rows and numbers the new
        ' component after them.
        Dim b추가으로변환 As Boolean = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                GoTo Exiting
            End If
            ' SQL Server style puts TOP 1 after SELECT, while MySQL appends LIMIT 1 at the end.
            ' Exactly one of the two strings is non-empty.
            Dim str_TOP As String = ""
            Dim str_LIMIT_1 As String = ""
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str_LIMIT_1 = " LIMIT 1"
            Else
                str_TOP = " TOP 1"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)
            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    b추가으로변환 = False                    ' 추가도 갱신으로 변환가능
                    ' The existence check filters on 조립품코드 alone and only needs to know whether at
                    ' least one row exists.
                    strQry = "SELECT " & str_TOP & " * FROM " & TBLNAME_조립품
                    strQry &= " WHERE 조립품코드=?"
                    addParam(cmd, 조립품코드)
                    strQry &= str_LIMIT_1
                    cmd.CommandText = strQry
                    dr = cmd.ExecuteReader
                    If dr.HasRows Then              ' 기존 중복되는 데이터 있음 
                        b추가으로변환 = True
                    End If
                    dr.Close()
                    b기록시추가 = True
                Case DatabaseManager.cls기록종류.갱신
                    If Me.ID = 0 Then               'ID값이 없으므로 갱신할 수 없음
                        GoTo Exiting
                    End If
                    ' ID is concatenated as a number. The row must exist before the method will
                    ' update it.
                    strQry = "SELECT " & str_TOP & " * FROM " & TBLNAME_조립품
                    strQry &= " WHERE ID=" & ID
                    strQry &= str_LIMIT_1
                    cmd.CommandText = strQry
                    dr = cmd.ExecuteReader
                    If dr.HasRows Then
                        b기록시추가 = False
                    End If
                    dr.Close()
                    ' If no row has this ID, the method leaves without writing and returns False.
                    If b기록시추가 Then
                        GoTo Exiting
                    End If

            End Select
            ' The time is captured once, so the text written to 등록일시 is identical to the text used
            ' afterwards to find the inserted row.
            Dim dtCurrent As DateTime = DateTime.Now
            ' The existence SELECT above may have bound a parameter. ODBC binds placeholders by
            ' position, so a leftover parameter would shift every value in the next statement.
            cmd.Parameters.Clear()
            If b기록시추가 Then
                strQry = "INSERT INTO " & TBLNAME_조립품
                ' Both branches below must supply these 11 values in this exact order.
                strQry &= "(사업장코드, 조립품코드, 조립품분류코드, 부품순서, 부품코드, 부품분류코드, 부품수량, 비고, 등록일시, 등록자, 폐기여부)"
                If b추가으로변환 Then
                    ' INSERT…SELECT copies 사업장코드, 조립품코드 and 조립품분류코드 from the assembly's existing
                    ' rows rather than from the fields. GROUP BY collapses them so that one row is
                    ' produced per group. For example, existing 부품순서 values 1, 2 and 3 make
                    ' MAX(부품순서)+1 give 4.
                    strQry &= " SELECT 사업장코드, 조립품코드, 조립품분류코드"
                    strQry &= ", MAX(부품순서)+1"
                    ' Each ? is followed at once by its addParam call. This keeps the parameter
                    ' list in the same order as the placeholders in the text.
                    strQry &= ", ?"
                    addParam(cmd, 부품코드)
                    strQry &= ", ?"
                    addParam(cmd, 부품분류코드)
                    strQry &= ", " & 부품수량
                    strQry &= ", ?"
                    addParam(cmd, 비고)
                    ' The "u" format gives the sortable date-time with a trailing Z. The Z is
                    ' stripped, and the value is wrapped in DatabaseManager.DATE_QT so it is
                    ' written as a literal.
                    strQry &= ", " & DatabaseManager.DATE_QT & dtCurrent.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strQry &= ", ?"
                    addParam(cmd, Common.g_작업환경.작업자아이디)
                    strQry &= ", 'N'"
                    strQry &= " FROM " & TBLNAME_조립품
                    ' Only rows with an empty 사업장코드 are used as the source. Both insert branches
                    ' write '' into that column.
                    strQry &= " WHERE 사업장코드='' AND 조립품코드=?"
                    addParam(cmd, 조립품코드)
                    strQry &= " GROUP BY 사업장코드, 조립품코드, 조립품분류코드"
                Else
                    ' This branch is reached when the assembly has no rows yet, or when the method
                    ' was neither 추가 nor 갱신. The row is written with an empty 사업장코드 and 부품순서 1.
                    strQry &= " VALUES ("
                    strQry &= "  ''"
                    strQry &= ", ?"
                    addParam(cmd, 조립품코드)
                    strQry &= ", ?"
                    addParam(cmd, 조립품분류코드)
                    strQry &= ", 1"
                    strQry &= ", ?"
                    addParam(cmd, 부품코드)
                    strQry &= ", ?"
                    addParam(cmd, 부품분류코드)
                    strQry &= ", " & 부품수량
                    strQry &= ", ?"
                    addParam(cmd, 비고)
                    strQry &= ", " & DatabaseManager.DATE_QT & dtCurrent.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                    strQry &= ", ?"
                    addParam(cmd, Common.g_작업환경.작업자아이디)
                    strQry &= ", 'N'"
                    strQry &= ")"
                End If
            Else
                ' The UPDATE keeps 조립품코드 and 부품순서 as they are. It rewrites the component code,
                ' quantity, note and registration stamp of the row with this ID.
                strQry = "UPDATE " & TBLNAME_조립품
                strQry &= " SET 부품코드=?"
                addParam(cmd, 부품코드)
                strQry &= ", 부품수량=" & 부품수량
                strQry &= ", 비고=?"
                addParam(cmd, 비고)
                strQry &= ", 등록일시=" & DatabaseManager.DATE_QT & dtCurrent.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQry &= ", 등록자=?"
                addParam(cmd, Common.g_작업환경.작업자아이디)
                strQry &= " WHERE ID=" & ID
            End If

            cmd.CommandText = strQry
            cmd.ExecuteNonQuery()

            If b기록시추가 Then     ' ID값이 없으므로 ID값을 찾아서 배정해야 한다....
                ' The parameters are cleared again because the insert's parameters would otherwise
                ' precede this lookup's placeholders.
                cmd.Parameters.Clear()
                ' The new row is found by every value just inserted plus the timestamp and the
                ' user id. When several rows match, only the first one read is used.
                strQry = "SELECT ID, 부품순서 FROM " & TBLNAME_조립품
                strQry &= " WHERE 사업장코드=''"
                strQry &= " AND 조립품코드=?"
                addParam(cmd, 조립품코드)
                strQry &= " AND 조립품분류코드=?"
                addParam(cmd, 조립품분류코드)
                strQry &= " AND 부품코드=?"
                addParam(cmd, 부품코드)
                strQry &= " AND 부품분류코드=?"
                addParam(cmd, 부품분류코드)
                strQry &= " AND 등록일시=" & DatabaseManager.DATE_QT & dtCurrent.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
                strQry &= " AND 등록자=?"
                addParam(cmd, Common.g_작업환경.작업자아이디)
                cmd.CommandText = strQry
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    ' 부품순서 is read back as well, because in the appending branch the database
                    ' computed it as MAX+1.
                    ID = CLng(cls공통.checknull(dr.Item("ID"), "L"))
                    부품순서 = CInt(cls공통.checknull(dr.Item("부품순서"), "N"))
                End If
                dr.Close()
            End If
            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            ' A throw skips the Exiting label, so the command is released here before the error is
            ' rethrown. The wrapper's message holds ex.ToString, which includes the original type
            ' and stack trace.
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
' This label is reached both after success and through the GoTo early exits, so resetodbcCmd runs
' on both paths.
Exiting:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Marks every component row of the assembly with the given 폐기여부, the current time and the
    ''' operator id. The rows are matched on an empty 사업장코드 and 조립품코드. It returns True after the
    ''' statement runs and rethrows errors.
    ''' </summary>
    Public Function update폐기여부(ByVal str폐기여부 As String) As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim strQry As String
        update폐기여부 = False
        Dim b기록시추가 As Boolean = True
        Dim b추가으로변환 As Boolean = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                GoTo Exiting
            End If
            Dim str_TOP As String = ""
            Dim str_LIMIT_1 As String = ""
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str_LIMIT_1 = " LIMIT 1"
            Else
                str_TOP = " TOP 1"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)

            strQry = "UPDATE " & TBLNAME_조립품
            strQry &= " SET 폐기여부=?"
            addParam(cmd, str폐기여부)
            strQry &= ", 폐기일시=" & DatabaseManager.DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQry &= ", 폐기자=?"
            addParam(cmd, Common.g_작업환경.작업자아이디)
            strQry &= " WHERE 사업장코드='' AND 조립품코드=?"
            addParam(cmd, 조립품코드)

            cmd.CommandText = strQry
            cmd.ExecuteNonQuery()

            update폐기여부 = True
        Catch ex As Exception
            update폐기여부 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
Exiting:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Same stamping as update폐기여부, but limited to the single row identified by 조립품코드, 부품순서 and
    ''' 부품코드. All three fields must therefore be set before the call.
    ''' </summary>
    Public Function update폐기여부_부품(ByVal str폐기여부 As String) As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim strQry As String
        update폐기여부_부품 = False
        Dim b기록시추가 As Boolean = True
        Dim b추가으로변환 As Boolean = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                GoTo Exiting
            End If
            Dim str_TOP As String = ""
            Dim str_LIMIT_1 As String = ""
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str_LIMIT_1 = " LIMIT 1"
            Else
                str_TOP = " TOP 1"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)

            strQry = "UPDATE " & TBLNAME_조립품
            strQry &= " SET 폐기여부=?"
            addParam(cmd, str폐기여부)
            strQry &= ", 폐기일시=" & DatabaseManager.DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQry &= ", 폐기자=?"
            addParam(cmd, Common.g_작업환경.작업자아이디)
            strQry &= " WHERE 사업장코드=''"
            strQry &= " AND 조립품코드=?"
            addParam(cmd, 조립품코드)
            ' 부품순서 is an Integer concatenated as digits, while the string keys are bound as
            ' parameters.
            strQry &= " AND 부품순서=" & 부품순서
            strQry &= " AND 부품코드=?"
            addParam(cmd, 부품코드)

            cmd.CommandText = strQry
            cmd.ExecuteNonQuery()

            update폐기여부_부품 = True
        Catch ex As Exception
            update폐기여부_부품 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
Exiting:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Replaces the component code and quantity at the position given by the current 조립품코드 and
    ''' 부품순서, and refreshes 등록일시 and 등록자. The old 부품코드 is not part of the WHERE, so the row is
    ''' matched by position only. The object's own 부품코드 and 부품수량 fields are not changed.
    ''' </summary>
    Public Function update부품코드(ByVal str부품코드 As String, ByVal d부품수량 As Double) As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim strQry As String
        update부품코드 = False
        Dim b기록시추가 As Boolean = True
        Dim b추가으로변환 As Boolean = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                GoTo Exiting
            End If
            Dim str_TOP As String = ""
            Dim str_LIMIT_1 As String = ""
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str_LIMIT_1 = " LIMIT 1"
            Else
                str_TOP = " TOP 1"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)

            strQry = "UPDATE " & TBLNAME_조립품
            strQry &= " SET 부품코드=?"
            addParam(cmd, str부품코드)
            strQry &= ", 부품수량=" & d부품수량
            strQry &= ", 등록일시=" & DatabaseManager.DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQry &= ", 등록자=?"
            addParam(cmd, Common.g_작업환경.작업자아이디)
            strQry &= " WHERE 사업장코드=''"
            strQry &= " AND 조립품코드=?"
            addParam(cmd, 조립품코드)
            strQry &= " AND 부품순서=" & 부품순서

            cmd.CommandText = strQry
            cmd.ExecuteNonQuery()

            update부품코드 = True
        Catch ex As Exception
            update부품코드 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
Exiting:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Sets 부품분류코드 on the row at the current 조립품코드 and 부품순서, and refreshes the registration stamp.
    ''' The object's 부품분류코드 field is left as it was.
    ''' </summary>
    Public Function update부품분류(ByVal str부품분류코드 As String) As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim strQry As String
        update부품분류 = False
        Dim b기록시추가 As Boolean = True
        Dim b추가으로변환 As Boolean = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                GoTo Exiting
            End If
            Dim str_TOP As String = ""
            Dim str_LIMIT_1 As String = ""
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str_LIMIT_1 = " LIMIT 1"
            Else
                str_TOP = " TOP 1"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)

            strQry = "UPDATE " & TBLNAME_조립품
            strQry &= " SET 부품분류코드=?"
            addParam(cmd, str부품분류코드)
            strQry &= ", 등록일시=" & DatabaseManager.DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT
            strQry &= ", 등록자=?"
            addParam(cmd, Common.g_작업환경.작업자아이디)
            strQry &= " WHERE 사업장코드=''"
            strQry &= " AND 조립품코드=?"
            addParam(cmd, 조립품코드)
            strQry &= " AND 부품순서=" & 부품순서

            cmd.CommandText = strQry
            cmd.ExecuteNonQuery()

            update부품분류 = True
        Catch ex As Exception
            update부품분류 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
Exiting:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Deletes the one row matching 조립품코드, 부품순서 and 부품코드. Later rows keep their numbers, so a gap
    ''' stays in 부품순서. loadSpread_부품 then shows an empty grid row at the gap. The next append still
    ''' uses MAX+1.
    ''' </summary>
    Public Function delete부품() As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim strQry As String
        delete부품 = False
        Dim b기록시추가 As Boolean = True
        Dim b추가으로변환 As Boolean = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                GoTo Exiting
            End If
            Dim str_TOP As String = ""
            Dim str_LIMIT_1 As String = ""
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str_LIMIT_1 = " LIMIT 1"
            Else
                str_TOP = " TOP 1"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)

            strQry = "DELETE FROM " & TBLNAME_조립품
            strQry &= " WHERE 사업장코드=''"
            strQry &= " AND 조립품코드=?"
            addParam(cmd, 조립품코드)
            strQry &= " AND 부품순서=" & 부품순서
            strQry &= " AND 부품코드=?"
            addParam(cmd, 부품코드)

            cmd.CommandText = strQry
            cmd.ExecuteNonQuery()

            delete부품 = True
        Catch ex As Exception
            delete부품 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
Exiting:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Returns True when the assembly has at least one row, whatever its 폐기여부, and copies that
    ''' first row's 폐기여부 into the field. Callers must check the field to learn whether the assembly
    ''' is discarded. It returns False when no row is found or when g_canDoQuery refuses.
    ''' </summary>
    Public Function exist폐기된조립품() As Boolean
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim strQry As String
        exist폐기된조립품 = False
        Try
            If DatabaseManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                GoTo Exiting
            End If
            Dim str_LIMIT_1 As String = ""
            Dim str_TOP As String = ""
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str_LIMIT_1 = " LIMIT 1"
            Else
                str_TOP = " TOP 1"
            End If
            DatabaseManager.setodbcCmd(cmd, dr)
            strQry = "SELECT " & str_TOP & " * FROM " & TBLNAME_조립품
            strQry &= " WHERE 사업장코드='' AND 조립품코드=?"
            addParam(cmd, 조립품코드)
            strQry &= str_LIMIT_1
            cmd.CommandText = strQry
            dr = cmd.ExecuteReader

            If dr.HasRows Then
                dr.Read()
                폐기여부 = cls공통.checknull(dr.Item("폐기여부"), "S")
                exist폐기된조립품 = True
            End If

            dr.Close()

        Catch ex As Exception
            exist폐기된조립품 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
Exiting:
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Clears the grid and lists one row per assembly, with the name and retail price taken from
    ''' the product master. Results can be filtered by 폐기여부, classification code and a search word.
    ''' Product and classification column names come from Common.g_작업환경 field-info objects at run
    ''' time. It returns True once the grid is filled and rethrows errors.
    ''' </summary>
    Public Function loadSpread_조립품(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal str분류코드 As String, ByVal str검색어 As String, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread_조립품 = False
        Dim da As New ODBC.ODBCDataAdapter
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim rowTemp As System.Data.DataRow
        Dim dt As New DataTable
        Dim strQry As String
        Try
            With spread.ActiveSheet
                .RowCount = 0
            End With
            DatabaseManager.setodbcCmd(cmd, dr)

            Dim fldinfo As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
            ' DISTINCT is needed because the table holds one row per component. Without it, an
            ' assembly with three components would appear three times.
            strQry = "SELECT DISTINCT A.조립품분류코드, A.조립품코드"
            strQry &= ", C." & fldinfo.상품명 & " AS 조립품명"

            Dim fldinfo_분류 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
            ' When the classification columns are not configured, an empty literal is selected
            ' instead. This keeps a 조립품분류명 column in the result for the display code below.
            If fldinfo_분류.분류코드 <> "" And fldinfo_분류.분류명 <> "" Then
                strQry &= ", B." & fldinfo_분류.분류명 & " as 조립품분류명"
            Else
                strQry &= ", '' as 조립품분류명"
            End If
            fldinfo_분류 = Nothing

            strQry &= ", C." & fldinfo.상품소매출가격 & " AS 매출단가"
            strQry &= " FROM " & cls조립품정보.TBLNAME_조립품 & " A"
            Dim 분류fld정보 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
            If 분류fld정보.분류코드 <> "" Then
                strQry &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.조립품분류코드=B." & 분류fld정보.분류코드
            End If
            분류fld정보 = Nothing

            ' The INNER JOIN drops assemblies whose code has no product master row. The search
            ' conditions that follow are attached to this join's ON clause, and for an inner join
            ' that filters rows just as a WHERE would.
            strQry &= " INNER JOIN " & cls상품마스터.TBLNAME_상품마스터 & " C ON A.조립품코드=C." & fldinfo.상품코드

            If str검색어 <> "" Then
                strQry &= " AND (C." & fldinfo.상품명 & " LIKE ?"
                ' The same pattern is bound four times because each ? is a separate positional
                ' parameter. The % on both sides makes this a substring match.
                addParam(cmd, "%" & str검색어 & "%")
                strQry &= "    OR C." & fldinfo.상품모델명 & " LIKE ?"
                addParam(cmd, "%" & str검색어 & "%")
                strQry &= "    OR C." & fldinfo.상품규격 & " LIKE ?"
                addParam(cmd, "%" & str검색어 & "%")
                strQry &= "    OR C." & fldinfo.상품제조사 & " LIKE ?"
                addParam(cmd, "%" & str검색어 & "%")
                strQry &= " )"
            End If

            ' Passing True lists only 'Y' rows. Otherwise NULL, '' and 'N' all count as not
            ' discarded.
            If b폐기여부 = True Then
                strQry &= " WHERE A.폐기여부='Y'"
            Else
                strQry &= " WHERE (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
            End If
            ' This parameter is added after the search parameters, matching the order in which
            ' their ? marks appear in the text.
            If str분류코드 <> "" Then
                strQry &= "    AND A.조립품분류코드=?"
                addParam(cmd, str분류코드)
            End If
            strQry &= " ORDER BY A.조립품분류코드, A.조립품코드"
            fldinfo = Nothing
            cmd.CommandText = strQry
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)

            Dim lngCount As Integer = 0
            For i As Integer = 0 To dt.Rows.Count - 1
                rowTemp = dt.Rows(i)

                ' RowCount was set to 0 above, so a new row is added for every result.
                If lngCount >= spread.ActiveSheet.RowCount Then
                    spread.ActiveSheet.AddRows(lngCount, 1)
                End If

                For j As Integer = 0 To COL_LIST_조립품.COUNT - 1
                    Dim str As String = ""
                    Select Case j
                        Case COL_LIST_조립품.매출단가
                            ' The price column is formatted through cls작업환경.format_internal_price
                            ' rather than shown raw.
                            str = cls작업환경.format_internal_price(CDbl(cls공통.checknull(rowTemp.Item(Me.strFieldList_조립품(j)), "D")))
                        Case COL_LIST_조립품.조립품분류명
                            ' The cell shows name=code. For example, a name X with code 01 gives
                            ' "X=01". When both are empty only "=" remains, and it is cleared to
                            ' an empty cell.
                            str = cls공통.checknull(rowTemp.Item("조립품분류명"), "S") & "=" & cls공통.checknull(rowTemp.Item("조립품분류코드"), "S")
                            If str = "=" Then
                                str = ""
                            End If
                        Case Else
                            If Me.strFieldList_조립품(j) <> "" Then
                                str = cls공통.checknull(rowTemp.Item(Me.strFieldList_조립품(j)), "S")
                            End If
                    End Select
                    spread.ActiveSheet.SetValue(lngCount, j, str)
                Next

                lngCount = lngCount + 1
            Next

            dt.Clear()

            loadSpread_조립품 = True
        Catch ex As Exception
            loadSpread_조립품 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Loads the non-discarded component rows of Me.조립품코드 and writes each one at grid row 부품순서 − 1.
    ''' The grid grows as needed. Rows already in the grid are not cleared here. It returns True
    ''' when done and rethrows errors.
    ''' </summary>
    Public Function loadSpread_부품(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread_부품 = False
        Dim da As New ODBC.ODBCDataAdapter
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim rowTemp As System.Data.DataRow
        Dim dt As New DataTable
        Dim strQry As String
        Dim lngRow As Integer
        Try
            With spread.ActiveSheet
                DatabaseManager.setodbcCmd(cmd, dr)

                Dim lngCount As Integer
                Dim lngLevel As Integer

                Dim fldinfo_상품 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
                strQry = "SELECT A.*"

                Dim fldinfo_분류 As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                If fldinfo_분류.분류코드 <> "" And fldinfo_분류.분류명 <> "" Then
                    strQry &= ", B." & fldinfo_분류.분류명 & " as 부품분류명"
                Else
                    strQry &= ", '' as 부품분류명"
                End If

                ' 분류단계 feeds the indentation of the classification name. When no level column is
                ' configured, 0 is selected, which is later treated as level 1.
                If fldinfo_분류.분류코드 <> "" And fldinfo_분류.분류단계 <> "" Then
                    strQry &= ", B." & fldinfo_분류.분류단계 & " as 분류단계"
                Else
                    strQry &= ", 0 as 분류단계"
                End If

                fldinfo_분류 = Nothing
                strQry &= ", C." & fldinfo_상품.상품명 & " AS 부품명"
                strQry &= ", C." & fldinfo_상품.상품소매출가격 & " AS 매출단가"
                strQry &= "  FROM " & cls조립품정보.TBLNAME_조립품 & " A"
                Dim fldinfo As cls상품분류_필드정보 = Common.g_작업환경.m_cls상품분류_필드정보
                If fldinfo.분류코드 <> "" Then
                    strQry &= " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.부품분류코드=B." & fldinfo.분류코드
                End If
                fldinfo = Nothing
                ' The LEFT JOIN keeps components with no product master row, and their 부품명 and
                ' 매출단가 come back null.
                strQry &= " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " C ON A.부품코드=C." & fldinfo_상품.상품코드
                strQry &= " WHERE A.사업장코드='' AND A.조립품코드=?"
                addParam(cmd, Me.조립품코드)
                strQry &= " AND (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"

                strQry &= " ORDER BY A.사업장코드,A.조립품코드,A.부품순서"
                fldinfo_상품 = Nothing
                cmd.CommandText = strQry
                da.SelectCommand = cmd
                dt.Clear()
                da.Fill(dt)

                lngRow = 0
                lngCount = dt.Rows.Count
                For i As Integer = 0 To lngCount - 1
                    rowTemp = dt.Rows(i)

                    ' Rows are placed by position rather than by read order. For example, 부품순서 3
                    ' goes to row 2. With a one-row grid, that adds 2 − 1 + 1 = 2 rows.
                    lngRow = CInt(cls공통.checknull(rowTemp.Item("부품순서"), "N")) - 1
                    If lngRow >= spread.ActiveSheet.RowCount Then
                        spread.ActiveSheet.AddRows(spread.ActiveSheet.RowCount, lngRow - spread.ActiveSheet.RowCount + 1)
                    End If

                    For j As Integer = 0 To COL_LIST_부품.COUNT - 1
                        Dim strTemp As String = ""
                        Select Case j
                            Case COL_LIST_부품.부품수량
                                strTemp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(rowTemp.Item(Me.strFieldList_부품(j)), "D")))
                            Case COL_LIST_부품.매출단가
                                strTemp = cls작업환경.format_internal_price(CDbl(cls공통.checknull(rowTemp.Item(Me.strFieldList_부품(j)), "D")))
                            Case COL_LIST_부품.부품분류명
                                lngLevel = CInt(cls공통.checknull(rowTemp.Item("분류단계"), "N"))
                                If lngLevel = 0 Then
                                    lngLevel = 1        '분류단계 CreateLevel1 로 설정된 경우 Level = 0 이 되므로 Level = 1 로 변경한다. 
                                End If
                                strTemp = cls공통.checknull(rowTemp.Item("부품분류명"), "S")
                                ' The name is indented three spaces per level below the first.
                                ' Level 3, for instance, adds 6 leading spaces. The "=code" suffix
                                ' is then appended, as in the assembly list.
                                strTemp = strTemp.PadLeft(strTemp.Length + (lngLevel - 1) * 3)
                                strTemp = strTemp & "=" & cls공통.checknull(rowTemp.Item("부품분류코드"), "S")
                                If strTemp = "=" Then
                                    strTemp = ""
                                End If
                            Case Else
                                If Me.strFieldList_부품(j) <> "" Then
                                    strTemp = cls공통.checknull(rowTemp.Item(Me.strFieldList_부품(j)), "S")
                                End If
                        End Select
                        ' Column 0 always gets an empty string because strFieldList_부품(0) is
                        ' empty.
                        spread.ActiveSheet.SetValue(lngRow, j, strTemp)
                    Next

                Next

                dt.Clear()

            End With

            loadSpread_부품 = True
        Catch ex As Exception
            loadSpread_부품 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Clears both lists, then fills them in parallel with the component codes and quantities of
    ''' the non-discarded rows, ordered by 부품순서. The same index in each list describes the same
    ''' component. Quantities are added as strings. It returns True when done and rethrows errors.
    ''' </summary>
    Public Function load부품목록(ByRef strList As ArrayList, ByRef str수량List As ArrayList) As Boolean
        load부품목록 = False
        Dim da As New ODBC.ODBCDataAdapter
        Dim cmd As ODBC.ODBCCommand = Nothing
        Dim dr As ODBC.ODBCDataReader = Nothing
        Dim rowTemp As System.Data.DataRow
        Dim dt As New DataTable
        Dim strQry As String
        Try
            strList.Clear()
            str수량List.Clear()
            DatabaseManager.setodbcCmd(cmd, dr)

            Dim fldinfo_상품 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보
            strQry = "SELECT A.*"

            strQry &= "  FROM " & cls조립품정보.TBLNAME_조립품 & " A"
            strQry &= " WHERE A.사업장코드='' AND A.조립품코드=?"
            addParam(cmd, Me.조립품코드)
            strQry &= " AND (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"

            strQry &= " ORDER BY A.사업장코드,A.조립품코드,A.부품순서"
            fldinfo_상품 = Nothing
            cmd.CommandText = strQry
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)

            Dim lngLevel As Integer = 0
            For i As Integer = 0 To dt.Rows.Count - 1
                rowTemp = dt.Rows(i)

                strList.Add(cls공통.checknull(rowTemp.Item("부품코드"), "S"))
                str수량List.Add(cls공통.checknull(rowTemp.Item("부품수량"), "S"))

            Next


            dt.Clear()

            load부품목록 = True

        Catch ex As Exception
            load부품목록 = False
            DatabaseManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' The ODBC provider binds ? placeholders by the order parameters are added, so the name "?"
    ''' plays no part. Nothing is replaced by an empty string, so a null is never sent as the value.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As ODBC.ODBCCommand, ByVal value As String)
        cmd.Parameters.Add(New ODBC.ODBCParameter("?", If(value, "")))
    End Sub
End Class
