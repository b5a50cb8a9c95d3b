Partial Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnl검색조건 As System.Windows.Forms.GroupBox
    Friend WithEvents btn신규번호 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents MainTabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tp자료속성 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cb직원사용권한 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cb직원직급 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btn우편번호 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents spread직원마스터 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread직원마스터_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cb직원부서 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents ed직원회사연락처 As System.Windows.Forms.TextBox
    Friend WithEvents cb직원부서장 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents cb직원은행코드 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cb권한그룹코드 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents cb검색항목 As System.Windows.Forms.ComboBox
End Class
