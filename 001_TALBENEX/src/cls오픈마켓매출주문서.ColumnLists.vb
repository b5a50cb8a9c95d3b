' Holds integer positions, one per named column, grouped into one nested class per sheet layout,
' together with two enumerations that describe a normalized order record. Each EXCEL_COL_LIST_
' class is an order layout whose Shared fields start at 0, the Integer default, and nothing here
' assigns them. The COL_LIST_정산 classes are settlement layouts whose fields start at -1 and come
' with a Reset method that returns every field to -1. Because every field is Shared, all instances
' and callers in the process see one copy, so a position stored for one sheet stays until it is
' overwritten or reset. COL_LIST fixes the slots 0 to 50 of the normalized record, and FLD_LEN
' gives a length for 32 of those names.
Partial Public Class cls오픈마켓매출주문서
    ''' <summary>
    ''' Order layout with 50 column fields before COUNT; each Shared field holds the position of the
    ''' column with that name. With no initializer every field starts at 0, and nothing in this
    ''' class changes it, so the values are only what gets stored into them. Declaration order
    ''' carries no meaning: a column's place is the number in its field, not where the field sits in
    ''' this list.
    ''' </summary>
    Class EXCEL_COL_LIST_G마켓
        Public Shared 선택 As Integer
        Public Shared 배송상태 As Integer
        Public Shared 배송완료사유 As Integer
        Public Shared 배송확인일 As Integer
        Public Shared 배송예정일 As Integer
        Public Shared 배송일 As Integer
        Public Shared 택배사 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 묶음배송코드 As Integer
        Public Shared 발주서발급일 As Integer
        Public Shared 체결일 As Integer
        Public Shared 장바구니번호 As Integer
        Public Shared 체결번호 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 상품명 As Integer
        Public Shared 판매자상품코드 As Integer
        Public Shared 선택정보 As Integer
        Public Shared 수량 As Integer
        Public Shared 구매자결제금액 As Integer
        Public Shared 체결가 As Integer
        Public Shared 총체결액 As Integer
        Public Shared 총공급액 As Integer
        Public Shared 구매자명 As Integer
        Public Shared 구매자연락처1 As Integer
        Public Shared 구매자연락처2 As Integer
        Public Shared 수취인명 As Integer
        Public Shared 수취인연락처1 As Integer
        Public Shared 수취인연락처2 As Integer
        Public Shared 배송지 As Integer
        Public Shared 세금계산서요청여부 As Integer
        Public Shared 세금계산서발급여부 As Integer
        Public Shared 배송지우편번호 As Integer
        Public Shared 배송지앞주소 As Integer
        Public Shared 배송지뒷주소 As Integer
        Public Shared 배송희망일 As Integer
        Public Shared 구매자메모 As Integer
        Public Shared G마켓메모 As Integer
        Public Shared 배송메모 As Integer
        Public Shared 배송메모위치 As Integer
        Public Shared 브랜드 As Integer
        Public Shared 발송예정일 As Integer
        Public Shared 발송지연사유 As Integer
        Public Shared 발주서확인처리코드 As Integer
        Public Shared 발주서확인처리일 As Integer
        Public Shared 사은품 As Integer
        Public Shared 발주서확인유무 As Integer
        Public Shared 행운경매여부 As Integer
        Public Shared 상품배송비종류 As Integer
        Public Shared 배송비형태 As Integer
        Public Shared multi_address_yn As Integer
        ''' <summary>
        ''' COUNT is declared like the column fields and also starts at 0; nothing in this class
        ''' sets it, so no column count can be read from it until something assigns it.
        ''' </summary>
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Second order layout with 36 column fields, built like the one above: Shared Integers
    ''' defaulting to 0, ending in a COUNT that is likewise unset here. Being Shared, these
    ''' positions exist once for the whole process, so two sheets of this layout read one after
    ''' another share whatever values were stored last.
    ''' </summary>
    Class EXCEL_COL_LIST_옥션
        Public Shared 순번 As Integer
        Public Shared 구분 As Integer
        Public Shared 낙찰구분 As Integer
        Public Shared 발송구분 As Integer
        Public Shared 발송일자 As Integer
        Public Shared 경매번호 As Integer
        Public Shared 낙찰번호 As Integer
        Public Shared 배송번호 As Integer
        Public Shared 물품번호 As Integer
        Public Shared 주문번호 As Integer
        Public Shared 물품명 As Integer
        Public Shared 수량 As Integer
        Public Shared 금액 As Integer
        Public Shared 구매자 As Integer
        Public Shared 수령자 As Integer
        Public Shared 전화번호 As Integer
        Public Shared 핸드폰 As Integer
        Public Shared 배송비 As Integer
        Public Shared 물품수령여부 As Integer
        Public Shared 우편번호 As Integer
        Public Shared 주소 As Integer
        Public Shared 주문선택사항 As Integer
        Public Shared 택배사 As Integer
        Public Shared 운송장_등기번호 As Integer
        Public Shared 배송시요구사항 As Integer
        Public Shared 영수증발행 As Integer
        Public Shared 결제일 As Integer
        Public Shared 입금방법 As Integer
        Public Shared 결제번호 As Integer
        Public Shared 묶음배송 As Integer
        Public Shared 구매자ID As Integer
        Public Shared 정산예정금액 As Integer
        Public Shared 발주확인시각 As Integer
        Public Shared 옵션 As Integer
        Public Shared 판매자관리코드_경매번호별 As Integer
        Public Shared 판매자관리코드_주문선택사항별 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 38 column fields. Several names (상품번호, 수량, 배송비, 주소 and others) also occur
    ''' in the classes above, but identical names in different nested classes are separate fields,
    ''' so storing a position in this class's 수량 leaves every other class's 수량 untouched.
    ''' </summary>
    Class EXCEL_COL_LIST_ESM옥션지마켓
        Public Shared 아이디 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 주문번호 As Integer
        Public Shared 주문일자결제확인전 As Integer
        Public Shared 판매금액 As Integer
        Public Shared 판매단가 As Integer
        Public Shared 구매자명 As Integer
        Public Shared 구매자ID As Integer
        Public Shared 상품명 As Integer
        Public Shared 수량 As Integer
        Public Shared 주문옵션 As Integer
        Public Shared 추가구성 As Integer
        Public Shared 수령인명 As Integer
        Public Shared 수령인휴대폰 As Integer
        Public Shared 수령인전화번호 As Integer
        Public Shared 우편번호 As Integer
        Public Shared 주소 As Integer
        Public Shared 배송시요구사항 As Integer
        Public Shared 배송번호 As Integer
        Public Shared 배송비 As Integer
        Public Shared 배송비금액 As Integer
        Public Shared 구매자휴대폰 As Integer
        Public Shared 구매자전화번호 As Integer
        Public Shared 장바구니번호결제번호 As Integer
        Public Shared 서비스이용료 As Integer
        Public Shared 후불광고비 As Integer
        Public Shared 정산예정금액 As Integer
        Public Shared 판매자쿠폰할인 As Integer
        Public Shared 판매자포인트적립 As Integer
        Public Shared 일시불할인 As Integer
        Public Shared 옥션복수구매할인 As Integer
        Public Shared 옥션우수회원할인 As Integer
        Public Shared 배송점포 As Integer
        Public Shared 판매자북캐시적립 As Integer
        Public Shared 결제완료일 As Integer
        Public Shared 발송일자 As Integer
        Public Shared 판매자관리코드 As Integer
        Public Shared 구매쿠폰적용금액 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 39 column fields before COUNT, all Shared Integers starting at 0. Access
    ''' qualified by this class's name always reaches this class's own copy, whatever value the same
    ''' name holds in the other layouts.
    ''' </summary>
    Class EXCEL_COL_LIST_11번가
        Public Shared 번호 As Integer
        Public Shared 주문일시 As Integer
        Public Shared 결제일시 As Integer
        Public Shared 발송처리일 As Integer
        Public Shared 배송번호 As Integer
        Public Shared 주문번호 As Integer
        Public Shared 상품명 As Integer
        Public Shared 옵션 As Integer
        Public Shared 옵션추가구성 As Integer
        Public Shared 수량 As Integer
        Public Shared 추가구성상품 As Integer
        Public Shared 추가구성상품금액 As Integer
        Public Shared 구매자 As Integer
        Public Shared 구매자ID As Integer
        Public Shared 수취인 As Integer
        Public Shared 배송방법 As Integer
        Public Shared 택배사코드 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 배송비구분 As Integer
        Public Shared 배송비 As Integer
        Public Shared 고객결제배송비 As Integer
        Public Shared 휴대폰 As Integer
        Public Shared 전화번호 As Integer
        Public Shared 우편번호 As Integer
        Public Shared 주소 As Integer
        Public Shared 배송메시지 As Integer
        Public Shared 판매방식 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 판매자상품코드 As Integer
        Public Shared 판매단가 As Integer
        Public Shared 옵션가 As Integer
        Public Shared 주문금액 As Integer
        Public Shared 총주문금액 As Integer
        Public Shared 판매자할인 As Integer
        Public Shared 서비스이용료 As Integer
        Public Shared 후불광고비 As Integer
        Public Shared 정산예정금액 As Integer
        Public Shared 주문상세번호 As Integer
        Public Shared 결재액 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Largest of the order layouts, with 52 column fields before COUNT; like the others, every
    ''' field is a Shared Integer that stays 0 until assigned.
    ''' </summary>
    Class EXCEL_COL_LIST_인터파크
        Public Shared 주문번호 As Integer
        Public Shared 주문순번 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 옵션코드 As Integer
        Public Shared 상품명 As Integer
        Public Shared 상품옵션 As Integer
        Public Shared 수량 As Integer
        Public Shared 반품량 As Integer
        Public Shared 택배사 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 추가구성상품 As Integer
        Public Shared 특판여부 As Integer
        Public Shared 실제주문금액 As Integer
        Public Shared 판매단가 As Integer
        Public Shared 특판단가 As Integer
        Public Shared 판매원가 As Integer
        Public Shared 결제수단 As Integer
        Public Shared 업체쿠폰금액 As Integer
        Public Shared 기본판매수수료 As Integer
        Public Shared 후불광고비 As Integer
        Public Shared 포인트몰판매수수료 As Integer
        Public Shared 무이자할부수수료 As Integer
        Public Shared 주문취소요청수량 As Integer
        Public Shared 발송예정수량 As Integer
        Public Shared 배송비납부방식 As Integer
        Public Shared 배송비 As Integer
        Public Shared 발송예정일 As Integer
        Public Shared 발송완료일 As Integer
        Public Shared 기준출고일 As Integer
        Public Shared 희망배송일 As Integer
        Public Shared 신규주문확인일시 As Integer
        Public Shared 발송예정일변경사유 As Integer
        Public Shared 주문자 As Integer
        Public Shared 주문자아이디 As Integer
        Public Shared 주문자전화번호 As Integer
        Public Shared 주문자핸드폰번호 As Integer
        Public Shared 주문자이메일 As Integer
        Public Shared 수령인 As Integer
        Public Shared 수령인전화번호 As Integer
        Public Shared 수령인핸드폰번호 As Integer
        Public Shared 수령인우편번호 As Integer
        Public Shared 수령인주소 As Integer
        Public Shared 배송메시지 As Integer
        Public Shared 영수증번호 As Integer
        Public Shared 제조사출판사 As Integer
        Public Shared 선물메세지 As Integer
        Public Shared 상품앞문구 As Integer
        Public Shared 상품뒤문구 As Integer
        Public Shared 판매자부여포인트S머니 As Integer
        Public Shared 판매자상품번호 As Integer
        Public Shared 판매자상품옵션번호 As Integer
        Public Shared 영문명 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 27 column fields plus COUNT. PCCC is an ordinary Shared Integer like its
    ''' neighbours and starts at 0 as they do.
    ''' </summary>
    Class EXCEL_COL_LIST_쿠팡
        Public Shared 번호 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 합포장번호 As Integer
        Public Shared 주문번호 As Integer
        Public Shared 택배사 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 주문일 As Integer
        Public Shared 결제액 As Integer
        Public Shared 배송비 As Integer
        Public Shared 구매수 As Integer
        Public Shared 옵션판매가 As Integer
        Public Shared 상품명 As Integer
        Public Shared 옵션명 As Integer
        Public Shared 구매자이메일 As Integer
        Public Shared 구매자 As Integer
        Public Shared 구매자전화번호 As Integer
        Public Shared 수취인이름 As Integer
        Public Shared 수취인전화번호 As Integer
        Public Shared 우편번호 As Integer
        Public Shared 수취인주소 As Integer
        Public Shared 배송메세지 As Integer
        Public Shared 수수료 As Integer
        Public Shared 정산금액 As Integer
        Public Shared PCCC As Integer
        Public Shared 상품별추가메시지 As Integer
        Public Shared 주문자추가메시지 As Integer
        Public Shared 발송일자 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 21 column fields. Unlike most of the other layouts it has no product name
    ''' field, so a name for an order line cannot be taken from a column mapped through this class.
    ''' </summary>
    Class EXCEL_COL_LIST_스토어팜
        Public Shared 수령자이름 As Integer
        Public Shared 수령자전화번호 As Integer
        Public Shared 담당자낙찰번호 As Integer
        Public Shared 수령자핸드폰 As Integer
        Public Shared 수령자우편번호 As Integer
        Public Shared 수령자주소 As Integer
        Public Shared 구매수량 As Integer
        Public Shared 주문선택사항 As Integer
        Public Shared 주문추가구성 As Integer
        Public Shared 오픈마켓명 As Integer
        Public Shared 판매아이디 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 정산금액 As Integer
        Public Shared 결제일 As Integer
        Public Shared 선결제배송 As Integer
        Public Shared 운임type As Integer
        Public Shared 지불조건 As Integer
        Public Shared 출고번호 As Integer
        Public Shared 배송시요구사항 As Integer
        Public Shared 수수료 As Integer
        Public Shared 발송일자 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 18 column fields, keeping the amounts in four separate fields (단가, 공급가액,
    ''' 세액, 합계금액), each pointing to its own column once assigned.
    ''' </summary>
    Class EXCEL_COL_LIST_사용자
        Public Shared 주문번호 As Integer
        Public Shared 거래일자 As Integer
        Public Shared 거래처명 As Integer
        Public Shared 거래처코드 As Integer
        Public Shared 전화번호 As Integer
        Public Shared 휴대전화 As Integer
        Public Shared 결제방법 As Integer
        Public Shared 결제카드계좌 As Integer
        Public Shared 결제금액 As Integer
        Public Shared 배송방법 As Integer
        Public Shared 배송비 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 상품명 As Integer
        Public Shared 수량 As Integer
        Public Shared 단가 As Integer
        Public Shared 공급가액 As Integer
        Public Shared 세액 As Integer
        Public Shared 합계금액 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 15 column fields plus COUNT, all starting at 0 like the other
    ''' EXCEL_COL_LIST_ classes.
    ''' </summary>
    Class EXCEL_COL_LIST_오픈마켓사용자
        Public Shared 거래처명 As Integer
        Public Shared 주문번호 As Integer
        Public Shared 거래일자 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 상품명 As Integer
        Public Shared 수량 As Integer
        Public Shared 금액 As Integer
        Public Shared 주문자 As Integer
        Public Shared 수령자 As Integer
        Public Shared 전화번호 As Integer
        Public Shared 휴대전화 As Integer
        Public Shared 주소 As Integer
        Public Shared 매출금액 As Integer
        Public Shared 배송비 As Integer
        Public Shared 배송메모 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 31 column fields. Six of its names (DB번호, 처리상태, 공급가, 판매가, 사이트, 사이트주문번호)
    ''' recur in COL_LIST_정산 below, but those are different fields with a different starting value.
    ''' </summary>
    Class EXCEL_COL_LIST_플레이오토
        Public Shared DB번호 As Integer
        Public Shared 등록일 As Integer
        Public Shared 처리상태 As Integer
        Public Shared 상품명 As Integer
        Public Shared 옵션 As Integer
        Public Shared 수량 As Integer
        Public Shared 공급가 As Integer
        Public Shared 판매가 As Integer
        Public Shared 배송료 As Integer
        Public Shared 착불 As Integer
        Public Shared 주문자 As Integer
        Public Shared 주문자전화 As Integer
        Public Shared 주문자핸드폰 As Integer
        Public Shared 주문자이메일 As Integer
        Public Shared 수령자 As Integer
        Public Shared 전화 As Integer
        Public Shared 핸드폰 As Integer
        Public Shared 우편번호 As Integer
        Public Shared 주소 As Integer
        Public Shared 배송메세지 As Integer
        Public Shared CS메세지 As Integer
        Public Shared 배송사명 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 영수증발행여부 As Integer
        Public Shared 사이트 As Integer
        Public Shared 사이트ID As Integer
        Public Shared 사이트주문번호 As Integer
        Public Shared 상품코드 As Integer
        Public Shared 원가 As Integer
        Public Shared 추가구매옵션 As Integer
        Public Shared 추가구매옵션가격 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 22 column fields; the delivery request is split into two fields, 배송요구사항1
    ''' and 배송요구사항2, each holding its own column position.
    ''' </summary>
    Class EXCEL_COL_LIST_이셀러스
        Public Shared 배송구분 As Integer
        Public Shared 발주확인일 As Integer
        Public Shared 수령자이름 As Integer
        Public Shared 수령자전화번호 As Integer
        Public Shared 수령자핸드폰 As Integer
        Public Shared 수령자우편번호 As Integer
        Public Shared 수령자주소 As Integer
        Public Shared 송장번호 As Integer
        Public Shared 고객주문번호 As Integer
        Public Shared 구매수량 As Integer
        Public Shared 오픈마켓명 As Integer
        Public Shared 판매아이디 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 실결제금액 As Integer
        Public Shared 총주문가격 As Integer
        Public Shared 주문선택사항 As Integer
        Public Shared 주문추가구성 As Integer
        Public Shared 택배코드 As Integer
        Public Shared 배송비구분 As Integer
        Public Shared 배송비 As Integer
        Public Shared 배송요구사항1 As Integer
        Public Shared 배송요구사항2 As Integer
        Public Shared COUNT As Integer
    End Class

    ''' <summary>
    ''' Order layout with 40 column fields before COUNT. 빈칸 is declared and defaults exactly like
    ''' the other fields, so it holds a position only if one is stored in it.
    ''' </summary>
    Class EXCEL_COL_LIST_이셀러스2
        Public Shared 사이트 As Integer
        Public Shared 배송일 As Integer
        Public Shared 장바구니번호 As Integer
        Public Shared 등록일 As Integer
        Public Shared 결제일 As Integer
        Public Shared 상품번호 As Integer
        Public Shared 발주확인일 As Integer
        Public Shared 판매아이디 As Integer
        Public Shared 낙찰구매번호 As Integer
        Public Shared 주문선택사항 As Integer
        Public Shared 주문추가구성 As Integer
        Public Shared 상품명 As Integer
        Public Shared 구매수량 As Integer
        Public Shared 구매자이름 As Integer
        Public Shared 수령자이름 As Integer
        Public Shared 수령자우편번호 As Integer
        Public Shared 수령자주소 As Integer
        Public Shared 수령자핸드폰 As Integer
        Public Shared 수령자전화번호 As Integer
        Public Shared 배송요구사항1 As Integer
        Public Shared 배송요구사항2 As Integer
        Public Shared 배송비 As Integer
        Public Shared 배송비지불방식 As Integer
        Public Shared 총주문가격택배비포함 As Integer
        Public Shared 선택사항가격 As Integer
        Public Shared 추가구성품가격 As Integer
        Public Shared 상품가격 As Integer
        Public Shared 실결제금액 As Integer
        Public Shared 정산금액 As Integer
        Public Shared 구매자아이디 As Integer
        Public Shared 구매자전화번호 As Integer
        Public Shared 구매자핸드폰 As Integer
        Public Shared 정산일 As Integer
        Public Shared 송장번호우편등기 As Integer
        Public Shared 판매자관리코드 As Integer
        Public Shared 선택사항사용자코드 As Integer
        Public Shared 추가구성품사용자코드 As Integer
        Public Shared 빈칸 As Integer
        Public Shared 서비스이용료 As Integer
        Public Shared 후불광고비 As Integer
        Public Shared COUNT As Integer
    End Class
End Class

Partial Public Class cls오픈마켓매출주문서
    ''' <summary>
    ''' Settlement layout with six column fields. Unlike the EXCEL_COL_LIST_ classes, each field
    ''' starts at -1, which lies below any zero-based or one-based column position, so a field still
    ''' at -1 can be told apart from one set to the first column.
    ''' </summary>
    Class COL_LIST_정산_올더게이트
        Public Shared 상점명 As Integer = -1
        Public Shared 아이디 As Integer = -1
        Public Shared 정산주기 As Integer = -1
        Public Shared 수수료 As Integer = -1
        Public Shared 승인한도 As Integer = -1
        Public Shared 정산일자 As Integer = -1

        ''' <summary>
        ''' Puts each of the six fields back to -1, the same value as its initializer. Because the
        ''' fields are Shared, positions stored for an earlier sheet survive into the next use in
        ''' the same process; calling Reset first keeps a column from one sheet from being read
        ''' against another.
        ''' </summary>
        Public Shared Sub Reset()
            상점명 = -1
            아이디 = -1
            정산주기 = -1
            수수료 = -1
            승인한도 = -1
            정산일자 = -1
        End Sub
    End Class
    ''' <summary>
    ''' Three-field settlement layout reusing names from the class above; they are separate Shared
    ''' fields, so resetting one class leaves the other's values as they were.
    ''' </summary>
    Class COL_LIST_정산_올더게이트2
        Public Shared 상점명 As Integer = -1
        Public Shared 아이디 As Integer = -1
        Public Shared 정산일자 As Integer = -1
        ''' <summary>
        ''' Returns each of the three fields to -1, matching their initializers.
        ''' </summary>
        Public Shared Sub Reset()
            상점명 = -1
            아이디 = -1
            정산일자 = -1
        End Sub
    End Class
    ''' <summary>
    ''' Two-field settlement layout, initialized to -1 and cleared by its own Reset in the same way
    ''' as the classes above.
    ''' </summary>
    Class COL_LIST_정산_KG모빌리언스
        Public Shared 정산자료조회 As Integer = -1
        Public Shared 정산일 As Integer = -1

        Public Shared Sub Reset()
            정산자료조회 = -1
            정산일 = -1
        End Sub
    End Class

    ''' <summary>
    ''' General settlement layout with 70 fields, all starting at -1. A field whose column has not
    ''' been set keeps -1, so a caller can test for -1 before using the value as a position.
    ''' </summary>
    Class COL_LIST_정산
        Public Shared 체결번호 As Integer = -1
        Public Shared 상품번호 As Integer = -1
        Public Shared 장바구니번호 As Integer = -1
        Public Shared 송금액 As Integer = -1
        Public Shared 정산금액 As Integer = -1
        Public Shared 구분 As Integer = -1
        Public Shared 물품번호 As Integer = -1
        Public Shared 주문번호 As Integer = -1
        Public Shared 주문번호2 As Integer = -1
        Public Shared 주문순번 As Integer = -1
        Public Shared 배송번호 As Integer = -1
        Public Shared 정산선결제배송비 As Integer = -1
        Public Shared 취소구분 As Integer = -1
        Public Shared 생성유형 As Integer = -1
        Public Shared 주문클레임번호 As Integer = -1
        Public Shared 지불금액 As Integer = -1
        Public Shared 승인일자 As Integer = -1
        Public Shared 취소일자 As Integer = -1
        Public Shared 주문자 As Integer = -1
        Public Shared 결제수단 As Integer = -1
        Public Shared 은행 As Integer = -1
        Public Shared 카드사 As Integer = -1
        Public Shared 승인금액 As Integer = -1
        Public Shared 수수료 As Integer = -1
        Public Shared 매입금액 As Integer = -1
        Public Shared 할부 As Integer = -1
        Public Shared 정산확정일 As Integer = -1
        Public Shared 주문No As Integer = -1
        Public Shared 세부주문No As Integer = -1
        Public Shared 정산예정액 As Integer = -1
        Public Shared 증빙자료 As Integer = -1
        Public Shared 구매자 As Integer = -1
        ''' <summary>
        ''' These six names also appear in one of the EXCEL_COL_LIST_ order layouts above, but they
        ''' are separate fields: this copy starts at -1 and is cleared by Reset, while that one
        ''' starts at 0 and has no Reset.
        ''' </summary>
        Public Shared DB번호 As Integer = -1
        Public Shared 처리상태 As Integer = -1
        Public Shared 공급가 As Integer = -1
        Public Shared 판매가 As Integer = -1
        Public Shared 사이트 As Integer = -1
        Public Shared 사이트주문번호 As Integer = -1
        Public Shared TXNO As Integer = -1
        Public Shared 거래번호 As Integer = -1
        Public Shared 가맹점 As Integer = -1
        Public Shared 상품명 As Integer = -1
        Public Shared 거래일 As Integer = -1
        Public Shared 매입일 As Integer = -1
        Public Shared 정산일 As Integer = -1
        Public Shared 사용자 As Integer = -1
        Public Shared 적용금액 As Integer = -1
        Public Shared 정산액 As Integer = -1
        Public Shared No As Integer = -1
        Public Shared 마켓 As Integer = -1
        Public Shared 결제일 As Integer = -1
        Public Shared 거래완료일 As Integer = -1
        Public Shared 정산예정일 As Integer = -1
        Public Shared 주문상품명 As Integer = -1
        Public Shared 결제금액 As Integer = -1
        Public Shared 배송비 As Integer = -1
        Public Shared 결제방법 As Integer = -1
        Public Shared 하나이니 As Integer = -1
        Public Shared 정산상태 As Integer = -1
        Public Shared 결제번호 As Integer = -1
        Public Shared 상품주문번호 As Integer = -1
        Public Shared 결제일자 As Integer = -1
        Public Shared 주문상태 As Integer = -1
        Public Shared 구매확정일자 As Integer = -1
        Public Shared 취소반품 As Integer = -1
        Public Shared 건별정산금액 As Integer = -1
        Public Shared 판매단가 As Integer = -1
        Public Shared 결제수수료 As Integer = -1
        Public Shared 판매수수료 As Integer = -1
        Public Shared 네이버마일리지공제 As Integer = -1

        ''' <summary>
        ''' Sets all 70 fields back to -1, in declaration order. A field added to the declarations
        ''' must also be added here, otherwise it keeps its old value across a Reset; for example, a
        ''' field set to 5 for one sheet would still be 5 afterwards.
        ''' </summary>
        Public Shared Sub Reset()
            체결번호 = -1
            상품번호 = -1
            장바구니번호 = -1
            송금액 = -1
            정산금액 = -1
            구분 = -1
            물품번호 = -1
            주문번호 = -1
            주문번호2 = -1
            주문순번 = -1
            배송번호 = -1
            정산선결제배송비 = -1
            취소구분 = -1
            생성유형 = -1
            주문클레임번호 = -1
            지불금액 = -1
            승인일자 = -1
            취소일자 = -1
            주문자 = -1
            결제수단 = -1
            은행 = -1
            카드사 = -1
            승인금액 = -1
            수수료 = -1
            매입금액 = -1
            할부 = -1
            정산확정일 = -1
            주문No = -1
            세부주문No = -1
            정산예정액 = -1
            증빙자료 = -1
            구매자 = -1
            DB번호 = -1
            처리상태 = -1
            공급가 = -1
            판매가 = -1
            사이트 = -1
            사이트주문번호 = -1
            TXNO = -1
            거래번호 = -1
            가맹점 = -1
            상품명 = -1
            거래일 = -1
            매입일 = -1
            정산일 = -1
            사용자 = -1
            적용금액 = -1
            정산액 = -1
            No = -1
            마켓 = -1
            결제일 = -1
            거래완료일 = -1
            정산예정일 = -1
            주문상품명 = -1
            결제금액 = -1
            배송비 = -1
            결제방법 = -1
            하나이니 = -1
            정산상태 = -1
            결제번호 = -1
            상품주문번호 = -1
            결제일자 = -1
            주문상태 = -1
            구매확정일자 = -1
            취소반품 = -1
            건별정산금액 = -1
            판매단가 = -1
            결제수수료 = -1
            판매수수료 = -1
            네이버마일리지공제 = -1
        End Sub
    End Class


    ''' <summary>
    ''' Fixed slots of a normalized order record: members run from ID = 0 to 수정여부 = 50 with no gaps
    ''' or repeats, so each member can index a zero-based array directly.
    ''' </summary>
    Enum COL_LIST
        ID = 0
        오픈마켓번호 = 1
        주문번호 = 2
        주문일자 = 3
        주문자명 = 4
        주문자아이디 = 5
        주문금액 = 6
        사용적립금 = 7
        사용이머니 = 8
        사용쿠폰금액 = 9
        기타할인금액 = 10
        할인금액합계 = 11
        배송방법 = 12
        배송비 = 13
        서비스이용료 = 14
        후불광고비 = 15
        결제금액 = 16
        결제방법 = 17
        결제카드계좌 = 18
        결제일자 = 19
        입금예정자 = 20
        주문상태 = 21
        결제상태 = 22
        배송상태 = 23
        승인여부 = 24
        취소여부 = 25
        영수증발행 = 26
        판매자메모 = 27
        배송메모 = 28
        배송일자 = 29
        주문자이메일 = 30
        주문자전화번호 = 31
        주문자휴대폰 = 32
        주문자우편번호 = 33
        주문자주소 = 34
        주문자상호 = 35
        주문자사업자번호 = 36
        주문자대표자명 = 37
        주문자업태 = 38
        주문자종목 = 39
        수령인명 = 40
        수령인전화번호 = 41
        수령인휴대폰 = 42
        수령인우편번호 = 43
        수령인주소 = 44
        배송회사 = 45
        송장번호 = 46
        승인일자 = 47
        승인번호 = 48
        금액변동여부 = 49
        수정여부 = 50
        ''' <summary>
        ''' COUNT is one past the last member and equals the 51 members before it, so an array sized
        ''' by COUNT has one slot per field. A new member added before it needs COUNT raised to
        ''' match; for example, a member numbered 51 requires COUNT = 52, or arrays sized by COUNT
        ''' come up one short.
        ''' </summary>
        COUNT = 51

    End Enum

    ''' <summary>
    ''' Gives a length for 32 of COL_LIST's 51 names; ID, the date fields, the amount fields and a
    ''' few flags have no entry. The values are lengths, not positions: FLD_LEN.주문번호 is 64 while
    ''' COL_LIST.주문번호 is 2, so the two enums can only be matched by name, never converted into each
    ''' other by value.
    ''' </summary>
    Enum FLD_LEN
        오픈마켓번호 = 2
        주문번호 = 64
        주문상태 = 32
        주문자명 = 64
        주문자아이디 = 32
        주문자이메일 = 128
        주문자전화번호 = 64
        주문자휴대폰 = 64
        주문자우편번호 = 11
        주문자주소 = 255
        주문자상호 = 64
        주문자사업자번호 = 14
        주문자대표자명 = 32
        주문자업태 = 50
        주문자종목 = 255
        수령인명 = 64
        수령인전화번호 = 64
        수령인휴대폰 = 64
        수령인우편번호 = 11
        수령인주소 = 255
        결제방법 = 3
        결제카드계좌 = 64
        결제상태 = 3
        입금예정자 = 64
        배송방법 = 32
        배송상태 = 3
        배송회사 = 64
        송장번호 = 64
        판매자메모 = 255
        배송메모 = 255
        승인여부 = 1
        취소여부 = 1
    End Enum

End Class
