Partial Class frm2201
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
    Friend WithEvents _frm2201_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents lb거래처 As System.Windows.Forms.Label
    Friend WithEvents ed거래처 As System.Windows.Forms.TextBox
    Friend WithEvents lb검색어 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lb자료개수 As System.Windows.Forms.Label
    Friend WithEvents pb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents spread관리대장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread관리대장_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Me.utbm1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2201_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.lb거래처 = New System.Windows.Forms.Label
        Me.ed거래처 = New System.Windows.Forms.TextBox
        Me.lb검색어 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.pb1 = New System.Windows.Forms.ProgressBar
        Me.spread관리대장 = New FarPoint.Win.Spread.FpSpread
        Me.spread관리대장_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread관리대장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread관리대장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1})
        Me.utbm1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        ButtonTool51.SharedProps.Caption = "닫기"
        ButtonTool51.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.utbm1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51})
        '
        '_frm2201_Toolbars_Dock_Area_Top
        '
        Me._frm2201_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2201_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2201_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2201_Toolbars_Dock_Area_Top.Name = "_frm2201_Toolbars_Dock_Area_Top"
        Me._frm2201_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1000, 27)
        Me._frm2201_Toolbars_Dock_Area_Top.ToolbarsManager = Me.utbm1
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.pb1)
        Me.pnl검색조건.Controls.Add(Me.lb자료개수)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.lb검색어)
        Me.pnl검색조건.Controls.Add(Me.ed거래처)
        Me.pnl검색조건.Controls.Add(Me.lb거래처)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1000, 40)
        Me.pnl검색조건.TabIndex = 0
        '
        'lb거래처
        '
        Me.lb거래처.Location = New System.Drawing.Point(10, 10)
        Me.lb거래처.Name = "lb거래처"
        Me.lb거래처.Size = New System.Drawing.Size(50, 21)
        Me.lb거래처.TabIndex = 1
        Me.lb거래처.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb거래처.Text = "거래처"
        '
        'ed거래처
        '
        Me.ed거래처.Location = New System.Drawing.Point(65, 10)
        Me.ed거래처.Name = "ed거래처"
        Me.ed거래처.Size = New System.Drawing.Size(260, 21)
        Me.ed거래처.TabIndex = 2
        Me.ed거래처.ReadOnly = True
        Me.ed거래처.Text = ""
        '
        'lb검색어
        '
        Me.lb검색어.Location = New System.Drawing.Point(340, 10)
        Me.lb검색어.Name = "lb검색어"
        Me.lb검색어.Size = New System.Drawing.Size(50, 21)
        Me.lb검색어.TabIndex = 3
        Me.lb검색어.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb검색어.Text = "검색어"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(395, 10)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(150, 21)
        Me.ed검색어.TabIndex = 4
        Me.ed검색어.Text = ""
        '
        'btn검색
        '
        Me.btn검색.Location = New System.Drawing.Point(555, 9)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 24)
        Me.btn검색.TabIndex = 5
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Text = "검색"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(640, 10)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(80, 21)
        Me.lb자료개수.TabIndex = 6
        Me.lb자료개수.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb자료개수.Text = ""
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(730, 12)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(150, 16)
        Me.pb1.TabIndex = 7
        Me.pb1.Visible = False
        '
        'spread관리대장
        '
        Me.spread관리대장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread관리대장.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread관리대장.Name = "spread관리대장"
        Me.spread관리대장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread관리대장_Sheet1})
        Me.spread관리대장.TabIndex = 1
        '
        'spread관리대장_Sheet1
        '
        Me.spread관리대장_Sheet1.Reset()
        Me.spread관리대장_Sheet1.ColumnCount = 59
        Me.spread관리대장_Sheet1.RowCount = 0
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread관리대장_Sheet1.Columns.Get(0).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(0).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "접수증출력여부"
        Me.spread관리대장_Sheet1.Columns.Get(1).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(1).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "거래명세서출력여부"
        Me.spread관리대장_Sheet1.Columns.Get(2).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(2).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "세금계산서출력여부"
        Me.spread관리대장_Sheet1.Columns.Get(3).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(3).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "출고완료여부"
        Me.spread관리대장_Sheet1.Columns.Get(4).Width = 60.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "환입완료여부"
        Me.spread관리대장_Sheet1.Columns.Get(5).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(5).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "선출고완료여부"
        Me.spread관리대장_Sheet1.Columns.Get(6).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(6).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "처리완료여부"
        Me.spread관리대장_Sheet1.Columns.Get(7).Width = 60.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "처리상태"
        Me.spread관리대장_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "처리방법"
        Me.spread관리대장_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "처리장소"
        Me.spread관리대장_Sheet1.Columns.Get(10).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(10).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "무상AS여부"
        Me.spread관리대장_Sheet1.Columns.Get(11).Width = 50.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "접수번호"
        Me.spread관리대장_Sheet1.Columns.Get(12).Width = 100.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "접수일자"
        Me.spread관리대장_Sheet1.Columns.Get(13).Width = 80.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "접수전표번호"
        Me.spread관리대장_Sheet1.Columns.Get(14).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(14).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "접수전표종류"
        Me.spread관리대장_Sheet1.Columns.Get(15).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(15).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "접수시간"
        Me.spread관리대장_Sheet1.Columns.Get(16).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(16).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "접수담당자"
        Me.spread관리대장_Sheet1.Columns.Get(17).Width = 70.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "접수장소"
        Me.spread관리대장_Sheet1.Columns.Get(18).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(18).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "접수내용"
        Me.spread관리대장_Sheet1.Columns.Get(19).Width = 200.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "방문예정일시"
        Me.spread관리대장_Sheet1.Columns.Get(20).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(20).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "거래처코드"
        Me.spread관리대장_Sheet1.Columns.Get(21).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(21).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "거래처명"
        Me.spread관리대장_Sheet1.Columns.Get(22).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(22).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "전화"
        Me.spread관리대장_Sheet1.Columns.Get(23).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(23).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "긴급전화"
        Me.spread관리대장_Sheet1.Columns.Get(24).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(24).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "이메일"
        Me.spread관리대장_Sheet1.Columns.Get(25).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(25).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 26).Text = "우편번호"
        Me.spread관리대장_Sheet1.Columns.Get(26).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(26).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 27).Text = "주소"
        Me.spread관리대장_Sheet1.Columns.Get(27).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(27).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 28).Text = "처리일시"
        Me.spread관리대장_Sheet1.Columns.Get(28).Width = 130.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 29).Text = "고장원인"
        Me.spread관리대장_Sheet1.Columns.Get(29).Width = 150.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 30).Text = "처리내용"
        Me.spread관리대장_Sheet1.Columns.Get(30).Width = 200.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 31).Text = "처리담당자"
        Me.spread관리대장_Sheet1.Columns.Get(31).Width = 70.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 32).Text = "수리비"
        Me.spread관리대장_Sheet1.Columns.Get(32).Width = 80.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 33).Text = "배송방법"
        Me.spread관리대장_Sheet1.Columns.Get(33).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(33).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 34).Text = "운반비부담"
        Me.spread관리대장_Sheet1.Columns.Get(34).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(34).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 35).Text = "운반비"
        Me.spread관리대장_Sheet1.Columns.Get(35).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(35).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 36).Text = "운송장번호"
        Me.spread관리대장_Sheet1.Columns.Get(36).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(36).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 37).Text = "출고예정일시"
        Me.spread관리대장_Sheet1.Columns.Get(37).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(37).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 38).Text = "출고일자"
        Me.spread관리대장_Sheet1.Columns.Get(38).Width = 80.0!
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 39).Text = "출고시간"
        Me.spread관리대장_Sheet1.Columns.Get(39).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(39).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 40).Text = "출고전표번호"
        Me.spread관리대장_Sheet1.Columns.Get(40).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(40).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 41).Text = "출고전표종류"
        Me.spread관리대장_Sheet1.Columns.Get(41).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(41).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 42).Text = "출고담당자"
        Me.spread관리대장_Sheet1.Columns.Get(42).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(42).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 43).Text = "매출전표번호"
        Me.spread관리대장_Sheet1.Columns.Get(43).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(43).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 44).Text = "매출전표종류"
        Me.spread관리대장_Sheet1.Columns.Get(44).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(44).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 45).Text = "교체전표번호"
        Me.spread관리대장_Sheet1.Columns.Get(45).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(45).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 46).Text = "교체전표종류"
        Me.spread관리대장_Sheet1.Columns.Get(46).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(46).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 47).Text = "선출고일자"
        Me.spread관리대장_Sheet1.Columns.Get(47).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(47).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 48).Text = "선출고전표번호"
        Me.spread관리대장_Sheet1.Columns.Get(48).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(48).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 49).Text = "선출고전표종류"
        Me.spread관리대장_Sheet1.Columns.Get(49).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(49).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 50).Text = "선출고담당자"
        Me.spread관리대장_Sheet1.Columns.Get(50).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(50).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 51).Text = "환입일자"
        Me.spread관리대장_Sheet1.Columns.Get(51).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(51).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 52).Text = "환입전표번호"
        Me.spread관리대장_Sheet1.Columns.Get(52).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(52).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 53).Text = "환입전표종류"
        Me.spread관리대장_Sheet1.Columns.Get(53).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(53).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 54).Text = "환입담당자"
        Me.spread관리대장_Sheet1.Columns.Get(54).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(54).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 55).Text = "비고"
        Me.spread관리대장_Sheet1.Columns.Get(55).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(55).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 56).Text = "폐기여부"
        Me.spread관리대장_Sheet1.Columns.Get(56).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(56).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 57).Text = "폐기일시"
        Me.spread관리대장_Sheet1.Columns.Get(57).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(57).Visible = False
        Me.spread관리대장_Sheet1.ColumnHeader.Cells.Get(0, 58).Text = "폐기자"
        Me.spread관리대장_Sheet1.Columns.Get(58).Width = 0.0!
        Me.spread관리대장_Sheet1.Columns.Get(58).Visible = False
        Me.spread관리대장_Sheet1.SheetName = "Sheet1"
        '
        'frm2201
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1000, 500)
        Me.Controls.Add(Me.spread관리대장)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2201_Toolbars_Dock_Area_Top)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "frm2201"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2201-거래처 A/S 이력"
        CType(Me.utbm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread관리대장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread관리대장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
