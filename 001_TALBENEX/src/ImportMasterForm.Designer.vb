<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportMasterForm
    Inherits System.Windows.Forms.Form

    'Form이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents spread테이블_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread테이블 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents btn닫기 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btn가져오기 As System.Windows.Forms.ToolBarButton
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    '참고: 다음 프로시저는 Windows 폼 디자이너에 필요합니다.
    '수정하려면 Windows 폼 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CheckBoxCellType6 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ImportMasterForm))
        Dim CheckBoxCellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Me.spread테이블_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread테이블 = New FarPoint.Win.Spread.FpSpread
        Me.btn닫기 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btn가져오기 = New System.Windows.Forms.ToolBarButton
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        CType(Me.spread테이블_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread테이블, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread테이블_Sheet1
        '
        Me.spread테이블_Sheet1.Reset()
        Me.spread테이블_Sheet1.ColumnCount = 4
        Me.spread테이블_Sheet1.RowCount = 9
        Me.spread테이블_Sheet1.Cells.Get(0, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(0, 1).Text = "상품마스터"
        Me.spread테이블_Sheet1.Cells.Get(0, 3).Formula = "FALSE"
        Me.spread테이블_Sheet1.Cells.Get(0, 3).Text = "False"
        Me.spread테이블_Sheet1.Cells.Get(1, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(1, 1).Text = "상품 현재고"
        Me.spread테이블_Sheet1.Cells.Get(1, 3).Formula = "TRUE"
        Me.spread테이블_Sheet1.Cells.Get(1, 3).Text = "True"
        Me.spread테이블_Sheet1.Cells.Get(2, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(2, 1).Text = "거래처마스터"
        Me.spread테이블_Sheet1.Cells.Get(3, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(3, 1).Text = "거래처 외상잔액"
        Me.spread테이블_Sheet1.Cells.Get(3, 3).Formula = "TRUE"
        Me.spread테이블_Sheet1.Cells.Get(3, 3).Text = "True"
        Me.spread테이블_Sheet1.Cells.Get(4, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(4, 1).Text = "직원마스터"
        Me.spread테이블_Sheet1.Cells.Get(4, 3).Formula = "TRUE"
        Me.spread테이블_Sheet1.Cells.Get(4, 3).Text = "True"
        Me.spread테이블_Sheet1.Cells.Get(5, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(5, 1).Text = "은행계좌, 계좌내역"
        Me.spread테이블_Sheet1.Cells.Get(5, 3).Formula = "TRUE"
        Me.spread테이블_Sheet1.Cells.Get(5, 3).Text = "True"
        Me.spread테이블_Sheet1.Cells.Get(6, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(6, 1).Text = "신용카드, 카드내역"
        Me.spread테이블_Sheet1.Cells.Get(6, 3).Formula = "TRUE"
        Me.spread테이블_Sheet1.Cells.Get(6, 3).Text = "True"
        Me.spread테이블_Sheet1.Cells.Get(7, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(7, 1).Text = "어음대장"
        Me.spread테이블_Sheet1.Cells.Get(8, 1).ParseFormatString = "G"
        Me.spread테이블_Sheet1.Cells.Get(8, 1).Text = "계정과목 잔액"
        Me.spread테이블_Sheet1.Cells.Get(8, 3).Formula = "TRUE"
        Me.spread테이블_Sheet1.Cells.Get(8, 3).Text = "True"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "상태"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "항목"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "처리 결과"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "처리여부"
        Me.spread테이블_Sheet1.ColumnHeader.Rows.Get(0).Height = 40.0!
        Me.spread테이블_Sheet1.Columns.Get(0).CellType = CheckBoxCellType6
        Me.spread테이블_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread테이블_Sheet1.Columns.Get(0).Label = "상태"
        Me.spread테이블_Sheet1.Columns.Get(1).Label = "항목"
        Me.spread테이블_Sheet1.Columns.Get(1).Width = 144.0!
        Me.spread테이블_Sheet1.Columns.Get(2).Label = "처리 결과"
        Me.spread테이블_Sheet1.Columns.Get(2).Width = 145.0!
        Me.spread테이블_Sheet1.Columns.Get(3).CellType = CheckBoxCellType7
        Me.spread테이블_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread테이블_Sheet1.Columns.Get(3).Label = "처리여부"
        Me.spread테이블_Sheet1.Columns.Get(3).Width = 76.0!
        Me.spread테이블_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        CType(Me.spread테이블_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.spread테이블_Sheet1.SheetName = "Sheet1"
        '
        'spread테이블
        '
        Me.spread테이블.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread테이블.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread테이블.Location = New System.Drawing.Point(0, 28)
        Me.spread테이블.Name = "spread테이블"
        Me.spread테이블.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread테이블_Sheet1})
        Me.spread테이블.Size = New System.Drawing.Size(492, 285)
        Me.spread테이블.TabIndex = 3
        Me.spread테이블.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'btn닫기
        '
        Me.btn닫기.Tag = "닫기"
        Me.btn닫기.Text = "닫기"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btn가져오기, Me.btn닫기})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(492, 28)
        Me.ToolBar1.TabIndex = 4
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btn가져오기
        '
        Me.btn가져오기.Tag = "가져오기"
        Me.btn가져오기.Text = "가져오기"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 291)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(492, 22)
        Me.StatusBar1.TabIndex = 5
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 476
        '
        'ImportMasterForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(492, 313)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.spread테이블)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm8003"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        CType(Me.spread테이블_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread테이블, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
