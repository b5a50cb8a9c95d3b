Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.Container

    '참고:  다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '       Windows Form 디자이너를 사용하여 수정하십시오.  
    '       코드 편집기를 사용하여 수정하지 마십시오.
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents spread매출주문서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매출주문서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents cb주문상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents chk승인 As System.Windows.Forms.CheckBox
    Friend WithEvents chk취소 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb배송방법 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chk전체승인 As System.Windows.Forms.CheckBox
    Friend WithEvents chk전체취소 As System.Windows.Forms.CheckBox
    Friend WithEvents cb오픈마켓 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb결제상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cb배송상태 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lb승인처리방법 As System.Windows.Forms.Label
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents spread매출상품 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매출상품_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents spreadPreload As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spreadPreload_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb재승인금액변경 As System.Windows.Forms.RadioButton
    Friend WithEvents rb재승인전체 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ValueListItem1 As Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem
        Dim ValueListItem5 As Infragistics.Win.ValueListItem
        Dim ValueListItem6 As Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem
        Dim ValueListItem12 As Infragistics.Win.ValueListItem
        Dim ValueListItem13 As Infragistics.Win.ValueListItem
        Dim ValueListItem14 As Infragistics.Win.ValueListItem
        Dim ValueListItem15 As Infragistics.Win.ValueListItem
        Dim ValueListItem16 As Infragistics.Win.ValueListItem
        Dim ValueListItem17 As Infragistics.Win.ValueListItem
        Dim ValueListItem18 As Infragistics.Win.ValueListItem
        Dim ValueListItem19 As Infragistics.Win.ValueListItem
        Dim ValueListItem20 As Infragistics.Win.ValueListItem
        Dim ValueListItem21 As Infragistics.Win.ValueListItem
        Dim ValueListItem22 As Infragistics.Win.ValueListItem
        Dim ValueListItem23 As Infragistics.Win.ValueListItem
        Dim ValueListItem24 As Infragistics.Win.ValueListItem
        Dim ValueListItem25 As Infragistics.Win.ValueListItem
        Dim ValueListItem26 As Infragistics.Win.ValueListItem
        Dim ValueListItem27 As Infragistics.Win.ValueListItem
        Dim ValueListItem28 As Infragistics.Win.ValueListItem
        Dim ValueListItem29 As Infragistics.Win.ValueListItem
        Dim ValueListItem30 As Infragistics.Win.ValueListItem
        Dim ValueListItem31 As Infragistics.Win.ValueListItem
        Dim ValueListItem32 As Infragistics.Win.ValueListItem
        Dim ValueListItem33 As Infragistics.Win.ValueListItem
        Dim ValueListItem34 As Infragistics.Win.ValueListItem
        Dim ValueListItem35 As Infragistics.Win.ValueListItem
        Dim ValueListItem36 As Infragistics.Win.ValueListItem
        Dim ValueListItem37 As Infragistics.Win.ValueListItem
        Dim ValueListItem38 As Infragistics.Win.ValueListItem
        Dim ValueListItem39 As Infragistics.Win.ValueListItem
        Dim ValueListItem40 As Infragistics.Win.ValueListItem
        Dim ValueListItem41 As Infragistics.Win.ValueListItem
        Dim ValueListItem42 As Infragistics.Win.ValueListItem
        Dim ValueListItem43 As Infragistics.Win.ValueListItem
        Dim ValueListItem44 As Infragistics.Win.ValueListItem
        Dim ValueListItem45 As Infragistics.Win.ValueListItem
        Dim ValueListItem46 As Infragistics.Win.ValueListItem
        Dim ValueListItem47 As Infragistics.Win.ValueListItem
        Dim ValueListItem48 As Infragistics.Win.ValueListItem
        Dim newcultureinfo As New System.Globalization.CultureInfo("ko-KR", False)
        Dim LineBorder1 As FarPoint.Win.LineBorder
        Dim NumberCellType1 As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OpenMarketSalesForm))
        LineBorder1 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, False, True)
        Appearance1 = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        ButtonTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key일괄처리)
        ButtonTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄재승인")
        ButtonTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key매출자료가져오기)
        ButtonTool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key오픈마켓상품정보)
        ButtonTool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key오픈마켓은행계좌)
        ButtonTool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key오픈마켓카드정보)
        ButtonTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        ButtonTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key매출자료가져오기)
        Appearance2 = New Infragistics.Win.Appearance
        ButtonTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Appearance3 = New Infragistics.Win.Appearance
        ButtonTool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Appearance4 = New Infragistics.Win.Appearance
        ButtonTool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Appearance5 = New Infragistics.Win.Appearance
        ButtonTool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Appearance6 = New Infragistics.Win.Appearance
        ButtonTool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Appearance7 = New Infragistics.Win.Appearance
        ButtonTool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key일괄처리)
        Appearance8 = New Infragistics.Win.Appearance
        ButtonTool15 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key오픈마켓상품정보)
        Appearance9 = New Infragistics.Win.Appearance
        ButtonTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key오픈마켓은행계좌)
        Appearance10 = New Infragistics.Win.Appearance
        ButtonTool17 = New Infragistics.Win.UltraWinToolbars.ButtonTool(key오픈마켓카드정보)
        Appearance11 = New Infragistics.Win.Appearance
        ButtonTool18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄재승인")
        Appearance12 = New Infragistics.Win.Appearance
        ValueListItem1 = New Infragistics.Win.ValueListItem
        ValueListItem2 = New Infragistics.Win.ValueListItem
        ValueListItem3 = New Infragistics.Win.ValueListItem
        ValueListItem4 = New Infragistics.Win.ValueListItem
        ValueListItem5 = New Infragistics.Win.ValueListItem
        ValueListItem6 = New Infragistics.Win.ValueListItem
        ValueListItem7 = New Infragistics.Win.ValueListItem
        ValueListItem8 = New Infragistics.Win.ValueListItem
        ValueListItem9 = New Infragistics.Win.ValueListItem
        ValueListItem10 = New Infragistics.Win.ValueListItem
        ValueListItem11 = New Infragistics.Win.ValueListItem
        ValueListItem12 = New Infragistics.Win.ValueListItem
        ValueListItem13 = New Infragistics.Win.ValueListItem
        ValueListItem14 = New Infragistics.Win.ValueListItem
        ValueListItem15 = New Infragistics.Win.ValueListItem
        ValueListItem16 = New Infragistics.Win.ValueListItem
        ValueListItem17 = New Infragistics.Win.ValueListItem
        ValueListItem18 = New Infragistics.Win.ValueListItem
        ValueListItem19 = New Infragistics.Win.ValueListItem
        ValueListItem20 = New Infragistics.Win.ValueListItem
        ValueListItem21 = New Infragistics.Win.ValueListItem
        ValueListItem22 = New Infragistics.Win.ValueListItem
        ValueListItem23 = New Infragistics.Win.ValueListItem
        ValueListItem24 = New Infragistics.Win.ValueListItem
        ValueListItem25 = New Infragistics.Win.ValueListItem
        ValueListItem26 = New Infragistics.Win.ValueListItem
        ValueListItem27 = New Infragistics.Win.ValueListItem
        ValueListItem28 = New Infragistics.Win.ValueListItem
        ValueListItem29 = New Infragistics.Win.ValueListItem
        ValueListItem30 = New Infragistics.Win.ValueListItem
        ValueListItem31 = New Infragistics.Win.ValueListItem
        ValueListItem32 = New Infragistics.Win.ValueListItem
        ValueListItem33 = New Infragistics.Win.ValueListItem
        ValueListItem34 = New Infragistics.Win.ValueListItem
        ValueListItem35 = New Infragistics.Win.ValueListItem
        ValueListItem36 = New Infragistics.Win.ValueListItem
        ValueListItem37 = New Infragistics.Win.ValueListItem
        ValueListItem38 = New Infragistics.Win.ValueListItem
        ValueListItem39 = New Infragistics.Win.ValueListItem
        ValueListItem40 = New Infragistics.Win.ValueListItem
        ValueListItem41 = New Infragistics.Win.ValueListItem
        ValueListItem42 = New Infragistics.Win.ValueListItem
        ValueListItem43 = New Infragistics.Win.ValueListItem
        ValueListItem44 = New Infragistics.Win.ValueListItem
        ValueListItem45 = New Infragistics.Win.ValueListItem
        ValueListItem46 = New Infragistics.Win.ValueListItem
        ValueListItem47 = New Infragistics.Win.ValueListItem
        ValueListItem48 = New Infragistics.Win.ValueListItem
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.spread매출주문서 = New FarPoint.Win.Spread.FpSpread
        Me.spread매출주문서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2720_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2720_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2720_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2720_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rb재승인금액변경 = New System.Windows.Forms.RadioButton
        Me.rb재승인전체 = New System.Windows.Forms.RadioButton
        Me.cb주문상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.chk전체 = New System.Windows.Forms.CheckBox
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
        Me.cb배송방법 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk전체승인 = New System.Windows.Forms.CheckBox
        Me.chk전체취소 = New System.Windows.Forms.CheckBox
        Me.cb오픈마켓 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label8 = New System.Windows.Forms.Label
        Me.cb결제상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cb배송상태 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb승인처리방법 = New System.Windows.Forms.Label
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.spread매출상품 = New FarPoint.Win.Spread.FpSpread
        Me.spread매출상품_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.spreadPreload = New FarPoint.Win.Spread.FpSpread
        Me.spreadPreload_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출주문서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출주문서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cb주문상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb배송방법, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb오픈마켓, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb결제상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cb배송상태, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출상품, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출상품_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 1176
        '
        'spread매출주문서
        '
        Me.spread매출주문서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매출주문서.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출주문서.Location = New System.Drawing.Point(0, 308)
        Me.spread매출주문서.Name = "spread매출주문서"
        Me.spread매출주문서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출주문서_Sheet1})
        Me.spread매출주문서.Size = New System.Drawing.Size(1192, 155)
        Me.spread매출주문서.TabIndex = 17
        Me.spread매출주문서.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread매출주문서_Sheet1
        '
        Me.spread매출주문서_Sheet1.Reset()
        Me.spread매출주문서_Sheet1.ColumnCount = 51
        Me.spread매출주문서_Sheet1.RowCount = 1
        Me.spread매출주문서_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 3).Text = "2005/01/01"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 99999999999.99
        NumberCellType1.MinimumValue = -99999999999.99
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread매출주문서_Sheet1.Cells.Get(0, 6).CellType = NumberCellType1
        Me.spread매출주문서_Sheet1.Cells.Get(0, 6).Text = "123,456,789"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 19).ParseFormatInfo = CType(CType(newcultureinfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo), System.IFormatProvider)
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 19).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 19).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 19).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 19).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread매출주문서_Sheet1.Cells.Get(0, 19).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 19).ParseFormatString = "yyyy-MM-dd"
        Me.spread매출주문서_Sheet1.Cells.Get(0, 19).Text = "2005-01-01"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "오픈마켓"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "주문번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "주문일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "주문자명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "주문자아이디"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "실결제금액(주문금액)"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "사용적립금"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "사용이머니"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "사용쿠폰금액"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "기타할인금액"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "할인금액합계"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "배송방법"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "배송비"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "서비스이용료"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "후불광고비"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "정산금액 (결제금액)"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "결제방법"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "결제카드계좌"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "결제일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "입금예정자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "주문상태"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "결제상태"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "배송상태"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "승인"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "취소"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "영수증발행"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "판매자메모"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 28).Text = "배송메모"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 29).Text = "배송일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 30).Text = "주문자이메일"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 31).Text = "주문자전화"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 32).Text = "주문자휴대폰"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 33).Text = "주문자우편번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 34).Text = "주문자주소"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 35).Text = "주문자상호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 36).Text = "주문자사업자번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 37).Text = "주문자대표자명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 38).Text = "주문자업태"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 39).Text = "주문자종목"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 40).Text = "수령인성명"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 41).Text = "수령인전화"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 42).Text = "수령인휴대폰"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 43).Text = "수령인우편번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 44).Text = "수령인주소"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 45).Text = "배송회사"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 46).Text = "송장번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 47).Text = "승인일자"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 48).Text = "승인번호"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 49).Text = "금액변동여부"
        Me.spread매출주문서_Sheet1.ColumnHeader.Cells.Get(0, 50).Text = "수정여부"
        Me.spread매출주문서_Sheet1.ColumnHeader.Rows.Get(0).Height = 32.0!
        Me.spread매출주문서_Sheet1.Columns.Get(1).Label = "오픈마켓"
        Me.spread매출주문서_Sheet1.Columns.Get(1).Width = 73.0!
        Me.spread매출주문서_Sheet1.Columns.Get(2).Label = "주문번호"
        Me.spread매출주문서_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(2).Width = 131.0!
        Me.spread매출주문서_Sheet1.Columns.Get(3).Label = "주문일자"
        Me.spread매출주문서_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(3).Width = 72.0!
        Me.spread매출주문서_Sheet1.Columns.Get(4).Label = "주문자명"
        Me.spread매출주문서_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(4).Width = 69.0!
        Me.spread매출주문서_Sheet1.Columns.Get(5).Label = "주문자아이디"
        Me.spread매출주문서_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(6).Label = "실결제금액(주문금액)"
        Me.spread매출주문서_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(6).Width = 76.0!
        Me.spread매출주문서_Sheet1.Columns.Get(12).Label = "배송방법"
        Me.spread매출주문서_Sheet1.Columns.Get(12).Width = 67.0!
        Me.spread매출주문서_Sheet1.Columns.Get(14).Label = "서비스이용료"
        Me.spread매출주문서_Sheet1.Columns.Get(14).Width = 64.0!
        Me.spread매출주문서_Sheet1.Columns.Get(15).Label = "후불광고비"
        Me.spread매출주문서_Sheet1.Columns.Get(15).Width = 64.0!
        Me.spread매출주문서_Sheet1.Columns.Get(16).Label = "정산금액 (결제금액)"
        Me.spread매출주문서_Sheet1.Columns.Get(16).Width = 76.0!
        Me.spread매출주문서_Sheet1.Columns.Get(19).Label = "결제일자"
        Me.spread매출주문서_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(19).Width = 71.0!
        Me.spread매출주문서_Sheet1.Columns.Get(21).Label = "주문상태"
        Me.spread매출주문서_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(24).Label = "승인"
        Me.spread매출주문서_Sheet1.Columns.Get(24).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(24).Width = 40.0!
        Me.spread매출주문서_Sheet1.Columns.Get(25).Label = "취소"
        Me.spread매출주문서_Sheet1.Columns.Get(25).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(25).Width = 40.0!
        Me.spread매출주문서_Sheet1.Columns.Get(27).Label = "판매자메모"
        Me.spread매출주문서_Sheet1.Columns.Get(27).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(27).Width = 137.0!
        Me.spread매출주문서_Sheet1.Columns.Get(28).Label = "배송메모"
        Me.spread매출주문서_Sheet1.Columns.Get(28).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(28).Width = 146.0!
        Me.spread매출주문서_Sheet1.Columns.Get(29).Label = "배송일자"
        Me.spread매출주문서_Sheet1.Columns.Get(29).Width = 94.0!
        Me.spread매출주문서_Sheet1.Columns.Get(30).Label = "주문자이메일"
        Me.spread매출주문서_Sheet1.Columns.Get(30).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(30).Width = 144.0!
        Me.spread매출주문서_Sheet1.Columns.Get(31).Label = "주문자전화"
        Me.spread매출주문서_Sheet1.Columns.Get(31).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(31).Width = 120.0!
        Me.spread매출주문서_Sheet1.Columns.Get(32).Label = "주문자휴대폰"
        Me.spread매출주문서_Sheet1.Columns.Get(32).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(32).Width = 120.0!
        Me.spread매출주문서_Sheet1.Columns.Get(34).Label = "주문자주소"
        Me.spread매출주문서_Sheet1.Columns.Get(34).Width = 97.0!
        Me.spread매출주문서_Sheet1.Columns.Get(35).Label = "주문자상호"
        Me.spread매출주문서_Sheet1.Columns.Get(35).Width = 102.0!
        Me.spread매출주문서_Sheet1.Columns.Get(36).Label = "주문자사업자번호"
        Me.spread매출주문서_Sheet1.Columns.Get(36).Width = 107.0!
        Me.spread매출주문서_Sheet1.Columns.Get(38).Label = "주문자업태"
        Me.spread매출주문서_Sheet1.Columns.Get(38).Width = 82.0!
        Me.spread매출주문서_Sheet1.Columns.Get(39).Label = "주문자종목"
        Me.spread매출주문서_Sheet1.Columns.Get(39).Width = 106.0!
        Me.spread매출주문서_Sheet1.Columns.Get(40).Label = "수령인성명"
        Me.spread매출주문서_Sheet1.Columns.Get(40).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(40).Width = 83.0!
        Me.spread매출주문서_Sheet1.Columns.Get(41).Label = "수령인전화"
        Me.spread매출주문서_Sheet1.Columns.Get(41).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(41).Width = 94.0!
        Me.spread매출주문서_Sheet1.Columns.Get(42).Label = "수령인휴대폰"
        Me.spread매출주문서_Sheet1.Columns.Get(42).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(42).Width = 95.0!
        Me.spread매출주문서_Sheet1.Columns.Get(43).Label = "수령인우편번호"
        Me.spread매출주문서_Sheet1.Columns.Get(43).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(44).Label = "수령인주소"
        Me.spread매출주문서_Sheet1.Columns.Get(44).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(44).Width = 201.0!
        Me.spread매출주문서_Sheet1.Columns.Get(45).Label = "배송회사"
        Me.spread매출주문서_Sheet1.Columns.Get(45).Width = 80.0!
        Me.spread매출주문서_Sheet1.Columns.Get(46).Label = "송장번호"
        Me.spread매출주문서_Sheet1.Columns.Get(46).Width = 80.0!
        Me.spread매출주문서_Sheet1.Columns.Get(47).Label = "승인일자"
        Me.spread매출주문서_Sheet1.Columns.Get(47).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(47).Width = 89.0!
        Me.spread매출주문서_Sheet1.Columns.Get(48).Label = "승인번호"
        Me.spread매출주문서_Sheet1.Columns.Get(48).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.Columns.Get(49).Label = "금액변동여부"
        Me.spread매출주문서_Sheet1.Columns.Get(49).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출주문서_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매출주문서_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출주문서_Sheet1.Rows.Get(0).Border = LineBorder1
        Me.spread매출주문서_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool8.SharedProps.Caption = "매출자료 가져오기(F8)"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        ButtonTool8.SharedProps.ToolTipText = "다나와 매출자료를 가져옵니다."
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool9.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.ToolTipText = "선택된 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool10.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool11.SharedProps.Caption = "인쇄(F9)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool12.SharedProps.Caption = "닫기"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool13.SharedProps.Caption = "미리보기"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool14.SharedProps.Caption = "일괄처리(F12)"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        ButtonTool14.SharedProps.ToolTipText = "승인 또는 취소한 자료를 일괄처리합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool15.SharedProps.Caption = key오픈마켓상품정보
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "다나와 상품정보를 관리합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool16.SharedProps.Caption = key오픈마켓은행계좌
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "다나와 은행계좌를 관리합니다."
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool17.SharedProps.Caption = key오픈마켓카드정보
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.ToolTipText = "다나와 카드정보를 관리합니다."
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool18.SharedProps.Caption = "일괄재승인"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18})
        '
        '_frm2720_Toolbars_Dock_Area_Top
        '
        Me._frm2720_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2720_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2720_Toolbars_Dock_Area_Top.Name = "_frm2720_Toolbars_Dock_Area_Top"
        Me._frm2720_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1192, 27)
        Me._frm2720_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2720_Toolbars_Dock_Area_Bottom
        '
        Me._frm2720_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2720_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 701)
        Me._frm2720_Toolbars_Dock_Area_Bottom.Name = "_frm2720_Toolbars_Dock_Area_Bottom"
        Me._frm2720_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1192, 0)
        Me._frm2720_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2720_Toolbars_Dock_Area_Left
        '
        Me._frm2720_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2720_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2720_Toolbars_Dock_Area_Left.Name = "_frm2720_Toolbars_Dock_Area_Left"
        Me._frm2720_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 674)
        Me._frm2720_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2720_Toolbars_Dock_Area_Right
        '
        Me._frm2720_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2720_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1192, 27)
        Me._frm2720_Toolbars_Dock_Area_Right.Name = "_frm2720_Toolbars_Dock_Area_Right"
        Me._frm2720_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 674)
        Me._frm2720_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.GroupBox1)
        Me.pnl검색조건.Controls.Add(Me.cb주문상태)
        Me.pnl검색조건.Controls.Add(Me.chk전체)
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
        Me.pnl검색조건.Controls.Add(Me.cb배송방법)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.chk전체승인)
        Me.pnl검색조건.Controls.Add(Me.chk전체취소)
        Me.pnl검색조건.Controls.Add(Me.cb오픈마켓)
        Me.pnl검색조건.Controls.Add(Me.Label8)
        Me.pnl검색조건.Controls.Add(Me.cb결제상태)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Controls.Add(Me.cb배송상태)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1192, 61)
        Me.pnl검색조건.TabIndex = 15
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb재승인금액변경)
        Me.GroupBox1.Controls.Add(Me.rb재승인전체)
        Me.GroupBox1.Location = New System.Drawing.Point(992, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 48)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "일괄재승인"
        '
        'rb재승인금액변경
        '
        Me.rb재승인금액변경.Checked = True
        Me.rb재승인금액변경.Location = New System.Drawing.Point(12, 20)
        Me.rb재승인금액변경.Name = "rb재승인금액변경"
        Me.rb재승인금액변경.Size = New System.Drawing.Size(72, 24)
        Me.rb재승인금액변경.TabIndex = 0
        Me.rb재승인금액변경.TabStop = True
        Me.rb재승인금액변경.Text = "금액변경"
        '
        'rb재승인전체
        '
        Me.rb재승인전체.Location = New System.Drawing.Point(92, 20)
        Me.rb재승인전체.Name = "rb재승인전체"
        Me.rb재승인전체.Size = New System.Drawing.Size(56, 24)
        Me.rb재승인전체.TabIndex = 0
        Me.rb재승인전체.Text = "전체"
        '
        'cb주문상태
        '
        Me.cb주문상태.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cb주문상태.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem1.DataValue = ""
        ValueListItem1.DisplayText = "전체"
        ValueListItem2.DataValue = "001"
        ValueListItem2.DisplayText = "주문접수"
        ValueListItem3.DataValue = "002"
        ValueListItem3.DisplayText = "주문확인"
        ValueListItem4.DataValue = "003"
        ValueListItem4.DisplayText = "주문취소"
        Me.cb주문상태.Items.Add(ValueListItem1)
        Me.cb주문상태.Items.Add(ValueListItem2)
        Me.cb주문상태.Items.Add(ValueListItem3)
        Me.cb주문상태.Items.Add(ValueListItem4)
        Me.cb주문상태.Location = New System.Drawing.Point(244, 32)
        Me.cb주문상태.MaxDropDownItems = 16
        Me.cb주문상태.Name = "cb주문상태"
        Me.cb주문상태.Size = New System.Drawing.Size(96, 21)
        Me.cb주문상태.TabIndex = 11
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(644, 8)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(52, 20)
        Me.chk전체.TabIndex = 30
        Me.chk전체.Text = "전체"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(700, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.TabIndex = 40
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
        Me.Label3.Location = New System.Drawing.Point(644, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(884, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "전표개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(948, 36)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(44, 16)
        Me.lb자료개수.TabIndex = 0
        '
        'chk승인
        '
        Me.chk승인.Location = New System.Drawing.Point(700, 8)
        Me.chk승인.Name = "chk승인"
        Me.chk승인.Size = New System.Drawing.Size(52, 20)
        Me.chk승인.TabIndex = 31
        Me.chk승인.Text = "승인"
        '
        'chk취소
        '
        Me.chk취소.Location = New System.Drawing.Point(756, 8)
        Me.chk취소.Name = "chk취소"
        Me.chk취소.Size = New System.Drawing.Size(52, 20)
        Me.chk취소.TabIndex = 32
        Me.chk취소.Text = "취소"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(180, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "주문상태:"
        '
        'cb배송방법
        '
        Me.cb배송방법.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cb배송방법.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem5.DataValue = ""
        ValueListItem5.DisplayText = "전체"
        ValueListItem6.DataValue = "001"
        ValueListItem6.DisplayText = "택배선불"
        ValueListItem7.DataValue = "002"
        ValueListItem7.DisplayText = "택배착불"
        ValueListItem8.DataValue = "003"
        ValueListItem8.DisplayText = "무료배송"
        ValueListItem9.DataValue = "004"
        ValueListItem9.DisplayText = "직접방문"
        Me.cb배송방법.Items.Add(ValueListItem5)
        Me.cb배송방법.Items.Add(ValueListItem6)
        Me.cb배송방법.Items.Add(ValueListItem7)
        Me.cb배송방법.Items.Add(ValueListItem8)
        Me.cb배송방법.Items.Add(ValueListItem9)
        Me.cb배송방법.Location = New System.Drawing.Point(524, 32)
        Me.cb배송방법.MaxDropDownItems = 16
        Me.cb배송방법.Name = "cb배송방법"
        Me.cb배송방법.Size = New System.Drawing.Size(96, 21)
        Me.cb배송방법.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(528, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "배송방법:"
        '
        'chk전체승인
        '
        Me.chk전체승인.ForeColor = System.Drawing.Color.Blue
        Me.chk전체승인.Location = New System.Drawing.Point(816, 8)
        Me.chk전체승인.Name = "chk전체승인"
        Me.chk전체승인.Size = New System.Drawing.Size(76, 20)
        Me.chk전체승인.TabIndex = 50
        Me.chk전체승인.Text = "전체승인"
        Me.ToolTip1.SetToolTip(Me.chk전체승인, "입금된 자료 중에서 [주문취소] 이외의 자료를 승인체크합니다.")
        '
        'chk전체취소
        '
        Me.chk전체취소.ForeColor = System.Drawing.Color.Blue
        Me.chk전체취소.Location = New System.Drawing.Point(892, 8)
        Me.chk전체취소.Name = "chk전체취소"
        Me.chk전체취소.Size = New System.Drawing.Size(76, 20)
        Me.chk전체취소.TabIndex = 51
        Me.chk전체취소.Text = "전체취소"
        Me.ToolTip1.SetToolTip(Me.chk전체취소, "미승인 및 미취소된 자료를 취소체크합니다.")
        '
        'cb오픈마켓
        '
        Me.cb오픈마켓.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cb오픈마켓.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem10.DataValue = "00"
        ValueListItem10.DisplayText = "사용자"
        ValueListItem11.DataValue = "99"
        ValueListItem11.DisplayText = "사용자(매입)"
        ValueListItem12.DataValue = "11"
        ValueListItem12.DisplayText = "오픈마켓사용자"
        ValueListItem13.DataValue = "21"
        ValueListItem13.DisplayText = "플레이오토(통합관리)"
        ValueListItem14.DataValue = "26"
        ValueListItem14.DisplayText = "이셀러스(통합관리)"
        ValueListItem15.DataValue = "27"
        ValueListItem15.DisplayText = "이셀러스2(통합관리)"
        ValueListItem16.DataValue = "01"
        ValueListItem16.DisplayText = "G마켓"
        ValueListItem17.DataValue = "A1"
        ValueListItem17.DisplayText = "G마켓2"
        ValueListItem18.DataValue = "B1"
        ValueListItem18.DisplayText = "G마켓3"
        ValueListItem19.DataValue = "02"
        ValueListItem19.DisplayText = "옥션"
        ValueListItem20.DataValue = "A2"
        ValueListItem20.DisplayText = "옥션2"
        ValueListItem21.DataValue = "B2"
        ValueListItem21.DisplayText = "옥션3"
        ValueListItem22.DataValue = "03"
        ValueListItem22.DisplayText = "11번가"
        ValueListItem23.DataValue = "A3"
        ValueListItem23.DisplayText = "11번가2"
        ValueListItem24.DataValue = "B3"
        ValueListItem24.DisplayText = "11번가3"
        ValueListItem25.DataValue = "04"
        ValueListItem25.DisplayText = "인터파크"
        ValueListItem26.DataValue = "A4"
        ValueListItem26.DisplayText = "인터파크2"
        ValueListItem27.DataValue = "B4"
        ValueListItem27.DisplayText = "인터파크3"
        ValueListItem28.DataValue = "05"
        ValueListItem28.DisplayText = "다음"
        ValueListItem29.DataValue = "06"
        ValueListItem29.DisplayText = "싸이마켓"
        ValueListItem30.DataValue = "07"
        ValueListItem30.DisplayText = "엠플"
        ValueListItem31.DataValue = "08"
        ValueListItem31.DisplayText = "인팍오픈"
        ValueListItem32.DataValue = "23"
        ValueListItem32.DisplayText = "쿠팡"
        ValueListItem33.DataValue = "28"
        ValueListItem33.DisplayText = "스토어팜"
        Me.cb오픈마켓.Items.Add(ValueListItem10)
        Me.cb오픈마켓.Items.Add(ValueListItem11)
        Me.cb오픈마켓.Items.Add(ValueListItem12)
        Me.cb오픈마켓.Items.Add(ValueListItem13)
        Me.cb오픈마켓.Items.Add(ValueListItem14)
        Me.cb오픈마켓.Items.Add(ValueListItem15)
        Me.cb오픈마켓.Items.Add(ValueListItem16)
        Me.cb오픈마켓.Items.Add(ValueListItem17)
        Me.cb오픈마켓.Items.Add(ValueListItem18)
        Me.cb오픈마켓.Items.Add(ValueListItem19)
        Me.cb오픈마켓.Items.Add(ValueListItem20)
        Me.cb오픈마켓.Items.Add(ValueListItem21)
        Me.cb오픈마켓.Items.Add(ValueListItem22)
        Me.cb오픈마켓.Items.Add(ValueListItem23)
        Me.cb오픈마켓.Items.Add(ValueListItem24)
        Me.cb오픈마켓.Items.Add(ValueListItem25)
        Me.cb오픈마켓.Items.Add(ValueListItem26)
        Me.cb오픈마켓.Items.Add(ValueListItem27)
        Me.cb오픈마켓.Items.Add(ValueListItem28)
        Me.cb오픈마켓.Items.Add(ValueListItem29)
        Me.cb오픈마켓.Items.Add(ValueListItem30)
        Me.cb오픈마켓.Items.Add(ValueListItem31)
        Me.cb오픈마켓.Items.Add(ValueListItem32)
        Me.cb오픈마켓.Items.Add(ValueListItem33)
        Me.cb오픈마켓.Location = New System.Drawing.Point(244, 8)
        Me.cb오픈마켓.MaxDropDownItems = 24
        Me.cb오픈마켓.Name = "cb오픈마켓"
        Me.cb오픈마켓.Size = New System.Drawing.Size(96, 21)
        Me.cb오픈마켓.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(180, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "오픈마켓:"
        '
        'cb결제상태
        '
        Me.cb결제상태.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cb결제상태.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem34.DataValue = ""
        ValueListItem34.DisplayText = "전체"
        ValueListItem35.DataValue = "001"
        ValueListItem35.DisplayText = "입금대기"
        ValueListItem36.DataValue = "002"
        ValueListItem36.DisplayText = "입금확인"
        Me.cb결제상태.Items.Add(ValueListItem34)
        Me.cb결제상태.Items.Add(ValueListItem35)
        Me.cb결제상태.Items.Add(ValueListItem36)
        Me.cb결제상태.Location = New System.Drawing.Point(416, 8)
        Me.cb결제상태.MaxDropDownItems = 16
        Me.cb결제상태.Name = "cb결제상태"
        Me.cb결제상태.Size = New System.Drawing.Size(96, 21)
        Me.cb결제상태.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(352, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "결제상태:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(352, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "배송상태:"
        '
        'cb배송상태
        '
        Me.cb배송상태.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.cb배송상태.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        ValueListItem37.DataValue = ""
        ValueListItem37.DisplayText = "전체"
        ValueListItem38.DataValue = "001"
        ValueListItem38.DisplayText = "배송요청"
        ValueListItem39.DataValue = "010"
        ValueListItem39.DisplayText = "신규주문"
        ValueListItem40.DataValue = "002"
        ValueListItem40.DisplayText = "배송준비"
        ValueListItem41.DataValue = "011"
        ValueListItem41.DisplayText = "송장입력"
        ValueListItem42.DataValue = "012"
        ValueListItem42.DisplayText = "송장출력"
        ValueListItem43.DataValue = "013"
        ValueListItem43.DisplayText = "배송중"
        ValueListItem44.DataValue = "003"
        ValueListItem44.DisplayText = "배송지연"
        ValueListItem45.DataValue = "004"
        ValueListItem45.DisplayText = "배송완료"
        ValueListItem46.DataValue = "014"
        ValueListItem46.DisplayText = "수취확인"
        ValueListItem47.DataValue = "016"
        ValueListItem47.DisplayText = "정산완료"
        ValueListItem48.DataValue = "015"
        ValueListItem48.DisplayText = "취소마감"
        Me.cb배송상태.Items.Add(ValueListItem37)
        Me.cb배송상태.Items.Add(ValueListItem38)
        Me.cb배송상태.Items.Add(ValueListItem39)
        Me.cb배송상태.Items.Add(ValueListItem40)
        Me.cb배송상태.Items.Add(ValueListItem41)
        Me.cb배송상태.Items.Add(ValueListItem42)
        Me.cb배송상태.Items.Add(ValueListItem43)
        Me.cb배송상태.Items.Add(ValueListItem44)
        Me.cb배송상태.Items.Add(ValueListItem45)
        Me.cb배송상태.Items.Add(ValueListItem46)
        Me.cb배송상태.Items.Add(ValueListItem47)
        Me.cb배송상태.Items.Add(ValueListItem48)
        Me.cb배송상태.Location = New System.Drawing.Point(416, 32)
        Me.cb배송상태.MaxDropDownItems = 16
        Me.cb배송상태.Name = "cb배송상태"
        Me.cb배송상태.Size = New System.Drawing.Size(96, 21)
        Me.cb배송상태.TabIndex = 21
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn검색.Location = New System.Drawing.Point(804, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 41
        Me.btn검색.Text = "검색"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(912, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "승인처리방법:"
        '
        'lb승인처리방법
        '
        Me.lb승인처리방법.ForeColor = System.Drawing.Color.Blue
        Me.lb승인처리방법.Location = New System.Drawing.Point(1000, 4)
        Me.lb승인처리방법.Name = "lb승인처리방법"
        Me.lb승인처리방법.Size = New System.Drawing.Size(120, 16)
        Me.lb승인처리방법.TabIndex = 0
        Me.lb승인처리방법.Text = "전표에 직업 등록"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 701)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(1192, 22)
        Me.StatusBar.TabIndex = 16
        Me.StatusBar.Text = "StatusBar1"
        '
        'spread매출상품
        '
        Me.spread매출상품.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread매출상품.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출상품.Location = New System.Drawing.Point(0, 469)
        Me.spread매출상품.Name = "spread매출상품"
        Me.spread매출상품.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출상품_Sheet1})
        Me.spread매출상품.Size = New System.Drawing.Size(1192, 232)
        Me.spread매출상품.TabIndex = 22
        Me.spread매출상품.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread매출상품_Sheet1
        '
        Me.spread매출상품_Sheet1.Reset()
        Me.spread매출상품_Sheet1.ColumnCount = 10
        Me.spread매출상품_Sheet1.RowCount = 1
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "매칭"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "상품명"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "수량"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "단가"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "공급가액"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "세액"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "합계금액"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "상품번호"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "VAT포함"
        Me.spread매출상품_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "ID"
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
        Me.spread매출상품_Sheet1.Columns.Get(4).Label = "공급가액"
        Me.spread매출상품_Sheet1.Columns.Get(4).Width = 105.0!
        Me.spread매출상품_Sheet1.Columns.Get(5).Label = "세액"
        Me.spread매출상품_Sheet1.Columns.Get(5).Width = 105.0!
        Me.spread매출상품_Sheet1.Columns.Get(6).Label = "합계금액"
        Me.spread매출상품_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(6).Width = 105.0!
        Me.spread매출상품_Sheet1.Columns.Get(7).Label = "상품번호"
        Me.spread매출상품_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(7).Width = 108.0!
        Me.spread매출상품_Sheet1.Columns.Get(8).Label = "VAT포함"
        Me.spread매출상품_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.Columns.Get(9).Label = "ID"
        Me.spread매출상품_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출상품_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매출상품_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출상품_Sheet1.SheetName = "Sheet1"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 463)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1192, 6)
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
        Me.spreadPreload.Size = New System.Drawing.Size(1192, 220)
        Me.spreadPreload.TabIndex = 28
        Me.spreadPreload.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spreadPreload.Visible = False
        '
        'spreadPreload_Sheet1
        '
        Me.spreadPreload_Sheet1.Reset()
        Me.spreadPreload_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spreadPreload_Sheet1.SheetName = "Sheet1"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'OpenMarketSalesForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1192, 723)
        Me.Controls.Add(Me.spread매출주문서)
        Me.Controls.Add(Me.spreadPreload)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.spread매출상품)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lb승인처리방법)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2720"
        Me.Text = SCR_ID
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출주문서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출주문서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.cb주문상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb배송방법, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb오픈마켓, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb결제상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cb배송상태, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출상품, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출상품_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spreadPreload_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
