Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents spread사내게시판 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread사내게시판_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tp인증키 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents btn사내게시판_검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents sdt사내게시판_시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents sdt사내게시판_종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents schk사내게시판_완료 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사내게시판_보류 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사내게시판_취소 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사내게시판_폐기 As System.Windows.Forms.CheckBox
    Friend WithEvents ed사내게시판_내용 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents sed사내게시판_검색어 As System.Windows.Forms.TextBox
    Friend WithEvents sed사내게시판_자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btn사내게시판_갱신 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn사내게시판_추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pnlUpdateInfo As System.Windows.Forms.Panel
    Friend WithEvents lbUpdateInfo As System.Windows.Forms.Label
    Friend WithEvents ExplorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents pnl사내게시판_검색조건 As System.Windows.Forms.Panel
    Friend WithEvents pnl사내게시판_제목 As System.Windows.Forms.Panel
End Class
