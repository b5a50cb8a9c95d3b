Partial Class AfterSalesLedgerForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents tc1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl5 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents spread입고_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread입고 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread출고 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread출고_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread매출 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매출_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread교체 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread교체_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread선출고 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread선출고_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread환입 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread환입_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lb방문예정일시 As System.Windows.Forms.Label
    Friend WithEvents ed방문예정일시 As System.Windows.Forms.TextBox
    Friend WithEvents chk무상AS여부 As System.Windows.Forms.CheckBox
    Friend WithEvents schk미처리 As System.Windows.Forms.CheckBox
    Friend WithEvents schk처리중 As System.Windows.Forms.CheckBox
    Friend WithEvents schk환입대기중 As System.Windows.Forms.CheckBox
    Friend WithEvents schk출고대기중 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급검색 As System.Windows.Forms.Panel
    Friend WithEvents chk고급검색 As System.Windows.Forms.CheckBox
    Friend WithEvents scb처리장소 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
End Class
