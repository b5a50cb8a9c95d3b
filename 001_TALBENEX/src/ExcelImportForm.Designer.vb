Partial Class ExcelImportForm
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

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnl파일 As System.Windows.Forms.Panel
    Friend WithEvents lb설명 As System.Windows.Forms.Label
    Friend WithEvents lb파일 As System.Windows.Forms.Label
    Friend WithEvents ed파일 As System.Windows.Forms.TextBox
    Friend WithEvents btn파일선택 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk기존자료갱신 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl실행 As System.Windows.Forms.Panel
    Friend WithEvents lb결과 As System.Windows.Forms.Label
    Friend WithEvents btn가져오기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn닫기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents spread미리보기 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread미리보기_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.pnl파일 = New System.Windows.Forms.Panel
        Me.lb설명 = New System.Windows.Forms.Label
        Me.lb파일 = New System.Windows.Forms.Label
        Me.ed파일 = New System.Windows.Forms.TextBox
        Me.btn파일선택 = New Infragistics.Win.Misc.UltraButton
        Me.chk기존자료갱신 = New System.Windows.Forms.CheckBox
        Me.pnl실행 = New System.Windows.Forms.Panel
        Me.lb결과 = New System.Windows.Forms.Label
        Me.btn가져오기 = New Infragistics.Win.Misc.UltraButton
        Me.btn닫기 = New Infragistics.Win.Misc.UltraButton
        Me.spread미리보기 = New FarPoint.Win.Spread.FpSpread
        Me.spread미리보기_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.spread미리보기, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread미리보기_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl파일.SuspendLayout()
        Me.pnl실행.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        '
        'pnl파일
        '
        Me.pnl파일.Controls.Add(Me.chk기존자료갱신)
        Me.pnl파일.Controls.Add(Me.btn파일선택)
        Me.pnl파일.Controls.Add(Me.ed파일)
        Me.pnl파일.Controls.Add(Me.lb파일)
        Me.pnl파일.Controls.Add(Me.lb설명)
        Me.pnl파일.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl파일.Name = "pnl파일"
        Me.pnl파일.Size = New System.Drawing.Size(760, 66)
        Me.pnl파일.TabIndex = 0
        '
        'lb설명
        '
        Me.lb설명.Location = New System.Drawing.Point(10, 6)
        Me.lb설명.Name = "lb설명"
        Me.lb설명.Size = New System.Drawing.Size(740, 21)
        Me.lb설명.TabIndex = 1
        Me.lb설명.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb설명.Text = ""
        '
        'lb파일
        '
        Me.lb파일.Location = New System.Drawing.Point(10, 36)
        Me.lb파일.Name = "lb파일"
        Me.lb파일.Size = New System.Drawing.Size(60, 21)
        Me.lb파일.TabIndex = 2
        Me.lb파일.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb파일.Text = "엑셀파일"
        '
        'ed파일
        '
        Me.ed파일.Location = New System.Drawing.Point(75, 36)
        Me.ed파일.Name = "ed파일"
        Me.ed파일.Size = New System.Drawing.Size(380, 21)
        Me.ed파일.TabIndex = 3
        '
        'btn파일선택
        '
        Me.btn파일선택.Location = New System.Drawing.Point(460, 35)
        Me.btn파일선택.Name = "btn파일선택"
        Me.btn파일선택.Size = New System.Drawing.Size(75, 24)
        Me.btn파일선택.TabIndex = 4
        Me.btn파일선택.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn파일선택.Text = "파일선택"
        '
        'chk기존자료갱신
        '
        Me.chk기존자료갱신.Location = New System.Drawing.Point(550, 36)
        Me.chk기존자료갱신.Name = "chk기존자료갱신"
        Me.chk기존자료갱신.Size = New System.Drawing.Size(200, 21)
        Me.chk기존자료갱신.TabIndex = 5
        Me.chk기존자료갱신.Text = "기존자료 갱신하기"
        '
        'pnl실행
        '
        Me.pnl실행.Controls.Add(Me.btn닫기)
        Me.pnl실행.Controls.Add(Me.btn가져오기)
        Me.pnl실행.Controls.Add(Me.lb결과)
        Me.pnl실행.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl실행.Name = "pnl실행"
        Me.pnl실행.Size = New System.Drawing.Size(760, 40)
        Me.pnl실행.TabIndex = 6
        '
        'lb결과
        '
        Me.lb결과.Location = New System.Drawing.Point(10, 10)
        Me.lb결과.Name = "lb결과"
        Me.lb결과.Size = New System.Drawing.Size(400, 21)
        Me.lb결과.TabIndex = 7
        Me.lb결과.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lb결과.Text = ""
        '
        'btn가져오기
        '
        Me.btn가져오기.Location = New System.Drawing.Point(570, 6)
        Me.btn가져오기.Name = "btn가져오기"
        Me.btn가져오기.Size = New System.Drawing.Size(85, 28)
        Me.btn가져오기.TabIndex = 8
        Me.btn가져오기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn가져오기.Text = "가져오기"
        '
        'btn닫기
        '
        Me.btn닫기.Location = New System.Drawing.Point(665, 6)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(85, 28)
        Me.btn닫기.TabIndex = 9
        Me.btn닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn닫기.Text = "닫기"
        '
        'spread미리보기
        '
        Me.spread미리보기.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread미리보기.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread미리보기.Name = "spread미리보기"
        Me.spread미리보기.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread미리보기_Sheet1})
        Me.spread미리보기.TabIndex = 10
        '
        'spread미리보기_Sheet1
        '
        Me.spread미리보기_Sheet1.Reset()
        Me.spread미리보기_Sheet1.ColumnCount = 1
        Me.spread미리보기_Sheet1.RowCount = 0
        Me.spread미리보기_Sheet1.SheetName = "Sheet1"
        '
        'ExcelImportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(760, 480)
        Me.Controls.Add(Me.spread미리보기)
        Me.Controls.Add(Me.pnl실행)
        Me.Controls.Add(Me.pnl파일)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.Name = "ExcelImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "8080-상품정보 엑셀파일 가져오기"
        CType(Me.spread미리보기, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread미리보기_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl파일.ResumeLayout(False)
        Me.pnl실행.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
