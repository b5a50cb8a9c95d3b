Partial Class ProductServiceHistoryForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents pm전표수정 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lb현재고 As System.Windows.Forms.Label
    Friend WithEvents lb거래건수 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pm전표조회 As System.Windows.Forms.MenuItem
    Friend WithEvents spread상품별입출고현황 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품별입출고현황_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lb상품제조사 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lb상품규격 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed상품명 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb분류명 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lb모델명 As System.Windows.Forms.Label
    Friend WithEvents lb단위 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents MainStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents _ProductServiceHistoryForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ProductServiceHistoryForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _ProductServiceHistoryForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cb창고 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductServiceHistoryForm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.pm인쇄 = New System.Windows.Forms.MenuItem
        Me.pm전표수정 = New System.Windows.Forms.MenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.lb현재고 = New System.Windows.Forms.Label
        Me.lb거래건수 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.pm전표조회 = New System.Windows.Forms.MenuItem
        Me.spread상품별입출고현황 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품별입출고현황_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.cb창고 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb상품제조사 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lb상품규격 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed상품명 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb분류명 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb모델명 = New System.Windows.Forms.Label
        Me.lb단위 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.chk거래처코드 = New System.Windows.Forms.CheckBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.MainStatusBar = New System.Windows.Forms.StatusBar
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.spread상품별입출고현황, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품별입출고현황_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pm인쇄
        '
        Me.pm인쇄.Index = 2
        Me.pm인쇄.Text = "인쇄"
        '
        'pm전표수정
        '
        Me.pm전표수정.Index = 1
        Me.pm전표수정.Text = "전표 수정"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 579)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1016, 28)
        Me.Panel2.TabIndex = 105
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.lb현재고)
        Me.Panel3.Controls.Add(Me.lb거래건수)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(720, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(296, 28)
        Me.Panel3.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(160, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "현재고:"
        '
        'lb현재고
        '
        Me.lb현재고.Location = New System.Drawing.Point(224, 8)
        Me.lb현재고.Name = "lb현재고"
        Me.lb현재고.Size = New System.Drawing.Size(60, 16)
        Me.lb현재고.TabIndex = 7
        Me.lb현재고.Text = "123,456"
        '
        'lb거래건수
        '
        Me.lb거래건수.Location = New System.Drawing.Point(80, 8)
        Me.lb거래건수.Name = "lb거래건수"
        Me.lb거래건수.Size = New System.Drawing.Size(68, 16)
        Me.lb거래건수.TabIndex = 7
        Me.lb거래건수.Text = "12,345,678"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "거래 건수:"
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 0
        Me.pm전표조회.Text = "전표 조회"
        '
        'spread상품별입출고현황
        '
        Me.spread상품별입출고현황.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품별입출고현황.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품별입출고현황.Location = New System.Drawing.Point(0, 108)
        Me.spread상품별입출고현황.Name = "spread상품별입출고현황"
        Me.spread상품별입출고현황.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품별입출고현황_Sheet1})
        Me.spread상품별입출고현황.Size = New System.Drawing.Size(1016, 499)
        Me.spread상품별입출고현황.TabIndex = 102
        Me.spread상품별입출고현황.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread상품별입출고현황_Sheet1
        '
        Me.spread상품별입출고현황_Sheet1.Reset()
        Me.spread상품별입출고현황_Sheet1.ColumnCount = 18
        Me.spread상품별입출고현황_Sheet1.RowCount = 1
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).ParseFormatString = "yyyy-MM-dd"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 0).Text = "2009-02-06"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 1).ParseFormatString = "n"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 1).Text = "12345"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 8).Text = "123,456"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread상품별입출고현황_Sheet1.Cells.Get(0, 10).Text = "123,456"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래일자"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표번호"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "전표종류"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "거래처코드"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래처명"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "처리상태"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "처리방법"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "창고명"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "입고"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "출고"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "전환"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "재고"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "교체"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "선출고"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "매출"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "비고"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "A/S접수번호"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "ID"
        Me.spread상품별입출고현황_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.spread상품별입출고현황_Sheet1.Columns.Get(0).Label = "거래일자"
        Me.spread상품별입출고현황_Sheet1.Columns.Get(0).Width = 75.0!
        Me.spread상품별입출고현황_Sheet1.Columns.Get(1).Label = "전표번호"
        Me.spread상품별입출고현황_Sheet1.Columns.Get(1).Width = 41.0!
        Me.spread상품별입출고현황_Sheet1.Columns.Get(3).Label = "거래처코드"
        Me.spread상품별입출고현황_Sheet1.Columns.Get(3).Width = 74.0!
        Me.spread상품별입출고현황_Sheet1.Columns.Get(4).Label = "거래처명"
        Me.spread상품별입출고현황_Sheet1.Columns.Get(4).Width = 148.0!
        Me.spread상품별입출고현황_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.spread상품별입출고현황_Sheet1.Columns.Get(11).Label = "재고"
        Me.spread상품별입출고현황_Sheet1.Columns.Get(16).Label = "A/S접수번호"
        Me.spread상품별입출고현황_Sheet1.Columns.Get(16).Width = 88.0!
        Me.spread상품별입출고현황_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품별입출고현황_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품별입출고현황_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl검색조건.Controls.Add(Me.cb창고)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Controls.Add(Me.Label11)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.lb상품제조사)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.lb상품규격)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.ed상품명)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.lb분류명)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.lb모델명)
        Me.pnl검색조건.Controls.Add(Me.lb단위)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.chk거래처코드)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1016, 81)
        Me.pnl검색조건.TabIndex = 104
        '
        'cb창고
        '
        Me.cb창고.Enabled = False
        Me.cb창고.ItemHeight = 12
        Me.cb창고.Items.AddRange(New Object() {"본매장=1"})
        Me.cb창고.Location = New System.Drawing.Point(712, 28)
        Me.cb창고.Name = "cb창고"
        Me.cb창고.Size = New System.Drawing.Size(108, 20)
        Me.cb창고.TabIndex = 8
        Me.cb창고.Text = "본매장=1"
        Me.ToolTip1.SetToolTip(Me.cb창고, "재고 종류는 상품=일반상품, AS상품=A/S입고상품, 데모상품=데모용으로 받은 수탁상품 및 수탁상품=판매용으로 받은 수탁상품을 의미합니다.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(660, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 16)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "창고:"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPToolbarButton
        Me.btn검색.Location = New System.Drawing.Point(828, 52)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 10
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(712, 52)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(108, 21)
        Me.ed검색어.TabIndex = 9
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(552, 28)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(100, 21)
        Me.dt시작일자.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자을 선택합니다.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(484, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "대상 기간:"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(552, 52)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(100, 21)
        Me.dt종료일자.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자를 선택합니다.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(540, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 16)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "~"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(660, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "검색어:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(192, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "제조사:"
        '
        'lb상품제조사
        '
        Me.lb상품제조사.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb상품제조사.Location = New System.Drawing.Point(244, 4)
        Me.lb상품제조사.Name = "lb상품제조사"
        Me.lb상품제조사.Size = New System.Drawing.Size(124, 20)
        Me.lb상품제조사.TabIndex = 2
        Me.lb상품제조사.Text = "Label11"
        Me.lb상품제조사.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "규격:"
        '
        'lb상품규격
        '
        Me.lb상품규격.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb상품규격.Location = New System.Drawing.Point(60, 52)
        Me.lb상품규격.Name = "lb상품규격"
        Me.lb상품규격.Size = New System.Drawing.Size(284, 20)
        Me.lb상품규격.TabIndex = 4
        Me.lb상품규격.Text = "Label11"
        Me.lb상품규격.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "품명:"
        '
        'ed상품명
        '
        Me.ed상품명.Location = New System.Drawing.Point(60, 28)
        Me.ed상품명.Name = "ed상품명"
        Me.ed상품명.Size = New System.Drawing.Size(412, 21)
        Me.ed상품명.TabIndex = 5
        Me.ed상품명.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed상품명, "상품과 관련된 단어를 입력하고 엔터키를 누르고 상품을 선택하십시오.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "분류명:"
        '
        'lb분류명
        '
        Me.lb분류명.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb분류명.Location = New System.Drawing.Point(60, 4)
        Me.lb분류명.Name = "lb분류명"
        Me.lb분류명.Size = New System.Drawing.Size(124, 20)
        Me.lb분류명.TabIndex = 1
        Me.lb분류명.Text = "Label11"
        Me.lb분류명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(376, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "모델명:"
        '
        'lb모델명
        '
        Me.lb모델명.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb모델명.Location = New System.Drawing.Point(428, 4)
        Me.lb모델명.Name = "lb모델명"
        Me.lb모델명.Size = New System.Drawing.Size(124, 20)
        Me.lb모델명.TabIndex = 3
        Me.lb모델명.Text = "Label11"
        Me.lb모델명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lb단위
        '
        Me.lb단위.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb단위.Location = New System.Drawing.Point(396, 52)
        Me.lb단위.Name = "lb단위"
        Me.lb단위.Size = New System.Drawing.Size(76, 20)
        Me.lb단위.TabIndex = 4
        Me.lb단위.Text = "Label11"
        Me.lb단위.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(356, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "단위:"
        '
        'chk거래처코드
        '
        Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
        Me.chk거래처코드.Location = New System.Drawing.Point(828, 28)
        Me.chk거래처코드.Name = "chk거래처코드"
        Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
        Me.chk거래처코드.TabIndex = 20
        Me.chk거래처코드.Text = "거래처코드"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표조회, Me.pm전표수정, Me.pm인쇄})
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance7
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool2.SharedProps.Caption = "전표조회(SPC)"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.ToolTipText = "선택한 자료의 전표를 조회합니다."
        ButtonTool3.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool4.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool4.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool10.SharedProps.Caption = "인쇄(F9)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool11.SharedProps.Caption = "닫기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool12.SharedProps.Caption = "미리보기"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool10, ButtonTool11, ButtonTool12})
        '
        '_ProductServiceHistoryForm_Toolbars_Dock_Area_Top
        '
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.Name = "_ProductServiceHistoryForm_Toolbars_Dock_Area_Top"
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1016, 27)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom
        '
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 607)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.Name = "_ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom"
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1016, 0)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_ProductServiceHistoryForm_Toolbars_Dock_Area_Left
        '
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.Name = "_ProductServiceHistoryForm_Toolbars_Dock_Area_Left"
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 580)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_ProductServiceHistoryForm_Toolbars_Dock_Area_Right
        '
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1016, 27)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.Name = "_ProductServiceHistoryForm_Toolbars_Dock_Area_Right"
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 580)
        Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainStatusBar
        '
        Me.MainStatusBar.Location = New System.Drawing.Point(0, 607)
        Me.MainStatusBar.Name = "MainStatusBar"
        Me.MainStatusBar.Size = New System.Drawing.Size(1016, 22)
        Me.MainStatusBar.TabIndex = 103
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(132, 132)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ProductServiceHistoryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1016, 629)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.spread상품별입출고현황)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._ProductServiceHistoryForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.MainStatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ProductServiceHistoryForm"
        Me.Text = "4301-상품별 A/S내역"
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.spread상품별입출고현황, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품별입출고현황_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
