Option Strict Off
Option Explicit On

''' <summary>
''' 3100 (기타 보조부): the ledger of the accounts of one subsidiary book, e.g. 3160 차입금대장,
''' 3170 대여금대장 or 3180 소모품비대장, on the layout of 3070 (계정별 원장).
''' </summary>
Public Class SubLedgerForm
    Inherits DialogForm3070

    ''' <param name="strScrId">The book's screen id, e.g. "3170-대여금대장".</param>
    ''' <param name="str계정코드목록">The accounts of the book.</param>
    Public Sub New(ByVal strScrId As String, ByVal str계정코드목록() As String)
        MyBase.New()
        m_strScrId = strScrId
        m_str계정코드목록 = str계정코드목록
    End Sub
End Class
