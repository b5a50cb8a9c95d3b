''' <summary>
''' Holds the single-character codes for how an invoice's data was entered and turns a code into its
''' short label; any code other than 0, 1, 2 or 9 yields an empty string.
''' </summary>
Public Class cls계산서자료종류
    Public Const 계산서직접입력 As String = "0"
    Public Const 계산서전표사용 As String = "1"
    Public Const 계산서이세로 As String = "2"
    Public Const 계산서트러스빌 As String = "9"

    Public Shared Function get계산서자료종류명(ByVal str종류 As String) As String
        Dim ret As String = ""

        Select Case str종류
            Case cls계산서자료종류.계산서직접입력
                ret = "입력"
            Case cls계산서자료종류.계산서전표사용
                ret = "전표"
            Case cls계산서자료종류.계산서이세로
                ret = "e세로"
            Case cls계산서자료종류.계산서트러스빌
                ret = "트러스빌"
        End Select

        Return ret

    End Function
End Class
