Imports System.Data.Odbc

''' <summary>
''' The tax-invoice register: one row per invoice issued, entered or imported, keyed by (등록일자,
''' 등록번호). Its line items are the cls계산서품목리스트 rows with the same key. Its electronic state
''' (approval number, document status, send flag) is the cls세금계산서원장 row with the same
''' 발행코드_PubCode, so 국세청승인번호_NTS_ISSUEID is not a column here. Every value goes to the
''' database as an ODBC parameter, bound by position.
''' </summary>
Public Class cls계산서발행대장
    ''' <summary>
    ''' Every statement in this class uses this name, except the two deletes, which go through 테이블명
    ''' and can add the DB명.DB소유자 prefix.
    ''' </summary>
    Public Shared TBLNAME_계산서발행대장 As String = "계산서발행대장"

    ''' <summary>
    ''' The methods that take no scrid argument (the exist and delete ones) use this field for their
    ''' query gate and for the line-item object they create.
    ''' </summary>
    Public scrid As String
    ''' <summary>
    ''' When set, the deletes work on "DB명.DB소유자.table", as in cls계산서품목리스트.
    ''' </summary>
    Public DB명 As String = ""
    ''' <summary>
    ''' Read only when DB명 is not empty, so the owner part never appears without a database name.
    ''' </summary>
    Public DB소유자 As String = ""

    ' 키
    Public 등록일자 As Date
    ''' <summary>
    ''' 0 means "take the next number" to write레코드 with 추가, and is the value a failed non-key lookup
    ''' leaves behind.
    ''' </summary>
    Public 등록번호 As Integer

    ''' <summary>
    ''' Compared with cls계산서종류.매입세금계산서 in write전자세금계산서 to choose the publish type, and used as the
    ''' first filter of get신규일련번호 and loadSpread.
    ''' </summary>
    Public 계산서종류 As String     ' cls계산서종류: "2" 매출, "5" 매입
    Public 자료종류 As String       ' "0" 직접, "1" 전표, "2" 가져오기
    ''' <summary>
    ''' Together with 전표번호 this links the invoice to a voucher; the (거래일자,전표번호) index serves the
    ''' by-voucher read, exist and delete.
    ''' </summary>
    Public 거래일자 As Date
    Public 전표번호 As Integer
    Public 거래구분 As String       ' "1" 매출, "2" 매입
    Public 과세구분 As String
    Public 세금계산서종류 As String
    Public 책번호_권 As Integer
    Public 책번호_호 As Integer
    ''' <summary>
    ''' Filled from get신규일련번호; its width is six characters, or ten when the year prefix is on.
    ''' </summary>
    Public 일련번호 As String
    Public 거래처코드 As String
    Public 사업자구분 As String
    Public 사업자번호 As String
    Public 상호 As String
    Public 대표자성명 As String
    Public 사업장주소 As String
    Public 업태 As String
    Public 종목 As String
    Public 담당부서명 As String
    Public 담당자명 As String
    Public 담당자전화번호 As String
    Public 담당자이메일 As String
    Public 담당자SMS As String
    ''' <summary>
    ''' The seven amounts are created as g_strFloat columns and read back through the "D"
    ''' conversion, so a NULL amount comes back as a number rather than failing.
    ''' </summary>
    Public 합계공급가액 As Double
    Public 합계세액 As Double
    Public 합계금액 As Double
    Public 현금 As Double
    Public 수표 As Double
    Public 어음 As Double
    Public 외상미수금 As Double
    Public 영수여부 As String
    Public 비고 As String
    Public 메모 As String
    ''' <summary>
    ''' 발행여부, 재발행여부 and 재발행사유 can also be written alone through update재발행여부 without touching the
    ''' other columns.
    ''' </summary>
    Public 발행여부 As String
    Public 발행일자 As Date
    Public 발행자 As String
    Public 재발행여부 As String
    Public 재발행사유 As String
    ''' <summary>
    ''' The join key to the cls세금계산서원장 row and the status history; an empty value means no
    ''' electronic document, and loadSpread then leaves the electronic-status columns blank.
    ''' </summary>
    Public 발행코드_PubCode As String
    Public 등록시간 As Date
    Public 등록자 As String
    ''' <summary>
    ''' Filters loadSpread through 조건_b폐기여부 and is flipped alone by 폐기처리.
    ''' </summary>
    Public 폐기여부 As String
    Public 국세청승인번호_NTS_ISSUEID As String

    ' loadSpread의 검색조건과 결과
    Public 조건_계산서종류 As String = cls계산서종류.세금계산서
    Public 조건_시작일자 As Date = Date.Today
    Public 조건_종료일자 As Date = Date.Today
    Public 조건_b거래처별집계 As Boolean = False
    Public 조건_검색어 As String = ""
    Public 조건_b폐기여부 As Boolean = False
    ''' <summary>
    ''' Reset to zero at the start of every loadSpread and summed row by row, so they describe only
    ''' the last search.
    ''' </summary>
    Public 결과_자료개수 As Integer
    Public 결과_합계공급가액 As Double
    Public 결과_합계세액 As Double
    Public 결과_합계금액 As Double

    ''' <summary>
    ''' The columns after the key, in the order of getValues and of readRow.
    ''' </summary>
    Private Shared ReadOnly 필드목록() As String = {"계산서종류", "자료종류", "거래일자", "전표번호", "거래구분", "과세구분", "세금계산서종류",
        "책번호_권", "책번호_호", "일련번호", "거래처코드", "사업자구분", "사업자번호", "상호", "대표자성명", "사업장주소", "업태", "종목",
        "담당부서명", "담당자명", "담당자전화번호", "담당자이메일", "담당자SMS",
        "합계공급가액", "합계세액", "합계금액", "현금", "수표", "어음", "외상미수금", "영수여부", "비고", "메모",
        "발행여부", "발행일자", "발행자", "재발행여부", "재발행사유", "발행코드_PubCode", "등록시간", "등록자", "폐기여부"}

    ''' <summary>
    ''' scr_id is kept for the methods that take no scrid of their own, and every field starts at
    ''' the defaults of initAll.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub

    ''' <summary>
    ''' The key is cleared before the data, giving a record with 등록번호 0 and every value at the
    ''' table's defaults.
    ''' </summary>
    Public Sub initAll()
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Year 1 is the "not set" date across the class: addParam sends it as NULL and readDate turns
    ''' NULL back into it.
    ''' </summary>
    Public Sub initKey()
        등록일자 = Date.Parse("0001-01-01")
        등록번호 = 0
    End Sub

    ''' <summary>
    ''' These defaults ("0", "1", "T", "01", "N") match the DEFAULT clauses of create계산서발행대장. A
    ''' record written without changes therefore stores the same values the table would supply.
    ''' </summary>
    Public Sub initData()
        계산서종류 = "" : 자료종류 = "0" : 거래일자 = Date.Parse("0001-01-01") : 전표번호 = 0
        거래구분 = "1" : 과세구분 = "T" : 세금계산서종류 = "1"
        책번호_권 = 0 : 책번호_호 = 0 : 일련번호 = ""
        거래처코드 = "" : 사업자구분 = "01" : 사업자번호 = "" : 상호 = "" : 대표자성명 = "" : 사업장주소 = "" : 업태 = "" : 종목 = ""
        담당부서명 = "" : 담당자명 = "" : 담당자전화번호 = "" : 담당자이메일 = "" : 담당자SMS = ""
        합계공급가액 = 0 : 합계세액 = 0 : 합계금액 = 0 : 현금 = 0 : 수표 = 0 : 어음 = 0 : 외상미수금 = 0
        영수여부 = "N" : 비고 = "" : 메모 = ""
        발행여부 = "N" : 발행일자 = Date.Parse("0001-01-01") : 발행자 = "" : 재발행여부 = "N" : 재발행사유 = ""
        발행코드_PubCode = "" : 등록시간 = Date.Parse("0001-01-01") : 등록자 = "" : 폐기여부 = "N"
        국세청승인번호_NTS_ISSUEID = ""
    End Sub

    ''' <summary>
    ''' b키포함 also clears 등록일자 and 등록번호.
    ''' </summary>
    Public Sub init레코드(Optional ByVal b키포함 As Boolean = False)
        ' Without b키포함 the key stays, so a caller can load new data under the same 등록일자 and 등록번호.
        If b키포함 Then initKey()
        initData()
    End Sub

#Region "테이블"

    ''' <summary>
    ''' Creates the table with every column the 패치_계산서발행대장_* steps add to an older one, and its
    ''' two indexes. Like the sibling create functions, an existing table is no error: only a refused
    ''' query gate returns False.
    ''' </summary>
    Public Shared Function create계산서발행대장(ByVal scrid As String) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        Try
            ' This is the only gated step that shows a message. createIndex거래일자 and the other
            ' methods return False silently when the gate refuses.
            If Not DatabaseManager.g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            ' The statement is built in pieces because only the ID column differs between
            ' backends: AUTO_INCREMENT on MySQL, IDENTITY(1,1) otherwise.
            Dim strSQL As String = "CREATE TABLE " & TBLNAME_계산서발행대장 & "("
            If g_작업환경.isDB_MYSQL() Then
                strSQL &= "ID INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL &= "ID INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL &= "등록일자 DATETIME NOT NULL, 등록번호 INTEGER NOT NULL,"
            strSQL &= "계산서종류 CHAR(1) NULL, 자료종류 CHAR(1) NULL DEFAULT '0', 거래일자 DATETIME NULL, 전표번호 INTEGER NULL DEFAULT 0,"
            strSQL &= "거래구분 CHAR(02) NULL DEFAULT '1', 과세구분 CHAR(02) NULL DEFAULT 'T', 세금계산서종류 CHAR(02) NULL DEFAULT '1',"
            strSQL &= "책번호_권 INTEGER NULL, 책번호_호 INTEGER NULL, 일련번호 VARCHAR(10) NULL,"
            strSQL &= "거래처코드 VARCHAR(32) NULL, 사업자구분 CHAR(02) NULL DEFAULT '01', 사업자번호 VARCHAR(32) NULL,"
            strSQL &= "상호 VARCHAR(70) NULL, 대표자성명 VARCHAR(30) NULL, 사업장주소 VARCHAR(150) NULL, 업태 VARCHAR(40) NULL, 종목 VARCHAR(40) NULL,"
            strSQL &= "담당부서명 VARCHAR(40) NULL DEFAULT '', 담당자명 VARCHAR(30) NULL DEFAULT '', 담당자전화번호 VARCHAR(20) NULL DEFAULT '',"
            strSQL &= "담당자이메일 VARCHAR(40) NULL DEFAULT '', 담당자SMS VARCHAR(20) NULL DEFAULT '',"
            ' g_strFloat carries its own trailing comma.
            For Each str금액 As String In New String() {"합계공급가액", "합계세액", "합계금액", "현금", "수표", "어음", "외상미수금"}
                ' No comma is added between amounts because g_strFloat ends with one, and the next
                ' fixed column follows directly.
                strSQL &= str금액 & " " & DatabaseManager.g_strFloat
            Next
            strSQL &= "영수여부 CHAR(1) NULL, 비고 VARCHAR(150) NULL, 메모 VARCHAR(255) NULL,"
            strSQL &= "발행여부 CHAR(1) NULL, 발행일자 DATETIME NULL, 발행자 VARCHAR(32) NULL, 재발행여부 CHAR(1) NULL, 재발행사유 VARCHAR(255) NULL,"
            strSQL &= "발행코드_PubCode VARCHAR(64) NOT NULL DEFAULT '',"
            strSQL &= "등록시간 DATETIME NULL, 등록자 VARCHAR(32) NULL, 폐기여부 CHAR(1) NULL DEFAULT 'N',"
            ' The primary key is the (등록일자,등록번호) pair that every key read, update and delete
            ' filters on; ID is only kept unique.
            strSQL &= "CONSTRAINT 계산서발행대장_PK PRIMARY KEY (등록일자,등록번호),"
            strSQL &= "CONSTRAINT 계산서발행대장_U1 UNIQUE (ID)"
            strSQL &= ")" & DatabaseManager.g_strCHARSET
            odbcCmd.CommandText = strSQL
            ' When the table already exists, this throws into the empty Catch. The IDX2 statement
            ' in the same Try is then skipped, while the IDX1 step below still runs.
            odbcCmd.ExecuteNonQuery()

            odbcCmd.CommandText = "CREATE INDEX 계산서발행대장_IDX2 ON " & TBLNAME_계산서발행대장 & " (발행코드_PubCode)"
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' This runs after the Catch, so the command is released whether the CREATE succeeded or
        ' not.
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)

        ' The result is that of the IDX1 step, which is False only when its own gate refuses.
        Return createIndex거래일자(scrid)
    End Function

    ''' <summary>
    ''' The index behind the by-voucher reads and deletes. An existing index is no error.
    ''' </summary>
    Public Shared Function createIndex거래일자(ByVal scrid As String) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        Try
            ' A failing CREATE INDEX is swallowed below, so this gate is the only way to get
            ' False.
            If Not DatabaseManager.g_canDoQuery(scrid) Then Return False
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)
            odbcCmd.CommandText = "CREATE INDEX 계산서발행대장_IDX1 ON " & TBLNAME_계산서발행대장 & " (거래일자,전표번호)"
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
        Return True
    End Function

    ''' <summary>
    ''' Gives the next serial number of one 계산서종류 in str일련번호: six digits, or with
    ''' 패치_계산서발행대장_일련번호 ten, the issuing year followed by six.
    ''' </summary>
    Public Shared Function get신규일련번호(ByVal scrid As String, ByRef str일련번호 As String, ByVal str계산서종류 As String) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then Return False
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            Dim str앞자리 As String = ""
            ' With the patch the prefix is the current four-digit year, so numbering restarts at
            ' 000001 in each new year.
            If g_작업환경.패치_계산서발행대장_일련번호 Then str앞자리 = Format(Date.Today.Year, "0000")
            ' Each "_" in LIKE matches exactly one character. The pattern therefore takes only
            ' serials of the prefix plus six characters, and a fixed width makes the string MAX
            ' equal the numeric maximum.
            odbcCmd.CommandText = "SELECT MAX(일련번호) AS max_일련번호 FROM " & TBLNAME_계산서발행대장 & " WHERE 계산서종류=? AND 일련번호 LIKE ?"
            addParam(odbcCmd, str계산서종류)
            addParam(odbcCmd, str앞자리 & "______")
            Dim strMax As String = cls공통.checknull(odbcCmd.ExecuteScalar(), "S")
            Dim nMax As Long = 0
            ' Mid skips the prefix. For example, without the patch the prefix is "", "000041"
            ' gives 41 and the result is "000042". With no match, nMax stays 0 and the first
            ' serial is "000001".
            If strMax <> "" Then nMax = CLng(Val(Mid(strMax, str앞자리.Length + 1)))
            str일련번호 = str앞자리 & Format(nMax + 1, "000000")
        Catch ex As Exception
            ' The command is released before the message is shown, and the outer release is never
            ' reached on this path.
            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
        Return True
    End Function

