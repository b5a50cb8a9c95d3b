' Runs a batch over the order grid spread매출주문서 and handles each row whose 수정여부 cell is "Y", or
' every row when b재승인 is set. For each such row it loads the row's product list and stored record,
' and compares the grid's 승인여부/취소여부 with the stored ones to pick one action in infomsg. It
' resolves the bank account or card, then writes or removes sale, buy or slip records inside a
' transaction opened for that row alone. Each row is committed before the next one starts. Any
' failed step jumps to END_LOOP, which rolls back the open row and stops the batch, so earlier
' rows stay committed.
Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' 일괄처리함수
    ''' </summary>
    Private Sub process일괄처리(Optional ByVal b재승인 As Boolean = False)
        ' Set True right after beginTrans and cleared after commit or rollback, so END_LOOP and
        ' Catch roll back only when this row's transaction is still open.
        Dim bCheck As Boolean = False
        Dim d운반비 As Double
        Dim d기타할인금 As Double
        Dim d적립금 As Double

        ' The sale and buy objects are created once and reused for every row in the batch.
        Dim clsSale_S As New clsSale("")
        Dim itemsale_s As New clsSaleItem("")

        Dim clsBuy_S As New clsBuy("")
        Dim itemBuy_S As New clsBuyItem("")

        ' Despite its name, it holds flag text: first the 수정여부 cell, then the first product row's
        ' 매칭여부.
        Dim s_slip_date As String

        Dim cls = New cls오픈마켓매출주문서(SCR_ID)
        Dim infomsg As String

        Dim bReturn As Boolean = False

        ' Becomes True once any row has been committed, so a later failure can report partial
        ' processing and the grid can be refreshed.
        Dim b일부만처리 As Boolean = False
        Dim b품목정보사용 As Boolean = False

        Dim b사용자신용카드처리 As Boolean = False
        Dim b무통장입금처리 As Boolean = False

        Dim b운반비포함 As Boolean = False
        Dim b기타할인금포함 As Boolean = False
        Dim b적립금포함 As Boolean = False


        Try
            Me.Cursor = Cursors.WaitCursor

            With spread매출주문서.ActiveSheet
                For i As Integer = 0 To .RowCount - 1
                    s_slip_date = Trim(checknull(.GetValue(i, cls오픈마켓매출주문서.COL_LIST.수정여부), "S"))

                    If s_slip_date = "Y" Or b재승인 Then '전표치기라면...

                        ' The product grid must hold this row's items before its first row is read
                        ' below, so the row is made active and its products are displayed first.
                        .ActiveRowIndex = i
                        display매출상품목록(i)

                        b운반비포함 = 운반비포함검사(d운반비)
                        b기타할인금포함 = 기타할인금포함검사(d기타할인금)
                        b적립금포함 = 적립금포함검사(d적립금)

                        m_cls매출주문서.은행명 = getSplitValue(checknull(.Cells(i, cls오픈마켓매출주문서.COL_LIST.결제카드계좌).Text, "S"), 0)
                        m_cls매출주문서.계좌번호 = getSplitValue(checknull(.Cells(i, cls오픈마켓매출주문서.COL_LIST.결제카드계좌).Text, "S"), 1)

                        b품목정보사용 = True
                        ' Item data is used unless the first product row has 매칭여부 "false" and a
                        ' zero 합계금액. For example, "False" with 0 gives False, but "False" with
                        ' 1500 gives True. With no product rows it stays True.
                        If spread매출상품.ActiveSheet.RowCount > 0 Then
                            s_slip_date = Trim(spread매출상품.ActiveSheet.Cells(0, cls오픈마켓매출주문상품.COL_LIST.매칭여부).Text)
                            If s_slip_date.ToLower = "false" Then b품목정보사용 = False
                            Dim d = CDbl(checknull(spread매출상품.ActiveSheet.Cells(0, cls오픈마켓매출주문상품.COL_LIST.합계금액).Text, "D"))
                            If d <> 0.0 Then b품목정보사용 = True
                        End If


                        getSpreadValue(i)

                        infomsg = ""
                        With cls
                            .오픈마켓번호 = m_cls매출주문서.오픈마켓번호
                            .주문번호 = m_cls매출주문서.주문번호


                            bReturn = .read레코드()

                            ' The jump stops at this row without opening a transaction. Rows after
                            ' it are not processed.
                            If bReturn = False Then GoTo END_LOOP


                            ' These numbers are cleared so that values from the previous row
                            ' cannot drive this row's delete or reversal.
                            m_clsSale.sale_no = 0 : m_clsSale.slip_no = 0
                            m_clsBuy.slip_no = 0
                            If .승인번호 <> 0 Then '승인번호 있음
                                If .승인번호 <> 0 Then
                                    ' The date is built as a four-digit year followed by a
                                    ' two-digit month and day, all zero-padded, so month 3 becomes
                                    ' "03".
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    m_clsSale.sale_no = .승인번호
                                    bReturn = m_clsSale.read레코드()

                                    If bReturn = False Then GoTo END_LOOP
                                End If
                            ElseIf .전표번호 <> 0 Then '승인번호 없이 전표번호는 있음
                                m_clsSale.finance_date = Format(.전표일자.Year, "0000") & Format(.전표일자.Month, "00") & Format(.전표일자.Day, "00")
                                m_clsSale.slip_no = .전표번호
                                m_clsBuy.finance_date = m_clsSale.finance_date
                                m_clsBuy.slip_no = m_clsSale.slip_no
                            End If

                            ' A stored buy slip takes priority over the sale slip copied into
                            ' m_clsBuy just above.
                            If .매입전표번호 <> 0 Then
                                m_clsBuy.finance_date = Format(.매입전표일자.Year, "0000") & Format(.매입전표일자.Month, "00") & Format(.매입전표일자.Day, "00")
                                m_clsBuy.slip_no = .매입전표번호
                            End If


                            ' Later assignments overwrite earlier ones, so cancellation wins. For
                            ' example, if the grid says 승인 "Y" and 취소 "Y" while the record has 승인
                            ' "N" and 취소 "N", infomsg becomes "취소". If the record already has 승인
                            ' "Y", it becomes "승인무효및취소". When no branch fires, infomsg stays empty
                            ' and the row is only committed and unflagged.
                            If m_cls매출주문서.승인여부 = "Y" Then
                                If .승인여부 = "N" Then
                                    infomsg = "승인"
                                End If
                                If b재승인 And .승인여부 = "Y" Then

                                    If rb재승인전체.Checked Then
                                        infomsg = "승인"
                                    ElseIf rb재승인금액변경.Checked And (.금액변동여부 = "1" Or .금액변동여부 = "Y") Then
                                        infomsg = "승인"
                                    End If

                                End If
                            ElseIf .승인여부 = "Y" Then
                                infomsg = "승인무효"
                            End If
                            If m_cls매출주문서.취소여부 = "Y" Then
                                If .취소여부 = "N" Then
                                    infomsg = "취소"
                                End If
                                If .승인여부 = "Y" Then
                                    infomsg = "승인무효및취소"
                                End If
                            ElseIf .취소여부 = "Y" Then
                                infomsg = "취소무효"
                            End If

                        End With

                        m_cls매출주문서.배송비 = 0

                        ' User market types take bank and account from the record's 결제카드계좌, split
                        ' on a space. 오픈마켓사용자 clears both. Any other type keeps the values split
                        ' from the grid cell earlier.
                        Select Case m_cls매출주문서.오픈마켓번호
                            Case cls오픈마켓종류.사용자, cls오픈마켓종류.사용자_매입
                                With cls
                                    .은행명 = getSplitValue(.결제카드계좌, " ", 0)
                                    .계좌번호 = getSplitValue(.결제카드계좌, " ", 1)
                                    m_cls매출주문서.은행명 = .은행명
                                    m_cls매출주문서.계좌번호 = .계좌번호
                                End With
                            Case cls오픈마켓종류.오픈마켓사용자
                                With cls
                                    .은행명 = ""
                                    .계좌번호 = ""
                                    m_cls매출주문서.은행명 = .은행명
                                    m_cls매출주문서.계좌번호 = .계좌번호
                                End With
                        End Select
                        Dim 은행 = m_cls매출주문서.은행명
                        Dim 계좌 = m_cls매출주문서.계좌번호

                        '계좌는 매칭된 아이디거나 만상은행코드가 Valid해야 무통장입금 또는 자유로운사용자로
                        b무통장입금처리 = False
                        b사용자신용카드처리 = False

                        ' Cash and credit payments skip both lookups, so both flags stay False and
                        ' the account and card fields are reset below.
                        If m_cls매출주문서.결제방법 = cls오픈마켓_결제방법.현금 _
                            Or m_cls매출주문서.결제방법 = cls오픈마켓_결제방법.외상 Then

                        Else

                            ' The account is matched as a bank account first. A failed read stops
                            ' the batch before any transaction is opened.
                            With m_cls은행계좌
                                .은행명 = 은행 : .계좌번호 = 계좌

                                bReturn = .read레코드()

                                If bReturn = False Then GoTo END_LOOP

                                If .매칭여부.ToUpper = "Y" Then b무통장입금처리 = True
                            End With

                            With m_cls신용카드
                                ' The same bank/account pair is tried as a card name and number
                                ' only when it did not match a bank account, so at most one of the
                                ' two flags can be True.
                                If b무통장입금처리 = False Then
                                    .카드명 = 은행 : .카드번호 = 계좌

                                    bReturn = .read레코드()

                                    If bReturn = False Then GoTo END_LOOP

                                    If .매칭여부.ToUpper = "Y" Then b사용자신용카드처리 = True
                                End If
                            End With
                        End If

                        ' Each row gets its own transaction, so a failure rolls back only the
                        ' current row.
                        Call DatabaseManager.beginTrans()
                        bCheck = True

                        With m_cls매출주문서

                            If b무통장입금처리 Then
                                .은행명 = 은행 : .계좌번호 = 계좌
                                .만상_은행코드 = m_cls은행계좌.만상_은행코드
                                .만상_개설번호 = m_cls은행계좌.만상_개설번호
                                .만상_계좌번호 = m_cls은행계좌.만상_계좌번호

                                .만상_은행명 = m_cls은행계좌.만상_은행명
                                .만상_계좌명 = m_cls은행계좌.만상_계좌명
                            Else
                                .init계좌정보()
                            End If

                            If b사용자신용카드처리 Then
                                .카드명 = 은행 : .카드번호 = 계좌
                                .만상_카드구분 = m_cls신용카드.만상_카드구분
                                .만상_카드번호 = m_cls신용카드.만상_카드번호
                                .만상_카드명 = m_cls신용카드.만상_카드명
                            Else
                                .init카드정보()
                            End If

                            ' A Date that was never set has year 1. An unset 결제일자 therefore falls
                            ' back to 주문일자 for the approval and slip dates.
                            If .결제일자.Year <> 1 Then
                                .승인일자 = .결제일자
                            Else
                                .승인일자 = .주문일자
                            End If
                            ' The numbers are cleared here and filled in only by whichever write
                            ' path runs next.
                            .승인번호 = 0
                            .전표일자 = .승인일자
                            .전표번호 = 0

                            Select Case infomsg

                                Case "승인" '아직 승인되지 않은 경우 ....
                                    ' 사용자_매입 orders become a buy only. Every other market becomes
                                    ' a sale, plus a buy when 서비스이용료 or 후불광고비 is nonzero.
                                    Select Case .오픈마켓번호

                                        Case cls오픈마켓종류.사용자_매입
                                            .assignToBuy(clsBuy_S, b품목정보사용)
                                        Case Else
                                            .assignToSale(clsSale_S, b품목정보사용)

                                            If .서비스이용료 <> 0 Or .후불광고비 <> 0 Then
                                                .assignToBuy(clsBuy_S, b품목정보사용)
                                            End If
                                    End Select


                                    ' When 승인처리방법 is 1, the header record is written and its
                                    ' generated number is stored as 승인번호 before the items are
                                    ' written. Otherwise the slip is registered directly, and its
                                    ' date and number are read back from m_전표.
                                    If Common.g_작업환경.오픈마켓매출관리_승인처리방법 = 1 Then

                                        Select Case .오픈마켓번호

                                            Case cls오픈마켓종류.사용자_매입
                                                bReturn = clsBuy_S.write레코드(DatabaseManager.cls기록종류.추가)
                                                If bReturn = False Then GoTo END_LOOP

                                                .승인번호 = clsBuy_S.buy_no '매입번호

                                                bReturn = doWrite_buy_item(clsBuy_S, itemBuy_S)
                                                If bReturn = False Then GoTo END_LOOP

                                            Case Else

                                                bReturn = clsSale_S.write레코드(SCR_ID)
                                                If bReturn = False Then GoTo END_LOOP

                                                .승인번호 = clsSale_S.sale_no '매출번호

                                                bReturn = doWrite_sale_item(clsSale_S, itemsale_s)
                                                If bReturn = False Then GoTo END_LOOP
                                        End Select
                                    Else
                                        Select Case .오픈마켓번호

                                            Case cls오픈마켓종류.사용자_매입
                                                bReturn = do전표직접등록("승인", clsBuy_S, itemBuy_S, False, b재승인)
                                                If bReturn = False Then GoTo END_LOOP
                                            Case Else
                                                bReturn = do전표직접등록("승인", clsSale_S, itemsale_s, b재승인)
                                                If bReturn = False Then GoTo END_LOOP
                                        End Select
                                        ' These must be copied now, because the buy slip call
                                        ' below replaces m_전표 with its own date and number.
                                        .전표일자 = m_전표.거래일자
                                        .전표번호 = m_전표.전표번호

                                        If .서비스이용료 <> 0 Or .후불광고비 <> 0 Then
                                            bReturn = do전표직접등록("승인", clsBuy_S, itemBuy_S, True, b재승인)
                                            If bReturn = False Then GoTo END_LOOP
                                            .매입전표일자 = m_전표.거래일자
                                            .매입전표번호 = m_전표.전표번호
                                        End If
                                    End If

                                    ' Persists the approval state and numbers set above. A failure
                                    ' rolls back the whole row.
                                    bReturn = .update승인여부()
                                    If bReturn = False Then
                                        GoTo END_LOOP
                                    End If
                                Case "승인무효"
                                    .assignToSale(clsSale_S, b품목정보사용)

                                    ' A stored approval number means a sale record exists and is
                                    ' deleted. Without one, a stored slip is reversed with "승인해지",
                                    ' along with the matching buy slip when fees are present.
                                    If m_clsSale.sale_no <> 0 Then

                                        bReturn = m_clsSale.delete레코드(SCR_ID)
                                        If bReturn = False Then
                                            GoTo END_LOOP
                                        End If

                                    Else

                                        If m_clsSale.slip_no <> 0 Then
                                            clsSale_S.finance_date = m_clsSale.finance_date
                                            clsSale_S.slip_no = m_clsSale.slip_no
                                            bReturn = do전표직접등록("승인해지", clsSale_S, itemsale_s, b재승인)
                                            If bReturn = False Then GoTo END_LOOP

                                            If .서비스이용료 <> 0 Or .후불광고비 <> 0 Then
                                                ' The buy slip is reversed through the sale object
                                                ' by loading m_clsBuy's date and slip number into
                                                ' it.
                                                clsSale_S.finance_date = m_clsBuy.finance_date
                                                clsSale_S.slip_no = m_clsBuy.slip_no
                                                bReturn = do전표직접등록("승인해지", clsSale_S, itemsale_s, b재승인)
                                                If bReturn = False Then GoTo END_LOOP
                                            End If
                                        End If

                                    End If

                                    .승인여부 = "N" : .승인번호 = 0 : .전표번호 = 0


                                    bReturn = .update승인여부()
                                    If bReturn = False Then
                                        GoTo END_LOOP
                                    End If
                                Case "취소"
                                    ' Only 취소여부 is written here. The approval fields are cleared
                                    ' in memory before that update.
                                    .승인여부 = "N" : .승인번호 = 0 : .전표번호 = 0

                                    bReturn = .update취소여부()
                                    If bReturn = False Then
                                        GoTo END_LOOP
                                    End If
                                Case "취소무효"
                                    .취소여부 = "N"
                                    bReturn = .update취소여부()
                                    If bReturn = False Then
                                        GoTo END_LOOP
                                    End If
                                ' The approval is cleared and saved first, then the sale or slips
                                ' are removed, and only then is 취소여부 set to "Y". A failure at any
                                ' step rolls back all of them.
                                Case "승인무효및취소"
                                    .assignToSale(clsSale_S, b품목정보사용)

                                    .승인여부 = "N" : .승인번호 = 0 : .전표번호 = 0

                                    bReturn = .update승인여부()
                                    If bReturn = False Then
                                        GoTo END_LOOP
                                    End If

                                    ' With 승인처리방법 1, m_clsSale is deleted without the sale_no
                                    ' check used in the 승인무효 case.
                                    If Common.g_작업환경.오픈마켓매출관리_승인처리방법 = 1 Then

                                        bReturn = m_clsSale.delete레코드(SCR_ID)
                                        If bReturn = False Then
                                            GoTo END_LOOP
                                        End If
                                    Else

                                        clsSale_S.finance_date = m_clsSale.finance_date
                                        clsSale_S.slip_no = m_clsSale.slip_no
                                        bReturn = do전표직접등록("승인해지", clsSale_S, itemsale_s, b재승인)
                                        If bReturn = False Then GoTo END_LOOP

                                        If .서비스이용료 <> 0 Or .후불광고비 <> 0 Then
                                            clsSale_S.finance_date = m_clsBuy.finance_date
                                            clsSale_S.slip_no = m_clsBuy.slip_no
                                            bReturn = do전표직접등록("승인해지", clsSale_S, itemsale_s, b재승인)
                                            If bReturn = False Then GoTo END_LOOP
                                        End If
                                    End If

                                    .취소여부 = "Y"
                                    bReturn = .update취소여부()
                                    If bReturn = False Then
                                        GoTo END_LOOP
                                    End If
                            End Select

                        End With


                        ' The row is committed here. Clearing 수정여부 keeps a later run from picking
                        ' it up again, unless b재승인 is set.
                        If bCheck Then
                            DatabaseManager.commitTrans()
                        End If
                        bCheck = False
                        b일부만처리 = True
                        .Cells(i, cls오픈마켓매출주문서.COL_LIST.수정여부).Text = ""

                    End If
                Next
            End With

            ' Reached only when every row finished. Any jump to END_LOOP skips it and leaves
            ' bReturn False.
            bReturn = True
        Catch ex As Exception
            ' Catch rolls back here and clears bCheck, so the rollback at END_LOOP does not run a
            ' second time.
            bReturn = False
            If bCheck Then Call DatabaseManager.rollbackTrans()
            bCheck = False

            Me.Cursor = Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

END_LOOP:
        ' Reached both on normal completion and through any GoTo. The rollback runs only when a
        ' row's transaction is open and a step failed.
        If bCheck And bReturn = False Then Call DatabaseManager.rollbackTrans()
        bCheck = False

        Me.Cursor = Cursors.Default

        ' On failure with no committed rows, no message is shown here. Errors caught by Catch have
        ' already been reported through disErrMsg.
        If bReturn = True Then
            MsgBox("일괄처리가 정상적으로 수행되었습니다.", MsgBoxStyle.Information)
        ElseIf b일부만처리 = True Then
            MsgBox("일부자료만 처리되었습니다." & vbCrLf & "일괄처리 작업을 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
        End If


        ' The list is searched again whenever at least one row was committed, including after a
        ' partial failure.
        If b일부만처리 Then process검색()
    End Sub


End Class
