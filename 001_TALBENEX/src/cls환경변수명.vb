''' <summary>
''' Declares string keys for named settings as Public Const members, so callers reach them through
''' the class name without creating an instance, and the string value is what identifies a setting,
''' not the constant's name. Most values repeat the identifier exactly, but several do not, so read
''' the literal before assuming what key is used. VB inlines Const values into the code that reads
''' them, so changing a literal affects every caller once they are rebuilt. The second class holds
''' the two literal choices for the account-search setting declared in the first.
''' </summary>
Public Class cls환경변수명
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■
    '■ 환경변수명은 함부로 변경하지 마십시요.
    '■ 필요시 참조하는 곳을 같데모두 찾아서 변경하고 패치기능을 구현하십시요.
    '■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■■


    '///////////////////////////////////////////////////////
    '// [참고] 새로운 환경변수명을 추가할 때는 섹션별로 수행
    '///////////////////////////////////////////////////////
    '// XX. 작업순서
    '// 1. cls환경변수명.vb에 환경변수명 추가
    '// 2. 기능개발
    '// 3. cls환경설정_환경변수명.vb를 수정 ("기초자료 > 만상환경설정 > 환경변수목록" 입력 추가)
    '// 4. cls환경설정함수.vb를 수정 (MainForm>void 환경설정_프로그램시작시();
    '//               혹은 MainForm>void 환경설정_로그인후(); 참조)
    '// 5. 테스트

    '// 1. 만상환경설정
    Public Const 로그내용_보관일수 As String = "로그내용_보관일수"
    ''' <summary>
    ''' In this group each literal matches its identifier character for character. Renaming only the
    ''' identifier leaves the key unchanged. Editing only the literal points every caller at a
    ''' different entry and leaves values saved under the old key behind.
    ''' </summary>
    Public Const 백업자동실행여부 As String = "백업자동실행여부"
    Public Const 일마감자동실행여부 As String = "일마감자동실행여부"
    Public Const 원가계산실시간처리여부 As String = "원가계산실시간처리여부"
    Public Const 한글IME As String = "한글IME"
    Public Const 단일계좌사용 As String = "단일계좌사용"
    Public Const 단일카드사용 As String = "단일카드사용"
    ''' <summary>
    ''' Six table groups (상품마스터, 상품분류, 거래처마스터, BUY, SALE, 사업장정보) each get a DB명_ key and a matching
    ''' DB소유자_ key. Only the first three also get a _가져오기 variant of DB명_, and only those three get
    ''' a DB분리_ key.
    ''' </summary>
    Public Const DB명_상품마스터 As String = "DB명_상품마스터"
    Public Const DB명_상품분류 As String = "DB명_상품분류"
    Public Const DB명_거래처마스터 As String = "DB명_거래처마스터"
    Public Const DB명_BUY As String = "DB명_BUY"
    Public Const DB명_SALE As String = "DB명_SALE"
    Public Const DB명_상품마스터_가져오기 As String = "DB명_상품마스터_가져오기"
    Public Const DB명_거래처마스터_가져오기 As String = "DB명_거래처마스터_가져오기"
    Public Const DB명_상품분류_가져오기 As String = "DB명_상품분류_가져오기"
    Public Const DB명_사업장정보 As String = "DB명_사업장정보"
    Public Const DB소유자_상품마스터 As String = "DB소유자_상품마스터"
    Public Const DB소유자_상품분류 As String = "DB소유자_상품분류"
    Public Const DB소유자_거래처마스터 As String = "DB소유자_거래처마스터"
    Public Const DB소유자_BUY As String = "DB소유자_BUY"
    Public Const DB소유자_SALE As String = "DB소유자_SALE"
    Public Const DB소유자_사업장정보 As String = "DB소유자_사업장정보"
    ''' <summary>
    ''' These three have no As clause, so their type comes from the string literal. Code that uses
    ''' them sees an ordinary String constant, like the rest of the class.
    ''' </summary>
    Public Const DB분리_상품마스터 = "DB분리_상품마스터"
    Public Const DB분리_거래처마스터 = "DB분리_거래처마스터"
    Public Const DB분리_상품분류 = "DB분리_상품분류"
    Public Const 매입단가요율 As String = "매입단가요율"
    Public Const 매입단가처리방법 As String = "매입단가처리방법"
    Public Const 재고자산_평가방법 As String = "재고자산_평가방법"

    ''' <summary>
    ''' Purchase-side and sales-side VAT are separate keys, so each side can be read independently.
    ''' The rate in 부가세율 is a separate key from both on/off flags and the two unit-price inclusion
    ''' flags.
    ''' </summary>
    Public Const 부가세계산여부_매입 As String = "부가세계산여부_매입"
    Public Const 부가세계산여부_매출 As String = "부가세계산여부_매출"
    Public Const 부가세율 As String = "부가세율"
    Public Const 부가세포함여부_매입단가 As String = "부가세포함여부_매입단가"
    Public Const 부가세포함여부_매출단가 As String = "부가세포함여부_매출단가"
    Public Const 인감도장_크기_가로 As String = "인감도장_크기_가로"
    Public Const 인감도장_크기_세로 As String = "인감도장_크기_세로"
    ''' <summary>
    ''' The trailing 0 is part of both the identifier and the literal. A lookup must use the exact
    ''' string including that digit.
    ''' </summary>
    Public Const 매출손익계산여부_매입단가0 As String = "매출손익계산여부_매입단가0"
    Public Const 매출손익계산여부_매출단가0 As String = "매출손익계산여부_매출단가0"

    Public Const 매출단가선택화면_사용여부 As String = "매출단가선택화면_사용여부"

    Public Const 견적서_프린터명 As String = "견적서_프린터명"
    ''' <summary>
    ''' The identifier reads 견적서_여백_왼쪽 but the stored key is 견적서_양식지여백_왼쪽. Code passing
    ''' cls환경변수명.견적서_여백_왼쪽 therefore reads and writes the 양식지여백 entry, and the next line follows the
    ''' same pattern.
    ''' </summary>
    Public Const 견적서_여백_왼쪽 As String = "견적서_양식지여백_왼쪽"
    Public Const 견적서_여백_위쪽 As String = "견적서_양식지여백_위쪽"
    Public Const 견적서_글꼴이름 As String = "견적서_글꼴이름"
    Public Const 견적서_글꼴크기 As String = "견적서_글꼴크기"
    Public Const 견적서_수량글꼴크기 As String = "견적서_수량글꼴크기"
    Public Const 견적서_출력일시_표시여부 As String = "견적서_출력일시_표시여부"
    Public Const 견적서_거래처명_님 As String = "견적서_거래처명_님"
    Public Const 견적서_유효기간 As String = "견적서_유효기간"
    Public Const 견적서_결제조건 As String = "견적서_결제조건"
    Public Const 견적서_하단좌측내용 As String = "견적서_하단좌측내용"
    Public Const 견적서_하단중앙내용 As String = "견적서_하단중앙내용"
    Public Const 견적서_하단은행계좌 As String = "견적서_하단은행계좌"
    Public Const 견적서_수량단위표시여부 As String = "견적서_수량단위표시여부"
    Public Const 견적서_수량합계표시여부 As String = "견적서_수량합계표시여부"
    Public Const 견적서_미리보기여부 As String = "견적서_미리보기여부"
    Public Const 견적서_로고_시작위치_왼쪽 As String = "견적서_로고_시작위치_왼쪽"
    Public Const 견적서_로고_시작위치_위쪽 As String = "견적서_로고_시작위치_위쪽"
    Public Const 견적서_로고_크기_가로 As String = "견적서_로고_크기_가로"
    Public Const 견적서_로고_크기_세로 As String = "견적서_로고_크기_세로"
    ''' <summary>
    ''' The three numbered item slots are separate keys. Supporting a fourth slot needs a new
    ''' constant with its own literal rather than a computed name.
    ''' </summary>
    Public Const 견적서_상품항목1 As String = "견적서_상품항목1"
    Public Const 견적서_상품항목2 As String = "견적서_상품항목2"
    Public Const 견적서_상품항목3 As String = "견적서_상품항목3"
    Public Const 견적서_견적일자_표시여부 As String = "견적서_견적일자_표시여부"

    Public Const 거래명세서_글꼴이름 As String = "거래명세서_글꼴이름"
    Public Const 거래명세서_글꼴크기 As String = "거래명세서_글꼴크기"
    Public Const 거래명세서_상단_주석 As String = "거래명세서_상단_주석"
    Public Const 거래명세서_상품제조사포함여부 As String = "거래명세서_상품제조사포함여부"
    Public Const 거래명세서_하단_주석1 As String = "거래명세서_하단_주석1"
    Public Const 거래명세서_하단_주석2 As String = "거래명세서_하단_주석2"
    Public Const 거래명세서_하단_전달사항 As String = "거래명세서_하단_전달사항"
    ''' <summary>
    ''' These 양식지여백 keys for 거래명세서 are distinct from the 거래명세서_여백_ keys further down. They are two
    ''' independent margin pairs, and changing one never moves the other.
    ''' </summary>
    Public Const 거래명세서_양식지여백_왼쪽 As String = "거래명세서_양식지여백_왼쪽"
    Public Const 거래명세서_양식지여백_위쪽 As String = "거래명세서_양식지여백_위쪽"
    Public Const 거래명세서_인감도장출력여부 As String = "거래명세서_인감도장출력여부"
    Public Const 거래명세서_공급받는자용 As String = "거래명세서_공급받는자용"
    Public Const 거래명세서_수량단위표시여부 As String = "거래명세서_수량단위표시여부"
    Public Const 거래명세서_수량합계표시여부 As String = "거래명세서_수량합계표시여부"
    Public Const 거래명세서_카드매출표시여부 As String = "거래명세서_카드매출표시여부"
    ''' <summary>
    ''' The four recipient-row keys differ only in the trailing row number. Code that builds them by
    ''' concatenating a number would have to produce exactly 1행 through 4행 to match these literals.
    ''' </summary>
    Public Const 거래명세서_공급받는자_1행 As String = "거래명세서_공급받는자_1행"
    Public Const 거래명세서_공급받는자_2행 As String = "거래명세서_공급받는자_2행"
    Public Const 거래명세서_공급받는자_3행 As String = "거래명세서_공급받는자_3행"
    Public Const 거래명세서_공급받는자_4행 As String = "거래명세서_공급받는자_4행"
    Public Const 거래명세서_상품항목1 As String = "거래명세서_상품항목1"
    Public Const 거래명세서_상품항목2 As String = "거래명세서_상품항목2"
    Public Const 거래명세서_상품항목3 As String = "거래명세서_상품항목3"
    Public Const 거래명세서_거래처명_님 As String = "거래명세서_거래처명_님"
    ''' <summary>
    ''' Unlike the 견적서 margin constants, these identifiers match their literals. So 거래명세서_여백_왼쪽
    ''' stores under 거래명세서_여백_왼쪽, while 거래명세서_양식지여백_왼쪽 stores under its own separate key.
    ''' </summary>
    Public Const 거래명세서_여백_왼쪽 As String = "거래명세서_여백_왼쪽"
    Public Const 거래명세서_여백_위쪽 As String = "거래명세서_여백_위쪽"
    Public Const 거래명세서_양식지레이블_출력여부 As String = "거래명세서_양식지레이블_출력여부"
    Public Const 거래명세서_환출전표출력여부 As String = "거래명세서_환출전표출력여부"
    Public Const 거래명세서_외상잔액종류 As String = "거래명세서_외상잔액종류"
    Public Const 거래명세서_외상잔액표시여부 As String = "거래명세서_외상잔액표시여부"
    Public Const 거래명세서_수량글꼴크기 As String = "거래명세서_수량글꼴크기"
    Public Const 거래명세서_프린터명 As String = "거래명세서_프린터명"
    ''' <summary>
    ''' The second printer key carries a trailing 2 and is a separate entry. Both printer names can
    ''' hold different values at the same time.
    ''' </summary>
    Public Const 거래명세서_프린터명2 As String = "거래명세서_프린터명2"
    Public Const 거래명세서_조립부품_출력여부 As String = "거래명세서_조립부품_출력여부"
    Public Const 거래명세서_공급자용_출력여부 As String = "거래명세서_공급자용_출력여부"
    Public Const 거래명세서_출력양식종류 As String = "거래명세서_출력양식종류"
    Public Const 거래명세서_미리보기여부 As String = "거래명세서_미리보기여부"
    Public Const 거래명세서_운반비항목_출력여부 As String = "거래명세서_운반비항목_출력여부"
    Public Const 거래명세서_전표번호표시여부 As String = "거래명세서_전표번호표시여부"
    Public Const 거래명세서_출력일시_표시여부 As String = "거래명세서_출력일시_표시여부"
    Public Const 거래명세서_공급자상호_출력여부 As String = "거래명세서_공급자상호_출력여부"
    Public Const 거래명세서_세액분리표시여부 As String = "거래명세서_세액분리표시여부"
    Public Const 거래명세서_결제일자_표시여부 As String = "거래명세서_결제일자_표시여부"
    Public Const 거래명세서_재고수량_표시여부 As String = "거래명세서_재고수량_표시여부"
    Public Const 거래명세서_이메일전송여부 As String = "거래명세서_이메일전송여부"

    Public Const 세금계산서_인감도장출력여부 As String = "세금계산서_인감도장출력여부"
    Public Const 세금계산서_프린터명 As String = "세금계산서_프린터명"
    Public Const 세금계산서_결제내역_표시여부 As String = "세금계산서_결제내역_표시여부"
    Public Const 세금계산서_여백_왼쪽 As String = "세금계산서_여백_왼쪽"
    Public Const 세금계산서_여백_위쪽 As String = "세금계산서_여백_위쪽"
    Public Const 세금계산서_기본품목명 As String = "세금계산서_기본품목명"
    Public Const 세금계산서_품목_글꼴크기 As String = "세금계산서_품목_글꼴크기"
    Public Const 세금계산서_단가_글꼴크기 As String = "세금계산서_단가_글꼴크기"

    Public Const 전자세금계산서_사용여부 As String = "전자세금계산서_사용여부"
    Public Const 전자세금계산서_서비스업체종류 As String = "전자세금계산서_서비스업체종류"
    Public Const 트러스빌_서버IP As String = "트러스빌_서버IP"
    ''' <summary>
    ''' The identifiers end in PORT while the literals end in 포트. Callers using the constants are
    ''' unaffected, but code matching on the raw key text must use the Korean form.
    ''' </summary>
    Public Const 트러스빌_서버_전송_PORT As String = "트러스빌_서버_전송_포트"
    Public Const 트러스빌_서버_수신_PORT As String = "트러스빌_서버_수신_포트"
    ''' <summary>
    ''' The English-looking identifiers UserID and UserPassword map to Korean key literals ending in
    ''' 아이디 and 암호. Those Korean strings are what gets stored.
    ''' </summary>
    Public Const 트러스빌_UserID As String = "트러스빌_아이디"
    Public Const 트러스빌_UserPassword As String = "트러스빌_암호"

    ''' <summary>
    ''' All twelve constants named AS접수증_ store their values under keys that start with 접수증AS_. A
    ''' prefix search on AS접수증 over stored keys would find none of them, while one on 접수증AS_ finds
    ''' all twelve.
    ''' </summary>
    Public Const AS접수증_미리보기여부 As String = "접수증AS_미리보기여부"
    Public Const AS접수증_여백_왼쪽 As String = "접수증AS_여백_왼쪽"
    Public Const AS접수증_여백_위쪽 As String = "접수증AS_여백_위쪽"
    Public Const AS접수증_프린터명 As String = "접수증AS_프린터명"
    Public Const AS접수증_하단_주석1 As String = "접수증AS_하단_주석1"
    Public Const AS접수증_하단_주석2 As String = "접수증AS_하단_주석2"
    Public Const AS접수증_제목_왼쪽 As String = "접수증AS_제목_왼쪽"
    Public Const AS접수증_제목_오른쪽위 As String = "접수증AS_제목_오른쪽위"
    Public Const AS접수증_제목_오른쪽아래 As String = "접수증AS_제목_오른쪽아래"
    Public Const AS접수증_용도_왼쪽 As String = "접수증AS_용도_왼쪽"
    Public Const AS접수증_용도_오른쪽위 As String = "접수증AS_용도_오른쪽위"
    Public Const AS접수증_용도_오른쪽아래 As String = "접수증AS_용도_오른쪽아래"

    Public Const 고객담당자_전자우편 As String = "고객담당자_전자우편"
    Public Const 기초자료입력완료 As String = "기초자료입력완료"
    Public Const 긴급전화 As String = "긴급전화"
    ''' <summary>
    ''' Each of the three sales-channel groups has the same two keys, one for adding 운반비 and one for
    ''' 승인처리방법. A new channel would follow the same pairing.
    ''' </summary>
    Public Const 다나와매출관리_운반비추가여부 As String = "다나와매출관리_운반비추가여부"
    Public Const 다나와매출관리_승인처리방법 As String = "다나와매출관리_승인처리방법"
    Public Const 디어몰매출관리_운반비추가여부 As String = "디어몰매출관리_운반비추가여부"
    Public Const 디어몰매출관리_승인처리방법 As String = "디어몰매출관리_승인처리방법"
    Public Const 종합쇼핑몰매출관리_운반비추가여부 As String = "종합쇼핑몰매출관리_운반비추가여부"
    Public Const 종합쇼핑몰매출관리_승인처리방법 As String = "종합쇼핑몰매출관리_승인처리방법"
    Public Const 인증키 As String = "인증키"
    Public Const 플러그인_G마켓인증키 As String = "플러그인_G마켓인증키"
    Public Const 플러그인_다나와인증키 As String = "플러그인_다나와인증키"
    Public Const 플러그인_에누리인증키 As String = "플러그인_에누리인증키"
    ''' <summary>
    ''' The literal inserts 연동 before 인증키, so the stored key is longer than the identifier suggests.
    ''' The other plugin keys in this group match their identifiers.
    ''' </summary>
    Public Const 플러그인_독립몰인증키 As String = "플러그인_독립몰연동인증키"
    Public Const 플러그인_디어몰인증키 As String = "플러그인_디어몰인증키"
    Public Const 플러그인_AS관리인증키 As String = "플러그인_AS관리인증키"

    ''' <summary>
    ''' Keys in this block are independent flags. 거래처_여신한도0_사용여부 is a separate entry from
    ''' 거래처_여신한도적용여부, so reading one gives no value for the other.
    ''' </summary>
    Public Const 거래처외상잔액_상계후잔액표시여부 As String = "거래처외상잔액_상계후잔액표시여부"
    Public Const 거래처_최근단가사용 As String = "거래처_최근단가사용"
    Public Const 거래처_여신한도적용여부 As String = "거래처_여신한도적용여부"
    Public Const 거래처_여신한도0_사용여부 As String = "거래처_여신한도0_사용여부"
    Public Const 거래처_신규추가시_항목초기화여부 As String = "거래처_신규추가시_항목초기화여부"
    Public Const 직급정보_신규추가시_항목초기화여부 As String = "직급정보_신규추가시_항목초기화여부"
    Public Const 매입일괄처리_단일품목사용여부 As String = "매입일괄처리_단일품목사용여부"
    Public Const 매입단가_변경가능여부 As String = "매입단가_변경가능여부"
    Public Const 장돌뷰어_사용여부 As String = "장돌뷰어_사용여부"

    ''' <summary>
    ''' The eight 발주서_라벨 keys cover a printer, left and top margin, width, height and resolution,
    ''' plus two separate print flags. The second flag ends in _상품부착용 and is its own entry.
    ''' </summary>
    Public Const 발주서_라벨출력여부 As String = "발주서_라벨출력여부"
    Public Const 발주서_라벨프린터명 As String = "발주서_라벨프린터명"
    Public Const 발주서_라벨여백_왼쪽 As String = "발주서_라벨여백_왼쪽"
    Public Const 발주서_라벨여백_위쪽 As String = "발주서_라벨여백_위쪽"
    Public Const 발주서_라벨크기_가로 As String = "발주서_라벨크기_가로"
    Public Const 발주서_라벨크기_세로 As String = "발주서_라벨크기_세로"
    Public Const 발주서_라벨프린터_해상도 As String = "발주서_라벨프린터_해상도"
    Public Const 발주서_라벨출력여부_상품부착용 As String = "발주서_라벨출력여부_상품부착용"

    ''' <summary>
    ''' Three keys cover the 사내게시판 feature: an on/off flag, a search-day count and a first-screen
    ''' flag.
    ''' </summary>
    Public Const 사내게시판_사용여부 As String = "사내게시판_사용여부"
    Public Const 사내게시판_검색일수 As String = "사내게시판_검색일수"
    Public Const 사내게시판_첫화면표시 As String = "사내게시판_첫화면표시"

    '// 1. 사용자환경
    Public Const 창최대화 As String = "창최대화"

    '///////////////////////////////////////////////////////
    '// 섹션끝
    '///////////////////////////////////////////////////////

    '///////////////////////////////////////////////////////
    '// [참고] 새로운 환경변수명을 추가할 때는 섹션별로 수행
    '///////////////////////////////////////////////////////
    '// XX. 작업순서
    '// 1. cls환경변수명.vb에 환경변수명 추가
    '// 2. 기능개발
    '// 3. cls환경설정_환경변수명.vb를 수정  ("기초자료 > 만상환경설정 > 환경변수목록" 입력 추가)
    '// 4. cls환경설정함수.vb를 수정 (MainForm>void 환경설정_로그인후() 참조)
    '// 5. 테스트

    '// 0. 패치 변수명
    Public Const 패치_ID As String = "패치_ID"

    ''' <summary>
    ''' Patch keys are plain strings like the settings above. Their order in this list has no
    ''' effect, because Const members carry no sequence.
    ''' </summary>
    Public Const 패치_상품일자별매입가격 As String = "패치_상품일자별매입가격"
    Public Const 패치_거래처여신한도 As String = "패치_거래처여신한도"
    Public Const 패치_사내게시판 As String = "패치_사내게시판"
    Public Const 패치_전표 As String = "패치_전표"
    Public Const 패치_SALEBUY2 As String = "패치_SALEBUY2"
    Public Const 패치_품목매출가격 As String = "패치_품목매출가격"
    Public Const 패치_SALEBUY As String = "패치_SALEBUY"
    Public Const 패치_상품분류_필드정보 As String = "패치_상품분류_필드정보"
    Public Const 패치_조립품정보 As String = "패치_조립품정보"
    Public Const 패치_조립품구성 As String = "패치_조립품구성"
    Public Const 패치_조립품정보_부품수량 As String = "패치_조립품정보_부품수량"
    Public Const 패치_계정과목_잡손실 As String = "패치_계정과목_잡손실"
    Public Const 패치_은행추가 As String = "패치_은행추가"
    Public Const 패치_필드타입변경_단가금액 As String = "패치_필드타입변경_단가금액"
    Public Const 패치_필드타입변경_수량 As String = "패치_필드타입변경_수량"
    Public Const 패치_고객담당자 As String = "패치_고객담당자"
    Public Const 패치_디어몰테이블2 As String = "패치_디어몰테이블2"
    Public Const 패치_AS관리대장 As String = "패치_AS관리대장"
    Public Const 패치_상품마스터_필드정보_가져오기 As String = "패치_상품마스터_필드정보_가져오기"
    Public Const 패치_전표_운반비부담 As String = "패치_전표_운반비부담"
    Public Const 패치_전표_명세서출력여부 As String = "패치_전표_명세서출력여부"
    Public Const 패치_AS관리대장_매출전표번호 As String = "패치_AS관리대장_매출전표번호"
    Public Const 패치_신용카드_정액수수료 As String = "패치_신용카드_정액수수료"
    Public Const 패치_계산서발행대장_메모 As String = "패치_계산서발행대장_메모"
    Public Const 패치_AS관리대장_방문예정일시 As String = "패치_AS관리대장_방문예정일시"
    Public Const 패치_상품현재고_인덱스추가 As String = "패치_상품현재고_인덱스추가"
    Public Const 패치_상품현재고_재고구분 As String = "패치_상품현재고_재고구분"
    Public Const 패치_위수탁전표2거래처원장 As String = "패치_위수탁전표2거래처원장"
    Public Const 패치_거래처원장_NULL검사 As String = "패치_거래처원장_NULL검사"
    Public Const 패치_거래처원장_월마감 As String = "패치_거래처원장_월마감"
    Public Const 패치_매입매출장_월마감 As String = "패치_매입매출장_월마감"
    Public Const 패치_SALE_SALESMAN As String = "패치_SALE_SALESMAN"
    Public Const 패치_거래처여신한도_계산서발행여부 As String = "패치_거래처여신한도_계산서발행여부"
    Public Const 패치_계산서발행대장_사업자번호 As String = "패치_계산서발행대장_사업자번호"
    Public Const 패치_주문서_주문서2_주문서번호 As String = "패치_주문서_주문서2_주문서번호"
    Public Const 패치_계산서발행대장_자료종류 As String = "패치_계산서발행대장_자료종류"
    Public Const 패치_계정과목_인덱스생성 As String = "패치_계정과목_인덱스생성"
    Public Const 패치_계정과목_업데이트 As String = "패치_계정과목_업데이트"
    Public Const 패치_계정과목_삭제 As String = "패치_계정과목_삭제"
    Public Const 패치_계정과목_재무제표항목 As String = "패치_계정과목_재무제표항목"
    Public Const 패치_대체전표 As String = "패치_대체전표"
    Public Const 패치_상품현재고_창고번호 As String = "패치_상품현재고_창고번호"
    Public Const 패치_창고정보 As String = "패치_창고정보"
    Public Const 패치_매입매출장_창고번호 As String = "패치_매입매출장_창고번호"
    Public Const 패치_상품실사재고_창고번호 As String = "패치_상품실사재고_창고번호"
    Public Const 패치_전표_창고번호 As String = "패치_전표_창고번호"
    Public Const 패치_상품현재고_기본키변경 As String = "패치_상품현재고_기본키변경"
    Public Const 패치_전표종류_기본키추가 As String = "패치_전표종류_기본키추가"
    Public Const 패치_전표종류_추가 As String = "패치_전표종류_추가"
    Public Const 패치_거래처여신한도_운반비부담자 As String = "패치_거래처여신한도_운반비부담자"
    Public Const 패치_상품바코드 As String = "패치_상품바코드"
    Public Const 패치_허브메카테이블 As String = "패치_허브메카테이블"
    Public Const 패치_상품분류매핑 As String = "패치_상품분류매핑"
    Public Const 패치_사업장정보 As String = "패치_사업장정보"
    Public Const 패치_전표_타사업장전표번호 As String = "패치_전표_타사업장전표번호"
    Public Const 패치_전표종류_추가2 As String = "패치_전표종류_추가2"
    Public Const 패치_오픈마켓 As String = "패치_오픈마켓"
    Public Const 패치_계정과목_기타도서인쇄비 As String = "패치_계정과목_기타도서인쇄비"
    Public Const 패치_견적서_수량합계표시여부 As String = "패치_견적서_수량합계표시여부"
    Public Const 패치_계산서발행대장_발행코드 As String = "패치_계산서발행대장_발행코드"
    Public Const 패치_계산서발행대장_공급받는자_담당자 As String = "패치_계산서발행대장_공급받는자_담당자"
    Public Const 패치_계산서발행대장_공급받는자_담당자SMS As String = "패치_계산서발행대장_공급받는자_담당자SMS"
    Public Const 패치_세금계산서원장_문서상태 As String = "패치_세금계산서원장_문서상태"
    Public Const 패치_계산서발행대장_일련번호 As String = "패치_계산서발행대장_일련번호"
    Public Const 패치_계산서발행대장_과세구분 As String = "패치_계산서발행대장_과세구분"
    Public Const 패치_종합쇼핑몰관리_테이블 As String = "패치_종합쇼핑몰관리_테이블"
    Public Const 패치_부서_테이블 As String = "패치_부서_테이블"
    Public Const 패치_종합쇼핑몰매출주문상품_인덱스변경 As String = "패치_종합쇼핑몰매출주문상품_인덱스변경"
    Public Const 패치_종합쇼핑몰매출주문서_외상금액 As String = "패치_종합쇼핑몰매출주문서_외상금액"
    Public Const 패치_상품일자별매입가격_전표번호 As String = "패치_상품일자별매입가격_전표번호"
    Public Const 패치_상품일자별매입가격_재고수량 As String = "패치_상품일자별매입가격_재고수량"
    ''' <summary>
    ''' Unlike its neighbours, this literal has no 패치_ prefix, so the stored key is 가격등급 itself.
    ''' Keep the literal as written, since entries already saved under it are matched by this exact
    ''' text.
    ''' </summary>
    Public Const 패치_가격등급 As String = "가격등급"
    Public Const 패치_상품매입가격_적정재고 As String = "패치_상품매입가격_적정재고"
    Public Const 패치_거래처여신한도_가격등급코드 As String = "패치_거래처여신한도_가격등급코드"
    Public Const 패치_거래처여신한도_결제일자 As String = "패치_거래처여신한도_결제일자"
    Public Const 패치_거래처여신한도_약정결제일 As String = "패치_거래처여신한도_약정결제일"
    Public Const 패치_오픈마켓매출주문서_서비스이용료 As String = "패치_오픈마켓매출주문서_서비스이용료"
    Public Const 패치_전표_미처리여부 As String = "패치_전표_미처리여부"
    Public Const 패치_거래처여신한도_이메일전송여부 As String = "패치_거래처여신한도_이메일전송여부"

    '// 1. 만상환경설정
    Public Const 매출일괄처리_신규거래처_자동등록여부 As String = "매출일괄처리_신규거래처_자동등록여부"
    ''' <summary>
    ''' This block reopens the 만상환경설정 heading inside the same class. Identifiers must be unique
    ''' across the whole class, because a repeat is a compile error, but the compiler does not
    ''' compare literals. A literal reused in two constants would silently make them share one key.
    ''' </summary>
    Public Const 매출일괄처리_신규품목분류_자동등록여부 As String = "매출일괄처리_신규품목분류_자동등록여부"
    Public Const 매출일괄처리_조립품_부품자동추가여부 As String = "매출일괄처리_조립품_부품자동추가여부"
    Public Const 매출일괄처리_신규품목_자동등록여부 As String = "매출일괄처리_신규품목_자동등록여부"
    Public Const 오픈마켓매출관리_사용자_상품번호_사용여부 As String = "오픈마켓매출관리_사용자_상품번호_사용여부"
    Public Const 오픈마켓매출관리_샵킬러_사용여부 As String = "오픈마켓매출관리_샵킬러_사용여부"
    Public Const 오픈마켓일괄입금_입금차액율 As String = "오픈마켓일괄입금_입금차액율"
    Public Const 오픈마켓매출관리_서비스이용료_적용여부 As String = "오픈마켓매출관리_서비스이용료_적용여부"
    ''' <summary>
    ''' The 소수점자릿수 keys split rounding into separate entries for internal calculation, quantity,
    ''' unit price, amount and tax-invoice total. Method and half-up behaviour are two further
    ''' separate keys, so each figure type can be configured on its own.
    ''' </summary>
    Public Const 소수점자릿수_내부계산 As String = "소수점자릿수_내부계산"
    Public Const 소수점자릿수_수량 As String = "소수점자릿수_수량"
    Public Const 소수점자릿수_단가 As String = "소수점자릿수_단가"
    Public Const 소수점자릿수_금액 As String = "소수점자릿수_금액"
    Public Const 소수점자릿수_세금계산서합계금액 As String = "소수점자릿수_세금계산서합계금액"
    Public Const 소수점자릿수_처리방법 As String = "소수점자릿수_처리방법"
    Public Const 소수점자릿수_5포함반올림 As String = "소수점자릿수_5포함반올림"
    Public Const 계정과목_검색방법 As String = "계정과목_검색방법"
    Public Const 거래입력_기본창고_고정여부 As String = "거래입력_기본창고_고정여부"
    Public Const 조립품선택시_부품포함여부 As String = "조립품선택시_부품포함여부"
    Public Const 상품선택화면_현재고표시여부 As String = "상품선택화면_현재고표시여부"
    ''' <summary>
    ''' 자료최대개수 is a separate key from the 현재고표시여부 flag above it. The two selection-screen options
    ''' are stored and read independently.
    ''' </summary>
    Public Const 상품선택화면_자료최대개수 As String = "상품선택화면_자료최대개수"
    Public Const 상품제조사_필수입력여부 As String = "상품제조사_필수입력여부"
    Public Const 일반보고서_프린터명 As String = "일반보고서_프린터명"
    Public Const 세액표시 As String = "세액표시"
    Public Const 운반비표시 As String = "운반비표시"
    Public Const 매출손익표시 As String = "매출손익표시"

    ''' <summary>
    ''' 사용여부 and 대기시간 are distinct keys, so the wait time keeps its own stored value whether or not
    ''' the screen saver flag is on.
    ''' </summary>
    Public Const 화면보호기_사용여부 As String = "화면보호기_사용여부"
    Public Const 화면보호기_대기시간 As String = "화면보호기_대기시간"
    Public Const 지정품목_가격적용여부 As String = "지정품목_가격적용여부"
    Public Const 결산보고서_재고자산_재고장사용여부 As String = "결산보고서_재고자산_재고장사용여부"

    '// 환경설정 - SMS
    Public Const SMS_SERVER As String = "SMS_SERVER"
    ''' <summary>
    ''' The SMS keys use ASCII literals identical to their identifiers, unlike most keys in the
    ''' class. Lookups must match case exactly as written here.
    ''' </summary>
    Public Const SMS_CALLER_ID As String = "SMS_CALLER_ID"
    Public Const SMS_CALLER_PWD As String = "SMS_CALLER_PWD"
    Public Const SMS_CALLER_TEL As String = "SMS_CALLER_TEL"
    Public Const SMS_CALLER_NAME As String = "SMS_CALLER_NAME"

    Public Const 툴팁표시여부 As String = "툴팁표시여부"

    ''' <summary>
    ''' These two keys close the settings section. Their literals match their identifiers.
    ''' </summary>
    Public Const 개업년월일 As String = "개업년월일"
    Public Const 결산월일 As String = "결산월일"
    '///////////////////////////////////////////////////////
    '// 섹션끝
    '///////////////////////////////////////////////////////

End Class

''' <summary>
''' Holds the two literals used as choices for the 계정과목_검색방법 setting key in the class above. A
''' stored value is compared as text, so it has to equal one of these strings exactly to be
''' recognised.
''' </summary>
Public Class cls계정과목_검색방법
    '// 환경설정 - 계정과목검색 방법=> 분개장 계정과목, 관리비 계정과목, 기초자료입력 (선택하기전에 소스 파악이 필요하다)
    Public Const 첫문자부터 As String = "첫문자부터"
    ''' <summary>
    ''' This is the second of the two choices. A stored value that equals neither literal matches
    ''' neither constant.
    ''' </summary>
    Public Const 임의문자 As String = "임의문자"
End Class
