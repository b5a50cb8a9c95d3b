Partial Class PriceGradeForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn등급자동추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed비율 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed금액 As System.Windows.Forms.TextBox
    Friend WithEvents chk매입가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents btn등급자동삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ichk재고표시 As System.Windows.Forms.CheckBox
    Friend WithEvents ichk매입가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents ichk가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents ichk가격변동표시 As System.Windows.Forms.CheckBox
    Friend WithEvents ichk품목표시 As System.Windows.Forms.CheckBox

End Class
