Partial Class EnvironmentSettingsForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents edDB명_상품마스터 As System.Windows.Forms.TextBox
    Friend WithEvents chkDB분리_상품마스터 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents edDB소유자_상품마스터 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents spread상품마스터 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품마스터_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed테이블명_상품마스터 As System.Windows.Forms.TextBox
    Friend WithEvents spread거래처마스터 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread거래처마스터_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkDB분리_거래처마스터 As System.Windows.Forms.CheckBox
    Friend WithEvents edDB명_거래처마스터 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents edDB소유자_거래처마스터 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ed테이블명_거래처마스터 As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ed사업자번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed상호 As System.Windows.Forms.TextBox
    Friend WithEvents ed대표자 As System.Windows.Forms.TextBox
    Friend WithEvents ed우편번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents ed업태 As System.Windows.Forms.TextBox
    Friend WithEvents ed업종 As System.Windows.Forms.TextBox
    Friend WithEvents ed주요품목 As System.Windows.Forms.TextBox
    Friend WithEvents ed홈페이지 As System.Windows.Forms.TextBox
    Friend WithEvents ed전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents ed팩스 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents edDB_UID As System.Windows.Forms.TextBox
    Friend WithEvents DbPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents btn테이블생성 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn연결테스트 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btn확인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn적용 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents edDB_포트 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SettingsTabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl

End Class
