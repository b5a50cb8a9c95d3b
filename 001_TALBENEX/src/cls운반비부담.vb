''' <summary>
''' Defines the codes for who bears the freight charge ("1" to "4", plus "8" for a receipt of
''' outstanding freight charges) and three ways to turn a code into text. get명칭 uses the
''' customer/own-company labels from the 명칭_ constants. get명칭2 words codes "1" to "4" as other site
''' versus own site, and uses the same label for "8". get명칭and코드 appends "=" and the code, so "3"
''' gives "자사부담(선불)=3". Unknown codes, including "5" to "7", give an empty string, and get명칭and코드
''' then adds no suffix.
''' </summary>
Public Class cls운반비부담

    Public Const 고객부담선불 As String = "1"
    Public Const 고객부담후불 As String = "2"
    Public Const 자사부담선결제 As String = "3"
    Public Const 자사부담후결제 As String = "4"

    Public Const 미수운반비입금 As String = "8"



    Public Shared Function get명칭(ByVal str종류 As String) As String
        Select Case str종류
            Case 고객부담선불
                Return 명칭_고객부담선불

            Case 고객부담후불
                Return 명칭_고객부담후불

            Case 자사부담선결제
                Return 명칭_자사부담선결제

            Case 자사부담후결제
                Return 명칭_자사부담후결제

            Case 미수운반비입금
                Return 명칭_미수운반비입금
        End Select

        Return ""

    End Function
    Public Shared Function get명칭2(ByVal str종류 As String) As String
        Select Case str종류
            Case 고객부담선불
                Return "타사업장부담(선불)"

            Case 고객부담후불
                Return "타사업장부담(후불)"

            Case 자사부담선결제
                Return "자사업장부담(선불)"

            Case 자사부담후결제
                Return "자사업장부담(후불)"


            Case 미수운반비입금
                Return 명칭_미수운반비입금
        End Select

        Return ""

    End Function

    Public Shared Function get명칭and코드(ByVal str종류 As String) As String
        Dim result As String = ""
        Select Case str종류
            Case 고객부담선불
                result = 명칭_고객부담선불
            Case 고객부담후불
                result = 명칭_고객부담후불
            Case 자사부담선결제
                result = 명칭_자사부담선결제
            Case 자사부담후결제
                result = 명칭_자사부담후결제

            Case 미수운반비입금
                result = 명칭_미수운반비입금
        End Select

        If result <> "" Then
            result = result & "=" & str종류
        End If

        Return result

    End Function

    Public Const 명칭_고객부담선불 As String = "고객부담(선불)"
    Public Const 명칭_고객부담후불 As String = "고객부담(후불)"
    Public Const 명칭_자사부담선결제 As String = "자사부담(선불)"
    Public Const 명칭_자사부담후결제 As String = "자사부담(후불)"
    Public Const 명칭_미수운반비입금 As String = "미수운반비입금"


End Class
