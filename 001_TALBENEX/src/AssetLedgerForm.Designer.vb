<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AssetLedgerForm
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
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlInput As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents _frm3110_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3110_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3110_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3110_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents cb처리종류 As System.Windows.Forms.ComboBox
    Friend WithEvents dt구입일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents cb계정분류 As System.Windows.Forms.ComboBox
    Friend WithEvents cb계정과목 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents btn추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk처분여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed명칭 As System.Windows.Forms.TextBox
    Friend WithEvents ed수량 As System.Windows.Forms.TextBox
    Friend WithEvents ed구입원가 As System.Windows.Forms.TextBox
    Friend WithEvents ed처분금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed잔존가액 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed관리번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed내용연한 As System.Windows.Forms.TextBox
    Friend WithEvents ed감가상각률 As System.Windows.Forms.TextBox
    Friend WithEvents ed처분일자 As System.Windows.Forms.TextBox
    Friend WithEvents ed처분전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents btn기록 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed합계잔존가 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents scb계정분류 As System.Windows.Forms.ComboBox
    Friend WithEvents scb계정과목 As System.Windows.Forms.ComboBox
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents spread비유동자산 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread비유동자산_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다. 
    '수정하려면 Windows Form 디자이너를 사용하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AssetLedgerForm))
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim tb1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("tb1")
        Dim 구입1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("구입")
        Dim 처분1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("처분")
        Dim 수정1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim 폐기1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim 전표조회1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim 엑셀파일로저장1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim 인쇄1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim 닫기1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim 구입2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("구입")
        Dim 수정2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim 폐기2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim 엑셀파일로저장2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim 인쇄2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim 닫기2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim 처분2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("처분")
        Dim 전표조회2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.btn추가 = New Infragistics.Win.Misc.UltraButton
        Me.chk처분여부 = New System.Windows.Forms.CheckBox
        Me.cb처리종류 = New System.Windows.Forms.ComboBox
        Me.dt구입일자 = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed명칭 = New System.Windows.Forms.TextBox
        Me.ed수량 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed구입원가 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed처분금액 = New System.Windows.Forms.TextBox
        Me.ed잔존가액 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cb계정분류 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cb계정과목 = New System.Windows.Forms.ComboBox
        Me.ed관리번호 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed내용연한 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed감가상각률 = New System.Windows.Forms.TextBox
        Me.ed처분일자 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed처분전표번호 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.btn기록 = New Infragistics.Win.Misc.UltraButton
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.spread비유동자산 = New FarPoint.Win.Spread.FpSpread
        Me.spread비유동자산_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3110_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3110_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3110_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3110_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.scb계정분류 = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.scb계정과목 = New System.Windows.Forms.ComboBox
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed합계잔존가 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.pnlInput.SuspendLayout()
        CType(Me.spread비유동자산, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread비유동자산_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 10
        Me.MenuItem10.Text = "&A-수탁입고전표"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 9
        Me.MenuItem9.Text = "&8-데모출고전표"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 8
        Me.MenuItem8.Text = "&7-데모입고전표"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 11
        Me.MenuItem11.Text = "&B-수탁반출전표"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 13
        Me.MenuItem13.Text = "&D-위탁반입전표"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 12
        Me.MenuItem12.Text = "&C-위탁출고전표"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "&3-매입전표"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "&2-출금전표"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "&4-매출전표"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 7
        Me.MenuItem7.Text = "&6-AS출고전표"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "&5-AS입고전표"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 5
        Me.MenuItem14.Text = "-"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "&1-입금전표"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 551)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(936, 22)
        Me.StatusBar1.TabIndex = 12
        Me.StatusBar1.Text = "StatusBar1"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem3, Me.MenuItem1, Me.MenuItem4, Me.MenuItem5, Me.MenuItem14, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem10, Me.MenuItem11, Me.MenuItem12, Me.MenuItem13})
        '
        'pnlInput
        '
        Me.pnlInput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInput.Controls.Add(Me.btn추가)
        Me.pnlInput.Controls.Add(Me.chk처분여부)
        Me.pnlInput.Controls.Add(Me.cb처리종류)
        Me.pnlInput.Controls.Add(Me.dt구입일자)
        Me.pnlInput.Controls.Add(Me.Label1)
        Me.pnlInput.Controls.Add(Me.Label2)
        Me.pnlInput.Controls.Add(Me.Label3)
        Me.pnlInput.Controls.Add(Me.ed명칭)
        Me.pnlInput.Controls.Add(Me.ed수량)
        Me.pnlInput.Controls.Add(Me.Label4)
        Me.pnlInput.Controls.Add(Me.ed구입원가)
        Me.pnlInput.Controls.Add(Me.Label5)
        Me.pnlInput.Controls.Add(Me.ed처분금액)
        Me.pnlInput.Controls.Add(Me.ed잔존가액)
        Me.pnlInput.Controls.Add(Me.Label6)
        Me.pnlInput.Controls.Add(Me.Label7)
        Me.pnlInput.Controls.Add(Me.ed비고)
        Me.pnlInput.Controls.Add(Me.ed전표번호)
        Me.pnlInput.Controls.Add(Me.Label8)
        Me.pnlInput.Controls.Add(Me.Label9)
        Me.pnlInput.Controls.Add(Me.Label10)
        Me.pnlInput.Controls.Add(Me.cb계정분류)
        Me.pnlInput.Controls.Add(Me.Label11)
        Me.pnlInput.Controls.Add(Me.cb계정과목)
        Me.pnlInput.Controls.Add(Me.ed관리번호)
        Me.pnlInput.Controls.Add(Me.Label12)
        Me.pnlInput.Controls.Add(Me.Label13)
        Me.pnlInput.Controls.Add(Me.ed내용연한)
        Me.pnlInput.Controls.Add(Me.Label14)
        Me.pnlInput.Controls.Add(Me.ed감가상각률)
        Me.pnlInput.Controls.Add(Me.ed처분일자)
        Me.pnlInput.Controls.Add(Me.Label15)
        Me.pnlInput.Controls.Add(Me.ed처분전표번호)
        Me.pnlInput.Controls.Add(Me.Label16)
        Me.pnlInput.Controls.Add(Me.btn기록)
        Me.pnlInput.Controls.Add(Me.chk폐기여부)
        Me.pnlInput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInput.Location = New System.Drawing.Point(0, 415)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(936, 136)
        Me.pnlInput.TabIndex = 16
        '
        'btn추가
        '
        Me.btn추가.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn추가.Location = New System.Drawing.Point(668, 100)
        Me.btn추가.Name = "btn추가"
        Me.btn추가.Size = New System.Drawing.Size(72, 26)
        Me.btn추가.TabIndex = 19
        Me.btn추가.Text = "추가(F12)"
        '
        'chk처분여부
        '
        Me.chk처분여부.Location = New System.Drawing.Point(424, 80)
        Me.chk처분여부.Name = "chk처분여부"
        Me.chk처분여부.Size = New System.Drawing.Size(76, 24)
        Me.chk처분여부.TabIndex = 14
        Me.chk처분여부.Text = "처분여부"
        '
        'cb처리종류
        '
        Me.cb처리종류.Items.AddRange(New Object() {"구입", "처분"})
        Me.cb처리종류.Location = New System.Drawing.Point(72, 56)
        Me.cb처리종류.Name = "cb처리종류"
        Me.cb처리종류.Size = New System.Drawing.Size(100, 20)
        Me.cb처리종류.TabIndex = 3
        Me.cb처리종류.Text = "구입"
        '
        'dt구입일자
        '
        Me.dt구입일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt구입일자.Location = New System.Drawing.Point(72, 8)
        Me.dt구입일자.Name = "dt구입일자"
        Me.dt구입일자.Size = New System.Drawing.Size(100, 21)
        Me.dt구입일자.TabIndex = 1
        Me.dt구입일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "구입일자:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(184, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "수량:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(184, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "명칭:"
        '
        'ed명칭
        '
        Me.ed명칭.Location = New System.Drawing.Point(248, 32)
        Me.ed명칭.Name = "ed명칭"
        Me.ed명칭.Size = New System.Drawing.Size(156, 21)
        Me.ed명칭.TabIndex = 7
        Me.ed명칭.Text = "TextBox1"
        '
        'ed수량
        '
        Me.ed수량.Location = New System.Drawing.Point(248, 56)
        Me.ed수량.Name = "ed수량"
        Me.ed수량.TabIndex = 8
        Me.ed수량.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(184, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "구입원가:"
        '
        'ed구입원가
        '
        Me.ed구입원가.Location = New System.Drawing.Point(248, 80)
        Me.ed구입원가.Name = "ed구입원가"
        Me.ed구입원가.TabIndex = 9
        Me.ed구입원가.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(420, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "처분금액:"
        '
        'ed처분금액
        '
        Me.ed처분금액.Location = New System.Drawing.Point(492, 104)
        Me.ed처분금액.Name = "ed처분금액"
        Me.ed처분금액.TabIndex = 15
        Me.ed처분금액.Text = "TextBox1"
        '
        'ed잔존가액
        '
        Me.ed잔존가액.Location = New System.Drawing.Point(248, 104)
        Me.ed잔존가액.Name = "ed잔존가액"
        Me.ed잔존가액.ReadOnly = True
        Me.ed잔존가액.TabIndex = 10
        Me.ed잔존가액.TabStop = False
        Me.ed잔존가액.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(184, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "잔존가액:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(420, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(492, 56)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(168, 21)
        Me.ed비고.TabIndex = 13
        Me.ed비고.Text = "TextBox1"
        '
        'ed전표번호
        '
        Me.ed전표번호.Location = New System.Drawing.Point(72, 32)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.TabIndex = 2
        Me.ed전표번호.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "전표번호:"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "처리종류:"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "계정분류:"
        '
        'cb계정분류
        '
        Me.cb계정분류.Items.AddRange(New Object() {""})
        Me.cb계정분류.Location = New System.Drawing.Point(72, 80)
        Me.cb계정분류.Name = "cb계정분류"
        Me.cb계정분류.Size = New System.Drawing.Size(100, 20)
        Me.cb계정분류.TabIndex = 4
        Me.cb계정분류.Text = "유형비유동자산"
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 108)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "계정과목:"
        '
        'cb계정과목
        '
        Me.cb계정과목.Location = New System.Drawing.Point(72, 104)
        Me.cb계정과목.Name = "cb계정과목"
        Me.cb계정과목.Size = New System.Drawing.Size(100, 20)
        Me.cb계정과목.TabIndex = 5
        Me.cb계정과목.Text = "비품"
        '
        'ed관리번호
        '
        Me.ed관리번호.Location = New System.Drawing.Point(248, 8)
        Me.ed관리번호.Name = "ed관리번호"
        Me.ed관리번호.TabIndex = 6
        Me.ed관리번호.Text = "TextBox1"
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(184, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "관리번호:"
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(420, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "내용연한:"
        '
        'ed내용연한
        '
        Me.ed내용연한.Location = New System.Drawing.Point(492, 8)
        Me.ed내용연한.Name = "ed내용연한"
        Me.ed내용연한.TabIndex = 11
        Me.ed내용연한.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(420, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "감가상각률:"
        '
        'ed감가상각률
        '
        Me.ed감가상각률.Location = New System.Drawing.Point(492, 32)
        Me.ed감가상각률.Name = "ed감가상각률"
        Me.ed감가상각률.TabIndex = 12
        Me.ed감가상각률.Text = "TextBox1"
        '
        'ed처분일자
        '
        Me.ed처분일자.Location = New System.Drawing.Point(736, 8)
        Me.ed처분일자.Name = "ed처분일자"
        Me.ed처분일자.ReadOnly = True
        Me.ed처분일자.TabIndex = 16
        Me.ed처분일자.TabStop = False
        Me.ed처분일자.Text = "TextBox1"
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(668, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "처분일자:"
        '
        'ed처분전표번호
        '
        Me.ed처분전표번호.Location = New System.Drawing.Point(736, 32)
        Me.ed처분전표번호.Name = "ed처분전표번호"
        Me.ed처분전표번호.ReadOnly = True
        Me.ed처분전표번호.TabIndex = 17
        Me.ed처분전표번호.TabStop = False
        Me.ed처분전표번호.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(668, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(68, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "처분전표:"
        '
        'btn기록
        '
        Me.btn기록.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn기록.Location = New System.Drawing.Point(752, 100)
        Me.btn기록.Name = "btn기록"
        Me.btn기록.Size = New System.Drawing.Size(72, 26)
        Me.btn기록.TabIndex = 20
        Me.btn기록.Text = "기록(F12)"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(672, 60)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(76, 24)
        Me.chk폐기여부.TabIndex = 18
        Me.chk폐기여부.Text = "폐기여부"
        '
        'spread비유동자산
        '
        Me.spread비유동자산.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread비유동자산.Location = New System.Drawing.Point(0, 64)
        Me.spread비유동자산.Name = "spread비유동자산"
        Me.spread비유동자산.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread비유동자산_Sheet1})
        Me.spread비유동자산.Size = New System.Drawing.Size(936, 351)
        Me.spread비유동자산.TabIndex = 5
        '
        'spread비유동자산_Sheet1
        '
        Me.spread비유동자산_Sheet1.Reset()
        Me.spread비유동자산_Sheet1.ColumnCount = 18
        Me.spread비유동자산_Sheet1.RowCount = 1
        Me.spread비유동자산_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 0).ParseFormatString = "yyyy-MM-dd"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 0).Text = "2005-12-31"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread비유동자산_Sheet1.Cells.Get(0, 7).ParseFormatString = "n"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 7).Text = "123,456,789"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread비유동자산_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 8).Text = "123,456,789"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread비유동자산_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 14).ParseFormatString = "yyyy-MM-dd"
        Me.spread비유동자산_Sheet1.Cells.Get(0, 14).Text = "2005-12-31"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "구입일자"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "전표번호"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "전표종류"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "계정과목"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "관리번호"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "비유동자산명"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "수량"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "구입원가"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "잔존가액"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "내용연한"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "상각률"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "처분여부"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "비고"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "처분금액"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "처분일자"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "처분전표"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "폐기여부"
        Me.spread비유동자산_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "ID"
        Me.spread비유동자산_Sheet1.ColumnHeader.Rows.Get(0).Height = 37.0!
        Me.spread비유동자산_Sheet1.Columns.Get(0).Label = "구입일자"
        Me.spread비유동자산_Sheet1.Columns.Get(0).Width = 72.0!
        Me.spread비유동자산_Sheet1.Columns.Get(1).Label = "전표번호"
        Me.spread비유동자산_Sheet1.Columns.Get(1).Width = 41.0!
        Me.spread비유동자산_Sheet1.Columns.Get(5).Label = "비유동자산명"
        Me.spread비유동자산_Sheet1.Columns.Get(5).Width = 193.0!
        Me.spread비유동자산_Sheet1.Columns.Get(6).Label = "수량"
        Me.spread비유동자산_Sheet1.Columns.Get(6).Width = 33.0!
        Me.spread비유동자산_Sheet1.Columns.Get(7).Label = "구입원가"
        Me.spread비유동자산_Sheet1.Columns.Get(7).Width = 73.0!
        Me.spread비유동자산_Sheet1.Columns.Get(8).Label = "잔존가액"
        Me.spread비유동자산_Sheet1.Columns.Get(8).Width = 76.0!
        Me.spread비유동자산_Sheet1.Columns.Get(9).Label = "내용연한"
        Me.spread비유동자산_Sheet1.Columns.Get(9).Width = 37.0!
        Me.spread비유동자산_Sheet1.Columns.Get(10).Label = "상각률"
        Me.spread비유동자산_Sheet1.Columns.Get(10).Width = 45.0!
        Me.spread비유동자산_Sheet1.Columns.Get(11).Label = "처분여부"
        Me.spread비유동자산_Sheet1.Columns.Get(11).Width = 38.0!
        Me.spread비유동자산_Sheet1.Columns.Get(12).Label = "비고"
        Me.spread비유동자산_Sheet1.Columns.Get(12).Width = 80.0!
        Me.spread비유동자산_Sheet1.Columns.Get(13).Label = "처분금액"
        Me.spread비유동자산_Sheet1.Columns.Get(13).Width = 78.0!
        Me.spread비유동자산_Sheet1.Columns.Get(14).Label = "처분일자"
        Me.spread비유동자산_Sheet1.Columns.Get(14).Width = 68.0!
        Me.spread비유동자산_Sheet1.Columns.Get(15).Label = "처분전표"
        Me.spread비유동자산_Sheet1.Columns.Get(15).Width = 41.0!
        Me.spread비유동자산_Sheet1.Columns.Get(16).Label = "폐기여부"
        Me.spread비유동자산_Sheet1.Columns.Get(16).Width = 33.0!
        Me.spread비유동자산_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread비유동자산_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowQuickCustomizeButton = False
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        tb1.DockedColumn = 0
        tb1.DockedRow = 0
        tb1.Text = "tb1"
        tb1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {구입1, 처분1, 수정1, 폐기1, 전표조회1, 엑셀파일로저장1, 인쇄1, 닫기1})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {tb1})
        구입2.SharedProps.Caption = "구입"
        구입2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        수정2.SharedProps.Caption = "수정"
        수정2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        폐기2.SharedProps.Caption = "폐기"
        폐기2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        엑셀파일로저장2.SharedProps.Caption = "엑셀파일로저장"
        엑셀파일로저장2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        인쇄2.SharedProps.Caption = "인쇄(F9)"
        인쇄2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        닫기2.SharedProps.Caption = "닫기"
        닫기2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        처분2.SharedProps.Caption = "처분"
        처분2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        전표조회2.SharedProps.Caption = "전표조회(SPC)"
        전표조회2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {구입2, 수정2, 폐기2, 엑셀파일로저장2, 인쇄2, 닫기2, 처분2, 전표조회2})
        '
        '_frm3110_Toolbars_Dock_Area_Left
        '
        Me._frm3110_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3110_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3110_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3110_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3110_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 25)
        Me._frm3110_Toolbars_Dock_Area_Left.Name = "_frm3110_Toolbars_Dock_Area_Left"
        Me._frm3110_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 526)
        Me._frm3110_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3110_Toolbars_Dock_Area_Right
        '
        Me._frm3110_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3110_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3110_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3110_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3110_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(936, 25)
        Me._frm3110_Toolbars_Dock_Area_Right.Name = "_frm3110_Toolbars_Dock_Area_Right"
        Me._frm3110_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 526)
        Me._frm3110_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3110_Toolbars_Dock_Area_Top
        '
        Me._frm3110_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3110_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3110_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3110_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3110_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3110_Toolbars_Dock_Area_Top.Name = "_frm3110_Toolbars_Dock_Area_Top"
        Me._frm3110_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(936, 25)
        Me._frm3110_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3110_Toolbars_Dock_Area_Bottom
        '
        Me._frm3110_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3110_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3110_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3110_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3110_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 551)
        Me._frm3110_Toolbars_Dock_Area_Bottom.Name = "_frm3110_Toolbars_Dock_Area_Bottom"
        Me._frm3110_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(936, 0)
        Me._frm3110_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.scb계정분류)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.scb계정과목)
        Me.Panel1.Controls.Add(Me.ed검색어)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.btn검색)
        Me.Panel1.Controls.Add(Me.ed합계잔존가)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.ed자료개수)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(936, 39)
        Me.Panel1.TabIndex = 26
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(12, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "계정분류:"
        '
        'scb계정분류
        '
        Me.scb계정분류.Items.AddRange(New Object() {""})
        Me.scb계정분류.Location = New System.Drawing.Point(76, 8)
        Me.scb계정분류.Name = "scb계정분류"
        Me.scb계정분류.Size = New System.Drawing.Size(100, 20)
        Me.scb계정분류.TabIndex = 1
        Me.scb계정분류.Text = "유형비유동자산"
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(188, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "계정과목:"
        '
        'scb계정과목
        '
        Me.scb계정과목.Location = New System.Drawing.Point(252, 8)
        Me.scb계정과목.Name = "scb계정과목"
        Me.scb계정과목.Size = New System.Drawing.Size(100, 20)
        Me.scb계정과목.TabIndex = 2
        Me.scb계정과목.Text = "비품"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(420, 8)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.TabIndex = 3
        Me.ed검색어.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(364, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "검색어:"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn검색.Location = New System.Drawing.Point(524, 6)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(72, 26)
        Me.btn검색.TabIndex = 4
        Me.btn검색.Text = "검색"
        '
        'ed합계잔존가
        '
        Me.ed합계잔존가.Location = New System.Drawing.Point(684, 8)
        Me.ed합계잔존가.Name = "ed합계잔존가"
        Me.ed합계잔존가.ReadOnly = True
        Me.ed합계잔존가.Size = New System.Drawing.Size(108, 21)
        Me.ed합계잔존가.TabIndex = 3
        Me.ed합계잔존가.TabStop = False
        Me.ed합계잔존가.Text = "TextBox1"
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(608, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "합계잔존가:"
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(796, 8)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(56, 21)
        Me.ed자료개수.TabIndex = 3
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = "TextBox1"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(7, 25)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'AssetLedgerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(936, 573)
        Me.Controls.Add(Me.spread비유동자산)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlInput)
        Me.Controls.Add(Me._frm3110_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3110_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3110_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3110_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm3110"
        Me.Text = "3110-유형자산관리대장"
        Me.pnlInput.ResumeLayout(False)
        CType(Me.spread비유동자산, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread비유동자산_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
