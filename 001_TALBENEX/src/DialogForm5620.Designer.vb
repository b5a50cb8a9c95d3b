Partial Class DialogForm5620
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
    Friend WithEvents _DialogForm5620_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb기간 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb물결 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb고객담당자 As System.Windows.Forms.Label
    Friend WithEvents cb고객담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents chk담당자별합계 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents lb합계 As System.Windows.Forms.Label
    Friend WithEvents spread매입매출집계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매입매출집계표_Sheet1 As FarPoint.Win.Spread.SheetView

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
        Me._DialogForm5620_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb기간 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.lb물결 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.lb고객담당자 = New System.Windows.Forms.Label
        Me.cb고객담당자 = New System.Windows.Forms.ComboBox
        Me.chk담당자별합계 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.lb합계 = New System.Windows.Forms.Label
        Me.spread매입매출집계표 = New FarPoint.Win.Spread.FpSpread
        Me.spread매입매출집계표_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입매출집계표, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입매출집계표_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '_DialogForm5620_Toolbars_Dock_Area_Top
        '
        Me._DialogForm5620_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._DialogForm5620_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._DialogForm5620_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._DialogForm5620_Toolbars_Dock_Area_Top.Name = "_DialogForm5620_Toolbars_Dock_Area_Top"
        Me._DialogForm5620_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1100, 27)
        Me._DialogForm5620_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb합계)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk담당자별합계)
        Me.pnl검색조건.Controls.Add(Me.cb고객담당자)
        Me.pnl검색조건.Controls.Add(Me.lb고객담당자)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.lb물결)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.lb기간)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1100, 70)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb기간
        '
        Me.lb기간.Location = New System.Drawing.Point(10, 10)
        Me.lb기간.Name = "lb기간"
        Me.lb기간.Size = New System.Drawing.Size(40, 21)
        Me.lb기간.TabIndex = 1
        Me.lb기간.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb기간.Text = "기간"
        '
        'dt시작일자
        '
        Me.dt시작일자.Location = New System.Drawing.Point(55, 10)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(110, 21)
        Me.dt시작일자.TabIndex = 2
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb물결
        '
        Me.lb물결.Location = New System.Drawing.Point(170, 10)
        Me.lb물결.Name = "lb물결"
        Me.lb물결.Size = New System.Drawing.Size(14, 21)
        Me.lb물결.TabIndex = 3
        Me.lb물결.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb물결.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Location = New System.Drawing.Point(189, 10)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(110, 21)
        Me.dt종료일자.TabIndex = 4
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'lb고객담당자
        '
        Me.lb고객담당자.Location = New System.Drawing.Point(304, 10)
        Me.lb고객담당자.Name = "lb고객담당자"
        Me.lb고객담당자.Size = New System.Drawing.Size(60, 21)
        Me.lb고객담당자.TabIndex = 5
        Me.lb고객담당자.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb고객담당자.Text = "영업사원"
        '
        'cb고객담당자
        '
        Me.cb고객담당자.Location = New System.Drawing.Point(369, 10)
        Me.cb고객담당자.Name = "cb고객담당자"
        Me.cb고객담당자.Size = New System.Drawing.Size(120, 21)
        Me.cb고객담당자.TabIndex = 6
        Me.cb고객담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'chk담당자별합계
        '
        Me.chk담당자별합계.Location = New System.Drawing.Point(494, 10)
        Me.chk담당자별합계.Name = "chk담당자별합계"
        Me.chk담당자별합계.Size = New System.Drawing.Size(100, 21)
        Me.chk담당자별합계.TabIndex = 7
        Me.chk담당자별합계.Text = "사원별 합계"
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(599, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 8
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(674, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(90, 21)
        Me.lb자료개수.TabIndex = 9
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'lb합계
        '
        Me.lb합계.Location = New System.Drawing.Point(10, 40)
        Me.lb합계.Name = "lb합계"
        Me.lb합계.Size = New System.Drawing.Size(700, 21)
        Me.lb합계.TabIndex = 10
        Me.lb합계.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb합계.Text = ""
        '
        'spread매입매출집계표
        '
        Me.spread매입매출집계표.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매입매출집계표.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread매입매출집계표.Name = "spread매입매출집계표"
        Me.spread매입매출집계표.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매입매출집계표_Sheet1})
        Me.spread매입매출집계표.TabIndex = 11
        '
        'spread매입매출집계표_Sheet1
        '
        Me.spread매입매출집계표_Sheet1.Reset()
        Me.spread매입매출집계표_Sheet1.ColumnCount = 13
        Me.spread매입매출집계표_Sheet1.RowCount = 0
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "영업사원"
        Me.spread매입매출집계표_Sheet1.Columns.Get(0).Width = 90.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처코드"
        Me.spread매입매출집계표_Sheet1.Columns.Get(1).Width = 80.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "거래처명"
        Me.spread매입매출집계표_Sheet1.Columns.Get(2).Width = 150.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상호"
        Me.spread매입매출집계표_Sheet1.Columns.Get(3).Width = 150.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "매출금액"
        Me.spread매입매출집계표_Sheet1.Columns.Get(4).Width = 110.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "매출비율(%)"
        Me.spread매입매출집계표_Sheet1.Columns.Get(5).Width = 70.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = ""
        Me.spread매입매출집계표_Sheet1.Columns.Get(6).Width = 30.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "매입금액"
        Me.spread매입매출집계표_Sheet1.Columns.Get(7).Width = 110.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "매입비율(%)"
        Me.spread매입매출집계표_Sheet1.Columns.Get(8).Width = 70.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = ""
        Me.spread매입매출집계표_Sheet1.Columns.Get(9).Width = 30.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "외상발생"
        Me.spread매입매출집계표_Sheet1.Columns.Get(10).Width = 110.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "외상수금"
        Me.spread매입매출집계표_Sheet1.Columns.Get(11).Width = 110.0!
        Me.spread매입매출집계표_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "외상증감"
        Me.spread매입매출집계표_Sheet1.Columns.Get(12).Width = 110.0!
        Me.spread매입매출집계표_Sheet1.SheetName = "Sheet1"
        '
        'DialogForm5620
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1100, 600)
        Me.Controls.Add(Me.spread매입매출집계표)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._DialogForm5620_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "DialogForm5620"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "5620-영업사원별 매입매출 집계표"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입매출집계표, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입매출집계표_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
