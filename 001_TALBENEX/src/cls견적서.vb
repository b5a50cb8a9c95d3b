' Holds one quotation record in public fields and moves it between those fields, a database table
' reached through ODBC, and a FarPoint spread sheet. read레코드 fills the fields from the row that
' matches 견적일자 and 견적번호. write레코드 either inserts a new row under a freshly issued 견적번호 or updates
' the row with that key. loadSpread견적서 lists the rows that match the 검색조건 fields into a sheet.
' Each database method first checks g_canDoQuery with scrid, takes its command from setodbcCmd and
' hands it back through resetodbcCmd, sending strings as positional ODBC parameters and writing
' dates and numbers into the SQL text.
Imports System.Data.Odbc

''' <summary>
''' Callers set the key and data fields, or the 검색조건 fields, and then call one of the instance
''' methods; the object keeps whatever the last read or write left in it.
''' </summary>
Public Class cls견적서
    Public Const clsName As String = "견적서"

    ''' <summary>
    ''' Column positions of the spread filled by loadSpread견적서; each value is also the index into
    ''' strFieldList that names the database column shown there, so both lists must keep the same
    ''' order.
    ''' </summary>
    Public Enum COL_LIST_견적서
        출력여부 = 0
        매출여부
        견적일자
        견적번호
        고객담당
        거래처코드
        거래처명
        전화번호
        휴대전화
        팩스
        주소
        유형번호
        공급가액
        세액
        합계금액
        비고
        세액표시여부
        등록일자
        등록자
        수정일자
        수정자
        폐기여부
        폐기일자
        폐기자
        사업장코드
        ''' <summary>
        ''' COUNT is not a column; it equals the number of columns above it (26) and bounds the
        ''' column loop in loadSpread견적서.
        ''' </summary>
        ID
        COUNT
    End Enum

    ''' <summary>
    ''' Screen identifier handed to g_canDoQuery before every query this instance runs.
    ''' </summary>
    Public scrid As String

    '--------
    ' 자료구조
    '--------
    Public ID As Integer ' PRIMARY KEY + UNIQUE
    Public 사업장코드 As String
    ''' <summary>
    ''' Together with 견적번호 this is the key that read레코드 and the update in write레코드 search on;
    ''' 0001-01-01 marks an unset date.
    ''' </summary>
    Public 견적일자 As Date
    Public 견적번호 As String
    Public 견적건명 As String
    Public 유효기간 As String
    Public 결제조건 As String

    Public 유형번호 As Integer
    ''' <summary>
    ''' Money fields stay Double here and are written into the SQL text through CStr rather than as
    ''' parameters.
    ''' </summary>
    Public 공급가액 As Double ' LEN=18, PRECISION=0
    Public 세액 As Double ' LEN=18, PRECISION=0
    Public 합계금액 As Double ' LEN=18, PRECISION=0
    Public 거래처코드 As String
    Public 거래처명 As String
    Public 전화번호 As String
    Public 휴대전화 As String
    Public 팩스 As String
    Public 주소 As String
    Public 자사담당부서 As String
    Public 자사담당자 As String
    Public 비고 As String
    ''' <summary>
    ''' Y/N flags; loadSpread견적서 treats only "Y", in either case, as true.
    ''' </summary>
    Public 세액표시여부 As String
    Public 출력여부 As String
    Public 매출여부 As String

    Public 등록일자 As Date
    Public 등록자 As String
    Public 수정일자 As Date
    Public 수정자 As String
    Public 폐기여부 As String
    Public 폐기일자 As Date
    Public 폐기자 As String

    '------------
    ' 레코드구조
    '------------
    Public Const LEN_사업장코드 As Integer = 10
    ''' <summary>
    ''' Widths that validateFieldValue passes to EStr for each string field before it is written.
    ''' </summary>
    Public Const LEN_견적번호 As Integer = 30
    Public Const LEN_자사담당자 As Integer = 32
    Public Const LEN_거래처코드 As Integer = 32
    Public Const LEN_거래처명 As Integer = 50
    Public Const LEN_전화번호 As Integer = 32
    Public Const LEN_휴대전화 As Integer = 32
    Public Const LEN_팩스 As Integer = 32
    Public Const LEN_주소 As Integer = 255
    Public Const LEN_세액표시여부 As Integer = 1
    Public Const LEN_출력여부 As Integer = 1
    Public Const LEN_매출여부 As Integer = 1
    Public Const LEN_등록자 As Integer = 32
    Public Const LEN_수정자 As Integer = 32
    Public Const LEN_폐기여부 As Integer = 1
    Public Const LEN_폐기자 As Integer = 32

    '------------
    ' 검색조건들
    '------------
    Public 검색조건_dt시작일자 As Date
    Public 검색조건_dt종료일자 As Date
    Public 검색조건_자사담당자 As String
    Public 검색조건_str검색어 As String
    ''' <summary>
    ''' When 검색조건_b전체 is True the 출력 and 매출 flags are ignored; when False, each of them that is True
    ''' adds a "='Y'" filter, and if both are False none is added.
    ''' </summary>
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b출력 As Boolean
    Public 검색조건_b매출 As Boolean
    ''' <summary>
    ''' True limits the list to rows whose 폐기여부 is 'Y'; False adds no 폐기 filter, so discarded and
    ''' kept rows are both listed.
    ''' </summary>
    Public 검색조건_b폐기여부 As Boolean

    '----------
    ' 검색결과
    '----------
    Public 검색결과_n자료개수 As Integer

    '-----------
    ' 기타변수
    '-----------
    Public Shared TBLNAME_견적서 As String = "견적서"

    ''' <summary>
    ''' A new object starts with an empty 견적번호, which read레코드 treats as nothing to read.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    Public Sub initKey()
        ' 0 means no database row yet; write레코드 sets it after an insert.
        ID = 0
        사업장코드 = ""
        견적일자 = Date.Parse("0001-01-01")
        견적번호 = ""
    End Sub

    Public Sub initData()
        자사담당자 = ""
        거래처코드 = ""
        거래처명 = ""
        전화번호 = ""
        휴대전화 = ""
        팩스 = ""
        주소 = ""

        유형번호 = 0
        공급가액 = 0.0
        세액 = 0.0
        합계금액 = 0.0
        비고 = ""
        세액표시여부 = "Y"
        출력여부 = "N"
        매출여부 = "N"

        등록일자 = Date.Parse("0001-01-01")
        등록자 = ""
        수정일자 = Date.Parse("0001-01-01")
        수정자 = ""
        폐기여부 = "N"
        폐기일자 = Date.Parse("0001-01-01")
        폐기자 = ""
    End Sub

    Private Shared Sub addParam(ByVal odbcCmd As OdbcCommand, ByVal strVALUE As String)
        If strVALUE Is Nothing Then strVALUE = ""
        odbcCmd.Parameters.AddWithValue("@p" & odbcCmd.Parameters.Count, strVALUE)
    End Sub

    ''' <summary>
    ''' Builds a CREATE TABLE statement whose ID uses AUTO_INCREMENT when g_작업환경.DB종류 is "MYSQL" and
    ''' IDENTITY(1,1) otherwise; no comma is added after g_strFloat or g_strFloatQty, so those
    ''' strings have to end with their own.
    ''' </summary>
    Public Shared Function create견적서(ByVal scrid As String) As Boolean
        ' The result is False only when g_canDoQuery refuses; any exception while running the
        ' statement is caught and dropped, so a failed or repeated CREATE still returns True.
        create견적서 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strQuery As String

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcReader)

            strQuery = "CREATE TABLE " + TBLNAME_견적서
            strQuery = strQuery + "("
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery + "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery + "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery + "사업장코드   VARCHAR (10)  NULL ,"

            strQuery = strQuery + "견적서번호 VARCHAR (20) NULL ,"
            strQuery = strQuery + "이전견적서번호 VARCHAR (20) NULL ,"

            strQuery = strQuery + "견적일자 datetime NULL ,"
            strQuery = strQuery + "거래처코드 VARCHAR (32) NULL ,"
            strQuery = strQuery + "상품코드 VARCHAR (50) NULL ,"

            strQuery = strQuery + "단가 " + g_strFloat
            strQuery = strQuery + "수량 " + g_strFloatQty
            strQuery = strQuery + "금액 " + g_strFloat
            strQuery = strQuery + "부가세  " + g_strFloat
            strQuery = strQuery + "합계금액 " + g_strFloat

            strQuery = strQuery + "폐기여부 VARCHAR (1) NULL  DEFAULT 'N',"
            ' Declaring ID unique also gives the MySQL AUTO_INCREMENT column the key that MySQL
            ' requires for it.
            strQuery = strQuery + "CONSTRAINT U1_견적서 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, as table options.
            strQuery = strQuery + ") " + g_strCHARSET

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch e As Exception

        End Try

        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Returns False without querying when 견적번호 is empty, and True after a successful query whether
    ''' or not a row was found; with no row the fields keep their previous values. A database error
    ''' is rethrown as a new Exception carrying the full text of the original.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        Dim strQuery As String
        Dim strVALUE As String
        read레코드 = False

        Try

            If checknull(Me.견적번호, "S") = "" Then GoTo out

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()

            strQuery = "SELECT * FROM " + TBLNAME_견적서
            ' The date goes into the SQL as a literal between DATE_QT marks in the current
            ' culture's short date format; 견적번호 is the only parameter.
            strQuery = strQuery + " WHERE 견적일자=" + DATE_QT + Me.견적일자.ToShortDateString + DATE_QT
            strQuery = strQuery + " AND 견적번호=?"
            addParam(odbcCmd, Me.견적번호)
            odbcCmd.CommandText = strQuery
            odbcReader = odbcCmd.ExecuteReader()

            ' Only the first row is read; the key pair is expected to identify one quotation.
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                Me.ID = CLng(checknull(odbcReader("ID"), "L"))
                Me.사업장코드 = checknull(odbcReader("사업장코드"), "S")

                strVALUE = checknull(odbcReader("견적일자"), "S")
                ' An empty or NULL date falls back to 0001-01-01, the same unset value initKey
                ' uses, so Date.Parse never gets an empty string.
                If strVALUE = "" Then strVALUE = "0001-01-01"
                Me.견적일자 = Date.Parse(strVALUE)

                Me.견적번호 = checknull(odbcReader("견적번호"), "S")
                Me.자사담당자 = checknull(odbcReader("자사담당자"), "S")
                Me.거래처코드 = checknull(odbcReader("거래처코드"), "S")
                Me.거래처명 = checknull(odbcReader("거래처명"), "S")
                Me.전화번호 = checknull(odbcReader("전화번호"), "S")
                Me.휴대전화 = checknull(odbcReader("휴대전화"), "S")
                Me.팩스 = checknull(odbcReader("팩스"), "S")
                Me.주소 = checknull(odbcReader("주소"), "S")

                Me.유형번호 = checknull(odbcReader("유형번호"), "N")
                Me.공급가액 = checknull(odbcReader("공급가액"), "D")
                Me.세액 = checknull(odbcReader("세액"), "D")
                Me.합계금액 = checknull(odbcReader("합계금액"), "D")

                Me.비고 = checknull(odbcReader("비고"), "S")
                Me.세액표시여부 = checknull(odbcReader("세액표시여부"), "S")
                Me.출력여부 = checknull(odbcReader("출력여부"), "S")
                Me.매출여부 = checknull(odbcReader("매출여부"), "S")

                strVALUE = checknull(odbcReader("등록일자"), "S")
                If strVALUE = "" Then strVALUE = "0001-01-01"
                Me.등록일자 = Date.Parse(strVALUE)

                Me.등록자 = checknull(odbcReader("등록자"), "S")

                strVALUE = checknull(odbcReader("수정일자"), "S")
                If strVALUE = "" Then strVALUE = "0001-01-01"
                Me.수정일자 = Date.Parse(strVALUE)

                Me.수정자 = checknull(odbcReader("수정자"), "S")
                Me.폐기여부 = checknull(odbcReader("폐기여부"), "S")

                strVALUE = checknull(odbcReader("폐기일자"), "S")
                If strVALUE = "" Then strVALUE = "0001-01-01"
                Me.폐기일자 = Date.Parse(strVALUE)

                Me.폐기자 = checknull(odbcReader("폐기자"), "S")
            End If

            odbcReader.Close()
            read레코드 = True
        Catch e As Exception
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(e.ToString)
        End Try

out:
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Passes every string field that has a LEN_ constant through EStr with that width; dates,
    ''' numbers, 견적건명, 유효기간 and 결제조건 are not passed.
    ''' </summary>
    Public Sub validateFieldValue()
        Me.사업장코드 = EStr(Me.사업장코드, cls견적서.LEN_사업장코드)
        Me.견적번호 = EStr(Me.견적번호, cls견적서.LEN_견적번호)
        Me.자사담당자 = EStr(Me.자사담당자, cls견적서.LEN_자사담당자)
        Me.거래처코드 = EStr(Me.거래처코드, cls견적서.LEN_거래처코드)
        Me.거래처명 = EStr(Me.거래처명, cls견적서.LEN_거래처명)
        Me.전화번호 = EStr(Me.전화번호, cls견적서.LEN_전화번호)
        Me.휴대전화 = EStr(Me.휴대전화, cls견적서.LEN_휴대전화)
        Me.팩스 = EStr(Me.팩스, cls견적서.LEN_팩스)
        Me.주소 = EStr(Me.주소, cls견적서.LEN_주소)

        Me.세액표시여부 = EStr(Me.세액표시여부, cls견적서.LEN_세액표시여부)
        Me.출력여부 = EStr(Me.출력여부, cls견적서.LEN_출력여부)
        Me.매출여부 = EStr(Me.매출여부, cls견적서.LEN_매출여부)

        Me.등록자 = EStr(Me.등록자, cls견적서.LEN_등록자)
        Me.수정자 = EStr(Me.수정자, cls견적서.LEN_수정자)
        Me.폐기여부 = EStr(Me.폐기여부, cls견적서.LEN_폐기여부)
        Me.폐기자 = EStr(Me.폐기자, cls견적서.LEN_폐기자)
    End Sub

    ''' <summary>
    ''' A str기록방법 equal to cls기록종류.추가 inserts; any other value updates the row keyed by 견적일자 and
    ''' 견적번호. Returns False when the gate refuses, when no serial is issued, or when an update has
    ''' no 견적번호; errors are rethrown with the original text.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim biPASER As Long

        Dim strQuery As String

        write레코드 = False
        Dim isADDMode As Boolean = False

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
                Return False
            End If

            ' Runs before any SQL is built, so both the insert and the update send values that
            ' have passed through EStr.
            validateFieldValue()

            setodbcCmd(odbcCmd, odbcReader)

            If str기록방법 = cls기록종류.추가 Then
                isADDMode = True
                ' The serial comes from the issue register keyed by the table name and is taken
                ' before the insert runs.
                If cls일련번호발행대장.get일련번호(cls견적서.TBLNAME_견적서, biPASER) = False Then
                    GoTo out
                End If
                ' One letter for the year counted from 2006 ('A'), one for the month ('A' for 1 up
                ' to 'L' for 12), then the serial padded to at least five digits: a year two past
                ' 2006, month 3 and serial 42 give Chr(67)+Chr(67)+"00042" = "CC00042".
                Me.견적번호 = Chr(Me.견적일자.Year - 2006 + 65) + Chr(Me.견적일자.Month + 64) + Format(biPASER, "00000")
            Else
                If Me.견적번호 = "" Then GoTo out
            End If

            ' Cleared so the placeholders below line up with a fresh parameter list that starts at
            ' zero.
            odbcCmd.Parameters.Clear()

            If isADDMode = True Then
                ' Registration time and user are stamped here and stay in the object after the
                ' write.
                Me.등록일자 = Date.Now()
                Me.등록자 = g_작업환경.작업자명

                strQuery = "INSERT INTO " + TBLNAME_견적서
                strQuery = strQuery + " (사업장코드, 견적일자, 견적번호, 자사담당자, 거래처코드, 거래처명, 전화번호, 휴대전화, 팩스, 주소"
                strQuery = strQuery + ", 유형번호, 공급가액, 세액, 합계금액, 비고, 세액표시여부, 출력여부, 매출여부, 등록일자, 등록자)"
                strQuery = strQuery + " VALUES ("

                strQuery = strQuery + "?"
                ' The insert takes 사업장코드 from g_작업환경, not from Me.사업장코드.
                addParam(odbcCmd, g_작업환경.사업장코드)
                strQuery = strQuery + "," + DATE_QT + Me.견적일자.ToShortDateString + DATE_QT
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.견적번호)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.자사담당자)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.거래처코드)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.거래처명)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.전화번호)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.휴대전화)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.팩스)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.주소)

                strQuery = strQuery + "," + CStr(Me.유형번호)
                strQuery = strQuery + "," + CStr(Me.공급가액)
                strQuery = strQuery + "," + CStr(Me.세액)
                strQuery = strQuery + "," + CStr(Me.합계금액)

                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.비고)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.세액표시여부)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.출력여부)
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.매출여부)
                ' Format "u" gives yyyy-MM-dd HH:mm:ssZ; dropping the Z leaves a date-time literal
                ' with the time of day, unlike 견적일자, which is written as a short date.
                strQuery = strQuery + "," + DATE_QT + Me.등록일자.ToString("u").Replace("Z", "") + DATE_QT
                strQuery = strQuery + ",?"
                addParam(odbcCmd, Me.등록자)
                strQuery = strQuery + ")"

            Else
                Me.수정일자 = Date.Now()
                Me.수정자 = g_작업환경.작업자명

                ' Only the listed columns change; 사업장코드, the key pair, and the 등록 and 폐기 columns
                ' keep their stored values.
                strQuery = "UPDATE " + TBLNAME_견적서
                strQuery = strQuery + " SET "

                strQuery = strQuery + " 자사담당자=?"
                addParam(odbcCmd, Me.자사담당자)
                strQuery = strQuery + ", 거래처코드=?"
                addParam(odbcCmd, Me.거래처코드)
                strQuery = strQuery + ", 거래처명=?"
                addParam(odbcCmd, Me.거래처명)
                strQuery = strQuery + ", 전화번호=?"
                addParam(odbcCmd, Me.전화번호)
                strQuery = strQuery + ", 휴대전화=?"
                addParam(odbcCmd, Me.휴대전화)
                strQuery = strQuery + ", 팩스=?"
                addParam(odbcCmd, Me.팩스)
                strQuery = strQuery + ", 주소=?"
                addParam(odbcCmd, Me.주소)

                strQuery = strQuery + ", 유형번호=" + CStr(Me.유형번호)
                strQuery = strQuery + ", 공급가액=" + CStr(Me.공급가액)
                strQuery = strQuery + ", 세액=" + CStr(Me.세액)
                strQuery = strQuery + ", 합계금액=" + CStr(Me.합계금액)

                strQuery = strQuery + ", 비고=?"
                addParam(odbcCmd, Me.비고)
                strQuery = strQuery + ", 세액표시여부=?"
                addParam(odbcCmd, Me.세액표시여부)
                strQuery = strQuery + ", 출력여부=?"
                addParam(odbcCmd, Me.출력여부)
                strQuery = strQuery + ", 매출여부=?"
                addParam(odbcCmd, Me.매출여부)

                strQuery = strQuery + ", 수정일자=" + DATE_QT + Me.수정일자.ToString("u").Replace("Z", "") + DATE_QT
                strQuery = strQuery + ", 수정자=?"
                addParam(odbcCmd, Me.수정자)
                ' The key parameter is added last because its "?" is the last placeholder in the
                ' statement.
                strQuery = strQuery + " WHERE 견적일자=" + DATE_QT + Me.견적일자.ToShortDateString + DATE_QT
                strQuery = strQuery + " AND 견적번호=?"
                addParam(odbcCmd, Me.견적번호)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            ' ADD MODE 일 때
            If isADDMode = True Then
                ' The database fills ID on insert, so it is read back by selecting on the same key
                ' pair just written.
                odbcCmd.Parameters.Clear()
                strQuery = "SELECT ID FROM " + TBLNAME_견적서
                strQuery = strQuery + " WHERE 견적일자=" + DATE_QT + Me.견적일자.ToShortDateString + DATE_QT
                strQuery = strQuery + " AND 견적번호=?"
                addParam(odbcCmd, Me.견적번호)
                odbcCmd.CommandText = strQuery
                odbcReader = odbcCmd.ExecuteReader()

                ' With no row returned, ID keeps its previous value, which is 0 for a new object.
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    ID = checknull(odbcReader("ID"), "N")
                End If
                odbcReader.Close()
            End If

            write레코드 = True

        Catch e As Exception

            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(e.ToString)
        End Try

out:
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Empties the sheet, then writes one sheet row per matching database row, with columns in
    ''' COL_LIST_견적서 order; only spread.ActiveSheet is changed. Errors are rethrown with the
    ''' original text.
    ''' </summary>
    Public Function loadSpread견적서(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim adapter As New OdbcDataAdapter
        Dim odbcCmd As OdbcCommand
        Dim datarow As DataRow
        Dim datatable As New DataTable
        Dim odbcReader As OdbcDataReader
        Dim strQuery As String
        Dim col, row, iROW As Integer
        Dim strVALUE As String

        loadSpread견적서 = False
        Try

            Me.검색결과_n자료개수 = 0

            spread.ActiveSheet.Rows.Count = 0

            setodbcCmd(odbcCmd, odbcReader)
            odbcCmd.Parameters.Clear()

            strQuery = "SELECT * FROM " + TBLNAME_견적서
            strQuery = strQuery + " WHERE 견적일자 >= " + DATE_QT + Me.검색조건_dt시작일자.ToShortDateString + DATE_QT
            strQuery = strQuery + " AND 견적일자 <= " + DATE_QT + Me.검색조건_dt종료일자.ToShortDateString + DATE_QT

            ' An empty search term adds no text filter; otherwise the term, wrapped in % on both
            ' sides, must appear in at least one of five columns, and each of the five "?" gets
            ' its own copy of the parameter.
            If Me.검색조건_str검색어 <> "" Then
                strQuery = strQuery + " AND ("
                strQuery = strQuery + " 거래처명 LIKE ?"
                addParam(odbcCmd, "%" + Me.검색조건_str검색어 + "%")

                strQuery = strQuery + " OR 전화번호 LIKE ?"
                addParam(odbcCmd, "%" + Me.검색조건_str검색어 + "%")
                strQuery = strQuery + " OR 휴대전화 LIKE ?"
                addParam(odbcCmd, "%" + Me.검색조건_str검색어 + "%")
                strQuery = strQuery + " OR 주소 LIKE ?"
                addParam(odbcCmd, "%" + Me.검색조건_str검색어 + "%")
                strQuery = strQuery + " OR 비고 LIKE ?"
                addParam(odbcCmd, "%" + Me.검색조건_str검색어 + "%")
                strQuery = strQuery + ")"
            End If

            If Me.검색조건_b전체 = False Then
                If Me.검색조건_b출력 = True Then
                    strQuery = strQuery + " AND 출력여부='Y'"
                End If
                If Me.검색조건_b매출 = True Then
                    strQuery = strQuery + " AND 매출여부='Y'"
                End If
            End If

            If Me.검색조건_b폐기여부 = True Then
                strQuery = strQuery + " AND 폐기여부='Y'"
            End If

            odbcCmd.CommandText = strQuery
            adapter.SelectCommand = odbcCmd
            ' The adapter loads every matching row into datatable at once, so no reader is open
            ' while the sheet is filled.
            adapter.Fill(datatable)

            With spread.ActiveSheet
                .RowCount = datatable.Rows.Count

                iROW = 0
                For row = 0 To datatable.Rows.Count - 1
                    datarow = datatable.Rows(row)
                    For col = 0 To COL_LIST_견적서.COUNT - 1
                        ' strFieldList(col) turns the column position into a database column name;
                        ' column 고객담당 (4) shows 자사담당자.
                        strVALUE = checknull(datarow(strFieldList(col)), "S")
                        Select Case col
                            ' Flag columns become the text "True" or "False"; any value other than
                            ' Y or y, including empty, gives "False".
                            Case COL_LIST_견적서.출력여부, COL_LIST_견적서.매출여부, COL_LIST_견적서.세액표시여부
                                If strVALUE.ToUpper = "Y" Then
                                    strVALUE = "True"
                                Else
                                    strVALUE = "False"
                                End If
                            Case COL_LIST_견적서.공급가액, COL_LIST_견적서.세액, COL_LIST_견적서.합계금액
                                strVALUE = format_internal(strVALUE)
                            ' The quotation date is shown as a short date without time;
                            ' registration, modification and discard dates are shown as yyyy-MM-dd
                            ' HH:mm:ss.
                            Case COL_LIST_견적서.견적일자
                                If strVALUE <> "" Then
                                    Dim curDATE As Date = Date.Parse(strVALUE)
                                    strVALUE = curDATE.ToShortDateString
                                End If
                            Case COL_LIST_견적서.등록일자, COL_LIST_견적서.수정일자, COL_LIST_견적서.폐기일자
                                If strVALUE <> "" Then
                                    strVALUE = Date.Parse(strVALUE).ToString("u").Replace("Z", "")
                                End If
                        End Select

                        Select Case col
                            Case COL_LIST_견적서.출력여부, COL_LIST_견적서.매출여부, COL_LIST_견적서.세액표시여부
                                ' Flag values go through SetFormula so the sheet evaluates True or
                                ' False instead of storing them as text; every other column is
                                ' stored with SetValue.
                                .SetFormula(iROW, col, strVALUE)
                            Case Else
                                .SetValue(iROW, col, strVALUE)
                        End Select

                    Next

                    ' iROW advances once per data row, so here it always equals row.
                    iROW += 1
                Next
            End With

            ' Clearing the local table leaves the values already written to the sheet in place.
            datatable.Clear()

            loadSpread견적서 = True

        Catch e As Exception
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(e.ToString)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Database column names in COL_LIST_견적서 order, 26 entries to match COUNT; a new column has to
    ''' be added at the same position in both lists.
    ''' </summary>
    Public strFieldList() As String = {"출력여부", "매출여부", "견적일자", "견적번호", _
            "자사담당자", "거래처코드", "거래처명", "전화번호", "휴대전화", "팩스", "주소", _
            "유형번호", "공급가액", "세액", "합계금액", "비고", "세액표시여부", _
            "등록일자", "등록자", "수정일자", "수정자", "폐기여부", "폐기일자", "폐기자", "사업장코드", "ID" _
            }

End Class
