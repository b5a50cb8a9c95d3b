Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance88 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance80 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'pnl사내게시판_검색조건
        '
        Me.pnl사내게시판_검색조건.Location = New System.Drawing.Point(0, 28)
        Me.pnl사내게시판_검색조건.Name = "pnl사내게시판_검색조건"
        Me.pnl사내게시판_검색조건.Size = New System.Drawing.Size(826, 60)
        Me.pnl사내게시판_검색조건.TabIndex = 20
        '
        'scb사내게시판_자료종류
        '
        ValueListItem6.DataValue = "0"
        ValueListItem6.DisplayText = "전체"
        ValueListItem7.DataValue = "1"
        ValueListItem7.DisplayText = "공지사항"
        ValueListItem8.DataValue = "2"
        ValueListItem8.DisplayText = "참조자료"
        ValueListItem9.DataValue = "3"
        ValueListItem9.DisplayText = "업무지시"
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "업무계획"
        ValueListItem4.DataValue = "5"
        ValueListItem4.DisplayText = "개인일정"
        Me.scb사내게시판_자료종류.Items.Add(ValueListItem6)
        Me.scb사내게시판_자료종류.Items.Add(ValueListItem7)
        Me.scb사내게시판_자료종류.Items.Add(ValueListItem8)
        Me.scb사내게시판_자료종류.Items.Add(ValueListItem9)
        Me.scb사내게시판_자료종류.Items.Add(ValueListItem3)
        Me.scb사내게시판_자료종류.Items.Add(ValueListItem4)
        Me.scb사내게시판_자료종류.Location = New System.Drawing.Point(72, 8)
        Me.scb사내게시판_자료종류.Name = "scb사내게시판_자료종류"
        Me.scb사내게시판_자료종류.Size = New System.Drawing.Size(92, 21)
        Me.scb사내게시판_자료종류.TabIndex = 1
        Me.scb사내게시판_자료종류.Text = "UltraComboEditor1"
        '
        'chk사내게시판_등록시간
        '
        Me.chk사내게시판_등록시간.ForeColor = System.Drawing.Color.Green
        Me.chk사내게시판_등록시간.Location = New System.Drawing.Point(380, 8)
        Me.chk사내게시판_등록시간.Name = "chk사내게시판_등록시간"
        Me.chk사내게시판_등록시간.Size = New System.Drawing.Size(76, 20)
        Me.chk사내게시판_등록시간.TabIndex = 20
        Me.chk사내게시판_등록시간.Text = "시작시간"
        '
        'sdt사내게시판_시작일자
        '
        Me.sdt사내게시판_시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.sdt사내게시판_시작일자.Location = New System.Drawing.Point(72, 32)
        Me.sdt사내게시판_시작일자.Name = "sdt사내게시판_시작일자"
        Me.sdt사내게시판_시작일자.Size = New System.Drawing.Size(92, 21)
        Me.sdt사내게시판_시작일자.TabIndex = 7
        '
        'btn사내게시판_검색
        '
        Me.btn사내게시판_검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn사내게시판_검색.Location = New System.Drawing.Point(428, 30)
        Me.btn사내게시판_검색.Name = "btn사내게시판_검색"
        Me.btn사내게시판_검색.Size = New System.Drawing.Size(64, 24)
        Me.btn사내게시판_검색.TabIndex = 10
        Me.btn사내게시판_검색.Text = "검색"
        '
        'sed사내게시판_검색어
        '
        Me.sed사내게시판_검색어.Location = New System.Drawing.Point(328, 32)
        Me.sed사내게시판_검색어.Name = "sed사내게시판_검색어"
        Me.sed사내게시판_검색어.Size = New System.Drawing.Size(96, 21)
        Me.sed사내게시판_검색어.TabIndex = 9
        Me.sed사내게시판_검색어.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(280, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "검색어:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "검색기간:"
        '
        'sdt사내게시판_종료일자
        '
        Me.sdt사내게시판_종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.sdt사내게시판_종료일자.Location = New System.Drawing.Point(176, 32)
        Me.sdt사내게시판_종료일자.Name = "sdt사내게시판_종료일자"
        Me.sdt사내게시판_종료일자.Size = New System.Drawing.Size(92, 21)
        Me.sdt사내게시판_종료일자.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label5.Location = New System.Drawing.Point(164, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "~"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "자료종류:"
        '
        'sed사내게시판_자료개수
        '
        Me.sed사내게시판_자료개수.BackColor = System.Drawing.Color.White
        Me.sed사내게시판_자료개수.Location = New System.Drawing.Point(564, 32)
        Me.sed사내게시판_자료개수.Name = "sed사내게시판_자료개수"
        Me.sed사내게시판_자료개수.ReadOnly = True
        Me.sed사내게시판_자료개수.Size = New System.Drawing.Size(56, 21)
        Me.sed사내게시판_자료개수.TabIndex = 11
        Me.sed사내게시판_자료개수.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(500, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "자료개수:"
        '
        'schk사내게시판_완료
        '
        Me.schk사내게시판_완료.Location = New System.Drawing.Point(172, 8)
        Me.schk사내게시판_완료.Name = "schk사내게시판_완료"
        Me.schk사내게시판_완료.Size = New System.Drawing.Size(48, 20)
        Me.schk사내게시판_완료.TabIndex = 3
        Me.schk사내게시판_완료.Text = "완료"
        '
        'schk사내게시판_보류
        '
        Me.schk사내게시판_보류.Location = New System.Drawing.Point(224, 8)
        Me.schk사내게시판_보류.Name = "schk사내게시판_보류"
        Me.schk사내게시판_보류.Size = New System.Drawing.Size(48, 20)
        Me.schk사내게시판_보류.TabIndex = 4
        Me.schk사내게시판_보류.Text = "보류"
        '
        'schk사내게시판_취소
        '
        Me.schk사내게시판_취소.Location = New System.Drawing.Point(276, 8)
        Me.schk사내게시판_취소.Name = "schk사내게시판_취소"
        Me.schk사내게시판_취소.Size = New System.Drawing.Size(48, 20)
        Me.schk사내게시판_취소.TabIndex = 5
        Me.schk사내게시판_취소.Text = "취소"
        '
        'schk사내게시판_폐기
        '
        Me.schk사내게시판_폐기.Location = New System.Drawing.Point(328, 8)
        Me.schk사내게시판_폐기.Name = "schk사내게시판_폐기"
        Me.schk사내게시판_폐기.Size = New System.Drawing.Size(48, 20)
        Me.schk사내게시판_폐기.TabIndex = 6
        Me.schk사내게시판_폐기.Text = "폐기"
        '
        'pnlUpdateInfo
        '
        Me.pnlUpdateInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlUpdateInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUpdateInfo.Controls.Add(Me.lbUpdateInfo)
        Me.pnlUpdateInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUpdateInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlUpdateInfo.Name = "pnlUpdateInfo"
        Me.pnlUpdateInfo.Size = New System.Drawing.Size(826, 28)
        Me.pnlUpdateInfo.TabIndex = 33
        '
        'lbUpdateInfo
        '
        Me.lbUpdateInfo.ForeColor = System.Drawing.Color.OrangeRed
        Me.lbUpdateInfo.Location = New System.Drawing.Point(12, 8)
        Me.lbUpdateInfo.Name = "lbUpdateInfo"
        Me.lbUpdateInfo.Size = New System.Drawing.Size(680, 16)
        Me.lbUpdateInfo.TabIndex = 0
        Me.lbUpdateInfo.Text = "Label18"
        '
        'tp작업설정
        '
        Me.tp작업설정.Controls.Add(Me.pnl라이센스안내)
        Me.tp작업설정.Controls.Add(Me.pnl업데이트알림)
        Me.tp작업설정.Controls.Add(Me.Panel3)
        Me.tp작업설정.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp작업설정.Name = "tp작업설정"
        Me.tp작업설정.Size = New System.Drawing.Size(826, 518)
        Me.tp작업설정.Tag = "작업설정"
        '
        'pnl라이센스안내
        '
        Me.pnl라이센스안내.BackColor = System.Drawing.Color.Transparent
        Me.pnl라이센스안내.Controls.Add(Me.ed라이센스안내)
        Me.pnl라이센스안내.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl라이센스안내.Location = New System.Drawing.Point(0, 432)
        Me.pnl라이센스안내.Name = "pnl라이센스안내"
        Me.pnl라이센스안내.Size = New System.Drawing.Size(826, 86)
        Me.pnl라이센스안내.TabIndex = ROW_시재_가수금
        '
        'ed라이센스안내
        '
        Me.ed라이센스안내.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ed라이센스안내.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ed라이센스안내.Location = New System.Drawing.Point(0, 0)
        Me.ed라이센스안내.Name = "ed라이센스안내"
        Me.ed라이센스안내.ReadOnly = True
        Me.ed라이센스안내.ScrollBars = CType(ROW_시재_기타유동부채, System.Windows.Forms.RichTextBoxScrollBars)
        Me.ed라이센스안내.ShowSelectionMargin = True
        Me.ed라이센스안내.Size = New System.Drawing.Size(826, 86)
        Me.ed라이센스안내.TabIndex = 2
        Me.ed라이센스안내.Text = ""
        '
        'pnl업데이트알림
        '
        Me.pnl업데이트알림.BackColor = System.Drawing.Color.Transparent
        Me.pnl업데이트알림.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl업데이트알림.Controls.Add(Me.edNoticeContents)
        Me.pnl업데이트알림.Controls.Add(Me.lbNotice)
        Me.pnl업데이트알림.Controls.Add(Me.llb만상공지사항보기)
        Me.pnl업데이트알림.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl업데이트알림.Location = New System.Drawing.Point(0, 268)
        Me.pnl업데이트알림.Name = "pnl업데이트알림"
        Me.pnl업데이트알림.Size = New System.Drawing.Size(826, 164)
        Me.pnl업데이트알림.TabIndex = 16
        '
        'edNoticeContents
        '
        Me.edNoticeContents.Location = New System.Drawing.Point(12, 20)
        Me.edNoticeContents.Name = "edNoticeContents"
        Me.edNoticeContents.ReadOnly = True
        Me.edNoticeContents.Size = New System.Drawing.Size(688, 108)
        Me.edNoticeContents.TabIndex = ROW_시재_단기차입금
        Me.edNoticeContents.Text = "RichTextBox1"
        '
        'lbNotice
        '
        Me.lbNotice.BackColor = System.Drawing.Color.Transparent
        Me.lbNotice.ForeColor = System.Drawing.Color.OrangeRed
        Me.lbNotice.Location = New System.Drawing.Point(12, 4)
        Me.lbNotice.Name = "lbNotice"
        Me.lbNotice.Size = New System.Drawing.Size(692, 16)
        Me.lbNotice.TabIndex = 13
        Me.lbNotice.Text = "사용가능한 업데이트가 있습니다."
        '
        'llb만상공지사항보기
        '
        Me.llb만상공지사항보기.BackColor = System.Drawing.Color.Transparent
        Me.llb만상공지사항보기.Location = New System.Drawing.Point(12, 136)
        Me.llb만상공지사항보기.Name = "llb만상공지사항보기"
        Me.llb만상공지사항보기.Size = New System.Drawing.Size(124, 16)
        Me.llb만상공지사항보기.TabIndex = 14
        Me.llb만상공지사항보기.TabStop = True
        Me.llb만상공지사항보기.Text = "만상 공지사항 보기"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.GroupBox6)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.GroupBox4)
        Me.Panel3.Controls.Add(Me.GroupBox3)
        Me.Panel3.Controls.Add(Me.llb만상웹사이트)
        Me.Panel3.Controls.Add(Me.llb환경설정)
        Me.Panel3.Controls.Add(Me.GroupBox5)
        Me.Panel3.Controls.Add(Me.llb만상고객지원)
        Me.Panel3.Controls.Add(Me.llb업데이트검사)
        Me.Panel3.Controls.Add(Me.llb다른ID로그인)
        Me.Panel3.Controls.Add(Me.lbNotice2)
        Me.Panel3.Controls.Add(Me.llb우편번호)
        Me.Panel3.Controls.Add(Me.llb거래처)
        Me.Panel3.Controls.Add(Me.llb로그아웃)
        Me.Panel3.Controls.Add(Me.UltraLabel20)
        Me.Panel3.Controls.Add(Me.ed엑셀파일저장위치)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(826, 268)
        Me.Panel3.TabIndex = ROW_시재_예수금
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.edDB서버)
        Me.Panel1.Controls.Add(Me.UltraLabel19)
        Me.Panel1.Controls.Add(Me.UltraLabel1)
        Me.Panel1.Controls.Add(Me.dt작업일자)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(752, 40)
        Me.Panel1.TabIndex = ROW_시재_기타유동부채
        '
        'edDB서버
        '
        Appearance35.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.edDB서버.Appearance = Appearance35
        Me.edDB서버.Location = New System.Drawing.Point(320, 8)
        Me.edDB서버.Name = "edDB서버"
        Me.edDB서버.ReadOnly = True
        Me.edDB서버.Size = New System.Drawing.Size(244, 21)
        Me.edDB서버.TabIndex = 7
        Me.edDB서버.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.edDB서버, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel19
        '
        Appearance42.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance42.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraLabel19.Appearance = Appearance42
        Me.UltraLabel19.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel19.FlatMode = True
        Me.UltraLabel19.Location = New System.Drawing.Point(264, 12)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(52, 16)
        Me.UltraLabel19.TabIndex = 6
        Me.UltraLabel19.Text = "DB서버:"
        '
        'UltraLabel1
        '
        Appearance41.ForeColor = System.Drawing.Color.Blue
        Me.UltraLabel1.Appearance = Appearance41
        Me.UltraLabel1.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 12)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel1.TabIndex = 6
        Me.UltraLabel1.Text = "작업일자:"
        '
        'dt작업일자
        '
        Me.dt작업일자.Location = New System.Drawing.Point(76, 8)
        Me.dt작업일자.Name = "dt작업일자"
        Me.dt작업일자.Size = New System.Drawing.Size(172, 21)
        Me.dt작업일자.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dt작업일자, "작업 일자를 지정합니다")
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rb이동평균단가)
        Me.GroupBox6.Controls.Add(Me.rb최종매입단가)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox6.Location = New System.Drawing.Point(476, 156)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(240, 44)
        Me.GroupBox6.TabIndex = ROW_시재_가수금
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "재고자산 평가방법(매입단가)"
        '
        'rb이동평균단가
        '
        Me.rb이동평균단가.Enabled = False
        Me.rb이동평균단가.ForeColor = System.Drawing.Color.Black
        Me.rb이동평균단가.Location = New System.Drawing.Point(12, 16)
        Me.rb이동평균단가.Name = "rb이동평균단가"
        Me.rb이동평균단가.Size = New System.Drawing.Size(100, 24)
        Me.rb이동평균단가.TabIndex = 0
        Me.rb이동평균단가.Text = "이동평균단가"
        '
        'rb최종매입단가
        '
        Me.rb최종매입단가.Enabled = False
        Me.rb최종매입단가.ForeColor = System.Drawing.Color.Black
        Me.rb최종매입단가.Location = New System.Drawing.Point(124, 16)
        Me.rb최종매입단가.Name = "rb최종매입단가"
        Me.rb최종매입단가.Size = New System.Drawing.Size(108, 24)
        Me.rb최종매입단가.TabIndex = 0
        Me.rb최종매입단가.Text = "최종 매입단가"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chk부가세포함매입단가)
        Me.GroupBox2.Controls.Add(Me.chk부가세포함매출단가)
        Me.GroupBox2.Controls.Add(Me.chk매입세액계산)
        Me.GroupBox2.Controls.Add(Me.chk매출세액계산)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(12, 60)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(136, 140)
        Me.GroupBox2.TabIndex = ROW_시재_예수금
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "부가세관련"
        '
        'chk부가세포함매입단가
        '
        Me.chk부가세포함매입단가.BackColor = System.Drawing.Color.Transparent
        Me.chk부가세포함매입단가.Enabled = False
        Me.chk부가세포함매입단가.ForeColor = System.Drawing.Color.Black
        Me.chk부가세포함매입단가.Location = New System.Drawing.Point(12, 24)
        Me.chk부가세포함매입단가.Name = "chk부가세포함매입단가"
        Me.chk부가세포함매입단가.Size = New System.Drawing.Size(120, 20)
        Me.chk부가세포함매입단가.TabIndex = 8
        Me.chk부가세포함매입단가.Text = "매입단가(+세액)"
        Me.ToolTip1.SetToolTip(Me.chk부가세포함매입단가, "부가세를 포함한 단가인지의 여부를 나타냅니다. 설정 값을 변경하려면 설정 메뉴의 환경설정 화면을 사용하십시오.")
        '
        'chk부가세포함매출단가
        '
        Me.chk부가세포함매출단가.BackColor = System.Drawing.Color.Transparent
        Me.chk부가세포함매출단가.Enabled = False
        Me.chk부가세포함매출단가.ForeColor = System.Drawing.Color.Black
        Me.chk부가세포함매출단가.Location = New System.Drawing.Point(12, 48)
        Me.chk부가세포함매출단가.Name = "chk부가세포함매출단가"
        Me.chk부가세포함매출단가.Size = New System.Drawing.Size(120, 20)
        Me.chk부가세포함매출단가.TabIndex = 8
        Me.chk부가세포함매출단가.Text = "매출단가(+세액)"
        Me.ToolTip1.SetToolTip(Me.chk부가세포함매출단가, "부가세를 포함한 단가인지의 여부를 나타냅니다. 설정 값을 변경하려면 설정 메뉴의 환경설정 화면을 사용하십시오.")
        '
        'chk매입세액계산
        '
        Me.chk매입세액계산.BackColor = System.Drawing.Color.Transparent
        Me.chk매입세액계산.Enabled = False
        Me.chk매입세액계산.ForeColor = System.Drawing.Color.Black
        Me.chk매입세액계산.Location = New System.Drawing.Point(12, 88)
        Me.chk매입세액계산.Name = "chk매입세액계산"
        Me.chk매입세액계산.Size = New System.Drawing.Size(112, 20)
        Me.chk매입세액계산.TabIndex = 8
        Me.chk매입세액계산.Text = "매입전표(+세액)"
        Me.ToolTip1.SetToolTip(Me.chk매입세액계산, "부가세를 포함한 단가인지의 여부를 나타냅니다. 설정 값을 변경하려면 설정 메뉴의 환경설정 화면을 사용하십시오.")
        '
        'chk매출세액계산
        '
        Me.chk매출세액계산.BackColor = System.Drawing.Color.Transparent
        Me.chk매출세액계산.Enabled = False
        Me.chk매출세액계산.ForeColor = System.Drawing.Color.Black
        Me.chk매출세액계산.Location = New System.Drawing.Point(12, 112)
        Me.chk매출세액계산.Name = "chk매출세액계산"
        Me.chk매출세액계산.Size = New System.Drawing.Size(112, 20)
        Me.chk매출세액계산.TabIndex = 8
        Me.chk매출세액계산.Text = "매출전표(+세액)"
        Me.ToolTip1.SetToolTip(Me.chk매출세액계산, "부가세를 포함한 단가인지의 여부를 나타냅니다. 설정 값을 변경하려면 설정 메뉴의 환경설정 화면을 사용하십시오.")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ed수량소수점)
        Me.GroupBox1.Controls.Add(Me.UltraLabel3)
        Me.GroupBox1.Controls.Add(Me.ed단가소수점)
        Me.GroupBox1.Controls.Add(Me.UltraLabel2)
        Me.GroupBox1.Controls.Add(Me.ed금액소수점)
        Me.GroupBox1.Controls.Add(Me.UltraLabel4)
        Me.GroupBox1.Controls.Add(Me.UltraLabel15)
        Me.GroupBox1.Controls.Add(Me.ed계산서소수점)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(156, 156)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 44)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "소수점 자릿수"
        '
        'ed수량소수점
        '
        Appearance88.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed수량소수점.Appearance = Appearance88
        Me.ed수량소수점.Location = New System.Drawing.Point(44, 16)
        Me.ed수량소수점.Name = "ed수량소수점"
        Me.ed수량소수점.ReadOnly = True
        Me.ed수량소수점.Size = New System.Drawing.Size(28, 21)
        Me.ed수량소수점.TabIndex = 7
        Me.ed수량소수점.Text = "0"
        Me.ToolTip1.SetToolTip(Me.ed수량소수점, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel3
        '
        Appearance87.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance87.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance87.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel3.Appearance = Appearance87
        Me.UltraLabel3.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel3.FlatMode = True
        Me.UltraLabel3.Location = New System.Drawing.Point(8, 20)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(44, 16)
        Me.UltraLabel3.TabIndex = 6
        Me.UltraLabel3.Text = "수량:"
        '
        'ed단가소수점
        '
        Appearance86.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed단가소수점.Appearance = Appearance86
        Me.ed단가소수점.Location = New System.Drawing.Point(116, 16)
        Me.ed단가소수점.Name = "ed단가소수점"
        Me.ed단가소수점.ReadOnly = True
        Me.ed단가소수점.Size = New System.Drawing.Size(28, 21)
        Me.ed단가소수점.TabIndex = 7
        Me.ed단가소수점.Text = "0"
        Me.ToolTip1.SetToolTip(Me.ed단가소수점, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel2
        '
        Appearance85.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance85.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance85.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel2.Appearance = Appearance85
        Me.UltraLabel2.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel2.FlatMode = True
        Me.UltraLabel2.Location = New System.Drawing.Point(80, 20)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(40, 16)
        Me.UltraLabel2.TabIndex = 6
        Me.UltraLabel2.Text = "단가:"
        '
        'ed금액소수점
        '
        Appearance83.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed금액소수점.Appearance = Appearance83
        Me.ed금액소수점.Location = New System.Drawing.Point(188, 16)
        Me.ed금액소수점.Name = "ed금액소수점"
        Me.ed금액소수점.ReadOnly = True
        Me.ed금액소수점.Size = New System.Drawing.Size(28, 21)
        Me.ed금액소수점.TabIndex = 7
        Me.ed금액소수점.Text = "0"
        Me.ToolTip1.SetToolTip(Me.ed금액소수점, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel4
        '
        Appearance80.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance80.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance80.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel4.Appearance = Appearance80
        Me.UltraLabel4.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel4.FlatMode = True
        Me.UltraLabel4.Location = New System.Drawing.Point(152, 20)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(40, 16)
        Me.UltraLabel4.TabIndex = 6
        Me.UltraLabel4.Text = "금액:"
        '
        'UltraLabel15
        '
        Appearance26.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel15.Appearance = Appearance26
        Me.UltraLabel15.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel15.FlatMode = True
        Me.UltraLabel15.Location = New System.Drawing.Point(224, 20)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(48, 16)
        Me.UltraLabel15.TabIndex = 6
        Me.UltraLabel15.Text = "계산서:"
        '
        'ed계산서소수점
        '
        Appearance36.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed계산서소수점.Appearance = Appearance36
        Me.ed계산서소수점.Location = New System.Drawing.Point(272, 16)
        Me.ed계산서소수점.Name = "ed계산서소수점"
        Me.ed계산서소수점.ReadOnly = True
        Me.ed계산서소수점.Size = New System.Drawing.Size(28, 21)
        Me.ed계산서소수점.TabIndex = 7
        Me.ed계산서소수점.Text = "0"
        Me.ToolTip1.SetToolTip(Me.ed계산서소수점, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.UltraLabel14)
        Me.GroupBox4.Controls.Add(Me.ed세금계산서프린터명)
        Me.GroupBox4.Controls.Add(Me.chk세금계산서인감도장출력여부)
        Me.GroupBox4.Controls.Add(Me.UltraLabel18)
        Me.GroupBox4.Controls.Add(Me.ed세금계산서기본품명)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox4.Location = New System.Drawing.Point(364, 60)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(200, 88)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "세금계산서"
        '
        'UltraLabel14
        '
        Appearance74.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance74.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance74.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel14.Appearance = Appearance74
        Me.UltraLabel14.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel14.FlatMode = True
        Me.UltraLabel14.Location = New System.Drawing.Point(12, 20)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel14.TabIndex = 6
        Me.UltraLabel14.Text = "프린터명:"
        '
        'ed세금계산서프린터명
        '
        Appearance51.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed세금계산서프린터명.Appearance = Appearance51
        Me.ed세금계산서프린터명.Location = New System.Drawing.Point(76, 16)
        Me.ed세금계산서프린터명.Name = "ed세금계산서프린터명"
        Me.ed세금계산서프린터명.ReadOnly = True
        Me.ed세금계산서프린터명.Size = New System.Drawing.Size(116, 21)
        Me.ed세금계산서프린터명.TabIndex = 7
        Me.ed세금계산서프린터명.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.ed세금계산서프린터명, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'chk세금계산서인감도장출력여부
        '
        Me.chk세금계산서인감도장출력여부.Enabled = False
        Me.chk세금계산서인감도장출력여부.ForeColor = System.Drawing.Color.Black
        Me.chk세금계산서인감도장출력여부.Location = New System.Drawing.Point(12, 36)
        Me.chk세금계산서인감도장출력여부.Name = "chk세금계산서인감도장출력여부"
        Me.chk세금계산서인감도장출력여부.Size = New System.Drawing.Size(76, 24)
        Me.chk세금계산서인감도장출력여부.TabIndex = 8
        Me.chk세금계산서인감도장출력여부.Text = "인감도장"
        Me.ToolTip1.SetToolTip(Me.chk세금계산서인감도장출력여부, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel18
        '
        Appearance33.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance33.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance33.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel18.Appearance = Appearance33
        Me.UltraLabel18.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel18.FlatMode = True
        Me.UltraLabel18.Location = New System.Drawing.Point(12, 64)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel18.TabIndex = 6
        Me.UltraLabel18.Text = "기본품명:"
        '
        'ed세금계산서기본품명
        '
        Appearance78.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed세금계산서기본품명.Appearance = Appearance78
        Me.ed세금계산서기본품명.Location = New System.Drawing.Point(76, 60)
        Me.ed세금계산서기본품명.Name = "ed세금계산서기본품명"
        Me.ed세금계산서기본품명.ReadOnly = True
        Me.ed세금계산서기본품명.Size = New System.Drawing.Size(116, 21)
        Me.ed세금계산서기본품명.TabIndex = 7
        Me.ed세금계산서기본품명.Text = "UltraTextEditor1"
        Me.ToolTip1.SetToolTip(Me.ed세금계산서기본품명, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.chk거래명세서인감도장출력여부)
        Me.GroupBox3.Controls.Add(Me.UltraLabel7)
        Me.GroupBox3.Controls.Add(Me.ed거래명세서프린터명)
        Me.GroupBox3.Controls.Add(Me.UltraLabel13)
        Me.GroupBox3.Controls.Add(Me.ed거래명세서출력양식종류)
        Me.GroupBox3.Controls.Add(Me.chk거래명세서외상잔액표시여부)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox3.Location = New System.Drawing.Point(156, 60)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 88)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "거래명세서"
        '
        'chk거래명세서인감도장출력여부
        '
        Me.chk거래명세서인감도장출력여부.Enabled = False
        Me.chk거래명세서인감도장출력여부.ForeColor = System.Drawing.Color.Black
        Me.chk거래명세서인감도장출력여부.Location = New System.Drawing.Point(12, 60)
        Me.chk거래명세서인감도장출력여부.Name = "chk거래명세서인감도장출력여부"
        Me.chk거래명세서인감도장출력여부.Size = New System.Drawing.Size(80, 24)
        Me.chk거래명세서인감도장출력여부.TabIndex = 8
        Me.chk거래명세서인감도장출력여부.Text = "인감도장"
        Me.ToolTip1.SetToolTip(Me.chk거래명세서인감도장출력여부, "설정 값을 변경하려면 설정메뉴의 환경설정 화면을 이용하십시오.")
        '
        'UltraLabel7
        '
        Appearance93.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance93.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance93.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel7.Appearance = Appearance93
        Me.UltraLabel7.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel7.FlatMode = True
        Me.UltraLabel7.Location = New System.Drawing.Point(12, 20)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(64, 20)
        Me.UltraLabel7.TabIndex = 6
        Me.UltraLabel7.Text = "프린터명:"
        '
        'ed거래명세서프린터명
        '
        Appearance94.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed거래명세서프린터명.Appearance = Appearance94
        Me.ed거래명세서프린터명.Location = New System.Drawing.Point(76, 16)
        Me.ed거래명세서프린터명.Name = "ed거래명세서프린터명"
        Me.ed거래명세서프린터명.ReadOnly = True
        Me.ed거래명세서프린터명.Size = New System.Drawing.Size(116, 21)
        Me.ed거래명세서프린터명.TabIndex = 7
        Me.ed거래명세서프린터명.Text = "UltraTextEditor1"
    End Sub
End Class
