''' <summary>
''' Keeps one order header in public fields and moves it between the 디어몰매출주문서 table, a FarPoint
''' Spread sheet and an HTML table that is read from a URL or a file. The importHTML overloads call
''' loadHTML to fill the sheet and then checkFormat or checkFormat2 to store each label's column
''' number in the Shared EXCEL_COL_LIST fields. They then walk the rows inside one transaction,
''' writing headers through write레코드 and the item, product, account and card rows through helper
''' classes. loadSpread fills a sheet from the 검색조건_ fields, update승인여부 and update취소여부 change the
''' status columns of the row keyed by 상점명 and 주문번호, and assignToSale copies the fields into a
''' clsSale. The date 0001-01-01 marks an empty date throughout: write레코드 leaves such columns out,
''' read레코드 turns empty database dates into it, and loadSpread shows it as blank.
''' </summary>
Public Class cls디어몰매출주문서
    ''' <summary>
    ''' Screen id passed to disErrMsg in every error handler and handed to each helper class created
    ''' in importHTML and assignToSale.
    ''' </summary>
    Public scrid As String
    Public Const clsName As String = "디어몰매출주문서"
    '//colum 정보
    Public ID As Long
    Public 상점명 As String                 '//상점명                      varchar(32) not NULL default '',
    Public 주문번호 As String                 '//주문번호                   varchar(64) not NULL default '',
    Public 주문일자 As Date                 '//주문일자                   datetime not NULL ,
    Public 주문금액 As Double                  '//주문금액                   float null default 0,
    Public 추가할인금 As Double              '//추가할인금                 float null default 0,
    Public 배송비 As Double                     '//배송비                     float null default 0,
    Public 결제금액 As Double                 '//결제금액                   float null default 0,
    Public 사용적립금 As Double              '//사용적립금                 float null default 0,
    Public 사용쿠폰 As Double                '//사용쿠폰                   float null default 0,
    ''' <summary>
    ''' Not a table column and not reset by initData. loadSpread computes its own value for the
    ''' grid, while assignToSale splits whatever a caller stored here across bank, card and cash.
    ''' </summary>
    Public 총결제금액 As Double
    Public 주문상태 As String                 '//주문상태                   varchar(32) NULL ,
    Public 주문자아이디 As String                 '//주문자아이디               varchar(32) NULL ,
    Public 주문자명 As String                 '//주문자명                   varchar(64) NULL ,
    Public 주문자이메일 As String            '//주문자이메일               varchar(128) NULL ,
    Public 주문자전화 As String                 '//주문자전화                   varchar(64) NULL ,
    Public 주문자휴대전화 As String                 '//주문자휴대전화               varchar(64) NULL ,
    ''' <summary>
    ''' Unlike most header fields, these two are not cleared by initData and not stored or loaded by
    ''' write레코드 or read레코드.
    ''' </summary>
    Public 주문자우편번호 As String
    Public 주문자주소 As String
    Public 결제방법 As String                 '//결제방법                   varchar(32) NULL ,
    Public 입금자명 As String                 '//입금자명                   varchar(64) NULL ,
    Public 입금은행 As String                 '//입금은행                   varchar(128) NULL ,
    Public 입금예정일자 As Date                 '//입금예정일자                   datetime NULL ,
    Public 입금일자 As Date                 '//입금일자                   datetime NULL ,
    Public 카드승인번호 As String                 '//카드승인번호               varchar(128) NULL ,
    Public 습득적립금 As Double                 '//습득적립금                 float null default 0,
    ''' <summary>
    ''' The fields from here to 상품제조사 hold one item line while importHTML walks the sheet. write레코드
    ''' never stores them and initData does not clear them, so importHTML reassigns the ones it uses
    ''' on every row.
    ''' </summary>
    Public 주문상품명 As String
    Public 단가 As Double
    Public 수량 As Double
    Public 구매종류수 As Double
    Public 주문상품명대표 As String
    Public 매입단가 As Double
    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품코드 As String
    Public 상품제조사 As String
    Public 수령자명 As String                 '//수령자명                   varchar(64) NULL ,
    Public 수령자전화 As String                 '//수령자전화                   varchar(64) NULL ,
    Public 수령자휴대전화 As String                 '//수령자휴대전화             varchar(64) NULL ,
    Public 수령자우편번호 As String                'varchar(11) NULL ,
    Public 수령자주소 As String                 '//수령자주소                   varchar(255) NULL ,
    Public 배송방법 As String                 '//배송방법                   varchar(32) NULL ,
    Public 희망배송일자 As Date                 '//희망배송일자                   datetime NULL ,
    Public 배송일자 As Date                 '//배송일자                   datetime NULL ,
    Public 배송회사 As String                 '//배송회사                   varchar(64) NULL ,
    Public 송장번호 As String                 '//송장번호                   varchar(64) NULL ,
    Public 배송메모 As String                 '//배송메모                   varchar(255) NULL ,
    Public 요청사항 As String                 '//요청사항                   varchar(255) NULL ,
    Public 메모사항 As String                 '//메모사항                   varchar(255) NULL ,
    Public 승인여부 As String                 '//승인여부                   char(1) null default 'N',
    Public 취소여부 As String                 '//취소여부                   char(1) null default 'N',
    Public 승인일자 As Date                 '//승인일자                   datetime NULL ,
    Public 승인번호 As Integer                  '//승인번호                   integer null default 0,
    Public 전표일자 As Date                 '//전표일자                   datetime NULL ,
    Public 전표번호 As Integer                   '//전표번호                   integer null default 0,
    '###############################################################################
    Public 은행명 As String
    ''' <summary>
    ''' 은행명 and 계좌번호 are taken from the first and second space-separated words of 입금은행 during
    ''' import, and they are registered through cls디어몰은행계좌 when 결제방법 is bank.
    ''' </summary>
    Public 계좌번호 As String
    ''' <summary>
    ''' In this class the 만상_ bank fields are only cleared, by init계좌정보, and read by assignToSale,
    ''' where a non-empty 만상_은행코드 sends the whole 총결제금액 to bank_open_amt.
    ''' </summary>
    Public 만상_은행코드 As String
    Public 만상_은행명 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_계좌명 As String
    '/////////////////////////////////////////////
    Public 카드명 As String
    ''' <summary>
    ''' During import 카드명 is the first word of the 카드승인번호 cell and 카드번호 is set to empty. The 만상_
    ''' card fields below are read only by assignToSale, where a non-empty 만상_카드번호 puts the whole
    ''' 총결제금액 into card_amt.
    ''' </summary>
    Public 카드번호 As String
    Public 만상_카드구분 As String
    Public 만상_카드번호 As String
    Public 만상_카드명 As String
    '***************************************************************************
    Public m_cls주문상품 As New cls디어몰매출주문상품("")
    ''' <summary>
    ''' Database column names indexed by COL_LIST and built in New. The two must stay in the same
    ''' order, because loadSpread reads column strFieldList(c) for grid column c.
    ''' </summary>
    Public strFieldList() As String
    ''' <summary>
    ''' The 검색조건_ fields are the inputs of loadSpread and 검색결과_n자료개수 is its output. Neither initData
    ''' nor initKey resets any of them.
    ''' </summary>
    Public 검색조건_상점명 As String
    Public 검색조건_주문상태 As String
    Public 검색조건_배송방법 As String
    Public 검색조건_시작일자 As Date
    Public 검색조건_종료일자 As Date
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b승인여부 As Boolean
    Public 검색조건_b취소여부 As Boolean
    Public 검색조건_검색어 As String
    Public 검색조건_b인증여부 As Boolean
    ''' <summary>
    ''' Row cap that loadSpread applies when 검색조건_b인증여부 is False. If it is left at its default of 0,
    ''' such a search shows no rows.
    ''' </summary>
    Public 검색조건_n최대개수 As Integer
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Kept as fields so the cleanup at read_exit in loadHTML can close the response whichever
    ''' branch was taken.
    ''' </summary>
    Private m_httpReq As System.Net.HttpWebRequest
    Private m_httpResp As System.Net.HttpWebResponse

    ''' <summary>
    ''' Grid column numbers for loadSpread. Each value is also the index of the matching name in
    ''' strFieldList, so adding or moving a member means editing both lists. 결제카드 reads the 카드승인번호
    ''' column, and 수정여부 has an empty name and stays blank.
    ''' </summary>
    Public Enum COL_LIST
        ID = 0
        상점명                    '//상점명                      varchar(32) not NULL default '',
        주문번호                    '//주문번호                   varchar(64) not NULL default '',
        주문일자                    '//주문일자                   datetime not NULL ,
        주문자명                  '//주문자명                   varchar(64) NULL ,
        입금자명                  '//입금자명                   varchar(64) NULL ,
        주문자아이디
        주문금액                      '//주문금액                   float null default 0,
        추가할인금                '//추가할인금                 float null default 0,
        배송비                          '//배송비                     float null default 0,
        결제금액                      '//결제금액                   float null default 0,
        사용적립금                '//사용적립금                 float null default 0,
        사용쿠폰                    '//사용쿠폰                   float null default 0,
        총결제금액
        결제방법                    '//결제방법                   varchar(32) NULL ,
        입금은행                    '//입금은행                   varchar(128) NULL ,
        결제카드
        입금일자                    '//입금일자                   datetime NULL ,
        주문상태                    '//주문상태                   varchar(32) NULL ,
        승인여부                    '//승인여부                   char(1) null default 'N',
        취소여부                    '//취소여부                   char(1) null default 'N',
        배송방법                    '//배송방법                   varchar(32) NULL ,
        메모사항                    '//메모사항                   varchar(255) NULL ,
        요청사항                    '//요청사항                   varchar(255) NULL ,
        주문자이메일              '//주문자이메일               varchar(128) NULL ,
        주문자전화                  '//주문자전화                   varchar(64) NULL ,
        주문자휴대전화            '//주문자휴대전화               varchar(64) NULL ,
        수령자명                    '//수령자명                   varchar(64) NULL ,
        수령자전화                  '//수령자전화                   varchar(64) NULL ,
        수령자휴대전화              '//수령자휴대전화             varchar(64) NULL ,
        수령자우편번호              'varchar(11) NULL ,
        수령자주소                  '//수령자주소                   varchar(255) NULL ,
        승인일자 '//승인일자                   datetime NULL ,
        승인번호 '//승인번호                   integer null default 0,
        수정여부 '수정여부
        ''' <summary>
        ''' Number of grid columns; loadSpread loops c from ID up to COUNT - 1.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Maximum lengths used by validate레코드, equal to the varchar and char sizes in createDB테이블.
    ''' Keep the two in step when a column width changes.
    ''' </summary>
    Public Enum FLD_LEN
        상점명 = 32                 '//상점명                      varchar(32) not NULL default '',
        주문번호 = 64                '//주문번호                   varchar(64) not NULL default '',
        주문상태 = 32                '//주문상태                   varchar(32) NULL ,
        주문자아이디 = 32                '//주문자아이디               varchar(32) NULL ,
        주문자명 = 64                '//주문자명                   varchar(64) NULL ,
        주문자이메일 = 128           '//주문자이메일               varchar(128) NULL ,
        주문자전화 = 64                '//주문자전화                   varchar(64) NULL ,
        주문자휴대전화 = 64                '//주문자휴대전화               varchar(64) NULL ,
        결제방법 = 32                '//결제방법                   varchar(32) NULL ,
        입금자명 = 64                '//입금자명                   varchar(64) NULL ,
        입금은행 = 128               '//입금은행                   varchar(128) NULL ,
        결제카드 = 128
        카드승인번호 = 128           '//카드승인번호               varchar(128) NULL ,
        수령자명 = 64                '//수령자명                   varchar(64) NULL ,
        수령자전화 = 64                '//수령자전화                   varchar(64) NULL ,
        수령자휴대전화 = 64                '//수령자휴대전화             varchar(64) NULL ,
        수령자우편번호 = 11                'varchar(11) NULL ,
        수령자주소 = 255               '//수령자주소                   varchar(255) NULL ,
        배송방법 = 32                '//배송방법                   varchar(32) NULL ,
        요청사항 = 255               '//요청사항                   varchar(255) NULL ,
        메모사항 = 255               '//메모사항                   varchar(255) NULL ,
        승인여부 = 1                '//승인여부                   char(1) null default 'N',
        취소여부 = 1                '//취소여부                   char(1) null default 'N',
    End Enum

    ''' <summary>
    ''' Sheet column numbers for imported HTML, found by header label in checkFormat or
    ''' checkFormat2. The members are Shared, so one mapping serves every instance. A label missing
    ''' from the current sheet leaves its member at 0, or at the value set by an earlier import.
    ''' </summary>
    Public Class EXCEL_COL_LIST
        Public Shared 주문번호 As Integer
        Public Shared 주문자아이디 As Integer
        Public Shared 주문자명 As Integer
        Public Shared 주문자연락처 As Integer
        Public Shared 주문자이메일 As Integer
        Public Shared 수령자명 As Integer
        Public Shared 수령자전화번호 As Integer
        Public Shared 수령자휴대폰 As Integer
        Public Shared 수령자우편번호 As Integer
        Public Shared 수령자주소 As Integer
        Public Shared 요청사항 As Integer
        Public Shared 전달메시지 As Integer
        Public Shared 희망배송일 As Integer
        Public Shared 결제방법 As Integer
        Public Shared 사용적립금 As Integer
        Public Shared 사용쿠폰 As Integer
        Public Shared 상품총액 As Integer
        Public Shared 배송비 As Integer
        Public Shared 추가할인금액 As Integer
        Public Shared 결제금액 As Integer
        Public Shared 카드승인번호 As Integer
        Public Shared 입금은행 As Integer
        Public Shared 입금자명 As Integer
        Public Shared 입금예정일 As Integer
        Public Shared 습득적립금 As Integer
        Public Shared 주문상태 As Integer
        Public Shared 주문일 As Integer
        Public Shared 입금확인일 As Integer
        Public Shared 완료일 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 주문상품 As Integer
        Public Shared 주문상품상세 As Integer
        Public Shared LCD모니터 As Integer
        Public Shared CPU As Integer
        Public Shared CPU쿨러 As Integer
        Public Shared 메모리 As Integer
        Public Shared 메인보드 As Integer
        Public Shared 그래픽카드 As Integer
        Public Shared 하드디스크 As Integer
        Public Shared CDRWDVD As Integer
        Public Shared 사운드 As Integer
        Public Shared 랜카드무선 As Integer
        Public Shared 파워 As Integer
        Public Shared 케이스 As Integer
        Public Shared TV카드 As Integer
        Public Shared 키보드 As Integer
        Public Shared 마우스 As Integer
        Public Shared 스피커 As Integer
        Public Shared 프린터 As Integer
        Public Shared IP공유기 As Integer
        Public Shared 윈도우OS As Integer
        Public Shared 프로그램 As Integer
        Public Shared 사은품 As Integer
        Public Shared 수량 As Integer
        Public Shared 매출단가 As Integer
        Public Shared 매입단가 As Integer
        Public Shared 상품분류명 As Integer
        Public Shared 상품코드 As Integer
        Public Shared 상품제조사 As Integer
        ''' <summary>
        ''' Set to the sheet's ColumnCount by checkFormat and checkFormat2; importHTML does not read
        ''' it.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class


    ''' <summary>
    ''' Builds strFieldList first and then clears the key and data fields. A new instance therefore
    ''' starts with empty strings, zero amounts, 'N' flags and the 0001-01-01 empty date.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        strFieldList = New String() {"ID", _
                                        "상점명", _
                                        "주문번호", _
                                        "주문일자", _
                                        "주문자명", _
                                        "입금자명", _
                                        "주문자아이디", _
                                        "주문금액", _
                                        "추가할인금", _
                                        "배송비", _
                                        "결제금액", _
                                        "사용적립금", _
                                        "사용쿠폰", _
                                        "총결제금액", _
                                        "결제방법", _
                                        "입금은행", _
                                        "카드승인번호", _
                                        "입금일자", _
                                        "주문상태", _
                                        "승인여부", _
                                        "취소여부", _
                                        "배송방법", _
                                        "메모사항", _
                                        "요청사항", _
                                        "주문자이메일", _
                                        "주문자전화", _
                                        "주문자휴대전화", _
                                        "수령자명", _
                                        "수령자전화", _
                                        "수령자휴대전화", _
                                        "수령자우편번호", _
                                        "수령자주소", _
                                        "승인일자", _
                                        "승인번호", _
                                        ""}
        scrid = scr_id
        Call initKey()
        Call initData()
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal. Each ' becomes '', and when g_작업환경.DB종류 is
    ''' MYSQL each backslash is doubled too, because MySQL treats a backslash in a string literal as
    ''' an escape. Nothing gives an empty string. Example under MYSQL: a\b'c becomes a\\b''c.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        value = value.Replace("'", "''")
        If g_작업환경.DB종류 = "MYSQL" Then value = value.Replace("\", "\\")
        Return value
    End Function

    ''' <summary>
    ''' Clears only the two key fields used in every WHERE clause. They are kept apart from initData
    ''' so the data fields can be reset while the key stays, as read레코드 does before filling a found
    ''' row.
    ''' </summary>
    Private Sub initKey()
        With Me
            .상점명 = ""
            .주문번호 = ""
        End With
    End Sub

    ''' <summary>
    ''' Resets the header data to empty strings, zero, 'N' and the 0001-01-01 empty date. write레코드
    ''' recognises that date by Year = 1 and leaves it out of its statements. ID, 총결제금액, the item
    ''' fields and the search fields are not touched.
    ''' </summary>
    Public Sub initData()
        With Me
            .주문일자 = Date.Parse("0001-01-01")
            .주문금액 = 0
            .추가할인금 = 0
            .배송비 = 0
            .사용적립금 = 0
            .사용쿠폰 = 0
            .결제금액 = 0

            .주문상태 = ""
            .주문자아이디 = ""
            .주문자명 = ""
            .주문자이메일 = ""
            .주문자전화 = ""
            .주문자휴대전화 = ""


            .결제방법 = ""
            .입금자명 = ""
            .입금은행 = ""
            .입금예정일자 = Date.Parse("0001-01-01")
            .입금일자 = Date.Parse("0001-01-01")
            .카드승인번호 = ""

            .습득적립금 = 0

            .수령자명 = ""
            .수령자전화 = ""
            .수령자휴대전화 = ""
            .수령자우편번호 = ""
            .수령자주소 = ""
            .배송방법 = ""
            .희망배송일자 = Date.Parse("0001-01-01")
            .배송일자 = Date.Parse("0001-01-01")
            .배송회사 = ""
            .송장번호 = ""
            .배송메모 = ""
            .요청사항 = ""
            .메모사항 = ""

            .승인여부 = "N"
            .취소여부 = "N"
            .승인일자 = Date.Parse("0001-01-01")
            .승인번호 = 0

            .전표일자 = Date.Parse("0001-01-01")
            .전표번호 = 0
            ' Bank and card details are reset through their own methods, which a caller can also
            ' use alone.
            Call .init계좌정보()

            Call .init카드정보()
        End With
    End Sub

    ''' <summary>
    ''' Clears the bank fields filled during import and the 만상_ bank fields that assignToSale
    ''' checks.
    ''' </summary>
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

    ''' <summary>
    ''' Clears the card fields; an empty 만상_카드번호 makes assignToSale put nothing into card_amt.
    ''' </summary>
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
    ''' Table name used in every statement of this class. It is Shared, so a change affects all
    ''' instances.
    ''' </summary>
    Public Shared TBLNAME_디어몰매출주문서 As String = "디어몰매출주문서"
    ''' <summary>
    ''' Creates the order table, asking the user to retry when g_canDoQuery refuses; only that
    ''' refusal returns False. Any exception while building or running the statement is caught
    ''' without a message, for example the one raised when the table already exists, and the
    ''' function still returns True.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean
        Dim cnsave As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim sqlstring As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call cls데이터테이블.initFirst()
            Call setodbcCmd(cmd, dr)
            sqlstring = "CREATE TABLE " & TBLNAME_디어몰매출주문서
            sqlstring = sqlstring & "("
            ' The database generates ID: AUTO_INCREMENT under MYSQL, IDENTITY(1,1) otherwise.
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlstring = sqlstring & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlstring = sqlstring & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sqlstring = sqlstring & "상점명             varchar(32) not NULL default '',"
            sqlstring = sqlstring & "주문번호           varchar(64) not NULL default '',"
            sqlstring = sqlstring & "주문일자           datetime not NULL ,"
            ' g_strFloat is appended with no comma after it, so its text has to supply both the
            ' column type and the separator before the next column.
            sqlstring = sqlstring & "주문금액           " & g_strFloat
            sqlstring = sqlstring & "추가할인금         " & g_strFloat
            sqlstring = sqlstring & "배송비             " & g_strFloat
            sqlstring = sqlstring & "사용적립금         " & g_strFloat
            sqlstring = sqlstring & "사용쿠폰           " & g_strFloat
            sqlstring = sqlstring & "결제금액           " & g_strFloat
            sqlstring = sqlstring & "주문상태           varchar(32) NULL ,"
            sqlstring = sqlstring & "주문자아이디       varchar(32) NULL ,"
            sqlstring = sqlstring & "주문자명           varchar(64) NULL ,"
            sqlstring = sqlstring & "주문자이메일       varchar(128) NULL ,"
            sqlstring = sqlstring & "주문자전화         varchar(64) NULL ,"
            sqlstring = sqlstring & "주문자휴대전화     varchar(64) NULL ,"
            sqlstring = sqlstring & "결제방법           varchar(32) NULL ,"
            sqlstring = sqlstring & "입금자명           varchar(64) NULL ,"
            sqlstring = sqlstring & "입금은행           varchar(128) NULL ,"
            sqlstring = sqlstring & "입금예정일자         datetime NULL ,"
            sqlstring = sqlstring & "입금일자           datetime NULL ,"
            sqlstring = sqlstring & "카드승인번호       varchar(128) NULL ,"
            sqlstring = sqlstring & "습득적립금         " & g_strFloat
            sqlstring = sqlstring & "수령자명           varchar(64) NULL ,"
            sqlstring = sqlstring & "수령자전화         varchar(64) NULL ,"
            sqlstring = sqlstring & "수령자휴대전화     varchar(64) NULL ,"
            sqlstring = sqlstring & "수령자우편번호     varchar(11) NULL ,"
            sqlstring = sqlstring & "수령자주소         varchar(255) NULL ,"
            sqlstring = sqlstring & "배송방법           varchar(32) NULL ,"
            sqlstring = sqlstring & "희망배송일자       datetime NULL ,"
            sqlstring = sqlstring & "배송일자           datetime NULL ,"
            sqlstring = sqlstring & "배송회사           varchar(64) NULL ,"
            sqlstring = sqlstring & "송장번호           varchar(64) NULL ,"
            sqlstring = sqlstring & "배송메모           varchar(255) NULL ,"
            sqlstring = sqlstring & "요청사항           varchar(255) NULL ,"
            sqlstring = sqlstring & "메모사항           varchar(255) NULL ,"
            sqlstring = sqlstring & "승인여부           char(1) null default 'N',"
            sqlstring = sqlstring & "취소여부           char(1) null default 'N',"
            sqlstring = sqlstring & "승인일자           datetime NULL ,"
            sqlstring = sqlstring & "승인번호           integer null default 0,"
            sqlstring = sqlstring & "전표일자           datetime NULL ,"
            sqlstring = sqlstring & "전표번호           integer null default 0,"
            ' The primary key includes 주문일자. The unique constraint on (상점명, 주문번호) is the key that
            ' the lookups in write레코드, read레코드 and the update methods match on, so one order
            ' number appears at most once per 상점명.
            sqlstring = sqlstring & "constraint p1_디어몰매출주문서 primary key (상점명, 주문일자, 주문번호),"
            sqlstring = sqlstring & "constraint u1_디어몰매출주문서 unique (상점명, 주문번호),"
            sqlstring = sqlstring & "constraint u2_디어몰매출주문서 unique (ID)"
            ' g_strCHARSET follows the closing parenthesis as table options for the configured
            ' database.
            sqlstring = sqlstring & ") " & g_strCHARSET
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()

        Catch ex As Exception

        End Try
        ' Reached after the statement runs or fails. The early return for g_canDoQuery leaves
        ' before this point, and before setodbcCmd has been called.
        Call resetodbcCmd(cmd, dr)

        Return cnsave
    End Function

    ''' <summary>
    ''' Fills the active sheet of spread with orders that match the 검색조건_ fields, newest 주문일자 first
    ''' and then highest ID. Returns True when the query and the fill succeed. The sheet is cleared
    ''' first, so after a failure it may hold no rows or only some of them.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cnload As Boolean = False
        Dim adapter As New Odbc.OdbcDataAdapter()
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim dt As New DataTable()
        Dim dtNewRow As DataRow
        Dim sqlstring As String
        Dim sort_item_list As String

        Try
            Call setodbcCmd(cmd, dr)

            검색결과_n자료개수 = 0
            With spread
                .ActiveSheet.RowCount = 0
            End With
            ' The date range is always part of WHERE, so 검색조건_시작일자 and 검색조건_종료일자 must be set
            ' before every call. The other conditions are added only when their field is non-empty
            ' or, for the flags, when 검색조건_b전체 is False.
            sqlstring = "SELECT * FROM " & TBLNAME_디어몰매출주문서
            sqlstring = sqlstring & " WHERE "
            sort_item_list = ""
            ' 상점명 is the first condition, so it needs no leading AND; the AND added just below
            ' joins it to the date range.
            If 검색조건_상점명 <> "" Then
                If sort_item_list <> "" Then
                    sort_item_list = sort_item_list & " AND "
                End If
                sort_item_list = " 상점명='" & SqlText(검색조건_상점명) & "'"
            End If
            If sort_item_list <> "" Then
                sort_item_list = sort_item_list & " AND "
            End If
            ' The date literals come from ToShortDateString, so their text follows the current
            ' culture's short date pattern, wrapped in DATE_QT.
            sort_item_list = sort_item_list & " 주문일자 >=" & DATE_QT & 검색조건_시작일자.ToShortDateString & DATE_QT
            sort_item_list = sort_item_list & " AND  주문일자 <=" & DATE_QT & 검색조건_종료일자.ToShortDateString & DATE_QT
            sqlstring = sqlstring & sort_item_list
            If 검색조건_주문상태 <> "" Then
                sqlstring = sqlstring & " and 주문상태='" & SqlText(검색조건_주문상태) & "'"
            End If
            ' 배송방법 is matched as a prefix, so a condition of 'ab' also selects 'abc'.
            If 검색조건_배송방법 <> "" Then
                sqlstring = sqlstring & " and 배송방법 like '" & SqlText(검색조건_배송방법) & "%'"
            End If
            ' With 검색조건_b전체 False, both flags must match exactly. Each boolean maps to 'Y' or 'N',
            ' so b승인여부 True and b취소여부 False select 승인여부='Y' and 취소여부='N'.
            If 검색조건_b전체 = False Then
                Dim 승인상태 As String = "N"
                If 검색조건_b승인여부 = True Then 승인상태 = "Y"
                sqlstring = sqlstring & " and 승인여부='" & 승인상태 & "'"
                승인상태 = "N"
                If 검색조건_b취소여부 = True Then 승인상태 = "Y"
                sqlstring = sqlstring & " and 취소여부='" & 승인상태 & "'"
            End If
            ' The search term is matched anywhere inside eleven text columns. The conditions are
            ' joined by OR and bracketed so they combine with the earlier AND conditions. SqlText
            ' escapes only quotes and backslashes, so % and _ in the term act as LIKE wildcards.
            If 검색조건_검색어 <> "" Then
                Dim 검색어 As String = SqlText(검색조건_검색어)
                sqlstring = sqlstring & " and ("
                sqlstring = sqlstring & " 상점명 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 주문번호 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 주문자아이디 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 주문자명 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 주문자이메일 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 주문자전화 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 주문자휴대전화 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 수령자주소 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 수령자전화 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 요청사항 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & " or 메모사항 like '%" & 검색어 & "%'"
                sqlstring = sqlstring & ")"
            End If
            ' ID breaks ties between orders with the same 주문일자, so the most recent insert comes
            ' first.
            sqlstring = sqlstring & " ORDER BY 주문일자 desc, ID desc"
            cmd.CommandText = sqlstring
            adapter.SelectCommand = cmd
            adapter.Fill(dt)
            Dim nDataCount As Integer = dt.Rows.Count
            ' The cap applies only without 인증. Example: 150 matching rows, a cap of 100 and
            ' 검색조건_b인증여부 False give 100 rows and 검색결과_n자료개수 = 100; with 인증, all 150 are shown.
            If nDataCount > 검색조건_n최대개수 And 검색조건_b인증여부 = False Then nDataCount = 검색조건_n최대개수
            검색결과_n자료개수 = nDataCount
            With spread.ActiveSheet
                .RowCount = nDataCount
                Dim s As String
                Dim d금액 As Double
                Dim i, c As Integer
                Dim row As Integer = 0
                For i = 0 To nDataCount - 1
                    dtNewRow = dt.Rows(i)
                    ' RowCount was already set to nDataCount, so AddRows runs only if the sheet
                    ' holds fewer rows than that.
                    If row >= .RowCount Then
                        .AddRows(row, 1)
                    End If
                    ' Grid column c shows database column strFieldList(c), except for the cases
                    ' below that format or compute their value.
                    For c = COL_LIST.ID To COL_LIST.COUNT - 1
                        s = ""
                        Select Case c
                            ' The flag columns get the text 'True' or 'False', set through Formula
                            ' and again through Text at the end of the loop. Anything other than
                            ' Y, including NULL, shows as False.
                            Case COL_LIST.승인여부, COL_LIST.취소여부
                                '승인여부...Y,N or True, false
                                s = Trim(checknull(dtNewRow(strFieldList(c)), "S"))
                                If s.ToUpper = "Y" Then
                                    s = "True"
                                Else
                                    s = "False"
                                End If
                                .Cells(row, c).Formula = s
                            ' NULL dates and dates whose text starts with the year 0001, the empty
                            ' marker, are shown as blank cells.
                            Case COL_LIST.주문일자, COL_LIST.입금일자, COL_LIST.승인일자
                                s = Trim(checknull(dtNewRow(strFieldList(c)), "S"))
                                If s = "" Or Mid(s, 1, 4) = "0001" Then s = ""
                            Case COL_LIST.주문금액, COL_LIST.추가할인금, COL_LIST.배송비, COL_LIST.결제금액, COL_LIST.사용적립금, COL_LIST.사용쿠폰
                                s = format_internal(checknull(dtNewRow(strFieldList(c)), "D"))
                            ' 총결제금액 is not a table column, so it is computed as 결제금액 minus 사용적립금
                            ' minus 사용쿠폰. Example: 50000 - 2000 - 3000 = 45000, which
                            ' format_internal then formats for display.
                            Case COL_LIST.총결제금액
                                d금액 = checknull(dtNewRow("결제금액"), "D")
                                d금액 = d금액 - checknull(dtNewRow("사용적립금"), "D")
                                d금액 = d금액 - checknull(dtNewRow("사용쿠폰"), "D")
                                s = format_internal(d금액)
                            ' Every other column is copied as text. A column with an empty name in
                            ' strFieldList (수정여부) stays blank and is not read.
                            Case Else
                                If strFieldList(c) <> "" Then
                                    s = checknull(dtNewRow(strFieldList(c)), "S")
                                End If
                        End Select
                        .Cells(row, c).Text = s
                    Next
                    row = row + 1
                Next
            End With
            cnload = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return cnload
    End Function

    ''' <summary>
    ''' Passes each text field to EStr together with its FLD_LEN width, matching the column sizes in
    ''' createDB테이블. write레코드 calls it before building any statement, so it changes the fields of
    ''' this object.
    ''' </summary>
    Public Sub validate레코드()
        With Me
            .상점명 = EStr(.상점명, FLD_LEN.상점명)
            .주문번호 = EStr(.주문번호, FLD_LEN.주문번호)
            .주문상태 = EStr(.주문상태, FLD_LEN.주문상태)
            .주문자아이디 = EStr(.주문자아이디, FLD_LEN.주문자아이디)
            .주문자명 = EStr(.주문자명, FLD_LEN.주문자명)
            .주문자이메일 = EStr(.주문자이메일, FLD_LEN.주문자이메일)
            .주문자전화 = EStr(.주문자전화, FLD_LEN.주문자전화)
            .주문자휴대전화 = EStr(.주문자휴대전화, FLD_LEN.주문자휴대전화)
            .결제방법 = EStr(.결제방법, FLD_LEN.결제방법)
            .입금자명 = EStr(.입금자명, FLD_LEN.입금자명)
            .입금은행 = EStr(.입금은행, FLD_LEN.입금은행)
            .카드승인번호 = EStr(.카드승인번호, FLD_LEN.카드승인번호)
            .수령자명 = EStr(.수령자명, FLD_LEN.수령자명)
            .수령자전화 = EStr(.수령자전화, FLD_LEN.수령자전화)
            .수령자휴대전화 = EStr(.수령자휴대전화, FLD_LEN.수령자휴대전화)
            .수령자우편번호 = EStr(.수령자우편번호, FLD_LEN.수령자우편번호)
            .수령자주소 = EStr(.수령자주소, FLD_LEN.수령자주소)
            .배송방법 = EStr(.배송방법, FLD_LEN.배송방법)
            .요청사항 = EStr(.요청사항, FLD_LEN.요청사항)
            .메모사항 = EStr(.메모사항, FLD_LEN.메모사항)
            .승인여부 = EStr(.승인여부, FLD_LEN.승인여부)
            .취소여부 = EStr(.취소여부, FLD_LEN.취소여부)

        End With
    End Sub


    ''' <summary>
    ''' Writes the approval flag, 승인번호 and 전표번호 of the row keyed by 상점명 and 주문번호, and also 승인일자 and
    ''' 전표일자 when approving. Returns False without touching the database when 주문번호 is blank, and on
    ''' any error after showing it through disErrMsg.
    ''' </summary>
    Public Function update승인여부() As Boolean
        Dim success As Boolean = False
        Dim b As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim sqlstring As String
        Dim s As String

        Try
            If Trim(주문번호) = "" Then
                GoTo update_exit
            End If
            ' Any value other than Y is stored as 'N'; case and surrounding spaces are ignored.
            ' Example: ' y' becomes 'Y' and 'x' becomes 'N'. The field is normalised before it
            ' goes into the statement.
            s = Trim(승인여부).ToUpper
            If s <> "Y" Then
                승인여부 = "N"
            Else
                승인여부 = "Y"
            End If

            Call setodbcCmd(cmd, dr)
            sqlstring = "UPDATE " & TBLNAME_디어몰매출주문서
            sqlstring = sqlstring & " SET 승인여부='" & SqlText(승인여부) & "'"
            ' Dates are written only when approving. Un-approving keeps the stored 승인일자 and 전표일자
            ' but still overwrites both numbers with the current field values.
            If 승인여부 = "Y" Then
                '//승인일자
                sqlstring = sqlstring & ", 승인일자=" & DATE_QT & 승인일자.ToShortDateString & DATE_QT
            End If
            sqlstring = sqlstring & ", 승인번호=" & 승인번호
            If 승인여부 = "Y" Then
                '//전표일자
                sqlstring = sqlstring & ", 전표일자=" & DATE_QT & 전표일자.ToShortDateString & DATE_QT
            End If
            sqlstring = sqlstring & ", 전표번호=" & 전표번호

            ' Approving also clears the cancel flag, so this method does not leave a row both
            ' approved and cancelled.
            If Trim(승인여부).ToUpper = "Y" Then
                sqlstring = sqlstring & ", 취소여부='N'"
            End If
            ' SqlText escapes the key values. The WHERE clause matches the unique (상점명, 주문번호)
            ' pair, so at most one row changes.
            sqlstring = sqlstring & " WHERE 상점명='" & SqlText(상점명) & "' and 주문번호='" & SqlText(주문번호) & "'"
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            success = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

