Partial Class StockLedgerForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '필수 디자이너 변수입니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents spread전표수불_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents frm8910_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ucb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents ed세율 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ed세액 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ed현금금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ed외상금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ed카드금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ed카드번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ed카드명 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ed계좌명 As System.Windows.Forms.TextBox
    Friend WithEvents ed계좌번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ed은행금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ed어음금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ed어음회계일자 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ed어음전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ed매출손익 As System.Windows.Forms.TextBox
    Friend WithEvents chk품번 As System.Windows.Forms.CheckBox
    Friend WithEvents chk단위 As System.Windows.Forms.CheckBox
    Friend WithEvents chk매출손익 As System.Windows.Forms.CheckBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents spread전표수불 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents sucb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents sdt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents sdt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm8910_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm8910_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm8910_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm8910_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents sed품명 As System.Windows.Forms.TextBox
    Friend WithEvents sed분류명 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents spread재고수불부_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread재고수불부 As FarPoint.Win.Spread.FpSpread

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utb1")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래명세서")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래명세서")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StockLedgerForm))
        Me.spread재고수불부_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread전표수불_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.frm8910_Fill_Panel = New System.Windows.Forms.Panel
        Me.spread재고수불부 = New FarPoint.Win.Spread.FpSpread
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.ed세율 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed공급가액 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed세액 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed현금금액 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed외상금액 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed카드금액 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed카드번호 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.ed카드명 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed계좌명 = New System.Windows.Forms.TextBox
        Me.ed계좌번호 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed은행금액 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.ed어음금액 = New System.Windows.Forms.TextBox
        Me.ed어음번호 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ed어음회계일자 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.ed어음전표번호 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.ed매출손익 = New System.Windows.Forms.TextBox
        Me.chk품번 = New System.Windows.Forms.CheckBox
        Me.chk단위 = New System.Windows.Forms.CheckBox
        Me.chk매출손익 = New System.Windows.Forms.CheckBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.spread전표수불 = New FarPoint.Win.Spread.FpSpread
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.sdt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.sdt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.sed자료개수 = New System.Windows.Forms.TextBox
        Me.sed품명 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.sed분류명 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.chk거래처코드 = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm8910_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm8910_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm8910_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm8910_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        CType(Me.spread재고수불부_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표수불_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm8910_Fill_Panel.SuspendLayout()
        CType(Me.spread재고수불부, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표수불, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.sucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread재고수불부_Sheet1
        '
        Me.spread재고수불부_Sheet1.Reset()
        Me.spread재고수불부_Sheet1.ColumnCount = 12
        Me.spread재고수불부_Sheet1.RowCount = 1
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래일자"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표번호"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "순서"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "전표종류"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래처코드"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "거래처명"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "적요"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "매입수량"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입단가"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "매출수량"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "매출단가"
        Me.spread재고수불부_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "현재고"
        Me.spread재고수불부_Sheet1.ColumnHeader.Rows.Get(0).Height = 32.0!
        Me.spread재고수불부_Sheet1.Columns.Get(0).Label = "거래일자"
        Me.spread재고수불부_Sheet1.Columns.Get(0).Width = 57.0!
        Me.spread재고수불부_Sheet1.Columns.Get(1).Label = "전표번호"
        Me.spread재고수불부_Sheet1.Columns.Get(1).Width = 43.0!
        Me.spread재고수불부_Sheet1.Columns.Get(2).Label = "순서"
        Me.spread재고수불부_Sheet1.Columns.Get(2).Width = 37.0!
        Me.spread재고수불부_Sheet1.Columns.Get(3).Label = "전표종류"
        Me.spread재고수불부_Sheet1.Columns.Get(3).Width = 34.0!
        Me.spread재고수불부_Sheet1.Columns.Get(4).Label = "거래처코드"
        Me.spread재고수불부_Sheet1.Columns.Get(4).Width = 88.0!
        Me.spread재고수불부_Sheet1.Columns.Get(5).Label = "거래처명"
        Me.spread재고수불부_Sheet1.Columns.Get(5).Width = 105.0!
        Me.spread재고수불부_Sheet1.Columns.Get(6).Label = "적요"
        Me.spread재고수불부_Sheet1.Columns.Get(6).Width = 266.0!
        Me.spread재고수불부_Sheet1.Columns.Get(8).Label = "매입단가"
        Me.spread재고수불부_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread재고수불부_Sheet1.Columns.Get(10).Label = "매출단가"
        Me.spread재고수불부_Sheet1.Columns.Get(10).Width = 80.0!
        Me.spread재고수불부_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread재고수불부_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread재고수불부_Sheet1.SheetName = "Sheet1"
        '
        'spread전표수불_Sheet1
        '
        Me.spread전표수불_Sheet1.Reset()
        Me.spread전표수불_Sheet1.ColumnCount = 15
        Me.spread전표수불_Sheet1.RowCount = 1
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "품번"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "분류명"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "품명"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "단위"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "수량"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단가"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "공급가액"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "세액"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "합계금액"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "비고"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "매출원가합계"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "매출손익합계"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "현재고"
        Me.spread전표수불_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "도입가"
        Me.spread전표수불_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread전표수불_Sheet1.Columns.Get(0).Width = 40.0!
        Me.spread전표수불_Sheet1.Columns.Get(1).Label = "품번"
        Me.spread전표수불_Sheet1.Columns.Get(1).Width = 63.0!
        Me.spread전표수불_Sheet1.Columns.Get(2).Label = "분류명"
        Me.spread전표수불_Sheet1.Columns.Get(2).Width = 77.0!
        Me.spread전표수불_Sheet1.Columns.Get(3).Label = "품명"
        Me.spread전표수불_Sheet1.Columns.Get(3).Width = 151.0!
        Me.spread전표수불_Sheet1.Columns.Get(6).Label = "단가"
        Me.spread전표수불_Sheet1.Columns.Get(6).Width = 80.0!
        Me.spread전표수불_Sheet1.Columns.Get(7).Label = "공급가액"
        Me.spread전표수불_Sheet1.Columns.Get(7).Width = 80.0!
        Me.spread전표수불_Sheet1.Columns.Get(8).Label = "세액"
        Me.spread전표수불_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread전표수불_Sheet1.Columns.Get(9).Label = "합계금액"
        Me.spread전표수불_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread전표수불_Sheet1.Columns.Get(10).Label = "비고"
        Me.spread전표수불_Sheet1.Columns.Get(10).Width = 160.0!
        Me.spread전표수불_Sheet1.Columns.Get(11).Label = "매출원가합계"
        Me.spread전표수불_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread전표수불_Sheet1.Columns.Get(12).Label = "매출손익합계"
        Me.spread전표수불_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread전표수불_Sheet1.Columns.Get(13).Label = "현재고"
        Me.spread전표수불_Sheet1.Columns.Get(13).Width = 89.0!
        Me.spread전표수불_Sheet1.Columns.Get(14).Label = "도입가"
        Me.spread전표수불_Sheet1.Columns.Get(14).Width = 80.0!
        Me.spread전표수불_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread전표수불_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread전표수불_Sheet1.SheetName = "Sheet1"
        '
        'frm8910_Fill_Panel
        '
        Me.frm8910_Fill_Panel.Controls.Add(Me.spread재고수불부)
        Me.frm8910_Fill_Panel.Controls.Add(Me.Panel2)
        Me.frm8910_Fill_Panel.Controls.Add(Me.Splitter1)
        Me.frm8910_Fill_Panel.Controls.Add(Me.spread전표수불)
        Me.frm8910_Fill_Panel.Controls.Add(Me.StatusBar1)
        Me.frm8910_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frm8910_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm8910_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frm8910_Fill_Panel.Location = New System.Drawing.Point(0, 27)
        Me.frm8910_Fill_Panel.Name = "frm8910_Fill_Panel"
        Me.frm8910_Fill_Panel.Size = New System.Drawing.Size(992, 618)
        Me.frm8910_Fill_Panel.TabIndex = 10
        '
        'spread재고수불부
        '
        Me.spread재고수불부.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread재고수불부.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread재고수불부.Location = New System.Drawing.Point(0, 48)
        Me.spread재고수불부.Name = "spread재고수불부"
        Me.spread재고수불부.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread재고수불부_Sheet1})
        Me.spread재고수불부.Size = New System.Drawing.Size(992, 292)
        Me.spread재고수불부.TabIndex = 30
        Me.spread재고수불부.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.dt거래일자)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ed전표번호)
        Me.Panel2.Controls.Add(Me.ucb전표종류)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.ed거래처명)
        Me.Panel2.Controls.Add(Me.ed세율)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ed공급가액)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.ed세액)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.ed합계금액)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.ed현금금액)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.ed외상금액)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.ed카드금액)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.ed카드번호)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ed카드명)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.ed계좌명)
        Me.Panel2.Controls.Add(Me.ed계좌번호)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.ed은행금액)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.ed어음금액)
        Me.Panel2.Controls.Add(Me.ed어음번호)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.ed어음회계일자)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.ed어음전표번호)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.ed적요)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.ed매출손익)
        Me.Panel2.Controls.Add(Me.chk품번)
        Me.Panel2.Controls.Add(Me.chk단위)
        Me.Panel2.Controls.Add(Me.chk매출손익)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 340)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(992, 108)
        Me.Panel2.TabIndex = 2
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(72, 4)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(112, 21)
        Me.dt거래일자.TabIndex = 40
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "거래일자:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "전표번호:"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(72, 24)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.Size = New System.Drawing.Size(112, 21)
        Me.ed전표번호.TabIndex = 41
        Me.ed전표번호.Text = "TextBox1"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.Location = New System.Drawing.Point(72, 44)
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(112, 21)
        Me.ucb전표종류.TabIndex = 42
        Me.ucb전표종류.Text = "UltraComboEditor1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "전표종류:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "거래처명:"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(72, 64)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.Size = New System.Drawing.Size(112, 21)
        Me.ed거래처명.TabIndex = 43
        Me.ed거래처명.Text = "TextBox1"
        '
        'ed세율
        '
        Me.ed세율.Location = New System.Drawing.Point(252, 4)
        Me.ed세율.Name = "ed세율"
        Me.ed세율.Size = New System.Drawing.Size(112, 21)
        Me.ed세율.TabIndex = 44
        Me.ed세율.Text = "TextBox1"
        Me.ed세율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(192, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "세율:"
        '
        'ed공급가액
        '
        Me.ed공급가액.Location = New System.Drawing.Point(252, 24)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.Size = New System.Drawing.Size(112, 21)
        Me.ed공급가액.TabIndex = 45
        Me.ed공급가액.Text = "TextBox1"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(192, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "공급가액:"
        '
        'ed세액
        '
        Me.ed세액.Location = New System.Drawing.Point(252, 44)
        Me.ed세액.Name = "ed세액"
        Me.ed세액.Size = New System.Drawing.Size(112, 21)
        Me.ed세액.TabIndex = 46
        Me.ed세액.Text = "TextBox1"
        Me.ed세액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(192, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "세액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.Location = New System.Drawing.Point(252, 64)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.Size = New System.Drawing.Size(112, 21)
        Me.ed합계금액.TabIndex = 47
        Me.ed합계금액.Text = "TextBox1"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(192, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "합계금액:"
        '
        'ed현금금액
        '
        Me.ed현금금액.Location = New System.Drawing.Point(432, 4)
        Me.ed현금금액.Name = "ed현금금액"
        Me.ed현금금액.Size = New System.Drawing.Size(112, 21)
        Me.ed현금금액.TabIndex = 48
        Me.ed현금금액.Text = "TextBox1"
        Me.ed현금금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(372, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "현금금액:"
        '
        'ed외상금액
        '
        Me.ed외상금액.Location = New System.Drawing.Point(432, 24)
        Me.ed외상금액.Name = "ed외상금액"
        Me.ed외상금액.Size = New System.Drawing.Size(112, 21)
        Me.ed외상금액.TabIndex = 49
        Me.ed외상금액.Text = "TextBox1"
        Me.ed외상금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(372, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "외상금액:"
        '
        'ed카드금액
        '
        Me.ed카드금액.Location = New System.Drawing.Point(792, 4)
        Me.ed카드금액.Name = "ed카드금액"
        Me.ed카드금액.Size = New System.Drawing.Size(112, 21)
        Me.ed카드금액.TabIndex = 56
        Me.ed카드금액.Text = "TextBox1"
        Me.ed카드금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(732, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "카드금액:"
        '
        'ed카드번호
        '
        Me.ed카드번호.Location = New System.Drawing.Point(792, 24)
        Me.ed카드번호.Name = "ed카드번호"
        Me.ed카드번호.Size = New System.Drawing.Size(112, 21)
        Me.ed카드번호.TabIndex = 57
        Me.ed카드번호.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(732, 28)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "카드ID:"
        '
        'ed카드명
        '
        Me.ed카드명.Location = New System.Drawing.Point(792, 44)
        Me.ed카드명.Name = "ed카드명"
        Me.ed카드명.Size = New System.Drawing.Size(112, 21)
        Me.ed카드명.TabIndex = 58
        Me.ed카드명.Text = "TextBox1"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(732, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "카드명:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(552, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "계좌명:"
        '
        'ed계좌명
        '
        Me.ed계좌명.Location = New System.Drawing.Point(612, 44)
        Me.ed계좌명.Name = "ed계좌명"
        Me.ed계좌명.Size = New System.Drawing.Size(112, 21)
        Me.ed계좌명.TabIndex = 54
        Me.ed계좌명.Text = "TextBox1"
        '
        'ed계좌번호
        '
        Me.ed계좌번호.Location = New System.Drawing.Point(612, 24)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.Size = New System.Drawing.Size(112, 21)
        Me.ed계좌번호.TabIndex = 53
        Me.ed계좌번호.Text = "TextBox1"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(552, 28)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(60, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "계좌ID:"
        '
        'ed은행금액
        '
        Me.ed은행금액.Location = New System.Drawing.Point(612, 4)
        Me.ed은행금액.Name = "ed은행금액"
        Me.ed은행금액.Size = New System.Drawing.Size(112, 21)
        Me.ed은행금액.TabIndex = 52
        Me.ed은행금액.Text = "TextBox1"
        Me.ed은행금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(552, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "은행금액:"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(372, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "어음금액:"
        '
        'ed어음금액
        '
        Me.ed어음금액.Location = New System.Drawing.Point(432, 44)
        Me.ed어음금액.Name = "ed어음금액"
        Me.ed어음금액.Size = New System.Drawing.Size(112, 21)
        Me.ed어음금액.TabIndex = 50
        Me.ed어음금액.Text = "TextBox1"
        Me.ed어음금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed어음번호
        '
        Me.ed어음번호.Location = New System.Drawing.Point(432, 64)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.Size = New System.Drawing.Size(112, 21)
        Me.ed어음번호.TabIndex = 51
        Me.ed어음번호.Text = "TextBox1"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(372, 68)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(60, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "어음번호:"
        '
        'ed어음회계일자
        '
        Me.ed어음회계일자.Location = New System.Drawing.Point(820, 64)
        Me.ed어음회계일자.Name = "ed어음회계일자"
        Me.ed어음회계일자.Size = New System.Drawing.Size(84, 21)
        Me.ed어음회계일자.TabIndex = 59
        Me.ed어음회계일자.TabStop = False
        Me.ed어음회계일자.Text = "TextBox1"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(732, 68)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "어음회계일자:"
        '
        'ed어음전표번호
        '
        Me.ed어음전표번호.Location = New System.Drawing.Point(820, 84)
        Me.ed어음전표번호.Name = "ed어음전표번호"
        Me.ed어음전표번호.Size = New System.Drawing.Size(84, 21)
        Me.ed어음전표번호.TabIndex = 60
        Me.ed어음전표번호.TabStop = False
        Me.ed어음전표번호.Text = "TextBox1"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(732, 88)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "어음전표번호:"
        '
        'ed적요
        '
        Me.ed적요.Location = New System.Drawing.Point(72, 84)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(652, 21)
        Me.ed적요.TabIndex = 61
        Me.ed적요.Text = "TextBox1"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(12, 88)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(60, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "적요:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(552, 68)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(60, 16)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "매출손익:"
        '
        'ed매출손익
        '
        Me.ed매출손익.BackColor = System.Drawing.Color.White
        Me.ed매출손익.Location = New System.Drawing.Point(612, 64)
        Me.ed매출손익.Name = "ed매출손익"
        Me.ed매출손익.ReadOnly = True
        Me.ed매출손익.Size = New System.Drawing.Size(112, 21)
        Me.ed매출손익.TabIndex = 55
        Me.ed매출손익.TabStop = False
        Me.ed매출손익.Text = "TextBox1"
        Me.ed매출손익.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk품번
        '
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(912, 44)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(48, 20)
        Me.chk품번.TabIndex = 70
        Me.chk품번.Text = "품번"
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(912, 64)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(48, 20)
        Me.chk단위.TabIndex = 71
        Me.chk단위.Text = "단위"
        '
        'chk매출손익
        '
        Me.chk매출손익.ForeColor = System.Drawing.Color.Green
        Me.chk매출손익.Location = New System.Drawing.Point(912, 84)
        Me.chk매출손익.Name = "chk매출손익"
        Me.chk매출손익.Size = New System.Drawing.Size(76, 20)
        Me.chk매출손익.TabIndex = 72
        Me.chk매출손익.Text = "매출손익"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 448)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(992, 6)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'spread전표수불
        '
        Me.spread전표수불.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread전표수불.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread전표수불.Location = New System.Drawing.Point(0, 454)
        Me.spread전표수불.Name = "spread전표수불"
        Me.spread전표수불.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread전표수불_Sheet1})
        Me.spread전표수불.Size = New System.Drawing.Size(992, 140)
        Me.spread전표수불.TabIndex = 80
        Me.spread전표수불.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 594)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(992, 24)
        Me.StatusBar1.TabIndex = 1
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 976
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn검색)
        Me.Panel1.Controls.Add(Me.sucb전표종류)
        Me.Panel1.Controls.Add(Me.sed검색어)
        Me.Panel1.Controls.Add(Me.sdt시작일자)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.sdt종료일자)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.sed자료개수)
        Me.Panel1.Controls.Add(Me.sed품명)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.sed분류명)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.chk거래처코드)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(992, 48)
        Me.Panel1.TabIndex = 0
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(760, 24)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(68, 24)
        Me.btn검색.TabIndex = 7
        Me.btn검색.Text = "검색"
        '
        'sucb전표종류
        '
        Me.sucb전표종류.DisplayStyle = CType(4, Infragistics.Win.EmbeddableElementDisplayStyle)
        Me.sucb전표종류.Location = New System.Drawing.Point(644, 4)
        Me.sucb전표종류.Name = "sucb전표종류"
        Me.sucb전표종류.Size = New System.Drawing.Size(112, 21)
        Me.sucb전표종류.TabIndex = 5
        Me.sucb전표종류.Text = "UltraComboEditor1"
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(644, 24)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(112, 21)
        Me.sed검색어.TabIndex = 6
        Me.sed검색어.Text = "TextBox1"
        '
        'sdt시작일자
        '
        Me.sdt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.sdt시작일자.Location = New System.Drawing.Point(484, 4)
        Me.sdt시작일자.Name = "sdt시작일자"
        Me.sdt시작일자.Size = New System.Drawing.Size(92, 21)
        Me.sdt시작일자.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(444, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "기간:"
        '
        'sdt종료일자
        '
        Me.sdt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.sdt종료일자.Location = New System.Drawing.Point(484, 24)
        Me.sdt종료일자.Name = "sdt종료일자"
        Me.sdt종료일자.Size = New System.Drawing.Size(92, 21)
        Me.sdt종료일자.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(468, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "~"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(584, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(584, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "전표종류:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(836, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "자료개수:"
        '
        'sed자료개수
        '
        Me.sed자료개수.BackColor = System.Drawing.Color.White
        Me.sed자료개수.Location = New System.Drawing.Point(896, 24)
        Me.sed자료개수.Name = "sed자료개수"
        Me.sed자료개수.ReadOnly = True
        Me.sed자료개수.Size = New System.Drawing.Size(52, 21)
        Me.sed자료개수.TabIndex = 8
        Me.sed자료개수.Text = "TextBox1"
        '
        'sed품명
        '
        Me.sed품명.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.sed품명.Location = New System.Drawing.Point(60, 4)
        Me.sed품명.Name = "sed품명"
        Me.sed품명.Size = New System.Drawing.Size(368, 21)
        Me.sed품명.TabIndex = 1
        Me.sed품명.Text = "TextBox1"
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(40, 16)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "품명:"
        '
        'sed분류명
        '
        Me.sed분류명.BackColor = System.Drawing.Color.White
        Me.sed분류명.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.sed분류명.Location = New System.Drawing.Point(60, 24)
        Me.sed분류명.Name = "sed분류명"
        Me.sed분류명.ReadOnly = True
        Me.sed분류명.Size = New System.Drawing.Size(368, 21)
        Me.sed분류명.TabIndex = 2
        Me.sed분류명.Text = "TextBox1"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label29.Location = New System.Drawing.Point(12, 28)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 16)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "분류명:"
        '
        'chk거래처코드
        '
        Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
        Me.chk거래처코드.Location = New System.Drawing.Point(760, 4)
        Me.chk거래처코드.Name = "chk거래처코드"
        Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
        Me.chk거래처코드.TabIndex = 20
        Me.chk거래처코드.Text = "거래처코드"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "utb1"
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool9.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool1.SharedProps.Caption = "거래명세서(SPC)"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.Caption = "엑셀파일로 저장"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool4.SharedProps.Caption = "미리보기"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool5.SharedProps.Caption = "인쇄"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.Caption = "닫기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.Caption = "환경설정"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool11, ButtonTool12})
        '
        '_frm8910_Toolbars_Dock_Area_Top
        '
        Me._frm8910_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm8910_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm8910_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm8910_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm8910_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm8910_Toolbars_Dock_Area_Top.Name = "_frm8910_Toolbars_Dock_Area_Top"
        Me._frm8910_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(992, 27)
        Me._frm8910_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm8910_Toolbars_Dock_Area_Bottom
        '
        Me._frm8910_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm8910_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm8910_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm8910_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm8910_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 645)
        Me._frm8910_Toolbars_Dock_Area_Bottom.Name = "_frm8910_Toolbars_Dock_Area_Bottom"
        Me._frm8910_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(992, 0)
        Me._frm8910_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm8910_Toolbars_Dock_Area_Left
        '
        Me._frm8910_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm8910_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm8910_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm8910_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm8910_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm8910_Toolbars_Dock_Area_Left.Name = "_frm8910_Toolbars_Dock_Area_Left"
        Me._frm8910_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 618)
        Me._frm8910_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm8910_Toolbars_Dock_Area_Right
        '
        Me._frm8910_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm8910_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm8910_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm8910_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm8910_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(992, 27)
        Me._frm8910_Toolbars_Dock_Area_Right.Name = "_frm8910_Toolbars_Dock_Area_Right"
        Me._frm8910_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 618)
        Me._frm8910_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'StockLedgerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 645)
        Me.Controls.Add(Me.frm8910_Fill_Panel)
        Me.Controls.Add(Me._frm8910_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm8910_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm8910_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frm8910_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm9531"
        Me.Text = "9531-장돌뱅이 상품 재고수불부"
        CType(Me.spread재고수불부_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표수불_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm8910_Fill_Panel.ResumeLayout(False)
        CType(Me.spread재고수불부, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표수불, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.sucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
