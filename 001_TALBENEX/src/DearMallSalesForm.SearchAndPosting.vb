' Turns shop orders shown in the order grid into sales records or accounting slips, and lets the
' user search and browse those orders. process검색 collects filters from the form controls, loads
' matching orders into spread매출주문서 and shows the product lines of the first order in spread매출상품.
' process일괄처리 walks every order row marked for processing and compares the grid's approval and
' cancel flags with the stored order. It then writes or reverses sales data inside one transaction
' per row. Product lines are read back from spread매출상품 through get매출품목정보, so display매출상품목록 must
' have loaded the matching order's lines before any posting step runs.
Imports TALBENEX.Common
Imports TALBENEX.cls공통
Imports TALBENEX.DatabaseManager

Partial Public Class DearMallSalesForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the product lines of the order at the given grid row into spread매출상품, using the store
    ''' name and order number that getSpreadValue copies into m_cls매출주문서.
    ''' </summary>
    Private Sub display매출상품목록(ByVal row As Integer)
        Try
            ' m_bDoEvents stays False while the grid reloads; the reset below runs on every path,
            ' because Exit Try and the Catch both continue after End Try.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            ' The product grid is cleared first, so an out-of-range row or an order without a
            ' number leaves it empty rather than showing the previous order's lines.
            Me.spread매출상품.ActiveSheet.RowCount = 0
            If row >= Me.spread매출주문서.ActiveSheet.RowCount Then
                Exit Try
            End If

            getSpreadValue(row)

            With Me.m_cls매출주문서
                ' An empty order number means there is nothing to look up, so the method returns
                ' with the grid empty.
                If .주문번호 = "" Then
                    Exit Try
                End If

                Me.m_cls매출상품.검색조건_상점명 = .상점명
                Me.m_cls매출상품.검색조건_주문번호 = .주문번호

                Call Me.m_cls매출상품.loadSpread(Me.spread매출상품)
            End With
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Copies the filter controls into the search fields of m_cls매출주문서; for the store, status and
    ''' delivery filters, the literal "전체" becomes an empty string.
    ''' </summary>
    Private Sub get검색조건()
        With Me.m_cls매출주문서
            .검색조건_상점명 = Trim(Me.cb상점명.Text)
            If .검색조건_상점명 = "전체" Then
                .검색조건_상점명 = ""
            End If

            .검색조건_시작일자 = Me.dt시작일자.Value
            .검색조건_종료일자 = Me.dt종료일자.Value

            .검색조건_주문상태 = Trim(CStr(Me.ucb주문상태.Value))
            If .검색조건_주문상태 = "전체" Then .검색조건_주문상태 = ""

            .검색조건_배송방법 = Trim(CStr(Me.ucb배송방법.Value))
            If .검색조건_배송방법 = "전체" Then .검색조건_배송방법 = ""

            '2014.08.13 검색조건 추가 및 버그수정
            .검색조건_b전체 = Me.chk전체.Checked

            .검색조건_b승인여부 = Me.chk승인.Checked
            .검색조건_b취소여부 = Me.chk취소.Checked

            .검색조건_검색어 = Me.ed검색어.Text

            ' The result count is reset before every search so set검색결과 reads only the new load's
            ' count.
            .검색결과_n자료개수 = 0

            .검색조건_b인증여부 = Me.m_b인증여부

            ' The maximum row count stays 0 when m_b인증여부 is True and becomes 5 when it is False.
            .검색조건_n최대개수 = 0
            If Me.m_b인증여부 = False Then
                .검색조건_n최대개수 = 5
            End If
        End With
    End Sub


    ''' <summary>
    ''' Runs one search: clears previous results, reads the filters, loads the order grid and, only
    ''' when that load succeeds, updates the result display and shows row 0's product lines.
    ''' </summary>
    Private Function process검색() As Boolean

        Try
            ' Restarting the screen-saver timer marks the search as user activity.
            g_작업환경.화면보호기_시작시간 = Now() 'add20110414

            Me.Cursor = Cursors.WaitCursor
            Call init검색결과()
            Call get검색조건()
            If Me.m_cls매출주문서.loadSpread(Me.spread매출주문서) Then
                Call set검색결과()
                Call Me.display매출상품목록(0)
            End If
        Catch ex As Exception
        End Try

        Me.Cursor = Cursors.Default
        Return True
    End Function

    Private Function get매출품목정보(ByRef sale_item As clsSaleItem, ByVal row As Integer) As Boolean
        Dim result As Boolean = True
        Dim b부가세포함여부 As String

        With Me.spread매출상품.ActiveSheet
            ' sale_item is cleared before any check, so on a False return the caller holds an
            ' empty item rather than the previous row's values.
            Call sale_item.initData()

            If row >= .RowCount Then
                Return False
            End If

            Me.m_cls매출상품.상점명 = Me.m_cls매출주문서.상점명
            Me.m_cls매출상품.주문번호 = Me.m_cls매출주문서.주문번호
            ' Grid columns used here: 2 is the product name, 4 quantity, 5 unit price, 6 line
            ' amount and 7 the VAT-included flag.
            Me.m_cls매출상품.상품명 = checknull(.Cells(row, 2).Text, "S")

            Me.m_cls매출상품.수량 = CDbl(checknull(.Cells(row, 4).Text, "D"))
            Me.m_cls매출상품.단가 = CDbl(checknull(.Cells(row, 5).Text, "D"))
            Me.m_cls매출상품.금액 = CDbl(checknull(.Cells(row, 6).Text, "D"))
            b부가세포함여부 = Trim(checknull(.Cells(row, 7).Text, "S"))
            ' The flag defaults to "N", and only the cell text "true" in any letter case turns it
            ' into "Y".
            Me.m_cls매출상품.부가세포함여부 = "N"
            If b부가세포함여부.ToLower = "true" Then
                Me.m_cls매출상품.부가세포함여부 = "Y"
            End If

            Me.m_cls상품.상점명 = Me.m_cls매출상품.상점명
            Me.m_cls상품.상품코드 = Me.m_cls매출상품.상품코드
            Me.m_cls상품.상품명 = Me.m_cls매출상품.상품명
            ' The product master is looked up by store, code and name; the item code written to
            ' the sale comes from this record's 만상_상품코드, so an unmapped product stops the posting.
            result = Me.m_cls상품.read레코드("", "", "") 'modify20111004
            If result = False Then
                Return False
            End If

            ' ser_no is left at 0 for every row.
            sale_item.ser_no = 0
            sale_item.item_code = Me.m_cls상품.만상_상품코드
            sale_item.qty = CDec(Me.m_cls매출상품.수량)
            sale_item.cost = CDec(Me.m_cls매출상품.단가)
            If Me.m_cls매출상품.부가세포함여부 = "Y" Then
                ' When VAT is included the amount is split back into net and tax: with 금액 11000
                ' and a 10 percent rate, 11000 / 1.1 = 10000 (after round_internal) is the net
                ' amount and 11000 - 10000 = 1000 is the VAT.
                sale_item.amt = CDec(cls작업환경.round_internal(Me.m_cls매출상품.금액 / ((100 + g_작업환경.d부가세율) / 100)))
                sale_item.vat = CDec(Me.m_cls매출상품.금액 - CDbl(sale_item.amt))
            Else
                ' Without included VAT the whole line amount is net and VAT is zero.
                sale_item.amt = CDec(Me.m_cls매출상품.금액)
                sale_item.vat = 0
            End If
            ' The remark records the order number and the Y/N VAT flag, for example "order
            ' number/부가세=Y".
            sale_item.remarks = Me.m_cls매출상품.주문번호 & "/부가세=" & Me.m_cls매출상품.부가세포함여부
        End With

        Return True
    End Function

    ''' <summary>
    ''' Writes every product-grid row as a sale item under the given sale header, reusing one
    ''' sale_item object; stops at the first row that fails to build or save and returns False.
    ''' </summary>
    Private Function doWrite_sale_item(ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean

        doWrite_sale_item = False

        Try
            ' The sale date is the approval date as an eight-digit year-month-day string with zero
            ' padding, and it stays the same for every row because get매출품목정보 does not change it.
            sale_item.sale_date = Format(Me.m_cls매출주문서.승인일자.Year, "0000") & Format(Me.m_cls매출주문서.승인일자.Month, "00") & Format(Me.m_cls매출주문서.승인일자.Day, "00")
            ' sale.sale_no must already be set, which is why the caller writes the sale header
            ' before calling this.
            sale_item.sale_no = sale.sale_no
            With Me.spread매출상품.ActiveSheet
                For row = 0 To .RowCount - 1
                    If Me.get매출품목정보(sale_item, row) = False Then
                        doWrite_sale_item = False
                        Exit Function
                    End If

                    doWrite_sale_item = sale_item.write레코드(SCR_ID)
                    If doWrite_sale_item = False Then
                        Exit Function
                    End If
                Next
            End With

            ' An empty product grid skips the loop and still returns True.
            doWrite_sale_item = True
        Catch ex As Exception
            doWrite_sale_item = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' Posts, reverses or re-flags a slip directly for the current order depending on str작업종류
    ''' ("승인", "취소", "취소해지", "승인해지", "승인해지후취소"), and logs start and end when batch logging is on.
    ''' </summary>
    Private Function do전표직접등록(ByVal str작업종류 As String, ByRef sale As clsSale, _
                                        ByRef sale_item As clsSaleItem) As Boolean

        Dim cls자동분개 As cls자동분개 = New cls자동분개
        Dim msg As String = ""
        Dim result As Boolean = False
        Dim n처리건수, n실패건수 As Integer
        Dim s작업명 As String
        Dim cls계좌내역 As cls은행계좌내역 = New cls은행계좌내역(SCR_ID)
        Dim cls카드내역 As cls카드내역 = New cls카드내역(SCR_ID)

        ' The slip is filled from the sale header and item, the product row count, and the first
        ' product's name as its description.
        With Me.m_전표
            msg = ""
            With Me.spread매출상품.ActiveSheet
                If .RowCount >= 1 Then
                    msg = .Cells(0, 2).Text
                End If
            End With
            Call .assignSaleToFields(sale, sale_item, Me.spread매출상품.ActiveSheet.RowCount, msg, "4")
        End With

        result = False

        n처리건수 = 0
        n실패건수 = 0

        Try
            ' s작업명 is assigned only inside this branch, and the closing log entry below runs under
            ' the same setting.
            If g_작업환경.b로그기록여부_일괄처리 Then
                s작업명 = "자료일괄처리"
                msg = "디어몰일괄처리: " & str작업종류 & " [" & Me.m_전표.전표종류명 & ", " & Me.m_전표.거래일자.ToShortDateString & ", " & Me.m_전표.전표번호 & ", " & Me.m_전표.거래처명 & "(" & Me.m_전표.거래처코드 & ")] 시작"
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, msg, s작업명, "1", "", 0) 'add20121103
            End If

            Select Case str작업종류
                Case "승인"
                    ' Clearing the slip number before writing lets write전표레코드 add a new slip
                    ' rather than overwrite one.
                    Me.m_전표.전표번호 = 0
                    If Me.m_전표.write전표레코드(SCR_ID, Me.m_전표, cls기록종류.추가) = False Then
                        GoTo RECOVER
                    End If

                    ' Temporary account and card records are written only when the single-account
                    ' or single-card mode is off, matching the cleanup at OK.
                    If g_작업환경.b단일계좌사용 = False AndAlso _
                        cls은행계좌내역.write계좌내역임시레코드_일괄처리(Me.m_전표, cls기록종류.추가) = False Then
                        GoTo RECOVER
                    End If

                    If g_작업환경.b단일카드사용 = False AndAlso _
                            cls카드내역.write카드내역임시레코드_일괄처리(Me.m_전표, cls기록종류.추가) = False Then
                        GoTo RECOVER
                    End If

                    Dim j As Integer = 0
                    Dim first As Boolean = False

                    'modify20110307
                    With Me.spread매출상품.ActiveSheet
                        For j = 0 To .RowCount - 1
                            ' first is True only for row 0, so 상품관련자료기록_개별처리 can tell the first
                            ' line of the slip from the rest.
                            If j = 0 Then
                                first = True
                            Else
                                first = False
                            End If

                            If Me.get매출품목정보(sale_item, j) = False Then
                                ' On MYSQL the already written data is deleted here by hand;
                                ' product data is removed only when j > 0, since nothing was
                                ' written for row 0 yet.
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    If j > 0 Then
                                        Call cls자동분개.상품관련자료삭제(SCR_ID, Me.m_전표, False)
                                    End If
                                    Call Me.m_전표.delete전표레코드(SCR_ID, False)
                                End If
                                GoTo RECOVER
                            End If

                            ' The total passed is amt + vat, which for a VAT-included line equals
                            ' the original line amount.
                            If cls자동분개.상품관련자료기록_개별처리(SCR_ID, first, Me.m_전표, sale_item.item_code, CDbl(sale_item.qty), CDbl(sale_item.cost), CDbl(sale_item.amt), CDbl(sale_item.vat), CDbl(sale_item.amt + sale_item.vat), sale_item.remarks) = False Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    Call Me.m_전표.delete전표레코드(SCR_ID, False)
                                End If
                                GoTo RECOVER
                            End If
                        Next
                    End With

                    ' Each later step that fails undoes more data on MYSQL: product data, then
                    ' slip-related data, then customer data, then the slip itself, in the reverse
                    ' order of writing.
                    If Me.m_전표.update매출원가(SCR_ID) = False Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            Call cls자동분개.상품관련자료삭제(SCR_ID, Me.m_전표, False)
                            Call Me.m_전표.delete전표레코드(SCR_ID, False) 'add20121029
                        End If

                        GoTo RECOVER
                    End If

                    If cls자동분개.전표관련자료기록(SCR_ID, Me.m_전표, True) = False Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            Call cls자동분개.상품관련자료삭제(SCR_ID, Me.m_전표, False)
                            Call Me.m_전표.delete전표레코드(SCR_ID, False)
                        End If

                        GoTo RECOVER
                    End If

                    If cls자동분개.거래처관련자료기록(SCR_ID, Me.m_전표) = False Then
                        If g_작업환경.DB종류 = "MYSQL" Then
                            Call cls자동분개.상품관련자료삭제(SCR_ID, Me.m_전표, False)
                            Call cls자동분개.전표관련자료삭제(SCR_ID, Me.m_전표, True)
                            Call Me.m_전표.delete전표레코드(SCR_ID, False)
                        End If

                        GoTo RECOVER
                    End If

                    '2014.04.05 부가세 포함여부 검사
                    If Not Me.m_전표.무결성검사() Then

                        If g_작업환경.DB종류 = "MYSQL" Then
                            Call cls자동분개.상품관련자료삭제(SCR_ID, Me.m_전표, False)
                            Call cls자동분개.전표관련자료삭제(SCR_ID, Me.m_전표, True)
                            '2017.01.22 전표관련 거래처 삭제 추가
                            Call cls자동분개.거래처관련자료삭제(SCR_ID, Me.m_전표)
                            Call Me.m_전표.delete전표레코드(SCR_ID, False)
                        End If

                        GoTo RECOVER
                    End If

                ' The cancel and cancel-undo cases act on Me.m_clsSale, not on the sale parameter.
                Case "취소"
                    If Me.m_clsSale.update취소처리() Then
                        GoTo OK
                    End If

                    GoTo RECOVER

                Case "취소해지"
                    If Me.m_clsSale.update취소해지처리() Then
                        GoTo OK
                    End If

                    GoTo RECOVER

                ' Reversal deletes in the reverse order of posting: product data, slip-related
                ' data, customer data, then the slip record.
                Case "승인해지"
                    If cls자동분개.상품관련자료삭제(SCR_ID, Me.m_전표, False) = False Then
                        GoTo RECOVER
                    End If

                    If cls자동분개.전표관련자료삭제(SCR_ID, Me.m_전표, True) = False Then
                        GoTo RECOVER
                    End If

                    '2011.03.02 전표처리시 거래처관련 자료처리 추가
                    If cls자동분개.거래처관련자료삭제(SCR_ID, Me.m_전표) = False Then
                        GoTo RECOVER
                    End If

                    If Me.m_전표.delete전표레코드(SCR_ID, False) Then
                        GoTo OK
                    End If

                    GoTo RECOVER

                ' Like the reversal above, but m_clsSale is then marked as un-approved and
                ' cancelled; reaching End Select without a GoTo falls through to OK.
                Case "승인해지후취소"
                    If cls자동분개.상품관련자료삭제(SCR_ID, Me.m_전표, False) = False Then
                        GoTo RECOVER
                    End If

                    If cls자동분개.전표관련자료삭제(SCR_ID, Me.m_전표, True) = False Then
                        GoTo RECOVER
                    End If

                    '2011.03.02 전표처리시 거래처관련 자료처리 추가
                    If cls자동분개.거래처관련자료삭제(SCR_ID, Me.m_전표) = False Then
                        GoTo RECOVER
                    End If

                    If Me.m_전표.delete전표레코드(SCR_ID, False) = False Then
                        GoTo RECOVER
                    End If

                    If Me.m_clsSale.update승인해지처리() = False Then
                        GoTo RECOVER
                    End If

                    If Me.m_clsSale.update취소처리() = False Then
                        GoTo RECOVER
                    End If
            End Select

