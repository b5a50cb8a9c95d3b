Partial Public Class DearMallSalesForm
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    ''' <summary>
    ''' These fields are declared WithEvents, so any Handles clause on them follows whatever
    ''' object the field holds. Replacing a control instance moves its handlers with it, and
    ''' setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ucb배송방법 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls, so renaming or
    ''' retyping one can break callers outside this class.
    ''' </summary>
    Friend WithEvents spread매출상품 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents StatusInfoBar As System.Windows.Forms.StatusBar
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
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
#End Region

End Class
