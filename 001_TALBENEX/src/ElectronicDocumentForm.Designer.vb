Partial Class ElectronicDocumentForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents chk책번호 As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm발행 As System.Windows.Forms.MenuItem
    Friend WithEvents pm발행취소 As System.Windows.Forms.MenuItem
    Friend WithEvents pm매입계산서수신 As System.Windows.Forms.MenuItem
    Friend WithEvents pm수신승인 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents pm이메일재전송 As System.Windows.Forms.MenuItem
    Friend WithEvents pm국세청전송요청 As System.Windows.Forms.MenuItem
    Friend WithEvents btn전자문서상태수신 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pm수신거부 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pm영구삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents btn가져오기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn내보내기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents spreadImport As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spreadImport_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pm선택 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem

End Class
