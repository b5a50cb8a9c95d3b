<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PastDataDeleteForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents spread테이블 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread테이블_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents dt기준일자 As System.Windows.Forms.DateTimePicker
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PastDataDeleteForm))
        Me.spread테이블 = New FarPoint.Win.Spread.FpSpread
        Me.spread테이블_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton
        Me.dt기준일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn닫기 = New Infragistics.Win.Misc.UltraButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.spread테이블, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread테이블_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.SuspendLayout()
        '
        'spread테이블
        '
        Me.spread테이블.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread테이블.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread테이블.Location = New System.Drawing.Point(0, 84)
        Me.spread테이블.Name = "spread테이블"
        Me.spread테이블.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread테이블_Sheet1})
        Me.spread테이블.Size = New System.Drawing.Size(580, 597)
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
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl검색조건.Controls.Add(Me.btn삭제)
        Me.pnl검색조건.Controls.Add(Me.dt기준일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.btn닫기)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 0)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(580, 84)
        Me.pnl검색조건.TabIndex = 3
        '
        'btn삭제
        '
        Me.btn삭제.BackColor = System.Drawing.Color.Transparent
        Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn삭제.Location = New System.Drawing.Point(220, 8)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.Size = New System.Drawing.Size(88, 24)
        Me.btn삭제.TabIndex = 2
        Me.btn삭제.Text = "삭제"
        Me.ToolTip1.SetToolTip(Me.btn삭제, "전표(거래내역)를 삭제합니다.")
        '
        'dt기준일자
        '
        Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt기준일자.Location = New System.Drawing.Point(112, 8)
        Me.dt기준일자.Name = "dt기준일자"
        Me.dt기준일자.Size = New System.Drawing.Size(92, 21)
        Me.dt기준일자.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dt기준일자, "삭제할 거래내역의 기준일자입니다.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "삭제 기준일자:"
        '
        'btn닫기
        '
        Me.btn닫기.BackColor = System.Drawing.Color.Transparent
        Me.btn닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPButton
        Me.btn닫기.Location = New System.Drawing.Point(324, 8)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(88, 24)
        Me.btn닫기.TabIndex = 3
        Me.btn닫기.Text = "닫기"
        Me.ToolTip1.SetToolTip(Me.btn닫기, "이 창을 닫습니다.")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(488, 36)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "기준일자 이전에 입력된 모든 전표(거래내역)를 삭제합니다. 카드매출 전표 중 미입금(미정산) 내역이 삭제되지 않도록 기준일자 지정에 주의하십시오."
        '
        'PastDataDeleteForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(580, 681)
        Me.Controls.Add(Me.spread테이블)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PastDataDeleteForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        CType(Me.spread테이블, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread테이블_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
