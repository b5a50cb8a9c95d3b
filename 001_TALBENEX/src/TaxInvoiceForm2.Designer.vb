Partial Class TaxInvoiceForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents rb영수 As System.Windows.Forms.RadioButton
    Friend WithEvents rb청구 As System.Windows.Forms.RadioButton
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed년월일 As System.Windows.Forms.TextBox
    Friend WithEvents pdoc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents dlgPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ed합계공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계세액 As System.Windows.Forms.TextBox
    Friend WithEvents ed공란수 As System.Windows.Forms.TextBox
    Friend WithEvents lb상호 As System.Windows.Forms.Label
    Friend WithEvents lb사업자번호 As System.Windows.Forms.Label
    Friend WithEvents lb대표자성명 As System.Windows.Forms.Label
    Friend WithEvents lb사업장주소 As System.Windows.Forms.Label
    Friend WithEvents lb업태 As System.Windows.Forms.Label
    Friend WithEvents lb종목 As System.Windows.Forms.Label
    Friend WithEvents ed월일1 As System.Windows.Forms.TextBox
    Friend WithEvents ed품목1 As System.Windows.Forms.TextBox
    Friend WithEvents ed일련번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed수량1 As System.Windows.Forms.TextBox
    Friend WithEvents ed단가1 As System.Windows.Forms.TextBox
    Friend WithEvents ed규격1 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액1 As System.Windows.Forms.TextBox
    Friend WithEvents ed세액1 As System.Windows.Forms.TextBox
    Friend WithEvents ed월일2 As System.Windows.Forms.TextBox
    Friend WithEvents ed월일3 As System.Windows.Forms.TextBox
    Friend WithEvents ed월일4 As System.Windows.Forms.TextBox
    Friend WithEvents ed품목2 As System.Windows.Forms.TextBox
    Friend WithEvents ed품목3 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액2 As System.Windows.Forms.TextBox
    Friend WithEvents ed단가2 As System.Windows.Forms.TextBox
    Friend WithEvents ed규격2 As System.Windows.Forms.TextBox
    Friend WithEvents ed수량2 As System.Windows.Forms.TextBox
    Friend WithEvents ed단가3 As System.Windows.Forms.TextBox
    Friend WithEvents ed규격3 As System.Windows.Forms.TextBox
    Friend WithEvents ed수량3 As System.Windows.Forms.TextBox
    Friend WithEvents ed품목4 As System.Windows.Forms.TextBox
    Friend WithEvents ed수량4 As System.Windows.Forms.TextBox
    Friend WithEvents ed규격4 As System.Windows.Forms.TextBox
End Class
