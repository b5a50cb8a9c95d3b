' Defines a fixed set of command-name strings as Public Const members of cls명령어, so other code can
' use a named constant instead of retyping the text. Each constant is read through the class
' without creating an instance. The class holds no state and needs no call order. Option Strict
' Off permits late binding and implicit narrowing conversions, and Option Explicit On still
' requires every variable to be declared.
Option Strict Off
Option Explicit On

Public Class cls명령어
	
	''' <summary>
	''' Most constants have a value equal to their own name, but several below differ, so matching
	''' must use the value and not the name.
	''' </summary>
	Public Const 신규 As String = "신규"
	Public Const 추가 As String = "추가"
	Public Const 하위분류추가 As String = "하위분류추가"
	Public Const 수정 As String = "수정"
	Public Const 조회 As String = "조회"
	Public Const 폐기 As String = "폐기"
	Public Const 새로고치기 As String = "새로고치기"
	Public Const 명세서 As String = "명세서"
    ''' <summary>
    ''' 명세서2 has its own value, distinct from 명세서, so the two never compare equal.
    ''' </summary>
    Public Const 명세서2 As String = "명세서2"
	Public Const 계산서 As String = "계산서"
	Public Const 접수증 As String = "접수증"
    ''' <summary>
    ''' The value leaves out the final 출력 of the constant's name, so the text compared against it
    ''' must be "저장후접수증".
    ''' </summary>
    Public Const 저장후접수증출력 As String = "저장후접수증"
	Public Const 견적서 As String = "견적서"
	Public Const 견적유형 As String = "견적유형"
	Public Const 전표조회 As String = "전표조회"
	Public Const 전표수정 As String = "전표수정"
	Public Const 수정전전표 As String = "수정전전표"
    ''' <summary>
    ''' This has the same value as 폐기 above, so the two compare equal as strings and cannot be told
    ''' apart by value alone.
    ''' </summary>
    Public Const 전표폐기 As String = "폐기"
	Public Const 수정전자료 As String = "수정전자료"
	''' <summary>
	''' The value "엑셀파일로저장" is longer than the name 엑셀저장.
	''' </summary>
	Public Const 엑셀저장 As String = "엑셀파일로저장"
	Public Const 엑셀가져오기 As String = "엑셀가져오기"
	Public Const 미리보기 As String = "미리보기"
	Public Const 인쇄 As String = "인쇄"
	Public Const 거래처정보인쇄 As String = "거래처정보인쇄"
	Public Const 사업자정보인쇄 As String = "사업자정보인쇄"
	Public Const 저장후명세서출력 As String = "저장후명세서출력"
	Public Const 저장후계속 As String = "저장후계속"
	Public Const 저장후닫기 As String = "저장후닫기"
	Public Const 닫기 As String = "닫기"
	Public Const 일마감 As String = "일마감"
	Public Const 상품정보 As String = "상품정보"
	Public Const 상품분류 As String = "상품분류"
	Public Const 조립품분류 As String = "조립품분류"
	Public Const 재고수불부 As String = "재고수불부"
	Public Const 거래내역조회 As String = "거래내역조회"
	Public Const 계산서발행 As String = "계산서발행"
	Public Const 계산서발행내역 As String = "계산서발행내역"
	Public Const 거래처원장조회 As String = "거래처원장조회"
	Public Const 상품별거래내역 As String = "상품별거래내역"
	Public Const 상품별입출고내역 As String = "상품별입출고내역"
	Public Const 품목별거래내역 As String = "품목별거래내역"
	Public Const 품목별입출고내역 As String = "품목별입출고내역"
	Public Const 재고조정 As String = "재고조정"
	Public Const 재고일괄조정 As String = "재고일괄조정"
	Public Const 기초재고등록 As String = "기초재고등록"
	Public Const 기초잔액등록 As String = "기초잔액등록"
	Public Const 기초잔액수정 As String = "기초잔액수정"
	Public Const 기초재고집계 As String = "기초재고집계"
	Public Const 기초잔액집계 As String = "기초잔액집계"
	Public Const 현재고집계 As String = "현재고집계"
	Public Const 현잔액집계 As String = "현잔액집계"
	Public Const 매출원가재계산 As String = "매출원가재계산"
	Public Const 이전자료 As String = "이전자료"
	Public Const 다음자료 As String = "다음자료"
	Public Const 은행정보 As String = "은행정보"
	Public Const 예금종류 As String = "예금종류"
	''' <summary>
	''' The value drops the 상품 prefix of the name and is just "분류단계".
	''' </summary>
	Public Const 상품분류단계 As String = "분류단계"
	Public Const 신규발행 As String = "신규발행"
	Public Const 재발행 As String = "재발행"
	Public Const 발행취소 As String = "발행취소"
	Public Const 매입계산서수신 As String = "매입계산서수신"
	Public Const 계산서수신 As String = "계산서수신"
	Public Const 수신승인 As String = "수신승인"
	Public Const 수신거부 As String = "수신거부"
	Public Const 매입계산서등록 As String = "매입계산서등록"
	Public Const 바코드스캔 As String = "바코드스캔"
	Public Const 직원정보 As String = "직원정보"
    Public Const 환경설정 As String = "환경설정"
    Public Const 자료백업 As String = "자료백업"
    Public Const 자료복원 As String = "자료복원"
    ''' <summary>
    ''' From here through 차기이월작업, each value has a space between its words, unlike the name, so an
    ''' exact comparison must include that space.
    ''' </summary>
    Public Const 기초잔액초기화 As String = "기초잔액 초기화"
    Public Const 거래내역초기화 As String = "거래내역 초기화"
    Public Const 전체자료초기화 As String = "전체자료 초기화"

    Public Const 지난자료삭제 As String = "지난자료 삭제"
    Public Const 차기이월작업 As String = "차기이월 작업"

    Public Const 전표입력 As String = "전표입력"
    ''' <summary>
    ''' 전표입력2 is a separate value from 전표입력, not a variant that matches it.
    ''' </summary>
    Public Const 전표입력2 As String = "전표입력2"
    Public Const 일괄매입 As String = "일괄매입"
    Public Const 일괄매출 As String = "일괄매출"
    Public Const 일괄카드 As String = "일괄카드"
    Public Const 오픈마켓입금 As String = "오픈마켓입금"
    Public Const 일결산 As String = "일결산"
    Public Const 현금출납장 As String = "현금출납장"
    Public Const 계좌잔액 As String = "계좌잔액"
    Public Const 카드잔액 As String = "카드잔액"
    Public Const 상품현재고 As String = "상품현재고"
    Public Const 외상잔액 As String = "외상잔액"
    Public Const 일마감작업 As String = "일마감작업"
    Public Const 매출실적 As String = "매출실적"

    Public Const 종료 As String = "종료"
    Public Const 도움말 As String = "도움말"
    Public Const 만상에관하여 As String = "만상에관하여"

    Public Const 일괄처리 As String = "일괄처리"
End Class
