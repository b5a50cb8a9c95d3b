' Holds the public fields of a search: a date range, a type code and name, five Boolean flags,
' keyword settings and extra filter flags, plus a count and Double totals that initResult sets to
' zero. Nothing here reads or fills these fields. A second class keeps shared Color values.
Imports System.Array
Imports System.Math

Public Class cls전표검색조건
    Public 거래일자 As Date
    Public 종료일자 As Date
    ''' <summary>
    ''' In VB.NET every name in a declaration list takes the trailing type, so both names here are
    ''' String.
    ''' </summary>
    Public 전표종류 As String, 전표종류명 As String
    ''' <summary>
    ''' All five flags are Boolean and start as False until a caller sets them.
    ''' </summary>
    Public 현금 As Boolean, 은행 As Boolean, 카드 As Boolean, 어음 As Boolean, 외상 As Boolean

    Public str검색어 As String
    Public 검색어_공백분리 As Boolean
    Public 검색어_AND As Boolean
    Public 검색어_OR As Boolean
    Public strList검색어() As String

    Public b검색일자고정 As Boolean
    Public b연동몰매출미포함 As Boolean

    Public 품목포함검색 As Boolean

    '-----------------------------------------------------------------------------------------------------
    '쇼핑몰 개별 추가 조건
    '-----------------------------------------------------------------------------------------------------
    Public 등록일자기준 As Boolean
    Public 수정일자기준 As Boolean
    Public str영업담당자 As String

    '-----------------------------------------------------------------------------------------------------
    '재무제표에서 특정 전표 제외 (2016.03.09)
    '-----------------------------------------------------------------------------------------------------
    Public b입출금전표제외 As Boolean = False
    ''' <summary>
    ''' These initializers only restate the Boolean default. Each new instance starts with all three
    ''' flags False.
    ''' </summary>
    Public b미처리여부 As Boolean = False   '2016.03.15
    Public b오류전표 As Boolean = False     '2016.07.28

    '-----------------------------------------------------------------------------------------------------
    '제약 추가 조건 (2017.01.30)
    '-----------------------------------------------------------------------------------------------------
    Public 제약_b독립몰인증여부 As Boolean
    Public 제약_n자료최대개수 As Integer

    '-----------------------------------------------------------------------------------------------------
    '전표개수 결과
    '-----------------------------------------------------------------------------------------------------
    Public n전표개수 As Long

    '-----------------------------------------------------------------------------------------------------
    '2016.03.09
    '발생금액
    '-----------------------------------------------------------------------------------------------------
    Public d매입금액, d부가세대급금, d매출금액, d부가세예수금, d현금수입, d현금지출 As Double
    Public d반품출고, d반품입고 As Double
    Public d운반비 As Double    '2018.11.12
    Public d운반비예수금 As Double '2018.11.28
    Public d합계금액총계 As Double '2019.12.30
    Public d매출손익합계 As Double '2020.09.01
    Public d카드매출손익합계 As Double '2020.12.04


    ''' <summary>
    ''' Sets n전표개수 and all thirteen result totals to zero. It leaves every search field as it is, so
    ''' the same object can be reused for a new count with the same conditions. Any new total field
    ''' must also be added here, or it keeps its old value between runs.
    ''' </summary>
    Public Sub initResult()
        n전표개수 = 0
        d매입금액 = 0
        d부가세대급금 = 0
        d매출금액 = 0
        d부가세예수금 = 0
        d현금수입 = 0
        d현금지출 = 0
        d반품출고 = 0
        d반품입고 = 0
        d운반비 = 0 '2018.11.12
        d운반비예수금 = 0 '2018.11.28
        d합계금액총계 = 0
        d매출손익합계 = 0
        d카드매출손익합계 = 0
    End Sub

End Class

''' <summary>
''' These fields are Shared and not ReadOnly. Assigning one changes the color for every user of this
''' class in the process.
''' </summary>
Public Class myCOLOR
    Public Shared FCOLOR_이월 As Color = Color.Green

    Public Shared COLOR_일계 As Color = Color.Linen
    Public Shared COLOR_월계 As Color = Color.LightGray
    Public Shared COLOR_누계 As Color = Color.LightYellow
    Public Shared FCOLOR_누계 As Color = Color.Black
    Public Shared COLOR_개별 As Color = Color.LightYellow
    Public Shared COLOR_OFFLINE As Color = Color.LightCyan
    Public Shared COLOR_ONLINE As Color = Color.Linen

    Public Shared COLOR_집계 As Color = Color.White
    Public Shared COLOR_수정수량 As Color = Color.LightSalmon

    Public Shared COLOR_주문확인 As Color = Color.MistyRose
    Public Shared COLOR_주문처리 As Color = Color.LightSalmon
    Public Shared COLOR_취소 As Color = Color.LightGray

    Public Shared COLOR_검사행 As Color = Color.LightSeaGreen

    Public Shared COLOR_상품현재고 As Color = Color.Beige
    Public Shared COLOR_APPROVE As Color = Color.Green
    Public Shared COLOR_CANCEL As Color = Color.DarkCyan

    Public Shared COLOR_MINUS_재고수량 As Color = Color.Blue
    Public Shared COLOR_재고조정수량 As Color = Color.Linen
    Public Shared COLOR_실사재고수량 As Color = Color.LightYellow

    ''' <summary>
    ''' FromArgb with three arguments gives an alpha of 255, so both colors are fully opaque.
    ''' </summary>
    Public Shared COLOR_단종상품 As Color = Color.FromArgb(250, 240, 240)
    Public Shared FCOLOR_단종상품 As Color = Color.FromArgb(100, 100, 100)
End Class
