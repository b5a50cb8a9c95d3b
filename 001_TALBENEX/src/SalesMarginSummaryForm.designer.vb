Partial Class SalesMarginSummaryForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk검색항목_품명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk검색항목_규격 As System.Windows.Forms.CheckBox
    Friend WithEvents chk검색항목_품번 As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cb사업장 As System.Windows.Forms.ComboBox
    Friend WithEvents spread집계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread집계표_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
