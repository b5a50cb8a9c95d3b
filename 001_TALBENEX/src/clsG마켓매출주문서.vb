' Holds one marketplace sales order header in public fields and moves it between a database table,
' FarPoint spreadsheets and imported files. loadSpread queries the table using the 검색조건 fields and
' fills a sheet; read레코드 loads one order by 주문번호, and write레코드 inserts or updates one. update승인여부
' and update취소여부 change the approval and cancellation flags and keep them mutually exclusive.
' importExcel and importHTML reuse the same fields as per-row staging and write orders, items,
' products, accounts and cards in one transaction. importHTML needs checkFormat to fill the shared
' EXCEL_COL_LIST2 indices first, and assignToSale copies a loaded order into a clsSale.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports System.Data.OleDb


''' <summary>
''' Instance fields describe a single order at a time, so every load, import row or write overwrites
''' the same members; a caller holding one instance must finish with one order before reading or
''' importing the next.
''' </summary>
Public Class clsG마켓매출주문서
    ''' <summary>
    ''' 스프레드의 열번호를 지정
    ''' </summary>
    ''' <remarks></remarks>
    Public Class EXCEL_COL_LIST2
        ''' <summary>
        ''' Set by checkFormat to the sheet's ColumnCount; the loop there stops at the first blank
        ''' label, so this can exceed the number of labelled columns.
        ''' </summary>
        Public Shared COUNT As Integer
        ''' <summary>
        ''' All indices start at -1 and are Shared, so a value found by one checkFormat call stays
        ''' in place for later calls and for every instance. checkFormat assigns 22 of these members
        ''' from header labels, and importHTML reads sheet cells through them.
        ''' </summary>
        Public Shared 선택 As Integer = -1
        Public Shared 배송상태 As Integer = -1
        Public Shared 배송완료사유 As Integer = -1
        Public Shared 배송확인일 As Integer = -1
        Public Shared 배송예정일 As Integer = -1
        Public Shared 배송일 As Integer = -1
        Public Shared 택배사 As Integer = -1
        Public Shared 송장번호 As Integer = -1
        Public Shared 묶음배송코드 As Integer = -1
        Public Shared 발주서발급일 As Integer = -1
        Public Shared 체결일 As Integer = -1
        Public Shared 장바구니번호 As Integer = -1
        Public Shared 체결번호 As Integer = -1
        Public Shared 상품번호 As Integer = -1
        Public Shared 상품명 As Integer = -1
        Public Shared 판매자상품코드 As Integer = -1
        Public Shared 선택정보 As Integer = -1
        Public Shared 수량 As Integer = -1
        Public Shared 구매자결제금액 As Integer = -1
        Public Shared 체결가 As Integer = -1
        Public Shared 총체결액 As Integer = -1
        Public Shared 총공급액 As Integer = -1
        Public Shared 구매자명 As Integer = -1
        Public Shared 구매자연락처1 As Integer = -1
        Public Shared 구매자연락처2 As Integer = -1
        Public Shared 수취인명 As Integer = -1
        Public Shared 수취인연락처1 As Integer = -1
        Public Shared 수취인연락처2 As Integer = -1
        Public Shared 배송지 As Integer = -1
        Public Shared 세금계산서요청여부 As Integer = -1
        Public Shared 세금계산서발급여부 As Integer = -1
        Public Shared 배송지우편번호 As Integer = -1
        Public Shared 배송지앞주소 As Integer = -1
        Public Shared 배송지뒷주소 As Integer = -1
        Public Shared 배송희망일 As Integer = -1
        Public Shared 구매자메모 As Integer = -1
        Public Shared G마켓메모 As Integer = -1
        Public Shared 배송메모 As Integer = -1
        Public Shared 배송메모위치 As Integer = -1
        Public Shared 브랜드 As Integer = -1
        Public Shared 발송예정일 As Integer = -1
        Public Shared 발송지연사유 As Integer = -1
        Public Shared 발주서확인처리코드 As Integer = -1
        Public Shared 발주서확인처리일 As Integer = -1
        Public Shared 사은품 As Integer = -1
        Public Shared 발주서확인유무 As Integer = -1
        Public Shared 행운경매여부 As Integer = -1
        Public Shared 배송비형태 As Integer = -1
        Public Shared multi_address_yn As Integer = -1
    End Class

    '
    '   컬럼 이름과 번호 정의
    '
    Enum COL_LIST
        ''' <summary>
        ''' Each member is the spread column index used by loadSpread and doubles as the index into
        ''' strFieldList. ID is 0, so 주문번호 is 1 and the last data member, 수정여부, is 29.
        ''' </summary>
        ID = 0
        주문번호
        주문일자
        주문자명
        주문자아이디

        결제방법
        결제금액
        체결금액
        입금일자
        입금자명
        주문상태
        승인여부
        취소여부
        배송방법
        주문자메모
        주문자이메일
        주문자전화1
        주문자전화2
        수령인성명
        수령인전화1
        수령인전화2
        수령인우편번호
        수령인주소
        배송일자
        배송회사
        송장번호
        배송메모
        승인일자
        승인번호
        수정여부
        ''' <summary>
        ''' COUNT evaluates to 30. loadSpread walks columns 0 to 29, and index 29 pairs with the
        ''' empty last entry of strFieldList, so the 수정여부 column is always written as blank text.
        ''' </summary>
        COUNT
    End Enum

    '
    '   수정 금지
    '   해당 필드의 길이 정의
    '
    Enum FLD_LEN
        주문번호 = 64
        주문상태 = 32
        주문자아이디 = 32
        주문자명 = 64
        주문자이메일 = 128
        주문자전화1 = 64
        주문자전화2 = 64
        주문자우편번호 = 11
        주문자주소 = 255

        결제종류 = 32
        결제방법 = 32
        입금자명 = 64

        배송방법 = 32
        수령인성명 = 64
        수령인전화1 = 64
        수령인전화2 = 64
        수령인우편번호 = 11
        수령인주소 = 255
        주문자메모 = 255
        오픈마켓메모 = 255
        배송회사 = 64
        송장번호 = 64
        배송메모 = 255

        승인여부 = 1
        취소여부 = 1
    End Enum

    ''' <summary>
    ''' Screen id handed to g_canDoQuery, disErrMsg and to the helper record classes constructed
    ''' during imports.
    ''' </summary>
    Public scrid As String

    Public Const clsName As String = "G마켓매출주문서"
    '   필드들--------------------------
    '   G마켓매출주문서 테이블 필드
    Public Id As Long
    ''' <summary>
    ''' 주문번호 is the lookup key for read레코드, write레코드 and both flag updates, and the table enforces
    ''' it as unique.
    ''' </summary>
    Public 주문번호 As String
    ''' <summary>
    ''' Dates use 0001-01-01 (year 1) to mean "no date": initData sets it, read레코드 maps an empty
    ''' column to it, and write레코드 leaves a year-1 date out of the SQL.
    ''' </summary>
    Public 주문일자 As Date
    Public 결제금액 As Double
    Public 주문상태 As String
    Public 주문자아이디 As String
    Public 주문자명 As String
    Public 주문자이메일 As String
    Public 주문자전화1 As String
    Public 주문자전화2 As String
    Public 주문자우편번호 As String
    Public 주문자주소 As String
    Public 결제종류 As String
    Public 결제방법 As String
    Public 입금일자 As Date
    Public 입금자명 As String
    Public 배송방법 As String
    ''' <summary>
    ''' 배송비, 배송일자, 적립금사용금액, 체결금액, 결제종류, 주문자우편번호, 주문자주소, 오픈마켓메모, 배송회사 and 송장번호 are written by
    ''' write레코드 but are not read back by read레코드, so after a read they hold initData defaults.
    ''' </summary>
    Public 배송비 As Double
    Public 배송일자 As Date
    Public 적립금사용금액 As Double
    Public 체결금액 As Double

    ''' <summary>
    ''' 상품명, 단가 and 수량 are not table columns; importHTML parks a row's item values here before
    ''' copying them into a clsG마켓매출주문상품 record.
    ''' </summary>
    Public 상품명 As String
    Public 단가 As Double
    Public 수량 As Double

    Public 배송회사 As String
    Public 송장번호 As String
    Public 배송메모 As String

    Public 은행명 As String
    Public 계좌번호 As String
    ''' <summary>
    ''' The 만상_ account and card fields are cleared by initData and are not filled anywhere in this
    ''' class; assignToSale uses 만상_은행코드 and 만상_카드번호 to pick bank, card or cash, so they must be set
    ''' after read레코드 for anything but cash.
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

    Public 수령인성명 As String
    Public 수령인전화1 As String
    Public 수령인전화2 As String
    Public 수령인우편번호 As String
    Public 수령인주소 As String

    Public 주문자메모 As String
    Public 오픈마켓메모 As String

    ''' <summary>
    ''' Flags hold "Y" or "N"; the table declares both as char(1) with default 'N', and FLD_LEN
    ''' gives them length 1.
    ''' </summary>
    Public 승인여부 As String
    Public 취소여부 As String
    Public 승인일자 As Date
    Public 승인번호 As Integer
    Public 전표일자 As Date
    Public 전표번호 As Integer

    Public m_cls주문상품 As clsG마켓매출주문상품 = New clsG마켓매출주문상품("")

    '   Field 배열
    '   컬럼 번호에 따른 필드명임. COL_LIST 열거형과 일치해야 함.
    Public strFieldList() As String = {"ID", "주문번호", "주문일자", "주문자명", "주문자아이디",
                                        "결제방법", "결제금액", "체결금액", "입금일자", "입금자명",
                                         "주문상태", "승인여부", "취소여부", "배송방법", "주문자메모",
                                         "주문자이메일", "주문자전화1", "주문자전화2", "수령인성명",
                                         "수령인전화1",
                                         "수령인전화2", "수령인우편번호", "수령인주소", "배송일자",
                                         "배송회사", "송장번호", "배송메모", "승인일자", "승인번호", ""}

    '   조회조건
    Public 검색조건_주문상태 As String

    ''' <summary>
    ''' 배송방법 is matched as a prefix with LIKE 'value%', while 주문상태 must match exactly; an empty
    ''' string disables either filter.
    ''' </summary>
    Public 검색조건_배송방법 As String
    Public 검색조건_시작일자 As Date
    Public 검색조건_종료일자 As Date
    ''' <summary>
    ''' When 검색조건_b전체 is False, loadSpread filters on both flags at once using the two Boolean
    ''' fields below; when True, neither flag is filtered.
    ''' </summary>
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b승인여부 As Boolean
    Public 검색조건_b취소여부 As Boolean
    Public 검색조건_검색어 As String
    ''' <summary>
    ''' When True, the 검색조건_n최대개수 cap on displayed rows is not applied in loadSpread.
    ''' </summary>
    Public 검색조건_b인증여부 As Boolean
    Public 검색조건_n최대개수 As Integer

    '   검색결과 관련 필드이름 선언
    '   loadSpread 메서드 실행 후 검색된 결과 자료수
    Public 검색결과_n자료개수 As Integer

    '   테이블 이름 정의
    Public Shared TBLNAME_G마켓매출주문서 As String = "G마켓매출주문서"

    ''' <summary>
    ''' Resets the key and every data field, so a new instance holds no order and all dates are the
    ''' year-1 sentinel.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Only the key is cleared here; initData leaves 주문번호 alone so read레코드 can call initData after
    ''' the key was used for the lookup and then reassign it.
    ''' </summary>
    Private Sub initKey()
        주문번호 = ""
    End Sub

    ''' <summary>
    ''' Sets strings to "", amounts to 0, flags to "N" and dates to 0001-01-01, then clears account
    ''' and card details through the two helpers; read레코드 calls this before copying a row so unread
    ''' columns do not keep an earlier order's values.
    ''' </summary>
    Public Sub initData()
        주문일자 = Date.Parse("0001-01-01")
        결제금액 = 0
        주문상태 = ""
        주문자아이디 = ""
        주문자명 = ""
        주문자이메일 = ""
        주문자전화1 = ""
        주문자전화2 = ""

        주문자우편번호 = ""
        주문자주소 = ""
        결제종류 = ""
        결제방법 = ""
        입금일자 = Date.Parse("0001-01-01")
        입금자명 = ""

        배송방법 = ""
        배송비 = 0
        배송일자 = Date.Parse("0001-01-01")
        적립금사용금액 = 0
        체결금액 = 0

        수령인성명 = ""
        수령인전화1 = ""
        수령인전화2 = ""
        수령인우편번호 = ""
        수령인주소 = ""

        주문자메모 = ""
        오픈마켓메모 = ""

        배송회사 = ""
        송장번호 = ""
        배송메모 = ""

        승인여부 = "N"
        취소여부 = "N"
        승인일자 = Date.Parse("0001-01-01")
        승인번호 = 0
        전표일자 = Date.Parse("0001-01-01")
        전표번호 = 0

        '   계좌번호
        init계좌정보()

        '   카드번호
        init카드정보()
    End Sub

    ''' <summary>
    ''' Clears the bank-account fields, including the 만상_ ones that assignToSale tests to route the
    ''' amount to bank_open_amt.
    ''' </summary>
    Public Sub init계좌정보()
        은행명 = ""
        계좌번호 = ""
        만상_은행코드 = ""
        만상_개설번호 = ""
        만상_계좌번호 = ""
        만상_은행명 = ""
        만상_계좌명 = ""
    End Sub

    ''' <summary>
    ''' Clears the card fields; an empty 만상_카드번호 keeps assignToSale from putting the amount into
    ''' card_amt.
    ''' </summary>
    Public Sub init카드정보()
        '   카드번호
        카드명 = ""
        카드번호 = ""
        만상_카드구분 = ""
        만상_카드번호 = ""
        만상_카드명 = ""
    End Sub

    '   SQL 문자열 값의 따옴표 처리
    Private Shared Function sqlStr(ByVal value As String) As String
        ' Nothing becomes an empty string so every caller can wrap it in quotes without a null
        ' check.
        If value Is Nothing Then
            Return ""
        End If
        ' On MYSQL a backslash is doubled before quotes are doubled, so for example O'Neil\
        ' becomes O''Neil\\; other databases only get the quote doubling.
        If g_작업환경.DB종류 = "MYSQL" Then
            value = value.Replace("\", "\\")
        End If
        Return value.Replace("'", "''")
    End Function

    '   테이블을 생성하는 메쏘드
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        ' Starts as True and is set to False only when the query gate refuses or the CREATE
        ' statement throws, so an existing table makes the function return False through the
        ' exception path.
        createDB테이블 = True
        Dim strSQL As String
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader

        ' g_canDoQuery runs before any command is set up; when it refuses, the function shows a
        ' retry notice and exits before resetodbcCmd, as no command was opened.
        Try
            '   질의 가능하지 검사
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                createDB테이블 = False
                Exit Function
            End If

            cls데이터테이블.initFirst()
            setodbcCmd(cmd, dataReader)

            '   G마켓매출주문서 테이블 생성-----------------------------------
            strSQL = "CREATE TABLE " & TBLNAME_G마켓매출주문서
            strSQL &= "("

            ' The identity column differs by engine: MYSQL uses AUTO_INCREMENT, anything else uses
            ' IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL &= "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL &= "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            ' Varchar sizes here match the FLD_LEN values that validate레코드 applies, e.g. 주문번호 64
            ' and 수령인주소 255; change both together.
            strSQL &= "주문번호           varchar(64) not NULL default '',"
            strSQL &= "주문일자           datetime not NULL ,"
            ' g_strFloat is appended whole for each amount column, so it supplies both the type
            ' and the trailing separator that the next column needs.
            strSQL &= "결제금액           " & g_strFloat
            strSQL &= "주문상태           varchar(32) NULL ,"
            strSQL &= "주문자아이디       varchar(32) NULL ,"
            strSQL &= "주문자명           varchar(64) NULL ,"
            strSQL &= "주문자이메일       varchar(128) NULL ,"
            strSQL &= "주문자전화1        varchar(64) NULL ,"
            strSQL &= "주문자전화2        varchar(64) NULL ,"
            strSQL &= "주문자우편번호     varchar(11) NULL ,"
            strSQL &= "주문자주소         varchar(255) NULL ,"
            strSQL &= "결제종류           varchar(32) NULL ,"
            strSQL &= "결제방법           varchar(32) NULL ,"
            strSQL &= "입금일자           datetime NULL ,"
            strSQL &= "입금자명           varchar(64) NULL ,"
            strSQL &= "배송방법           varchar(32) NULL ,"
            strSQL &= "배송비             " & g_strFloat
            strSQL &= "배송일자           datetime NULL ,"
            strSQL &= "적립금사용금액         " & g_strFloat
            strSQL &= "체결금액           " & g_strFloat
            strSQL &= "수령인성명         varchar(64) NULL ,"
            strSQL &= "수령인전화1        varchar(64) NULL ,"
            strSQL &= "수령인전화2        varchar(64) NULL ,"
            strSQL &= "수령인우편번호     varchar(11) NULL ,"
            strSQL &= "수령인주소         varchar(255) NULL ,"
            strSQL &= "주문자메모         varchar(255) NULL ,"
            strSQL &= "오픈마켓메모       varchar(255) NULL ,"
            strSQL &= "배송회사           varchar(64) NULL ,"
            strSQL &= "송장번호           varchar(64) NULL ,"
            strSQL &= "배송메모           varchar(255) NULL ,"
            strSQL &= "승인여부           char(1) null default 'N',"
            strSQL &= "취소여부           char(1) null default 'N',"
            strSQL &= "승인일자           datetime NULL ,"
            strSQL &= "승인번호           integer null default 0,"
            strSQL &= "전표일자           datetime NULL ,"
            strSQL &= "전표번호           integer null default 0,"
            ' The primary key is (주문일자, ID) while 주문번호 and ID are each unique on their own, so
            ' write레코드 and read레코드 can address a row by 주문번호 alone.
            strSQL &= "constraint p1_G마켓매출주문서 primary key (주문일자, ID),"
            strSQL &= "constraint u1_G마켓매출주문서 unique (주문번호),"
            strSQL &= "constraint u2_G마켓매출주문서 unique (ID)"

            ' g_strCHARSET is appended after the closing parenthesis as the table option suffix.
            strSQL &= ") " & g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            createDB테이블 = False
        End Try
        ' Runs on both success and failure paths to release the command and reader created above.
        resetodbcCmd(cmd, dataReader)
    End Function

    '   검색조건에 따라 Spread 출력
    Public Function loadSpread(ByRef spread As FpSpread) As Boolean
        ' Builds a SELECT from the 검색조건 fields, fills a DataTable, then writes up to the allowed
        ' number of rows into the sheet using COL_LIST column numbers; returns False and shows an
        ' error on any exception.
        Dim dataAdapter As New OdbcDataAdapter
        loadSpread = False
        Dim cmd As OdbcCommand
        Dim r As DataRow
        Dim dtTable As New DataTable
        Dim dataReader As OdbcDataReader

        Dim iSprRowCount As Integer
        Dim strSQL As String
        Dim strValue As String
        Dim iCol As Integer
        Dim i As Integer
        Dim n자료수 As Integer

        Try
            setodbcCmd(cmd, dataReader)
            검색결과_n자료개수 = 0

            '   초기화
            With spread
                ' Clearing RowCount first means a failed query leaves an empty sheet rather than
                ' stale rows.
                .ActiveSheet.RowCount = 0

                '   SELECT 조건문에 의한 조회
                strSQL = "SELECT * FROM " & TBLNAME_G마켓매출주문서
                ' Start and end dates are both inclusive and are rendered with ToShortDateString
                ' between DATE_QT delimiters.
                strSQL &= " WHERE 주문일자 >=" & DATE_QT & 검색조건_시작일자.ToShortDateString & DATE_QT
                strSQL &= " AND 주문일자 <=" & DATE_QT & 검색조건_종료일자.ToShortDateString & DATE_QT

                ' Every user-supplied value passes through sqlStr before being placed inside
                ' quotes.
                If 검색조건_주문상태 <> "" Then
                    strSQL &= " and 주문상태='" & sqlStr(검색조건_주문상태) & "'"
                End If

                If 검색조건_배송방법 <> "" Then
                    strSQL &= " and 배송방법 like '" & sqlStr(검색조건_배송방법) & "%'"
                End If

                ' Example: b전체 False, b승인여부 True and b취소여부 False yields 승인여부='Y' and 취소여부='N'.
                If Not 검색조건_b전체 Then
                    strValue = "N"
                    If 검색조건_b승인여부 Then
                        strValue = "Y"
                    End If

                    strSQL &= " and 승인여부='" & strValue & "'"

                    strValue = "N"
                    If 검색조건_b취소여부 Then
                        strValue = "Y"
                    End If

                    strSQL &= " and 취소여부='" & strValue & "'"
                End If

                ' The search word is tested with LIKE '%word%' against twelve text columns joined
                ' by OR inside one parenthesis, so it combines with the other filters by AND.
                If 검색조건_검색어 <> "" Then
                    strSQL &= " and ("
                    strSQL &= " 주문번호 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 주문자아이디 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 주문자명 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 주문자이메일 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 주문자전화1 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 주문자전화2 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 수령인성명 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 수령인주소 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 수령인전화1 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 수령인전화2 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 주문자메모 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= " or 배송메모 like '%" & sqlStr(검색조건_검색어) & "%'"
                    strSQL &= ")"
                End If

                ' Newest first, then highest ID; together with the row cap below this keeps the
                ' most recent orders.
                strSQL &= " ORDER BY 주문일자 desc, ID desc"

                cmd.CommandText = strSQL

                dataAdapter.SelectCommand = cmd
                dataAdapter.Fill(dtTable)

                ' All matching rows are fetched; the cap only limits how many are copied to the
                ' sheet.
                n자료수 = dtTable.Rows.Count

                ' Example: 500 matches with 검색조건_n최대개수 100 and 검색조건_b인증여부 False shows 100 rows and
                ' sets 검색결과_n자료개수 to 100; a cap of 0 shows none.
                If n자료수 > 검색조건_n최대개수 And Not 검색조건_b인증여부 Then
                    n자료수 = 검색조건_n최대개수
                End If
                검색결과_n자료개수 = n자료수

                ' The sheet is sized to the final count before the loop, so each DataTable row i
                ' lands on sheet row i.
                With spread.ActiveSheet
                    .RowCount = n자료수

                    iSprRowCount = 0

                    For i = 0 To n자료수 - 1
                        r = dtTable.Rows(i)

                        If iSprRowCount >= .RowCount Then
                            .AddRows(iSprRowCount, 1)
                        End If

                        '출력
                        For iCol = 0 To 29
                            ' Each column starts empty, so a column whose field name is blank ends
                            ' up with empty text.
                            strValue = ""
                            Select Case iCol
                                Case COL_LIST.승인여부,
                                     COL_LIST.취소여부
                                    ' Flag columns become the strings True or False: "Y" in any
                                    ' case gives True, and anything else, including null, gives
                                    ' False.
                                    strValue = Trim(cls공통.checknull(r(strFieldList(iCol)), "S"))
                                    If strValue.ToUpper = "Y" Then
                                        strValue = "True"
                                    Else
                                        strValue = "False"
                                    End If

                                    ' The flag text is set as Formula here and is also assigned as
                                    ' Text after the Select.
                                    .Cells(iSprRowCount, iCol).Formula = strValue

                                Case COL_LIST.주문일자,
                                     COL_LIST.입금일자,
                                     COL_LIST.배송일자,
                                     COL_LIST.승인일자

                                    ' A null date or one whose text starts with 0001 is shown
                                    ' blank, hiding the year-1 sentinel.
                                    strValue = Trim(cls공통.checknull(r(strFieldList(iCol)), "S"))
                                    If strValue = "" Or Mid(strValue, 1, 4) = "0001" Then
                                        strValue = ""
                                    End If

                                Case COL_LIST.결제금액,
                                     COL_LIST.체결금액

                                    ' Amounts are read as numbers and passed through
                                    ' format_internal for display.
                                    strValue = cls작업환경.format_internal(cls공통.checknull(r(strFieldList(iCol)), "D"))

                                Case Else
                                    ' The guard skips the lookup for index 29, whose strFieldList
                                    ' entry is empty.
                                    If strFieldList(iCol) <> "" Then
                                        strValue = cls공통.checknull(r(strFieldList(iCol)), "S")
                                    End If
                            End Select

                            .Cells(iSprRowCount, iCol).Text = strValue
                        Next

                        iSprRowCount += 1
                    Next
                End With
            End With
            ' Reached only when the whole sheet was filled without an exception.
            loadSpread = True
        Catch ex As Exception
            ' The command is reset here and again after End Try.
            resetodbcCmd(cmd, dataReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dataReader)
    End Function

    ''' <summary>
    ''' Passes every string column through EStr with its FLD_LEN limit; write레코드 calls this first,
    ''' so field lengths are settled before any SQL is built.
    ''' </summary>
    Public Sub validate레코드()
        주문번호 = EStr(주문번호, FLD_LEN.주문번호)
        주문상태 = EStr(주문상태, FLD_LEN.주문상태)
        주문자아이디 = EStr(주문자아이디, FLD_LEN.주문자아이디)
        주문자명 = EStr(주문자명, FLD_LEN.주문자명)
        주문자이메일 = EStr(주문자이메일, FLD_LEN.주문자이메일)
        주문자전화1 = EStr(주문자전화1, FLD_LEN.주문자전화1)
        주문자전화2 = EStr(주문자전화2, FLD_LEN.주문자전화2)
        주문자우편번호 = EStr(주문자우편번호, FLD_LEN.주문자우편번호)
        주문자주소 = EStr(주문자주소, FLD_LEN.주문자주소)

        결제종류 = EStr(결제종류, FLD_LEN.결제종류)
        결제방법 = EStr(결제방법, FLD_LEN.결제방법)
        입금자명 = EStr(입금자명, FLD_LEN.입금자명)

        배송방법 = EStr(배송방법, FLD_LEN.배송방법)
        수령인성명 = EStr(수령인성명, FLD_LEN.수령인성명)
        수령인전화1 = EStr(수령인전화1, FLD_LEN.수령인전화1)
        수령인전화2 = EStr(수령인전화2, FLD_LEN.수령인전화2)
        수령인우편번호 = EStr(수령인우편번호, FLD_LEN.수령인우편번호)
        수령인주소 = EStr(수령인주소, FLD_LEN.수령인주소)
        주문자메모 = EStr(주문자메모, FLD_LEN.주문자메모)
        오픈마켓메모 = EStr(오픈마켓메모, FLD_LEN.오픈마켓메모)

        배송회사 = EStr(배송회사, FLD_LEN.배송회사)
        송장번호 = EStr(송장번호, FLD_LEN.송장번호)
        배송메모 = EStr(배송메모, FLD_LEN.배송메모)

        승인여부 = EStr(승인여부, FLD_LEN.승인여부)
        취소여부 = EStr(취소여부, FLD_LEN.취소여부)
    End Sub

    '   승인여부를 Update 하는 메쏘드
    Public Function update승인여부() As Boolean
        ' Normalises 승인여부 to Y or N and updates approval columns for the current 주문번호; errors are
        ' rethrown wrapped in a new Exception, so callers must catch them instead of expecting a
        ' message box.
        update승인여부 = False
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader
        Dim bTrans As Boolean = False

        Dim strSQL As String
        Dim strValue As String

        Try
            ' A blank key leaves the function with False and no SQL sent.
            If Trim(주문번호) = "" Then
                Exit Try
            End If

            ' Example: " y " becomes "Y"; any other text, including empty, becomes "N".
            strValue = Trim(승인여부).ToUpper
            If strValue <> "Y" Then
                승인여부 = "N"
            Else
                승인여부 = "Y"
            End If

            '   UPDATE
            setodbcCmd(cmd, dataReader)
            ' 승인일자 and 전표일자 are written only when approving, so un-approving keeps the stored
            ' dates, while 승인번호 and 전표번호 are written in both cases.
            strSQL = "UPDATE " & TBLNAME_G마켓매출주문서
            strSQL &= " SET 승인여부='" & sqlStr(승인여부) & "'"

            If 승인여부 = "Y" Then
                strSQL &= ", 승인일자=" & DATE_QT & 승인일자.ToShortDateString & DATE_QT
            End If

            strSQL &= ", 승인번호=" & 승인번호

            If 승인여부 = "Y" Then
                strSQL &= ", 전표일자=" & DATE_QT & 전표일자.ToShortDateString & DATE_QT
            End If

            strSQL &= ", 전표번호=" & 전표번호

            '   승인되면 취소여부는 N으로 변경
            If Trim(승인여부).ToUpper = "Y" Then
                ' Approving clears the cancellation flag in the same statement; update취소여부 does
                ' the reverse, so the two flags are never both set by these methods.
                strSQL &= ", 취소여부='N'"
            End If

            ' Every row with this 주문번호 is updated; the unique constraint limits that to one.
            strSQL &= " WHERE 주문번호='" & sqlStr(주문번호) & "'"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            update승인여부 = True
        Catch ex As Exception
            resetodbcCmd(cmd, dataReader)
            ' The original exception text survives only as the message of the new exception.
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dataReader)
    End Function

    '   취소여부를 Update 하는 메쏘드
    Public Function update취소여부() As Boolean
        ' Writes the cancellation flag for the current 주문번호; when cancelling, it also clears
        ' approval and resets both numbers to 0.
        update취소여부 = False
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader
        Dim bTrans As Boolean = False

        Dim strSQL As String
        Dim strValue As String

        Try
            ' A blank key exits with False and sends no SQL.
            If Trim(주문번호) = "" Then
                Exit Try
            End If

            ' Text that is not "Y" after trimming and upper-casing is replaced by "N"; text that
            ' is "Y" keeps its original form.
            strValue = Trim(취소여부).ToUpper
            If strValue <> "Y" Then
                취소여부 = "N"
            End If

            '   UPDATE
            setodbcCmd(cmd, dataReader)
            strSQL = "UPDATE " & TBLNAME_G마켓매출주문서
            strSQL &= " SET 취소여부='" & sqlStr(취소여부) & "'"

            ' Cancelling sets 승인여부 to N and zeroes 승인번호 and 전표번호, undoing what update승인여부 wrote;
            ' the dates are left as stored.
            If 취소여부.ToUpper = "Y" Then
                strSQL &= ", 승인여부='N'"
                strSQL &= ", 승인번호=" & 0
                strSQL &= ", 전표번호=" & 0
            End If

            ' The row is matched by the escaped 주문번호, as in update승인여부.
            strSQL &= " WHERE 주문번호='" & sqlStr(주문번호) & "'"

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            update취소여부 = True
        Catch ex As Exception
            resetodbcCmd(cmd, dataReader)
            ' Like update승인여부, failures surface as a new Exception rather than a message.
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, dataReader)
    End Function

    '   Insert or Update
    Public Function write레코드(ByVal str기록방법 As String,
                                Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        ' Decides between INSERT and UPDATE by looking up 주문번호; returns True on success or on an
        ' ignored duplicate, and False after showing an error message.
        write레코드 = False
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader
        Dim bTrans As Boolean = False

        Dim strSQL As String
        Dim b신규 As Boolean = False

        Try
            ' Lengths are enforced before the lookup, so the key used in the SELECT is the same
            ' limited value that will be stored.
            validate레코드()

            setodbcCmd(cmd, dataReader)

            '   INSERT or UPDATE인지 결정: 기존 레코드 검색
            strSQL = "SELECT * FROM " & TBLNAME_G마켓매출주문서
            ' The lookup only checks whether a row exists; the reader is closed before the next
            ' command reuses cmd.
            strSQL &= " WHERE 주문번호='" & sqlStr(주문번호) & "'"

            cmd.CommandText = strSQL
            dataReader = cmd.ExecuteReader()

            ' Any mode other than 추가 with a missing row still inserts, so an update request for a
            ' new order number creates the order.
            b신규 = True
            If dataReader.HasRows Then
                b신규 = False
            End If
            dataReader.Close()

            '   추가 오류 표시
            If str기록방법 = cls기록종류.추가 And Not b신규 Then
                ' With b중복오류표시 True the thrown message goes to the Catch and is shown; with False
                ' the existing row is left untouched and True is returned, which is how imports
                ' skip orders already stored.
                If b중복오류표시 Then
                    Throw New Exception("주문번호 [" & 주문번호 & "]이(가) 이미 존재하여" & vbCrLf &
                                        "같은 주문번호의 자료를 추가할 수 없습니다")
                Else
                    '   이 경우는 무시함
                    write레코드 = True
                    Exit Try
                End If
            End If

            ' The column list and VALUES list must keep the same order and the same conditional
            ' dates; adding a column to one without the other shifts every value.
            If b신규 Then
                '   INSERT
                strSQL = "INSERT INTO " & TBLNAME_G마켓매출주문서
                ' New rows always start unapproved and uncancelled with 승인번호 and 전표번호 0, whatever
                ' the fields hold.
                strSQL &= "(승인여부,취소여부"
                strSQL &= ", 주문번호"
                ' Year-1 dates are left out of both lists, so the column receives no value from
                ' this statement.
                If 주문일자.Year <> 1 Then
                    strSQL &= ",주문일자"
                End If
                strSQL &= ", 결제금액, 주문상태, 주문자아이디, 주문자명, 주문자이메일, 주문자전화1, 주문자전화2, 주문자우편번호, 주문자주소"
                strSQL &= ", 결제종류, 결제방법"
                If 입금일자.Year <> 1 Then
                    strSQL &= ", 입금일자"
                End If
                strSQL &= ", 입금자명, 배송방법, 배송비"
                If 배송일자.Year <> 1 Then
                    strSQL &= ", 배송일자"
                End If
                strSQL &= ", 적립금사용금액, 체결금액"
                strSQL &= ", 수령인성명, 수령인전화1, 수령인전화2, 수령인우편번호, 수령인주소"
                strSQL &= ", 주문자메모, 오픈마켓메모, 배송회사, 송장번호, 배송메모"
                strSQL &= ", 승인번호, 전표번호)"

                strSQL &= " VALUES ("
                strSQL &= " 'N'"
                strSQL &= ",'N'"
                strSQL &= ",'" & sqlStr(주문번호) & "'"
                If 주문일자.Year <> 1 Then
                    strSQL &= "," & DATE_QT & 주문일자.ToShortDateString & DATE_QT
                End If
                ' Numeric values are concatenated without quotes using their default string form.
                strSQL &= "," & 결제금액
                strSQL &= ",'" & sqlStr(주문상태) & "'"
                strSQL &= ",'" & sqlStr(주문자아이디) & "'"
                strSQL &= ",'" & sqlStr(주문자명) & "'"
                strSQL &= ",'" & sqlStr(주문자이메일) & "'"
                strSQL &= ",'" & sqlStr(주문자전화1) & "'"
                strSQL &= ",'" & sqlStr(주문자전화2) & "'"
                strSQL &= ",'" & sqlStr(주문자우편번호) & "'"
                strSQL &= ",'" & sqlStr(주문자주소) & "'"

                strSQL &= ",'" & sqlStr(결제종류) & "'"
                strSQL &= ",'" & sqlStr(결제방법) & "'"
                If 입금일자.Year <> 1 Then
                    strSQL &= "," & DATE_QT & 입금일자.ToShortDateString & DATE_QT
                End If
                strSQL &= ",'" & sqlStr(입금자명) & "'"
                strSQL &= ",'" & sqlStr(배송방법) & "'"
                strSQL &= "," & 배송비
                If 배송일자.Year <> 1 Then
                    strSQL &= "," & DATE_QT & 배송일자.ToShortDateString & DATE_QT
                End If
                strSQL &= "," & 적립금사용금액
                strSQL &= "," & 체결금액

                strSQL &= ",'" & sqlStr(수령인성명) & "'"
                strSQL &= ",'" & sqlStr(수령인전화1) & "'"
                strSQL &= ",'" & sqlStr(수령인전화2) & "'"
                strSQL &= ",'" & sqlStr(수령인우편번호) & "'"
                strSQL &= ",'" & sqlStr(수령인주소) & "'"

                strSQL &= ",'" & sqlStr(주문자메모) & "'"
                strSQL &= ",'" & sqlStr(오픈마켓메모) & "'"
                strSQL &= ",'" & sqlStr(배송회사) & "'"
                strSQL &= ",'" & sqlStr(송장번호) & "'"
                strSQL &= ",'" & sqlStr(배송메모) & "'"

                ' The two zeros fill 승인번호 and 전표번호 regardless of the fields.
                strSQL &= ", 0, 0"
                strSQL &= ")"

            Else
                '   UPDATE
                strSQL = "UPDATE " & TBLNAME_G마켓매출주문서
                ' The UPDATE leaves 승인여부, 취소여부, 승인일자, 승인번호, 전표일자 and 전표번호 untouched, so rewriting
                ' an order keeps its approval and voucher state.
                strSQL &= " SET "
                ' 주문일자 is always overwritten, while 입금일자 and 배송일자 below are written only when set,
                ' so an unset date keeps the stored value.
                strSQL &= " 주문일자=" & DATE_QT & 주문일자.ToShortDateString & DATE_QT
                strSQL &= ",결제금액=" & 결제금액
                strSQL &= ",주문상태='" & sqlStr(주문상태) & "'"
                strSQL &= ",주문자아이디='" & sqlStr(주문자아이디) & "'"
                strSQL &= ",주문자명='" & sqlStr(주문자명) & "'"
                strSQL &= ",주문자이메일='" & sqlStr(주문자이메일) & "'"
                strSQL &= ",주문자전화1='" & sqlStr(주문자전화1) & "'"
                strSQL &= ",주문자전화2='" & sqlStr(주문자전화2) & "'"
                strSQL &= ",주문자우편번호='" & sqlStr(주문자우편번호) & "'"
                strSQL &= ",주문자주소='" & sqlStr(주문자주소) & "'"

                strSQL &= ",결제종류='" & sqlStr(결제종류) & "'"
                strSQL &= ",결제방법='" & sqlStr(결제방법) & "'"
                If 입금일자.Year <> 1 Then
                    strSQL &= ",입금일자=" & DATE_QT & 입금일자.ToShortDateString & DATE_QT
                End If
                strSQL &= ",입금자명='" & sqlStr(입금자명) & "'"
                strSQL &= ",배송방법='" & sqlStr(배송방법) & "'"
                strSQL &= ",배송비=" & 배송비
                If 배송일자.Year <> 1 Then
                    strSQL &= ",배송일자=" & DATE_QT & 배송일자.ToShortDateString & DATE_QT
                End If
                strSQL &= ",적립금사용금액=" & 적립금사용금액
                strSQL &= ",체결금액=" & 체결금액

                strSQL &= ",수령인성명='" & sqlStr(수령인성명) & "'"
                strSQL &= ",수령인전화1='" & sqlStr(수령인전화1) & "'"
                strSQL &= ",수령인전화2='" & sqlStr(수령인전화2) & "'"
                strSQL &= ",수령인우편번호='" & sqlStr(수령인우편번호) & "'"
                strSQL &= ",수령인주소='" & sqlStr(수령인주소) & "'"

                strSQL &= ",주문자메모='" & sqlStr(주문자메모) & "'"
                strSQL &= ",오픈마켓메모='" & sqlStr(오픈마켓메모) & "'"
                strSQL &= ",배송회사='" & sqlStr(배송회사) & "'"
                strSQL &= ",송장번호='" & sqlStr(송장번호) & "'"
                strSQL &= ",배송메모='" & sqlStr(배송메모) & "'"

                ' The update targets the row found by the lookup above, matched by 주문번호.
                strSQL &= " WHERE 주문번호='" & sqlStr(주문번호) & "'"
            End If

            ' The same command runs whichever statement was built.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            write레코드 = True
        Catch ex As Exception
            ' Errors are reported through disErrMsg rather than rethrown, so callers see only the
            ' False result.
            write레코드 = False
            resetodbcCmd(cmd, dataReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dataReader)
    End Function

    '   G마켓매출주문서 테이블 전체 자료를 삭제하는 메쏘드
    Public Function deleteAll레코드() As Boolean
        ' Deletes every row from this table and from the order item table inside one transaction,
        ' so either both are emptied or, after a failure, the rollback restores both.
        deleteAll레코드 = False
        Dim bTrans As Boolean = False
        Dim b거래구분 As Boolean = False
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader
        Try
            ' bTrans marks an open transaction so the Catch and the final check know whether
            ' rollbackTrans is needed.
            beginTrans()
            bTrans = True

            setodbcCmd(cmd, dataReader)
            Dim strSQL As String

            'G마켓 매출주문서 테이블 삭제
            '-----------------------------
            strSQL = "DELETE FROM " & TBLNAME_G마켓매출주문서
            ' Headers are deleted before item rows; both statements share one command inside the
            ' transaction.
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' The item table name comes from the shared constant on clsG마켓매출주문상품.
            strSQL = "DELETE FROM " & clsG마켓매출주문상품.TBLNAME_G마켓매출주문상품
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' bTrans is cleared only after a commit that did not throw.
            commitTrans()
            bTrans = False

            deleteAll레코드 = True
        Catch ex As Exception
            ' Rollback runs only if beginTrans succeeded and no commit cleared the flag.
            If bTrans Then
                rollbackTrans()
            End If
            bTrans = False
            deleteAll레코드 = False
            resetodbcCmd(cmd, dataReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dataReader)

        ' Guards against a transaction still marked open while the result is False.
        If bTrans And Not deleteAll레코드 Then
            rollbackTrans()
        End If
    End Function

    '   strExcelFile에 지정된 파일에서
    '   주문번호가 같은 레코드 처리하는 메쏘드
    Public Function importExcel(ByVal strExcelFile As String,
                                Optional ByVal b기존자료갱신 As Boolean = False,
                                Optional ByVal b부가세포함단가 As Boolean = True) As Boolean

        ' Reads the sheet named after the file, treats each row as an order or as an item line for
        ' its order, and writes everything inside one transaction; any failure rolls back the
        ' whole file and returns False.
        importExcel = False
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader
        Dim cmdExcel As OleDbCommand
        Dim cn As OleDbConnection
        Dim trans As OleDbTransaction
        Dim rExcel As OleDbDataReader

        Dim dataAdapter As New OleDbDataAdapter
        Dim r As DataRow
        Dim dtTable As New DataTable

        Dim bTrans As Boolean = False

        Dim cls매출주문상품 As New clsG마켓매출주문상품(scrid)
        Dim cls상품정보 As New clsG마켓상품정보(scrid)

        Dim cls은행계좌 As New clsG마켓은행계좌(scrid)
        Dim cls카드 As New clsG마켓신용카드(scrid)

        Dim sql As String
        Dim iRow As Integer
        Dim n자료수 As Integer
        Dim strValue As String
        Dim strValue2 As String

        Try
            '   엑셀 파일을 연다
            '   이 메쏘드에서 파일을 여므로
            '   엑셀 파일은 열려있으면 안됨
            importExcel = openExcel(cn, strExcelFile)
            ' A failed open returns False before any transaction starts.
            If Not importExcel Then
                Exit Try
            End If

            ' One transaction covers every row, so a failure on the last row also undoes the rows
            ' before it.
            beginTrans()
            bTrans = True

            setodbcCmd(cmd, dataReader)
            setOleCmd(cn, trans, cmdExcel, rExcel)

            ' The sheet name is the file name without extension, e.g. orders.xls is read from
            ' [orders]; ordering by 주문번호 groups an order's rows together.
            sql = "SELECT * FROM [" & System.IO.Path.GetFileNameWithoutExtension(strExcelFile) & "]"
            sql &= " ORDER BY 주문번호"

            cmdExcel.CommandText = sql
            dataAdapter.SelectCommand = cmdExcel
            dataAdapter.Fill(dtTable)

            n자료수 = dtTable.Rows.Count

            ' Member fields are overwritten for each row and then written out, so the instance
            ' ends holding the last row's values.
            For iRow = 0 To n자료수 - 1
                r = dtTable.Rows(iRow)

                '   승인처리 되지 않은 상태로
                Me.승인여부 = "N"
                ' Imported orders always start unapproved and uncancelled, matching what the
                ' INSERT in write레코드 stores.
                Me.취소여부 = "N"
                주문번호 = cls공통.checknull(r("주문번호"), "S")

                ' Slashes become dashes before parsing; an empty or unparseable 주문일자 throws, which
                ' rolls back the import.
                strValue = cls공통.checknull(r("주문일자"), "S")
                strValue = strValue.Replace("/", "-")
                주문일자 = Date.Parse(strValue)

                주문자명 = cls공통.checknull(r("주문자명"), "S")
                입금자명 = cls공통.checknull(r("입금자명"), "S")
                주문자아이디 = cls공통.checknull(r("주문자아이디"), "S")

                결제방법 = Trim(cls공통.checknull(r("결제방법"), "S"))
                결제금액 = cls공통.checknull(r("결제금액"), "D")

                ' Unlike 주문일자, a blank 입금일자 falls back to the year-1 sentinel, which write레코드 then
                ' leaves out.
                strValue = cls공통.checknull(r("입금일자"), "S")
                strValue = strValue.Replace("/", "-")
                If strValue = "" Then
                    strValue = "0001-01-01"
                End If

                입금일자 = Date.Parse(strValue)

                주문상태 = cls공통.checknull(r("주문상태"), "S")
                배송방법 = cls공통.checknull(r("배송방법"), "S")

                주문자이메일 = cls공통.checknull(r("주문자이메일"), "S")
                주문자전화1 = cls공통.checknull(r("주문자전화"), "S")
                주문자전화2 = cls공통.checknull(r("주문자핸드폰"), "S")

                수령인성명 = cls공통.checknull(r("수령인성명"), "S")
                수령인전화1 = cls공통.checknull(r("수령인전화"), "S")
                수령인전화2 = cls공통.checknull(r("수령인핸드폰"), "S")

                수령인우편번호 = cls공통.checknull(r("우편번호"), "S")
                수령인주소 = cls공통.checknull(r("수령인주소"), "S")

                주문자메모 = cls공통.checknull(r("주문자메모"), "S")
                배송메모 = cls공통.checknull(r("배송메모"), "S")

                승인일자 = Date.Parse("0001-01-01")
                승인번호 = 0

                전표일자 = Date.Parse("0001-01-01")
                전표번호 = 0

                ' A row whose 주문자명 is "(주문 상품)" is an item line: 입금자명 holds the product name, the
                ' first space-separated token of 결제금액 the quantity, 주문자아이디 the unit price and 배송방법
                ' the amount.
                If Trim(주문자명) = "(주문 상품)" Then
                    '   상품명세일 경우
                    With cls매출주문상품
                        ' Item lines attach to the 주문번호 read from their own row.
                        .주문번호 = 주문번호
                        .상품명 = 입금자명
                        ' 결제금액 is a Double, so it is turned into text and its first
                        ' space-separated token is converted back; e.g. 3 gives quantity 3.
                        .수량 = CType(cls공통.getSplitValue(Trim(결제금액), " ", 0), Double)
                        .단가 = cls공통.checknull(주문자아이디, "D")
                        .금액 = cls공통.checknull(배송방법, "D")
                        .부가세포함여부 = "N"
                        If b부가세포함단가 Then
                            .부가세포함여부 = "Y"
                        End If

                        ' Update mode rewrites items with duplicate reporting on; add mode asks
                        ' the item writer to skip silently.
                        If b기존자료갱신 Then
                            importExcel = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                        Else
                            importExcel = .write레코드(DatabaseManager.cls기록종류.추가, False)
                        End If
                        If Not importExcel Then
                            Exit Try
                        End If

                        '   상품정보 처리
                        cls상품정보.상품명 = .상품명
                        ' Each item also registers a product whose retail price is the item's unit
                        ' price, written in add mode with False.
                        cls상품정보.소매가격 = .단가
                        cls상품정보.매출부가세포함여부 = .부가세포함여부
                        importExcel = cls상품정보.write레코드(DatabaseManager.cls기록종류.추가, False)

                        If Not importExcel Then
                            Exit Try
                        End If
                    End With
                Else
                    '   매출주문서 처리
                    If b기존자료갱신 Then
                        ' Update mode passes only the mode, so write레코드 keeps its default of
                        ' reporting duplicates.
                        importExcel = write레코드(DatabaseManager.cls기록종류.갱신)
                    Else
                        importExcel = write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If


                    If Not importExcel Then
                        Exit Try
                    End If

                    '   계좌 처리
                    strValue2 = cls공통.getSplitValue(Trim(결제방법), " ", 0)
                    ' The first two space-separated tokens of 결제방법 become bank name and account
                    ' number; e.g. "Bank 123-45" gives Bank and 123-45.
                    strValue = cls공통.getSplitValue(Trim(결제방법), " ", 1)

                    cls은행계좌.은행명 = strValue2
                    cls은행계좌.계좌번호 = strValue
                    ' The account is written in add mode with False.
                    importExcel = cls은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If Not importExcel Then
                        Exit Try
                    End If
                End If

                ' Every failing step already left the Try through Exit Try, so this exit is a
                ' second guard.
                If Not importExcel Then
                    Exit For
                End If
            Next

            ' A False commit leaves bTrans True, and the check after End Try then rolls back.
            importExcel = commitTrans()
            If Not importExcel Then
                Exit Try
            End If

            bTrans = False
            importExcel = True
        Catch ex As Exception
            ' Exceptions roll back, show a message and return False.
            If bTrans Then
                rollbackTrans()
            End If
            bTrans = False
            importExcel = False
            resetodbcCmd(cmd, dataReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The ODBC and OLE DB commands are reset on every path.
        resetodbcCmd(cmd, dataReader)
        resetOleCmd(cmdExcel, rExcel)

        ' Covers the Exit Try paths, which leave the transaction open with a False result.
        If bTrans And Not importExcel Then
            rollbackTrans()
        End If

        ' The connection from openExcel is closed last, after both commands were reset.
        If Not cn Is Nothing Then
            cn.Close()
        End If

    End Function

    ''' <summary>
    ''' Maps header labels of the active sheet to indices in EXCEL_COL_LIST2 and returns True only
    ''' when a 구매자명 label was found; an empty sheet returns False without touching the indices.
    ''' </summary>
    Private Function checkFormat(ByVal spread As FpSpread)
        Dim bVersion2 As Boolean = False
        Dim iCol As Integer
        Dim colLen As Integer
        Dim iCountMax As Integer
        Dim with_sheet As SheetView
        Dim strLabel As String
        Dim strLabel2 As String

        ' Only the active sheet's column labels are inspected.
        with_sheet = spread.ActiveSheet

        ' An empty sheet returns early, keeping whatever indices an earlier call stored.
        If with_sheet.RowCount <= 0 Then
            Return False
        End If

        iCountMax = 0

        ' COUNT counts every column, labelled or not.
        EXCEL_COL_LIST2.COUNT = with_sheet.ColumnCount
        ' Labels are compared exactly; a label not listed leaves its index unchanged.
        For iCol = 0 To with_sheet.ColumnCount - 1
            strLabel = cls공통.checknull(with_sheet.Columns(iCol).Label, "S")
            ' Scanning stops at the first blank label, so columns after a gap are never mapped.
            If strLabel = "" Then
                Exit For
            End If
            strLabel2 = strLabel
            ' Unmatched labels are ignored, and a duplicated label maps to its last occurrence.
            Select Case strLabel2
                Case "체결번호"
                    EXCEL_COL_LIST2.체결번호 = iCol
                Case "총체결액"
                    EXCEL_COL_LIST2.총체결액 = iCol
                Case "구매자결제금액"
                    EXCEL_COL_LIST2.구매자결제금액 = iCol
                Case "구매자명"
                    EXCEL_COL_LIST2.구매자명 = iCol
                    ' The presence of 구매자명 alone selects the bVersion2 handling in importHTML.
                    bVersion2 = True
                Case "구매자연락처1"
                    EXCEL_COL_LIST2.구매자연락처1 = iCol
                Case "구매자연락처2"
                    EXCEL_COL_LIST2.구매자연락처2 = iCol
                Case "수취인명"
                    EXCEL_COL_LIST2.수취인명 = iCol
                Case "수취인연락처1"
                    EXCEL_COL_LIST2.수취인연락처1 = iCol
                Case "수취인연락처2"
                    EXCEL_COL_LIST2.수취인연락처2 = iCol
                Case "배송지우편번호"
                    EXCEL_COL_LIST2.배송지우편번호 = iCol
                Case "배송지"
                    EXCEL_COL_LIST2.배송지 = iCol
                Case "구매자메모"
                    EXCEL_COL_LIST2.구매자메모 = iCol
                Case "체결일"
                    EXCEL_COL_LIST2.체결일 = iCol
                Case "배송상태"
                    EXCEL_COL_LIST2.배송상태 = iCol
                Case "배송일"
                    EXCEL_COL_LIST2.배송일 = iCol
                Case "배송비형태"
                    EXCEL_COL_LIST2.배송비형태 = iCol
                Case "상품명"
                    EXCEL_COL_LIST2.상품명 = iCol
                Case "체결가"
                    EXCEL_COL_LIST2.체결가 = iCol
                Case "수량"
                    EXCEL_COL_LIST2.수량 = iCol
                Case "택배사"
                    EXCEL_COL_LIST2.택배사 = iCol
                Case "송장번호"
                    EXCEL_COL_LIST2.송장번호 = iCol
                Case "배송메모"
                    EXCEL_COL_LIST2.배송메모 = iCol
            End Select
        Next

        ' Only the local reference is released.
        with_sheet = Nothing

        ' bVersion2 is the only result; the column indices are returned through the shared
        ' EXCEL_COL_LIST2 fields.
        Return bVersion2
    End Function

    '   HTML 파일을 읽어 spread에 출력한다
    '   HTML 파일의 양식
    '   <table~</table> 에는 하나의 sheet가 해당
    '   <table 태그 다음 줄부터 그 시트의 내용
    '   첫 번째 <tr~</tr> 묶음은 첫 번째 줄에 해당되고
    '   첫번째 줄에 <td> 하나는 첫 번째 열에 해당된다.
    '   그리고 첫 번째 줄에는 열 별 이름이 있다.
    '   두 번째 <tr~</tr> 묶음은 두 번째 줄에 해당되고
    '   <td> 하나마다 두번째 줄에 첫번째, 두번째.... 열에 매칭
    Public Function loadHTML(ByRef spread As FpSpread, ByVal strHTMLFile As String) As Boolean
        ' Reads the HTML table as a line-based state machine: iStep 1 looks for table, 2 for tr or
        ' /table, 3 for td, and 4 for /td to store a cell. Row 0 fills column labels, later rows
        ' fill cells, and a progress form stays up while it runs.
        Dim tr_index As Integer
        Dim td_index As Integer
        Dim streamReader As System.IO.StreamReader
        Dim strTDdata As String
        Dim strLine As String

        loadHTML = False

        ' The progress form is hidden and disposed at the end on both paths.
        Dim frm As New ProgressForm
        frm.setMsg("G마켓 매출자료를 가져오는 중입니다...", False, False)
        frm.Show()

        Dim strItem As String

        Dim bTRreadNextLine As Boolean
        Dim iStep As Integer
        Dim td_start As Integer
        Dim td_end As Integer
        Dim bEndOfTable As Boolean
        Dim iStart As Integer
        Dim strTag As String

        Try
            bEndOfTable = False
            spread.ActiveSheet.RowCount = 0

            ' Encoding.Default reads the file in the system's ANSI code page.
            streamReader = New System.IO.StreamReader(strHTMLFile, System.Text.Encoding.Default)

            ' The machine starts by searching for the opening table tag.
            iStep = 1

            With spread.ActiveSheet
                tr_index = 0
                bTRreadNextLine = True

                ' The loop ends only at end of file or at a closing table tag.
                Do Until False
                    ' Tabs become spaces on each pass so Trim and the tag search treat them like
                    ' spaces.
                    If Not strLine Is Nothing Then
                        strLine = strLine.Replace(Chr(9), " "c)
                    End If

                    ' A leftover line that is only whitespace forces a new line to be read.
                    If Trim(strLine) = "" Then
                        bTRreadNextLine = True
                    End If

                    ' When bTRreadNextLine is False the rest of the current line is processed
                    ' again, which handles several tags on one line.
                    If bTRreadNextLine Then
                        strLine = streamReader.ReadLine()
                        If strLine Is Nothing Then
                            Exit Do
                        End If
                    End If

                    ' The sheet grows one row at a time as tr_index passes its row count.
                    If tr_index >= .RowCount Then
                        .AddRows(tr_index, 1)
                    End If

                    strItem = ""
                    frm.setMsg("G마켓 매출자료를 가져오는 중입니다... " & tr_index & strItem, False, False)
                    ' DoEvents lets the progress form repaint during long files.
                    System.Windows.Forms.Application.DoEvents()

                    ' Only the first "<" and first ">" on the line are used, so each pass
                    ' recognises one tag.
                    td_start = InStr(strLine, "<")
                    td_end = InStr(strLine, ">")
                    ' At least two characters must sit between the brackets; e.g. "<td class=x>"
                    ' yields the tag td, while "<b>" is not recognised.
                    If td_start > 0 And td_end > 0 And td_end - td_start - 1 > 1 Then
                        strItem = Trim(Mid(strLine, td_start + 1, td_end - td_start - 1))
                        strTag = Trim(cls공통.getSplitValue(strItem, " ", 0))
                    Else
                        strTag = ""
                    End If

                    Select Case iStep
                        ' bTRreadNextLine is set to True first in each step and cleared only when
                        ' text remains after the consumed tag.
                        Case 1
                            '   <table 로 시작하는 부분 찾기
                            bTRreadNextLine = True
                            ' The text after the table tag is kept, so a tr on the same line is
                            ' seen in step 2.
                            If strTag.ToLower = "table" Then
                                strLine = Mid(strLine, td_end + 1)
                                If Trim(strLine) <> "" Then
                                    bTRreadNextLine = False
                                End If
                                iStep += 1
                                tr_index = 0
                            End If
                        ' tr_index is reset when the table starts, so row 0 is always the header
                        ' row.
                        Case 2
                            '   행구분
                            '       <tr> 태그를 만나면 열구분 단계로
                            '       </table> 태그를 만나면 종료
                            bTRreadNextLine = True
                            ' td_index restarts at 0 for each new row.
                            If strTag.ToLower = "tr" Then
                                strLine = Mid(strLine, td_end + 1)
                                If Trim(strLine) <> "" Then
                                    bTRreadNextLine = False
                                End If
                                iStep += 1
                                td_index = 0
                            ElseIf strTag.ToLower = "/table" Then
                                Exit Do
                            End If
                        ' Step 3 extracts one cell's text into strTDdata and leaves strLine
                        ' starting at the closing tag for step 4.
                        Case 3
                            '   열구분
                            '       <td> 태그의 값을 읽음
                            bTRreadNextLine = True

                            ' Example: for "<td>123</td>", strItem is "123</td>", "</td>" is at 4,
                            ' strTDdata becomes "123" and strLine "</td>".
                            If strTag.ToLower = "td" Then
                                strItem = Trim(Mid(strLine, td_end + 1))

                                ' When another <td> comes before the </td>, that closing tag
                                ' belongs to a later cell and is ignored.
                                iStart = InStr(strItem, "<td>")
                                td_end = InStr(strItem, "</td>")
                                If iStart > 0 And td_end > iStart Then
                                    td_end = 0
                                End If

                                ' The closing tag is on this line, so the cell text is everything
                                ' before it.
                                If td_end > 0 Then
                                    strLine = Mid(strItem, td_end)
                                    strTDdata = Mid(strItem, 1, td_end - 1)
                                Else
                                    '   </td> 같은 줄에 없음
                                    '   이럴때는 </td>까지 계속 다음 줄을 읽어 붙임
                                    td_end = InStr(strItem, "<td>")     '   다음 <td> 찾아라
                                    ' No closing tag but another cell starts: the text before it
                                    ' is this cell, and a synthetic "</td>" is placed in front of
                                    ' the rest so step 4 still finds a closing tag.
                                    If td_end > 0 Then
                                        strTDdata = Mid(strItem, 1, td_end - 1)
                                        strLine = "</td>"
                                        strLine &= Mid(strItem, td_end)
                                    Else
                                        strLine = ""
                                        strTDdata = strItem

                                        bEndOfTable = False
                                        ' The cell spans lines, so lines are appended until a
                                        ' closing tag or next cell start is found.
                                        Do Until False
                                            strLine = streamReader.ReadLine()
                                            If strLine Is Nothing Then
                                                bEndOfTable = True
                                                Exit Do
                                            End If

                                            '   <td> 가 </td> 보다 앞에 있으면 </td> 는 무시
                                            td_start = InStr(strLine, "<td>")
                                            ' The same rule applies: a <td> before </td> means the
                                            ' closing tag is not this cell's.
                                            td_end = InStr(strLine, "</td>")
                                            If td_start > 0 And td_end > td_start Then
                                                td_end = 0
                                            End If

                                            ' A line starting with the closing tag ends the cell
                                            ' and is kept whole for step 4.
                                            If td_end = 1 Then
                                                strLine = Mid(strLine, td_end)
                                                strItem = ""
                                                Exit Do
                                            ElseIf td_end < 1 Then
                                                td_end = InStr(strLine, "<td>")
                                                If td_end > 0 Then
                                                    strTDdata &= Mid(strLine, 1, td_end - 1)
                                                    strLine = "</td>" & Mid(strLine, td_end)
                                                    Exit Do
                                                End If

                                                ' Lines with neither tag are added to the cell text
                                                ' without separators.
                                                strTDdata &= strLine
                                                strLine = ""
                                            Else
                                                ' The text before a mid-line closing tag finishes
                                                ' the cell.
                                                strItem = Mid(strLine, 1, td_end - 1)
                                                strTDdata &= strItem
                                                strLine = Mid(strLine, td_end)
                                                Exit Do
                                            End If
                                        Loop

                                        ' Reaching end of file inside a cell ends the whole read,
                                        ' and the partial cell is not stored.
                                        If bEndOfTable Then
                                            Exit Do
                                        End If
                                    End If
                                End If

                                ' Step 4 stores strTDdata; the rest of the line is processed again
                                ' without reading.
                                iStep += 1
                                If Trim(strLine) <> "" Then
                                    bTRreadNextLine = False
                                End If

                            ElseIf strTag.ToLower = "tr" Then
                                '   첫번째 칼럼
                                tr_index += 1
                                ' A tr seen while looking for a cell starts the next row; the line
                                ' is not consumed, so step 2 sees the same tr.
                                td_index = 0
                                iStep = 2
                                bTRreadNextLine = False
                            ElseIf strTag.ToLower = "/tr" Then
                                ' A /tr ends the row: the tag is consumed and the machine returns
                                ' to step 2.
                                strLine = Mid(strLine, td_end + 1)
                                If Trim(strLine) <> "" Then
                                    bTRreadNextLine = False
                                End If

                                '   첫번째 칼럼
                                tr_index += 1
                                iStep = 2
                                td_index = 0
                            ElseIf strTag.ToLower = "/table" Then
                                Exit Do
                            End If
                        ' Step 4 expects the closing tag that step 3 left at the front of strLine.
                        Case 4
                            '   strTDdata 에 열의 값이 들어 있음
                            '   tr_index = 0 일 때 열 머릿말로 정의
                            '   tr_index > 0 일 때 해당 행에 출력

                            bTRreadNextLine = True
                            ' Cell text is trimmed and non-breaking space entities are removed
                            ' before storing.
                            If strTag.ToLower = "/td" Then
                                '   열 하나가 출력되었으니 다음 열 구분 단계로 가라
                                Select Case tr_index
                                    ' The header row becomes column labels, which checkFormat
                                    ' later reads.
                                    Case 0
                                        '   열에 해당되는 label
                                        .Columns(td_index).Label = Trim(strTDdata).Replace("&nbsp;", "")
                                    Case Else
                                        ' Data rows use tr_index directly, so the first data row
                                        ' lands on sheet row 1 and sheet row 0 stays empty.
                                        .Cells(tr_index, td_index).Text = Trim(strTDdata).Replace("&nbsp;", "")
                                End Select

                                If tr_index = 2 Then
                                    strItem = strTDdata
                                End If
                                ' Consuming the closing tag leaves any further cells on the line
                                ' for step 3.
                                strLine = Mid(strLine, td_end + 1)  '   <td 같은 줄에 여러 개 있을때
                                If Trim(strLine) <> "" Then
                                    bTRreadNextLine = False
                                End If

                                ' Each stored cell moves one column to the right.
                                td_index += 1
                                iStep = 3
                            ElseIf strTag.ToLower = "/tr" Then
                                '   </tr> 가 나타나면 다음 줄로 이동
                                strLine = Mid(strLine, td_end + 1)  '   </tr> 같은 줄에 여러 개 있을때
                                If Trim(strLine) <> "" Then
                                    bTRreadNextLine = False
                                End If

                                ' A /tr here also ends the row.
                                tr_index += 1
                                iStep = 2
                                td_index = 0
                            ElseIf strTag.ToLower = "/table" Then
                                Exit Do
                            Else
                                ' Any other tag returns to step 3 without storing the cell.
                                iStep = 3
                            End If
                    End Select
                Loop
            End With

            ' Reaching this line means the whole file was processed without an exception.
            streamReader.Close()
            loadHTML = True
        Catch ex As Exception
            frm.Visible = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The reader is closed again here so it is released after an exception as well.
        If Not streamReader Is Nothing Then
            streamReader.Close()
        End If

        ' The progress form is hidden and disposed whether or not loading succeeded.
        frm.Visible = False
        frm.Dispose()
    End Function

    '   strExcelFile에 지정된 파일에서
    '   주문번호가 같은 레코드 처리하는 메쏘드
    Public Function importHTML(ByRef spread As FpSpread,
                                ByVal strExcelFile As String,
                                Optional ByVal b기존자료갱신 As Boolean = False,
                                Optional ByVal b부가세포함단가 As Boolean = True,
                                Optional ByVal b운반비추가 As Boolean = False,
                                Optional ByVal d운반비단가 As Double = 4000) As Boolean

        ' Opens a sheet file through the spread, maps its header columns, then writes each row as
        ' an order with account, card, item, shipping and points lines inside one transaction.
        ' Exceptions roll back and are rethrown wrapped.
        importHTML = False
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader
        Dim bTrans As Boolean = False

        Dim cls매출주문상품 As New clsG마켓매출주문상품(scrid)
        Dim cls상품정보 As New clsG마켓상품정보(scrid)

        Dim cls은행계좌 As New clsG마켓은행계좌(scrid)
        Dim cls카드 As New clsG마켓신용카드(scrid)

        Dim strValue As String
        Dim strValue2 As String
        Dim 참조번호 As String = ""

        ' b운반비추가라인 is set to True again for every row, so a shipping line can be written for each
        ' row.
        Dim bFirst As Boolean = False
        Dim b운반비추가라인 As Boolean = False
        Dim strShipAddress As String = ""

        ' bVersion2 comes from checkFormat and selects which fields build item lines.
        Dim bVersion2 As Boolean
        Dim bDataAssign As Boolean
        Dim bValidRecord As Boolean

        Dim n자료수 As Integer
        Dim iRow As Integer
        Dim strItem As String

        Try

            '   엑셀 파일을 연다
            '   열려있으면 열수 있음
            importHTML = spread.OpenExcel(strExcelFile)
            ' A failed open shows a message and exits before any transaction begins.
            If Not importHTML Then
                MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", 16)
                Exit Try
            End If
            '   화면 갱신
            System.Windows.Forms.Application.DoEvents()

            '   열 머릿말 확인
            bVersion2 = checkFormat(spread)

            ' The row count includes every sheet row.
            n자료수 = spread.ActiveSheet.RowCount
            If n자료수 <= 0 Then
                importHTML = False
                MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                Exit Try
            End If

            bFirst = False
            ' Without a 구매자명 column, the label at the 배송상태 index must read 주문상태 or the file is
            ' rejected with a warning; 주문상태 is only borrowed for this test and cleared by initData
            ' below.
            If Not bVersion2 Then
                '   열 머릿말이 주문상태인지 확인
                주문상태 = Trim(cls공통.checknull(spread.ActiveSheet.Columns(EXCEL_COL_LIST2.배송상태).Label, "S"))
                ' A rejected file returns False before beginTrans, so there is nothing to roll
                ' back.
                If 주문상태 <> "주문상태" Then
                    importHTML = False
                    '   잘못된 자료임
                    MsgBox("이 자료는 잘못된 자료입니다." & vbCrLf & vbCrLf &
                           "G마켓 사이트에서 매출자료를 다시 저장한 후 이 작업을 계속하여 주십시오.",
                           48)
                    Exit Try
                End If
                bFirst = True
            End If

            ' All rows share this transaction; the end checks roll it back on any failure.
            beginTrans()
            bTrans = True
            setodbcCmd(cmd, dataReader)

            ' Clearing the key and fields once before the loop is what a row with an empty 체결번호
            ' starts from when it is the first row.
            b운반비추가라인 = True
            Call initKey()
            Call initData()

            ' Fields are not cleared per row, so a row with an empty 체결번호 keeps the previous row's
            ' values except 주문일자 and the flags, which are reset just below.
            For iRow = 0 To n자료수 - 1
                '   승인처리 되지 않은 상태로
                Me.승인여부 = "N"
                ' Every imported row is written unapproved and uncancelled.
                Me.취소여부 = "N"
                주문일자 = Date.Parse("0001-01-01")

                참조번호 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.체결번호), "S").Replace("&nbsp;", "")

                ' 체결번호 becomes 주문번호, so each contract number is stored as its own order.
                If 참조번호 <> "" Then
                    주문번호 = 참조번호

                    ' Slashes become dashes, and an empty value or one starting with 0000 becomes
                    ' the year-1 sentinel.
                    strItem = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.체결일), "S").Replace("&nbsp;", "")
                    strItem = strItem.Replace("/", "-")
                    ' Example: "0000-00-00" becomes 0001-01-01 instead of failing Date.Parse.
                    If strItem = "" Or Mid(strItem, 1, 4) = "0000" Then
                        strItem = "0001-01-01"
                    End If
                    주문일자 = Date.Parse(strItem)

                    주문상태 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.배송상태), "S").Replace("&nbsp;", "")

                    '   결제종류에 따른 구분
                    결제종류 = ""

                    ' 결제종류 is set to "" just above, and the listed cases contain no statements.
                    Select Case 결제종류
                        Case "무통장입금"
                        Case "카드결제"
                        Case "부분보증(카드)"
                    End Select

                    ' 입금일자 is read from the same 체결일 column as 주문일자, with the same fallback.
                    strItem = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.체결일), "S").Replace("&nbsp;", "")
                    strItem = strItem.Replace("/", "-")
                    If strItem = "" Or Mid(strItem, 1, 4) = "0000" Then
                        strItem = "0001-01-01"
                    End If
                    입금일자 = Date.Parse(strItem)

                    주문자명 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.구매자명), "S").Replace("&nbsp;", "")
                    입금자명 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.구매자명), "S").Replace("&nbsp;", "")
                    주문자아이디 = ""

                    ' The payer amount is read as text with entities removed, then converted to a
                    ' number.
                    strValue = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.구매자결제금액), "S").Replace("&nbsp;", "")
                    결제금액 = cls공통.checknull(strValue, "D")

                    배송방법 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.배송비형태), "S").Replace("&nbsp;", "")
                    ' 배송비 is parsed from the literal "0"; the branch below appends " amount원" to
                    ' 배송방법 only for a nonzero value, the format the shipping line later splits.
                    strItem = "0"
                    배송비 = cls공통.checknull(strItem, "D")
                    ' Example: 배송비 3000 would turn 배송방법 "선불" into "선불 3,000원".
                    If 배송비 <> 0 Then
                        배송방법 &= " " & Format(배송비, "#,##0") & "원"
                    End If

                    ' 적립금사용금액 is parsed from the literal "0", so the points line below depends on
                    ' this value.
                    strItem = "0"
                    적립금사용금액 = cls공통.checknull(strItem, "D")

                    주문자이메일 = ""
                    주문자전화1 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.구매자연락처1), "S").Replace("&nbsp;", "")
                    주문자전화2 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.구매자연락처2), "S").Replace("&nbsp;", "")
                    주문자우편번호 = ""
                    주문자주소 = ""

                    수령인성명 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.수취인명), "S").Replace("&nbsp;", "")
                    수령인전화1 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.수취인연락처1), "S").Replace("&nbsp;", "")
                    수령인전화2 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.수취인연락처2), "S").Replace("&nbsp;", "")
                    수령인우편번호 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.배송지우편번호), "S").Replace("&nbsp;", "")
                    수령인주소 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.배송지), "S").Replace("&nbsp;", "")

                    주문자메모 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.구매자메모), "S").Replace("&nbsp;", "")
                    배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.배송메모), "S").Replace("&nbsp;", "")

                    배송회사 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.택배사), "S").Replace("&nbsp;", "")
                    송장번호 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.송장번호), "S").Replace("&nbsp;", "")
                    배송메모 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.배송메모), "S").Replace("&nbsp;", "")

                    상품명 = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.상품명), "S").Replace("&nbsp;", "")

                    ' 체결가 becomes the unit price and 수량 the quantity, both converted from cleaned
                    ' text.
                    strItem = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.체결가), "S").Replace("&nbsp;", "")
                    단가 = cls공통.checknull(strItem, "D")

                    ' These item values stay in the fields until the item record below is built.
                    strItem = cls공통.checknull(spread.ActiveSheet.GetValue(iRow, EXCEL_COL_LIST2.수량), "S").Replace("&nbsp;", "")
                    수량 = cls공통.checknull(strItem, "D")
                End If

                승인일자 = Date.Parse("0001-01-01")
                승인번호 = 0

                전표일자 = Date.Parse("0001-01-01")
                전표번호 = 0

                ' Both flags are set to True unconditionally, so every row goes through the order
                ' write.
                bValidRecord = True
                bDataAssign = True
                If bDataAssign Then
                    ' Re-armed per row so the shipping check runs once for each row.
                    b운반비추가라인 = True

                    ' Without shipping lines, existing item rows for this order are deleted first,
                    ' so the items written below replace them rather than adding to them.
                    If Not b운반비추가 Then
                        importHTML = cls매출주문상품.delete레코드(주문번호, "")
                        If Not importHTML Then
                            Exit Try
                        End If
                    End If

                    '   매출주문서 처리
                    If b기존자료갱신 Then
                        ' Update mode keeps write레코드's default duplicate reporting; add mode skips
                        ' existing orders silently.
                        importHTML = write레코드(DatabaseManager.cls기록종류.갱신)
                    Else
                        importHTML = write레코드(DatabaseManager.cls기록종류.추가, False)
                    End If

                    If Not importHTML Then
                        Exit Try
                    End If

                    '   계좌 처리
                    strValue2 = cls공통.getSplitValue(Trim(결제방법), " ", 0)
                    ' The first two space-separated tokens of 결제방법 are stored both as a bank
                    ' account and, below, as a card.
                    strValue = cls공통.getSplitValue(Trim(결제방법), " ", 1)

                    cls은행계좌.은행명 = strValue2
                    cls은행계좌.계좌번호 = strValue
                    importHTML = cls은행계좌.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If Not importHTML Then
                        Exit Try
                    End If

                    ' The card record reuses the same two tokens as the bank account, written in
                    ' add mode with False.
                    cls카드.카드명 = strValue2
                    cls카드.카드번호 = strValue
                    importHTML = cls카드.write레코드(DatabaseManager.cls기록종류.추가, False)
                    If Not importHTML Then
                        Exit Try
                    End If
                End If

                If Not importHTML Then
                    Exit For
                End If

                ' Item, shipping and points lines are written only when the order has a key.
                If bValidRecord And 주문번호 <> "" Then
                    If 상품명 <> "" Then
                        '   매출주문상품 처리
                        With cls매출주문상품
                            .주문번호 = 주문번호
                            ' bVersion2 files carry product, quantity and contract price columns;
                            ' e.g. quantity 2 at 15000 gives amount 30000.
                            If bVersion2 Then
                                .상품명 = cls공통.normStr(상품명)
                                .수량 = 수량
                                .단가 = 단가
                                .금액 = .수량 * .단가
                            Else
                                ' Older files take the product name from 입금자명 and the amount from
                                ' 체결금액.
                                .상품명 = cls공통.normStr(입금자명)
                                .수량 = cls공통.checknull(수량, "D")
                                .단가 = cls공통.checknull(단가, "D")
                                .금액 = cls공통.checknull(체결금액, "D")
                            End If
                            ' The VAT flag follows b부가세포함단가 for product lines.
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then
                                .부가세포함여부 = "Y"
                            End If

                            ' Update mode overwrites the item with duplicate reporting; add mode
                            ' skips an existing one.
                            If b기존자료갱신 Then
                                importHTML = .write레코드(cls기록종류.갱신, True)
                            Else
                                importHTML = .write레코드(cls기록종류.추가, False)
                            End If

                            If Not importHTML Then
                                Exit Try
                            End If

                            '   상품정보 처리
                            cls상품정보.상품명 = .상품명
                            cls상품정보.소매가격 = .단가
                            cls상품정보.매출부가세포함여부 = .부가세포함여부

                            ' The purchase-side VAT flag comes from the global work setting, not
                            ' from a parameter.
                            cls상품정보.매입부가세포함여부 = "N"
                            If g_작업환경.b부가세포함매입단가 Then
                                cls상품정보.매입부가세포함여부 = "Y"
                            End If

                            ' Products are always written in add mode with False.
                            importHTML = cls상품정보.write레코드(cls기록종류.추가, False)
                            If Not importHTML Then
                                Exit Try
                            End If
                        End With
                    End If

                    '   운반비 주문상품에 추가
                    If b운반비추가라인 Then
                        ' Cleared at once so the shipping line is considered a single time per
                        ' row.
                        b운반비추가라인 = False

                        ' A shipping line is added only when requested and 배송방법 contains 선불.
                        If b운반비추가 Then
                            strShipAddress = 배송방법
                            If InStr(strShipAddress, "선불", 0) <> 0 Or
                               InStr(strShipAddress, "택배선불", 0) <> 0 Then
                                With cls매출주문상품
                                    ' initData on the item object clears the product values left
                                    ' from the item line above.
                                    .initData()
                                    .주문번호 = 주문번호
                                    .상품명 = "운반비"

                                    ' The amount is the part of the second space token before 원;
                                    ' e.g. "선불 8000원" gives 8000.
                                    .금액 = cls공통.checknull(cls공통.getSplitValue(cls공통.getSplitValue(배송방법, " ", 1), "원", 0), "D")
                                    ' The unit price starts from d운반비단가, 4000 unless given.
                                    .단가 = d운반비단가
                                    If .단가 <> 0 Then
                                        ' Quantity is the rounded quotient of amount and unit
                                        ' price; e.g. 8000 / 4000 gives 2, and with a zero unit
                                        ' price the quantity is 1.
                                        .수량 = cls작업환경.round_internal(.금액 / .단가)
                                    Else
                                        .수량 = 1
                                    End If

                                    ' The unit price is then recomputed from amount and quantity
                                    ' so quantity times price matches the amount; e.g. 8000 / 2
                                    ' gives 4000.
                                    If .수량 <> 0 Then
                                        .단가 = cls작업환경.round_internal(.금액 / .수량)
                                    End If

                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 Then
                                        .부가세포함여부 = "Y"
                                    End If

                                    ' A zero quantity, such as from a 0 amount, writes no shipping
                                    ' line.
                                    If .수량 <> 0 Then
                                        importHTML = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                        If Not importHTML Then
                                            Exit Try
                                        End If
                                    End If
                                End With
                            End If
                        End If

                        '   적립금 사용 항목 추가
                        If bVersion2 And 적립금사용금액 <> 0 Then
                            '   매출주문상품 처리
                            With cls매출주문상품
                                ' A points line is added only for bVersion2 files with a nonzero
                                ' 적립금사용금액.
                                .initData()
                                .주문번호 = 주문번호
                                .상품명 = "적립금"
                                ' Quantity -1 makes the amount negative; e.g. 1000 in points gives
                                ' an amount of -1000, reducing the order total.
                                .수량 = -1
                                .단가 = 적립금사용금액
                                .금액 = .수량 * .단가
                                .부가세포함여부 = "N"

                                ' Points lines are written in update mode with duplicate reporting
                                ' on, as shipping lines are.
                                importHTML = .write레코드(DatabaseManager.cls기록종류.갱신, True)
                                If Not importHTML Then
                                    Exit Try
                                End If
                            End With
                        End If
                    End If
                End If

                If Not importHTML Then
                    Exit For
                End If
            Next

            ' A False commit leaves bTrans True, so the check after End Try rolls back.
            importHTML = commitTrans()
            If Not importHTML Then
                Exit Try
            End If

            bTrans = False
            importHTML = True
        Catch ex As Exception
            ' Unlike importExcel, failures here are rethrown instead of shown, so the caller must
            ' handle them.
            If bTrans Then
                rollbackTrans()
            End If
            bTrans = False
            resetodbcCmd(cmd, dataReader)
            ' The command is reset before rethrowing; the reset after End Try does not run on this
            ' path.
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(cmd, dataReader)

        ' Covers the Exit Try paths, which leave the transaction open with a False result.
        If bTrans And Not importHTML Then
            rollbackTrans()
        End If
    End Function

    '   G마켓매출주문서 테이블 주문번호의 자료를 읽어
    '   멤버 변수들에 대입하는 메쏘드
    Public Function read레코드() As Boolean
        ' Loads the row matching the current 주문번호 into the fields; True means the query ran, even
        ' if no row matched, in which case the fields are left unchanged.
        read레코드 = False
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader
        Dim strSQL As String
        Dim strValue As String

        Try
            ' The lookup uses the escaped key, as write레코드 does.
            setodbcCmd(cmd, dataReader)
            strSQL = "SELECT * FROM " & TBLNAME_G마켓매출주문서
            strSQL &= " WHERE 주문번호='" & sqlStr(주문번호) & "'"
            cmd.CommandText = strSQL
            dataReader = cmd.ExecuteReader()

            ' Only the first matching row is read; the unique constraint on 주문번호 allows at most
            ' one.
            If dataReader.HasRows Then
                dataReader.Read()

                With Me
                    ' initData runs before copying, which clears the account and card fields and
                    ' any column not read below.
                    .initData()

                    .주문번호 = cls공통.checknull(dataReader("주문번호"), "S")

                    strValue = cls공통.checknull(dataReader("주문일자"), "S")
                    ' An empty date column becomes the year-1 sentinel, so write레코드 will leave it
                    ' out on the next write.
                    If strValue = "" Then
                        strValue = "0001-01-01"
                    End If
                    .주문일자 = Date.Parse(strValue)

                    .주문자명 = cls공통.checknull(dataReader("주문자명"), "S")
                    .입금자명 = cls공통.checknull(dataReader("입금자명"), "S")
                    .주문자아이디 = cls공통.checknull(dataReader("주문자아이디"), "S")

                    .결제방법 = Trim(cls공통.checknull(dataReader("결제방법"), "S"))
                    .결제금액 = cls공통.checknull(dataReader("결제금액"), "D")

                    strValue = cls공통.checknull(dataReader("입금일자"), "S")
                    If strValue = "" Then
                        strValue = "0001-01-01"
                    End If
                    .입금일자 = Date.Parse(strValue)

                    .주문상태 = cls공통.checknull(dataReader("주문상태"), "S")
                    .배송방법 = cls공통.checknull(dataReader("배송방법"), "S")

                    .주문자이메일 = cls공통.checknull(dataReader("주문자이메일"), "S")
                    .주문자전화1 = cls공통.checknull(dataReader("주문자전화1"), "S")
                    .주문자전화2 = cls공통.checknull(dataReader("주문자전화2"), "S")

                    .수령인성명 = cls공통.checknull(dataReader("수령인성명"), "S")
                    .수령인전화1 = cls공통.checknull(dataReader("수령인전화1"), "S")
                    .수령인전화2 = cls공통.checknull(dataReader("수령인전화2"), "S")
                    .수령인우편번호 = cls공통.checknull(dataReader("수령인우편번호"), "S")
                    .수령인주소 = cls공통.checknull(dataReader("수령인주소"), "S")

                    .주문자메모 = cls공통.checknull(dataReader("주문자메모"), "S")
                    .배송메모 = cls공통.checknull(dataReader("배송메모"), "S")

                    ' Flags are trimmed and upper-cased so comparisons with "Y" work on stored
                    ' lowercase values.
                    .승인여부 = Trim(cls공통.checknull(dataReader("승인여부"), "S")).ToUpper
                    .취소여부 = Trim(cls공통.checknull(dataReader("취소여부"), "S")).ToUpper

                    strValue = cls공통.checknull(dataReader("승인일자"), "S")
                    If strValue = "" Then
                        strValue = "0001-01-01"
                    End If
                    .승인일자 = Date.Parse(strValue)

                    ' Numbers are read with the "N" conversion of checknull.
                    .승인번호 = cls공통.checknull(dataReader("승인번호"), "N")

                    strValue = cls공통.checknull(dataReader("전표일자"), "S")
                    If strValue = "" Then
                        strValue = "0001-01-01"
                    End If
                    .전표일자 = Date.Parse(strValue)

                    .전표번호 = cls공통.checknull(dataReader("전표번호"), "N")

                End With
            End If
            ' The reader is closed before returning True; resetodbcCmd then releases the command.
            dataReader.Close()
            read레코드 = True
        Catch ex As Exception
            ' Errors are shown through disErrMsg and return False.
            resetodbcCmd(cmd, dataReader)
            read레코드 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dataReader)
    End Function

    '   현재 read 되어 있는 자료를 Sale로 변환
    '   assign객체로 변환
    Public Sub assignToSale(ByRef sale As clsSale, Optional ByVal b부가세포함여부 As Boolean = True)
        ' Copies the loaded order into a clsSale: sale date from 승인일자, payment split by the 만상_
        ' codes, VAT derived from the total, and remarks built from buyer details.
        Dim d합계금액 As Double

        With sale
            '       판매처코드
            .business_place = ""
            .online_place = ""

            ' The date is built as year padded to four digits followed by month and day padded to
            ' two.
            .sale_date = Format(승인일자.Year, "0000") &
                             Format(승인일자.Month, "00") &
                             Format(승인일자.Day, "00")
            .sale_no = 0
            .cust_code = EStr(g_작업환경.G마켓_거래처코드, 32)
            .거래처명 = g_작업환경.G마켓_거래처명

            ' Every amount starts at 0 before the payment type is chosen.
            .credit_amt = 0
            .cash_amt = 0       '   결제금액 - (외상금액 + 카드금액)
            .bank_open_amt = 0
            .card_amt = 0
            ' A nonempty bank code puts the full 결제금액 into bank_open_amt, and a nonempty card
            ' number puts it into card_amt.
            If 만상_은행코드 <> "" Then
                .bank_open_amt = 결제금액
            End If
            If 만상_카드번호 <> "" Then
                .card_amt = 결제금액
            End If

            ' With neither code set, as right after read레코드, the whole amount is cash.
            If 만상_은행코드 = "" And 만상_카드번호 = "" Then
                .cash_amt = 결제금액
            End If

            ' The total is the sum of the four payment buckets.
            d합계금액 = .cash_amt + .bank_open_amt + .credit_amt + .card_amt
            .합계금액 = d합계금액

            .tot_vat = 0

            If b부가세포함여부 Then
                ' VAT is total minus the rounded net; e.g. total 11000 at rate 10 gives 11000 /
                ' 1.1 = 10000 and VAT 1000.
                .tot_vat = d합계금액 - cls작업환경.round_internal(d합계금액 / ((100 + g_작업환경.d부가세율) / 100))
            End If

            .docu_type = ""

            '   결제방법
            '       은행번호
            .bank_code = EStr(만상_은행코드, 2)
            ' Bank, opening and card codes are limited through EStr to 2, 2, 1 and 24 characters.
            .open_no = EStr(만상_개설번호, 2)
            .계좌번호 = 만상_계좌번호

            '       카드번호
            .card_type = EStr(만상_카드구분, 1)
            .card_code = EStr(만상_카드번호, 24)
            .카드수수료율 = 0

            ' A nonzero 전표번호 means a voucher exists, so its date and number are passed on;
            ' otherwise both are blank or 0.
            If 전표번호 <> 0 Then
                '               transaction 발생(경리)
                .finance_date = Format(전표일자.Year, "0000") &
                                     Format(전표일자.Month, "00") &
                                     Format(전표일자.Day, "00")
                .slip_no = 전표번호
            Else
                .finance_date = ""
                .slip_no = 0
            End If

            ' The handset number 주문자전화2 is preferred; 주문자전화1 is used only when it is empty.
            If 주문자전화2 <> "" Then
                .remarks = 주문자명 & "(" & 주문자전화2 & ")"
            Else
                .remarks = 주문자명 & "(" & 주문자전화1 & ")"
            End If

            ' Remarks read as name(phone)[id][address] before the 255-character limit.
            .remarks &= "[" & 주문자아이디 & "]"
            .remarks &= "[" & 수령인주소 & "]"
            ' The limit applies to the whole assembled text, so a long address can be cut.
            .remarks = EStr(.remarks, 255)

            .approve_def = "0"
            .slip_type = ""

            '           세금계산서 묶음 구분
            .tax_sheet_def = ""

            ' work_date is today in the same padded year-month-day form as sale_date.
            .work_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00")
            .update_date = ""
            .emp_no = EStr(g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            ' The order number is carried as ref_no, limited to the same 64 characters as the
            ' table key.
            .ref_no = EStr(주문번호, FLD_LEN.주문번호)

        End With
    End Sub

End Class
