Partial Class SalesOrderForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk취소 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ucb배송방법 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents statusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents spread매출상품 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매출상품_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents spreadPreload As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spreadPreload_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chk전체승인 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체취소 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lb승인처리방법 As System.Windows.Forms.Label
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents splitterTemp As System.Windows.Forms.Splitter
    Friend WithEvents chk주문번호 As System.Windows.Forms.CheckBox
    Friend WithEvents chk주문자id As System.Windows.Forms.CheckBox
    Friend WithEvents chk주문금액 As System.Windows.Forms.CheckBox
    Friend WithEvents cb상점명 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chk결제금액 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cb거래구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chk기타금액 As System.Windows.Forms.CheckBox
    Friend WithEvents chk주문번호2 As System.Windows.Forms.CheckBox
    Friend WithEvents spreadProducts As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spreadProducts_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm전표조회 As System.Windows.Forms.MenuItem
    Friend WithEvents chk택배비원가재계산 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ed택배비명칭 As System.Windows.Forms.TextBox
End Class
