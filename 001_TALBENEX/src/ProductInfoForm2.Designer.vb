Partial Class ProductInfoForm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed상품설명 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품제조사 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품모델명 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ed상품검색키워드 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품매출계정 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품카드부가율 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품최대주문허용수량 As System.Windows.Forms.TextBox
    Friend WithEvents chk상품단종여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk상품폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed상품단종일자 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품매입가격 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품도매출가격 As System.Windows.Forms.TextBox
    Friend WithEvents ed상품소매출가격 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents edAS입고기초재고 As System.Windows.Forms.TextBox
    Friend WithEvents ed데모입고기초재고 As System.Windows.Forms.TextBox
    Friend WithEvents ed수탁입고기초재고 As System.Windows.Forms.TextBox
    Friend WithEvents ed데모출고기초수량 As System.Windows.Forms.TextBox
    Friend WithEvents ed위탁출고기초수량 As System.Windows.Forms.TextBox
    Friend WithEvents btn상품분류등록 As System.Windows.Forms.Button
    Friend WithEvents btn코드생성 As System.Windows.Forms.Button
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk매입가격세액포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk매출가격세액포함 As System.Windows.Forms.CheckBox
    Friend WithEvents spread매출단가 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매출단가_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm매출가격자료추가 As System.Windows.Forms.MenuItem
    Friend WithEvents gb기초재고 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label

End Class
