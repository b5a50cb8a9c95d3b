' Initializes the open-market sales screen, runs the order search, and turns the selected order's
' product rows into sale or purchase item records. initForms runs initFirst (key check, authority,
' colors, default dates and combo choices, approval-mode label) and then initDialogItems (grid
' setup and cleared count). process검색 copies the filter controls into m_cls매출주문서 through get검색조건,
' fills the order grid, shows the row count and loads the products of row 0. getSpreadValue
' reloads the shared m_cls매출주문서 from one order row, and display매출상품목록 uses its 오픈마켓번호 and 주문번호 to
' fill the product grid. doWrite_sale_item and doWrite_buy_item read 승인일자 and every product row
' from that state, so it must belong to the current order.
Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called from initForms before initDialogItems. It sets up the window, the default search
    ''' conditions and the approval-mode label, and it decides m_b인증여부, which later limits the
    ''' approval filters and is passed into every search.
    ''' </summary>
    Private Sub initFirst()
        m_b인증여부 = False
        ' The flag stays False unless valid인증키2 accepts the company's business number, company
        ' name and plugin key, so a failed check leaves the form in the restricted mode set
        ' further down.
        If (g_작업환경.환경설정.valid인증키2(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_오픈마켓인증키) = True) Then
            m_b인증여부 = True
        End If

        '------------------------------------------------------------------------------------------------------------------------
        set윈도우제목(Me, SCR_ID)
        Me.setAuthority()

        '------------------------------------------------------------------------------------------------------------------------
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        '------------------------------------------------------------------------------------------------------------------------
        initSpread()

        '------------------------------------------------------------------------------------------------------------------------
        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자

        '------------------------------------------------------------------------------------------------------------------------
        If (cb오픈마켓.Items.Count > 0) Then cb오픈마켓.SelectedIndex = 0
        If (cb주문상태.Items.Count > 0) Then cb주문상태.SelectedIndex = 0
        If (cb결제상태.Items.Count > 0) Then cb결제상태.SelectedIndex = 0
        If (cb배송상태.Items.Count > 0) Then cb배송상태.SelectedIndex = 0
        If (cb배송방법.Items.Count > 0) Then cb배송방법.SelectedIndex = 0

        '------------------------------------------------------------------------------------------------------------------------
        ed검색어.Text = ""

        '------------------------------------------------------------------------------------------------------------------------
        If (m_b인증여부 = False) Then
            chk전체.Checked = True
            chk승인.Checked = False
            chk취소.Checked = False
            chk전체.Enabled = False
            chk승인.Enabled = False
            chk취소.Enabled = False
        End If

        '------------------------------------------------------------------------------------------------------------------------
        check거래처_오픈마켓()
        check신용카드_오픈마켓()

        '------------------------------------------------------------------------------------------------------------------------
        Dim msg As String = "승인처리방법을 변경하려면 회사환경변수 '오픈마켓매출관리_승인처리방법'을 사용합니다."
        ' Values 1 and 2 each get a label and an explanatory tooltip. Any other value shows a
        ' warning text with an empty tooltip, so a bad company setting is visible on screen.
        Select Case g_작업환경.오픈마켓매출관리_승인처리방법
            Case 1
                lb승인처리방법.Text = "매출일괄처리사용"
                Me.ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 2020-매출전표일괄처리에 저장되며," & vbCrLf & "2020화면에서 승인처리 시 매출전표로 등록됩니다." & vbCrLf & vbCrLf & msg)
            Case 2
                lb승인처리방법.Text = "전표에직접등록"
                Me.ToolTip1.SetToolTip(lb승인처리방법, "승인된 매출자료가 직접 매출전표로 등록됩니다." & vbCrLf & vbCrLf & msg)
            Case Else
                lb승인처리방법.Text = "잘못된 값"
                Me.ToolTip1.SetToolTip(lb승인처리방법, "")
        End Select
    End Sub

    ''' <summary>
    ''' Called by initForms after initFirst. It rebuilds the grids and blanks the count label but
    ''' leaves the search controls as initFirst set them.
    ''' </summary>
    Private Sub initDialogItems()
        '------------------------------------------------------------------------------------------------------------------------
        initSpread()

        '------------------------------------------------------------------------------------------------------------------------
        init검색결과()
    End Sub

    Private Sub initForms()
        '------------------------------------------------------------------------------------------------------------------------
        initFirst()

        '------------------------------------------------------------------------------------------------------------------------
        initDialogItems()
    End Sub

    Private Sub init검색결과()
        lb자료개수.Text = ""
    End Sub

    ''' <summary>
    ''' Shows the count stored by the last loadSpread with thousands separators, e.g. 1234 is shown
    ''' as "1,234".
    ''' </summary>
    Private Sub set검색결과()
        lb자료개수.Text = Format(m_cls매출주문서.검색결과_n자료개수, "#,##0")
    End Sub

    ''' <summary>
    ''' Rebuilds m_cls매출주문서 from one order-grid row and resets it first. An out-of-range row leaves
    ''' it at its initData values, and an empty 주문번호 stops after only the first few fields.
    ''' display매출상품목록 checks that empty 주문번호 to decide whether to load products.
    ''' </summary>
    Private Sub getSpreadValue(ByVal row As Integer)
        Dim value As String
        With spread매출주문서.ActiveSheet
            m_cls매출주문서.initData()
            If (row >= .RowCount) Then
                Exit Sub
            End If

            ' Checkbox cells are read as text. Only "true", in any letter case, becomes "Y";
            ' anything else, including a blank cell, becomes "N".
            value = checknull(.Cells(row, 24).Text, "S").ToLower : If (value = "true") Then value = "Y" Else value = "N"
            m_cls매출주문서.승인여부 = value
            value = checknull(.Cells(row, 25).Text, "S").ToLower : If (value = "true") Then value = "Y" Else value = "N"
            m_cls매출주문서.취소여부 = value

            '------------------------------------------------------------------------------------------------------------------------
            '0 ID    1 오픈마켓번호  2   주문번호   3   주문일자    4   주문자명(정보)   5   주문자아이디  6   주문금액 7 사용적립금  8  사용이머니
            '   9   사용쿠폰금액 10  기타할인금액    11 옵션/가격처리방법    12  배송방법    13  배송비    14    서비스이용료  15    후불광고비
            '   16  결제금액  17  결제방법  18  결제카드계좌   19  결제일자    20  입금예정자   21  주문상태  22  결제상태   23  배송상태
            '   24  승인여부  25  취소여부  26  영수증발행   27  판매자메모 28  배송메모    29  배송일자  30  주문자이메일  31  주문자전화번호
            '   32  주문자휴대폰  33  주문자우편번호  34  주문자주소    35  주문자상호  36  주문자사업자번호   37  주문자대표자명   38  주문자업태
            '   39  주문자종목  40  수령인명   41  수령인전화번호   42  수령인휴대폰  43  수령인우편번호  44  수령인주소  45  배송회사  46  송장번호
            '   47  승인일자  48  승인번호   49  금액변동여부
            '------------------------------------------------------------------------------------------------------------------------
            m_cls매출주문서.ID = CLng(checknull(.Cells(row, 0).Text, "L"))
            ' Combined cells are split with getSplitValue. Part 1 goes into the code field and
            ' part 0 into the matching name field, as the 배송방법, 결제방법 and status pairs below also
            ' do.
            m_cls매출주문서.오픈마켓번호 = getSplitValue(checknull(.Cells(row, 1).Text, "S"), 1)
            value = Trim(checknull(.Cells(row, 2).Text, "S"))
            ' An empty order number ends the read here, so all later fields keep their initData
            ' values.
            m_cls매출주문서.주문번호 = value : If (value = "") Then Exit Sub

            ' A blank date becomes 0001-01-01, the minimum Date, so Date.Parse never receives an
            ' empty string. Text that is not blank but is not a date still makes Date.Parse throw.
            value = Trim(checknull(.Cells(row, 3).Text, "S")) : If (value = "") Then value = "0001-01-01"
            m_cls매출주문서.주문일자 = Date.Parse(value)
            m_cls매출주문서.주문자명 = checknull(.Cells(row, 4).Text, "S")
            m_cls매출주문서.주문자아이디 = checknull(.Cells(row, 5).Text, "S")
            ' Each amount cell passes through checknull with "D" before CDbl. Columns 6 to 16 fill
            ' the matching amount fields, and column 11 is not read.
            m_cls매출주문서.주문금액 = CDbl(checknull(.Cells(row, 6).Text, "D"))
            m_cls매출주문서.사용적립금 = CDbl(checknull(.Cells(row, 7).Text, "D"))
            m_cls매출주문서.사용이머니 = CDbl(checknull(.Cells(row, 8).Text, "D"))
            m_cls매출주문서.사용쿠폰금액 = CDbl(checknull(.Cells(row, 9).Text, "D"))
            m_cls매출주문서.기타할인금액 = CDbl(checknull(.Cells(row, 10).Text, "D"))
            m_cls매출주문서.배송방법 = getSplitValue(.Cells(row, 12).Text, 1)
            m_cls매출주문서.배송방법명 = getSplitValue(.Cells(row, 12).Text, 0)
            m_cls매출주문서.배송비 = CDbl(checknull(.Cells(row, 13).Text, "D"))
            m_cls매출주문서.서비스이용료 = CDbl(checknull(.Cells(row, 14).Text, "D"))
            m_cls매출주문서.후불광고비 = CDbl(checknull(.Cells(row, 15).Text, "D"))
            m_cls매출주문서.결제금액 = CDbl(checknull(.Cells(row, 16).Text, "D"))
            m_cls매출주문서.결제방법 = getSplitValue(.Cells(row, 17).Text, 1)
            m_cls매출주문서.결제방법명 = getSplitValue(.Cells(row, 17).Text, 0)
            m_cls매출주문서.결제카드계좌 = Trim(checknull(.Cells(row, 18).Text, "S"))

            value = Trim(checknull(.Cells(row, 19).Text, "S")) : If (value = "") Then value = "0001-01-01"
            m_cls매출주문서.결제일자 = Date.Parse(value)
            m_cls매출주문서.입금예정자 = Trim(checknull(.Cells(row, 20).Text, "S"))
            m_cls매출주문서.주문상태 = getSplitValue(.Cells(row, 21).Text, 1)
            m_cls매출주문서.주문상태명 = getSplitValue(.Cells(row, 21).Text, 0)
            m_cls매출주문서.결제상태 = getSplitValue(.Cells(row, 22).Text, 1)
            m_cls매출주문서.결제상태명 = getSplitValue(.Cells(row, 22).Text, 0)
            m_cls매출주문서.배송상태 = getSplitValue(.Cells(row, 23).Text, 1)
            m_cls매출주문서.배송상태명 = getSplitValue(.Cells(row, 23).Text, 0)
            m_cls매출주문서.영수증발행 = Trim(checknull(.Cells(row, 26).Text, "S"))
            m_cls매출주문서.판매자메모 = Trim(checknull(.Cells(row, 27).Text, "S"))
            m_cls매출주문서.배송메모 = Trim(checknull(.Cells(row, 28).Text, "S"))

            value = Trim(checknull(.Cells(row, 29).Text, "S")) : If (value = "") Then value = "0001-01-01"
            m_cls매출주문서.배송일자 = Date.Parse(value)
            m_cls매출주문서.주문자이메일 = Trim(checknull(.Cells(row, 30).Text, "S"))
            m_cls매출주문서.주문자전화번호 = Trim(checknull(.Cells(row, 31).Text, "S"))
            m_cls매출주문서.주문자휴대폰 = Trim(checknull(.Cells(row, 32).Text, "S"))
            m_cls매출주문서.주문자우편번호 = Trim(checknull(.Cells(row, 33).Text, "S"))
            m_cls매출주문서.주문자주소 = Trim(checknull(.Cells(row, 34).Text, "S"))
            m_cls매출주문서.주문자상호 = Trim(checknull(.Cells(row, 35).Text, "S"))
            m_cls매출주문서.주문자사업자번호 = Trim(checknull(.Cells(row, 36).Text, "S"))
            m_cls매출주문서.주문자대표자명 = Trim(checknull(.Cells(row, 37).Text, "S"))
            m_cls매출주문서.주문자업태 = Trim(checknull(.Cells(row, 38).Text, "S"))
            m_cls매출주문서.주문자종목 = Trim(checknull(.Cells(row, 39).Text, "S"))
            m_cls매출주문서.수령인명 = Trim(checknull(.Cells(row, 40).Text, "S"))
            m_cls매출주문서.수령인전화번호 = Trim(checknull(.Cells(row, 41).Text, "S"))
            m_cls매출주문서.수령인휴대폰 = Trim(checknull(.Cells(row, 42).Text, "S"))
            m_cls매출주문서.수령인우편번호 = Trim(checknull(.Cells(row, 43).Text, "S"))
            m_cls매출주문서.수령인주소 = Trim(checknull(.Cells(row, 44).Text, "S"))
            m_cls매출주문서.배송회사 = Trim(checknull(.Cells(row, 45).Text, "S"))
            m_cls매출주문서.송장번호 = Trim(checknull(.Cells(row, 46).Text, "S"))

            value = Trim(checknull(.Cells(row, 47).Text, "S")) : If (value = "") Then value = "0001-01-01"
            m_cls매출주문서.승인일자 = Date.Parse(value)
            ' A blank approval number becomes "0" before CInt, so an order that has never been
            ' approved reads as 0.
            value = Trim(checknull(.Cells(row, 48).Text, "S")) : If (value = "") Then value = "0"
            m_cls매출주문서.승인번호 = CInt(value)
            m_cls매출주문서.금액변동여부 = Trim(checknull(.Cells(row, 49).Text, "S"))

            '------------------------------------------------------------------------------------------------------------------------
            m_cls매출주문서.은행명 = getSplitValue(checknull(.Cells(row, 1).Text, "S"), 0)
            m_cls매출주문서.계좌번호 = getSplitValue(checknull(.Cells(row, 1).Text, "S"), 1)
            m_cls매출주문서.카드명 = m_cls매출주문서.은행명
            m_cls매출주문서.카드번호 = m_cls매출주문서.계좌번호
        End With
    End Sub

    ''' <summary>
    ''' Clears the product grid and refills it with the products of the order on the given row.
    ''' m_bDoEvents is False during the load and is set back to True on every exit path.
    ''' </summary>
    Private Sub display매출상품목록(ByVal row As Integer)
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            spread매출상품.ActiveSheet.RowCount = 0
            ' A row past the end leaves the product grid empty, e.g. row 0 after a search that
            ' returned no orders.
            If (row >= spread매출주문서.ActiveSheet.RowCount) Then
                Me.Cursor = Cursors.Default
                m_bDoEvents = True
                Exit Sub
            End If

            ' The product search keys come from the row just read, so this call must come before
            ' loadSpread.
            getSpreadValue(row)
            With m_cls매출주문서
                If (.주문번호 = "") Then
                    Me.Cursor = Cursors.Default
                    m_bDoEvents = True
                    Exit Sub
                End If
                m_cls매출상품.검색조건_오픈마켓번호 = .오픈마켓번호
                m_cls매출상품.검색조건_주문번호 = .주문번호
                m_cls매출상품.loadSpread(spread매출상품)
            End With
        Catch ex As Exception
            ' After the error message, execution falls through to the lines below, which restore
            ' the cursor and m_bDoEvents.
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Copies the filter controls into the search fields of m_cls매출주문서. process검색 calls it
    ''' immediately before loadSpread, so the values match the screen at the moment of search.
    ''' </summary>
    Private Sub get검색조건()
        Dim value As String
        With m_cls매출주문서
            .검색조건_시작일자 = dt시작일자.Value
            .검색조건_종료일자 = dt종료일자.Value

            .검색조건_오픈마켓번호 = CStr(cb오픈마켓.Value)
            value = .검색조건_오픈마켓번호
            ' For these three 오픈마켓종류 values the market filter is cleared, so the search is not
            ' limited by 오픈마켓번호.
            If (value = cls오픈마켓종류.플레이오토) OrElse (value = cls오픈마켓종류.이셀러스) OrElse (value = cls오픈마켓종류.이셀러스2) Then .검색조건_오픈마켓번호 = ""

            .검색조건_주문상태 = Trim(CStr(cb주문상태.Value))
            ' The "전체" entry in each status combo means no filter and is turned into an empty
            ' string.
            If (.검색조건_주문상태 = "전체") Then .검색조건_주문상태 = ""
            .검색조건_결제상태 = Trim(CStr(cb결제상태.Value))
            If (.검색조건_결제상태 = "전체") Then .검색조건_결제상태 = ""
            .검색조건_배송상태 = Trim(CStr(cb배송상태.Value))
            If (.검색조건_배송상태 = "전체") Then .검색조건_배송상태 = ""
            .검색조건_배송방법 = Trim(CStr(cb배송방법.Value))
            If (.검색조건_배송방법 = "전체") Then .검색조건_배송방법 = ""

            .검색조건_b전체 = chk전체.Checked
            .검색조건_b승인여부 = chk승인.Checked
            .검색조건_b취소여부 = chk취소.Checked

            .검색조건_검색어 = ed검색어.Text

            ' The count is reset before the load, and 검색조건_n최대개수 is set to 0 at the same time.
            .검색결과_n자료개수 = 0
            .검색조건_b인증여부 = m_b인증여부
            .검색조건_n최대개수 = 0
        End With
    End Sub

    ''' <summary>
    ''' Returns False only when an exception is caught. If loadSpread returns False, the result is
    ''' still True and the count stays blank from init검색결과.
    ''' </summary>
    Private Function process검색() As Boolean
        process검색 = True
        Try
            ' Resets 화면보호기_시작시간 to now, so a search counts as user activity.
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor

            init검색결과()
            get검색조건()
            If (m_cls매출주문서.loadSpread(spread매출주문서)) Then
                set검색결과()
                ' After a successful load, the products of the first order (row 0) are shown.
                display매출상품목록(0)
            End If
        Catch ex As Exception
            process검색 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Fills sale_item from one product-grid row of the current order. It returns False when the
    ''' row is out of range or m_cls상품.read레코드 fails, and in both cases sale_item keeps its initData
    ''' values.
    ''' </summary>
    Private Function get매출품목정보(ByRef sale_item As clsSaleItem, ByVal row As Integer) As Boolean
        get매출품목정보 = True
        With spread매출상품.ActiveSheet
            sale_item.initData()
            If (row >= .RowCount) Then
                get매출품목정보 = False
                Exit Function
            End If

            '------------------------------------------------------------------------------------------------------------------------
            '0 우편번호    1   상품명 2   수량   3   단가   4   공급가액 5   세액     6 합계금액 7 상품번호 8   부가세포함 9 ID
            '------------------------------------------------------------------------------------------------------------------------
            m_cls매출상품.오픈마켓번호 = m_cls매출주문서.오픈마켓번호
            m_cls매출상품.주문번호 = m_cls매출주문서.주문번호
            m_cls매출상품.상품명 = checknull(.Cells(row, 1).Text, "S")
            m_cls매출상품.수량 = CDbl(checknull(.Cells(row, 2).Text, "D"))
            m_cls매출상품.단가 = CDbl(checknull(.Cells(row, 3).Text, "D"))
            m_cls매출상품.공급가액 = CDbl(checknull(.Cells(row, 4).Text, "D"))
            m_cls매출상품.세액 = CDbl(checknull(.Cells(row, 5).Text, "D"))
            m_cls매출상품.합계금액 = CDbl(checknull(.Cells(row, 6).Text, "D"))
            m_cls매출상품.상품번호 = checknull(.Cells(row, 7).Text, "S")
            ' 부가세포함여부 defaults to "N" and becomes "Y" only when the checkbox text is "true" in any
            ' case.
            Dim value As String = Trim(checknull(.Cells(row, 8).Text, "S")) : m_cls매출상품.부가세포함여부 = "N" : If (value.ToLower = "true") Then m_cls매출상품.부가세포함여부 = "Y"
            m_cls매출상품.ID = CLng(checknull(.Cells(row, 9).Text, "L"))

            '------------------------------------------------------------------------------------------------------------------------
            m_cls상품.오픈마켓번호 = m_cls매출주문서.오픈마켓번호
            m_cls상품.상품번호 = m_cls매출상품.상품번호
            m_cls상품.상품명 = m_cls매출상품.상품명
            get매출품목정보 = m_cls상품.read레코드()
            If (get매출품목정보 = False) Then Exit Function

            '------------------------------------------------------------------------------------------------------------------------
            sale_item.ser_no = 0
            sale_item.item_code = m_cls상품.만상_상품코드
            sale_item.qty = m_cls매출상품.수량
            sale_item.cost = m_cls매출상품.단가
            sale_item.amt = m_cls매출상품.공급가액
            sale_item.vat = m_cls매출상품.세액
            sale_item.remarks = m_cls매출상품.오픈마켓번호 & "/" & m_cls매출상품.주문번호 & "/부가세=" & m_cls매출상품.부가세포함여부
            get매출품목정보 = True
        End With
    End Function

    ''' <summary>
    ''' Uses the same row mapping, shared staging objects and return rules as get매출품목정보, but fills a
    ''' clsBuyItem instead of a clsSaleItem.
    ''' </summary>
    Private Function get매입품목정보(ByRef buy_item As clsBuyItem, ByVal row As Integer) As Boolean
        get매입품목정보 = True
        With spread매출상품.ActiveSheet
            buy_item.initData()
            If (row >= .RowCount) Then
                get매입품목정보 = False
                Exit Function
            End If

            '------------------------------------------------------------------------------------------------------------------------
            '0 우편번호    1   상품명 2   수량   3   단가   4   공급가액 5   세액     6 합계금액 7 상품번호 8   부가세포함 9 ID
            '------------------------------------------------------------------------------------------------------------------------
            m_cls매출상품.오픈마켓번호 = m_cls매출주문서.오픈마켓번호
            m_cls매출상품.주문번호 = m_cls매출주문서.주문번호
            m_cls매출상품.상품명 = checknull(.Cells(row, 1).Text, "S")
            m_cls매출상품.수량 = CDbl(checknull(.Cells(row, 2).Text, "D"))
            m_cls매출상품.단가 = CDbl(checknull(.Cells(row, 3).Text, "D"))
            m_cls매출상품.공급가액 = CDbl(checknull(.Cells(row, 4).Text, "D"))
            m_cls매출상품.세액 = CDbl(checknull(.Cells(row, 5).Text, "D"))
            m_cls매출상품.합계금액 = CDbl(checknull(.Cells(row, 6).Text, "D"))
            m_cls매출상품.상품번호 = checknull(.Cells(row, 7).Text, "S")
            Dim value As String = Trim(checknull(.Cells(row, 8).Text, "S")) : m_cls매출상품.부가세포함여부 = "N" : If (value.ToLower = "true") Then m_cls매출상품.부가세포함여부 = "Y"
            m_cls매출상품.ID = CLng(checknull(.Cells(row, 9).Text, "L"))

            '------------------------------------------------------------------------------------------------------------------------
            m_cls상품.오픈마켓번호 = m_cls매출주문서.오픈마켓번호
            m_cls상품.상품번호 = m_cls매출상품.상품번호
            m_cls상품.상품명 = m_cls매출상품.상품명
            get매입품목정보 = m_cls상품.read레코드()
            If (get매입품목정보 = False) Then Exit Function

            '------------------------------------------------------------------------------------------------------------------------
            buy_item.ser_no = 0
            buy_item.item_code = m_cls상품.만상_상품코드
            buy_item.qty = m_cls매출상품.수량
            buy_item.cost = m_cls매출상품.단가
            buy_item.amt = m_cls매출상품.공급가액
            buy_item.vat = m_cls매출상품.세액
            buy_item.remarks = m_cls매출상품.오픈마켓번호 & "/" & m_cls매출상품.주문번호 & "/부가세=" & m_cls매출상품.부가세포함여부
            get매입품목정보 = True
        End With
    End Function


    ''' <summary>
    ''' Writes one sale item per product-grid row under sale.sale_no, reusing the same sale_item
    ''' object for every row. It stops with False at the first row that fails to map or to write,
    ''' without going on to later rows.
    ''' </summary>
    Private Function doWrite_sale_item(ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        doWrite_sale_item = False
        Try
            '------------------------------------------------------------------------------------------------------------------------
            sale_item.sale_date = Format(m_cls매출주문서.승인일자.Year, "0000") & Format(m_cls매출주문서.승인일자.Month, "00") & Format(m_cls매출주문서.승인일자.Day, "00")
            sale_item.sale_no = sale.sale_no

            '------------------------------------------------------------------------------------------------------------------------
            Dim row As Integer
            With spread매출상품.ActiveSheet
                For row = 0 To .RowCount - 1
                    ' An empty product grid skips the loop, and the method returns True without
                    ' writing anything.
                    If get매출품목정보(sale_item, row) = False Then Exit Function
                    ' Sale items pass SCR_ID to write레코드, while the buy path passes a record kind
                    ' instead.
                    doWrite_sale_item = sale_item.write레코드(SCR_ID)
                    If (doWrite_sale_item = False) Then Exit Function
                Next
            End With

            doWrite_sale_item = True
        Catch ex As Exception
            doWrite_sale_item = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' The purchase counterpart of doWrite_sale_item. It uses the same date key taken from 승인일자,
    ''' the same per-row loop and the same stop-on-first-failure rule, with buy.buy_no as the
    ''' number.
    ''' </summary>
    Private Function doWrite_buy_item(ByRef buy As clsBuy, ByRef buy_item As clsBuyItem) As Boolean
        doWrite_buy_item = False
        Try
            '------------------------------------------------------------------------------------------------------------------------
            buy_item.buy_date = Format(m_cls매출주문서.승인일자.Year, "0000") & Format(m_cls매출주문서.승인일자.Month, "00") & Format(m_cls매출주문서.승인일자.Day, "00")
            buy_item.buy_no = buy.buy_no

            '------------------------------------------------------------------------------------------------------------------------
            Dim row As Integer
            With spread매출상품.ActiveSheet
                For row = 0 To .RowCount - 1
                    If get매입품목정보(buy_item, row) = False Then Exit Function
                    ' Each buy item is written with the record kind 추가.
                    doWrite_buy_item = buy_item.write레코드(DatabaseManager.cls기록종류.추가)
                    If (doWrite_buy_item = False) Then Exit Function
                Next
            End With

            doWrite_buy_item = True
        Catch ex As Exception
            doWrite_buy_item = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function
End Class
