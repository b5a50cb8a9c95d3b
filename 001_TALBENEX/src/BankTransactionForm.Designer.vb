Partial Class BankTransactionForm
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
    Friend WithEvents _BankTransactionForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb거래일자 As System.Windows.Forms.Label
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb전표번호 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents lb전표종류 As System.Windows.Forms.Label
    Friend WithEvents ed전표종류 As System.Windows.Forms.TextBox
    Friend WithEvents lb입출금 As System.Windows.Forms.Label
    Friend WithEvents ed입출금 As System.Windows.Forms.TextBox
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents spread계좌내역 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread계좌내역_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("삭제")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("삭제")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._BankTransactionForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb거래일자 = New System.Windows.Forms.Label
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.lb전표번호 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.lb전표종류 = New System.Windows.Forms.Label
        Me.ed전표종류 = New System.Windows.Forms.TextBox
        Me.lb입출금 = New System.Windows.Forms.Label
        Me.ed입출금 = New System.Windows.Forms.TextBox
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.spread계좌내역 = New FarPoint.Win.Spread.FpSpread
        Me.spread계좌내역_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계좌내역, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread계좌내역_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ButtonTool51.SharedProps.Caption = "추가(F3)"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "삭제(F4)"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool53.SharedProps.Caption = "닫기"
        ButtonTool53.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52, ButtonTool53})
        '
        '_BankTransactionForm_Toolbars_Dock_Area_Top
        '
        Me._BankTransactionForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._BankTransactionForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._BankTransactionForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._BankTransactionForm_Toolbars_Dock_Area_Top.Name = "_BankTransactionForm_Toolbars_Dock_Area_Top"
        Me._BankTransactionForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(660, 27)
        Me._BankTransactionForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.btnCancel)
        Me.pnl검색조건.Controls.Add(Me.btnWrite)
        Me.pnl검색조건.Controls.Add(Me.ed입출금)
        Me.pnl검색조건.Controls.Add(Me.lb입출금)
        Me.pnl검색조건.Controls.Add(Me.ed전표종류)
        Me.pnl검색조건.Controls.Add(Me.lb전표종류)
        Me.pnl검색조건.Controls.Add(Me.ed전표번호)
        Me.pnl검색조건.Controls.Add(Me.lb전표번호)
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.lb거래일자)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(660, 70)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb거래일자
        '
        Me.lb거래일자.Location = New System.Drawing.Point(10, 10)
        Me.lb거래일자.Name = "lb거래일자"
        Me.lb거래일자.Size = New System.Drawing.Size(60, 21)
        Me.lb거래일자.TabIndex = 1
        Me.lb거래일자.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb거래일자.Text = "거래일자"
        '
        'dt거래일자
        '
        Me.dt거래일자.Location = New System.Drawing.Point(75, 10)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(110, 21)
        Me.dt거래일자.TabIndex = 2
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt거래일자.Enabled = False
        '
        'lb전표번호
        '
        Me.lb전표번호.Location = New System.Drawing.Point(200, 10)
        Me.lb전표번호.Name = "lb전표번호"
        Me.lb전표번호.Size = New System.Drawing.Size(60, 21)
        Me.lb전표번호.TabIndex = 3
        Me.lb전표번호.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb전표번호.Text = "전표번호"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(265, 10)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.Size = New System.Drawing.Size(60, 21)
        Me.ed전표번호.TabIndex = 4
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Text = ""
        '
        'lb전표종류
        '
        Me.lb전표종류.Location = New System.Drawing.Point(340, 10)
        Me.lb전표종류.Name = "lb전표종류"
        Me.lb전표종류.Size = New System.Drawing.Size(60, 21)
        Me.lb전표종류.TabIndex = 5
        Me.lb전표종류.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb전표종류.Text = "전표종류"
        '
        'ed전표종류
        '
        Me.ed전표종류.Location = New System.Drawing.Point(405, 10)
        Me.ed전표종류.Name = "ed전표종류"
        Me.ed전표종류.Size = New System.Drawing.Size(100, 21)
        Me.ed전표종류.TabIndex = 6
        Me.ed전표종류.ReadOnly = True
        Me.ed전표종류.Text = ""
        '
        'lb입출금
        '
        Me.lb입출금.Location = New System.Drawing.Point(520, 10)
        Me.lb입출금.Name = "lb입출금"
        Me.lb입출금.Size = New System.Drawing.Size(60, 21)
        Me.lb입출금.TabIndex = 7
        Me.lb입출금.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb입출금.Text = "입출금"
        '
        'ed입출금
        '
        Me.ed입출금.Location = New System.Drawing.Point(585, 10)
        Me.ed입출금.Name = "ed입출금"
        Me.ed입출금.Size = New System.Drawing.Size(60, 21)
        Me.ed입출금.TabIndex = 8
        Me.ed입출금.ReadOnly = True
        Me.ed입출금.Text = ""
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(485, 40)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(78, 24)
        Me.btnWrite.TabIndex = 9
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnWrite.Text = "기록(F12)"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(568, 40)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnCancel.Text = "닫기"
        '
        'spread계좌내역
        '
        Me.spread계좌내역.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread계좌내역.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread계좌내역.Name = "spread계좌내역"
        Me.spread계좌내역.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread계좌내역_Sheet1})
        Me.spread계좌내역.TabIndex = 1
        '
        'spread계좌내역_Sheet1
        '
        Me.spread계좌내역_Sheet1.Reset()
        Me.spread계좌내역_Sheet1.ColumnCount = 3
        Me.spread계좌내역_Sheet1.RowCount = 0
        Me.spread계좌내역_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "계좌번호"
        Me.spread계좌내역_Sheet1.Columns.Get(0).Width = 260.0!
        Me.spread계좌내역_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "적요"
        Me.spread계좌내역_Sheet1.Columns.Get(1).Width = 250.0!
        Me.spread계좌내역_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "금액"
        Me.spread계좌내역_Sheet1.Columns.Get(2).Width = 110.0!
        Me.spread계좌내역_Sheet1.SheetName = "Sheet1"
        '
        'BankTransactionForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(660, 330)
        Me.Controls.Add(Me.spread계좌내역)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._BankTransactionForm_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "BankTransactionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2111-은행계좌 거래내역"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계좌내역, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread계좌내역_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
