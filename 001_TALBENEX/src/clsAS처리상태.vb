''' <summary>
''' Defines status codes "1" to "12" and turns a code into its name by using the number minus one as
''' an index into 명칭, so the array order must match the constants. Codes outside the array bounds,
''' such as "13", return an empty string.
''' </summary>
Public Class clsAS처리상태
    Public Const 접수완료 = "1"
    Public Const 처리중 = "2"
    Public Const 처리완료 = "3"
    Public Const 선출고대기중 = "4"
    Public Const 선출고완료 = "5"
    Public Const 환입대기중 = "6"
    Public Const 환입완료 = "7"
    Public Const 출고대기중 = "8"
    Public Const 출고완료 = "9"
    Public Const 접수취소 = "10"
    Public Const 고객요청취소 = "11"
    Public Const 처리불가취소 = "12"
    Public Shared 명칭 As String() = {"접수완료", "처리중", "처리완료", "선출고대기중", "선출고완료", "환입대기중", "환입완료", "출고대기중", "출고완료", "접수취소", "고객요청취소", "처리불가취소"}

    Public Shared Function get명칭(ByVal str상태 As String) As String
        Dim i상태 As Integer = CInt(cls공통.checknull(str상태, "N")) - 1
        If (i상태 < LBound(명칭) Or i상태 > UBound(명칭)) Then
            Return ""
        Else
            Return 명칭(i상태)
        End If
    End Function


End Class
