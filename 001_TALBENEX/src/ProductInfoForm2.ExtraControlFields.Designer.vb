Partial Class ProductInfoForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed기초매입가격 As System.Windows.Forms.TextBox
    Friend WithEvents ed적정재고수량 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chk발주서자동등록 As System.Windows.Forms.CheckBox
End Class
