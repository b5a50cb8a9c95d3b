Partial Class DialogForm4330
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

    Friend WithEvents utbm1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _DialogForm4330_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb창고 As System.Windows.Forms.Label
    Friend WithEvents cb창고 As System.Windows.Forms.ComboBox
    Friend WithEvents lb검색어 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk수량0포함 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents pnl재고장 As System.Windows.Forms.Panel
    Friend WithEvents lb기간 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb물결 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb상품명 As System.Windows.Forms.Label
    Friend WithEvents spread재고장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread재고장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread상품별재고장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품별재고장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._DialogForm4330_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb창고 = New System.Windows.Forms.Label
        Me.cb창고 = New System.Windows.Forms.ComboBox
        Me.lb검색어 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.chk수량0포함 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.pnl재고장 = New System.Windows.Forms.Panel
        Me.lb기간 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.lb물결 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.lb상품명 = New System.Windows.Forms.Label
        Me.spread재고장 = New FarPoint.Win.Spread.FpSpread
        Me.spread재고장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread상품별재고장 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품별재고장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread재고장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread재고장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품별재고장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품별재고장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.pnl재고장.SuspendLayout()
        Me.SuspendLayout()
        '
        'utbm1
        '
        Me.utbm1.DesignerFlags = 1
        Me.utbm1.DockWithinContainer = Me
        Me.utbm1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "엑셀파일로 저장"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "미리보기"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "인쇄"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool54.SharedProps.Caption = "닫기"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54})
        '
        '_DialogForm4330_Toolbars_Dock_Area_Top
        '
        Me._DialogForm4330_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._DialogForm4330_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._DialogForm4330_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._DialogForm4330_Toolbars_Dock_Area_Top.Name = "_DialogForm4330_Toolbars_Dock_Area_Top"
        Me._DialogForm4330_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1100, 27)
        Me._DialogForm4330_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk수량0포함)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.lb검색어)
        Me.pnl검색조건.Controls.Add(Me.cb창고)
        Me.pnl검색조건.Controls.Add(Me.lb창고)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1100, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb창고
        '
        Me.lb창고.Location = New System.Drawing.Point(10, 10)
        Me.lb창고.Name = "lb창고"
        Me.lb창고.Size = New System.Drawing.Size(35, 21)
        Me.lb창고.TabIndex = 1
        Me.lb창고.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb창고.Text = "창고"
        '
        'cb창고
        '
        Me.cb창고.Location = New System.Drawing.Point(50, 10)
        Me.cb창고.Name = "cb창고"
        Me.cb창고.Size = New System.Drawing.Size(120, 21)
        Me.cb창고.TabIndex = 2
        Me.cb창고.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lb검색어
        '
        Me.lb검색어.Location = New System.Drawing.Point(180, 10)
        Me.lb검색어.Name = "lb검색어"
        Me.lb검색어.Size = New System.Drawing.Size(45, 21)
        Me.lb검색어.TabIndex = 3
        Me.lb검색어.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb검색어.Text = "검색어"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(230, 10)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(130, 21)
        Me.ed검색어.TabIndex = 4
        '
        'chk수량0포함
        '
        Me.chk수량0포함.Location = New System.Drawing.Point(370, 10)
        Me.chk수량0포함.Name = "chk수량0포함"
        Me.chk수량0포함.Size = New System.Drawing.Size(100, 21)
        Me.chk수량0포함.TabIndex = 5
        Me.chk수량0포함.Text = "수량 0 포함"
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(480, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 6
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(560, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(260, 21)
        Me.lb자료개수.TabIndex = 7
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'pnl재고장
        '
        Me.pnl재고장.Controls.Add(Me.lb상품명)
        Me.pnl재고장.Controls.Add(Me.dt종료일자)
        Me.pnl재고장.Controls.Add(Me.lb물결)
        Me.pnl재고장.Controls.Add(Me.dt시작일자)
        Me.pnl재고장.Controls.Add(Me.lb기간)
        Me.pnl재고장.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl재고장.Name = "pnl재고장"
        Me.pnl재고장.Size = New System.Drawing.Size(1100, 34)
        Me.pnl재고장.TabIndex = 8
        '
        'lb기간
        '
        Me.lb기간.Location = New System.Drawing.Point(10, 6)
        Me.lb기간.Name = "lb기간"
        Me.lb기간.Size = New System.Drawing.Size(40, 21)
        Me.lb기간.TabIndex = 9
        Me.lb기간.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb기간.Text = "기간"
        '
        'dt시작일자
        '
        Me.dt시작일자.Location = New System.Drawing.Point(55, 6)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(110, 21)
        Me.dt시작일자.TabIndex = 10
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb물결
        '
        Me.lb물결.Location = New System.Drawing.Point(170, 6)
        Me.lb물결.Name = "lb물결"
        Me.lb물결.Size = New System.Drawing.Size(14, 21)
        Me.lb물결.TabIndex = 11
        Me.lb물결.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb물결.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Location = New System.Drawing.Point(189, 6)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(110, 21)
        Me.dt종료일자.TabIndex = 12
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb상품명
        '
        Me.lb상품명.Location = New System.Drawing.Point(310, 6)
        Me.lb상품명.Name = "lb상품명"
        Me.lb상품명.Size = New System.Drawing.Size(500, 21)
        Me.lb상품명.TabIndex = 13
        Me.lb상품명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb상품명.Text = ""
        '
        'spread재고장
        '
        Me.spread재고장.Dock = System.Windows.Forms.DockStyle.Top
        Me.spread재고장.Size = New System.Drawing.Size(1100, 260)
        Me.spread재고장.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread재고장.Name = "spread재고장"
        Me.spread재고장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread재고장_Sheet1})
        Me.spread재고장.TabIndex = 14
        '
        'spread재고장_Sheet1
        '
        Me.spread재고장_Sheet1.Reset()
        Me.spread재고장_Sheet1.ColumnCount = 12
        Me.spread재고장_Sheet1.RowCount = 0
        Me.spread재고장_Sheet1.SheetName = "Sheet1"
        '
        'spread상품별재고장
        '
        Me.spread상품별재고장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품별재고장.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread상품별재고장.Name = "spread상품별재고장"
        Me.spread상품별재고장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품별재고장_Sheet1})
        Me.spread상품별재고장.TabIndex = 15
        '
        'spread상품별재고장_Sheet1
        '
        Me.spread상품별재고장_Sheet1.Reset()
        Me.spread상품별재고장_Sheet1.ColumnCount = 10
        Me.spread상품별재고장_Sheet1.RowCount = 0
        Me.spread상품별재고장_Sheet1.SheetName = "Sheet1"
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(1100, 22)
        Me.StatusBar1.TabIndex = 16
        '
        'DialogForm4330
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1100, 600)
        Me.Controls.Add(Me.spread상품별재고장)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.pnl재고장)
        Me.Controls.Add(Me.spread재고장)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._DialogForm4330_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "DialogForm4330"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "4330-데모용 수탁상품 재고장"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread재고장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread재고장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품별재고장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품별재고장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.pnl재고장.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
