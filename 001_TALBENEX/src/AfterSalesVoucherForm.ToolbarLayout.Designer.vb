Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.data.sqlclient
Imports System.Math
Imports System.Convert
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class AfterSalesVoucherForm
	Inherits System.Windows.Forms.Form
	
#Region "Windows 폼디자이너에서 생성한 코드"
	
	'참고: 다음 프로시저는 Windows 폼디자이너에 필요합니다.
	'Windows 폼디자이너를 사용하여 수정할 수 있습니다.  
	'코드 편집기에서는 수정하지 마십시오.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AfterSalesVoucherForm))
		Dim Toolbars_Toolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
		Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("접수증")
		Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
		Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
		Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후접수증")
		Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
		Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
		Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
		Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
		Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
		Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
		Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
		Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
		Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
		Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
		Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
		Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
		Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
		Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
		Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
		Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
		Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
		Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
		Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
		Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
		Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
		Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
		Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
		Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
		Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
		Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
		Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
		Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
		Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
		Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
		Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
		Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
		Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
		Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
		Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
		Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
		Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
		Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
		Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후닫기")
		Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후접수증")
		Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("접수증")
		Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
		Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
		Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
		Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
		Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
		Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
		Me.chk폐기여부.Size = New System.Drawing.Size(48, 20)
		Me.chk폐기여부.TabIndex = 50
		Me.chk폐기여부.TabStop = False
		Me.chk폐기여부.Text = "폐기"
		Me.ed폐기일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
		Me.ed폐기일시.Location = New System.Drawing.Point(128, 280)
		Me.ed폐기일시.Name = "ed폐기일시"
		Me.ed폐기일시.ReadOnly = True
		Me.ed폐기일시.Size = New System.Drawing.Size(124, 21)
		Me.ed폐기일시.TabIndex = 51
		Me.ed폐기일시.Text = "2006-01-19 13:10:10"
		Me.ed폐기자.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
		Me.ed폐기자.Location = New System.Drawing.Point(56, 280)
		Me.ed폐기자.Name = "ed폐기자"
		Me.ed폐기자.ReadOnly = True
		Me.ed폐기자.Size = New System.Drawing.Size(68, 21)
		Me.ed폐기자.TabIndex = 52
		Me.ed폐기자.Text = "폐기자"
		Me.ed수정일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
		Me.ed수정일시.Location = New System.Drawing.Point(384, 280)
		Me.ed수정일시.Name = "ed수정일시"
		Me.ed수정일시.ReadOnly = True
		Me.ed수정일시.Size = New System.Drawing.Size(124, 21)
		Me.ed수정일시.TabIndex = 40
		Me.ed수정일시.Text = "2006-01-19 13:10:10"
		Me.ed수정자.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
		Me.ed수정자.Location = New System.Drawing.Point(312, 280)
		Me.ed수정자.Name = "ed수정자"
		Me.ed수정자.ReadOnly = True
		Me.ed수정자.Size = New System.Drawing.Size(68, 21)
		Me.ed수정자.TabIndex = 41
		Me.ed수정자.Text = "수정자"
		Me.Label24.Location = New System.Drawing.Point(264, 284)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(48, 16)
		Me.Label24.TabIndex = 0
		Me.Label24.Text = "수정자:"
		'
		'Toolbars
		'
		Me.Toolbars.DesignerFlags = 1
		Me.Toolbars.DockWithinContainer = Me
		Me.Toolbars.ShowFullMenusDelay = 500
		Me.Toolbars.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
		Toolbars_Toolbar1.DockedColumn = 0
		Toolbars_Toolbar1.DockedRow = 0
		Appearance16.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
		Toolbars_Toolbar1.Settings.Appearance = Appearance16
		Toolbars_Toolbar1.Text = "utbm1"
		ButtonTool5.InstanceProps.IsFirstInGroup = True
		Toolbars_Toolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
		Me.Toolbars.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {Toolbars_Toolbar1})
		Appearance3.Image = 7
		ButtonTool6.SharedProps.AppearancesLarge.Appearance = Appearance3
		Appearance4.Image = CType(resources.GetObject("Appearance7.Image"), Object)
		ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance4
		ButtonTool6.SharedProps.Caption = "수정(Ent)"
		ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance21.Image = CType(resources.GetObject("Appearance8.Image"), Object)
		ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance21
		ButtonTool9.SharedProps.Caption = "조회(Spc)"
		ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance22.Image = CType(resources.GetObject("Appearance9.Image"), Object)
		ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance22
		ButtonTool10.SharedProps.Caption = "폐기(F4)"
		ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance7.Image = CType(resources.GetObject("Appearance10.Image"), Object)
		ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance7
		ButtonTool11.SharedProps.Caption = "수정전전표"
		ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance9.Image = CType(resources.GetObject("Appearance11.Image"), Object)
		ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance9
		ButtonTool7.SharedProps.Caption = "엑셀저장"
		ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance10.Image = CType(resources.GetObject("Appearance12.Image"), Object)
		ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance10
		ButtonTool8.SharedProps.Caption = "명세서(F9)"
		ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
		Appearance11.Image = CType(resources.GetObject("Appearance13.Image"), Object)
		ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance11
		ButtonTool16.SharedProps.Caption = "계산서(F10)"
		ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
		ButtonTool15.SharedProps.Caption = "일마감(F12)"
		ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance40.Image = CType(resources.GetObject("Appearance14.Image"), Object)
		ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance40
		ButtonTool17.SharedProps.Caption = "닫기"
		ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Appearance20.Image = CType(resources.GetObject("Appearance15.Image"), Object)
		PopupMenuTool1.SharedProps.AppearancesSmall.Appearance = Appearance20
		PopupMenuTool1.SharedProps.Caption = "신규"
		PopupMenuTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool23.InstanceProps.IsFirstInGroup = True
		ButtonTool27.InstanceProps.IsFirstInGroup = True
		ButtonTool29.InstanceProps.IsFirstInGroup = True
		PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30})
		Appearance23.ForeColor = System.Drawing.Color.Red
		ButtonTool31.SharedProps.AppearancesSmall.Appearance = Appearance23
		ButtonTool31.SharedProps.Caption = "입금전표"
		ButtonTool31.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
		Appearance24.ForeColor = System.Drawing.Color.Blue
		ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance24
		ButtonTool32.SharedProps.Caption = "출금전표"
		ButtonTool32.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
		ButtonTool33.SharedProps.Caption = "매입전표"
		ButtonTool33.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
		ButtonTool34.SharedProps.Caption = "매출전표"
		ButtonTool34.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
		ButtonTool35.SharedProps.Caption = "대체전표"
		ButtonTool36.SharedProps.Caption = "AS입고"
		ButtonTool37.SharedProps.Caption = "AS출고"
		ButtonTool38.SharedProps.Caption = "AS교체"
		ButtonTool39.SharedProps.Caption = "AS선출고"
		ButtonTool40.SharedProps.Caption = "데모수탁"
		ButtonTool41.SharedProps.Caption = "데모위탁"
		ButtonTool42.SharedProps.Caption = "판매수탁"
		ButtonTool43.SharedProps.Caption = "판매위탁"
		ButtonTool44.SharedProps.Caption = "재고조정"
		Appearance12.Image = CType(resources.GetObject("Appearance18.Image"), Object)
		ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance12
		ButtonTool12.SharedProps.Caption = "저장 후 명세서출력"
		ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.None
		Appearance13.Image = CType(resources.GetObject("Appearance19.Image"), Object)
		ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance13
		ButtonTool13.SharedProps.Caption = "저장 후 닫기(F12)"
		ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool13.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
		Appearance34.Image = CType(resources.GetObject("Appearance20.Image"), Object)
		ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance34
		ButtonTool14.SharedProps.Caption = "저장 후 접수증출력(CTRL+F12)"
		ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		ButtonTool14.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
		Appearance35.Image = CType(resources.GetObject("Appearance21.Image"), Object)
		ButtonTool45.SharedProps.AppearancesSmall.Appearance = Appearance35
		ButtonTool45.SharedProps.Caption = "접수증"
		ButtonTool45.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
		Me.Toolbars.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool7, ButtonTool8, ButtonTool16, ButtonTool15, ButtonTool17, PopupMenuTool1, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool45})
		Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
		Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
		Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
		Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
		Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(932, 27)
		Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.Toolbars
		Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
		Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
		Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 691)
		Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
		Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(932, 0)
		Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.Toolbars
		Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
		Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
		Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
		Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
		Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 664)
		Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.Toolbars
		Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
		Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
		Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
		Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(932, 27)
		Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
		Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 664)
		Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.Toolbars
		'
		'ToolTip1
		'
		Me.ToolTip1.AutomaticDelay = 100
		Me.ToolTip1.AutoPopDelay = 4000
		Me.ToolTip1.InitialDelay = 100
		Me.ToolTip1.ReshowDelay = 20
		'
		'chk툴팁표시
		'
		Me.chk툴팁표시.Checked = True
		Me.chk툴팁표시.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk툴팁표시.ForeColor = System.Drawing.Color.Blue
		Me.chk툴팁표시.Location = New System.Drawing.Point(848, 4)
		Me.chk툴팁표시.Name = "chk툴팁표시"
		Me.chk툴팁표시.Size = New System.Drawing.Size(76, 20)
		Me.chk툴팁표시.TabIndex = 36
		Me.chk툴팁표시.Text = "툴팁표시"
		Me.ToolTip1.SetToolTip(Me.chk툴팁표시, "각 항목에 대한 툴팁(도움말) 표시 여부를 지정합니다.")
		'
		'MainTabs
		'
		Me.MainTabs.Controls.Add(Me.UltraTabSharedControlsPage1)
		Me.MainTabs.Controls.Add(Me.UltraTabPageControl1)
		Me.MainTabs.Controls.Add(Me.UltraTabPageControl2)
		Me.MainTabs.Controls.Add(Me.UltraTabPageControl3)
		Me.MainTabs.Controls.Add(Me.UltraTabPageControl4)
		Me.MainTabs.Controls.Add(Me.UltraTabPageControl5)
		Me.MainTabs.Controls.Add(Me.UltraTabPageControl6)
		Me.MainTabs.Dock = System.Windows.Forms.DockStyle.Fill
		Me.MainTabs.Location = New System.Drawing.Point(0, 220)
		Me.MainTabs.Name = "tc1"
		Me.MainTabs.SharedControlsPage = Me.UltraTabSharedControlsPage1
		Me.MainTabs.Size = New System.Drawing.Size(932, 163)
		Me.MainTabs.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
		Me.MainTabs.TabIndex = 2
		Me.MainTabs.TabLayoutStyle = Infragistics.Win.UltraWinTabs.TabLayoutStyle.MultiRowSizeToFit
		UltraTab1.Key = "입고"
		UltraTab1.TabPage = Me.UltraTabPageControl1
		UltraTab1.Text = "A/S입고 품목"
		UltraTab2.Key = "출고"
		UltraTab2.TabPage = Me.UltraTabPageControl2
		UltraTab2.Text = "A/S출고(환출) 품목"
		UltraTab3.Key = "매출"
		UltraTab3.TabPage = Me.UltraTabPageControl6
		UltraTab3.Text = "A/S매출 품목"
		UltraTab4.Key = "교체"
		UltraTab4.TabPage = Me.UltraTabPageControl3
		UltraTab4.Text = "교체 품목"
		UltraTab5.Key = "선출고"
		UltraTab5.TabPage = Me.UltraTabPageControl4
		UltraTab5.Text = "선출고 품목"
		UltraTab6.Key = "환입"
		UltraTab6.TabPage = Me.UltraTabPageControl5
		UltraTab6.Text = "선출고환입 품목"
		Me.MainTabs.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6})
		Me.MainTabs.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
		'
		'UltraTabSharedControlsPage1
		'
		Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
		Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
		Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(928, 140)
		'
		'AfterSalesVoucherForm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(932, 713)
		Me.Controls.Add(Me.chk툴팁표시)
		Me.Controls.Add(Me.MainTabs)
		Me.Controls.Add(Me.pnl전표내용등록)
		Me.Controls.Add(Me.pnl전표기준내용등록)
		Me.Controls.Add(Me.chk부가세계산)
		Me.Controls.Add(Me.chk거래처최근단가사용)
		Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
		Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
		Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
		Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
		Me.Controls.Add(Me.MainStatusBar)
		Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frm2210"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "2210-A/S 관리대장 등록 및 처리작업"
		Me.UltraTabPageControl1.ResumeLayout(False)
		CType(Me.spread입고, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread입고_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraTabPageControl2.ResumeLayout(False)
		CType(Me.spread출고, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread출고_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraTabPageControl6.ResumeLayout(False)
		CType(Me.spread매출, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread매출_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraTabPageControl3.ResumeLayout(False)
		CType(Me.spread교체, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread교체_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraTabPageControl4.ResumeLayout(False)
		CType(Me.spread선출고, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread선출고_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraTabPageControl5.ResumeLayout(False)
		CType(Me.spread환입, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.spread환입_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnl전표기준내용등록.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		CType(Me.cb처리장소, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox4.ResumeLayout(False)
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnl전표내용등록.ResumeLayout(False)
		Me.grp출고내역.ResumeLayout(False)
		Me.grp처리내역.ResumeLayout(False)
		CType(Me.cb처리상태, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cb처리방법, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cb배송방법, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnl결제내역.ResumeLayout(False)
		CType(Me.Toolbars, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.MainTabs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainTabs.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
