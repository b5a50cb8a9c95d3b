Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem21 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem23 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem31 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem33 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem34 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem40 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem41 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem42 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem43 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance98 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem44 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance99 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem45 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance100 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem46 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance101 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem47 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem38 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance103 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance108 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab13 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance109 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab48 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance110 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab49 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance111 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab50 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance112 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab51 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab52 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance114 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab53 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance115 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab54 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance116 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab55 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance117 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab56 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance118 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance120 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("상품정보", 38460172)
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance("종료", 38498938)
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("기본툴바")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표입력")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표입력2")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄매입")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄매출")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일괄카드")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("오픈마켓입금")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일결산")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현금출납장")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계좌잔액")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("카드잔액")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품현재고")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("외상잔액")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감작업")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출실적")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("종료")
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("주메뉴")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("6000")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("1000")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("2000")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("3000")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("4000")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("5000")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("6800")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("8000")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("7000")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("9000")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("9500")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("10000")
        '
        'btnRQCHKANO
        '
        Me.btnRQCHKANO.Name = "btnRQCHKANO"
        Me.btnRQCHKANO.TabIndex = 0
        Me.btnRQCHKANO.Text = "RQCHKANO"
        '
        'tpTest2
        '
        Me.tpTest2.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTest2.Name = "tpTest2"
        Me.tpTest2.Size = New System.Drawing.Size(826, 518)
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'dt작업일1
        '
        CType(Me.dt작업일1.DataBindingsForAppointments, Infragistics.Win.UltraWinSchedule.DataBindingsBase).BindingContextControl = Me
        CType(Me.dt작업일1.DataBindingsForOwners, Infragistics.Win.UltraWinSchedule.DataBindingsBase).BindingContextControl = Me
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 644)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(1092, ROW_시재_부채총계)
        Me.StatusBar2.TabIndex = 0
        Me.StatusBar2.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 526
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Width = 200
        '
        'StatusBarPanel5
        '
        Me.StatusBarPanel5.Text = "123-12-12345"
        Me.StatusBarPanel5.Width = 90
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Width = 160
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 22
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(256, 83)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(6, 561)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'ImageListSmall
        '
        Me.ImageListSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListSmall.ImageStream = CType(resources.GetObject("ImageListSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'ExplorerBar
        '
        Me.ExplorerBar.AcceptsFocus = Infragistics.Win.DefaultableBoolean.[True]
        Appearance84.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance84.BackGradientAlignment = CType(4, Infragistics.Win.GradientAlignment)
        Appearance84.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.ExplorerBar.Appearance = Appearance84
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Left
        UltraExplorerBarItem2.Key = "2100"
        Appearance55.Image = CType(resources.GetObject("Appearance40.Image"), Object)
        UltraExplorerBarItem2.Settings.AppearancesSmall.Appearance = Appearance55
        UltraExplorerBarItem2.Tag = "2100"
        UltraExplorerBarItem2.Text = "거래 입력 및 조회(2100)"
        UltraExplorerBarItem5.Key = "2720"
        Appearance56.Image = ROW_시재_기타유동부채
        UltraExplorerBarItem5.Settings.AppearancesSmall.Appearance = Appearance56
        UltraExplorerBarItem5.Tag = "2720"
        UltraExplorerBarItem5.Text = "오픈마켓 매출관리(2720)"
        UltraExplorerBarItem6.Key = "2820"
        Appearance57.Image = ROW_시재_예수금
        UltraExplorerBarItem6.Settings.AppearancesSmall.Appearance = Appearance57
        UltraExplorerBarItem6.Tag = "2820"
        UltraExplorerBarItem6.Text = "샵킬러 매입/매출관리(2820)"
        UltraExplorerBarItem7.Key = "2920"
        Appearance58.Image = ROW_시재_기타유동부채
        UltraExplorerBarItem7.Settings.AppearancesSmall.Appearance = Appearance58
        UltraExplorerBarItem7.Tag = "2920"
        UltraExplorerBarItem7.Text = "다나와 매출관리(2920)"
        UltraExplorerBarItem8.Key = "2010"
        Appearance59.Image = CType(resources.GetObject("Appearance44.Image"), Object)
        UltraExplorerBarItem8.Settings.AppearancesSmall.Appearance = Appearance59
        UltraExplorerBarItem8.Tag = "2010"
        UltraExplorerBarItem8.Text = "매입거래 일괄처리(2010)"
        UltraExplorerBarItem9.Key = "2020"
        Appearance60.Image = CType(resources.GetObject("Appearance45.Image"), Object)
        UltraExplorerBarItem9.Settings.AppearancesSmall.Appearance = Appearance60
        UltraExplorerBarItem9.Tag = "2020"
        UltraExplorerBarItem9.Text = "매출거래 일괄처리(2020)"
        UltraExplorerBarItem10.Key = "2030"
        Appearance61.Image = CType(resources.GetObject("Appearance46.Image"), Object)
        UltraExplorerBarItem10.Settings.AppearancesSmall.Appearance = Appearance61
        UltraExplorerBarItem10.Tag = "2030"
        UltraExplorerBarItem10.Text = "카드미수금 일괄입금(2030)"
        UltraExplorerBarItem12.Key = "2200"
        Appearance62.Image = 12
        UltraExplorerBarItem12.Settings.AppearancesSmall.Appearance = Appearance62
        UltraExplorerBarItem12.Tag = "2200"
        UltraExplorerBarItem12.Text = "A/S관리대장(2200)"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem2, UltraExplorerBarItem5, UltraExplorerBarItem6, UltraExplorerBarItem7, UltraExplorerBarItem8, UltraExplorerBarItem9, UltraExplorerBarItem10, UltraExplorerBarItem12})
        UltraExplorerBarGroup1.Key = "2000"
        UltraExplorerBarGroup1.Tag = "2000"
        UltraExplorerBarGroup1.Text = "거래입력(2000)"
        UltraExplorerBarItem1.Key = "3010"
        Appearance50.Image = CType(resources.GetObject("Appearance48.Image"), Object)
        UltraExplorerBarItem1.Settings.AppearancesSmall.Appearance = Appearance50
        UltraExplorerBarItem1.Tag = "3010"
        UltraExplorerBarItem1.Text = "현금출납장(3010)"
        UltraExplorerBarItem4.Key = "3020"
        Appearance63.Image = CType(resources.GetObject("Appearance49.Image"), Object)
        UltraExplorerBarItem4.Settings.AppearancesSmall.Appearance = Appearance63
        UltraExplorerBarItem4.Tag = "3020"
        UltraExplorerBarItem4.Text = "은행계좌 잔액(3020)"
        UltraExplorerBarItem21.Key = "3030"
        Appearance51.Image = 22
        UltraExplorerBarItem21.Settings.AppearancesSmall.Appearance = Appearance51
        UltraExplorerBarItem21.Tag = "3030"
        UltraExplorerBarItem21.Text = "신용카드 잔액(3030)"
        Appearance47.Image = ROW_시재_자본잉여금
        UltraExplorerBarItem23.Settings.AppearancesSmall.Appearance = Appearance47
        UltraExplorerBarItem23.Tag = "4100"
        UltraExplorerBarItem23.Text = "상품재고장(4100)"
        Appearance92.Image = ROW_시재_자본잉여금
        UltraExplorerBarItem31.Settings.AppearancesSmall.Appearance = Appearance92
        UltraExplorerBarItem31.Tag = "4300"
        UltraExplorerBarItem31.Text = "상품별 A/S 집계표(4300)"
        Appearance93.Image = ROW_시재_이익잉여금
        UltraExplorerBarItem33.Settings.AppearancesSmall.Appearance = Appearance93
        UltraExplorerBarItem33.Tag = "5300"
        UltraExplorerBarItem33.Text = "거래처외상잔액(5300)"
        UltraExplorerBarItem34.Key = "2510"
        Appearance94.Image = ROW_시재_비유동부채
        UltraExplorerBarItem34.Settings.AppearancesSmall.Appearance = Appearance94
        UltraExplorerBarItem34.Tag = "2510"
        UltraExplorerBarItem34.Text = "일결산 보고서(2510)"
        UltraExplorerBarItem40.Key = "2520"
        Appearance95.Image = ROW_시재_비유동부채
        UltraExplorerBarItem40.Settings.AppearancesSmall.Appearance = Appearance95
        UltraExplorerBarItem40.Tag = "2520"
        UltraExplorerBarItem40.Text = "월결산 보고서(2520)"
        UltraExplorerBarItem41.Key = "2530"
        Appearance96.Image = ROW_시재_비유동부채
        UltraExplorerBarItem41.Settings.AppearancesSmall.Appearance = Appearance96
        UltraExplorerBarItem41.Tag = "2530"
        UltraExplorerBarItem41.Text = "결산 보고서(통합)(2530)"
        Appearance97.Image = ROW_시재_COUNT
        UltraExplorerBarItem42.Settings.AppearancesSmall.Appearance = Appearance97
        UltraExplorerBarItem42.Tag = "3240"
        UltraExplorerBarItem42.Text = "분개장(3240)"
        Appearance98.Image = ROW_시재_COUNT
        UltraExplorerBarItem43.Settings.AppearancesSmall.Appearance = Appearance98
        UltraExplorerBarItem43.Tag = "3070"
        UltraExplorerBarItem43.Text = "계정별원장(3070)"
        Appearance99.Image = ROW_시재_COUNT
        UltraExplorerBarItem44.Settings.AppearancesSmall.Appearance = Appearance99
        UltraExplorerBarItem44.Tag = "5310"
        UltraExplorerBarItem44.Text = "거래처원장(5310)"
        Appearance100.Image = ROW_시재_COUNT
        UltraExplorerBarItem45.Settings.AppearancesSmall.Appearance = Appearance100
        UltraExplorerBarItem45.Tag = "3210"
        UltraExplorerBarItem45.Text = "일계표(3210)"
        Appearance101.Image = ROW_시재_COUNT
        UltraExplorerBarItem46.Settings.AppearancesSmall.Appearance = Appearance101
        UltraExplorerBarItem46.Tag = "3220"
        UltraExplorerBarItem46.Text = "월계표(3220)"
        Appearance102.Image = ROW_시재_COUNT
        UltraExplorerBarItem47.Settings.AppearancesSmall.Appearance = Appearance102
        UltraExplorerBarItem47.Tag = "3230"
        UltraExplorerBarItem47.Text = "합계잔액시산표(3230)"
        UltraExplorerBarItem38.Key = "4102"
        Appearance103.Image = ROW_시재_자본잉여금
        UltraExplorerBarItem38.Settings.AppearancesSmall.Appearance = Appearance103
        UltraExplorerBarItem38.Tag = "4102"
        UltraExplorerBarItem38.Text = "상품재고장(통합)(4100)"
        UltraExplorerBarItem38.ToolTipText = "사업장 전체 또는 사업장별 재고장을 조회합니다."
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem4, UltraExplorerBarItem21, UltraExplorerBarItem23, UltraExplorerBarItem31, UltraExplorerBarItem33, UltraExplorerBarItem34, UltraExplorerBarItem40, UltraExplorerBarItem41, UltraExplorerBarItem42, UltraExplorerBarItem43, UltraExplorerBarItem44, UltraExplorerBarItem45, UltraExplorerBarItem46, UltraExplorerBarItem47, UltraExplorerBarItem38})
        UltraExplorerBarGroup2.Key = "3000"
        UltraExplorerBarGroup2.Tag = "3000"
        UltraExplorerBarGroup2.Text = "장부관리(3000)"
        Me.ExplorerBar.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2})
        Me.ExplorerBar.GroupSettings.Style = CType(2, Infragistics.Win.UltraWinExplorerBar.GroupStyle)
        Me.ExplorerBar.ImageListLarge = Me.ImageList1
        Me.ExplorerBar.ImageListSmall = Me.ImageList1
        Me.ExplorerBar.Location = New System.Drawing.Point(0, 83)
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(256, 561)
        Me.ExplorerBar.TabIndex = 5
        Me.ExplorerBar.ViewStyle = CType(5, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle)
        '
        'MainTabs
        '
        Appearance108.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance108.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance108.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.MainTabs.Appearance = Appearance108
        Me.MainTabs.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.MainTabs.Controls.Add(Me.tp작업설정)
        Me.MainTabs.Controls.Add(Me.tp작업통계)
        Me.MainTabs.Controls.Add(Me.tp당일시재)
        Me.MainTabs.Controls.Add(Me.tp작업상태)
        Me.MainTabs.Controls.Add(Me.tpDebug)
        Me.MainTabs.Controls.Add(Me.tpTest)
        Me.MainTabs.Controls.Add(Me.tpTest2)
        Me.MainTabs.Controls.Add(Me.tp인증키)
        Me.MainTabs.Controls.Add(Me.tp사내게시판)
        Me.MainTabs.Controls.Add(Me.UltraTabPageControl1)
        Me.MainTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabs.FlatMode = True
        Me.MainTabs.HotTrack = True
        Me.MainTabs.ImageList = Me.ImageList1
        Me.MainTabs.Location = New System.Drawing.Point(262, 83)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.ScrollArrowStyle = CType(3, Infragistics.Win.UltraWinTabs.ScrollArrowStyle)
        Me.MainTabs.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.MainTabs.Size = New System.Drawing.Size(830, 561)
        Me.MainTabs.Style = CType(4, Infragistics.Win.UltraWinTabControl.UltraTabControlStyle)
        Me.MainTabs.TabButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.MainTabs.TabIndex = 6
        Me.MainTabs.TabLayoutStyle = CType(6, Infragistics.Win.UltraWinTabs.TabLayoutStyle)
        Appearance109.Image = CType(resources.GetObject("Appearance65.Image"), Object)
        UltraTab13.Appearance = Appearance109
        UltraTab13.Key = "사내게시판"
        UltraTab13.TabPage = Me.tp사내게시판
        UltraTab13.Text = "게시판"
        Appearance110.Image = 8
        Appearance110.Tag = "작업설정"
        UltraTab48.Appearance = Appearance110
        UltraTab48.Key = "작업설정"
        UltraTab48.TabPage = Me.tp작업설정
        UltraTab48.Text = "작업 설정"
        Appearance111.Image = 14
        Appearance111.Tag = "작업통계"
        UltraTab49.Appearance = Appearance111
        UltraTab49.Key = "작업통계"
        UltraTab49.TabPage = Me.tp작업통계
        UltraTab49.Text = "자료 집계"
        Appearance112.Image = 16
        Appearance112.Tag = "당일시재"
        UltraTab50.Appearance = Appearance112
        UltraTab50.Key = "당일시재"
        UltraTab50.TabPage = Me.tp당일시재
        UltraTab50.Text = "당일 시재"
        Appearance113.Image = 15
        Appearance113.Tag = "작업상태"
        UltraTab51.Appearance = Appearance113
        UltraTab51.Key = "작업상태"
        UltraTab51.TabPage = Me.tp작업상태
        UltraTab51.Text = "사용자 현황"
        Appearance114.Image = CType(resources.GetObject("Appearance70.Image"), Object)
        UltraTab52.Appearance = Appearance114
        UltraTab52.Key = "작업로그"
        UltraTab52.TabPage = Me.UltraTabPageControl1
        UltraTab52.Text = "작업 로그"
        Appearance115.Image = CType(resources.GetObject("Appearance71.Image"), Object)
        UltraTab53.Appearance = Appearance115
        UltraTab53.Key = "인증키"
        UltraTab53.TabPage = Me.tp인증키
        UltraTab53.Text = "인증키"
        Appearance116.Tag = "forTest"
        UltraTab54.Appearance = Appearance116
        UltraTab54.Key = "test"
        UltraTab54.TabPage = Me.tpTest
        UltraTab54.Text = "for Test"
        Appearance117.Tag = "forDebug"
        UltraTab55.Appearance = Appearance117
        UltraTab55.Key = "debug"
        UltraTab55.TabPage = Me.tpDebug
        UltraTab55.Text = "for Debug"
        Appearance118.Tag = "forTest2"
        UltraTab56.Appearance = Appearance118
        UltraTab56.Key = "test2"
        UltraTab56.TabPage = Me.tpTest2
        UltraTab56.Text = "for Test2"
        Me.MainTabs.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab13, UltraTab48, UltraTab49, UltraTab50, UltraTab51, UltraTab52, UltraTab53, UltraTab54, UltraTab55, UltraTab56})
        Me.MainTabs.ViewStyle = CType(2, Infragistics.Win.UltraWinTabControl.ViewStyle)
        '
        'UltraTabSharedControlsPage2
        '
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(826, 518)
        '
        'Timer_업데이트검사
        '
        Me.Timer_업데이트검사.Interval = 300000
        '
        'ImageListLarge
        '
        Me.ImageListLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListLarge.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageListLarge.ImageStream = CType(resources.GetObject("ImageListLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'timer_시간표시
        '
        Me.timer_시간표시.Enabled = True
        Me.timer_시간표시.Interval = 1000
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.ToolBar
        Me._frmMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frmMain_Toolbars_Dock_Area_Top.Cursor = System.Windows.Forms.Cursors.Default
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = CType(0, Infragistics.Win.UltraWinToolbars.DockedPosition)
        Me._frmMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1092, 83)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarManager
        '
        'ToolbarManager
        '
        Me.ToolbarManager.AlwaysShowFullMenus = True
        Appearance120.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance120.BackGradientAlignment = CType(4, Infragistics.Win.GradientAlignment)
        Appearance120.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.ToolbarManager.Appearance = Appearance120
        Appearance1.Image = 1
        Appearance1.Tag = "상품정보"
        Appearance2.Image = CType(resources.GetObject("Appearance77.Image"), Object)
        Appearance2.Tag = "종료"
        Me.ToolbarManager.Appearances.Add(Appearance1)
        Me.ToolbarManager.Appearances.Add(Appearance2)
        Me.ToolbarManager.DesignerFlags = 1
        Me.ToolbarManager.DockWithinContainer = Me
        Me.ToolbarManager.ImageListLarge = Me.ImageListLarge
        Me.ToolbarManager.ImageListSmall = Me.ImageListSmall
        Me.ToolbarManager.LockToolbars = True
        Me.ToolbarManager.MenuAnimationStyle = CType(2, Infragistics.Win.UltraWinToolbars.MenuAnimationStyle)
        Me.ToolbarManager.ShowFullMenusDelay = 500
        Me.ToolbarManager.ShowShortcutsInToolTips = True
        Me.ToolbarManager.Style = CType(3, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        '
        'UltraToolbar2
        '
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 1
        UltraToolbar2.FloatingLocation = New System.Drawing.Point(860, 211)
        UltraToolbar2.FloatingSize = New System.Drawing.Size(961, 116)
        UltraToolbar2.Settings.CaptionPlacement = CType(2, Infragistics.Win.TextPlacement)
        UltraToolbar2.Settings.GrabHandleStyle = CType(4, Infragistics.Win.UltraWinToolbars.GrabHandleStyle)
        UltraToolbar2.Settings.ToolDisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        UltraToolbar2.ShowInToolbarList = False
        UltraToolbar2.Text = "기본툴바"
        ButtonTool33.InstanceProps.IsFirstInGroup = True
        ButtonTool48.InstanceProps.IsFirstInGroup = True
        ButtonTool69.InstanceProps.IsFirstInGroup = True
        ButtonTool77.InstanceProps.IsFirstInGroup = True
        ButtonTool102.InstanceProps.IsFirstInGroup = True
        ButtonTool105.InstanceProps.IsFirstInGroup = True
        ButtonTool108.InstanceProps.IsFirstInGroup = True
        ButtonTool108.Tag = "9999"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool33, ButtonTool43, ButtonTool48, ButtonTool61, ButtonTool69, ButtonTool74, ButtonTool77, ButtonTool81, ButtonTool86, ButtonTool90, ButtonTool92, ButtonTool95, ButtonTool102, ButtonTool105, ButtonTool108})
        '
        'UltraToolbar1
        '
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(593, 387)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(993, 22)
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.ShowInToolbarList = False
        UltraToolbar1.Text = "주메뉴"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool12, PopupMenuTool13, PopupMenuTool4, PopupMenuTool8, PopupMenuTool9, PopupMenuTool10, PopupMenuTool11, PopupMenuTool14, PopupMenuTool15, PopupMenuTool16, PopupMenuTool17, PopupMenuTool18})
        Me.ToolbarManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2, UltraToolbar1})
        Me.ToolbarManager.ToolbarSettings.AllowDockTop = Infragistics.Win.DefaultableBoolean.[True]
    End Sub

End Class
