Partial Class JournalForm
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents spread분개장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread분개장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents _frm3240_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3240_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3240_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3240_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm전표조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm전표속성 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents pm차대변합계불일치검색 As System.Windows.Forms.MenuItem
    Friend WithEvents pm차대변합계불일치검색계속 As System.Windows.Forms.MenuItem
    Friend WithEvents pm차대변합계불일치검색중단 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusInfoBar As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents pm차대변불일치일괄검색 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ucb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    'NOTE: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utb1")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(JournalForm))
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.spread분개장 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm전표조회 = New System.Windows.Forms.MenuItem
        Me.pm전표속성 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm차대변합계불일치검색 = New System.Windows.Forms.MenuItem
        Me.pm차대변합계불일치검색계속 = New System.Windows.Forms.MenuItem
        Me.pm차대변합계불일치검색중단 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pm차대변불일치일괄검색 = New System.Windows.Forms.MenuItem
        Me.spread분개장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3240_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3240_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3240_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3240_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.StatusInfoBar = New System.Windows.Forms.StatusBar
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread분개장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread분개장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.ucb전표종류)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 50)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(992, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "전체"
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem2.Appearance = Appearance1
        ValueListItem2.DataValue = "3"
        ValueListItem2.DisplayText = "매입"
        Appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem3.Appearance = Appearance2
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "매출"
        Appearance3.ForeColor = System.Drawing.Color.Red
        ValueListItem4.Appearance = Appearance3
        ValueListItem4.DataValue = "1"
        ValueListItem4.DisplayText = "입금"
        Appearance4.ForeColor = System.Drawing.Color.Blue
        ValueListItem5.Appearance = Appearance4
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "출금"
        ValueListItem6.DataValue = "5"
        ValueListItem6.DisplayText = "대체"
        Appearance5.BackColor = System.Drawing.Color.Orange
        ValueListItem7.Appearance = Appearance5
        ValueListItem7.DataValue = "99"
        ValueListItem7.DisplayText = "재고조정"
        ValueListItem8.DataValue = "6"
        ValueListItem8.DisplayText = "AS입고"
        ValueListItem9.DataValue = "7"
        ValueListItem9.DisplayText = "AS출고"
        ValueListItem10.DataValue = "8"
        ValueListItem10.DisplayText = "AS교체"
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem11.Appearance = Appearance6
        ValueListItem11.DataValue = "9"
        ValueListItem11.DisplayText = "AS선출고"
        Appearance7.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem12.Appearance = Appearance7
        ValueListItem12.DataValue = "A"
        ValueListItem12.DisplayText = "데모수탁"
        Appearance8.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem13.Appearance = Appearance8
        ValueListItem13.DataValue = "C"
        ValueListItem13.DisplayText = "판매수탁"
        Appearance9.BackColor = System.Drawing.Color.Plum
        ValueListItem14.Appearance = Appearance9
        ValueListItem14.DataValue = "B"
        ValueListItem14.DisplayText = "데모위탁"
        Appearance10.BackColor = System.Drawing.Color.Plum
        ValueListItem15.Appearance = Appearance10
        ValueListItem15.DataValue = "D"
        ValueListItem15.DisplayText = "판매위탁"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Items.Add(ValueListItem3)
        Me.ucb전표종류.Items.Add(ValueListItem4)
        Me.ucb전표종류.Items.Add(ValueListItem5)
        Me.ucb전표종류.Items.Add(ValueListItem6)
        Me.ucb전표종류.Items.Add(ValueListItem7)
        Me.ucb전표종류.Items.Add(ValueListItem8)
        Me.ucb전표종류.Items.Add(ValueListItem9)
        Me.ucb전표종류.Items.Add(ValueListItem10)
        Me.ucb전표종류.Items.Add(ValueListItem11)
        Me.ucb전표종류.Items.Add(ValueListItem12)
        Me.ucb전표종류.Items.Add(ValueListItem13)
        Me.ucb전표종류.Items.Add(ValueListItem14)
        Me.ucb전표종류.Items.Add(ValueListItem15)
        Me.ucb전표종류.Location = New System.Drawing.Point(348, 8)
        Me.ucb전표종류.MaxDropDownItems = 24
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(120, 21)
        Me.ucb전표종류.TabIndex = 3
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn검색.Location = New System.Drawing.Point(668, 6)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 5
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다,")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(60, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(96, 21)
        Me.dt시작일자.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(540, 8)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(120, 21)
        Me.ed검색어.TabIndex = 4
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "기간:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(280, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "전표종류:"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자.Location = New System.Drawing.Point(176, 8)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(92, 21)
        Me.dt종료일자.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 20)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "~"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(484, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "검색어:"
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(752, 8)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(64, 21)
        Me.ed자료개수.TabIndex = 1
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = "TextBox1"
        '
        'spread분개장
        '
        Me.spread분개장.ContextMenu = Me.ContextMenu1
        Me.spread분개장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread분개장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread분개장.Location = New System.Drawing.Point(0, 90)
        Me.spread분개장.Name = "spread분개장"
        Me.spread분개장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread분개장_Sheet1})
        Me.spread분개장.Size = New System.Drawing.Size(992, 473)
        Me.spread분개장.TabIndex = 6
        Me.spread분개장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표조회, Me.pm전표속성, Me.MenuItem3, Me.pm차대변합계불일치검색, Me.pm차대변합계불일치검색계속, Me.pm차대변합계불일치검색중단, Me.MenuItem1, Me.pm차대변불일치일괄검색})
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 0
        Me.pm전표조회.Text = "전표조회"
        '
        'pm전표속성
        '
        Me.pm전표속성.Index = 1
        Me.pm전표속성.Text = "전표속성"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'pm차대변합계불일치검색
        '
        Me.pm차대변합계불일치검색.Index = 3
        Me.pm차대변합계불일치검색.Text = "차대변합계 불일치 검색"
        '
        'pm차대변합계불일치검색계속
        '
        Me.pm차대변합계불일치검색계속.Index = 4
        Me.pm차대변합계불일치검색계속.Text = "차대변합계 불일치 검색 계속"
        '
        'pm차대변합계불일치검색중단
        '
        Me.pm차대변합계불일치검색중단.Index = 5
        Me.pm차대변합계불일치검색중단.Text = "차대변합계 불일치 검색 중단"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'pm차대변불일치일괄검색
        '
        Me.pm차대변불일치일괄검색.Index = 7
        Me.pm차대변불일치일괄검색.Text = "차대변 불일치 일괄검색"
        '
        'spread분개장_Sheet1
        '
        Me.spread분개장_Sheet1.Reset()
        Me.spread분개장_Sheet1.ColumnCount = 12
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래일자"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표번호"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "전표종류"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "표시종류"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래처"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "적요"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "차변계정"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "차변금액"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "대변금액"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "대변계정"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "비고"
        Me.spread분개장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "폐기여부"
        Me.spread분개장_Sheet1.ColumnHeader.Rows.Get(0).Height = 35.0!
        Me.spread분개장_Sheet1.Columns.Get(0).Label = "거래일자"
        Me.spread분개장_Sheet1.Columns.Get(0).Width = 86.0!
        Me.spread분개장_Sheet1.Columns.Get(1).Label = "전표번호"
        Me.spread분개장_Sheet1.Columns.Get(1).Width = 42.0!
        Me.spread분개장_Sheet1.Columns.Get(3).Label = "표시종류"
        Me.spread분개장_Sheet1.Columns.Get(3).Width = 34.0!
        Me.spread분개장_Sheet1.Columns.Get(4).Label = "거래처"
        Me.spread분개장_Sheet1.Columns.Get(4).Width = 81.0!
        Me.spread분개장_Sheet1.Columns.Get(5).Label = "적요"
        Me.spread분개장_Sheet1.Columns.Get(5).Width = 222.0!
        Me.spread분개장_Sheet1.Columns.Get(6).Label = "차변계정"
        Me.spread분개장_Sheet1.Columns.Get(6).Width = 85.0!
        Me.spread분개장_Sheet1.Columns.Get(7).Label = "차변금액"
        Me.spread분개장_Sheet1.Columns.Get(7).Width = 92.0!
        Me.spread분개장_Sheet1.Columns.Get(8).Label = "대변금액"
        Me.spread분개장_Sheet1.Columns.Get(8).Width = 92.0!
        Me.spread분개장_Sheet1.Columns.Get(9).Label = "대변계정"
        Me.spread분개장_Sheet1.Columns.Get(9).Width = 86.0!
        Me.spread분개장_Sheet1.Columns.Get(10).Label = "비고"
        Me.spread분개장_Sheet1.Columns.Get(10).Width = 97.0!
        Me.spread분개장_Sheet1.Columns.Get(11).Label = "폐기여부"
        Me.spread분개장_Sheet1.Columns.Get(11).Width = 34.0!
        Me.spread분개장_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread분개장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread분개장_Sheet1.SheetName = "Sheet1"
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
        Appearance11.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance11
        UltraToolbar1.Text = "utb1"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool6.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool6.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool7.SharedProps.Caption = "인쇄"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool7.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool8.SharedProps.Caption = "닫기"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool8.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool9.SharedProps.Caption = "전표조회(SPC)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool9.SharedProps.ToolTipText = "선택된 자료의 전표를 조회합니다."
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool10.SharedProps.Caption = "미리보기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool10.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다"
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10})
        '
        '_frm3240_Toolbars_Dock_Area_Left
        '
        Me._frm3240_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3240_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3240_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3240_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3240_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frm3240_Toolbars_Dock_Area_Left.Name = "_frm3240_Toolbars_Dock_Area_Left"
        Me._frm3240_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 513)
        Me._frm3240_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3240_Toolbars_Dock_Area_Right
        '
        Me._frm3240_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3240_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3240_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3240_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3240_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(992, 50)
        Me._frm3240_Toolbars_Dock_Area_Right.Name = "_frm3240_Toolbars_Dock_Area_Right"
        Me._frm3240_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 513)
        Me._frm3240_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3240_Toolbars_Dock_Area_Top
        '
        Me._frm3240_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3240_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3240_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3240_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3240_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3240_Toolbars_Dock_Area_Top.Name = "_frm3240_Toolbars_Dock_Area_Top"
        Me._frm3240_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(992, 50)
        Me._frm3240_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3240_Toolbars_Dock_Area_Bottom
        '
        Me._frm3240_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3240_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3240_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3240_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3240_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 563)
        Me._frm3240_Toolbars_Dock_Area_Bottom.Name = "_frm3240_Toolbars_Dock_Area_Bottom"
        Me._frm3240_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(992, 0)
        Me._frm3240_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        'StatusInfoBar
        '
        Me.StatusInfoBar.Location = New System.Drawing.Point(0, 563)
        Me.StatusInfoBar.Name = "StatusInfoBar"
        Me.StatusInfoBar.Size = New System.Drawing.Size(992, 22)
        Me.StatusInfoBar.TabIndex = 6
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(242, 242)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'JournalForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 585)
        Me.Controls.Add(Me.spread분개장)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3240_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3240_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3240_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3240_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusInfoBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "JournalForm"
        Me.Text = "3240-분개장"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread분개장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread분개장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
