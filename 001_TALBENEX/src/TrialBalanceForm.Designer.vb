Partial Class TrialBalanceForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Toolbars As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3230_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3230_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3230_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3230_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents spread시산표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread시산표_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btn집계 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk기초잔액포함 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TrialBalanceForm))
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim ApplicationMenu_Toolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("기본툴바")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThickLine))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine))
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.ThinLine), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.MediumLine))
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.spread시산표 = New FarPoint.Win.Spread.FpSpread()
        Me.spread시산표_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.chk기초잔액포함 = New System.Windows.Forms.CheckBox()
        Me.btn집계 = New Infragistics.Win.Misc.UltraButton()
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.StatusBar = New System.Windows.Forms.StatusBar()
        Me.Toolbars = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3230_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3230_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3230_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm3230_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread시산표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread시산표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.Toolbars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 800
        '
        'spread시산표
        '
        Me.spread시산표.BackColor = System.Drawing.Color.Transparent
        Me.spread시산표.BackgroundImage = CType(resources.GetObject("spread시산표.BackgroundImage"), System.Drawing.Image)
        Me.spread시산표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread시산표.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread시산표.Location = New System.Drawing.Point(0, 86)
        Me.spread시산표.Name = "spread시산표"
        Me.spread시산표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread시산표_Sheet1})
        Me.spread시산표.Size = New System.Drawing.Size(816, 561)
        Me.spread시산표.TabIndex = 4
        Me.spread시산표.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread시산표_Sheet1
        '
        Me.spread시산표_Sheet1.Reset()
        Me.spread시산표_Sheet1.ColumnCount = 5
        Me.spread시산표_Sheet1.RowCount = 53
        Me.spread시산표_Sheet1.Cells.Get(0, 2).Border = ComplexBorder1
        Me.spread시산표_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("굴림", 18.0!, System.Drawing.FontStyle.Bold)
        Me.spread시산표_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread시산표_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(0, 2).Text = "합계잔액시산표"
        Me.spread시산표_Sheet1.Cells.Get(2, 0).CellType = TextCellType1
        Me.spread시산표_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.spread시산표_Sheet1.Cells.Get(2, 0).Text = "기간: 2004-12-01 부터 2004-12-31 까지"
        Me.spread시산표_Sheet1.Cells.Get(2, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.spread시산표_Sheet1.Cells.Get(2, 4).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(2, 4).Text = "페이지: 1/2"
        Me.spread시산표_Sheet1.Cells.Get(3, 0).Border = ComplexBorder2
        Me.spread시산표_Sheet1.Cells.Get(3, 0).ColumnSpan = 2
        Me.spread시산표_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread시산표_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(3, 0).Text = "차변"
        Me.spread시산표_Sheet1.Cells.Get(3, 1).Border = ComplexBorder3
        Me.spread시산표_Sheet1.Cells.Get(3, 2).Border = ComplexBorder4
        Me.spread시산표_Sheet1.Cells.Get(3, 2).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(3, 2).RowSpan = 2
        Me.spread시산표_Sheet1.Cells.Get(3, 2).Text = "계정과목"
        Me.spread시산표_Sheet1.Cells.Get(3, 3).Border = ComplexBorder5
        Me.spread시산표_Sheet1.Cells.Get(3, 3).ColumnSpan = 2
        Me.spread시산표_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread시산표_Sheet1.Cells.Get(3, 3).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(3, 3).Text = "대변"
        Me.spread시산표_Sheet1.Cells.Get(3, 4).Border = ComplexBorder6
        Me.spread시산표_Sheet1.Cells.Get(4, 0).Border = ComplexBorder7
        Me.spread시산표_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(4, 0).Text = "잔액"
        Me.spread시산표_Sheet1.Cells.Get(4, 1).Border = ComplexBorder8
        Me.spread시산표_Sheet1.Cells.Get(4, 1).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(4, 1).Text = "합계"
        Me.spread시산표_Sheet1.Cells.Get(4, 2).Border = ComplexBorder9
        Me.spread시산표_Sheet1.Cells.Get(4, 2).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(4, 2).Text = "계정과목"
        Me.spread시산표_Sheet1.Cells.Get(4, 3).Border = ComplexBorder10
        Me.spread시산표_Sheet1.Cells.Get(4, 3).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(4, 3).Text = "합계"
        Me.spread시산표_Sheet1.Cells.Get(4, 4).Border = ComplexBorder11
        Me.spread시산표_Sheet1.Cells.Get(4, 4).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(4, 4).Text = "잔액"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread시산표_Sheet1.Cells.Get(5, 0).CellType = NumberCellType1
        Me.spread시산표_Sheet1.Cells.Get(5, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread시산표_Sheet1.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread시산표_Sheet1.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread시산표_Sheet1.Cells.Get(5, 0).ParseFormatString = "n"
        Me.spread시산표_Sheet1.Cells.Get(5, 0).Text = "123,456,789,012"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread시산표_Sheet1.Cells.Get(5, 1).CellType = NumberCellType2
        Me.spread시산표_Sheet1.Cells.Get(5, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread시산표_Sheet1.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread시산표_Sheet1.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread시산표_Sheet1.Cells.Get(5, 1).ParseFormatString = "n"
        Me.spread시산표_Sheet1.Cells.Get(5, 1).Text = "123,456,789,012"
        Me.spread시산표_Sheet1.Cells.Get(5, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread시산표_Sheet1.Cells.Get(5, 2).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(5, 2).Text = "외상매출금"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread시산표_Sheet1.Cells.Get(5, 3).CellType = NumberCellType3
        Me.spread시산표_Sheet1.Cells.Get(5, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread시산표_Sheet1.Cells.Get(5, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread시산표_Sheet1.Cells.Get(5, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread시산표_Sheet1.Cells.Get(5, 3).ParseFormatString = "n"
        Me.spread시산표_Sheet1.Cells.Get(5, 3).Text = "123,456,789,012"
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.Separator = ","
        NumberCellType4.ShowSeparator = True
        Me.spread시산표_Sheet1.Cells.Get(5, 4).CellType = NumberCellType4
        Me.spread시산표_Sheet1.Cells.Get(5, 4).Text = "123,456,789,012"
        Me.spread시산표_Sheet1.Cells.Get(52, 0).Border = ComplexBorder12
        Me.spread시산표_Sheet1.Cells.Get(52, 1).Border = ComplexBorder13
        Me.spread시산표_Sheet1.Cells.Get(52, 2).Border = ComplexBorder14
        Me.spread시산표_Sheet1.Cells.Get(52, 2).ParseFormatString = "G"
        Me.spread시산표_Sheet1.Cells.Get(52, 2).Text = "ㄴㄹㅇㅇㅇㅇㅇㅇㅇㅇ"
        Me.spread시산표_Sheet1.Cells.Get(52, 3).Border = ComplexBorder15
        Me.spread시산표_Sheet1.Cells.Get(52, 4).Border = ComplexBorder16
        Me.spread시산표_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시산표_Sheet1.Columns.Get(0).Width = 125.0!
        Me.spread시산표_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시산표_Sheet1.Columns.Get(1).Width = 125.0!
        Me.spread시산표_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread시산표_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시산표_Sheet1.Columns.Get(2).Width = 232.0!
        Me.spread시산표_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시산표_Sheet1.Columns.Get(3).Width = 125.0!
        Me.spread시산표_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시산표_Sheet1.Columns.Get(4).Width = 125.0!
        Me.spread시산표_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 0)
        Me.spread시산표_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread시산표_Sheet1.PrintInfo.JobName = "합계잔액시산표"
        Me.spread시산표_Sheet1.PrintInfo.Margin.Left = 40
        Me.spread시산표_Sheet1.PrintInfo.Margin.Top = 59
        Me.spread시산표_Sheet1.PrintInfo.ShowBorder = False
        Me.spread시산표_Sheet1.PrintInfo.ShowColumnHeaders = False
        Me.spread시산표_Sheet1.PrintInfo.ShowGrid = False
        Me.spread시산표_Sheet1.PrintInfo.ShowPrintDialog = True
        Me.spread시산표_Sheet1.PrintInfo.ShowRowHeaders = False
        Me.spread시산표_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread시산표_Sheet1.Rows.Get(0).Height = 33.0!
        Me.spread시산표_Sheet1.Rows.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread시산표_Sheet1.Rows.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread시산표_Sheet1.Rows.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spread시산표_Sheet1.SheetName = "Sheet1"
        Me.spread시산표_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 0)
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.chk기초잔액포함)
        Me.pnl검색조건.Controls.Add(Me.btn집계)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.CheckBox1)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(816, 36)
        Me.pnl검색조건.TabIndex = 20
        '
        'chk기초잔액포함
        '
        Me.chk기초잔액포함.Location = New System.Drawing.Point(372, 8)
        Me.chk기초잔액포함.Name = "chk기초잔액포함"
        Me.chk기초잔액포함.Size = New System.Drawing.Size(112, 24)
        Me.chk기초잔액포함.TabIndex = 4
        Me.chk기초잔액포함.Text = "기초잔액 포함"
        '
        'btn집계
        '
        Me.btn집계.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn집계.Location = New System.Drawing.Point(284, 6)
        Me.btn집계.Name = "btn집계"
        Me.btn집계.Size = New System.Drawing.Size(75, 24)
        Me.btn집계.TabIndex = 3
        Me.btn집계.Text = "집계"
        Me.ToolTip1.SetToolTip(Me.btn집계, "집계작업을 실행합니다.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(60, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(100, 21)
        Me.dt시작일자.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "집계할 기간의 시작일자입니다.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "기간:"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(172, 8)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(100, 21)
        Me.dt종료일자.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "집계할 기간의 종료일자입니다.")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(160, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "~"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(496, 8)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(112, 24)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "기초잔액 포함"
        Me.CheckBox1.Visible = False
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 647)
        Me.StatusBar.Name = "sb1"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(816, 22)
        Me.StatusBar.TabIndex = 22
        '
        'Toolbars
        '
        Me.Toolbars.DesignerFlags = 1
        Me.Toolbars.DockWithinContainer = Me
        Me.Toolbars.ShowFullMenusDelay = 500
        Me.Toolbars.ShowQuickCustomizeButton = False
        Me.Toolbars.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        ApplicationMenu_Toolbar.DockedColumn = 0
        ApplicationMenu_Toolbar.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        ApplicationMenu_Toolbar.Settings.Appearance = Appearance1
        ApplicationMenu_Toolbar.Text = "기본툴바"
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ApplicationMenu_Toolbar.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool5, ButtonTool2, ButtonTool4})
        Me.Toolbars.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {ApplicationMenu_Toolbar})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool3.SharedProps.Caption = "엑셀파일로 저장"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool6.SharedProps.Caption = "인쇄(F9)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        ButtonTool6.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool7.SharedProps.Caption = "닫기"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool8.SharedProps.Caption = "일마감(F12)"
        ButtonTool8.SharedProps.ToolTipText = "일계표를 재계산합니다."
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool9.SharedProps.Caption = "미리보기"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        Me.Toolbars.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        '
        '_frm3230_Toolbars_Dock_Area_Top
        '
        Me._frm3230_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3230_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3230_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3230_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3230_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3230_Toolbars_Dock_Area_Top.Name = "_frm3230_Toolbars_Dock_Area_Top"
        Me._frm3230_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(816, 50)
        Me._frm3230_Toolbars_Dock_Area_Top.ToolbarsManager = Me.Toolbars
        '
        '_frm3230_Toolbars_Dock_Area_Bottom
        '
        Me._frm3230_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3230_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3230_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3230_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3230_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 647)
        Me._frm3230_Toolbars_Dock_Area_Bottom.Name = "_frm3230_Toolbars_Dock_Area_Bottom"
        Me._frm3230_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(816, 0)
        Me._frm3230_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.Toolbars
        '
        '_frm3230_Toolbars_Dock_Area_Left
        '
        Me._frm3230_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3230_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3230_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3230_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3230_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm3230_Toolbars_Dock_Area_Left.Name = "_frm3230_Toolbars_Dock_Area_Left"
        Me._frm3230_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 597)
        Me._frm3230_Toolbars_Dock_Area_Left.ToolbarsManager = Me.Toolbars
        '
        '_frm3230_Toolbars_Dock_Area_Right
        '
        Me._frm3230_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3230_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3230_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3230_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3230_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(816, 50)
        Me._frm3230_Toolbars_Dock_Area_Right.Name = "_frm3230_Toolbars_Dock_Area_Right"
        Me._frm3230_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 597)
        Me._frm3230_Toolbars_Dock_Area_Right.ToolbarsManager = Me.Toolbars
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'TrialBalanceForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(816, 669)
        Me.Controls.Add(Me.spread시산표)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3230_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3230_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3230_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3230_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm3230"
        Me.Text = "3230-합계잔액시산표"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread시산표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread시산표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.Toolbars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
