' Loads the chosen settlement order and its item lines from two spreadsheet grids into shared
' member objects, then turns each item line into a sale or purchase detail record. process검색
' copies the filter controls into m_주문서, fills spread주문서, and shows the items of row 0.
' display주문상품목록 copies one order row into m_주문서 and reloads spread주문상품 for that order number. The
' write routines go through every item row, fill the passed detail object from that row and from
' m_주문서, resolve the product through m_상품 and write one record per row. m_주문서 must already hold
' the current order before items are read or written, because keys, dates and remarks come from
' it.
Imports VB = Microsoft.VisualBasic

Partial Public Class OrderSettlementForm
    Inherits System.Windows.Forms.Form

#Region " spread 관련 "
    ' 주문서 목록
    Private Sub getSpreadValue(ByVal row As Integer)
        Dim v As String
        With spread주문서.ActiveSheet
            ' initData runs before the row check, so a row past the end leaves m_주문서 cleared
            ' rather than holding the previous order.
            Call m_주문서.initData()
            If row >= .RowCount Then
                Exit Sub
            End If

            ' The data-kind key is taken from the combo text the same way get검색조건 builds the
            ' search filter, so the copied order keeps the kind it was listed under.
            m_주문서.사업장코드 = g_작업환경.사업장코드
            m_주문서.자료종류 = cls공통.getSplitValue(cb정산자료종류.Text, 1)

            m_주문서.ID = cls공통.checknull(.Cells(row, 0).Text, "L")

            v = Trim(cls공통.checknull(.Cells(row, 1).Text, "S"))        ' 주문번호
            m_주문서.주문번호 = v
            ' A blank order number stops the copy here, and display주문상품목록 then sees the empty 주문번호
            ' and loads no items.
            If v = "" Then
                Exit Sub
            End If

            v = Trim(cls공통.checknull(.Cells(row, 2).Text, "S"))        ' 접수일
            ' A blank cell becomes "0001-01-01" (Date.MinValue), so Date.Parse never gets an empty
            ' string; non-blank text that does not parse throws, and the caller's Catch reports
            ' it.
            If v = "" Then v = "0001-01-01"
            m_주문서.접수일 = Date.Parse(v)

            v = Trim(cls공통.checknull(.Cells(row, 3).Text, "S"))        ' 개통일
            If v = "" Then v = "0001-01-01"
            m_주문서.개통일 = Date.Parse(v)

            m_주문서.모점명 = cls공통.checknull(.Cells(row, 4).Text, "S")      ' 모점명
            ' Display names come from columns 4 to 5 and 13 to 14, while the matching codes are
            ' read from columns 23 to 26.
            m_주문서.모점코드 = cls공통.checknull(.Cells(row, 23).Text, "S")      ' 모점코드
            m_주문서.대리점명 = cls공통.checknull(.Cells(row, 5).Text, "S")      ' 대리점명
            m_주문서.대리점코드 = cls공통.checknull(.Cells(row, 24).Text, "S")      ' 대리점코드
            m_주문서.가입자명 = cls공통.checknull(.Cells(row, 6).Text, "S")      ' 가입자
            m_주문서.통신사 = cls공통.checknull(.Cells(row, 7).Text, "S")      ' 통신사
            m_주문서.상품명 = cls공통.checknull(.Cells(row, 8).Text, "S")      ' 상품명
            m_주문서.약정 = cls공통.checknull(.Cells(row, 9).Text, "S")      ' 약정
            m_주문서.옵션 = cls공통.checknull(.Cells(row, 10).Text, "S")      ' 옵션
            m_주문서.수수료 = cls공통.checknull(.Cells(row, 11).Text, "D")      ' 수수료
            m_주문서.부가세포함수수료 = cls공통.checknull(.Cells(row, 12).Text, "D")      ' 수수료(부가세포함)
            m_주문서.정산상태명 = cls공통.checknull(.Cells(row, 13).Text, "S")      ' 정산상태
            m_주문서.정산상태코드 = cls공통.checknull(.Cells(row, 25).Text, "S")       ' 정산상태
            m_주문서.계산서상태명 = cls공통.checknull(.Cells(row, 14).Text, "S")      ' 계산서상태
            m_주문서.계산서상태코드 = cls공통.checknull(.Cells(row, 26).Text, "S")      ' 계산서상태
            m_주문서.결제방법 = cls공통.checknull(.Cells(row, 15).Text, "S")      ' 결제방법

            v = Trim(cls공통.checknull(.Cells(row, 16).Text, "S"))        ' 결제일
            If v = "" Then v = "0001-01-01"
            m_주문서.결제일 = Date.Parse(v)

            m_주문서.은행명 = cls공통.checknull(.Cells(row, 31).Text, "S")      ' 은행명
            m_주문서.계좌번호 = cls공통.checknull(.Cells(row, 32).Text, "S")      ' 계좌번호
            m_주문서.카드명 = cls공통.checknull(.Cells(row, 33).Text, "S")      ' 카드명
            m_주문서.카드번호 = cls공통.checknull(.Cells(row, 34).Text, "S")      ' 카드번호
            v = cls공통.checknull(.Cells(row, 17).Text, "S").ToLower       ' 승인여부
            ' The check-box cell text is compared in lower case with "true"; any other text, blank
            ' included, is stored as "N".
            If v = "true" Then v = "Y" Else v = "N"
            m_주문서.승인여부 = v

            v = cls공통.checknull(.Cells(row, 18).Text, "S").ToLower       ' 취소여부
            If v = "true" Then v = "Y" Else v = "N"
            m_주문서.취소여부 = v

            v = Trim(cls공통.checknull(.Cells(row, 19).Text, "S"))        ' 승인일자
            If v = "" Then v = "0001-01-01"
            m_주문서.승인일자 = Date.Parse(v)

            m_주문서.승인번호 = cls공통.checknull(.Cells(row, 20).Text, "N")      ' 승인번호


            v = Trim(cls공통.checknull(.Cells(row, 21).Text, "S"))        ' 전표일자
            If v = "" Then v = "0001-01-01"
            m_주문서.전표일자 = Date.Parse(v)

            m_주문서.전표번호 = cls공통.checknull(.Cells(row, 22).Text, "N")      ' 전표번호
            m_주문서.상품분류코드 = cls공통.checknull(.Cells(row, 27).Text, "S")       ' 상품분류코드
            m_주문서.상품분류명 = cls공통.checknull(.Cells(row, 28).Text, "S")       ' 상품분류명
            m_주문서.상품코드 = cls공통.checknull(.Cells(row, 29).Text, "S")       ' 상품코드
            m_주문서.수량 = cls공통.checknull(.Cells(row, 30).Text, "D")       ' 수량

        End With
    End Sub
    ' 주문서 목록
    Private Sub display주문상품목록(ByVal row As Integer)
        Try
            ' m_bDoEvents stays False while the item grid reloads and is set back to True after
            ' the Try block, on success, on an early exit and after an error.
            m_bDoEvents = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' The item grid is emptied first, so an out-of-range row or a blank order number
            ' leaves it empty instead of showing the previous order's items.
            Me.spread주문상품.ActiveSheet.RowCount = 0
            If row >= Me.spread주문서.ActiveSheet.RowCount Then Exit Try

            Call getSpreadValue(row)

            With m_주문서
                If .주문번호 = "" Then Exit Try

                m_주문상품.검색조건_사업장코드 = .사업장코드
                m_주문상품.검색조건_자료종류 = .자료종류
                m_주문상품.검색조건_주문번호 = .주문번호

                ' The item query is keyed by the site, the data kind and the order number just
                ' copied into m_주문서.
                m_주문상품.loadSpread(Me.spread주문상품)
            End With

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs after the Try block whatever path it took, so the cursor is always restored.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        m_bDoEvents = True
    End Sub
