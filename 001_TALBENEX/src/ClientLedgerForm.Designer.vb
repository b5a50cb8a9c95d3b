Partial Class ClientLedgerForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Friend WithEvents lb여신일수 As System.Windows.Forms.Label
    Friend WithEvents chk총액인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급조건 As System.Windows.Forms.Panel
    Friend WithEvents chk고급조건 As System.Windows.Forms.CheckBox
    Friend WithEvents chk제조사포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk일계표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk월계표시 As System.Windows.Forms.CheckBox
    Friend WithEvents lb매출합계금액 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lb매입합계금액 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lb입금합계금액 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lb출금합계금액 As System.Windows.Forms.Label
    Friend WithEvents lb수금예정액 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chk기본여신한도일수 As System.Windows.Forms.CheckBox
    Friend WithEvents ed기본여신한도일수 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk카드매출입금표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk잔액확인여부 As System.Windows.Forms.CheckBox
    Friend WithEvents lb잔액기준일자 As System.Windows.Forms.Label
    Friend WithEvents pnl잔액확인 As System.Windows.Forms.Panel
    Friend WithEvents llb거래처정보 As System.Windows.Forms.LinkLabel
    Friend WithEvents llb계정별원장 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lb순잔액 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lb선수금잔액 As System.Windows.Forms.Label
    Friend WithEvents lb대여금잔액 As System.Windows.Forms.Label
    Friend WithEvents lb선급금잔액 As System.Windows.Forms.Label
    Friend WithEvents lb차입금잔액 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ed외상잔액확인적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상잔액확인비고 As System.Windows.Forms.TextBox
    Friend WithEvents chkAS내역포함 As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lb미수금잔액 As System.Windows.Forms.Label
    Friend WithEvents lb미지급금잔액 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents label카드미수잔액 As System.Windows.Forms.Label
    Friend WithEvents lb사업자번호 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lb결제일자 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
#End Region
End Class
