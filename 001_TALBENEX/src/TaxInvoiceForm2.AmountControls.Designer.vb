Partial Class TaxInvoiceForm2
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Friend WithEvents chk거래품목 As System.Windows.Forms.CheckBox
    Friend WithEvents ed책번호_호 As System.Windows.Forms.TextBox
    Friend WithEvents ed책번호_권 As System.Windows.Forms.TextBox
    Friend WithEvents ed세액4 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed외상미수금 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음 As System.Windows.Forms.TextBox
    Friend WithEvents ed메모 As System.Windows.Forms.TextBox
    Friend WithEvents chk비과세4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk비과세3 As System.Windows.Forms.CheckBox
    Friend WithEvents ed수표 As System.Windows.Forms.TextBox
    Friend WithEvents ed현금 As System.Windows.Forms.TextBox
    Friend WithEvents chk비과세2 As System.Windows.Forms.CheckBox
    Friend WithEvents ed세액3 As System.Windows.Forms.TextBox
    Friend WithEvents ed세액2 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액4 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액3 As System.Windows.Forms.TextBox
    Friend WithEvents ed단가4 As System.Windows.Forms.TextBox
    Friend WithEvents btn저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk비과세1 As System.Windows.Forms.CheckBox
#End Region
End Class
