''' <summary>
''' Plain holder of four search values (an account number, a start and end date, and a keyword) with
''' no logic or checks.
''' </summary>
Public Class cls은행계좌내역검색조건
    Public 계좌번호 As String
    Public 시작일자 As DateTime
    Public 종료일자 As DateTime
    Public 검색어 As String
End Class
