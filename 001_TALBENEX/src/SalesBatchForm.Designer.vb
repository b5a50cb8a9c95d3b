Partial Class SalesBatchForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents chk규격 As System.Windows.Forms.CheckBox
    Friend WithEvents spread매출전표리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chk판매일자 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk행높이확장 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents spread상품리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk고객번호 As System.Windows.Forms.CheckBox
    Friend WithEvents spread매출전표리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents lb매출금액 As System.Windows.Forms.Label
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents chk취소 As System.Windows.Forms.CheckBox
    Friend WithEvents chk승인 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단위 As System.Windows.Forms.CheckBox
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents pnl검색조건2 As System.Windows.Forms.Panel
    Friend WithEvents chk분류명 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chk제조사 As System.Windows.Forms.CheckBox
    Friend WithEvents chk검색일자고정 As System.Windows.Forms.CheckBox
    Friend WithEvents chk조립부품자동추가 As System.Windows.Forms.CheckBox
    Friend WithEvents spread상품리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl고급검색 As System.Windows.Forms.Panel
    Friend WithEvents chk전체취소 As System.Windows.Forms.CheckBox
    Friend WithEvents pm외부상품분류가져오기 As System.Windows.Forms.MenuItem
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chk전체승인 As System.Windows.Forms.CheckBox
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents _frm2720_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SalesBatchForm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄처리")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출자료가져오기")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄처리")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("오픈마켓상품정보")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("오픈마켓은행계좌")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("오픈마켓카드정보")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.spread매출전표리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.spread상품리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread매출전표리스트 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk검색일자고정 = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk승인 = New System.Windows.Forms.CheckBox
        Me.chk취소 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.chk전체 = New System.Windows.Forms.CheckBox
        Me.chk고급 = New System.Windows.Forms.CheckBox
        Me.lb매출금액 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk행높이확장 = New System.Windows.Forms.CheckBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.spread상품리스트 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.pm외부상품분류가져오기 = New System.Windows.Forms.MenuItem
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.chk고객번호 = New System.Windows.Forms.CheckBox
        Me.chk조립부품자동추가 = New System.Windows.Forms.CheckBox
        Me.chk전체취소 = New System.Windows.Forms.CheckBox
        Me.chk전체승인 = New System.Windows.Forms.CheckBox
        Me.chk판매일자 = New System.Windows.Forms.CheckBox
        Me.pnl검색조건2 = New System.Windows.Forms.Panel
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.chk제조사 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.chk단위 = New System.Windows.Forms.CheckBox
        Me.pnl고급검색 = New System.Windows.Forms.Panel
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2720_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2720_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2720_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2720_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.spread매출전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출전표리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건2.SuspendLayout()
        Me.pnl고급검색.SuspendLayout()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread매출전표리스트_Sheet1
        '
        Me.spread매출전표리스트_Sheet1.Reset()
        Me.spread매출전표리스트_Sheet1.ColumnCount = 25
        Me.spread매출전표리스트_Sheet1.RowCount = 1
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatString = "yyyy-MM-dd"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 2).Text = "2004-12-31"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 4).ParseFormatString = "G"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 4).Text = "AA121234"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 7).Text = "123,456,789"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 8).Text = "123,456,789"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatString = "n"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 9).Text = "123,456,789"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 10).Text = "12,345,678"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 11).Text = "123,456,789"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 12).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 12).ParseFormatString = "n"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 12).Text = "12,345,678"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).ParseFormatString = "yyyy-MM-dd"
        Me.spread매출전표리스트_Sheet1.Cells.Get(0, 16).Text = "2004-09-21"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "승인"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "취소"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "판매일자"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "판매번호"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "고객명"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "고객번호"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "영업담당"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "외상"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "현금"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "계좌입금"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "카드결제"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "합계금액"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "부가세"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "문서타입"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "은행계좌"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "카드사"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "경리일자"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "전표번호"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "적요"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "전표종류"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "참조주문서"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "적립예정포인트"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "포인트적용대상"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "포인트적립완료"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "수정여부"
        Me.spread매출전표리스트_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(0).Label = "승인"
        Me.spread매출전표리스트_Sheet1.Columns.Get(0).Width = 29.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(1).Label = "취소"
        Me.spread매출전표리스트_Sheet1.Columns.Get(1).Width = 29.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(2).Label = "판매일자"
        Me.spread매출전표리스트_Sheet1.Columns.Get(2).Width = 72.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(3).Label = "판매번호"
        Me.spread매출전표리스트_Sheet1.Columns.Get(3).Width = 35.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(4).Label = "고객명"
        Me.spread매출전표리스트_Sheet1.Columns.Get(4).Width = 101.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(5).Label = "고객번호"
        Me.spread매출전표리스트_Sheet1.Columns.Get(5).Width = 97.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(6).Label = "영업담당"
        Me.spread매출전표리스트_Sheet1.Columns.Get(6).Width = 80.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(7).Label = "외상"
        Me.spread매출전표리스트_Sheet1.Columns.Get(7).Width = 79.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(8).Label = "현금"
        Me.spread매출전표리스트_Sheet1.Columns.Get(8).Width = 77.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(9).Label = "계좌입금"
        Me.spread매출전표리스트_Sheet1.Columns.Get(9).Width = 77.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(10).Label = "카드결제"
        Me.spread매출전표리스트_Sheet1.Columns.Get(10).Width = 73.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(11).Label = "합계금액"
        Me.spread매출전표리스트_Sheet1.Columns.Get(11).Width = 78.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(12).Label = "부가세"
        Me.spread매출전표리스트_Sheet1.Columns.Get(12).Width = 71.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(13).Label = "문서타입"
        Me.spread매출전표리스트_Sheet1.Columns.Get(13).Width = 36.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(14).Label = "은행계좌"
        Me.spread매출전표리스트_Sheet1.Columns.Get(14).Width = 171.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(15).Label = "카드사"
        Me.spread매출전표리스트_Sheet1.Columns.Get(15).Width = 122.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(16).Label = "경리일자"
        Me.spread매출전표리스트_Sheet1.Columns.Get(16).Width = 70.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(17).Label = "전표번호"
        Me.spread매출전표리스트_Sheet1.Columns.Get(17).Width = 34.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(18).Label = "적요"
        Me.spread매출전표리스트_Sheet1.Columns.Get(18).Width = 183.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(19).Label = "전표종류"
        Me.spread매출전표리스트_Sheet1.Columns.Get(19).Width = 36.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(20).Label = "참조주문서"
        Me.spread매출전표리스트_Sheet1.Columns.Get(20).Width = 69.0!
        Me.spread매출전표리스트_Sheet1.Columns.Get(21).Label = "적립예정포인트"
        Me.spread매출전표리스트_Sheet1.Columns.Get(21).Width = 58.0!
        Me.spread매출전표리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread매출전표리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출전표리스트_Sheet1.SheetName = "Sheet1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 976
        '
        'spread상품리스트_Sheet1
        '
        Me.spread상품리스트_Sheet1.Reset()
        Me.spread상품리스트_Sheet1.ColumnCount = 16
        Me.spread상품리스트_Sheet1.RowCount = 1
        Me.spread상품리스트_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품리스트_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품리스트_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 8).Text = "12,345"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품리스트_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품리스트_Sheet1.Cells.Get(0, 9).ParseFormatString = "n"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 9).Text = "12,345,678"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품리스트_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품리스트_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 10).Text = "123,456,789"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품리스트_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품리스트_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 11).Text = "12,345,678"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 12).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품리스트_Sheet1.Cells.Get(0, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품리스트_Sheet1.Cells.Get(0, 12).ParseFormatString = "n"
        Me.spread상품리스트_Sheet1.Cells.Get(0, 12).Text = "123,456,789"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "판매번호"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "일련번호"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "분류명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "제조사"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "모델명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "부가세"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "비고"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "품번"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "매입단가"
        Me.spread상품리스트_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread상품리스트_Sheet1.Columns.Get(0).Label = "판매번호"
        Me.spread상품리스트_Sheet1.Columns.Get(0).Width = 38.0!
        Me.spread상품리스트_Sheet1.Columns.Get(1).Label = "일련번호"
        Me.spread상품리스트_Sheet1.Columns.Get(1).Width = 36.0!
        Me.spread상품리스트_Sheet1.Columns.Get(2).Label = "분류명"
        Me.spread상품리스트_Sheet1.Columns.Get(2).Width = 66.0!
        Me.spread상품리스트_Sheet1.Columns.Get(3).Label = "제조사"
        Me.spread상품리스트_Sheet1.Columns.Get(3).Width = 66.0!
        Me.spread상품리스트_Sheet1.Columns.Get(4).Label = "모델명"
        Me.spread상품리스트_Sheet1.Columns.Get(4).Width = 66.0!
        Me.spread상품리스트_Sheet1.Columns.Get(5).Label = "품명"
        Me.spread상품리스트_Sheet1.Columns.Get(5).Width = 278.0!
        Me.spread상품리스트_Sheet1.Columns.Get(6).Label = "규격"
        Me.spread상품리스트_Sheet1.Columns.Get(6).Width = 80.0!
        Me.spread상품리스트_Sheet1.Columns.Get(7).Label = "단위"
        Me.spread상품리스트_Sheet1.Columns.Get(7).Width = 46.0!
        Me.spread상품리스트_Sheet1.Columns.Get(9).Label = "단가"
        Me.spread상품리스트_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread상품리스트_Sheet1.Columns.Get(10).Label = "공급가"
        Me.spread상품리스트_Sheet1.Columns.Get(10).Width = 80.0!
        Me.spread상품리스트_Sheet1.Columns.Get(11).Label = "부가세"
        Me.spread상품리스트_Sheet1.Columns.Get(11).Width = 80.0!
        Me.spread상품리스트_Sheet1.Columns.Get(12).Label = "합계금액"
        Me.spread상품리스트_Sheet1.Columns.Get(12).Width = 80.0!
        Me.spread상품리스트_Sheet1.Columns.Get(13).Label = "비고"
        Me.spread상품리스트_Sheet1.Columns.Get(13).Width = 115.0!
        Me.spread상품리스트_Sheet1.Columns.Get(14).Label = "품번"
        Me.spread상품리스트_Sheet1.Columns.Get(14).Width = 145.0!
        Me.spread상품리스트_Sheet1.Columns.Get(15).Label = "매입단가"
        Me.spread상품리스트_Sheet1.Columns.Get(15).Width = 92.0!
        Me.spread상품리스트_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품리스트_Sheet1.SheetName = "Sheet1"
        '
        'spread매출전표리스트
        '
        Me.spread매출전표리스트.ContextMenu = Me.ContextMenu1
        Me.spread매출전표리스트.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매출전표리스트.EditModeReplace = True
        Me.spread매출전표리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출전표리스트.Location = New System.Drawing.Point(0, 103)
        Me.spread매출전표리스트.Name = "spread매출전표리스트"
        Me.spread매출전표리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출전표리스트_Sheet1})
        Me.spread매출전표리스트.Size = New System.Drawing.Size(992, 194)
        Me.spread매출전표리스트.TabIndex = 9
        Me.spread매출전표리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk검색일자고정)
        Me.pnl검색조건.Controls.Add(Me.Panel2)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.chk승인)
        Me.pnl검색조건.Controls.Add(Me.chk취소)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk전체)
        Me.pnl검색조건.Controls.Add(Me.chk고급)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(992, 36)
        Me.pnl검색조건.TabIndex = 6
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Automatic
        Me.btn검색.Location = New System.Drawing.Point(648, 6)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 7
        Me.btn검색.Text = "검색"
        '
        'chk검색일자고정
        '
        Me.chk검색일자고정.Checked = True
        Me.chk검색일자고정.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk검색일자고정.Location = New System.Drawing.Point(372, 8)
        Me.chk검색일자고정.Name = "chk검색일자고정"
        Me.chk검색일자고정.Size = New System.Drawing.Size(108, 24)
        Me.chk검색일자고정.TabIndex = 5
        Me.chk검색일자고정.Text = "검색일자 고정"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(904, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(88, 36)
        Me.Panel2.TabIndex = 8
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(544, 8)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.TabIndex = 6
        Me.ed검색어.Text = "TextBox1"
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(80, 8)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(96, 21)
        Me.dt거래일자.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "거래일자:"
        '
        'chk승인
        '
        Me.chk승인.Location = New System.Drawing.Point(240, 8)
        Me.chk승인.Name = "chk승인"
        Me.chk승인.Size = New System.Drawing.Size(52, 24)
        Me.chk승인.TabIndex = 3
        Me.chk승인.Text = "승인"
        '
        'chk취소
        '
        Me.chk취소.Location = New System.Drawing.Point(292, 8)
        Me.chk취소.Name = "chk취소"
        Me.chk취소.Size = New System.Drawing.Size(52, 24)
        Me.chk취소.TabIndex = 4
        Me.chk취소.Text = "취소"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(488, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "검색어:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(784, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "자료개수:"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(848, 12)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(48, 16)
        Me.lb자료개수.TabIndex = 1
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(188, 8)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(52, 24)
        Me.chk전체.TabIndex = 2
        Me.chk전체.Text = "전체"
        '
        'chk고급
        '
        Me.chk고급.ForeColor = System.Drawing.Color.Blue
        Me.chk고급.Location = New System.Drawing.Point(728, 8)
        Me.chk고급.Name = "chk고급"
        Me.chk고급.Size = New System.Drawing.Size(52, 24)
        Me.chk고급.TabIndex = 8
        Me.chk고급.Text = "고급"
        '
        'lb매출금액
        '
        Me.lb매출금액.ForeColor = System.Drawing.Color.Red
        Me.lb매출금액.Location = New System.Drawing.Point(644, 6)
        Me.lb매출금액.Name = "lb매출금액"
        Me.lb매출금액.Size = New System.Drawing.Size(96, 16)
        Me.lb매출금액.TabIndex = 1
        Me.lb매출금액.Text = "12,345,678,901"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(536, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "매출액(VAT포함):"
        '
        'chk행높이확장
        '
        Me.chk행높이확장.ForeColor = System.Drawing.Color.Green
        Me.chk행높이확장.Location = New System.Drawing.Point(168, 8)
        Me.chk행높이확장.Name = "chk행높이확장"
        Me.chk행높이확장.Size = New System.Drawing.Size(96, 20)
        Me.chk행높이확장.TabIndex = 0
        Me.chk행높이확장.TabStop = False
        Me.chk행높이확장.Text = "행높이 확장"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 321)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(992, 6)
        Me.Splitter1.TabIndex = 8
        Me.Splitter1.TabStop = False
        '
        'spread상품리스트
        '
        Me.spread상품리스트.ContextMenu = Me.ContextMenu2
        Me.spread상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread상품리스트.EditModeReplace = True
        Me.spread상품리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품리스트.Location = New System.Drawing.Point(0, 327)
        Me.spread상품리스트.Name = "spread상품리스트"
        Me.spread상품리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품리스트_Sheet1})
        Me.spread상품리스트.Size = New System.Drawing.Size(992, 248)
        Me.spread상품리스트.TabIndex = 10
        Me.spread상품리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm외부상품분류가져오기})
        '
        'pm외부상품분류가져오기
        '
        Me.pm외부상품분류가져오기.Index = 0
        Me.pm외부상품분류가져오기.Text = "외부 상품분류 가져오기(기존 자료는 삭제됨)"
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 575)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(992, 22)
        Me.StatusBar2.TabIndex = 10
        '
        'chk고객번호
        '
        Me.chk고객번호.ForeColor = System.Drawing.Color.Green
        Me.chk고객번호.Location = New System.Drawing.Point(88, 8)
        Me.chk고객번호.Name = "chk고객번호"
        Me.chk고객번호.Size = New System.Drawing.Size(80, 20)
        Me.chk고객번호.TabIndex = 0
        Me.chk고객번호.TabStop = False
        Me.chk고객번호.Text = "고객번호"
        '
        'chk조립부품자동추가
        '
        Me.chk조립부품자동추가.Enabled = False
        Me.chk조립부품자동추가.ForeColor = System.Drawing.Color.Blue
        Me.chk조립부품자동추가.Location = New System.Drawing.Point(392, 4)
        Me.chk조립부품자동추가.Name = "chk조립부품자동추가"
        Me.chk조립부품자동추가.Size = New System.Drawing.Size(136, 20)
        Me.chk조립부품자동추가.TabIndex = 0
        Me.chk조립부품자동추가.TabStop = False
        Me.chk조립부품자동추가.Text = "조립부품 자동추가"
        '
        'chk전체취소
        '
        Me.chk전체취소.Location = New System.Drawing.Point(832, 4)
        Me.chk전체취소.Name = "chk전체취소"
        Me.chk전체취소.Size = New System.Drawing.Size(76, 20)
        Me.chk전체취소.TabIndex = 5
        Me.chk전체취소.Text = "전체취소"
        '
        'chk전체승인
        '
        Me.chk전체승인.Location = New System.Drawing.Point(752, 4)
        Me.chk전체승인.Name = "chk전체승인"
        Me.chk전체승인.Size = New System.Drawing.Size(76, 20)
        Me.chk전체승인.TabIndex = 4
        Me.chk전체승인.Text = "전체승인"
        '
        'chk판매일자
        '
        Me.chk판매일자.Checked = True
        Me.chk판매일자.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk판매일자.ForeColor = System.Drawing.Color.Green
        Me.chk판매일자.Location = New System.Drawing.Point(8, 8)
        Me.chk판매일자.Name = "chk판매일자"
        Me.chk판매일자.Size = New System.Drawing.Size(80, 20)
        Me.chk판매일자.TabIndex = 0
        Me.chk판매일자.TabStop = False
        Me.chk판매일자.Text = "판매일자"
        '
        'pnl검색조건2
        '
        Me.pnl검색조건2.Controls.Add(Me.chk분류명)
        Me.pnl검색조건2.Controls.Add(Me.chk제조사)
        Me.pnl검색조건2.Controls.Add(Me.chk모델명)
        Me.pnl검색조건2.Controls.Add(Me.chk규격)
        Me.pnl검색조건2.Controls.Add(Me.chk단위)
        Me.pnl검색조건2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl검색조건2.Location = New System.Drawing.Point(0, 297)
        Me.pnl검색조건2.Name = "pnl검색조건2"
        Me.pnl검색조건2.Size = New System.Drawing.Size(992, 24)
        Me.pnl검색조건2.TabIndex = 20
        '
        'chk분류명
        '
        Me.chk분류명.Checked = True
        Me.chk분류명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(12, 4)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(64, 20)
        Me.chk분류명.TabIndex = 0
        Me.chk분류명.Text = "분류명"
        '
        'chk제조사
        '
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(80, 4)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk제조사.TabIndex = 0
        Me.chk제조사.Text = "제조사"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(148, 4)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 0
        Me.chk모델명.Text = "모델명"
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(216, 4)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(52, 20)
        Me.chk규격.TabIndex = 0
        Me.chk규격.Text = "규격"
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(272, 4)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(52, 20)
        Me.chk단위.TabIndex = 0
        Me.chk단위.Text = "단위"
        '
        'pnl고급검색
        '
        Me.pnl고급검색.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급검색.Controls.Add(Me.chk판매일자)
        Me.pnl고급검색.Controls.Add(Me.chk행높이확장)
        Me.pnl고급검색.Controls.Add(Me.chk고객번호)
        Me.pnl고급검색.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급검색.Location = New System.Drawing.Point(0, 63)
        Me.pnl고급검색.Name = "pnl고급검색"
        Me.pnl고급검색.Size = New System.Drawing.Size(992, 40)
        Me.pnl고급검색.TabIndex = 21
        '
        'toolbarsManager
        '
        Appearance1.Image = 7
        Me.toolbarsManager.Appearance = Appearance1
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool4})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool2.SharedProps.Caption = "매출자료 가져오기(F8)"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F8
        ButtonTool2.SharedProps.ToolTipText = "다나와 매출자료를 가져옵니다."
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool5.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool5.SharedProps.ToolTipText = "선택된 자료의 전표를 수정합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool7.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool8.SharedProps.Caption = "인쇄(F9)"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool8.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool10.SharedProps.Caption = "닫기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool11.SharedProps.Caption = "미리보기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = resources.GetObject("Appearance8.Image")
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool12.SharedProps.Caption = "일괄처리(F12)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        ButtonTool12.SharedProps.ToolTipText = "승인 또는 취소한 자료를 일괄처리합니다."
        Appearance9.Image = resources.GetObject("Appearance9.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool6.SharedProps.Caption = "오픈마켓상품정보"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool6.SharedProps.ToolTipText = "다나와 상품정보를 관리합니다."
        Appearance10.Image = resources.GetObject("Appearance10.Image")
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool1.SharedProps.Caption = "오픈마켓은행계좌"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.SharedProps.ToolTipText = "다나와 은행계좌를 관리합니다."
        Appearance11.Image = resources.GetObject("Appearance11.Image")
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool3.SharedProps.Caption = "오픈마켓카드정보"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "다나와 카드정보를 관리합니다."
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool5, ButtonTool7, ButtonTool8, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool6, ButtonTool1, ButtonTool3})
        '
        '_frm2720_Toolbars_Dock_Area_Top
        '
        Me._frm2720_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2720_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2720_Toolbars_Dock_Area_Top.Name = "_frm2720_Toolbars_Dock_Area_Top"
        Me._frm2720_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(992, 27)
        Me._frm2720_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2720_Toolbars_Dock_Area_Bottom
        '
        Me._frm2720_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2720_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 575)
        Me._frm2720_Toolbars_Dock_Area_Bottom.Name = "_frm2720_Toolbars_Dock_Area_Bottom"
        Me._frm2720_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(992, 0)
        Me._frm2720_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2720_Toolbars_Dock_Area_Left
        '
        Me._frm2720_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2720_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2720_Toolbars_Dock_Area_Left.Name = "_frm2720_Toolbars_Dock_Area_Left"
        Me._frm2720_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 548)
        Me._frm2720_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2720_Toolbars_Dock_Area_Right
        '
        Me._frm2720_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2720_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2720_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2720_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2720_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(992, 27)
        Me._frm2720_Toolbars_Dock_Area_Right.Name = "_frm2720_Toolbars_Dock_Area_Right"
        Me._frm2720_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 548)
        Me._frm2720_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'SalesBatchForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 597)
        Me.Controls.Add(Me.spread매출전표리스트)
        Me.Controls.Add(Me.pnl고급검색)
        Me.Controls.Add(Me.pnl검색조건2)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.spread상품리스트)
        Me.Controls.Add(Me.chk조립부품자동추가)
        Me.Controls.Add(Me.lb매출금액)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chk전체취소)
        Me.Controls.Add(Me.chk전체승인)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2720_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SalesBatchForm"
        Me.Text = "2020-매출거래 일괄처리"
        CType(Me.spread매출전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출전표리스트, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건2.ResumeLayout(False)
        Me.pnl고급검색.ResumeLayout(False)
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
