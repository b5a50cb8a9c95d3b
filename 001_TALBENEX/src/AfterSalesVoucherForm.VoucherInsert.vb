' Part of a form class that totals the item grid of an after-sales voucher and saves that voucher
' together with the shipment and sales vouchers that follow from m_대장's processing method.
' calcSpread walks the grid rows to set per-row profit, the header totals and m_전표.매출원가, then
' passes on to calc외상금액 or 현금계산및대입. process전표추가 writes the voucher, its items, journal and
' customer data, deletes and rewrites earlier shipment and sales vouchers, and saves m_대장, all
' inside one database transaction. After the commit it may open a second voucher form for a
' replacement, pre-shipment or return voucher. Both long routines turn m_bDoEvents off while they
' run.
Option Strict Off
Option Explicit On

Partial Public Class AfterSalesVoucherForm
	Inherits System.Windows.Forms.Form
	
    '품목자료가 수정되었는가...

	
	Private Sub calc외상금액()
        ' Computes the outstanding credit as grand total plus freight minus cash, bank, card and
        ' bill payments. For example, a 110,000 total with 5,000 freight, 50,000 cash and 20,000
        ' card gives 45,000. Freight counts only when m_대장.운반비부담 is "1", and blank fields are read
        ' as zero through checknull.
        Dim bPrev_doEvents As Boolean
        Dim eb합계금액, eb외상금액, eb운반비, eb현금금액, eb은행금액, eb카드금액, eb어음금액 As Double
		eb합계금액 = CDbl(cls공통.checknull(Trim(ed합계금액.Text), "D"))
		eb운반비 = CDbl(cls공통.checknull(Trim(ed운반비.Text), "D"))
		
		eb현금금액 = 0
		eb은행금액 = 0
		eb카드금액 = 0
		eb어음금액 = 0
		
		eb현금금액 = CDbl(cls공통.checknull(Trim(ed현금금액.Text), "D"))
		eb은행금액 = CDbl(cls공통.checknull(Trim(ed은행금액.Text), "D"))
		eb카드금액 = CDbl(cls공통.checknull(Trim(ed카드금액.Text), "D"))
		eb어음금액 = CDbl(cls공통.checknull(Trim(ed어음금액.Text), "D"))
		
		If m_대장.운반비부담 <> "1" Then eb운반비 = 0
		
		eb외상금액 = eb합계금액 + eb운반비 - (eb현금금액 + eb은행금액 + eb카드금액 + eb어음금액)
		
		'DoEvents를 하지 않게 한다..
		bPrev_doEvents = m_bDoEvents
		m_bDoEvents = False
		
		ed외상금액.Text = cls작업환경.format_internal(eb외상금액)


		' Restoring the saved flag rather than forcing True lets this run inside calcSpread, which
		' has already turned DoEvents off, without switching it back on early.
		m_bDoEvents = bPrev_doEvents
	End Sub
	
    ''' <summary>
    ''' Splits an amount into supply value and VAT using g_작업환경.d부가세율. At a rate of 10, a
    ''' VAT-inclusive 11,000 gives 10,000 supply and 1,000 VAT. VAT is the remainder there, so the
    ''' two parts add back to the input. A VAT-exclusive 10,000 stays as supply, and its VAT is
    ''' rounded to 1,000. 합계금액 is passed ByRef but is not changed.
    ''' </summary>
    Private Sub calc공급가및부가세(ByRef 합계금액 As Double, ByRef 공급가액 As Double, ByRef 부가세액 As Double, ByVal b포함단가 As Boolean)
        If b포함단가 Then
            공급가액 = cls작업환경.round_internal(합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
            부가세액 = 합계금액 - 공급가액
        Else
            공급가액 = 합계금액
            부가세액 = cls작업환경.round_internal(공급가액 * (g_작업환경.d부가세율 / 100))
        End If
    End Sub

    ''' <summary>
    ''' Reads and updates the grid rows only when str전표종류 is 매출. For any other kind no row is read,
    ''' the accumulators stay zero, and zeros are still written to the header boxes and m_전표.매출원가.
    ''' Row columns used are: 4 item code, 9 purchase price, 10 quantity, 12 profit (written), 13
    ''' amount, 14 VAT, 15 the value held in eb판매단가, and 17 a Y/N marker for VAT-inclusive purchase
    ''' price. Any exception is rethrown as a new Exception that carries only the message, after
    ''' m_bDoEvents is restored.
    ''' </summary>
    Public Sub calcSpread(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread)
        Dim strError As String, strItemCode As String
        Dim i As Integer, eb수량 As Double, eb매입단가 As Double, eb총금액 As Double, eb판매단가 As Double, eb총금액VAT As Double
        Dim eb부가세율 As Double, eb이익금액 As Double, eb총매출원가 As Double, 매출원가 As Double
        Dim eb공급가액, eb부가세액, eb합계금액 As Double
        Dim bSuccess As Boolean
        Dim obj상품매입가격 As New cls상품매입가격("")
        Dim b이익금액대입 As Boolean
        Dim str매입가 As String
        Dim b부가세포함 As Boolean
        Dim bPrevious_doEvents As Boolean

        bSuccess = False
        bPrevious_doEvents = m_bDoEvents

        Try
            m_bDoEvents = False

            eb부가세율 = (g_작업환경.d부가세율 + 100) / 100

            eb합계금액 = 0
            eb부가세액 = 0
            eb공급가액 = 0
            매출원가 = 0
            eb총매출원가 = 0

            Select Case str전표종류
                Case cls전표종류.매출
                    For i = 0 To spread.ActiveSheet.Rows.Count - 1
                        With spread.ActiveSheet
                            strItemCode = Trim(.Cells(i, 4).Text)
                            ' Rows without an item code are skipped entirely, so they add nothing
                            ' to the totals or the cost.
                            If strItemCode <> "" Then
                                eb수량 = CDbl(cls공통.checknull(Trim(.Cells(i, 10).Text), "D"))
                                eb매입단가 = CDbl(cls공통.checknull(Trim(.Cells(i, 9).Text), "D"))

                                eb총금액 = CDbl(cls공통.checknull(Trim(.Cells(i, 13).Text), "D"))
                                ' A zero amount is treated as not yet computed, so calc금액 fills
                                ' the row and the amount is read back. A row whose true amount is
                                ' zero is therefore recalculated on every pass.
                                If eb총금액 = 0 Then 'spread에 값이 없다면 값을 계산.  
                                    Call Me.calc금액(spread, i)
                                    eb총금액 = CDbl(cls공통.checknull(Trim(.Cells(i, 13).Text), "D"))
                                End If

                                eb총금액VAT = CDbl(cls공통.checknull(Trim(.Cells(i, 14).Text), "D"))
                                eb판매단가 = CDbl(cls공통.checknull(Trim(.Cells(i, 15).Text), "D"))

                                '이익금액계산
                                b이익금액대입 = False
                                ' Profit depends on m_전표.전표종류, not on str전표종류. For other voucher
                                ' kinds the profit cell is blanked, but the row is still totalled.
                                Select Case m_전표.전표종류
                                    Case cls전표종류.매출, cls전표종류.AS선출고
                                        eb이익금액 = 0
                                        b이익금액대입 = False
                                        '이익금액은 판매단가만 0이라면 계산되지 않는다......
                                        If g_작업환경.b매출손익계산여부_매출단가0 Then
                                            b이익금액대입 = True
                                            '매출단가에 0이 아니어야만 계산해준다.
                                        ElseIf eb판매단가 <> 0 Then
                                            b이익금액대입 = True
                                        End If


                                        ' Profit is column 15 minus quantity times purchase price.
                                        ' When the purchase price is 0 and the 매입단가0 setting is
                                        ' off, cost is estimated as column 15 divided by d매입단가요율.
                                        ' For example, 12,000 at a rate of 1.2 gives a profit of
                                        ' 12,000 − 10,000 = 2,000. With a rate of 0, the whole
                                        ' column-15 value counts as profit. Profit uses the grid's
                                        ' purchase price, which is read before the price lookup
                                        ' further down.
                                        If b이익금액대입 Then
                                            '모두 계산해준다 vs 매입단가가 0이면 매입단가요율로 계산한다.
                                            If g_작업환경.b매출손익계산여부_매입단가0 Then
                                                eb이익금액 = (eb판매단가) - (eb수량 * eb매입단가)
                                            Else
                                                If eb매입단가 <> 0 Then
                                                    eb이익금액 = (eb판매단가) - (eb수량 * eb매입단가)
                                                Else
                                                    If (g_작업환경.d매입단가요율 <> 0) Then
                                                        eb이익금액 = (eb판매단가) - (eb판매단가 / g_작업환경.d매입단가요율)
                                                    Else
                                                        eb이익금액 = (eb판매단가) - 0
                                                    End If
                                                End If
                                            End If

                                        End If

                                        ' Positive profit is shown in red, negative in blue and
                                        ' zero in black. When b이익금액대입 stays False the cell shows
                                        ' zero.
                                        .Cells(i, 12).Text = cls작업환경.format_internal(eb이익금액)

                                        If eb이익금액 > 0 Then
                                            .Cells(i, 12).ForeColor = Color.Red
                                        ElseIf eb이익금액 < 0 Then
                                            .Cells(i, 12).ForeColor = Color.Blue
                                        Else
                                            .Cells(i, 12).ForeColor = Color.Black
                                        End If

                                    Case Else
                                        .Cells(i, 12).Text = ""
                                End Select

                                eb합계금액 = eb합계금액 + eb총금액
                                eb부가세액 = eb부가세액 + eb총금액VAT
                                eb공급가액 = eb공급가액 + eb판매단가

                                Select Case m_전표.전표종류
                                    Case cls전표종류.매출, cls전표종류.AS선출고
                                        '매출, AS선출고일때 b이익금액대입==True 일때 총매출원가계산
                                        'b이익금액대입이라는 것은 매출손익계산로직을 탔다는것이다

                                        If b이익금액대입 Then
                                            str매입가 = ""
                                            ' Column 17 carries the VAT-inclusive marker for the
                                            ' purchase price. When the grid price is 0,
                                            ' get매입가격세액포함 is called for strItemCode with eb매입단가
                                            ' and str매입가, and this affects only the cost figures
                                            ' below.
                                            str매입가 = cls공통.checknull(.Cells(i, 17).Text, "S")
                                            If eb매입단가 = 0 Then
                                                obj상품매입가격.상품코드 = strItemCode
                                                Call obj상품매입가격.get매입가격세액포함(eb매입단가, str매입가)
                                            End If

                                            Dim eb공급가 As Double
                                            Dim eb부가세금액 As Double
                                            Dim str부가세포함 As String
                                            eb공급가 = 0
                                            eb부가세금액 = 0
                                            If (g_작업환경.b매출손익계산여부_매입단가0) Then
                                                eb총매출원가 = eb총매출원가 + (eb수량 * eb매입단가)
                                            Else
                                                If (eb매입단가 <> 0) Then
                                                    eb총매출원가 = eb총매출원가 + (eb수량 * eb매입단가)
                                                Else
                                                    If (g_작업환경.d매입단가요율 <> 0) Then
                                                        '매입가가 0원인경우 판매단가를 매입단가요율로 나눈금액
                                                        eb총매출원가 = eb총매출원가 + cls작업환경.round_internal(eb판매단가 / g_작업환경.d매입단가요율)
                                                    End If
                                                End If
                                            End If

                                            ' The marker in str매입가 overrides the global b부가세포함매입단가
                                            ' setting when it is Y or N in either case. Any other
                                            ' value keeps the setting.
                                            b부가세포함 = g_작업환경.b부가세포함매입단가

                                            str부가세포함 = str매입가.ToUpper
                                            If str부가세포함 = "Y" Then
                                                b부가세포함 = True
                                            ElseIf str부가세포함 = "N" Then
                                                b부가세포함 = False
                                            End If

                                            '매입단가와 부가세여부를 주어서 공급가와 부가세액을 리턴받는다.
                                            Call calc공급가및부가세(eb매입단가, eb공급가, eb부가세금액, b부가세포함)

                                            ' Cost of sales uses the supply value net of VAT. For
                                            ' example, quantity 3 at a VAT-inclusive 11,000 with
                                            ' rate 10 adds 3 × 10,000 = 30,000. When the supply
                                            ' value is 0 and the rate setting is nonzero, the row
                                            ' adds column 13 divided by d매입단가요율, rounded.
                                            If (g_작업환경.b매출손익계산여부_매입단가0) Then
                                                매출원가 = 매출원가 + (eb수량 * eb공급가)
                                            Else
                                                If (eb공급가 <> 0) Then
                                                    매출원가 = 매출원가 + (eb수량 * eb공급가)
                                                Else
                                                    If (g_작업환경.d매입단가요율 <> 0) Then
                                                        매출원가 = 매출원가 + cls작업환경.round_internal(eb총금액 / g_작업환경.d매입단가요율)
                                                    End If
                                                End If
                                            End If
                                        End If


                                End Select

                            End If

                        End With
                    Next i
            End Select

            ' Only rows that went through the profit logic contribute to this cost figure.
            m_전표.매출원가 = 매출원가
            ' Column-13 totals are shown in ed공급가액, and column-15 totals are shown in ed합계금액.
            ' calc외상금액 below reads ed합계금액, so it works from the column-15 total.
            ed공급가액.Text = cls작업환경.format_internal(eb합계금액)
            ed부가세.Text = cls작업환경.format_internal(eb부가세액)
            ed합계금액.Text = cls작업환경.format_internal(eb공급가액)
            ' The text boxes must be filled first because calc외상금액 reads them back. Customers
            ' other than 일반거래처코드 get a credit figure, and only while ed외상금액 is enabled. The
            ' general customer goes through 현금계산및대입 instead.
            Select Case str전표종류
                Case cls전표종류.매출
                    '외상금액
                    If ed외상금액.Enabled = True _
                        And m_전표.거래처코드 <> cls작업환경.일반거래처코드 Then
                        Call calc외상금액()
                    End If
                    If m_전표.거래처코드 = cls작업환경.일반거래처코드 Then
                        Call 현금계산및대입()
                    End If
                    ' The summary is rebuilt from the grid, and a non-empty result tags ed출고비고
                    ' with A/S매출.
                    Call autoMake적요(spread)
                    If cls공통.checknull(ed적요.Text, "S") <> "" Then
                        ed출고비고.Text = "A/S매출"
                    End If
            End Select
            bSuccess = True
        Catch exp As Exception
            strError = exp.Message
        End Try
        ' The flag is restored on both success and failure, before the rethrow, so the caller sees
        ' it as it was.
        m_bDoEvents = bPrevious_doEvents
        If bSuccess = False Then
            Throw New Exception(strError)
        End If
    End Sub
	
    ''' <summary>
    ''' Saves the current voucher and its follow-on vouchers. It returns True only when the database
    ''' work committed and any follow-up voucher dialog was not cancelled. Each failing record step
    ''' jumps to transfer_err, which rolls back if still inside the transaction, finishes the work
    ''' log and disposes frmNew전표. b접수증출력 also prints a receipt after a successful save.
    ''' </summary>
    Private Function process전표추가(Optional ByVal b접수증출력 As Boolean = False) As Boolean
        Dim 이력내용 As String
        Dim 작업구분명 As String
        Dim b성공 As Boolean = False
        Dim b트랜스중 As Boolean = False
        Dim frmNew전표 As PurchaseSalesVoucherForm2
        frmNew전표 = New PurchaseSalesVoucherForm2
        Dim br납품전표추가 As Boolean

        Dim obj전표 As New cls전표(ScreenId)
        Dim obj자동분개 As New cls자동분개
        '화면보호시작시간초기화
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        Try
            '처리상태 확인..
            '--------------------------------------------------------------------------------
            Select Case m_대장.처리상태
                ' Ledger states 10, 11 and 12 refuse the save before any database work is done.
                Case "10", "11", "12"
                    Call MsgBox("처리상태가 맞는지 확인하시기 바랍니다.", MsgBoxStyle.Exclamation)
                    Return (False)
            End Select

            ' Each flag marks a follow-up voucher still to be created: its completion field is Y
            ' while its stored voucher number is still 0. 교체 and 선출고 come from the current 처리방법
            ' values "2" and "3", while 환입 comes from m_이전대장's 처리방법 "3".
            Dim b교체전표추가 As Boolean
            Dim b선출고전표추가 As Boolean
            Dim b환입전표추가 As Boolean
            b교체전표추가 = False
            b선출고전표추가 = False
            b환입전표추가 = False
            '전표복사후 환입 혹은 선출고한경우
            Select Case m_대장.처리방법
                Case "2"
                    If m_대장.출고완료여부 = "Y" And m_대장.교체전표번호 = 0 Then
                        b교체전표추가 = True
                    End If
                Case "3"
                    b선출고전표추가 = False
                    If m_대장.선출고완료여부 = "Y" And m_대장.선출고전표번호 = 0 Then
                        b선출고전표추가 = True
                    End If
            End Select
            Select Case m_이전대장.처리방법
                Case "3"
                    b환입전표추가 = False
                    If m_대장.환입완료여부 = "Y" And m_대장.환입전표번호 = 0 Then
                        b환입전표추가 = True
                    End If
            End Select
            ' do금액검사 runs for these kinds before anything is written.
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출, _
                cls전표종류.AS선출고, cls전표종류.AS출고
                    do금액검사()
            End Select

            If g_작업환경.b로그기록여부_전표작업 Then

                작업구분명 = "자료추가"

                이력내용 = "전표추가작업[" & m_전표.전표종류명 & ", " & _
                                    m_전표.거래일자.ToShortDateString() & ", " & _
                                    CStr(m_전표.전표번호) & ", " & _
                                    m_전표.거래처명 & "(" & _
                                    m_전표.거래처코드 & ")] 시작"

                Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, 이력내용, 작업구분명, "1", "", 0)
            End If

            m_bDoEvents = False

            ' Everything from here to commitTrans is one transaction. b트랜스중 tells both the Catch
            ' block and transfer_err whether a rollback is still due.
            DatabaseManager.beginTrans()
            b트랜스중 = True
            '전표와 품목자료 기록하기..
            If m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) = False Then
                GoTo transfer_err
            End If

            ' The text is rebuilt without 시작, so the closing log entry at transfer_err appends 완료
            ' or 실패 to it.
            If g_작업환경.b로그기록여부_전표작업 Then
                이력내용 = "전표추가작업[" & m_전표.전표종류명 & ", " & _
                                    m_전표.거래일자.ToShortDateString() & ", " & _
                                    CStr(m_전표.전표번호) & ", " & _
                                    m_전표.거래처명 & "(" & _
                                    m_전표.거래처코드 & ")]"

            End If

            ' Items come from spread입고, and the numbers are the grid's column positions for each
            ' field. The last argument is False here but True for the shipment and sales vouchers.
            If obj자동분개.상품관련자료기록(ScreenId, m_전표, spread입고, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, False) = False Then
                GoTo transfer_err
            End If

            If obj자동분개.전표관련자료기록(ScreenId, m_전표, True) = False Then
                GoTo transfer_err
            End If
            If obj자동분개.거래처관련자료기록(ScreenId, m_전표) = False Then
                GoTo transfer_err
            End If


            ' Temporary account and card rows, keyed by date and voucher number, are removed only
            ' when multiple accounts or cards are in use.
            If g_작업환경.b단일계좌사용 = False Then
                m_계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            If g_작업환경.b단일카드사용 = False Then
                m_카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If


            ' The receipt voucher number is set on m_대장 before m_대장.write레코드 saves it later in the
            ' same transaction.
            m_대장.접수전표번호 = m_전표.전표번호

            br납품전표추가 = False

            ' Shipment and sales vouchers are rebuilt when the item has shipped or a pre-shipment
            ' or return voucher is due. If m_이전대장 recorded a shipment, its vouchers are first
            ' deleted by their old date and numbers. do출고전표기록 and do매출전표기록 then reuse those
            ' numbers.
            If m_대장.출고완료여부 = "Y" Or b선출고전표추가 Or b환입전표추가 Then

                '이전에 출고완료된 경우 이전 출고전표및 매출전표를 삭제한다.
                If m_이전대장.출고완료여부 = "Y" Then
                    m_출고전표.거래일자 = m_이전대장.출고일자
                    m_출고전표.전표번호 = m_이전대장.출고전표번호
                    m_출고전표.전표종류 = cls전표종류.AS출고

                    '이전 출고전표삭제
                    If m_출고전표.전표번호 <> 0 Then
                        If m_출고전표.delete전표2(ScreenId, True, False) = False Then
                            GoTo transfer_err
                        End If
                    End If

                    m_매출전표.거래일자 = m_이전대장.출고일자
                    m_매출전표.전표번호 = m_이전대장.매출전표번호
                    m_매출전표.전표종류 = m_이전대장.매출전표종류


                    '이전 매출전표삭제
                    If m_매출전표.전표번호 <> 0 Then
                        If m_매출전표.delete전표2(ScreenId, True, False) = False Then
                            GoTo transfer_err
                        End If
                    End If
                End If

                '---------------------------------------------------------------------------------
                '출고전표 매출전표 처리
                '---------------------------------------------------------------------------------

                Select Case m_대장.처리방법
                    ' Methods 1, 4 and 5 write both a shipment and a sales voucher, and method 2
                    ' writes only a shipment. Method 3 clears the shipment number and type when a
                    ' pre-shipment is due, and otherwise writes both once shipped.
                    Case "1", "4", "5"
                        If do출고전표기록(m_출고전표, obj자동분개) = False Then
                            GoTo transfer_err
                        End If
                        If do매출전표기록(m_매출전표, obj자동분개) = False Then
                            GoTo transfer_err
                        End If
                        m_대장.출고전표번호 = m_출고전표.전표번호
                        m_대장.매출전표번호 = m_매출전표.전표번호

                    Case "2"
                        If do출고전표기록(m_출고전표, obj자동분개) = False Then
                            GoTo transfer_err
                        End If
                        m_대장.출고전표번호 = m_출고전표.전표번호

                    Case "3"
                        If b선출고전표추가 Then
                            m_대장.출고전표번호 = 0
                            m_대장.출고전표종류 = ""
                        ElseIf m_대장.출고완료여부 = "Y" Then
                            If do출고전표기록(m_출고전표, obj자동분개) = False Then
                                GoTo transfer_err
                            End If
                            m_대장.출고전표번호 = m_출고전표.전표번호
                            If do매출전표기록(m_매출전표, obj자동분개) = False Then
                                GoTo transfer_err
                            End If
                            m_대장.매출전표번호 = m_매출전표.전표번호
                        End If
                End Select
            End If

            ' m_대장 is saved last, so its new voucher numbers commit together with the vouchers.
            If m_대장.write레코드(False) = False Then
                GoTo transfer_err
            End If

            DatabaseManager.commitTrans()
            b트랜스중 = False

            ' From here the data is already committed. A failure or a cancelled dialog below only
            ' makes the function return False, and nothing written above is undone.
            If b교체전표추가 Or b선출고전표추가 Or b환입전표추가 Then
                ' The return path fills the new form's grid with do환입매입매출장대입, and the other paths
                ' use do매입매출장대입, both from spread입고.
                If b환입전표추가 Then
                    If do환입매입매출장대입(spread입고, frmNew전표.spread매입매출장) Then
                    Else
                        GoTo transfer_err
                    End If
                Else
                    If do매입매출장대입(spread입고, frmNew전표.spread매입매출장) Then
                    Else
                        GoTo transfer_err
                    End If
                End If

                ' frmNew전표 is set up and shown modally. A return voucher is saved automatically
                ' and, like a pre-shipment, uses AS선출고. A replacement is a 매출 voucher with 전표종류2
                ' set to AS교체. If both the 선출고 and 환입 flags are set, the later assignments win, so
                ' the return date is used.
                With frmNew전표
                    .m_strCallerID = cls공통.getScrId(ScreenId)
                    .m_str작업종류 = DatabaseManager.cls작업종류.추가
                    .m_str운반비부담 = m_대장.운반비부담
                    .m_d운반비 = m_대장.운반비
                    If b교체전표추가 = True Then
                        .m_str전표종류 = cls전표종류.매출
                        .m_str전표종류2 = cls전표종류.AS교체
                        .m_거래일자 = m_대장.출고일자
                    End If

                    If b선출고전표추가 = True Then '전표종류에 따라
                        .m_str전표종류 = cls전표종류.AS선출고
                        .m_str전표종류2 = ""
                        .m_거래일자 = m_대장.선출고일자
                    End If
                    If b환입전표추가 = True Then '전표종류에 따라
                        .m_str전표종류 = cls전표종류.AS선출고
                        .m_str전표종류2 = ""
                        .m_거래일자 = m_대장.환입일자
                    End If
                    .m_전표번호 = 0
                    .m_str거래처코드 = m_대장.거래처코드
                    .m_str거래처명 = m_대장.거래처명
                    .m_b스프레드초기화 = False
                    .m_b자동저장 = False
                    If b환입전표추가 Then
                        .m_b자동저장 = True
                    End If
                    .ShowDialog()
                    If .m_bCanceled Then
                        GoTo transfer_err
                    End If
                End With


                ' The number and kind chosen in the dialog are stored back on m_대장 through the
                ' matching update routine, outside the committed transaction.
                If b교체전표추가 Then
                    m_대장.교체전표번호 = frmNew전표.m_전표번호
                    m_대장.교체전표종류 = frmNew전표.m_str전표종류
                    Call m_대장.update교체전표()
                End If
                If b선출고전표추가 Then
                    m_대장.선출고전표번호 = frmNew전표.m_전표번호
                    m_대장.선출고전표종류 = frmNew전표.m_str전표종류
                    Call m_대장.update선출고전표()
                End If
                If b환입전표추가 Then
                    m_대장.환입전표번호 = frmNew전표.m_전표번호
                    m_대장.환입전표종류 = frmNew전표.m_str전표종류
                    Call m_대장.update환입전표()
                End If
            End If


            b성공 = True
            m_b전표저장됨 = True
            m_b품목수정됨 = False
            m_bModified = True

            '접수증출력
            '---------------------------------------------------------------------------------
            If b접수증출력 Then
                '전표번호 세팅
                ed전표번호.Text = m_전표.전표번호
                '접수증 출력
                Call process접수증()
            End If

            ' After a successful save, the ledger grid gets the new row, the dialog is reset, a
            ' new voucher number is assigned and the saved voucher is copied to m_이전전표. If cb거래처코드
            ' is disabled, the kind-specific settings are reapplied.
            Call appendRowSpread관리대장(m_대장)

            m_bFinished = True
            '멤버,컨트롤들 초기화
            Call resetDialogItems()
            '다음 아이템을 위한 신규 전표번호 찾아서 assign..
            Call assign신규전표번호()
            Call m_전표.copyTo(m_이전전표)

            Call cb거래처코드.Focus()
            If cb거래처코드.Enabled = True Then

            Else
                Call 전표종류별_환경설정()
            End If

        Catch exp As Exception
            ' The Catch block rolls back and clears b트랜스중 itself. Execution then falls through to
            ' transfer_err, where the rollback is not repeated.
            If b트랜스중 = True Then
                Call DatabaseManager.rollbackTrans()
            End If
            b트랜스중 = False

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try
' Reached by normal completion, by GoTo from any failed step, and after the Catch block.
transfer_err:
        If b트랜스중 = True AndAlso b성공 = False Then
            Call DatabaseManager.rollbackTrans()
        End If
        If g_작업환경.b로그기록여부_전표작업 Then
            If b성공 Then
                이력내용 = 이력내용 & " 완료."
            Else
                이력내용 = 이력내용 & " 실패."
            End If
            Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, 이력내용, 작업구분명, "1", "", 0)
        End If


        ' m_bDoEvents is set to True here rather than restored, and the second form is disposed on
        ' every path that reaches this label.
        m_bDoEvents = True
        frmNew전표.Dispose()

        Return b성공
    End Function
	
    ''' <summary>
    ''' Copies spread입고 into spread출고 only when no row of spread출고 has text in column 5, so items
    ''' already entered for shipment are kept. The copy takes spread입고's row count and every one of
    ''' its columns, then zeroes columns 11, 13, 14 and 15 in each row.
    ''' </summary>
    Private Sub do출고품목대입()
        Dim r, c As Integer
        With spread출고.ActiveSheet
            For r = 0 To .RowCount - 1
                If cls공통.checknull(.Cells(r, 5).Text, "S") <> "" Then
                    Exit Sub
                End If
            Next r
        End With

        With spread입고.ActiveSheet
            spread출고.ActiveSheet.RowCount = .RowCount
            For r = 0 To .RowCount - 1
                For c = 0 To .ColumnCount - 1
                    spread출고.ActiveSheet.Cells(r, c).Value = .Cells(r, c).Value

                Next c
                Call spread출고.ActiveSheet.SetValue(r, 11, 0)
                Call spread출고.ActiveSheet.SetValue(r, 13, 0)
                Call spread출고.ActiveSheet.SetValue(r, 14, 0)
                Call spread출고.ActiveSheet.SetValue(r, 15, 0)
            Next r
        End With
    End Sub
	
    ''' <summary>
    ''' Builds and writes the AS출고 voucher dated m_대장.출고일자, with items from spread출고. It reuses
    ''' m_이전대장's shipment number when the earlier record was shipped, and otherwise passes 0.
    ''' Account, card fee, freight and freight burden are cleared, and processing method 2 also
    ''' zeroes 외상금액. The 이전 fields get 0001-01-01, 0 and empty. The first failing write returns
    ''' False, which makes the caller roll back.
    ''' </summary>
    Private Function do출고전표기록(ByRef 출고전표 As cls전표, ByRef 분개 As cls자동분개) As Boolean
        '출고 품목이 없으면 입고 품목을 대입한다..
        Call do출고품목대입()


        With 출고전표
            .전표종류 = cls전표종류.AS출고
            .거래일자 = m_대장.출고일자
            If m_이전대장.출고완료여부 = "Y" Then
                .전표번호 = m_이전대장.출고전표번호
            Else
                .전표번호 = 0
            End If
            .계정코드 = ""

            .카드수수료 = 0
            .운반비부담 = ""
            .운반비 = 0

            If m_대장.처리방법 = "2" Then
                .카드수수료 = 0
                .운반비 = 0
                .외상금액 = 0
            End If
            '적요입력..
            .적요 = get적요(m_대장.거래처명, .전표종류, spread출고)
            .이전거래일자 = DateTime.Parse("0001-01-01")
            .이전전표번호 = 0
            .이전전표종류 = ""

            If .write전표레코드(ScreenId, 출고전표, DatabaseManager.cls기록종류.추가) = False Then
                Return (False)
            End If


            '상품관련자료기록..
            If 분개.상품관련자료기록(ScreenId, 출고전표, spread출고, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, True) = False Then
                Return (False)
            End If

            If 분개.전표관련자료기록(ScreenId, 출고전표, True) = False Then
                Return (False)
            End If
            If 분개.거래처관련자료기록(ScreenId, 출고전표) = False Then
                Return (False)
            End If
        End With

        Return (True)
    End Function
	
    ''' <summary>
    ''' Ensures spread매출 has 수리비 and 운반비 rows, matched by column 5. Existing rows get column 4 set
    ''' to the product code found by name, or to the name itself when no code is found. A missing
    ''' 수리비 row is inserted before the 운반비 row, or at the top. A missing 운반비 row goes right after
    ''' the 수리비 row. Each inserted row gets quantity 1 in column 10. With neither row present, 수리비
    ''' lands on row 0 and 운반비 on row 1.
    ''' </summary>
    Private Sub do매출품목대입()
        Dim bDoesExist수리비이전 As Boolean
        Dim bDoesExist운반비이전 As Boolean
        Dim 이전수리비InRow As Integer
        Dim 이전운반비InRow As Integer
        Dim cls상품마스타 As New cls상품마스터(ScreenId)


        bDoesExist수리비이전 = False
        bDoesExist운반비이전 = False

        이전수리비InRow = -1
        이전운반비InRow = -1


        With spread매출.ActiveSheet
            For i As Integer = 0 To .RowCount - 1
                If cls공통.checknull(.GetValue(i, 5), "S") = "수리비" Then
                    bDoesExist수리비이전 = True
                    이전수리비InRow = i
                    cls상품마스타.상품코드 = ""
                    cls상품마스타.상품명 = "수리비"
                    cls상품마스타.get레코드BY품명(True)
                    If cls상품마스타.상품코드 <> "" Then
                        .SetValue(i, 4, cls상품마스타.상품코드)
                    Else
                        .SetValue(i, 4, "수리비")
                    End If
                End If
                If cls공통.checknull(.GetValue(i, 5), "S") = "운반비" Then
                    bDoesExist운반비이전 = True
                    이전운반비InRow = i
                    cls상품마스타.상품코드 = ""
                    cls상품마스타.상품명 = "운반비"
                    cls상품마스타.get레코드BY품명(True)
                    If cls상품마스타.상품코드 <> "" Then
                        .SetValue(i, 4, cls상품마스타.상품코드)
                    Else
                        .SetValue(i, 4, "운반비")
                    End If
                End If
            Next

            If bDoesExist수리비이전 = False Then
                Dim insertIndex As Integer = 0
                If 이전운반비InRow >= 0 Then
                    insertIndex = 이전운반비InRow
                End If
                .AddRows(insertIndex, 1)
                cls상품마스타.상품코드 = ""
                cls상품마스타.상품명 = "수리비"
                cls상품마스타.get레코드BY품명(True)
                If cls상품마스타.상품코드 <> "" Then
                    .SetValue(insertIndex, 4, cls상품마스타.상품코드)
                Else
                    .SetValue(insertIndex, 4, "수리비")
                End If
                .SetValue(insertIndex, 5, "수리비")
                .SetValue(insertIndex, 10, 1)
                이전수리비InRow = insertIndex

            End If

            If bDoesExist운반비이전 = False Then
                Dim insertIndex As Integer = 0
                ' 이전수리비InRow is always set by this point, because the block above stores the
                ' inserted index, so 운반비 lands directly below 수리비.
                If 이전수리비InRow >= 0 Then
                    insertIndex = 이전수리비InRow + 1
                End If
                .AddRows(insertIndex, 1)
                cls상품마스타.상품코드 = ""
                cls상품마스타.상품명 = "운반비"
                cls상품마스타.get레코드BY품명(True)
                If cls상품마스타.상품코드 <> "" Then
                    .SetValue(insertIndex, 4, cls상품마스타.상품코드)
                Else
                    .SetValue(insertIndex, 4, "운반비")
                End If
                .SetValue(insertIndex, 5, "운반비")
                .SetValue(insertIndex, 10, 1)
            End If

        End With
    End Sub

    '매출전표기록
    Private Function do매출전표기록(ByRef 매출전표 As cls전표, ByRef 분개 As cls자동분개) As Boolean
        '매출번호 : 이전 전표번호가 존재하면 그대로 사용하고 존재하지 않으면 0으로 한다..

        Dim cls거래처구좌마스터 As New cls거래처마스터(ScreenId)
        ' Fills 매출전표 as a 매출 voucher on the shipment date with account 상품매출. It reuses m_이전대장's
        ' sales number when the earlier record was shipped. 카드수수료 takes m_대장.수리비, and freight
        ' burden and freight come from m_대장. Items come from spread매출 with the same column
        ' positions as the other vouchers.
        With 매출전표
            .전표종류 = cls전표종류.매출
            .거래일자 = m_대장.출고일자
            If m_이전대장.출고완료여부 = "Y" Then
                .전표번호 = m_이전대장.매출전표번호
            Else
                .전표번호 = 0
            End If

            .계정코드 = cls계정코드.상품매출

            .카드수수료 = m_대장.수리비
            .운반비부담 = m_대장.운반비부담
            .운반비 = m_대장.운반비

            ' When card type and card number are both set, a customer record is named by joining
            ' card type, number and card name. It is created if no customer has that name, and its
            ' 거래처코드 becomes 카드사코드.
            If 매출전표.카드구분 <> "" And 매출전표.카드번호 <> "" Then
                cls거래처구좌마스터.initAll()
                cls거래처구좌마스터.거래처명 = 매출전표.카드구분 & 매출전표.카드번호 & 매출전표.카드명

                If cls거래처구좌마스터.exist거래처명(cls거래처구좌마스터.거래처명) = False Then
                    cls거래처구좌마스터.write거래처마스터레코드(cls거래처구좌마스터, DatabaseManager.cls작업종류.추가, False)
                End If
                '거래처에 만들어진 코드를 매출전표 카드사코드에 대입한다.
                매출전표.카드사코드 = cls거래처구좌마스터.거래처코드
            End If

            .이전거래일자 = DateTime.Parse("0001-01-01")
            .이전전표번호 = 0
            .이전전표종류 = ""
            ' Each step returns False on failure without undoing anything itself, and the caller's
            ' transaction handles the rollback.
            If .write전표레코드(ScreenId, 매출전표, DatabaseManager.cls기록종류.추가) = False Then
                Return (False)
            End If

            '품목기록(상품관련자료기록)
            If 분개.상품관련자료기록(ScreenId, 매출전표, spread매출, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, True) = False Then
                Return (False)
            End If

            If 분개.전표관련자료기록(ScreenId, 매출전표, True) = False Then
                Return (False)
            End If

            If 분개.거래처관련자료기록(ScreenId, 매출전표) = False Then
                Return (False)
            End If

        End With
        Return (True)
    End Function
	

End Class
