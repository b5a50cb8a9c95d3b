Option Strict Off
Option Explicit On

''' <summary>
''' 전표 화면에서 Alt+1, Alt+2로 여는 거래처 조회: 5610-거래처 최근 거래내역과 5310-거래처원장.
''' 두 화면은 모달로 열리고 닫히면 버린다. 거래처가 지정되지 않았으면 알리고 열지 않는다.
''' 조회 화면이 열렸다 닫혔으면 True (호출한 화면은 그때 품목 시트로 포커스를 돌린다).
''' </summary>
Public NotInheritable Class cls거래처조회

    Private Sub New()
    End Sub

    Private Shared Function check거래처(ByVal str거래처코드 As String) As Boolean
        If Trim(str거래처코드 & "") = "" Then
            MsgBox("거래처를 지정하지 않았습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' 거래처의 기초부터 현재까지의 최근 거래내역 (5610).
    ''' </summary>
    Public Shared Function show최근거래내역(ByVal scrid As String, ByVal str거래처코드 As String, ByVal str거래처명 As String) As Boolean
        If Not check거래처(str거래처코드) Then Return False
        Try
            Using scr5610 As New CustomerRecentTradesForm
                scr5610.m_str거래처코드 = str거래처코드
                scr5610.m_str거래처명 = str거래처명
                scr5610.m_strCallerID = cls공통.getScrId(scrid)
                scr5610.m_dt시작일자 = Date.Parse(DatabaseManager.cls기준일자종류.기초)
                scr5610.m_dt종료일자 = Date.Parse(DatabaseManager.cls기준일자종류.현재)
                scr5610.m_b최근거래조회 = True
                scr5610.ShowDialog()
            End Using
            Return True
        Catch ex As Exception
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 거래처원장 (5310). 전표에는 상호가 따로 없어 거래처명을 상호로 넘긴다.
    ''' </summary>
    Public Shared Function show거래처원장(ByVal scrid As String, ByVal str거래처코드 As String, ByVal str거래처명 As String) As Boolean
        If Not check거래처(str거래처코드) Then Return False
        Try
            Using scr5310 As New ClientLedgerForm(False)
                scr5310.m_strCallerID = cls공통.getScrId(scrid)
                scr5310.m_str거래처코드 = str거래처코드
                scr5310.m_str거래처명 = str거래처명
                scr5310.m_str거래처상호 = str거래처명
                scr5310.ShowDialog()
            End Using
            Return True
        Catch ex As Exception
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function
End Class
