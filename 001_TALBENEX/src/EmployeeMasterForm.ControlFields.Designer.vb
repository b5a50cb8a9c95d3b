Option Strict Off
Option Explicit On

Partial Public Class EmployeeMasterForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Declared WithEvents so handlers elsewhere in this partial class can attach through Handles
	''' clauses. Renaming a field breaks every Handles clause that names it.
	''' </summary>
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents dt직원입사일자 As System.Windows.Forms.DateTimePicker
	Friend WithEvents ed사용자아이디 As System.Windows.Forms.TextBox
	Friend WithEvents ed사용자암호 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원번호 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원명 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원직책 As System.Windows.Forms.TextBox
	''' <summary>
	''' A DateTimePicker's Value is never Nothing, so an employee with no leave date cannot be told
	''' apart by reading Value alone.
	''' </summary>
	Friend WithEvents dt직원퇴사일자 As System.Windows.Forms.DateTimePicker
	Friend WithEvents ed직원주민번호 As System.Windows.Forms.TextBox
	''' <summary>
	''' Like the leave date, the birth date picker always yields some date, even when none was
	''' entered.
	''' </summary>
	Friend WithEvents dt직원생일 As System.Windows.Forms.DateTimePicker
	Friend WithEvents ed직원전화번호 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원긴급연락처 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원우편번호 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원주소 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원전자우편 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원급여통장 As System.Windows.Forms.TextBox
	Friend WithEvents ed직원비고 As System.Windows.Forms.TextBox
	Friend WithEvents chk직원재직여부 As System.Windows.Forms.CheckBox
	Friend WithEvents rb전체 As System.Windows.Forms.RadioButton
	Friend WithEvents rb재직 As System.Windows.Forms.RadioButton
	Friend WithEvents rb퇴사 As System.Windows.Forms.RadioButton
	Friend WithEvents pm삭제 As System.Windows.Forms.MenuItem
	Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
	Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
	Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
	''' <summary>
	''' ToolbarsManager places its toolbars in these four dock areas, so they must all stay on the
	''' form.
	''' </summary>
	Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
	Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
	Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
	Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
	Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
	Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
	Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
	''' <summary>
	''' The registration, change and discard pickers likewise always hold a date, even for a record
	''' never changed or discarded.
	''' </summary>
	Friend WithEvents dt등록일자 As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
	Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents dt수정일자 As System.Windows.Forms.DateTimePicker
	Friend WithEvents ed폐기자 As System.Windows.Forms.TextBox
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents dt폐기일자 As System.Windows.Forms.DateTimePicker
End Class
