''' <summary>
''' Maps AS handling-method codes "0" to "5" to their display names through get명칭. Any unrecognized
''' code returns the same empty name as code "0", so callers always get a displayable string, never
''' Nothing.
''' </summary>
Public Class clsAS처리방법
    Public Const 미지정 = "0"
    Public Const 수리 = "1"
    Public Const 교체 = "2"
    Public Const 선출고 = "3"
    Public Const 용역매출 = "4"
    Public Const 상품매출 = "5"
    Public Const 명칭_미지정 = ""
    Public Const 명칭_수리 = "수리"
    Public Const 명칭_교체 = "교체"
    Public Const 명칭_선출고 = "선출고"
    Public Const 명칭_용역매출 = "용역매출"
    Public Const 명칭_상품매출 = "상품매출"

    Public Shared Function get명칭(ByVal str방법 As String) As String
        Select Case str방법
            Case 미지정
                Return 명칭_미지정
            Case 수리
                Return 명칭_수리
            Case 교체
                Return 명칭_교체
            Case 선출고
                Return 명칭_선출고
            Case 용역매출
                Return 명칭_용역매출
            Case 상품매출
                Return 명칭_상품매출
            Case Else
                Return 명칭_미지정
        End Select
    End Function

End Class
