<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreditCardForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed카드번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드명 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드소유자 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드수수료 As System.Windows.Forms.TextBox
    Friend WithEvents ed카드사용한도 As System.Windows.Forms.TextBox
    Friend WithEvents ed승인전화번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed가맹점번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed기초잔액 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cb카드구분 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ed등록일자 As System.Windows.Forms.TextBox
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ed최종수정일자 As System.Windows.Forms.TextBox
    Friend WithEvents ed최종수정자 As System.Windows.Forms.TextBox
    Friend WithEvents cb거래은행명 As System.Windows.Forms.ComboBox
    Friend WithEvents cb거래계좌번호 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm6210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ed정액수수료 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents llb거래은행 As System.Windows.Forms.LinkLabel
    Friend WithEvents llb계좌번호 As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("이전자료")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다음자료")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("이전자료")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CreditCardForm))
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("다음자료")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행정보")
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ed카드번호 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed카드명 = New System.Windows.Forms.TextBox
        Me.ed카드소유자 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed카드수수료 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed카드사용한도 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed승인전화번호 = New System.Windows.Forms.TextBox
        Me.ed가맹점번호 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed기초잔액 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cb카드구분 = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed등록일자 = New System.Windows.Forms.TextBox
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed최종수정일자 = New System.Windows.Forms.TextBox
        Me.ed최종수정자 = New System.Windows.Forms.TextBox
        Me.cb거래은행명 = New System.Windows.Forms.ComboBox
        Me.cb거래계좌번호 = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm6210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ed정액수수료 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.llb거래은행 = New System.Windows.Forms.LinkLabel
        Me.llb계좌번호 = New System.Windows.Forms.LinkLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ed카드번호
        '
        Me.ed카드번호.Location = New System.Drawing.Point(88, 60)
        Me.ed카드번호.Name = "ed카드번호"
        Me.ed카드번호.Size = New System.Drawing.Size(172, 21)
        Me.ed카드번호.TabIndex = 2
        Me.ed카드번호.Text = "1234-1234-1234-1234"
        Me.ToolTip1.SetToolTip(Me.ed카드번호, "카드번호는 01, 02 ~ 99 와 같이 입력합니다.  구매카드인 경우 실제 카드번호를 입력해도 됩" & _
                "니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "카드명:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "카드번호:"
        '
        'ed카드명
        '
        Me.ed카드명.Location = New System.Drawing.Point(88, 84)
        Me.ed카드명.Name = "ed카드명"
        Me.ed카드명.Size = New System.Drawing.Size(232, 21)
        Me.ed카드명.TabIndex = 3
        Me.ed카드명.Text = "TextBox1"
        '
        'ed카드소유자
        '
        Me.ed카드소유자.Location = New System.Drawing.Point(88, 108)
        Me.ed카드소유자.Name = "ed카드소유자"
        Me.ed카드소유자.Size = New System.Drawing.Size(232, 21)
        Me.ed카드소유자.TabIndex = 4
        Me.ed카드소유자.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "소유자:"
        '
        'ed카드수수료
        '
        Me.ed카드수수료.Location = New System.Drawing.Point(88, 180)
        Me.ed카드수수료.Name = "ed카드수수료"
        Me.ed카드수수료.Size = New System.Drawing.Size(116, 21)
        Me.ed카드수수료.TabIndex = 7
        Me.ed카드수수료.Text = "TextBox1"
        Me.ed카드수수료.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "수수료율:"
        '
        'ed카드사용한도
        '
        Me.ed카드사용한도.Location = New System.Drawing.Point(420, 36)
        Me.ed카드사용한도.Name = "ed카드사용한도"
        Me.ed카드사용한도.Size = New System.Drawing.Size(116, 21)
        Me.ed카드사용한도.TabIndex = 20
        Me.ed카드사용한도.Text = "TextBox1"
        Me.ed카드사용한도.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(336, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "사용한도:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(336, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "승인전화:"
        '
        'ed승인전화번호
        '
        Me.ed승인전화번호.Location = New System.Drawing.Point(420, 60)
        Me.ed승인전화번호.Name = "ed승인전화번호"
        Me.ed승인전화번호.Size = New System.Drawing.Size(196, 21)
        Me.ed승인전화번호.TabIndex = 21
        Me.ed승인전화번호.Text = "TextBox1"
        '
        'ed가맹점번호
        '
        Me.ed가맹점번호.Location = New System.Drawing.Point(420, 84)
        Me.ed가맹점번호.Name = "ed가맹점번호"
        Me.ed가맹점번호.Size = New System.Drawing.Size(196, 21)
        Me.ed가맹점번호.TabIndex = 22
        Me.ed가맹점번호.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(336, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "가맹점번호:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(208, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 16)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "%"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(336, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(420, 108)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(196, 21)
        Me.ed비고.TabIndex = 23
        Me.ed비고.Text = "TextBox1"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(420, 160)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(84, 20)
        Me.chk폐기여부.TabIndex = 25
        Me.chk폐기여부.Text = "폐기"
        '
        'ed기초잔액
        '
        Me.ed기초잔액.Location = New System.Drawing.Point(420, 132)
        Me.ed기초잔액.Name = "ed기초잔액"
        Me.ed기초잔액.ReadOnly = True
        Me.ed기초잔액.Size = New System.Drawing.Size(116, 21)
        Me.ed기초잔액.TabIndex = 24
        Me.ed기초잔액.Text = "TextBox1"
        Me.ed기초잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(336, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 59
        Me.Label12.Text = "기초 잔액:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 60
        Me.Label13.Text = "카드구분:"
        '
        'cb카드구분
        '
        Me.cb카드구분.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb카드구분.Location = New System.Drawing.Point(88, 36)
        Me.cb카드구분.Name = "cb카드구분"
        Me.cb카드구분.Size = New System.Drawing.Size(232, 20)
        Me.cb카드구분.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(336, 188)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "등록일자:"
        '
        'ed등록일자
        '
        Me.ed등록일자.Location = New System.Drawing.Point(420, 184)
        Me.ed등록일자.Name = "ed등록일자"
        Me.ed등록일자.ReadOnly = True
        Me.ed등록일자.Size = New System.Drawing.Size(104, 21)
        Me.ed등록일자.TabIndex = 30
        Me.ed등록일자.TabStop = False
        Me.ed등록일자.Text = "TextBox1"
        '
        'ed등록자
        '
        Me.ed등록자.Location = New System.Drawing.Point(528, 184)
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.ReadOnly = True
        Me.ed등록자.Size = New System.Drawing.Size(88, 21)
        Me.ed등록자.TabIndex = 31
        Me.ed등록자.TabStop = False
        Me.ed등록자.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(336, 212)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 53
        Me.Label16.Text = "수정일자:"
        '
        'ed최종수정일자
        '
        Me.ed최종수정일자.Location = New System.Drawing.Point(420, 208)
        Me.ed최종수정일자.Name = "ed최종수정일자"
        Me.ed최종수정일자.ReadOnly = True
        Me.ed최종수정일자.Size = New System.Drawing.Size(104, 21)
        Me.ed최종수정일자.TabIndex = 32
        Me.ed최종수정일자.TabStop = False
        Me.ed최종수정일자.Text = "TextBox1"
        '
        'ed최종수정자
        '
        Me.ed최종수정자.Location = New System.Drawing.Point(528, 208)
        Me.ed최종수정자.Name = "ed최종수정자"
        Me.ed최종수정자.ReadOnly = True
        Me.ed최종수정자.Size = New System.Drawing.Size(88, 21)
        Me.ed최종수정자.TabIndex = 33
        Me.ed최종수정자.TabStop = False
        Me.ed최종수정자.Text = "TextBox1"
        '
        'cb거래은행명
        '
        Me.cb거래은행명.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb거래은행명.Location = New System.Drawing.Point(88, 132)
        Me.cb거래은행명.Name = "cb거래은행명"
        Me.cb거래은행명.Size = New System.Drawing.Size(232, 20)
        Me.cb거래은행명.TabIndex = 5
        '
        'cb거래계좌번호
        '
        Me.cb거래계좌번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb거래계좌번호.Location = New System.Drawing.Point(88, 156)
        Me.cb거래계좌번호.Name = "cb거래계좌번호"
        Me.cb거래계좌번호.Size = New System.Drawing.Size(232, 20)
        Me.cb거래계좌번호.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(12, 244)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(616, 4)
        Me.Panel1.TabIndex = 61
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btnAppend.Location = New System.Drawing.Point(344, 260)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(88, 24)
        Me.btnAppend.TabIndex = 50
        Me.btnAppend.Text = "추가(F12)"
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btnWrite.Location = New System.Drawing.Point(436, 260)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(88, 24)
        Me.btnWrite.TabIndex = 51
        Me.btnWrite.Text = "기록(F12)"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btnCancel.Location = New System.Drawing.Point(528, 260)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 52
        Me.btnCancel.Text = "닫기"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1.Settings.Appearance = Appearance1
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool4.SharedProps.Caption = "이전자료"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool5.SharedProps.Caption = "다음자료"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool6.SharedProps.Caption = "닫기"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool7.SharedProps.Caption = "은행정보"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7})
        '
        '_frm6210_Toolbars_Dock_Area_Top
        '
        Me._frm6210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm6210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm6210_Toolbars_Dock_Area_Top.Name = "_frm6210_Toolbars_Dock_Area_Top"
        Me._frm6210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(630, 27)
        Me._frm6210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Bottom
        '
        Me._frm6210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm6210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 415)
        Me._frm6210_Toolbars_Dock_Area_Bottom.Name = "_frm6210_Toolbars_Dock_Area_Bottom"
        Me._frm6210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(630, 0)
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
        Me._frm6210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 388)
        Me._frm6210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Right
        '
        Me._frm6210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm6210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm6210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(630, 27)
        Me._frm6210_Toolbars_Dock_Area_Right.Name = "_frm6210_Toolbars_Dock_Area_Right"
        Me._frm6210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 388)
        Me._frm6210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ed정액수수료
        '
        Me.ed정액수수료.Location = New System.Drawing.Point(88, 204)
        Me.ed정액수수료.Name = "ed정액수수료"
        Me.ed정액수수료.Size = New System.Drawing.Size(116, 21)
        Me.ed정액수수료.TabIndex = 8
        Me.ed정액수수료.Text = "TextBox1"
        Me.ed정액수수료.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(12, 208)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "정액수수료:"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(208, 208)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 16)
        Me.Label18.TabIndex = 55
        Me.Label18.Text = "원"
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(12, 260)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(312, 32)
        Me.Label19.TabIndex = 67
        Me.Label19.Text = "주의! 수수료율 또는 정액수수료 중 한가지만 입력해야 합니다."
        '
        'llb거래은행
        '
        Me.llb거래은행.Location = New System.Drawing.Point(12, 136)
        Me.llb거래은행.Name = "llb거래은행"
        Me.llb거래은행.Size = New System.Drawing.Size(68, 16)
        Me.llb거래은행.TabIndex = 72
        Me.llb거래은행.TabStop = True
        Me.llb거래은행.Text = "거래은행"
        '
        'llb계좌번호
        '
        Me.llb계좌번호.Location = New System.Drawing.Point(12, 160)
        Me.llb계좌번호.Name = "llb계좌번호"
        Me.llb계좌번호.Size = New System.Drawing.Size(68, 16)
        Me.llb계좌번호.TabIndex = 72
        Me.llb계좌번호.TabStop = True
        Me.llb계좌번호.Text = "계좌번호"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(272, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 60
        Me.Label5.Text = "예) 01"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(8, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(552, 16)
        Me.Label14.TabIndex = 67
        Me.Label14.Text = "% 구매카드: 법인카드와 같이 물품을 구입할 때 사용되는 신용카드입니다."
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(8, 44)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(552, 16)
        Me.Label20.TabIndex = 67
        Me.Label20.Text = "% 판매카드: 고객이 상품을 구입할 때 결제한 신용카드입니다."
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(80, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(536, 32)
        Me.Label21.TabIndex = 67
        Me.Label21.Text = "오픈마켓도 판매카드로 등록하여 판매대금 입금 시 [2030-카드매출일괄입금]을 사용할 수 " & _
            "있습니다."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 304)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(624, 100)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "설명"
        '
        'CreditCardForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(630, 415)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.llb거래은행)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cb카드구분)
        Me.Controls.Add(Me.chk폐기여부)
        Me.Controls.Add(Me.ed카드번호)
        Me.Controls.Add(Me.ed카드명)
        Me.Controls.Add(Me.ed카드소유자)
        Me.Controls.Add(Me.ed카드수수료)
        Me.Controls.Add(Me.ed카드사용한도)
        Me.Controls.Add(Me.ed승인전화번호)
        Me.Controls.Add(Me.ed가맹점번호)
        Me.Controls.Add(Me.ed비고)
        Me.Controls.Add(Me.ed기초잔액)
        Me.Controls.Add(Me.ed등록일자)
        Me.Controls.Add(Me.ed등록자)
        Me.Controls.Add(Me.ed최종수정일자)
        Me.Controls.Add(Me.ed최종수정자)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cb거래은행명)
        Me.Controls.Add(Me.cb거래계좌번호)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ed정액수수료)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.llb계좌번호)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Bottom)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CreditCardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ScreenId
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
