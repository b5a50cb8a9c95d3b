''' <summary>
''' Defines the authentication key kinds as string codes "0" through "7", so callers store and
''' compare short codes.
''' </summary>
Public Class cls인증키종류

    Public Const telreno As String = "0"
    Public Const G마켓 As String = "1"
    Public Const 다나와 As String = "2"
    Public Const 에누리 As String = "3"
    Public Const 독립몰연동 As String = "4"
    Public Const 디어몰 As String = "5"
    Public Const 업데이트여부 As String = "6"
    Public Const AS관리 As String = "7"

End Class

''' <summary>
''' Rounding-method constants whose values repeat their own names as text.
''' </summary>
Public Class cls소수점처리방법
    Public Const 반올림 As String = "반올림"
    Public Const 올림 As String = "올림"
    Public Const 버림 As String = "버림"
End Class
