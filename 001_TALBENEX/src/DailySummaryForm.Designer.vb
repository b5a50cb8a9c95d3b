Partial Class DailySummaryForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '필수 항목입니다.
    Private components As System.ComponentModel.IContainer

    '주의: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.
    '코드 편집기를 사용하여 수정하지 마십시오.
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents spread일계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread일계표_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(12, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("기본툴바")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DailySummaryForm))
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.spread일계표 = New FarPoint.Win.Spread.FpSpread
        Me.spread일계표_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.spread일계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread일계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread일계표
        '
        Me.spread일계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread일계표.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread일계표.Location = New System.Drawing.Point(0, 61)
        Me.spread일계표.Name = "spread일계표"
        Me.spread일계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread일계표_Sheet1})
        Me.spread일계표.Size = New System.Drawing.Size(832, 534)
        Me.spread일계표.TabIndex = 8
        Me.spread일계표.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread일계표_Sheet1
        '
        Me.spread일계표_Sheet1.Reset()
        Me.spread일계표_Sheet1.ColumnCount = 5
        Me.spread일계표_Sheet1.RowCount = 53
        Me.spread일계표_Sheet1.Cells.Get(0, 2).Border = ComplexBorder1
        Me.spread일계표_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("굴림", 18.0!, System.Drawing.FontStyle.Bold)
        Me.spread일계표_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread일계표_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(0, 2).Text = "일 계 표"
        Me.spread일계표_Sheet1.Cells.Get(2, 0).CellType = TextCellType1
        Me.spread일계표_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.spread일계표_Sheet1.Cells.Get(2, 0).Text = "날짜: 2004-12-01"
        Me.spread일계표_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spread일계표_Sheet1.Cells.Get(2, 4).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(2, 4).Text = "페이지: 1/2"
        Me.spread일계표_Sheet1.Cells.Get(3, 0).Border = ComplexBorder2
        Me.spread일계표_Sheet1.Cells.Get(3, 0).ColumnSpan = 2
        Me.spread일계표_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread일계표_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(3, 0).Text = "차변"
        Me.spread일계표_Sheet1.Cells.Get(3, 1).Border = ComplexBorder3
        Me.spread일계표_Sheet1.Cells.Get(3, 2).Border = ComplexBorder4
        Me.spread일계표_Sheet1.Cells.Get(3, 2).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(3, 2).RowSpan = 2
        Me.spread일계표_Sheet1.Cells.Get(3, 2).Text = "계정과목"
        Me.spread일계표_Sheet1.Cells.Get(3, 3).Border = ComplexBorder5
        Me.spread일계표_Sheet1.Cells.Get(3, 3).ColumnSpan = 2
        Me.spread일계표_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread일계표_Sheet1.Cells.Get(3, 3).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(3, 3).Text = "대변"
        Me.spread일계표_Sheet1.Cells.Get(3, 4).Border = ComplexBorder6
        Me.spread일계표_Sheet1.Cells.Get(4, 0).Border = ComplexBorder7
        Me.spread일계표_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(4, 0).Text = "잔액"
        Me.spread일계표_Sheet1.Cells.Get(4, 1).Border = ComplexBorder8
        Me.spread일계표_Sheet1.Cells.Get(4, 1).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(4, 1).Text = "합계"
        Me.spread일계표_Sheet1.Cells.Get(4, 2).Border = ComplexBorder9
        Me.spread일계표_Sheet1.Cells.Get(4, 2).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(4, 2).Text = "계정과목"
        Me.spread일계표_Sheet1.Cells.Get(4, 3).Border = ComplexBorder10
        Me.spread일계표_Sheet1.Cells.Get(4, 3).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(4, 3).Text = "합계"
        Me.spread일계표_Sheet1.Cells.Get(4, 4).Border = ComplexBorder11
        Me.spread일계표_Sheet1.Cells.Get(4, 4).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(4, 4).Text = "잔액"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread일계표_Sheet1.Cells.Get(5, 0).CellType = NumberCellType1
        Me.spread일계표_Sheet1.Cells.Get(5, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread일계표_Sheet1.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread일계표_Sheet1.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread일계표_Sheet1.Cells.Get(5, 0).ParseFormatString = "n"
        Me.spread일계표_Sheet1.Cells.Get(5, 0).Text = "123,456,789,012"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread일계표_Sheet1.Cells.Get(5, 1).CellType = NumberCellType2
        Me.spread일계표_Sheet1.Cells.Get(5, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread일계표_Sheet1.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread일계표_Sheet1.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread일계표_Sheet1.Cells.Get(5, 1).ParseFormatString = "n"
        Me.spread일계표_Sheet1.Cells.Get(5, 1).Text = "123,456,789,012"
        Me.spread일계표_Sheet1.Cells.Get(5, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread일계표_Sheet1.Cells.Get(5, 2).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(5, 2).Text = "외상매출금"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread일계표_Sheet1.Cells.Get(5, 3).CellType = NumberCellType3
        Me.spread일계표_Sheet1.Cells.Get(5, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread일계표_Sheet1.Cells.Get(5, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread일계표_Sheet1.Cells.Get(5, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread일계표_Sheet1.Cells.Get(5, 3).ParseFormatString = "n"
        Me.spread일계표_Sheet1.Cells.Get(5, 3).Text = "123,456,789,012"
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.Separator = ","
        NumberCellType4.ShowSeparator = True
        Me.spread일계표_Sheet1.Cells.Get(5, 4).CellType = NumberCellType4
        Me.spread일계표_Sheet1.Cells.Get(5, 4).Text = "123,456,789,012"
        Me.spread일계표_Sheet1.Cells.Get(52, 0).Border = ComplexBorder12
        Me.spread일계표_Sheet1.Cells.Get(52, 1).Border = ComplexBorder13
        Me.spread일계표_Sheet1.Cells.Get(52, 2).Border = ComplexBorder14
        Me.spread일계표_Sheet1.Cells.Get(52, 2).ParseFormatString = "G"
        Me.spread일계표_Sheet1.Cells.Get(52, 2).Text = "ㄴㄹㅇㅇㅇㅇㅇㅇㅇㅇ"
        Me.spread일계표_Sheet1.Cells.Get(52, 3).Border = ComplexBorder15
        Me.spread일계표_Sheet1.Cells.Get(52, 4).Border = ComplexBorder16
        Me.spread일계표_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread일계표_Sheet1.Columns.Get(0).Width = 125.0!
        Me.spread일계표_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread일계표_Sheet1.Columns.Get(1).Width = 125.0!
        Me.spread일계표_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread일계표_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread일계표_Sheet1.Columns.Get(2).Width = 232.0!
        Me.spread일계표_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread일계표_Sheet1.Columns.Get(3).Width = 125.0!
        Me.spread일계표_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread일계표_Sheet1.Columns.Get(4).Width = 125.0!
        Me.spread일계표_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 0)
        Me.spread일계표_Sheet1.OperationMode = CType(2, FarPoint.Win.Spread.OperationMode)
        Me.spread일계표_Sheet1.PrintInfo.JobName = "일계표"
        Me.spread일계표_Sheet1.PrintInfo.Margin.Left = 40
        Me.spread일계표_Sheet1.PrintInfo.Margin.Top = 59
        Me.spread일계표_Sheet1.PrintInfo.Preview = True
        Me.spread일계표_Sheet1.PrintInfo.ShowBorder = False
        Me.spread일계표_Sheet1.PrintInfo.ShowColumnHeaders = False
        Me.spread일계표_Sheet1.PrintInfo.ShowGrid = False
        Me.spread일계표_Sheet1.PrintInfo.ShowPrintDialog = True
        Me.spread일계표_Sheet1.PrintInfo.ShowRowHeaders = False
        Me.spread일계표_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread일계표_Sheet1.Rows.Get(0).Height = 33.0!
        Me.spread일계표_Sheet1.Rows.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread일계표_Sheet1.Rows.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread일계표_Sheet1.Rows.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spread일계표_Sheet1.SheetName = "Sheet1"
        Me.spread일계표_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 0)
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 595)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(832, 22)
        Me.StatusBar.TabIndex = 9
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 816
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 25)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(832, 36)
        Me.pnl검색조건.TabIndex = 7
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt거래일자.Location = New System.Drawing.Point(80, 8)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(100, 21)
        Me.dt거래일자.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "거래일자:"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.ShowQuickCustomizeButton = False
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(200, 230, 255)
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "기본툴바"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool6.SharedProps.Caption = "엑셀파일로 저장"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool7.SharedProps.Caption = "인쇄(F9)"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool8.SharedProps.Caption = "닫기"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool9.SharedProps.Caption = "일계 집계(F12)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool10.SharedProps.Caption = "미리보기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10})
        '
        '_frm3210_Toolbars_Dock_Area_Left
        '
        Me._frm3210_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3210_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 25)
        Me._frm3210_Toolbars_Dock_Area_Left.Name = "_frm3210_Toolbars_Dock_Area_Left"
        Me._frm3210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 570)
        Me._frm3210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3210_Toolbars_Dock_Area_Right
        '
        Me._frm3210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(832, 25)
        Me._frm3210_Toolbars_Dock_Area_Right.Name = "_frm3210_Toolbars_Dock_Area_Right"
        Me._frm3210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 570)
        Me._frm3210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3210_Toolbars_Dock_Area_Top
        '
        Me._frm3210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3210_Toolbars_Dock_Area_Top.Name = "_frm3210_Toolbars_Dock_Area_Top"
        Me._frm3210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(832, 25)
        Me._frm3210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3210_Toolbars_Dock_Area_Bottom
        '
        Me._frm3210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 595)
        Me._frm3210_Toolbars_Dock_Area_Bottom.Name = "_frm3210_Toolbars_Dock_Area_Bottom"
        Me._frm3210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(832, 0)
        Me._frm3210_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        'DailySummaryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(832, 617)
        Me.Controls.Add(Me.spread일계표)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3210_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DailySummaryForm"
        Me.Text = ScreenId
        CType(Me.spread일계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread일계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
