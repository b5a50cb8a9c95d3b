''' <summary>
''' Lets a user review imported marketplace sales orders and turn the orders they mark into sales
''' records, with one database transaction per order. A search fills spread매출주문서, and entering a row
''' loads that order's items into spread매출상품 through display매출상품목록 and getSpreadValue, which also
''' leave the row in the shared m_cls매출주문서. Clicking the approve (column 11) or cancel (column 12)
''' check box validates the change and sets column 29 to "Y" to mark the row pending. process일괄처리
''' later walks the pending rows and either writes a batch sale or registers a slip directly,
''' depending on G마켓매출관리_승인처리방법. m_bDoEvents silences event handlers while the code itself changes
''' controls.
''' </summary>
Public Class GmarketSalesForm
    '
    Public Const SCR_ID As String = "2910-G마켓 매출관리"
    '
    ' 호출화면 ID
    Public m_strCallerID As String = ""
    '
    '' 오류발생 플래그
    Public m_b오류발생 As Boolean = False
    '
    ' 사용권한 클래스변수
    Private m_사용권한 As New cls사용권한("")
    '
    Private m_bDoEvents As Boolean = False
    '
    Private m_cls매출주문서 As New clsG마켓매출주문서(SCR_ID)
    ''' <summary>
    ''' These objects are state shared by every handler. m_cls매출상품 receives each item row read by
    ''' get매출품목정보 and also loads spread매출상품. m_cls상품 supplies the mapped product code. m_cls은행계좌 and
    ''' m_cls신용카드 keep the record from their last read레코드, which process일괄처리 copies into the order.
    ''' </summary>
    Private m_cls매출상품 As New clsG마켓매출주문상품(SCR_ID)
    Private m_cls상품 As New clsG마켓상품정보(SCR_ID)
    Private m_cls거래처 As New clsG마켓거래처정보(SCR_ID)
    Private m_cls은행계좌 As New clsG마켓은행계좌(SCR_ID)
    Private m_cls신용카드 As New clsG마켓신용카드(SCR_ID)
    '
    Private m_clsSale As New clsSale("")
    Private m_clsBuy As New clsBuy("")
    ''' <summary>
    ''' m_clsSale, declared above, holds the batch sale or slip reference found for the order being
    ''' processed, so that it can be deleted or reversed. m_전표 is the slip that do전표직접등록 fills and
    ''' writes; process일괄처리 reads its 거래일자 and 전표번호 back after a direct registration.
    ''' </summary>
    Private m_전표 As New cls전표("")
    ''' <summary>
    ''' These are the import options from the last accepted import dialog. m_strExcelFile is offered
    ''' again as the default file the next time the dialog opens, and all of them are passed on to
    ''' importHTML.
    ''' </summary>
    Private m_strExcelFile As String
    Private m_b기존자료갱신 As Boolean = False
    Private m_b부가세포함단가 As Boolean = False
    Private m_b운반비추가 As Boolean = False
    ''' <summary>
    ''' This default holds only until an import is accepted, because the dialog's value replaces it
    ''' before importHTML receives it.
    ''' </summary>
    Private m_d운반비단가 As Double = 4000.0
    '
    Public Const key일괄처리 As String = "일괄처리"
    ''' <summary>
    ''' These tool keys are used to look up tools in setToolTips and enableAllButton and to route
    ''' clicks in MainToolbars_ToolClick, so each must match the key of a tool defined on
    ''' MainToolbars.
    ''' </summary>
    Public Const key매출자료가져오기 As String = "매출자료가져오기"
    Public Const keyG마켓상품정보 As String = "상품정보"
    Public Const keyG마켓은행계좌 As String = "은행계좌"
    Public Const keyG마켓카드정보 As String = "카드정보"
    '
    Private m_b인증여부 As Boolean = False
    '
    Private Sub setToolTips()
        ' The batch tooltip warns that ticking approve or cancel in the grid has no effect until
        ' the batch tool runs. Within this form, process일괄처리 is the only code that writes those
        ' changes to the database.
        MainToolbars.Tools(key일괄처리).SharedProps.ToolTipText = "<승인> 또는 <취소> 체크된 자료를 일괄처리합니다." + vbCrLf +
                                                "자료목록에서 <승인> 또는 <취소> 체크한 후" + vbCrLf +
                                                "일괄처리 작업을 실행하지 않으면 승인 또는 취소" + vbCrLf +
                                                "처리가 되지 않습니다."
        MainToolbars.Tools(key매출자료가져오기).SharedProps.ToolTipText = "G마켓 매출자료를 가져옵니다."
        MainToolbars.Tools(keyG마켓상품정보).SharedProps.ToolTipText = "G마켓 상품정보를 관리합니다." + vbCrLf +
                                                    "이곳에서 만상의 상품과 매칭작업을 수행합니다."
        MainToolbars.Tools(keyG마켓은행계좌).SharedProps.ToolTipText = "G마켓 은행계좌를 관리합니다." + vbCrLf +
                                                    "이곳에서 만상의 은행계좌와 매칭작업을 수행합니다."
        MainToolbars.Tools(keyG마켓카드정보).SharedProps.ToolTipText = "G마켓 카드정보를 관리합니다." + vbCrLf +
                                                    "이곳에서 만상의 신용카드와 매칭작업을 수행합니다."
    End Sub
    '
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ' Turns all five toolbar tools on or off together; setAuthority disables them first and
        ' re-enables them only for a user with full rights.
        With MainToolbars
            '
            .Tools(key일괄처리).SharedProps.Enabled = bVal
            .Tools(key매출자료가져오기).SharedProps.Enabled = bVal
            .Tools(keyG마켓상품정보).SharedProps.Enabled = bVal
            .Tools(keyG마켓은행계좌).SharedProps.Enabled = bVal
            .Tools(keyG마켓카드정보).SharedProps.Enabled = bVal
            '
        End With
    End Sub
    '
    Private Sub setAuthority()
        '
        setToolTips()
        ' The tools start disabled, so a user whose permission record grants neither refusal nor
        ' full rights sees the screen with every toolbar tool off. A missing permission record and
        ' a refusal both throw. The exception passes through initFirst and initForms to the Load
        ' handler, which reports it and closes the form with m_b오류발생 set.
        enableAllButton(False)
        '
        With m_사용권한
            '
            .화면번호 = cls공통.getScrId(SCR_ID)
            ' The permission record is looked up by the screen id that cls공통.getScrId derives from
            ' SCR_ID, together with the current operator id.
            .사용자아이디 = g_작업환경.작업자아이디
            '
            If .read사용권한레코드 Then
                '
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                '
                If .have모든권한 Then
                    enableAllButton(True)
                End If
                '
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            '
        End With
    End Sub
    '
    Private Sub initSpread()
        '
        Dim num_빌드번호 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim num_전표번호 As FarPoint.Win.Spread.CellType.NumberCellType
        '
        Dim num_금료 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim num_단가 As FarPoint.Win.Spread.CellType.NumberCellType
        '
        Dim txt As FarPoint.Win.Spread.CellType.TextCellType
        Dim ch As FarPoint.Win.Spread.CellType.CheckBoxCellType
        '
        Dim i As Integer
        '
        Try
            '
            txt = New FarPoint.Win.Spread.CellType.TextCellType
            ' Each cell type is created once and shared by several columns. The number types get
            ' their formats before they are assigned: zero decimals for the row-number column, and
            ' the formats of setNumCellValue, setNumCellValue_qty and setNumCellValue_price for
            ' amount, quantity and unit price.
            num_빌드번호 = New FarPoint.Win.Spread.CellType.NumberCellType
            num_전표번호 = New FarPoint.Win.Spread.CellType.NumberCellType
            num_금료 = New FarPoint.Win.Spread.CellType.NumberCellType
            num_단가 = New FarPoint.Win.Spread.CellType.NumberCellType
            ch = New FarPoint.Win.Spread.CellType.CheckBoxCellType
            '
            num_빌드번호.DecimalPlaces = 0
            setNumCellValue(num_금료, 0)
            '
            setNumCellValue_qty(num_전표번호, 0)
            setNumCellValue_price(num_단가, 0)
            '
            spread매출상품.ActiveSheet.RowHeader.DefaultStyle.CellType = txt
            spread매출주문서.ActiveSheet.RowHeader.DefaultStyle.CellType = txt
            '
            '----------------------------------------------------------
            ' spread매출주문서
            '----------------------------------------------------------
            For i = 0 To 29
                ' Columns 0 to 29 of the order grid start locked, as text and sortable, and the
                ' With block below overrides the exceptions. The layout used throughout the form
                ' is: 1 order number, 2 order date, 3 orderer, 4 orderer id, 5 payment method, 6
                ' payment amount, 8 deposit date, 9 depositor, 10 order status, 11 approve, 12
                ' cancel, 13 delivery method, 27 approval date, 28 approval number, 29 pending
                ' mark.
                With spread매출주문서.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = txt
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next i
            '
            With spread매출주문서.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                '
                .Columns(0).CellType = num_빌드번호
                .Columns(11).CellType = ch
                .Columns(12).CellType = ch
                .Columns(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(11).Locked = False
                .Columns(12).Locked = False
                .Columns(6).CellType = num_금료
                '
            End With
            spread키재정의(spread매출주문서, False)
            '
            '----------------------------------------------------------
            ' spread매출상품
            '----------------------------------------------------------
            For i = 0 To 7
                ' The item grid uses columns 0 to 7. Column 0 is a check box that check상품매칭 reads
                ' as the product-mapping state, and columns 1 to 4 are product name, quantity,
                ' unit price and amount. Column 6 is a check box that get매출품목정보 reads as
                ' VAT-included; process일괄처리 also reads it, on the first row only, for b_승인.
                With spread매출상품.ActiveSheet
                    .Columns(i).Locked = True
                    .Columns(i).CellType = txt
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next i
            '
            With spread매출상품.ActiveSheet
                .GrayAreaBackColor = Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                '
                .Columns(2).CellType = num_전표번호
                .Columns(3).CellType = num_단가
                .Columns(4).CellType = num_금료
                '
                .Columns(0).CellType = ch
                .Columns(6).CellType = ch
                .Columns(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                .Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
                '
            End With
            '
            spread키재정의(spread매출상품, False)
            '
        Catch ex As Exception
            '
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
    End Sub
    '
    Private Sub check거래처_G마켓()
        '
        Dim cls거래처 As New cls거래처마스터(SCR_ID)
        ' Makes sure the customer master holds the customer under cls작업환경.G마켓_거래처코드. The write is
        ' skipped only when the record exists and exist레코드 reports b거래여부 True; otherwise the code
        ' and name are written with the 갱신 kind. Any exception is swallowed, so startup continues
        ' even if this registration fails.
        Dim b_exist As Boolean = False
        Dim b거래여부 As Boolean = False
        '
        Try
            '
            With cls거래처
                '
                .거래처코드 = cls작업환경.G마켓_거래처코드
                b_exist = .exist레코드(b거래여부, "")
                '
                If b_exist And b거래여부 = True Then
                    '
                    '이미 등록된 거래처정보가 있는 경우
                    Exit Sub
                    '
                End If
                '
                .거래처명 = cls작업환경.G마켓_거래처명
                .write거래처마스터레코드(cls거래처, DatabaseManager.cls기록종류.갱신, True)
                '
            End With
            '
        Catch ex As Exception
            '
            '오류가 발생해도 그냥 종료
            '
        End Try
        '
    End Sub
    '
    Private Sub initFirst()
        '
        '인증여부
        m_b인증여부 = False
        ' m_b인증여부 is True only when valid인증키2 accepts the plugin key for the company's business
        ' number and name. It restricts the filter check boxes below and the search size set in
        ' get검색조건.
        If g_작업환경.환경설정.valid인증키2(g_작업환경.회사정보.사업자번호,
                                       g_작업환경.회사정보.상호,
                                       g_작업환경.플러그인_G마켓인증키) = True Then
            '
            m_b인증여부 = True
            '
        End If
        '
        Call set윈도우제목(Me, SCR_ID)
        '
        Call setAuthority()
        '
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        '
        Call initSpread()
        '
        dt시작일자.Value = g_작업환경.작업일자
        ' Both date filters start on the current work date, and both combos start at index 0.
        ' get검색조건 turns the combo text 전체 into an empty filter.
        dt종료일자.Value = g_작업환경.작업일자
        ucb주문상태.SelectedIndex = 0
        ucb배송방법.SelectedIndex = 0
        ed검색어.Text = ""
        '
        If m_b인증여부 = False Then
            '
            chk전체.Checked = True
            ' Without a valid key the user is held to the 전체 filter: the three check boxes are set
            ' and then disabled. These assignments run while m_bDoEvents is still False, so they
            ' trigger no search.
            chk승인.Checked = False
            chk취소.Checked = False
            '
            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
            '
        End If
        '
        '거래처 G마켓 등록
        Call check거래처_G마켓()
        '
        '만상코드가 없는 상품에 대해 최초점검 수행
        m_cls상품.append운반비()
        ' These three calls run on every open of the form, before any order is read. Their names
        ' match the special item names 운반비, 추가금 and 적립금 that the charge checks and check상품합계 look
        ' for.
        m_cls상품.append추가금()
        m_cls상품.append적립금()
        '
        '승인처리방법 표시
        Dim 설명 As String = "승인처리방법을 변경하려면 회사환경변수 'G마켓매출관리_승인처리방법'을 사용합니다."
        ' The label only reports the configured value. process일괄처리 treats 1 as a batch-sale write
        ' and any other value, including those shown here as 잘못된 값, as direct slip registration.
        Select Case g_작업환경.G마켓매출관리_승인처리방법
            Case 1
                lb승인처리방법.Text = "매출일괄처리사용"
                ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 2020-매출전표일괄처리에 저장되며," + vbCrLf +
                                    "2020화면에서 승인처리 시 매출전표로 등록됩니다." + vbCrLf +
                                    vbCrLf + 설명)
            Case 2
                lb승인처리방법.Text = "전표에직접등록"
                ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 직접 매출전표로 등록됩니다." + vbCrLf + vbCrLf + 설명)
            Case Else
                lb승인처리방법.Text = "잘못된 값"
                ToolTip1.SetToolTip(lb승인처리방법, "")
        End Select
        '
    End Sub
    '
    Private Sub initDialogItems()
        '
        Call initSpread()
        Call init검색결과()
        '
    End Sub
    '
    Private Sub initForms()
        '
        '한번만 실행
        Call initFirst()
        '
        Call initDialogItems()
        '
    End Sub
    '
    Private Sub init검색결과()
        lb자료개수.Text = ""
    End Sub
    '
    Private Sub set검색결과()
        ' The loader supplies the result count, which is shown with thousands separators, so 12345
        ' appears as 12,345. init검색결과 blanks the label before each search, so a failed load leaves
        ' it empty.
        lb자료개수.Text = Format(m_cls매출주문서.검색결과_n자료개수, "#,##0")
    End Sub
    '
    Private Sub getSpreadValue(ByVal row As Integer)
        ' Copies one order row of spread매출주문서 into m_cls매출주문서, which other methods then read.
        ' initData runs first, so a row past the end leaves the object freshly initialized. A row
        ' with an empty order number carries only the approve and cancel flags.
        Dim value As String
        Dim shHeader As FarPoint.Win.Spread.SheetView
        '
        shHeader = spread매출주문서.ActiveSheet
        m_cls매출주문서.initData()
        '
        If row >= shHeader.RowCount Then
            Exit Sub
        End If
        '
        '승인여부
        value = checknull(shHeader.Cells(row, 11).Text, "S").ToLower
        '
        If value = "true" Then
            ' A check box counts as set only when its text is "true" in any letter case; any other
            ' text, including empty, becomes "N".
            value = "Y"
        Else
            value = "N"
        End If
        m_cls매출주문서.승인여부 = value
        '
        '취소여부
        value = checknull(shHeader.Cells(row, 12).Text, "S").ToLower
        '
        If value = "true" Then
            value = "Y"
        Else
            value = "N"
        End If
        m_cls매출주문서.취소여부 = value
        '
        '주문번호
        value = Trim(checknull(shHeader.Cells(row, 1).Text, "S"))
        m_cls매출주문서.주문번호 = value
        ' Without an order number the rest of the row is not read, and display매출상품목록 treats the
        ' row as empty.
        If value = "" Then
            Exit Sub
        End If
        '
        '주문일자
        value = Trim(checknull(shHeader.Cells(row, 2).Text, "S"))
        ' An empty date becomes 0001-01-01, which parses to a DateTime in year 1. process일괄처리
        ' tests Year <> 1 on 입금일자 to tell a missing deposit date from a real one.
        If value = "" Then value = "0001-01-01"
        m_cls매출주문서.주문일자 = DateTime.Parse(value)
        '
        '주문자명
        m_cls매출주문서.주문자명 = Trim(checknull(shHeader.Cells(row, 3).Text, "S"))
        '
        '입금자명
        m_cls매출주문서.입금자명 = Trim(checknull(shHeader.Cells(row, 9).Text, "S"))
        '
        '주문자아이디
        m_cls매출주문서.주문자아이디 = Trim(checknull(shHeader.Cells(row, 4).Text, "S"))
        '
        '결제방법
        m_cls매출주문서.결제방법 = Trim(checknull(shHeader.Cells(row, 5).Text, "S"))
        '결제금액
        m_cls매출주문서.결제금액 = CDbl(checknull(shHeader.Cells(row, 6).Text, "D"))
        '
        '입금일자
        value = Trim(checknull(shHeader.Cells(row, 8).Text, "S"))
        If value = "" Then value = "0001-01-01"
        m_cls매출주문서.입금일자 = DateTime.Parse(value)
        '
        '주문상태
        m_cls매출주문서.주문상태 = Trim(checknull(shHeader.Cells(row, 10).Text, "S"))
        '
        '배송방법
        m_cls매출주문서.배송방법 = Trim(checknull(shHeader.Cells(row, 13).Text, "S"))
        '
        '주문자이메일
        m_cls매출주문서.주문자이메일 = Trim(checknull(shHeader.Cells(row, 15).Text, "S"))
        '
        '주문자전화1
        m_cls매출주문서.주문자전화1 = Trim(checknull(shHeader.Cells(row, 16).Text, "S"))
        '
        '주문자전화2
        m_cls매출주문서.주문자전화2 = Trim(checknull(shHeader.Cells(row, 17).Text, "S"))
        '
        '수령인성명
        m_cls매출주문서.수령인성명 = Trim(checknull(shHeader.Cells(row, 18).Text, "S"))
        '
        '수령인전화1
        m_cls매출주문서.수령인전화1 = Trim(checknull(shHeader.Cells(row, 19).Text, "S"))
        '
        '수령인전화2
        m_cls매출주문서.수령인전화2 = Trim(checknull(shHeader.Cells(row, 20).Text, "S"))
        '
        '수령인우편번호
        m_cls매출주문서.수령인우편번호 = Trim(checknull(shHeader.Cells(row, 21).Text, "S"))
        '
        '수령인주소
        m_cls매출주문서.수령인주소 = Trim(checknull(shHeader.Cells(row, 22).Text, "S"))
        '
        '주문자메모
        m_cls매출주문서.주문자메모 = Trim(checknull(shHeader.Cells(row, 14).Text, "S"))
        '
        '배송메모
        m_cls매출주문서.배송메모 = Trim(checknull(shHeader.Cells(row, 26).Text, "S"))
        '
        '승인일자
        value = Trim(checknull(shHeader.Cells(row, 27).Text, "S"))
        If value = "" Then value = "0001-01-01"
        m_cls매출주문서.승인일자 = DateTime.Parse(value)
        '승인번호
        m_cls매출주문서.승인번호 = CInt(Trim(checknull(shHeader.Cells(row, 28).Text, "S")))
        '
        '은행명 및 계좌번호 계산 = 결제방법
        m_cls매출주문서.은행명 = getSplitValue(m_cls매출주문서.결제방법, " ", 0)
        ' The bank or card name and number come from 결제방법 through getSplitValue with a space
        ' separator: index 0 fills the name and index 1 the number. process일괄처리 uses this pair for
        ' both the bank-account lookup and the card lookup.
        m_cls매출주문서.계좌번호 = getSplitValue(m_cls매출주문서.결제방법, " ", 1)
        '
    End Sub
    '
    Private Sub display매출상품목록(ByVal row As Integer)
        '
        Try
            '
            m_bDoEvents = False
            ' Shows the items of order row 'row' in spread매출상품 and, through getSpreadValue, leaves
            ' that row in m_cls매출주문서; the approval checks and the batch run depend on both.
            ' m_bDoEvents is held False during the load so grid events do not re-enter, and
            ' exit_routine sets it True on every exit, whatever it was on entry.
            Me.Cursor = Cursors.WaitCursor
            '
            spread매출상품.ActiveSheet.RowCount = 0
            '
            If row >= spread매출주문서.ActiveSheet.RowCount Then
                ' The item grid has already been cleared, so a row past the end, or a row without
                ' an order number, ends with an empty item list.
                GoTo exit_routine
            End If
            '
            Call getSpreadValue(row)
            '
            With m_cls매출주문서
                '
                If .주문번호 = "" Then GoTo exit_routine
                '
                m_cls매출상품.검색조건_주문번호 = .주문번호
                ' Items are looked up by order number alone and loaded straight into spread매출상품.
                m_cls매출상품.loadSpread(spread매출상품)
                '
            End With
            '
        Catch ex As Exception
            '
            Me.Cursor = Cursors.Default
            ' After the error message the code falls through to exit_routine, which restores the
            ' cursor and the event flag.
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
        '
exit_routine:
        '
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
        '
    End Sub
    '
    Private Sub get검색조건()
        '
        With m_cls매출주문서
            '
            .검색조건_시작일자 = dt시작일자.Value
            .검색조건_종료일자 = dt종료일자.Value
            .검색조건_주문상태 = Trim(CStr(ucb주문상태.Value))
            '
            If .검색조건_주문상태 = "전체" Then
                ' The combo text 전체 means no filter and reaches the loader as an empty string; the
                ' delivery-method combo below works the same way.
                .검색조건_주문상태 = ""
            End If
            '
            .검색조건_배송방법 = Trim(CStr(ucb배송방법.Value))
            If .검색조건_배송방법 = "전체" Then
                .검색조건_배송방법 = ""
            End If
            '
            .검색조건_b전체 = chk전체.Checked
            .검색조건_b승인여부 = chk승인.Checked
            .검색조건_b취소여부 = chk취소.Checked
            '
            .검색조건_검색어 = ed검색어.Text
            '
            .검색결과_n자료개수 = 0
            '
            .검색조건_b인증여부 = m_b인증여부
            ' Without a valid key the loader receives 5 in 검색조건_n최대개수 together with 검색조건_b인증여부
            ' False; with a valid key it receives 0.
            .검색조건_n최대개수 = 0
            If m_b인증여부 = False Then
                .검색조건_n최대개수 = 5
            End If
            '
        End With
        '
    End Sub
    '
    Private Function process검색() As Boolean
        '
        Try
            '
            g_작업환경.화면보호기_시작시간 = DateTime.Now
            ' Reloads the order grid from the current filters, then shows the items of the first
            ' row. Any exception inside is caught without a message, and the function returns True
            ' on every path.
            Me.Cursor = Cursors.WaitCursor
            '
            Call init검색결과()
            Call get검색조건()
            '
            If m_cls매출주문서.loadSpread(spread매출주문서) Then
                '
                Call set검색결과()
                ' Row 0 is requested even when the load returned no rows; display매출상품목록 then
                ' leaves the item grid empty.
                Call display매출상품목록(0)
                '
            End If
            '
        Catch ex As Exception
            '
        End Try
        '
        Me.Cursor = Cursors.Default
        Return True
        '
    End Function
    '
    '
    Private Function get매출품목정보(ByRef sale_item As clsSaleItem, ByVal row As Integer) As Boolean
        '
        Dim b_valid As Boolean = True
        ' Builds one clsSaleItem from item row 'row' of spread매출상품, using the order number
        ' currently held in m_cls매출주문서. The row is first copied into the shared m_cls매출상품, then
        ' the product name is looked up in m_cls상품 for its mapped code. Returns False for a row
        ' past the end or for a name with no product record, and every caller stops on False.
        Dim value As String
        '
        Dim shHeader As FarPoint.Win.Spread.SheetView
        '
        shHeader = spread매출상품.ActiveSheet
        sale_item.initData()
        '
        If row >= shHeader.RowCount Then
            Return False
        End If
        '
        '
        '주문번호
        m_cls매출상품.주문번호 = m_cls매출주문서.주문번호
        '상품명
        m_cls매출상품.상품명 = checknull(shHeader.Cells(row, 1).Text, "S")
        '수량
        m_cls매출상품.수량 = CDbl(checknull(shHeader.Cells(row, 2).Text, "D"))
        '단가
        m_cls매출상품.단가 = CDbl(checknull(shHeader.Cells(row, 3).Text, "D"))
        '금액
        m_cls매출상품.금액 = CDbl(checknull(shHeader.Cells(row, 4).Text, "D"))
        '부가세포함여부
        value = Trim(checknull(shHeader.Cells(row, 6).Text, "S"))
        ' 부가세포함여부 becomes "Y" only when the column 6 check box text is "true" in any letter case;
        ' otherwise it stays "N".
        m_cls매출상품.부가세포함여부 = "N"
        If value.ToLower = "true" Then m_cls매출상품.부가세포함여부 = "Y"
        '
        '만상코드 추출
        b_valid = m_cls상품.read레코드(m_cls매출상품.상품명)
        If b_valid = False Then
            Return False
        End If
        '
        '품목정보
        sale_item.ser_no = 0
        sale_item.item_code = m_cls상품.만상_상품코드
        sale_item.qty = CDec(m_cls매출상품.수량)
        sale_item.cost = CDec(m_cls매출상품.단가)
        If m_cls매출상품.부가세포함여부 = "Y" Then
            ' When VAT is included, the net amount is the gross divided by (100 + rate) / 100,
            ' rounded by round_internal, and VAT is what remains of the gross. At a 10 percent
            ' rate, an amount of 11000 gives amt 10000 and vat 1000. When VAT is not included, the
            ' whole amount is amt and vat is 0.
            sale_item.amt = CDec(cls작업환경.round_internal(m_cls매출상품.금액 / ((100.0 + g_작업환경.d부가세율) / 100.0)))
            sale_item.vat = CDec(m_cls매출상품.금액 - CDbl(sale_item.amt))
        Else
            sale_item.amt = CDec(m_cls매출상품.금액)
            sale_item.vat = 0
        End If
        ' The remarks carry the order number followed by "/부가세=" and the Y or N VAT flag.
        sale_item.remarks = m_cls매출상품.주문번호 + "/부가세=" + m_cls매출상품.부가세포함여부
        b_valid = True
        '
        Return b_valid
        '
    End Function
    '
    Private Function doWrite_sale_item(ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        '
        Dim b_ret As Boolean = False
        ' Writes every item row of spread매출상품 as a sale item under the sale number of 'sale'. The
        ' date is the approval date of m_cls매출주문서 as eight digits: a four-digit year, then a
        ' two-digit month and day. The first row that cannot be mapped or written stops the loop
        ' and returns False, leaving earlier rows written; process일괄처리 then rolls back its
        ' transaction.
        Dim i As Integer
        '
        Try
            '
            sale_item.sale_date = Format(m_cls매출주문서.승인일자.Year, "0000") +
                Format(m_cls매출주문서.승인일자.Month, "00") +
                Format(m_cls매출주문서.승인일자.Day, "00")
            ' The items need the sale_no that the sale received from write레코드, and process일괄처리
            ' writes the sale before calling this.
            sale_item.sale_no = sale.sale_no
            '
            With spread매출상품.ActiveSheet
                '
                For i = 0 To .RowCount - 1
                    '
                    b_ret = get매출품목정보(sale_item, i)
                    If b_ret = False Then
                        GoTo exit_function
                    End If
                    ' Every row goes through the same sale_item object, which get매출품목정보 refills
                    ' before each write.
                    b_ret = sale_item.write레코드(SCR_ID)
                    If b_ret = False Then
                        GoTo exit_function
                    End If
                    '
                Next i
                '
            End With
            '
            b_ret = True
            '
        Catch ex As Exception
            '
            b_ret = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
        '
exit_function:
        '
        Return b_ret
        '
    End Function
    '
    Private Function do전표직접등록(ByVal str작업종류 As String,
                               ByRef sale As clsSale,
                               ByRef sale_item As clsSaleItem) As Boolean
        '
        Dim b_ret As Boolean
        ' Performs one direct-slip operation, named by str작업종류, on m_전표. The slip is built from
        ' 'sale', the first item row's product name as reference, and the item-row count. 승인
        ' writes the slip and then its item, slip and customer data in that order. 승인해지 and
        ' 승인해지후취소 delete them in reverse, and the cancel kinds go through m_clsSale.
        Dim i As Integer
        Dim str작업함수명 As String = Nothing
        Dim msg As String
        '
        Dim cls자동분개 As New cls자동분개
        Dim cls은행계좌 As cls은행계좌내역
        Dim cls카드 As cls카드내역
        '
        Dim str참조 As String = ""
        '
        b_ret = False
        i = 0
        '
        Dim q_cnt As Integer = 0
        '
        cls은행계좌 = New cls은행계좌내역(SCR_ID)
        cls카드 = New cls카드내역(SCR_ID)
        '
        With m_전표
            '
            str참조 = ""
            With spread매출상품.ActiveSheet
                If .RowCount >= 1 Then
                    ' The product name of the first item row becomes the slip reference; with no
                    ' item rows the reference stays empty.
                    str참조 = .Cells(0, 1).Text
                End If
            End With
            '
            Call m_전표.assignSaleToFields(sale, sale_item, spread매출상품.ActiveSheet.RowCount, str참조, "4")
            '
        End With
        '
        b_ret = False
        '
        Try
            '
            If g_작업환경.b로그기록여부_일괄처리 Then
                str작업함수명 = "자료일괄처리"
                ' When logging is on, a start entry is written before the operation and a 완료 or 실패
                ' entry after it. Both entries identify the slip by kind name, date, number and
                ' customer.
                msg = "G마켓일괄처리: " + str작업종류 + " [" + m_전표.전표종류명 + ", " + m_전표.거래일자.ToShortDateString + ", " + CStr(m_전표.전표번호) + ", " + m_전표.거래처명 + "(" + m_전표.거래처코드 + ")] 시작"
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, msg, str작업함수명, "1", "", 0)
            End If
            '
            Select Case str작업종류
                '
                Case "승인"
                    '
                    m_전표.전표번호 = 0
                    ' 전표번호 is reset to 0 before the add. process일괄처리 reads the written number back
                    ' from m_전표.전표번호 afterwards.
                    If m_전표.write전표레코드(SCR_ID, m_전표, DatabaseManager.cls기록종류.추가) = False Then GoTo exit_function
                    '
                    If g_작업환경.b단일계좌사용 = False Then
                        ' Temporary bank-account and card detail records are written only when the
                        ' environment does not use a single account or a single card. The matching
                        ' deletes at stopHere follow the same two flags.
                        If cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then GoTo exit_function
                    End If
                    '
                    If g_작업환경.b단일카드사용 = False Then
                        If cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then GoTo exit_function
                    End If
                    '
                    Dim j As Integer = 0
                    Dim b_첫번째행 As Boolean = False
                    '
                    With spread매출상품.ActiveSheet
                        '
                        For j = 0 To .RowCount - 1
                            '
                            If j = 0 Then
                                ' b_첫번째행 is True only for row 0, and it is passed on so that the
                                ' first item of the slip is flagged.
                                b_첫번째행 = True
                            Else
                                b_첫번째행 = False
                            End If
                            ' An item that get매출품목정보 cannot map ends the operation with False
                            ' before anything more is written for it.
                            If get매출품목정보(sale_item, j) = False Then GoTo exit_function
                            '
                            '상품관련 파일 기록
                            If cls자동분개.상품관련자료기록_개별처리(SCR_ID,
                                                          b_첫번째행,
                                                          m_전표,
                                                          sale_item.item_code, CDbl(sale_item.qty), CDbl(sale_item.cost), CDbl(sale_item.amt),
                                                          CDbl(sale_item.vat), CDbl(sale_item.amt + sale_item.vat), sale_item.remarks) = False Then
                                '
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    ' With the MYSQL database type, each failure point removes
                                    ' what the earlier steps wrote, in reverse order: item data,
                                    ' then slip data, then customer data, then the slip record
                                    ' itself. With other types nothing is removed here, and the
                                    ' caller rolls back its transaction when this returns False.
                                    Call m_전표.delete전표레코드(SCR_ID, False)
                                End If
                                GoTo exit_function
                                '
                            End If
                        Next j
                        '
                        If m_전표.update매출원가(SCR_ID) = False Then
                            ' update매출원가 runs only after all item rows have been recorded for the
                            ' slip.
                            If g_작업환경.DB종류 = "MYSQL" Then
                                Call m_전표.delete전표레코드(SCR_ID, False)
                            End If
                            GoTo exit_function
                        End If
                        '
                        '전표관련 파일 기록
                        If cls자동분개.전표관련자료기록(SCR_ID, m_전표, True) = False Then
                            If g_작업환경.DB종류 = "MYSQL" Then
                                Call cls자동분개.상품관련자료삭제(SCR_ID, m_전표, False)
                                Call m_전표.delete전표레코드(SCR_ID, False)
                            End If
                            GoTo exit_function
                        End If
                        '
                        '거래처관련 파일 기록
                        If cls자동분개.거래처관련자료기록(SCR_ID, m_전표) = False Then
                            If g_작업환경.DB종류 = "MYSQL" Then
                                Call cls자동분개.상품관련자료삭제(SCR_ID, m_전표, False)
                                Call cls자동분개.전표관련자료삭제(SCR_ID, m_전표, True)
                                Call m_전표.delete전표레코드(SCR_ID, False)
                            End If
                            GoTo exit_function
                        End If
                        '
                        '무결성 점검
                        If m_전표.무결성검사() = False Then
                            ' 무결성검사 is the last step. On MYSQL, a slip that fails it is removed
                            ' entirely, even though every earlier write succeeded.
                            If g_작업환경.DB종류 = "MYSQL" Then
                                Call cls자동분개.상품관련자료삭제(SCR_ID, m_전표, False)
                                Call cls자동분개.전표관련자료삭제(SCR_ID, m_전표, True)
                                Call cls자동분개.거래처관련자료삭제(SCR_ID, m_전표)
                                Call m_전표.delete전표레코드(SCR_ID, False)
                            End If
                            GoTo exit_function
                        End If
                        '
                    End With
                    '
                Case "취소"
                    '
                    If m_clsSale.update취소처리() = False Then GoTo exit_function
                    '
                Case "취소해지"
                    '
                    If m_clsSale.update취소해지처리() = False Then GoTo exit_function
                    '
                Case "승인해지"
                    '
                    If cls자동분개.상품관련자료삭제(SCR_ID, m_전표, False) = False Then GoTo exit_function
                    ' Unregistering deletes item, slip and customer data and then the slip, which
                    ' is the reverse of the write order in 승인. m_전표 was filled from 'sale', and
                    ' process일괄처리 copied the stored finance date and slip number into 'sale'.
                    If cls자동분개.전표관련자료삭제(SCR_ID, m_전표, True) = False Then GoTo exit_function
                    If cls자동분개.거래처관련자료삭제(SCR_ID, m_전표) = False Then GoTo exit_function
                    If m_전표.delete전표레코드(SCR_ID, False) = False Then GoTo exit_function
                    '
                Case "승인해지후취소"
                    '
                    If cls자동분개.상품관련자료삭제(SCR_ID, m_전표, False) = False Then GoTo exit_function
                    If cls자동분개.전표관련자료삭제(SCR_ID, m_전표, True) = False Then GoTo exit_function
                    If cls자동분개.거래처관련자료삭제(SCR_ID, m_전표) = False Then GoTo exit_function
                    If m_전표.delete전표레코드(SCR_ID, False) = False Then GoTo exit_function
                    '
                    If m_clsSale.update승인해지처리() = False Then GoTo exit_function
                    If m_clsSale.update취소처리() = False Then GoTo exit_function
                    '
            End Select
            '
stopHere:
            '
            '정상종료
            If g_작업환경.b단일계좌사용 = False Then
                ' stopHere is reached only when no step jumped to exit_function, so the temporary
                ' account and card records are deleted only on success.
                Call cls은행계좌.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If
            If g_작업환경.b단일카드사용 = False Then
                Call cls카드.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If
            '
            b_ret = True
            i = i + 1
            '
        Catch ex As Exception
            '
            b_ret = False
            ' An exception is rethrown as a new Exception that carries the full text of the
            ' original. This skips the closing log entry, and process일괄처리 catches it and rolls
            ' back.
            Throw New Exception(ex.ToString)
            '
        End Try
        '
exit_function:
        '
        If b_ret = False Then
            q_cnt = q_cnt + 1
        End If
        '
        If g_작업환경.b로그기록여부_일괄처리 Then
            '
            msg = "G마켓일괄처리: " + str작업종류 + " [" + m_전표.전표종류명 + ", " + m_전표.거래일자.ToShortDateString + ", " + CStr(m_전표.전표번호) + ", " + m_전표.거래처명 + "(" + m_전표.거래처코드 + ")]"
            If b_ret = True Then
                msg = msg + " 완료"
            Else
                msg = msg + " 실패"
            End If
            '
            Call cls작업이벤트.write레코드(SCR_ID,
                                     g_작업환경.작업자아이디,
                                     msg,
                                     str작업함수명,
                                     "1",
                                     "",
                                     0)
            '
        End If
        '
        Return b_ret
        '
    End Function
    '
    Private Function 운반비포함검사(ByRef d운반비 As Double) As Boolean
        '
        Dim b_ret As Boolean = False
        ' Returns True when any item row's trimmed product name is exactly 운반비, and puts the
        ' column 4 amount of the first such row in d운반비. With no such row it returns False and
        ' d운반비 stays 0.
        Dim i As Integer
        '
        d운반비 = 0
        '
        With spread매출상품.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                '
                If Trim(.Cells(i, 1).Text) = "운반비" Then
                    b_ret = True
                    d운반비 = CDbl(checknull(.GetValue(i, 4), "D"))
                    Exit For
                End If
                '
            Next i
            '
        End With
        '
        Return b_ret
        '
    End Function
    '
    Private Function 추가금포함검사(ByRef d추가금 As Double) As Boolean
        '
        Dim b_ret As Boolean = False
        ' Uses the same search as 운반비포함검사, for the item named 추가금.
        Dim i As Integer
        '
        d추가금 = 0
        '
        With spread매출상품.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                '
                If Trim(.Cells(i, 1).Text) = "추가금" Then
                    b_ret = True
                    d추가금 = CDbl(checknull(.GetValue(i, 4), "D"))
                    Exit For
                End If
                '
            Next i
            '
        End With
        '
        Return b_ret
        '
    End Function
    '
    Private Function 적립금포함검사(ByRef d적립금 As Double) As Boolean
        '
        Dim b_ret As Boolean = False
        ' Uses the same search as 운반비포함검사, for the item named 적립금.
        Dim i As Integer
        '
        d적립금 = 0
        '
        With spread매출상품.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                '
                If Trim(.Cells(i, 1).Text) = "적립금" Then
                    b_ret = True
                    d적립금 = CDbl(checknull(.GetValue(i, 4), "D"))
                    Exit For
                End If
                '
            Next i
            '
        End With
        '
        Return b_ret
        '
    End Function
    '
    Private Sub process일괄처리()
        '
        Dim b_ret As Boolean = False
        ' Applies every order row whose column 29 holds "Y". For each row it loads the items,
        ' reads the stored order, works out the operation by comparing grid flags with stored
        ' flags, and finds the bank or card mapping. It then does every write for that row in one
        ' transaction, committed before the next row. Any failure stops the whole run: committed
        ' rows stay, the current row is rolled back, and later rows stay pending.
        Dim b_Transaction As Boolean = False
        Dim b_전표생성 As Boolean = False
        Dim b_승인 As Boolean = False
        Dim b_계좌매칭 As Boolean = False
        Dim b_카드매칭 As Boolean = False
        Dim b_운반비 As Boolean = False
        Dim b_추가금 As Boolean = False
        Dim b_적립금 As Boolean = False
        '
        Dim i As Integer
        Dim sale_tax As New clsSale("")
        ' sale_item_tax is reset by get매출품목정보 for every item row it fills, so it can be shared
        ' across rows.
        Dim sale_item_tax As New clsSaleItem("")
        '
        Dim value As String
        Dim str승인 As String
        Dim 배송방법 As String
        Dim d운반비 As Double
        Dim d추가금 As Double
        Dim d적립금 As Double
        '
        Dim cls매출주문서 As New clsG마켓매출주문서(SCR_ID)
        '
        Try
            '
            '관련화면 잠금여부
            '관련화면은 반드시 오픈시 잠금을 할 것
            '
            Me.Cursor = Cursors.WaitCursor
            '
            With spread매출주문서.ActiveSheet
                '
                For i = 0 To .RowCount - 1
                    '
                    'Test 전처리
                    '==================================================================================================
                    value = Trim(checknull(.GetValue(i, 29), "S"))
                    If value = "Y" Then
                        '
                        .ActiveRowIndex = i
                        ' The item grid must show this row's items before the charge checks, the
                        ' b_승인 check and the item writes, because all of them read spread매출상품.
                        Call display매출상품목록(i)
                        '
                        b_운반비 = 운반비포함검사(d운반비)
                        b_추가금 = 추가금포함검사(d추가금)
                        b_적립금 = 적립금포함검사(d적립금)
                        '
                        b_승인 = True
                        ' b_승인 follows only the column 6 check box of the first item row: text
                        ' "false" makes it False, and with no item rows it stays True. It is
                        ' handed to assignToSale.
                        If spread매출상품.ActiveSheet.RowCount > 0 Then
                            str승인 = Trim(spread매출상품.ActiveSheet.Cells(0, 6).Text)
                            If str승인.ToLower = "false" Then
                                b_승인 = False
                            End If
                        End If
                        '
                        '선불운반비 처리
                        Call getSpreadValue(i)
                        ' The getSpreadValue call just above re-reads the row and resets 결제금액 to
                        ' the grid amount, so each charge below is added once. An amount of 30000
                        ' on a 선불 order with a 4000 운반비 row becomes 34000. The same 운반비 row adds
                        ' nothing under another delivery method, while 추가금 and 적립금 rows are added
                        ' whatever the delivery method.
                        With m_cls매출주문서
                            '
                            배송방법 = Trim(getSplitValue(.배송방법, " ", 0))
                            ' Only the first space-separated word of 배송방법 is compared, and it must
                            ' be exactly 선불 or 택배선불; a zero charge adds nothing.
                            If (b_운반비 = True And (배송방법 = "선불" Or 배송방법 = "택배선불")) And d운반비 <> 0 Then
                                .결제금액 = .결제금액 + d운반비
                            End If
                            If b_추가금 = True And d추가금 <> 0 Then
                                .결제금액 = .결제금액 + d추가금
                            End If
                            If b_적립금 = True And d적립금 <> 0 Then
                                .결제금액 = .결제금액 + d적립금
                            End If
                            '
                        End With
                        '
                        '처리
                        '==================================================================================================
                        Dim str작업종류 As String = ""
                        With cls매출주문서
                            '
                            .주문번호 = m_cls매출주문서.주문번호
                            ' The stored order is read by order number into the local cls매출주문서,
                            ' and the grid flags are compared against it. If it cannot be read,
                            ' the run stops before any transaction opens.
                            b_ret = .read레코드()
                            If b_ret = False Then GoTo exit_routine
                            '
                            m_clsSale.sale_no = 0
                            m_clsSale.slip_no = 0
                            ' m_clsSale is pointed at whatever the order already produced. That is
                            ' a batch sale found by approval date and number when 승인번호 is set, or
                            ' else a slip date and number when 전표번호 is set. A batch sale that
                            ' cannot be read stops the run. These values serve the reversal cases
                            ' below, because the order's own numbers are reset further down.
                            If .승인번호 <> 0 Then
                                If .승인번호 <> 0 Then
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") +
                                        Format(.승인일자.Month, "00") +
                                        Format(.승인일자.Day, "00")
                                    m_clsSale.sale_no = .승인번호
                                    b_ret = m_clsSale.read레코드()
                                    If b_ret = False Then GoTo exit_routine
                                End If
                            Else
                                If .전표번호 <> 0 Then
                                    m_clsSale.finance_date = Format(.전표일자.Year, "0000") +
                                        Format(.전표일자.Month, "00") +
                                        Format(.전표일자.Day, "00")
                                    m_clsSale.slip_no = .전표번호
                                End If
                            End If
                            '
                            If m_cls매출주문서.승인여부 = "Y" Then
                                ' The operation comes from comparing the grid flags in m_cls매출주문서
                                ' with the stored flags, and each later test overwrites the
                                ' earlier ones. Stored approved and not cancelled, with the grid
                                ' showing approve off and cancel on, gives 승인무효, then 취소, and
                                ' finally 승인무효및취소. When the flags agree, str작업종류 stays empty and
                                ' no case below runs, but the row is still committed and its mark
                                ' cleared.
                                If .승인여부 = "N" Then
                                    str작업종류 = "승인"
                                End If
                            Else
                                If .승인여부 = "Y" Then
                                    str작업종류 = "승인무효"
                                End If
                            End If
                            '
                            If m_cls매출주문서.취소여부 = "Y" Then
                                If .취소여부 = "N" Then
                                    str작업종류 = "취소"
                                End If
                                If .승인여부 = "Y" Then
                                    str작업종류 = "승인무효및취소"
                                End If
                            Else
                                If .취소여부 = "Y" Then
                                    str작업종류 = "취소무효"
                                End If
                            End If
                            '
                        End With
                        '
                        Dim str은행명 As String
                        Dim str계좌번호 As String
                        '
                        With m_cls매출주문서
                            '
                            str은행명 = .은행명
                            str계좌번호 = .계좌번호
                            '
                        End With
                        '
                        '매칭여부 확인
                        b_계좌매칭 = False
                        b_카드매칭 = False
                        '
                        With m_cls은행계좌
                            '
                            .은행명 = str은행명
                            ' A bank-account record must exist for the name and number from 결제방법,
                            ' even for card payments, and a failed read stops the run. 매칭여부 "Y" in
                            ' either letter case counts as matched.
                            .계좌번호 = str계좌번호
                            b_ret = .read레코드()
                            If b_ret = False Then
                                GoTo exit_routine
                            End If
                            If .매칭여부.ToUpper = "Y" Then
                                b_계좌매칭 = True
                            End If
                            '
                        End With
                        '
                        With m_cls신용카드
                            '
                            If b_계좌매칭 = False Then
                                ' The card table is checked only when the account is not matched,
                                ' using the same name and number pair; a failed read here also
                                ' stops the run.
                                .카드명 = str은행명
                                .카드번호 = str계좌번호
                                b_ret = .read레코드()
                                If b_ret = False Then
                                    GoTo exit_routine
                                End If
                                If .매칭여부.ToUpper = "Y" Then
                                    b_카드매칭 = True
                                End If
                            End If
                            '
                        End With
                        '
                        Call DatabaseManager.beginTrans()
                        ' The transaction begins only after all reads for the row. b_Transaction
                        ' records that it is open so that the catch block and exit_routine know to
                        ' roll back.
                        b_Transaction = True
                        '
                        '전표생성
                        With m_cls매출주문서
                            '
                            If b_계좌매칭 = True Then
                                ' For a matched account, the mapped account fields are copied into
                                ' the order; otherwise init계좌정보 clears them. Card fields are
                                ' handled the same way, so at most one of the two sets is filled.
                                .은행명 = str은행명
                                .계좌번호 = str계좌번호
                                .만상_은행코드 = m_cls은행계좌.만상_은행코드
                                .만상_개설번호 = m_cls은행계좌.만상_개설번호
                                .만상_계좌번호 = m_cls은행계좌.만상_계좌번호
                                .만상_은행명 = m_cls은행계좌.만상_은행명
                                .만상_계좌명 = m_cls은행계좌.만상_계좌명
                            Else
                                .init계좌정보()
                            End If
                            '
                            If b_카드매칭 = True Then
                                .카드명 = str은행명
                                .카드번호 = str계좌번호
                                .만상_카드구분 = m_cls신용카드.만상_카드구분
                                .만상_카드번호 = m_cls신용카드.만상_카드번호
                                .만상_카드명 = m_cls신용카드.만상_카드명
                            Else
                                .init카드정보()
                            End If
                            '
                            If .입금일자.Year <> 1 Then
                                ' The approval date is the deposit date, or the order date when
                                ' the deposit date is the year-1 value getSpreadValue gives an
                                ' empty cell. The slip date follows it, and both numbers are reset
                                ' to 0 before the chosen operation assigns new ones.
                                .승인일자 = .입금일자
                            Else
                                .승인일자 = .주문일자
                            End If
                            .승인번호 = 0
                            .전표일자 = .승인일자
                            .전표번호 = 0
                            '
                            Select Case str작업종류
                                '
                                Case "승인"
                                    '
                                    Call .assignToSale(sale_tax, b_승인)
                                    '
                                    Select Case g_작업환경.G마켓매출관리_승인처리방법
                                        '
                                        Case 1
                                            '
                                            '매출전표 일괄처리에 등록
                                            b_ret = sale_tax.write레코드(SCR_ID)
                                            ' With method 1, the batch sale just written supplies
                                            ' the sale_no that becomes the order's 승인번호, and
                                            ' doWrite_sale_item writes the items under it.
                                            If b_ret = False Then GoTo exit_routine
                                            '
                                            .승인번호 = sale_tax.sale_no
                                            '
                                            b_ret = doWrite_sale_item(sale_tax, sale_item_tax)
                                            If b_ret = False Then GoTo exit_routine
                                            '
                                        Case Else
                                            '
                                            'do전표직접등록 호출
                                            b_ret = do전표직접등록("승인", sale_tax, sale_item_tax)
                                            ' Any method value other than 1 registers the slip
                                            ' directly. The order keeps the slip's date and
                                            ' number, so a later reversal can find the slip
                                            ' through 전표번호.
                                            If b_ret = False Then GoTo exit_routine
                                            .전표일자 = m_전표.거래일자
                                            .전표번호 = m_전표.전표번호
                                            '
                                    End Select
                                    '
                                    b_ret = .update승인여부()
                                    ' update승인여부 stores the approval flag and numbers on the
                                    ' order; if it fails, everything written for this row is
                                    ' rolled back.
                                    If b_ret = False Then GoTo exit_routine
                                    '
                                Case "승인무효"
                                    '
                                    Call .assignToSale(sale_tax, b_승인)
                                    ' The reversal follows what the order produced. A batch sale
                                    ' (sale_no set) is deleted, and a direct slip (slip_no set) is
                                    ' unregistered using its stored finance date and number. With
                                    ' neither, only the order's flags change.
                                    If m_clsSale.sale_no <> 0 Then
                                        b_ret = m_clsSale.delete레코드(SCR_ID)
                                        If b_ret = False Then GoTo exit_routine
                                    Else
                                        If m_clsSale.slip_no <> 0 Then
                                            sale_tax.finance_date = m_clsSale.finance_date
                                            sale_tax.slip_no = m_clsSale.slip_no
                                            'do전표직접등록 호출
                                            b_ret = do전표직접등록("승인해지", sale_tax, sale_item_tax)
                                            If b_ret = False Then GoTo exit_routine
                                        End If
                                    End If
                                    '
                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0
                                    '
                                    b_ret = .update승인여부()
                                    If b_ret = False Then GoTo exit_routine
                                    '
                                Case "취소"
                                    '
                                    .승인여부 = "N"
                                    ' Cancelling also clears the approval flag and numbers. The
                                    ' cancel flag is already "Y" from the grid row read into
                                    ' m_cls매출주문서.
                                    .승인번호 = 0
                                    .전표번호 = 0
                                    '
                                    b_ret = .update취소여부()
                                    If b_ret = False Then GoTo exit_routine
                                    '
                                Case "취소무효"
                                    '
                                    .취소여부 = "N"
                                    '
                                    b_ret = .update취소여부()
                                    If b_ret = False Then GoTo exit_routine
                                    '
                                Case "승인무효및취소"
                                    '
                                    .승인여부 = "N"
                                    ' The approval flag is stored as "N" first, then the batch
                                    ' sale or slip is reversed according to the method, and only
                                    ' then is the cancel flag stored. A failure at any step rolls
                                    ' all of them back.
                                    .승인번호 = 0
                                    .전표번호 = 0
                                    '
                                    b_ret = .update승인여부()
                                    If b_ret = False Then GoTo exit_routine
                                    '
                                    Select Case g_작업환경.G마켓매출관리_승인처리방법
                                        '
                                        Case 1
                                            '
                                            '매출전표 일괄처리에서 해지
                                            b_ret = m_clsSale.delete레코드(SCR_ID)
                                            ' With method 1, the batch sale found earlier through
                                            ' 승인번호 is deleted.
                                            If b_ret = False Then GoTo exit_routine
                                            '
                                        Case Else
                                            '
                                            Call .assignToSale(sale_tax, b_승인)
                                            sale_tax.finance_date = m_clsSale.finance_date
                                            ' The slip is located by the finance date and slip
                                            ' number found earlier from the stored order, because
                                            ' the order's own numbers were reset above.
                                            sale_tax.slip_no = m_clsSale.slip_no
                                            'do전표직접등록 호출
                                            b_ret = do전표직접등록("승인해지", sale_tax, sale_item_tax)
                                            If b_ret = False Then GoTo exit_routine
                                            '
                                    End Select
                                    '
                                    .취소여부 = "Y"
                                    '
                                    b_ret = .update취소여부()
                                    If b_ret = False Then GoTo exit_routine
                                    '
                            End Select
                            '
                        End With
                        '
                        If b_Transaction = True Then
                            ' Each row is committed separately, so earlier rows survive a later
                            ' failure. Clearing column 29 after the commit stops a committed row
                            ' from being applied again.
                            Call DatabaseManager.commitTrans()
                        End If
                        b_Transaction = False
                        '
                        b_전표생성 = True
                        .Cells(i, 29).Text = ""
                        '
                    End If
                Next i
                '
            End With
            '
            b_ret = True
            '
        Catch ex As Exception
            '
            b_ret = False
            ' An exception rolls back only the row in progress and reports the error, then
            ' execution continues into exit_routine with b_ret False.
            If b_Transaction = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            b_Transaction = False
            '
            Me.Cursor = Cursors.Default
            '
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
        '
exit_routine:
        '
        If b_Transaction = True And b_ret = False Then
            ' exit_routine is also reached after a failed step while b_Transaction is still True,
            ' so the open row's writes are rolled back here.
            Call DatabaseManager.rollbackTrans()
        End If
        b_Transaction = False
        '
        Me.Cursor = Cursors.Default
        ' A failure before any row was committed shows no summary message here. After at least one
        ' commit, the user is told only part of the work was done, and the grid is searched again
        ' so committed rows show their new state.
        If b_ret = True Then
            MsgBox("일괄처리가 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        Else
            If b_전표생성 = True Then
                MsgBox("일부자료만 처리되었습니다." + vbCrLf +
                       "일괄처리 작업을 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
            End If
        End If
        '
        If b_전표생성 = True Then
            Call process검색()
        End If
        '
    End Sub
    '
    Private Sub process매출자료가져오기()
        '
        Dim frm가져오기 As New ImportDialog
        '
        Try
            '
            frm가져오기.m_strFilter = "엑셀파일 (*.xls)|*.xls|엑셀통합문서 (*.xlw)|*.xlw"
            ' The last chosen file is offered again. Options are copied back only when the dialog
            ' reports a selection, and the grid is searched again only when importHTML returns
            ' True; spreadPreload is the grid handed to the importer.
            frm가져오기.m_strExcelFile = m_strExcelFile
            frm가져오기.ShowDialog()
            If frm가져오기.m_bSelected Then
                m_strExcelFile = frm가져오기.m_strExcelFile
                m_b기존자료갱신 = frm가져오기.m_b기존자료갱신
                m_b부가세포함단가 = frm가져오기.m_b부가세포함단가
                m_b운반비추가 = frm가져오기.m_b운반비추가
                m_d운반비단가 = frm가져오기.m_d운반비단가
                If m_cls매출주문서.importHTML(spreadPreload, m_strExcelFile, m_b기존자료갱신,
                                              m_b부가세포함단가, m_b운반비추가, m_d운반비단가) = True Then
                    Call process검색()
                End If
            End If
            '
        Catch ex As Exception
            '
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
        '
    End Sub
    '
    Private Sub process엑셀파일로저장()
        '
    End Sub
    '
    Private Sub process미리보기()
    End Sub
    '
    Private Sub process인쇄()
    End Sub
    '
    Private Sub process닫기()
        Me.Close()
    End Sub
    '
    Private Sub processG마켓상품정보()
        '
        Dim frm상품정보 As DanawaProductForm2
        '
        Try
            '
            frm상품정보 = New DanawaProductForm2
            ' The mapping dialogs are modal and receive this screen's id as their caller, and
            ' nothing in this form is refreshed after they close.
            frm상품정보.m_strCallerID = getScrId(SCR_ID)
            frm상품정보.ShowDialog()
            '
        Catch ex As Exception
            '
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
    End Sub
    '
    Private Sub processG마켓계좌정보()
        '
        Dim frm계좌정보 As AccountInfoForm
        '
        Try
            '
            frm계좌정보 = New AccountInfoForm
            frm계좌정보.m_strCallerID = getScrId(SCR_ID)
            frm계좌정보.ShowDialog()
            '
        Catch ex As Exception
            '
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
    End Sub
    '
    Private Sub processG마켓카드정보()
        '
        Dim frm카드정보 As CardInfoForm
        '
        Try
            '
            frm카드정보 = New CardInfoForm
            frm카드정보.m_strCallerID = getScrId(SCR_ID)
            frm카드정보.ShowDialog()
            '
        Catch ex As Exception
            '
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
    End Sub
    '
    Private Function check상품매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        '
        Dim b_ret As Boolean = True
        ' Looks for the first item row whose column 0 check box reads "false". On a hit, it
        ' unticks the order's check box at (row, col), colours that item row light pink and asks
        ' the user to map the product first; Exit For leaves the loop variable on that row. With
        ' no such row, including an empty item grid, it returns True.
        Dim i As Integer
        Dim value As String = Nothing
        '
        With spread매출상품.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                value = Trim(checknull(.GetValue(i, 0), "S")).ToLower
                If value = "false" Then
                    Exit For
                End If
            Next i
            '
        End With
        '
        If value = "false" Then
            '
            b_ret = False
            '
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "False"
            spread매출주문서.Refresh()
            spread매출상품.ActiveSheet.Rows(i).BackColor = Color.LightPink
            '
            MsgBox("승인하기 전에 먼저 <G마켓상품정보> 버튼을 클릭하여 만상의 상품을 찾아 연결(매칭) 하십시오.", MsgBoxStyle.Information)
        End If
        '
        Return b_ret
        '
    End Function
    '
    Private Function check상품합계(ByVal row As Integer, ByVal col As Integer) As Boolean
        '
        Dim b_ret As Boolean
        ' Compares the sum of all item amounts with the order's payment amount plus any 운반비, 추가금
        ' and 적립금 item amounts. A payment of 30000 with a 30000 product row and a 4000 운반비 row
        ' gives 34000 on both sides and passes. Every 운반비 row is added here, whatever the delivery
        ' method. The payment amount comes from m_cls매출주문서, so it must hold the same order as the
        ' item grid.
        Dim i As Integer
        Dim 합계금액 As Double = 0
        Dim 주문금액 As Double = m_cls매출주문서.결제금액
        '
        b_ret = True
        '
        With spread매출상품.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                '
                If Trim(.Cells(i, 1).Text) = "운반비" Then
                    주문금액 = 주문금액 + CDbl(checknull(.Cells(i, 4).Text, "D"))
                ElseIf Trim(.Cells(i, 1).Text) = "추가금" Then
                    주문금액 = 주문금액 + CDbl(checknull(.Cells(i, 4).Text, "D"))
                ElseIf Trim(.Cells(i, 1).Text) = "적립금" Then
                    주문금액 = 주문금액 + CDbl(checknull(.Cells(i, 4).Text, "D"))
                End If
                '
                합계금액 = 합계금액 + CDbl(checknull(.Cells(i, 4).Text, "D"))
                '
            Next i
            '
        End With
        '
        If 합계금액 <> 주문금액 Then
            '
            b_ret = False
            '
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "false"
            ' A mismatch unticks the order's check box. The lower-case "false" written here reads
            ' the same as "False" to every check in this form, because they lower-case the text.
            spread매출주문서.Refresh()
            '
            MsgBox("주문금액과 품목의 합계금액이 일치하지 않습니다." + vbCrLf +
                   "주문금액은 선불운반비, 추가금 및 적립금사용이 미포함된 금액입니다.",
                   MsgBoxStyle.Exclamation)
            '
        End If
        '
        Return b_ret
        '
    End Function
    '
    Private Function check은행및카드매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        '
        Dim b_ret As Boolean = True
        ' Requires the order row's payment method to resolve to a mapped bank account, or
        ' otherwise to a mapped card. An account with an empty 만상_은행코드 or 만상_개설번호 sends the check
        ' on to the card table. A card with an empty 만상_카드구분 or 만상_카드번호 fails the check.
        Dim value As String
        Dim 결제방법 As String
        '
        Dim shHeader As FarPoint.Win.Spread.SheetView
        shHeader = spread매출주문서.ActiveSheet
        결제방법 = Trim(shHeader.Cells(row, 5).Text)
        value = ""
        '
        With m_cls은행계좌
            '
            .은행명 = getSplitValue(결제방법, " ", 0)
            .계좌번호 = getSplitValue(결제방법, " ", 1)
            b_ret = .read레코드()
            If b_ret = False Then Return False
            If .만상_은행코드 = "" Or .만상_개설번호 = "" Then
                value = "false"
            End If
            '
        End With
        '
        With m_cls신용카드
            '
            If value = "false" Then
                value = ""
                .카드명 = getSplitValue(결제방법, " ", 0)
                .카드번호 = getSplitValue(결제방법, " ", 1)
                b_ret = .read레코드()
                If b_ret = False Then Return False
                If .만상_카드구분 = "" Or .만상_카드번호 = "" Then
                    value = "false"
                End If
            End If
            '
        End With
        '
        If value = "false" Then
            '
            b_ret = False
            '
            shHeader.Cells(row, col).Formula = "False"
            spread매출주문서.Refresh()
            MsgBox("승인하기 전에 먼저 <G마켓은행계좌> 또는 <G마켓신용카드> 버튼을 클릭하여" + vbCrLf +
                   "만상의 은행계좌 또는 신용카드와 연결(매칭) 하십시오.", MsgBoxStyle.Exclamation)
        End If
        '
        Return b_ret
        '
    End Function
    '
    Private Sub process승인취소(ByVal row As Integer, ByVal col As Integer)
        '
        Dim b_ret As Boolean = False
        ' Handles a click on an order row's approve (11) or cancel (12) check box; a cell text of
        ' "false" is handled as unticking. The change is checked against the stored order and any
        ' batch sale, and the boxes are put back when it is not allowed. Otherwise column 29 is
        ' set to "Y" when the row now differs from what is stored, or cleared when the click
        ' restores it. Nothing is written to the database here.
        Dim value As String
        Dim shHeader As FarPoint.Win.Spread.SheetView
        '
        Try
            '
            shHeader = spread매출주문서.ActiveSheet
            '
            Select Case col
                '
                Case 11 '승인
                    '
                    value = Trim(shHeader.Cells(row, col).Text).ToLower
                    '
                    If value = "false" Then
                        '
                        b_ret = m_cls매출주문서.read레코드()
                        ' read레코드 uses the order number already in m_cls매출주문서, which display매출상품목록
                        ' loaded when the row was entered.
                        If b_ret = False Then Exit Sub
                        '
                        If m_cls매출주문서.승인여부 = "Y" Then
                            '
                            With m_cls매출주문서
                                '
                                m_clsSale.sale_date = Format(.승인일자.Year, "0000") +
                                    Format(.승인일자.Month, "00") +
                                    Format(.승인일자.Day, "00")
                                m_clsSale.sale_no = .승인번호
                                b_ret = m_clsSale.read레코드()
                                '
                            End With
                            '
                            If b_ret = False Then
                                shHeader.Cells(row, col).Formula = "true"
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If
                            '
                            If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                ' A batch sale already approved or cancelled in the batch screen
                                ' (approve_def or cancel_def "1") blocks undoing the approval, and
                                ' the box is ticked again.
                                shHeader.SetFormula(row, col, "True")
                                spread매출주문서.Refresh()
                                MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리된 자료이기 때문에" + vbCrLf +
                                       "승인을 무효화할 수 없습니다.", MsgBoxStyle.Information)
                                Exit Sub
                            End If
                            '
                            shHeader.Cells(row, 11).BackColor = Color.LightBlue
                            ' Undoing a stored approval is a pending change and is shown in light
                            ' blue. Unticking an approval that was only pending restores the
                            ' stored state, so the mark is cleared.
                            shHeader.Cells(row, 29).Text = "Y"
                            '
                        Else
                            '
                            shHeader.Cells(row, 11).BackColor = Color.White
                            shHeader.Cells(row, 29).Text = ""
                            '
                        End If
                        '
                        shHeader.Cells(row, col).Formula = "False"
                        ' If the order is stored as cancelled, the cancel box is ticked again, so
                        ' unticking approve never clears a stored cancel.
                        If m_cls매출주문서.취소여부 = "Y" Then
                            shHeader.Cells(row, 12).Formula = "True"
                        End If
                        '
                    Else
                        '
                        If Trim(shHeader.Cells(row, 8).Text) = "" Or
                            Not (Trim(shHeader.Cells(row, 10).Text) = "배송완료" Or
                            Trim(shHeader.Cells(row, 10).Text) = "발송완료") Then
                            ' An empty deposit date, or a status other than 배송완료 or 발송완료, needs
                            ' confirmation, and declining unticks the box. If the user confirms
                            ' without a deposit date, process일괄처리 later uses the order date as the
                            ' approval date.
                            If MsgBox("미입금 또는 발송되지 않은 주문입니다." + vbCrLf + vbCrLf +
                                      "입금일자가 없으면 주문일자로 처리됩니다." + vbCrLf + vbCrLf +
                                      "승인처리 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                                shHeader.SetFormula(row, col, "False")
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If
                        End If
                        '
                        If check상품매칭(row, col) = False Then Exit Sub
                        If check상품합계(row, col) = False Then Exit Sub
                        If check은행및카드매칭(row, col) = False Then Exit Sub
                        '
                        b_ret = m_cls매출주문서.read레코드()
                        If b_ret = False Then Exit Sub
                        '
                        If m_cls매출주문서.승인여부 = "Y" Then
                            ' Ticking approve on an order already stored as approved restores the
                            ' stored state and clears the mark; otherwise the pending approval is
                            ' shown in linen. Approve and cancel exclude each other, so cancel is
                            ' unticked.
                            shHeader.Cells(row, 11).BackColor = Color.White
                            shHeader.Cells(row, 29).Text = ""
                        Else
                            shHeader.Cells(row, 11).BackColor = Color.Linen
                            shHeader.Cells(row, 29).Text = "Y"
                        End If
                        shHeader.Cells(row, col).Formula = "True"
                        shHeader.Cells(row, 12).Formula = "False"
                        '
                    End If
                    '
                Case 12
                    '
                    value = Trim(shHeader.Cells(row, col).Text).ToLower
                    '
                    If value = "false" Then
                        '
                        b_ret = m_cls매출주문서.read레코드()
                        ' When cancel is unticked, a failed read ticks it again. Undoing a stored
                        ' cancel is pending and shown in linen, while unticking a pending cancel
                        ' clears the mark. A stored approval is ticked again, and the mark is
                        ' cleared in that case too.
                        If b_ret = False Then
                            shHeader.Cells(row, col).Formula = "true"
                            spread매출주문서.Refresh()
                            Exit Sub
                        End If
                        shHeader.Cells(row, col).Formula = "False"
                        If m_cls매출주문서.취소여부 = "Y" Then
                            shHeader.Cells(row, col).BackColor = Color.Linen
                            shHeader.Cells(row, 29).Text = "Y"
                        Else
                            shHeader.Cells(row, col).BackColor = Color.White
                            shHeader.Cells(row, 29).Text = ""
                        End If
                        '
                        If m_cls매출주문서.승인여부 = "Y" Then
                            shHeader.Cells(row, 11).Formula = "True"
                            shHeader.Cells(row, 29).Text = ""
                        End If
                        '
                    Else
                        b_ret = m_cls매출주문서.read레코드()
                        If b_ret = False Then
                            shHeader.Cells(row, col).Formula = "False"
                            spread매출주문서.Refresh()
                            Exit Sub
                        End If
                        ' Cancelling a stored approval is refused when the batch sale cannot be
                        ' read, or when it has already been approved or cancelled in the batch
                        ' screen. Otherwise the approve box is unticked so that only cancel
                        ' remains.
                        If m_cls매출주문서.승인여부 = "Y" Then
                            '
                            With m_cls매출주문서
                                '
                                m_clsSale.sale_date = Format(.승인일자.Year, "0000") +
                                    Format(.승인일자.Month, "00") +
                                    Format(.승인일자.Day, "00")
                                m_clsSale.sale_no = .승인번호
                                b_ret = m_clsSale.read레코드()
                                '
                            End With
                            '
                            If b_ret = False Then
                                shHeader.Cells(row, col).Formula = "False"
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If
                            '
                            If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                shHeader.Cells(row, col).Formula = "False"
                                spread매출주문서.Refresh()
                                MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리한 자료이기 때문에" + vbCrLf +
                                       "취소 처리할 수 없습니다.", MsgBoxStyle.Information)
                                Exit Sub
                            End If
                            '
                            shHeader.Cells(row, 11).Formula = "False"
                            '
                        End If
                        ' Ticking cancel on an order stored as cancelled restores the stored
                        ' state; otherwise the pending cancel is shown in red.
                        If m_cls매출주문서.취소여부 = "Y" Then
                            shHeader.Cells(row, col).BackColor = Color.White
                            shHeader.Cells(row, 29).Text = ""
                        Else
                            shHeader.Cells(row, col).BackColor = Color.Red
                            shHeader.Cells(row, 29).Text = "Y"
                        End If
                        shHeader.Cells(row, col).Formula = "True"
                        '
                    End If
                    '
            End Select
            '
            b_ret = True
            '
        Catch ex As Exception
            '
            b_ret = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
    End Sub
    '
#Region " 이벤트처리 "
    '
    Private Sub GmarketSalesForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '
        '관련화면 잠금여부
        '관련화면은 반드시 오픈시 잠금을 할 것
        '
        Dim i As Integer
        ' Before closing, any row still marked in column 29 prompts the user to run the batch. The
        ' marks are held only in the grid, so declining leaves them unapplied. The form closes and
        ' the work-status call runs either way.
        Dim value As String = ""
        '
        With spread매출주문서.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                value = Trim(checknull(.GetValue(i, 29), "S"))
                If value.ToUpper = "Y" Then Exit For
            Next i
        End With
        '
        If value = "Y" Then
            If MsgBox("승인 또는 취소 체크한 후 일괄처리를 하지 않은 자료가 있습니다." + vbCrLf +
                      "일괄처리 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                ' process일괄처리 runs its full flow here, including its summary message and
                ' re-search, before the close continues.
                process일괄처리()
            End If
        End If
        '
        Call cls작업상태.update작업상태(SCR_ID, "")
        '
    End Sub
    '
    Private Sub GmarketSalesForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        '
        '관련화면 잠금여부
        '관련화면은 반드시 오픈시 잠금을 할 것
        '
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    '
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Mouse movement restarts the screen-saver timer, as searches, cell moves and activation
        ' also do.
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub
    '
    Private Sub GmarketSalesForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        '
        Dim ex As Exception
        '
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        '
        Try
            '
            '관련화면 잠금여부
            '관련화면은 반드시 오픈시 잠금을 할 것
            '
            Call cls작업상태.update작업상태(SCR_ID, "")
            ' m_bFirstRun, declared below, limits maximizing, the Hangul IME setting and the
            ' initial focus to the first activation.
            If m_bFirstRun = True Then
                Call setMaximize(Me)
                If g_작업환경.b한글IME = True Then ed검색어.ImeMode = ImeMode.Hangul
                ed검색어.Focus()
                m_bFirstRun = False
            End If
            '
        Catch ex
            '
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            '
        End Try
        '
    End Sub
    '
    Dim m_bFirstRun As Boolean = True
    '
    Private Sub GmarketSalesForm_Load(ByVal sender As System.Object,
                             ByVal e As System.EventArgs) Handles MyBase.Load
        '
        Dim b_ret As Boolean = True
        ' Events stay off through initialization and the first search. A failure sets m_b오류발생 and
        ' closes the form, and m_bDoEvents is turned on at the end only on success. display매출상품목록,
        ' called during the first search, also sets it True.
        m_bDoEvents = False
        '
        Try
            '
            Call initForms()
            '
            b_ret = process검색()
            If b_ret = False Then GoTo exit_routine
            '
        Catch ex As Exception
            '
            b_ret = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            '
        End Try
        '
exit_routine:
        If b_ret = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        '
        m_bDoEvents = True
    End Sub
    '
    Private Sub chk전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        ' Each filter check box unticks the other two with events suppressed, so only one search
        ' runs per click. Unticking a box also arrives here and searches, which can leave none of
        ' the three ticked.
        If m_bDoEvents = False Then Exit Sub
        m_bDoEvents = False
        chk승인.Checked = False
        chk취소.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub
    '
    Private Sub chk승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        ' This handler follows the same pattern as chk전체: ticking one filter unticks the others,
        ' then searches.
        If m_bDoEvents = False Then Exit Sub
        m_bDoEvents = False
        chk전체.Checked = False
        chk취소.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub
    '
    Private Sub chk취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        ' This handler follows the same pattern as chk전체: ticking one filter unticks the others,
        ' then searches.
        If m_bDoEvents = False Then Exit Sub
        m_bDoEvents = False
        chk전체.Checked = False
        chk승인.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub
    '
    Private Sub MainToolbars_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainToolbars.ToolClick
        '
        If m_bDoEvents = False Then Exit Sub
        '
        Select Case e.Tool.Key
            '
            Case key일괄처리
                ' Tool clicks are ignored while m_bDoEvents is False, as during loading.
                Call process일괄처리()
            Case key매출자료가져오기
                Call process매출자료가져오기()
            Case keyG마켓상품정보
                Call processG마켓상품정보()
            Case keyG마켓은행계좌
                Call processG마켓계좌정보()
            Case keyG마켓카드정보
                Call processG마켓카드정보()
            Case "엑셀파일로저장"
                Call process엑셀파일로저장()
            Case "미리보기"
                Call process미리보기()
            Case "인쇄"
                Call process인쇄()
            Case "닫기"
                Call process닫기()
            Case Else
                '
        End Select
        '
    End Sub
    '
    Private Sub spread매출주문서_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출주문서.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        ' Moving to another order row shows its items and loads the row into m_cls매출주문서, which the
        ' check-box handler and the batch rely on.
        display매출상품목록(e.NewRow)
    End Sub
    '
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        '
        If m_bDoEvents = False Then Exit Sub
        '
        Call process검색()
        '
    End Sub
    '
    Private Sub spread매출주문서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출주문서.ButtonClicked
        If m_bDoEvents = False Then Exit Sub
        ' Clicks reach process승인취소 with their row and column; only columns 11 and 12 have a case
        ' there.
        Call process승인취소(e.Row, e.Column)
    End Sub
    '
    Private Sub ed검색어_KeyDown(ByVal sender As System.Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        '
        If m_bDoEvents = False Then Exit Sub
        '
        Select Case e.KeyValue
            '
            Case Keys.Enter
                '
                Call process검색()
                '
            Case Keys.PageUp, Keys.Up
                '
                chk취소.Focus()
                '
            Case Keys.PageDown, Keys.Down
                '
                dt시작일자.Focus()
                '
        End Select
        '
    End Sub
    '
    Private Sub process전체승인()
        '
        Dim i As Integer
        ' Ticks or unticks approval on every eligible row at once, skipping rows with status 주문취소
        ' or no deposit date. Ticking 전체승인 approves rows with both boxes unticked, after the same
        ' three checks a single click runs. The first row that fails a check ends the loop,
        ' leaving later rows unchanged. Unticking 전체승인 reverts only rows with approve ticked and
        ' column 29 "Y".
        Dim col_index As Integer
        Dim value As String
        Dim str배송취소 As String
        Dim sta승인취소 As String
        '
        With spread매출주문서.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                '
                .ActiveRowIndex = i
                ' Each row's items are loaded first, because the checks read spread매출상품 and
                ' m_cls매출주문서.
                Call display매출상품목록(i)
                col_index = 11
                str배송취소 = Trim(.Cells(i, col_index).Text).ToLower
                value = Trim(.Cells(i, 12).Text).ToLower
                sta승인취소 = Trim(.Cells(i, 29).Text).ToUpper
                '
                If Not Trim(.Cells(i, 10).Text) = "주문취소" And
                    Not Trim(.Cells(i, 8).Text) = "" Then
                    '
                    If chk전체승인.Checked = True And str배송취소 = "false" And value = "false" Then
                        '
                        If check상품매칭(i, col_index) = False Then Exit For
                        If check상품합계(i, col_index) = False Then Exit For
                        If check은행및카드매칭(i, col_index) = False Then Exit For
                        '
                        .Cells(i, col_index).Formula = "True"
                        ' Column 29 "Y" makes each bulk-approved row pending, just as a single
                        ' click does, so process일괄처리 picks it up.
                        .Cells(i, 29).Text = "Y"
                        '
                    ElseIf chk전체승인.Checked = False And sta승인취소 = "Y" And str배송취소 = "true" Then
                        '
                        .Cells(i, col_index).Formula = "False"
                        .Cells(i, 29).Text = ""
                        '
                    End If
                End If
            Next i
            '
        End With
        '
    End Sub
    '
    Private Sub process전체취소()
        '
        Dim i As Integer
        ' Works the same way for cancel, but without the item and mapping checks and without
        ' skipping by status or deposit date. Every row with both boxes unticked is marked for
        ' cancel, and unticking 전체취소 reverts rows whose cancel is ticked and marked pending.
        Dim col_index As Integer
        Dim value As String
        Dim str승인처리 As String
        Dim sta승인취소 As String
        '
        With spread매출주문서.ActiveSheet
            '
            For i = 0 To .RowCount - 1
                '
                .ActiveRowIndex = i
                col_index = 12
                str승인처리 = Trim(.Cells(i, 11).Text).ToLower
                value = Trim(.Cells(i, col_index).Text).ToLower
                sta승인취소 = Trim(.Cells(i, 29).Text).ToUpper
                '
                If chk전체취소.Checked = True And str승인처리 = "false" And value = "false" Then
                    .Cells(i, col_index).Formula = "True"
                    .Cells(i, 29).Text = "Y"
                ElseIf chk전체취소.Checked = False And sta승인취소 = "Y" And value = "true" Then
                    .Cells(i, col_index).Formula = "False"
                    .Cells(i, 29).Text = ""
                End If
            Next i
            '
        End With
        '
    End Sub
    '
#End Region
    '
    Private Sub chk전체승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged
        '
        If m_bDoEvents = False Then Exit Sub
        ' Both bulk handlers are ignored while events are suppressed.
        Call process전체승인()
        '
    End Sub
    '
    Private Sub chk전체취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged
        '
        If m_bDoEvents = False Then Exit Sub
        Call process전체취소()
        '
    End Sub
    '
End Class
