Partial Class ProductMatchForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents spread상품목록 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품목록_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk매칭 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents chk상품분류 As System.Windows.Forms.CheckBox
    Friend WithEvents chk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents spreadPreload As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spreadPreload_Sheet1 As FarPoint.Win.Spread.SheetView

End Class
