Partial Class OrderSalesForm
#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OrderSalesForm))
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim btn일괄처리 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄처리")
        Dim btn매출자료가져오기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출자료가져오기")
        Dim btn다나와상품정보 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와상품정보")
        Dim btn다나와은행계좌 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와은행계좌")
        Dim btn다나와카드정보 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와카드정보")
        Dim BtnClose As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim btn매출자료가져오기2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출자료가져오기")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn전표수정 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn엑셀파일로저장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn인쇄 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn닫기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn미리보기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn일괄처리2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄처리")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn다나와상품정보2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와상품정보")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn다나와은행계좌2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와은행계좌")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btn다나와카드정보2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다나와카드정보")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.spread매출주문서 = New FarPoint.Win.Spread.FpSpread
        Me.spread매출주문서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager2 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2920_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2920_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2920_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2920_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.ucb주문상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk전체 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.chk승인 = New System.Windows.Forms.CheckBox
        Me.chk취소 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ucb배송방법 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk전체승인 = New System.Windows.Forms.CheckBox
        Me.chk전체취소 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb승인처리방법 = New System.Windows.Forms.Label
        Me.StatusBarMain2 = New System.Windows.Forms.StatusBar
        Me.spread매출상품 = New FarPoint.Win.Spread.FpSpread
        Me.spread매출상품_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.spreadPreload = New FarPoint.Win.Spread.FpSpread
        Me.spreadPreload_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출주문서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출주문서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ucb주문상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ucb배송방법, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출상품, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출상품_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 986
        '
        'spread매출주문서
        '
        Me.spread매출주문서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매출주문서.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출주문서.Location = New System.Drawing.Point(0, 220)
        Me.spread매출주문서.Name = "spread매출주문서"
        Me.spread매출주문서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출주문서_Sheet1})
        Me.spread매출주문서.Size = New System.Drawing.Size(1002, 113)
        Me.spread매출주문서.TabIndex = 17
        Me.spread매출주문서.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread매출주문서_Sheet1
        '
        Me.spread매출주문서_Sheet1.Reset()
        Me.spread매출주문서_Sheet1.ColumnCount = 26
        Me.spread매출주문서_Sheet1.RowCount = 1
        Me.spread매출주문서_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 2).Text = "2005/01/01"
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 99999999999.99
        NumberCellType1.MinimumValue = -99999999999.99
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread매출주문서_Sheet1.Cells.Get(0, 7).CellType = NumberCellType1
        Me.spread매출주문서_Sheet1.Cells.Get(0, 7).Text = "123,456,789"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 8).ParseFormatString = "yyyy-MM-dd"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 8).Text = "2005-01-01"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "주문번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "주문일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "주문자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "입금자명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "아이디"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "결제방법"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "주문금액"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "입금일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "주문상태"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "승인"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "취소"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "배송방법"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "메모사항"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "고객 요청사항"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "주문자이메일"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "주문자전화"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "주문자핸드폰"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "수령인성명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "수령인전화"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "수령인핸드폰"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "우편번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "수령인주소"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "승인일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "승인번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "수정여부"
        Me.spread매출주문서_Sheet1.ColumnHeader.Rows.Get(0).Height = 32.0!
        Me.spread매출주문서_Sheet1.Columns.Get(1).Label = "주문번호"
        Me.spread매출주문서_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(1).Width = 131.0!
        Me.spread매출주문서_Sheet1.Columns.Get(2).Label = "주문일자"
        Me.spread매출주문서_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(2).Width = 72.0!
        Me.spread매출주문서_Sheet1.Columns.Get(3).Label = "주문자"
        Me.spread매출주문서_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(3).Width = 69.0!
        Me.spread매출주문서_Sheet1.Columns.Get(4).Label = "입금자명"
        Me.spread매출주문서_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(4).Width = 74.0!
        Me.spread매출주문서_Sheet1.Columns.Get(5).Label = "아이디"
        Me.spread매출주문서_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(6).Label = "결제방법"
        Me.spread매출주문서_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(6).Width = 78.0!
        Me.spread매출주문서_Sheet1.Columns.Get(7).Label = "주문금액"
        Me.spread매출주문서_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(7).Width = 76.0!
        Me.spread매출주문서_Sheet1.Columns.Get(8).Label = "입금일자"
        Me.spread매출주문서_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(8).Width = 71.0!
        Me.spread매출주문서_Sheet1.Columns.Get(9).Label = "주문상태"
        Me.spread매출주문서_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(10).Label = "승인"
        Me.spread매출주문서_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(10).Width = 40.0!
        Me.spread매출주문서_Sheet1.Columns.Get(11).Label = "취소"
        Me.spread매출주문서_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(11).Width = 40.0!
        Me.spread매출주문서_Sheet1.Columns.Get(12).Label = "배송방법"
        Me.spread매출주문서_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(12).Width = 98.0!
        Me.spread매출주문서_Sheet1.Columns.Get(13).Label = "메모사항"
        Me.spread매출주문서_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(13).Width = 137.0!
        Me.spread매출주문서_Sheet1.Columns.Get(14).Label = "고객 요청사항"
        Me.spread매출주문서_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(14).Width = 146.0!
        Me.spread매출주문서_Sheet1.Columns.Get(15).Label = "주문자이메일"
        Me.spread매출주문서_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(15).Width = 144.0!
        Me.spread매출주문서_Sheet1.Columns.Get(16).Label = "주문자전화"
        Me.spread매출주문서_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(16).Width = 120.0!
        Me.spread매출주문서_Sheet1.Columns.Get(17).Label = "주문자핸드폰"
        Me.spread매출주문서_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(17).Width = 88.0!
        Me.spread매출주문서_Sheet1.Columns.Get(18).Label = "수령인성명"
        Me.spread매출주문서_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(18).Width = 83.0!
        Me.spread매출주문서_Sheet1.Columns.Get(19).Label = "수령인전화"
        Me.spread매출주문서_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(19).Width = 94.0!
        Me.spread매출주문서_Sheet1.Columns.Get(20).Label = "수령인핸드폰"
        Me.spread매출주문서_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(20).Width = 95.0!
        Me.spread매출주문서_Sheet1.Columns.Get(21).Label = "우편번호"
        Me.spread매출주문서_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(22).Label = "수령인주소"
        Me.spread매출주문서_Sheet1.Columns.Get(22).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(22).Width = 201.0!
        Me.spread매출주문서_Sheet1.Columns.Get(23).Label = "승인일자"
        Me.spread매출주문서_Sheet1.Columns.Get(23).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(23).Width = 89.0!
        Me.spread매출주문서_Sheet1.Columns.Get(24).Label = "승인번호"
        Me.spread매출주문서_Sheet1.Columns.Get(24).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(25).Label = "수정여부"
        Me.spread매출주문서_Sheet1.Columns.Get(25).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매출주문서_Sheet1.RowHeader.Columns.Default.Resizable = False
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, False, True)
        Me.spread매출주문서_Sheet1.Rows.Get(0).Border = LineBorder1
        Me.spread매출주문서_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager2
        '
        Appearance1.Image = 7
        Me.ToolbarsManager2.Appearance = Appearance1
        Me.ToolbarsManager2.DesignerFlags = 1
        Me.ToolbarsManager2.DockWithinContainer = Me
        Me.ToolbarsManager2.ShowFullMenusDelay = 500
        Me.ToolbarsManager2.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        btn매출자료가져오기.InstanceProps.IsFirstInGroup = True
        BtnClose.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btn일괄처리, btn매출자료가져오기, btn다나와상품정보, btn다나와은행계좌, btn다나와카드정보, BtnClose})
        Me.ToolbarsManager2.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        btn매출자료가져오기2.SharedProps.AppearancesSmall.Appearance = Appearance2
        btn매출자료가져오기2.SharedProps.Caption = "매출자료 가져오기(F8)"
        btn매출자료가져오기2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn매출자료가져오기2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        btn매출자료가져오기2.SharedProps.ToolTipText = "다나와 매출자료를 가져옵니다."
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        btn전표수정.SharedProps.AppearancesSmall.Appearance = Appearance3
        btn전표수정.SharedProps.Caption = "전표수정(Ent)"
        btn전표수정.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn전표수정.SharedProps.ToolTipText = "선택된 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        btn엑셀파일로저장.SharedProps.AppearancesSmall.Appearance = Appearance4
        btn엑셀파일로저장.SharedProps.Caption = "엑셀파일로저장"
        btn엑셀파일로저장.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn엑셀파일로저장.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        btn인쇄.SharedProps.AppearancesSmall.Appearance = Appearance5
        btn인쇄.SharedProps.Caption = "인쇄(F9)"
        btn인쇄.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn인쇄.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        btn닫기.SharedProps.AppearancesSmall.Appearance = Appearance6
        btn닫기.SharedProps.Caption = "닫기"
        btn닫기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn닫기.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        btn미리보기.SharedProps.AppearancesSmall.Appearance = Appearance7
        btn미리보기.SharedProps.Caption = "미리보기"
        btn미리보기.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        btn일괄처리2.SharedProps.AppearancesSmall.Appearance = Appearance8
        btn일괄처리2.SharedProps.Caption = "일괄처리(F12)"
        btn일괄처리2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn일괄처리2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        btn일괄처리2.SharedProps.ToolTipText = "승인 또는 취소한 자료를 일괄처리합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        btn다나와상품정보2.SharedProps.AppearancesSmall.Appearance = Appearance9
        btn다나와상품정보2.SharedProps.Caption = "다나와상품정보"
        btn다나와상품정보2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn다나와상품정보2.SharedProps.ToolTipText = "다나와 상품정보를 관리합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        btn다나와은행계좌2.SharedProps.AppearancesSmall.Appearance = Appearance10
        btn다나와은행계좌2.SharedProps.Caption = "다나와은행계좌"
        btn다나와은행계좌2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn다나와은행계좌2.SharedProps.ToolTipText = "다나와 은행계좌를 관리합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        btn다나와카드정보2.SharedProps.AppearancesSmall.Appearance = Appearance11
        btn다나와카드정보2.SharedProps.Caption = "다나와카드정보"
        btn다나와카드정보2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        btn다나와카드정보2.SharedProps.ToolTipText = "다나와 카드정보를 관리합니다."
        Me.ToolbarsManager2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {btn매출자료가져오기2, btn전표수정, btn엑셀파일로저장, btn인쇄, btn닫기, btn미리보기, btn일괄처리2, btn다나와상품정보2, btn다나와은행계좌2, btn다나와카드정보2})
        '
        '_frm2920_Toolbars_Dock_Area_Top
        '
        Me._frm2920_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2920_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2920_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2920_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2920_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2920_Toolbars_Dock_Area_Top.Name = "_frm2920_Toolbars_Dock_Area_Top"
        Me._frm2920_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1002, 27)
        Me._frm2920_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager2
        '
        '_frm2920_Toolbars_Dock_Area_Bottom
        '
        Me._frm2920_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2920_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2920_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2920_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2920_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 571)
        Me._frm2920_Toolbars_Dock_Area_Bottom.Name = "_frm2920_Toolbars_Dock_Area_Bottom"
        Me._frm2920_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1002, 0)
        Me._frm2920_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager2
        '
        '_frm2920_Toolbars_Dock_Area_Left
        '
        Me._frm2920_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2920_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2920_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2920_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2920_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2920_Toolbars_Dock_Area_Left.Name = "_frm2920_Toolbars_Dock_Area_Left"
        Me._frm2920_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 544)
        Me._frm2920_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager2
        '
        '_frm2920_Toolbars_Dock_Area_Right
        '
        Me._frm2920_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2920_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2920_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2920_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2920_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1002, 27)
        Me._frm2920_Toolbars_Dock_Area_Right.Name = "_frm2920_Toolbars_Dock_Area_Right"
        Me._frm2920_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 544)
        Me._frm2920_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager2
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.ucb주문상태)
        Me.pnl검색조건.Controls.Add(Me.chk전체)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk승인)
        Me.pnl검색조건.Controls.Add(Me.chk취소)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.ucb배송방법)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.chk전체승인)
        Me.pnl검색조건.Controls.Add(Me.chk전체취소)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1002, 61)
        Me.pnl검색조건.TabIndex = 15
        '
        'ucb주문상태
        '
        Me.ucb주문상태.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.WindowsXPCommandButton
        Me.ucb주문상태.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem1.DataValue = "전체"
        ValueListItem1.DisplayText = "전체"
        ValueListItem2.DataValue = "주문접수"
        ValueListItem2.DisplayText = "주문접수"
        ValueListItem3.DataValue = "주문취소"
        ValueListItem3.DisplayText = "주문취소"
        ValueListItem4.DataValue = "입금대기"
        ValueListItem4.DisplayText = "입금대기"
        ValueListItem5.DataValue = "입금확인"
        ValueListItem5.DisplayText = "입금확인"
        ValueListItem6.DataValue = "발송완료"
        ValueListItem6.DisplayText = "발송완료"
        ValueListItem7.DataValue = "배송완료"
        ValueListItem7.DisplayText = "배송완료"
        Me.ucb주문상태.Items.Add(ValueListItem1)
        Me.ucb주문상태.Items.Add(ValueListItem2)
        Me.ucb주문상태.Items.Add(ValueListItem3)
        Me.ucb주문상태.Items.Add(ValueListItem4)
        Me.ucb주문상태.Items.Add(ValueListItem5)
        Me.ucb주문상태.Items.Add(ValueListItem6)
        Me.ucb주문상태.Items.Add(ValueListItem7)
        Me.ucb주문상태.Location = New System.Drawing.Point(244, 8)
        Me.ucb주문상태.Name = "ucb주문상태"
        Me.ucb주문상태.Size = New System.Drawing.Size(96, 21)
        Me.ucb주문상태.TabIndex = 3
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(352, 8)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(52, 20)
        Me.chk전체.TabIndex = 5
        Me.chk전체.Text = "전체"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn검색.Location = New System.Drawing.Point(508, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 9
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(408, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.TabIndex = 8
        Me.ed검색어.Text = "TextBox1"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(76, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(96, 21)
        Me.dt시작일자.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "검색기간:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(60, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(76, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(96, 21)
        Me.dt종료일자.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(352, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(592, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "전표개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(656, 36)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(44, 16)
        Me.lb자료개수.TabIndex = 0
        '
        'chk승인
        '
        Me.chk승인.Location = New System.Drawing.Point(408, 8)
        Me.chk승인.Name = "chk승인"
        Me.chk승인.Size = New System.Drawing.Size(52, 20)
        Me.chk승인.TabIndex = 6
        Me.chk승인.Text = "승인"
        '
        'chk취소
        '
        Me.chk취소.Location = New System.Drawing.Point(464, 8)
        Me.chk취소.Name = "chk취소"
        Me.chk취소.Size = New System.Drawing.Size(52, 20)
        Me.chk취소.TabIndex = 7
        Me.chk취소.Text = "취소"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(180, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "주문상태:"
        '
        'ucb배송방법
        '
        Me.ucb배송방법.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.WindowsXPCommandButton
        Me.ucb배송방법.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem8.DataValue = "전체"
        ValueListItem8.DisplayText = "전체"
        ValueListItem9.DataValue = "선불"
        ValueListItem9.DisplayText = "선불"
        ValueListItem10.DataValue = "택배선불"
        ValueListItem10.DisplayText = "택배선불"
        ValueListItem11.DataValue = "후불"
        ValueListItem11.DisplayText = "후불"
        ValueListItem12.DataValue = "택배후불"
        ValueListItem12.DisplayText = "택배후불"
        ValueListItem13.DataValue = "퀵"
        ValueListItem13.DisplayText = "퀵"
        ValueListItem14.DataValue = "직접방문"
        ValueListItem14.DisplayText = "직접방문"
        Me.ucb배송방법.Items.Add(ValueListItem8)
        Me.ucb배송방법.Items.Add(ValueListItem9)
        Me.ucb배송방법.Items.Add(ValueListItem10)
        Me.ucb배송방법.Items.Add(ValueListItem11)
        Me.ucb배송방법.Items.Add(ValueListItem12)
        Me.ucb배송방법.Items.Add(ValueListItem13)
        Me.ucb배송방법.Items.Add(ValueListItem14)
        Me.ucb배송방법.Location = New System.Drawing.Point(244, 32)
        Me.ucb배송방법.Name = "ucb배송방법"
        Me.ucb배송방법.Size = New System.Drawing.Size(96, 21)
        Me.ucb배송방법.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(180, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "배송방법:"
        '
        'chk전체승인
        '
        Me.chk전체승인.ForeColor = System.Drawing.Color.Blue
        Me.chk전체승인.Location = New System.Drawing.Point(596, 8)
        Me.chk전체승인.Name = "chk전체승인"
        Me.chk전체승인.Size = New System.Drawing.Size(80, 20)
        Me.chk전체승인.TabIndex = 10
        Me.chk전체승인.Text = "전체승인"
        Me.ToolTip1.SetToolTip(Me.chk전체승인, "입금된 자료 중에서 [주문취소] 이외의 자료를 승인체크합니다.")
        '
        'chk전체취소
        '
        Me.chk전체취소.ForeColor = System.Drawing.Color.Blue
        Me.chk전체취소.Location = New System.Drawing.Point(684, 8)
        Me.chk전체취소.Name = "chk전체취소"
        Me.chk전체취소.Size = New System.Drawing.Size(80, 20)
        Me.chk전체취소.TabIndex = 11
        Me.chk전체취소.Text = "전체취소"
        Me.ToolTip1.SetToolTip(Me.chk전체취소, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(764, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "승인처리방법:"
        '
        'lb승인처리방법
        '
        Me.lb승인처리방법.ForeColor = System.Drawing.Color.Blue
        Me.lb승인처리방법.Location = New System.Drawing.Point(852, 4)
        Me.lb승인처리방법.Name = "lb승인처리방법"
        Me.lb승인처리방법.Size = New System.Drawing.Size(120, 16)
        Me.lb승인처리방법.TabIndex = 0
        Me.lb승인처리방법.Text = "전표에 직업 등록"
        '
        'StatusBarMain2
        '
        Me.StatusBarMain2.Location = New System.Drawing.Point(0, 571)
        Me.StatusBarMain2.Name = "sb1"
        Me.StatusBarMain2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBarMain2.ShowPanels = True
        Me.StatusBarMain2.Size = New System.Drawing.Size(1002, 22)
        Me.StatusBarMain2.TabIndex = 16
        Me.StatusBarMain2.Text = "StatusBar1"
        '
        'spread매출상품
        '
        Me.spread매출상품.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread매출상품.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출상품.Location = New System.Drawing.Point(0, 339)
        Me.spread매출상품.Name = "spread매출상품"
        Me.spread매출상품.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출상품_Sheet1})
        Me.spread매출상품.Size = New System.Drawing.Size(1002, 232)
        Me.spread매출상품.TabIndex = 22
        Me.spread매출상품.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread매출상품_Sheet1
        '
        Me.spread매출상품_Sheet1.Reset()
        Me.spread매출상품_Sheet1.ColumnCount = 8
        Me.spread매출상품_Sheet1.RowCount = 1
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "매칭"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "상품명"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "수량"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "단가"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "금액"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "상품코드"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "VAT포함"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "ID"
        Me.spread매출상품_Sheet1.Columns.Get(0).Label = "매칭"
        Me.spread매출상품_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(0).Width = 45.0!
        Me.spread매출상품_Sheet1.Columns.Get(1).Label = "상품명"
        Me.spread매출상품_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(1).Width = 345.0!
        Me.spread매출상품_Sheet1.Columns.Get(2).Label = "수량"
        Me.spread매출상품_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(3).Label = "단가"
        Me.spread매출상품_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(3).Width = 95.0!
        Me.spread매출상품_Sheet1.Columns.Get(4).Label = "금액"
        Me.spread매출상품_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(4).Width = 105.0!
        Me.spread매출상품_Sheet1.Columns.Get(5).Label = "상품코드"
        Me.spread매출상품_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(5).Width = 108.0!
        Me.spread매출상품_Sheet1.Columns.Get(6).Label = "VAT포함"
        Me.spread매출상품_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(7).Label = "ID"
        Me.spread매출상품_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매출상품_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출상품_Sheet1.SheetName = "Sheet1"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 333)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1002, 6)
        Me.Splitter1.TabIndex = 23
        Me.Splitter1.TabStop = False
        '
        'spreadPreload
        '
        Me.spreadPreload.Dock = System.Windows.Forms.DockStyle.Top
        Me.spreadPreload.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spreadPreload.Location = New System.Drawing.Point(0, 88)
        Me.spreadPreload.Name = "spreadPreload"
        Me.spreadPreload.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spreadPreload_Sheet1})
        Me.spreadPreload.Size = New System.Drawing.Size(1002, 132)
        Me.spreadPreload.TabIndex = 28
        Me.spreadPreload.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spreadPreload.Visible = False
        '
        'spreadPreload_Sheet1
        '
        Me.spreadPreload_Sheet1.Reset()
        Me.spreadPreload_Sheet1.SheetName = "Sheet1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'OrderSalesForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1002, 593)
        Me.Controls.Add(Me.spread매출주문서)
        Me.Controls.Add(Me.spreadPreload)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.spread매출상품)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lb승인처리방법)
        Me.Controls.Add(Me._frm2920_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2920_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2920_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2920_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBarMain2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2920"
        Me.Text = "2920-다나와 매출관리"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출주문서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출주문서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ucb주문상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ucb배송방법, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출상품, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출상품_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents spread매출주문서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매출주문서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolbarsManager2 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2920_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2920_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2920_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2920_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ucb주문상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk승인 As System.Windows.Forms.CheckBox
    Friend WithEvents chk취소 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ucb배송방법 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents StatusBarMain2 As System.Windows.Forms.StatusBar
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents spread매출상품 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents spread매출상품_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents spreadPreload As FarPoint.Win.Spread.FpSpread
	Friend WithEvents spreadPreload_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chk전체승인 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체취소 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lb승인처리방법 As System.Windows.Forms.Label
#End Region 
	Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
End Class
