Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports System.Data.Odbc
Imports System.IO
Imports System.Net
Imports System.Text

''' <summary>
''' Holds one row of the 허브메카주문서 table, keyed by 사업장코드, 자료종류 and 주문번호, in public fields. The
''' instance methods read and write that row through ODBC and fill a FarPoint Spread sheet from the
''' search fields. importHTML downloads a settlement table over HTTP, parses it into a sheet, and
''' writes each row plus its related account, order-line and product-master records in one
''' transaction. assignToSale and assignToBuy copy a loaded row into sale or purchase objects.
''' </summary>
Public Class cls허브메카주문서
    ''' <summary>
    ''' Screen id passed to g_canDoQuery, to disErrMsg when an error is shown, and to the
    ''' constructors of the helper classes created in importHTML, assignToSale and assignToBuy.
    ''' </summary>
    Public scrid As String

    Public Const clsName As String = "허브메카주문서"

    ''' <summary>
    ''' Must be set before loadHTML is called, because the progress window is centred from this
    ''' form's Left, Top, Width and Height before loadHTML's Try block starts. A Nothing here throws
    ''' out to the caller.
    ''' </summary>
    Public frmParent As Form

    ' 키 ID
    Public ID As Long

    ' 키 1
	Public 사업장코드 As String

    ' 키 2
    Public 자료종류 As String

    ' 키 3
    Public 주문번호 As String

    ' 필드

    Public 접수일 As Date
    ''' <summary>
    ''' 개통일 is part of the table's primary key, but write레코드 looks rows up only by the three-part
    ''' key. It writes 개통일 only when the year is above 1.
    ''' </summary>
    Public 개통일 As Date

    ''' <summary>
    ''' The code/name pairs for 모점, 대리점 and 가입자 supply the customer code and name in assignToSale
    ''' and assignToBuy. Which pair is used depends on 자료종류.
    ''' </summary>
    Public 모점코드 As String
    Public 모점명 As String
    Public 대리점코드 As String
    Public 대리점명 As String
    Public 가입자명 As String

    ''' <summary>
    ''' importHTML compares this against the literal strings "bank" and "card" to decide which
    ''' payment master record it writes.
    ''' </summary>
    Public 결제방법 As String
    Public 결제일 As Date

    ''' <summary>
    ''' Holds one of the cls정산상태 code strings. The matching 정산상태명 is rebuilt from the code by
    ''' read레코드 and is never stored in the table.
    ''' </summary>
    Public 정산상태코드 As String
    Public 정산상태명 As String
    Public 계산서상태코드 As String
    Public 계산서상태명 As String

    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품코드 As String
    Public 통신사 As String
    Public 상품명 As String
    Public 약정 As String
    Public 옵션 As String

    ''' <summary>
    ''' 수수료 is the fee without VAT and 부가세포함수수료 the fee with VAT. importHTML picks one by 계산서상태코드,
    ''' and assignToSale/assignToBuy pick one by their b부가세포함여부 flag.
    ''' </summary>
    Public 수수료 As Double
    Public 부가세포함수수료 As Double

    Public 수량 As Double

    ''' <summary>
    ''' Stored as single-character "Y"/"N" flags. Only update승인여부 and update취소여부 change them on an
    ''' existing row; the UPDATE branch of write레코드 leaves them alone.
    ''' </summary>
    Public 승인여부 As String
    Public 취소여부 As String
    Public 승인일자 As Date
    ''' <summary>
    ''' A zero 승인번호 means no approval. write레코드 then omits 승인일자, and loadSpread shows the approval
    ''' date as blank. 전표번호 and 전표일자 follow the same rule.
    ''' </summary>
    Public 승인번호 As Integer
    Public 전표일자 As Date
    Public 전표번호 As Integer

    Public 은행명 As String
    Public 계좌번호 As String
    ''' <summary>
    ''' The 만상_ fields are not columns of the table and are never set by read레코드 or importHTML. Only
    ''' assignToSale and assignToBuy read them. A non-empty 만상_은행코드 or 만상_카드번호 sends the amount to
    ''' the bank or card total.
    ''' </summary>
    Public 만상_은행코드 As String
    Public 만상_은행명 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_계좌명 As String

    Public 카드명 As String
    Public 카드번호 As String
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String

    ''' <summary>
    ''' Settlement-status codes with their display names. The names are the values shown in the
    ''' spread, and the codes are the values stored in 정산상태코드.
    ''' </summary>
    Public Class cls정산상태
        Public Shared 미정산 As String = "001"
        Public Shared 정산대기 As String = "002"
        Public Shared 정산완료 As String = "003"

        Public Shared 미정산_명칭 As String = "미정산"
        Public Shared 정산대기_명칭 As String = "정산대기"
        Public Shared 정산완료_명칭 As String = "정산완료"

        Public Shared Function get미정산명칭() As String
            Return 미정산_명칭
        End Function
        Public Shared Function get정산대기명칭() As String
            Return 정산대기_명칭
        End Function
        Public Shared Function get정산완료명칭() As String
            Return 정산완료_명칭
        End Function
        ''' <summary>
        ''' Maps a stored status code to its display name. An empty or unknown code gives "", so a
        ''' blank cell in the spread means an unrecognised code. The Case labels are Shared fields
        ''' rather than constants, which VB's Select Case allows.
        ''' </summary>
        Public Shared Function get명칭(ByVal strVal As String) As String
            Dim 명칭 As String

            명칭 = ""

            Select Case strVal
                Case 미정산
                    명칭 = "미정산"
                Case 정산대기
                    명칭 = "정산대기"
                Case 정산완료
                    명칭 = "정산완료"
            End Select

            Return 명칭
        End Function
    End Class

    ''' <summary>
    ''' Tax-invoice status codes. importHTML treats 발행 as "the fee includes VAT" when it prices the
    ''' order line.
    ''' </summary>
    Public Class cls계산서상태
        Public Shared 미발행 As String = "001"
        Public Shared 발행 As String = "002"

        ''' <summary>
        ''' Same lookup as cls정산상태.get명칭: "001" gives 미발행, "002" gives 발행, and anything else gives
        ''' "".
        ''' </summary>
        Public Shared Function get명칭(ByVal strVal As String) As String
            Dim 명칭 As String

            명칭 = ""

            Select Case strVal
                Case 미발행
                    명칭 = "미발행"
                Case 발행
                    명칭 = "발행"
            End Select

            Return 명칭
        End Function
    End Class

    Public m_cls주문상품 As New cls허브메카주문상품("")

    ''' <summary>
    ''' Shared table name concatenated into every SQL statement in this class, including the CREATE
    ''' TABLE and CREATE INDEX statements.
    ''' </summary>
    Public Shared TBLNAME_허브메카주문서 As String = "허브메카주문서"

    ''' <summary>
    ''' Indexed by COL_LIST values (0 to 35), so slot k names the database column shown in spread
    ''' column k. Slots 13/25 and 14/26 name the same status-code columns: the 정산상태 and 계산서상태
    ''' columns convert the code to a name, while the *코드 columns show the raw code.
    ''' </summary>
    Public strFieldList(35) As String

    ''' <summary>
    ''' The 검색조건_ fields form the input of loadSpread and must be set before it is called. 사업장코드 is
    ''' preset by the constructor; the rest start empty, False or zero.
    ''' </summary>
    Public 검색조건_사업장코드 As String
    Public 검색조건_자료종류 As String
    ''' <summary>
    ''' Not a value but a column name such as 접수일 or 결제일. It is pasted into the WHERE and ORDER BY
    ''' clauses, so it must name a real date column.
    ''' </summary>
    Public 검색조건_검색일 As String
    Public 검색조건_시작일자 As Date
    Public 검색조건_종료일자 As Date
    Public 검색조건_정산상태코드 As String
    Public 검색조건_계산서상태코드 As String
    ''' <summary>
    ''' When True the approval and cancellation flags are not filtered. When False, rows must match
    ''' both b승인여부 and b취소여부 exactly.
    ''' </summary>
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b승인여부 As Boolean
    Public 검색조건_b취소여부 As Boolean
    ''' <summary>
    ''' Column names, each tested with LIKE against 검색조건_검색어. The array must be assigned whenever
    ''' 검색어 is non-empty, because loadSpread calls UBound on it.
    ''' </summary>
    Public 검색조건_검색항목() As String
    Public 검색조건_검색어 As String
    ''' <summary>
    ''' Row cap applied after the query returns. It is ignored when 검색조건_b인증여부 is True.
    ''' </summary>
    Public 검색조건_n최대개수 As Integer
    Public 검색조건_b인증여부 As Boolean

    ''' <summary>
    ''' Number of rows loadSpread actually wrote to the sheet, after the cap. It is reset to 0 at
    ''' the start of each load.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Fills strFieldList first, then resets the key and data fields. initKey and initData are also
    ''' reused later: importHTML calls both before its row loop.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        ' These assignments must follow the COL_LIST enum order. Reordering either one moves data
        ' into the wrong spread column.
        strFieldList(0) = "ID"
        strFieldList(1) = "주문번호"
        strFieldList(2) = "접수일"
        strFieldList(3) = "개통일"
        strFieldList(4) = "모점명"
        strFieldList(5) = "대리점명"
        strFieldList(6) = "가입자명"
        strFieldList(7) = "통신사"
        strFieldList(8) = "상품명"
        strFieldList(9) = "약정"
        strFieldList(10) = "옵션"
        strFieldList(11) = "수수료"
        strFieldList(12) = "부가세포함수수료"
        strFieldList(13) = "정산상태코드"
        strFieldList(14) = "계산서상태코드"
        strFieldList(15) = "결제방법"
        strFieldList(16) = "결제일"
        strFieldList(17) = "승인여부"
        strFieldList(18) = "취소여부"
        strFieldList(19) = "승인일자"
        strFieldList(20) = "승인번호"
        strFieldList(21) = "전표일자"
        strFieldList(22) = "전표번호"
        strFieldList(23) = "모점코드"
        strFieldList(24) = "대리점코드"
        strFieldList(25) = "정산상태코드"
        strFieldList(26) = "계산서상태코드"
        strFieldList(27) = "상품분류코드"
        strFieldList(28) = "상품분류명"
        strFieldList(29) = "상품코드"
        strFieldList(30) = "수량"
        strFieldList(31) = "은행명"
        strFieldList(32) = "계좌번호"
        strFieldList(33) = "카드명"
        strFieldList(34) = "카드번호"
        ' Index 35 is COL_LIST.수정여부, which has no database column. The empty name makes loadSpread
        ' write a blank cell there.
        strFieldList(35) = ""

        검색조건_사업장코드 = g_작업환경.사업장코드

        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' The company code comes from the global g_작업환경, so a freshly built object already targets the
    ''' current 사업장. 자료종류 and 주문번호 must be set by the caller before read or write.
    ''' </summary>
    Private Sub initKey()

        With Me
            .사업장코드 = g_작업환경.사업장코드
            .자료종류 = ""
            .주문번호 = ""
        End With
    End Sub

    ''' <summary>
    ''' Resets every non-key field. Dates get Date.MinValue (year 1), which write레코드 and loadSpread
    ''' treat as "no date". 수량 becomes 1 and both flags become "N". read레코드 calls this before
    ''' copying a row so that columns it reads as empty do not keep old values.
    ''' </summary>
    Public Sub initData()

        With Me
            .접수일 = Date.Parse("0001-01-01")
            .개통일 = Date.Parse("0001-01-01")
            .모점코드 = ""
            .모점명 = ""
            .대리점코드 = ""
            .대리점명 = ""
            .가입자명 = ""
            .결제방법 = ""
            .결제일 = Date.Parse("0001-01-01")
            .정산상태코드 = ""
            .정산상태명 = ""
            .계산서상태코드 = ""
            .계산서상태명 = ""
            .상품분류코드 = ""
            .상품분류명 = ""
            .상품코드 = ""
            .통신사 = ""
            .상품명 = ""
            .약정 = ""
            .옵션 = ""
            .수수료 = 0
            .부가세포함수수료 = 0
            .수량 = 1
            .승인여부 = "N"
            .취소여부 = "N"
            .승인일자 = Date.Parse("0001-01-01")
            .승인번호 = 0
            .전표일자 = Date.Parse("0001-01-01")
            .전표번호 = 0

            ' The account and card fields, including the 만상_ fields used only by
            ' assignToSale/assignToBuy, are cleared together with the rest.
            .init계좌정보()
            .init카드정보()
        End With
    End Sub

    Public Sub init계좌정보()

        With Me
            .은행명 = ""
            .계좌번호 = ""
            .만상_은행코드 = ""
            .만상_개설번호 = ""
            .만상_계좌번호 = ""
            .만상_은행명 = ""
            .만상_계좌명 = ""
        End With
    End Sub

    Public Sub init카드정보()

        With Me
            .카드명 = ""
            .카드번호 = ""
            .만상_카드구분 = ""
            .만상_카드번호 = ""
            .만상_카드명 = ""
        End With
    End Sub

    ''' <summary>
    ''' Builds the CREATE TABLE statement for either MySQL or another engine, then adds two indexes.
    ''' Any exception from these statements, including one from an existing table, ends in the empty
    ''' Catch. The function therefore returns True in every case except when g_canDoQuery refuses.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim bln As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        bln = True

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            cls데이터테이블.initFirst()

            setodbcCmd(odbcCmd, odbcReader)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_허브메카주문서
            strSQL &= "("

            ' MySQL needs AUTO_INCREMENT for the generated ID. The other branch uses IDENTITY(1,1)
            ' syntax for the non-MySQL engine.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL &= "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL &= "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' The current company code is written into the table's DEFAULT clause when the table
            ' is created, so the default does not follow later changes to g_작업환경.
            strSQL &= "사업장코드         varchar(10) NOT NULL DEFAULT '" & g_작업환경.사업장코드 & "' ,"
            strSQL &= "자료종류           char(02) not NULL default '',"
            strSQL &= "주문번호           varchar(64) not NULL default '',"
            ' The 1800 default marks "no date" at the database level. loadSpread blanks dates with
            ' year 1800 as well as year 1.
            strSQL &= "접수일             datetime not NULL default '1800-01-01' ,"
            strSQL &= "개통일             datetime not NULL default '1800-01-01' ,"
            strSQL &= "모점코드           varchar(16) NULL ,"
            strSQL &= "모점명             varchar(32) NULL ,"
            strSQL &= "대리점코드         varchar(16) NULL ,"
            strSQL &= "대리점명           varchar(32) NULL ,"
            strSQL &= "가입자명           varchar(32) NULL ,"
            strSQL &= "결제방법           varchar(32) NULL ,"
            strSQL &= "결제일             datetime NULL default '1800-01-01' ,"
            strSQL &= "은행명             varchar(32) NULL ,"
            strSQL &= "계좌번호           varchar(32) NULL ,"
            strSQL &= "카드명             varchar(32) NULL ,"
            strSQL &= "카드번호           varchar(32) NULL ,"
            strSQL &= "정산상태코드       varchar(06) NULL ,"
            strSQL &= "계산서상태코드     varchar(06) NULL ,"
            strSQL &= "상품분류코드       varchar(32) NULL ,"
            strSQL &= "상품분류명         varchar(128) NULL ,"
            strSQL &= "상품코드           varchar(64) NULL ,"
            strSQL &= "통신사             varchar(32) NULL ,"
            strSQL &= "상품명             varchar(255) NULL ,"
            strSQL &= "약정               varchar(64) NULL ,"
            strSQL &= "옵션               varchar(255) NULL ,"
            ' No comma is added after the three float columns, so the g_strFloat text must supply
            ' both the column type and the trailing separator.
            strSQL &= "수수료              " & g_strFloat
            strSQL &= "부가세포함수수료    " & g_strFloat
            strSQL &= "수량                " & g_strFloat
            strSQL &= "승인여부           char(1) null default 'N',"
            strSQL &= "취소여부           char(1) null default 'N',"
            strSQL &= "승인일자           datetime NULL ,"
            strSQL &= "승인번호           integer null default 0,"
            strSQL &= "전표일자           datetime NULL ,"
            strSQL &= "전표번호           integer null default 0,"
            ' Besides the primary key, u1 makes (사업장코드, 자료종류, 주문번호) unique. That is the key
            ' read레코드, write레코드 and the update methods use, so one order number cannot appear
            ' twice under different 개통일 values.
            strSQL &= "constraint p1_허브메카주문서 primary key (사업장코드, 자료종류, 개통일, 주문번호),"
            strSQL &= "constraint u1_허브메카주문서 unique (사업장코드, 자료종류, 주문번호),"
            strSQL &= "constraint u2_허브메카주문서 unique (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as a table option.
            strSQL &= ") " & g_strCHARSET

            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()

            ' IDX1 matches the loadSpread filter on 사업장코드 and 자료종류 with a 접수일 range. IDX2 serves
            ' searches where 검색조건_검색일 is 결제일.
            strSQL = "CREATE INDEX IDX1_허브메카주문서 ON " & TBLNAME_허브메카주문서 & "(사업장코드, 자료종류, 접수일, 주문번호)"
            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()

            strSQL = "CREATE INDEX IDX2_허브메카주문서 ON " & TBLNAME_허브메카주문서 & "(사업장코드, 결제일, 주문번호)"
            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bln
    End Function

    ''' <summary>
    ''' Runs a SELECT built from the 검색조건_ fields, loads the result into a DataTable, and writes one
    ''' sheet row per record, converting codes, flags, dates and amounts for display. It returns
    ''' True on success. On any exception it shows disErrMsg and returns False.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FpSpread) As Boolean
        Dim bln As Boolean

        bln = False

        Dim adapter As OdbcDataAdapter

        adapter = New OdbcDataAdapter()

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        Try
            Dim datarow As DataRow
            Dim datatable As New DataTable()

            Dim i As Integer
            Dim k As Integer
            Dim n As Integer
            Dim fld_len As Integer
            Dim idx As Integer

            Dim strSQL As String
            Dim strWhere As String
            Dim strVal As String

            setodbcCmd(odbcCmd, odbcReader)

            검색결과_n자료개수 = 0

            With spread
                ' The sheet is emptied before the query, so if the query fails the user sees no
                ' rows rather than stale ones.
                .ActiveSheet.RowCount = 0

                strSQL = "SELECT * FROM " & TBLNAME_허브메카주문서

                ' WHERE is always written because the date range below is always added. Later
                ' filters can therefore start with " and " safely.
                strSQL &= " WHERE "
                strWhere = ""

                If 검색조건_사업장코드 <> "" Then
                    If strWhere <> "" Then strWhere &= " AND "
                    strWhere &= " 사업장코드='" & 검색조건_사업장코드 & "'"
                End If

                If 검색조건_자료종류 <> "" Then
                    If strWhere <> "" Then strWhere &= " AND "
                    strWhere &= " 자료종류='" & 검색조건_자료종류 & "'"
                End If

                If strWhere <> "" Then strWhere &= " AND "
                ' The bounds are written with ToShortDateString inside DATE_QT, so the format
                ' follows the current culture. Both bounds are inclusive.
                strWhere &= " " & 검색조건_검색일 & " >=" & DATE_QT & 검색조건_시작일자.ToShortDateString & DATE_QT
                strWhere &= " AND " & 검색조건_검색일 & " <=" & DATE_QT & 검색조건_종료일자.ToShortDateString & DATE_QT
                strSQL &= strWhere

                If 검색조건_정산상태코드 <> "" Then
                    strSQL &= " and 정산상태코드='" & 검색조건_정산상태코드 & "'"
                End If
                If 검색조건_계산서상태코드 <> "" Then
                    strSQL &= " and 계산서상태코드='" & 검색조건_계산서상태코드 & "'"
                End If

                ' Example: b전체 False, b승인여부 True, b취소여부 False appends " and 승인여부='Y' and
                ' 취소여부='N'". Approved, non-cancelled rows are the only ones returned.
                If 검색조건_b전체 = False Then
                    strVal = "N"
                    If 검색조건_b승인여부 Then
                        strVal = "Y"
                    End If

                    strSQL &= " and 승인여부='" & strVal & "'"

                    strVal = "N"
                    If 검색조건_b취소여부 Then
                        strVal = "Y"
                    End If

                    strSQL &= " and 취소여부='" & strVal & "'"
                End If

                ' ODBC binds "?" markers by position, not by the @ names given here. Leftover
                ' parameters would shift every value, so the collection is cleared before the LIKE
                ' parameters are added.
                odbcCmd.Parameters.Clear()

                If 검색조건_검색어 <> "" Then
                    strSQL &= " and ("

                    strVal = ""
                    idx = 0

                    ' Each search column gets its own marker and its own "%term%" parameter.
                    ' Example: columns {가입자명, 상품명} with term "abc" produce "(가입자명 like ? OR 상품명
                    ' like ?)" with two parameters, both "%abc%".
                    For n = 0 To UBound(검색조건_검색항목)
                        If strVal <> "" Then
                            strVal &= " OR "
                        End If
                        strVal &= 검색조건_검색항목(n) & " like ?"
                        odbcCmd.Parameters.AddWithValue("@검색어" & n, "%" & 검색조건_검색어 & "%")
                    Next n
                    strSQL &= strVal

                    strSQL &= ")"
                End If

                strSQL &= " ORDER BY " & 검색조건_검색일 & " desc, 주문번호 desc"
                odbcCmd.CommandText = strSQL

                adapter.SelectCommand = odbcCmd
                adapter.Fill(datatable)
                odbcCmd.Parameters.Clear()
                fld_len = datatable.Rows.Count

                ' The cap only trims what is displayed. Example: 500 rows returned, 검색조건_n최대개수
                ' 100, not 인증 gives 100 rows shown and 검색결과_n자료개수 = 100.
                If fld_len > 검색조건_n최대개수 And 검색조건_b인증여부 = False Then
                    fld_len = 검색조건_n최대개수
                End If

                검색결과_n자료개수 = fld_len

                With .ActiveSheet
                    .RowCount = fld_len
                    n = 0

                    For i = 0 To fld_len - 1
                        datarow = datatable.Rows(i)

                        If n >= .RowCount Then
                            .AddRows(n, 1)
                        End If

                        ' k is both the spread column and the strFieldList index. The loop runs up
                        ' to 수정여부 (35), so the last column is the one without a database field.
                        For k = 0 To COL_LIST.수정여부
                            strVal = ""

                            Select Case k
                                Case COL_LIST.정산상태
                                    ' Status columns store codes in the database but show names.
                                    ' An unrecognised code becomes an empty cell.
                                    strVal = cls허브메카주문서.cls정산상태.get명칭(cls공통.checknull(datarow(strFieldList(k)), "S"))

                                Case COL_LIST.계산서상태
                                    strVal = cls허브메카주문서.cls계산서상태.get명칭(cls공통.checknull(datarow(strFieldList(k)), "S"))

                                ' Any value other than "Y" (case-insensitive) becomes "False". The
                                ' string goes into the cell's Formula here and into its Text at
                                ' the end of the loop.
                                Case COL_LIST.승인여부, COL_LIST.취소여부
                                    strVal = cls공통.checknull(datarow(strFieldList(k)), "S")

                                    If strVal.ToUpper = "Y" Then
                                        strVal = "True"
                                    Else
                                        strVal = "False"
                                    End If

                                    .Cells(n, k).Formula = strVal

                                Case COL_LIST.접수일, COL_LIST.결제일, COL_LIST.승인일자, COL_LIST.전표일자
                                    strVal = Trim(cls공통.checknull(datarow(strFieldList(k)), "S"))

                                    ' An empty value or a value whose first four characters are
                                    ' the sentinel year 0001 or the table default year 1800 is
                                    ' shown as blank.
                                    If strVal = "" Or Mid(strVal, 1, 4) = "0001" Or Mid(strVal, 1, 4) = "1800" Then
                                        strVal = ""
                                    End If
                                    ' The approval date is blanked whenever 승인번호 is 0, even if a
                                    ' date is stored. 전표일자 follows 전표번호 the same way.
                                    If k = COL_LIST.승인일자 And cls공통.checknull(datarow("승인번호"), "N") = "0" Then
                                        strVal = ""
                                    End If
                                    If k = COL_LIST.전표일자 And cls공통.checknull(datarow("전표번호"), "N") = "0" Then
                                        strVal = ""
                                    End If

                                Case COL_LIST.수수료, COL_LIST.부가세포함수수료
                                    ' Fee columns go through cls공통.checknull with "D", then CDbl,
                                    ' then cls작업환경.format_internal before display.
                                    strVal = cls작업환경.format_internal(CDbl(cls공통.checknull(datarow(strFieldList(k)), "D")))

                                Case Else
                                    If strFieldList(k) <> "" Then
                                        strVal = cls공통.checknull(datarow(strFieldList(k)), "S")
                                    End If

                            End Select

                            .Cells(n, k).Text = strVal
                        Next

                        n = n + 1
                    Next

                End With

            End With

            bln = True

        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcReader)

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bln
    End Function

    ''' <summary>
    ''' Passes every string field except the date and number fields through EStr with its FLD_LEN
    ''' width. write레코드 calls this first, so values sent to the table are the ones EStr returns.
    ''' </summary>
    Public Sub validate레코드()

        With Me
            .사업장코드 = EStr(.사업장코드, cls허브메카주문서.FLD_LEN.사업장코드)
            .자료종류 = EStr(.자료종류, cls허브메카주문서.FLD_LEN.자료종류)
            .주문번호 = EStr(.주문번호, cls허브메카주문서.FLD_LEN.주문번호)
            .모점코드 = EStr(.모점코드, cls허브메카주문서.FLD_LEN.모점코드)
            .모점명 = EStr(.모점명, cls허브메카주문서.FLD_LEN.모점명)
            .대리점코드 = EStr(.대리점코드, cls허브메카주문서.FLD_LEN.대리점코드)
            .대리점명 = EStr(.대리점명, cls허브메카주문서.FLD_LEN.대리점명)
            .가입자명 = EStr(.가입자명, cls허브메카주문서.FLD_LEN.가입자명)
            .결제방법 = EStr(.결제방법, cls허브메카주문서.FLD_LEN.결제방법)
            .은행명 = EStr(.은행명, cls허브메카주문서.FLD_LEN.은행명)
            .계좌번호 = EStr(.계좌번호, cls허브메카주문서.FLD_LEN.계좌번호)
            .카드명 = EStr(.카드명, cls허브메카주문서.FLD_LEN.카드명)
            .카드번호 = EStr(.카드번호, cls허브메카주문서.FLD_LEN.카드번호)
            .정산상태코드 = EStr(.정산상태코드, cls허브메카주문서.FLD_LEN.정산상태코드)
            .계산서상태코드 = EStr(.계산서상태코드, cls허브메카주문서.FLD_LEN.계산서상태코드)
            .상품분류코드 = EStr(.상품분류코드, cls허브메카주문서.FLD_LEN.상품분류코드)
            .상품분류명 = EStr(.상품분류명, cls허브메카주문서.FLD_LEN.상품분류명)
            .상품코드 = EStr(.상품코드, cls허브메카주문서.FLD_LEN.상품코드)
            .통신사 = EStr(.통신사, cls허브메카주문서.FLD_LEN.통신사)
            .상품명 = EStr(.상품명, cls허브메카주문서.FLD_LEN.상품명)
            .약정 = EStr(.약정, cls허브메카주문서.FLD_LEN.약정)
            .옵션 = EStr(.옵션, cls허브메카주문서.FLD_LEN.옵션)
            .승인여부 = EStr(.승인여부, cls허브메카주문서.FLD_LEN.승인여부)
            .취소여부 = EStr(.취소여부, cls허브메카주문서.FLD_LEN.취소여부)

        End With
    End Sub

    ''' <summary>
    ''' Writes only the approval-related columns for the current key. A blank 주문번호 skips the
    ''' database and returns False. Errors are rethrown as a new Exception carrying the original's
    ''' text.
    ''' </summary>
    Public Function update승인여부() As Boolean
        Dim bln As Boolean
        Dim bln_exist As Boolean

        bln = False
        bln_exist = False

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        Try
            If Trim(주문번호) = "" Then
                Exit Try
            End If

            Dim strVal As String
            Dim strSQL As String

            strVal = Trim(승인여부).ToUpper

            ' Normalises the flag, so anything but a trimmed, upper-cased "Y" is stored as "N".
            ' For example, " y" becomes "Y".
            If strVal <> "Y" Then 승인여부 = "N" Else 승인여부 = "Y"

            setodbcCmd(odbcCmd, odbcReader)

            odbcCmd.Parameters.Clear()

            strSQL = "UPDATE " & TBLNAME_허브메카주문서
            strSQL &= " SET 승인여부=?"
            odbcCmd.Parameters.AddWithValue("@승인여부", 승인여부)
            ' The approval and slip dates are written only when approving. The numbers are always
            ' written, so un-approving with 승인번호 0 also clears the number.
            If 승인여부 = "Y" Then
                strSQL &= ", 승인일자=" & DATE_QT & 승인일자.ToShortDateString & DATE_QT
            End If
            strSQL &= ", 승인번호=" & 승인번호
            If 승인여부 = "Y" Then
                strSQL &= ", 전표일자=" & DATE_QT & 전표일자.ToShortDateString & DATE_QT
            End If
            strSQL &= ", 전표번호=" & 전표번호
            ' Approving a row always clears its cancellation flag. update취소여부 does the reverse
            ' when it cancels.
            If Trim(승인여부).ToUpper = "Y" Then
                strSQL &= ", 취소여부='N'"
            End If

            ' The key markers come after the single SET marker. The dates and numbers above are
            ' inlined as text and use no parameters, so the order of the four parameters matches
            ' the "?" order.
            strSQL &= " WHERE 사업장코드=?"
            strSQL &= " and 자료종류=?"
            strSQL &= " and 주문번호=?"
            odbcCmd.Parameters.AddWithValue("@사업장코드", 사업장코드)
            odbcCmd.Parameters.AddWithValue("@자료종류", 자료종류)
            odbcCmd.Parameters.AddWithValue("@주문번호", 주문번호)
            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
            bln = True

        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bln
    End Function

    ''' <summary>
    ''' Mirror of update승인여부 for the cancellation flag. A blank 주문번호 returns False without touching
    ''' the database, and errors are rethrown.
    ''' </summary>
    Public Function update취소여부() As Boolean
        Dim bln As Boolean
        Dim bln_exist As Boolean

        bln = False
        bln_exist = False

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader

        Try
            If Trim(주문번호) = "" Then
                Exit Try
            End If

            Dim strSQL As String
            Dim strVal As String

            strVal = Trim(취소여부).ToUpper

            ' Only a value that does not read as "Y" is rewritten to "N". A value like "y" is kept
            ' as is and bound as stored, while the ToUpper test below still treats it as a
            ' cancellation.
            If strVal <> "Y" Then 취소여부 = "N"

            setodbcCmd(odbcCmd, odbcReader)

            odbcCmd.Parameters.Clear()

            strSQL = "UPDATE " & TBLNAME_허브메카주문서
            strSQL &= " SET 취소여부=?"
            odbcCmd.Parameters.AddWithValue("@취소여부", 취소여부)

            ' Cancelling resets the approval flag and both numbers to 0 but leaves 승인일자 and 전표일자
            ' in the row. loadSpread hides those dates because the numbers are 0.
            If 취소여부.ToUpper = "Y" Then
                strSQL &= ", 승인여부='N'"
                strSQL &= ", 승인번호=0"
                strSQL &= ", 전표번호=0"
            End If

            strSQL &= " WHERE 사업장코드=?"
            strSQL &= " and 자료종류=?"
            strSQL &= " and 주문번호=?"
            odbcCmd.Parameters.AddWithValue("@사업장코드", 사업장코드)
            odbcCmd.Parameters.AddWithValue("@자료종류", 자료종류)
            odbcCmd.Parameters.AddWithValue("@주문번호", 주문번호)
            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
            bln = True

        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bln
    End Function

    ''' <summary>
    ''' Inserts or updates the row for the current key. With 추가, an existing row either throws
    ''' (b중복오류표시 True) or is skipped with a True result. With any other mode, an existing row is
    ''' updated and a missing one inserted. It returns True or throws; it never returns False.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim bln As Boolean
        Dim bln_exist As Boolean

        bln = False
        bln_exist = False

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String

        Try
            validate레코드()

            setodbcCmd(odbcCmd, odbcReader)

            ' 접수일 is required. The year-1 sentinel left by initData, or by importHTML for an empty
            ' cell, makes the write fail with the order number in the message.
            If 접수일.Year <= 1 Then Throw New Exception("주문번호 [" & 주문번호 & "]의 접수일이 없어 자료를 기록할 수 없습니다")

            odbcCmd.Parameters.Clear()

            strSQL = "SELECT * FROM " & TBLNAME_허브메카주문서
            strSQL &= " WHERE 사업장코드=?"
            strSQL &= " and 자료종류=?"
            strSQL &= " and 주문번호=?"
            odbcCmd.Parameters.AddWithValue("@사업장코드", 사업장코드)
            odbcCmd.Parameters.AddWithValue("@자료종류", 자료종류)
            odbcCmd.Parameters.AddWithValue("@주문번호", 주문번호)

            odbcCmd.CommandText = strSQL

            odbcReader = odbcCmd.ExecuteReader

            ' bln_exist is True when no row was found, which is the case that leads to the INSERT
            ' below.
            bln_exist = True
            If odbcReader.HasRows Then
                bln_exist = False
            End If

            ' The reader is closed before the same command object is reused for the INSERT or
            ' UPDATE.
            odbcReader.Close()
            odbcCmd.Parameters.Clear()

            ' Example: importHTML without b기존자료갱신 calls this with 추가 and False. A row already in
            ' the table is left unchanged and the import moves on.
            If str기록방법 = cls기록종류.추가 And bln_exist = False Then
                If b중복오류표시 Then
                    Throw New Exception("사업장코드 [" & 사업장코드 & "], 자료종류 [" & 자료종류 & "], 주문번호 [" & 주문번호 & "]이(가) 이미 존재하여" & ControlChars.CrLf & "같은 주문번호의 자료를 추가할 수 없습니다")
                Else
                    bln = True
                    Exit Try
                End If

            End If

            If bln_exist Then
                strSQL = "INSERT INTO " & TBLNAME_허브메카주문서

                strSQL &= "(사업장코드,자료종류,주문번호"
                strSQL &= ",접수일"
                ' Optional columns are named only when their values are set. Omitted dates fall
                ' back to the table defaults. Each condition here must match the identical
                ' condition in the VALUES list, or the columns and values misalign.
                If 개통일.Year > 1 Then strSQL &= ",개통일"
                strSQL &= ",모점코드,모점명,대리점코드,대리점명,가입자명"
                strSQL &= ",결제방법"
                If 결제일.Year > 1 Then strSQL &= ",결제일"
                strSQL &= ",은행명,계좌번호,카드명,카드번호"
                strSQL &= ",정산상태코드,계산서상태코드"
                strSQL &= ",상품분류코드,상품분류명,상품코드"
                strSQL &= ",통신사,상품명,약정,옵션"
                strSQL &= ",수수료,부가세포함수수료,수량"
                strSQL &= ",승인여부,취소여부,승인번호,전표번호"
                ' 승인일자 and 전표일자 are written only with a non-zero number, matching how loadSpread
                ' hides dates whose number is 0.
                If 승인번호 <> 0 Then strSQL &= ",승인일자"
                If 전표번호 <> 0 Then strSQL &= ",전표일자"
                strSQL &= ")"

                strSQL &= " VALUES ("
                ' Each "?" is immediately followed by its AddWithValue, which keeps parameter
                ' order equal to marker order. Dates from getStrDate and the numeric fields are
                ' inlined and use no marker.
                strSQL &= " ?"
                odbcCmd.Parameters.AddWithValue("@사업장코드", 사업장코드)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@자료종류", 자료종류)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@주문번호", 주문번호)
                strSQL &= "," & cls공통.getStrDate(접수일, True)
                If 개통일.Year > 1 Then strSQL &= "," & cls공통.getStrDate(개통일, True)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@모점코드", 모점코드)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@모점명", 모점명)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@대리점코드", 대리점코드)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@대리점명", 대리점명)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@가입자명", 가입자명)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@결제방법", 결제방법)
                If 결제일.Year > 1 Then strSQL &= "," & cls공통.getStrDate(결제일, True)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@은행명", 은행명)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@계좌번호", 계좌번호)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@카드명", 카드명)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@카드번호", 카드번호)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@정산상태코드", 정산상태코드)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@계산서상태코드", 계산서상태코드)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@상품분류코드", 상품분류코드)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@상품분류명", 상품분류명)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@상품코드", 상품코드)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@통신사", 통신사)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@상품명", 상품명)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@약정", 약정)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@옵션", 옵션)
                strSQL &= "," & 수수료
                strSQL &= "," & 부가세포함수수료
                strSQL &= "," & 수량
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@승인여부", 승인여부)
                strSQL &= ",?"
                odbcCmd.Parameters.AddWithValue("@취소여부", 취소여부)
                strSQL &= "," & 승인번호
                strSQL &= "," & 전표번호
                If 승인번호 <> 0 Then strSQL &= "," & cls공통.getStrDate(승인일자, True)
                If 전표번호 <> 0 Then strSQL &= "," & cls공통.getStrDate(전표일자, True)
                strSQL &= ")"
            Else
                ' The UPDATE rewrites descriptive, status and fee columns only. Approval and
                ' cancellation flags, their numbers and dates stay as stored, so re-importing a
                ' row does not undo an approval.
                strSQL = "UPDATE " & TBLNAME_허브메카주문서
                strSQL &= " SET "
                strSQL &= " 접수일=" & cls공통.getStrDate(접수일, True)
                ' A missing 개통일 or 결제일 leaves the stored value untouched instead of overwriting it
                ' with a default.
                If 개통일.Year > 1 Then strSQL &= ",개통일=" & cls공통.getStrDate(개통일, True)
                strSQL &= ",모점코드=?"
                odbcCmd.Parameters.AddWithValue("@모점코드", 모점코드)
                strSQL &= ",모점명=?"
                odbcCmd.Parameters.AddWithValue("@모점명", 모점명)
                strSQL &= ",대리점코드=?"
                odbcCmd.Parameters.AddWithValue("@대리점코드", 대리점코드)
                strSQL &= ",대리점명=?"
                odbcCmd.Parameters.AddWithValue("@대리점명", 대리점명)
                strSQL &= ",가입자명=?"
                odbcCmd.Parameters.AddWithValue("@가입자명", 가입자명)
                strSQL &= ",결제방법=?"
                odbcCmd.Parameters.AddWithValue("@결제방법", 결제방법)
                If 결제일.Year > 1 Then strSQL &= ",결제일=" & cls공통.getStrDate(결제일, True)
                strSQL &= ",은행명=?"
                odbcCmd.Parameters.AddWithValue("@은행명", 은행명)
                strSQL &= ",계좌번호=?"
                odbcCmd.Parameters.AddWithValue("@계좌번호", 계좌번호)
                strSQL &= ",카드명=?"
                odbcCmd.Parameters.AddWithValue("@카드명", 카드명)
                strSQL &= ",카드번호=?"
                odbcCmd.Parameters.AddWithValue("@카드번호", 카드번호)
                strSQL &= ",정산상태코드=?"
                odbcCmd.Parameters.AddWithValue("@정산상태코드", 정산상태코드)
                strSQL &= ",계산서상태코드=?"
                odbcCmd.Parameters.AddWithValue("@계산서상태코드", 계산서상태코드)
                strSQL &= ",상품분류코드=?"
                odbcCmd.Parameters.AddWithValue("@상품분류코드", 상품분류코드)
                strSQL &= ",상품분류명=?"
                odbcCmd.Parameters.AddWithValue("@상품분류명", 상품분류명)
                strSQL &= ",상품코드=?"
                odbcCmd.Parameters.AddWithValue("@상품코드", 상품코드)
                strSQL &= ",통신사=?"
                odbcCmd.Parameters.AddWithValue("@통신사", 통신사)
                strSQL &= ",상품명=?"
                odbcCmd.Parameters.AddWithValue("@상품명", 상품명)
                strSQL &= ",약정=?"
                odbcCmd.Parameters.AddWithValue("@약정", 약정)
                strSQL &= ",옵션=?"
                odbcCmd.Parameters.AddWithValue("@옵션", 옵션)
                strSQL &= ",수수료=" & 수수료
                strSQL &= ",부가세포함수수료=" & 부가세포함수수료
                strSQL &= ",수량=" & 수량

                strSQL &= " WHERE 사업장코드=?"
                strSQL &= " and 자료종류=?"
                strSQL &= " and 주문번호=?"
                ' The key parameters are added last because the WHERE markers follow all the SET
                ' markers.
                odbcCmd.Parameters.AddWithValue("@키사업장코드", 사업장코드)
                odbcCmd.Parameters.AddWithValue("@키자료종류", 자료종류)
                odbcCmd.Parameters.AddWithValue("@키주문번호", 주문번호)
            End If

            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()
            odbcCmd.Parameters.Clear()
            bln = True

        Catch ex As Exception
            bln = False

            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bln
    End Function

    ''' <summary>
    ''' Deletes every row of this table and of the order-line table inside one transaction, for all
    ''' companies, not just the current 사업장코드. On error it rolls back and rethrows.
    ''' </summary>
    Public Function deleteAll레코드() As Boolean
        Dim bln As Boolean
        Dim bln_exist As Boolean
        Dim b_trans As Boolean

        bln = False
        bln_exist = False
        b_trans = False

        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim strSQL As String

        Try
            beginTrans()
            b_trans = True

            setodbcCmd(odbcCmd, odbcReader)

            strSQL = "DELETE FROM " & TBLNAME_허브메카주문서
            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()

            strSQL = "DELETE FROM " & cls허브메카주문상품.TBLNAME_허브메카주문상품
            odbcCmd.CommandText = strSQL

            odbcCmd.ExecuteNonQuery()

            commitTrans()
            b_trans = False

            bln = True
        Catch ex As Exception
            If b_trans = True Then
                rollbackTrans()
            End If
            b_trans = False
            bln = False

            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        If b_trans = True And bln = False Then
            rollbackTrans()
        End If

        Return bln
    End Function

    ''' <summary>
    ''' Reads each column label of the sheet loadHTML filled and stores its index in the shared
    ''' EXCEL_COL_LIST fields. A label that is absent leaves its index unchanged: 0 on first use, or
    ''' the value from an earlier import, since the fields are Shared.
    ''' </summary>
    Private Function checkFormat(ByVal spread As FpSpread)
        Dim bln As Boolean = False
        Dim i As Integer
        Dim c_번호 As Integer
        Dim strVal As String
        Dim strTemp As String

        Dim sheet As SheetView

        sheet = spread.ActiveSheet

        If sheet.RowCount <= 0 Then
            Return False
        End If

        c_번호 = 0
        EXCEL_COL_LIST.COUNT = sheet.ColumnCount
        For i = 0 To sheet.ColumnCount - 1

            strVal = cls공통.checknull(sheet.Columns(i).Label, "S")

            strTemp = strVal
            Select Case strTemp
                ' Alternate header texts map to the same field: "코드" or "번호" becomes the
                ' order-number column, and "이벤트" or "옵션" becomes the option column.
                Case "코드", "번호"
                    EXCEL_COL_LIST.코드 = i
                Case "모점"
                    EXCEL_COL_LIST.모점 = i
                Case "모점코드"
                    EXCEL_COL_LIST.모점코드 = i
                Case "대리점명"
                    EXCEL_COL_LIST.대리점명 = i
                Case "대리점코드"
                    EXCEL_COL_LIST.대리점코드 = i
                Case "가입자명"
                    EXCEL_COL_LIST.가입자명 = i
                Case "통신사"
                    EXCEL_COL_LIST.통신사 = i
                Case "상품명"
                    EXCEL_COL_LIST.상품명 = i
                Case "약정"
                    EXCEL_COL_LIST.약정 = i
                Case "이벤트", "옵션"
                    EXCEL_COL_LIST.옵션 = i
                Case "수수료"
                    EXCEL_COL_LIST.수수료 = i
                Case "부가세포함수수료"
                    EXCEL_COL_LIST.부가세포함수수료 = i
                Case "정산상태"
                    EXCEL_COL_LIST.정산상태 = i
                Case "정산상태코드"
                    EXCEL_COL_LIST.정산상태코드 = i
                Case "계산서상태"
                    EXCEL_COL_LIST.계산서상태 = i
                Case "계산서상태코드"
                    EXCEL_COL_LIST.계산서상태코드 = i
                Case "접수일"
                    EXCEL_COL_LIST.접수일 = i
                Case "개통일"
                    EXCEL_COL_LIST.개통일 = i
                Case "결제일"
                    EXCEL_COL_LIST.결제일 = i
                Case "상품분류명"
                    EXCEL_COL_LIST.상품분류명 = i
                Case "상품분류코드"
                    EXCEL_COL_LIST.상품분류코드 = i
                Case "상품코드"
                    EXCEL_COL_LIST.상품코드 = i
            End Select
        Next

        sheet = Nothing

        Return bln
    End Function

    ''' <summary>
    ''' Downloads strURL, decodes it as EUC-KR, and walks the HTML line by line with a four-state
    ''' tag parser. Cells of the first table row become column labels, and each later row becomes a
    ''' sheet row. It returns True once the stream or the table ends. Errors show a message and
    ''' return False.
    ''' </summary>
    Public Function loadHTML(ByRef spread As FpSpread _
                                    , ByVal strHTMLFile As String _
                                    , ByVal strURL As String) As Boolean
        Dim bln As Boolean

        bln = False

        Dim frm As New ProgressForm

        frm.setMsg("허브메카 정산자료를 가져오는 중입니다...", False, False)
        ' The progress form is centred over frmParent, which therefore must not be Nothing.
        frm.Left = frmParent.Left + ((frmParent.Width - frm.Width) / 2)
        frm.Top = frmParent.Top + ((frmParent.Height - frm.Height) / 2)
        frm.Show()

        Dim cloumnChk As Integer
        Dim strVal As String
        Dim strTemp As String
        Dim strmReader As StreamReader

        Try
            Dim r As Integer
            Dim chk_index As Integer
            Dim pos_lt As Integer
            Dim pos_gt As Integer
            Dim strContent As String
            Dim strColumn As String
            Dim rowIndex As Integer
            Dim findElement As Boolean

            Dim stream As Stream
            Dim b_eof As Boolean

            b_eof = False

            spread.ActiveSheet.RowCount = 0

            ' WebRequest.Create returns a WebRequest. Option Strict Off lets it be stored in the
            ' HttpWebRequest field without a cast, so a non-HTTP URL fails here and lands in the
            ' Catch.
            m_httpReq = WebRequest.Create(strURL)

            With m_httpReq
                .KeepAlive = False

                m_httpRes = .GetResponse()

                If .HaveResponse = True Then
                    ' Get the response stream into a reader
                    stream = m_httpRes.GetResponseStream()
                    strmReader = New StreamReader( _
                        stream, System.Text.Encoding.GetEncoding("euc-kr"))

                    ' Parser states: 1 waits for <table>, 2 waits for <tr>, 3 is inside a row
                    ' waiting for <td>, </tr> or </table>, and 4 is inside a cell waiting for
                    ' </td>.
                    chk_index = 1
                    Dim sheet As SheetView

                    sheet = spread.ActiveSheet
                    ' rowIndex -1 is the header row, whose cells become column labels. The first
                    ' </tr> moves it to data row 0.
                    rowIndex = -1
                    findElement = True

                    ' strTemp holds the unparsed rest of the current line. findElement False means
                    ' the rest is parsed again on the next pass, so several tags on one line are
                    ' handled in turn. A blank remainder forces a fresh ReadLine.
                    Do
                        If strTemp Is Nothing = False Then
                            strTemp = strTemp.Replace(ControlChars.Tab, " ")
                        End If
                        If Trim(strTemp) = "" Then
                            findElement = True
                        End If
                        If findElement = True Then
                            strTemp = strmReader.ReadLine()
                            If strTemp Is Nothing Then
                                Exit Do
                            End If
                        End If

                        ' tag를 찾아낸다
                        If rowIndex >= sheet.RowCount Then
                            ' Rows are added one at a time as rowIndex reaches the current row
                            ' count. While rowIndex is -1 no row is added.
                            sheet.AddRows(rowIndex, 1)
                        End If

                        strContent = ""

                        ' DoEvents lets the progress window repaint during a long download.
                        frm.setMsg("허브메카 정산자료를 가져오는 중입니다... " & rowIndex & strContent, False, False)
                        Windows.Forms.Application.DoEvents()

                        ' Only the first "<" and first ">" on the line are used, and the tag name
                        ' is the text before the first space. The length test needs at least two
                        ' characters between the brackets, so "<tr>" and "<td>" qualify but a
                        ' one-letter tag such as "<p>" is treated as plain text.
                        pos_lt = InStr(strTemp, "<")
                        pos_gt = InStr(strTemp, ">")
                        If pos_lt > 0 And pos_gt > 0 And pos_gt - pos_lt - 1 > 1 Then
                            strContent = Trim(Mid(strTemp, pos_lt + 1, pos_gt - pos_lt - 1))
                            strColumn = Trim(cls공통.getSplitValue(strContent, " ", 0))

                            Select Case chk_index
                                Case 1 ' 베이스
                                    findElement = True
                                    'table
                                    If strColumn.ToLower() = "table" Then
                                        ' Text after the tag stays in strTemp so a tag that
                                        ' follows on the same line is seen without reading another
                                        ' line.
                                        strTemp = Mid(strTemp, pos_gt + 1)
                                        If Trim(strTemp) <> "" Then
                                            findElement = False
                                        End If

                                        chk_index = 2
                                        rowIndex = -1
                                    End If

                                Case 2
                                    findElement = True
                                    'tr
                                    If strColumn.ToLower() = "tr" Then
                                        strTemp = Mid(strTemp, pos_gt + 1)
                                        If Trim(strTemp) <> "" Then
                                            findElement = False
                                        End If

                                        chk_index = 3
                                        cloumnChk = 0
                                        'table end
                                    ElseIf strColumn.ToLower() = "/table" Then
                                        Exit Do
                                    End If

                                Case 3
                                    findElement = True
                                    'td
                                    If strColumn.ToLower() = "td" Then
                                        ' Example: a remainder "<td>abc</td><td>x</td>" gives
                                        ' strContent "abc</td><td>x</td>". "</td>" is at position
                                        ' 4, so strVal is "abc" and strTemp becomes
                                        ' "</td><td>x</td>", which state 4 then consumes.
                                        strContent = Trim(Mid(strTemp, pos_gt + 1))
                                        pos_gt = InStr(strContent.ToLower, "</td>")
                                        If pos_gt > 0 Then '텍스르 한줄로 끝
                                            strTemp = Mid(strContent, pos_gt)
                                            strVal = Mid(strContent, 1, pos_gt - 1)
                                        Else ' 개행 되어 있을
                                            ' When the cell continues on later lines, each line is
                                            ' appended to strVal with no separator until a line
                                            ' containing "</td>" arrives. That line is cut so
                                            ' strTemp begins at "</td>".
                                            strTemp = ""
                                            strVal = strContent
                                            b_eof = False
                                            Do
                                                strTemp = strmReader.ReadLine()

                                                If strTemp Is Nothing Then
                                                    b_eof = True
                                                    Exit Do
                                                End If
                                                pos_lt = InStr(strTemp.ToLower, "</td>")


                                                ' A line that starts with "</td>" adds nothing to
                                                ' the value and is handed on whole.
                                                If pos_lt = 1 Then ' 현재 라인의 최초 입력일 경우 
                                                    strTemp = Mid(strTemp, pos_lt)
                                                    strContent = ""
                                                    Exit Do
                                                ElseIf pos_lt < 1 Then ' 종료문자가 없을 경우
                                                    strVal = strVal & strTemp
                                                Else ' td 종료를 찾았을 경우 
                                                    strContent = Mid(strTemp, 1, pos_lt - 1)
                                                    strVal = strVal & strContent
                                                    strTemp = Mid(strTemp, pos_lt)
                                                    Exit Do
                                                End If
                                            Loop
                                            ' Reaching end of stream inside a cell ends parsing.
                                            ' The partial cell is not stored.
                                            If b_eof = True Then
                                                Exit Do
                                            End If
                                        End If
                                        chk_index = 4
                                        ' Nothing left on the line means the next pass reads a new
                                        ' line while state 4 waits for "</td>".
                                        If Trim(strTemp) = "" Then
                                            Exit Select
                                        End If
                                        findElement = False
                                        'tr
                                    ElseIf strColumn.ToLower() = "tr" Then
                                        rowIndex = rowIndex + 1
                                        cloumnChk = 0
                                        chk_index = 2
                                        findElement = False
                                    ElseIf strColumn.ToLower() = "/tr" Then
                                        strTemp = Mid(strTemp, pos_gt + 1)
                                        If Trim(strTemp) <> "" Then
                                            findElement = False
                                        End If
                                        rowIndex = rowIndex + 1
                                        chk_index = 2
                                        cloumnChk = 0
                                        ' table end
                                    ElseIf strColumn.ToLower() = "/table" Then
                                        Exit Do
                                    End If

                                Case 4

                                    ' td end
                                    findElement = True
                                    ' &nbsp; entities are removed after trimming. The header row
                                    ' sets the column label, and data rows set the cell text at
                                    ' (rowIndex, cloumnChk).
                                    If strColumn.ToLower() = "/td" Then
                                        r = rowIndex
                                        If r = -1 Then
                                            sheet.Columns(cloumnChk).Label = Trim(strVal).Replace("&nbsp;", "")
                                        Else
                                            sheet.Cells(rowIndex, cloumnChk).Text = Trim(strVal).Replace("&nbsp;", "")
                                        End If

                                        If rowIndex = 2 Then
                                            strContent = strVal
                                        End If

                                        ' pos_gt is the ">" of the "</td>" at the start of
                                        ' strTemp, so this keeps the text after the closing tag.
                                        strTemp = Mid(strTemp, pos_gt + 1)
                                        If Trim(strTemp) <> "" Then
                                            findElement = False
                                        End If
                                        cloumnChk = cloumnChk + 1
                                        chk_index = 3

                                        'tr end
                                    ElseIf strColumn.ToLower() = "/tr" Then
                                        strTemp = Mid(strTemp, pos_gt + 1)
                                        If Trim(strTemp) <> "" Then
                                            findElement = False
                                        End If
                                        rowIndex = rowIndex + 1
                                        chk_index = 2
                                        cloumnChk = 0
                                        ' table end
                                    Else
                                        If strColumn.ToLower() = "/table" Then
                                            Exit Do
                                        End If
                                        chk_index = 3
                                    End If
                            End Select
                        Else
                            findElement = True
                        End If
                    Loop

                    sheet = Nothing

                    strmReader.Close()
                    bln = True

                End If

            End With

        Catch ex As Exception
            frm.Visible = False

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        If strmReader Is Nothing = False Then
            strmReader.Close()
        End If

        ' m_httpRes is Nothing when the request failed before a response. The empty Catch absorbs
        ' that, so the progress form is still hidden and disposed.
        Try
            m_httpRes.Close()
        Catch ex As Exception
        End Try

        frm.Visible = False
        frm.Dispose()

        Return bln
    End Function

    ''' <summary>
    ''' The last request and response are kept in instance fields so loadHTML can close the response
    ''' after its Try block.
    ''' </summary>
    Dim m_httpReq As HttpWebRequest
    Dim m_httpRes As HttpWebResponse

    ''' <summary>
    ''' Downloads a settlement table for a date range and stores each row as an order, a
    ''' bank-account entry, an order line and a product-master entry, all between one beginTrans and
    ''' commitTrans. Any exception rolls back and is rethrown. With b기존자료갱신, existing rows are
    ''' updated; without it, they are skipped.
    ''' </summary>
    Public Function importHTML(ByRef spread As FpSpread _
                                    , ByVal str사업장코드 As String _
                                    , ByVal str자료종류 As String _
                                    , ByVal strID As String _
                                    , ByVal strArgURL As String _
                                    , ByVal strStartDate As String _
                                    , ByVal strEndDate As String _
                                    , Optional ByVal b기존자료갱신 As Boolean = False) As Boolean
        Dim bln As Boolean
        Dim b_trans As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcReader As OdbcDataReader
        Dim cls_주문상품 As New cls허브메카주문상품(scrid)
        Dim cls_상품분류마스터 As New cls허브메카상품분류(scrid)
        Dim cls_상품정보마스터 As New cls허브메카상품정보(scrid)
        Dim cls_은행계좌 As New cls허브메카은행계좌(scrid)
        Dim cls_신용카드 As New cls허브메카신용카드(scrid)

        bln = False
        b_trans = False

        Dim strURL As String
        Dim strValue As String
        Dim b_table_start As Boolean
        Dim b_delete As Boolean
        Dim strKey As String

        strKey = ""

        b_table_start = False
        b_delete = False

        Try
            strURL = strArgURL

            ' strID carries two comma-separated parts: part 0 is sent as wmid and part 1 as wmpw,
            ' each URL-escaped. The date strings are appended unescaped.
            strURL &= "?wmid=" & Uri.EscapeDataString(cls공통.getSplitValue(strID, ",", 0))
            strURL &= "&wmpw=" & Uri.EscapeDataString(cls공통.getSplitValue(strID, ",", 1))
            strURL &= "&from=" & strStartDate
            strURL &= "&to=" & strEndDate

            strURL &= "&dtype=0"

            bln = loadHTML(spread, "", strURL)
            If bln = False Then
                Exit Try
            End If

            Windows.Forms.Application.DoEvents()

            Dim b_table_ignore As Boolean

            b_table_ignore = True
            ' Column positions must be mapped before any EXCEL_COL_LIST index is read below.
            checkFormat(spread)

            Dim rowCount As Integer
            rowCount = spread.ActiveSheet.RowCount
            ' An empty download returns False with a message before any transaction starts.
            If rowCount <= 0 Then
                bln = False

                MsgBox("가져온 정산자료가 없습니다.", MsgBoxStyle.Information)
                Exit Try
            End If

            b_table_start = True

            ' From here on, every write in the loop belongs to the same transaction, committed
            ' once after the loop.
            beginTrans()
            b_trans = True

            setodbcCmd(odbcCmd, odbcReader)

            Dim strVal As String

            strVal = ""
            b_delete = True

            ' Key and data are reset once here. Inside the loop each field that reaches the
            ' database is reassigned per row, so values do not leak from one row into the next.
            initKey()
            initData()

            Dim r As Integer
            Dim b_new As Boolean
            Dim b_gen As Boolean
            Dim dbl As Double

            With Me
                For r = 0 To rowCount - 1
                    .사업장코드 = str사업장코드
                    .자료종류 = str자료종류

                    .승인여부 = "N"
                    .취소여부 = "N"
                    .접수일 = Date.Parse("0001-01-01")
                    .개통일 = Date.Parse("0001-01-01")
                    .결제일 = Date.Parse("0001-01-01")

                    ' The first row whose code cell is empty ends the import. Any rows below it,
                    ' even filled ones, are ignored.
                    strVal = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.코드), "S").Replace("&nbsp;", "")

                    If strVal = "" Then Exit For
                    .주문번호 = strVal

                    .모점명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.모점), "S").Replace("&nbsp;", "")
                    .모점코드 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.모점코드), "S").Replace("&nbsp;", "")
                    .대리점명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.대리점명), "S").Replace("&nbsp;", "")
                    .대리점코드 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.대리점코드), "S").Replace("&nbsp;", "")
                    .가입자명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.가입자명), "S").Replace("&nbsp;", "")
                    .통신사 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.통신사), "S").Replace("&nbsp;", "")
                    .상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.상품명), "S").Replace("&nbsp;", "")
                    .약정 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.약정), "S").Replace("&nbsp;", "")
                    .옵션 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.옵션), "S").Replace("&nbsp;", "")

                    strValue = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.수수료), "S").Replace("&nbsp;", "")
                    ' The fee text is converted with cls공통.checknull using "D"; the &nbsp; entity
                    ' is stripped first.
                    .수수료 = cls공통.checknull(strValue, "D")

                    strValue = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.부가세포함수수료), "S").Replace("&nbsp;", "")
                    .부가세포함수수료 = cls공통.checknull(strValue, "D")

                    .수량 = 1
                    .정산상태명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.정산상태), "S").Replace("&nbsp;", "")
                    .정산상태코드 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.정산상태코드), "S").Replace("&nbsp;", "")

                    .계산서상태명 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.계산서상태), "S").Replace("&nbsp;", "")
                    .계산서상태코드 = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.계산서상태코드), "S").Replace("&nbsp;", "")

                    ' "/" is turned into "-" before Date.Parse. An empty value, or one whose year
                    ' part is "0000", becomes the year-1 sentinel. Text Date.Parse cannot read
                    ' throws and rolls back the whole import.
                    strValue = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.접수일), "S").Replace("&nbsp;", "").Replace("/", "-")
                    If strValue = "" Or Mid(strValue, 1, 4) = "0000" Then
                        strValue = "0001-01-01"
                    End If
                    ' A row whose 접수일 falls back to the sentinel makes write레코드 throw, which
                    ' aborts and rolls back the entire import, not just that row.
                    .접수일 = Date.Parse(strValue)

                    strValue = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.개통일), "S").Replace("&nbsp;", "").Replace("/", "-")
                    If strValue = "" Or Mid(strValue, 1, 4) = "0000" Then
                        strValue = "0001-01-01"
                    End If
                    .개통일 = Date.Parse(strValue)

                    strValue = cls공통.checknull(spread.ActiveSheet.GetValue(r, EXCEL_COL_LIST.결제일), "S").Replace("&nbsp;", "").Replace("/", "-")
                    If strValue = "" Or Mid(strValue, 1, 4) = "0000" Then
                        strValue = "0001-01-01"
                    End If
                    .결제일 = Date.Parse(strValue)

                    ' Every imported row gets 결제방법 "bank" and fixed 은행명/계좌번호 strings, so the
                    ' bank-account write below runs for each row and the card fields stay empty.
                    .결제방법 = "bank"
                    .은행명 = "은행명"
                    .계좌번호 = "BK01"
                    .카드명 = ""
                    .카드번호 = ""

                    .상품분류명 = ""
                    .상품분류코드 = ""
                    ' The order number doubles as the product code, both here and for the order
                    ' line and product master written below.
                    .상품코드 = .주문번호

                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0

                    b_new = False
                    b_gen = False

                    If .주문번호 <> "" Then
                        b_gen = True
                    End If

                    If b_gen = True Then
                        ' With b기존자료갱신 the 갱신 mode updates existing rows or inserts new ones.
                        ' Otherwise 추가 with no error display leaves existing rows as they are and
                        ' reports success.
                        If b기존자료갱신 Then
                            bln = .write레코드(cls기록종류.갱신, True)
                        Else
                            bln = .write레코드(cls기록종류.추가, False)
                        End If
                        ' This class's write레코드 returns True or throws, so a failed order write
                        ' reaches the Catch and rollback rather than this test.
                        If bln = False Then
                            Exit Try
                        End If

                        If .결제방법 = "bank" Then
                            If .은행명 <> "" Or .계좌번호 <> "" Then

                                cls_은행계좌.은행명 = .은행명
                                cls_은행계좌.계좌번호 = .계좌번호
                                bln = cls_은행계좌.write레코드(cls기록종류.추가, False)
                                If bln = False Then
                                    Exit Try
                                End If
                            End If
                        End If

                        If .결제방법 = "card" Then
                            If .카드명 <> "" Or .카드번호 <> "" Then

                                cls_신용카드.카드명 = .카드명
                                cls_신용카드.카드번호 = .카드번호
                                bln = cls_신용카드.write레코드(cls기록종류.추가, False)
                                If bln = False Then
                                    Exit Try
                                End If

                            End If
                        End If
                    End If

                    If bln = False Then
                        Exit For
                    End If

                    If .주문번호 <> "" Then
                        dbl = 0

                        If .상품명 <> "" Then
                            With cls_주문상품
                                .사업장코드 = 사업장코드
                                .자료종류 = 자료종류
                                .주문번호 = 주문번호
                                .상품코드 = 주문번호
                                .상품명 = cls공통.normStr(상품명)
                                .상품제조사 = 통신사
                                .상품약정 = 약정
                                .상품옵션 = 옵션

                                ' The unit price depends on the invoice status. Example: 수수료
                                ' 10000, 부가세포함수수료 11000 and 계산서상태코드 "002" (발행) give 단가 11000, 금액 1
                                ' × 11000 = 11000 and 부가세포함여부 "Y". Any other status uses 10000 and
                                ' "N".
                                If 계산서상태코드 = cls허브메카주문서.cls계산서상태.발행 Then
                                    dbl = 부가세포함수수료
                                Else
                                    dbl = 수수료
                                End If

                                .매입단가 = dbl
                                .수량 = 수량
                                .단가 = dbl
                                .금액 = .수량 * .단가

                                .부가세포함여부 = "N"
                                If 계산서상태코드 = cls허브메카주문서.cls계산서상태.발행 Then
                                    .부가세포함여부 = "Y"
                                End If

                                If b기존자료갱신 Then
                                    bln = .write레코드(cls기록종류.갱신, True)
                                Else
                                    bln = .write레코드(cls기록종류.추가, False)
                                End If
                                If bln = False Then
                                    Exit Try
                                End If

                                ' The product master takes the line's code, name and price as
                                ' purchase, wholesale and retail price. The category fields are
                                ' the empty strings set earlier in the row.
                                cls_상품정보마스터.분류코드 = 상품분류코드
                                cls_상품정보마스터.분류명 = 상품분류명
                                cls_상품정보마스터.상품코드 = .상품코드
                                cls_상품정보마스터.상품명 = .상품명
                                cls_상품정보마스터.상품제조사 = .상품제조사
                                cls_상품정보마스터.상품약정 = .상품약정
                                cls_상품정보마스터.상품옵션 = .상품옵션

                                cls_상품정보마스터.매입가격 = .매입단가
                                cls_상품정보마스터.매입부가세포함여부 = .부가세포함여부

                                cls_상품정보마스터.도매가격 = .단가
                                cls_상품정보마스터.소매가격 = .단가
                                cls_상품정보마스터.매출부가세포함여부 = .부가세포함여부

                                bln = cls_상품정보마스터.write레코드(cls기록종류.추가, False)
                                If bln = False Then
                                    Exit Try
                                End If

                            End With
                        End If
                    End If

                    If bln = False Then
                        Exit For
                    End If

                Next
            End With

            ' commitTrans returns a Boolean. On False, b_trans is still True, so the rollback
            ' after the Try block runs.
            bln = commitTrans()
            If bln = False Then
                Exit Try
            End If

            b_trans = False
            bln = True

        Catch ex As Exception
            If b_trans = True Then
                rollbackTrans()
            End If
            b_trans = False

            resetodbcCmd(odbcCmd, odbcReader)

            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        If b_trans = True And bln = False Then
            rollbackTrans()
        End If

        Return bln
    End Function

    ''' <summary>
    ''' Loads the row matching the current three-part key into the fields and returns True. If no
    ''' row matches, the fields are left unchanged and it still returns True, so callers cannot tell
    ''' a miss from a hit by the result. Errors show a message and return False.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim bln As Boolean
        Dim odbcCmd As OdbcCommand

        bln = False

        Dim odbcReader As OdbcDataReader
        Dim strSQL As String
        Dim strVal As String

        Try
            setodbcCmd(odbcCmd, odbcReader)

            odbcCmd.Parameters.Clear()

            strSQL = "SELECT * FROM " & TBLNAME_허브메카주문서
            strSQL &= " WHERE 사업장코드=?"
            strSQL &= " and 자료종류=?"
            strSQL &= " and 주문번호=?"
            odbcCmd.Parameters.AddWithValue("@사업장코드", 사업장코드)
            odbcCmd.Parameters.AddWithValue("@자료종류", 자료종류)
            odbcCmd.Parameters.AddWithValue("@주문번호", 주문번호)

            odbcCmd.CommandText = strSQL

            odbcReader = odbcCmd.ExecuteReader

            If odbcReader.HasRows Then
                odbcReader.Read()

                With Me
                    .initData()

                    .ID = CLng(cls공통.checknull(odbcReader("ID"), "L"))
                    .사업장코드 = cls공통.checknull(odbcReader("사업장코드"), "S")
                    .자료종류 = cls공통.checknull(odbcReader("자료종류"), "S")
                    .주문번호 = cls공통.checknull(odbcReader("주문번호"), "S")

                    ' Dates are read as text. An empty value becomes the year-1 sentinel, while a
                    ' stored 1800 default parses as year 1800, which write레코드 treats as a real
                    ' date.
                    strVal = cls공통.checknull(odbcReader("접수일"), "S")
                    If strVal = "" Then strVal = "0001-01-01"
                    .접수일 = Date.Parse(strVal)

                    strVal = cls공통.checknull(odbcReader("개통일"), "S")
                    If strVal = "" Then strVal = "0001-01-01"
                    .개통일 = Date.Parse(strVal)

                    .모점코드 = cls공통.checknull(odbcReader("모점코드"), "S")
                    .모점명 = cls공통.checknull(odbcReader("모점명"), "S")
                    .대리점코드 = cls공통.checknull(odbcReader("대리점코드"), "S")
                    .대리점명 = cls공통.checknull(odbcReader("대리점명"), "S")
                    .가입자명 = cls공통.checknull(odbcReader("가입자명"), "S")
                    .결제방법 = cls공통.checknull(odbcReader("결제방법"), "S")

                    strVal = cls공통.checknull(odbcReader("결제일"), "S")
                    If strVal = "" Then strVal = "0001-01-01"
                    .결제일 = Date.Parse(strVal)

                    .은행명 = cls공통.checknull(odbcReader("은행명"), "S")
                    .계좌번호 = cls공통.checknull(odbcReader("계좌번호"), "S")
                    .카드명 = cls공통.checknull(odbcReader("카드명"), "S")
                    .카드번호 = cls공통.checknull(odbcReader("카드번호"), "S")

                    .정산상태코드 = cls공통.checknull(odbcReader("정산상태코드"), "S")
                    ' Status names are derived from the codes, not read from the table.
                    .정산상태명 = cls허브메카주문서.cls정산상태.get명칭(.정산상태코드)

                    .계산서상태코드 = cls공통.checknull(odbcReader("계산서상태코드"), "S")
                    .계산서상태명 = cls허브메카주문서.cls계산서상태.get명칭(.계산서상태코드)

                    .상품분류코드 = cls공통.checknull(odbcReader("상품분류코드"), "S")
                    .상품분류명 = cls공통.checknull(odbcReader("상품분류명"), "S")
                    .상품코드 = cls공통.checknull(odbcReader("상품코드"), "S")
                    .통신사 = cls공통.checknull(odbcReader("통신사"), "S")
                    .상품명 = cls공통.checknull(odbcReader("상품명"), "S")
                    .약정 = cls공통.checknull(odbcReader("약정"), "S")
                    .옵션 = cls공통.checknull(odbcReader("옵션"), "S")

                    .수수료 = CDbl(cls공통.checknull(odbcReader("수수료"), "D"))
                    .부가세포함수수료 = CDbl(cls공통.checknull(odbcReader("부가세포함수수료"), "D"))
                    .수량 = CDbl(cls공통.checknull(odbcReader("수량"), "D"))
                    ' Flags are trimmed and upper-cased so comparisons against "Y" elsewhere work
                    ' on any stored case.
                    .승인여부 = Trim(cls공통.checknull(odbcReader("승인여부"), "S")).ToUpper
                    .취소여부 = Trim(cls공통.checknull(odbcReader("취소여부"), "S")).ToUpper

                    strVal = cls공통.checknull(odbcReader("승인일자"), "S")
                    If strVal = "" Then strVal = "0001-01-01"
                    .승인일자 = Date.Parse(strVal)

                    .승인번호 = CInt(cls공통.checknull(odbcReader("승인번호"), "N"))

                    strVal = cls공통.checknull(odbcReader("전표일자"), "S")
                    If strVal = "" Then strVal = "0001-01-01"
                    .전표일자 = Date.Parse(strVal)

                    .전표번호 = CInt(cls공통.checknull(odbcReader("전표번호"), "N"))

                End With
            End If

            odbcReader.Close()
            odbcCmd.Parameters.Clear()

            bln = True

        Catch ex As Exception
            resetodbcCmd(odbcCmd, odbcReader)

            bln = False

            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return bln
    End Function

    ''' <summary>
    ''' Makes sure a customer master record exists for this row, then fills the passed clsSale from
    ''' the row and the 만상_ fields. The customer depends on 자료종류. Approval date becomes the sale
    ''' date, and the slip date and number are copied only when 전표번호 is non-zero.
    ''' </summary>
    Public Sub assignToSale(ByRef sale As clsSale _
                            , Optional ByVal b부가세포함여부 As Boolean = True)
        Dim bln As Boolean
        Dim bln_exist As Boolean
        Dim cls_거래처 As New cls거래처마스터(scrid)
        Dim key_field As String
        Dim dbl As Double
        Dim double_vat As Double
        Dim double_value As Double
        Dim s As clsSale

        bln = False
        bln_exist = False

        double_vat = (g_작업환경.d부가세율 + 100) / 100

        double_value = 0

        With cls_거래처
            key_field = 자료종류
            Select Case key_field
                ' 모점 settlements (01, 04) use 모점코드, 대리점 settlements (02, 05) use 대리점코드, and 가입자정산
                ' (03) builds a code like "대리점명_가입자명_주문번호". Any other 자료종류 leaves 거래처코드 as the new
                ' object holds it.
                Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                    .거래처코드 = 모점코드
                Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                    .거래처코드 = 대리점코드
                Case cls허브메카주문서.cls정산자료종류.가입자정산
                    .거래처코드 = 대리점명 & "_" & 가입자명 & "_" & 주문번호
            End Select
            bln = .exist레코드(bln_exist, "")

            ' A new customer master record is written only when exist레코드 succeeds and reports
            ' bln_exist False. The code and display name double as 사용자아이디 and 상호.
            If bln = True And bln_exist = False Then
                key_field = 자료종류
                Select Case key_field
                    Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                        .거래처명 = 모점명
                    Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                        .거래처명 = 대리점명
                    Case cls허브메카주문서.cls정산자료종류.가입자정산
                        .거래처명 = 가입자명
                End Select

                .사용자아이디 = .거래처코드
                .상호 = .거래처명
                bln = .write거래처마스터레코드(cls_거래처, cls기록종류.추가, False)
            End If
        End With

        s = sale

        With s
            .business_place = ""
            .online_place = ""
            .sale_date = cls공통.getStrDate2(승인일자, False)
            .sale_no = 0
            .거래처명 = cls_거래처.거래처명
            .cust_code = cls_거래처.거래처코드

            .credit_amt = 0
            .cash_amt = 0
            .bank_open_amt = 0
            .card_amt = 0

            ' The flag chooses the VAT-included or plain fee as the amount to split across payment
            ' kinds.
            If b부가세포함여부 = True Then
                double_value = 부가세포함수수료
            Else
                double_value = 수수료
            End If

            ' The full amount goes to the bank total if a 만상 bank code is set and to the card
            ' total if a card number is set. Cash takes the remainder, so 합계금액 always equals the
            ' chosen amount. Example: amount 11000 with only a bank code gives bank 11000 and cash
            ' 0.
            If 만상_은행코드 <> "" Then
                .bank_open_amt = double_value
            End If
            If 만상_카드번호 <> "" Then
                .card_amt = double_value
            End If
            .cash_amt = double_value - (.bank_open_amt + .card_amt)

            dbl = .cash_amt + .bank_open_amt + .credit_amt + .card_amt
            .합계금액 = dbl

            ' VAT is the difference of the two fees and is set only when the VAT-included amount
            ' is used. Example: 11000 − 10000 = 1000.
            .tot_vat = 0
            If b부가세포함여부 = True Then
                .tot_vat = 부가세포함수수료 - 수수료
            End If

            .docu_type = ""

            ' Payment codes pass through EStr with fixed widths: bank code 2, 개설번호 2, card type 1,
            ' card number 24.
            .bank_code = EStr(만상_은행코드, 2)
            .open_no = EStr(만상_개설번호, 2)
            .계좌번호 = 만상_계좌번호
            .card_type = EStr(만상_카드구분, 1)
            .card_code = EStr(만상_카드번호, 24)
            .카드수수료율 = 0

            If 전표번호 <> 0 Then
                .finance_date = cls공통.getStrDate2(전표일자, False)
                .slip_no = 전표번호
            Else
                .finance_date = ""
                .slip_no = 0
            End If

            ' Remarks take the form "/모점명/대리점명/가입자명[통신사/상품명/약정/옵션]", passed through EStr with 255.
            .remarks = "/" & 모점명 & "/" & 대리점명 & "/" & 가입자명
            .remarks &= "[" & 통신사 & "/" & 상품명 & "/" & 약정 & "/" & 옵션 & "]"

            .remarks = EStr(.remarks, 255)

            .approve_def = "0"
            .slip_type = ""
            .tax_sheet_def = ""
            .work_date = cls공통.getStrDate2(Date.Now, False)
            .update_date = ""
            .emp_no = EStr(g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            .ref_no = EStr(주문번호, 64)
        End With
    End Sub

    ''' <summary>
    ''' Same customer lookup and field mapping as assignToSale, applied to a clsBuy. The approval
    ''' date becomes buy_date and buy_no starts at 0.
    ''' </summary>
    Public Sub assignToBuy(ByRef buy As clsBuy _
                            , Optional ByVal b부가세포함여부 As Boolean = True)
        Dim bln As Boolean
        Dim bln_exist As Boolean
        Dim cls_거래처 As New cls거래처마스터(scrid)
        Dim key_field As String
        Dim dbl As Double
        Dim double_vat As Double
        Dim double_value As Double
        Dim b As clsBuy

        bln = False
        bln_exist = False

        double_vat = (g_작업환경.d부가세율 + 100) / 100

        double_value = 0

        With cls_거래처
            key_field = 자료종류
            Select Case key_field
                Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                    .거래처코드 = 모점코드
                Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                    .거래처코드 = 대리점코드
                Case cls허브메카주문서.cls정산자료종류.가입자정산
                    .거래처코드 = 대리점명 & "_" & 가입자명 & "_" & 주문번호
            End Select
            bln = .exist레코드(bln_exist, "")

            If bln = True And bln_exist = False Then
                key_field = 자료종류
                Select Case key_field
                    Case cls허브메카주문서.cls정산자료종류.모점정산, cls허브메카주문서.cls정산자료종류.모점해지정산
                        .거래처명 = 모점명
                    Case cls허브메카주문서.cls정산자료종류.대리점정산, cls허브메카주문서.cls정산자료종류.대리점해지정산
                        .거래처명 = 대리점명
                    Case cls허브메카주문서.cls정산자료종류.가입자정산
                        .거래처명 = 가입자명
                End Select

                .사용자아이디 = .거래처코드
                .상호 = .거래처명
                bln = .write거래처마스터레코드(cls_거래처, cls기록종류.추가, False)
            End If
        End With

        b = buy

        With b
            .business_place = ""
            .online_place = ""
            .buy_date = cls공통.getStrDate2(승인일자, False)
            .buy_no = 0
            .거래처명 = cls_거래처.거래처명
            .cust_code = cls_거래처.거래처코드

            .credit_amt = 0
            .cash_amt = 0
            .bank_open_amt = 0
            .card_amt = 0

            If b부가세포함여부 = True Then
                double_value = 부가세포함수수료
            Else
                double_value = 수수료
            End If

            If 만상_은행코드 <> "" Then
                .bank_open_amt = double_value
            End If
            If 만상_카드번호 <> "" Then
                .card_amt = double_value
            End If
            .cash_amt = double_value - (.bank_open_amt + .card_amt)

            dbl = .cash_amt + .bank_open_amt + .credit_amt + .card_amt
            .합계금액 = dbl

            .tot_vat = 0
            If b부가세포함여부 = True Then
                .tot_vat = 부가세포함수수료 - 수수료
            End If
            .docu_type = ""

            .bank_code = EStr(만상_은행코드, 2)
            .open_no = EStr(만상_개설번호, 2)
            .계좌번호 = 만상_계좌번호
            .card_type = EStr(만상_카드구분, 1)
            .card_code = EStr(만상_카드번호, 24)
            .카드수수료율 = 0

            If 전표번호 <> 0 Then
                .finance_date = cls공통.getStrDate2(전표일자, False)
                .slip_no = 전표번호
            Else
                .finance_date = ""
                .slip_no = 0
            End If

            .remarks = "/" & 모점명 & "/" & 대리점명 & "/" & 가입자명
            .remarks &= "[" & 통신사 & "/" & 상품명 & "/" & 약정 & "/" & 옵션 & "]"

            .remarks = EStr(.remarks, 255)

            .approve_def = "0"
            .slip_type = ""
            .tax_sheet_def = ""
            .work_date = cls공통.getStrDate2(Date.Now, False)
            .update_date = ""
            .emp_no = EStr(g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            .ref_no = EStr(주문번호, 64)
        End With
    End Sub

    ''' <summary>
    ''' Column positions in the downloaded sheet, set by checkFormat from the header labels and read
    ''' by importHTML. Being Shared, they hold the last mapping across all instances and imports.
    ''' </summary>
    Public Class EXCEL_COL_LIST
        Public Shared 코드 As Integer
        Public Shared 모점 As Integer
        Public Shared 모점코드 As Integer
        Public Shared 대리점명 As Integer
        Public Shared 대리점코드 As Integer
        Public Shared 가입자명 As Integer
        Public Shared 통신사 As Integer
        Public Shared 상품명 As Integer
        Public Shared 약정 As Integer
        Public Shared 옵션 As Integer
        Public Shared 수수료 As Integer
        Public Shared 부가세포함수수료 As Integer
        Public Shared 정산상태 As Integer
        Public Shared 정산상태코드 As Integer
        Public Shared 계산서상태 As Integer
        Public Shared 계산서상태코드 As Integer
        Public Shared 접수일 As Integer
        Public Shared 개통일 As Integer
        Public Shared 결제일 As Integer
        Public Shared 상품분류명 As Integer
        Public Shared 상품분류코드 As Integer
        Public Shared 상품코드 As Integer

        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' 자료종류 codes. They decide which 모점, 대리점 or 가입자 fields assignToSale and assignToBuy use as the
    ''' customer.
    ''' </summary>
    Public Class cls정산자료종류
        Public Shared 모점정산 As String = "01"
        Public Shared 대리점정산 As String = "02"
        Public Shared 가입자정산 As String = "03"
        Public Shared 모점해지정산 As String = "04"
        Public Shared 대리점해지정산 As String = "05"

        Public Shared Function get명칭(ByVal strVal As String) As String
            Dim 명칭 As String

            명칭 = ""

            Select Case strVal
                Case 모점정산
                    명칭 = "모점정산"
                Case 대리점정산
                    명칭 = "대리점정산"
                Case 가입자정산
                    명칭 = "가입자정산"
                Case 모점해지정산
                    명칭 = "모점해지정산"
                Case 대리점해지정산
                    명칭 = "대리점해지정산"
            End Select

            Return 명칭
        End Function
    End Class
    ''' <summary>
    ''' Spread column order for loadSpread. Each value is also the index into strFieldList, so
    ''' adding or moving a member needs the same change in the constructor's field list.
    ''' </summary>
    Public Enum COL_LIST
        ID
        주문번호
        접수일
        개통일
        모점
        대리점
        가입자명
        통신사
        상품명
        약정
        옵션
        수수료
        부가세포함수수료
        정산상태
        계산서상태
        결제방법
        결제일
        승인여부
        취소여부
        승인일자
        승인번호
        전표일자
        전표번호
        모점코드
        대리점코드
        정산상태코드
        계산서상태코드
        상품분류코드
        상품분류명
        상품코드
        수량
        은행명
        계좌번호
        카드명
        카드번호
        수정여부
        COUNT
    End Enum
    ''' <summary>
    ''' Widths given to EStr by validate레코드. For columns such as 상품명 (255) and 상품분류명 (128) they
    ''' equal the sizes in createDB테이블, so a changed column size belongs in both places.
    ''' </summary>
    Public Enum FLD_LEN
        사업장코드 = 10
        자료종류 = 32
        주문번호 = 64
        모점코드 = 16
        모점명 = 32
        대리점코드 = 16
        대리점명 = 32
        가입자명 = 32
        결제방법 = 32
        은행명 = 32
        계좌번호 = 32
        카드명 = 32
        카드번호 = 32
        정산상태코드 = 6
        계산서상태코드 = 6
        상품분류코드 = 32
        상품분류명 = 128
        상품코드 = 64
        통신사 = 32
        상품명 = 255
        약정 = 64
        옵션 = 255
        승인여부 = 1
        취소여부 = 1
    End Enum
End Class
