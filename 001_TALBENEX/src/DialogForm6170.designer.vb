Partial Class DialogForm6170
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk가격변동표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk품목표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk매입가격표시 As System.Windows.Forms.CheckBox
End Class
