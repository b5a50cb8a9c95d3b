Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents llb인증키요청 As System.Windows.Forms.LinkLabel
    Friend WithEvents pm사내게시판_추가_초기화포함 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dt시작일자_작업로그 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn검색_작업로그 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어_작업로그 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자_작업로그 As System.Windows.Forms.DateTimePicker
    Friend WithEvents spread작업로그 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread작업로그_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnl작업로그_검색조건 As System.Windows.Forms.Panel
    Friend WithEvents ed작업내용_작업로그 As System.Windows.Forms.RichTextBox
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents ed최대개수_작업로그 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
