Partial Class PurchaseOrderForm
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
    Friend WithEvents _PurchaseOrderForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents tmr갱신 As System.Windows.Forms.Timer
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb작업일자 As System.Windows.Forms.Label
    Friend WithEvents dt작업일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb매입종류 As System.Windows.Forms.Label
    Friend WithEvents cb매입종류 As System.Windows.Forms.ComboBox
    Friend WithEvents rb전체 As System.Windows.Forms.RadioButton
    Friend WithEvents rb주문 As System.Windows.Forms.RadioButton
    Friend WithEvents rb취소 As System.Windows.Forms.RadioButton
    Friend WithEvents lb검색어 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk자동갱신 As System.Windows.Forms.CheckBox
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents pnl상세 As System.Windows.Forms.Panel
    Friend WithEvents spread매입주문서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매입주문서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread개별매입주문서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread개별매입주문서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread최근거래처 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread최근거래처_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("주문")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("취소")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("주문")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("취소")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._PurchaseOrderForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.tmr갱신 = New System.Windows.Forms.Timer(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb작업일자 = New System.Windows.Forms.Label
        Me.dt작업일자 = New System.Windows.Forms.DateTimePicker
        Me.lb매입종류 = New System.Windows.Forms.Label
        Me.cb매입종류 = New System.Windows.Forms.ComboBox
        Me.rb전체 = New System.Windows.Forms.RadioButton
        Me.rb주문 = New System.Windows.Forms.RadioButton
        Me.rb취소 = New System.Windows.Forms.RadioButton
        Me.lb검색어 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk자동갱신 = New System.Windows.Forms.CheckBox
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.pnl상세 = New System.Windows.Forms.Panel
        Me.spread매입주문서 = New FarPoint.Win.Spread.FpSpread
        Me.spread매입주문서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread개별매입주문서 = New FarPoint.Win.Spread.FpSpread
        Me.spread개별매입주문서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread최근거래처 = New FarPoint.Win.Spread.FpSpread
        Me.spread최근거래처_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입주문서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입주문서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread개별매입주문서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread개별매입주문서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread최근거래처, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread최근거래처_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.pnl상세.SuspendLayout()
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
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "새로고치기"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "주문"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "주문취소"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool54.SharedProps.Caption = "폐기"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool55.SharedProps.Caption = "닫기"
        ButtonTool55.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55})
        '
        '_PurchaseOrderForm_Toolbars_Dock_Area_Top
        '
        Me._PurchaseOrderForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._PurchaseOrderForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._PurchaseOrderForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._PurchaseOrderForm_Toolbars_Dock_Area_Top.Name = "_PurchaseOrderForm_Toolbars_Dock_Area_Top"
        Me._PurchaseOrderForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1100, 27)
        Me._PurchaseOrderForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'tmr갱신
        '
        Me.tmr갱신.Interval = 10000
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk자동갱신)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.lb검색어)
        Me.pnl검색조건.Controls.Add(Me.rb취소)
        Me.pnl검색조건.Controls.Add(Me.rb주문)
        Me.pnl검색조건.Controls.Add(Me.rb전체)
        Me.pnl검색조건.Controls.Add(Me.cb매입종류)
        Me.pnl검색조건.Controls.Add(Me.lb매입종류)
        Me.pnl검색조건.Controls.Add(Me.dt작업일자)
        Me.pnl검색조건.Controls.Add(Me.lb작업일자)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1100, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb작업일자
        '
        Me.lb작업일자.Location = New System.Drawing.Point(10, 10)
        Me.lb작업일자.Name = "lb작업일자"
        Me.lb작업일자.Size = New System.Drawing.Size(55, 21)
        Me.lb작업일자.TabIndex = 1
        Me.lb작업일자.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb작업일자.Text = "작업일자"
        '
        'dt작업일자
        '
        Me.dt작업일자.Location = New System.Drawing.Point(70, 10)
        Me.dt작업일자.Name = "dt작업일자"
        Me.dt작업일자.Size = New System.Drawing.Size(110, 21)
        Me.dt작업일자.TabIndex = 2
        Me.dt작업일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb매입종류
        '
        Me.lb매입종류.Location = New System.Drawing.Point(190, 10)
        Me.lb매입종류.Name = "lb매입종류"
        Me.lb매입종류.Size = New System.Drawing.Size(55, 21)
        Me.lb매입종류.TabIndex = 3
        Me.lb매입종류.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb매입종류.Text = "매입종류"
        '
        'cb매입종류
        '
        Me.cb매입종류.Location = New System.Drawing.Point(250, 10)
        Me.cb매입종류.Name = "cb매입종류"
        Me.cb매입종류.Size = New System.Drawing.Size(100, 21)
        Me.cb매입종류.TabIndex = 4
        Me.cb매입종류.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'rb전체
        '
        Me.rb전체.Location = New System.Drawing.Point(360, 10)
        Me.rb전체.Name = "rb전체"
        Me.rb전체.Size = New System.Drawing.Size(50, 21)
        Me.rb전체.TabIndex = 5
        Me.rb전체.Checked = True
        Me.rb전체.Text = "전체"
        '
        'rb주문
        '
        Me.rb주문.Location = New System.Drawing.Point(415, 10)
        Me.rb주문.Name = "rb주문"
        Me.rb주문.Size = New System.Drawing.Size(50, 21)
        Me.rb주문.TabIndex = 6
        Me.rb주문.Text = "주문"
        '
        'rb취소
        '
        Me.rb취소.Location = New System.Drawing.Point(470, 10)
        Me.rb취소.Name = "rb취소"
        Me.rb취소.Size = New System.Drawing.Size(50, 21)
        Me.rb취소.TabIndex = 7
        Me.rb취소.Text = "취소"
        '
        'lb검색어
        '
        Me.lb검색어.Location = New System.Drawing.Point(530, 10)
        Me.lb검색어.Name = "lb검색어"
        Me.lb검색어.Size = New System.Drawing.Size(45, 21)
        Me.lb검색어.TabIndex = 8
        Me.lb검색어.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb검색어.Text = "검색어"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(580, 10)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(120, 21)
        Me.ed검색어.TabIndex = 9
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(710, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 10
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'chk자동갱신
        '
        Me.chk자동갱신.Location = New System.Drawing.Point(790, 10)
        Me.chk자동갱신.Name = "chk자동갱신"
        Me.chk자동갱신.Size = New System.Drawing.Size(80, 21)
        Me.chk자동갱신.TabIndex = 11
        Me.chk자동갱신.Text = "자동갱신"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(880, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(210, 21)
        Me.lb자료개수.TabIndex = 12
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'pnl상세
        '
        Me.pnl상세.Controls.Add(Me.spread최근거래처)
        Me.pnl상세.Controls.Add(Me.spread개별매입주문서)
        Me.pnl상세.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl상세.Name = "pnl상세"
        Me.pnl상세.Size = New System.Drawing.Size(1100, 200)
        Me.pnl상세.TabIndex = 13
        '
        'spread매입주문서
        '
        Me.spread매입주문서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매입주문서.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread매입주문서.Name = "spread매입주문서"
        Me.spread매입주문서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매입주문서_Sheet1})
        Me.spread매입주문서.TabIndex = 14
        '
        'spread매입주문서_Sheet1
        '
        Me.spread매입주문서_Sheet1.Reset()
        Me.spread매입주문서_Sheet1.ColumnCount = 43
        Me.spread매입주문서_Sheet1.RowCount = 0
        Me.spread매입주문서_Sheet1.SheetName = "Sheet1"
        '
        'spread개별매입주문서
        '
        Me.spread개별매입주문서.Dock = System.Windows.Forms.DockStyle.Left
        Me.spread개별매입주문서.Size = New System.Drawing.Size(560, 200)
        Me.spread개별매입주문서.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread개별매입주문서.Name = "spread개별매입주문서"
        Me.spread개별매입주문서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread개별매입주문서_Sheet1})
        Me.spread개별매입주문서.TabIndex = 15
        '
        'spread개별매입주문서_Sheet1
        '
        Me.spread개별매입주문서_Sheet1.Reset()
        Me.spread개별매입주문서_Sheet1.ColumnCount = 10
        Me.spread개별매입주문서_Sheet1.RowCount = 0
        Me.spread개별매입주문서_Sheet1.SheetName = "Sheet1"
        '
        'spread최근거래처
        '
        Me.spread최근거래처.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread최근거래처.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread최근거래처.Name = "spread최근거래처"
        Me.spread최근거래처.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread최근거래처_Sheet1})
        Me.spread최근거래처.TabIndex = 16
        '
        'spread최근거래처_Sheet1
        '
        Me.spread최근거래처_Sheet1.Reset()
        Me.spread최근거래처_Sheet1.ColumnCount = 7
        Me.spread최근거래처_Sheet1.RowCount = 0
        Me.spread최근거래처_Sheet1.SheetName = "Sheet1"
        '
        'StatusBar1
        '
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(1100, 22)
        Me.StatusBar1.TabIndex = 17
        '
        'PurchaseOrderForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1100, 650)
        Me.Controls.Add(Me.spread매입주문서)
        Me.Controls.Add(Me.pnl상세)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._PurchaseOrderForm_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "PurchaseOrderForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "1200-매입주문서 관리"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입주문서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입주문서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread개별매입주문서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread개별매입주문서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread최근거래처, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread최근거래처_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.pnl상세.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