#End Region

#Region "레코드"

    ''' <summary>
    ''' Nothing goes as "", and a date of year 1 (not set) as NULL.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As Object)
        ' Parameters are positional "?" markers, so every caller must add values in exactly the
        ' order of the placeholders in its SQL.
        If value Is Nothing Then value = ""
        ' Only a Date of year 1 becomes NULL. Other values, including zero amounts and empty
        ' strings, are sent as they are.
        If TypeOf value Is Date AndAlso CDate(value).Year = 1 Then value = DBNull.Value
        cmd.Parameters.AddWithValue("?", value)
    End Sub

    ''' <summary>
    ''' The position of each value must match its name in 필드목록, because the INSERT and the UPDATE
    ''' pair them by index alone.
    ''' </summary>
    Private Function getValues() As Object()
        Return New Object() {계산서종류, 자료종류, 거래일자, 전표번호, 거래구분, 과세구분, 세금계산서종류,
            책번호_권, 책번호_호, 일련번호, 거래처코드, 사업자구분, 사업자번호, 상호, 대표자성명, 사업장주소, 업태, 종목,
            담당부서명, 담당자명, 담당자전화번호, 담당자이메일, 담당자SMS,
            합계공급가액, 합계세액, 합계금액, 현금, 수표, 어음, 외상미수금, 영수여부, 비고, 메모,
            발행여부, 발행일자, 발행자, 재발행여부, 재발행사유, 발행코드_PubCode, 등록시간, 등록자, 폐기여부}
    End Function

    Private Shared Function readDate(ByVal value As Object) As Date
        ' Both Nothing and DBNull map to the year-1 sentinel, matching what addParam turns into
        ' NULL on the way in.
        If value Is Nothing OrElse IsDBNull(value) Then Return Date.Parse("0001-01-01")
        Return CDate(value)
    End Function

    Private Sub readRow(ByVal dr As OdbcDataReader)
        ' Columns are read by name, so this works for SELECT * as well as for the wider joined row
        ' of loadSpread.
        Dim S As Func(Of String, String) = Function(name As String) cls공통.checknull(dr(name), "S")
        Dim D As Func(Of String, Double) = Function(name As String) CDbl(cls공통.checknull(dr(name), "D"))
        등록일자 = readDate(dr("등록일자")) : 등록번호 = CInt(cls공통.checknull(dr("등록번호"), "N"))
        계산서종류 = S("계산서종류") : 자료종류 = S("자료종류") : 거래일자 = readDate(dr("거래일자"))
        전표번호 = CInt(cls공통.checknull(dr("전표번호"), "N"))
        거래구분 = S("거래구분") : 과세구분 = S("과세구분") : 세금계산서종류 = S("세금계산서종류")
        책번호_권 = CInt(cls공통.checknull(dr("책번호_권"), "N")) : 책번호_호 = CInt(cls공통.checknull(dr("책번호_호"), "N"))
        일련번호 = S("일련번호") : 거래처코드 = S("거래처코드") : 사업자구분 = S("사업자구분") : 사업자번호 = S("사업자번호")
        상호 = S("상호") : 대표자성명 = S("대표자성명") : 사업장주소 = S("사업장주소") : 업태 = S("업태") : 종목 = S("종목")
        담당부서명 = S("담당부서명") : 담당자명 = S("담당자명") : 담당자전화번호 = S("담당자전화번호")
        담당자이메일 = S("담당자이메일") : 담당자SMS = S("담당자SMS")
        합계공급가액 = D("합계공급가액") : 합계세액 = D("합계세액") : 합계금액 = D("합계금액")
        현금 = D("현금") : 수표 = D("수표") : 어음 = D("어음") : 외상미수금 = D("외상미수금")
        영수여부 = S("영수여부") : 비고 = S("비고") : 메모 = S("메모")
        발행여부 = S("발행여부") : 발행일자 = readDate(dr("발행일자")) : 발행자 = S("발행자")
        재발행여부 = S("재발행여부") : 재발행사유 = S("재발행사유") : 발행코드_PubCode = S("발행코드_PubCode")
        등록시간 = readDate(dr("등록시간")) : 등록자 = S("등록자") : 폐기여부 = S("폐기여부")
    End Sub

    ''' <summary>
    ''' The reads clear the record first. When no row matches they return True with 등록번호 0, which is
    ''' how the callers tell that no invoice exists; a database error gives False after a message.
    ''' </summary>
    Private Function readWhere(ByVal scrid As String, ByVal strWhere As String, ByVal ParamArray values() As Object) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then Return False
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)
            ' With several matches the newest key comes first. This is how the voucher lookup gets
            ' the latest invoice, since only one row is read.
            odbcCmd.CommandText = "SELECT * FROM " & TBLNAME_계산서발행대장 & " WHERE " & strWhere & " ORDER BY 등록일자 DESC, 등록번호 DESC"
            For Each v As Object In values
                addParam(odbcCmd, v)
            Next
            dtrResult = odbcCmd.ExecuteReader
            ' A key lookup keeps the key fields, so when nothing matches they stay as given and
            ' only the data is reset. The other lookups also clear the key, so no match leaves
            ' 등록번호 0.
            If strWhere.StartsWith("등록일자=") Then init레코드() Else init레코드(True)
            ' At most the first row is loaded; any further matches are ignored.
            If dtrResult.Read() Then readRow(dtrResult)
            dtrResult.Close()
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
        Return True
    End Function

    ''' <summary>
    ''' Reads the record of 등록일자 and 등록번호.
    ''' </summary>
    Public Function read레코드(ByVal scrid As String) As Boolean
        ' .Date drops the time part, matching write레코드, which stores 등록일자 without one.
        Return readWhere(scrid, "등록일자=? AND 등록번호=?", 등록일자.Date, 등록번호)
    End Function

    ''' <summary>
    ''' Reads the record of a publish code (the voucher list keeps it as 계산서관리번호).
    ''' </summary>
    Public Function read레코드(ByVal scrid As String, ByVal str발행코드 As String) As Boolean
        Return readWhere(scrid, "발행코드_PubCode=?", str발행코드)
    End Function

    ''' <summary>
    ''' Reads the latest record issued for a voucher.
    ''' </summary>
    Public Function read레코드(ByVal scrid As String, ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Return readWhere(scrid, "거래일자=? AND 전표번호=?", dt거래일자.Date, n전표번호)
    End Function

    ''' <summary>
    ''' 추가 with 등록번호 0 takes the next number of that 등록일자 and leaves it in 등록번호, so that the
    ''' caller can key the line items on it; 갱신 rewrites every column but the key. Errors are rethrown
    ''' with the original text, as in cls계산서품목리스트.
    ''' </summary>
    Public Function write레코드(ByVal scrid As String, ByVal str기록방법 As String) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then Return False
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)
            등록일자 = 등록일자.Date
            Dim values() As Object = getValues()
            Dim strSQL As String

            Select Case str기록방법
                Case DatabaseManager.cls기록종류.추가
                    ' The next number is MAX+1 for that 등록일자. When the day has no rows, MAX is
                    ' NULL, read as 0, and the first number is 1; after 3 the next is 4.
                    If 등록번호 = 0 Then
                        odbcCmd.CommandText = "SELECT MAX(등록번호) FROM " & TBLNAME_계산서발행대장 & " WHERE 등록일자=?"
                        addParam(odbcCmd, 등록일자)
                        등록번호 = CInt(cls공통.checknull(odbcCmd.ExecuteScalar(), "N")) + 1
                        ' The same command is reused for the INSERT, so the MAX parameter must be
                        ' removed, or it would shift every position by one.
                        odbcCmd.Parameters.Clear()
                    End If
                    strSQL = "INSERT INTO " & TBLNAME_계산서발행대장 & " (등록일자,등록번호," & String.Join(",", 필드목록) & ") VALUES (?,?"
                    ' 42 field names give 42 "?" characters, each replaced by ",?"; after the two
                    ' key markers that makes 44 placeholders. With three names, "???" becomes
                    ' ",?,?,?" and the list ends "(?,?,?,?,?)".
                    strSQL &= New String("?"c, 필드목록.Length).Replace("?", ",?") & ")"
                    addParam(odbcCmd, 등록일자)
                    addParam(odbcCmd, 등록번호)
                    For Each v As Object In values
                        addParam(odbcCmd, v)
                    Next
                Case DatabaseManager.cls기록종류.갱신
                    ' Joining with "=?," and appending "=?" gives "계산서종류=?,…,폐기여부=?". The 42
                    ' values go first and the key last, in the order of the SQL.
                    strSQL = "UPDATE " & TBLNAME_계산서발행대장 & " SET " & String.Join("=?,", 필드목록) & "=? WHERE 등록일자=? AND 등록번호=?"
                    For Each v As Object In values
                        addParam(odbcCmd, v)
                    Next
                    addParam(odbcCmd, 등록일자)
                    addParam(odbcCmd, 등록번호)
                Case Else
                    ' An unknown mode reaches the Catch and comes back out as a rethrown
                    ' exception, not as False.
                    Throw New Exception("기록방법을 지정하지 않았습니다.")
            End Select
            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            ' The new exception carries ex.ToString, so the message includes the original type and
            ' stack text, but callers can no longer catch by the original exception type.
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
        Return True
    End Function

    ''' <summary>
    ''' Runs one statement on the register with the given values; errors are rethrown.
    ''' </summary>
    Private Function execute(ByVal scrid As String, ByVal strSQL As String, ByVal ParamArray values() As Object) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        ' Starts True so that non-SELECT statements report success; only a SELECT can give False,
        ' when it returns no rows.
        Dim bFound As Boolean = True
        Try
            If Not DatabaseManager.g_canDoQuery(scrid) Then Return False
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)
            odbcCmd.CommandText = strSQL
            For Each v As Object In values
                addParam(odbcCmd, v)
            Next
            If strSQL.StartsWith("SELECT") Then
                dtrResult = odbcCmd.ExecuteReader
                ' Only whether a row exists is used; the reader is closed without reading it.
                bFound = dtrResult.HasRows
                dtrResult.Close()
            Else
                ' The affected-row count is not checked, so an UPDATE or DELETE matching nothing
                ' still returns True.
                odbcCmd.ExecuteNonQuery()
            End If
            odbcCmd.Parameters.Clear()
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
        Return bFound
    End Function

    Public Function exist레코드BY발행코드() As Boolean
        ' Uses the field scrid from the constructor and the record's current 발행코드_PubCode.
        Return execute(scrid, "SELECT ID FROM " & TBLNAME_계산서발행대장 & " WHERE 발행코드_PubCode=?", 발행코드_PubCode)
    End Function

    Public Function exist레코드BY전표번호(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        ' The date is truncated like the stored 거래일자 values, so a time part on the argument cannot
        ' prevent a match.
        Return execute(scrid, "SELECT ID FROM " & TBLNAME_계산서발행대장 & " WHERE 거래일자=? AND 전표번호=?", dt거래일자.Date, n전표번호)
    End Function

    ''' <summary>
    ''' Sets 발행여부, 재발행여부 and 재발행사유 of this record as they stand in the fields.
    ''' </summary>
    Public Function update재발행여부(ByVal scrid As String) As Boolean
        ' 등록일자 is truncated so the key matches a row written by write레코드.
        Return execute(scrid, "UPDATE " & TBLNAME_계산서발행대장 & " SET 발행여부=?, 재발행여부=?, 재발행사유=? WHERE 등록일자=? AND 등록번호=?",
                       발행여부, 재발행여부, 재발행사유, 등록일자.Date, 등록번호)
    End Function

    ''' <summary>
    ''' Discards ("Y") or restores ("N") this record as 폐기여부 stands.
    ''' </summary>
    Public Function 폐기처리(ByVal scrid As String) As Boolean
        ' Only 폐기여부 changes, so the line items and the electronic ledger row are left as they are.
        Return execute(scrid, "UPDATE " & TBLNAME_계산서발행대장 & " SET 폐기여부=? WHERE 등록일자=? AND 등록번호=?",
                       폐기여부, 등록일자.Date, 등록번호)
    End Function

    ''' <summary>
    ''' When DB명 is empty the plain name is used, as in every other statement of the class.
    ''' </summary>
    Private Function 테이블명() As String
        If DB명 = "" Then Return TBLNAME_계산서발행대장
        Return DB명 & "." & DB소유자 & "." & TBLNAME_계산서발행대장
    End Function

    ''' <summary>
    ''' Deletes the invoice of 등록일자/등록번호 together with its line items.
    ''' </summary>
    Public Function delete레코드BY등록번호(ByVal dt등록일자 As Date, ByVal n등록번호 As Integer) As Boolean
        ' The line-item object gets the same database prefix, so both deletes work on the same
        ' database.
        Dim 품목 As New cls계산서품목리스트(scrid)
        품목.DB명 = DB명 : 품목.DB소유자 = DB소유자
        ' The line items go first, and the invoice row is kept when their delete reports failure.
        If Not 품목.delete레코드BY등록번호(dt등록일자.Date, n등록번호) Then Return False
        ' Both deletes use the same truncated date, so the header and its items are matched on the
        ' same key.
        Return execute(scrid, "DELETE FROM " & 테이블명() & " WHERE 등록일자=? AND 등록번호=?", dt등록일자.Date, n등록번호)
    End Function

    ''' <summary>
    ''' Deletes every invoice recorded for a voucher, with their line items.
    ''' </summary>
    Public Function delete레코드BY전표번호(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        ' The keys are collected first and the reader is closed before any delete runs, because
        ' each delete opens its own command.
        Dim keys As New List(Of Object())
        Try
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)
            odbcCmd.CommandText = "SELECT 등록일자, 등록번호 FROM " & 테이블명() & " WHERE 거래일자=? AND 전표번호=?"
            addParam(odbcCmd, dt거래일자.Date)
            addParam(odbcCmd, n전표번호)
            dtrResult = odbcCmd.ExecuteReader
            While dtrResult.Read()
                keys.Add(New Object() {readDate(dtrResult(0)), CInt(dtrResult(1))})
            End While
            dtrResult.Close()
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            Throw New Exception(ex.ToString)
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)

        For Each key As Object() In keys
            ' The loop stops at the first failure; invoices already deleted stay deleted.
            If Not delete레코드BY등록번호(CDate(key(0)), CInt(key(1))) Then Return False
        Next
        Return True
    End Function

