Partial Class DialogForm2101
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
    Friend WithEvents spread전표속성 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread전표속성_Sheet1 As FarPoint.Win.Spread.SheetView

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Me.spread전표속성 = New FarPoint.Win.Spread.FpSpread
        Me.spread전표속성_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.spread전표속성, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표속성_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread전표속성
        '
        Me.spread전표속성.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread전표속성.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread전표속성.Location = New System.Drawing.Point(0, 0)
        Me.spread전표속성.Name = "spread전표속성"
        Me.spread전표속성.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread전표속성_Sheet1})
        Me.spread전표속성.Size = New System.Drawing.Size(276, 448)
        Me.spread전표속성.TabIndex = 0
        Me.spread전표속성.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread전표속성_Sheet1
        '
        Me.spread전표속성_Sheet1.Reset()
        Me.spread전표속성_Sheet1.ColumnCount = 2
        Me.spread전표속성_Sheet1.RowCount = 20
        Me.spread전표속성_Sheet1.RowHeader.ColumnCount = 0
        Me.spread전표속성_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(0, 0).Text = "거래일자"
        Me.spread전표속성_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(1, 0).Text = "전표번호"
        Me.spread전표속성_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(2, 0).Text = "전표종류"
        Me.spread전표속성_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(3, 0).Text = "거래처명"
        Me.spread전표속성_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(4, 0).Text = "거래처코드"
        Me.spread전표속성_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(5, 0).Text = "등록일자"
        Me.spread전표속성_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(6, 0).Text = "등록자"
        Me.spread전표속성_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(7, 0).Text = "수정일자"
        Me.spread전표속성_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(8, 0).Text = "수정자"
        Me.spread전표속성_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(9, 0).Border = ComplexBorder1
        Me.spread전표속성_Sheet1.Cells.Get(9, 0).Text = "이전거래일자"
        Me.spread전표속성_Sheet1.Cells.Get(9, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(9, 1).Border = ComplexBorder2
        Me.spread전표속성_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(10, 0).Text = "이전전표번호"
        Me.spread전표속성_Sheet1.Cells.Get(10, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(11, 0).Text = "이전전표종류"
        Me.spread전표속성_Sheet1.Cells.Get(11, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(12, 0).Text = "관련일자"
        Me.spread전표속성_Sheet1.Cells.Get(12, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(13, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(13, 0).Text = "관련전표번호"
        Me.spread전표속성_Sheet1.Cells.Get(13, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(14, 0).Text = "관련전표종류"
        Me.spread전표속성_Sheet1.Cells.Get(14, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(15, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(15, 0).Text = "폐기여부"
        Me.spread전표속성_Sheet1.Cells.Get(16, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(16, 0).Text = "폐기일자"
        Me.spread전표속성_Sheet1.Cells.Get(17, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(17, 0).Text = "폐기자"
        Me.spread전표속성_Sheet1.Cells.Get(18, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(18, 0).Border = ComplexBorder3
        Me.spread전표속성_Sheet1.Cells.Get(18, 0).Text = "비고"
        Me.spread전표속성_Sheet1.Cells.Get(18, 1).Border = ComplexBorder4
        Me.spread전표속성_Sheet1.Cells.Get(19, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread전표속성_Sheet1.Cells.Get(19, 0).Border = ComplexBorder5
        Me.spread전표속성_Sheet1.Cells.Get(19, 0).Text = "적요"
        Me.spread전표속성_Sheet1.Cells.Get(19, 1).Border = ComplexBorder6
        Me.spread전표속성_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "항목"
        Me.spread전표속성_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "값"
        Me.spread전표속성_Sheet1.Columns.Get(0).Label = "항목"
        Me.spread전표속성_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread전표속성_Sheet1.Columns.Get(0).Width = 84.0!
        Me.spread전표속성_Sheet1.Columns.Get(1).Label = "값"
        Me.spread전표속성_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread전표속성_Sheet1.Columns.Get(1).Width = 185.0!
        Me.spread전표속성_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread전표속성_Sheet1.Rows.Get(19).Height = 38.0!
        Me.spread전표속성_Sheet1.SheetName = "Sheet1"
        '
        'DialogForm2101
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(276, 448)
        Me.Controls.Add(Me.spread전표속성)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "DialogForm2101"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "2101-전표 속성"
        CType(Me.spread전표속성, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표속성_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
