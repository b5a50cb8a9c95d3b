' Maps the program's logical tables to physical table names chosen by database kind, writing each
' name into a Shared field on the class that owns the table or on DatabaseManager. 테이블명변경 calls
' initFirst first, then takes one of two Select Case branches: the "MYSQL" kind gets lowercase
' ASCII names and any other kind gets mostly Hangul names. Because the fields are Shared, the
' choice applies to the whole process. Any query text built from these fields afterwards uses
' whichever kind was applied last, so this routine has to run before table names are read. The
' ITEM_LIST enum declared alongside numbers six items from TABLE_NAME to FIELD_TYPE2.
Option Strict Off
Option Explicit On

Partial Public Class cls데이터테이블

    ''' <summary>
    ''' Values run 0 through 5 in declaration order with no gaps, so a six-slot array indexed by
    ''' them is fully used; inserting a member in the middle would shift every value after it.
    ''' </summary>
    Public Enum ITEM_LIST
        TABLE_NAME = 0
        ACTION = 1
        FIELD_NAME = 2
        FIELD_TYPE = 3
        FIELD_ATTR = 4
        FIELD_TYPE2 = 5
    End Enum


    ''' <summary>
    ''' Takes the database kind as a string and overwrites the table-name fields, with nothing
    ''' returned. Calling it again with another kind replaces the names. Each field assigned in one
    ''' branch is also assigned in the other, so no name from the earlier kind is left behind.
    ''' </summary>
    Public Sub 테이블명변경(strDB종류 As String)
        ' The column types and charset of the CREATE TABLE statements follow the DB kind as well.
        initFirst()

        ' "MYSQL" selects the first branch. Anything else, including an empty string or Nothing,
        ' falls through to Case Else, so an unrecognised kind silently gets the Hangul names
        ' instead of raising an error.
        Select Case strDB종류

            Case "MYSQL"
                ' Names in this branch are lowercase ASCII joined by underscores; for example,
                ' this field is "customer" here and "거래처마스터" under Case Else.
                cls거래처구분.TBLNAME_거래처구분 = "customer_kind"
                cls거래처마스터.TBLNAME_거래처마스터 = "customer"
                cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보 = "customer_field_info"
                cls거래처원장.TBLNAME_거래처외상잔액_계산용 = "customer_credit_calc"
                cls거래처원장.TBLNAME_거래처원장 = "customer_book"
                cls견적서.TBLNAME_견적서 = "products_quote"

                cls계산서발행대장.TBLNAME_계산서발행대장 = "receipt_book"
                cls계산서품목리스트.TBLNAME_계산서품목리스트 = "receipt_item_list"

                cls계정과목.TBLNAME_계정과목 = "account"
                cls계정그룹식별자.TBLNAME_계정그룹식별자 = "account_class_id"
                cls계정대분류.TBLNAME_계정대분류 = "account_class1"
                cls계정원장.TBLNAME_계정원장 = "account_book"
                cls계정일계.TBLNAME_계정일계 = "account_day_sum"
                cls은행계좌내역.TBLNAME_계좌내역 = "bank_open_book"
                cls은행계좌내역.TBLNAME_계좌내역임시 = "bank_open_book_temp"
                cls유형자산관리대장.TBLNAME_유형자산관리대장 = "fixed_assets_book"
                cls매입매출장.TBLNAME_매입매출장 = "buy_sale_book"

                ' Some names, such as this one and the bill and order tables, are stored on
                ' DatabaseManager rather than on a per-table class, so code looking up a table's
                ' name may have to check both places.
                DatabaseManager.TBLNAME_보조부원장출력 = "aux_book_list"

                cls사용권한.TBLNAME_사용권한 = "authority"

                cls상품마스터.TBLNAME_상품마스터 = "products"
                cls상품바코드.TBLNAME_상품바코드 = "products_barcode"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보 = "products_field_info"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 = "products_field_info_for_fetch"
                cls상품매입가격.TBLNAME_상품매입가격 = "products_buying_price"
                cls상품일자별매입가격.TBLNAME_상품일자별매입가격 = "products_daily_buying_price"
                cls상품분류.TBLNAME_상품분류 = "products_class"
                cls상품분류단계.TBLNAME_상품분류단계 = "products_class_level"
                cls상품실사재고.TBLNAME_상품실사재고 = "products_take_stock"
                cls상품현재고.TBLNAME_상품현재고 = "products_stock"
                cls상품월마감.TBLNAME_상품월마감 = "products_monthly_close"
                cls상품매출가격.TBLNAME_품목매출가격 = "products_sale_price"
                cls상품분류_필드정보_가져오기.TBLNAME_필드정보 = "products_class_field_info"
                ' These two are easy to swap. The 가져오기 class gets the plain
                ' "products_class_field_info" name, while cls상품분류_필드정보 gets the "_mapping" name;
                ' Case Else mirrors this with "상품분류_필드정보" and "상품분류_필드정보_매핑".
                cls상품분류_필드정보.TBLNAME_필드정보 = "products_class_field_info_mapping"

                cls조립품구성.TBLNAME_조립품구성 = "assembly_products_structure"
                cls조립품정보.TBLNAME_조립품 = "assembly_products"

                cls신용카드.TBLNAME_신용카드 = "card"
                cls카드구분.TBLNAME_신용카드구분 = "card_type"
                DatabaseManager.TBLNAME_어음대장 = "bill_book"
                DatabaseManager.TBLNAME_어음대장임시 = "bill_book_temp"

                cls업데이트이력.TBLNAME_업데이트이력 = "revision_history"

                cls예금종류.TBLNAME_예금종류 = "bank_open_kind"
                cls은행.TBLNAME_은행 = "bank_info"
                cls은행계좌.TBLNAME_은행계좌 = "bank_account"
                cls일련번호발행대장.TBLNAME_일련번호발행대장 = "serial_no_book"
                ' The main and default serial-number fields receive the same string, but they are
                ' separate String fields, so reassigning one later does not change the other.
                cls일련번호발행대장.TBLNAME_일련번호발행대장_default = "serial_no_book"

                cls작업이벤트.TBLNAME_작업이벤트 = "work_history"
                cls작업상태.TBLNAME_작업상태 = "work_status"

                cls전표.TBLNAME_전표 = "finance_slip"
                cls대체전표.TBLNAME_대체전표 = "transfer_slip"
                cls전표.TBLNAME_전표번호 = "finance_slip_no"
                cls전표종류.TBLNAME_전표종류 = "finance_slip_kind"
                ' The three order names fit together: the aggregate table is "products_order2",
                ' the individual table is "products_order", and the relation table joining them is
                ' "products_order2_order". Case Else follows the same pattern with 주문서2, 주문서 and
                ' 주문서2_주문서.
                DatabaseManager.TBLNAME_주문서_집계 = "products_order2"
                DatabaseManager.TBLNAME_주문서_개별 = "products_order"
                DatabaseManager.TBLNAME_주문서_관계 = "products_order2_order"
                cls직원마스터.TBLNAME_직원마스터 = "staff"

                cls카드내역.TBLNAME_카드내역 = "card_book"
                cls카드내역.TBLNAME_카드내역임시 = "card_book_temp"
                cls화면정보.TBLNAME_화면정보 = "screen_info"

                clsAS관리대장.TBLNAME_AS관리대장 = "as_mgt_book"
                cls환경설정.TBLNAME_환경설정 = "config"
                ' The buy and sale tables keep the same ASCII names under both kinds, so these
                ' four assignments are identical in the two branches.
                clsBuy.TBLNAME_buy = "buy"
                clsBuyItem.TBLNAME_buy_item = "buy_item"

                clsSale.TBLNAME_sale = "sale"
                clsSaleItem.TBLNAME_sale_item = "sale_item"

                cls다나와매출주문서.TBLNAME_다나와매출주문서 = "danawa_sale_order"
                cls다나와매출주문상품.TBLNAME_다나와매출주문상품 = "danawa_sale_order_products"
                cls다나와상품정보.TBLNAME_다나와상품정보 = "danawa_products"
                cls다나와거래처정보.TBLNAME_다나와거래처정보 = "danawa_customer"
                cls다나와은행계좌.TBLNAME_다나와은행계좌 = "danawa_bank_open"
                cls다나와신용카드.TBLNAME_다나와신용카드 = "danawa_card"
                cls디어몰상점.TBLNAME_디어몰상점 = "dearmall_shop"
                cls디어몰매출주문서.TBLNAME_디어몰매출주문서 = "dearmall_sale_order"
                cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품 = "dearmall_sale_products"
                cls디어몰상품정보.TBLNAME_디어몰상품정보 = "dearmall_products"
                cls디어몰상품분류.TBLNAME_디어몰상품분류 = "dearmall_products_class"
                cls디어몰거래처정보.TBLNAME_디어몰거래처정보 = "dearmall_customer"
                cls디어몰은행계좌.TBLNAME_디어몰은행계좌 = "dearmall_bank_open"
                cls디어몰신용카드.TBLNAME_디어몰신용카드 = "dearmall_card"
                ' This table is also named "customer_credit_limit" under Case Else, so it is
                ' another name that does not change with the database kind.
                cls거래처여신한도.TBLNAME_거래처여신한도 = "customer_credit_limit"

                cls허브메카정산자료URL.TBLNAME_허브메카정산자료URL = "hubmeca_dataurl"
                cls허브메카주문서.TBLNAME_허브메카주문서 = "hubmeca_order"
                cls허브메카주문상품.TBLNAME_허브메카주문상품 = "hubmeca_order_products"
                cls허브메카상품정보.TBLNAME_허브메카상품정보 = "hubmeca_products"
                cls허브메카상품분류.TBLNAME_허브메카상품분류 = "hubmeca_products_class"
                cls허브메카거래처정보.TBLNAME_허브메카거래처정보 = "hubmeca_customer"
                cls허브메카은행계좌.TBLNAME_허브메카은행계좌 = "hubmeca_bank_open"
                cls허브메카신용카드.TBLNAME_허브메카신용카드 = "hubmeca_card"
                cls사업장정보.TBLNAME_사업장정보 = "business_place_info"
                ' Copies the value assigned on the line above, so it must stay after that line. If
                ' moved earlier, the default would pick up whatever name the field held before
                ' this call. Case Else keeps the same order.
                cls사업장정보.TBLNAME_사업장정보_default = cls사업장정보.TBLNAME_사업장정보
                cls창고정보.TBLNAME_창고정보 = "warehouse"
                '상품가격등급
                cls상품가격등급.TBLNAME_상품가격등급 = "products_price_grade"
                '상품분류별
                cls상품분류별가격등급.TBLNAME_상품분류별가격등급 = "products_class_price_grade"
                '상품별
                cls상품별가격등급.TBLNAME_상품별가격등급 = "products_each_price_grade"

            ' Covers every kind other than "MYSQL". Temporary tables here use the suffix "_임시"
            ' where the first branch uses "_temp".
            Case Else
                cls거래처구분.TBLNAME_거래처구분 = "거래처구분"
                cls거래처마스터.TBLNAME_거래처마스터 = "거래처마스터"
                cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보 = "거래처마스터_필드정보"
                cls거래처원장.TBLNAME_거래처외상잔액_계산용 = "거래처외상잔액_계산용"
                cls거래처원장.TBLNAME_거래처원장 = "거래처원장"
                cls견적서.TBLNAME_견적서 = "견적서"

                cls계산서발행대장.TBLNAME_계산서발행대장 = "계산서발행대장"
                cls계산서품목리스트.TBLNAME_계산서품목리스트 = "계산서품목리스트"

                cls계정과목.TBLNAME_계정과목 = "계정과목"
                cls계정그룹식별자.TBLNAME_계정그룹식별자 = "계정그룹식별자"
                cls계정대분류.TBLNAME_계정대분류 = "계정대분류"
                cls계정원장.TBLNAME_계정원장 = "계정원장"
                cls계정일계.TBLNAME_계정일계 = "계정일계"
                cls은행계좌내역.TBLNAME_계좌내역 = "계좌내역"
                cls은행계좌내역.TBLNAME_계좌내역임시 = "계좌내역_임시"
                cls유형자산관리대장.TBLNAME_유형자산관리대장 = "유형자산관리대장"
                cls매입매출장.TBLNAME_매입매출장 = "매입매출장"

                DatabaseManager.TBLNAME_보조부원장출력 = "보조부원장출력"

                cls사용권한.TBLNAME_사용권한 = "사용권한"

                cls상품마스터.TBLNAME_상품마스터 = "상품마스터"
                cls상품바코드.TBLNAME_상품바코드 = "상품바코드"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보 = "상품마스터_필드정보"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 = "상품마스터_필드정보_가져오기"
                cls상품매입가격.TBLNAME_상품매입가격 = "상품매입가격"
                cls상품일자별매입가격.TBLNAME_상품일자별매입가격 = "상품일자별매입가격"
                cls상품분류.TBLNAME_상품분류 = "상품분류"
                cls상품분류단계.TBLNAME_상품분류단계 = "상품분류단계"
                cls상품실사재고.TBLNAME_상품실사재고 = "상품실사재고"
                cls상품현재고.TBLNAME_상품현재고 = "상품현재고"
                cls상품월마감.TBLNAME_상품월마감 = "상품월마감"

                cls신용카드.TBLNAME_신용카드 = "신용카드"
                cls카드구분.TBLNAME_신용카드구분 = "신용카드구분"
                DatabaseManager.TBLNAME_어음대장 = "어음대장"
                DatabaseManager.TBLNAME_어음대장임시 = "어음대장_임시"

                cls업데이트이력.TBLNAME_업데이트이력 = "업데이트이력"

                cls예금종류.TBLNAME_예금종류 = "예금종류"
                cls은행.TBLNAME_은행 = "은행"
                cls은행계좌.TBLNAME_은행계좌 = "은행계좌"
                cls일련번호발행대장.TBLNAME_일련번호발행대장 = "일련번호발행대장"
                cls일련번호발행대장.TBLNAME_일련번호발행대장_default = "일련번호발행대장"

                cls작업이벤트.TBLNAME_작업이벤트 = "작업이벤트"
                cls작업상태.TBLNAME_작업상태 = "작업상태"

                cls전표.TBLNAME_전표 = "전표"
                cls대체전표.TBLNAME_대체전표 = "대체전표"
                cls전표.TBLNAME_전표번호 = "전표번호"
                cls전표종류.TBLNAME_전표종류 = "전표종류"
                DatabaseManager.TBLNAME_주문서_집계 = "주문서2"
                DatabaseManager.TBLNAME_주문서_개별 = "주문서"
                DatabaseManager.TBLNAME_주문서_관계 = "주문서2_주문서"
                cls직원마스터.TBLNAME_직원마스터 = "직원마스터"

                cls카드내역.TBLNAME_카드내역 = "카드내역"
                cls카드내역.TBLNAME_카드내역임시 = "카드내역_임시"

                cls화면정보.TBLNAME_화면정보 = "화면정보"

                clsAS관리대장.TBLNAME_AS관리대장 = "AS관리대장"

                cls환경설정.TBLNAME_환경설정 = "환경설정"

                clsBuy.TBLNAME_buy = "buy"
                clsBuyItem.TBLNAME_buy_item = "buy_item"

                clsSale.TBLNAME_sale = "sale"
                clsSaleItem.TBLNAME_sale_item = "sale_item"

                cls다나와매출주문서.TBLNAME_다나와매출주문서 = "다나와매출주문서"
                cls다나와매출주문상품.TBLNAME_다나와매출주문상품 = "다나와매출주문상품"
                cls다나와상품정보.TBLNAME_다나와상품정보 = "다나와상품정보"
                cls다나와거래처정보.TBLNAME_다나와거래처정보 = "다나와거래처정보"
                cls다나와은행계좌.TBLNAME_다나와은행계좌 = "다나와은행계좌"
                cls다나와신용카드.TBLNAME_다나와신용카드 = "다나와신용카드"
                cls상품매출가격.TBLNAME_품목매출가격 = "품목매출가격"

                cls상품분류_필드정보_가져오기.TBLNAME_필드정보 = "상품분류_필드정보"
                cls상품분류_필드정보.TBLNAME_필드정보 = "상품분류_필드정보_매핑"

                cls조립품구성.TBLNAME_조립품구성 = "조립품구성"
                cls조립품정보.TBLNAME_조립품 = "조립품정보"

                cls디어몰상점.TBLNAME_디어몰상점 = "디어몰상점"
                cls디어몰매출주문서.TBLNAME_디어몰매출주문서 = "디어몰매출주문서"
                cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품 = "디어몰매출주문상품"
                cls디어몰상품정보.TBLNAME_디어몰상품정보 = "디어몰상품정보"
                cls디어몰상품분류.TBLNAME_디어몰상품분류 = "디어몰상품분류"
                cls디어몰거래처정보.TBLNAME_디어몰거래처정보 = "디어몰거래처정보"
                cls디어몰은행계좌.TBLNAME_디어몰은행계좌 = "디어몰은행계좌"
                cls디어몰신용카드.TBLNAME_디어몰신용카드 = "디어몰신용카드"
                cls거래처여신한도.TBLNAME_거래처여신한도 = "customer_credit_limit"

                cls허브메카정산자료URL.TBLNAME_허브메카정산자료URL = "허브메카정산자료URL"
                cls허브메카주문서.TBLNAME_허브메카주문서 = "허브메카주문서"
                cls허브메카주문상품.TBLNAME_허브메카주문상품 = "허브메카주문상품"
                cls허브메카상품정보.TBLNAME_허브메카상품정보 = "허브메카상품정보"
                cls허브메카상품분류.TBLNAME_허브메카상품분류 = "허브메카상품분류"
                cls허브메카거래처정보.TBLNAME_허브메카거래처정보 = "허브메카거래처정보"
                cls허브메카은행계좌.TBLNAME_허브메카은행계좌 = "허브메카은행계좌"
                cls허브메카신용카드.TBLNAME_허브메카신용카드 = "허브메카신용카드"
                cls사업장정보.TBLNAME_사업장정보 = "사업장정보"
                cls사업장정보.TBLNAME_사업장정보_default = cls사업장정보.TBLNAME_사업장정보
                cls창고정보.TBLNAME_창고정보 = "창고정보"
                '상품가격등급
                cls상품가격등급.TBLNAME_상품가격등급 = "상품가격등급"
                '상품분류별
                cls상품분류별가격등급.TBLNAME_상품분류별가격등급 = "상품분류별가격등급"
                '상품별
                cls상품별가격등급.TBLNAME_상품별가격등급 = "상품별가격등급"

        End Select
    End Sub

End Class

''' <summary>
''' Declares a public class with no members, so as shown it holds no state and offers only what it
''' inherits from Object.
''' </summary>
Public Class cls데이터
End Class
