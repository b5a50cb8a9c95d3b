Partial Class AfterSalesLedgerForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lb상품명 As System.Windows.Forms.Label
    Friend WithEvents splt상품리스트 As System.Windows.Forms.Splitter
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents schk세부내용 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents schk상품 As System.Windows.Forms.CheckBox

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lb전표개수 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents pmAS교체 As System.Windows.Forms.MenuItem
    Friend WithEvents pmAS출고 As System.Windows.Forms.MenuItem
    Friend WithEvents pm대체전표 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents pmAS입고 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents pm데모출고 As System.Windows.Forms.MenuItem
    Friend WithEvents pm위탁출고 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents pm데모입고 As System.Windows.Forms.MenuItem
    Friend WithEvents pm수탁입고 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents pm입금전표 As System.Windows.Forms.MenuItem
    Friend WithEvents pm출금전표 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents pm매입전표 As System.Windows.Forms.MenuItem
    Friend WithEvents pm매출전표 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents pmAS선출고 As System.Windows.Forms.MenuItem
    Friend WithEvents pm재고조정 As System.Windows.Forms.MenuItem
    Friend WithEvents MessageStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip


    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ed접수시간 As System.Windows.Forms.TextBox
    Friend WithEvents ed접수전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed접수담당자 As System.Windows.Forms.TextBox
    Friend WithEvents ed접수장소 As System.Windows.Forms.TextBox
    Friend WithEvents ed접수일자 As System.Windows.Forms.TextBox
    Friend WithEvents ed접수내용 As System.Windows.Forms.RichTextBox
    Friend WithEvents spread관리대장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread관리대장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed처리내용 As System.Windows.Forms.RichTextBox
    Friend WithEvents ed처리담당자 As System.Windows.Forms.TextBox
    Friend WithEvents chk처리완료여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed고장원인 As System.Windows.Forms.RichTextBox
    Friend WithEvents ed수리비 As System.Windows.Forms.TextBox
End Class