#End Region

#Region " Data 처리 관련 "
    Private Sub get검색조건()
        With m_주문서
            .검색조건_사업장코드 = g_작업환경.사업장코드
            ' Must use the same split as getSpreadValue, because both feed the data-kind key.
            .검색조건_자료종류 = cls공통.getSplitValue(cb정산자료종류.Text, 1)
            .검색조건_검색일 = Trim(cb검색일.Text)
            .검색조건_시작일자 = dt시작일자.Value
            .검색조건_종료일자 = dt종료일자.Value

            .검색조건_정산상태코드 = Trim(CStr(ucb정산상태.Value))
            .검색조건_계산서상태코드 = Trim(CStr(ucb계산서상태.Value))


            .검색조건_b전체 = chk전체.Checked
            .검색조건_b승인여부 = chk승인.Checked
            .검색조건_b취소여부 = chk취소.Checked

            ' The search-field list is resized to exactly one element holding the combo's trimmed
            ' text.
            ReDim .검색조건_검색항목(0)
            .검색조건_검색항목(0) = Trim(cb검색항목.Text)
            .검색조건_검색어 = ed검색어.Text

            .검색결과_n자료개수 = 0

            .검색조건_b인증여부 = m_b인증여부
            ' A cap of 0 stays only when m_b인증여부 is True; the line below replaces it with 5
            ' otherwise.
            .검색조건_n최대개수 = 0
            '** 비인증 이면 최대 5개 까지만  한다.
            If m_b인증여부 = False Then .검색조건_n최대개수 = 5
        End With
    End Sub

    Private Function process검색() As Boolean
        Try
            ' Stamps the current time as the screen-saver start time before the search runs.
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Call init검색결과()
            Call get검색조건()

            With m_주문서
                ' Item rows are shown only when loadSpread returns True; on False the order grid
                ' is left as loaded and the function still returns True.
                If .loadSpread(Me.spread주문서) Then
                    Call set검색결과()

                    ' Row 0 is shown by default, so after a search the first order's items appear
                    ' without a click.
                    Call display주문상품목록(0)
                End If
            End With
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Callers get True unless the search threw.
        Return True
    End Function


    ''' <summary>
    ''' Fills sale_item from one item row: it copies the row into m_주문상품, resolves the product
    ''' through m_상품, and splits the amount into net and VAT; False means the product lookup failed.
    ''' </summary>
    Private Function get주문품목정보(ByRef sale_item As clsSaleItem, ByVal row As Integer) As Boolean
        Dim ret_val As Boolean = True
        Dim v As String
        With Me.spread주문상품.ActiveSheet
            ' 매출상세 변수 초기화
            sale_item.initData()
            ' ret_val is not returned on this path, so Exit Function gives the function's default
            ' value, False.
            If row >= .RowCount Then Exit Function


            ' Column 11 holds the record id; the key fields come from m_주문서, not from the item
            ' row.
            m_주문상품.RecordId = CLng(cls공통.checknull(.Cells(row, 11).Text, "L"))

            m_주문상품.사업장코드 = m_주문서.사업장코드
            m_주문상품.자료종류 = m_주문서.자료종류
            m_주문상품.주문번호 = m_주문서.주문번호

            m_주문상품.상품코드 = cls공통.checknull(.Cells(row, 1).Text, "S")
            m_주문상품.상품제조사 = cls공통.checknull(.Cells(row, 2).Text, "S")
            m_주문상품.상품명 = cls공통.checknull(.Cells(row, 3).Text, "S")
            m_주문상품.상품약정 = cls공통.checknull(.Cells(row, 4).Text, "S")
            m_주문상품.상품옵션 = cls공통.checknull(.Cells(row, 5).Text, "S")

            m_주문상품.매입단가 = cls공통.checknull(.Cells(row, 6).Text, "D")
            m_주문상품.수량 = cls공통.checknull(.Cells(row, 7).Text, "D")
            m_주문상품.단가 = cls공통.checknull(.Cells(row, 8).Text, "D")
            m_주문상품.금액 = cls공통.checknull(.Cells(row, 9).Text, "D")

            v = Trim(cls공통.checknull(.Cells(row, 10).Text, "S"))
            m_주문상품.부가세포함여부 = "N"        ' 부가세포함여부
            If v.ToLower = "true" Then m_주문상품.부가세포함여부 = "Y"

            With m_상품
                '<-- 품목정보 -->

                .상품코드 = m_주문상품.상품코드
                .상품제조사 = m_주문상품.상품제조사
                .상품명 = m_주문상품.상품명
                .상품약정 = m_주문상품.상품약정
                .상품옵션 = m_주문상품.상품옵션

                ' The lookup uses the product fields set just above; on failure the row is not
                ' turned into a sale item.
                ret_val = .read레코드("", "", "", "", "") ' telreno 상품코드 구하기 
                If ret_val = False Then
                    Return False
                End If

                sale_item.ser_no = 0        ' 매출순번
                sale_item.item_code = .만상_상품코드        ' telreno 상품코드
                sale_item.qty = m_주문상품.수량         ' 수량
                sale_item.cost = m_주문상품.단가         ' 단가

                '<-- 매출금액 -->
                If m_주문상품.부가세포함여부 = "Y" Then
                    ' The amount includes VAT, so the net is backed out: 11000 at a 10 rate gives
                    ' 11000 / 1.1 = 10000 net and 1000 VAT. VAT is taken as the remainder after
                    ' round_internal, so net plus VAT always equals 금액.
                    sale_item.amt = cls작업환경.round_internal((m_주문상품.금액 / ((100 + g_작업환경.d부가세율) / 100)))
                    sale_item.vat = m_주문상품.금액 - sale_item.amt
                Else
                    sale_item.amt = m_주문상품.금액         ' 금액
                    sale_item.vat = 0                       ' 부가세
                End If
                ' Remarks join the order number with the parent, agency and subscriber names, e.g.
                ' "A1/P/B/C".
                sale_item.remarks = m_주문상품.주문번호 & "/" & m_주문서.모점명 & "/" & m_주문서.대리점명 & "/" & m_주문서.가입자명           ' 적요


            End With
            ret_val = True
        End With
        Return ret_val
    End Function

    ''' <summary>
    ''' Same steps as get주문품목정보 but fills a purchase detail; both copy the same grid columns, so a
    ''' column change must be made in both.
    ''' </summary>
    Private Function get매입품목정보(ByRef buy_item As clsBuyItem, ByVal row As Integer) As Boolean
        Dim ret_val As Boolean = True
        Dim v As String
        With Me.spread주문상품.ActiveSheet
            ' 매입상세 변수 초기화
            buy_item.initData()
            If row >= .RowCount Then Exit Function


            m_주문상품.RecordId = CLng(cls공통.checknull(.Cells(row, 11).Text, "L"))

            m_주문상품.사업장코드 = m_주문서.사업장코드
            m_주문상품.자료종류 = m_주문서.자료종류
            m_주문상품.주문번호 = m_주문서.주문번호

            m_주문상품.상품코드 = cls공통.checknull(.Cells(row, 1).Text, "S")
            m_주문상품.상품제조사 = cls공통.checknull(.Cells(row, 2).Text, "S")
            m_주문상품.상품명 = cls공통.checknull(.Cells(row, 3).Text, "S")
            m_주문상품.상품약정 = cls공통.checknull(.Cells(row, 4).Text, "S")
            m_주문상품.상품옵션 = cls공통.checknull(.Cells(row, 5).Text, "S")

            m_주문상품.매입단가 = cls공통.checknull(.Cells(row, 6).Text, "D")
            m_주문상품.수량 = cls공통.checknull(.Cells(row, 7).Text, "D")
            m_주문상품.단가 = cls공통.checknull(.Cells(row, 8).Text, "D")
            m_주문상품.금액 = cls공통.checknull(.Cells(row, 9).Text, "D")

            v = Trim(cls공통.checknull(.Cells(row, 10).Text, "S"))
            m_주문상품.부가세포함여부 = "N"        ' 부가세포함여부
            If v.ToLower = "true" Then m_주문상품.부가세포함여부 = "Y"

            With m_상품
                '<-- 품목정보 -->

                .상품코드 = m_주문상품.상품코드
                .상품제조사 = m_주문상품.상품제조사
                .상품명 = m_주문상품.상품명
                .상품약정 = m_주문상품.상품약정
                .상품옵션 = m_주문상품.상품옵션

                ret_val = .read레코드("", "", "", "", "") ' telreno 상품코드 구하기 
                If ret_val = False Then
                    Return False
                End If

                buy_item.ser_no = 0        ' 매입순번
                buy_item.item_code = .만상_상품코드        ' telreno 상품코드
                buy_item.qty = m_주문상품.수량         ' 수량
                buy_item.cost = m_주문상품.단가         ' 단가

                '<-- 매입금액 -->
                If m_주문상품.부가세포함여부 = "Y" Then
                    ' Same VAT back-out as the sale side, using the same g_작업환경.d부가세율.
                    buy_item.amt = cls작업환경.round_internal((m_주문상품.금액 / ((100 + g_작업환경.d부가세율) / 100)))
                    buy_item.vat = m_주문상품.금액 - buy_item.amt         ' 부가세
                Else
                    buy_item.amt = m_주문상품.금액         ' 금액
                    buy_item.vat = 0         ' 부가세
                End If
                buy_item.remarks = m_주문상품.주문번호 & "/" & m_주문서.모점명 & "/" & m_주문서.대리점명 & "/" & m_주문서.가입자명          ' 적요


            End With
            ret_val = True
        End With
        Return ret_val
    End Function

    ''' <summary>
    ''' Writes one sale detail per item row, all under the sale number and date of the given sale;
    ''' the row filling and writing go through the single sale_item object.
    ''' </summary>
    Private Function doWrite_sale_item(ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        Dim row_item As Integer
        Dim ret_val As Boolean = False

        Try

            ' The sale date comes from the order's approval date, not from today.
            sale_item.sale_date = cls공통.getStrDate2(m_주문서.승인일자, False)          ' 매출일자
            sale_item.sale_no = sale.sale_no          ' 매출번호
            With Me.spread주문상품.ActiveSheet
                For row_item = 0 To .RowCount - 1
                    ' 매출건별 품목정보 구하기
                    If get주문품목정보(sale_item, row_item) = False Then
                        ret_val = False
                        Exit Try
                    End If


                    '<-- 매출품목 등록 -->
                    ret_val = sale_item.write레코드(ScreenId)
                    ' This Exit Function returns False; rows written earlier in the loop stay
                    ' written, since nothing here undoes them.
                    If ret_val = False Then Exit Function
                Next
            End With
            ret_val = True
        Catch ex As Exception
            ret_val = False

            ' Any exception is shown through disErrMsg and the function returns False.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Function
        End Try
        Return ret_val
    End Function


    Private Function doWrite_buy_item(ByRef buy As clsBuy, ByRef buy_item As clsBuyItem) As Boolean
        Dim row_item As Integer
        Dim ret_val As Boolean = False

        Try

            ' The purchase date also comes from the order's approval date.
            buy_item.buy_date = cls공통.getStrDate2(m_주문서.승인일자, False)          ' 매입일자
            buy_item.buy_no = buy.buy_no          ' 매입번호
            With Me.spread주문상품.ActiveSheet
                For row_item = 0 To .RowCount - 1
                    ' 매입건별 품목정보 구하기
                    If get매입품목정보(buy_item, row_item) = False Then
                        ret_val = False
                        Exit Try
                    End If


                    '<-- 매입품목 등록 -->
                    ret_val = buy_item.write레코드(DatabaseManager.cls기록종류.추가)
                    ' As on the sale side, a failed write returns False and leaves earlier rows in
                    ' place.
                    If ret_val = False Then Exit Function
                Next
            End With
            ret_val = True
        Catch ex As Exception
            ret_val = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Function
        End Try
        Return ret_val
    End Function

#End Region
End Class
