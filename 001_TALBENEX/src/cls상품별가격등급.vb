''' <summary>
''' Holds one row of the 상품별가격등급 table and the database code for it: one row is one price grade
''' assigned to one product, keyed by the pair (상품코드, 가격등급코드), with an auto-numbered ID that is also
''' unique. The public fields act as the record buffer. read레코드 fills them, and write레코드 and the
''' update methods send them back, where an ID of 0 means the object is not yet stored. The 조건_
''' fields steer the loaders, which fill an UltraTree with the category hierarchy or a FarPoint
''' sheet with grade or product rows, and report their row count in 결과_자료개수. Each database method
''' first passes scrid to g_canDoQuery and returns without querying if it refuses. Each one works
''' through a command from setodbcCmd, releases it with resetodbcCmd, and on error rolls back any
''' transaction it opened and rethrows the error text as a new Exception.
''' </summary>
Public Class cls상품별가격등급
    Public Const clsName As String = "상품별가격등급"
    ''' <summary>
    ''' Screen id given to the constructor; every database method passes it to g_canDoQuery before
    ''' running any SQL.
    ''' </summary>
    Public scrid As String = ""

    '**************************************************************
    '       TABLE FIELD
    '**************************************************************
    Public ID As Long

    ''' <summary>
    ''' With 가격등급코드 this forms the table's primary key, so two rows can never share the same product
    ''' and grade pair; ID is the separate auto-numbered unique key that the write, delete, read and
    ''' update methods prefer when it is non-zero.
    ''' </summary>
    Public 상품코드 As String
    Public 상품명 As String
    Public 가격등급코드 As Int32
    Public 가격등급명 As String

    ''' <summary>
    ''' Stored as a one-character column; loadSpread turns the stored code into a display name with
    ''' cls상품가격등급기준항목.get기준항목명칭 rather than showing the code itself.
    ''' </summary>
    Public 기준항목 As String
    Public 비율 As Double
    Public 금액 As Double

    ''' <summary>
    ''' The yes/no flags are one-character strings; loadSpread shows a flag as a checked box only
    ''' when it is exactly "1", and any other value, including empty, shows as unchecked.
    ''' </summary>
    Public 재고표시여부 As String
    Public 매입가격표시여부 As String
    Public 가격표시여부 As String
    Public 가격변동표시여부 As String
    Public 품목표시여부 As String
    Public 사용여부 As String

    ''' <summary>
    ''' An unset date holds 0001-01-01 (see initData and read레코드), and loadSpread shows any year-1
    ''' date as an empty cell.
    ''' </summary>
    Public 등록일시 As DateTime
    Public 등록자 As String
    Public 수정일시 As DateTime
    Public 수정자 As String

    '단순조회용조건들
    Public 조건_검색필드 As String = "상품명"
    ''' <summary>
    ''' loadSpread always filters on 조건_상품코드, so it must be set before that call; 조건_검색어 is only
    ''' used by loadTree상품분류 as a LIKE filter on the category name.
    ''' </summary>
    Public 조건_상품코드 As String = ""
    Public 조건_검색어 As String = ""
    ''' <summary>
    ''' loadSpread adds the 사용여부 filter only when this is non-empty, so setting it to "" lists used
    ''' and unused grades together.
    ''' </summary>
    Public 조건_사용여부 As String = cls사용여부.사용
    Public 조건_자료개수 As Int32 = 0
    ''' <summary>
    ''' When 조건_전품목 is True, loadSpread상품 ignores 조건_재고유무 and 조건_품목표시 and skips the stock join
    ''' entirely; they only take effect once 조건_전품목 is False.
    ''' </summary>
    Public 조건_전품목 As Boolean = True
    Public 조건_재고유무 As Boolean = False
    Public 조건_품목표시 As Boolean = False

    ''' <summary>
    ''' Set by loadTree상품분류 to the number of rows read and by loadSpread to the number of grade
    ''' rows; loadSpread상품 does not change it.
    ''' </summary>
    Public 결과_자료개수 As Int32 = 0

    '**************************************************************
    '       필드 길이 상수
    '**************************************************************
    Public Const FLEN_상품코드 As Int32 = 32
    ''' <summary>
    ''' The FLEN_ widths match the column sizes in create상품별가격등급 (32 for the code and user columns,
    ''' 1 for each flag) and are what checkField passes to EStr, so change both together.
    ''' </summary>
    Public Const FLEN_기준항목 As Int32 = 1
    '재고표시여부
    Public Const FLEN_재고표시여부 As Int32 = 1
    '매입가격표시여부
    Public Const FLEN_매입가격표시여부 As Int32 = 1
    '가격표시여부
    Public Const FLEN_가격표시여부 As Int32 = 1
    '가격변동표시여부
    Public Const FLEN_가격변동표시여부 As Int32 = 1
    '품목표시여부
    Public Const FLEN_품목표시여부 As Int32 = 1
    '사용여부
    Public Const FLEN_사용여부 As Int32 = 1
    Public Const FLEN_등록자 As Int32 = 32
    Public Const FLEN_수정자 As Int32 = 32

    '**************************************************************
    '       테이블 유틸리티
    '**************************************************************
    Public Shared TBLNAME_상품별가격등급 As String = "상품별가격등급"
    ''' <summary>
    ''' Shared and writable, so a change to TBLNAME_상품별가격등급 redirects every query of every instance
    ''' at once; the _default copy keeps the initial name alongside it.
    ''' </summary>
    Public Shared TBLNAME_상품별가격등급_default As String = "상품별가격등급"


    ''' <summary>
    ''' Column j of the sheet filled by loadSpread reads the field strFieldList(j), so this array
    ''' must list names in exactly the same order as the COL_LIST enum, and every name must exist in
    ''' the A.* plus B.가격등급명 result.
    ''' </summary>
    Public strFieldList As String() = New String() {"사용여부", "가격등급코드", "가격등급명", "기준항목", "비율", "금액" _
                                                    , "품목표시여부", "재고표시여부", "매입가격표시여부", "가격표시여부", "가격변동표시여부" _
                                                    , "등록일시", "등록자", "수정일시", "수정자", "ID"}

    ''' <summary>
    ''' Enum values double as sheet column indexes for loadSpread; COUNT must stay last because
    ''' loadSpread loops j from 0 to COUNT - 1, which is 16 columns here.
    ''' </summary>
    Enum COL_LIST
        사용여부
        가격등급코드
        가격등급명
        기준항목
        비율
        금액
        품목표시여부
        재고표시여부
        매입가격표시여부
        가격표시여부
        가격변동표시여부
        등록일시
        등록자
        수정일시
        수정자
        ID
        COUNT
    End Enum
    ''' <summary>
    ''' These names are the column aliases produced by loadSpread상품's SELECT; index j here must
    ''' match COL_LIST2 so each sheet column reads the matching alias, and 설정 is computed rather
    ''' than read.
    ''' </summary>
    Public strFieldList2 As String() = New String() {"설정", "제조사", "모델명", "품명", "규격", "단위", "상세설명", "상품코드"}
    ''' <summary>
    ''' COUNT stays last and sets the loop bound in loadSpread상품, giving 8 columns.
    ''' </summary>
    Enum COL_LIST2
        설정
        제조사
        모델명
        품명
        규격
        단위
        상세설명
        상품코드
        COUNT
    End Enum

    ''' <summary>
    ''' Stores the screen id before clearing the fields, so a new object starts with ID 0 and is
    ''' treated as a new row by write레코드.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub

    '**************************************************************
    '       제어 정보
    '**************************************************************

    Public Sub initAll()
        initKey()
        initData()
    End Sub
    '**************************************************************
    '       키필드들 init
    '**************************************************************
    Public Sub initKey()
        ' Zero ID is the marker the rest of the class relies on: write레코드 inserts, delete레코드 and
        ' read레코드 fall back to the code pair, and the update methods do nothing.
        Me.ID = 0
        Me.상품코드 = ""
        Me.가격등급코드 = 0
    End Sub

    '**************************************************************
    '       데이타필드들 init
    '**************************************************************
    Public Sub initData()
        Me.상품명 = ""
        Me.가격등급명 = ""
        Me.기준항목 = ""
        Me.재고표시여부 = ""
        Me.매입가격표시여부 = ""
        Me.가격표시여부 = ""
        Me.가격변동표시여부 = ""
        Me.품목표시여부 = ""
        ' Defaults to the same constant as 조건_사용여부, so a fresh record matches the default filter
        ' used by loadSpread.
        Me.사용여부 = cls사용여부.사용
        ' 0001-01-01 is the "no date" value; read레코드 produces the same value for null dates and
        ' loadSpread hides it.
        Me.등록일시 = DateTime.Parse("0001-01-01")
        Me.등록자 = ""
        Me.수정일시 = DateTime.Parse("0001-01-01")
        Me.수정자 = ""
    End Sub

    '**************************************************************
    '       쿼리 파라미터 추가
    '**************************************************************
    Private Shared Sub addParam(ByVal cmd As Odbc.OdbcCommand, ByVal strValue As String)
        ' ODBC binds "?" markers by position, not by name, so the generated names p0, p1, … only
        ' need to be unique and the order of addParam calls must follow the order of "?" in the
        ' SQL text; Nothing is sent as an empty string.
        cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, If(strValue, ""))
    End Sub

    '**************************************************************
    '       테이블 생성 함수
    '**************************************************************
    Public Shared Function create상품별가격등급(ByVal scrid As String) As Boolean
        Dim bRet As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader

        Try
            ' A refused gate shows a message and returns False before any command is set up, so
            ' resetodbcCmd is not reached on that path.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If


            setodbcCmd(cmd, rs)
            Dim strQuery As String = "CREATE TABLE " & TBLNAME_상품별가격등급 & "("
            ' MYSQL gets AUTO_INCREMENT and every other DB종류 value gets the IDENTITY(1,1) syntax;
            ' either way the database assigns ID, and write레코드 later reads it back.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strQuery = strQuery & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strQuery = strQuery & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select
            ' Column widths here must agree with the FLEN_ constants that checkField applies.
            strQuery = strQuery & "상품코드    VARCHAR(32)     NOT NULL,"
            strQuery = strQuery & "가격등급코드    INTEGER         NOT NULL DEFAULT 0,"
            strQuery = strQuery & "기준항목        CHAR(1)         NULL DEFAULT '1',"
            ' g_strFloat supplies the type text for both numeric columns, so 비율 and 금액 share
            ' whatever float type the environment defines.
            strQuery = strQuery & "비율            " & g_strFloat
            strQuery = strQuery & "금액            " & g_strFloat
            strQuery = strQuery & "재고표시여부    CHAR(1)         NULL DEFAULT '1',"
            strQuery = strQuery & "매입가격표시여부    CHAR(1)     NULL DEFAULT '0',"
            strQuery = strQuery & "가격표시여부    CHAR(1)         NULL DEFAULT '1',"
            strQuery = strQuery & "가격변동표시여부 CHAR(1)        NULL DEFAULT '1',"
            strQuery = strQuery & "품목표시여부        CHAR(1)         NULL DEFAULT '1',"
            strQuery = strQuery & "사용여부        CHAR(1)         NULL DEFAULT '1',"
            strQuery = strQuery & "등록일시        DATETIME        NULL ,"
            strQuery = strQuery & "등록자          VARCHAR (32)    NULL ,"
            strQuery = strQuery & "수정일시        DATETIME        NULL ,"
            strQuery = strQuery & "수정자          VARCHAR (32)    NULL ,"
            ' The composite key is why write레코드 or append가격등급 fails with a database error when a
            ' product already has the given grade; ID is only declared UNIQUE.
            strQuery = strQuery & "CONSTRAINT 상품별가격등급_PK PRIMARY KEY (상품코드, 가격등급코드),"
            strQuery = strQuery & "CONSTRAINT 상품별가격등급_U1 UNIQUE (ID)"
            strQuery = strQuery & ")" & g_strCHARSET

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()

        Catch Ex As Exception
        End Try

        resetodbcCmd(cmd, rs)

        Return bRet
    End Function

    '**************************************************************
    '       validity check
    '**************************************************************
    Public Sub checkField()
        ' Runs each string field through EStr with its FLEN_ width before write레코드 builds its SQL;
        ' the numeric, date and key-number fields are not touched.
        Me.상품코드 = EStr(Me.상품코드, FLEN_상품코드)
        Me.기준항목 = EStr(Me.기준항목, FLEN_기준항목)
        Me.재고표시여부 = EStr(Me.재고표시여부, FLEN_재고표시여부)
        Me.매입가격표시여부 = EStr(Me.매입가격표시여부, FLEN_매입가격표시여부)
        Me.가격표시여부 = EStr(Me.가격표시여부, FLEN_가격표시여부)
        Me.가격변동표시여부 = EStr(Me.가격변동표시여부, FLEN_가격변동표시여부)
        Me.품목표시여부 = EStr(Me.품목표시여부, FLEN_품목표시여부)
        Me.사용여부 = EStr(Me.사용여부, FLEN_사용여부)
        Me.등록자 = EStr(Me.등록자, FLEN_등록자)
        Me.수정자 = EStr(Me.수정자, FLEN_수정자)
    End Sub

    '**************************************************************
    '       레코드 하나 입력
    '**************************************************************
    Public Function write레코드(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim bExist As Boolean = True

        Dim bTransStarted As Boolean = False

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            ' The command is prepared before checkField, and both happen inside the transaction,
            ' so a failure in either is rolled back by the Catch.
            setodbcCmd(cmd, rs)
            checkField()

            ' bExist starts True, meaning "insert"; it becomes False, meaning "update", only when
            ' a non-zero ID finds its row. For example, ID 0 inserts; ID 15 with a row 15 present
            ' updates row 15; ID 15 with no such row inserts a new row and replaces Me.ID with the
            ' new ID.
            If Me.ID <> 0 Then
                strQuery = "SELECT ID FROM " & TBLNAME_상품별가격등급
                strQuery = strQuery & " WHERE ID=" & Me.ID
                cmd.CommandText = strQuery
                rs = cmd.ExecuteReader()
                If rs.HasRows Then
                    bExist = False
                End If
                rs.Close()
            End If

            If bExist = True Then
                ' Both audit values are set on the object itself before the SQL is built, so after
                ' an insert the caller can read them; 등록일시 is also reused to find the inserted row
                ' again.
                Me.등록일시 = DateTime.Now
                Me.등록자 = g_작업환경.작업자아이디

                strQuery = "INSERT INTO " & TBLNAME_상품별가격등급
                strQuery = strQuery & "(상품코드, 가격등급코드"
                strQuery = strQuery & ", 기준항목, 비율, 금액"
                strQuery = strQuery & ", 재고표시여부, 매입가격표시여부, 가격표시여부"
                strQuery = strQuery & ", 가격변동표시여부, 품목표시여부"
                strQuery = strQuery & ", 사용여부"
                strQuery = strQuery & ", 등록일시, 등록자)"

                strQuery = strQuery & " VALUES ("
                ' The product code and every string field go in as "?" parameters, while 가격등급코드,
                ' 비율 and 금액 are written into the SQL text as numbers and the date as text from
                ' getStrDateFull.
                strQuery = strQuery & " ?"
                strQuery = strQuery & "," & 가격등급코드
                strQuery = strQuery & ",?"
                strQuery = strQuery & "," & 비율
                strQuery = strQuery & "," & 금액
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ",?"
                strQuery = strQuery & ", " & cls공통.getStrDateFull(등록일시, True)
                strQuery = strQuery & ",?"
                strQuery = strQuery & ")"

                ' The nine addParam calls follow the nine "?" markers in order: 상품코드, 기준항목, the
                ' five flags in column order, 사용여부, and finally 등록자.
                cmd.Parameters.Clear()
                addParam(cmd, 상품코드)
                addParam(cmd, 기준항목)
                addParam(cmd, 재고표시여부)
                addParam(cmd, 매입가격표시여부)
                addParam(cmd, 가격표시여부)
                addParam(cmd, 가격변동표시여부)
                addParam(cmd, 품목표시여부)
                addParam(cmd, 사용여부)
                addParam(cmd, 등록자)
                cmd.CommandText = strQuery
                cmd.ExecuteNonQuery()
                ' Parameters are cleared after each statement because the same command object is
                ' reused and addParam numbers new names from the current count.
                cmd.Parameters.Clear()

                '추가한 ID값을 회신
                strQuery = "SELECT ID, 가격등급코드 FROM " & TBLNAME_상품별가격등급
                ' The new ID is found by matching the key pair plus the exact 등록일시 and 등록자 just
                ' written, since the key pair alone would also find the row because of the primary
                ' key; if nothing matches, Me.ID keeps its old value.
                strQuery = strQuery & " WHERE 상품코드=?"
                strQuery = strQuery & " AND 가격등급코드=" & 가격등급코드
                strQuery = strQuery & " AND 등록일시=" & cls공통.getStrDateFull(등록일시, True)
                strQuery = strQuery & " AND 등록자=?"
                addParam(cmd, 상품코드)
                addParam(cmd, 등록자)
                cmd.CommandText = strQuery
                rs = cmd.ExecuteReader()
                If rs.HasRows Then
                    rs.Read()
                    ' checknull with "L" converts the column to the Long ID; after this Me.ID
                    ' points at the stored row, so a second write레코드 on the same object updates
                    ' instead of inserting again.
                    Me.ID = cls공통.checknull(rs.Item("ID"), "L")
                End If
                rs.Close()
                cmd.Parameters.Clear()
            Else
                ' Only the 수정 audit fields are stamped on update; the 등록 fields in the row keep
                ' their original values because the UPDATE does not list them.
                Me.수정일시 = DateTime.Now
                Me.수정자 = g_작업환경.작업자아이디

                strQuery = "UPDATE " & TBLNAME_상품별가격등급
                strQuery = strQuery & " SET "
                ' The key pair itself is rewritten from the fields, so an update can move a row to
                ' another product or grade; if that pair already exists on another row the primary
                ' key rejects the update.
                strQuery = strQuery & "  상품코드=?"
                strQuery = strQuery & ", 가격등급코드=" & 가격등급코드
                strQuery = strQuery & ", 기준항목=?"
                strQuery = strQuery & ", 비율=" & 비율
                strQuery = strQuery & ", 금액=" & 금액
                strQuery = strQuery & ", 재고표시여부=?"
                strQuery = strQuery & ", 매입가격표시여부=?"
                strQuery = strQuery & ", 가격표시여부=?"
                strQuery = strQuery & ", 가격변동표시여부=?"
                strQuery = strQuery & ", 품목표시여부=?"
                strQuery = strQuery & ", 사용여부=?"
                strQuery = strQuery & ", 수정일시=" & cls공통.getStrDateFull(수정일시, True)
                strQuery = strQuery & ", 수정자=?"
                strQuery = strQuery & " WHERE ID=" & Me.ID

                ' Same positional order as the INSERT, with 수정자 last in place of 등록자.
                cmd.Parameters.Clear()
                addParam(cmd, 상품코드)
                addParam(cmd, 기준항목)
                addParam(cmd, 재고표시여부)
                addParam(cmd, 매입가격표시여부)
                addParam(cmd, 가격표시여부)
                addParam(cmd, 가격변동표시여부)
                addParam(cmd, 품목표시여부)
                addParam(cmd, 사용여부)
                addParam(cmd, 수정자)
                cmd.CommandText = strQuery
                cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
            End If

            If bTransStarted Then
                ' bTransStarted is cleared right after commit so the rollback at done does not
                ' touch a transaction that has already been committed.
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            ' The command is released first, then the transaction started here is rolled back; the
            ' rethrown Exception carries the full original text including its stack, while the
            ' original type is lost.
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        ' Reached both after success and by GoTo from the gate; a transaction still flagged as
        ' open here was never committed, so it is rolled back.
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If

        Return bRet
    End Function

    '==============================================================
    '       체크된 분류에 해당하는 상품들의 가격등급을 추가
    '==============================================================
    Public Function append가격등급(ByVal str분류코드 As String, ByVal str상품코드 As String _
                              , Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim bExist As Boolean = True

        Dim bTransStarted As Boolean = False

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)

            ' The same 등록일시 and 등록자 are stamped on every copied row; the other columns, including
            ' 가격등급코드, 비율, 금액 and all flags, come straight from the category rows.
            Me.등록일시 = DateTime.Now
            Me.등록자 = g_작업환경.작업자아이디

            strQuery = "INSERT INTO " & TBLNAME_상품별가격등급
            strQuery = strQuery & " (상품코드,가격등급코드,기준항목,비율,금액,재고표시여부,매입가격표시여부,가격표시여부"
            strQuery = strQuery & "  ,가격변동표시여부,품목표시여부,사용여부,등록일시,등록자)"

            ' The first "?" puts the target product code into every selected row in place of the
            ' category's code, so each category grade becomes a grade of that product.
            strQuery = strQuery & " (SELECT ?,가격등급코드,기준항목,비율,금액,재고표시여부,매입가격표시여부,가격표시여부"
            strQuery = strQuery & " ,가격변동표시여부,품목표시여부,사용여부," & cls공통.getStrDateFull(등록일시, True)
            strQuery = strQuery & ",?"
            strQuery = strQuery & " FROM " & cls상품분류별가격등급.TBLNAME_상품분류별가격등급
            strQuery = strQuery & " WHERE 상품분류코드=?"
            strQuery = strQuery & " )"

            ' Parameter order follows the markers: product code in the select list, then 등록자, then
            ' the category code in the WHERE clause.
            cmd.Parameters.Clear()
            addParam(cmd, str상품코드)
            addParam(cmd, 등록자)
            addParam(cmd, str분류코드)
            cmd.CommandText = strQuery
            ' If the product already has any of the category's grade codes, the primary key makes
            ' the whole statement fail; the Catch then rolls back, so none of the category's rows
            ' are added.
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function

    '===============================================================================
    '       특정키의 레코드가 존재하는지 확인
    '--------------------------------------------------------------------------------
    Public Function exist레코드(ByVal str상품코드 As String, ByVal n가격등급코드 As Int32) As Boolean
        Dim bRet As Boolean = False
        Dim bExist As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            setodbcCmd(cmd, rs)
            strQuery = "SELECT 가격등급코드 FROM " & TBLNAME_상품별가격등급
            strQuery = strQuery & " WHERE 상품코드=? AND 가격등급코드=" & n가격등급코드
            cmd.Parameters.Clear()
            addParam(cmd, str상품코드)
            cmd.CommandText = strQuery
            rs = cmd.ExecuteReader()
            ' Only the presence of rows is tested; no column is read, and the object's fields stay
            ' unchanged.
            If rs.HasRows = True Then
                bRet = True
            End If
            rs.Close()
            cmd.Parameters.Clear()
        Catch Ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(Ex.ToString)
        End Try


done:
        resetodbcCmd(cmd, rs)
        Return bRet
    End Function
    '   상품코드만 지정
    Public Function exist레코드(ByVal str상품코드 As String) As Boolean
        Dim bRet As Boolean = False
        Dim bExist As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            setodbcCmd(cmd, rs)
            strQuery = "SELECT 가격등급코드 FROM " & TBLNAME_상품별가격등급
            strQuery = strQuery & " WHERE 상품코드=?"
            cmd.Parameters.Clear()
            addParam(cmd, str상품코드)
            cmd.CommandText = strQuery
            rs = cmd.ExecuteReader()
            If rs.HasRows = True Then
                bRet = True
            End If
            rs.Close()
            cmd.Parameters.Clear()
        Catch Ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(Ex.ToString)
        End Try


done:
        resetodbcCmd(cmd, rs)
        Return bRet
    End Function

    '===============================================================================
    '       특정키의 레코드 삭제
    '--------------------------------------------------------------------------------
    Public Function deleteAll레코드(ByVal str상품코드 As String) As Boolean
        Dim bRet As Boolean = False
        Dim bExist As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            setodbcCmd(cmd, rs)

            strQuery = "DELETE FROM " & TBLNAME_상품별가격등급
            strQuery = strQuery & " WHERE 상품코드=?"
            cmd.Parameters.Clear()
            addParam(cmd, str상품코드)
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
            bRet = True

        Catch Ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        Return bRet
    End Function

    '===============================================================================
    '       특정 레코드 삭제
    '--------------------------------------------------------------------------------
    Public Function delete레코드(Optional ByVal str상품코드 As String = "" _
                            , Optional ByVal n가격등급코드 As Int32 = 0 _
                            , Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim bExist As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' Without an ID, both a product code and a non-zero grade code are required: for
            ' example ID 0 with ("A", 0) or with ("", 3) jumps to done, rolls back the just-opened
            ' transaction and returns False without deleting.
            If Me.ID = 0 And (str상품코드 = "" Or n가격등급코드 = 0) Then
                GoTo done
            End If


            cmd.Parameters.Clear()
            strQuery = "DELETE FROM " & TBLNAME_상품별가격등급
            ' A non-zero Me.ID wins even if different codes are passed, so callers deleting by
            ' code must make sure ID is 0.
            If Me.ID <> 0 Then
                strQuery = strQuery & " WHERE ID=" & Me.ID
            Else
                strQuery = strQuery & " WHERE 상품코드=? AND 가격등급코드=" & n가격등급코드
                addParam(cmd, str상품코드)
            End If
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function

    '===============================================================================
    '       특정키의 레코드를 읽어서 멤버에 저장
    '--------------------------------------------------------------------------------
    Public Function read레코드(Optional ByVal str상품코드 As String = "" _
                            , Optional ByVal n가격등급코드 As Int32 = 0) As Boolean
        Dim bRet As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim strTemp As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            setodbcCmd(cmd, rs)
            cmd.Parameters.Clear()
            strQuery = "SELECT A.*, B.가격등급명"
            ' The product master's column names come from the configured field mapping, so the
            ' name column is aliased to 상품명 and the join column to A.상품코드 at run time; the LEFT
            ' JOINs leave 가격등급명 or 상품명 null when the referenced row is missing.
            With g_작업환경.m_cls상품마스터_필드정보
                strQuery = strQuery & ", C." & .상품명 & " AS 상품명"
                strQuery = strQuery & " FROM " & TBLNAME_상품별가격등급 & " A"
                strQuery = strQuery & " LEFT JOIN " & cls상품가격등급.TBLNAME_상품가격등급 & " B ON A.가격등급코드=B.가격등급코드"
                strQuery = strQuery & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " C ON A.상품코드=C." & .상품코드
            End With
            If Me.ID <> 0 Then
                strQuery = strQuery & " WHERE A.ID=" & Me.ID
            Else
                strQuery = strQuery & " WHERE A.상품코드=? AND A.가격등급코드=" & n가격등급코드
                addParam(cmd, str상품코드)
            End If
            cmd.CommandText = strQuery

            rs = cmd.ExecuteReader()
            ' If no row matches, nothing is assigned and the method still returns True, so callers
            ' cannot tell "not found" from the return value; check Me.ID or the key fields
            ' afterwards instead.
            If rs.Read() Then
                ' Me.ID is overwritten from the row, so a lookup by code pair also leaves the
                ' object ready for the ID-based update and delete methods.
                Me.ID = cls공통.checknull(rs.Item("ID"), "L")

                Me.상품코드 = cls공통.checknull(rs.Item("상품코드"), "S")
                Me.상품명 = cls공통.checknull(rs.Item("상품명"), "S")

                Me.가격등급코드 = cls공통.checknull(rs.Item("가격등급코드"), "N")
                Me.가격등급명 = cls공통.checknull(rs.Item("가격등급명"), "S")

                Me.기준항목 = cls공통.checknull(rs.Item("기준항목"), "S")
                Me.비율 = cls공통.checknull(rs.Item("비율"), "D")
                Me.금액 = cls공통.checknull(rs.Item("금액"), "D")

                Me.재고표시여부 = cls공통.checknull(rs.Item("재고표시여부"), "S")
                Me.매입가격표시여부 = cls공통.checknull(rs.Item("매입가격표시여부"), "S")
                Me.가격표시여부 = cls공통.checknull(rs.Item("가격표시여부"), "S")
                Me.가격변동표시여부 = cls공통.checknull(rs.Item("가격변동표시여부"), "S")
                Me.품목표시여부 = cls공통.checknull(rs.Item("품목표시여부"), "S")
                Me.사용여부 = cls공통.checknull(rs.Item("사용여부"), "S")

                ' Null dates arrive as empty strings and are mapped to 0001-01-01 before parsing,
                ' so the date fields always receive a value.
                strTemp = cls공통.checknull(rs.Item("등록일시"), "S")
                If strTemp = "" Then
                    strTemp = "0001-01-01"
                End If
                Me.등록일시 = DateTime.Parse(strTemp)
                Me.등록자 = cls공통.checknull(rs.Item("등록자"), "S")

                strTemp = cls공통.checknull(rs.Item("수정일시"), "S")
                If strTemp = "" Then
                    strTemp = "0001-01-01"
                End If
                Me.수정일시 = DateTime.Parse(strTemp)
                Me.수정자 = cls공통.checknull(rs.Item("수정자"), "S")
            End If
            rs.Close()
            cmd.Parameters.Clear()
            bRet = True
        Catch Ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        Return bRet
    End Function

    '===============================================================================
    '       트리에 상품분류구조를 로드 
    '--------------------------------------------------------------------------------
    Public Function loadTree상품분류(ByRef tree상품분류 As Infragistics.Win.UltraWinTree.UltraTree _
                                 , ByRef imagelist1 As ImageList _
                                 , Optional ByVal n상품분류단계 As Int32 = 0 _
                                 , Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bRet As Boolean = True

        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String
        Dim strFalg폐기여부 As String = "N"
        If b폐기여부 Then
            strFalg폐기여부 = "Y"
        End If

        Dim node1 As Infragistics.Win.UltraWinTree.UltraTreeNode

        Dim n이전단계 As Int32
        Dim node이전 As Infragistics.Win.UltraWinTree.UltraTreeNode

        Dim n단계 As Int32

        Try
            결과_자료개수 = 0
            With tree상품분류
                ' The tree is cleared before the query, so an exception later leaves it empty
                ' rather than half refreshed from an older load.
                .Nodes.Clear()
            End With

            setodbcCmd(cmd, rs)
            cmd.Parameters.Clear()
            strQuery = "select "

            Dim strTarget As String = ""
            With g_작업환경.m_cls상품분류_필드정보
                ' Without a mapped code column there is nothing to key nodes by or join grade
                ' counts on, so the load stops with an exception before any SQL runs.
                If .분류코드 = "" Then
                    Throw New Exception("상품분류 매핑 테이블에 상품코드가 지정되지 않았습니다." & vbCrLf _
                                        & "환경설정->상품분류매핑 탭에서 상품코드를 확인하고 다시 시도새 주십시오.")
                End If
                ' Each mapped column is appended with a fixed alias (상품코드, 상품명, 상품분류단계, 상품분류상위코드,
                ' 상품분류폐기여부, ID) so the reading loop uses the same names whatever the real columns
                ' are; unmapped columns are simply left out of the list.
                strTarget = ""
                '상품코드
                If .분류코드 <> "" Then
                    If strTarget <> "" Then
                        strTarget = strTarget & ","
                    End If
                    strTarget = strTarget & "분류." & .분류코드 & " as 상품코드"
                End If
                '상품명
                If .분류명 <> "" Then
                    If strTarget <> "" Then
                        strTarget = strTarget & ","
                    End If
                    strTarget = strTarget & "분류." & .분류명 & " as 상품명"
                End If
                '상품분류단계
                If .분류단계 <> "" Then
                    If strTarget <> "" Then
                        strTarget = strTarget & ","
                    End If
                    strTarget = strTarget & "분류." & .분류단계 & " as 상품분류단계"
                End If
                '상품분류상위코드
                If .상위코드 <> "" Then
                    If strTarget <> "" Then
                        strTarget = strTarget & ","
                    End If
                    strTarget = strTarget & "분류." & .상위코드 & " as 상품분류상위코드"
                End If
                '상품분류폐기여부
                If .폐기여부 <> "" Then
                    If strTarget <> "" Then
                        strTarget = strTarget & ","
                    End If
                    strTarget = strTarget & "분류." & .폐기여부 & " as 상품분류폐기여부"
                End If
                '키(SEQ)
                If .SEQ <> "" Then
                    If strTarget <> "" Then
                        strTarget = strTarget & ","
                    End If
                    strTarget = strTarget & "분류." & .SEQ & " as ID"
                End If
            End With
            strQuery = strQuery & strTarget
            With g_작업환경.m_cls상품분류_필드정보
                If .분류단계 <> "" Then
                    strQuery = strQuery & ", 단계.상품분류단계명"
                End If
            End With
            ' level_cnt is the number of grade rows in this table whose 상품코드 equals the category
            ' code; it is null for categories with none.
            strQuery = strQuery & ", 등급.level_cnt"   '지정된 가격등급 개수
            strQuery = strQuery & " from " & cls상품분류.TBLNAME_상품분류 & " as 분류"
            With g_작업환경.m_cls상품분류_필드정보
                If .분류단계 <> "" Then
                    strQuery = strQuery & " left join " & cls상품분류단계.TBLNAME_상품분류단계 & " as 단계"
                    strQuery = strQuery & " on 분류." & .분류단계 & "=단계.상품분류단계"
                End If
            End With
            ' Grade rows are grouped per 상품코드 in a derived table and joined on the category code,
            ' so the category code is treated as a product code here.
            strQuery = strQuery & " left join (select 상품코드, count(*) as level_cnt from " & cls상품별가격등급.TBLNAME_상품별가격등급
            strQuery = strQuery & "            group by 상품코드) 등급"
            strQuery = strQuery & "    on 분류." & g_작업환경.m_cls상품분류_필드정보.분류코드 & "=등급.상품코드"

            strTarget = ""
            With g_작업환경.m_cls상품분류_필드정보
                '검색어
                If 조건_검색어 <> "" Then
                    ' The search text is bound as a parameter wrapped in % on both sides, giving a
                    ' contains match; it is ignored when the name column is not mapped.
                    If .분류명 <> "" Then
                        If strTarget <> "" Then
                            strTarget = strTarget & " and "
                        End If
                        strTarget = strTarget & " 분류." & .분류명 & " like ?"
                        addParam(cmd, "%" & 조건_검색어 & "%")
                    End If
                End If
                '상품분류단계
                If n상품분류단계 <> 0 Then
                    If .분류단계 <> "" Then
                        If strTarget <> "" Then
                            strTarget = strTarget & " and "
                        End If
                        strTarget = strTarget & " 분류." & .분류단계 & "=" & n상품분류단계
                    End If
                End If
                '폐기여부
                If .폐기여부 <> "" Then
                    If strTarget <> "" Then
                        strTarget = strTarget & " and "
                    End If
                    ' The flag is compared with the literal 'Y' or 'N' chosen from b폐기여부, so only
                    ' discarded or only non-discarded categories are listed, never both.
                    strTarget = strTarget & " 분류." & .폐기여부 & "='" & strFalg폐기여부 & "'"
                End If
            End With
            If strTarget <> "" Then
                strQuery = strQuery & " where " & strTarget
            End If

            '정렬순서
            With g_작업환경.m_cls상품분류_필드정보
                ' Ordering by code makes a parent arrive before its children only when child codes
                ' sort after their parent's code; the loop below relies on this to find an
                ' existing parent node.
                If .분류코드 <> "" Then
                    strQuery = strQuery & " order by 분류." & .분류코드
                End If
            End With

            cmd.CommandText = strQuery

            rs = cmd.ExecuteReader()

            ' Slot n단계-1 remembers the most recent code seen at each level, which is used as the
            ' parent when a row has no 상위코드; 51 slots allow levels 1 to 51.
            Dim strARR상위코드(50) As String
            Dim str상위코드 As String

            ' -1 marks "no row read yet"; the first row adopts its own level, so it skips the
            ' parent lookup and, with node이전 still Nothing, is added at the root.
            n이전단계 = -1
            Dim idx As Int32 = 0

            Do While rs.Read
                idx = idx + 1
                n단계 = cls공통.checknull(rs.Item("상품분류단계"), "N")
                If n이전단계 = -1 Then
                    n이전단계 = n단계
                    strARR상위코드(n단계 - 1) = cls공통.checknull(rs.Item("상품코드"), "S")
                End If

                With tree상품분류
                    If n단계 >= 1 Then
                        ' Recording the code at its level before the parent lookup lets the next
                        ' deeper row find this row as its parent.
                        strARR상위코드(n단계 - 1) = cls공통.checknull(rs.Item("상품코드"), "S")
                    End If
                    ' The parent is looked up only when the level changes, and consecutive rows of
                    ' the same level reuse it. For example, codes 01(level 1), 0101(2), 0102(2),
                    ' 02(1), 0201(2) with blank 상위코드: 0101 takes parent 01 from slot 0, 0102
                    ' reuses it, 02 looks up the key "" because level 1 has no slot above it, and
                    ' 0201 takes 02 from slot 0.
                    If n단계 <> n이전단계 Then
                        str상위코드 = cls공통.checknull(rs.Item("상품분류상위코드"), "S")
                        If str상위코드 = "" Then
                            If n단계 <> 1 Then
                                str상위코드 = strARR상위코드(n단계 - 2)
                            End If
                        End If

                        ' When no node has that key, node이전 becomes Nothing and the row is added
                        ' at the top of the tree instead of being dropped.
                        node이전 = .GetNodeByKey(str상위코드)
                        n이전단계 = n단계
                    End If
                    ' n이전단계 equals n단계 at this point on every path, so every row read becomes a
                    ' node.
                    If n단계 = n이전단계 Then
                        If node이전 Is Nothing Then
                            ' The node key is the category code; later GetNodeByKey calls resolve
                            ' parents through these keys, so duplicate codes would clash.
                            node1 = .Nodes.Add(cls공통.checknull(rs.Item("상품코드"), "S"), cls공통.checknull(rs.Item("상품명"), "S"))
                        Else
                            node1 = node이전.Nodes.Add(cls공통.checknull(rs.Item("상품코드"), "S"), cls공통.checknull(rs.Item("상품명"), "S"))
                        End If
                        node1.LeftImages.Clear()
                        node1.LeftImages.Add(imagelist1.Images.Item(0))
                        node1.Override.NodeStyle = Infragistics.Win.UltraWinTree.NodeStyle.CheckBox
                        ' A category is shown checked once at least one grade row exists for its
                        ' code; checknull with "N" converts the count, and a null count from the
                        ' LEFT JOIN is expected to read as zero.
                        If cls공통.checknull(rs.Item("level_cnt"), "N") > 0 Then
                            node1.CheckedState = System.Windows.Forms.CheckState.Checked
                        Else
                            node1.CheckedState = CheckState.Unchecked
                        End If
                    End If
                End With

            Loop
            rs.Close()
            cmd.Parameters.Clear()

            결과_자료개수 = idx

        Catch Ex As Exception
            resetodbcCmd(cmd, rs)
            Throw New Exception(Ex.ToString)
        End Try

        resetodbcCmd(cmd, rs)

        Return bRet
    End Function
    ''' <summary>
    '''  상품별 가격등급 레코드를 스프레드에 로드
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim bRet As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim da As New Odbc.OdbcDataAdapter
        Dim dr As DataRow
        Dim strQuery As String
        Dim dt As New DataTable
        Dim strTemp As String
        Dim strValue As String
        Dim dateTemp As Date
        Dim i As Int32
        Dim j As Int32

        Try
            결과_자료개수 = 0
            With spread.ActiveSheet
                ' Clearing rows before the gate means a refused gate still leaves an empty sheet
                ' and 결과_자료개수 at 0.
                .RowCount = 0
            End With
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            setodbcCmd(cmd, rs)
            cmd.Parameters.Clear()

            '사용여부 조건붙이기
            strTemp = ""
            If strTemp <> "" Then
                strTemp = strTemp & " AND "
            End If
            ' The product condition is always present, so an empty 조건_상품코드 matches only rows whose
            ' code is empty rather than listing all products.
            strTemp = strTemp & " A.상품코드=?"
            addParam(cmd, 조건_상품코드)

            If 조건_사용여부 <> "" Then
                If strTemp <> "" Then
                    strTemp = strTemp & " AND "
                End If
                strTemp = strTemp & " A.사용여부=?"
                ' The 사용여부 marker follows the product-code marker, matching the order of the two
                ' addParam calls.
                addParam(cmd, 조건_사용여부)
            End If

            strQuery = "SELECT A.*, B.가격등급명 FROM " & TBLNAME_상품별가격등급 & " A"
            strQuery = strQuery & " LEFT JOIN " & cls상품가격등급.TBLNAME_상품가격등급 & " B ON A.가격등급코드=B.가격등급코드"
            strQuery = strQuery & " WHERE " & strTemp
            ' Sorting by B.조회순서 orders the grades by the grade table's display order; grades with
            ' no row in that table have a null 조회순서 there.
            strQuery = strQuery & " ORDER BY A.상품코드, B.조회순서"
            cmd.CommandText = strQuery
            ' The whole result is buffered through an OdbcDataAdapter into a DataTable, so the
            ' reader is never used and the command's parameters can be cleared before the sheet is
            ' filled.
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)
            cmd.Parameters.Clear()

            Dim strFormType As String = ""
            Dim nRowMax As Int32 = dt.Rows.Count
            결과_자료개수 = nRowMax
            Dim nSpdRow As Int32 = 0
            For i = 0 To nRowMax - 1
                dr = dt.Rows(i)
                With spread.ActiveSheet
                    ' Rows are added one at a time only when the sheet is short, so after the
                    ' RowCount = 0 reset each result row appends exactly one sheet row.
                    If nSpdRow >= .RowCount Then
                        .AddRows(nSpdRow, 1)
                    End If
                End With
                For j = 0 To COL_LIST.COUNT - 1
                    strValue = ""
                    strFormType = "C"   'currency
                    Select Case j
                        ' The six flag columns become the text "True" or "False" and are marked
                        ' "B" so they are written as formulas below, letting a checkbox cell take
                        ' a boolean; "1" is the only stored value shown as True.
                        Case COL_LIST.사용여부, COL_LIST.품목표시여부, COL_LIST.매입가격표시여부 _
                            , COL_LIST.재고표시여부, COL_LIST.가격표시여부, COL_LIST.가격변동표시여부
                            strValue = cls공통.checknull(dr.Item(strFieldList(j)), "S")
                            strFormType = "B"
                            If strValue = "1" Then
                                strValue = "True"
                            Else
                                strValue = "False"
                            End If
                        Case COL_LIST.기준항목
                            strValue = cls공통.checknull(dr.Item(strFieldList(j)), "S")
                            strValue = cls상품가격등급기준항목.get기준항목명칭(strValue)
                        Case COL_LIST.비율
                            ' 비율 and 금액 are rounded through the shared cls작업환경 helpers before
                            ' display, so the sheet may show fewer digits than are stored.
                            strValue = cls작업환경.round_internal(cls공통.checknull(dr.Item("비율"), "D"), 1)
                        Case COL_LIST.금액
                            strValue = cls작업환경.round_internal_단가(cls공통.checknull(dr.Item("금액"), "D"))
                        Case COL_LIST.등록일시, COL_LIST.수정일시
                            strValue = cls공통.checknull(dr.Item(strFieldList(j)), "S")
                            If strValue <> "" Then
                                dateTemp = DateTime.Parse(strValue)
                                ' Year 1 is the "no date" value, so it displays as blank; any
                                ' other date is reformatted with getStrDateFull.
                                If dateTemp.Year = 1 Then
                                    strValue = ""
                                Else
                                    strValue = cls공통.getStrDateFull(dateTemp, True)
                                End If
                            End If
                        ' The remaining columns (가격등급코드, 가격등급명, the user ids and ID) are copied as
                        ' text from the column named in strFieldList.
                        Case Else
                            If strFieldList(j) <> "" Then
                                strValue = cls공통.checknull(dr.Item(strFieldList(j)), "S")
                            End If
                    End Select
                    With spread.ActiveSheet
                        Select Case strFormType
                            Case "B"
                                ' SetFormula is used for flags so "True"/"False" are evaluated as
                                ' boolean values instead of being stored as text; every other
                                ' column goes through SetValue.
                                .SetFormula(nSpdRow, j, strValue)
                            Case Else
                                .SetValue(nSpdRow, j, strValue)
                        End Select
                    End With

                Next
                nSpdRow = nSpdRow + 1
            Next

            dt.Clear()

            bRet = True

        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        Return bRet

    End Function
    ''' <summary>
    '''  분류에 속한 상품들을 스프레드에 로드
    ''' </summary>
    Public Function loadSpread상품(ByVal str분류코드 As String _
                                    , ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim bRet As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim da As New Odbc.OdbcDataAdapter
        Dim dr As DataRow
        Dim strQuery As String
        Dim dt As New DataTable
        Dim strValue As String
        Dim i As Int32
        Dim j As Int32

        Dim n등급코드 As Int32 = 0
        Try
            With spread.ActiveSheet
                .RowCount = 0
            End With

            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            setodbcCmd(cmd, rs)

            strQuery = " SELECT "
            ' The one-row limit is written per database: TOP 1 for MSSQL, LIMIT 1 for MYSQL, and
            ' neither for any other DB종류, where only the first row read is used anyway.
            If g_작업환경.DB종류 = "MSSQL" Then
                strQuery = strQuery & " TOP 1 "
            End If
            strQuery = strQuery & " 가격등급코드"
            strQuery = strQuery & " FROM " & cls상품가격등급.TBLNAME_상품가격등급
            strQuery = strQuery & " WHERE 사용여부='" & cls여부.여 & "'"
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & " LIMIT 1"
            End If
            cmd.CommandText = strQuery
            rs = cmd.ExecuteReader()

            If rs.Read Then
                n등급코드 = cls공통.checknull(rs.Item("가격등급코드"), "N")
            End If
            rs.Close()

            ' A grade code of 0 means no usable grade was found, and the sheet stays empty.
            If n등급코드 = 0 Then
                GoTo done
            End If

            '레코드 읽기
            strQuery = "SELECT "
            ' Each product master column comes from the field mapping and is aliased to the name
            ' in strFieldList2; an unmapped column becomes an empty literal, so the sheet always
            ' gets all seven text columns.
            With g_작업환경.m_cls상품마스터_필드정보
                If .상품제조사 <> "" Then
                    strQuery = strQuery & " A." & .상품제조사 & " AS 제조사"
                Else
                    strQuery = strQuery & " '' AS 제조사"
                End If
                If .상품모델명 <> "" Then
                    strQuery = strQuery & ", A." & .상품모델명 & " AS 모델명"
                Else
                    strQuery = strQuery & ", '' AS 모델명"
                End If
                If .상품명 <> "" Then
                    strQuery = strQuery & ", A." & .상품명 & " AS 품명"
                Else
                    strQuery = strQuery & ", '' AS 품명"
                End If
                If .상품규격 <> "" Then
                    strQuery = strQuery & ", A." & .상품규격 & " AS 규격"
                Else
                    strQuery = strQuery & ", '' AS 규격"
                End If
                If .상품단위 <> "" Then
                    strQuery = strQuery & ", A." & .상품단위 & " AS 단위"
                Else
                    strQuery = strQuery & ", '' AS 단위"
                End If
                If .상품설명 <> "" Then
                    strQuery = strQuery & ", A." & .상품설명 & " AS 상세설명"
                Else
                    strQuery = strQuery & ", '' AS 상세설명"
                End If
                If .상품코드 <> "" Then
                    strQuery = strQuery & ", A." & .상품코드 & " AS 상품코드"
                Else
                    strQuery = strQuery & ", '' AS 상품코드"
                End If
            End With
            strQuery = strQuery & ", B.가격등급코드"
            strQuery = strQuery & " FROM " & cls상품마스터.TBLNAME_상품마스터 & " A"
            With g_작업환경.m_cls상품마스터_필드정보
                ' The LEFT JOIN keeps every product of the category and brings B.가격등급코드 only when
                ' that product has a row for the chosen grade; otherwise the value is null.
                strQuery = strQuery & " LEFT JOIN " & TBLNAME_상품별가격등급 & " B"
                strQuery = strQuery & "    ON A." & .상품코드 & "=B.상품코드 AND B.가격등급코드=" & n등급코드
            End With
            ' The stock join sums 상품현재고 per product for 재고구분 '4' at the date from getStr기말일자(Now);
            ' it is only needed for the stock and display filters below.
            If 조건_전품목 = False Then
                strQuery = strQuery & " LEFT JOIN (SELECT 재고구분, 재고기준일자, 상품코드, SUM(상품현재고) AS 상품현재고 FROM " & cls상품현재고.TBLNAME_상품현재고
                strQuery = strQuery & "            WHERE 재고구분='4' AND 재고기준일자=" & cls공통.getStr기말일자(Now)
                strQuery = strQuery & "            GROUP BY 재고구분, 재고기준일자, 상품코드) C"
                With g_작업환경.m_cls상품마스터_필드정보
                    strQuery = strQuery & "    ON C.재고구분='4' AND C.재고기준일자=" & cls공통.getStr기말일자(Now) _
                                        & " AND C.상품코드=A." & .상품코드
                End With
            End If

            cmd.Parameters.Clear()
            With g_작업환경.m_cls상품마스터_필드정보
                ' The category filter is required: without a mapped category column the method
                ' gives up rather than listing the whole product master.
                If .상품분류코드 <> "" Then
                    strQuery = strQuery & " WHERE A." & .상품분류코드 & "=?"
                    addParam(cmd, str분류코드)
                Else
                    GoTo done
                End If
            End With
            If 조건_전품목 = False Then
                If 조건_재고유무 Then
                    ' Products with no stock row have a null 상품현재고, and a null never satisfies <>
                    ' 0, so this filter also drops products absent from the stock table.
                    strQuery = strQuery & " AND C.상품현재고 <> 0"
                End If
                If 조건_품목표시 Then
                    ' This tests B, so products without a row for the chosen grade are dropped
                    ' along with those whose flag is not cls여부.여.
                    strQuery = strQuery & " AND B.품목표시여부='" & cls여부.여 & "'"
                End If
            End If
            strQuery = strQuery & " ORDER BY A." & g_작업환경.m_cls상품마스터_필드정보.상품명

            cmd.CommandText = strQuery
            da.SelectCommand = cmd
            dt.Clear()
            da.Fill(dt)
            cmd.Parameters.Clear()

            Dim strFormType As String = ""
            Dim nRowMax As Int32 = dt.Rows.Count
            Dim nSpdRow As Int32 = 0
            For i = 0 To nRowMax - 1
                dr = dt.Rows(i)
                With spread.ActiveSheet
                    If nSpdRow >= .RowCount Then
                        .AddRows(nSpdRow, 1)
                    End If
                End With
                For j = 0 To COL_LIST2.COUNT - 1
                    strValue = ""
                    strFormType = "C"   'currency
                    Select Case j
                        Case COL_LIST2.설정
                            ' 설정 is derived from the joined grade code: a product with a row reads
                            ' as that non-zero code and becomes "True", while a null code from the
                            ' missing join row is expected to read as 0 and becomes "False".
                            strValue = cls공통.checknull(dr.Item("가격등급코드"), "N")
                            strFormType = "B"
                            If strValue <> "0" Then
                                strValue = "True"
                            Else
                                strValue = "False"
                            End If
                        Case Else
                            If strFieldList2(j) <> "" Then
                                strValue = cls공통.checknull(dr.Item(strFieldList2(j)), "S")
                            End If
                    End Select
                    With spread.ActiveSheet
                        Select Case strFormType
                            Case "B"
                                .SetFormula(nSpdRow, j, strValue)
                            Case Else
                                .SetValue(nSpdRow, j, strValue)
                        End Select
                    End With

                Next
                nSpdRow = nSpdRow + 1
            Next

            dt.Clear()

            bRet = True

        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        Return bRet

    End Function

    '===============================================================================
    '       비율 update
    '--------------------------------------------------------------------------------
    Public Function update비율(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' With no stored ID there is no row to change; done then rolls back the transaction
            ' opened above and the method returns False.
            If Me.ID = 0 Then
                GoTo done
            End If
            strQuery = "UPDATE " & TBLNAME_상품별가격등급
            strQuery = strQuery & " SET 비율=" & 비율
            strQuery = strQuery & " WHERE ID=" & Me.ID

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function
    '===============================================================================
    '       금액 update
    '--------------------------------------------------------------------------------
    Public Function update금액(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' ID 0 skips the update and returns False after rolling back the transaction started
            ' above.
            If Me.ID = 0 Then
                GoTo done
            End If
            strQuery = "UPDATE " & TBLNAME_상품별가격등급
            strQuery = strQuery & " SET 금액=" & 금액
            strQuery = strQuery & " WHERE ID=" & Me.ID

            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function
    '===============================================================================
    '       품목표시여부 update
    '--------------------------------------------------------------------------------
    Public Function update품목표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' ID 0 ends at done with a rollback and a False result.
            If Me.ID = 0 Then
                GoTo done
            End If
            strQuery = "UPDATE " & TBLNAME_상품별가격등급
            strQuery = strQuery & " SET 품목표시여부=?"
            strQuery = strQuery & " WHERE ID=" & Me.ID

            cmd.Parameters.Clear()
            addParam(cmd, 품목표시여부)
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function
    '===============================================================================
    '       재고표시여부 update
    '--------------------------------------------------------------------------------
    Public Function update재고표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' ID 0 ends at done with a rollback and a False result.
            If Me.ID = 0 Then
                GoTo done
            End If
            strQuery = "UPDATE " & TBLNAME_상품별가격등급
            strQuery = strQuery & " SET 재고표시여부=?"
            strQuery = strQuery & " WHERE ID=" & Me.ID

            cmd.Parameters.Clear()
            addParam(cmd, 재고표시여부)
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function
    '===============================================================================
    '       매입가격표시여부 update
    '--------------------------------------------------------------------------------
    Public Function update매입가격표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' ID 0 ends at done with a rollback and a False result.
            If Me.ID = 0 Then
                GoTo done
            End If
            strQuery = "UPDATE " & TBLNAME_상품별가격등급
            strQuery = strQuery & " SET 매입가격표시여부=?"
            strQuery = strQuery & " WHERE ID=" & Me.ID

            cmd.Parameters.Clear()
            addParam(cmd, 매입가격표시여부)
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function
    '===============================================================================
    '       가격표시여부 update
    '--------------------------------------------------------------------------------
    Public Function update가격표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' ID 0 ends at done with a rollback and a False result.
            If Me.ID = 0 Then
                GoTo done
            End If
            strQuery = "UPDATE " & TBLNAME_상품별가격등급
            strQuery = strQuery & " SET 가격표시여부=?"
            strQuery = strQuery & " WHERE ID=" & Me.ID

            cmd.Parameters.Clear()
            addParam(cmd, 가격표시여부)
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function
    '===============================================================================
    '       가격변동표시여부 update
    '--------------------------------------------------------------------------------
    Public Function update가격변동표시여부(Optional ByVal bUseTrans As Boolean = True) As Boolean
        Dim bRet As Boolean = False
        Dim bTransStarted As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim rs As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            If g_canDoQuery(scrid) = False Then
                GoTo done
            End If

            If bUseTrans Then
                beginTrans()
                bTransStarted = True
            End If

            setodbcCmd(cmd, rs)
            ' ID 0 ends at done with a rollback and a False result.
            If Me.ID = 0 Then
                GoTo done
            End If
            strQuery = "UPDATE " & TBLNAME_상품별가격등급
            strQuery = strQuery & " SET 가격변동표시여부=?"
            strQuery = strQuery & " WHERE ID=" & Me.ID

            cmd.Parameters.Clear()
            addParam(cmd, 가격변동표시여부)
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            If bTransStarted Then
                commitTrans()
                bTransStarted = False
            End If

            bRet = True
        Catch Ex As Exception
            bRet = False
            resetodbcCmd(cmd, rs)
            If bTransStarted Then
                rollbackTrans()
                bTransStarted = False
            End If
            Throw New Exception(Ex.ToString)
        End Try

done:
        resetodbcCmd(cmd, rs)
        If bTransStarted Then
            rollbackTrans()
            bTransStarted = False
        End If
        Return bRet
    End Function
End Class
