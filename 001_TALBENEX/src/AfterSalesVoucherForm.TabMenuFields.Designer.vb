Partial Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form 디자이너에서 생성한 코드 "

    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ed매출전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents MainTabs As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents lb방문예정일시 As System.Windows.Forms.Label
    Friend WithEvents chk무상AS여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cb처리장소 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents lb출고예정일시 As System.Windows.Forms.Label
    Friend WithEvents dt방문예정일시 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb출고담당 As System.Windows.Forms.Label
    Friend WithEvents lb운송장번호 As System.Windows.Forms.Label
    Friend WithEvents pmAS이력 As System.Windows.Forms.MenuItem
    Friend WithEvents pm최근거래내역 As System.Windows.Forms.MenuItem
    Friend WithEvents ed운반비 As System.Windows.Forms.TextBox
    Friend WithEvents chk툴팁표시 As System.Windows.Forms.CheckBox
#End Region

End Class