' OK is reached by GoTo or by falling out of the "승인" and "승인해지후취소" cases after every step
' succeeded.
OK:
            ' Temporary account and card records are keyed by slip date and slip number, so they
            ' are removed only after the slip number has been assigned.
            If g_작업환경.b단일계좌사용 = False Then
                Call cls계좌내역.delete계좌내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
            End If

            If g_작업환경.b단일카드사용 = False Then
                Call cls카드내역.delete카드내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
            End If

            result = True
            ' The processed and failed counters are local and only counted here.
            n처리건수 = n처리건수 + 1

        Catch ex As Exception
            result = False
            ' The exception is rethrown as a new one carrying the full text, so RECOVER and the
            ' closing log entry do not run on this path.
            Throw New Exception(ex.ToString)
        End Try

' RECOVER is reached by any failed step's GoTo or after OK; result tells which, and for databases
' other than MYSQL nothing written is deleted in this method, leaving undo to the caller's
' transaction.
RECOVER:
        If result = False Then
            n실패건수 = n실패건수 + 1
        End If

        If g_작업환경.b로그기록여부_일괄처리 Then
            msg = "디어몰일괄처리: " & str작업종류 & " [" & Me.m_전표.전표종류명 & ", " & Me.m_전표.거래일자.ToShortDateString & ", " & Me.m_전표.전표번호 & ", " & Me.m_전표.거래처명 & "(" & Me.m_전표.거래처코드 & ")]"

            If result = True Then
                msg = msg & " 완료"
            Else
                msg = msg & " 실패"
            End If

            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, msg, s작업명, "1", "", 0) 'add20121103
        End If

        Return result
    End Function

    ''' <summary>
    ''' Finds the first product row whose name is "택배비" and returns True with that row's column-6
    ''' amount in d운반비; returns False with 0 when there is none.
    ''' </summary>
    Private Function 운반비포함검사(ByRef d운반비 As Double) As Boolean
        Dim row As Integer

        운반비포함검사 = False
        d운반비 = 0

        With Me.spread매출상품.ActiveSheet
            For row = 0 To .RowCount - 1
                If Trim(.Cells(row, 2).Text) = "택배비" Then
                    운반비포함검사 = True
                    d운반비 = CDbl(checknull(.GetValue(row, 6), "D")) 'add20110919
                    Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Same search as 운반비포함검사 for the row named "추가할인금액", returning its column-6 amount in d추가금.
    ''' </summary>
    Private Function 추가금포함검사(ByRef d추가금 As Double) As Boolean
        Dim row As Integer

        추가금포함검사 = False
        d추가금 = 0

        With Me.spread매출상품.ActiveSheet
            For row = 0 To .RowCount - 1
                If Trim(.Cells(row, 2).Text) = "추가할인금액" Then
                    추가금포함검사 = True
                    d추가금 = CDbl(checknull(.GetValue(row, 6), "D"))
                    Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Same search for the row named "적립금사용", returning its column-6 amount in d적립금.
    ''' </summary>
    Private Function 적립금포함검사(ByRef d적립금 As Double) As Boolean
        Dim row As Integer

        적립금포함검사 = False
        d적립금 = 0

        With Me.spread매출상품.ActiveSheet
            For row = 0 To .RowCount - 1
                'modify20110919
                If Trim(.Cells(row, 2).Text) = "적립금사용" Then
                    적립금포함검사 = True
                    d적립금 = CDbl(checknull(.GetValue(row, 6), "D"))
                    Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Same search for the row named "할인쿠폰", returning its column-6 amount in d할인쿠폰.
    ''' </summary>
    Private Function 할인쿠폰포함검사(ByRef d할인쿠폰 As Double) As Boolean
        Dim row As Integer

        할인쿠폰포함검사 = False
        d할인쿠폰 = 0

        With Me.spread매출상품.ActiveSheet
            For row = 0 To .RowCount - 1
                'modify20110919
                If Trim(.Cells(row, 2).Text) = "할인쿠폰" Then
                    할인쿠폰포함검사 = True
                    d할인쿠폰 = CDbl(checknull(.GetValue(row, 6), "D"))
                    Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Processes every order row whose column 34 is "Y", committing each row in its own
    ''' transaction; the first failure stops the whole batch, rolls back only the open row and
    ''' leaves the rows already committed in place.
    ''' </summary>
    Private Sub process일괄처리()
        '디어몰매출관리: 일괄처리
        Dim result As Boolean = False
        ' b자료갱신 is True only while a transaction is open, so RECOVER and Catch know whether a
        ' rollback is needed.
        Dim b자료갱신 As Boolean = False
        ' b일부성공 becomes True once any row commits; it drives the partial-success message and the
        ' final re-search.
        Dim b일부성공 As Boolean = False
        Dim b매출상품 As Boolean = False
        Dim b사용계좌매칭 As Boolean = False
        Dim b사용카드매칭 As Boolean = False
        Dim b인터넷계좌존재 As Boolean = False
        Dim b인터넷카드존재 As Boolean = False
        Dim row As Integer
        Dim cls매출건별 As New clsSale("")
        Dim cls매출품목 As New clsSaleItem("")
        Dim msg As String
        Dim str상점명 As String
        Dim s처리상태 As String
        ' This second order object holds the stored copy of the order, while Me.m_cls매출주문서 holds
        ' the values taken from the grid.
        Dim cls매출주문서 As cls디어몰매출주문서 = New cls디어몰매출주문서(SCR_ID)

        b자료갱신 = False
        b일부성공 = False
        b매출상품 = False
        b사용계좌매칭 = False
        b사용카드매칭 = False
        b인터넷계좌존재 = False
        b인터넷카드존재 = False
        str상점명 = ""

        Try
            Me.Cursor = Cursors.WaitCursor

            With Me.spread매출주문서.ActiveSheet
                For row = 0 To .RowCount - 1
                    '자료를 처리해야하는것만 검색
                    msg = Trim(checknull(.GetValue(row, 34), "S"))
                    If msg = "Y" Then
                        ' Making the row active and reloading its product lines is required
                        ' because the posting methods read items from spread매출상품.
                        .ActiveRowIndex = row

                        Call Me.display매출상품목록(row)
                        ' b매출상품 is True unless the first product line's VAT column reads "false";
                        ' with no product lines it stays True.
                        b매출상품 = True
                        If Me.spread매출상품.ActiveSheet.RowCount > 0 Then
                            msg = Trim(Me.spread매출상품.ActiveSheet.Cells(0, 7).Text)
                            If msg.ToLower = "false" Then
                                b매출상품 = False
                            End If
                        End If

                        Call getSpreadValue(row)
                        s처리상태 = ""

                        With cls매출주문서
                            .상점명 = Me.m_cls매출주문서.상점명
                            .주문번호 = Me.m_cls매출주문서.주문번호
                            ' A missing stored order aborts the batch before any transaction
                            ' begins, so nothing is rolled back.
                            result = .read레코드()
                            If result = False Then
                                GoTo RECOVER
                            End If

                            Me.m_clsSale.sale_no = 0
                            Me.m_clsSale.slip_no = 0
                            ' A non-zero approval number means a sale record exists, so it is read
                            ' into m_clsSale for possible deletion; otherwise a non-zero slip
                            ' number is kept on m_clsSale for reversal by slip.
                            If .승인번호 <> 0 Then
                                If .승인번호 <> 0 Then
                                    Me.m_clsSale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    Me.m_clsSale.sale_no = .승인번호
                                    result = Me.m_clsSale.read레코드()
                                    If result = False Then
                                        GoTo RECOVER
                                    End If
                                End If
                            Else
                                If .전표번호 <> 0 Then
                                    Me.m_clsSale.finance_date = Format(.전표일자.Year, "0000") & Format(.전표일자.Month, "00") & Format(.전표일자.Day, "00")
                                    Me.m_clsSale.slip_no = .전표번호
                                End If
                            End If

                            ' The state comes from comparing grid flags with stored flags, and
                            ' later checks override earlier ones. For example, grid 승인=Y/취소=Y
                            ' against stored 승인=Y/취소=N first gives "취소", then "승인무효및취소"; grid 승인=Y
                            ' against stored 승인=N with no cancel change gives "승인".
                            If Me.m_cls매출주문서.승인여부 = "Y" Then
                                If .승인여부 = "N" Then
                                    s처리상태 = "승인"
                                End If
                            Else
                                If .승인여부 = "Y" Then
                                    s처리상태 = "승인무효"
                                End If
                            End If

                            If Me.m_cls매출주문서.취소여부 = "Y" Then
                                If .취소여부 = "N" Then
                                    s처리상태 = "취소"
                                End If

                                If .승인여부 = "Y" Then
                                    s처리상태 = "승인무효및취소"
                                End If
                            Else
                                If .취소여부 = "Y" Then
                                    s처리상태 = "취소무효"
                                End If
                            End If
                        End With

                        b사용계좌매칭 = False
                        b사용카드매칭 = False

                        ' For bank or card payments the store's account or card mapping is read; a
                        ' failed read aborts the batch, and only a mapping flagged "Y" counts as
                        ' matched.
                        If Me.m_cls매출주문서.결제방법 = "bank" Then
                            With Me.m_cls은행계좌
                                .상점명 = Me.m_cls매출주문서.상점명
                                .은행명 = Me.m_cls매출주문서.은행명
                                .계좌번호 = Me.m_cls매출주문서.계좌번호

                                result = .read레코드()
                                If result = False Then
                                    GoTo RECOVER
                                End If

                                If .매칭여부.ToUpper = "Y" Then
                                    b사용계좌매칭 = True
                                End If
                            End With
                        End If

                        If Me.m_cls매출주문서.결제방법 = "card" Then
                            With Me.m_cls신용카드
                                .상점명 = Me.m_cls매출주문서.상점명
                                .카드명 = Me.m_cls매출주문서.카드명
                                .카드번호 = Me.m_cls매출주문서.카드번호

                                result = .read레코드()
                                If result = False Then
                                    GoTo RECOVER
                                End If

                                If .매칭여부.ToUpper = "Y" Then
                                    b사용카드매칭 = True
                                End If
                            End With
                        End If

                        ' The transaction opens only after all reads, so the writes below for this
                        ' row commit or roll back together.
                        beginTrans() 'add20121204
                        b자료갱신 = True

                        'set매출주문서 자료
                        With Me.m_cls매출주문서
                            ' Unmatched accounts or cards clear the mapped fields, so no stale
                            ' mapping from an earlier row is carried into the sale.
                            If b사용계좌매칭 = True Then
                                .만상_은행코드 = Me.m_cls은행계좌.만상_은행코드
                                .만상_개설번호 = Me.m_cls은행계좌.만상_개설번호
                                .만상_계좌번호 = Me.m_cls은행계좌.만상_계좌번호

                                .만상_은행명 = Me.m_cls은행계좌.만상_은행명
                                .만상_계좌명 = Me.m_cls은행계좌.만상_계좌명
                            Else
                                .init계좌정보()
                            End If

                            If b사용카드매칭 = True Then
                                .만상_카드구분 = Me.m_cls신용카드.만상_카드구분
                                .만상_카드번호 = Me.m_cls신용카드.만상_카드번호
                                .만상_카드명 = Me.m_cls신용카드.만상_카드명
                            Else
                                .init카드정보()
                            End If

                            ' Year 1 is the default DateTime value, so a deposit date in year 1
                            ' counts as unset and the order date is used as the approval date
                            ' instead.
                            If .입금일자.Year <> 1 Then
                                .승인일자 = .입금일자
                            Else
                                .승인일자 = .주문일자
                            End If
                            .승인번호 = 0
                            .전표일자 = .승인일자
                            .전표번호 = 0

                            Select Case s처리상태
                                Case "승인"
                                    Call .assignToSale(cls매출건별, b매출상품)
                                    ' Approval mode 1 writes a sale header and its items, taking
                                    ' the sale number from the header; any other mode posts a slip
                                    ' directly and keeps its date and number on the order.
                                    Select Case g_작업환경.디어몰매출관리_승인처리방법
                                        Case 1
                                            result = cls매출건별.write레코드(SCR_ID)
                                            If result = False Then
                                                GoTo RECOVER
                                            End If

                                            .승인번호 = cls매출건별.sale_no

                                            result = doWrite_sale_item(cls매출건별, cls매출품목)
                                            If result = False Then
                                                GoTo RECOVER
                                            End If

                                        Case Else
                                            result = do전표직접등록("승인", cls매출건별, cls매출품목)
                                            If result = False Then
                                                GoTo RECOVER
                                            End If
                                            .전표일자 = Me.m_전표.거래일자
                                            .전표번호 = Me.m_전표.전표번호
                                    End Select

                                    result = .update승인여부()
                                    If result = False Then
                                        GoTo RECOVER
                                    End If

                                    str상점명 = .상점명

                                Case "승인무효"
                                    Call .assignToSale(cls매출건별, b매출상품)

                                    ' A stored sale record is deleted when one exists; otherwise a
                                    ' slip number marks a slip-only posting, which is reversed
                                    ' through do전표직접등록.
                                    If Me.m_clsSale.sale_no <> 0 Then
                                        result = Me.m_clsSale.delete레코드(SCR_ID)
                                        If result = False Then
                                            GoTo RECOVER
                                        End If
                                    Else
                                        If Me.m_clsSale.slip_no <> 0 Then '2009-11-27 이전에 처리된 매출편의 해지
                                            cls매출건별.finance_date = Me.m_clsSale.finance_date
                                            cls매출건별.slip_no = Me.m_clsSale.slip_no

                                            result = do전표직접등록("승인해지", cls매출건별, cls매출품목)
                                            If result = False Then
                                                GoTo RECOVER
                                            End If
                                        End If
                                    End If

                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0

                                    result = .update승인여부()
                                    If result = False Then
                                        GoTo RECOVER
                                    End If

                                ' A plain cancel clears the approval fields in memory but saves
                                ' only through update취소여부.
                                Case "취소"
                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0

                                    result = .update취소여부()
                                    If result = False Then
                                        GoTo RECOVER
                                    End If

                                Case "취소무효"
                                    .취소여부 = "N"

                                    result = .update취소여부()
                                    If result = False Then
                                        GoTo RECOVER
                                    End If

                                Case "승인무효및취소"
                                    .승인여부 = "N"
                                    .승인번호 = 0
                                    .전표번호 = 0

                                    result = .update승인여부()
                                    If result = False Then
                                        GoTo RECOVER
                                    End If

                                    ' When approval and cancel happen together, the sale record is
                                    ' deleted in mode 1, and in other modes the slip is reversed
                                    ' when one exists.
                                    Select Case g_작업환경.디어몰매출관리_승인처리방법
                                        Case 1
                                            result = Me.m_clsSale.delete레코드(SCR_ID)
                                            If result = False Then
                                                GoTo RECOVER
                                            End If

                                        Case Else
                                            If Me.m_clsSale.slip_no <> 0 Then
                                                Call .assignToSale(cls매출건별, b매출상품)
                                                cls매출건별.finance_date = Me.m_clsSale.finance_date
                                                cls매출건별.slip_no = Me.m_clsSale.slip_no

                                                result = do전표직접등록("승인해지", cls매출건별, cls매출품목)
                                                If result = False Then
                                                    GoTo RECOVER
                                                End If
                                            End If
                                    End Select

                                    .취소여부 = "Y"

                                    result = .update취소여부()
                                    If result = False Then
                                        GoTo RECOVER
                                    End If
                            End Select
                        End With

                        If b자료갱신 = True Then
                            ' After the commit, column 34 is cleared below so a repeated batch
                            ' skips this row.
                            commitTrans()
                        End If
                        b자료갱신 = False

                        b일부성공 = True

                        '2010.06.07 처리상태 제거
                        .Cells(row, 34).Text = ""
                    End If
                Next
            End With

            result = True
        Catch ex As Exception
            result = False

            ' On an exception the open row is rolled back and the error is shown; control then
            ' continues to RECOVER with the flag already cleared.
            If b자료갱신 = True Then
                rollbackTrans()
            End If
            b자료갱신 = False

            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

RECOVER:
        ' A failing GoTo arrives here with result False and possibly an open transaction, which is
        ' rolled back; rows committed earlier stay saved.
        If b자료갱신 = True And result = False Then
            rollbackTrans()
        End If
        b자료갱신 = False

        Me.Cursor = Cursors.Default
        ' A failure before any commit shows no message from this code apart from the Catch's error
        ' dialog.
        If result Then
            MsgBox("일괄처리가 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        Else
            If b일부성공 Then
                MsgBox("일부자료만 처리되었습니다." & vbCrLf & "일괄처리 작업을 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
            End If
        End If

        ' The re-search reloads the grid so rows already committed show their new state.
        If b일부성공 Then '일괄처리에 대한 조치 추가: 일부자료만 처리되었다면 검색을 해준다.
            Call Me.process검색()
        End If
    End Sub

End Class
