Partial Class OrderSettlementForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents cb검색일 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cb검색항목 As System.Windows.Forms.ComboBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents chk상품코드 As System.Windows.Forms.CheckBox
End Class
