<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReceiptConfirmForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents spread발주서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread발주서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btn승인 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim oldCulture As New System.Globalization.CultureInfo("ko-KR", False)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ReceiptConfirmForm))
        Me.spread발주서 = New FarPoint.Win.Spread.FpSpread
        Me.spread발주서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btn승인 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        CType(Me.spread발주서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread발주서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'spread발주서
        '
        Me.spread발주서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread발주서.EditModePermanent = True
        Me.spread발주서.EditModeReplace = True
        Me.spread발주서.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread발주서.Location = New System.Drawing.Point(0, 0)
        Me.spread발주서.Name = "spread발주서"
        Me.spread발주서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread발주서_Sheet1})
        Me.spread발주서.Size = New System.Drawing.Size(1000, 401)
        Me.spread발주서.TabIndex = 0
        Me.spread발주서.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread발주서_Sheet1
        '
        Me.spread발주서_Sheet1.Reset()
        Me.spread발주서_Sheet1.ColumnCount = 13
        Me.spread발주서_Sheet1.RowCount = 1
        Me.spread발주서_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(oldCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread발주서_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread발주서_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread발주서_Sheet1.Cells.Get(0, 2).ParseFormatString = "n"
        Me.spread발주서_Sheet1.Cells.Get(0, 2).Text = "12345678"
        Me.spread발주서_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(oldCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread발주서_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread발주서_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread발주서_Sheet1.Cells.Get(0, 6).ParseFormatString = "n"
        Me.spread발주서_Sheet1.Cells.Get(0, 6).Text = "12,345"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "수령확인"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "발주서번호"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "매입일자"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "매입번호"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "거래처"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품명"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "수량"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단가"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "공급가액"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "세액포함"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "세액"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "합계금액"
        Me.spread발주서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "수량수정여부"
        Me.spread발주서_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.spread발주서_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread발주서_Sheet1.Columns.Get(0).Label = "수령확인"
        Me.spread발주서_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(0).Width = 34.0!
        Me.spread발주서_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread발주서_Sheet1.Columns.Get(1).Label = "발주서번호"
        Me.spread발주서_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(1).Width = 71.0!
        Me.spread발주서_Sheet1.Columns.Get(2).CellType = TextCellType1
        Me.spread발주서_Sheet1.Columns.Get(2).Label = "매입일자"
        Me.spread발주서_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(3).Label = "매입번호"
        Me.spread발주서_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(3).Width = 42.0!
        Me.spread발주서_Sheet1.Columns.Get(4).Label = "거래처"
        Me.spread발주서_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(4).Width = 108.0!
        Me.spread발주서_Sheet1.Columns.Get(5).Label = "품명"
        Me.spread발주서_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(5).Width = 230.0!
        Me.spread발주서_Sheet1.Columns.Get(6).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread발주서_Sheet1.Columns.Get(6).CellType = NumberCellType1
        Me.spread발주서_Sheet1.Columns.Get(6).Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread발주서_Sheet1.Columns.Get(6).ForeColor = System.Drawing.Color.White
        Me.spread발주서_Sheet1.Columns.Get(6).Label = "수량"
        Me.spread발주서_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(6).Width = 55.0!
        Me.spread발주서_Sheet1.Columns.Get(7).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread발주서_Sheet1.Columns.Get(7).Label = "단가"
        Me.spread발주서_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(7).Width = 80.0!
        Me.spread발주서_Sheet1.Columns.Get(8).Label = "공급가액"
        Me.spread발주서_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread발주서_Sheet1.Columns.Get(9).Label = "세액포함"
        Me.spread발주서_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(9).Width = 34.0!
        Me.spread발주서_Sheet1.Columns.Get(10).Label = "세액"
        Me.spread발주서_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(10).Width = 80.0!
        Me.spread발주서_Sheet1.Columns.Get(11).Label = "합계금액"
        Me.spread발주서_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.Columns.Get(11).Width = 80.0!
        Me.spread발주서_Sheet1.Columns.Get(12).Label = "수량수정여부"
        Me.spread발주서_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread발주서_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread발주서_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread발주서_Sheet1.SheetName = "Sheet1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 401)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 44)
        Me.Panel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btn승인)
        Me.Panel2.Controls.Add(Me.btn취소)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(392, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(608, 44)
        Me.Panel2.TabIndex = 0
        '
        'btn승인
        '
        Me.btn승인.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn승인.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn승인.Location = New System.Drawing.Point(12, 8)
        Me.btn승인.Name = "btn승인"
        Me.btn승인.Size = New System.Drawing.Size(280, 26)
        Me.btn승인.TabIndex = 18
        Me.btn승인.Text = "승인"
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn취소.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn취소.Location = New System.Drawing.Point(312, 8)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(280, 26)
        Me.btn취소.TabIndex = 18
        Me.btn취소.Text = "취소"
        '
        'ReceiptConfirmForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1000, 445)
        Me.Controls.Add(Me.spread발주서)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ReceiptConfirmForm"
        Me.Text = SCR_ID
        CType(Me.spread발주서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread발주서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
