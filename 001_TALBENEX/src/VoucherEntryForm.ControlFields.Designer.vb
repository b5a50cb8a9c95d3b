Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents pm전표속성 As System.Windows.Forms.MenuItem
    Friend WithEvents chk계좌고정 As System.Windows.Forms.CheckBox
    Friend WithEvents chk카드고정 As System.Windows.Forms.CheckBox
End Class
