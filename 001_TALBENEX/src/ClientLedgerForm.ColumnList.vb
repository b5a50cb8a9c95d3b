' Numbers the ledger columns from zero in declaration order inside the form's partial class,
' ending with a member that holds the column count.
Imports FarPoint.Win
Imports FarPoint.Win.Spread


Partial Public Class ClientLedgerForm : Inherits System.Windows.Forms.Form

    Enum COL_LIST As Integer
        거래일자 = 0
        전표번호
        이전전표번호
        전표종류
        계정코드
        적요
        창고번호
        수량
        단가
        금액
        결제방법
        거래금액
        외상매출금
        외상매입금
        외상매출금차변
        외상매출금대변
        외상매출금잔액
        카드외상매출금차변
        카드외상매출금대변
        카드외상매출금잔액
        외상매입금차변
        외상매입금대변
        외상매입금잔액
        외상잔액
        이전거래일자
        이전전표종류
        ID
        행구분
        ''' <summary>
        ''' COUNT comes after the last column (행구분 = 27), so it equals 28, the number of columns.
        ''' </summary>
        COUNT
    End Enum

    
End Class
