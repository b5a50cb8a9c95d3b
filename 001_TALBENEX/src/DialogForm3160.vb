Option Strict Off
Option Explicit On

''' <summary>
''' 3160: the borrowings book (차입금대장), the ledger of the short- and long-term borrowing accounts.
''' </summary>
Public Class DialogForm3160
    Inherits SubLedgerForm

    Public Sub New()
        MyBase.New("3160-차입금대장", New String() {cls계정코드.단기차입금, cls계정코드.장기차입금})
    End Sub
End Class
