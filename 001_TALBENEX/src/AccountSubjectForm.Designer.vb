Partial Public Class AccountSubjectForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents schk수정가능 As System.Windows.Forms.CheckBox
    Friend WithEvents schk수정불가 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk기초잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents cb분류레벨 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb기초잔액 As System.Windows.Forms.RadioButton
    Friend WithEvents rb현잔액 As System.Windows.Forms.RadioButton
    Friend WithEvents chk재무제표항목 As System.Windows.Forms.CheckBox
End Class
