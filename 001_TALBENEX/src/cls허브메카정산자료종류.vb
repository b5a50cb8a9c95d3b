' Maps the settlement data type codes held in shared fields to display names. Other classes store
' the code and call get명칭 to build labels.
Option Strict Off
Option Explicit On

Public Class cls허브메카정산자료종류

    Public Shared 모점정산 As String = "1"
    Public Shared 대리점정산 As String = "2"
    Public Shared 가입자정산 As String = "3"
    Public Shared 모점해지정산 As String = "4"
    Public Shared 대리점해지정산 As String = "5"
    Public Shared 상품정보 As String = "9"

    ''' <summary>
    ''' Compares the code with each shared field. A code not among the six, such as "7", returns "".
    ''' </summary>
    Public Shared Function get명칭(ByVal strVal As String) As String

        Dim ret As String = ""

        Select Case strVal
            Case 모점정산
                ret = "모점정산"
            Case 대리점정산
                ret = "대리점정산"
            Case 가입자정산
                ret = "가입자정산"
            Case 모점해지정산
                ret = "모점해지정산"
            Case 대리점해지정산
                ret = "대리점해지정산"
            Case 상품정보
                ret = "상품정보"
        End Select

        Return ret

    End Function
End Class
