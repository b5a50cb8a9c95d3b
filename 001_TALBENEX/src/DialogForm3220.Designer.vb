Partial Class DialogForm3220
    Inherits System.Windows.Forms.Form

	#Region "Windows Form 디자이너에 필요합니다."
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tb1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents spread월계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread월계표_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
	
	'참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.

	'Windows Form 디자이너를 사용하여 수정하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container


        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("기본툴바")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DialogForm3220))
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.spread월계표 = New FarPoint.Win.Spread.FpSpread
        Me.spread월계표_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tb1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.spread월계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread월계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.SuspendLayout()
        '
        'spread월계표
        '
        Me.spread월계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread월계표.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread월계표.Location = New System.Drawing.Point(0, 86)
        Me.spread월계표.Name = "spread월계표"
        Me.spread월계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread월계표_Sheet1})
        Me.spread월계표.Size = New System.Drawing.Size(824, 509)
        Me.spread월계표.TabIndex = 14
        Me.spread월계표.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread월계표_Sheet1
        '
        Me.spread월계표_Sheet1.Reset()
        Me.spread월계표_Sheet1.ColumnCount = 5
        Me.spread월계표_Sheet1.RowCount = 53
        Me.spread월계표_Sheet1.Cells.Get(0, 2).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(12, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("굴림", 18.0!, System.Drawing.FontStyle.Bold)
        Me.spread월계표_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread월계표_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(0, 2).Text = "월 계 표"
        Me.spread월계표_Sheet1.Cells.Get(2, 0).CellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.spread월계표_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.spread월계표_Sheet1.Cells.Get(2, 0).Text = "기간: 2004-12-01 부터 2004-12-31 까지"
        Me.spread월계표_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spread월계표_Sheet1.Cells.Get(2, 4).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(2, 4).Text = "페이지: 1/2"
        Me.spread월계표_Sheet1.Cells.Get(3, 0).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(3, 0).ColumnSpan = 2
        Me.spread월계표_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread월계표_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(3, 0).Text = "차변"
        Me.spread월계표_Sheet1.Cells.Get(3, 1).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(3, 2).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(3, 2).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(3, 2).RowSpan = 2
        Me.spread월계표_Sheet1.Cells.Get(3, 2).Text = "계정과목"
        Me.spread월계표_Sheet1.Cells.Get(3, 3).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(3, 3).ColumnSpan = 2
        Me.spread월계표_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread월계표_Sheet1.Cells.Get(3, 3).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(3, 3).Text = "대변"
        Me.spread월계표_Sheet1.Cells.Get(3, 4).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(4, 0).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(4, 0).Text = "잔액"
        Me.spread월계표_Sheet1.Cells.Get(4, 1).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(4, 1).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(4, 1).Text = "합계"
        Me.spread월계표_Sheet1.Cells.Get(4, 2).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(4, 2).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(4, 2).Text = "계정과목"
        Me.spread월계표_Sheet1.Cells.Get(4, 3).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(4, 3).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(4, 3).Text = "합계"
        Me.spread월계표_Sheet1.Cells.Get(4, 4).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(4, 4).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(4, 4).Text = "잔액"
        Dim NumberCellType13 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType13.DecimalPlaces = 0
        NumberCellType13.Separator = ","
        NumberCellType13.ShowSeparator = True
        Me.spread월계표_Sheet1.Cells.Get(5, 0).CellType = NumberCellType13
        Me.spread월계표_Sheet1.Cells.Get(5, 0).ParseFormatInfo = CType(New System.Globalization.CultureInfo("ko-KR", False).NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread월계표_Sheet1.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread월계표_Sheet1.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread월계표_Sheet1.Cells.Get(5, 0).ParseFormatString = "n"
        Me.spread월계표_Sheet1.Cells.Get(5, 0).Text = "123,456,789,012"
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.Separator = ","
        NumberCellType12.ShowSeparator = True
        Me.spread월계표_Sheet1.Cells.Get(5, 1).CellType = NumberCellType12
        Me.spread월계표_Sheet1.Cells.Get(5, 1).ParseFormatInfo = CType(New System.Globalization.CultureInfo("ko-KR", False).NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread월계표_Sheet1.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread월계표_Sheet1.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread월계표_Sheet1.Cells.Get(5, 1).ParseFormatString = "n"
        Me.spread월계표_Sheet1.Cells.Get(5, 1).Text = "123,456,789,012"
        Me.spread월계표_Sheet1.Cells.Get(5, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread월계표_Sheet1.Cells.Get(5, 2).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(5, 2).Text = "외상매출금"
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.Separator = ","
        NumberCellType9.ShowSeparator = True
        Me.spread월계표_Sheet1.Cells.Get(5, 3).CellType = NumberCellType9
        Me.spread월계표_Sheet1.Cells.Get(5, 3).ParseFormatInfo = CType(New System.Globalization.CultureInfo("ko-KR", False).NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread월계표_Sheet1.Cells.Get(5, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread월계표_Sheet1.Cells.Get(5, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread월계표_Sheet1.Cells.Get(5, 3).ParseFormatString = "n"
        Me.spread월계표_Sheet1.Cells.Get(5, 3).Text = "123,456,789,012"
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.Separator = ","
        NumberCellType8.ShowSeparator = True
        Me.spread월계표_Sheet1.Cells.Get(5, 4).CellType = NumberCellType8
        Me.spread월계표_Sheet1.Cells.Get(5, 4).Text = "123,456,789,012"
        Me.spread월계표_Sheet1.Cells.Get(52, 0).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(52, 1).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(52, 2).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(52, 2).ParseFormatString = "G"
        Me.spread월계표_Sheet1.Cells.Get(52, 2).Text = "ㄴㄹㅇㅇㅇㅇㅇㅇㅇㅇ"
        Me.spread월계표_Sheet1.Cells.Get(52, 3).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Cells.Get(52, 4).Border = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread월계표_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread월계표_Sheet1.Columns.Get(0).Width = 125.0!
        Me.spread월계표_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread월계표_Sheet1.Columns.Get(1).Width = 125.0!
        Me.spread월계표_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread월계표_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread월계표_Sheet1.Columns.Get(2).Width = 232.0!
        Me.spread월계표_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread월계표_Sheet1.Columns.Get(3).Width = 125.0!
        Me.spread월계표_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread월계표_Sheet1.Columns.Get(4).Width = 125.0!
        Me.spread월계표_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 0)
        Me.spread월계표_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread월계표_Sheet1.PrintInfo.JobName = "월계표"
        Me.spread월계표_Sheet1.PrintInfo.Margin.Left = 40
        Me.spread월계표_Sheet1.PrintInfo.Margin.Top = 59
        Me.spread월계표_Sheet1.PrintInfo.Preview = True
        Me.spread월계표_Sheet1.PrintInfo.ShowBorder = False
        Me.spread월계표_Sheet1.PrintInfo.ShowColumnHeaders = False
        Me.spread월계표_Sheet1.PrintInfo.ShowGrid = False
        Me.spread월계표_Sheet1.PrintInfo.ShowPrintDialog = True
        Me.spread월계표_Sheet1.PrintInfo.ShowRowHeaders = False
        CType(Me.spread월계표_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.spread월계표_Sheet1.Rows.Get(0).Height = 33.0!
        Me.spread월계표_Sheet1.Rows.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread월계표_Sheet1.Rows.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread월계표_Sheet1.Rows.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spread월계표_Sheet1.SheetName = "Sheet1"
        Me.spread월계표_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 0)
        '
        'tb1
        '
        Me.tb1.DesignerFlags = 1
        Me.tb1.DockWithinContainer = Me
        Me.tb1.ShowFullMenusDelay = 500
        Me.tb1.ShowQuickCustomizeButton = False
        Me.tb1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar6.DockedColumn = 0
        UltraToolbar6.DockedRow = 0
        Appearance24.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar6.Settings.Appearance = Appearance24
        UltraToolbar6.Text = "기본툴바"
        ButtonTool24.InstanceProps.IsFirstInGroup = True
        UltraToolbar6.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool22, ButtonTool23, ButtonTool24})
        Me.tb1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar6})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool1.SharedProps.Caption = "엑셀파일로 저장"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool17.SharedProps.Caption = "인쇄(F9)"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        ButtonTool17.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool13.SharedProps.Caption = "닫기"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool15.SharedProps.Caption = "일마감(F12)"
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool16.SharedProps.Caption = "미리보기"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.tb1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool17, ButtonTool13, ButtonTool15, ButtonTool16})
        '
        '_frm3210_Toolbars_Dock_Area_Top
        '
        Me._frm3210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3210_Toolbars_Dock_Area_Top.Name = "_frm3210_Toolbars_Dock_Area_Top"
        Me._frm3210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(824, 50)
        Me._frm3210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.tb1
        '
        '_frm3210_Toolbars_Dock_Area_Bottom
        '
        Me._frm3210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 595)
        Me._frm3210_Toolbars_Dock_Area_Bottom.Name = "_frm3210_Toolbars_Dock_Area_Bottom"
        Me._frm3210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(824, 0)
        Me._frm3210_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.tb1
        '
        '_frm3210_Toolbars_Dock_Area_Left
        '
        Me._frm3210_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3210_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm3210_Toolbars_Dock_Area_Left.Name = "_frm3210_Toolbars_Dock_Area_Left"
        Me._frm3210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 545)
        Me._frm3210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.tb1
        '
        '_frm3210_Toolbars_Dock_Area_Right
        '
        Me._frm3210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(824, 50)
        Me._frm3210_Toolbars_Dock_Area_Right.Name = "_frm3210_Toolbars_Dock_Area_Right"
        Me._frm3210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 545)
        Me._frm3210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.tb1
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 595)
        Me.StatusBar2.Name = "sb1"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(824, 22)
        Me.StatusBar2.TabIndex = 15
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 808
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(824, 36)
        Me.pnl검색조건.TabIndex = 13
        '
        'dt거래일자
        '
        Me.dt거래일자.CustomFormat = "yyyy-MM"
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt거래일자.Location = New System.Drawing.Point(80, 8)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(100, 21)
        Me.dt거래일자.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "거래 연월:"
        '
        'DialogForm3220
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(824, 617)
        Me.Controls.Add(Me.spread월계표)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm3220"
        Me.Text = "3220-월계표"
        CType(Me.spread월계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread월계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	#End Region
End Class
