Partial Class TransactionHistoryForm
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
    Friend WithEvents _TransactionHistoryForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb계좌 As System.Windows.Forms.Label
    Friend WithEvents ed계좌 As System.Windows.Forms.TextBox
    Friend WithEvents lb기간 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb물결 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb검색어 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents spread예금출납장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread예금출납장_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._TransactionHistoryForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb계좌 = New System.Windows.Forms.Label
        Me.ed계좌 = New System.Windows.Forms.TextBox
        Me.lb기간 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.lb물결 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.lb검색어 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.spread예금출납장 = New FarPoint.Win.Spread.FpSpread
        Me.spread예금출납장_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread예금출납장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread예금출납장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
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
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "미리보기"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "인쇄"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "닫기"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53})
        '
        '_TransactionHistoryForm_Toolbars_Dock_Area_Top
        '
        Me._TransactionHistoryForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TransactionHistoryForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._TransactionHistoryForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._TransactionHistoryForm_Toolbars_Dock_Area_Top.Name = "_TransactionHistoryForm_Toolbars_Dock_Area_Top"
        Me._TransactionHistoryForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1010, 27)
        Me._TransactionHistoryForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.lb검색어)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.lb물결)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.lb기간)
        Me.pnl검색조건.Controls.Add(Me.ed계좌)
        Me.pnl검색조건.Controls.Add(Me.lb계좌)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1010, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb계좌
        '
        Me.lb계좌.Location = New System.Drawing.Point(10, 10)
        Me.lb계좌.Name = "lb계좌"
        Me.lb계좌.Size = New System.Drawing.Size(40, 21)
        Me.lb계좌.TabIndex = 1
        Me.lb계좌.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb계좌.Text = "계좌"
        '
        'ed계좌
        '
        Me.ed계좌.Location = New System.Drawing.Point(55, 10)
        Me.ed계좌.Name = "ed계좌"
        Me.ed계좌.Size = New System.Drawing.Size(260, 21)
        Me.ed계좌.TabIndex = 2
        Me.ed계좌.ReadOnly = True
        Me.ed계좌.Text = ""
        '
        'lb기간
        '
        Me.lb기간.Location = New System.Drawing.Point(330, 10)
        Me.lb기간.Name = "lb기간"
        Me.lb기간.Size = New System.Drawing.Size(40, 21)
        Me.lb기간.TabIndex = 3
        Me.lb기간.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb기간.Text = "기간"
        '
        'dt시작일자
        '
        Me.dt시작일자.Location = New System.Drawing.Point(375, 10)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(110, 21)
        Me.dt시작일자.TabIndex = 4
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb물결
        '
        Me.lb물결.Location = New System.Drawing.Point(488, 10)
        Me.lb물결.Name = "lb물결"
        Me.lb물결.Size = New System.Drawing.Size(14, 21)
        Me.lb물결.TabIndex = 5
        Me.lb물결.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb물결.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Location = New System.Drawing.Point(505, 10)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(110, 21)
        Me.dt종료일자.TabIndex = 6
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb검색어
        '
        Me.lb검색어.Location = New System.Drawing.Point(630, 10)
        Me.lb검색어.Name = "lb검색어"
        Me.lb검색어.Size = New System.Drawing.Size(50, 21)
        Me.lb검색어.TabIndex = 7
        Me.lb검색어.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb검색어.Text = "검색어"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(685, 10)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(140, 21)
        Me.ed검색어.TabIndex = 8
        Me.ed검색어.Text = ""
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(835, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 9
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(915, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(80, 21)
        Me.lb자료개수.TabIndex = 10
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'spread예금출납장
        '
        Me.spread예금출납장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread예금출납장.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread예금출납장.Name = "spread예금출납장"
        Me.spread예금출납장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread예금출납장_Sheet1})
        Me.spread예금출납장.TabIndex = 1
        '
        'spread예금출납장_Sheet1
        '
        Me.spread예금출납장_Sheet1.Reset()
        Me.spread예금출납장_Sheet1.ColumnCount = 9
        Me.spread예금출납장_Sheet1.RowCount = 0
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래일자"
        Me.spread예금출납장_Sheet1.Columns.Get(0).Width = 80.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표번호"
        Me.spread예금출납장_Sheet1.Columns.Get(1).Width = 60.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "전표종류"
        Me.spread예금출납장_Sheet1.Columns.Get(2).Width = 80.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "적요"
        Me.spread예금출납장_Sheet1.Columns.Get(3).Width = 220.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "입금액"
        Me.spread예금출납장_Sheet1.Columns.Get(4).Width = 100.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "출금액"
        Me.spread예금출납장_Sheet1.Columns.Get(5).Width = 100.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "잔액"
        Me.spread예금출납장_Sheet1.Columns.Get(6).Width = 110.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "계정명"
        Me.spread예금출납장_Sheet1.Columns.Get(7).Width = 110.0!
        Me.spread예금출납장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "비고"
        Me.spread예금출납장_Sheet1.Columns.Get(8).Width = 150.0!
        Me.spread예금출납장_Sheet1.SheetName = "Sheet1"
        '
        'TransactionHistoryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1010, 560)
        Me.Controls.Add(Me.spread예금출납장)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._TransactionHistoryForm_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "TransactionHistoryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "3021-은행계좌 거래내역"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread예금출납장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread예금출납장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
