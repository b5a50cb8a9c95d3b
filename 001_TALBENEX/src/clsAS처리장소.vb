''' <summary>
''' Maps processing-location codes to names. Codes "1" to "3" get their own names, while "9" and any
''' unrecognized code both return 명칭_기타, so get명칭 never returns an empty string.
''' </summary>
Public Class clsAS처리장소
    Public Const 내부처리 = "1"
    Public Const 출장처리 = "2"
    Public Const 외부의뢰 = "3"
    Public Const 기타 = "9"
    Public Const 명칭_내부 = "내부처리"
    Public Const 명칭_출장 = "출장처리"
    Public Const 명칭_의뢰 = "외부의뢰"
    Public Const 명칭_기타 = "기타"

    Public Shared Function get명칭(ByVal str방법 As String) As String
        Select Case str방법
            Case 내부처리
                Return 명칭_내부
            Case 출장처리
                Return 명칭_출장
            Case 외부의뢰
                Return 명칭_의뢰
            Case 기타
                Return 명칭_기타
            Case Else
                Return 명칭_기타
        End Select
    End Function

End Class
