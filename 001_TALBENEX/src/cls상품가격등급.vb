''' <summary>
''' Holds one row of the price-grade table in public fields and moves it to and from the database
''' over ODBC. Shared helpers create the table and fill a combo box, and an instance method lists
''' filtered rows into a Spread grid. Every database method first asks g_canDoQuery with the screen
''' id given to the constructor. Each one gets its command and reader from setodbcCmd and hands them
''' back to resetodbcCmd on both the normal and the exception path. read레코드, write레코드 and delete레코드
''' find a row by ID when it is non-zero and otherwise by 가격등급코드, so ID must be cleared with initKey
''' or initAll before another row can be reached by code. loadSpread reads the 조건_ fields as its
''' filter and reports its row count in 결과_자료개수.
''' </summary>
Public Class cls상품가격등급

    ''' <summary>
    ''' Shared and writable, so changing it redirects every SQL statement of every instance; the
    ''' _default copy holds the same name.
    ''' </summary>
    Public Shared TBLNAME_상품가격등급 As String = "상품가격등급"
    Public Shared TBLNAME_상품가격등급_default As String = "상품가격등급"
    Public Const clsName As String = "상품가격등급"
    Public scrid As String = ""

    ''' <summary>
    ''' Width limits applied by checkField before writing; they equal the column sizes in
    ''' create가격등급: VARCHAR(64) for the name, CHAR(1) for each flag and VARCHAR(32) for the user
    ''' columns.
    ''' </summary>
    Public Const FLEN_가격등급명 As Integer = 64
    Public Const FLEN_기준항목 As Integer = 1
    Public Const FLEN_비율적용여부 As Integer = 1
    Public Const FLEN_금액적용여부 As Integer = 1
    Public Const FLEN_재고표시여부 As Integer = 1
    Public Const FLEN_매입가격표시여부 As Integer = 1
    Public Const FLEN_가격표시여부 As Integer = 1
    Public Const FLEN_가격변동표시여부 As Integer = 1
    Public Const FLEN_품목표시여부 As Integer = 1
    Public Const FLEN_사용여부 As Integer = 1
    Public Const FLEN_등록자 As Integer = 32
    Public Const FLEN_수정자 As Integer = 32

    ''------------------------------------------------------------------------------------------------------------------
    '' 상품가격
    ''------------------------------------------------------------------------------------------------------------------
    Public ID As Long
    Public 조회순서 As Integer
    ''' <summary>
    ''' 가격등급코드 is the table's primary key and the database assigns it on insert as one more than the
    ''' current maximum, while ID is the auto-increment column; write레코드 reads both back after an
    ''' insert.
    ''' </summary>
    Public 가격등급코드 As Integer
    Public 가격등급명 As String
    ''' <summary>
    ''' Stored as one character; the grid shows it through cls상품가격등급기준항목.get기준항목명칭 rather than as
    ''' the raw value.
    ''' </summary>
    Public 기준항목 As String
    ''' <summary>
    ''' Each 여부 flag is a single character and loadSpread shows it as checked only when it equals
    ''' cls사용여부.사용. The table defaults 비율적용여부, 재고표시여부, 가격표시여부, 가격변동표시여부, 품목표시여부 and 사용여부 to '1', but
    ''' 금액적용여부 and 매입가격표시여부 to '0'.
    ''' </summary>
    Public 비율적용여부 As String
    Public 금액적용여부 As String
    Public 재고표시여부 As String
    Public 매입가격표시여부 As String
    Public 가격표시여부 As String
    Public 가격변동표시여부 As String
    Public 품목표시여부 As String
    Public 사용여부 As String

    ''' <summary>
    ''' 0001-01-01 in these dates means unset: initData and read레코드 use it for empty values, and
    ''' loadSpread blanks any date in year 1.
    ''' </summary>
    Public 등록일시 As DateTime
    Public 등록자 As String
    Public 수정일시 As DateTime
    Public 수정자 As String

    ''------------------------------------------------------------------------------------------------------------------
    ''조건 항목
    ''------------------------------------------------------------------------------------------------------------------
    Public 조건_검색필드 As String = "가격등급명"
    ''' <summary>
    ''' Search word for loadSpread; it is applied only while 조건_검색필드 is "가격등급명", and an empty value
    ''' means no name filter.
    ''' </summary>
    Public 조건_검색어 As String = ""
    ''' <summary>
    ''' Defaults to the in-use value, so loadSpread lists only active grades unless this is set to
    ''' "" to list all rows.
    ''' </summary>
    Public 조건_사용여부 As String = cls사용여부.사용
    Public 조건_자료개수 As Integer = 0
    '' 결과 항목
    Public 결과_자료개수 As Integer = 0

    ''------------------------------------------------------------------------------------------------------------------
    '' 생성자
    ''------------------------------------------------------------------------------------------------------------------
    Public Sub New(Optional ByVal scr_id As String = "")
        ' Kept for g_canDoQuery, which every instance database method calls with it before
        ' touching the table.
        scrid = scr_id
        Me.initAll()
    End Sub

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 전체 초기화
    ''------------------------------------------------------------------------------------------------------------------
    Public Sub initAll()
        Call initKey()
        Call initData()
    End Sub

    ''' <summary>
    ''' Resets only the two key fields. With ID 0, write레코드 inserts a new row, while read레코드 and
    ''' delete레코드 fall back to the code argument.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .가격등급코드 = 0
        End With
    End Sub

    ''' <summary>
    ''' Resets every non-key field but leaves ID and 가격등급코드 in place, so a loaded row can be blanked
    ''' and rewritten under the same key; 사용여부 starts as in use.
    ''' </summary>
    Public Sub initData()
        With Me
            .조회순서 = 0
            .가격등급명 = ""
            .기준항목 = ""
            .비율적용여부 = ""
            .금액적용여부 = ""
            .재고표시여부 = ""
            .매입가격표시여부 = ""
            .가격표시여부 = ""
            .가격변동표시여부 = ""
            .품목표시여부 = ""
            .사용여부 = cls사용여부.사용

            .등록일시 = Date.Parse("0001-01-01")
            .등록자 = ""
            .수정일시 = Date.Parse("0001-01-01")
            .수정자 = ""
        End With
    End Sub

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 상품가격등급 테이블 생성
    ''------------------------------------------------------------------------------------------------------------------
    Public Shared Function create가격등급(ByVal scrid As String) As Boolean
        ' ret stays True unless g_canDoQuery refuses, because the Catch below discards any error
        ' from the CREATE statements, for example when the table already exists.
        Dim ret As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader
        Dim sqlstr As String
        Try
            ' On refusal the user sees a retry message and the function returns before setodbcCmd
            ' has run.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call setodbcCmd(odbcCmd, odbcDR)
            ''----------------------------------------------------------------------------------------------
            ''상품가격등급
            ''----------------------------------------------------------------------------------------------
            sqlstr = "CREATE TABLE " & TBLNAME_상품가격등급 & "("
            ' Only the ID column differs between back ends: MYSQL uses AUTO_INCREMENT, and every
            ' other 작업환경.DB종류 value gets SQL Server's IDENTITY(1,1).
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    sqlstr = sqlstr & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else '' "SQLSERVER"
                    sqlstr = sqlstr & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select

            sqlstr = sqlstr & "조회순서        INTEGER         NULL DEFAULT 0,"
            sqlstr = sqlstr & "가격등급코드    INTEGER         NOT NULL DEFAULT 0,"
            sqlstr = sqlstr & "가격등급명      VARCHAR(64)     NULL,"
            sqlstr = sqlstr & "기준항목        CHAR(1)         NULL,"
            sqlstr = sqlstr & "비율적용여부    CHAR(1)         NULL DEFAULT '1',"
            sqlstr = sqlstr & "금액적용여부    CHAR(1)         NULL DEFAULT '0',"
            sqlstr = sqlstr & "재고표시여부    CHAR(1)         NULL DEFAULT '1',"
            sqlstr = sqlstr & "매입가격표시여부    CHAR(1)     NULL DEFAULT '0',"
            sqlstr = sqlstr & "가격표시여부    CHAR(1)         NULL DEFAULT '1',"
            sqlstr = sqlstr & "가격변동표시여부 CHAR(1)        NULL DEFAULT '1',"
            sqlstr = sqlstr & "품목표시여부        CHAR(1)     NULL DEFAULT '1',"
            sqlstr = sqlstr & "사용여부        CHAR(1)         NULL DEFAULT '1',"

            sqlstr = sqlstr & "등록일시        DATETIME        NULL ,"
            sqlstr = sqlstr & "등록자          VARCHAR (32)    NULL ,"
            sqlstr = sqlstr & "수정일시        DATETIME        NULL ,"
            sqlstr = sqlstr & "수정자          VARCHAR (32)    NULL ,"
            ' The primary key is the grade code rather than ID; ID is kept unique so it can still
            ' address a single row.
            sqlstr = sqlstr & "CONSTRAINT 가격등급_PK PRIMARY KEY (가격등급코드),"
            sqlstr = sqlstr & "CONSTRAINT 가격등급_U1 UNIQUE (ID)"
            sqlstr = sqlstr & ")" & g_strCHARSET

            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

            ''인덱스 생성
            sqlstr = "CREATE INDEX 상품가격등급_IDX1 ON " & TBLNAME_상품가격등급 & " (가격등급명)"
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

            sqlstr = "CREATE INDEX 상품가격등급_IDX2 ON " & TBLNAME_상품가격등급 & " (기준항목)"
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

            sqlstr = "CREATE INDEX 상품가격등급_IDX3 ON " & TBLNAME_상품가격등급 & " (조회순서)"
            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
        End Try
        ' Reached on both paths, because the Catch neither rethrows nor returns.
        Call resetodbcCmd(odbcCmd, odbcDR)
        Return ret
    End Function

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 입력값 체크
    ''------------------------------------------------------------------------------------------------------------------
    Public Sub checkField()
        With Me
            ' Each value goes through EStr with its FLEN_ limit, so the stored widths match the
            ' columns declared in create가격등급.
            .가격등급명 = EStr(.가격등급명, FLEN_가격등급명)
            .기준항목 = EStr(.기준항목, FLEN_기준항목)
            .비율적용여부 = EStr(.비율적용여부, FLEN_비율적용여부)
            .금액적용여부 = EStr(.금액적용여부, FLEN_금액적용여부)
            .재고표시여부 = EStr(.재고표시여부, FLEN_재고표시여부)
            .매입가격표시여부 = EStr(.매입가격표시여부, FLEN_매입가격표시여부)

            .가격표시여부 = EStr(.가격표시여부, FLEN_가격표시여부)
            .가격변동표시여부 = EStr(.가격변동표시여부, FLEN_가격변동표시여부)
            .품목표시여부 = EStr(.품목표시여부, FLEN_품목표시여부)
            .사용여부 = EStr(.사용여부, FLEN_사용여부)

            .등록자 = EStr(.등록자, FLEN_등록자)
            .수정자 = EStr(.수정자, FLEN_수정자)

        End With

    End Sub

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: write 레코드
    ''------------------------------------------------------------------------------------------------------------------
    Public Function write레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
        ' ret becomes True only after the write and any commit succeed. Database failures are
        ' rethrown rather than returned, so a False return means g_canDoQuery refused.
        Dim ret As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader
        Dim sqlstr As String

        Dim blnTrans As Boolean = False
        Dim 등록작업 As Boolean = True
        Try
            ' This check runs before beginTrans, so a refusal leaves no transaction open.
            If g_canDoQuery(scrid) = False Then Exit Try

            If bUseTrans = True Then
                Call beginTrans()
                blnTrans = True
            End If

            Call setodbcCmd(odbcCmd, odbcDR)

            ' checkField runs before the SQL is built, so the values bound below are already
            ' fitted to their widths.
            Call checkField()   '' 입력값 체크
            odbcCmd.Parameters.Clear()

            ' A non-zero ID whose row exists switches the write to UPDATE. ID 0, or an ID whose
            ' row is gone, falls through to INSERT, which ignores Me.ID and gets a new ID and
            ' code.
            If Me.ID <> 0 Then
                sqlstr = "SELECT ID FROM " & TBLNAME_상품가격등급
                sqlstr = sqlstr & " WHERE ID=" & Me.ID
                odbcCmd.CommandText = sqlstr
                odbcDR = odbcCmd.ExecuteReader()
                If odbcDR.HasRows Then
                    등록작업 = False
                End If
                odbcDR.Close()
            End If

            If 등록작업 Then
                ' 등록일시 is kept on the object because the same value is embedded in the INSERT and
                ' then used to find the new row again.
                Me.등록일시 = Date.Now
                Me.등록자 = g_작업환경.작업자아이디

                sqlstr = "INSERT INTO " & TBLNAME_상품가격등급
                sqlstr = sqlstr & "(조회순서, 가격등급코드, 가격등급명"
                sqlstr = sqlstr & ", 기준항목, 비율적용여부, 금액적용여부, 재고표시여부, 매입가격표시여부, 가격표시여부"
                sqlstr = sqlstr & ", 가격변동표시여부, 품목표시여부"
                sqlstr = sqlstr & ", 사용여부"
                sqlstr = sqlstr & ", 등록일시, 등록자)"
                ' INSERT ... SELECT from the same table lets the database compute the next code.
                ' An aggregate without GROUP BY yields exactly one row, even on an empty table
                ' where MAX is NULL and the CASE gives 1. With codes 1, 2 and 5 present it gives
                ' 6.
                sqlstr = sqlstr & " (SELECT "

                sqlstr = sqlstr & " " & Me.조회순서
                sqlstr = sqlstr & ", CASE WHEN MAX(가격등급코드) IS NULL THEN 1 ELSE MAX(가격등급코드) + 1 END"
                ' The ten ? markers bind, in order, the ten values from 가격등급명 to 사용여부, and the
                ' last ? binds 등록자. ODBC parameters are positional, so the AddWithValue calls
                ' below must follow the column list exactly; their @ names play no part in
                ' matching.
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"
                sqlstr = sqlstr & ",?"

                ' The timestamp is written into the SQL text rather than bound, so the lookup
                ' after the insert compares against the identical literal.
                sqlstr = sqlstr & ", " & getStrDateFull(Me.등록일시, True)
                sqlstr = sqlstr & ",?"

                sqlstr = sqlstr & " FROM " & TBLNAME_상품가격등급
                sqlstr = sqlstr & ")"

                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@가격등급명", Me.가격등급명)
                odbcCmd.Parameters.AddWithValue("@기준항목", Me.기준항목)
                odbcCmd.Parameters.AddWithValue("@비율적용여부", Me.비율적용여부)
                odbcCmd.Parameters.AddWithValue("@금액적용여부", Me.금액적용여부)
                odbcCmd.Parameters.AddWithValue("@재고표시여부", Me.재고표시여부)
                odbcCmd.Parameters.AddWithValue("@매입가격표시여부", Me.매입가격표시여부)
                odbcCmd.Parameters.AddWithValue("@가격표시여부", Me.가격표시여부)
                odbcCmd.Parameters.AddWithValue("@가격변동표시여부", Me.가격변동표시여부)
                odbcCmd.Parameters.AddWithValue("@품목표시여부", Me.품목표시여부)
                odbcCmd.Parameters.AddWithValue("@사용여부", Me.사용여부)
                odbcCmd.Parameters.AddWithValue("@등록자", Me.등록자)

                odbcCmd.CommandText = sqlstr
                odbcCmd.ExecuteNonQuery()

                ''recno 가져오기: 항목값이 없으므로
                sqlstr = "SELECT ID, 가격등급코드 FROM " & TBLNAME_상품가격등급
                sqlstr = sqlstr & " WHERE 조회순서=" & Me.조회순서
                sqlstr = sqlstr & " AND 가격등급명=?"
                sqlstr = sqlstr & " AND 등록일시=" & getStrDateFull(Me.등록일시, True)
                sqlstr = sqlstr & " AND 등록자=?"

                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@가격등급명", Me.가격등급명)
                odbcCmd.Parameters.AddWithValue("@등록자", Me.등록자)

                odbcCmd.CommandText = sqlstr
                odbcDR = odbcCmd.ExecuteReader()
                odbcCmd.Parameters.Clear()
                ' If nothing matches, ID and 가격등급코드 keep their earlier values and the method still
                ' succeeds; if several rows match, only the first one read is used.
                If odbcDR.HasRows Then
                    odbcDR.Read()
                    ID = checknull(odbcDR("ID"), "L")
                    가격등급코드 = checknull(odbcDR("가격등급코드"), "N")
                End If
                odbcDR.Close()

            Else
                ' Only the 수정 pair is stamped here; 등록일시 and 등록자 are absent from the SET list, so
                ' the original registration survives an update.
                Me.수정일시 = Date.Now
                Me.수정자 = g_작업환경.작업자아이디

                sqlstr = "UPDATE " & TBLNAME_상품가격등급
                sqlstr = sqlstr & " SET "
                sqlstr = sqlstr & "  조회순서=" & Me.조회순서
                sqlstr = sqlstr & ", 가격등급명=?"
                sqlstr = sqlstr & ", 기준항목=?"
                sqlstr = sqlstr & ", 비율적용여부=?"
                sqlstr = sqlstr & ", 금액적용여부=?"
                sqlstr = sqlstr & ", 재고표시여부=?"
                sqlstr = sqlstr & ", 매입가격표시여부=?"
                sqlstr = sqlstr & ", 가격표시여부=?"
                sqlstr = sqlstr & ", 가격변동표시여부=?"
                sqlstr = sqlstr & ", 품목표시여부=?"
                sqlstr = sqlstr & ", 사용여부=?"

                sqlstr = sqlstr & ", " & "수정일시=" & getStrDateFull(Me.수정일시, True)
                sqlstr = sqlstr & ", " & "수정자=?"
                ' The row is addressed by ID only and 가격등급코드 is not in SET, so an update never
                ' changes a grade's code.
                sqlstr = sqlstr & " WHERE ID=" & Me.ID

                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@가격등급명", Me.가격등급명)
                odbcCmd.Parameters.AddWithValue("@기준항목", Me.기준항목)
                odbcCmd.Parameters.AddWithValue("@비율적용여부", Me.비율적용여부)
                odbcCmd.Parameters.AddWithValue("@금액적용여부", Me.금액적용여부)
                odbcCmd.Parameters.AddWithValue("@재고표시여부", Me.재고표시여부)
                odbcCmd.Parameters.AddWithValue("@매입가격표시여부", Me.매입가격표시여부)
                odbcCmd.Parameters.AddWithValue("@가격표시여부", Me.가격표시여부)
                odbcCmd.Parameters.AddWithValue("@가격변동표시여부", Me.가격변동표시여부)
                odbcCmd.Parameters.AddWithValue("@품목표시여부", Me.품목표시여부)
                odbcCmd.Parameters.AddWithValue("@사용여부", Me.사용여부)
                odbcCmd.Parameters.AddWithValue("@수정자", Me.수정자)

                odbcCmd.CommandText = sqlstr
                odbcCmd.ExecuteNonQuery()
                odbcCmd.Parameters.Clear()
            End If

            ' Clearing blnTrans after the commit keeps the rollback after End Try from running.
            If blnTrans Then
                Call commitTrans()
                blnTrans = False
            End If
            ret = True
        Catch ex As Exception
            ' The command is returned and the transaction rolled back before the error is rethrown
            ' as a new Exception whose message is the full text of the original.
            Call resetodbcCmd(odbcCmd, odbcDR)
            If blnTrans Then
                Call rollbackTrans()
                blnTrans = False
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        If blnTrans Then
            Call rollbackTrans()
            blnTrans = False
        End If
        Return ret
    End Function


    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 해당 코드 레코드 존재 여부 확인
    ''------------------------------------------------------------------------------------------------------------------
    Public Function exist레코드(ByVal n가격등급코드 As Integer) As Boolean
        ' True when at least one row has the given code; the object's own fields are neither read
        ' nor changed.
        Dim ret As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader
        Dim sqlstr As String

        Dim bTrans As Boolean = False   '' 자신이 Transaction 시작한 경우 True
        Try
            If g_canDoQuery(scrid) = False Then Exit Try

            Call setodbcCmd(odbcCmd, odbcDR)

            ' Looks up by the code argument only; Me.ID plays no part here.
            sqlstr = "SELECT 가격등급코드 FROM " & TBLNAME_상품가격등급
            sqlstr = sqlstr & " WHERE 가격등급코드=" & n가격등급코드
            odbcCmd.CommandText = sqlstr
            odbcDR = odbcCmd.ExecuteReader()
            If odbcDR.HasRows Then
                ret = True
            End If
            odbcDR.Close()

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcDR)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return ret
    End Function

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 테이블 존재 여부 확인
    ''------------------------------------------------------------------------------------------------------------------
    Public Function exist테이블() As Boolean
        ' Returns True whenever the probe query runs without error, whether or not a row with code
        ' 1 exists; any failure, including a missing table, is caught and gives False.
        Dim ret As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        Dim sqlstr As String
        Dim blnTrans As Boolean = False
        Try
            If g_canDoQuery(scrid) = False Then Exit Try

            Call setodbcCmd(odbcCmd, odbcDR)

            sqlstr = "SELECT 가격등급코드 FROM " & TBLNAME_상품가격등급
            ' Code 1 only keeps the probe small; the result rows are never read.
            sqlstr = sqlstr & " WHERE 가격등급코드=1"
            odbcCmd.CommandText = sqlstr
            odbcDR = odbcCmd.ExecuteReader()
            odbcDR.Close()
            ret = True
        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcDR)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return ret
    End Function

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 해당 코드 레코드 삭제함
    ''------------------------------------------------------------------------------------------------------------------
    Public Function delete레코드(Optional ByVal n가격등급코드 As Integer = 0, Optional ByVal bUseTrans As Boolean = True) As Boolean
        ' A False return means nothing was deleted because the gate refused or both keys were 0;
        ' database errors are rethrown.
        Dim ret As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        Dim sqlstr As String
        Dim blnTrans As Boolean = False
        Try
            If g_canDoQuery(scrid) = False Then Exit Try

            If bUseTrans = True Then
                Call beginTrans()
                blnTrans = True
            End If

            Call setodbcCmd(odbcCmd, odbcDR)

            ' This check comes after beginTrans, so leaving here with both keys at 0 leaves the
            ' new transaction to the rollback after End Try.
            If Me.ID = 0 And n가격등급코드 = 0 Then Exit Try

            sqlstr = "DELETE FROM " & TBLNAME_상품가격등급

            ' A non-zero ID wins over the argument, so n가격등급코드 is ignored whenever the object
            ' still holds a loaded row.
            If Me.ID <> 0 Then
                sqlstr = sqlstr & " WHERE ID=" & Me.ID
            Else
                sqlstr = sqlstr & " WHERE 가격등급코드=" & n가격등급코드
            End If

            odbcCmd.CommandText = sqlstr
            odbcCmd.ExecuteNonQuery()

            If blnTrans Then
                Call commitTrans()
                blnTrans = False
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            If blnTrans Then Call rollbackTrans() : blnTrans = False

            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        ' This rollback ends the transaction when the method left early because both keys were 0.
        If blnTrans Then Call rollbackTrans() : blnTrans = False
        Return ret
    End Function

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 해당 코드 레코드 읽기
    ''------------------------------------------------------------------------------------------------------------------
    Public Function read레코드(Optional ByVal n가격등급코드 As Integer = 0) As Boolean
        ' ret is True whenever the query ran, even if no row matched; in that case the fields keep
        ' their current values, so only the loaded fields show whether a row was found.
        Dim ret As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader
        Dim sqlstr As String

        Dim tempStr As String
        Try
            If g_canDoQuery(scrid) = False Then Exit Try

            Call setodbcCmd(odbcCmd, odbcDR)

            sqlstr = "SELECT * FROM " & TBLNAME_상품가격등급
            ' With ID 0 and no argument the query looks for code 0, which write레코드 never assigns
            ' because its codes start at 1.
            If Me.ID <> 0 Then
                sqlstr = sqlstr & " WHERE ID=" & Me.ID
            Else
                sqlstr = sqlstr & " WHERE 가격등급코드=" & n가격등급코드
            End If
            odbcCmd.CommandText = sqlstr
            odbcDR = odbcCmd.ExecuteReader()
            If odbcDR.HasRows = True Then
                odbcDR.Read()
                With Me
                    '' 키 정보
                    .ID = checknull(odbcDR("ID"), "L")

                    .조회순서 = checknull(odbcDR("조회순서"), "N")
                    .가격등급코드 = checknull(odbcDR("가격등급코드"), "N")
                    .가격등급명 = checknull(odbcDR("가격등급명"), "S")
                    .기준항목 = checknull(odbcDR("기준항목"), "S")
                    .비율적용여부 = checknull(odbcDR("비율적용여부"), "S")
                    .금액적용여부 = checknull(odbcDR("금액적용여부"), "S")
                    .재고표시여부 = checknull(odbcDR("재고표시여부"), "S")
                    .매입가격표시여부 = checknull(odbcDR("매입가격표시여부"), "S")
                    .가격표시여부 = checknull(odbcDR("가격표시여부"), "S")
                    .가격변동표시여부 = checknull(odbcDR("가격변동표시여부"), "S")
                    .품목표시여부 = checknull(odbcDR("품목표시여부"), "S")

                    .사용여부 = checknull(odbcDR("사용여부"), "S")

                    ' DATETIME columns are read as text and parsed; NULL or empty becomes
                    ' 0001-01-01, the same unset date that initData uses.
                    tempStr = checknull(odbcDR("등록일시"), "S")
                    If tempStr = "" Then tempStr = "0001-01-01"
                    .등록일시 = Date.Parse(tempStr)
                    .등록자 = checknull(odbcDR("등록자"), "S")

                    tempStr = checknull(odbcDR("수정일시"), "S")
                    If tempStr = "" Then tempStr = "0001-01-01"
                    .수정일시 = Date.Parse(tempStr)
                    .수정자 = checknull(odbcDR("수정자"), "S")
                End With

            End If
            odbcDR.Close()
            ret = True
        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcDR)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)
        Return ret
    End Function

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: 콤보박스에 검색 조건 값 설정
    ''------------------------------------------------------------------------------------------------------------------
    Public Shared Function load목록(ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        ' Appends to the combo without clearing it, one item per in-use grade in 조회순서 order. It
        ' returns False only when the gate refuses and rethrows errors.
        Dim ret As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader

        Dim sqlstr As String
        Dim addStr As String
        Try
            ' As a shared method it has no scrid, so it passes its own name to the gate instead.
            If g_canDoQuery("cls상품가격등급.load목록()") = False Then Exit Try

            Call setodbcCmd(odbcCmd, odbcDR)

            sqlstr = "SELECT 가격등급코드, 가격등급명 FROM " & TBLNAME_상품가격등급
            sqlstr = sqlstr & " WHERE "

            sqlstr = sqlstr & " 사용여부='" & cls사용여부.사용 & "'"
            sqlstr = sqlstr & " ORDER BY 조회순서"

            odbcCmd.CommandText = sqlstr
            odbcDR = odbcCmd.ExecuteReader()
            Do While (odbcDR.Read())
                addStr = checknull(odbcDR("가격등급명"), "S")
                ' Each item is the name, "=", then the code, so a grade named X with code 3
                ' becomes "X=3" and the code travels with the displayed text.
                addStr = addStr & "=" & checknull(odbcDR("가격등급코드"), "S")
                Call cb.Items.Add(addStr)
            Loop
            odbcDR.Close()

            ret = True
        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcDR)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)

        Return ret
    End Function

    ''------------------------------------------------------------------------------------------------------------------
    '' 서브루틴: Spread에 값 설정
    ''------------------------------------------------------------------------------------------------------------------
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        ' The grid and 결과_자료개수 are cleared first, so even a refused gate leaves an empty grid and
        ' a zero count. Each result row then becomes one grid row with one column per COL_LIST
        ' entry.
        Dim ret As Boolean = False
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDR As Odbc.OdbcDataReader
        Dim odbcDA As New Odbc.OdbcDataAdapter
        Dim rowData As DataRow
        Dim resultTable As New DataTable

        Dim sqlstr As String
        Dim addStr As String
        Dim 조건절 As String
        Dim n_col As Integer
        Dim tempDate As DateTime

        Dim i As Integer
        Dim nCnt As Integer
        Dim row As Integer
        Try
            ''결과값 초기화
            결과_자료개수 = 0

            spread.ActiveSheet.RowCount = 0

            If g_canDoQuery(scrid) = False Then Exit Try

            Call setodbcCmd(odbcCmd, odbcDR)
            ' Parameters are added while the WHERE clause is built, in the same order as its ?
            ' markers, because ODBC binds by position.
            odbcCmd.Parameters.Clear()

            ''-----------------------------------------------------------------------------------------
            '' SELECT 
            ''-----------------------------------------------------------------------------------------

            조건절 = ""
            ' The search word gets a leading % only, so LIKE matches names that end with it: the
            ' word "A" matches "XA" but not "AX".
            If 조건_검색어 <> "" Then
                If 조건절 <> "" Then 조건절 = 조건절 & " AND "
                If 조건_검색필드 = "가격등급명" Then
                    조건절 = 조건절 & "   A.가격등급명 like ?"
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & 조건_검색어)
                End If
            End If

            ' With both conditions the clause reads "A.가격등급명 like ? AND A.사용여부=?"; with neither,
            ' no WHERE is added and every row is listed.
            If 조건_사용여부 <> "" Then
                If 조건절 <> "" Then 조건절 = 조건절 & " AND "
                조건절 = 조건절 & " A.사용여부=?"
                odbcCmd.Parameters.AddWithValue("@사용여부", 조건_사용여부)
            End If

            sqlstr = "SELECT A.* FROM " & TBLNAME_상품가격등급 & " A"
            If 조건절 <> "" Then sqlstr = sqlstr & " WHERE " & 조건절
            sqlstr = sqlstr & " ORDER BY A.조회순서"

            odbcCmd.CommandText = sqlstr

            odbcDA.SelectCommand = odbcCmd

            resultTable.Clear()
            ' The adapter runs the command and loads all matching rows into resultTable before any
            ' grid cell is written.
            odbcDA.Fill(resultTable)

            Dim s컬럼타입 As String
            s컬럼타입 = ""
            nCnt = resultTable.Rows.Count
            결과_자료개수 = nCnt
            row = 0
            For i = 0 To nCnt - 1
                rowData = resultTable.Rows(i)

                With spread.ActiveSheet
                    ' RowCount was set to 0 above, so every result row is added here one at a
                    ' time.
                    If row >= .RowCount Then
                        '' 행이 없으면 행 추가
                        .AddRows(row, 1)
                    End If
                End With

                ' 0 To 15 covers every COL_LIST value up to ID. strFieldList(n_col) names the
                ' table column behind each grid column, so the enum and the array must stay in the
                ' same order.
                For n_col = 0 To 15
                    addStr = ""
                    s컬럼타입 = "C"
                    Select Case n_col
                        Case COL_LIST.기준항목
                            addStr = cls상품가격등급기준항목.get기준항목명칭(checknull(rowData.Item(strFieldList(n_col)), "S"))

                        ' Flag columns become the text "True" when equal to cls사용여부.사용 and "False"
                        ' otherwise, empty values included, and are marked as type "B".
                        Case COL_LIST.사용여부, _
                            COL_LIST.비율적용여부, COL_LIST.금액적용여부, COL_LIST.재고표시여부, _
                            COL_LIST.매입가격표시여부, COL_LIST.가격표시여부, COL_LIST.가격변동표시여부, COL_LIST.품목표시여부
                            addStr = checknull(rowData.Item(strFieldList(n_col)), "S")
                            s컬럼타입 = "B"
                            If addStr = cls사용여부.사용 Then
                                addStr = "True"
                            Else
                                addStr = "False"
                            End If
                        ' Year-1 dates are the unset sentinel and are shown blank; other dates are
                        ' reformatted with getStrDateFull.
                        Case COL_LIST.등록일시, COL_LIST.수정일시
                            addStr = checknull(rowData.Item(strFieldList(n_col)), "S")
                            If addStr <> "" Then
                                tempDate = Date.Parse(addStr)
                                If tempDate.Year = 1 Then
                                    addStr = ""     ''0001년1월1일 등은 제거
                                Else
                                    addStr = getStrDateFull(tempDate, True)
                                End If
                            End If
                        Case Else
                            ' The guard skips any grid column whose strFieldList entry is empty.
                            If strFieldList(n_col) <> "" Then
                                addStr = checknull(rowData.Item(strFieldList(n_col)), "S")
                            End If
                    End Select
                    With spread.ActiveSheet
                        ' Type "B" columns go in through SetFormula and all others through
                        ' SetValue, so "True" and "False" are set as formulas rather than literal
                        ' text.
                        Select Case s컬럼타입
                            Case "B"
                                .SetFormula(row, n_col, addStr)
                            Case Else
                                .SetValue(row, n_col, addStr)
                        End Select
                    End With

                Next
                row = row + 1
            Next

            ' 결과_자료개수 keeps the row count after the table is cleared.
            resultTable.Clear()

            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(odbcCmd, odbcDR)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcDR)

        Return ret
    End Function
