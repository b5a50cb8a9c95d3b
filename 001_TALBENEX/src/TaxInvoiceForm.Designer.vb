Partial Class TaxInvoiceForm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents ed단가4 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액3 As System.Windows.Forms.TextBox
    Friend WithEvents ed공급가액4 As System.Windows.Forms.TextBox
    Friend WithEvents ed세액2 As System.Windows.Forms.TextBox
    Friend WithEvents ed세액3 As System.Windows.Forms.TextBox
    Friend WithEvents ed현금 As System.Windows.Forms.TextBox
    Friend WithEvents ed수표 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상미수금 As System.Windows.Forms.TextBox
    Friend WithEvents ed세액4 As System.Windows.Forms.TextBox
    Friend WithEvents ed책번호_권 As System.Windows.Forms.TextBox
    Friend WithEvents ed책번호_호 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chk거래품목 As System.Windows.Forms.CheckBox
    Friend WithEvents chk비과세1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk비과세2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk비과세3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk비과세4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ed메모 As System.Windows.Forms.TextBox
    Friend WithEvents chk저장여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk금액반올림 As System.Windows.Forms.CheckBox
    Friend WithEvents lbEBTitle As System.Windows.Forms.Label
    Friend WithEvents ed연월일 As System.Windows.Forms.TextBox
    Friend WithEvents chk종이세금계산서 As System.Windows.Forms.CheckBox
    Friend WithEvents lb담당자 As System.Windows.Forms.Label
    Friend WithEvents chk저장만 As System.Windows.Forms.CheckBox
End Class