#End Region

#Region "전자세금계산서"

    ''' <summary>
    ''' Records this invoice, once the connector has accepted it, as its cls세금계산서원장 row: the
    ''' company supplies, the register's partner receives, and the status starts as the table's
    ''' defaults (30 수신자미확인, 10 미전송).
    ''' </summary>
    Public Function write전자세금계산서(ByVal scrid As String, ByVal str기록방법 As String) As Boolean
        ' The ledger row is filled from this record's current fields, so the record must be loaded
        ' or filled before the call.
        Dim 원장 As New cls세금계산서원장(scrid)
        With 원장
            ' The sequence is the registration date as text followed by 등록번호 padded to five
            ' digits; for example, 등록번호 7 adds "00007".
            .날짜일련번호_ResSeq = cls공통.getStrDate2(등록일자, False) & Format(등록번호, "00000")
            .수정코드_DocType = ""
            .문서종류_DocCode = "02"
            ' Val reads the leading digits of the code, so "1" becomes 1, and text with no leading
            ' digits becomes 0.
            .세금계산서종류_EBillKind = CInt(Val(세금계산서종류))
            ' Only the first character of 과세구분 is sent, so the default "T" goes as "T".
            .과세구분_Customs = Left(과세구분, 1)
            .일련번호_TaxSNum = 일련번호
            .문서구분_DocAttr = "N"
            .발행일자_PubDate = cls공통.getStrDate2(등록일자, False)
            .시스템코드_SystemCode = "KF"
            ' A purchase invoice is sent as "R" and every other 계산서종류 as "S".
            .발행구분_PubType = If(계산서종류 = cls계산서종류.매입세금계산서, "R", "S")
            ' "R" when payment is marked received (영수여부 "Y"), otherwise "D".
            .발행양식_PubForm = If(영수여부 = "Y", "R", "D")
            .비고_Remarks = 비고
            ' The supplier side is always the company from g_작업환경.회사정보; only the receiving side
            ' comes from the register row.
            With g_작업환경.회사정보
                원장.공급자사업자등록번호_CoRegNo = cls공통.checknull(.사업자번호, "S").Replace("-", "")
                원장.공급자상호_CoName = .상호
                원장.공급자대표자_CoCeo = .대표자
                원장.공급자주소_CoAddr = .주소
                원장.공급자업태_CoBizType = .업태
                원장.공급자종목_CoBizSub = .업종
                원장.공급자담당자부서명_MemDeptName = .담당부서명
                원장.공급자담당자명_MemName = .담당자명
                원장.공급자담당자이메일_Email = .담당자이메일
                원장.공급자담당자전화번호_Tel = .담당자전화번호
            End With
            .공급받는자사업자구분_RecCoRegNoType = 사업자구분
            .공급받는자사업자번호_RecCoRegNo = 사업자번호.Replace("-", "")
            .공급받는자상호_RecCoName = 상호
            .공급받는자대표자_RecCoCeo = 대표자성명
            .공급받는자주소_RecCoAddr = 사업장주소
            .공급받는자업태_RecCoBizType = 업태
            .공급받는자종목_RecCoBizSub = 종목
            .공급받는자담당자부서명_RecMemDeptName = 담당부서명
            .공급받는자담당자명_RecMemName = 담당자명
            .공급받는자담당자이메일_RecEmail = 담당자이메일
            .공급받는자담당자전화번호_RecTel = 담당자전화번호
            .공급가액_SupPrice = 합계공급가액
            .세액_Tax = 합계세액
            .현금_Cash = 현금
            .수표_Cheque = 수표
            .어음_Bill = 어음
            .외상미수금_Outstand = 외상미수금
            .발행종류_PubKind = "N"
            .발행처리상태_LoadStatus = 0
            .발행코드_PubCode = 발행코드_PubCode
            ' A record marked for reissue is sent with issue state "U"; otherwise "N".
            .전자문서발급상태_PubStatus = If(재발행여부 = "Y", "U", "N")
            .SMS = 담당자SMS
            .국세청승인번호_NTS_ISSUEID = ""
            .문서상태_Status = "30"
            .취소사유_Reason = ""
            .전송여부_nts = "10"
        End With
        ' str기록방법 is passed on unchanged, so the ledger row is added or updated under the same
        ' rule as write레코드.
        Return 원장.write레코드(str기록방법)
    End Function

    ''' <summary>
    ''' Reads the connector's status answer (see stubs/EB_CONNECTORLib) for this record's 발행코드, or the
    ''' first invoice in it when 발행코드 is empty. False when the answer holds no such invoice.
    ''' </summary>
    Public Function xml_getEbillStatus(ByVal strXml As String, ByRef s발행코드 As String, ByRef s문서종류 As String,
                                       ByRef s발급상태 As String, ByRef s발행구분 As String, ByRef s문서상태 As String,
                                       ByRef s취소사유 As String, ByRef s전송여부 As String, ByRef s국세청승인번호 As String) As Boolean
        Try
            Dim doc As New System.Xml.XmlDocument
            ' Removing a leading XML declaration lets LoadXml parse the string even when the
            ' declaration names an encoding that differs from the string's.
            doc.LoadXml(System.Text.RegularExpressions.Regex.Replace(cls공통.checknull(strXml, "S"), "^\s*<\?xml[^>]*\?>", ""))
            ' The XPath searches the whole document for data elements carrying a pubcode
            ' attribute. A missing attribute yields "" from GetAttribute.
            For Each data As System.Xml.XmlElement In doc.SelectNodes("//data[@pubcode]")
                ' With an empty 발행코드_PubCode nothing is skipped, so the first element found is
                ' returned.
                If 발행코드_PubCode <> "" AndAlso data.GetAttribute("pubcode") <> 발행코드_PubCode Then Continue For
                s발행코드 = data.GetAttribute("pubcode")
                s문서종류 = data.GetAttribute("docspec")
                s발급상태 = data.GetAttribute("pubstatus")
                s발행구분 = data.GetAttribute("pubtype")
                s문서상태 = data.GetAttribute("status")
                s취소사유 = data.GetAttribute("reason")
                s전송여부 = data.GetAttribute("nts")
                s국세청승인번호 = data.GetAttribute("issueid")
                ' The outputs are set only on a match; on False they keep whatever the caller
                ' passed in.
                Return True
            Next
        Catch ex As System.Xml.XmlException
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Stores the approval number and status of this 발행코드 on its cls세금계산서원장 row.
    ''' </summary>
    Public Function update국세청승인번호(ByVal scrid As String, ByVal str승인번호 As String, ByVal str문서상태 As String,
                                   ByVal str취소사유 As String, ByVal str전송여부 As String) As Boolean
        Dim 원장 As New cls세금계산서원장(scrid)
        원장.발행코드_PubCode = 발행코드_PubCode
        ' Only 발행코드_PubCode is copied to the ledger object, so the update is keyed on it alone.
        Return 원장.update국세청승인번호(str승인번호, str문서상태, str취소사유, str전송여부)
    End Function

    ''' <summary>
    ''' Adds the received status to the status history of this 발행코드, dated now; a status equal to
    ''' the latest one stored is not added again.
    ''' </summary>
    Public Function update상태수신Hist(ByVal scrid As String, ByVal str문서상태 As String, ByVal str취소사유 As String,
                                  ByVal str전송여부 As String, ByVal str승인번호 As String) As Boolean
        Dim hist As New cls세금계산서상태수신HISTORY(scrid)
        hist.발행코드_PubCode = 발행코드_PubCode
        ' The timestamp is taken at call time, not from the connector's answer.
        hist.상태값변경날짜_StatusDate = cls공통.getStrDateTime2(Date.Now, False)
        hist.상태값_Status = str문서상태
        hist.취소사유_Reason = str취소사유
        ' Each call adds a history record through 추가.
        Return hist.write레코드(DatabaseManager.cls기록종류.추가)
    End Function

