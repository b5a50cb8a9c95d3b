''' <summary>
''' Holds the program-wide working settings in one object: connection details for a primary and a
''' secondary database, the operator and work date, rounding digits, print layouts, one-time patch
''' flags and reserved customer codes. getDBServerInfo reads connection details from the per-folder
''' config store into these fields and into DatabaseManager, and setDBServerInfo writes them back.
''' getDBConfig must run after that: it sets SQL syntax pieces, runs one-time table patches, and
''' reads field-info records. From those records it builds qualified table names on other classes'
''' shared fields, then caches account, bank-account and card lists. The shared rounding and
''' formatting helpers take their digit counts from the global instance g_작업환경, and the combo and
''' array loaders copy from the cached lists.
''' </summary>
Public Class cls작업환경
    Public m_bDisplayElapseTime As Boolean = False   'false=DB실행시간 표시않함, true=표시함
    ''' <summary>
    ''' OLE DB provider names, one per supported database kind, kept as constants so callers build
    ''' connection strings from one place.
    ''' </summary>
    Public Const PROVIDER_MSSQL As String = "SQLOLEDB"
    Public Const PROVIDER_ORACLE As String = "MSDAORA"
    Public Const PROVIDER_MDB As String = "Microsoft.Jet.OLEDB.4.0"
    Public Const PROVIDER_MYSQL As String = ""
    ''' <summary>
    ''' ODBC driver names in the brace form that an ODBC connection string expects after "Driver=".
    ''' </summary>
    Public Const DRIVER_MDB As String = "{Microsoft Access Driver (*.mdb)}"
    Public Const DRIVER_DBF As String = "{Microsoft dBase Driver (*.dbf)}"
    Public Const DRIVER_VFP As String = "{Microsoft Visual FoxPro Driver}"
    Public Const DRIVER_EXCEL As String = "{Microsoft Excel Driver (*.xls)}"
    Public Const DRIVER_MSSQL As String = "{SQL Server}"
    Public Const DRIVER_ORACLE As String = "{Microsoft ODBC for Oracle}"
    Public Const DRIVER_MYSQL As String = "{MySQL ODBC 3.51 Driver}"
    Public Const DRIVER_MYSQL5 As String = "{MySQL ODBC 5.1 Driver}"
    Public Const DRIVER_TIBERO As String = "{Tibero 3 ODBC Driver}"
    ''' <summary>
    ''' Values that DB종류 takes; isDB_MSSQL and the other kind tests, getDBConfigETC and getDBConfig
    ''' compare DB종류 against these strings exactly.
    ''' </summary>
    Public Const DBKIND_MDB As String = "MDB"
    Public Const DBKIND_DBF As String = "DBF"
    Public Const DBKIND_VFP As String = "VFP"
    Public Const DBKIND_MYSQL As String = "MYSQL"
    Public Const DBKIND_MSSQL As String = "MSSQL"
    Public Const DBKIND_ORACLE As String = "ORACLE"
    Public Const DBKIND_TIBERO As String = "TIBERO"
    ''' <summary>
    ''' Holds the same strings as the DBKIND_ constants, so a kind read from config matches either
    ''' set; the methods in this class compare against this set.
    ''' </summary>
    Public Const DB종류_MDB As String = "MDB"
    Public Const DB종류_DBF As String = "DBF"
    Public Const DB종류_VFP As String = "VFP"
    Public Const DB종류_MYSQL As String = "MYSQL"
    Public Const DB종류_MSSQL As String = "MSSQL"
    Public Const DB종류_ORACLE As String = "ORACLE"
    Public Const DB종류_TIBERO As String = "TIBERO"

    Public 사업장코드 As String = ""
    Public 환경설정 As cls환경설정 = New cls환경설정
    Public str계정리스트 As ArrayList = New ArrayList()
    Public str계좌리스트 As ArrayList = New ArrayList()
    Public str카드리스트 As ArrayList = New ArrayList()

    Public 설정ID As String = ""
    Public m_b로컬IP As Boolean = True

    '데이터베이스 서버접속 정보
    Public DB종류 As String
    Public str날짜구분문자 As String
    Public DB서버 As String
    Public DB포트 As String
    ''' <summary>
    ''' Default database name, replaced by getDBServerInfo with the configured value, which may be
    ''' empty.
    ''' </summary>
    Public DB명 As String = "mansangr2"
    Public DB_UID As String = ""
    Public DB_PWD As String = ""

    '사업장정보 데이터베이스 서버접속 정보
    Public DB소유자_사업장정보 As String = "dbo"
    ''' <summary>
    ''' The initializer copies DB명 once, when the object is built; later changes to DB명 do not carry
    ''' over. getDBServerInfo resets this to DB명 when the config entry is blank.
    ''' </summary>
    Public DB명_사업장정보 As String = DB명

    '데이터베이스 서버접속 정보2
    Public DB종류2 As String
    Public DB서버2 As String
    Public DB포트2 As String
    ''' <summary>
    ''' Also a one-time copy of DB명's initial value, overwritten by getDBServerInfo from the "DB명2"
    ''' entry.
    ''' </summary>
    Public DB명2 As String = DB명
    Public DB_UID2 As String = ""
    Public DB_PWD2 As String = ""

    Public DB_TIMEOUT_기본 As Integer = 120
    Public DB_TIMEOUT_집계 As Integer = 600

    ''' <summary>
    ''' When True, getDBConfig qualifies the matching table names with the database name and owner
    ''' read from the field-info records, so those tables can live in another database.
    ''' </summary>
    Public DB분리여부_상품마스터 As Boolean = True
    Public DB분리여부_거래처마스터 As Boolean = True
    Public DB분리여부_상품분류 As Boolean = True
    Public DB명_상품마스터 As String
    Public DB명_상품마스터_가져오기 As String
    Public DB명_상품분류 As String
    Public DB명_상품분류_가져오기 As String
    Public DB명_거래처마스터 As String
    Public DB소유자_상품마스터 As String
    Public DB소유자_상품마스터_가져오기 As String
    Public DB소유자_상품분류 As String
    Public DB소유자_상품분류_가져오기 As String
    Public DB소유자_거래처마스터 As String

    Public 테이블명_상품마스터 As String
    Public 테이블명_상품마스터_가져오기 As String
    Public 테이블명_상품분류 As String
    Public 테이블명_상품분류_가져오기 As String
    Public 테이블명_거래처마스터 As String

    ''' <summary>
    ''' Field-info objects whose records getDBConfig reads to learn the database, owner and table
    ''' name of each master table.
    ''' </summary>
    Public m_cls상품마스터_필드정보 As cls상품마스터_필드정보 = New cls상품마스터_필드정보
    Public m_cls상품마스터_필드정보_가져오기 As cls상품마스터_필드정보_가져오기 = New cls상품마스터_필드정보_가져오기
    Public m_cls거래처마스터_필드정보 As cls거래처마스터_필드정보 = New cls거래처마스터_필드정보
    ''' <summary>
    ''' Built with an empty argument; getDBConfig later calls read레코드("Y") on it before its DB명,
    ''' DB소유자 and 테이블명 are used.
    ''' </summary>
    Public m_cls상품분류_필드정보 As cls상품분류_필드정보 = New cls상품분류_필드정보("")
    Public m_cls상품분류_필드정보_가져오기 As cls상품분류_필드정보_가져오기 = New cls상품분류_필드정보_가져오기("")

    Public DB분리여부_buy As Boolean
    Public DB분리여부_sale As Boolean

    Public DB명_buy As String
    Public DB명_sale As String
    Public DB소유자_buy As String
    Public DB소유자_sale As String

    Public 테이블명_buy As String
    Public 테이블명_buy_item As String
    Public 테이블명_sale As String
    Public 테이블명_sale_item As String

    Public 회사정보 As cls회사정보 = New cls회사정보

    '---------------< for work >---------------------------
    Public 작업자아이디 As String                               '사용자 ID
    Public 작업자명 As String                                   '사용자 이름
    Public 작업자번호 As String                                 '사용자 사번
    Public 작업자보안레벨 As Integer                            '보안등급
    Public 로그인일시 As Date                                   '로그인 일시
    Public 작업화면번호 As String                               '작업화면번호
    Public 작업동작 As String                                   '작업동작
    Public 작업일자 As Date                                     '작업날짜
    Public 개업년월일 As Date                                   '개업년월일
    Public str개업년월일 As String                              '개업년월일
    Public 결산월일 As Date                                     '결산월일
    Public str결산월일 As String                                '결산월일
    ''' <summary>
    ''' Rounding settings; the digit counts are read by the shared round_internal and
    ''' format_internal helpers through g_작업환경.
    ''' </summary>
    Public 소수점자릿수_처리방법 As String = "반올림"           '"반올림","절사","올림"
    Public 소수점자릿수_5포함반올림 As Boolean = True           '소수점자릿수가 5일 경우-포함반올림 or 절사
    Public n소수점자릿수 As Integer = 0                         '0,1,...
    Public n소수점자릿수_수량 As Integer = 0                     '0,1,...
    Public n소수점자릿수_단가 As Integer = 0                     '0,1,...
    ''' <summary>
    ''' Digits used by round_internal(dVal); four by default, more than the money and price defaults
    ''' of zero, so intermediate results keep precision.
    ''' </summary>
    Public n소수점자릿수_내부계산 As Integer = 4                 '0,1,...
    Public n소수점자릿수_세금계산서 As Integer = 0

    Public b부가세계산여부 As Boolean
    Public b부가세계산여부_매입 As Boolean
    Public d부가세율 As Double
    Public b부가세포함매입단가 As Boolean
    Public b부가세포함단가 As Boolean

    ''' <summary>
    ''' Read by 매입단가검사: 1 copies the sale price, 2 divides the sale price by d매입단가요율, any other
    ''' value also copies the sale price.
    ''' </summary>
    Public n매입단가처리방법 As Integer
    Public d매입단가요율 As Double
    Public b매입단가_변경가능여부 As Boolean = True             '매입단가 변경가능여부 
    Public b매입일괄처리_단일품목사용여부 As Boolean = True     '매입일괄처리_단일품목사용여부 
    ''' <summary>
    ''' When False, 매입단가검사 replaces a zero purchase price with one derived from the sale price; when
    ''' True the zero is kept.
    ''' </summary>
    Public b매출손익계산여부_매입단가0 As Boolean = True        '매출손익계산여부(매입단가 0인경우)
    Public b매출손익계산여부_매출단가0 As Boolean = True        '매출손익계산여부(매출단가 0인경우)
    Public b입출금전표_계정과목_보통예금사용여부 As Boolean = True '입출금전표_계정과목_보통예금사용여부
    Public b결산보고서_재고자산_재고장사용여부 As Boolean = False
    Public b품목원가재계산 As Boolean = True
    Public 택배비명칭 As String = "택배비"
    Public 화폐단위 As String = "원"

    Public b거래처_최근단가사용 As Boolean = True                '거래처별 최근단가 사용여부
    Public b거래처_여신한도적용여부 As Boolean = False           '거래처별 여신한도 적용여부
    Public b거래처_여신한도0_사용여부 As Boolean = True          '거래처여신한도 0인 경우 여신무제한 여부
    Public b거래처_신규추가시_항목초기화여부 As Boolean = True   '거래처기본정보 신규추가시 항목초기화여부
    Public b직급정보_신규추가시_항목초기화여부 As Boolean = True '직급정보 신규추가시 항목초기화여부
    Public b가격등급_신규추가시_항목초기화여부 As Boolean = True '가격등급 신규추가시 항목초기화여부
    Public 거래처상태_활성 As String = "Active"                  '거래처상태_활성 노출메세지
    Public 거래처상태_비활성 As String = "Retired"               '거래처상태_비활성 노출메세지
    Public 거래처외상잔액_b상계후잔액표시여부 As Boolean = True '거래처외상잔액 상계후잔액표시여부

    '견적서_출력 관련 변수
    Public 견적서_프린터명 As String = ""
    Public 견적서_여백_왼쪽 As Double = 0
    Public 견적서_여백_위쪽 As Double = 0
    Public 견적서_글꼴이름 As String = "굴림"
    Public 견적서_글꼴크기 As Double = 3
    Public 견적서_수량글꼴크기 As Double = 2.5
    Public 견적서_b출력일시_표시여부 As Boolean = True
    Public 견적서_거래처명_님 As String = "귀중"
    Public 견적서_유효기간 As String = "견적 후 15일 이내"
    Public 견적서_결제조건 As String = "인수/검수 후 현금결제"
    Public 견적서_하단좌측내용 As String = "본 견적서는 발주서로 사용이 가능합니다.   `발주확인란`에 날인하시어 팩스송부해 주시기 바랍니다. 본 견적은 환율 및 재고 상황에 따라 변경 될 수 있습니다."
    Public 견적서_하단중앙내용 As String = "솔루션/웹솔루션 개발, 서버, 네트워크 구축 및 유지보수, 전산소모품, 조달업무."
    Public 견적서_하단은행계좌 As String = "결제계좌: 은행명 계좌번호"

    Public 견적서_b수량단위표시여부 As Boolean = False
    Public 견적서_b수량합계표시여부 As Boolean = False
    Public 견적서_b미리보기여부 As Boolean = True
    Public 견적서_로고_시작위치_왼쪽 As Double = 140
    Public 견적서_로고_시작위치_위쪽 As Double = 8
    Public 견적서_로고_크기_가로 As Double = 50
    Public 견적서_로고_크기_세로 As Double = 12
    Public 견적서_상품항목1 As String = "제조사"
    Public 견적서_상품항목2 As String = "품명"
    Public 견적서_상품항목3 As String = "규격"
    Public 견적서_견적일자_b표시여부 As Boolean = True

    Public 거래명세서_프린터명 As String = "거래명세서"
    Public 거래명세서_프린터명2 As String = "거래명세서2"
    Public 고객담당자_전자우편 As String = "support@company.com"
    Public 거래명세서_상단_주석 As String = "* A/S나 교환을 위하여 이 명세서를 꼭 보관하시기 바랍니다."
    Public 거래명세서_하단_전달사항 As String = ""
    Public 거래명세서_하단_주석1 As String = "* A/S는 구입일로부터 1년, 교환 및 반품은 1주일 이내입니다."
    Public 거래명세서_하단_주석2 As String = "* 교환이나 환불시에는 제품이 구입시의 상태를 유지해야 합니다."
    Public 거래명세서_상품항목1 As String = "상품제조사"
    Public 거래명세서_상품항목2 As String = "상품명"
    Public 거래명세서_상품항목3 As String = "상품규격"
    Public 거래명세서_여백_왼쪽 As Double = 0
    Public 거래명세서_여백_위쪽 As Double = 0
    Public 거래명세서_b외상잔액표시여부 As Boolean = True
    Public 거래명세서_b환출전표출력여부 As Boolean = True
    Public 거래명세서_b인감도장출력여부 As Boolean = True
    Public 거래명세서_b미리보기여부 As Boolean = False
    Public 거래명세서_외상잔액종류 As String = "당건포함" '당건포함,전건마감
    Public 거래명세서_출력양식종류 As String = "양식지" '양식지,스타일#1,...

    Public 거래명세서_양식지여백_왼쪽 As Double = 0
    Public 거래명세서_양식지여백_위쪽 As Double = 0
    Public 거래명세서_공급받는자용 As String = "(영수증 겸용)"
    Public 거래명세서_공급받는자_1행 As String = "상호"
    Public 거래명세서_공급받는자_2행 As String = "대표자"
    Public 거래명세서_공급받는자_3행 As String = "전화"
    Public 거래명세서_공급받는자_4행 As String = "주소"
    Public 거래명세서_거래처명_님 As String = "님"

    Public 거래명세서_b수량단위표시여부 As Boolean = False
    Public 거래명세서_b수량합계표시여부 As Boolean = False
    Public 거래명세서_b카드매출표시여부 As Boolean = False
    Public 거래명세서_b결제일자_표시여부 As Boolean = False
    Public 거래명세서_b재고수량_표시여부 As Boolean = False
    Public 거래명세서_b이메일전송여부 As Boolean = False
    Public 거래명세서_b양식지레이블_출력여부 As Boolean = False
    Public 거래명세서_글꼴이름 As String = "굴림"
    Public 거래명세서_글꼴크기 As Double = 3
    Public 거래명세서_수량글꼴크기 As Double = 2.5
    Public 거래명세서_b조립부품_출력여부 As Boolean = True
    Public 거래명세서_b공급자용_출력여부 As Boolean = True
    Public 거래명세서_b운반비항목_출력여부 As Boolean = True
    Public 거래명세서_b전표번호표시여부 As Boolean = True
    Public 거래명세서_b출력일시_표시여부 As Boolean = True
    Public 거래명세서_b공급자상호_출력여부 As Boolean = True
    Public 거래명세서_b세액분리표시여부 As Boolean = True

    Public 세금계산서_프린터명 As String = "세금계산서"
    Public 세금계산서_여백_왼쪽 As Double = 49
    Public 세금계산서_여백_위쪽 As Double = 4
    Public 세금계산서_기본품목명 As String = "컴퓨터 및 주변기기"
    Public 세금계산서_b인감도장출력여부 As Boolean = True
    Public 세금계산서_결제내역_표시여부 As Boolean = True
    Public 세금계산서_품목_글꼴크기 As Double = 3.5
    Public 세금계산서_단가_글꼴크기 As Double = 3
    Public 세금계산서_bEB사용여부 As Boolean = False

    Public 세금계산서_b국세청연동여부 As Boolean = True
    Public 전자세금계산서_서비스업체종류 As String = "트러스빌"
    Public 트러스빌_서버IP As String = "118.128.126.118"
    Public 트러스빌_서버_전송_PORT As Integer = 5556
    Public 트러스빌_서버_수신_PORT As Integer = 5500
    Public 트러스빌_UserID As String = ""
    Public 트러스빌_UserPassword As String = ""

    'AS접수증관련
    Public AS접수증_프린터명 As String = "AS접수증"
    Public AS접수증_b미리보기여부 As Boolean = True
    Public AS접수증_여백_왼쪽 As Double = 0
    Public AS접수증_여백_위쪽 As Double = 0
    Public AS접수증_하단_주석1 As String = "1. 본 접수증은 의뢰하신 제품을 수령할 때 제출하여 주십시오."
    Public AS접수증_하단_주석2 As String = "2. 본 접수증을 분실하지 않도록 주의하여 주십시오."

    Public AS접수증_제목_왼쪽 As String = "A/S 작업지시서"
    Public AS접수증_제목_오른쪽위 As String = "A/S 접수증"
    Public AS접수증_제목_오른쪽아래 As String = "A/S 신청서"
    Public AS접수증_용도_왼쪽 As String = "(공급자 작업용)"
    Public AS접수증_용도_오른쪽위 As String = "(고객용)"
    Public AS접수증_용도_오른쪽아래 As String = "(공급자 보관용)"

    Public 인감도장_크기_가로 As Double = 18
    Public 인감도장_크기_세로 As Double = 18

    Public 일반보고서_여백_왼쪽 As Double = 0
    Public 일반보고서_여백_위쪽 As Double = 15
    Public 일반보고서_프린터명 As String = "일반"
    Public 일반보고서_자료글꼴_크기 As Double = 3.2
    Public 일반보고서_자료글꼴_이름 As String = "굴림"

    Public 발주서_b라벨출력여부 As Boolean = True
    Public 발주서_라벨여백_왼쪽 As Double = 25
    Public 발주서_라벨여백_위쪽 As Double = 1
    Public 발주서_라벨프린터명 As String = ""
    Public 발주서_라벨크기_가로 As Double = 50
    Public 발주서_라벨크기_세로 As Double = 15
    Public 발주서_라벨프린터_해상도 As Double = 203
    Public 발주서_b라벨출력여부_상품부착용 As Boolean = False

    Public 화면보호기_시작시간 As Date
    Public 화면보호기_대기시간 As Integer = 30
    Public 화면보호기_사용여부 As Boolean = True

    Public b창최대화 As Boolean = False
    Public 인증키 As String = ""
    Public b한글IME As Boolean = True
    Public b처음실행여부 As Boolean = True
    Public b기초자료입력완료 As Boolean
    Public b매출단가선택화면_사용여부 As Boolean = True

    Public b단일계좌사용 As Boolean = True
    Public b단일카드사용 As Boolean = True
    Public b백업자동실행여부 As Boolean = True
    Public 백업자동실행자ID As String
    Public b장돌뷰어_사용여부 As Boolean = True
    Public b사내게시판_사용여부 As Boolean = True
    Public 사내게시판_검색일수 As Integer = 3
    Public b사내게시판_첫화면표시 As Boolean = False
    Public b일마감자동실행여부 As Boolean = True
    Public b이동평균단가 As Boolean = False
    Public b원가계산실시간처리여부 As Boolean = True

    Public 매출일괄처리_신규거래처_자동등록여부 As Boolean = False
    Public 매출일괄처리_신규품목분류_자동등록여부 As Boolean = False
    Public 매출일괄처리_조립품_부품자동추가여부 As Boolean = False
    Public 매출일괄처리_신규품목_자동등록여부 As Boolean = False
    Public 상품제조사_필수입력여부 As Boolean = False

    ''' <summary>
    ''' Read by get계정: "첫문자부터" matches from the first character, and any other value matches
    ''' anywhere in the text.
    ''' </summary>
    Public 계정과목_검색방법 As String = "첫문자부터"

    '-----------------------------------------------------------------
    '    설정
    Public Const 파일명필터_엑셀 As String = "엑셀파일 (*.xls)|*.xls|엑셀통합문서 (*.xlw)|*.xlw"

    Public Const 미인증사용자명 As String = "[미인증사용자]"
    Public Const 미인증사업자번호 As String = "000-00-00000"

    Public 윈도우_배경색상 As Color = System.Drawing.Color.FromArgb(190, 230, 210)
    Public 검색조건_배경색상 As Color = System.Drawing.Color.FromArgb(200, 210, 230)
    Public 스프레드_배경색상 As Color = System.Drawing.Color.FromArgb(220, 230, 200)
    Public 커서_배경색상 As Color = System.Drawing.Color.FromArgb(50, 200, 50)
    Public 커서_전경색상 As Color = System.Drawing.Color.Black
    Public 커서_테두리두께 As Integer = 3
    Public 편집가능열_배경색상 As Color = System.Drawing.Color.Linen

    Public b로그기록여부_전표작업 As Boolean = True
    Public b로그기록여부_전표상세 As Boolean = True
    Public b로그기록여부_일괄처리 As Boolean = True
    Public b로그기록여부_등록 As Boolean = True
    Public b로그기록여부_폐기 As Boolean = True
    Public b로그기록여부_조회 As Boolean = True
    Public b로그기록여부_출력 As Boolean = True
    Public 로그내용_보관일수 As Integer = 30
    '-----------------------------------------------------------------

    '플러그인 인증키
    Public 플러그인_G마켓인증키 As String = ""
    Public 플러그인_다나와인증키 As String = ""
    Public 플러그인_에누리인증키 As String = ""
    Public 플러그인_독립몰인증키 As String = ""
    Public 플러그인_디어몰인증키 As String = ""
    Public 플러그인_AS관리인증키 As String = ""
    Public 플러그인_허브메카인증키 As String = ""
    Public 플러그인_오픈마켓인증키 As String

    '연동몰승인처리방법
    Public Const 연동몰승인처리방법_매출일괄처리사용 As Integer = 1
    Public Const 연동몰승인처리방법_전표에직접등록 As Integer = 2
    Public Const 연동몰승인처리방법명_매출일괄처리사용 As String = "매출일괄처리사용"
    Public Const 연동몰승인처리방법명_전표에직접등록 As String = "전표에직접등록"

    Public 허브메카정산관리_b운반비추가여부 As Boolean = False
    ''' <summary>
    ''' Each channel's default is one of the two approval codes; settings loaded later may replace
    ''' them.
    ''' </summary>
    Public 허브메카정산관리_승인처리방법 As Integer = 연동몰승인처리방법_전표에직접등록
    Public 다나와매출관리_b운반비추가여부 As Boolean = False
    Public 다나와매출관리_승인처리방법 As Integer = 연동몰승인처리방법_매출일괄처리사용
    Public 디어몰매출관리_b운반비추가여부 As Boolean = False
    Public 디어몰매출관리_승인처리방법 As Integer = 연동몰승인처리방법_전표에직접등록
    Public 종합쇼핑몰매출관리_b운반비추가여부 As Boolean = False
    Public 종합쇼핑몰매출관리_승인처리방법 As Integer = 연동몰승인처리방법_전표에직접등록
    Public G마켓매출관리_b운반비추가여부 As Boolean = False
    Public G마켓매출관리_승인처리방법 As Integer = 연동몰승인처리방법_매출일괄처리사용

    Public 오픈마켓매출관리_b운반비추가여부 As Boolean = False
    Public 오픈마켓매출관리_승인처리방법 As Integer = 연동몰승인처리방법_전표에직접등록
    Public 오픈마켓매출관리_샵킬러_사용여부 As Boolean = False
    Public 오픈마켓매출관리_서비스이용료_적용여부 As Boolean = False
    Public 오픈마켓매출관리_사용자_b상품번호_사용여부 As Boolean = True
    '오픈마켓일괄입금
    Public 오픈마켓일괄입금_입금차액율 As Double = 2
    Public 오픈마켓일괄입금_11번가_배송비분리 As Boolean = True

    Public 지정품목_가격적용여부 As Boolean = True

    Public m_b2100사용가능 As Boolean = True
    Public m_b네트워크사용가능 As Boolean = True

    Public 부서정렬기준 As String = "부서코드"
    Public b거래입력_기본창고_고정여부 As Boolean = False

    Public 상품분류정렬기준 As String = "상품분류명"
    Public b상품선택화면_현재고표시여부 As Boolean = True
    Public 상품선택화면_자료최대개수 As Integer = 100
    Public 조립품선택시_b부품포함여부 As Boolean = True

    'SMS
    Public SMS_SERVER As String
    Public SMS_CALLER_ID As String
    Public SMS_CALLER_PWD As String
    Public SMS_CALLER_TEL As String
    Public SMS_CALLER_NAME As String

    '업데이트정보
    Public m_cls업데이트이력 As cls업데이트이력 = New cls업데이트이력
    Public 제품명 As String = "TALBENEX"
    Public 제품버전 As String = "2.0"
    Public 제품번호 As String = ""
    Public 제품업데이트서버 As String = "update.vendor.example"
    Public 제품AS메일 As String = "support@vendor.example"

    Public 패치_ID As String = ""

    Public 패치_상품일자별매입가격 As Boolean = False
    Public 패치_거래처여신한도 As Boolean = False
    Public 패치_사내게시판 As Boolean = False
    Public 패치_전표 As Boolean = False
    Public 패치_SALEBUY2 As Boolean = False
    Public 패치_품목매출가격 As Boolean = False
    Public 패치_SALEBUY As Boolean = False
    Public 패치_상품분류_필드정보 As Boolean = False
    Public 패치_조립품정보 As Boolean = False
    Public 패치_조립품구성 As Boolean = False
    Public 패치_조립품정보_부품수량 As Boolean = False
    Public 패치_계정과목_잡손실 As Boolean = False
    Public 패치_은행추가 As Boolean = False
    Public 패치_필드타입변경_단가금액 As Boolean = False
    Public 패치_필드타입변경_수량 As Boolean = False
    Public 패치_고객담당자 As Boolean = False
    Public 패치_디어몰테이블2 As Boolean = False

    Public 패치_AS관리대장 As Boolean = False
    Public 패치_상품마스터_필드정보_가져오기 As Boolean = False
    Public 패치_전표_운반비부담 As Boolean = False
    Public 패치_전표_명세서출력여부 As Boolean = False
    Public 패치_AS관리대장_매출전표번호 As Boolean = False
    Public 패치_신용카드_정액수수료 As Boolean = False
    Public 패치_계산서발행대장_메모 As Boolean = False
    Public 패치_AS관리대장_방문예정일시 As Boolean = False
    Public 패치_상품현재고_인덱스추가 As Boolean = False
    Public 패치_상품현재고_재고구분 As Boolean = False
    Public 패치_위수탁전표2거래처원장 As Boolean = False
    Public 패치_거래처원장_NULL검사 As Boolean = False
    Public 패치_거래처원장_월마감 As Boolean = False
    Public 패치_매입매출장_월마감 As Boolean = False
    Public 패치_SALE_SALESMAN As Boolean = False
    Public 패치_거래처여신한도_계산서발행여부 As Boolean = False
    Public 패치_계산서발행대장_사업자번호 As Boolean = False
    Public 패치_주문서_주문서2_주문서번호 As Boolean = False
    Public 패치_계산서발행대장_자료종류 As Boolean = False
    Public 패치_계정과목_인덱스생성 As Boolean = False
    Public 패치_계정과목_업데이트 As Boolean = False
    Public 패치_계정과목_삭제 As Boolean = False
    Public 패치_계정과목_재무제표항목 As Boolean = False
    Public 패치_대체전표 As Boolean = False
    Public 패치_상품현재고_창고번호 As Boolean = False
    Public 패치_창고정보 As Boolean = False
    Public 패치_매입매출장_창고번호 As Boolean = False
    Public 패치_상품실사재고_창고번호 As Boolean = False
    Public 패치_전표_창고번호 As Boolean = False
    Public 패치_상품현재고_기본키변경 As Boolean = False
    Public 패치_전표종류_기본키추가 As Boolean = False
    Public 패치_전표종류_추가 As Boolean = False
    Public 패치_거래처여신한도_운반비부담자 As Boolean = False
    Public 패치_상품바코드 As Boolean = False
    Public 패치_허브메카테이블 As Boolean = False
    Public 패치_상품분류매핑 As Boolean = False
    Public 패치_사업장정보 As Boolean = False
    Public 패치_전표_타사업장전표번호 As Boolean = False
    Public 패치_전표종류_추가2 As Boolean = False
    Public 패치_오픈마켓 As Boolean = False
    Public 패치_계정과목_기타도서인쇄비 As Boolean = False

    Public 패치_견적서_수량합계표시여부 As Boolean = False
    Public 패치_계산서발행대장_발행코드 As Boolean = False
    Public 패치_계산서발행대장_공급받는자_담당자 As Boolean = False
    Public 패치_계산서발행대장_공급받는자_담당자SMS As Boolean = False
    Public 패치_세금계산서원장_문서상태 As Boolean = False
    Public 패치_계산서발행대장_일련번호 As Boolean = False
    Public 패치_계산서발행대장_과세구분 As Boolean = False
    Public 패치_종합쇼핑몰관리_테이블 As Boolean = False
    Public 패치_부서_테이블 As Boolean = False
    Public 패치_종합쇼핑몰매출주문상품_인덱스변경 As Boolean = False
    Public 패치_종합쇼핑몰매출주문서_외상금액 As Boolean = False
    Public 패치_상품일자별매입가격_전표번호 As Boolean = False
    Public 패치_상품일자별매입가격_재고수량 As Boolean = False
    Public 패치_가격등급 As Boolean = False
    Public 패치_상품매입가격_적정재고 As Boolean = False
    Public 패치_거래처여신한도_가격등급코드 As Boolean = False
    Public 패치_거래처여신한도_결제일자 As Boolean = False
    Public 패치_거래처여신한도_약정결제일 As Boolean = False
    Public 패치_오픈마켓매출주문서_서비스이용료 As Boolean = False
    Public 패치_전표_미처리여부 As Boolean = False

    Public 패치_거래처여신한도_이메일전송여부 As Boolean = False

    ''' <summary>
    ''' Shared fields are common to every instance of this class, unlike the instance settings
    ''' above.
    ''' </summary>
    Public Shared 프로그램명 As String = "TALBENEX"
    Public Shared 프로그램명_이전 As String = "만상"

    ''' <summary>
    ''' Reserved customer codes are wrapped in "$$" so they cannot collide with codes users type;
    ''' get오픈마켓거래처코드 builds the same pattern for markets it does not list.
    ''' </summary>
    Public Shared 일반거래처코드 As String = "$$일반$$"
    Public Shared 일반거래처명 As String = "$$일반$$"

    Public Shared 재고조정거래처코드 As String = "$$재고조정$$"
    Public Shared 재고조정거래처명 As String = "$$재고조정$$"

    Public Shared 자체거래_거래처코드 As String = "$$자체$$"
    Public Shared 자체거래_거래처명 As String = "$$자체$$"

    Public Shared 자체소모_거래처코드 As String = "$$자소$$"
    Public Shared 자체소모_거래처명 As String = "$$자소$$"

    Public Shared 자사_거래처코드 As String = "$$자사$$"
    Public Shared 자사_거래처명 As String = "$$자사$$"

    Public Shared 택배사_거래처코드 As String = "$$택배사$$"
    Public Shared 택배사_거래처명 As String = "$$택배사$$"

    Public Shared G마켓_거래처코드 As String = "$$G마켓$$"
    Public Shared G마켓_거래처명 As String = "G마켓"
    Public Shared G마켓2_거래처코드 As String = "$$G마켓2$$"
    Public Shared G마켓2_거래처명 As String = "G마켓2"
    Public Shared G마켓3_거래처코드 As String = "$$G마켓3$$"
    Public Shared G마켓3_거래처명 As String = "G마켓3"

    Public Shared 옥션_거래처코드 As String = "$$옥션$$"
    Public Shared 옥션_거래처명 As String = "옥션"
    Public Shared 옥션2_거래처코드 As String = "$$옥션2$$"
    Public Shared 옥션2_거래처명 As String = "옥션2"
    Public Shared 옥션3_거래처코드 As String = "$$옥션3$$"
    Public Shared 옥션3_거래처명 As String = "옥션3"

    Public Shared 십일번가_거래처코드 As String = "$$11번가$$"
    Public Shared 십일번가_거래처명 As String = "11번가"
    Public Shared 십일번가2_거래처코드 As String = "$$11번가2$$"
    Public Shared 십일번가2_거래처명 As String = "11번가2"
    Public Shared 십일번가3_거래처코드 As String = "$$11번가3$$"
    Public Shared 십일번가3_거래처명 As String = "11번가3"

    Public Shared 인터파크_거래처코드 As String = "$$인터파크$$"
    Public Shared 인터파크_거래처명 As String = "인터파크"
    Public Shared 인터파크2_거래처코드 As String = "$$인터파크2$$"
    Public Shared 인터파크2_거래처명 As String = "인터파크2"
    Public Shared 인터파크3_거래처코드 As String = "$$인터파크3$$"
    Public Shared 인터파크3_거래처명 As String = "인터파크3"

    Public Shared 다음_거래처코드 As String = "$$다음$$"
    Public Shared 다음_거래처명 As String = "다음"

    Public Shared 싸이마켓_거래처코드 As String = "$$싸이마켓$$"
    Public Shared 싸이마켓_거래처명 As String = "싸이마켓"
    Public Shared 엠플_거래처코드 As String = "$$엠플$$"
    Public Shared 엠플_거래처명 As String = "엠플"
    Public Shared 인팍오픈_거래처코드 As String = "$$인팍오픈$$"
    Public Shared 인팍오픈_거래처명 As String = "인팍오픈"
    Public Shared 미니샵_거래처코드 As String = "$$미니샵$$"
    Public Shared 미니샵_거래처명 As String = "미니샵"
    Public Shared 샵N_거래처코드 As String = "$$샵N$$"
    Public Shared 샵N_거래처명 As String = "샵N"
    Public Shared 롯데닷컴_거래처코드 As String = "$$롯데닷컴$$"
    Public Shared 롯데닷컴_거래처명 As String = "롯데닷컴"

    Public Shared GS홈쇼핑_거래처코드 As String = "$$GS홈쇼핑$$"
    Public Shared GS홈쇼핑_거래처명 As String = "GS홈쇼핑"
    Public Shared 디앤샵_거래처코드 As String = "$$디앤샵$$"
    Public Shared 디앤샵_거래처명 As String = "디앤샵"
    Public Shared 롯데아이몰_거래처코드 As String = "$$롯데아이몰$$"
    Public Shared 롯데아이몰_거래처명 As String = "롯데아이몰"
    Public Shared CJ홈쇼핑_거래처코드 As String = "$$CJ홈쇼핑$$"
    Public Shared CJ홈쇼핑_거래처명 As String = "CJ홈쇼핑"
    Public Shared AK몰_거래처코드 As String = "$$AK몰$$"
    Public Shared AK몰_거래처명 As String = "AK몰"
    Public Shared 위메이크프라이스_거래처코드 As String = "$$위메이크프라이스$$"
    Public Shared 위메이크프라이스_거래처명 As String = "위메이크프라이스"

    Public Shared 쿠팡_거래처코드 As String = "$$쿠팡$$"
    Public Shared 쿠팡_거래처명 As String = "쿠팡"
    Public Shared 티켓몬스터_거래처코드 As String = "$$티켓몬스터$$"
    Public Shared 티켓몬스터_거래처명 As String = "티켓몬스터"
    Public Shared 스토어팜_거래처코드 As String = "$$스토어팜$$"
    Public Shared 스토어팜_거래처명 As String = "스토어팜"
    Public Shared 그루폰_거래처코드 As String = "$$그루폰$$"
    Public Shared 그루폰_거래처명 As String = "그루폰"

    Public Shared 카페24_거래처코드 As String = "$$카페24$$"
    Public Shared 카페24_거래처명 As String = "카페24"

    Public Shared 다나와PC_거래처코드 As String = "$$다나와PC$$"
    Public Shared 다나와PC_거래처명 As String = "다나와PC"
    Public Shared 다나와조립PC_거래처코드 As String = "$$다나와조립PC$$"
    Public Shared 다나와조립PC_거래처명 As String = "다나와조립PC"
    Public Shared 가상온라인견적_거래처코드 As String = "$$가상온라인견적$$"
    Public Shared 가상온라인견적_거래처명 As String = "가상온라인견적"

    '연동몰
    Public Shared 특가몰카드_거래처코드 As String = "$$특가몰(카드)$$"
    Public Shared 특가몰카드_거래처명 As String = "특가몰(카드)"
    Public Shared 특가몰무통장_거래처코드 As String = "$$특가몰(무통장)$$"
    Public Shared 특가몰무통장_거래처명 As String = "특가몰(무통장)"

    Public Shared 다나와연동몰카드_거래처코드 As String = "$$다나와연동몰(카드)$$"
    Public Shared 다나와연동몰카드_거래처명 As String = "다나와연동몰(카드)"
    Public Shared 다나와연동몰무통장_거래처코드 As String = "$$다나와연동몰(무통장)$$"
    Public Shared 다나와연동몰무통장_거래처명 As String = "다나와연동몰(무통장)"

    Public Shared 다나와연동몰부분보증카드_거래처코드 As String = "$$다나와연동몰(부분보증카드)$$"
    Public Shared 다나와연동몰부분보증카드_거래처명 As String = "다나와연동몰(부분보증카드)"
    Public Shared 다나와연동몰부분보증무통장_거래처코드 As String = "$$다나와연동몰(부분보증무통장)$$"
    Public Shared 다나와연동몰부분보증무통장_거래처명 As String = "다나와연동몰(부분보증무통장)"

    Public Shared 다나와연동몰전체보증카드_거래처코드 As String = "$$다나와연동몰(전체보증카드)$$"
    Public Shared 다나와연동몰전체보증카드_거래처명 As String = "다나와연동몰(전체보증카드)"
    Public Shared 다나와연동몰전체보증무통장_거래처코드 As String = "$$다나와연동몰(전체보증무통장)$$"
    Public Shared 다나와연동몰전체보증무통장_거래처명 As String = "다나와연동몰(전체보증무통장)"

    Public Shared 다나와추천PC카드_거래처코드 As String = "$$다나와추천PC(카드)$$"
    Public Shared 다나와추천PC카드_거래처명 As String = "다나와추천PC(카드)"
    Public Shared 다나와추천PC가상계좌_거래처코드 As String = "$$다나와추천PC(가상계좌)$$"
    Public Shared 다나와추천PC가상계좌_거래처명 As String = "다나와추천PC(가상계좌)"
    Public Shared 네티즌추천PC카드_거래처코드 As String = "$$네티즌추천PC(카드)$$"
    Public Shared 네티즌추천PC카드_거래처명 As String = "네티즌추천PC(카드)"
    Public Shared 네티즌추천PC가상계좌_거래처코드 As String = "$$네티즌추천PC(가상계좌)$$"
    Public Shared 네티즌추천PC가상계좌_거래처명 As String = "네티즌추천PC(가상계좌)"
    Public Shared 다나와표준PC카드_거래처코드 As String = "$$다나와표준PC(카드)$$"
    Public Shared 다나와표준PC카드_거래처명 As String = "다나와표준PC(카드)"
    Public Shared 다나와표준PC가상계좌_거래처코드 As String = "$$다나와표준PC(가상계좌)$$"
    Public Shared 다나와표준PC가상계좌_거래처명 As String = "다나와표준PC(가상계좌)"
    Public Shared 조립브랜드PC카드_거래처코드 As String = "$$조립브랜드PC(카드)$$"
    Public Shared 조립브랜드PC카드_거래처명 As String = "조립브랜드PC(카드)"
    Public Shared 조립브랜드PC가상계좌_거래처코드 As String = "$$조립브랜드PC(가상계좌)$$"
    Public Shared 조립브랜드PC가상계좌_거래처명 As String = "조립브랜드PC(가상계좌)"
    Public Shared 얼티메이트PC카드_거래처코드 As String = "$$얼티메이트PC(카드)$$"
    Public Shared 얼티메이트PC카드_거래처명 As String = "얼티메이트PC(카드)"
    Public Shared 얼티메이트PC가상계좌_거래처코드 As String = "$$얼티메이트PC(가상계좌)$$"
    Public Shared 얼티메이트PC가상계좌_거래처명 As String = "얼티메이트PC(가상계좌)"
    Public Shared PC구매신청카드_거래처코드 As String = "$$PC구매신청(카드)$$"
    Public Shared PC구매신청카드_거래처명 As String = "PC구매신청(카드)"
    Public Shared PC구매신청가상계좌_거래처코드 As String = "$$PC구매신청(가상계좌)$$"
    Public Shared PC구매신청가상계좌_거래처명 As String = "PC구매신청(가상계좌)"
    Public Shared PC구매상담카드_거래처코드 As String = "$$PC구매상담(카드)$$"
    Public Shared PC구매상담카드_거래처명 As String = "PC구매상담(카드)"
    Public Shared PC구매상담가상계좌_거래처코드 As String = "$$PC구매상담(가상계좌)$$"
    Public Shared PC구매상담가상계좌_거래처명 As String = "PC구매상담(가상계좌)"
    Public Shared 방문설치카드_거래처코드 As String = "$$방문설치(카드)$$"
    Public Shared 방문설치카드_거래처명 As String = "방문설치(카드)"
    Public Shared 방문설치가상계좌_거래처코드 As String = "$$방문설치(가상계좌)$$"
    Public Shared 방문설치가상계좌_거래처명 As String = "방문설치(가상계좌)"
    Public Shared 멀쩡한중고PC카드_거래처코드 As String = "$$멀쩡한중고PC(카드)$$"
    Public Shared 멀쩡한중고PC카드_거래처명 As String = "멀쩡한중고PC(카드)"
    Public Shared 멀쩡한중고PC가상계좌_거래처코드 As String = "$$멀쩡한중고PC(가상계좌)$$"
    Public Shared 멀쩡한중고PC가상계좌_거래처명 As String = "멀쩡한중고PC(가상계좌)"
    Public Shared 디어비즈카드_거래처코드 As String = "$$디어비즈(카드)$$"
    Public Shared 디어비즈카드_거래처명 As String = "디어비즈(카드)"
    Public Shared 디어비즈무통장_거래처코드 As String = "$$디어비즈(무통장)$$"
    Public Shared 디어비즈무통장_거래처명 As String = "디어비즈(무통장)"
    '견적서
    Public Shared 기업용PC가상계좌_거래처코드 As String = "$$기업용PC(가상계좌)$$"
    Public Shared 기업용PC가상계좌_거래처명 As String = "기업용PC(가상계좌)"
    Public Shared 가상온라인견적카드_거래처코드 As String = "$$가상온라인견적(카드)$$"
    Public Shared 가상온라인견적카드_거래처명 As String = "가상온라인견적(카드)"
    Public Shared 가상온라인견적가상계좌_거래처코드 As String = "$$가상온라인견적(가상계좌)$$"
    Public Shared 가상온라인견적가상계좌_거래처명 As String = "가상온라인견적(가상계좌)"
    Public Shared 다나와온라인견적서카드_거래처코드 As String = "$$다나와온라인견적서(카드)$$"
    Public Shared 다나와온라인견적서카드_거래처명 As String = "다나와온라인견적서(카드)"
    Public Shared 다나와온라인견적서가상계좌_거래처코드 As String = "$$다나와온라인견적서(가상계좌)$$"
    Public Shared 다나와온라인견적서가상계좌_거래처명 As String = "다나와온라인견적서(가상계좌)"
    '오프라인
    Public Shared 판매점조립PC카드_거래처코드 As String = "$$판매점조립PC(카드)$$"
    Public Shared 판매점조립PC카드_거래처명 As String = "판매점조립PC(카드)"
    Public Shared 판매점조립PC가상계좌_거래처코드 As String = "$$판매점조립PC(가상계좌)$$"
    Public Shared 판매점조립PC가상계좌_거래처명 As String = "판매점조립PC(가상계좌)"
    Public Shared 다나와미니샵카드_거래처코드 As String = "$$다나와미니샵(카드)$$"
    Public Shared 다나와미니샵카드_거래처명 As String = "다나와미니샵(카드)"
    Public Shared 다나와미니샵가상계좌_거래처코드 As String = "$$다나와미니샵(가상계좌)$$"
    Public Shared 다나와미니샵가상계좌_거래처명 As String = "다나와미니샵(가상계좌)"
    Public Shared 다나와딜러몰가상계좌_거래처코드 As String = "$$다나와딜러몰(가상계좌)$$"
    Public Shared 다나와딜러몰가상계좌_거래처명 As String = "다나와딜러몰(가상계좌)"
    '중고PC
    Public Shared 중고PC가상계좌_거래처코드 As String = "$$중고PC(가상계좌)$$"
    Public Shared 중고PC가상계좌_거래처명 As String = "중고PC(가상계좌)"
    Public Shared 중고PC카드_거래처코드 As String = "$$중고PC(카드)$$"
    Public Shared 중고PC카드_거래처명 As String = "중고PC(카드)"
    '중고모니터
    Public Shared 중고모니터가상계좌_거래처코드 As String = "$$중고모니터(가상계좌)$$"
    Public Shared 중고모니터가상계좌_거래처명 As String = "중고모니터(가상계좌)"
    Public Shared 중고모니터카드_거래처코드 As String = "$$중고모니터(카드)$$"
    Public Shared 중고모니터카드_거래처명 As String = "중고모니터(카드)"
    '중고부품
    Public Shared 중고부품가상계좌_거래처코드 As String = "$$중고부품(가상계좌)$$"
    Public Shared 중고부품가상계좌_거래처명 As String = "중고부품(가상계좌)"
    Public Shared 중고부품카드_거래처코드 As String = "$$중고부품(카드)$$"
    Public Shared 중고부품카드_거래처명 As String = "중고부품(카드)"

    Public Shared 허브메카_거래처코드 As String = "$$허브메카$$"
    Public Shared 허브메카_거래처명 As String = "허브메카"

    Public Shared 다나와_거래처코드 As String = "$$다나와$$"
    Public Shared 다나와_거래처명 As String = "다나와"

    Public Shared 에누리_거래처코드 As String = "$$에버몰$$"
    Public Shared 에누리_거래처명 As String = "에버몰"

    Public Shared 디어몰_거래처코드 As String = "$$디어몰$$"
    Public Shared 디어몰_거래처명 As String = "디어몰"

    ''' <summary>
    ''' Fixed folder paths; getDBConfigETC tries to create 출력문서폴더 and ignores failures such as the
    ''' folder already existing.
    ''' </summary>
    Public Shared 백업저장폴더 As String = "c:\만상백업저장폴더"
    Public Shared 출력문서폴더 As String = "c:\만상출력문서"
    Public Shared bDataModified As Boolean = False '주기능과 관련되지않은 데이터 기입된 경우 true로 설정

    Public Shared bMSDE서비스존재 As Boolean = False

    ''' <summary>
    ''' Connection, command and reader used by setCmd and resetCmd; oleConn must be assigned before
    ''' setCmd runs, or CreateCommand throws.
    ''' </summary>
    Private oleConn As OleDb.OleDbConnection
    Private oleCmd As OleDb.OleDbCommand
    Private oleRd As OleDb.OleDbDataReader
    ''' <summary>
    ''' Re-entry guard for checkUpdate: 1 while its update dialog is open, 0 otherwise.
    ''' </summary>
    Private nRunCount As Integer = 0

    ''' <summary>
    ''' Last version announced by checkUpdate, so the same version does not open the dialog twice.
    ''' </summary>
    Private m_str검사버전 As String = ""

    ''' <summary>
    ''' Screen numbers and titles as parallel lists, filled on the first call to get화면제목; the same
    ''' index in both lists describes one screen.
    ''' </summary>
    Private m_array화면번호 As ArrayList
    Private m_array화면제목 As ArrayList
    Private m_bLoaded화면리스트 As Boolean = False

    ''' <summary>
    ''' Replaces any current command with a fresh one from oleConn, closing an open reader first
    ''' through resetCmd.
    ''' </summary>
    Private Sub setCmd()
        resetCmd()
        ' Throws if oleConn is Nothing, so a connection has to be set up before this call.
        oleCmd = oleConn.CreateCommand
    End Sub

    ''' <summary>
    ''' Frees the current command and closes any open reader, leaving oleCmd as Nothing so setCmd
    ''' can start clean.
    ''' </summary>
    Private Sub resetCmd()

        ' Dispose is wrapped because oleCmd is Nothing on the first call, and the resulting
        ' exception is ignored.
        Try
            oleCmd.Dispose()
        Catch ex As Exception

        End Try

        ' Only closes a reader that exists and is still open; Close on an already closed reader is
        ' skipped.
        If (oleRd IsNot Nothing) Then
            If Not oleRd.IsClosed Then
                oleRd.Close()
            End If
        End If
        ' The reader reference itself is kept; only the command is cleared.
        oleCmd = Nothing
    End Sub

    ''' <summary>
    ''' Loads both servers' connection settings from the per-folder config store, moves old
    ''' plain-text credentials to encoded entries, and publishes the primary server's details to
    ''' DatabaseManager. Returns True on success; on failure it raises an exception instead of
    ''' returning False.
    ''' </summary>
    Public Function getDBServerInfo() As Boolean
        getDBServerInfo = True
        Dim str As String

        Try
            ' A missing entry yields the given default of an empty string, so these fields can be
            ' blank after the call.
            DB종류 = cls환경설정.getConfigString폴더별("DB종류", "")
            DB서버 = cls환경설정.getConfigString폴더별("DB서버", "")
            DB포트 = cls환경설정.getConfigString폴더별("DB포트", "")
            DB명 = cls환경설정.getConfigString폴더별("DB명", "")

            ' The secondary server settings are read under the same names with a "2" suffix.
            DB종류2 = cls환경설정.getConfigString폴더별("DB종류2", "")
            DB서버2 = cls환경설정.getConfigString폴더별("DB서버2", "")
            DB포트2 = cls환경설정.getConfigString폴더별("DB포트2", "")
            DB명2 = cls환경설정.getConfigString폴더별("DB명2", "")

            ' The primary user ID is now kept encoded under "DB_UID2"; the plain "DB_UID" entry is
            ' only a fallback for older config.
            str = cls환경설정.getConfigString폴더별WithDecode("DB_UID2")
            ' Migration step: if no encoded value exists, take the plain value, store it encoded,
            ' then blank the plain entry so the next run reads the encoded one.
            If Trim(str) = "" Then
                str = cls환경설정.getConfigString폴더별("DB_UID", "")
                ' Unlike the password branch below, this write happens even when the plain value
                ' is empty, which stores an encoded empty ID.
                cls환경설정.setConfigString폴더별WithEncode("DB_UID2", str)
                cls환경설정.setConfigString폴더별("DB_UID", "", "")
            End If
            DB_UID = str
            ' The secondary server's ID comes from the "DB_UID3" entry, one number above the field
            ' name; setDBServerInfo writes it back to the same entry.
            DB_UID2 = cls환경설정.getConfigString폴더별WithDecode("DB_UID3")

            ' Same migration as the user ID, but the encoded entry is written and the plain one
            ' blanked only when a plain password actually exists.
            str = cls환경설정.getConfigString폴더별WithDecode("DB_PWD2")
            If Trim(str) = "" Then
                str = cls환경설정.getConfigString폴더별("DB_PWD", "")
                If (str <> "") Then
                    cls환경설정.setConfigString폴더별WithEncode("DB_PWD2", str)
                    cls환경설정.setConfigString폴더별("DB_PWD", "", "")
                End If
            End If
            DB_PWD = str
            ' The secondary password is read from "DB_PWD3", matching setDBServerInfo.
            DB_PWD2 = cls환경설정.getConfigString폴더별WithDecode("DB_PWD3")

            ' Owner of the business-info table; blank means "dbo" for the MSSQL kind and stays
            ' blank for other kinds.
            DB소유자_사업장정보 = cls환경설정.getConfigString폴더별("DB소유자_사업장정보", "")
            If Trim(DB소유자_사업장정보) = "" Then
                If DB종류 = DB종류_MSSQL Then
                    DB소유자_사업장정보 = "dbo"
                End If
            End If

            ' A blank entry makes the business-info table live in the primary database.
            DB명_사업장정보 = cls환경설정.getConfigString폴더별("DB명_사업장정보", "")
            If Trim(DB명_사업장정보) = "" Then
                DB명_사업장정보 = DB명
            End If

            ' DatabaseManager receives only the primary server's host, port and credentials; the
            ' secondary settings stay on this object.
            DatabaseManager.g_strDBServer = DB서버
            DatabaseManager.g_strDBPort = DB포트
            DatabaseManager.g_strID = DB_UID
            DatabaseManager.g_strPWD = DB_PWD

        Catch ex As Exception
            getDBServerInfo = False
            ' The original error text is rethrown inside a new exception, so callers must catch
            ' it; the False set above is never seen.
            Throw New Exception(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Writes every connection field back to the per-folder config store under the keys
    ''' getDBServerInfo reads. Credentials are stored encoded and the old plain keys are blanked.
    ''' Errors are shown in a message box and give False.
    ''' </summary>
    Public Function setDBServerInfo() As Boolean
        setDBServerInfo = True

        Try
            cls환경설정.setConfigString폴더별("DB종류", DB종류, "")
            cls환경설정.setConfigString폴더별("DB서버", DB서버, "")
            cls환경설정.setConfigString폴더별("DB포트", DB포트, "")
            cls환경설정.setConfigString폴더별("DB명", DB명, "")

            ' Blanking the plain "DB_UID" after writing the encoded value keeps getDBServerInfo
            ' from repeating the migration.
            cls환경설정.setConfigString폴더별WithEncode("DB_UID2", DB_UID)
            cls환경설정.setConfigString폴더별("DB_UID", "", "")

            cls환경설정.setConfigString폴더별WithEncode("DB_PWD2", DB_PWD)
            cls환경설정.setConfigString폴더별("DB_PWD", "", "")

            ' The secondary server's kind, host, port and name go under the "2" keys, while its ID
            ' and password go under the "3" keys below.
            cls환경설정.setConfigString폴더별("DB종류2", DB종류2, "")
            cls환경설정.setConfigString폴더별("DB서버2", DB서버2, "")
            cls환경설정.setConfigString폴더별("DB포트2", DB포트2, "")
            cls환경설정.setConfigString폴더별("DB명2", DB명2, "")

            cls환경설정.setConfigString폴더별WithEncode("DB_UID3", DB_UID2)
            cls환경설정.setConfigString폴더별WithEncode("DB_PWD3", DB_PWD2)

            cls환경설정.setConfigString폴더별("DB소유자_사업장정보", DB소유자_사업장정보, "")
            cls환경설정.setConfigString폴더별("DB명_사업장정보", DB명_사업장정보, "")

        Catch ex As Exception
            setDBServerInfo = False
            ' Shows the error to the user instead of rethrowing, unlike getDBServerInfo.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function

    ''' <summary>
    ''' The five isDB_ tests compare DB종류 as stored, without trimming or changing case, so a kind
    ''' read as "mssql" or with spaces matches none of them.
    ''' </summary>
    Public Function isDB_MDB() As Boolean
        If DB종류 = "MDB" Then
            Return True
        End If
        Return False
    End Function

    Public Function isDB_MSSQL() As Boolean
        If DB종류 = DB종류_MSSQL Then
            Return True
        End If
        Return False
    End Function

    Public Function isDB_MYSQL() As Boolean
        If DB종류 = DB종류_MYSQL Then
            Return True
        End If
        Return False
    End Function

    Public Function isDB_ORACLE() As Boolean
        If DB종류 = DB종류_ORACLE Then
            Return True
        End If
        Return False
    End Function

    Public Function isDB_TIBERO() As Boolean
        If DB종류 = DB종류_TIBERO Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Sets the work date and derives the fixed reference dates that DatabaseManager.cls기준일자종류 uses
    ''' for period boundaries. Only the year of the date is used.
    ''' </summary>
    Public Sub set작업일자(ByVal dt작업일자 As Date)
        작업일자 = dt작업일자
        ' For a work date in year Y, 전기1월 becomes "(Y-1)-01-01" and 전기12월 "(Y-1)-12-01", with the
        ' year padded to four digits.
        DatabaseManager.cls기준일자종류.전기1월 = Format(작업일자.Year - 1, "0000") & "-01-01"
        DatabaseManager.cls기준일자종류.전기12월 = Format(작업일자.Year - 1, "0000") & "-12-01"

        ' 기초 and 기초재고 are the first day of year Y, and 현재 and 현재고 are its last day, all as
        ' "yyyy-MM-dd" text.
        DatabaseManager.cls기준일자종류.기초 = Format(작업일자.Year, "0000") & "-01-01"
        DatabaseManager.cls기준일자종류.기초재고 = Format(작업일자.Year, "0000") & "-01-01"
        DatabaseManager.cls기준일자종류.현재 = Format(작업일자.Year, "0000") & "-12-31"
        DatabaseManager.cls기준일자종류.현재고 = Format(작업일자.Year, "0000") & "-12-31"
    End Sub

    ''' <summary>
    ''' Copies the logged-in user's globals into g_작업환경, not into the instance it is called on, and
    ''' clears the current screen and action.
    ''' </summary>
    Public Sub set작업자정보()
        ' The g_str직원 globals and g_nSecurityLevel must be filled before this call, since their
        ' values are copied as they are.
        g_작업환경.작업자아이디 = g_str직원아이디
        g_작업환경.작업자명 = g_str직원이름
        g_작업환경.작업자번호 = g_str직원번호
        g_작업환경.작업자보안레벨 = g_nSecurityLevel
        ' Screen and action are cleared so later work starts without a leftover screen context.
        g_작업환경.작업화면번호 = ""
        g_작업환경.작업동작 = ""
    End Sub

    ' yyyymmdd 형식
    Public Function getStr작업일자() As String
        ' Builds an eight-digit date key with zero padding; a work date of the fifth day of the
        ' third month gives "MM" as "03" and "DD" as "05", joined after the four-digit year.
        Return Format(작업일자.Year, "0000") & Format(작업일자.Month, "00") & Format(작업일자.Day, "00")
    End Function

    Public Function getStr오늘() As String
        ' Same eight-digit layout as getStr작업일자, but for the current system date.
        Return Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00")
    End Function

    ''' <summary>
    ''' Shared rounding helpers: each passes the value to cls공통.round with the digit count from
    ''' g_작업환경 that fits the value's kind, so a settings change takes effect at once for all
    ''' callers.
    ''' </summary>
    Public Shared Function round_internal(ByVal dVal As Double) As Double
        round_internal = cls공통.round(dVal, g_작업환경.n소수점자릿수_내부계산, "")
    End Function

    Public Shared Function round_internal_금액(ByVal dVal As Double) As Double
        round_internal_금액 = cls공통.round(dVal, g_작업환경.n소수점자릿수, "")
    End Function

    Public Shared Function round_internal_단가(ByVal dVal As Double) As Double
        round_internal_단가 = cls공통.round(dVal, g_작업환경.n소수점자릿수_단가, "")
    End Function

    Public Shared Function round_internal_수량(ByVal dVal As Double) As Double
        round_internal_수량 = cls공통.round(dVal, g_작업환경.n소수점자릿수_수량, "")
    End Function

    ''' <summary>
    ''' Overload taking an explicit digit count, for callers that do not use one of the stored
    ''' settings.
    ''' </summary>
    Public Shared Function round_internal(ByVal dVal As Double, ByVal n소수점자릿수 As Integer) As Double
        round_internal = cls공통.round(dVal, n소수점자릿수, "")
    End Function
    ''' <summary>
    ''' Rounds to the tax-invoice digits; trunc_internal_계산서 below uses the same digits but calls
    ''' cls공통.trunc instead.
    ''' </summary>
    Public Shared Function round_internal_계산서(ByVal dVal As Double) As Double
        round_internal_계산서 = cls공통.round(dVal, g_작업환경.n소수점자릿수_세금계산서, "")
    End Function

    ''' <summary>
    ''' Truncates with cls공통.trunc to n소수점자릿수_세금계산서 digits instead of rounding.
    ''' </summary>
    Public Shared Function trunc_internal_계산서(ByVal dVal As Double) As Double
        trunc_internal_계산서 = cls공통.trunc(dVal, g_작업환경.n소수점자릿수_세금계산서)
    End Function

    ''' <summary>
    ''' Formats an amount with thousands separators and exactly n소수점자릿수 decimals: the value is first
    ''' passed through cls공통.round with those digits, then formatted with a pattern whose zero count
    ''' equals the digits.
    ''' </summary>
    Public Shared Function format_internal(ByVal dVal As Double) As String
        Dim n소수점자릿수 As Integer = g_작업환경.n소수점자릿수
        Dim str포맷 As String

        ' Digit counts 0 to 6 each map to a fixed pattern; with 2 digits the pattern is
        ' "#,##0.00", so a rounded 1234.5 prints as "1,234.50" under a culture that groups with
        ' commas.
        Select Case n소수점자릿수
            Case 0
                str포맷 = "#,##0"
            Case 1
                str포맷 = "#,##0.0"
            Case 2
                str포맷 = "#,##0.00"
            Case 3
                str포맷 = "#,##0.000"
            Case 4
                str포맷 = "#,##0.0000"
            Case 5
                str포맷 = "#,##0.00000"
            Case 6
                str포맷 = "#,##0.000000"
            ' A negative digit count falls back to the whole-number pattern "#,##0".
            Case Else
                If n소수점자릿수 < 0 Then
                    str포맷 = "#,##0"
                End If
        End Select
        ' The rounding step gets the same digit count as the pattern, so the pattern only pads
        ' zeros and never rounds a second time.
        format_internal = Format(cls공통.round(dVal, n소수점자릿수, ""), str포맷)
    End Function
    '금액
    Public Shared Function format_internal(ByVal dVal As Double, ByVal n소수점자릿수 As Integer) As String
        ' Same digit-to-pattern mapping as format_internal(dVal), but with the digit count
        ' supplied by the caller.
        Dim str포맷 As String

        Select Case n소수점자릿수
            Case 0
                str포맷 = "#,##0"
            Case 1
                str포맷 = "#,##0.0"
            Case 2
                str포맷 = "#,##0.00"
            Case 3
                str포맷 = "#,##0.000"
            Case 4
                str포맷 = "#,##0.0000"
            Case 5
                str포맷 = "#,##0.00000"
            Case 6
                str포맷 = "#,##0.000000"
            Case Else
                If n소수점자릿수 < 0 Then
                    str포맷 = "#,##0"
                End If
        End Select
        format_internal = Format(cls공통.round(dVal, n소수점자릿수, ""), str포맷)
    End Function

    ''' <summary>
    ''' Quantity form of format_internal; its digits come from n소수점자릿수_수량.
    ''' </summary>
    Public Shared Function format_internal_qty(ByVal dVal As Double) As String
        Dim n소수점자릿수 As Integer = g_작업환경.n소수점자릿수_수량
        Dim str포맷 As String

        Select Case n소수점자릿수
            Case 0
                str포맷 = "#,##0"
            Case 1
                str포맷 = "#,##0.0"
            Case 2
                str포맷 = "#,##0.00"
            Case 3
                str포맷 = "#,##0.000"
            Case 4
                str포맷 = "#,##0.0000"
            Case 5
                str포맷 = "#,##0.00000"
            Case 6
                str포맷 = "#,##0.000000"
            Case Else
                If n소수점자릿수 < 0 Then
                    str포맷 = "#,##0"
                End If
        End Select
        format_internal_qty = Format(cls공통.round(dVal, n소수점자릿수, ""), str포맷)
    End Function
    '단가
    Public Shared Function format_internal_price(ByVal dVal As Double) As String
        ' Unit-price form of format_internal; its digits come from n소수점자릿수_단가.
        Dim n소수점자릿수 As Integer = g_작업환경.n소수점자릿수_단가
        Dim str포맷 As String

        Select Case n소수점자릿수
            Case 0
                str포맷 = "#,##0"
            Case 1
                str포맷 = "#,##0.0"
            Case 2
                str포맷 = "#,##0.00"
            Case 3
                str포맷 = "#,##0.000"
            Case 4
                str포맷 = "#,##0.0000"
            Case 5
                str포맷 = "#,##0.00000"
            Case 6
                str포맷 = "#,##0.000000"
            Case Else
                If n소수점자릿수 < 0 Then
                    str포맷 = "#,##0"
                End If
        End Select
        format_internal_price = Format(cls공통.round(dVal, n소수점자릿수, ""), str포맷)
    End Function

    ''' <summary>
    ''' Tax-invoice form of format_internal; its digits come from n소수점자릿수_세금계산서.
    ''' </summary>
    Public Shared Function format_internal_계산서(ByVal dVal As Double) As String
        Dim n소수점자릿수 As Integer = g_작업환경.n소수점자릿수_세금계산서
        Dim str포맷 As String

        Select Case n소수점자릿수
            Case 0
                str포맷 = "#,##0"
            Case 1
                str포맷 = "#,##0.0"
            Case 2
                str포맷 = "#,##0.00"
            Case 3
                str포맷 = "#,##0.000"
            Case 4
                str포맷 = "#,##0.0000"
            Case 5
                str포맷 = "#,##0.00000"
            Case 6
                str포맷 = "#,##0.000000"
            Case Else
                If n소수점자릿수 < 0 Then
                    str포맷 = "#,##0"
                End If
        End Select
        format_internal_계산서 = Format(cls공통.round(dVal, n소수점자릿수, ""), str포맷)
    End Function

    ' mm --> 1/10000inches로 변환
    Public Shared Function mm2punit(ByVal mm As Single) As Single
        ' Dividing by 0.254 turns 25.4 mm into 100, so one output unit is a hundredth of an inch;
        ' the work is done in Double and the result converted back to Single.
        mm2punit = CType((CType(mm, Double) / 0.254), Single)
    End Function
    ' 1/10000inches -->  mm로 변환
    Public Shared Function punit2mm(ByVal unit As Single) As Single
        ' Inverse of mm2punit: 100 units times 0.254 gives 25.4 mm.
        punit2mm = CType((CType(unit, Double) * 0.254), Single)
    End Function

    ''' <summary>
    ''' Returns the purchase price to use for profit calculation. A nonzero price, or a zero price
    ''' while b매출손익계산여부_매입단가0 is True, comes back unchanged. Otherwise the price is derived from the
    ''' sale price according to n매입단가처리방법.
    ''' </summary>
    Public Function 매입단가검사(ByVal d매입단가 As Double, ByVal d매출단가 As Double) As Double
        매입단가검사 = d매입단가

        ' Both conditions use And, so both are always evaluated; this matters only if the
        ' expression ever gains a call with side effects.
        If d매입단가 = 0 And b매출손익계산여부_매입단가0 = False Then

            ' Method 1 simply takes the sale price as the purchase price.
            If n매입단가처리방법 = 1 Then '매출단가 동일적용
                d매입단가 = d매출단가
            ElseIf n매입단가처리방법 = 2 Then '매출단가에서 요율을 적용하여 계산
                Dim d요율 As Double = d매입단가요율
                ' An unset rate of 0 falls back to 1.06, which also keeps the division below from
                ' being by zero.
                If d요율 = 0 Then
                    d요율 = 1.06
                End If
                ' Example: a sale price of 10600 with the default rate 1.06 gives a purchase price
                ' of 10000.
                d매입단가 = d매출단가 / d요율
            Else
                d매입단가 = d매출단가
            End If
        End If

        매입단가검사 = d매입단가

    End Function

    ''' <summary>
    ''' Finds the first entry in g_작업환경.str계정리스트 whose account name or alternate description matches
    ''' the search text and returns that entry as stored. Returns "" when nothing matches or the
    ''' list is empty.
    ''' </summary>
    Public Function get계정(ByVal str검색어 As String) As String

        Dim str계정 As String
        Dim i As Integer, nLen검색어長 As Integer
        Dim str계정과목명 As String, str대체적요 As String
        Try

            ' The search length sets how many leading characters the prefix mode compares.
            nLen검색어長 = Len(str검색어)

            ' Reads the list on g_작업환경, not on the instance it was called on.
            For i = 0 To g_작업환경.str계정리스트.Count - 1
                str계정 = Trim(g_작업환경.str계정리스트(i))

                ' Each entry holds several fields: field 0 is the account name and field 1 the
                ' alternate description.
                str계정과목명 = cls공통.getSplitValue(str계정, 0)
                str대체적요 = cls공통.getSplitValue(str계정, 1)

                '2018/10/28 검색 부분 수정
                Select Case g_작업환경.계정과목_검색방법
                    ' Prefix mode: with search "현금", an entry whose name begins with "현금" matches,
                    ' but one whose name only contains "현금" later on does not.
                    Case "첫문자부터"
                        ' An empty search text has length 0, so Mid returns "" and matches the
                        ' first entry with a nonempty name or description.
                        If (str계정과목명 <> "" AndAlso Mid(str계정과목명, 1, nLen검색어長) = str검색어) OrElse _
                           (str대체적요 <> "" AndAlso Mid(str대체적요, 1, nLen검색어長) = str검색어) Then
                            Exit For
                        End If
                    ' Any other setting matches the text anywhere; an empty search text also
                    ' matches, because InStr returns 1 for an empty search string.
                    Case Else
                        If (str계정과목명 <> "" AndAlso InStr(str계정과목명, str검색어) <> 0) OrElse _
                          (str대체적요 <> "" AndAlso InStr(str대체적요, str검색어) <> 0) Then
                            Exit For
                        End If
                End Select
            Next
            ' When the loop runs to the end without Exit For, VB leaves i equal to Count, which
            ' marks "not found"; an empty list gives i = 0 = Count.
            If (i = g_작업환경.str계정리스트.Count) Then
                get계정 = ""
            Else
                ' Returns the untrimmed stored entry rather than the trimmed copy used for
                ' matching.
                get계정 = g_작업환경.str계정리스트.Item(i)
            End If
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Sets the SQL syntax pieces in DatabaseManager that depend on the database kind, and tries to
    ''' create the output folder. Returns True, or shows the error and returns False.
    ''' </summary>
    Public Function getDBConfigETC() As Boolean

        Try
            ' DATE_QT is copied first, then both it and the field default to a single quote when
            ' the setting is empty.
            DatabaseManager.DATE_QT = str날짜구분문자
            If (str날짜구분문자 = "") Then
                str날짜구분문자 = "'"
                DatabaseManager.DATE_QT = "'"
            End If
            ' The string-literal quote is always a single quote, whatever the database kind.
            DatabaseManager.QT = "'"

            ' Callers build a conditional as strIF & cond & strTHEN & a & strELSE & b & strEND,
            ' which becomes "iif(cond,a,b)" for MDB and "case when cond then a else b end" for
            ' every other kind.
            Select Case DB종류
                Case DB종류_MDB
                    DatabaseManager.strIF = "iif("
                    DatabaseManager.strTHEN = ","
                    DatabaseManager.strELSE = ","
                    DatabaseManager.strEND = ")"
                Case Else
                    DatabaseManager.strIF = "case when "
                    DatabaseManager.strTHEN = " then "
                    DatabaseManager.strELSE = " else "
                    DatabaseManager.strEND = " end"
            End Select

            ' A failure here, such as the folder already existing, is ignored so that it cannot
            ' fail the configuration.
            Try
                ' 출력문서폴더
                MkDir(출력문서폴더)
            Catch ex As Exception

            End Try

            Return True

        Catch ex As Exception
            ' Shows the error and falls through to the final Return False.
            disErrMsg("cls작업환경", "오류가 발생되었습니다.", ex, 0)
        End Try
        Return False

    End Function

    '2017.10.18 수정
    Public Function getDBConfig(ByVal scrid As String) As Boolean
        ' Configures table names and caches after getDBServerInfo: syntax pieces, one-time table
        ' patches, field-info records, qualified names on other classes, then the account,
        ' bank-account and card lists. It reads several values through g_작업환경, so it gives this
        ' instance's result only when called on that global instance.
        getDBConfig = True

        ' Helper for table copies and renames, built with the caller's screen ID for error
        ' reporting.
        Dim dt As cls데이터테이블 = New cls데이터테이블(scrid)

        Try
            ' Records whether the configured server address is local, using DB서버 as loaded by
            ' getDBServerInfo.
            m_b로컬IP = cls환경설정.IsLocalIP(DB서버)

            ' Stops at once if the syntax setup failed, before any table name is built.
            getDBConfig = getDBConfigETC()
            If Not getDBConfig Then Exit Function

            ' Called with the database kind before any qualified names are built below.
            dt.테이블명변경(DB종류)

            ' Only the MSSQL kind with an owner gets the three-part "database.owner.table" form;
            ' otherwise the name is "database.table".
            If g_작업환경.DB소유자_사업장정보 <> "" And g_작업환경.DB종류 = DB종류_MSSQL Then
                cls사업장정보.TBLNAME_사업장정보 = g_작업환경.DB명_사업장정보 & "." & g_작업환경.DB소유자_사업장정보 & "." & cls사업장정보.TBLNAME_사업장정보_default
            Else
                cls사업장정보.TBLNAME_사업장정보 = g_작업환경.DB명_사업장정보 & "." & cls사업장정보.TBLNAME_사업장정보_default
            End If

            ' Each patch block runs only while its flag is False; on success the flag is set and
            ' saved as "1" through write공용변수값 so the block is skipped from then on.
            Try
                ' A failed step leaves the flag False so the patch is tried again on the next run;
                ' exceptions here are swallowed, and getDBConfig may hold False until a later
                ' assignment replaces it.
                If g_작업환경.패치_상품분류_필드정보 = False Then
                    getDBConfig = cls상품분류_필드정보_가져오기.createTable(scrid)
                    If getDBConfig = False Then
                        Exit Try
                    End If
                    getDBConfig = dt.기본상품분류_필드정보_가져오기복사(scrid)
                    If getDBConfig = False Then
                        Exit Try
                    End If

                    ' The flag is set only after both the table creation and the default-data copy
                    ' have succeeded.
                    g_작업환경.패치_상품분류_필드정보 = True
                    cls환경설정.write공용변수값(scrid, "패치_상품분류_필드정보", "1")
                End If
            Catch ex As Exception

            End Try

            ' Same pattern as the previous patch block, for the category field-info table and its
            ' default rows.
            Try
                If g_작업환경.패치_상품분류매핑 = False Then
                    getDBConfig = cls상품분류_필드정보.createTable(scrid)
                    If getDBConfig = False Then
                        Exit Try
                    End If
                    getDBConfig = dt.기본상품분류_필드정보_복사(scrid)
                    If getDBConfig = False Then
                        Exit Try
                    End If

                    g_작업환경.패치_상품분류매핑 = True
                    cls환경설정.write공용변수값(scrid, "패치_상품분류매핑", "1")
                End If
            Catch ex As Exception

            End Try


            ' The category-import field-info record must be readable; without it the method
            ' returns False before any later names are set.
            If m_cls상품분류_필드정보_가져오기.read레코드("Y") = False Then
                Return False
            End If

            ' The database, owner and table name from the record become the qualified import table
            ' name on cls상품분류_필드정보_가져오기.
            DB명_상품분류_가져오기 = m_cls상품분류_필드정보_가져오기.DB명
            DB소유자_상품분류_가져오기 = m_cls상품분류_필드정보_가져오기.DB소유자
            테이블명_상품분류_가져오기 = m_cls상품분류_필드정보_가져오기.테이블명

            ' The owner is used only for the MSSQL kind; otherwise the name is "database.table",
            ' for example "shopdb.category".
            If DB소유자_상품분류_가져오기 <> "" And g_작업환경.DB종류 = DB종류_MSSQL Then
                cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기 = DB명_상품분류_가져오기 & "." & DB소유자_상품분류_가져오기 & "." & 테이블명_상품분류_가져오기
            Else
                cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기 = DB명_상품분류_가져오기 & "." & 테이블명_상품분류_가져오기
            End If


            ' The category record decides the category table name; unlike the import table, its
            ' owner is used for any database kind.
            If m_cls상품분류_필드정보.read레코드("Y") = False Then
                Return False
            End If
            DB명_상품분류 = m_cls상품분류_필드정보.DB명
            DB소유자_상품분류 = m_cls상품분류_필드정보.DB소유자
            테이블명_상품분류 = m_cls상품분류_필드정보.테이블명
            ' When the category table is not separated, cls상품분류.TBLNAME_상품분류 is left as it was.
            If DB분리여부_상품분류 = True Then
                If DB소유자_상품분류 = "" Then
                    cls상품분류.TBLNAME_상품분류 = DB명_상품분류 & "." & 테이블명_상품분류
                Else
                    cls상품분류.TBLNAME_상품분류 = DB명_상품분류 & "." & DB소유자_상품분류 & "." & 테이블명_상품분류
                End If
            End If


            ' The product master record works the same way: separation decides whether
            ' cls상품마스터.TBLNAME_상품마스터 gets a qualified name.
            If m_cls상품마스터_필드정보.get사용레코드() = False Then
                Return False
            End If
            DB명_상품마스터 = m_cls상품마스터_필드정보.DB명
            DB소유자_상품마스터 = m_cls상품마스터_필드정보.DB소유자
            테이블명_상품마스터 = m_cls상품마스터_필드정보.테이블명
            ' With database "X", owner "dbo" and table "goods", the name becomes "X.dbo.goods";
            ' with a blank owner it becomes "X.goods".
            If DB분리여부_상품마스터 = True Then
                If DB소유자_상품마스터 = "" Then
                    cls상품마스터.TBLNAME_상품마스터 = DB명_상품마스터 & "." & 테이블명_상품마스터
                Else
                    cls상품마스터.TBLNAME_상품마스터 = DB명_상품마스터 & "." & DB소유자_상품마스터 & "." & 테이블명_상품마스터
                End If
            End If

            '패치_20180100_상품마스터_필드정보_가져오기
            Try
                ' Creates the product-import field-info table once; it has to exist before
                ' get사용레코드 below reads from it.
                If g_작업환경.패치_상품마스터_필드정보_가져오기 = False Then
                    getDBConfig = dt.createTable상품마스터_필드정보_가져오기()
                    If getDBConfig = False Then
                        Exit Try
                    End If
                    g_작업환경.패치_상품마스터_필드정보_가져오기 = True
                    cls환경설정.write공용변수값(scrid, "패치_상품마스터_필드정보_가져오기", "1")
                End If
            Catch ex As Exception

            End Try

            ' The product-import table name uses its owner only for the MSSQL kind, like the
            ' category-import name.
            If m_cls상품마스터_필드정보_가져오기.get사용레코드() = False Then
                Return False
            End If
            DB명_상품마스터_가져오기 = m_cls상품마스터_필드정보_가져오기.DB명
            DB소유자_상품마스터_가져오기 = m_cls상품마스터_필드정보_가져오기.DB소유자
            테이블명_상품마스터_가져오기 = m_cls상품마스터_필드정보_가져오기.테이블명
            If DB소유자_상품마스터_가져오기 <> "" And g_작업환경.DB종류 = DB종류_MSSQL Then
                cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 = DB명_상품마스터_가져오기 & "." & DB소유자_상품마스터_가져오기 & "." & 테이블명_상품마스터_가져오기
            Else
                cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 = DB명_상품마스터_가져오기 & "." & 테이블명_상품마스터_가져오기
            End If


            ' The customer master record also decides where the serial-number ledger lives,
            ' because that table is placed in the same database and owner.
            If m_cls거래처마스터_필드정보.get사용레코드("") = False Then
                Return False
            End If
            DB명_거래처마스터 = m_cls거래처마스터_필드정보.DB명
            DB소유자_거래처마스터 = m_cls거래처마스터_필드정보.DB소유자
            테이블명_거래처마스터 = m_cls거래처마스터_필드정보.테이블명
            ' Both names are set only when the customer master is separated; otherwise the shared
            ' table names stay unchanged.
            If DB분리여부_거래처마스터 = True Then
                If DB소유자_거래처마스터 = "" Then
                    cls거래처마스터.TBLNAME_거래처마스터 = DB명_거래처마스터 & "." & 테이블명_거래처마스터
                Else
                    cls거래처마스터.TBLNAME_거래처마스터 = DB명_거래처마스터 & "." & DB소유자_거래처마스터 & "." & 테이블명_거래처마스터
                End If
                ' The serial-number ledger takes its default table name, qualified with the
                ' customer master's database and owner.
                If DB소유자_거래처마스터 = "" Then
                    cls일련번호발행대장.TBLNAME_일련번호발행대장 = DB명_거래처마스터 & "." & cls일련번호발행대장.TBLNAME_일련번호발행대장_default
                Else
                    cls일련번호발행대장.TBLNAME_일련번호발행대장 = DB명_거래처마스터 & "." & DB소유자_거래처마스터 & "." & cls일련번호발행대장.TBLNAME_일련번호발행대장_default
                End If
                ' Checked right after its name is set, so the check runs against the qualified
                ' location.
                cls일련번호발행대장.테이블검사()
            End If


            ' Both flags are set to True here, so the qualified branches below are taken for
            ' purchase and sale tables.
            DB분리여부_buy = True
            DB분리여부_sale = True

            ' Buy and buy-item tables share one database and owner; a nonblank owner gives the
            ' three-part form.
            If DB분리여부_buy = True Then
                If DB소유자_buy <> "" Then
                    clsBuy.TBLNAME_buy = DB명_buy & "." & DB소유자_buy & "." & 테이블명_buy
                    clsBuyItem.TBLNAME_buy_item = DB명_buy & "." & DB소유자_buy & "." & 테이블명_buy_item
                Else
                    clsBuy.TBLNAME_buy = DB명_buy & "." & 테이블명_buy
                    clsBuyItem.TBLNAME_buy_item = DB명_buy & "." & 테이블명_buy_item
                End If
            Else
                clsBuy.TBLNAME_buy = 테이블명_buy
                clsBuyItem.TBLNAME_buy_item = 테이블명_buy_item
            End If

            If DB분리여부_sale = True Then
                If DB소유자_sale <> "" Then
                    clsSale.TBLNAME_sale = DB명_sale & "." & DB소유자_sale & "." & 테이블명_sale
                    clsSaleItem.TBLNAME_sale_item = DB명_sale & "." & DB소유자_sale & "." & 테이블명_sale_item
                Else
                    clsSale.TBLNAME_sale = DB명_sale & "." & 테이블명_sale
                    clsSaleItem.TBLNAME_sale_item = DB명_sale & "." & 테이블명_sale_item
                End If
            Else
                clsSale.TBLNAME_sale = 테이블명_sale
                clsSaleItem.TBLNAME_sale_item = 테이블명_sale_item
            End If

            ' The three list loads run last and each stops the method on failure; the method's
            ' final result is that of the last load reached.
            getDBConfig = load계정과목fromServer(scrid)
            If getDBConfig = False Then
                Exit Function
            End If
            getDBConfig = load계좌리스트fromServer(scrid)
            If getDBConfig = False Then
                Exit Function
            End If
            getDBConfig = load카드리스트fromServer(scrid)
            If getDBConfig = False Then
                Exit Function
            End If

        Catch ex As Exception
            ' Any exception in the main body is shown with the caller's screen ID and makes the
            ' result False.
            getDBConfig = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Function

    ''' <summary>
    ''' These three methods refill this instance's cached lists from the server; the combo and array
    ''' loaders below only copy from those lists.
    ''' </summary>
    Public Function load계정과목fromServer(ByVal scrid As String) As Boolean
        load계정과목fromServer = cls계정과목.load계정과목2(str계정리스트)
    End Function
    Public Function load계좌리스트fromServer(ByVal scrid As String) As Boolean
        load계좌리스트fromServer = cls은행계좌.get은행계좌리스트(scrid, str계좌리스트)
    End Function
    Public Function load카드리스트fromServer(ByVal scrid As String) As Boolean
        load카드리스트fromServer = cls신용카드.get신용카드리스트(scrid, str카드리스트)
    End Function
    ''' <summary>
    ''' Fills a combo box with a leading blank item, so combo index i+1 holds list entry i and index
    ''' 0 means no account is chosen.
    ''' </summary>
    Public Function load계정과목(ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        Dim i As Integer
        ' Clearing first keeps items from adding up when the same combo is filled again.
        cb.Items.Clear()
        cb.Items.Add("")
        For i = 0 To str계정리스트.Count - 1
            cb.Items.Add(str계정리스트.Item(i))
        Next
        Return True
    End Function

    ''' <summary>
    ''' Copies the account list into an array of Count+1 elements; the last element is never filled
    ''' and stays Nothing.
    ''' </summary>
    Public Function load계정과목(ByRef strList() As String) As Boolean
        Dim i As Integer
        ' ReDim sets the upper bound, not the length, so for 3 accounts the array has indexes 0 to
        ' 3.
        ReDim strList(str계정리스트.Count)
        For i = 0 To str계정리스트.Count - 1
            strList(i) = str계정리스트.Item(i)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Bank-account form of the combo loader, with the same leading blank item.
    ''' </summary>
    Public Function load계좌리스트(ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        Dim i As Integer
        cb.Items.Clear()
        cb.Items.Add("")
        For i = 0 To str계좌리스트.Count - 1
            cb.Items.Add(str계좌리스트.Item(i))
        Next
        Return True
    End Function

    ''' <summary>
    ''' Bank-account form of the array copy, with the same extra final element.
    ''' </summary>
    Public Function load계좌리스트(ByRef strList() As String) As Boolean
        Dim i As Integer
        ReDim strList(str계좌리스트.Count)
        For i = 0 To str계좌리스트.Count - 1
            strList(i) = str계좌리스트.Item(i)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Card combo loader: with a nonempty str카드구분, only entries whose first field equals it are
    ''' added; with "" every card is added.
    ''' </summary>
    Public Function load카드리스트(ByRef cb As System.Windows.Forms.ComboBox, Optional ByVal str카드구분 As String = "") As Boolean
        Dim i As Integer
        cb.Items.Clear()
        cb.Items.Add("")
        For i = 0 To str카드리스트.Count - 1
            ' Filtered items are added one after another, so combo indexes no longer match list
            ' indexes when a filter is given.
            If str카드구분 <> "" Then
                If cls공통.getSplitValue(str카드리스트.Item(i), 0) = str카드구분 Then
                    cb.Items.Add(str카드리스트.Item(i))
                End If
            Else
                cb.Items.Add(str카드리스트.Item(i))
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Array form of the card loader; the array keeps list positions, so entries left out by the
    ''' filter stay Nothing at their index.
    ''' </summary>
    Public Function load카드리스트(ByRef strList() As String, Optional ByVal str카드구분 As String = "") As Boolean
        Dim i As Integer
        ReDim strList(str카드리스트.Count)
        For i = 0 To str카드리스트.Count - 1
            ' Filtering compares field 0 of each card entry with str카드구분 exactly.
            If str카드구분 <> "" Then
                If cls공통.getSplitValue(str카드리스트.Item(i), 0) = str카드구분 Then
                    strList(i) = str카드리스트.Item(i)
                End If
            Else
                strList(i) = str카드리스트.Item(i)
            End If
        Next
        Return True
    End Function

    '2017.01.11 수정
    Public Sub checkUpdate(ByVal scrid As String, ByVal str프로그램명 As String)
        ' Asks the update history whether a newer version exists for this program; an empty string
        ' means there is nothing to announce.
        Dim str검사버전 As String
        str검사버전 = m_cls업데이트이력.canUpdate(scrid, Date.Now, str프로그램명)

        ' The notice opens only for a nonempty version that differs from the one last remembered.
        If str검사버전 <> "" And m_str검사버전 <> str검사버전 Then
            ' Remembers the history object's 최종버전 rather than the returned string, and the next
            ' call compares against that value.
            m_str검사버전 = m_cls업데이트이력.최종버전

            ' nRunCount blocks re-entry while the modal dialog is open, so a second call made
            ' during that time shows nothing.
            If nRunCount = 0 Then
                nRunCount = 1
                ' The posting date and program name are set and the record is loaded before the
                ' dialog is shown.
                m_cls업데이트이력.게시일자 = Date.Now
                m_cls업데이트이력.프로그램명 = str프로그램명
                m_cls업데이트이력.get레코드()

                ' The dialog is modal and disposed at once; the guard is reset only after it
                ' closes.
                Dim f As UpdateNoticeDialog = New UpdateNoticeDialog
                f.ShowDialog()
                f.Dispose()
                nRunCount = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks whether settings already exist for this installation and loads them into this object
    ''' when they do. Returns False when the check fails or no settings exist on the server.
    ''' bIsFirstRun stays True unless existing settings are found.
    ''' </summary>
    Public Function check환경설정(ByVal scrid As String, ByRef bIsFirstRun As Boolean) As Boolean
        check환경설정 = True

        환경설정.scrid = scrid

        ' Set before the check so that any result other than 0 leaves the caller treating this as
        ' a first run.
        bIsFirstRun = True

        ' isFirstTimeRun gives -1 on error, 1 when no settings exist on the server, and 0 when
        ' they do; any other value leaves the result True.
        Select Case 환경설정.isFirstTimeRun()
            Case -1
                check환경설정 = False
            Case 1
                '서버에 환경설정정보가 존재하지않는 경우
                check환경설정 = False
            Case 0
                bIsFirstRun = False
                ' Only in case 0 are the stored settings read into this instance, and their result
                ' becomes the method's result.
                check환경설정 = 환경설정.get환경설정값(Me, False, True)
        End Select

    End Function

    ''' <summary>
    ''' Returns the title of a screen number, or "" when the number is unknown or the screen list
    ''' cannot be loaded.
    ''' </summary>
    Public Function get화면제목(ByVal str화면번호 As String) As String
        Dim i As Integer, cnt As Integer
        Dim str화면제목 As String

        ' The list is loaded once and cached; after a failed load the flag stays False, so the
        ' next call tries again.
        If m_bLoaded화면리스트 = False Then
            If Not cls화면정보.load리스트("cls작업환경", m_array화면번호, m_array화면제목) Then
                Return ""
            End If

            ' Set only after a successful load, so the arrays are never read while still unfilled.
            m_bLoaded화면리스트 = True
        End If

        str화면제목 = ""
        cnt = m_array화면번호.Count
        ' Linear search through the parallel lists; the first matching number wins, so duplicate
        ' numbers return the earlier title.
        For i = 0 To cnt - 1
            If m_array화면번호(i) = str화면번호 Then
                str화면제목 = m_array화면제목(i)
                Exit For
            End If
        Next

        Return str화면제목
    End Function

    ''' <summary>
    ''' True when the server uses the MSSQL kind and DB서버 names an instance after a backslash; the
    ''' check rests on that form of the server name.
    ''' </summary>
    Public Function 검사_MSDE사용여부() As Boolean
        ' The kind is trimmed and upper-cased here, unlike the isDB_ tests, so " mssql" also
        ' passes.
        If Trim(DB종류).ToUpper <> DB종류_MSSQL Then
            Return False
        End If

        ' For "HOST\INST" the part after the backslash is "INST" and the result is True; for
        ' "HOST" that part is empty and the result is False.
        If (cls공통.getSplitValue(DB서버, "\", 1) = "") Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Maps a market number to its reserved customer code. Known markets get their fixed code, and
    ''' any other number gets "$$" plus the name from cls오픈마켓종류.get종류명 plus "$$".
    ''' </summary>
    Public Function get오픈마켓거래처코드(ByVal str오픈마켓번호 As String) As String
        Dim str거래처코드 As String = ""

        Select Case str오픈마켓번호
            Case cls오픈마켓종류.G마켓
                str거래처코드 = G마켓_거래처코드
            Case cls오픈마켓종류.G마켓2
                str거래처코드 = G마켓2_거래처코드
            Case cls오픈마켓종류.G마켓3
                str거래처코드 = G마켓3_거래처코드
            Case cls오픈마켓종류.옥션
                str거래처코드 = 옥션_거래처코드
            Case cls오픈마켓종류.옥션2
                str거래처코드 = 옥션2_거래처코드
            Case cls오픈마켓종류.옥션3
                str거래처코드 = 옥션3_거래처코드
            Case cls오픈마켓종류.십일번가
                str거래처코드 = 십일번가_거래처코드
            Case cls오픈마켓종류.십일번가2
                str거래처코드 = 십일번가2_거래처코드
            Case cls오픈마켓종류.십일번가3
                str거래처코드 = 십일번가3_거래처코드
            Case cls오픈마켓종류.인터파크
                str거래처코드 = 인터파크_거래처코드
            Case cls오픈마켓종류.인터파크2
                str거래처코드 = 인터파크2_거래처코드
            Case cls오픈마켓종류.인터파크3
                str거래처코드 = 인터파크3_거래처코드
            Case cls오픈마켓종류.샵N
                str거래처코드 = 샵N_거래처코드
            Case cls오픈마켓종류.다음
                str거래처코드 = 다음_거래처코드
            Case cls오픈마켓종류.싸이마켓
                str거래처코드 = 싸이마켓_거래처코드
            Case cls오픈마켓종류.엠플
                str거래처코드 = 엠플_거래처코드
            Case cls오픈마켓종류.인팍오픈
                str거래처코드 = 인팍오픈_거래처코드
            Case cls오픈마켓종류.쿠팡
                str거래처코드 = 쿠팡_거래처코드
            Case cls오픈마켓종류.티켓몬스터
                str거래처코드 = 티켓몬스터_거래처코드
            Case cls오픈마켓종류.스토어팜
                str거래처코드 = 스토어팜_거래처코드
            ' For a market whose name is "ABC" this gives "$$ABC$$", the same wrapping as the
            ' fixed codes above.
            Case Else
                str거래처코드 = "$$" & cls오픈마켓종류.get종류명(str오픈마켓번호) & "$$"
        End Select

        Return str거래처코드
    End Function


    ''' <summary>
    ''' Maps a market number to the customer name shown to users. A few special numbers get literal
    ''' names, listed markets use their fixed names, and any other number uses the name from
    ''' cls오픈마켓종류.get종류명.
    ''' </summary>
    Public Function get오픈마켓거래처명(ByVal str오픈마켓번호 As String) As String
        Dim str거래처명 As String = ""

        Select Case str오픈마켓번호
            ' These four special numbers have names here but no fixed code in get오픈마켓거래처코드, which
            ' builds theirs from get종류명.
            Case cls오픈마켓종류.사용자
                str거래처명 = "사용자"
            Case cls오픈마켓종류.사용자_매입
                str거래처명 = "사용자_매입"
            Case cls오픈마켓종류.플레이오토
                str거래처명 = "플레이오토(통합)"
            Case cls오픈마켓종류.오픈마켓사용자
                str거래처명 = "오픈마켓사용자"
            Case cls오픈마켓종류.G마켓
                str거래처명 = G마켓_거래처명
            Case cls오픈마켓종류.G마켓2
                str거래처명 = G마켓2_거래처명
            Case cls오픈마켓종류.G마켓3
                str거래처명 = G마켓3_거래처명
            Case cls오픈마켓종류.옥션
                str거래처명 = 옥션_거래처명
            Case cls오픈마켓종류.옥션2
                str거래처명 = 옥션2_거래처명
            Case cls오픈마켓종류.옥션3
                str거래처명 = 옥션3_거래처명
            Case cls오픈마켓종류.십일번가
                str거래처명 = 십일번가_거래처명
            Case cls오픈마켓종류.십일번가2
                str거래처명 = 십일번가2_거래처명
            Case cls오픈마켓종류.십일번가3
                str거래처명 = 십일번가3_거래처명
            Case cls오픈마켓종류.인터파크
                str거래처명 = 인터파크_거래처명
            Case cls오픈마켓종류.인터파크2
                str거래처명 = 인터파크2_거래처명
            Case cls오픈마켓종류.인터파크3
                str거래처명 = 인터파크3_거래처명
            Case cls오픈마켓종류.다음
                str거래처명 = 다음_거래처명
            Case cls오픈마켓종류.샵N
                str거래처명 = 샵N_거래처명
            Case cls오픈마켓종류.싸이마켓
                str거래처명 = 싸이마켓_거래처명
            Case cls오픈마켓종류.엠플
                str거래처명 = 엠플_거래처명
            Case cls오픈마켓종류.인팍오픈
                str거래처명 = 인팍오픈_거래처명
            Case cls오픈마켓종류.쿠팡
                str거래처명 = 쿠팡_거래처명
            Case cls오픈마켓종류.티켓몬스터
                str거래처명 = 티켓몬스터_거래처명
            Case cls오픈마켓종류.스토어팜
                str거래처명 = 스토어팜_거래처명
            ' Unlike the code mapping, the fallback name is not wrapped in "$$".
            Case Else
                str거래처명 = cls오픈마켓종류.get종류명(str오픈마켓번호)
        End Select

        Return str거래처명
    End Function

End Class
