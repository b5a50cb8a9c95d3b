''' <summary>
''' Holds one-character string codes for ten statement kinds, running "1" through "9" and then "A".
''' </summary>
Public Class cls계산서종류
    Public Const 거래명세서 As String = "1"
    Public Const 세금계산서 As String = "2"
    Public Const 간이계산서 As String = "3"
    Public Const 입금영수증 As String = "4"
    Public Const 매입세금계산서 As String = "5"
    Public Const 입금표 As String = "6"
    Public Const 카드전표 As String = "7"
    Public Const 계약서 As String = "8"
    Public Const 청구서 As String = "9"
    Public Const 과태료 As String = "A"
End Class
