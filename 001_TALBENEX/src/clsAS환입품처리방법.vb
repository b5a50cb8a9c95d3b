''' <summary>
''' Maps returned-item handling codes "1" and "2" to stock-type names. Any other code returns an
''' empty string rather than a default name.
''' </summary>
Public Class clsAS환입품처리방법
    Public Const AS재고 = "1"
    Public Const 정상재고 = "2"
    Public Const 명칭_AS재고 = "AS재고"
    Public Const 명칭_정상재고 = "정상재고"

    Public Shared Function get명칭(ByVal str방법 As String) As String
        Select Case str방법
            Case AS재고
                Return 명칭_AS재고
            Case 정상재고
                Return 명칭_정상재고
            Case Else
                Return ""
        End Select
    End Function

End Class
