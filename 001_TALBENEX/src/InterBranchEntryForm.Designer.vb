Partial Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed운반비 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox

    Friend WithEvents spread매입매출장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매입매출장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pm행추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm행삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chk부가세계산 As System.Windows.Forms.CheckBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents llb거래처 As System.Windows.Forms.LinkLabel
    Friend WithEvents btn저장후계속 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn저장후닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk거래처최근단가사용 As System.Windows.Forms.CheckBox
    Friend WithEvents ucb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chk품번 As System.Windows.Forms.CheckBox
    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단위 As System.Windows.Forms.CheckBox
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents chk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarControl As System.Windows.Forms.StatusBar
    Friend WithEvents lb품명 As System.Windows.Forms.Label
    Friend WithEvents lb상태 As System.Windows.Forms.Label
    Friend WithEvents ed내부전달사항 As System.Windows.Forms.TextBox
    Friend WithEvents cb거래처코드 As System.Windows.Forms.ComboBox
    Friend WithEvents cb영업담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents chk툴팁표시 As System.Windows.Forms.CheckBox
    Friend WithEvents lb영업담당자 As System.Windows.Forms.Label
    Friend WithEvents lb적요 As System.Windows.Forms.Label
End Class
