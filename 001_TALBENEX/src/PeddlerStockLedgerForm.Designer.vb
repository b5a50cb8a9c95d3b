<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PeddlerStockLedgerForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents frm9520_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm9520_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents spread통합계정 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread통합계정_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk품번 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기초재고 As System.Windows.Forms.CheckBox
    Friend WithEvents sucb품목구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents chk수량0포함 As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utb1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고수불부")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고수불부")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PeddlerStockLedgerForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frm9520_Fill_Panel = New System.Windows.Forms.Panel

        Me.spread통합계정 = New FarPoint.Win.Spread.FpSpread
        Me.spread통합계정_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chk수량0포함 = New System.Windows.Forms.CheckBox
        Me.chk품번 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sucb품목구분 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.sed자료개수 = New System.Windows.Forms.TextBox
        Me.chk기초재고 = New System.Windows.Forms.CheckBox
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm9520_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm9520_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm9520_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm9520_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea


        Me.frm9520_Fill_Panel.SuspendLayout()
        CType(Me.spread통합계정, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread통합계정_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()

        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.sucb품목구분, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frm9520_Fill_Panel
        '
        Me.frm9520_Fill_Panel.Controls.Add(Me.spread통합계정)

        Me.frm9520_Fill_Panel.Controls.Add(Me.StatusBar1)
        Me.frm9520_Fill_Panel.Controls.Add(Me.Panel1)
        Me.frm9520_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm9520_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frm9520_Fill_Panel.Location = New System.Drawing.Point(0, 27)
        Me.frm9520_Fill_Panel.Name = "frm9520_Fill_Panel"
        Me.frm9520_Fill_Panel.Size = New System.Drawing.Size(972, 534)
        Me.frm9520_Fill_Panel.TabIndex = 10
        '
        'spread통합계정
        '
        Me.spread통합계정.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread통합계정.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread통합계정.Location = New System.Drawing.Point(0, 28)
        Me.spread통합계정.Name = "spread통합계정"

        Me.spread통합계정.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread통합계정_Sheet1})
        Me.spread통합계정.Size = New System.Drawing.Size(972, 482)
        Me.spread통합계정.TabIndex = 3
        Me.spread통합계정.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread통합계정_Sheet1
        '
        Me.spread통합계정_Sheet1.Reset()
        Me.spread통합계정_Sheet1.ColumnCount = 9
        Me.spread통합계정_Sheet1.RowCount = 1
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "품번"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "품명"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "구분"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "비고"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "기초재고"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "현재고"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "등록일"
        Me.spread통합계정_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "삭제일"
        Me.spread통합계정_Sheet1.Columns.Get(0).Label = "품번"
        Me.spread통합계정_Sheet1.Columns.Get(0).Width = 94.0!
        Me.spread통합계정_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread통합계정_Sheet1.Columns.Get(1).Width = 94.0!
        Me.spread통합계정_Sheet1.Columns.Get(2).Label = "품명"
        Me.spread통합계정_Sheet1.Columns.Get(2).Width = 264.0!
        Me.spread통합계정_Sheet1.Columns.Get(3).Label = "구분"
        Me.spread통합계정_Sheet1.Columns.Get(3).Width = 100.0!
        Me.spread통합계정_Sheet1.Columns.Get(4).Label = "비고"
        Me.spread통합계정_Sheet1.Columns.Get(4).Width = 91.0!
        Me.spread통합계정_Sheet1.Columns.Get(5).Label = "기초재고"
        Me.spread통합계정_Sheet1.Columns.Get(5).Width = 80.0!
        Me.spread통합계정_Sheet1.Columns.Get(6).Label = "현재고"
        Me.spread통합계정_Sheet1.Columns.Get(6).Width = 80.0!
        Me.spread통합계정_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread통합계정_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread통합계정_Sheet1.SheetName = "Sheet1"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 510)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(972, 24)
        Me.StatusBar1.TabIndex = 1
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 956
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chk수량0포함)
        Me.Panel1.Controls.Add(Me.chk품번)
        Me.Panel1.Controls.Add(Me.btn검색)
        Me.Panel1.Controls.Add(Me.sucb품목구분)
        Me.Panel1.Controls.Add(Me.sed검색어)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.sed자료개수)
        Me.Panel1.Controls.Add(Me.chk기초재고)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(972, 28)
        Me.Panel1.TabIndex = 0
        '
        'chk수량0포함
        '
        Me.chk수량0포함.Location = New System.Drawing.Point(344, 4)
        Me.chk수량0포함.Name = "chk수량0포함"
        Me.chk수량0포함.Size = New System.Drawing.Size(96, 20)
        Me.chk수량0포함.TabIndex = 11
        Me.chk수량0포함.Text = "수량=0 포함"
        '
        'chk품번
        '
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(12, 4)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(52, 20)
        Me.chk품번.TabIndex = 1
        Me.chk품번.Text = "품번"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(608, 4)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 13
        Me.btn검색.Text = "검색"
        '
        'sucb품목구분
        '
        Me.sucb품목구분.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2003
        Me.sucb품목구분.Location = New System.Drawing.Point(224, 4)
        Me.sucb품목구분.Name = "sucb품목구분"
        Me.sucb품목구분.Size = New System.Drawing.Size(104, 21)
        Me.sucb품목구분.TabIndex = 10
        Me.sucb품목구분.Text = "UltraComboEditor1"
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(504, 4)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.TabIndex = 12
        Me.sed검색어.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(452, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "검색어:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(160, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "품목구분:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(692, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "자료개수:"
        '
        'sed자료개수
        '
        Me.sed자료개수.Location = New System.Drawing.Point(752, 4)
        Me.sed자료개수.Name = "sed자료개수"
        Me.sed자료개수.ReadOnly = True
        Me.sed자료개수.Size = New System.Drawing.Size(52, 21)
        Me.sed자료개수.TabIndex = 14
        Me.sed자료개수.Text = "TextBox1"
        '
        'chk기초재고
        '
        Me.chk기초재고.ForeColor = System.Drawing.Color.Green
        Me.chk기초재고.Location = New System.Drawing.Point(68, 4)
        Me.chk기초재고.Name = "chk기초재고"
        Me.chk기초재고.Size = New System.Drawing.Size(76, 20)
        Me.chk기초재고.TabIndex = 2
        Me.chk기초재고.Text = "기초재고"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.WindowsXP
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "utb1"
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool13.InstanceProps.IsFirstInGroup = True
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool2.SharedProps.Caption = "재고수불부(SPC)"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool3.SharedProps.Caption = "엑셀파일로 저장"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool4.SharedProps.Caption = "미리보기"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool5.SharedProps.Caption = "인쇄"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool6.SharedProps.Caption = "닫기"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool7.SharedProps.Caption = "환경설정"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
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
        Me._frm9520_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 561)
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
        Me._frm9520_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 534)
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
        Me._frm9520_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 534)
        Me._frm9520_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PeddlerStockLedgerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(972, 561)

        Me.Controls.Add(Me.frm9520_Fill_Panel)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm9520_Toolbars_Dock_Area_Bottom)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PeddlerStockLedgerForm"
        Me.Text = "9530-장돌뱅이 상품재고장"
        Me.frm9520_Fill_Panel.ResumeLayout(False)
        CType(Me.spread통합계정, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread통합계정_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()

        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.sucb품목구분, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
