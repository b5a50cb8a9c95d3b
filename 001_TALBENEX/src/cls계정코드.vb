''' <summary>
''' Defines fixed short account codes (cls계정코드) and full account names (cls계정명) as shared strings,
''' so other code refers to an account through a member instead of repeating the literal. The code
''' constants are mostly two- or three-character abbreviations, while the name constants hold the
''' full account titles. Because all members are mutable Public Shared fields rather than constants,
''' any caller can reassign them at run time.
''' </summary>
Public Class cls계정코드

    Public Shared 일마감 As String = "$$일마감$$"

    Public Shared 현금 As String = "현금"
    Public Shared 보통예금 As String = "보예"
    Public Shared 당좌예금 As String = "당예"

    Public Shared 상품 As String = "상품"
    Public Shared 제품 As String = "제품"
    Public Shared 반제품 As String = "반제"
    Public Shared 재공품 As String = "재공"
    Public Shared 원재료 As String = "원재"
    Public Shared 저장품 As String = "저장"
    Public Shared 미착품 As String = "미착"

    Public Shared 부가세대급금 As String = "부대"       '매입부가세'

    Public Shared 외상매출금 As String = "외출"         '21
    Public Shared 받을어음 As String = "받어"           '22
    Public Shared 미수금 As String = "미수"             '26
    Public Shared 비품 As String = "비품"             '26

    Public Shared 외상매입금 As String = "외입"         '52
    Public Shared 지급어음 As String = "지어"           '53
    Public Shared 미지급금 As String = "미급"           '55
    Public Shared 부가세예수금 As String = "부예"       '25

    ''' <summary>
    ''' Shared field initializers run in declaration order, so this alias copies "부예" when the type
    ''' initializes; reassigning 부가세예수금 later does not change 예수부가세.
    ''' </summary>
    Public Shared 예수부가세 As String = 부가세예수금

    Public Shared 상품매출 As String = "매출"           '41
    Public Shared 제품매출 As String = "제매"           '41
    Public Shared 용역매출 As String = "용매"           '41
    Public Shared 기타매출 As String = "기매"           '41

    Public Shared 상품매출원가 As String = "상매원"           '51
    Public Shared 제품매출원가 As String = "제매원"           '51
    Public Shared 용역매출원가 As String = "용매원"           '51
    Public Shared 기타매출원가 As String = "기매원"           '51

    Public Shared 재고재산평가이익 As String = "재평익"           '81
    Public Shared 재고재산평가손실 As String = "재평손"           '91
    Public Shared 재고재산감모손실 As String = "재감손"           '91

    Public Shared 지급수수료 As String = "지수"           '91
    Public Shared 미지급비용 As String = "미비"           '91
    Public Shared 잡이익 As String = "잡익"           '91
    Public Shared 운반비 As String = "운반"           '92
    Public Shared 송금수수료 As String = "송금료"      '93
    Public Shared 송금수수료명 As String = "송금수수료"
    ''' <summary>
    ''' Fields from here on are declared without As, so their type is Object rather than String
    ''' unless type inference applies.
    ''' </summary>
    Public Shared 소모품비 = "소모"

    Public Shared 선수금 = "선수"
    Public Shared 선급금 = "선급"
    Public Shared 단기대여금 = "단대"
    Public Shared 장기대여금 = "장대"
    Public Shared 단기차입금 = "단차"
    Public Shared 장기차입금 = "장차"

    Public Shared 적송품 = "적송품"


End Class

''' <summary>
''' Holds the full account titles that match some of the short codes in cls계정코드, for example 소모품비
''' here against "소모" there.
''' </summary>
Public Class cls계정명
    Public Shared 상품 = "상품"
    Public Shared 상품매출 = "상품매출"
    Public Shared 소모품비 = "소모품비"
    Public Shared 현금 = "현금"
    Public Shared 운반비 = "운반비"
    Public Shared 미지급금 = "미지급금"

    Public Shared 재고자산감모손실 = "재고자산감모손실"

    Public Shared 지급수수료 = "지급수수료"
    Public Shared 적송품 = "적송품"
End Class
