Partial Class ProductInfoForm2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductInfoForm2))
        Dim UltraToolbar1_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbar
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim ButtomTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtomTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtomTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim ButtomTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance2 As Infragistics.Win.Appearance
        Dim ButtomTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance3 As Infragistics.Win.Appearance
        Dim ButtomTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Appearance6 As Infragistics.Win.Appearance
        Dim ButtomTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool
        UltraToolbar1_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Appearance7 = New Infragistics.Win.Appearance
        ButtomTool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("이전자료")
        ButtomTool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("다음자료")
        ButtomTool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        ButtomTool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("이전자료")
        Appearance2 = New Infragistics.Win.Appearance
        ButtomTool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("다음자료")
        Appearance3 = New Infragistics.Win.Appearance
        ButtomTool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Appearance6 = New Infragistics.Win.Appearance
        ButtomTool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("은행정보")
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed상품명 = New System.Windows.Forms.TextBox
        Me.cb상품분류 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed상품규격 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed상품단위 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed상품기초재고 = New System.Windows.Forms.TextBox
        Me.ed상품매입가격 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed상품도매출가격 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed상품소매출가격 = New System.Windows.Forms.TextBox
        Me.btn상품분류등록 = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ed상품설명 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed상품코드 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed상품제조사 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed상품모델명 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed상품검색키워드 = New System.Windows.Forms.TextBox
        Me.ed상품매출계정 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed상품카드부가율 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed상품최대주문허용수량 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.chk상품단종여부 = New System.Windows.Forms.CheckBox
        Me.chk상품폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed상품단종일자 = New System.Windows.Forms.TextBox
        Me.gb기초재고 = New System.Windows.Forms.GroupBox
        Me.edAS입고기초재고 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.ed데모입고기초재고 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed수탁입고기초재고 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ed데모출고기초수량 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.ed위탁출고기초수량 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ed기초매입가격 = New System.Windows.Forms.TextBox
        Me.btn코드생성 = New System.Windows.Forms.Button
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm6210_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm6210_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.btnClose = New Infragistics.Win.Misc.UltraButton
        Me.chk매입가격세액포함 = New System.Windows.Forms.CheckBox
        Me.chk매출가격세액포함 = New System.Windows.Forms.CheckBox
        Me.spread매출단가 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm매출가격자료추가 = New System.Windows.Forms.MenuItem
        Me.spread매출단가_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ed적정재고수량 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.chk발주서자동등록 = New System.Windows.Forms.CheckBox
        Me.gb기초재고.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출단가, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출단가_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "분류:"
        '
        'ed상품명
        '
        Me.ed상품명.Location = New System.Drawing.Point(100, 136)
        Me.ed상품명.Name = "ed상품명"
        Me.ed상품명.Size = New System.Drawing.Size(620, 21)
        Me.ed상품명.TabIndex = 8
        Me.ed상품명.Text = "TextBox1"
        '
        'cb상품분류
        '
        Me.cb상품분류.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cb상품분류.Location = New System.Drawing.Point(100, 40)
        Me.cb상품분류.MaxDropDownItems = 32
        Me.cb상품분류.Name = "cb상품분류"
        Me.cb상품분류.Size = New System.Drawing.Size(304, 20)
        Me.cb상품분류.TabIndex = 2
        Me.cb상품분류.Text = "ComboBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "품명:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "규격:"
        '
        'ed상품규격
        '
        Me.ed상품규격.Location = New System.Drawing.Point(100, 160)
        Me.ed상품규격.Name = "ed상품규격"
        Me.ed상품규격.Size = New System.Drawing.Size(304, 21)
        Me.ed상품규격.TabIndex = 9
        Me.ed상품규격.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 188)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "단위:"
        '
        'ed상품단위
        '
        Me.ed상품단위.Location = New System.Drawing.Point(100, 184)
        Me.ed상품단위.Name = "ed상품단위"
        Me.ed상품단위.Size = New System.Drawing.Size(304, 21)
        Me.ed상품단위.TabIndex = 10
        Me.ed상품단위.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "상품기초:"
        '
        'ed상품기초재고
        '
        Me.ed상품기초재고.Location = New System.Drawing.Point(84, 40)
        Me.ed상품기초재고.Name = "ed상품기초재고"
        Me.ed상품기초재고.Size = New System.Drawing.Size(96, 21)
        Me.ed상품기초재고.TabIndex = 2
        Me.ed상품기초재고.Text = "TextBox1"
        Me.ed상품기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed상품매입가격
        '
        Me.ed상품매입가격.Location = New System.Drawing.Point(324, 284)
        Me.ed상품매입가격.Name = "ed상품매입가격"
        Me.ed상품매입가격.TabIndex = 31
        Me.ed상품매입가격.Text = "123,456,789"
        Me.ed상품매입가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(236, 288)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "매입가격:"
        '
        'ed상품도매출가격
        '
        Me.ed상품도매출가격.Location = New System.Drawing.Point(324, 332)
        Me.ed상품도매출가격.Name = "ed상품도매출가격"
        Me.ed상품도매출가격.TabIndex = 41
        Me.ed상품도매출가격.Text = "TextBox1"
        Me.ed상품도매출가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(236, 336)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 16)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "도매출가격:"
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(236, 360)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 16)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "소매출가격:"
        '
        'ed상품소매출가격
        '
        Me.ed상품소매출가격.Location = New System.Drawing.Point(324, 356)
        Me.ed상품소매출가격.Name = "ed상품소매출가격"
        Me.ed상품소매출가격.TabIndex = 42
        Me.ed상품소매출가격.Text = "TextBox1"
        Me.ed상품소매출가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn상품분류등록
        '
        Me.btn상품분류등록.Font = New System.Drawing.Font("굴림체", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn상품분류등록.Location = New System.Drawing.Point(408, 40)
        Me.btn상품분류등록.Name = "btn상품분류등록"
        Me.btn상품분류등록.Size = New System.Drawing.Size(32, 20)
        Me.btn상품분류등록.TabIndex = 3
        Me.btn상품분류등록.Text = "..."
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ed상품설명
        '
        Me.ed상품설명.Location = New System.Drawing.Point(100, 212)
        Me.ed상품설명.Name = "ed상품설명"
        Me.ed상품설명.Size = New System.Drawing.Size(620, 21)
        Me.ed상품설명.TabIndex = 11
        Me.ed상품설명.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 216)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "상세설명:"
        '
        'ed상품코드
        '
        Me.ed상품코드.Location = New System.Drawing.Point(100, 64)
        Me.ed상품코드.Name = "ed상품코드"
        Me.ed상품코드.Size = New System.Drawing.Size(304, 21)
        Me.ed상품코드.TabIndex = 4
        Me.ed상품코드.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "품번:"
        '
        'ed상품제조사
        '
        Me.ed상품제조사.Location = New System.Drawing.Point(100, 88)
        Me.ed상품제조사.Name = "ed상품제조사"
        Me.ed상품제조사.Size = New System.Drawing.Size(304, 21)
        Me.ed상품제조사.TabIndex = 6
        Me.ed상품제조사.Text = "TextBox1"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 92)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "제조사:"
        '
        'ed상품모델명
        '
        Me.ed상품모델명.Location = New System.Drawing.Point(100, 112)
        Me.ed상품모델명.Name = "ed상품모델명"
        Me.ed상품모델명.Size = New System.Drawing.Size(304, 21)
        Me.ed상품모델명.TabIndex = 7
        Me.ed상품모델명.Text = "TextBox1"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(12, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "모델명:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 240)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "키워드:"
        '
        'ed상품검색키워드
        '
        Me.ed상품검색키워드.Location = New System.Drawing.Point(100, 236)
        Me.ed상품검색키워드.Name = "ed상품검색키워드"
        Me.ed상품검색키워드.Size = New System.Drawing.Size(620, 21)
        Me.ed상품검색키워드.TabIndex = 12
        Me.ed상품검색키워드.Text = "TextBox1"
        '
        'ed상품매출계정
        '
        Me.ed상품매출계정.Location = New System.Drawing.Point(100, 260)
        Me.ed상품매출계정.Name = "ed상품매출계정"
        Me.ed상품매출계정.TabIndex = 13
        Me.ed상품매출계정.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(12, 264)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "매출계정:"
        '
        'ed상품카드부가율
        '
        Me.ed상품카드부가율.Location = New System.Drawing.Point(100, 284)
        Me.ed상품카드부가율.Name = "ed상품카드부가율"
        Me.ed상품카드부가율.Size = New System.Drawing.Size(76, 21)
        Me.ed상품카드부가율.TabIndex = 14
        Me.ed상품카드부가율.Text = "TextBox1"
        Me.ed상품카드부가율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(12, 288)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "카드부가율:"
        '
        'ed상품최대주문허용수량
        '
        Me.ed상품최대주문허용수량.Location = New System.Drawing.Point(100, 308)
        Me.ed상품최대주문허용수량.Name = "ed상품최대주문허용수량"
        Me.ed상품최대주문허용수량.TabIndex = 15
        Me.ed상품최대주문허용수량.Text = "TextBox1"
        Me.ed상품최대주문허용수량.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 312)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "주문허용수량:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(184, 288)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 16)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "%"
        '
        'chk상품단종여부
        '
        Me.chk상품단종여부.Location = New System.Drawing.Point(12, 396)
        Me.chk상품단종여부.Name = "chk상품단종여부"
        Me.chk상품단종여부.Size = New System.Drawing.Size(76, 20)
        Me.chk상품단종여부.TabIndex = 20
        Me.chk상품단종여부.Text = "단종여부"
        '
        'chk상품폐기여부
        '
        Me.chk상품폐기여부.Enabled = False
        Me.chk상품폐기여부.Location = New System.Drawing.Point(12, 424)
        Me.chk상품폐기여부.Name = "chk상품폐기여부"
        Me.chk상품폐기여부.Size = New System.Drawing.Size(80, 20)
        Me.chk상품폐기여부.TabIndex = 22
        Me.chk상품폐기여부.Text = "폐기여부"
        '
        'ed상품단종일자
        '
        Me.ed상품단종일자.Location = New System.Drawing.Point(100, 396)
        Me.ed상품단종일자.Name = "ed상품단종일자"
        Me.ed상품단종일자.ReadOnly = True
        Me.ed상품단종일자.TabIndex = 21
        Me.ed상품단종일자.TabStop = False
        Me.ed상품단종일자.Text = "상품단종일자"
        '
        'gb기초재고
        '
        Me.gb기초재고.Controls.Add(Me.ed상품기초재고)
        Me.gb기초재고.Controls.Add(Me.Label6)
        Me.gb기초재고.Controls.Add(Me.edAS입고기초재고)
        Me.gb기초재고.Controls.Add(Me.Label18)
        Me.gb기초재고.Controls.Add(Me.ed데모입고기초재고)
        Me.gb기초재고.Controls.Add(Me.Label19)
        Me.gb기초재고.Controls.Add(Me.Label20)
        Me.gb기초재고.Controls.Add(Me.ed수탁입고기초재고)
        Me.gb기초재고.Controls.Add(Me.Label21)
        Me.gb기초재고.Controls.Add(Me.ed데모출고기초수량)
        Me.gb기초재고.Controls.Add(Me.Label22)
        Me.gb기초재고.Controls.Add(Me.ed위탁출고기초수량)
        Me.gb기초재고.Controls.Add(Me.Label23)
        Me.gb기초재고.Controls.Add(Me.ed기초매입가격)
        Me.gb기초재고.Location = New System.Drawing.Point(436, 268)
        Me.gb기초재고.Name = "gb기초재고"
        Me.gb기초재고.Size = New System.Drawing.Size(192, 220)
        Me.gb기초재고.TabIndex = 50
        Me.gb기초재고.TabStop = False
        Me.gb기초재고.Text = "기초재고"
        '
        'edAS입고기초재고
        '
        Me.edAS입고기초재고.Location = New System.Drawing.Point(84, 64)
        Me.edAS입고기초재고.Name = "edAS입고기초재고"
        Me.edAS입고기초재고.ReadOnly = True
        Me.edAS입고기초재고.Size = New System.Drawing.Size(96, 21)
        Me.edAS입고기초재고.TabIndex = 3
        Me.edAS입고기초재고.Text = "TextBox1"
        Me.edAS입고기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(12, 68)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "AS입고:"
        '
        'ed데모입고기초재고
        '
        Me.ed데모입고기초재고.Location = New System.Drawing.Point(84, 84)
        Me.ed데모입고기초재고.Name = "ed데모입고기초재고"
        Me.ed데모입고기초재고.Size = New System.Drawing.Size(96, 21)
        Me.ed데모입고기초재고.TabIndex = 4
        Me.ed데모입고기초재고.Text = "TextBox1"
        Me.ed데모입고기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(12, 88)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "데모수탁:"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(12, 108)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "판매수탁:"
        '
        'ed수탁입고기초재고
        '
        Me.ed수탁입고기초재고.Location = New System.Drawing.Point(84, 104)
        Me.ed수탁입고기초재고.Name = "ed수탁입고기초재고"
        Me.ed수탁입고기초재고.Size = New System.Drawing.Size(96, 21)
        Me.ed수탁입고기초재고.TabIndex = 5
        Me.ed수탁입고기초재고.Text = "TextBox1"
        Me.ed수탁입고기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(12, 128)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 30
        Me.Label21.Text = "데모위탁:"
        '
        'ed데모출고기초수량
        '
        Me.ed데모출고기초수량.Location = New System.Drawing.Point(84, 124)
        Me.ed데모출고기초수량.Name = "ed데모출고기초수량"
        Me.ed데모출고기초수량.Size = New System.Drawing.Size(96, 21)
        Me.ed데모출고기초수량.TabIndex = 6
        Me.ed데모출고기초수량.Text = "TextBox1"
        Me.ed데모출고기초수량.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(12, 148)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 30
        Me.Label22.Text = "판매위탁:"
        '
        'ed위탁출고기초수량
        '
        Me.ed위탁출고기초수량.Location = New System.Drawing.Point(84, 144)
        Me.ed위탁출고기초수량.Name = "ed위탁출고기초수량"
        Me.ed위탁출고기초수량.Size = New System.Drawing.Size(96, 21)
        Me.ed위탁출고기초수량.TabIndex = 7
        Me.ed위탁출고기초수량.Text = "TextBox1"
        Me.ed위탁출고기초수량.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(12, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 16)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "기초매입가:"
        '
        'ed기초매입가격
        '
        Me.ed기초매입가격.Location = New System.Drawing.Point(84, 20)
        Me.ed기초매입가격.Name = "ed기초매입가격"
        Me.ed기초매입가격.Size = New System.Drawing.Size(96, 21)
        Me.ed기초매입가격.TabIndex = 1
        Me.ed기초매입가격.Text = "TextBox1"
        Me.ed기초매입가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btn코드생성
        '
        Me.btn코드생성.Font = New System.Drawing.Font("굴림체", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn코드생성.Location = New System.Drawing.Point(408, 64)
        Me.btn코드생성.Name = "btn코드생성"
        Me.btn코드생성.Size = New System.Drawing.Size(32, 20)
        Me.btn코드생성.TabIndex = 5
        Me.btn코드생성.TabStop = False
        Me.btn코드생성.Text = "..."
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1_Toolbars_Dock_Area_Left.DockedColumn = 0
        UltraToolbar1_Toolbars_Dock_Area_Left.DockedRow = 0
        Appearance7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        UltraToolbar1_Toolbars_Dock_Area_Left.Settings.Appearance = Appearance7
        UltraToolbar1_Toolbars_Dock_Area_Left.Text = "UltraToolbar1"
        ButtomTool3.InstanceProps.IsFirstInGroup = True
        UltraToolbar1_Toolbars_Dock_Area_Left.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtomTool1, ButtomTool2, ButtomTool3})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1_Toolbars_Dock_Area_Left})
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtomTool7.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtomTool7.SharedProps.Caption = "이전자료"
        ButtomTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtomTool8.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtomTool8.SharedProps.Caption = "다음자료"
        ButtomTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance6.Image = resources.GetObject("Appearance4.Image")
        ButtomTool9.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtomTool9.SharedProps.Caption = "닫기"
        ButtomTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtomTool16.SharedProps.Caption = "은행정보"
        ButtomTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtomTool7, ButtomTool8, ButtomTool9, ButtomTool16})
        '
        '_frm6210_Toolbars_Dock_Area_Top
        '
        Me._frm6210_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm6210_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm6210_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm6210_Toolbars_Dock_Area_Top.Name = "_frm6210_Toolbars_Dock_Area_Top"
        Me._frm6210_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(742, 27)
        Me._frm6210_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Bottom
        '
        Me._frm6210_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm6210_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm6210_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 512)
        Me._frm6210_Toolbars_Dock_Area_Bottom.Name = "_frm6210_Toolbars_Dock_Area_Bottom"
        Me._frm6210_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(742, 0)
        Me._frm6210_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Left
        '
        Me._frm6210_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm6210_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm6210_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm6210_Toolbars_Dock_Area_Left.Name = "_frm6210_Toolbars_Dock_Area_Left"
        Me._frm6210_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 485)
        Me._frm6210_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm6210_Toolbars_Dock_Area_Right
        '
        Me._frm6210_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm6210_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm6210_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm6210_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm6210_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(742, 27)
        Me._frm6210_Toolbars_Dock_Area_Right.Name = "_frm6210_Toolbars_Dock_Area_Right"
        Me._frm6210_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 485)
        Me._frm6210_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btnAppend.Location = New System.Drawing.Point(644, 388)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(88, 24)
        Me.btnAppend.TabIndex = 60
        Me.btnAppend.Text = "추가(F12)"
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btnWrite.Location = New System.Drawing.Point(644, 420)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(88, 24)
        Me.btnWrite.TabIndex = 61
        Me.btnWrite.Text = "기록(F12)"
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btnClose.Location = New System.Drawing.Point(644, 464)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(88, 24)
        Me.btnClose.TabIndex = 62
        Me.btnClose.Text = "닫기"
        '
        'chk매입가격세액포함
        '
        Me.chk매입가격세액포함.Enabled = False
        Me.chk매입가격세액포함.Location = New System.Drawing.Point(236, 264)
        Me.chk매입가격세액포함.Name = "chk매입가격세액포함"
        Me.chk매입가격세액포함.Size = New System.Drawing.Size(136, 20)
        Me.chk매입가격세액포함.TabIndex = 30
        Me.chk매입가격세액포함.TabStop = False
        Me.chk매입가격세액포함.Text = "매입가격 세액포함"
        '
        'chk매출가격세액포함
        '
        Me.chk매출가격세액포함.Enabled = False
        Me.chk매출가격세액포함.Location = New System.Drawing.Point(236, 312)
        Me.chk매출가격세액포함.Name = "chk매출가격세액포함"
        Me.chk매출가격세액포함.Size = New System.Drawing.Size(132, 20)
        Me.chk매출가격세액포함.TabIndex = 40
        Me.chk매출가격세액포함.TabStop = False
        Me.chk매출가격세액포함.Text = "매출가격 세액포함"
        '
        'spread매출단가
        '
        Me.spread매출단가.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.spread매출단가.ContextMenu = Me.ContextMenu1
        Me.spread매출단가.EditModeReplace = True
        Me.spread매출단가.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출단가.Location = New System.Drawing.Point(232, 380)
        Me.spread매출단가.Name = "spread매출단가"
        Me.spread매출단가.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출단가_Sheet1})
        Me.spread매출단가.Size = New System.Drawing.Size(192, 108)
        Me.spread매출단가.TabIndex = 43
        Me.spread매출단가.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm매출가격자료추가})
        '
        'pm매출가격자료추가
        '
        Me.pm매출가격자료추가.Index = 0
        Me.pm매출가격자료추가.Text = "자료 추가"
        '
        'spread매출단가_Sheet1
        '
        Me.spread매출단가_Sheet1.Reset()
        Me.spread매출단가_Sheet1.ColumnCount = 9
        Me.spread매출단가_Sheet1.RowCount = 50
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "자료순서"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "매출가격"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "세액포함"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "사용여부"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "등록일시"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "등록자"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수정일시"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "수정자"
        Me.spread매출단가_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.spread매출단가_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread매출단가_Sheet1.Columns.Get(1).Label = "자료순서"
        Me.spread매출단가_Sheet1.Columns.Get(1).Width = 59.0!
        Me.spread매출단가_Sheet1.Columns.Get(2).Label = "매출가격"
        Me.spread매출단가_Sheet1.Columns.Get(2).Width = 90.0!
        Me.spread매출단가_Sheet1.Columns.Get(3).Label = "세액포함"
        Me.spread매출단가_Sheet1.Columns.Get(3).Width = 59.0!
        Me.spread매출단가_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출단가_Sheet1.RowHeader.Columns.Get(0).Width = 23.0!
        Me.spread매출단가_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.spread매출단가_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread매출단가_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.spread매출단가_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.spread매출단가_Sheet1.SheetName = "Sheet1"
        '
        'ed적정재고수량
        '
        Me.ed적정재고수량.Enabled = False
        Me.ed적정재고수량.Location = New System.Drawing.Point(100, 332)
        Me.ed적정재고수량.Name = "ed적정재고수량"
        Me.ed적정재고수량.TabIndex = 16
        Me.ed적정재고수량.Text = "TextBox1"
        Me.ed적정재고수량.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(12, 336)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 16)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "적정재고수량:"
        '
        'chk발주서자동등록
        '
        Me.chk발주서자동등록.Enabled = False
        Me.chk발주서자동등록.Location = New System.Drawing.Point(12, 360)
        Me.chk발주서자동등록.Name = "chk발주서자동등록"
        Me.chk발주서자동등록.Size = New System.Drawing.Size(212, 20)
        Me.chk발주서자동등록.TabIndex = 17
        Me.chk발주서자동등록.Text = "재고 미달 시 발주서에 자동등록"
        '
        'ProductInfoForm2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(742, 512)
        Me.Controls.Add(Me.spread매출단가)
        Me.Controls.Add(Me.btnAppend)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.gb기초재고)
        Me.Controls.Add(Me.chk상품단종여부)
        Me.Controls.Add(Me.btn상품분류등록)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ed상품명)
        Me.Controls.Add(Me.ed상품규격)
        Me.Controls.Add(Me.ed상품단위)
        Me.Controls.Add(Me.ed상품매입가격)
        Me.Controls.Add(Me.ed상품도매출가격)
        Me.Controls.Add(Me.ed상품소매출가격)
        Me.Controls.Add(Me.ed상품설명)
        Me.Controls.Add(Me.ed상품코드)
        Me.Controls.Add(Me.ed상품제조사)
        Me.Controls.Add(Me.ed상품모델명)
        Me.Controls.Add(Me.ed상품검색키워드)
        Me.Controls.Add(Me.ed상품매출계정)
        Me.Controls.Add(Me.ed상품카드부가율)
        Me.Controls.Add(Me.ed상품최대주문허용수량)
        Me.Controls.Add(Me.cb상품분류)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.chk상품폐기여부)
        Me.Controls.Add(Me.ed상품단종일자)
        Me.Controls.Add(Me.btn코드생성)
        Me.Controls.Add(Me.chk매입가격세액포함)
        Me.Controls.Add(Me.chk매출가격세액포함)
        Me.Controls.Add(Me.ed적정재고수량)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.chk발주서자동등록)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm6210_Toolbars_Dock_Area_Bottom)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6140"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "6140-상품정보"
        Me.gb기초재고.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출단가, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출단가_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
