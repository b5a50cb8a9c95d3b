Partial Class BankAccountForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents dt기준일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm폐기 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents pm미리보기 As System.Windows.Forms.MenuItem
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents pm입출금내역조회 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents chk기초잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As Panel
End Class
