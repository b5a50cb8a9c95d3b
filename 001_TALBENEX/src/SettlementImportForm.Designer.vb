Partial Class SettlementImportForm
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chk기존자료갱신 As System.Windows.Forms.CheckBox
    Friend WithEvents btn실행 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents spread아이디 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread아이디_Sheet1 As FarPoint.Win.Spread.SheetView

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chk기존자료갱신 = New System.Windows.Forms.CheckBox
        Me.btn실행 = New Infragistics.Win.Misc.UltraButton
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.spread아이디 = New FarPoint.Win.Spread.FpSpread
        Me.spread아이디_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.spread아이디, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread아이디_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Text = "기간:"
        '
        'dt시작일자
        '
        Me.dt시작일자.Location = New System.Drawing.Point(55, 12)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(110, 21)
        Me.dt시작일자.TabIndex = 1
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(170, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 21)
        Me.Label4.TabIndex = 2
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Text = "~"
        '
        'dt종료일자
        '
        Me.dt종료일자.Location = New System.Drawing.Point(189, 12)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(110, 21)
        Me.dt종료일자.TabIndex = 3
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.spread아이디)
        Me.Panel1.Location = New System.Drawing.Point(10, 42)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(620, 230)
        Me.Panel1.TabIndex = 4
        '
        'chk기존자료갱신
        '
        Me.chk기존자료갱신.Location = New System.Drawing.Point(15, 282)
        Me.chk기존자료갱신.Name = "chk기존자료갱신"
        Me.chk기존자료갱신.Size = New System.Drawing.Size(250, 21)
        Me.chk기존자료갱신.TabIndex = 5
        Me.chk기존자료갱신.Text = "기존자료 갱신하기"
        '
        'btn실행
        '
        Me.btn실행.Location = New System.Drawing.Point(450, 300)
        Me.btn실행.Name = "btn실행"
        Me.btn실행.Size = New System.Drawing.Size(85, 28)
        Me.btn실행.TabIndex = 6
        Me.btn실행.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn실행.Text = "가져오기"
        '
        'btn취소
        '
        Me.btn취소.Location = New System.Drawing.Point(545, 300)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(85, 28)
        Me.btn취소.TabIndex = 7
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn취소.Text = "취소"
        '
        'spread아이디
        '
        Me.spread아이디.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread아이디.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread아이디.Name = "spread아이디"
        Me.spread아이디.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread아이디_Sheet1})
        Me.spread아이디.TabIndex = 8
        '
        'spread아이디_Sheet1
        '
        Me.spread아이디_Sheet1.Reset()
        Me.spread아이디_Sheet1.ColumnCount = 8
        Me.spread아이디_Sheet1.RowCount = 0
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용여부"
        Me.spread아이디_Sheet1.Columns.Get(0).Width = 60.0!
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "자료종류"
        Me.spread아이디_Sheet1.Columns.Get(1).Width = 110.0!
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "아이디"
        Me.spread아이디_Sheet1.Columns.Get(2).Width = 100.0!
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "암호"
        Me.spread아이디_Sheet1.Columns.Get(3).Width = 80.0!
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "자료URL"
        Me.spread아이디_Sheet1.Columns.Get(4).Width = 220.0!
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "홈페이지URL"
        Me.spread아이디_Sheet1.Columns.Get(5).Width = 150.0!
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "ID"
        Me.spread아이디_Sheet1.Columns.Get(6).Width = 40.0!
        Me.spread아이디_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수정여부"
        Me.spread아이디_Sheet1.Columns.Get(7).Width = 40.0!
        Me.spread아이디_Sheet1.SheetName = "Sheet1"
        '
        'SettlementImportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(640, 340)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.btn실행)
        Me.Controls.Add(Me.chk기존자료갱신)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dt종료일자)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dt시작일자)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.KeyPreview = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettlementImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "2714-selvitia 정산자료 가져오기"
        CType(Me.spread아이디, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread아이디_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
