Partial Class PositionForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn중복검사 As System.Windows.Forms.Button
    Friend WithEvents ed직급코드 As System.Windows.Forms.TextBox
    Friend WithEvents btn신규코드 As System.Windows.Forms.Button
    Friend WithEvents cb권한등급 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents spread직급정보_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread직급정보 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed직급명 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
