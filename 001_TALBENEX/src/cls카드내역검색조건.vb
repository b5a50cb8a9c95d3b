''' <summary>
''' Carries search settings and result totals as public fields; initResult zeroes the count and
''' amounts so a reused instance starts from clean totals.
''' </summary>
Public Class cls카드내역검색조건
    Public b오픈마켓 As Boolean = False
    Public b당일입금 As Boolean
    Public b전체 As Boolean = False
    Public b입금 As Boolean = False
    Public b폐기 As Boolean = False
    Public 카드구분 As String
    Public 카드번호 As String
    Public 시작일자 As Date
    Public 종료일자 As Date
    Public 검색어 As String
    Public 정렬필드 As String = ""

    '리턴용
    Public n자료개수 As Integer
    Public d미입금액 As Double
    Public d입금액 As Double
    Public d실입금액 As Double


    ''' <summary>
    ''' Resets only the result fields; filters, dates, keyword and sort field keep their values.
    ''' </summary>
    Public Sub initResult()
        n자료개수 = 0
        d미입금액 = 0
        d입금액 = 0
        d실입금액 = 0
    End Sub
End Class
