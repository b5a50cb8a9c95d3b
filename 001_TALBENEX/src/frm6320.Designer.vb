<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm6320
    Inherits System.Windows.Forms.Form

#Region "Windows Form 디자이너에 필요합니다."
    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer
#End Region

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cb카드번호 As System.Windows.Forms.ComboBox
    Friend WithEvents chk폐기 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents spread기초카드미입금내역 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread기초카드미입금내역_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chk거래내역 As System.Windows.Forms.CheckBox
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm6320))
        Dim cultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim cellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역에복사")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표번호대입")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래내역에복사")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표번호대입")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.ed합계금액 = New System.Windows.Forms.TextBox()
        Me.chk폐기 = New System.Windows.Forms.CheckBox()
        Me.cb카드번호 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chk거래내역 = New System.Windows.Forms.CheckBox()
        Me.ed자료개수 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar2 = New System.Windows.Forms.StatusBar()
        Me.spread기초카드미입금내역 = New FarPoint.Win.Spread.FpSpread()
        Me.spread기초카드미입금내역_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.toolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread기초카드미입금내역, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread기초카드미입금내역_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed합계금액)
        Me.pnl검색조건.Controls.Add(Me.chk폐기)
        Me.pnl검색조건.Controls.Add(Me.cb카드번호)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.chk거래내역)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(980, 57)
        Me.pnl검색조건.TabIndex = 0
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn검색.Location = New System.Drawing.Point(312, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(88, 24)
        Me.btn검색.TabIndex = 5
        Me.btn검색.Text = "검색"
        '
        'ed합계금액
        '
        Me.ed합계금액.Location = New System.Drawing.Point(776, 8)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.ReadOnly = True
        Me.ed합계금액.Size = New System.Drawing.Size(144, 21)
        Me.ed합계금액.TabIndex = 3
        Me.ed합계금액.TabStop = False
        Me.ed합계금액.Text = "TextBox1"
        '
        'chk폐기
        '
        Me.chk폐기.Location = New System.Drawing.Point(508, 8)
        Me.chk폐기.Name = "chk폐기"
        Me.chk폐기.Size = New System.Drawing.Size(52, 24)
        Me.chk폐기.TabIndex = 2
        Me.chk폐기.Text = "폐기"
        '
        'cb카드번호
        '
        Me.cb카드번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb카드번호.Location = New System.Drawing.Point(84, 8)
        Me.cb카드번호.MaxDropDownItems = 24
        Me.cb카드번호.Name = "cb카드번호"
        Me.cb카드번호.Size = New System.Drawing.Size(224, 20)
        Me.cb카드번호.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "카드번호:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(708, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "합계금액:"
        '
        'chk거래내역
        '
        Me.chk거래내역.Location = New System.Drawing.Point(424, 8)
        Me.chk거래내역.Name = "chk거래내역"
        Me.chk거래내역.Size = New System.Drawing.Size(84, 24)
        Me.chk거래내역.TabIndex = 2
        Me.chk거래내역.Text = "거래내역"
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(640, 8)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(56, 21)
        Me.ed자료개수.TabIndex = 3
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(572, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "자료개수:"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(12, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(908, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "% 주의사항: 구매카드의 기초잔액입력은 해당일자의 출금전표를 사용합니다. 이곳에는 판매카드의 기초내역만 입력합니다."
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 607)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Size = New System.Drawing.Size(980, 22)
        Me.StatusBar2.TabIndex = 2
        '
        'spread기초카드미입금내역
        '
        Me.spread기초카드미입금내역.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread기초카드미입금내역.EditModeReplace = True
        Me.spread기초카드미입금내역.Location = New System.Drawing.Point(0, 84)
        Me.spread기초카드미입금내역.Name = "spread기초카드미입금내역"
        Me.spread기초카드미입금내역.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread기초카드미입금내역_Sheet1})
        Me.spread기초카드미입금내역.Size = New System.Drawing.Size(980, 523)
        Me.spread기초카드미입금내역.TabIndex = 3
        '
        'spread기초카드미입금내역_Sheet1
        '
        Me.spread기초카드미입금내역_Sheet1.Reset()
        Me.spread기초카드미입금내역_Sheet1.ColumnCount = 9
        Me.spread기초카드미입금내역_Sheet1.RowCount = 1
        cellType1.DecimalPlaces = 0
        cellType1.Separator = ","
        cellType1.ShowSeparator = True
        Me.spread기초카드미입금내역_Sheet1.Cells.Get(0, 4).CellType = cellType1
        Me.spread기초카드미입금내역_Sheet1.Cells.Get(0, 4).ParseFormatInfo = CType(cultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread기초카드미입금내역_Sheet1.Cells.Get(0, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread기초카드미입금내역_Sheet1.Cells.Get(0, 4).ParseFormatString = "E"
        Me.spread기초카드미입금내역_Sheet1.Cells.Get(0, 4).Text = "123,456,789,012"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래일자"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "거래처"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "적요"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래금액"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "수수료율"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "비고"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "ID"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수정"
        Me.spread기초카드미입금내역_Sheet1.ColumnHeader.Rows.Get(0).Height = 31.0!
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(0).Label = "거래일자"
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(0).Width = 105.0!
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(1).Label = "전표"
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(1).Width = 44.0!
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(2).Label = "거래처"
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(2).Width = 144.0!
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(3).Label = "적요"
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(3).Width = 224.0!
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(4).Label = "거래금액"
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(4).Width = 99.0!
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(5).Label = "수수료율"
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(5).Width = 49.0!
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(6).Label = "비고"
        Me.spread기초카드미입금내역_Sheet1.Columns.Get(6).Width = 167.0!
        Me.spread기초카드미입금내역_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread기초카드미입금내역_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread기초카드미입금내역_Sheet1.SheetName = "Sheet1"
        '
        'toolbarsManager
        '
        Me.toolbarsManager.DesignerFlags = 1
        Me.toolbarsManager.DockWithinContainer = Me
        Me.toolbarsManager.ImageListSmall = Me.ImageList1
        Me.toolbarsManager.ShowFullMenusDelay = 500
        Me.toolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "utbm1"
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6})
        Me.toolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = 7
        ButtonTool7.SharedProps.AppearancesLarge.Appearance = Appearance2
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool7.SharedProps.Caption = "수정(Ent)"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool8.SharedProps.Caption = "조회(Spc)"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool9.SharedProps.Caption = "폐기(F4)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool10.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool11.SharedProps.Caption = "엑셀저장"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool12.SharedProps.Caption = "명세서(F9)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool13.SharedProps.Caption = "계산서(F10)"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance10.Image = 3
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool14.SharedProps.Caption = "거래내역에 복사"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool15.SharedProps.Caption = "닫기"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool16.SharedProps.Caption = "인쇄(F9)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance13.Image = 4
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool17.SharedProps.Caption = "전표번호대입"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool18.SharedProps.Caption = "미리보기"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.toolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(980, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 607)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(980, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 580)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.toolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(980, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 580)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.toolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'frm6320
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(980, 629)
        Me.Controls.Add(Me.spread기초카드미입금내역)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar2)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6320"
        Me.Text = "6320-기초 카드미입금내역 등록"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread기초카드미입금내역, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread기초카드미입금내역_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.toolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
