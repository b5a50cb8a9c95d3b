' Posts flagged shopping-mall sales orders in a batch, working from two spreads: spread매출주문서 holds
' the order rows and spread매출상품 holds the product rows of the order that is currently shown.
' process일괄처리 walks the order rows marked "Y" and loads each one's product rows. It compares the
' screen flags with the stored record to choose a transition, then runs that transition inside one
' database transaction per order. The work either writes or deletes a sale with its items, or goes
' through do전표직접등록 for slips. get매출품목정보 turns one product row into a clsSaleItem and is shared by
' both write paths, so the product spread must be refreshed by display매출상품목록 before it runs.
' m_매출주문서, m_전표 and m_Sale are shared across these methods and are overwritten for each order.
Partial Public Class SalesOrderForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every record write, work log and error message in these methods passes this value as its
    ''' screen identifier.
    ''' </summary>
    Public Const SCR_ID As String = "2820-샵킬러 매입/매출관리"

    ''' <summary>
    ''' Reloads the order spread and shows the products of row 0. Exceptions are caught and ignored,
    ''' and it returns True in every case; process일괄처리 calls it after at least one order has been
    ''' committed.
    ''' </summary>
    Private Function process검색() As Boolean
        Try
            Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now
            Me.Cursor = Cursors.WaitCursor
            Me.init검색결과()

            Call Me.get검색조건()

            ' set검색결과 and the product display run only when loadSpread reports success; otherwise
            ' the results cleared by init검색결과 stay empty.
            If Me.m_매출주문서.loadSpread(Me.spread매출주문서) = True Then
                Me.set검색결과()
                Me.display매출상품목록(0)
            End If
        Catch ex As Exception
        End Try
        ' Placed after the Try block so the cursor is restored whether loading succeeded, failed
        ' or threw.
        Me.Cursor = Cursors.Default

        Return True
    End Function

    ''' <summary>
    ''' Reads product row `row` of spread매출상품 into m_매출상품 from columns 1 (code), 2 (name), 4 (qty),
    ''' 5 (unit price), 6 (amount) and 7 (VAT-included text). It then looks the product up through
    ''' m_상품 to get 만상_상품코드 and fills sale_item. Returns False when the row is past the end or the
    ''' product lookup fails.
    ''' </summary>
    Private Function get매출품목정보(ByRef sale_item As clsSaleItem, ByVal row As Integer) As Boolean
        get매출품목정보 = True

        Dim sp As FarPoint.Win.Spread.SheetView = Me.spread매출상품.ActiveSheet
        Dim buf As String

        ' initData runs before the range check, so a False return never leaves values from the
        ' previous row in sale_item.
        sale_item.initData()

        If row >= sp.RowCount Then
            Return False
        End If

        ' The order-level fields come from m_매출주문서, so it must already hold the order whose
        ' products are shown.
        Me.m_매출상품.상점명 = Me.m_매출주문서.상점명
        Me.m_매출상품.마켓종류 = Me.m_매출주문서.마켓종류
        Me.m_매출상품.주문번호 = Me.m_매출주문서.솔루션주문번호
        Me.m_매출상품.상품코드 = cls공통.checknull(sp.Cells(row, 1).Text, "S")
        Me.m_매출상품.상품명 = cls공통.checknull(sp.Cells(row, 2).Text, "S")
        Me.m_매출상품.수량 = cls공통.checknull(sp.Cells(row, 4).Text, "D")
        Me.m_매출상품.단가 = cls공통.checknull(sp.Cells(row, 5).Text, "D")
        Me.m_매출상품.금액 = cls공통.checknull(sp.Cells(row, 6).Text, "D")
        ' Column 7 counts as VAT-included only when its trimmed text equals "true", ignoring case;
        ' empty or any other text gives "N".
        buf = Trim(cls공통.checknull(sp.Cells(row, 7).Text, "S"))
        Me.m_매출상품.부가세포함여부 = "N"
        If buf.ToLower = "true" Then
            Me.m_매출상품.부가세포함여부 = "Y"
        End If

        Me.m_상품.상점명 = Me.m_매출상품.상점명
        Me.m_상품.상품코드 = Me.m_매출상품.상품코드
        Me.m_상품.상품명 = Me.m_매출상품.상품명
        ' The lookup uses the 상점명, 상품코드 and 상품명 set just above; a failed lookup makes both callers
        ' abort the current order.
        If Me.m_상품.read레코드("", "", "") = False Then
            Return False
        End If

        sale_item.ser_no = 0
        sale_item.item_code = Me.m_상품.만상_상품코드
        sale_item.qty = Me.m_매출상품.수량
        sale_item.cost = Me.m_매출상품.단가
        ' For VAT-included rows the amount is split as amt = round(금액 / ((100 + rate) / 100)) and
        ' vat = 금액 - amt, so amt + vat always equals 금액. Example: 금액 11000 at rate 10 gives 11000
        ' / 1.1 = 10000, so vat is 1000.
        If Me.m_매출상품.부가세포함여부 = "Y" Then
            sale_item.amt = cls작업환경.round_internal(Me.m_매출상품.금액 / ((100.0# + g_작업환경.d부가세율) / 100.0#))
            sale_item.vat = Me.m_매출상품.금액 - sale_item.amt
        Else
            sale_item.amt = Me.m_매출상품.금액
            sale_item.vat = 0
        End If
        ' remarks takes the form 마켓종류/주문번호/부가세=Y or N, joined with slashes.
        sale_item.remarks = Me.m_매출상품.마켓종류 & "/" & Me.m_매출상품.주문번호 & "/" & "부가세=" & Me.m_매출상품.부가세포함여부

        get매출품목정보 = True

        sp = Nothing
    End Function

    ''' <summary>
    ''' Writes one clsSaleItem record per product row under the sale already written by the caller,
    ''' reusing the single sale_item object for every row. Returns False on the first row that
    ''' cannot be read or written; the caller then leaves the order with its transaction still open,
    ''' and that transaction is rolled back.
    ''' </summary>
    Private Function doWrite_sale_item(ByRef sale As clsSale, ByRef sale_item As clsSaleItem) As Boolean
        doWrite_sale_item = False
        Try
            ' Builds the sale date as yyyymmdd text from 승인일자: a four-digit year and zero-padded
            ' two-digit month and day.
            sale_item.sale_date = Format(Me.m_매출주문서.승인일자.Year, "0000") & Format(Me.m_매출주문서.승인일자.Month, "00") & Format(Me.m_매출주문서.승인일자.Day, "00")
            sale_item.sale_no = sale.sale_no
            Dim sp As FarPoint.Win.Spread.SheetView = Me.spread매출상품.ActiveSheet
            For i As Integer = 0 To sp.RowCount - 1
                If Me.get매출품목정보(sale_item, i) = False Then
                    Return False
                End If

                ' The write result becomes the return value, so Exit Function on failure returns
                ' False without touching the remaining rows.
                doWrite_sale_item = sale_item.write레코드(SCR_ID)
                If doWrite_sale_item = False Then
                    Exit Function
                End If
            Next

            sp = Nothing
            Return True
        Catch ex As Exception
            doWrite_sale_item = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' Carries out one slip operation on m_전표 according to str작업종류. "승인" creates the slip and its
    ''' product, slip and customer data through cls자동분개. "취소" and "취소해지" only update m_Sale. "승인해지"
    ''' deletes those parts, and "승인해지후취소" deletes them and then updates m_Sale. It returns True
    ''' only when the chosen branch finishes; process일괄처리 calls it with "승인" and "승인해지".
    ''' </summary>
    Private Function do전표직접등록(ByVal str작업종류 As String _
                                   , ByRef sale As clsSale _
                                   , ByRef sale_item As clsSaleItem) As Boolean
        Dim str사유 As String
        Dim str_work As String
        Dim auto As cls자동분개 = New cls자동분개()
        Dim buf As String = ""
        Dim rtn_val As Boolean = False
        Dim idx As Integer = 0
        Dim error_cnt As Integer = 0
        Dim mirae_part As New cls은행계좌내역(SCR_ID)
        Dim mirae_card As New cls카드내역(SCR_ID)
        Dim wh As New cls창고정보(SCR_ID)

        ' The warehouse number is looked up by name; on failure it becomes 0, which leaves the
        ' warehouse set by assignSaleToFields in place.
        wh.창고명 = sale.warehouse
        If wh.get창고번호() = False Then
            wh.창고번호 = 0
        End If

        buf = ""
        ' The name in column 2 of the first product row is passed to assignSaleToFields; it stays
        ' empty when there are no product rows.
        If spread매출상품.ActiveSheet.RowCount >= 1 Then
            buf = spread매출상품.ActiveSheet.Cells(0, 2).Text
        End If
        Call Me.m_전표.assignSaleToFields(sale, sale_item, spread매출상품.ActiveSheet.RowCount _
                                        , buf _
                                        , Me.cb거래구분.Value)
        If wh.창고번호 <> 0 Then
            Me.m_전표.창고번호 = wh.창고번호
        End If

        rtn_val = False
        Try
            Dim bIsfirst As Boolean

            ' The start log is written only when batch logging is on. str사유 is assigned only here
            ' and reused by the end log, which is guarded by the same flag.
            If Common.g_작업환경.b로그기록여부_일괄처리 = True Then
                str사유 = "자료일괄처리"
                str_work = "종합쇼핑몰일괄처리: " & str작업종류 & " [" & Me.m_전표.전표종류명 _
                                         & ", " & Me.m_전표.거래일자.ToShortDateString _
                                         & ", " & Me.m_전표.전표번호 _
                                         & ", " & Me.m_전표.거래처명 & "(" & Me.m_전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, str_work, str사유, "1", "", 0)
            End If

            Select Case str작업종류
                Case "승인"
                    ' m_전표 is shared across orders, so 전표번호 is reset to 0 before the 추가 write;
                    ' without this, a number left over from an earlier order would be carried into
                    ' the new slip.
                    Me.m_전표.전표번호 = 0
                    If Me.m_전표.write전표레코드(SCR_ID, Me.m_전표, DatabaseManager.cls기록종류.추가) = False Then
                        Exit Try
                    End If

                    ' Temporary account and card records are written only when several accounts or
                    ' cards are in use; they are removed after the Select, on success and on
                    ' failure alike.
                    If Common.g_작업환경.b단일계좌사용 = False Then
                        If cls은행계좌내역.write계좌내역임시레코드_일괄처리(Me.m_전표, DatabaseManager.cls기록종류.추가) = False Then
                            Exit Try
                        End If
                    End If
                    If Common.g_작업환경.b단일카드사용 = False Then
                        If cls카드내역.write카드내역임시레코드_일괄처리(Me.m_전표, DatabaseManager.cls기록종류.추가) = False Then
                            Exit Try
                        End If
                    End If
                    Dim i As Integer = 0
                    bIsfirst = False
                    Dim sp As FarPoint.Win.Spread.SheetView = Me.spread매출상품.ActiveSheet
                    ' bIsfirst is True only for row 0, so 상품관련자료기록_개별처리 can tell the first product
                    ' row of a slip from the others.
                    For i = 0 To sp.RowCount - 1
                        If i = 0 Then
                            bIsfirst = True
                        Else
                            bIsfirst = False
                        End If
                        If Me.get매출품목정보(sale_item, i) = False Then
                            Exit Try
                        End If
                        ' On MYSQL each failure step removes what was written before it, in
                        ' reverse order. Here only the slip record exists yet, so only it is
                        ' deleted; on other database kinds nothing is removed here.
                        If auto.상품관련자료기록_개별처리(SCR_ID, bIsfirst, Me.m_전표 _
                                                             , sale_item.item_code, sale_item.qty, sale_item.cost _
                                                             , sale_item.amt, sale_item.vat, sale_item.amt + sale_item.vat _
                                                             , sale_item.remarks) = False Then
                            If Common.g_작업환경.DB종류 = "MYSQL" Then
                                Me.m_전표.delete전표레코드(SCR_ID, False)
                            End If
                            Exit Try
                        End If
                    Next
                    sp = Nothing

                    ' From this step on, the MYSQL cleanup grows with each completed stage:
                    ' product data, then slip-related data, then customer data are removed before
                    ' the slip record itself.
                    If Me.m_전표.update매출원가(SCR_ID) = False Then
                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                            auto.상품관련자료삭제(Me.SCR_ID, Me.m_전표, False)
                            Me.m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        Exit Try
                    End If

                    If auto.전표관련자료기록(Me.SCR_ID, Me.m_전표, True) = False Then
                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                            auto.상품관련자료삭제(Me.SCR_ID, Me.m_전표, False)
                            Me.m_전표.delete전표레코드(SCR_ID, False)
                        End If
                        Exit Try
                    End If
                    If auto.거래처관련자료기록(Me.SCR_ID, Me.m_전표) = False Then
                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                            auto.상품관련자료삭제(Me.SCR_ID, Me.m_전표, False)
                            auto.전표관련자료삭제(Me.SCR_ID, Me.m_전표, True)
                            Me.m_전표.delete전표레코드(SCR_ID, False)
                        End If

                        Exit Try
                    End If

                    ' 무결성검사 runs only after every part of the slip has been written; if it fails
                    ' on MYSQL, all four parts are removed.
                    If Me.m_전표.무결성검사() = False Then
                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                            auto.상품관련자료삭제(Me.SCR_ID, Me.m_전표, False)
                            auto.전표관련자료삭제(Me.SCR_ID, Me.m_전표, True)
                            auto.거래처관련자료삭제(Me.SCR_ID, Me.m_전표)
                            Me.m_전표.delete전표레코드(SCR_ID, False)
                        End If

                        Exit Try
                    End If
                ' The cancel and cancel-revert branches only change m_Sale; no slip data is
                ' touched.
                Case "취소"
                    If Me.m_Sale.update취소처리() = False Then
                        Exit Try
                    End If
                Case "취소해지"
                    If Me.m_Sale.update취소해지처리() = False Then
                        Exit Try
                    End If
                ' Removal runs in the order product data, slip-related data, customer data, slip
                ' record; the first failure stops it and leaves the later parts in place.
                Case "승인해지"
                    If auto.상품관련자료삭제(SCR_ID, m_전표, False) = False Then
                        Exit Try
                    End If
                    If auto.전표관련자료삭제(SCR_ID, m_전표, True) = False Then
                        Exit Try
                    End If
                    If auto.거래처관련자료삭제(SCR_ID, m_전표) = False Then
                        Exit Try
                    End If
                    If m_전표.delete전표레코드(SCR_ID, False) = False Then
                        Exit Try
                    End If
                ' Removes the slip data in the same order as 승인해지, then revokes approval on m_Sale
                ' and marks it cancelled.
                Case "승인해지후취소"
                    If auto.상품관련자료삭제(SCR_ID, m_전표, False) = False Then
                        Exit Try
                    End If
                    If auto.전표관련자료삭제(SCR_ID, m_전표, True) = False Then
                        Exit Try
                    End If
                    If auto.거래처관련자료삭제(SCR_ID, m_전표) = False Then
                        Exit Try
                    End If
                    If Me.m_전표.delete전표레코드(SCR_ID, False) = False Then
                        Exit Try
                    End If
                    If Me.m_Sale.update승인해지처리() = False Then
                        Exit Try
                    End If
                    If Me.m_Sale.update취소처리() = False Then
                        Exit Try
                    End If
            End Select

            ' The temporary records are keyed by the slip's 거래일자 and 전표번호; they are cleared here
            ' after any branch that completes.
            If Common.g_작업환경.b단일계좌사용 = False Then
                mirae_part.delete계좌내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
            End If
            If Common.g_작업환경.b단일카드사용 = False Then
                mirae_card.delete카드내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
            End If

            rtn_val = True

            idx = idx + 1
        Catch ex As Exception
            rtn_val = False
            Throw New Exception(ex.ToString)
        End Try

        ' Exit Try paths land here with rtn_val False, and the temporary records are removed in
        ' the same way as on success.
        If rtn_val = False Then
            error_cnt = error_cnt + 1
            If Common.g_작업환경.b단일계좌사용 = False Then
                mirae_part.delete계좌내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
            End If
            If Common.g_작업환경.b단일카드사용 = False Then
                mirae_card.delete카드내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
            End If
        End If

        ' The end log repeats the start text and adds 완료 or 실패 according to rtn_val.
        If Common.g_작업환경.b로그기록여부_일괄처리 = True Then
            str_work = "종합쇼핑몰일괄처리: " & str작업종류 & " [" & Me.m_전표.전표종류명 _
                                         & ", " & Me.m_전표.거래일자.ToShortDateString _
                                         & ", " & Me.m_전표.전표번호 _
                                         & ", " & Me.m_전표.거래처명 & "(" & Me.m_전표.거래처코드 & ")]"
            If rtn_val = True Then
                str_work = str_work & " 완료"
            Else
                str_work = str_work & " 실패"
            End If
            cls작업이벤트.write레코드(SCR_ID, Common.g_작업환경.작업자아이디, str_work, str사유, "1", "", 0)
        End If

        Return rtn_val
    End Function

    ''' <summary>
    ''' Scans the product rows for the first one whose trimmed column 2 text is "택배비". On a match it
    ''' returns True and passes back that row's column 6 value through d운반비; otherwise it returns
    ''' False with 0. The next three methods follow the same pattern with other labels.
    ''' </summary>
    Private Function 운반비포함검사(ByRef d운반비 As Double) As Boolean
        Dim flag As Boolean = False
        d운반비 = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.spread매출상품.ActiveSheet
        For i As Integer = 0 To sp.RowCount - 1
            If Trim(sp.Cells(i, 2).Text) = "택배비" Then
                flag = True
                d운반비 = cls공통.checknull(sp.GetValue(i, 6), "D")
                Exit For
            End If
        Next
        sp = Nothing

        Return flag
    End Function

    ''' <summary>
    ''' Same scan as 운반비포함검사, matching the label "추가할인금액" and returning its column 6 value through
    ''' d추가금.
    ''' </summary>
    Private Function 추가금포함검사(ByRef d추가금 As Double) As Boolean
        Dim flag As Boolean = False
        d추가금 = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.spread매출상품.ActiveSheet
        For i As Integer = 0 To sp.RowCount - 1
            If Trim(sp.Cells(i, 2).Text) = "추가할인금액" Then
                flag = True
                d추가금 = cls공통.checknull(sp.GetValue(i, 6), "D")
                Exit For
            End If
        Next
        sp = Nothing

        Return flag
    End Function

    ''' <summary>
    ''' Same scan, matching "적립금사용" and returning its column 6 value through d적립금.
    ''' </summary>
    Private Function 적립금포함검사(ByRef d적립금 As Double) As Boolean
        Dim flag As Boolean = False
        d적립금 = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.spread매출상품.ActiveSheet
        For i As Integer = 0 To sp.RowCount - 1
            If Trim(sp.Cells(i, 2).Text) = "적립금사용" Then
                flag = True
                d적립금 = cls공통.checknull(sp.GetValue(i, 6), "D")
                Exit For
            End If
        Next
        sp = Nothing

        Return flag
    End Function

    ''' <summary>
    ''' Same scan, matching "할인쿠폰" and returning its column 6 value through d할인쿠폰.
    ''' </summary>
    Private Function 할인쿠폰포함검사(ByRef d할인쿠폰 As Double) As Boolean
        Dim flag As Boolean = False
        d할인쿠폰 = 0
        Dim sp As FarPoint.Win.Spread.SheetView = Me.spread매출상품.ActiveSheet
        For i As Integer = 0 To sp.RowCount - 1
            If Trim(sp.Cells(i, 2).Text) = "할인쿠폰" Then
                flag = True
                d할인쿠폰 = cls공통.checknull(sp.GetValue(i, 6), "D")
                Exit For
            End If
        Next
        sp = Nothing

        Return flag
    End Function

    ''' <summary>
    ''' For each order row whose column 32 is "Y", reads the stored order and any linked sale, then
    ''' derives a transition from the screen and stored flags. It applies that transition and
    ''' commits, one transaction per order. The first failure stops the whole loop; orders committed
    ''' before it stay committed.
    ''' </summary>
    Private Sub process일괄처리()
        Dim rtn_val As Boolean = False
        Dim rtn_account As Boolean
        Dim rtn_card As Boolean
        Dim idx As Integer
        Dim rtn_txn As Boolean = False
        Dim rtn_process As Boolean = False
        Dim str승인여부 As String
        ' sale and sale_item are created once and reused for every order in the batch.
        Dim sale As clsSale = New clsSale("")
        Dim sale_item As clsSaleItem = New clsSaleItem("")
        Dim bUseAccount As Boolean = False
        Dim bUseCard As Boolean = False
        Dim b부가세포함 As Boolean = False
        Dim bCodeB As Boolean = False
        Dim 매출주문서 As cls종합쇼핑몰매출주문서
        Dim 매출주문서_read As cls종합쇼핑몰매출주문서
        Dim str사유 As String = ""

        매출주문서_read = New cls종합쇼핑몰매출주문서(SCR_ID)
        rtn_account = False
        rtn_card = False
        rtn_process = False

        Try
            Me.Cursor = Cursors.WaitCursor

            With Me.spread매출주문서.ActiveSheet
                For idx = 0 To .RowCount - 1
                    ' Column 32 marks rows to process; it is cleared after each commit, so a rerun
                    ' after a partial failure skips orders already committed.
                    str승인여부 = Trim(cls공통.checknull(.GetValue(idx, 32), "S"))
                    If str승인여부 = "Y" Then
                        ' The product spread is reloaded for this row before anything reads it,
                        ' because get매출품목정보 and assignToSale work from the rows currently shown.
                        .ActiveRowIndex = idx
                        Me.display매출상품목록(idx)

                        ' VAT inclusion defaults to True and becomes False only when the first
                        ' product row's column 7 text is "false" (any case); str승인여부 is reused
                        ' here as scratch text.
                        b부가세포함 = True
                        If Me.spread매출상품.ActiveSheet.RowCount > 0 Then
                            str승인여부 = Trim(Me.spread매출상품.ActiveSheet.Cells(0, 7).Text)
                            If str승인여부.ToLower = "false" Then
                                b부가세포함 = False
                            End If
                        End If

                        Call Me.getSpreadValue(idx)
                        Dim str변환 As String = ""
                        매출주문서 = 매출주문서_read
                        매출주문서.ID = 0
                        매출주문서.상점명 = Me.m_매출주문서.상점명
                        매출주문서.거래구분 = Me.cb거래구분.Value
                        매출주문서.마켓종류 = Me.m_매출주문서.마켓종류
                        매출주문서.마켓주문번호 = Me.m_매출주문서.마켓주문번호
                        매출주문서.솔루션주문번호 = Me.m_매출주문서.솔루션주문번호
                        ' The stored order is matched on 상점명, 거래구분, 마켓종류, 마켓주문번호 and 솔루션주문번호; if
                        ' it is not found, the batch stops.
                        rtn_val = 매출주문서.read레코드()
                        If rtn_val = False Then
                            Exit Try
                        End If

                        ' m_Sale keys are cleared, then filled from the stored links. A nonzero
                        ' 승인번호 sets sale_date and sale_no and reads the sale; otherwise a nonzero
                        ' 전표번호 sets finance_date and slip_no. The removal branches use these to
                        ' decide whether to delete a sale or a slip.
                        Me.m_Sale.sale_no = 0
                        Me.m_Sale.slip_no = 0
                        If 매출주문서.승인번호 <> 0 Then
                            If 매출주문서.승인번호 <> 0 Then
                                Me.m_Sale.sale_date = Format(매출주문서.승인일자.Year, "0000") & Format(매출주문서.승인일자.Month, "00") & Format(매출주문서.승인일자.Day, "00")
                                Me.m_Sale.sale_no = 매출주문서.승인번호
                                rtn_val = Me.m_Sale.read레코드()
                                If rtn_val = False Then
                                    Exit Try
                                End If
                            End If
                        ElseIf 매출주문서.전표번호 <> 0 Then
                            Me.m_Sale.finance_date = Format(매출주문서.전표일자.Year, "0000") & Format(매출주문서.전표일자.Month, "00") & Format(매출주문서.전표일자.Day, "00")
                            Me.m_Sale.slip_no = 매출주문서.전표번호
                        End If

                        ' Screen flags (m_매출주문서) are compared with stored flags (매출주문서), and the
                        ' last matching rule wins. Example: screen 승인 Y and 취소 Y, stored 승인 Y and
                        ' 취소 N: the approval check sets nothing, the cancel check sets "취소", and
                        ' the stored 승인 Y then turns it into "승인무효및취소". When no rule matches,
                        ' str변환 stays empty and only the commit and marker clearing run.
                        If Me.m_매출주문서.승인여부 = "Y" Then
                            If 매출주문서.승인여부 = "N" Then
                                str변환 = "승인"
                            End If
                        ElseIf 매출주문서.승인여부 = "Y" Then
                            str변환 = "승인무효"
                        End If
                        If Me.m_매출주문서.취소여부 = "Y" Then
                            If 매출주문서.취소여부 = "N" Then
                                str변환 = "취소"
                            End If
                            If 매출주문서.승인여부 = "Y" Then
                                str변환 = "승인무효및취소"
                            End If
                        Else
                            If 매출주문서.취소여부 = "Y" Then
                                str변환 = "취소무효"
                            End If
                        End If

                        매출주문서 = Nothing

                        bUseAccount = False
                        bUseCard = False
                        ' Bank details are read only when 입금은행 is set; a failed read stops the
                        ' batch, and the matched account is used only when 매칭여부 is "Y" in any
                        ' case.
                        If m_매출주문서.입금은행 <> "" Then
                            m_은행계좌.상점명 = m_매출주문서.상점명
                            m_은행계좌.은행명 = m_매출주문서.입금은행
                            m_은행계좌.계좌번호 = m_매출주문서.입금은행
                            rtn_val = m_은행계좌.read레코드()
                            If rtn_val = False Then
                                Exit Try
                            End If

                            If m_은행계좌.매칭여부.ToUpper = "Y" Then
                                bUseAccount = True
                            End If
                        End If
                        ' Same rule for the card: read only when 카드사 is set, and used only when
                        ' its 매칭여부 is "Y".
                        If m_매출주문서.카드사 <> "" Then
                            m_신용카드.상점명 = m_매출주문서.상점명
                            m_신용카드.카드명 = m_매출주문서.카드사
                            m_신용카드.카드번호 = m_매출주문서.카드사
                            rtn_val = m_신용카드.read레코드()
                            If rtn_val = False Then
                                Exit Try
                            End If

                            If m_신용카드.매칭여부.ToUpper = "Y" Then
                                bUseCard = True
                            End If
                        End If

                        ' The transaction opens after all reads for the order. rtn_txn records
                        ' that it is open, so the Catch and the check after it roll back only an
                        ' open transaction.
                        DatabaseManager.beginTrans()
                        rtn_txn = True          ' transaction이 시작됨.

                        매출주문서 = Me.m_매출주문서
                        ' 매출주문서 now refers to the m_매출주문서 object itself, so the account and card
                        ' fields set below change the screen order directly; unmatched orders have
                        ' these fields cleared.
                        If bUseAccount Then
                            매출주문서.만상_은행코드 = Me.m_은행계좌.만상_은행코드
                            매출주문서.만상_개설번호 = Me.m_은행계좌.만상_개설번호
                            매출주문서.만상_계좌번호 = Me.m_은행계좌.만상_계좌번호
                            매출주문서.만상_은행명 = Me.m_은행계좌.만상_은행명
                            매출주문서.만상_계좌명 = Me.m_은행계좌.만상_계좌명
                        Else
                            매출주문서.init계좌정보()
                        End If

                        If bUseCard Then
                            매출주문서.만상_카드구분 = Me.m_신용카드.만상_카드구분
                            매출주문서.만상_카드번호 = Me.m_신용카드.만상_카드번호
                            매출주문서.만상_카드명 = Me.m_신용카드.만상_카드명
                            매출주문서.만상_카드수수료율 = Me.m_신용카드.만상_카드수수료율
                            매출주문서.만상_정액수수료 = Me.m_신용카드.만상_정액수수료
                        Else
                            매출주문서.init카드정보()
                        End If

                        ' A year of 1 is the default DateTime value, so 완료일 is used as the
                        ' approval date only when it was set; otherwise 주문일자 is used.
                        If 매출주문서.완료일.Year <> 1 Then
                            매출주문서.승인일자 = 매출주문서.완료일
                        Else
                            매출주문서.승인일자 = 매출주문서.주문일자
                        End If
                        매출주문서.승인번호 = 0
                        매출주문서.전표일자 = 매출주문서.승인일자
                        매출주문서.전표번호 = 0
                        Select Case str변환

                            Case "승인"
                                매출주문서.assignToSale(Me.spreadProducts, sale, b부가세포함)
                                ' Method 1 writes a sale and its items, but only when 거래구분 is 매출;
                                ' any other method value posts a slip directly and stores its date
                                ' and number on the order.
                                Select Case Common.g_작업환경.종합쇼핑몰매출관리_승인처리방법
                                    Case 1
                                        If Me.cb거래구분.Value = cls전표종류.매출 Then
                                            rtn_val = sale.write레코드(Me.SCR_ID)
                                            If rtn_val = False Then
                                                Exit Try
                                            End If

                                            매출주문서.승인번호 = sale.sale_no

                                            rtn_val = doWrite_sale_item(sale, sale_item)
                                            If rtn_val = False Then
                                                Exit Try
                                            End If
                                        End If
                                    Case Else
                                        rtn_val = do전표직접등록("승인", sale, sale_item)
                                        If rtn_val = False Then
                                            Exit Try
                                        End If
                                        매출주문서.전표일자 = Me.m_전표.거래일자
                                        매출주문서.전표번호 = Me.m_전표.전표번호
                                End Select
                                ' Persists 승인여부 together with the 승인번호 or slip fields set in this
                                ' branch.
                                rtn_val = 매출주문서.update승인여부()
                                If rtn_val = False Then
                                    Exit Try
                                End If

                                str사유 = 매출주문서.상점명
                            Case "승인무효"
                                매출주문서.assignToSale(Me.spreadProducts, sale, b부가세포함)
                                ' Deletes whichever link the stored order had: the sale when
                                ' sale_no is set, otherwise the slip through "승인해지"; with neither,
                                ' only the flags are reset.
                                If Me.m_Sale.sale_no <> 0 Then
                                    rtn_val = Me.m_Sale.delete레코드(Me.SCR_ID)
                                    If rtn_val = False Then
                                        Exit Try
                                    End If
                                ElseIf Me.m_Sale.slip_no <> 0 Then
                                    sale.finance_date = Me.m_Sale.finance_date
                                    sale.slip_no = Me.m_Sale.slip_no
                                    rtn_val = do전표직접등록("승인해지", sale, sale_item)
                                    If rtn_val = False Then
                                        Exit Try
                                    End If
                                End If
                                매출주문서.승인여부 = "N"
                                매출주문서.승인번호 = 0
                                매출주문서.전표번호 = 0
                                rtn_val = 매출주문서.update승인여부()
                                If rtn_val = False Then
                                    Exit Try
                                End If
                            ' Cancelling changes only the order's flags and clears its approval
                            ' links; no sale or slip is touched here.
                            Case "취소"
                                매출주문서.승인여부 = "N"
                                매출주문서.승인번호 = 0
                                매출주문서.전표번호 = 0
                                rtn_val = 매출주문서.update취소여부()
                                If rtn_val = False Then
                                    Exit Try
                                End If
                            Case "취소무효"
                                매출주문서.취소여부 = "N"
                                rtn_val = 매출주문서.update취소여부()
                                If rtn_val = False Then
                                    Exit Try
                                End If
                            ' Flags are saved first. The sale (method 1) or the slip (other
                            ' methods) is then removed, and 취소여부 Y is saved last.
                            Case "승인무효및취소"
                                매출주문서.승인여부 = "N"
                                매출주문서.승인번호 = 0
                                매출주문서.전표번호 = 0
                                rtn_val = 매출주문서.update승인여부()
                                If rtn_val = False Then
                                    Exit Try
                                End If

                                Select Case Common.g_작업환경.종합쇼핑몰매출관리_승인처리방법
                                    Case 1
                                        rtn_val = Me.m_Sale.delete레코드(Me.SCR_ID)
                                        If rtn_val = False Then
                                            Exit Try
                                        End If
                                    Case Else
                                        매출주문서.assignToSale(Me.spreadProducts, sale, b부가세포함)
                                        sale.finance_date = Me.m_Sale.finance_date
                                        sale.slip_no = Me.m_Sale.slip_no
                                        rtn_val = do전표직접등록("승인해지", sale, sale_item)
                                        If rtn_val = False Then
                                            Exit Try
                                        End If
                                End Select

                                매출주문서.취소여부 = "Y"
                                rtn_val = 매출주문서.update취소여부()
                                If rtn_val = False Then
                                    Exit Try
                                End If
                        End Select

                        매출주문서 = Nothing
                        ' The commit happens once per order; bCodeB records that at least one
                        ' order was committed, and clearing the marker keeps a rerun from
                        ' repeating the order.
                        If rtn_txn Then     ' transaction이 시작된 경우만
                            DatabaseManager.commitTrans()
                        End If
                        rtn_txn = False
                        bCodeB = True
                        .Cells(idx, 32).Text = ""
                    End If
                Next
            End With
            ' Reached only when every flagged row has been processed without an Exit Try or an
            ' exception.
            rtn_val = True
        Catch ex As Exception
            rtn_val = False
            ' An exception rolls back the current order only; orders committed earlier in the loop
            ' stay.
            If rtn_txn Then     ' transaction이 시작된 경우만
                DatabaseManager.rollbackTrans()
            End If
            rtn_txn = False
            Me.Cursor = Cursors.Default
            Call disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Exit Try skips the Catch, so this check rolls back an order left with its transaction
        ' open after a False result.
        If rtn_txn And rtn_val = False Then
            DatabaseManager.rollbackTrans()
        End If
        rtn_txn = False
        Me.Cursor = Cursors.Default

        ' The full-success message is shown only when the loop finished. The partial message is
        ' shown when something was committed before a failure, and the search is rerun whenever
        ' anything was committed.
        If rtn_val = True Then
            MsgBox("일괄처리가 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        ElseIf bCodeB = True Then
            MsgBox("일부자료만 처리되었습니다." & vbCrLf & "일괄처리 작업을 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
        End If
        If bCodeB = True Then
            Call Me.process검색()
        End If
    End Sub
End Class