#End Region

#Region "검색"

    ''' <summary>
    ''' Fills the invoice list of ElectronicDocumentForm (its columns 0 to 28) from the 조건_ fields, one
    ''' row per invoice, or per customer with 조건_b거래처별집계, and sets the 결과_ totals.
    ''' </summary>
    Public Function loadSpread(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread,
                               Optional ByRef st1 As System.Windows.Forms.StatusBar = Nothing) As Boolean
        Dim odbcCmd As OdbcCommand = Nothing
        Dim dtrResult As OdbcDataReader = Nothing
        결과_자료개수 = 0 : 결과_합계공급가액 = 0 : 결과_합계세액 = 0 : 결과_합계금액 = 0
        Try
            ' The sheet is emptied first, so a refused gate or an error leaves an empty list, not
            ' the previous result.
            spread.ActiveSheet.RowCount = 0
            If Not DatabaseManager.g_canDoQuery(scrid) Then Return False
            DatabaseManager.setodbcCmd(odbcCmd, dtrResult)

            Dim strSQL As String
            If 조건_b거래처별집계 Then
                ' Grouping is by 거래처코드 alone. When one customer's rows differ in name or address,
                ' MAX picks a single value per column.
                strSQL = "SELECT 대장.거래처코드, MAX(대장.사업자번호) AS 사업자번호, MAX(대장.상호) AS 상호, MAX(대장.대표자성명) AS 대표자성명"
                strSQL &= ", MAX(대장.사업장주소) AS 사업장주소, MAX(대장.업태) AS 업태, MAX(대장.종목) AS 종목, COUNT(*) AS 자료개수"
                strSQL &= ", SUM(대장.합계금액) AS 합계금액, SUM(대장.합계공급가액) AS 합계공급가액, SUM(대장.합계세액) AS 합계세액"
                strSQL &= " FROM " & TBLNAME_계산서발행대장 & " 대장"
            Else
                ' The LEFT JOIN keeps invoices without a ledger row; their EB columns come back
                ' NULL and are read as "". A constant 자료개수 of 1 lets the totals below add up both
                ' query forms the same way.
                strSQL = "SELECT 대장.*, 1 AS 자료개수, eb.전자문서발급상태_PubStatus AS EB발행, eb.문서상태_Status AS EB상태"
                strSQL &= ", eb.전송여부_nts AS 전송여부, eb.국세청승인번호_NTS_ISSUEID AS 국세청승인번호"
                strSQL &= " FROM " & TBLNAME_계산서발행대장 & " 대장"
                strSQL &= " LEFT JOIN " & cls세금계산서원장.TBLNAME_세금계산서원장 & " eb ON 대장.발행코드_PubCode=eb.발행코드_PubCode"
            End If
            ' The four parameters that follow must stay in this order; the search-term parameters
            ' are added after them to match the AND clause appended later.
            strSQL &= " WHERE 대장.계산서종류=? AND 대장.등록일자>=? AND 대장.등록일자<=? AND 대장.폐기여부=?"
            addParam(odbcCmd, 조건_계산서종류)
            addParam(odbcCmd, 조건_시작일자.Date)
            addParam(odbcCmd, 조건_종료일자.Date)
            ' Only one state is listed at a time: discarded invoices when 조건_b폐기여부 is set,
            ' otherwise those still in use.
            addParam(odbcCmd, If(조건_b폐기여부, "Y", "N"))
            If 조건_검색어 <> "" Then
                ' The same %term% is bound three times, one for each LIKE, so a substring of the
                ' name, the code or the number matches.
                strSQL &= " AND (대장.상호 LIKE ? OR 대장.거래처코드 LIKE ? OR 대장.사업자번호 LIKE ?)"
                For i As Integer = 1 To 3
                    addParam(odbcCmd, "%" & 조건_검색어 & "%")
                Next
            End If
            If 조건_b거래처별집계 Then
                strSQL &= " GROUP BY 대장.거래처코드 ORDER BY 대장.거래처코드"
            Else
                strSQL &= " ORDER BY 대장.등록일자, 대장.등록번호"
            End If
            odbcCmd.CommandText = strSQL
            dtrResult = odbcCmd.ExecuteReader

            Dim sht As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
            Dim r As Integer = 0
            While dtrResult.Read()
                Dim S As Func(Of String, String) = Function(name As String) cls공통.checknull(dtrResult(name), "S")
                Dim D As Func(Of String, Double) = Function(name As String) CDbl(cls공통.checknull(dtrResult(name), "D"))
                ' The sheet grows one row per record, so RowCount always equals the number of rows
                ' read so far.
                sht.RowCount = r + 1
                sht.SetValue(r, 12, S("거래처코드"))
                sht.SetValue(r, 13, S("사업자번호"))
                sht.SetValue(r, 14, S("상호"))
                sht.SetValue(r, 15, S("대표자성명"))
                sht.SetValue(r, 16, S("사업장주소"))
                sht.SetValue(r, 19, D("합계금액"))
                sht.SetValue(r, 20, D("합계공급가액"))
                sht.SetValue(r, 21, D("합계세액"))
                sht.SetValue(r, 22, S("업태"))
                sht.SetValue(r, 23, S("종목"))
                If 조건_b거래처별집계 Then
                    ' In the per-customer view, column 18 repeats the customer's summed 합계금액.
                    sht.SetValue(r, 18, D("합계금액"))
                Else
                    sht.SetValue(r, 0, False)
                    sht.SetValue(r, 1, cls세금계산서원장.get과세구분명(Left(S("과세구분"), 1)))
                    sht.SetValue(r, 2, S("영수여부") = "Y")
                    sht.SetValue(r, 3, S("발행여부") = "Y")
                    sht.SetValue(r, 4, S("재발행여부") = "Y")
                    ' Without a publish code there is no ledger row, so the three electronic-state
                    ' columns are left empty.
                    If S("발행코드_PubCode") <> "" Then
                        sht.SetValue(r, 5, cls세금계산서원장.get전자문서발급상태명(S("EB발행")))
                        sht.SetValue(r, 6, S("EB상태"))
                        sht.SetValue(r, 7, cls세금계산서원장.get국세청전송상태명(S("전송여부")))
                    End If
                    sht.SetValue(r, 8, readDate(dtrResult("등록일자")).ToShortDateString())
                    sht.SetValue(r, 9, CInt(cls공통.checknull(dtrResult("등록번호"), "N")))
                    sht.SetValue(r, 10, S("책번호_권") & "-" & S("책번호_호"))
                    sht.SetValue(r, 11, S("일련번호"))
                    sht.SetValue(r, 17, S("메모"))
                    sht.SetValue(r, 24, S("담당자전화번호"))
                    Dim dt거래일자 As Date = readDate(dtrResult("거래일자"))
                    ' A year-1 date, meaning a NULL or unset 거래일자, leaves the cell blank instead
                    ' of showing the sentinel.
                    If dt거래일자.Year > 1 Then sht.SetValue(r, 25, dt거래일자.ToShortDateString())
                    sht.SetValue(r, 26, CInt(cls공통.checknull(dtrResult("전표번호"), "N")))
                    sht.SetValue(r, 27, S("발행코드_PubCode"))
                    sht.SetValue(r, 28, S("국세청승인번호"))
                End If
                결과_자료개수 += CInt(cls공통.checknull(dtrResult("자료개수"), "N"))
                결과_합계금액 += D("합계금액")
                결과_합계공급가액 += D("합계공급가액")
                결과_합계세액 += D("합계세액")
                ' The count comes from 자료개수, so in the per-customer view 결과_자료개수 is the number of
                ' invoices, not the number of rows shown.
                r += 1
            End While
            dtrResult.Close()
        Catch ex As Exception
            DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
        DatabaseManager.resetodbcCmd(odbcCmd, dtrResult)
        Return True
    End Function

#End Region

End Class