update_exit:
        Call resetodbcCmd(cmd, dr)
        Return success
    End Function

    ''' <summary>
    ''' Writes the cancel flag of the row keyed by 상점명 and 주문번호. Cancelling also resets 승인여부 to 'N'
    ''' and both 승인번호 and 전표번호 to 0, the reverse of update승인여부 clearing 취소여부; the dates stay in
    ''' place. Returns False for a blank 주문번호 or on error.
    ''' </summary>
    Public Function update취소여부() As Boolean
        Dim success As Boolean = False
        Dim b As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim sqlstring As String
        Dim s As String

        Try
            If Trim(주문번호) = "" Then
                GoTo update_exit
            End If
            ' A value whose trimmed upper-case form is not Y becomes 'N'; a Y value is kept as
            ' typed.
            s = Trim(취소여부).ToUpper
            If s <> "Y" Then
                취소여부 = "N"
            End If

            Call setodbcCmd(cmd, dr)
            sqlstring = "UPDATE " & TBLNAME_디어몰매출주문서
            sqlstring = sqlstring & " SET 취소여부='" & SqlText(취소여부) & "'"
            If 취소여부.ToUpper = "Y" Then
                sqlstring = sqlstring & ", 승인여부='N'"
                '//승인번호
                sqlstring = sqlstring & ", 승인번호=0"
                '//전표번호
                sqlstring = sqlstring & ", 전표번호=0"
            End If
            sqlstring = sqlstring & " WHERE 상점명='" & SqlText(상점명) & "' and 주문번호='" & SqlText(주문번호) & "'"

            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            success = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

update_exit:
        Call resetodbcCmd(cmd, dr)
        Return success
    End Function

    ''' <summary>
    ''' Stores the header either as a new row or as an update of the row with the same 상점명 and 주문번호;
    ''' a SELECT, not str기록방법 alone, decides which. With cls기록종류.추가 and an existing row, it either
    ''' raises the duplicate message or, when b중복오류표시 is False, returns True without writing;
    ''' importHTML relies on the second case to keep existing orders. In every mode, a missing row
    ''' is inserted.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b중복오류표시 As Boolean = True) As Boolean
        Dim b As Boolean = False
        Dim success As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim sqlstring As String

        Try
            ' validate레코드 runs first, so EStr changes this object's own fields before the SQL is
            ' built.
            validate레코드()
            ' A 주문일자 still at the 0001-01-01 empty marker ends the call with False and no message.
            ' 주문일자 is NOT NULL and part of the primary key in createDB테이블.
            If 주문일자.Year <= 1 Then
                GoTo write_exit
            End If

            Call setodbcCmd(cmd, dr)
            ' b ends up True when no row with this key exists, which selects INSERT. The reader is
            ' closed before the next statement runs on the same command.
            sqlstring = "SELECT * FROM " & TBLNAME_디어몰매출주문서
            sqlstring = sqlstring & " WHERE 상점명='" & SqlText(상점명) & "' and 주문번호='" & SqlText(주문번호) & "'"
            cmd.CommandText = sqlstring
            dr = cmd.ExecuteReader()
            b = True
            If dr.HasRows Then
                b = False
            End If
            dr.Close()

            ' Only the 추가 mode looks at an existing row; 갱신 and any other mode fall through and
            ' update it.
            If str기록방법 = cls기록종류.추가 And b = False Then
                If b중복오류표시 Then
                    Throw New Exception("상점명 [" & 상점명 & "], 주문번호 [" & 주문번호 & "]이(가) 이미 존재하여" & vbCrLf & "같은 주문번호의 자료를 추가할 수 없습니다")
                Else
                    success = True
                    GoTo write_exit
                End If
            End If

            ' The INSERT builds its column list and its VALUES list in the same order, and each
            ' optional date is guarded by the same Year <> 1 test in both lists. Changing one list
            ' without the other shifts values into the wrong columns or breaks the column count.
            If b Then
                sqlstring = "INSERT INTO " & TBLNAME_디어몰매출주문서

                sqlstring = sqlstring & "(상점명, 주문번호"

                sqlstring = sqlstring & ",주문일자"

                sqlstring = sqlstring & ", 주문금액, 추가할인금, 배송비, 사용적립금, 사용쿠폰, 결제금액"

                sqlstring = sqlstring & ", 주문상태" '//주문상태                   varchar(32) NULL ,

                sqlstring = sqlstring & ", 주문자아이디, 주문자명, 주문자이메일, 주문자전화, 주문자휴대전화"

                sqlstring = sqlstring & ", 결제방법"
                sqlstring = sqlstring & ", 입금자명"
                sqlstring = sqlstring & ", 입금은행"
                ' Skipped dates are left out entirely, so the database stores NULL for them rather
                ' than 0001-01-01.
                If 입금예정일자.Year <> 1 Then
                    sqlstring = sqlstring & ", 입금예정일자"
                End If
                If 입금일자.Year <> 1 Then sqlstring = sqlstring & ", 입금일자"
                sqlstring = sqlstring & ", 카드승인번호"
                sqlstring = sqlstring & ", 습득적립금"
                sqlstring = sqlstring & ", 수령자명, 수령자전화, 수령자휴대전화, 수령자우편번호, 수령자주소"
                sqlstring = sqlstring & ", 배송방법" '//배송방법                   varchar(32) NULL ,
                If 희망배송일자.Year <> 1 Then sqlstring = sqlstring & ", 희망배송일자" '//희망배송일자                   datetime NULL ,
                If 배송일자.Year <> 1 Then sqlstring = sqlstring & ", 배송일자" '//배송일자                   datetime NULL ,
                sqlstring = sqlstring & ", 배송회사" '//배송회사                   varchar(64) NULL ,
                sqlstring = sqlstring & ", 송장번호" '//송장번호                   varchar(64) NULL ,
                sqlstring = sqlstring & ", 배송메모" '//배송메모                   varchar(255) NULL ,
                sqlstring = sqlstring & ", 요청사항, 메모사항"
                sqlstring = sqlstring & ", 승인여부, 취소여부, 승인번호, 전표번호)"
                sqlstring = sqlstring & " VALUES ("
                sqlstring = sqlstring & " '" & SqlText(상점명) & "'"
                sqlstring = sqlstring & ",'" & SqlText(주문번호) & "'"
                sqlstring = sqlstring & "," & DATE_QT & 주문일자.ToShortDateString & DATE_QT
                sqlstring = sqlstring & "," & 주문금액
                sqlstring = sqlstring & "," & 추가할인금
                sqlstring = sqlstring & "," & 배송비
                sqlstring = sqlstring & "," & 사용적립금
                sqlstring = sqlstring & "," & 사용쿠폰
                sqlstring = sqlstring & "," & 결제금액
                sqlstring = sqlstring & ",'" & SqlText(주문상태) & "'"
                sqlstring = sqlstring & ",'" & SqlText(주문자아이디) & "'"
                sqlstring = sqlstring & ",'" & SqlText(주문자명) & "'"
                sqlstring = sqlstring & ",'" & SqlText(주문자이메일) & "'"
                sqlstring = sqlstring & ",'" & SqlText(주문자전화) & "'"
                sqlstring = sqlstring & ",'" & SqlText(주문자휴대전화) & "'"
                sqlstring = sqlstring & ",'" & SqlText(결제방법) & "'"
                sqlstring = sqlstring & ",'" & SqlText(입금자명) & "'"
                sqlstring = sqlstring & ",'" & SqlText(입금은행) & "'"
                If 입금예정일자.Year <> 1 Then sqlstring = sqlstring & "," & DATE_QT & 입금예정일자.ToShortDateString & DATE_QT
                If 입금일자.Year <> 1 Then sqlstring = sqlstring & "," & DATE_QT & 입금일자.ToShortDateString & DATE_QT
                sqlstring = sqlstring & ",'" & SqlText(카드승인번호) & "'"
                sqlstring = sqlstring & "," & 습득적립금
                sqlstring = sqlstring & ",'" & SqlText(수령자명) & "'"
                sqlstring = sqlstring & ",'" & SqlText(수령자전화) & "'"
                sqlstring = sqlstring & ",'" & SqlText(수령자휴대전화) & "'"
                sqlstring = sqlstring & ",'" & SqlText(수령자우편번호) & "'"
                sqlstring = sqlstring & ",'" & SqlText(수령자주소) & "'"
                sqlstring = sqlstring & ",'" & SqlText(배송방법) & "'"
                If 희망배송일자.Year <> 1 Then sqlstring = sqlstring & "," & DATE_QT & 희망배송일자.ToShortDateString & DATE_QT
                If 배송일자.Year <> 1 Then sqlstring = sqlstring & "," & DATE_QT & 배송일자.ToShortDateString & DATE_QT
                sqlstring = sqlstring & ",'" & SqlText(배송회사) & "'"
                sqlstring = sqlstring & ",'" & SqlText(송장번호) & "'"
                sqlstring = sqlstring & ",'" & SqlText(배송메모) & "'"
                sqlstring = sqlstring & ",'" & SqlText(요청사항) & "'"
                sqlstring = sqlstring & ",'" & SqlText(메모사항) & "'"
                ' A new row always starts unapproved and uncancelled, with both numbers 0,
                ' whatever the fields hold. 승인일자 and 전표일자 are not inserted.
                sqlstring = sqlstring & ",'N', 'N'"
                sqlstring = sqlstring & ",0, 0"
                sqlstring = sqlstring & ")"
            Else
                ' The UPDATE rewrites every data column except the approval flags, numbers and
                ' dates, which only update승인여부 and update취소여부 change. The key columns and ID stay
                ' the same, but 주문일자 can change because it is not in the WHERE clause.
                sqlstring = "UPDATE " & TBLNAME_디어몰매출주문서
                sqlstring = sqlstring & " SET "
                sqlstring = sqlstring & " 주문일자=" & DATE_QT & 주문일자.ToShortDateString & DATE_QT
                sqlstring = sqlstring & ",주문금액=" & 주문금액
                sqlstring = sqlstring & ",추가할인금=" & 추가할인금
                sqlstring = sqlstring & ",배송비=" & 배송비
                sqlstring = sqlstring & ",사용적립금=" & 사용적립금
                sqlstring = sqlstring & ",사용쿠폰=" & 사용쿠폰
                sqlstring = sqlstring & ",결제금액=" & 결제금액
                sqlstring = sqlstring & ",주문상태='" & SqlText(주문상태) & "'"
                sqlstring = sqlstring & ",주문자아이디='" & SqlText(주문자아이디) & "'"
                sqlstring = sqlstring & ",주문자명='" & SqlText(주문자명) & "'"
                sqlstring = sqlstring & ",주문자이메일='" & SqlText(주문자이메일) & "'"
                sqlstring = sqlstring & ",주문자전화='" & SqlText(주문자전화) & "'"
                sqlstring = sqlstring & ",주문자휴대전화='" & SqlText(주문자휴대전화) & "'"
                sqlstring = sqlstring & ",결제방법='" & SqlText(결제방법) & "'"
                sqlstring = sqlstring & ",입금자명='" & SqlText(입금자명) & "'"
                sqlstring = sqlstring & ",입금은행='" & SqlText(입금은행) & "'"
                ' A date field at the empty marker is left out of SET, so an existing stored date
                ' is kept, not cleared.
                If 입금예정일자.Year <> 1 Then sqlstring = sqlstring & ",입금예정일자=" & DATE_QT & 입금예정일자.ToShortDateString & DATE_QT
                If 입금일자.Year <> 1 Then sqlstring = sqlstring & ",입금일자=" & DATE_QT & 입금일자.ToShortDateString & DATE_QT
                sqlstring = sqlstring & ",카드승인번호='" & SqlText(카드승인번호) & "'"
                sqlstring = sqlstring & ",습득적립금=" & 습득적립금
                sqlstring = sqlstring & ",수령자명='" & SqlText(수령자명) & "'"
                sqlstring = sqlstring & ",수령자전화='" & SqlText(수령자전화) & "'"
                sqlstring = sqlstring & ",수령자휴대전화='" & SqlText(수령자휴대전화) & "'"
                sqlstring = sqlstring & ",수령자우편번호='" & SqlText(수령자우편번호) & "'"
                sqlstring = sqlstring & ",수령자주소='" & SqlText(수령자주소) & "'"
                sqlstring = sqlstring & ",배송방법='" & SqlText(배송방법) & "'"
                If 희망배송일자.Year <> 1 Then sqlstring = sqlstring & ",희망배송일자=" & DATE_QT & 희망배송일자.ToShortDateString & DATE_QT
                If 배송일자.Year <> 1 Then sqlstring = sqlstring & ",배송일자=" & DATE_QT & 배송일자.ToShortDateString & DATE_QT
                sqlstring = sqlstring & ",배송회사='" & SqlText(배송회사) & "'"
                sqlstring = sqlstring & ",송장번호='" & SqlText(송장번호) & "'"
                sqlstring = sqlstring & ",배송메모='" & SqlText(배송메모) & "'"
                sqlstring = sqlstring & ",요청사항='" & SqlText(요청사항) & "'"
                sqlstring = sqlstring & ",메모사항='" & SqlText(메모사항) & "'"
                sqlstring = sqlstring & " WHERE 상점명='" & SqlText(상점명) & "' and 주문번호='" & SqlText(주문번호) & "'"
            End If
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            success = True
        Catch ex As Exception
            ' This path also handles the duplicate exception thrown above when b중복오류표시 is True;
            ' the user sees it through disErrMsg.
            success = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached directly from the 주문일자 check and from the silent-duplicate case, and both skip the
' statement.
write_exit:
        Call resetodbcCmd(cmd, dr)
        Return success

    End Function

    ''' <summary>
    ''' Empties both the order table and the item table of cls디어몰매출주문상품 inside one transaction. b is
    ''' True while that transaction is open, so an error after beginTrans rolls back both deletes.
    ''' </summary>
    Public Function deleteAll레코드() As Boolean
        Dim success As Boolean = False
        Dim bAlreadyTrans As Boolean = False
        Dim b As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim sqlstring As String

        Try
            Call beginTrans()
            b = True
            Call setodbcCmd(cmd, dr)
            sqlstring = "DELETE FROM " & TBLNAME_디어몰매출주문서
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()
            '
            sqlstring = "DELETE FROM " & cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품
            cmd.CommandText = sqlstring
            cmd.ExecuteNonQuery()

            ' b is cleared right after the commit, so the check after End Try does not roll back a
            ' committed transaction.
            Call commitTrans()
            b = False
            success = True
        Catch ex As Exception
            ' The rollback happens here, and b is reset so the final check does not roll back a
            ' second time.
            If b = True Then Call rollbackTrans()
            b = False
            success = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, dr)
        If b = True And success = False Then Call rollbackTrans()
        Return success
    End Function

    ''' <summary>
    ''' Maps each header label of the loaded sheet to its column number in EXCEL_COL_LIST for the
    ''' URL import. Scanning stops at the first column with an empty label, and unlisted labels are
    ''' ignored. The result is False on every path, and importHTML does not look at it.
    ''' </summary>
    Private Function checkFormat(ByVal spread As FarPoint.Win.Spread.FpSpread)
        Dim bInvalid As Boolean = False
        Dim c As Integer
        Dim c_count As Integer
        Dim s, s1 As String

        With spread.ActiveSheet
            ' An empty sheet returns before any index is set, so EXCEL_COL_LIST keeps whatever the
            ' previous call left.
            If .RowCount <= 0 Then Return False
            c_count = 0
            EXCEL_COL_LIST.COUNT = .ColumnCount
            For c = 0 To .ColumnCount - 1
                s = checknull(.Columns(c).Label, "S")
                If s = "" Then Exit For
                s1 = s
                Select Case s1
                    Case "주문번호"
                        EXCEL_COL_LIST.주문번호 = c
                    Case "주문자아이디"
                        EXCEL_COL_LIST.주문자아이디 = c
                    Case "주문자명"
                        EXCEL_COL_LIST.주문자명 = c
                    Case "주문자연락처"
                        EXCEL_COL_LIST.주문자연락처 = c
                    Case "주문자이메일"
                        EXCEL_COL_LIST.주문자이메일 = c
                    Case "수령자명"
                        EXCEL_COL_LIST.수령자명 = c
                    Case "수령자전화번호"
                        EXCEL_COL_LIST.수령자전화번호 = c
                    Case "수령자휴대폰"
                        EXCEL_COL_LIST.수령자휴대폰 = c
                    Case "수령자우편번호"
                        EXCEL_COL_LIST.수령자우편번호 = c
                    Case "수령자주소"
                        EXCEL_COL_LIST.수령자주소 = c
                    Case "요청사항"
                        EXCEL_COL_LIST.요청사항 = c
                    Case "전달메시지"
                        EXCEL_COL_LIST.전달메시지 = c
                    Case "희망배송일"
                        EXCEL_COL_LIST.희망배송일 = c
                    Case "결제방법"
                        EXCEL_COL_LIST.결제방법 = c
                    Case "사용적립금"
                        EXCEL_COL_LIST.사용적립금 = c
                    Case "사용쿠폰"
                        EXCEL_COL_LIST.사용쿠폰 = c
                    Case "상품총액"
                        EXCEL_COL_LIST.상품총액 = c
                    Case "배송비"
                        EXCEL_COL_LIST.배송비 = c
                    Case "추가/할인금액"
                        EXCEL_COL_LIST.추가할인금액 = c
                    Case "결제금액"
                        EXCEL_COL_LIST.결제금액 = c
                    ' Both '카드승인번호' and '승인번호' fill the same member, so whichever appears further
                    ' right in the header wins.
                    Case "카드승인번호", "승인번호"
                        EXCEL_COL_LIST.카드승인번호 = c
                    Case "입금은행"
                        EXCEL_COL_LIST.입금은행 = c
                    Case "입금자명"
                        EXCEL_COL_LIST.입금자명 = c
                    Case "입금예정일"
                        EXCEL_COL_LIST.입금예정일 = c
                    Case "습득적립금"
                        EXCEL_COL_LIST.습득적립금 = c
                    Case "주문상태"
                        EXCEL_COL_LIST.주문상태 = c
                    Case "주문일"
                        EXCEL_COL_LIST.주문일 = c
                    Case "입금확인일"
                        EXCEL_COL_LIST.입금확인일 = c
                    Case "완료일"
                        EXCEL_COL_LIST.완료일 = c
                    Case "송장번호"
                        EXCEL_COL_LIST.송장번호 = c
                    Case "주문상품"
                        EXCEL_COL_LIST.주문상품 = c
                    Case "수량"
                        EXCEL_COL_LIST.수량 = c
                    Case "매출단가"
                        EXCEL_COL_LIST.매출단가 = c
                    Case "매입단가"
                        EXCEL_COL_LIST.매입단가 = c
                    Case "상품분류명"
                        EXCEL_COL_LIST.상품분류명 = c
                    Case "상품코드"
                        EXCEL_COL_LIST.상품코드 = c
                    Case "상품제조사"
                        EXCEL_COL_LIST.상품제조사 = c
                End Select
            Next
        End With
        Return bInvalid
    End Function
    ''' <summary>
    ''' Performs the same label scan as checkFormat for the file import, with a different label set.
    ''' '주문금액' fills 상품총액, and labels for 주문상품상세 and the component columns are added. Labels such as
    ''' 배송비, 추가/할인금액, 수량 and the unit prices are not recognised here, so those members keep whatever
    ''' number they already had.
    ''' </summary>
    Private Function checkFormat2(ByVal spread As FarPoint.Win.Spread.FpSpread)
        Dim bInvalid As Boolean = False
        Dim c As Integer
        Dim c_count As Integer
        Dim s, s1 As String

        With spread.ActiveSheet
            If .RowCount <= 0 Then Return False
            c_count = 0
            EXCEL_COL_LIST.COUNT = .ColumnCount
            For c = 0 To .ColumnCount - 1
                s = checknull(.Columns(c).Label, "S")
                If s = "" Then Exit For
                s1 = s
                Select Case s1
                    Case "주문번호"
                        EXCEL_COL_LIST.주문번호 = c
                    Case "주문자아이디"
                        EXCEL_COL_LIST.주문자아이디 = c
                    Case "주문자명"
                        EXCEL_COL_LIST.주문자명 = c
                    Case "주문자연락처"
                        EXCEL_COL_LIST.주문자연락처 = c
                    Case "주문자이메일"
                        EXCEL_COL_LIST.주문자이메일 = c
                    Case "수령자명"
                        EXCEL_COL_LIST.수령자명 = c
                    Case "수령자전화번호"
                        EXCEL_COL_LIST.수령자전화번호 = c
                    Case "수령자휴대폰"
                        EXCEL_COL_LIST.수령자휴대폰 = c
                    Case "수령자우편번호"
                        EXCEL_COL_LIST.수령자우편번호 = c
                    Case "수령자주소"
                        EXCEL_COL_LIST.수령자주소 = c
                    Case "요청사항"
                        EXCEL_COL_LIST.요청사항 = c
                    Case "전달메시지"
                        EXCEL_COL_LIST.전달메시지 = c
                    Case "희망배송일"
                        EXCEL_COL_LIST.희망배송일 = c
                    Case "결제방법"
                        EXCEL_COL_LIST.결제방법 = c
                    Case "사용적립금"
                        EXCEL_COL_LIST.사용적립금 = c
                    Case "사용쿠폰"
                        EXCEL_COL_LIST.사용쿠폰 = c
                    Case "주문금액"
                        EXCEL_COL_LIST.상품총액 = c
                    Case "결제금액"
                        EXCEL_COL_LIST.결제금액 = c
                    Case "카드승인번호", "승인번호"
                        EXCEL_COL_LIST.카드승인번호 = c
                    Case "입금은행"
                        EXCEL_COL_LIST.입금은행 = c
                    Case "입금자명"
                        EXCEL_COL_LIST.입금자명 = c
                    Case "입금예정일"
                        EXCEL_COL_LIST.입금예정일 = c
                    Case "습득적립금"
                        EXCEL_COL_LIST.습득적립금 = c
                    Case "주문상태"
                        EXCEL_COL_LIST.주문상태 = c
                    Case "주문일"
                        EXCEL_COL_LIST.주문일 = c
                    Case "입금확인일"
                        EXCEL_COL_LIST.입금확인일 = c
                    Case "완료일"
                        EXCEL_COL_LIST.완료일 = c
                    Case "송장번호"
                        EXCEL_COL_LIST.송장번호 = c
                    Case "주문상품"
                        EXCEL_COL_LIST.주문상품 = c
                    Case "주문상품상세"
                        EXCEL_COL_LIST.주문상품상세 = c
                    Case "LCD모니터"
                        EXCEL_COL_LIST.LCD모니터 = c
                    Case "CPU"
                        EXCEL_COL_LIST.CPU = c
                    Case "CPU쿨러"
                        EXCEL_COL_LIST.CPU쿨러 = c
                    Case "메모리"
                        EXCEL_COL_LIST.메모리 = c
                    Case "메인보드"
                        EXCEL_COL_LIST.메인보드 = c
                    Case "그래픽카드"
                        EXCEL_COL_LIST.그래픽카드 = c
                    Case "하드디스크"
                        EXCEL_COL_LIST.하드디스크 = c
                    Case "CD/RW/DVD"
                        EXCEL_COL_LIST.CDRWDVD = c
                    Case "사운드"
                        EXCEL_COL_LIST.사운드 = c
                    Case "랜카드무선"
                        EXCEL_COL_LIST.랜카드무선 = c
                    Case "파워"
                        EXCEL_COL_LIST.파워 = c
                    Case "케이스"
                        EXCEL_COL_LIST.케이스 = c
                    Case "TV카드"
                        EXCEL_COL_LIST.TV카드 = c
                    Case "키보드"
                        EXCEL_COL_LIST.키보드 = c
                    Case "마우스"
                        EXCEL_COL_LIST.마우스 = c
                    Case "스피커"
                        EXCEL_COL_LIST.스피커 = c
                    Case "프린터"
                        EXCEL_COL_LIST.프린터 = c
                    Case "IP공유기"
                        EXCEL_COL_LIST.IP공유기 = c
                    Case "윈도우(OS)"
                        EXCEL_COL_LIST.윈도우OS = c
                    Case "프로그램"
                        EXCEL_COL_LIST.프로그램 = c
                    Case "사은품"
                        EXCEL_COL_LIST.사은품 = c
                End Select
            Next
        End With
        Return bInvalid
    End Function

    ''' <summary>
    ''' Reads the first HTML table from the response, or from strHTMLFile when strURL is empty, into the sheet. Labels of the first row become
    ''' column labels, and later rows fill cells from sheet row 1.
    ''' </summary>
    Public Function loadHTML(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strHTMLFile As String, ByVal strURL As String) As Boolean
        Dim success As Boolean = False
        Dim st As System.IO.StreamReader
        Dim st_stream As System.IO.Stream
        ' A progress form stays on screen for the whole read. Every path, including a caught
        ' exception, reaches read_exit, where the form is hidden and disposed.
        Dim information_form As New ProgressForm()

        Call information_form.setMsg("torrirex 매출자료를 가져오는 중입니다...", False, False)
        Call information_form.Show()

        Try
            Dim msg As String
            Dim strData As String
            Dim s As String
            Dim bNewLine As Boolean
            Dim lineTitle As Boolean = False
            Dim titleRow As Integer
            Dim titleCol As Integer
            Dim tdStartfld As String
            Dim pos1, pos2 As Integer

            ' The sheet is emptied first; rows are then added one at a time as titleRow grows.
            spread.ActiveSheet.RowCount = 0
            ' An empty strURL selects the local file. Otherwise the page is requested over HTTP
            ' with KeepAlive off, and a request that reports no response ends the read with False.
            If strURL = "" Then
                st_stream = New System.IO.FileStream(strHTMLFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Else
                m_httpReq = Net.WebRequest.Create(strURL)
                With m_httpReq
                    .KeepAlive = False
                    m_httpResp = .GetResponse()
                    If Not .HaveResponse Then
                        GoTo read_exit
                    End If
                End With

                st_stream = m_httpResp.GetResponseStream()
            End If
            ' Both the file and the HTTP body are decoded as euc-kr, whatever charset the page
            ' itself declares.
            st = New System.IO.StreamReader(st_stream, System.Text.Encoding.GetEncoding("euc-kr"))
            Dim nStep As Integer = 1
            With spread.ActiveSheet
                titleRow = 0
                bNewLine = True
                ' Each pass handles one tag. bNewLine True means s is used up and the next line
                ' must be read; False means s still holds text after the tag just handled. Example
                ' trace from step 2, table row 0, line <tr><td>A</td><td>B</td></tr>: tr moves to
                ' step 3, td collects A, /td labels column 0 'A', the next td and /td label column
                ' 1 'B', and </tr> moves titleRow to 1 and returns to step 2.
                Do
                    ' Tabs become spaces so that a tag name followed by a tab still splits off
                    ' cleanly on the space below.
                    If s IsNot Nothing Then
                        s = s.Replace(vbTab, " ")
                    End If
                    ' A blank remainder forces a new line to be read. Nothing from ReadLine marks
                    ' the end of input and ends the loop the same way </table> does.
                    If Trim(s) = "" Then
                        bNewLine = True
                    End If
                    If bNewLine = True Then
                        s = st.ReadLine()
                        If s Is Nothing Then
                            Exit Do '종료코드
                        End If
                    End If
                    ' The sheet grows to include titleRow, even for row 0, whose text goes into
                    ' column labels, so sheet row 0 never receives cell text.
                    If titleRow >= .RowCount Then
                        .AddRows(titleRow, 1)
                    End If
                    tdStartfld = ""
                    Call information_form.setMsg("torrirex 매출자료를 가져오는 중입니다... " & titleRow & tdStartfld, False, False)
                    ' DoEvents keeps the progress form painting during long reads.
                    Application.DoEvents()
                    ' Only the first < and the first > of s are used, and the text between them
                    ' must be at least two characters long. Tags such as <b> or <p> therefore do
                    ' not count, and a line with no qualifying tag is dropped by reading the next
                    ' one.
                    pos1 = InStr(s, "<")
                    pos2 = InStr(s, ">")
                    If pos1 > 0 And pos2 > 0 And (pos2 - pos1 - 1) > 1 Then
                        tdStartfld = Trim(Mid(s, pos1 + 1, pos2 - pos1 - 1))
                        ' The tag name is the first space-separated word, so attributes are
                        ' ignored, and ToLower makes the comparisons below case-insensitive.
                        ' Example: '<TD align=center>' gives 'TD', which matches 'td'.
                        msg = Trim(getSplitValue(tdStartfld, " ", 0))
                        Select Case nStep
                            ' Until the first table tag appears, each line is skipped whole. Once
                            ' it is found, any text after its > stays in s for the next pass.
                            Case 1 '<table 태그 찾기
                                bNewLine = True
                                If msg.ToLower = "table" Then
                                    '<table태그를 찾았으면 소스에서 지우고
                                    s = Mid(s, pos2 + 1)
                                    If Trim(s) <> "" Then
                                        bNewLine = False
                                    End If
                                    'tr을 찾기 시작한다
                                    nStep = nStep + 1
                                    titleRow = 0
                                End If
                            ' Step 2 waits for a row start. Any other first tag, including text
                            ' between rows, drops the rest of the line, and </table> ends the
                            ' read.
                            Case 2 '<tr,/table태그 찾기
                                bNewLine = True
                                If msg.ToLower = "tr" Then
                                    '<tr태그를 찾았으면 소스에서 지우고
                                    s = Mid(s, pos2 + 1)
                                    If Trim(s) <> "" Then
                                        bNewLine = False
                                    End If
                                    'td태그를 찾기시작한다
                                    nStep = nStep + 1
                                    titleCol = 0
                                ElseIf msg.ToLower = "/table" Then
                                    Exit Do '종료코드
                                End If
                            ' Step 3 looks for the next cell. It also accepts a new <tr> that has
                            ' no </tr> before it, as well as </tr> and </table>. Any other first
                            ' tag drops the rest of the line.
                            Case 3 '<td태그 찾기
                                bNewLine = True
                                If msg.ToLower = "td" Then
                                    ' The cell text starts right after the > of the td tag. If
                                    ' </td> is on the same line, s keeps the text from </td>
                                    ' onward, so step 4 sees it as its first tag.
                                    tdStartfld = Trim(Mid(s, pos2 + 1))
                                    pos2 = InStr(tdStartfld.ToLower, "</td>")
                                    If pos2 > 0 Then
                                        s = Mid(tdStartfld, pos2)
                                        strData = Mid(tdStartfld, 1, pos2 - 1)
                                    Else
                                        s = ""
                                        strData = tdStartfld
                                        lineTitle = False
                                        ' When </td> is not on this line, the following lines are
                                        ' appended with no separator until one contains </td>.
                                        ' Reaching the end of input inside a cell ends the whole
                                        ' read.
                                        Do
                                            s = st.ReadLine()
                                            If s Is Nothing Then
                                                lineTitle = True
                                                Exit Do
                                            End If
                                            pos1 = InStr(s.ToLower, "</td>")
                                            ' A line that starts with </td> adds nothing to the
                                            ' cell and is kept whole for step 4.
                                            If pos1 = 1 Then
                                                s = Mid(s, pos1)
                                                tdStartfld = ""
                                                Exit Do
                                            ElseIf pos1 < 1 Then
                                                strData = strData & s
                                            Else
                                                tdStartfld = Mid(s, 1, pos1 - 1)
                                                strData = strData & tdStartfld
                                                s = Mid(s, pos1)
                                                Exit Do
                                            End If
                                        Loop
                                        If lineTitle Then
                                            Exit Do '종료코드
                                        End If
                                    End If
                                    nStep = nStep + 1
                                    If Trim(s) = "" Then
                                    Else
                                        bNewLine = False
                                    End If
                                ElseIf msg.ToLower = "tr" Then
                                    ' Moving to step 2 with bNewLine False makes step 2 parse the
                                    ' same <tr> again, which strips it and starts the new row.
                                    titleRow = titleRow + 1
                                    titleCol = 0
                                    nStep = 2
                                    bNewLine = False
                                ElseIf msg.ToLower = "/tr" Then
                                    '</tr태그를 찾았으면 소스에서 지우고
                                    s = Mid(s, pos2 + 1)
                                    If Trim(s) <> "" Then
                                        bNewLine = False
                                    End If
                                    'tr태그를 찾기시작한다
                                    titleRow = titleRow + 1
                                    nStep = 2
                                    titleCol = 0
                                ElseIf msg.ToLower = "/table" Then
                                    Exit Do '종료코드
                                End If
                            ' Step 4 writes the collected cell when it reaches </td>. In table row
                            ' 0 the text becomes the label of column titleCol; in later rows it
                            ' becomes the text of cell (titleRow, titleCol). Leading and trailing
                            ' spaces are trimmed first.
                            Case 4 'data 추가태그
                                bNewLine = True
                                If msg.ToLower = "/td" Then
                                    Select Case titleRow
                                        Case 0
                                            ' Only "&nbsp;" is removed. Other entities and any
                                            ' tags inside the cell stay in the text.
                                            .Columns(titleCol).Label = Trim(strData).Replace("&nbsp;", "")
                                        Case Else
                                            .Cells(titleRow, titleCol).Text = Trim(strData).Replace("&nbsp;", "")
                                    End Select
                                    If titleRow = 2 Then
                                        tdStartfld = strData
                                    End If
                                    '</td>다음에 다른 문자열이 있으면 지우지않는다
                                    s = Mid(s, pos2 + 1)
                                    If Trim(s) <> "" Then
                                        bNewLine = False
                                    End If
                                    titleCol = titleCol + 1
                                    nStep = 3
                                ElseIf msg.ToLower = "/tr" Then
                                    '</tr태그를 찾았으면 소스에서 지우고
                                    s = Mid(s, pos2 + 1)
                                    If Trim(s) <> "" Then
                                        bNewLine = False
                                    End If
                                    'tr태그를 찾기시작한다
                                    titleRow = titleRow + 1
                                    nStep = 2
                                    titleCol = 0
                                ElseIf msg.ToLower = "/table" Then
                                    Exit Do '종료코드
                                Else
                                    ' Any other tag here returns to step 3 without writing, and
                                    ' because bNewLine is True the rest of the line is dropped.
                                    nStep = 3
                                End If
                        End Select
                    Else
                        bNewLine = True
                    End If
                Loop
            End With
            ' The reader is closed here and again at read_exit; the second Close has no further
            ' effect.
            st.Close()
            success = True
        Catch ex As Exception
            information_form.Visible = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
' Every exit passes through here: success, failure or a caught exception.
read_exit:
        If Not st Is Nothing Then
            st.Close()
        End If
        ' In file mode this call opens no response, so m_httpResp may be Nothing or a response
        ' left from an earlier URL read. In either case the Try absorbs the exception from Close.
        Try
            m_httpResp.Close()
        Catch ex As Exception
            '이전에 Close했으면 오류가 발생된다
        End Try
        information_form.Visible = False
        information_form.Dispose()
        Return success
    End Function

    ''' <summary>
    ''' Imports orders from the remote page into the database. It builds the query URL, loads the
    ''' page's table through loadHTML and maps the header with checkFormat. Then, inside one
    ''' transaction, it writes for each row the order header, a bank or card entry, the item, its
    ''' category lookup and product record, and once per order the fee, discount, 적립금 and coupon
    ''' lines. A failed write jumps to import_exit, which rolls the transaction back.
    ''' </summary>
    Public Function importHTML(ByRef spread As FarPoint.Win.Spread.FpSpread _
                               , ByVal str상점명 As String _
                               , ByVal strID As String _
                               , ByVal strStartDate As String _
                               , ByVal strEndDate As String _
                               , Optional ByVal b기존자료갱신 As Boolean = False _
                               , Optional ByVal b부가세포함단가 As Boolean = True _
                               , Optional ByVal b운반비추가 As Boolean = True _
                               , Optional ByVal d운반비단가 As Double = 4000 _
                               , Optional ByVal b추가할인금추가 As Boolean = True _
                               , Optional ByVal b사용적립금추가 As Boolean = True _
                               , Optional ByVal b사용쿠폰추가 As Boolean = True _
                               ) As Boolean
        Dim success As Boolean = False
        Dim bAlreadyTrans As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strURL As String
        Dim s, s2 As String

        Dim cls주문상품 As New cls디어몰매출주문상품(scrid)
        Dim cls상품분류 As New cls디어몰상품분류(scrid)
        Dim cls상품정보 As New cls디어몰상품정보(scrid)
        Dim cls은행계좌 As New cls디어몰은행계좌(scrid)
        Dim cls신용카드 As New cls디어몰신용카드(scrid)
        Dim b매출자료갱신 As Boolean = False
        Dim b기존매출자료 As Boolean = False
        Dim 주문번호Old As String = ""
        Dim b운반비추가됨 As Boolean
        Try
            strURL = 디어몰_매출자료URL()
            ' strID carries two comma-separated parts, sent as the id and pwd query values. All
            ' query values are URL-encoded.
            strURL = strURL & "?id=" & System.Uri.EscapeDataString(getSplitValue(strID, ",", 0))
            strURL = strURL & "&pwd=" & System.Uri.EscapeDataString(getSplitValue(strID, ",", 1))
            ' strStartDate and strEndDate are sent as given; this method does not check their
            ' format.
            strURL = strURL & "&sdate=" & System.Uri.EscapeDataString(strStartDate)
            strURL = strURL & "&edate=" & System.Uri.EscapeDataString(strEndDate)


            ' A failed load, from a network error or a missing response, ends the import with
            ' False before any transaction starts.
            success = loadHTML(spread, "", strURL)
            If Not success Then GoTo import_exit
            Application.DoEvents()

            Dim b기존자료 As Boolean
            Dim b자료반영 As Boolean = True
            ' Fills EXCEL_COL_LIST from the labels that loadHTML set. Every GetValue below depends
            ' on it, so it must run after loadHTML and before the loop.
            Call checkFormat(spread)
            Dim r As Integer
            With spread.ActiveSheet
                ' RowCount includes sheet row 0, which holds no cell text because the header went
                ' into column labels. With 주문번호 still '' from initKey, that row writes nothing.
                r = .RowCount
                If r <= 0 Then
                    success = False
                    MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                    GoTo import_exit
                End If
            End With
            b매출자료갱신 = False
            ' The transaction starts only once the sheet is known to have rows. bAlreadyTrans
            ' records that it is open, so every later exit can roll it back.
            Call beginTrans()
            bAlreadyTrans = True
            Call setodbcCmd(cmd, dr)
            cls상품정보.상점명 = str상점명
            ' Called once per import for str상점명, before any row is written, on the same cls상품정보
            ' that is later used for product records.
            Call cls상품정보.append운반비()
            Call cls상품정보.append추가금()
            Call cls상품정보.append적립금()
            Call cls상품정보.append할인쿠폰()
            주문번호Old = ""
            b운반비추가됨 = True
            ' Clearing once before the loop matters because the header fields are not cleared for
            ' each row. A row with an empty order number cell keeps the previous row's 주문번호 and
            ' header values, and its item is written under that order.
            Call initKey()
            Call initData()
            Dim i As Integer
            Dim str배송방법 As String
            For i = 0 To r - 1
                '///////////////////////////////////////////
                With Me
                    ' For each row, only 상점명, the two flags and 주문일자 are reset before the cells
                    ' are read; everything else carries over when the row has no order number.
                    .상점명 = str상점명
                    .승인여부 = "N"
                    .취소여부 = "N"
                    .주문일자 = Date.Parse("0001-01-01")
                    주문번호Old = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문번호), "S").Replace("&nbsp;", "")
                    ' A non-empty order number cell marks the first row of an order, and only such
                    ' rows refresh the header fields from the sheet.
                    If 주문번호Old <> "" Then
                        .주문번호 = 주문번호Old
                        .주문자아이디 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자아이디), "S").Replace("&nbsp;", "")
                        .주문자명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자명), "S").Replace("&nbsp;", "")
                        .주문자전화 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자연락처), "S").Replace("&nbsp;", "")
                        .주문자이메일 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자이메일), "S").Replace("&nbsp;", "")
                        .수령자명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자명), "S").Replace("&nbsp;", "")
                        .수령자전화 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자전화번호), "S").Replace("&nbsp;", "")
                        .수령자휴대전화 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자휴대폰), "S").Replace("&nbsp;", "")
                        .수령자우편번호 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자우편번호), "S").Replace("&nbsp;", "")
                        .수령자주소 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자주소), "S").Replace("&nbsp;", "")
                        .요청사항 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.요청사항), "S").Replace("&nbsp;", "")
                        .메모사항 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.전달메시지), "S").Replace("&nbsp;", "")
                        ' Date cells may use / or -. An empty cell or a year of 0000 becomes the
                        ' 0001-01-01 empty marker. Any other text that Date.Parse rejects throws,
                        ' and the Catch rolls back the whole import.
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.희망배송일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .희망배송일자 = Date.Parse(s)
                        .결제방법 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.결제방법), "S").Replace("&nbsp;", "")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.사용적립금), "S").Replace("&nbsp;", "")
                        .사용적립금 = checknull(s, "D")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.사용쿠폰), "S").Replace("&nbsp;", "")
                        .사용쿠폰 = checknull(s, "D")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품총액), "S").Replace("&nbsp;", "")
                        .주문금액 = checknull(s, "D")
                        ' The 배송비 cell holds both the delivery text and the amount. The whole text
                        ' goes to 배송방법, and its second space-separated word goes through checknull
                        ' into 배송비. The same word is parsed again later for the fee line.
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.배송비), "S").Replace("&nbsp;", "")
                        .배송방법 = s
                        .배송비 = checknull(getSplitValue(s, " ", 1), "D")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.추가할인금액), "S").Replace("&nbsp;", "")
                        .추가할인금 = checknull(s, "D")
                        s2 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.결제금액), "S").Replace("&nbsp;", "")
                        .결제금액 = checknull(s2, "D")
                        ' The first word of the 카드승인번호 cell becomes 카드명, and 카드번호 is always empty
                        ' here, so card registration below depends on 카드명 alone.
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.카드승인번호), "S").Replace("&nbsp;", "")
                        .카드승인번호 = s
                        .카드번호 = ""
                        .카드명 = getSplitValue(s, " ", 0)
                        ' The 입금은행 cell is split on spaces: the first word goes to 은행명 and the
                        ' second to 계좌번호, which are used to register the account for bank
                        ' payments.
                        .입금은행 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금은행), "S").Replace("&nbsp;", "")
                        .은행명 = getSplitValue(.입금은행, " ", 0)
                        .계좌번호 = getSplitValue(.입금은행, " ", 1)
                        .입금자명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금자명), "S").Replace("&nbsp;", "")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금예정일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .입금예정일자 = Date.Parse(s)
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.습득적립금), "S").Replace("&nbsp;", "")
                        .습득적립금 = checknull(s, "D")
                        .주문상태 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문상태), "S").Replace("&nbsp;", "")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .주문일자 = Date.Parse(s)
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금확인일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .입금일자 = Date.Parse(s)
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.완료일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .배송일자 = Date.Parse(s)
                        .배송회사 = ""
                        .송장번호 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.송장번호), "S").Replace("&nbsp;", "")
                        .배송메모 = ""
                    End If
                    ' Item fields are read on every row, including the continuation rows of a
                    ' multi-line order.
                    .주문상품명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문상품), "S").Replace("&nbsp;", "")
                    s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수량), "S").Replace("&nbsp;", "")
                    .수량 = checknull(s, "D")
                    s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.매출단가), "S").Replace("&nbsp;", "")
                    .단가 = checknull(s, "D")
                    s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.매입단가), "S").Replace("&nbsp;", "")
                    .매입단가 = checknull(s, "D")
                    .상품분류코드 = ""
                    .상품분류명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품분류명), "S").Replace("&nbsp;", "")
                    .상품코드 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품코드), "S").Replace("&nbsp;", "")
                    .상품제조사 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품제조사), "S").Replace("&nbsp;", "")
                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0

                End With
                ' b자료반영 is always True in this method. After this block b기존자료 is True, and b기존매출자료
                ' is True exactly when the row has its own order number cell. Continuation rows
                ' skip the header write but still write their item.
                b기존자료 = False
                b기존매출자료 = False
                If 주문번호 <> "" Then b기존매출자료 = True
                If b자료반영 Then
                    b기존자료 = True
                    If b자료반영 = False Then
                        b기존매출자료 = False
                    End If
                    If b자료반영 And 주문번호Old = "" Then b기존매출자료 = False
                End If
                '----------------------------------------------------------------------------------
                If b기존매출자료 Then
                    ' Re-armed on every order row so that the fee and adjustment lines are written
                    ' once, after the order's first item.
                    b운반비추가됨 = True
                    ' When shipping-fee lines are turned off, any 택배비 line already stored for this
                    ' order is deleted first.
                    If b운반비추가 = False Then
                        success = cls주문상품.delete레코드(상점명, 주문번호, "택배비", "")
                        If success = False Then GoTo import_exit
                    End If
                    '----------------------------------------------------------------------------------
                    If b기존자료갱신 Then
                        ' b기존자료갱신 chooses between overwriting stored orders and leaving them as
                        ' they are; in the 추가 case an existing order returns True without a write.
                        ' A blank 주문일 cell on an order row makes write레코드 return False, which ends
                        ' the import with a rollback.
                        success = write레코드(cls기록종류.갱신)
                    Else
                        success = write레코드(cls기록종류.추가, False)
                    End If
                    If success = False Then GoTo import_exit

                    '----------------------------------------------------------------------------------
                    If 결제방법 = "bank" Then
                        ' Accounts and cards are written with cls기록종류.추가 and False, the same pair
                        ' that this class's write레코드 treats as a silent skip when the row already
                        ' exists.
                        If 은행명 <> "" Or 계좌번호 <> "" Then
                            cls은행계좌.상점명 = 상점명
                            cls은행계좌.은행명 = 은행명
                            cls은행계좌.계좌번호 = 계좌번호
                            success = cls은행계좌.write레코드(cls기록종류.추가, False)
                            If success = False Then GoTo import_exit
                        End If
                    End If
                    ' 결제방법 is compared exactly with 'bank' and 'card'; any other value registers
                    ' nothing.
                    If 결제방법 = "card" Then
                        If 카드명 <> "" Or 카드번호 <> "" Then
                            cls신용카드.상점명 = 상점명
                            cls신용카드.카드명 = 카드명
                            cls신용카드.카드번호 = 카드번호
                            success = cls신용카드.write레코드(cls기록종류.추가, False)
                            If success = False Then GoTo import_exit
                        End If
                    End If
                End If
                '----------------------------------------------------------------------------------
                If success = False Then Exit For
                '----------------------------------------------------------------------------------
                If b기존자료 And 주문번호 <> "" Then
                    ' The item is written under Me.주문번호, which on a continuation row is the order
                    ' number carried over from an earlier row.
                    If b자료반영 And 주문상품명 <> "" Then
                        With cls주문상품
                            .상점명 = 상점명
                            .주문번호 = 주문번호
                            .상품코드 = 상품코드
                            .상품명 = normStr(주문상품명)
                            .매입단가 = 매입단가
                            .수량 = 수량
                            .단가 = 단가
                            ' The line amount is 수량 × 단가, for example 2 × 15000 = 30000. 부가세포함여부
                            ' follows b부가세포함단가.
                            .금액 = .수량 * .단가
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then .부가세포함여부 = "Y"
                            If b기존자료갱신 Then
                                success = .write레코드(cls기록종류.갱신, True)
                            Else
                                success = .write레코드(cls기록종류.추가, False)
                            End If
                            If success = False Then GoTo import_exit
                        End With
                        '//상품분류
                        If 상품분류명 <> "" Then
                            ' The category is looked up by name for this 상점명. 분류코드 is cleared
                            ' first, so 상품분류코드 ends up as '' unless the lookup sets a code.
                            With cls상품분류
                                .상점명 = ""
                                .분류코드 = ""
                                success = .read레코드(상점명, "", 상품분류명)
                                If success = False Then GoTo import_exit
                                상품분류코드 = .분류코드
                                If .분류코드 = "" Then

                                End If
                            End With
                        End If
                        '//상품정보
                        With cls상품정보
                            ' The product record copies the code, name, prices and tax flag of the
                            ' item just written, in 추가 mode with duplicates not reported.
                            .상점명 = 상점명
                            .분류코드 = 상품분류코드
                            .분류명 = 상품분류명
                            .상품코드 = cls주문상품.상품코드
                            .상품명 = cls주문상품.상품명
                            .매입가격 = cls주문상품.매입단가
                            .매입부가세포함여부 = cls주문상품.부가세포함여부
                            .소매가격 = cls주문상품.단가
                            .매출부가세포함여부 = cls주문상품.부가세포함여부
                            success = .write레코드(cls기록종류.추가, False)
                            If success = False Then GoTo import_exit
                        End With
                    End If
                    ' Runs once per order: the first row to get here after an order row clears the
                    ' flag, so continuation rows add no further fee or adjustment lines.
                    If b운반비추가됨 Then
                        b운반비추가됨 = False
                        If b운반비추가 Then
                            str배송방법 = 배송방법
                            ' A 택배비 line is added only when 배송방법 contains '택배' or '선불'.
                            If InStr(str배송방법, "택배") <> 0 Or InStr(str배송방법, "선불") <> 0 Then
                                With cls주문상품
                                    Call .initData()
                                    .상점명 = 상점명
                                    .주문번호 = 주문번호
                                    .상품명 = "택배비"
                                    .상품코드 = .상품명
                                    .매입단가 = 0
                                    ' The fee is the number before '원' in the second word of 배송방법.
                                    ' Example with d운반비단가 4000 and the word '8000원': 금액 is 8000,
                                    ' 수량 is 8000 / 4000 = 2, and 단가 goes back to 8000 / 2 = 4000.
                                    ' When round_internal and round disagree on the ratio, 수량
                                    ' becomes 1 and 단가 becomes the whole 금액. A 수량 of 0 writes no
                                    ' line.
                                    .금액 = checknull(getSplitValue(getSplitValue(배송방법, " ", 1), "원", 0), "D")
                                    .단가 = d운반비단가
                                    ' A zero d운반비단가 skips the division and uses a 수량 of 1.
                                    If .단가 <> 0 Then
                                        .수량 = round_internal(.금액 / .단가)
                                        If .수량 <> round(.금액 / .단가, 0, "") Then
                                            .수량 = 1
                                        End If
                                    Else
                                        .수량 = 1
                                    End If
                                    If .수량 <> 0 Then .단가 = round_internal(.금액 / .수량)
                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 Then .부가세포함여부 = "Y"
                                    '----------------------------------------------------------------------------------
                                    If .수량 <> 0 Then
                                        success = .write레코드(cls기록종류.갱신, True)
                                        If success = False Then GoTo import_exit
                                    End If
                                End With
                            End If
                        End If
                        '----------------------------------------------------------------------------------
                        If b자료반영 And 추가할인금 <> 0 Then
                            ' initData first clears the values left from the item line. 추가할인금
                            ' becomes one line with a positive 단가, and a negative amount is
                            ' carried by a 수량 of -1. Example: -3000 gives 수량 -1, 단가 3000 and 금액
                            ' -3000, while 2000 gives 1 × 2000.
                            With cls주문상품
                                Call .initData()
                                .상점명 = 상점명
                                .주문번호 = 주문번호
                                .상품명 = "추가할인금액"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = 1
                                .단가 = 추가할인금
                                If .단가 < 0 Then
                                    .수량 = -1
                                    .단가 = Math.Abs(.단가)
                                End If
                                .금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                If b부가세포함단가 Then .부가세포함여부 = "Y"
                                '----------------------------------------------------------------------------------
                                success = .write레코드(cls기록종류.갱신, True)
                                If success = False Then GoTo import_exit
                            End With
                        End If
                        '----------------------------------------------------------------------------------
                        If b자료반영 And 사용적립금 <> 0 Then
                            ' Used 적립금 is stored as a negative line with 수량 -1 and 단가 equal to the
                            ' amount, so 2000 gives a 금액 of -2000. Unlike the item and fee lines,
                            ' its 부가세포함여부 is always 'N'.
                            With cls주문상품
                                Call .initData()
                                .상점명 = 상점명
                                .주문번호 = 주문번호
                                .상품명 = "적립금사용"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = -1
                                .단가 = 사용적립금
                                .금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                '-------------------------------
                                success = .write레코드(cls기록종류.갱신, True)
                                If success = False Then GoTo import_exit
                            End With
                        End If
                        '----------------------------------------------------------------------------------
                        If b자료반영 And 사용쿠폰 <> 0 Then
                            ' The coupon line follows the same rule as 적립금: 5000 gives 수량 -1, 금액
                            ' -5000 and the tax flag 'N'.
                            With cls주문상품
                                Call .initData()
                                .상점명 = 상점명
                                .주문번호 = 주문번호
                                .상품명 = "할인쿠폰"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = -1
                                .단가 = 사용쿠폰
                                .금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                '-------------------------------
                                success = .write레코드(cls기록종류.갱신, True)
                                If success = False Then GoTo import_exit
                            End With
                        End If
                    End If
                End If
                If success = False Then Exit For
            Next

            ' Only a successful commit clears bAlreadyTrans. If commitTrans returns False, the
            ' exit code still sees an open transaction and rolls it back.
            success = commitTrans()
            If success = False Then GoTo import_exit
            bAlreadyTrans = False
            success = True
        Catch ex As Exception
            If bAlreadyTrans = True Then Call rollbackTrans()
            bAlreadyTrans = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
' Every failing GoTo arrives here with success False. After beginTrans, bAlreadyTrans is True, so
' the transaction is rolled back; exits taken before beginTrans roll back nothing.
import_exit:
        Call resetodbcCmd(cmd, dr)
        If bAlreadyTrans = True And success = False Then Call rollbackTrans()
        Return success
    End Function
    ''' <summary>
    ''' Follows the same flow as the URL overload, but reads a local HTML export through loadHTML in
    ''' file mode, maps it with checkFormat2 and fills fewer fields. 배송비 and 추가할인금 are 0, the item
    ''' code, prices and category are empty, and the item's 수량 and 단가 are derived from the 주문상품상세
    ''' text.
    ''' </summary>
    Public Function importHTML(ByRef spread As FarPoint.Win.Spread.FpSpread _
                               , ByVal str상점명 As String _
                               , ByVal strExcelFile As String _
                               , Optional ByVal b기존자료갱신 As Boolean = False _
                               , Optional ByVal b부가세포함단가 As Boolean = True _
                               , Optional ByVal b운반비추가 As Boolean = True _
                               , Optional ByVal d운반비단가 As Double = 4000 _
                               , Optional ByVal b추가할인금추가 As Boolean = True _
                               , Optional ByVal b사용적립금추가 As Boolean = True _
                               , Optional ByVal b사용쿠폰추가 As Boolean = True _
                               ) As Boolean
        Dim success As Boolean = False
        Dim bAlreadyTrans As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim s, s2 As String

        Dim cls주문상품 As New cls디어몰매출주문상품(scrid)
        Dim cls상품분류 As New cls디어몰상품분류(scrid)
        Dim cls상품정보 As New cls디어몰상품정보(scrid)
        Dim cls은행계좌 As New cls디어몰은행계좌(scrid)
        Dim cls신용카드 As New cls디어몰신용카드(scrid)
        Dim b매출자료갱신 As Boolean = False
        Dim b기존매출자료 As Boolean = False
        Dim 주문번호Old As String = ""
        Dim b운반비추가됨 As Boolean
        Try
            ' A load failure is reported with the file name, on top of any error message that
            ' loadHTML itself showed.
            success = loadHTML(spread, strExcelFile, "")
            If Not success Then
                Call MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)
                GoTo import_exit
            End If
            Application.DoEvents()

            Dim b기존자료 As Boolean
            Dim b자료반영 As Boolean = True
            Call checkFormat2(spread)
            Dim r As Integer
            With spread.ActiveSheet
                r = .RowCount
                If r <= 0 Then
                    success = False
                    MsgBox("자료가 없습니다.", MsgBoxStyle.Information)
                    GoTo import_exit
                End If
            End With
            b매출자료갱신 = False
            Call beginTrans()
            bAlreadyTrans = True
            Call setodbcCmd(cmd, dr)
            cls상품정보.상점명 = str상점명
            Call cls상품정보.append운반비()
            Call cls상품정보.append추가금()
            Call cls상품정보.append적립금()
            Call cls상품정보.append할인쿠폰()
            주문번호Old = ""
            b운반비추가됨 = True
            Call initKey()
            Call initData()
            Dim i As Integer
            Dim str배송방법 As String
            For i = 0 To r - 1
                '///////////////////////////////////////////
                With Me
                    .상점명 = str상점명
                    .승인여부 = "N"
                    .취소여부 = "N"
                    .주문일자 = Date.Parse("0001-01-01")
                    주문번호Old = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문번호), "S").Replace("&nbsp;", "")
                    If 주문번호Old <> "" Then
                        .주문번호 = 주문번호Old
                        .주문자아이디 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자아이디), "S").Replace("&nbsp;", "")
                        .주문자명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자명), "S").Replace("&nbsp;", "")
                        .주문자전화 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자연락처), "S").Replace("&nbsp;", "")
                        .주문자이메일 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문자이메일), "S").Replace("&nbsp;", "")
                        .수령자명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자명), "S").Replace("&nbsp;", "")
                        .수령자전화 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자전화번호), "S").Replace("&nbsp;", "")
                        .수령자휴대전화 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자휴대폰), "S").Replace("&nbsp;", "")
                        .수령자우편번호 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자우편번호), "S").Replace("&nbsp;", "")
                        .수령자주소 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.수령자주소), "S").Replace("&nbsp;", "")
                        .요청사항 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.요청사항), "S").Replace("&nbsp;", "")
                        .메모사항 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.전달메시지), "S").Replace("&nbsp;", "")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.희망배송일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .희망배송일자 = Date.Parse(s)
                        .결제방법 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.결제방법), "S").Replace("&nbsp;", "")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.사용적립금), "S").Replace("&nbsp;", "")
                        .사용적립금 = checknull(s, "D")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.사용쿠폰), "S").Replace("&nbsp;", "")
                        .사용쿠폰 = checknull(s, "D")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.상품총액), "S").Replace("&nbsp;", "")
                        .주문금액 = checknull(s, "D")
                        ' In this format 배송방법 comes from the 송장번호 column, and 배송회사 and 송장번호 below
                        ' read the same column. The 택배비 line is therefore added only when that
                        ' column contains '택배' or '선불'.
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.송장번호), "S").Replace("&nbsp;", "")
                        .배송방법 = s
                        .배송비 = 0
                        .추가할인금 = 0
                        s2 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.결제금액), "S").Replace("&nbsp;", "")
                        .결제금액 = checknull(s2, "D")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.카드승인번호), "S").Replace("&nbsp;", "")
                        .카드승인번호 = s
                        .카드번호 = ""
                        .카드명 = getSplitValue(s, " ", 0)
                        .입금은행 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금은행), "S").Replace("&nbsp;", "")
                        .은행명 = getSplitValue(.입금은행, " ", 0)
                        .계좌번호 = getSplitValue(.입금은행, " ", 1)
                        .입금자명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금자명), "S").Replace("&nbsp;", "")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금예정일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .입금예정일자 = Date.Parse(s)
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.습득적립금), "S").Replace("&nbsp;", "")
                        .습득적립금 = checknull(s, "D")
                        .주문상태 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문상태), "S").Replace("&nbsp;", "")
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .주문일자 = Date.Parse(s)
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.입금확인일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .입금일자 = Date.Parse(s)
                        s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.완료일), "S").Replace("&nbsp;", "")
                        s = s.Replace("/", "-")
                        If s = "" Or Mid(s, 1, 4) = "0000" Then s = "0001-01-01"
                        .배송일자 = Date.Parse(s)
                        .배송회사 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.송장번호), "S").Replace("&nbsp;", "")
                        .송장번호 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.송장번호), "S").Replace("&nbsp;", "")
                        .배송메모 = ""
                    End If
                    ' The sheet supplies only the item name. 수량, 단가 and the product fields are
                    ' zeroed here, and 수량 and 단가 are rebuilt from 주문상품상세 when the item is written.
                    .주문상품명 = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문상품), "S").Replace("&nbsp;", "")
                    .수량 = 0
                    .단가 = 0
                    .매입단가 = 0
                    .상품분류코드 = ""
                    .상품분류명 = ""
                    .상품코드 = ""
                    .상품제조사 = ""
                    .승인일자 = Date.Parse("0001-01-01")
                    .승인번호 = 0
                    .전표일자 = Date.Parse("0001-01-01")
                    .전표번호 = 0

                End With
                b기존자료 = False
                b기존매출자료 = False
                If 주문번호 <> "" Then b기존매출자료 = True
                If b자료반영 Then
                    b기존자료 = True
                    If b자료반영 = False Then
                        b기존매출자료 = False
                    End If
                    If b자료반영 And 주문번호Old = "" Then b기존매출자료 = False
                End If
                '----------------------------------------------------------------------------------
                If b기존매출자료 Then
                    b운반비추가됨 = True
                    If b운반비추가 = False Then
                        success = cls주문상품.delete레코드(상점명, 주문번호, "택배비", "")
                        If success = False Then GoTo import_exit
                    End If
                    '----------------------------------------------------------------------------------
                    If b기존자료갱신 Then
                        success = write레코드(cls기록종류.갱신)
                    Else
                        success = write레코드(cls기록종류.추가, False)
                    End If
                    If success = False Then GoTo import_exit

                    '----------------------------------------------------------------------------------
                    If 결제방법 = "bank" Then
                        If 은행명 <> "" Or 계좌번호 <> "" Then
                            cls은행계좌.상점명 = 상점명
                            cls은행계좌.은행명 = 은행명
                            cls은행계좌.계좌번호 = 계좌번호
                            success = cls은행계좌.write레코드(cls기록종류.추가, False)
                            If success = False Then GoTo import_exit
                        End If
                    End If
                    If 결제방법 = "card" Then
                        If 카드명 <> "" Or 카드번호 <> "" Then
                            cls신용카드.상점명 = 상점명
                            cls신용카드.카드명 = 카드명
                            cls신용카드.카드번호 = 카드번호
                            success = cls신용카드.write레코드(cls기록종류.추가, False)
                            If success = False Then GoTo import_exit
                        End If
                    End If
                End If
                '----------------------------------------------------------------------------------
                If success = False Then Exit For
                '----------------------------------------------------------------------------------
                If b기존자료 And 주문번호 <> "" Then
                    If b자료반영 And 주문상품명 <> "" Then
                        With cls주문상품
                            .상점명 = 상점명
                            .주문번호 = 주문번호
                            .상품코드 = ""
                            .상품명 = 주문상품명
                            ' 수량 is parsed from the 주문상품상세 text after the word '수량', taking what
                            ' lies between the first space and '개'. Example: '옵션 수량 2개' gives s1 =
                            ' '수량 2개', pos1 = 3 and pos2 = 5, and Mid(s1, 3, 2) trimmed is '2'.
                            ' With a 주문금액 of 30000, 단가 is format_internal_price(15000).
                            s = checknull(spread.ActiveSheet.GetValue(i, EXCEL_COL_LIST.주문상품상세), "S").Replace("&nbsp;", "")
                            Dim pos1, pos2 As Integer
                            pos1 = InStr(s, "수량")
                            If pos1 > 0 Then
                                Dim s1 As String
                                s1 = Mid(s, pos1)
                                pos1 = InStr(s1, " ")
                                pos2 = InStr(s1, "개")
                                s1 = Trim(Mid(s1, pos1, pos2 - pos1))
                                .수량 = checknull(s1, "D")
                                .단가 = format_internal_price(주문금액 / .수량)
                            Else
                                ' Without '수량' in the detail text, the whole 주문금액 becomes a single
                                ' unit.
                                .수량 = 1
                                .단가 = 주문금액
                            End If
                            .금액 = .수량 * .단가
                            .부가세포함여부 = "N"
                            If b부가세포함단가 Then .부가세포함여부 = "Y"
                            If b기존자료갱신 Then
                                success = .write레코드(cls기록종류.갱신, True)
                            Else
                                success = .write레코드(cls기록종류.추가, False)
                            End If
                            If success = False Then GoTo import_exit
                        End With
                        '//상품분류
                        If 상품분류명 <> "" Then
                            ' 상품분류명 is set to '' for every row above, so this lookup does not run
                            ' in this overload and 상품분류코드 stays ''.
                            With cls상품분류
                                .상점명 = ""
                                .분류코드 = ""
                                success = .read레코드(상점명, "", 상품분류명)
                                If success = False Then GoTo import_exit
                                상품분류코드 = .분류코드
                                If .분류코드 = "" Then

                                End If
                            End With
                        End If
                        '//상품정보
                        With cls상품정보
                            .상점명 = 상점명
                            .분류코드 = 상품분류코드
                            .분류명 = 상품분류명
                            .상품코드 = cls주문상품.상품코드
                            .상품명 = cls주문상품.상품명
                            .매입가격 = cls주문상품.매입단가
                            .매입부가세포함여부 = cls주문상품.부가세포함여부
                            .소매가격 = cls주문상품.단가
                            .매출부가세포함여부 = cls주문상품.부가세포함여부
                            success = .write레코드(cls기록종류.추가, False)
                            If success = False Then GoTo import_exit
                        End With
                    End If
                    If b운반비추가됨 Then
                        b운반비추가됨 = False
                        If b운반비추가 Then
                            str배송방법 = 배송방법
                            If InStr(str배송방법, "택배") <> 0 Or InStr(str배송방법, "선불") <> 0 Then
                                With cls주문상품
                                    Call .initData()
                                    .상점명 = 상점명
                                    .주문번호 = 주문번호
                                    .상품명 = "택배비"
                                    .상품코드 = .상품명
                                    .매입단가 = 0
                                    .금액 = checknull(getSplitValue(getSplitValue(배송방법, " ", 1), "원", 0), "D")
                                    .단가 = d운반비단가
                                    If .단가 <> 0 Then
                                        .수량 = round_internal(.금액 / .단가)
                                        If .수량 <> round(.금액 / .단가, 0, "") Then
                                            .수량 = 1
                                        End If
                                    Else
                                        .수량 = 1
                                    End If
                                    If .수량 <> 0 Then .단가 = round_internal(.금액 / .수량)
                                    .부가세포함여부 = "N"
                                    If b부가세포함단가 Then .부가세포함여부 = "Y"
                                    '----------------------------------------------------------------------------------
                                    If .수량 <> 0 Then
                                        success = .write레코드(cls기록종류.갱신, True)
                                        If success = False Then GoTo import_exit
                                    End If
                                End With
                            End If
                        End If
                        '----------------------------------------------------------------------------------
                        If b자료반영 And 추가할인금 <> 0 Then
                            ' 추가할인금 is 0 on every order row of this overload, so this block is not
                            ' entered.
                            With cls주문상품
                                Call .initData()
                                .상점명 = 상점명
                                .주문번호 = 주문번호
                                .상품명 = "추가할인금액"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = 1
                                .단가 = 추가할인금
                                If .단가 < 0 Then
                                    .수량 = -1
                                    .단가 = Math.Abs(.단가)
                                End If
                                .금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                If b부가세포함단가 Then .부가세포함여부 = "Y"
                                '----------------------------------------------------------------------------------
                                success = .write레코드(cls기록종류.갱신, True)
                                If success = False Then GoTo import_exit
                            End With
                        End If
                        '----------------------------------------------------------------------------------
                        If b자료반영 And 사용적립금 <> 0 Then
                            With cls주문상품
                                Call .initData()
                                .상점명 = 상점명
                                .주문번호 = 주문번호
                                .상품명 = "적립금사용"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = -1
                                .단가 = 사용적립금
                                .금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                '-------------------------------
                                success = .write레코드(cls기록종류.갱신, True)
                                If success = False Then GoTo import_exit
                            End With
                        End If
                        '----------------------------------------------------------------------------------
                        If b자료반영 And 사용쿠폰 <> 0 Then
                            With cls주문상품
                                Call .initData()
                                .상점명 = 상점명
                                .주문번호 = 주문번호
                                .상품명 = "할인쿠폰"
                                .상품코드 = .상품명
                                .매입단가 = 0
                                .수량 = -1
                                .단가 = 사용쿠폰
                                .금액 = .수량 * .단가
                                .부가세포함여부 = "N"
                                '-------------------------------
                                success = .write레코드(cls기록종류.갱신, True)
                                If success = False Then GoTo import_exit
                            End With
                        End If
                    End If
                End If
                If success = False Then Exit For
            Next

            success = commitTrans()
            If success = False Then GoTo import_exit
            bAlreadyTrans = False
            success = True
        Catch ex As Exception
            If bAlreadyTrans = True Then Call rollbackTrans()
            bAlreadyTrans = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
import_exit:
        Call resetodbcCmd(cmd, dr)
        If bAlreadyTrans = True And success = False Then Call rollbackTrans()
        Return success
    End Function

    ''' <summary>
    ''' Loads the row whose 상점명 and 주문번호 match the current fields. Returns True whether or not a row
    ''' matched. With no match, all fields, ID included, keep their previous values.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim b As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim sqlstring As String
        Dim s As String

        Try

            Call setodbcCmd(cmd, dr)
            sqlstring = "SELECT * FROM " & TBLNAME_디어몰매출주문서
            sqlstring = sqlstring & " WHERE 상점명='" & SqlText(상점명) & "' and 주문번호='" & SqlText(주문번호) & "'"
            cmd.CommandText = sqlstring
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                With Me
                    ' initData clears the data fields before the fill, so bank and card fields
                    ' from an earlier order do not survive; the key is then read back from the
                    ' row.
                    Call .initData()
                    .ID = checknull(dr("ID"), "L")
                    .상점명 = checknull(dr("상점명"), "S")
                    .주문번호 = checknull(dr("주문번호"), "S")
                    ' NULL dates come back as empty strings and are turned into the 0001-01-01
                    ' empty marker before Date.Parse.
                    s = checknull(dr("주문일자"), "S")
                    If s = "" Then s = "0001-01-01"
                    .주문일자 = Date.Parse(s)
                    .주문금액 = checknull(dr("주문금액"), "D")
                    .추가할인금 = checknull(dr("추가할인금"), "D")
                    .배송비 = checknull(dr("배송비"), "D")
                    .사용적립금 = checknull(dr("사용적립금"), "D")
                    .사용쿠폰 = checknull(dr("사용쿠폰"), "D")
                    .결제금액 = checknull(dr("결제금액"), "D")
                    .주문상태 = checknull(dr("주문상태"), "S")
                    .주문자아이디 = checknull(dr("주문자아이디"), "S")
                    .주문자명 = checknull(dr("주문자명"), "S")
                    .주문자이메일 = checknull(dr("주문자이메일"), "S")
                    .주문자전화 = checknull(dr("주문자전화"), "S")
                    .주문자휴대전화 = checknull(dr("주문자휴대전화"), "S")
                    .결제방법 = Trim(checknull(dr("결제방법"), "S"))
                    .입금자명 = checknull(dr("입금자명"), "S")
                    .입금은행 = checknull(dr("입금은행"), "S")
                    s = checknull(dr("입금예정일자"), "S")
                    If s = "" Then s = "0001-01-01"
                    .입금예정일자 = Date.Parse(s)
                    s = checknull(dr("입금일자"), "S")
                    If s = "" Then s = "0001-01-01"
                    .입금일자 = Date.Parse(s)
                    .카드승인번호 = checknull(dr("카드승인번호"), "S")
                    .습득적립금 = checknull(dr("습득적립금"), "D")
                    .수령자명 = checknull(dr("수령자명"), "S")
                    .수령자전화 = checknull(dr("수령자전화"), "S")
                    .수령자휴대전화 = checknull(dr("수령자휴대전화"), "S")
                    .수령자우편번호 = checknull(dr("수령자우편번호"), "S")
                    .수령자주소 = checknull(dr("수령자주소"), "S")
                    .배송방법 = checknull(dr("배송방법"), "S")
                    s = checknull(dr("희망배송일자"), "S")
                    If s = "" Then s = "0001-01-01"
                    .희망배송일자 = Date.Parse(s)
                    s = checknull(dr("배송일자"), "S")
                    If s = "" Then s = "0001-01-01"
                    .배송일자 = Date.Parse(s)
                    .배송회사 = checknull(dr("배송회사"), "S")
                    .송장번호 = checknull(dr("송장번호"), "S")
                    .배송메모 = checknull(dr("배송메모"), "S")
                    .요청사항 = checknull(dr("요청사항"), "S")
                    .메모사항 = checknull(dr("메모사항"), "S")
                    ' The flags are trimmed and upper-cased, so later comparisons with 'Y' match
                    ' whatever case or padding the stored value has.
                    .승인여부 = Trim(checknull(dr("승인여부"), "S")).ToUpper
                    .취소여부 = Trim(checknull(dr("취소여부"), "S")).ToUpper
                    s = checknull(dr("승인일자"), "S")
                    If s = "" Then s = "0001-01-01"
                    .승인일자 = Date.Parse(s)
                    .승인번호 = checknull(dr("승인번호"), "N")
                    s = checknull(dr("전표일자"), "S")
                    If s = "" Then s = "0001-01-01"
                    .전표일자 = Date.Parse(s)
                    .전표번호 = checknull(dr("전표번호"), "N")
                End With

            End If
            dr.Close()
            b = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            b = False
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return b
    End Function

    ''' <summary>
    ''' Copies this order into a clsSale, first making sure a 거래처마스터 record exists for the buyer.
    ''' The customer code is 주문자명 &amp; '_' &amp; 주문자전화, and a new record is written only when the
    ''' existence check succeeds and finds none. Payment goes to bank or card according to the 만상_
    ''' fields, with the rest as cash, and VAT is split out when b부가세포함여부 is True.
    ''' </summary>
    Public Sub assignToSale(ByRef sale As clsSale, Optional ByVal b부가세포함여부 As Boolean = True)
        Dim success As Boolean = False
        Dim cls거래처 As New cls거래처마스터(scrid)
        Dim b거래처중복 As Boolean = False
        Dim d합계, d비율 As Double
        ' Ratio for taking VAT out of a gross amount. Example: a rate of 10 gives (10 + 100) / 100
        ' = 1.1.
        d비율 = (g_작업환경.d부가세율 + 100) / 100
        With cls거래처
            .거래처코드 = 주문자명 & "_" & 주문자전화
            success = .exist레코드(b거래처중복, "")
            If success = True And b거래처중복 = False Then
                .거래처명 = 주문자명
                .전화 = 주문자전화
                .긴급전화 = 수령자휴대전화
                .우편번호 = 수령자우편번호
                .주소 = 수령자주소
                .전자우편 = 주문자이메일
                .사용자아이디 = 주문자아이디
                success = .write거래처마스터레코드(cls거래처, cls기록종류.추가, False)
            End If
        End With
        With sale
            .business_place = ""
            .online_place = 상점명
            ' sale_date is 승인일자 written as eight digits, year then month then day; an unset 승인일자
            ' gives 00010101.
            .sale_date = Format(승인일자.Year, "0000") & Format(승인일자.Month, "00") & Format(승인일자.Day, "00")
            .sale_no = 0
            .거래처명 = cls거래처.거래처명
            .cust_code = cls거래처.거래처코드
            .credit_amt = 0
            .cash_amt = 0
            .bank_open_amt = 0
            .card_amt = 0
            ' The whole 총결제금액 goes to bank when 만상_은행코드 is set and to card when 만상_카드번호 is set;
            ' cash takes the remainder. Example: 50000 with only a bank code gives bank 50000,
            ' card 0 and cash 0. With neither code set, cash is 50000.
            If 만상_은행코드 <> "" Then
                .bank_open_amt = 총결제금액
            End If
            If 만상_카드번호 <> "" Then
                .card_amt = 총결제금액
            End If
            .cash_amt = 총결제금액 - (.bank_open_amt + .card_amt)
            d합계 = .cash_amt + .bank_open_amt + .credit_amt + .card_amt
            .합계금액 = d합계
            .tot_vat = 0
            ' tot_vat is the gross total minus its net part. Example at ratio 1.1: 55000 / 1.1 is
            ' 50000, so tot_vat is 5000.
            If b부가세포함여부 Then .tot_vat = d합계 - round_internal(d합계 / d비율)
            .docu_type = ""
            ' The bank code, account-opening number and card fields are passed to EStr with the
            ' fixed widths 2, 2, 1 and 24.
            .bank_code = EStr(만상_은행코드, 2) '//기본 불러오는 자료
            .open_no = EStr(만상_개설번호, 2) '//기본 불러오는 자료
            .계좌번호 = 만상_계좌번호 '//기본 불러오는 자료
            .card_type = EStr(만상_카드구분, 1)
            .card_code = EStr(만상_카드번호, 24)
            .카드수수료율 = 0
            ' A 전표번호 of 0 means there is no slip, so finance_date stays empty. Otherwise 전표일자 is
            ' formatted the same way as sale_date.
            If 전표번호 <> 0 Then
                .finance_date = Format(전표일자.Year, "0000") & Format(전표일자.Month, "00") & Format(전표일자.Day, "00") '//1/V/0	전표일자
                .slip_no = 전표번호 '//1/V/0	전표출력번호
            Else
                .finance_date = "" '//1/V/0	전표일자
                .slip_no = 0 '//1/V/0	전표출력번호
            End If
            ' The remarks read /상점명/주문자명(휴대전화), followed by (주문자전화) only when the mobile number is
            ' empty, then [주문자아이디][수령자주소]. EStr then applies the 메모사항 width of 255. Example: shop
            ' S, buyer K, no mobile, phone 1, id u and address a give '/S/K()(1)[u][a]'.
            .remarks = "/" & 상점명 & "/" & 주문자명 & "(" & 주문자휴대전화 & ")"
            If 주문자휴대전화 = "" Then
                .remarks = .remarks + "(" & 주문자전화 & ")"
            End If
            .remarks = .remarks + "[" & 주문자아이디 & "]" & "[" & 수령자주소 & "]"
            .remarks = EStr(.remarks, FLD_LEN.메모사항)
            .approve_def = "0"
            .slip_type = ""
            .tax_sheet_def = ""
            ' work_date is today's date in the same eight-digit form.
            .work_date = Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00")
            .update_date = ""
            ' The operator id from g_작업환경 goes through EStr with width 32, and ref_no takes 주문번호
            ' with width 64, the size of the 주문번호 column.
            .emp_no = EStr(g_작업환경.작업자아이디, 32)
            .cancel_def = "0"
            .ref_no = EStr(Me.주문번호, 64)
        End With
    End Sub

End Class
