<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountSelectForm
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
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents spread은행계좌_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread은행계좌 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lb계좌개수 As System.Windows.Forms.Label
    Friend WithEvents lb총은행잔액 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btn닫기 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btn선택 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btn추가 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents mm선택 As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lb총차입금잔액 As System.Windows.Forms.Label
    Friend WithEvents lb총예금잔액 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하여 수정하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AccountSelectForm))
        Me.mm추가 = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.mm선택 = New System.Windows.Forms.MenuItem
        Me.spread은행계좌_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread은행계좌 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb총차입금잔액 = New System.Windows.Forms.Label
        Me.lb총예금잔액 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lb계좌개수 = New System.Windows.Forms.Label
        Me.lb총은행잔액 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btn닫기 = New System.Windows.Forms.ToolBarButton
        Me.btn선택 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btn추가 = New System.Windows.Forms.ToolBarButton
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mm추가
        '
        Me.mm추가.Index = 1
        Me.mm추가.Text = "추가"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 523)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(856, 22)
        Me.StatusBar1.TabIndex = 61
        Me.StatusBar1.Text = "StatusBar1"
        '
        'mm선택
        '
        Me.mm선택.Index = 0
        Me.mm선택.Text = "선택"
        '
        'spread은행계좌_Sheet1
        '
        Me.spread은행계좌_Sheet1.Reset()
        Me.spread은행계좌_Sheet1.ColumnCount = 8
        Me.spread은행계좌_Sheet1.RowCount = 1
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "은행명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "계좌번호"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "계좌명"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "예금주"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "기초잔액"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "현잔액"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "대출한도"
        Me.spread은행계좌_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "ID"
        Me.spread은행계좌_Sheet1.Columns.Get(1).Label = "계좌번호"
        Me.spread은행계좌_Sheet1.Columns.Get(1).Width = 152.0!
        Me.spread은행계좌_Sheet1.Columns.Get(2).Label = "계좌명"
        Me.spread은행계좌_Sheet1.Columns.Get(2).Width = 73.0!
        Me.spread은행계좌_Sheet1.Columns.Get(4).Label = "기초잔액"
        Me.spread은행계좌_Sheet1.Columns.Get(4).Width = 100.0!
        Me.spread은행계좌_Sheet1.Columns.Get(5).Label = "현잔액"
        Me.spread은행계좌_Sheet1.Columns.Get(5).Width = 122.0!
        Me.spread은행계좌_Sheet1.Columns.Get(6).Label = "대출한도"
        Me.spread은행계좌_Sheet1.Columns.Get(6).Width = 136.0!
        Me.spread은행계좌_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread은행계좌_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread은행계좌_Sheet1.SheetName = "Sheet1"
        '
        'spread은행계좌
        '
        Me.spread은행계좌.ContextMenu = Me.ContextMenu1
        Me.spread은행계좌.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread은행계좌.Location = New System.Drawing.Point(0, 60)
        Me.spread은행계좌.Name = "spread은행계좌"
        Me.spread은행계좌.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread은행계좌_Sheet1})
        Me.spread은행계좌.Size = New System.Drawing.Size(856, 463)
        Me.spread은행계좌.TabIndex = 64
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mm선택, Me.mm추가})
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.lb총차입금잔액)
        Me.Panel1.Controls.Add(Me.lb총예금잔액)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lb계좌개수)
        Me.Panel1.Controls.Add(Me.lb총은행잔액)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(856, 32)
        Me.Panel1.TabIndex = 63
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(368, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "총 차입금 잔액:"
        '
        'lb총차입금잔액
        '
        Me.lb총차입금잔액.Location = New System.Drawing.Point(472, 8)
        Me.lb총차입금잔액.Name = "lb총차입금잔액"
        Me.lb총차입금잔액.Size = New System.Drawing.Size(108, 16)
        Me.lb총차입금잔액.TabIndex = 11
        Me.lb총차입금잔액.Text = "12,345,678,901"
        '
        'lb총예금잔액
        '
        Me.lb총예금잔액.Location = New System.Drawing.Point(696, 8)
        Me.lb총예금잔액.Name = "lb총예금잔액"
        Me.lb총예금잔액.Size = New System.Drawing.Size(108, 16)
        Me.lb총예금잔액.TabIndex = 10
        Me.lb총예금잔액.Text = "12,345,678,901"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(592, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "총 예금 잔액:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "계좌 개수:"
        '
        'lb계좌개수
        '
        Me.lb계좌개수.Location = New System.Drawing.Point(80, 8)
        Me.lb계좌개수.Name = "lb계좌개수"
        Me.lb계좌개수.Size = New System.Drawing.Size(56, 16)
        Me.lb계좌개수.TabIndex = 7
        Me.lb계좌개수.Text = "Label11"
        '
        'lb총은행잔액
        '
        Me.lb총은행잔액.Location = New System.Drawing.Point(244, 8)
        Me.lb총은행잔액.Name = "lb총은행잔액"
        Me.lb총은행잔액.Size = New System.Drawing.Size(116, 16)
        Me.lb총은행잔액.TabIndex = 7
        Me.lb총은행잔액.Text = "Label11"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(152, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "총 은행 잔액:"
        '
        'btn닫기
        '
        Me.btn닫기.ImageIndex = 8
        Me.btn닫기.Tag = "닫기"
        Me.btn닫기.Text = "닫기(ESC)"
        '
        'btn선택
        '
        Me.btn선택.ImageIndex = 9
        Me.btn선택.Tag = "선택"
        Me.btn선택.Text = "선택(Ent)"
        '
        'ToolBar1
        '
        Me.ToolBar1.AllowDrop = True
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btn선택, Me.btn추가, Me.btn닫기})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(856, 28)
        Me.ToolBar1.TabIndex = 62
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btn추가
        '
        Me.btn추가.ImageIndex = 5
        Me.btn추가.Tag = "추가"
        Me.btn추가.Text = "추가(F3)"
        '
        'AccountSelectForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(856, 545)
        Me.Controls.Add(Me.spread은행계좌)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AccountSelectForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        CType(Me.spread은행계좌_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread은행계좌, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
