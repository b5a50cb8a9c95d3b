Partial Class ProductMasterForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainTabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents schk상품명 As System.Windows.Forms.CheckBox
    Friend WithEvents schk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents schk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents schk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents schk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents schk상품코드 As System.Windows.Forms.CheckBox
    Friend WithEvents schk키워드 As System.Windows.Forms.CheckBox
    Friend WithEvents schk설명 As System.Windows.Forms.CheckBox

End Class
