''' <summary>
''' Defines two integer constants, 1 for single items and 2 for assembled items.
''' </summary>
Public Class cls장돌품목구분
    Public Const 단일품목 As Integer = 1
    Public Const 조립품목 As Integer = 2


End Class
