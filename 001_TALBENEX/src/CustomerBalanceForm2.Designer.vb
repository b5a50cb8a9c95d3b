Partial Class CustomerBalanceForm2
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 이 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오. 
    '코드 편집기에서는 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim utb1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utb1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CustomerBalanceForm2))
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.spread거래처_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm9520_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm9520_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm9520_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm9520_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.frm9520_Fill_Panel = New System.Windows.Forms.Panel
        Me.spread거래처 = New FarPoint.Win.Spread.FpSpread
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ucb거래처구분 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label9 = New System.Windows.Forms.Label
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.ed거래처코드 = New System.Windows.Forms.TextBox
        Me.ed전화번호 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed휴대전화 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed팩스번호 = New System.Windows.Forms.TextBox
        Me.ed사업자번호 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed대표자명 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ed담당자명 = New System.Windows.Forms.TextBox
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.ed업태 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ed외상잔액 = New System.Windows.Forms.TextBox
        Me.ed종목 = New System.Windows.Forms.TextBox
        Me.edDC율 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed주거래품목 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed등록일자 = New System.Windows.Forms.TextBox
        Me.ed삭제일자 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed기초외상잔액 = New System.Windows.Forms.TextBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chk거래처코드 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sucb거래처구분 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.sed자료개수 = New System.Windows.Forms.TextBox
        Me.chk사업자정보 = New System.Windows.Forms.CheckBox
        Me.sucb외상구분 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.sed외상잔액합계 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.sed외상매출금잔액 = New System.Windows.Forms.TextBox
        Me.sed외상매입금잔액 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread거래처_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm9520_Fill_Panel.SuspendLayout()
        CType(Me.spread거래처, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.ucb거래처구분, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.sucb거래처구분, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sucb외상구분, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 956
        '
        'spread거래처_Sheet1
        '
        Me.spread거래처_Sheet1.Reset()
        Me.spread거래처_Sheet1.ColumnCount = 17
        Me.spread거래처_Sheet1.RowCount = 1
        Me.spread거래처_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.spread거래처_Sheet1.Cells.Get(0, 3).Text = "123-1234-1234"
        Me.spread거래처_Sheet1.Cells.Get(0, 8).ParseFormatString = "G"
        Me.spread거래처_Sheet1.Cells.Get(0, 8).Text = "123-12-12345"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래처명"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처코드"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "고객번호"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "전화"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "휴대전화"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "담당자명"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "비고"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "외상잔액"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "사업자번호"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "대표자명"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "주소"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "업태"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "종목"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "DC율"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "주거래품목"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "등록일"
        Me.spread거래처_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "삭제일"
        Me.spread거래처_Sheet1.ColumnHeader.Rows.Get(0).Height = 32.0!
        Me.spread거래처_Sheet1.Columns.Get(0).Label = "거래처명"
        Me.spread거래처_Sheet1.Columns.Get(0).Width = 129.0!
        Me.spread거래처_Sheet1.Columns.Get(1).Label = "거래처코드"
        Me.spread거래처_Sheet1.Columns.Get(1).Width = 69.0!
        Me.spread거래처_Sheet1.Columns.Get(2).Label = "고객번호"
        Me.spread거래처_Sheet1.Columns.Get(2).Width = 71.0!
        Me.spread거래처_Sheet1.Columns.Get(3).Label = "전화"
        Me.spread거래처_Sheet1.Columns.Get(3).Width = 98.0!
        Me.spread거래처_Sheet1.Columns.Get(4).Label = "휴대전화"
        Me.spread거래처_Sheet1.Columns.Get(4).Width = 98.0!
        Me.spread거래처_Sheet1.Columns.Get(5).Label = "담당자명"
        Me.spread거래처_Sheet1.Columns.Get(5).Width = 114.0!
        Me.spread거래처_Sheet1.Columns.Get(6).Label = "비고"
        Me.spread거래처_Sheet1.Columns.Get(6).Width = 166.0!
        Me.spread거래처_Sheet1.Columns.Get(7).Label = "외상잔액"
        Me.spread거래처_Sheet1.Columns.Get(7).Width = 80.0!
        Me.spread거래처_Sheet1.Columns.Get(8).Label = "사업자번호"
        Me.spread거래처_Sheet1.Columns.Get(8).Width = 83.0!
        Me.spread거래처_Sheet1.Columns.Get(10).Label = "주소"
        Me.spread거래처_Sheet1.Columns.Get(10).Width = 174.0!
        Me.spread거래처_Sheet1.Columns.Get(11).Label = "업태"
        Me.spread거래처_Sheet1.Columns.Get(11).Width = 80.0!
        Me.spread거래처_Sheet1.Columns.Get(12).Label = "종목"
        Me.spread거래처_Sheet1.Columns.Get(12).Width = 80.0!
        Me.spread거래처_Sheet1.Columns.Get(13).Label = "DC율"
        Me.spread거래처_Sheet1.Columns.Get(13).Width = 80.0!
        Me.spread거래처_Sheet1.Columns.Get(14).Label = "주거래품목"
        Me.spread거래처_Sheet1.Columns.Get(14).Width = 80.0!
        Me.spread거래처_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread거래처_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread거래처_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        utb1.DockedColumn = 0
        utb1.DockedRow = 0
        utb1.Text = "utb1"
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        utb1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {utb1})
        ButtonTool2.SharedProps.Caption = "거래처원장(SPC)"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool9.SharedProps.Caption = "엑셀파일로 저장"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool10.SharedProps.Caption = "미리보기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool3.SharedProps.Caption = "인쇄"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool11.SharedProps.Caption = "닫기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool12.SharedProps.Caption = "환경설정"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool9, ButtonTool10, ButtonTool3, ButtonTool11, ButtonTool12})
        '
        '_frm9520_Toolbars_Dock_Area_Top
        '
        Me._frm9520_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm9520_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm9520_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm9520_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm9520_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm9520_Toolbars_Dock_Area_Top.Name = "_frm9520_Toolbars_Dock_Area_Top"
        Me._frm9520_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(972, 27)
        Me._frm9520_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm9520_Toolbars_Dock_Area_Bottom
        '
        Me._frm9520_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm9520_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm9520_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm9520_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm9520_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 653)
        Me._frm9520_Toolbars_Dock_Area_Bottom.Name = "_frm9520_Toolbars_Dock_Area_Bottom"
        Me._frm9520_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(972, 0)
        Me._frm9520_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm9520_Toolbars_Dock_Area_Left
        '
        Me._frm9520_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm9520_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm9520_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm9520_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm9520_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm9520_Toolbars_Dock_Area_Left.Name = "_frm9520_Toolbars_Dock_Area_Left"
        Me._frm9520_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 626)
        Me._frm9520_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm9520_Toolbars_Dock_Area_Right
        '
        Me._frm9520_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm9520_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm9520_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm9520_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm9520_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(972, 27)
        Me._frm9520_Toolbars_Dock_Area_Right.Name = "_frm9520_Toolbars_Dock_Area_Right"
        Me._frm9520_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 626)
        Me._frm9520_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'frm9520_Fill_Panel
        '
        Me.frm9520_Fill_Panel.Controls.Add(Me.Panel3)
        Me.frm9520_Fill_Panel.Controls.Add(Me.spread거래처)
        Me.frm9520_Fill_Panel.Controls.Add(Me.Panel2)
        Me.frm9520_Fill_Panel.Controls.Add(Me.StatusBar1)
        Me.frm9520_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frm9520_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm9520_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frm9520_Fill_Panel.Location = New System.Drawing.Point(0, 27)
        Me.frm9520_Fill_Panel.Name = "frm9520_Fill_Panel"
        Me.frm9520_Fill_Panel.Size = New System.Drawing.Size(972, 626)
        Me.frm9520_Fill_Panel.TabIndex = 5
        '
        'spread거래처
        '
        Me.spread거래처.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread거래처.Location = New System.Drawing.Point(0, 28)
        Me.spread거래처.Name = "spread거래처"
        Me.spread거래처.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처_Sheet1})
        Me.spread거래처.Size = New System.Drawing.Size(972, 466)
        Me.spread거래처.TabIndex = 30
        Me.spread거래처.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ucb거래처구분)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.ed거래처명)
        Me.Panel2.Controls.Add(Me.ed거래처코드)
        Me.Panel2.Controls.Add(Me.ed전화번호)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.ed휴대전화)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.ed팩스번호)
        Me.Panel2.Controls.Add(Me.ed사업자번호)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.ed대표자명)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.ed담당자명)
        Me.Panel2.Controls.Add(Me.ed주소)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.ed업태)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ed외상잔액)
        Me.Panel2.Controls.Add(Me.ed종목)
        Me.Panel2.Controls.Add(Me.edDC율)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.ed주거래품목)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.ed비고)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.ed등록일자)
        Me.Panel2.Controls.Add(Me.ed삭제일자)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ed기초외상잔액)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 494)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(972, 108)
        Me.Panel2.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "거래처 구분:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 28)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "거래처코드:"
        '
        'ucb거래처구분
        '
        Me.ucb거래처구분.Location = New System.Drawing.Point(92, 4)
        Me.ucb거래처구분.Name = "ucb거래처구분"
        Me.ucb거래처구분.Size = New System.Drawing.Size(112, 21)
        Me.ucb거래처구분.TabIndex = 40
        Me.ucb거래처구분.Text = "UltraComboEditor1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "거래처명:"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(92, 44)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.Size = New System.Drawing.Size(112, 21)
        Me.ed거래처명.TabIndex = 42
        Me.ed거래처명.Text = "TextBox1"
        '
        'ed거래처코드
        '
        Me.ed거래처코드.Location = New System.Drawing.Point(92, 24)
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.Size = New System.Drawing.Size(112, 21)
        Me.ed거래처코드.TabIndex = 41
        Me.ed거래처코드.Text = "TextBox1"
        '
        'ed전화번호
        '
        Me.ed전화번호.Location = New System.Drawing.Point(92, 64)
        Me.ed전화번호.Name = "ed전화번호"
        Me.ed전화번호.Size = New System.Drawing.Size(112, 21)
        Me.ed전화번호.TabIndex = 43
        Me.ed전화번호.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "전화번호:"
        '
        'ed휴대전화
        '
        Me.ed휴대전화.Location = New System.Drawing.Point(92, 84)
        Me.ed휴대전화.Name = "ed휴대전화"
        Me.ed휴대전화.Size = New System.Drawing.Size(112, 21)
        Me.ed휴대전화.TabIndex = 44
        Me.ed휴대전화.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "휴대전화:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(212, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "팩스번호:"
        '
        'ed팩스번호
        '
        Me.ed팩스번호.Location = New System.Drawing.Point(288, 4)
        Me.ed팩스번호.Name = "ed팩스번호"
        Me.ed팩스번호.Size = New System.Drawing.Size(112, 21)
        Me.ed팩스번호.TabIndex = 45
        Me.ed팩스번호.Text = "TextBox1"
        '
        'ed사업자번호
        '
        Me.ed사업자번호.Location = New System.Drawing.Point(288, 24)
        Me.ed사업자번호.Name = "ed사업자번호"
        Me.ed사업자번호.Size = New System.Drawing.Size(112, 21)
        Me.ed사업자번호.TabIndex = 46
        Me.ed사업자번호.Text = "TextBox1"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(212, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "사업자번호:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(212, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "대표자명:"
        '
        'ed대표자명
        '
        Me.ed대표자명.Location = New System.Drawing.Point(288, 44)
        Me.ed대표자명.Name = "ed대표자명"
        Me.ed대표자명.Size = New System.Drawing.Size(112, 21)
        Me.ed대표자명.TabIndex = 47
        Me.ed대표자명.Text = "TextBox1"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(212, 68)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "담당자명:"
        '
        'ed담당자명
        '
        Me.ed담당자명.Location = New System.Drawing.Point(288, 64)
        Me.ed담당자명.Name = "ed담당자명"
        Me.ed담당자명.Size = New System.Drawing.Size(112, 21)
        Me.ed담당자명.TabIndex = 48
        Me.ed담당자명.Text = "TextBox1"
        '
        'ed주소
        '
        Me.ed주소.Location = New System.Drawing.Point(288, 84)
        Me.ed주소.Name = "ed주소"
        Me.ed주소.Size = New System.Drawing.Size(644, 21)
        Me.ed주소.TabIndex = 49
        Me.ed주소.Text = "TextBox1"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(212, 88)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 16)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "주소:"
        '
        'ed업태
        '
        Me.ed업태.Location = New System.Drawing.Point(468, 4)
        Me.ed업태.Name = "ed업태"
        Me.ed업태.Size = New System.Drawing.Size(112, 21)
        Me.ed업태.TabIndex = 50
        Me.ed업태.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(408, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "업태:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(408, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "종목:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(588, 68)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(60, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "외상잔액:"
        '
        'ed외상잔액
        '
        Me.ed외상잔액.Location = New System.Drawing.Point(680, 64)
        Me.ed외상잔액.Name = "ed외상잔액"
        Me.ed외상잔액.Size = New System.Drawing.Size(112, 21)
        Me.ed외상잔액.TabIndex = 58
        Me.ed외상잔액.Text = "TextBox1"
        Me.ed외상잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed종목
        '
        Me.ed종목.Location = New System.Drawing.Point(468, 24)
        Me.ed종목.Name = "ed종목"
        Me.ed종목.Size = New System.Drawing.Size(112, 21)
        Me.ed종목.TabIndex = 51
        Me.ed종목.Text = "TextBox1"
        '
        'edDC율
        '
        Me.edDC율.Location = New System.Drawing.Point(468, 44)
        Me.edDC율.Name = "edDC율"
        Me.edDC율.Size = New System.Drawing.Size(112, 21)
        Me.edDC율.TabIndex = 52
        Me.edDC율.Text = "TextBox1"
        Me.edDC율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(408, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "DC율:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(588, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "주거래품목:"
        '
        'ed주거래품목
        '
        Me.ed주거래품목.Location = New System.Drawing.Point(664, 4)
        Me.ed주거래품목.Name = "ed주거래품목"
        Me.ed주거래품목.Size = New System.Drawing.Size(128, 21)
        Me.ed주거래품목.TabIndex = 55
        Me.ed주거래품목.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(588, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(664, 24)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(128, 21)
        Me.ed비고.TabIndex = 56
        Me.ed비고.Text = "TextBox1"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(800, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "등록일자:"
        '
        'ed등록일자
        '
        Me.ed등록일자.Location = New System.Drawing.Point(864, 4)
        Me.ed등록일자.Name = "ed등록일자"
        Me.ed등록일자.Size = New System.Drawing.Size(68, 21)
        Me.ed등록일자.TabIndex = 59
        Me.ed등록일자.Text = "TextBox1"
        '
        'ed삭제일자
        '
        Me.ed삭제일자.Location = New System.Drawing.Point(864, 24)
        Me.ed삭제일자.Name = "ed삭제일자"
        Me.ed삭제일자.Size = New System.Drawing.Size(68, 21)
        Me.ed삭제일자.TabIndex = 60
        Me.ed삭제일자.Text = "TextBox1"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(800, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "삭제일자:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(588, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "기초외상잔액:"
        '
        'ed기초외상잔액
        '
        Me.ed기초외상잔액.Location = New System.Drawing.Point(680, 44)
        Me.ed기초외상잔액.Name = "ed기초외상잔액"
        Me.ed기초외상잔액.Size = New System.Drawing.Size(112, 21)
        Me.ed기초외상잔액.TabIndex = 57
        Me.ed기초외상잔액.Text = "TextBox1"
        Me.ed기초외상잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 602)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(972, 24)
        Me.StatusBar1.TabIndex = 1
        Me.StatusBar1.Text = "StatusBar1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chk거래처코드)
        Me.Panel1.Controls.Add(Me.btn검색)
        Me.Panel1.Controls.Add(Me.sucb거래처구분)
        Me.Panel1.Controls.Add(Me.sed검색어)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.chk사업자정보)
        Me.Panel1.Controls.Add(Me.sucb외상구분)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(972, 28)
        Me.Panel1.TabIndex = 0
        '
        'chk거래처코드
        '
        Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
        Me.chk거래처코드.Location = New System.Drawing.Point(12, 4)
        Me.chk거래처코드.Name = "chk거래처코드"
        Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
        Me.chk거래처코드.TabIndex = 1
        Me.chk거래처코드.Text = "거래처코드"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn검색.Location = New System.Drawing.Point(744, 4)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 13
        Me.btn검색.Text = "검색"
        '
        'sucb거래처구분
        '
        Me.sucb거래처구분.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.sucb거래처구분.Location = New System.Drawing.Point(276, 4)
        Me.sucb거래처구분.Name = "sucb거래처구분"
        Me.sucb거래처구분.Size = New System.Drawing.Size(104, 21)
        Me.sucb거래처구분.TabIndex = 10
        Me.sucb거래처구분.Text = "UltraComboEditor1"
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(640, 4)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.TabIndex = 12
        Me.sed검색어.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(588, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(200, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "거래처구분:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(604, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "자료개수:"
        '
        'sed자료개수
        '
        Me.sed자료개수.BackColor = System.Drawing.Color.White
        Me.sed자료개수.Location = New System.Drawing.Point(664, 4)
        Me.sed자료개수.Name = "sed자료개수"
        Me.sed자료개수.ReadOnly = True
        Me.sed자료개수.Size = New System.Drawing.Size(52, 21)
        Me.sed자료개수.TabIndex = 34
        Me.sed자료개수.Text = "TextBox1"
        Me.sed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk사업자정보
        '
        Me.chk사업자정보.ForeColor = System.Drawing.Color.Green
        Me.chk사업자정보.Location = New System.Drawing.Point(100, 4)
        Me.chk사업자정보.Name = "chk사업자정보"
        Me.chk사업자정보.Size = New System.Drawing.Size(88, 20)
        Me.chk사업자정보.TabIndex = 2
        Me.chk사업자정보.Text = "사업자정보"
        '
        'sucb외상구분
        '
        Me.sucb외상구분.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.sucb외상구분.Location = New System.Drawing.Point(460, 4)
        Me.sucb외상구분.Name = "sucb외상구분"
        Me.sucb외상구분.Size = New System.Drawing.Size(112, 21)
        Me.sucb외상구분.TabIndex = 11
        Me.sucb외상구분.Text = "UltraComboEditor1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(396, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "외상구분:"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 464)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(972, 30)
        Me.Panel3.TabIndex = 31
        '
        'sed외상잔액합계
        '
        Me.sed외상잔액합계.BackColor = System.Drawing.Color.White
        Me.sed외상잔액합계.Location = New System.Drawing.Point(508, 4)
        Me.sed외상잔액합계.Name = "sed외상잔액합계"
        Me.sed외상잔액합계.ReadOnly = True
        Me.sed외상잔액합계.Size = New System.Drawing.Size(88, 21)
        Me.sed외상잔액합계.TabIndex = 33
        Me.sed외상잔액합계.Text = "TextBox1"
        Me.sed외상잔액합계.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(412, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "외상잔액 합계:"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.sed자료개수)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label22)
        Me.Panel4.Controls.Add(Me.sed외상잔액합계)
        Me.Panel4.Controls.Add(Me.Label23)
        Me.Panel4.Controls.Add(Me.sed외상매출금잔액)
        Me.Panel4.Controls.Add(Me.sed외상매입금잔액)
        Me.Panel4.Controls.Add(Me.Label24)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(244, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(724, 26)
        Me.Panel4.TabIndex = 32
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(12, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(104, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "외상매출금 잔액:"
        '
        'sed외상매출금잔액
        '
        Me.sed외상매출금잔액.BackColor = System.Drawing.Color.White
        Me.sed외상매출금잔액.Location = New System.Drawing.Point(116, 4)
        Me.sed외상매출금잔액.Name = "sed외상매출금잔액"
        Me.sed외상매출금잔액.ReadOnly = True
        Me.sed외상매출금잔액.Size = New System.Drawing.Size(88, 21)
        Me.sed외상매출금잔액.TabIndex = 31
        Me.sed외상매출금잔액.Text = "1,234,567,890"
        Me.sed외상매출금잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'sed외상매입금잔액
        '
        Me.sed외상매입금잔액.BackColor = System.Drawing.Color.White
        Me.sed외상매입금잔액.Location = New System.Drawing.Point(316, 4)
        Me.sed외상매입금잔액.Name = "sed외상매입금잔액"
        Me.sed외상매입금잔액.ReadOnly = True
        Me.sed외상매입금잔액.Size = New System.Drawing.Size(88, 21)
        Me.sed외상매입금잔액.TabIndex = 32
        Me.sed외상매입금잔액.Text = "TextBox1"
        Me.sed외상매입금잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(212, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "외상매입금 잔액:"
        '
        'CustomerBalanceForm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(972, 653)
        Me.Controls.Add(Me.frm9520_Fill_Panel)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm9520"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "9520-장돌뱅이 거래처 외상잔액"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm9520_Fill_Panel.ResumeLayout(False)
        CType(Me.spread거래처, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.ucb거래처구분, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.sucb거래처구분, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sucb외상구분, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents sed외상매입금잔액 As System.Windows.Forms.TextBox
    Friend WithEvents ed담당자명 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents frm9520_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ed사업자번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed업태 As System.Windows.Forms.TextBox
    Friend WithEvents ed휴대전화 As System.Windows.Forms.TextBox
    Friend WithEvents ucb거래처구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents ed대표자명 As System.Windows.Forms.TextBox
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents sed외상매출금잔액 As System.Windows.Forms.TextBox
    Friend WithEvents ed팩스번호 As System.Windows.Forms.TextBox
    Friend WithEvents sucb거래처구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents sed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents sed외상잔액합계 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chk사업자정보 As System.Windows.Forms.CheckBox
    Friend WithEvents spread거래처_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed종목 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents spread거래처 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents edDC율 As System.Windows.Forms.TextBox
    Friend WithEvents ed주거래품목 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ed전화번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ed삭제일자 As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed기초외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents sucb외상구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ed외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ed등록일자 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