#Region "spread 사용시 - 열이름 정의"

    ''' <summary>
    ''' Grid column positions used by loadSpread; each value also indexes strFieldList.
    ''' </summary>
    Enum COL_LIST
        사용여부 = 0
        가격등급코드 = 1
        가격등급명 = 2
        기준항목 = 3
        비율적용여부 = 4
        금액적용여부 = 5
        재고표시여부 = 6
        매입가격표시여부 = 7
        가격표시여부 = 8
        가격변동표시여부 = 9
        품목표시여부 = 10
        등록일시 = 11
        등록자 = 12
        수정일시 = 13
        수정자 = 14
        ID = 15
        ''' <summary>
        ''' COUNT must stay last and equal to the number of columns, because strFieldList is
        ''' declared with COL_LIST.COUNT - 1 as its upper bound.
        ''' </summary>
        COUNT = 16
    End Enum
    ''' <summary>
    ''' Table column name for each grid column, indexed by COL_LIST, so entry 3, "기준항목", feeds grid
    ''' column 3. Adding a column means adding an enum value and an entry here at the same position,
    ''' and widening the 0 To 15 loop in loadSpread.
    ''' </summary>
    Public strFieldList() As String = New String(COL_LIST.COUNT - 1) {"사용여부", "가격등급코드", "가격등급명", "기준항목", _
                                                                        "비율적용여부", "금액적용여부", "재고표시여부", _
                                                                        "매입가격표시여부", "가격표시여부", "가격변동표시여부", "품목표시여부", _
                                                                        "등록일시", "등록자", "수정일시", "수정자", "ID"}
#End Region

End Class
