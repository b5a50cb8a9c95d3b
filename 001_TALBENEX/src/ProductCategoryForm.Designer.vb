Partial Class ProductCategoryForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents spread상품분류_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread상품분류 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents pm삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm새로고치기 As System.Windows.Forms.MenuItem

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductCategoryForm))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.spread상품분류_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pm새로고치기 = New System.Windows.Forms.MenuItem
        Me.pm삭제 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.spread상품분류 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        CType(Me.spread상품분류_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품분류, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 471)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(768, 22)
        Me.StatusBar1.TabIndex = 14
        Me.StatusBar1.Text = "StatusBar1"
        '
        'spread상품분류_Sheet1
        '
        Me.spread상품분류_Sheet1.Reset()
        Me.spread상품분류_Sheet1.ColumnCount = 6
        Me.spread상품분류_Sheet1.RowCount = 1
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류"
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "단계"
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "상위분류"
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "폐기"
        Me.spread상품분류_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "SEQ"
        Me.spread상품분류_Sheet1.Columns.Get(0).Label = "분류"
        Me.spread상품분류_Sheet1.Columns.Get(0).Width = 156.0!
        Me.spread상품분류_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread상품분류_Sheet1.Columns.Get(1).Width = 233.0!
        Me.spread상품분류_Sheet1.Columns.Get(2).Label = "단계"
        Me.spread상품분류_Sheet1.Columns.Get(2).Width = 48.0!
        Me.spread상품분류_Sheet1.Columns.Get(3).Label = "상위분류"
        Me.spread상품분류_Sheet1.Columns.Get(3).Width = 155.0!
        Me.spread상품분류_Sheet1.Columns.Get(4).Label = "폐기"
        Me.spread상품분류_Sheet1.Columns.Get(4).Width = 54.0!
        Me.spread상품분류_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품분류_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품분류_Sheet1.SheetName = "Sheet1"
        '
        'pm새로고치기
        '
        Me.pm새로고치기.Index = 4
        Me.pm새로고치기.Text = "새로고치기"
        '
        'pm삭제
        '
        Me.pm삭제.Index = 2
        Me.pm삭제.Text = "폐기"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.Text = "-"
        '
        'spread상품분류
        '
        Me.spread상품분류.ContextMenu = Me.ContextMenu1
        Me.spread상품분류.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품분류.EditModeReplace = True
        Me.spread상품분류.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품분류.Location = New System.Drawing.Point(0, 0)
        Me.spread상품분류.Name = "spread상품분류"
        Me.spread상품분류.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품분류_Sheet1})
        Me.spread상품분류.Size = New System.Drawing.Size(768, 471)
        Me.spread상품분류.TabIndex = 2
        Me.spread상품분류.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.MenuItem5, Me.pm삭제, Me.MenuItem6, Me.pm새로고치기})
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "추가"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'ProductCategoryForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(768, 493)
        Me.Controls.Add(Me.spread상품분류)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ProductCategoryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6125-상품분류코드 선택"
        CType(Me.spread상품분류_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품분류, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
