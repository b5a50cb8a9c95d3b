Partial Class DialogForm2010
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
    Friend WithEvents _DialogForm2010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb거래일자 As System.Windows.Forms.Label
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk검색일자고정 As System.Windows.Forms.CheckBox
    Friend WithEvents lb검색어 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents chk승인 As System.Windows.Forms.CheckBox
    Friend WithEvents chk취소 As System.Windows.Forms.CheckBox
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents lb매입금액 As System.Windows.Forms.Label
    Friend WithEvents spread매입전표리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread매입전표리스트_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread상품리스트 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread상품리스트_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄처리")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄처리")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._DialogForm2010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb거래일자 = New System.Windows.Forms.Label
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.chk검색일자고정 = New System.Windows.Forms.CheckBox
        Me.lb검색어 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk전체 = New System.Windows.Forms.CheckBox
        Me.chk승인 = New System.Windows.Forms.CheckBox
        Me.chk취소 = New System.Windows.Forms.CheckBox
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.lb매입금액 = New System.Windows.Forms.Label
        Me.spread매입전표리스트 = New FarPoint.Win.Spread.FpSpread
        Me.spread매입전표리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread상품리스트 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입전표리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "일괄처리"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool52.SharedProps.Caption = "닫기"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool52})
        '
        '_DialogForm2010_Toolbars_Dock_Area_Top
        '
        Me._DialogForm2010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._DialogForm2010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._DialogForm2010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._DialogForm2010_Toolbars_Dock_Area_Top.Name = "_DialogForm2010_Toolbars_Dock_Area_Top"
        Me._DialogForm2010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1100, 27)
        Me._DialogForm2010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.lb매입금액)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.chk취소)
        Me.pnl검색조건.Controls.Add(Me.chk승인)
        Me.pnl검색조건.Controls.Add(Me.chk전체)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.lb검색어)
        Me.pnl검색조건.Controls.Add(Me.chk검색일자고정)
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.lb거래일자)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1100, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb거래일자
        '
        Me.lb거래일자.Location = New System.Drawing.Point(10, 10)
        Me.lb거래일자.Name = "lb거래일자"
        Me.lb거래일자.Size = New System.Drawing.Size(60, 21)
        Me.lb거래일자.TabIndex = 1
        Me.lb거래일자.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb거래일자.Text = "매입일자"
        '
        'dt거래일자
        '
        Me.dt거래일자.Location = New System.Drawing.Point(75, 10)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(110, 21)
        Me.dt거래일자.TabIndex = 2
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'chk검색일자고정
        '
        Me.chk검색일자고정.Location = New System.Drawing.Point(195, 10)
        Me.chk검색일자고정.Name = "chk검색일자고정"
        Me.chk검색일자고정.Size = New System.Drawing.Size(100, 21)
        Me.chk검색일자고정.TabIndex = 3
        Me.chk검색일자고정.Text = "일자고정"
        '
        'lb검색어
        '
        Me.lb검색어.Location = New System.Drawing.Point(300, 10)
        Me.lb검색어.Name = "lb검색어"
        Me.lb검색어.Size = New System.Drawing.Size(50, 21)
        Me.lb검색어.TabIndex = 4
        Me.lb검색어.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb검색어.Text = "검색어"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(355, 10)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(150, 21)
        Me.ed검색어.TabIndex = 5
        Me.ed검색어.Text = ""
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(515, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 6
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'chk전체
        '
        Me.chk전체.Location = New System.Drawing.Point(600, 10)
        Me.chk전체.Name = "chk전체"
        Me.chk전체.Size = New System.Drawing.Size(60, 21)
        Me.chk전체.TabIndex = 7
        Me.chk전체.Text = "전체"
        '
        'chk승인
        '
        Me.chk승인.Location = New System.Drawing.Point(665, 10)
        Me.chk승인.Name = "chk승인"
        Me.chk승인.Size = New System.Drawing.Size(60, 21)
        Me.chk승인.TabIndex = 8
        Me.chk승인.Text = "승인"
        '
        'chk취소
        '
        Me.chk취소.Location = New System.Drawing.Point(730, 10)
        Me.chk취소.Name = "chk취소"
        Me.chk취소.Size = New System.Drawing.Size(60, 21)
        Me.chk취소.TabIndex = 9
        Me.chk취소.Text = "취소"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(800, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(80, 21)
        Me.lb자료개수.TabIndex = 10
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'lb매입금액
        '
        Me.lb매입금액.Location = New System.Drawing.Point(885, 10)
        Me.lb매입금액.Name = "lb매입금액"
        Me.lb매입금액.Size = New System.Drawing.Size(110, 21)
        Me.lb매입금액.TabIndex = 11
        Me.lb매입금액.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb매입금액.Text = ""
        '
        'spread매입전표리스트
        '
        Me.spread매입전표리스트.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매입전표리스트.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread매입전표리스트.Name = "spread매입전표리스트"
        Me.spread매입전표리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매입전표리스트_Sheet1})
        Me.spread매입전표리스트.TabIndex = 1
        '
        'spread매입전표리스트_Sheet1
        '
        Me.spread매입전표리스트_Sheet1.Reset()
        Me.spread매입전표리스트_Sheet1.ColumnCount = 23
        Me.spread매입전표리스트_Sheet1.RowCount = 0
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "승인"
        Me.spread매입전표리스트_Sheet1.Columns.Get(0).Width = 40.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "취소"
        Me.spread매입전표리스트_Sheet1.Columns.Get(1).Width = 40.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "매입일자"
        Me.spread매입전표리스트_Sheet1.Columns.Get(2).Width = 70.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "매입번호"
        Me.spread매입전표리스트_Sheet1.Columns.Get(3).Width = 60.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래처"
        Me.spread매입전표리스트_Sheet1.Columns.Get(4).Width = 160.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "거래처코드"
        Me.spread매입전표리스트_Sheet1.Columns.Get(5).Width = 80.0!
        Me.spread매입전표리스트_Sheet1.Columns.Get(5).Visible = False
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "품명"
        Me.spread매입전표리스트_Sheet1.Columns.Get(6).Width = 150.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수량"
        Me.spread매입전표리스트_Sheet1.Columns.Get(7).Width = 60.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "단가"
        Me.spread매입전표리스트_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "외상"
        Me.spread매입전표리스트_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "현금"
        Me.spread매입전표리스트_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "계좌"
        Me.spread매입전표리스트_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "카드"
        Me.spread매입전표리스트_Sheet1.Columns.Get(12).Width = 90.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "합계금액"
        Me.spread매입전표리스트_Sheet1.Columns.Get(13).Width = 100.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "부가세"
        Me.spread매입전표리스트_Sheet1.Columns.Get(14).Width = 80.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "문서타입"
        Me.spread매입전표리스트_Sheet1.Columns.Get(15).Width = 40.0!
        Me.spread매입전표리스트_Sheet1.Columns.Get(15).Visible = False
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "계좌번호"
        Me.spread매입전표리스트_Sheet1.Columns.Get(16).Width = 150.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "카드번호"
        Me.spread매입전표리스트_Sheet1.Columns.Get(17).Width = 150.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "경리일자"
        Me.spread매입전표리스트_Sheet1.Columns.Get(18).Width = 70.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "전표번호"
        Me.spread매입전표리스트_Sheet1.Columns.Get(19).Width = 60.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "비고"
        Me.spread매입전표리스트_Sheet1.Columns.Get(20).Width = 150.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "참조번호"
        Me.spread매입전표리스트_Sheet1.Columns.Get(21).Width = 100.0!
        Me.spread매입전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "수정여부"
        Me.spread매입전표리스트_Sheet1.Columns.Get(22).Width = 0.0!
        Me.spread매입전표리스트_Sheet1.Columns.Get(22).Visible = False
        Me.spread매입전표리스트_Sheet1.SheetName = "Sheet1"
        '
        'spread상품리스트
        '
        Me.spread상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread상품리스트.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread상품리스트.Name = "spread상품리스트"
        Me.spread상품리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품리스트_Sheet1})
        Me.spread상품리스트.Size = New System.Drawing.Size(1100, 180)
        Me.spread상품리스트.TabIndex = 1
        '
        'spread상품리스트_Sheet1
        '
        Me.spread상품리스트_Sheet1.Reset()
        Me.spread상품리스트_Sheet1.ColumnCount = 15
        Me.spread상품리스트_Sheet1.RowCount = 0
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "매입번호"
        Me.spread상품리스트_Sheet1.Columns.Get(0).Width = 0.0!
        Me.spread상품리스트_Sheet1.Columns.Get(0).Visible = False
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "일련번호"
        Me.spread상품리스트_Sheet1.Columns.Get(1).Width = 40.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "분류명"
        Me.spread상품리스트_Sheet1.Columns.Get(2).Width = 100.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "제조사"
        Me.spread상품리스트_Sheet1.Columns.Get(3).Width = 90.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "모델명"
        Me.spread상품리스트_Sheet1.Columns.Get(4).Width = 90.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품명"
        Me.spread상품리스트_Sheet1.Columns.Get(5).Width = 200.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread상품리스트_Sheet1.Columns.Get(6).Width = 90.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread상품리스트_Sheet1.Columns.Get(7).Width = 50.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수량"
        Me.spread상품리스트_Sheet1.Columns.Get(8).Width = 60.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "단가"
        Me.spread상품리스트_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "공급가"
        Me.spread상품리스트_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "부가세"
        Me.spread상품리스트_Sheet1.Columns.Get(11).Width = 80.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "합계금액"
        Me.spread상품리스트_Sheet1.Columns.Get(12).Width = 100.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "비고"
        Me.spread상품리스트_Sheet1.Columns.Get(13).Width = 150.0!
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "품번"
        Me.spread상품리스트_Sheet1.Columns.Get(14).Width = 100.0!
        Me.spread상품리스트_Sheet1.SheetName = "Sheet1"
        '
        'DialogForm2010
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1100, 650)
        Me.Controls.Add(Me.spread매입전표리스트)
        Me.Controls.Add(Me.spread상품리스트)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._DialogForm2010_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "DialogForm2010"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2010-매입거래 일괄처리"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입전표리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
