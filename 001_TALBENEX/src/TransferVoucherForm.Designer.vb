Partial Class TransferVoucherForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk툴팁표시 As System.Windows.Forms.CheckBox
    Friend WithEvents lb대차비교 As System.Windows.Forms.Label
    Friend WithEvents chk상계후잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents lb차변합계 As System.Windows.Forms.Label
    Friend WithEvents lb대변합계 As System.Windows.Forms.Label
    Friend WithEvents spread계정과목 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread계정과목_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed외상매입잔액 As System.Windows.Forms.TextBox
    Friend WithEvents pnl전표내용상단 As System.Windows.Forms.Panel
    Friend WithEvents pnl전표내용하단 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb현금잔액 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lb계좌잔액 As System.Windows.Forms.Label
End Class
