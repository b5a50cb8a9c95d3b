Partial Public Class StockComparisonForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause on these fields attach to the control.
    ''' Assigning another control to a field moves those handlers to it, and setting the field to
    ''' Nothing detaches them. Renaming a field breaks every Handles clause that names it.
    ''' </summary>
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk세액포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk수량0포함 As System.Windows.Forms.CheckBox
    Friend WithEvents FooterStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents UltraButton1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chk단종포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk분류코드 As System.Windows.Forms.CheckBox
    Friend WithEvents chk음수수량 As System.Windows.Forms.CheckBox
    Friend WithEvents chk양수수량 As System.Windows.Forms.CheckBox
    Friend WithEvents cb분류정렬 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cb제조사정렬 As System.Windows.Forms.ComboBox
    Friend WithEvents cb상품정렬 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The four dock area fields must stay declared alongside this toolbar manager, since toolbars
    ''' dock into them.
    ''' </summary>
    Friend WithEvents ToolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents scb상품분류 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chk분류별인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기타재고 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lb합계수량 As System.Windows.Forms.Label
    Friend WithEvents pm품목정보수정 As System.Windows.Forms.MenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dt기준일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk품번 As System.Windows.Forms.CheckBox
    Friend WithEvents chk등록일자 As System.Windows.Forms.CheckBox
    Friend WithEvents chk소매출가 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단위 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb기초재고등록_주의 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb재고금액세액미포함 As System.Windows.Forms.Label
    Friend WithEvents lb재고금액세액포함 As System.Windows.Forms.Label
    Friend WithEvents chk가로줄인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chk위탁출고수량차감 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents cb창고 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents chk소계표시 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dt비교일자 As System.Windows.Forms.DateTimePicker

#End Region

End Class
