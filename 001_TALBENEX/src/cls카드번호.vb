''' <summary>
''' Splits a card record string on '=' and returns one field by position: card type at 0, number at
''' 1, name at 2 and bank name at 3, as fixed by the n constants. Each shared getter passes its
''' constant to getValue, which trims only the whole string. For example, "A=1234=X" gives "1234"
''' for index 1 and "" for index 3. Empty input gives "". On an exception it returns "" and passes
''' the exception text to cls작업이벤트.write레코드. The instance fields are never filled by these
''' functions.
''' </summary>
Public Class cls카드번호
    Public 카드구분 As String
    Public 카드번호 As String
    Public 카드명 As String
    Public 거래은행명 As String

    Public Const n카드구분 As Integer = 0
    Public Const n카드번호 As Integer = 1
    Public Const n카드명 As Integer = 2
    Public Const n거래은행명 As Integer = 3


    Public Shared Function get카드구분(ByVal strVal As String) As String
        Return getValue(strVal, n카드구분)
    End Function
    Public Shared Function get카드번호(ByVal strVal As String) As String
        Return getValue(strVal, n카드번호)
    End Function
    Public Shared Function get카드명(ByVal strVal As String) As String
        Return getValue(strVal, n카드명)
    End Function
    Public Shared Function get거래은행명(ByVal strVal As String) As String
        Return getValue(strVal, n거래은행명)
    End Function
    Public Shared Function getValue(ByVal str카드번호 As String, ByVal nIndex As Integer) As String
        '------------------------------------------------------------------------------------
        Dim arr카드정보() As String

        Dim sReturn As String
        Try
            sReturn = Trim(str카드번호)
            If sReturn <> "" Then
                arr카드정보 = sReturn.Split("="c)
                If UBound(arr카드정보) >= nIndex Then
                    sReturn = arr카드정보(nIndex)
                Else
                    sReturn = ""
                End If
            End If

        Catch ex As Exception
            sReturn = ""
            cls작업이벤트.write레코드("", g_작업환경.작업자아이디, ex.ToString, "함수처리", "4", "", 0)
        End Try

        Return sReturn
    End Function
End Class
