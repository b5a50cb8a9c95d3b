Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class TransactionResetForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form 디자이너에서 생성한 코드 "
	
	<System.Diagnostics.DebuggerStepThrough()> Public Sub New()
		MyBase.New()
		'이 호출은 Windows Form 디자이너에 필요합니다.
		InitializeComponent()
	End Sub
	
	'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Windows Form 디자이너에 필요함
	Private components As System.ComponentModel.IContainer
	Friend WithEvents spread테이블 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents spread테이블_Sheet1 As FarPoint.Win.Spread.SheetView
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents btn초기화 As System.Windows.Forms.ToolBarButton
	Friend WithEvents btn닫기 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	'노트: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
	'Windows Form 디자이너를 사용하여 수정하십시오.  
	'코드 편집기는 사용하지 마십시오.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TransactionResetForm))
        Me.spread테이블 = New FarPoint.Win.Spread.FpSpread
        Me.spread테이블_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btn초기화 = New System.Windows.Forms.ToolBarButton
        Me.btn닫기 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.spread테이블, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread테이블_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread테이블
        '
        Me.spread테이블.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread테이블.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread테이블.Location = New System.Drawing.Point(0, 28)
        Me.spread테이블.Name = "spread테이블"
        Me.spread테이블.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread테이블_Sheet1})
        Me.spread테이블.Size = New System.Drawing.Size(580, 653)
        Me.spread테이블.TabIndex = 0
        Me.spread테이블.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread테이블_Sheet1
        '
        Me.spread테이블_Sheet1.Reset()
        Me.spread테이블_Sheet1.ColumnCount = 5
        Me.spread테이블_Sheet1.RowCount = 1
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "번호"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "처리여부"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "테이블명"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "검색 조건"
        Me.spread테이블_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "상태"
        Me.spread테이블_Sheet1.Columns.Get(2).Label = "테이블명"
        Me.spread테이블_Sheet1.Columns.Get(2).Width = 140.0!
        Me.spread테이블_Sheet1.Columns.Get(3).Label = "검색 조건"
        Me.spread테이블_Sheet1.Columns.Get(3).Width = 206.0!
        Me.spread테이블_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread테이블_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread테이블_Sheet1.SheetName = "Sheet1"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btn초기화, Me.btn닫기})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(580, 28)
        Me.ToolBar1.TabIndex = 2
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btn초기화
        '
        Me.btn초기화.Tag = "초기화"
        Me.btn초기화.Text = "초기화작업"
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
        'TransactionResetForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(580, 681)
        Me.Controls.Add(Me.spread테이블)
        Me.Controls.Add(Me.ToolBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TransactionResetForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        CType(Me.spread테이블, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread테이블_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
