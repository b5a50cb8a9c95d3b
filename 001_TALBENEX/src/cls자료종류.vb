''' <summary>
''' Defines single-character codes for kinds of ledger records. Each code can be turned into a
''' display name, or returned wrapped in single quotes ready to drop into SQL text as a literal.
''' 일마감여부 and 잔액확인여부 share the code 5, so the two cannot be told apart once stored.
''' </summary>
Public Class cls자료종류
    Public Const 거래 As String = "0"
    Public Const 기초 As String = "1"
    Public Const 일계 As String = "2"
    Public Const 월계 As String = "3"
    Public Const 현재 As String = "4"
    Public Const 일마감여부 As String = "5"
    Public Const 월마감여부 As String = "6"
    Public Const 잔액확인여부 As String = "5"
    Public Const 일반거래 As String = "7"
    Public Const 일반월계 As String = "8"
    Public Const 일반현재 As String = "9"
    Public Const 기초잔액집계여부 As String = "F"

    ''' <summary>
    ''' The cases are tested in order, and 일마감여부 and 잔액확인여부 are both 5, so code 5 returns 일마감. Codes
    ''' with no case here, such as 8, 9 or unknown values, return an empty string.
    ''' </summary>
    Public Shared Function get자료종류명(ByVal str종류 As String) As String
        Dim ret As String = ""

        Select Case str종류
            Case cls자료종류.거래
                ret = "거래"
            Case cls자료종류.기초
                ret = "기초"
            Case cls자료종류.일계
                ret = "일계"
            Case cls자료종류.월계
                ret = "월계"
            Case cls자료종류.현재
                ret = "현잔액"
            Case cls자료종류.일마감여부
                ret = "일마감"
            Case cls자료종류.월마감여부
                ret = "월마감"
            Case cls자료종류.일반거래
                ret = "일반거래"
            Case cls자료종류.기초잔액집계여부
                ret = "기초잔액집계"

        End Select
        Return ret

    End Function

    ''' <summary>
    ''' Each get function returns its code as a quoted SQL literal; for example, get거래 returns '0'
    ''' with the quotes included.
    ''' </summary>
    Public Shared Function get거래() As String
        Return "'" & 거래 & "'"
    End Function

    Public Shared Function get기초() As String
        Return "'" & 기초 & "'"
    End Function

    Public Shared Function get일계() As String
        Return "'" & 일계 & "'"
    End Function

    Public Shared Function get월계() As String
        Return "'" & 월계 & "'"
    End Function

    Public Shared Function get현재() As String
        Return "'" & 현재 & "'"
    End Function

    Public Shared Function get일마감여부() As String
        Return "'" & 일마감여부 & "'"
    End Function
    Public Shared Function get월마감여부() As String
        Return "'" & 월마감여부 & "'"
    End Function
    Public Shared Function get잔액확인여부() As String
        Return "'" & 잔액확인여부 & "'"
    End Function
    Public Shared Function get일반거래() As String
        Return "'" & 일반거래 & "'"
    End Function
    Public Shared Function get기초잔액집계여부() As String
        Return "'" & 기초잔액집계여부 & "'"
    End Function
End Class
