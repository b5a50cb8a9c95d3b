<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseForm
	Inherits System.Windows.Forms.Form

	'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm폐기된자료 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents pm영구삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents chk폐기자료 As System.Windows.Forms.CheckBox
    Friend WithEvents spread창고 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread창고_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btn새로고침 As Infragistics.Win.Misc.UltraButton
    'Windows Form 디자이너를 사용하여 수정하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WarehouseForm))
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ComboBoxTool1 As Infragistics.Win.UltraWinToolbars.ComboBoxTool = New Infragistics.Win.UltraWinToolbars.ComboBoxTool("폐기여부")
        Dim ValueList1 As Infragistics.Win.ValueList = New Infragistics.Win.ValueList(0)
        Dim cultureinfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm6210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm폐기된자료 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pm영구삭제 = New System.Windows.Forms.MenuItem
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.spread창고 = New FarPoint.Win.Spread.FpSpread
        Me.spread창고_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.chk폐기자료 = New System.Windows.Forms.CheckBox
        Me.btn새로고침 = New Infragistics.Win.Misc.UltraButton
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread창고, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread창고_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool5.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool6.SharedProps.Caption = "수정(F2)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool7.SharedProps.Caption = "닫기"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool8.SharedProps.Caption = "폐기"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ComboBoxTool1.SharedProps.Caption = "폐기여부"
        ValueList1.DropDownListMinWidth = 0
        ComboBoxTool1.ValueList = ValueList1
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ComboBoxTool1})
        '
        '_frm6210_Toolbars_Dock_Area_Top
        '
        Me._frm6210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm6210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm6210_Toolbars_Dock_Area_Top.Name = "_frm6210_Toolbars_Dock_Area_Top"
        Me._frm6210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(888, 27)
        Me._frm6210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Bottom
        '
        Me._frm6210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm6210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 443)
        Me._frm6210_Toolbars_Dock_Area_Bottom.Name = "_frm6210_Toolbars_Dock_Area_Bottom"
        Me._frm6210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(888, 0)
        Me._frm6210_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Left
        '
        Me._frm6210_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm6210_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm6210_Toolbars_Dock_Area_Left.Name = "_frm6210_Toolbars_Dock_Area_Left"
        Me._frm6210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 416)
        Me._frm6210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Right
        '
        Me._frm6210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm6210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(888, 27)
        Me._frm6210_Toolbars_Dock_Area_Right.Name = "_frm6210_Toolbars_Dock_Area_Right"
        Me._frm6210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 416)
        Me._frm6210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm폐기된자료, Me.MenuItem1, Me.pm영구삭제})
        '
        'pm폐기된자료
        '
        Me.pm폐기된자료.Index = 0
        Me.pm폐기된자료.Text = "폐기된 자료 조회"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'pm영구삭제
        '
        Me.pm영구삭제.Index = 2
        Me.pm영구삭제.Text = "영구 삭제"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 443)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Size = New System.Drawing.Size(888, 22)
        Me.StatusBar.TabIndex = 9
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'spread창고
        '
        Me.spread창고.ContextMenu = Me.ContextMenu1
        Me.spread창고.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread창고.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread창고.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread창고.Location = New System.Drawing.Point(0, 27)
        Me.spread창고.Name = "spread창고"
        Me.spread창고.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread창고_Sheet1})
        Me.spread창고.Size = New System.Drawing.Size(888, 416)
        Me.spread창고.TabIndex = 8
        Me.spread창고.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread창고_Sheet1
        '
        Me.spread창고_Sheet1.Reset()
        Me.spread창고_Sheet1.ColumnCount = 17
        Me.spread창고_Sheet1.RowCount = 1
        Me.spread창고_Sheet1.Cells.Get(0, 5).ParseFormatString = "G"
        Me.spread창고_Sheet1.Cells.Get(0, 5).Text = "123-1234-1234"
        Me.spread창고_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(cultureinfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread창고_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread창고_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread창고_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread창고_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread창고_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread창고_Sheet1.Cells.Get(0, 11).ParseFormatString = "G"
        Me.spread창고_Sheet1.Cells.Get(0, 11).Text = "'2009-01-28 12:00:00"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "창고번호"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "창고명"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "창고용도"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "창고전화"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "창고팩스"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "창고주소"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고담당자"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "창고담당자전화"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "등록일자"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "등록자"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "수정일자"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "수정자"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "폐기여부"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "폐기일자"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "폐기자"
        Me.spread창고_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "수정여부"
        Me.spread창고_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.spread창고_Sheet1.Columns.Get(2).Label = "창고명"
        Me.spread창고_Sheet1.Columns.Get(2).Width = 143.0!
        Me.spread창고_Sheet1.Columns.Get(3).Label = "창고용도"
        Me.spread창고_Sheet1.Columns.Get(3).Width = 72.0!
        Me.spread창고_Sheet1.Columns.Get(4).Label = "창고전화"
        Me.spread창고_Sheet1.Columns.Get(4).Width = 90.0!
        Me.spread창고_Sheet1.Columns.Get(5).Label = "창고팩스"
        Me.spread창고_Sheet1.Columns.Get(5).Width = 90.0!
        Me.spread창고_Sheet1.Columns.Get(6).Label = "창고주소"
        Me.spread창고_Sheet1.Columns.Get(6).Width = 128.0!
        Me.spread창고_Sheet1.Columns.Get(7).Label = "창고담당자"
        Me.spread창고_Sheet1.Columns.Get(7).Width = 59.0!
        Me.spread창고_Sheet1.Columns.Get(8).Label = "창고담당자전화"
        Me.spread창고_Sheet1.Columns.Get(8).Width = 90.0!
        Me.spread창고_Sheet1.Columns.Get(9).Label = "등록일자"
        Me.spread창고_Sheet1.Columns.Get(9).Width = 130.0!
        Me.spread창고_Sheet1.Columns.Get(11).Label = "수정일자"
        Me.spread창고_Sheet1.Columns.Get(11).Width = 130.0!
        Me.spread창고_Sheet1.Columns.Get(14).Label = "폐기일자"
        Me.spread창고_Sheet1.Columns.Get(14).Width = 130.0!
        Me.spread창고_Sheet1.Columns.Get(15).Label = "폐기자"
        Me.spread창고_Sheet1.Columns.Get(15).Width = 130.0!
        Me.spread창고_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread창고_Sheet1.SheetName = "Sheet1"
        '
        'chk폐기자료
        '
        Me.chk폐기자료.BackColor = System.Drawing.Color.Transparent
        Me.chk폐기자료.Location = New System.Drawing.Point(548, 4)
        Me.chk폐기자료.Name = "chk폐기자료"
        Me.chk폐기자료.Size = New System.Drawing.Size(80, 20)
        Me.chk폐기자료.TabIndex = 13
        Me.chk폐기자료.Text = "폐기자료"
        '
        'btn새로고침
        '
        Me.btn새로고침.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPCommandButton
        Me.btn새로고침.Location = New System.Drawing.Point(452, 2)
        Me.btn새로고침.Name = "btn새로고침"
        Me.btn새로고침.Size = New System.Drawing.Size(80, 24)
        Me.btn새로고침.TabIndex = 52
        Me.btn새로고침.Text = "새로고침"
        '
        'WarehouseForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(888, 465)
        Me.Controls.Add(Me.btn새로고침)
        Me.Controls.Add(Me.chk폐기자료)
        Me.Controls.Add(Me.spread창고)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WarehouseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ScreenId
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread창고, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread창고_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
