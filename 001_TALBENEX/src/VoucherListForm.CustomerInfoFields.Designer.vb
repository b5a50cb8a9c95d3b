Partial Class VoucherListForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents pm국세청전송요청 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents pm계산서이메일재전송 As System.Windows.Forms.MenuItem
    Friend WithEvents btn전자문서상태수신 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pm계산서발행 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents lb합계금액총계 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익비율 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익비율2 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익비율3 As System.Windows.Forms.Label
    Friend WithEvents lb매출손익총계 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lb사업자번호 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lb팩스번호 As System.Windows.Forms.Label
    Friend WithEvents lb대표자 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents lb담당자 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lb이메일 As System.Windows.Forms.Label
    Friend WithEvents ed전화번호 As System.Windows.Forms.TextBox
    Friend WithEvents schk미처리 As System.Windows.Forms.CheckBox
    Friend WithEvents schk오류전표 As System.Windows.Forms.CheckBox
End Class
