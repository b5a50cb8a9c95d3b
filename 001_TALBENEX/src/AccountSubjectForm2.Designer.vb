Partial Class AccountSubjectForm2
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
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ed계정코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed계정명 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed내부계정코드 As System.Windows.Forms.TextBox
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk수정가능여부 As System.Windows.Forms.CheckBox
    Friend WithEvents cb차대변구분 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed차변기초금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed대변기초금액 As System.Windows.Forms.TextBox
    Friend WithEvents cb계정그룹 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lnk계정분류 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnk계정그룹 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cb계정분류 As System.Windows.Forms.ComboBox
    Friend WithEvents btn신규내부계정코드 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ed재무제표라벨 As System.Windows.Forms.TextBox
    Friend WithEvents chk재무제표항목 As System.Windows.Forms.CheckBox
    Friend WithEvents chk분개과목 As System.Windows.Forms.CheckBox
    Friend WithEvents chk보조장출력 As System.Windows.Forms.CheckBox
    Friend WithEvents ed계정표기명 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기는 사용하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(AccountSubjectForm2))
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("이전자료")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다음자료")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("이전자료")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다음자료")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행정보")
        Me.ed계정코드 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed계정명 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.ed내부계정코드 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cb계정분류 = New System.Windows.Forms.ComboBox
        Me.cb계정그룹 = New System.Windows.Forms.ComboBox
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.chk수정가능여부 = New System.Windows.Forms.CheckBox
        Me.cb차대변구분 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed차변기초금액 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed대변기초금액 = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn신규내부계정코드 = New System.Windows.Forms.Button
        Me.lnk계정분류 = New System.Windows.Forms.LinkLabel
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.btnClose = New Infragistics.Win.Misc.UltraButton
        Me.lnk계정그룹 = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed재무제표라벨 = New System.Windows.Forms.TextBox
        Me.chk재무제표항목 = New System.Windows.Forms.CheckBox
        Me.chk분개과목 = New System.Windows.Forms.CheckBox
        Me.chk보조장출력 = New System.Windows.Forms.CheckBox
        Me.ed계정표기명 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm6210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.Panel1.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ed계정코드
        '
        Me.ed계정코드.Location = New System.Drawing.Point(116, 12)
        Me.ed계정코드.Name = "ed계정코드"
        Me.ed계정코드.Size = New System.Drawing.Size(224, 21)
        Me.ed계정코드.TabIndex = 2
        Me.ed계정코드.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "계정코드:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "계정명:"
        '
        'ed계정명
        '
        Me.ed계정명.Location = New System.Drawing.Point(116, 36)
        Me.ed계정명.Name = "ed계정명"
        Me.ed계정명.Size = New System.Drawing.Size(224, 21)
        Me.ed계정명.TabIndex = 3
        Me.ed계정명.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 316)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(116, 312)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(224, 21)
        Me.ed비고.TabIndex = 18
        Me.ed비고.Text = "TextBox1"
        '
        'ed내부계정코드
        '
        Me.ed내부계정코드.Location = New System.Drawing.Point(116, 156)
        Me.ed내부계정코드.Name = "ed내부계정코드"
        Me.ed내부계정코드.Size = New System.Drawing.Size(196, 21)
        Me.ed내부계정코드.TabIndex = 10
        Me.ed내부계정코드.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(24, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "내부계정코드:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cb계정분류
        '
        Me.cb계정분류.Location = New System.Drawing.Point(116, 108)
        Me.cb계정분류.MaxDropDownItems = 24
        Me.cb계정분류.Name = "cb계정분류"
        Me.cb계정분류.Size = New System.Drawing.Size(224, 20)
        Me.cb계정분류.TabIndex = 7
        Me.cb계정분류.Text = "ComboBox1"
        '
        'cb계정그룹
        '
        Me.cb계정그룹.Location = New System.Drawing.Point(116, 132)
        Me.cb계정그룹.MaxDropDownItems = 24
        Me.cb계정그룹.Name = "cb계정그룹"
        Me.cb계정그룹.Size = New System.Drawing.Size(224, 20)
        Me.cb계정그룹.TabIndex = 9
        Me.cb계정그룹.Text = "ComboBox1"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(212, 348)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(96, 20)
        Me.chk폐기여부.TabIndex = 20
        Me.chk폐기여부.Text = "폐기 여부"
        '
        'chk수정가능여부
        '
        Me.chk수정가능여부.Enabled = False
        Me.chk수정가능여부.Location = New System.Drawing.Point(116, 348)
        Me.chk수정가능여부.Name = "chk수정가능여부"
        Me.chk수정가능여부.Size = New System.Drawing.Size(80, 20)
        Me.chk수정가능여부.TabIndex = 19
        Me.chk수정가능여부.Text = "수정 가능"
        '
        'cb차대변구분
        '
        Me.cb차대변구분.Items.AddRange(New Object() {"차", "대"})
        Me.cb차대변구분.Location = New System.Drawing.Point(116, 84)
        Me.cb차대변구분.Name = "cb차대변구분"
        Me.cb차대변구분.Size = New System.Drawing.Size(224, 20)
        Me.cb차대변구분.TabIndex = 5
        Me.cb차대변구분.Text = "ComboBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "차대변구분:"
        '
        'ed차변기초금액
        '
        Me.ed차변기초금액.Location = New System.Drawing.Point(116, 204)
        Me.ed차변기초금액.Name = "ed차변기초금액"
        Me.ed차변기초금액.ReadOnly = True
        Me.ed차변기초금액.Size = New System.Drawing.Size(108, 21)
        Me.ed차변기초금액.TabIndex = 12
        Me.ed차변기초금액.Text = "123,456,789,012"
        Me.ed차변기초금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(20, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 16)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "기초금액:"
        '
        'ed대변기초금액
        '
        Me.ed대변기초금액.Location = New System.Drawing.Point(232, 204)
        Me.ed대변기초금액.Name = "ed대변기초금액"
        Me.ed대변기초금액.ReadOnly = True
        Me.ed대변기초금액.Size = New System.Drawing.Size(108, 21)
        Me.ed대변기초금액.TabIndex = 13
        Me.ed대변기초금액.Text = "123,456,789,012"
        Me.ed대변기초금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn신규내부계정코드)
        Me.Panel1.Controls.Add(Me.lnk계정분류)
        Me.Panel1.Controls.Add(Me.btnAppend)
        Me.Panel1.Controls.Add(Me.btnWrite)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ed대변기초금액)
        Me.Panel1.Controls.Add(Me.cb계정분류)
        Me.Panel1.Controls.Add(Me.cb계정그룹)
        Me.Panel1.Controls.Add(Me.chk폐기여부)
        Me.Panel1.Controls.Add(Me.chk수정가능여부)
        Me.Panel1.Controls.Add(Me.cb차대변구분)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ed차변기초금액)
        Me.Panel1.Controls.Add(Me.ed계정코드)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ed계정명)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.ed비고)
        Me.Panel1.Controls.Add(Me.ed내부계정코드)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lnk계정그룹)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ed재무제표라벨)
        Me.Panel1.Controls.Add(Me.chk재무제표항목)
        Me.Panel1.Controls.Add(Me.chk분개과목)
        Me.Panel1.Controls.Add(Me.chk보조장출력)
        Me.Panel1.Controls.Add(Me.ed계정표기명)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(378, 424)
        Me.Panel1.TabIndex = 28
        '
        'btn신규내부계정코드
        '
        Me.btn신규내부계정코드.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn신규내부계정코드.Location = New System.Drawing.Point(316, 156)
        Me.btn신규내부계정코드.Name = "btn신규내부계정코드"
        Me.btn신규내부계정코드.Size = New System.Drawing.Size(24, 20)
        Me.btn신규내부계정코드.TabIndex = 11
        Me.btn신규내부계정코드.Text = "..."
        '
        'lnk계정분류
        '
        Me.lnk계정분류.Location = New System.Drawing.Point(24, 112)
        Me.lnk계정분류.Name = "lnk계정분류"
        Me.lnk계정분류.Size = New System.Drawing.Size(76, 16)
        Me.lnk계정분류.TabIndex = 6
        Me.lnk계정분류.TabStop = True
        Me.lnk계정분류.Text = "계정분류"
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btnAppend.Location = New System.Drawing.Point(88, 384)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 40
        Me.btnAppend.Text = "추가(F12)"
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btnWrite.Location = New System.Drawing.Point(168, 384)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 41
        Me.btnWrite.Text = "기록(F12)"
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btnClose.Location = New System.Drawing.Point(264, 384)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 42
        Me.btnClose.Text = "닫기"
        '
        'lnk계정그룹
        '
        Me.lnk계정그룹.Location = New System.Drawing.Point(24, 136)
        Me.lnk계정그룹.Name = "lnk계정그룹"
        Me.lnk계정그룹.Size = New System.Drawing.Size(76, 16)
        Me.lnk계정그룹.TabIndex = 8
        Me.lnk계정그룹.TabStop = True
        Me.lnk계정그룹.Text = "계정그룹"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(20, 232)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(348, 28)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "기초금액은 [3001-계정별 기초잔액 등록]에서 등록합니다."
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 292)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "재무제표라벨:"
        '
        'ed재무제표라벨
        '
        Me.ed재무제표라벨.Location = New System.Drawing.Point(116, 288)
        Me.ed재무제표라벨.Name = "ed재무제표라벨"
        Me.ed재무제표라벨.Size = New System.Drawing.Size(224, 21)
        Me.ed재무제표라벨.TabIndex = 17
        Me.ed재무제표라벨.Text = "TextBox1"
        '
        'chk재무제표항목
        '
        Me.chk재무제표항목.Location = New System.Drawing.Point(236, 264)
        Me.chk재무제표항목.Name = "chk재무제표항목"
        Me.chk재무제표항목.Size = New System.Drawing.Size(104, 20)
        Me.chk재무제표항목.TabIndex = 16
        Me.chk재무제표항목.Text = "재무제표항목"
        '
        'chk분개과목
        '
        Me.chk분개과목.Location = New System.Drawing.Point(20, 264)
        Me.chk분개과목.Name = "chk분개과목"
        Me.chk분개과목.Size = New System.Drawing.Size(84, 20)
        Me.chk분개과목.TabIndex = 14
        Me.chk분개과목.Text = "분개과목"
        '
        'chk보조장출력
        '
        Me.chk보조장출력.Location = New System.Drawing.Point(124, 264)
        Me.chk보조장출력.Name = "chk보조장출력"
        Me.chk보조장출력.Size = New System.Drawing.Size(92, 20)
        Me.chk보조장출력.TabIndex = 15
        Me.chk보조장출력.Text = "보조장출력"
        '
        'ed계정표기명
        '
        Me.ed계정표기명.Location = New System.Drawing.Point(116, 60)
        Me.ed계정표기명.Name = "ed계정표기명"
        Me.ed계정표기명.Size = New System.Drawing.Size(224, 21)
        Me.ed계정표기명.TabIndex = 4
        Me.ed계정표기명.Text = "TextBox1"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "계정표기명:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(152, 184)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "차변금액"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(268, 184)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "대변금액"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        Appearance7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar2.Settings.Appearance = Appearance7
        UltraToolbar2.Text = "UltraToolbar1"
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, ButtonTool15})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool5.SharedProps.Caption = "이전자료"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool6.SharedProps.Caption = "다음자료"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool8.SharedProps.Caption = "닫기"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedProps.Caption = "은행정보"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool8, ButtonTool7})
        '
        '_frm6210_Toolbars_Dock_Area_Top
        '
        Me._frm6210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm6210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm6210_Toolbars_Dock_Area_Top.Name = "_frm6210_Toolbars_Dock_Area_Top"
        Me._frm6210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(378, 27)
        Me._frm6210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Bottom
        '
        Me._frm6210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm6210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 451)
        Me._frm6210_Toolbars_Dock_Area_Bottom.Name = "_frm6210_Toolbars_Dock_Area_Bottom"
        Me._frm6210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(378, 0)
        Me._frm6210_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Left
        '
        Me._frm6210_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm6210_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm6210_Toolbars_Dock_Area_Left.Name = "_frm6210_Toolbars_Dock_Area_Left"
        Me._frm6210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 424)
        Me._frm6210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Right
        '
        Me._frm6210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm6210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(378, 27)
        Me._frm6210_Toolbars_Dock_Area_Right.Name = "_frm6210_Toolbars_Dock_Area_Right"
        Me._frm6210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 424)
        Me._frm6210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'AccountSubjectForm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(378, 451)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Bottom)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AccountSubjectForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6410-계정과목 등록"
        Me.Panel1.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
