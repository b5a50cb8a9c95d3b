' Maps delivery-method codes, held as the strings "0" to "9", to display names. 명칭 holds the names
' for codes "1" to "9" at index code minus one, and get명칭 turns a code into its name.
Option Strict Off
Option Explicit On

Public Class cls배송방법
    '*************************************'
    '** 0 :   없 음   **'
    '** 1 :   직접수령   **'
    '** 2 :   자체배송   **'
    '** 3 :   방문설치   **'
    '** 4 :   택배선불   **'
    '** 5 :   택배착불   **'
    '*************************************'
    Public Const 없음 As String = "0"
    Public Const 직접수령 As String = "1"
    Public Const 자체배송 As String = "2"
    Public Const 방문설치 As String = "3"
    Public Const 택배선불 As String = "4"
    Public Const 택배착불 As String = "5"
    Public Const 퀵서비스선불 As String = "6"
    Public Const 퀵서비스착불 As String = "7"
    Public Const 기타선불 As String = "8"
    Public Const 기타착불 As String = "9"

    Public Shared 명칭(8) As String
    Shared Sub New()
        명칭(0) = "직접수령"
        명칭(1) = "자체배송"
        명칭(2) = "방문설치"
        명칭(3) = "택배선불"
        명칭(4) = "택배착불"
        명칭(5) = "퀵서비스선불"
        명칭(6) = "퀵서비스착불"
        명칭(7) = "기타선불"
        명칭(8) = "기타착불"

    End Sub
    Public Shared Function get명칭(ByVal str방법 As String) As String
        Dim idx As Integer
        ' The code is converted to a number and shifted down by one, so "4" gives index 3, which
        ' is 택배선불. "0" gives index -1, which fails the bounds check, so an empty string is
        ' returned.
        idx = CInt(cls공통.checknull(str방법, "N")) - 1
        If idx < LBound(명칭) Or idx > UBound(명칭) Then
            Return ""
        End If
        Return 명칭(idx)
    End Function
End Class
