Partial Class CardListForm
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
    Friend WithEvents _CardListForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents lb기초잔액합계 As System.Windows.Forms.Label
    Friend WithEvents ed기초잔액합계 As System.Windows.Forms.TextBox
    Friend WithEvents lb잔액합계 As System.Windows.Forms.Label
    Friend WithEvents ed잔액합계 As System.Windows.Forms.TextBox
    Friend WithEvents spread신용카드 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread신용카드_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._CardListForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.lb기초잔액합계 = New System.Windows.Forms.Label
        Me.ed기초잔액합계 = New System.Windows.Forms.TextBox
        Me.lb잔액합계 = New System.Windows.Forms.Label
        Me.ed잔액합계 = New System.Windows.Forms.TextBox
        Me.spread신용카드 = New FarPoint.Win.Spread.FpSpread
        Me.spread신용카드_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread신용카드, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread신용카드_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "추가(CTRL+N)"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "수정(F2)"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "조회"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool54.SharedProps.Caption = "폐기"
        ButtonTool54.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool55.SharedProps.Caption = "닫기"
        ButtonTool55.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55})
        '
        '_CardListForm_Toolbars_Dock_Area_Top
        '
        Me._CardListForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._CardListForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._CardListForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._CardListForm_Toolbars_Dock_Area_Top.Name = "_CardListForm_Toolbars_Dock_Area_Top"
        Me._CardListForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1000, 27)
        Me._CardListForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.ed잔액합계)
        Me.pnl검색조건.Controls.Add(Me.lb잔액합계)
        Me.pnl검색조건.Controls.Add(Me.ed기초잔액합계)
        Me.pnl검색조건.Controls.Add(Me.lb기초잔액합계)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk폐기여부)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1000, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(10, 10)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(130, 21)
        Me.chk폐기여부.TabIndex = 1
        Me.chk폐기여부.Text = "폐기된 자료"
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(145, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 2
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(230, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(90, 21)
        Me.lb자료개수.TabIndex = 3
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'lb기초잔액합계
        '
        Me.lb기초잔액합계.Location = New System.Drawing.Point(330, 10)
        Me.lb기초잔액합계.Name = "lb기초잔액합계"
        Me.lb기초잔액합계.Size = New System.Drawing.Size(80, 21)
        Me.lb기초잔액합계.TabIndex = 4
        Me.lb기초잔액합계.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb기초잔액합계.Text = "기초잔액합계"
        '
        'ed기초잔액합계
        '
        Me.ed기초잔액합계.Location = New System.Drawing.Point(415, 10)
        Me.ed기초잔액합계.Name = "ed기초잔액합계"
        Me.ed기초잔액합계.Size = New System.Drawing.Size(110, 21)
        Me.ed기초잔액합계.TabIndex = 5
        Me.ed기초잔액합계.ReadOnly = True
        Me.ed기초잔액합계.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed기초잔액합계.Text = ""
        '
        'lb잔액합계
        '
        Me.lb잔액합계.Location = New System.Drawing.Point(540, 10)
        Me.lb잔액합계.Name = "lb잔액합계"
        Me.lb잔액합계.Size = New System.Drawing.Size(60, 21)
        Me.lb잔액합계.TabIndex = 6
        Me.lb잔액합계.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb잔액합계.Text = "잔액합계"
        '
        'ed잔액합계
        '
        Me.ed잔액합계.Location = New System.Drawing.Point(605, 10)
        Me.ed잔액합계.Name = "ed잔액합계"
        Me.ed잔액합계.Size = New System.Drawing.Size(110, 21)
        Me.ed잔액합계.TabIndex = 7
        Me.ed잔액합계.ReadOnly = True
        Me.ed잔액합계.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ed잔액합계.Text = ""
        '
        'spread신용카드
        '
        Me.spread신용카드.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread신용카드.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread신용카드.Name = "spread신용카드"
        Me.spread신용카드.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread신용카드_Sheet1})
        Me.spread신용카드.TabIndex = 1
        '
        'spread신용카드_Sheet1
        '
        Me.spread신용카드_Sheet1.Reset()
        Me.spread신용카드_Sheet1.ColumnCount = 21
        Me.spread신용카드_Sheet1.RowCount = 0
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "카드구분"
        Me.spread신용카드_Sheet1.Columns.Get(0).Width = 80.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "카드명"
        Me.spread신용카드_Sheet1.Columns.Get(1).Width = 120.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "카드번호"
        Me.spread신용카드_Sheet1.Columns.Get(2).Width = 130.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "거래은행"
        Me.spread신용카드_Sheet1.Columns.Get(3).Width = 100.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래계좌"
        Me.spread신용카드_Sheet1.Columns.Get(4).Width = 150.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "카드소유자"
        Me.spread신용카드_Sheet1.Columns.Get(5).Width = 80.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "수수료율"
        Me.spread신용카드_Sheet1.Columns.Get(6).Width = 60.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "정액수수료"
        Me.spread신용카드_Sheet1.Columns.Get(7).Width = 70.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "기초잔액"
        Me.spread신용카드_Sheet1.Columns.Get(8).Width = 90.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "현잔액"
        Me.spread신용카드_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "사용한도"
        Me.spread신용카드_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "승인전화번호"
        Me.spread신용카드_Sheet1.Columns.Get(11).Width = 100.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "가맹점번호"
        Me.spread신용카드_Sheet1.Columns.Get(12).Width = 100.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "비고"
        Me.spread신용카드_Sheet1.Columns.Get(13).Width = 150.0!
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "등록일자"
        Me.spread신용카드_Sheet1.Columns.Get(14).Width = 0.0!
        Me.spread신용카드_Sheet1.Columns.Get(14).Visible = False
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "등록자"
        Me.spread신용카드_Sheet1.Columns.Get(15).Width = 0.0!
        Me.spread신용카드_Sheet1.Columns.Get(15).Visible = False
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "최종수정일자"
        Me.spread신용카드_Sheet1.Columns.Get(16).Width = 0.0!
        Me.spread신용카드_Sheet1.Columns.Get(16).Visible = False
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "최종수정자"
        Me.spread신용카드_Sheet1.Columns.Get(17).Width = 0.0!
        Me.spread신용카드_Sheet1.Columns.Get(17).Visible = False
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "폐기여부"
        Me.spread신용카드_Sheet1.Columns.Get(18).Width = 0.0!
        Me.spread신용카드_Sheet1.Columns.Get(18).Visible = False
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "ID"
        Me.spread신용카드_Sheet1.Columns.Get(19).Width = 0.0!
        Me.spread신용카드_Sheet1.Columns.Get(19).Visible = False
        Me.spread신용카드_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "거래개설번호"
        Me.spread신용카드_Sheet1.Columns.Get(20).Width = 0.0!
        Me.spread신용카드_Sheet1.Columns.Get(20).Visible = False
        Me.spread신용카드_Sheet1.SheetName = "Sheet1"
        '
        'CardListForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.spread신용카드)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._CardListForm_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "CardListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6300-신용카드 관리"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread신용카드, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread신용카드_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
