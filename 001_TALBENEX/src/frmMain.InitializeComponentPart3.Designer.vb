Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim Appearance151 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance152 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance153 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance154 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance155 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance156 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance157 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance158 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance159 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance160 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance161 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder24 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder28 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder29 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder30 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder31 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder32 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder33 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder34 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder25 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder26 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder27 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder23 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder35 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder36 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder37 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder38 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder39 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder40 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder41 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder42 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder43 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        '
        'ToolTip1
        '
        Me.ToolTip1.SetToolTip(Me.ed거래명세서프린터명, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel13
        '
        Appearance151.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance151.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance151.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel13.Appearance = Appearance151
        Me.UltraLabel13.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel13.FlatMode = True
        Me.UltraLabel13.Location = New System.Drawing.Point(12, 40)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(64, 16)
        Me.UltraLabel13.TabIndex = 6
        Me.UltraLabel13.Text = "출력양식:"
        '
        'ed거래명세서출력양식종류
        '
        Appearance152.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed거래명세서출력양식종류.Appearance = Appearance152
        Me.ed거래명세서출력양식종류.Location = New System.Drawing.Point(76, 36)
        Me.ed거래명세서출력양식종류.Name = "ed거래명세서출력양식종류"
        Me.ed거래명세서출력양식종류.ReadOnly = True
        Me.ed거래명세서출력양식종류.Size = New System.Drawing.Size(116, ROW_시재_비유동부채)
        Me.ed거래명세서출력양식종류.TabIndex = 7
        Me.ed거래명세서출력양식종류.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.ed거래명세서출력양식종류, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'chk거래명세서외상잔액표시여부
        '
        Me.chk거래명세서외상잔액표시여부.Enabled = False
        Me.chk거래명세서외상잔액표시여부.ForeColor = System.Drawing.Color.Black
        Me.chk거래명세서외상잔액표시여부.Location = New System.Drawing.Point(92, 60)
        Me.chk거래명세서외상잔액표시여부.Name = "chk거래명세서외상잔액표시여부"
        Me.chk거래명세서외상잔액표시여부.Size = New System.Drawing.Size(100, ROW_시재_자본잉여금)
        Me.chk거래명세서외상잔액표시여부.TabIndex = 8
        Me.chk거래명세서외상잔액표시여부.Text = "외상잔액표시"
        Me.ToolTip1.SetToolTip(Me.chk거래명세서외상잔액표시여부, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'llb만상웹사이트
        '
        Me.llb만상웹사이트.BackColor = System.Drawing.Color.Transparent
        Me.llb만상웹사이트.Location = New System.Drawing.Point(240, 212)
        Me.llb만상웹사이트.Name = "llb만상웹사이트"
        Me.llb만상웹사이트.Size = New System.Drawing.Size(100, 16)
        Me.llb만상웹사이트.TabIndex = 14
        Me.llb만상웹사이트.TabStop = True
        Me.llb만상웹사이트.Text = "www.vendor.example"
        '
        'llb환경설정
        '
        Me.llb환경설정.BackColor = System.Drawing.Color.Transparent
        Me.llb환경설정.Location = New System.Drawing.Point(180, 212)
        Me.llb환경설정.Name = "llb환경설정"
        Me.llb환경설정.Size = New System.Drawing.Size(56, 16)
        Me.llb환경설정.TabIndex = 14
        Me.llb환경설정.TabStop = True
        Me.llb환경설정.Text = "환경설정"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.UltraLabel8)
        Me.GroupBox5.Controls.Add(Me.ed일반보고서프린터명)
        Me.GroupBox5.Controls.Add(Me.UltraLabel6)
        Me.GroupBox5.Controls.Add(Me.ed일반보고서글꼴이름)
        Me.GroupBox5.Controls.Add(Me.UltraLabel16)
        Me.GroupBox5.Controls.Add(Me.UltraLabel17)
        Me.GroupBox5.Controls.Add(Me.ed일반보고서글꼴크기)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Location = New System.Drawing.Point(572, 60)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(192, 88)
        Me.GroupBox5.TabIndex = 12
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "일반보고서"
        '
        'UltraLabel8
        '
        Appearance153.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance153.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance153.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel8.Appearance = Appearance153
        Me.UltraLabel8.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel8.FlatMode = True
        Me.UltraLabel8.Location = New System.Drawing.Point(12, 20)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel8.TabIndex = 6
        Me.UltraLabel8.Text = "프린터명:"
        '
        'ed일반보고서프린터명
        '
        Appearance154.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed일반보고서프린터명.Appearance = Appearance154
        Me.ed일반보고서프린터명.Location = New System.Drawing.Point(76, 16)
        Me.ed일반보고서프린터명.Name = "ed일반보고서프린터명"
        Me.ed일반보고서프린터명.ReadOnly = True
        Me.ed일반보고서프린터명.Size = New System.Drawing.Size(108, ROW_시재_비유동부채)
        Me.ed일반보고서프린터명.TabIndex = 7
        Me.ed일반보고서프린터명.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.ed일반보고서프린터명, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel6
        '
        Appearance155.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance155.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance155.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel6.Appearance = Appearance155
        Me.UltraLabel6.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel6.FlatMode = True
        Me.UltraLabel6.Location = New System.Drawing.Point(12, 40)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel6.TabIndex = 6
        Me.UltraLabel6.Text = "글꼴이름:"
        '
        'ed일반보고서글꼴이름
        '
        Appearance156.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed일반보고서글꼴이름.Appearance = Appearance156
        Me.ed일반보고서글꼴이름.Location = New System.Drawing.Point(76, 36)
        Me.ed일반보고서글꼴이름.Name = "ed일반보고서글꼴이름"
        Me.ed일반보고서글꼴이름.ReadOnly = True
        Me.ed일반보고서글꼴이름.Size = New System.Drawing.Size(108, ROW_시재_비유동부채)
        Me.ed일반보고서글꼴이름.TabIndex = 7
        Me.ed일반보고서글꼴이름.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.ed일반보고서글꼴이름, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel16
        '
        Appearance157.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance157.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance157.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel16.Appearance = Appearance157
        Me.UltraLabel16.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel16.FlatMode = True
        Me.UltraLabel16.Location = New System.Drawing.Point(12, 60)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel16.TabIndex = 6
        Me.UltraLabel16.Text = "글꼴크기:"
        '
        'UltraLabel17
        '
        Appearance158.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance158.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance158.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel17.Appearance = Appearance158
        Me.UltraLabel17.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel17.FlatMode = True
        Me.UltraLabel17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel17.Location = New System.Drawing.Point(152, 56)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(ROW_시재_부채와자본총계, 20)
        Me.UltraLabel17.TabIndex = 6
        Me.UltraLabel17.Text = "mm"
        '
        'ed일반보고서글꼴크기
        '
        Appearance159.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed일반보고서글꼴크기.Appearance = Appearance159
        Me.ed일반보고서글꼴크기.Location = New System.Drawing.Point(76, 56)
        Me.ed일반보고서글꼴크기.Name = "ed일반보고서글꼴크기"
        Me.ed일반보고서글꼴크기.ReadOnly = True
        Me.ed일반보고서글꼴크기.Size = New System.Drawing.Size(76, ROW_시재_비유동부채)
        Me.ed일반보고서글꼴크기.TabIndex = 7
        Me.ed일반보고서글꼴크기.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.ed일반보고서글꼴크기, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'llb만상고객지원
        '
        Me.llb만상고객지원.BackColor = System.Drawing.Color.Transparent
        Me.llb만상고객지원.Location = New System.Drawing.Point(344, 212)
        Me.llb만상고객지원.Name = "llb만상고객지원"
        Me.llb만상고객지원.Size = New System.Drawing.Size(112, 16)
        Me.llb만상고객지원.TabIndex = 14
        Me.llb만상고객지원.TabStop = True
        Me.llb만상고객지원.Text = "telreno 고객지원센터"
        '
        'llb업데이트검사
        '
        Me.llb업데이트검사.BackColor = System.Drawing.Color.Transparent
        Me.llb업데이트검사.LinkColor = System.Drawing.Color.DarkCyan
        Me.llb업데이트검사.Location = New System.Drawing.Point(460, 212)
        Me.llb업데이트검사.Name = "llb업데이트검사"
        Me.llb업데이트검사.Size = New System.Drawing.Size(88, 16)
        Me.llb업데이트검사.TabIndex = 14
        Me.llb업데이트검사.TabStop = True
        Me.llb업데이트검사.Text = "업데이트 검사"
        '
        'llb다른ID로그인
        '
        Me.llb다른ID로그인.BackColor = System.Drawing.Color.Transparent
        Me.llb다른ID로그인.LinkColor = System.Drawing.Color.Green
        Me.llb다른ID로그인.Location = New System.Drawing.Point(552, 212)
        Me.llb다른ID로그인.Name = "llb다른ID로그인"
        Me.llb다른ID로그인.Size = New System.Drawing.Size(100, 16)
        Me.llb다른ID로그인.TabIndex = 14
        Me.llb다른ID로그인.TabStop = True
        Me.llb다른ID로그인.Text = "다른ID로 로그인"
        '
        'lbNotice2
        '
        Me.lbNotice2.BackColor = System.Drawing.Color.Transparent
        Me.lbNotice2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lbNotice2.Location = New System.Drawing.Point(464, 228)
        Me.lbNotice2.Name = "lbNotice2"
        Me.lbNotice2.Size = New System.Drawing.Size(224, 16)
        Me.lbNotice2.TabIndex = 13
        Me.lbNotice2.Text = "lbNotice2"
        Me.lbNotice2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'llb우편번호
        '
        Me.llb우편번호.BackColor = System.Drawing.Color.Transparent
        Me.llb우편번호.LinkColor = System.Drawing.Color.Red
        Me.llb우편번호.Location = New System.Drawing.Point(12, 212)
        Me.llb우편번호.Name = "llb우편번호"
        Me.llb우편번호.Size = New System.Drawing.Size(88, 16)
        Me.llb우편번호.TabIndex = 14
        Me.llb우편번호.TabStop = True
        Me.llb우편번호.Text = "우편번호 검색"
        '
        'llb거래처
        '
        Me.llb거래처.BackColor = System.Drawing.Color.Transparent
        Me.llb거래처.LinkColor = System.Drawing.Color.Green
        Me.llb거래처.Location = New System.Drawing.Point(104, 212)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(72, 16)
        Me.llb거래처.TabIndex = 14
        Me.llb거래처.TabStop = True
        Me.llb거래처.Text = "거래처 검색"
        '
        'llb로그아웃
        '
        Me.llb로그아웃.BackColor = System.Drawing.Color.Transparent
        Me.llb로그아웃.LinkColor = System.Drawing.Color.OrangeRed
        Me.llb로그아웃.Location = New System.Drawing.Point(656, 212)
        Me.llb로그아웃.Name = "llb로그아웃"
        Me.llb로그아웃.Size = New System.Drawing.Size(56, 16)
        Me.llb로그아웃.TabIndex = 14
        Me.llb로그아웃.TabStop = True
        Me.llb로그아웃.Text = "로그아웃"
        '
        'UltraLabel20
        '
        Appearance160.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance160.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraLabel20.Appearance = Appearance160
        Me.UltraLabel20.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel20.FlatMode = True
        Me.UltraLabel20.Location = New System.Drawing.Point(12, 240)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(124, 16)
        Me.UltraLabel20.TabIndex = 6
        Me.UltraLabel20.Text = "엑셀파일 저장 위치:"
        '
        'ed엑셀파일저장위치
        '
        Appearance161.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed엑셀파일저장위치.Appearance = Appearance161
        Me.ed엑셀파일저장위치.Location = New System.Drawing.Point(144, 236)
        Me.ed엑셀파일저장위치.Name = "ed엑셀파일저장위치"
        Me.ed엑셀파일저장위치.ReadOnly = True
        Me.ed엑셀파일저장위치.Size = New System.Drawing.Size(300, ROW_시재_비유동부채)
        Me.ed엑셀파일저장위치.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ed엑셀파일저장위치, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'tp작업통계
        '
        Me.tp작업통계.Controls.Add(Me.spread작업통계)
        Me.tp작업통계.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp작업통계.Name = "tp작업통계"
        Me.tp작업통계.Size = New System.Drawing.Size(826, 518)
        Me.tp작업통계.Tag = "작업통계"
        '
        'spread작업통계
        '
        Me.spread작업통계.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread작업통계.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread작업통계.Location = New System.Drawing.Point(0, 0)
        Me.spread작업통계.Name = "spread작업통계"
        Me.spread작업통계.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread작업통계_Sheet1})
        Me.spread작업통계.Size = New System.Drawing.Size(826, 518)
        Me.spread작업통계.TabIndex = 0
        Me.spread작업통계.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread작업통계_Sheet1
        '
        Me.spread작업통계_Sheet1.Reset()
        Me.spread작업통계_Sheet1.ColumnCount = 7
        Me.spread작업통계_Sheet1.RowCount = 15
        Me.spread작업통계_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(0, 0).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(0, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(0, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(0, 0).Text = "입금 전표"
        Me.spread작업통계_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.Separator = ","
        NumberCellType5.ShowSeparator = True
        Me.spread작업통계_Sheet1.Cells.Get(0, 2).CellType = NumberCellType5
        Me.spread작업통계_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(0, 2).Text = "12,345,678,901"
        Me.spread작업통계_Sheet1.Cells.Get(0, 3).Font = New System.Drawing.Font("굴림체", 9.0!)
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread작업통계_Sheet1.Cells.Get(0, 4).CellType = NumberCellType6
        Me.spread작업통계_Sheet1.Cells.Get(0, 4).Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.spread작업통계_Sheet1.Cells.Get(0, 4).Text = "12,345,678,901"
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.Separator = ","
        NumberCellType7.ShowSeparator = True
        Me.spread작업통계_Sheet1.Cells.Get(0, 5).CellType = NumberCellType7
        Me.spread작업통계_Sheet1.Cells.Get(0, 5).Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.spread작업통계_Sheet1.Cells.Get(0, 5).Text = "12,345,678,901"
        Me.spread작업통계_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(1, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread작업통계_Sheet1.Cells.Get(1, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(1, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(1, 0).Text = "출금 전표"
        Me.spread작업통계_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.spread작업통계_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(2, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(2, 0).Text = "매입 전표"
        Me.spread작업통계_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(2, 3).Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.spread작업통계_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(3, 0).Text = "매출 전표"
        Me.spread작업통계_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(4, 0).Text = "AS선출고 전표"
        Me.spread작업통계_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(5, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(5, 0).Text = "데모위탁 전표"
        Me.spread작업통계_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(6, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(6, 0).Text = "판매위탁 전표"
        Me.spread작업통계_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(7, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(7, 0).Text = "데모수탁 전표"
        Me.spread작업통계_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(8, 0).Border = ComplexBorder24
        Me.spread작업통계_Sheet1.Cells.Get(8, 0).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(8, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(8, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(8, 0).Text = "판매수탁 전표"
        Me.spread작업통계_Sheet1.Cells.Get(8, 1).Border = ComplexBorder28
        Me.spread작업통계_Sheet1.Cells.Get(8, 1).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(8, 2).Border = ComplexBorder29
        Me.spread작업통계_Sheet1.Cells.Get(8, 2).Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread작업통계_Sheet1.Cells.Get(8, 3).Border = ComplexBorder30
        Me.spread작업통계_Sheet1.Cells.Get(8, 3).Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.spread작업통계_Sheet1.Cells.Get(8, 4).Border = ComplexBorder31
        Me.spread작업통계_Sheet1.Cells.Get(8, 5).Border = ComplexBorder32
        Me.spread작업통계_Sheet1.Cells.Get(8, 6).Border = ComplexBorder33
        Me.spread작업통계_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(9, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(9, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(9, 0).Text = "전표 입력 개수"
        Me.spread작업통계_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(10, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(10, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(10, 0).Text = "전표 수정 개수"
        Me.spread작업통계_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(11, 0).Border = ComplexBorder34
        Me.spread작업통계_Sheet1.Cells.Get(11, 0).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(11, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(11, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(11, 0).Text = "전표 폐기 개수"
        Me.spread작업통계_Sheet1.Cells.Get(11, 1).Border = ComplexBorder25
        Me.spread작업통계_Sheet1.Cells.Get(11, 1).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(11, 2).Border = ComplexBorder26
        Me.spread작업통계_Sheet1.Cells.Get(11, 2).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(11, 3).Border = ComplexBorder27
        Me.spread작업통계_Sheet1.Cells.Get(11, 3).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(11, 4).Border = ComplexBorder23
        Me.spread작업통계_Sheet1.Cells.Get(11, 4).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(11, 5).Border = ComplexBorder35
        Me.spread작업통계_Sheet1.Cells.Get(11, 5).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(11, 6).Border = ComplexBorder36
        Me.spread작업통계_Sheet1.Cells.Get(11, 6).ForeColor = System.Drawing.Color.Red
        Me.spread작업통계_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(12, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(12, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(12, 0).Text = "등록된 거래처 수"
        Me.spread작업통계_Sheet1.Cells.Get(13, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(13, 0).Border = ComplexBorder37
        Me.spread작업통계_Sheet1.Cells.Get(13, 0).Locked = True
        Me.spread작업통계_Sheet1.Cells.Get(13, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(13, 0).Text = "등록된 품목 개수"
        Me.spread작업통계_Sheet1.Cells.Get(13, 1).Border = ComplexBorder38
        Me.spread작업통계_Sheet1.Cells.Get(13, 2).Border = ComplexBorder39
        Me.spread작업통계_Sheet1.Cells.Get(13, 3).Border = ComplexBorder40
        Me.spread작업통계_Sheet1.Cells.Get(13, 4).Border = ComplexBorder41
        Me.spread작업통계_Sheet1.Cells.Get(13, 5).Border = ComplexBorder42
        Me.spread작업통계_Sheet1.Cells.Get(13, 6).Border = ComplexBorder43
        Me.spread작업통계_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread작업통계_Sheet1.Cells.Get(14, 0).ColumnSpan = 7
        Me.spread작업통계_Sheet1.Cells.Get(14, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread작업통계_Sheet1.Cells.Get(14, 0).ParseFormatString = "G"
        Me.spread작업통계_Sheet1.Cells.Get(14, 0).Text = "* 금액은 세액포함 금액"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "항목"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "개수"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "당일 금액"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "개수"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "전일 금액"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "증감 금액"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "비고"
        Me.spread작업통계_Sheet1.Columns.Get(0).Label = "항목"
        Me.spread작업통계_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Columns.Get(0).Width = 116.0!
        Me.spread작업통계_Sheet1.Columns.Get(1).Label = "개수"
        Me.spread작업통계_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Columns.Get(1).Width = 53.0!
        Me.spread작업통계_Sheet1.Columns.Get(2).Label = "당일 금액"
        Me.spread작업통계_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Columns.Get(2).Width = 104.0!
        Me.spread작업통계_Sheet1.Columns.Get(3).Label = "개수"
        Me.spread작업통계_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Columns.Get(3).Width = 52.0!
        Me.spread작업통계_Sheet1.Columns.Get(4).Label = "전일 금액"
        Me.spread작업통계_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Columns.Get(4).Width = 108.0!
        Me.spread작업통계_Sheet1.Columns.Get(5).Label = "증감 금액"
        Me.spread작업통계_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread작업통계_Sheet1.Columns.Get(6).Label = "비고"
        Me.spread작업통계_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Columns.Get(6).Width = 80.0!
        Me.spread작업통계_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread작업통계_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread작업통계_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.Rows.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread작업통계_Sheet1.SheetName = "Sheet1"
        '
        'tp당일시재
        '
        Me.tp당일시재.Controls.Add(Me.spread시재)
        Me.tp당일시재.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp당일시재.Name = "tp당일시재"
        Me.tp당일시재.Size = New System.Drawing.Size(826, 518)
        Me.tp당일시재.Tag = "당일시재"
        '
        'spread시재
        '
        Me.spread시재.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread시재.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread시재.Location = New System.Drawing.Point(0, 0)
        Me.spread시재.Name = "spread시재"
        Me.spread시재.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread시재_Sheet1})
        Me.spread시재.Size = New System.Drawing.Size(826, 518)
        Me.spread시재.TabIndex = 1
        Me.spread시재.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread시재_Sheet1
        '
        Me.spread시재_Sheet1.Reset()
        Me.spread시재_Sheet1.ColumnCount = 5
        Me.spread시재_Sheet1.RowCount = 30
        Me.spread시재_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(0, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(0, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(0, 0).Text = "현금잔액"
        Me.spread시재_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(1, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(1, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(1, 0).Text = "은행잔액"
        Me.spread시재_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(2, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(2, 0).Text = "외상매출금잔액"
        Me.spread시재_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(3, 0).ForeColor = System.Drawing.Color.Green
        Me.spread시재_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spread시재_Sheet1.Cells.Get(3, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(3, 0).Text = "(카드잔액)"
        Me.spread시재_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(4, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(4, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(4, 0).Text = "받을어음"
        Me.spread시재_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(5, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(5, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(5, 0).Text = "단기대여금"
        Me.spread시재_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(6, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(6, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(6, 0).Text = "기타당좌자산"
        Me.spread시재_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(7, 0).ForeColor = System.Drawing.Color.Red
        Me.spread시재_Sheet1.Cells.Get(7, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spread시재_Sheet1.Cells.Get(7, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(7, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(7, 0).Text = "(당좌자산 합계)"
        Me.spread시재_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(8, 0).ForeColor = System.Drawing.Color.Red
        Me.spread시재_Sheet1.Cells.Get(8, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(8, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(8, 0).Text = "재고자산(추정치)"
        Me.spread시재_Sheet1.Cells.Get(8, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread시재_Sheet1.Cells.Get(8, 4).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(8, 4).Text = "% 재고장 참조"
        Me.spread시재_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(9, 0).ForeColor = System.Drawing.Color.Red
        Me.spread시재_Sheet1.Cells.Get(9, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(9, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(9, 0).Text = "비유동자산"
        Me.spread시재_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(10, 0).ForeColor = System.Drawing.Color.Red
        Me.spread시재_Sheet1.Cells.Get(10, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(10, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(10, 0).Text = "기타비유동자산"
        Me.spread시재_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(11, 0).Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread시재_Sheet1.Cells.Get(11, 0).ForeColor = System.Drawing.Color.Red
        Me.spread시재_Sheet1.Cells.Get(11, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(11, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(11, 0).Text = "(자산 총계)"
        Me.spread시재_Sheet1.Cells.Get(11, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(11, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(11, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(11, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(12, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(12, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(12, 0).Text = "외상매입금"
        Me.spread시재_Sheet1.Cells.Get(13, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(13, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(13, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(13, 0).Text = "지급어음"
        Me.spread시재_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(14, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(14, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(14, 0).Text = "미지급금"
        Me.spread시재_Sheet1.Cells.Get(15, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(15, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(15, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(15, 0).Text = "단기차입금"
        Me.spread시재_Sheet1.Cells.Get(16, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(16, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(16, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(16, 0).Text = "선수금"
        Me.spread시재_Sheet1.Cells.Get(17, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(17, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(17, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(17, 0).Text = "예수금"
        Me.spread시재_Sheet1.Cells.Get(18, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(18, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(18, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(18, 0).Text = "가수금"
        Me.spread시재_Sheet1.Cells.Get(19, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(19, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.spread시재_Sheet1.Cells.Get(19, 0).Locked = True
        Me.spread시재_Sheet1.Cells.Get(19, 0).ParseFormatString = "G"
        Me.spread시재_Sheet1.Cells.Get(19, 0).Text = "기타유동부채"
        Me.spread시재_Sheet1.Cells.Get(20, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.spread시재_Sheet1.Cells.Get(20, 0).ForeColor = System.Drawing.Color.Blue
    End Sub

End Class
