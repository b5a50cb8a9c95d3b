''' <summary>
''' Eight string constants, "0" through "7", each naming one kind of key.
''' </summary>
Public Class cls인증키종류
 Public Const 만상 As String = "0"
 Public Const G마켓 As String = "1"
 Public Const 다나와 As String = "2"
 Public Const 에누리 As String = "3"
 Public Const 독립몰연동 As String = "4"
 Public Const 디어몰 As String = "5"
 Public Const 업데이트여부 As String = "6"
 Public Const AS관리 As String = "7"
End Class
