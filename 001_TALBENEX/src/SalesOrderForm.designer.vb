Partial Class SalesOrderForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType16 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SalesOrderForm))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, False, True)
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key일괄처리)
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key매출자료가져오기)
        ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key종합쇼핑몰상품정보)
        ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key종합쇼핑몰은행계좌)
        ButtonTool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key종합쇼핑몰카드정보)
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        ButtonTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key매출자료가져오기)
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key일괄처리)
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key종합쇼핑몰상품정보)
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key종합쇼핑몰은행계좌)
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key종합쇼핑몰카드정보)
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("승인처리방법")
        Dim LabelTool2 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("승인처리방법2")
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.spread매출주문서 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm전표조회 = New System.Windows.Forms.MenuItem
        Me.spread매출주문서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2820_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2820_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2820_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2820_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.cb상점명 = New System.Windows.Forms.ComboBox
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
        Me.chk주문번호 = New System.Windows.Forms.CheckBox
        Me.chk주문자id = New System.Windows.Forms.CheckBox
        Me.chk주문금액 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.chk결제금액 = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.cb거래구분 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk기타금액 = New System.Windows.Forms.CheckBox
        Me.chk주문번호2 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb승인처리방법 = New System.Windows.Forms.Label
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.spread매출상품 = New FarPoint.Win.Spread.FpSpread
        Me.spread매출상품_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.spreadPreload = New FarPoint.Win.Spread.FpSpread
        Me.spreadPreload_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.splitterTemp = New System.Windows.Forms.Splitter
        Me.spreadProducts = New FarPoint.Win.Spread.FpSpread
        Me.spreadProducts_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.chk택배비원가재계산 = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed택배비명칭 = New System.Windows.Forms.TextBox
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출주문서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출주문서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ucb주문상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ucb배송방법, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb거래구분, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출상품, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출상품_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadProducts_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1176
        '
        'spread매출주문서
        '
        Me.spread매출주문서.ContextMenu = Me.ContextMenu1
        Me.spread매출주문서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매출주문서.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출주문서.Location = New System.Drawing.Point(0, 266)
        Me.spread매출주문서.Name = "spread매출주문서"
        Me.spread매출주문서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출주문서_Sheet1})
        Me.spread매출주문서.Size = New System.Drawing.Size(1192, 211)
        Me.spread매출주문서.TabIndex = 17
        Me.spread매출주문서.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표조회})
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 0
        Me.pm전표조회.Text = "전표조회"
        '
        'spread매출주문서_Sheet1
        '
        Me.spread매출주문서_Sheet1.Reset()
        Me.spread매출주문서_Sheet1.ColumnCount = 33
        Me.spread매출주문서_Sheet1.RowCount = 1
        Me.spread매출주문서_Sheet1.Cells.Get(0, 5).ParseFormatString = "G"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 5).Text = "2005/01/01"
        NumberCellType16.DecimalPlaces = 0
        NumberCellType16.MaximumValue = 99999999999.99
        NumberCellType16.MinimumValue = -99999999999.99
        NumberCellType16.Separator = ","
        NumberCellType16.ShowSeparator = True
        Me.spread매출주문서_Sheet1.Cells.Get(0, 9).CellType = NumberCellType16
        Me.spread매출주문서_Sheet1.Cells.Get(0, 9).Text = "123,456,789"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 17).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 17).ParseFormatString = "yyyy-MM-dd"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 17).Text = "2005-01-01"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 22).ParseFormatString = "G"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 22).Text = "123-1234-1234"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "상점명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "마켓종류"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "주문번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "주문번호2"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "주문일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "주문자명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "입금자명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "주문자ID"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "상품주문액"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "추가/할인금액"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "사용적립금"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "배송비"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "결제금액"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "결제방법"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "입금은행"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "결제카드"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "입금일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "배송일(완료일)"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "승인"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "취소"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "카드승인번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "주문자연락처"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "수령자명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "수령자전화"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "수령자휴대전화"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "수령자우편번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "수령자주소"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 28).Text = "전표일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 29).Text = "전표번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 30).Text = "승인일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 31).Text = "승인번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 32).Text = "수정여부"
        TextCellType1.WordWrap = True
        Me.spread매출주문서_Sheet1.ColumnHeader.DefaultStyle.CellType = TextCellType1
        Me.spread매출주문서_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread매출주문서_Sheet1.ColumnHeader.Rows.Get(0).Height = 32.0!
        Me.spread매출주문서_Sheet1.Columns.Get(0).Label = "ID"
        Me.spread매출주문서_Sheet1.Columns.Get(0).Width = 41.0!
        Me.spread매출주문서_Sheet1.Columns.Get(1).Label = "상점명"
        Me.spread매출주문서_Sheet1.Columns.Get(1).Width = 51.0!
        Me.spread매출주문서_Sheet1.Columns.Get(3).Label = "주문번호"
        Me.spread매출주문서_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(3).Width = 73.0!
        Me.spread매출주문서_Sheet1.Columns.Get(4).Label = "주문번호2"
        Me.spread매출주문서_Sheet1.Columns.Get(4).Width = 70.0!
        Me.spread매출주문서_Sheet1.Columns.Get(5).Label = "주문일자"
        Me.spread매출주문서_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(5).Width = 72.0!
        Me.spread매출주문서_Sheet1.Columns.Get(6).Label = "주문자명"
        Me.spread매출주문서_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(6).Width = 105.0!
        Me.spread매출주문서_Sheet1.Columns.Get(7).Label = "입금자명"
        Me.spread매출주문서_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(7).Width = 57.0!
        Me.spread매출주문서_Sheet1.Columns.Get(8).Label = "주문자ID"
        Me.spread매출주문서_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(9).Label = "상품주문액"
        Me.spread매출주문서_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(9).Width = 76.0!
        Me.spread매출주문서_Sheet1.Columns.Get(10).Label = "추가/할인금액"
        Me.spread매출주문서_Sheet1.Columns.Get(10).Width = 70.0!
        Me.spread매출주문서_Sheet1.Columns.Get(11).Label = "사용적립금"
        Me.spread매출주문서_Sheet1.Columns.Get(11).Width = 70.0!
        Me.spread매출주문서_Sheet1.Columns.Get(13).Label = "결제금액"
        Me.spread매출주문서_Sheet1.Columns.Get(13).Width = 76.0!
        Me.spread매출주문서_Sheet1.Columns.Get(14).Label = "결제방법"
        Me.spread매출주문서_Sheet1.Columns.Get(14).Width = 54.0!
        Me.spread매출주문서_Sheet1.Columns.Get(15).Label = "입금은행"
        Me.spread매출주문서_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(16).Label = "결제카드"
        Me.spread매출주문서_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(17).Label = "입금일자"
        Me.spread매출주문서_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(17).Width = 70.0!
        Me.spread매출주문서_Sheet1.Columns.Get(18).Label = "배송일(완료일)"
        Me.spread매출주문서_Sheet1.Columns.Get(18).Width = 70.0!
        Me.spread매출주문서_Sheet1.Columns.Get(19).Label = "승인"
        Me.spread매출주문서_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(19).Width = 30.0!
        Me.spread매출주문서_Sheet1.Columns.Get(20).Label = "취소"
        Me.spread매출주문서_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(20).Width = 30.0!
        Me.spread매출주문서_Sheet1.Columns.Get(21).Label = "카드승인번호"
        Me.spread매출주문서_Sheet1.Columns.Get(21).Width = 115.0!
        Me.spread매출주문서_Sheet1.Columns.Get(22).Label = "주문자연락처"
        Me.spread매출주문서_Sheet1.Columns.Get(22).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(22).Width = 96.0!
        Me.spread매출주문서_Sheet1.Columns.Get(23).Label = "수령자명"
        Me.spread매출주문서_Sheet1.Columns.Get(23).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(23).Width = 83.0!
        Me.spread매출주문서_Sheet1.Columns.Get(24).Label = "수령자전화"
        Me.spread매출주문서_Sheet1.Columns.Get(24).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(24).Width = 94.0!
        Me.spread매출주문서_Sheet1.Columns.Get(25).Label = "수령자휴대전화"
        Me.spread매출주문서_Sheet1.Columns.Get(25).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(25).Width = 95.0!
        Me.spread매출주문서_Sheet1.Columns.Get(26).Label = "수령자우편번호"
        Me.spread매출주문서_Sheet1.Columns.Get(26).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(27).Label = "수령자주소"
        Me.spread매출주문서_Sheet1.Columns.Get(27).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(27).Width = 201.0!
        Me.spread매출주문서_Sheet1.Columns.Get(28).Label = "전표일자"
        Me.spread매출주문서_Sheet1.Columns.Get(28).Width = 90.0!
        Me.spread매출주문서_Sheet1.Columns.Get(30).Label = "승인일자"
        Me.spread매출주문서_Sheet1.Columns.Get(30).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(30).Width = 89.0!
        Me.spread매출주문서_Sheet1.Columns.Get(31).Label = "승인번호"
        Me.spread매출주문서_Sheet1.Columns.Get(31).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(32).Label = "수정여부"
        Me.spread매출주문서_Sheet1.Columns.Get(32).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매출주문서_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출주문서_Sheet1.Rows.Get(0).Border = LineBorder4
        Me.spread매출주문서_Sheet1.SheetName = "Sheet1"
        '
        'toolbarsManager
        '
        Appearance14.Image = CType(7, Object)
        Me.toolbarsManager.Appearance = Appearance14
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool16.SharedProps.Caption = "매출자료 가져오기(F8)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        ButtonTool16.SharedProps.ToolTipText = "종합쇼핑몰 매출자료를 가져옵니다."
        Appearance2.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool1.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.SharedProps.ToolTipText = "선택된 자료의 전표를 수정합니다."
        Appearance3.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool2.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool3.SharedProps.Caption = "인쇄(F9)"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool4.SharedProps.Caption = "닫기"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool4.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool5.SharedProps.Caption = "미리보기"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool7.SharedProps.Caption = "일괄처리(F12)"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        ButtonTool7.SharedProps.ToolTipText = "승인 또는 취소한 자료를 일괄처리합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool8.SharedProps.Caption = "쇼핑몰상품정보"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool8.SharedProps.ToolTipText = "종합쇼핑몰 상품정보를 관리합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool9.SharedProps.Caption = "쇼핑몰은행계좌"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.ToolTipText = "종합쇼핑몰 은행계좌를 관리합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool10.SharedProps.Caption = "쇼핑몰카드정보"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "종합쇼핑몰 카드정보를 관리합니다."
        LabelTool1.SharedProps.Caption = "승인처리방법"
        LabelTool2.SharedProps.Caption = "전표에 직접 등록"
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool16, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, LabelTool1, LabelTool2})
        '
        '_frm2820_Toolbars_Dock_Area_Top
        '
        Me._frm2820_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2820_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2820_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2820_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2820_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2820_Toolbars_Dock_Area_Top.Name = "_frm2820_Toolbars_Dock_Area_Top"
        Me._frm2820_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1192, 27)
        Me._frm2820_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2820_Toolbars_Dock_Area_Bottom
        '
        Me._frm2820_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2820_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2820_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2820_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2820_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 691)
        Me._frm2820_Toolbars_Dock_Area_Bottom.Name = "_frm2820_Toolbars_Dock_Area_Bottom"
        Me._frm2820_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1192, 0)
        Me._frm2820_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2820_Toolbars_Dock_Area_Left
        '
        Me._frm2820_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2820_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2820_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2820_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2820_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2820_Toolbars_Dock_Area_Left.Name = "_frm2820_Toolbars_Dock_Area_Left"
        Me._frm2820_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 664)
        Me._frm2820_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2820_Toolbars_Dock_Area_Right
        '
        Me._frm2820_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2820_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2820_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2820_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2820_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1192, 27)
        Me._frm2820_Toolbars_Dock_Area_Right.Name = "_frm2820_Toolbars_Dock_Area_Right"
        Me._frm2820_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 664)
        Me._frm2820_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.ed택배비명칭)
        Me.pnl검색조건.Controls.Add(Me.chk택배비원가재계산)
        Me.pnl검색조건.Controls.Add(Me.cb상점명)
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
        Me.pnl검색조건.Controls.Add(Me.chk주문번호)
        Me.pnl검색조건.Controls.Add(Me.chk주문자id)
        Me.pnl검색조건.Controls.Add(Me.chk주문금액)
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.chk결제금액)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.cb거래구분)
        Me.pnl검색조건.Controls.Add(Me.chk기타금액)
        Me.pnl검색조건.Controls.Add(Me.chk주문번호2)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1192, 89)
        Me.pnl검색조건.TabIndex = 15
        '
        'cb상점명
        '
        Me.cb상점명.Enabled = False
        Me.cb상점명.Location = New System.Drawing.Point(464, 8)
        Me.cb상점명.Name = "cb상점명"
        Me.cb상점명.Size = New System.Drawing.Size(96, 20)
        Me.cb상점명.TabIndex = 5
        '
        'ucb주문상태
        '
        Me.ucb주문상태.DisplayStyle = CType(4, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.ucb주문상태.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        Me.ucb주문상태.Enabled = False
        ValueListItem4.DataValue = "전체"
        ValueListItem4.DisplayText = "전체"
        ValueListItem9.DataValue = "입금대기"
        ValueListItem9.DisplayText = "입금대기"
        ValueListItem6.DataValue = "입금완료"
        ValueListItem6.DisplayText = "입금완료"
        ValueListItem11.DataValue = "출고준비"
        ValueListItem11.DisplayText = "출고준비"
        ValueListItem7.DataValue = "발주완료"
        ValueListItem7.DisplayText = "발송완료"
        ValueListItem8.DataValue = "취소접수"
        ValueListItem8.DisplayText = "취소접수"
        ValueListItem14.DataValue = "취소완료"
        ValueListItem14.DisplayText = "취소완료"
        Me.ucb주문상태.Items.Add(ValueListItem4)
        Me.ucb주문상태.Items.Add(ValueListItem9)
        Me.ucb주문상태.Items.Add(ValueListItem6)
        Me.ucb주문상태.Items.Add(ValueListItem11)
        Me.ucb주문상태.Items.Add(ValueListItem7)
        Me.ucb주문상태.Items.Add(ValueListItem8)
        Me.ucb주문상태.Items.Add(ValueListItem14)
        Me.ucb주문상태.Location = New System.Drawing.Point(324, 8)
        Me.ucb주문상태.Name = "ucb주문상태"
        Me.ucb주문상태.Size = New System.Drawing.Size(84, 21)
        Me.ucb주문상태.TabIndex = 4
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(568, 8)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(48, 20)
        Me.chk전체.TabIndex = 6
        Me.chk전체.Text = "전체"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(564, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(68, 24)
        Me.btn검색.TabIndex = 10
        Me.btn검색.Text = "검색"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(464, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(96, 21)
        Me.ed검색어.TabIndex = 9
        Me.ed검색어.Text = "TextBox1"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(168, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(108, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "검색기간:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(156, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(168, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(416, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(640, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "자료개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(700, 36)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(44, 16)
        Me.lb자료개수.TabIndex = 0
        '
        'chk승인
        '
        Me.chk승인.Location = New System.Drawing.Point(616, 8)
        Me.chk승인.Name = "chk승인"
        Me.chk승인.Size = New System.Drawing.Size(48, 20)
        Me.chk승인.TabIndex = 7
        Me.chk승인.Text = "승인"
        '
        'chk취소
        '
        Me.chk취소.Location = New System.Drawing.Point(664, 8)
        Me.chk취소.Name = "chk취소"
        Me.chk취소.Size = New System.Drawing.Size(48, 20)
        Me.chk취소.TabIndex = 8
        Me.chk취소.Text = "취소"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(264, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "주문상태:"
        '
        'ucb배송방법
        '
        Me.ucb배송방법.DisplayStyle = CType(4, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.ucb배송방법.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        Me.ucb배송방법.Enabled = False
        ValueListItem5.DataValue = "전체"
        ValueListItem5.DisplayText = "전체"
        ValueListItem10.DataValue = "택배"
        ValueListItem10.DisplayText = "택배선불"
        ValueListItem15.DataValue = "착불"
        ValueListItem15.DisplayText = "택배착불"
        ValueListItem13.DataValue = "무료"
        ValueListItem13.DisplayText = "무료"
        Me.ucb배송방법.Items.Add(ValueListItem5)
        Me.ucb배송방법.Items.Add(ValueListItem10)
        Me.ucb배송방법.Items.Add(ValueListItem15)
        Me.ucb배송방법.Items.Add(ValueListItem13)
        Me.ucb배송방법.Location = New System.Drawing.Point(324, 32)
        Me.ucb배송방법.Name = "ucb배송방법"
        Me.ucb배송방법.Size = New System.Drawing.Size(84, 21)
        Me.ucb배송방법.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(264, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "배송방법:"
        '
        'chk전체승인
        '
        Me.chk전체승인.ForeColor = System.Drawing.Color.Blue
        Me.chk전체승인.Location = New System.Drawing.Point(752, 8)
        Me.chk전체승인.Name = "chk전체승인"
        Me.chk전체승인.Size = New System.Drawing.Size(76, 20)
        Me.chk전체승인.TabIndex = 20
        Me.chk전체승인.Text = "전체승인"
        Me.ToolTip1.SetToolTip(Me.chk전체승인, "입금된 자료 중에서 [주문취소] 이외의 자료를 승인체크합니다.")
        '
        'chk전체취소
        '
        Me.chk전체취소.ForeColor = System.Drawing.Color.Blue
        Me.chk전체취소.Location = New System.Drawing.Point(752, 32)
        Me.chk전체취소.Name = "chk전체취소"
        Me.chk전체취소.Size = New System.Drawing.Size(76, 20)
        Me.chk전체취소.TabIndex = 21
        Me.chk전체취소.Text = "전체취소"
        Me.ToolTip1.SetToolTip(Me.chk전체취소, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'chk주문번호
        '
        Me.chk주문번호.ForeColor = System.Drawing.Color.Green
        Me.chk주문번호.Location = New System.Drawing.Point(16, 60)
        Me.chk주문번호.Name = "chk주문번호"
        Me.chk주문번호.Size = New System.Drawing.Size(76, 20)
        Me.chk주문번호.TabIndex = 40
        Me.chk주문번호.Text = "주문번호"
        Me.ToolTip1.SetToolTip(Me.chk주문번호, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'chk주문자id
        '
        Me.chk주문자id.ForeColor = System.Drawing.Color.Green
        Me.chk주문자id.Location = New System.Drawing.Point(192, 60)
        Me.chk주문자id.Name = "chk주문자id"
        Me.chk주문자id.Size = New System.Drawing.Size(76, 20)
        Me.chk주문자id.TabIndex = 42
        Me.chk주문자id.Text = "주문자ID"
        Me.ToolTip1.SetToolTip(Me.chk주문자id, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'chk주문금액
        '
        Me.chk주문금액.Checked = True
        Me.chk주문금액.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk주문금액.ForeColor = System.Drawing.Color.Green
        Me.chk주문금액.Location = New System.Drawing.Point(284, 60)
        Me.chk주문금액.Name = "chk주문금액"
        Me.chk주문금액.Size = New System.Drawing.Size(88, 20)
        Me.chk주문금액.TabIndex = 43
        Me.chk주문금액.Text = "상품주문액"
        Me.ToolTip1.SetToolTip(Me.chk주문금액, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(416, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "상점명:"
        '
        'chk결제금액
        '
        Me.chk결제금액.Checked = True
        Me.chk결제금액.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk결제금액.ForeColor = System.Drawing.Color.Green
        Me.chk결제금액.Location = New System.Drawing.Point(392, 60)
        Me.chk결제금액.Name = "chk결제금액"
        Me.chk결제금액.Size = New System.Drawing.Size(80, 20)
        Me.chk결제금액.TabIndex = 44
        Me.chk결제금액.Text = "결제금액"
        Me.ToolTip1.SetToolTip(Me.chk결제금액, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "거래구분:"
        '
        'cb거래구분
        '
        Me.cb거래구분.DisplayStyle = CType(4, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.cb거래구분.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
#End Region
End Class
