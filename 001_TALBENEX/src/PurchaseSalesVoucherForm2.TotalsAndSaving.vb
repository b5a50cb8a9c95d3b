' Computes a voucher's totals and profit figures from its item grid and saves it. calcSpread walks
' every non-blank row of spread매입매출장, fills a per-row profit column, builds the supply, VAT and
' total sums and up to three profit figures, and stores the results in m_전표 and the header fields.
' It then sets the payment fields again, using calc외상금액 to turn total plus freight minus cash,
' bank, card and note into the credit amount. process전표추가 inserts a new voucher, and process전표갱신
' first removes m_이전전표 and carries its inventory valuation gain and loss into m_전표. Both write the
' voucher, item, journal and partner records inside an optional transaction and commit, then
' refresh the list and dialog. m_bDoEvents is switched off while these routines write fields and
' grid cells.
Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the credit field to what is still unpaid: item total plus freight, minus the cash,
    ''' bank, card and note amounts. For example, total 110,000, freight 5,000 with burden code "1",
    ''' cash 50,000 and card 20,000 gives 115,000 − 70,000 = 45,000. The result is negative when the
    ''' payments exceed the total.
    ''' </summary>
    Private Sub calc외상금액()
        Dim bEnabled As Boolean
        Dim d360 As Double
        Dim d960 As Double
        Dim d운반비 As Double
        Dim d현금 As Double
        Dim d은행 As Double
        Dim d카드 As Double
        Dim d어음 As Double

        ' A disabled credit field is left as it is, and nothing is computed.
        If Not ed외상금액.Enabled Then
            Exit Sub
        End If

        d360 = CDbl(cls공통.checknull(Trim(ed합계금액.Text), "D"))
        ' AS교체 vouchers ignore the item total, so only freight minus payments remains.
        If m_전표.전표종류 = cls전표종류.AS교체 Then
            d360 = 0
        End If

        d운반비 = CDbl(cls공통.checknull(Trim(ed운반비.Text), "D"))
        ' Freight counts only when getSplitValue returns "1" for index 1 of the burden combo text.
        ' Any other selection drops it from the balance.
        Select Case cls공통.getSplitValue(Trim(cb운반비부담.Text), 1)
        Case "1"
        Case Else
            d운반비 = 0
        End Select

        d현금 = 0
        d은행 = 0
        d카드 = 0
        d어음 = 0

        d현금 = CDbl(cls공통.checknull(Trim(ed현금금액.Text), "D"))
        d은행 = CDbl(cls공통.checknull(Trim(ed은행금액.Text), "D"))
        d카드 = CDbl(cls공통.checknull(Trim(ed카드금액.Text), "D"))
        d어음 = CDbl(cls공통.checknull(Trim(ed어음금액.Text), "D"))

        d960 = d360 + d운반비 - (d현금 + d은행 + d카드 + d어음)

        ' The flag is saved and restored rather than forced on, so a call from calcSpread, which
        ' has already cleared it, leaves it cleared.
        bEnabled = m_bDoEvents
        m_bDoEvents = False
        ed외상금액.Text = cls작업환경.format_internal(d960)
        m_bDoEvents = bEnabled
    End Sub

    ''' <summary>
    ''' Splits 합계금액 into supply and VAT at rate g_작업환경.d부가세율, given in percent. For an inclusive
    ''' amount at 10%, 11,000 gives supply round(11,000 / 1.1) = 10,000 and VAT is the remainder,
    ''' 1,000, so the two always add back to the input. For an exclusive amount, 10,000 stays the
    ''' supply and the VAT is round(1,000). 합계금액 is ByRef but is only read.
    ''' </summary>
    Private Sub calc공급가및부가세(ByRef 합계금액 As Double, _
                                ByRef 공급가액 As Double, _
                                ByRef 부가세액 As Double, _
                                ByVal b포함단가 As Boolean)

        If b포함단가 Then
            공급가액 = cls작업환경.round_internal(합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
            부가세액 = 합계금액 - 공급가액
        Else
            공급가액 = 합계금액
            부가세액 = cls작업환경.round_internal(공급가액 * (g_작업환경.d부가세율 / 100))
        End If
    End Sub

    ''' <summary>
    ''' Recomputes everything derived from the grid. On any error it restores m_bDoEvents and then
    ''' throws a new Exception with the same message, so callers get the text but not the original
    ''' exception type. AS입고 and AS출고 vouchers return at once and change nothing.
    ''' </summary>
    Public Sub calcSpread()
        Dim bEnabled As Boolean
        Dim bProc As Boolean
        Dim nIndex As Integer
        Dim sErrMsg As String
        Dim strCode As String
        Dim d단가포함 As Double
        Dim d단가 As Double
        Dim d수량 As Double
        Dim d금액 As Double
        Dim d부가세 As Double
        Dim d합계금액 As Double
        Dim d매입손익 As Double
        Dim d매출손익 As Double
        Dim d매출손익2 As Double
        Dim d매출손익3 As Double
        Dim d누계매출손익 As Double
        Dim d누계매출손익2 As Double

        Dim mg_Amount As Double
        Dim mg_AmountEx As Double
        Dim mg_VAT As Double
        Dim mg_Wrongex As Boolean
        Dim mg_WrongVat As Boolean
        Dim pMgr As cls상품매입가격
        Dim b부가세포함단가 As Boolean
        Dim sVatFlag As String
        Dim d금액_총판매 As Double
        Dim d부가세_총판매 As Double
        Dim d합계금액_총판매 As Double
        Dim d누계매출손익_총판매 As Double
        Dim d부가세1 As Double
        Dim d금액1 As Double
        Dim d카드수수료 As Double
        Dim dt_fix As Object
        Dim d_fix판단 As Double

        bProc = False

        ' Used per row to look up an item's VAT-inclusive purchase price by item code.
        pMgr = New cls상품매입가격("")

        Select Case m_전표.전표종류
            Case cls전표종류.AS입고
                Exit Sub
            Case cls전표종류.AS출고
                Exit Sub
        End Select

        Try
            bEnabled = m_bDoEvents
            m_bDoEvents = False

            d금액_총판매 = 0
            d부가세_총판매 = 0
            d합계금액_총판매 = 0
            d누계매출손익2 = 0
            d누계매출손익 = 0

            ' Grid columns used: 4 item code, 9 unit cost, 10 quantity, 12 row profit (output), 13
            ' amount, 14 VAT, 15 total, 17 VAT flag. Rows with a blank code are skipped entirely.
            For nIndex = 0 To spread매입매출장.ActiveSheet.Rows.Count - 1
                With spread매입매출장.ActiveSheet
                    strCode = Trim(.Cells(nIndex, 4).Text)
                    If strCode = "" Then
                        Continue For
                    End If

                    d수량 = CDbl(cls공통.checknull(Trim(.Cells(nIndex, 10).Text), "D"))
                    d단가 = CDbl(cls공통.checknull(Trim(.Cells(nIndex, 9).Text), "D"))
                    d금액 = CDbl(cls공통.checknull(Trim(.Cells(nIndex, 13).Text), "D"))
                    ' A zero amount makes calc금액 recalculate the row. The VAT and total are read
                    ' after this, so they also pick up the recalculated cells.
                    If d금액 = 0 Then
                        calc금액(nIndex)
                        d금액 = CDbl(cls공통.checknull(Trim(.Cells(nIndex, 13).Text), "D"))
                    End If
                    d부가세 = CDbl(cls공통.checknull(Trim(.Cells(nIndex, 14).Text), "D"))
                    d합계금액 = CDbl(cls공통.checknull(Trim(.Cells(nIndex, 15).Text), "D"))

                    mg_Wrongex = False '금액 체크여부
                    mg_WrongVat = False
                    Select Case m_전표.전표종류
                        Case cls전표종류.매출, cls전표종류.AS선출고
                            d매입손익 = 0

                            mg_Wrongex = False
                            ' With b매출손익계산여부_매출단가0 set, every row gets a profit figure. Otherwise
                            ' only rows with a nonzero total do.
                            If g_작업환경.b매출손익계산여부_매출단가0 Then
                                mg_Wrongex = True
                            Else
                                If d합계금액 <> 0 Then
                                    mg_Wrongex = True
                                End If
                            End If

                            If mg_Wrongex Then
                                '*************************************************
                                '금액 재계산
                                mg_Amount = d합계금액
                                ' When the voucher carries no VAT but sale prices include VAT, the
                                ' total is grossed up by the VAT rate. If the VAT part ends in
                                ' exactly .5, the grossed value is truncated with Fix. For
                                ' example, 1,005 at 10% gives VAT 100.5, so Fix applies; 1,000
                                ' gives VAT 100, so the rounded 1,100 is used.
                                If m_전표.부가세율 = 0 And g_작업환경.b부가세포함단가 Then
                                    mg_AmountEx = cls작업환경.round_internal(mg_Amount * (g_작업환경.d부가세율 + 100) / 100)
                                    mg_VAT = (mg_Amount * g_작업환경.d부가세율 / 100)
                                    If (mg_VAT - Fix(mg_VAT)) = 0.5 Then
                                        mg_Amount = Fix(mg_AmountEx)
                                    Else
                                        mg_Amount = mg_AmountEx
                                    End If
                                End If

                                ' Profit is the amount minus quantity × unit cost. When the unit
                                ' cost is 0 and d매입단가요율 is nonzero, cost is taken as amount ÷ 요율:
                                ' 1,100 at 요율 1.1 costs 1,000 and leaves 100 profit. With neither,
                                ' the whole amount is profit. The 매입단가0 option forces the quantity
                                ' × cost form even when the cost is 0.
                                If g_작업환경.b매출손익계산여부_매입단가0 Then
                                    d매입손익 = mg_Amount - (d수량 * d단가)    '공급가와 비교
                                Else
                                    If d단가 <> 0 Then
                                        d매입손익 = mg_Amount - (d수량 * d단가) '공급가와 비교
                                    ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                        d매입손익 = mg_Amount - (mg_Amount / g_작업환경.d매입단가요율)
                                    Else
                                        d매입손익 = mg_Amount - 0
                                    End If
                                End If
                                '*************************************************
                            End If

                            .Cells(nIndex, 12).Text = cls작업환경.format_internal(d매입손익)
                            ' Positive profit is shown in red, negative in blue and zero in black.
                            If d매입손익 > 0 Then
                                .Cells(nIndex, 12).ForeColor = Color.Red
                            ElseIf d매입손익 < 0 Then
                                .Cells(nIndex, 12).ForeColor = Color.Blue
                            Else
                                .Cells(nIndex, 12).ForeColor = Color.Black
                            End If

                        ' These internal-movement kinds show no row profit but still mark the row
                        ' for cost accumulation, and column 12 keeps its text.
                        Case cls전표종류.자체소모, cls전표종류.AS교체, cls전표종류.정상품전환, cls전표종류.재고이동
                            mg_WrongVat = True
                        ' All other kinds, such as purchases, blank the profit cell and add no
                        ' cost.
                        Case Else
                            .Cells(nIndex, 12).Text = ""
                    End Select

                    ' Grid totals include every non-blank row, whatever the voucher kind.
                    d금액_총판매 = d금액_총판매 + d금액
                    d부가세_총판매 = d부가세_총판매 + d부가세
                    d합계금액_총판매 = d합계금액_총판매 + d합계금액

                    ' Adds the row's cost to two running sums. d누계매출손익 uses the unit cost as read
                    ' (or the looked-up VAT-inclusive price). d누계매출손익2 uses only the supply part
                    ' of that cost, and it becomes the cost of sales.
                    If (mg_Wrongex = True Or mg_WrongVat = True) Then
                        '********************
                        sVatFlag = ""
                        sVatFlag = cls공통.checknull(.Cells(nIndex, 17).Text, "S")

                        pMgr.상품코드 = strCode
                        ' The looked-up price replaces the unit cost only when the grid cost is 0.
                        pMgr.get매입가격세액포함(d단가포함, sVatFlag)
                        If d단가 = 0 Then d단가 = d단가포함

                        d금액1 = 0
                        d부가세1 = 0
                        ' The rate fallback here divides the row total, not the amount. A row with
                        ' zero cost and a zero rate adds nothing.
                        If g_작업환경.b매출손익계산여부_매입단가0 Then
                            d누계매출손익 = d누계매출손익 + (d수량 * d단가)   '공급가와 비교
                        Else
                            If d단가 <> 0 Then
                                d누계매출손익 = d누계매출손익 + (d수량 * d단가) '공급가와 비교
                            ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                d누계매출손익 = d누계매출손익 + cls작업환경.round_internal(d합계금액 / g_작업환경.d매입단가요율)
                            End If
                        End If

                        ' The environment default decides whether the purchase price includes VAT.
                        ' Column 17 holding "Y" or "N", in either case, overrides it, and any
                        ' other value keeps the default.
                        b부가세포함단가 = g_작업환경.b부가세포함매입단가
                        Select Case sVatFlag.ToUpper()
                            Case "Y"
                                b부가세포함단가 = True
                            Case "N"
                                b부가세포함단가 = False
                            Case Else
                        End Select
                        ' Splits the unit cost into supply (d금액1) and VAT. For example, a
                        ' VAT-inclusive cost of 11,000 at 10% gives 10,000, so a quantity of 3
                        ' adds 30,000 to d누계매출손익2.
                        calc공급가및부가세(d단가, d금액1, d부가세1, b부가세포함단가)

                        If g_작업환경.b매출손익계산여부_매입단가0 Then
                            ' The rate fallback here uses the row amount, where the first sum used
                            ' the total.
                            d누계매출손익2 = d누계매출손익2 + (d수량 * d금액1) '공급가와 비교
                        Else
                            If d금액1 <> 0 Then
                                d누계매출손익2 = d누계매출손익2 + (d수량 * d금액1) '공급가와 비교
                            ElseIf g_작업환경.d매입단가요율 <> 0 Then
                                d누계매출손익2 = d누계매출손익2 + cls작업환경.round_internal(d금액 / g_작업환경.d매입단가요율)
                            End If
                        End If

                    End If
                End With
            Next

            '매출원가 계산
            m_전표.매출원가 = d누계매출손익2

            ' When the grid has any VAT, supply and VAT are split again from the grand total
            ' instead of summing the rows, so per-row rounding ends up in the VAT. For example,
            ' 33,000 at 10% gives supply 30,000 and VAT 3,000.
            If d부가세_총판매 <> 0 Then
                d금액_총판매 = cls작업환경.round_internal(d합계금액_총판매 / ((g_작업환경.d부가세율 + 100) / 100))
                d부가세_총판매 = d합계금액_총판매 - d금액_총판매
            End If

            ' AS교체 and 재고이동 leave the header amount fields untouched.
            Select Case m_전표.전표종류
                Case cls전표종류.AS교체, cls전표종류.재고이동
                Case Else
                    ed공급가액.Text = cls작업환경.format_internal(d금액_총판매)
                    ed부가세.Text = cls작업환경.format_internal(d부가세_총판매)
                    ed합계금액.Text = cls작업환경.format_internal(d합계금액_총판매)
            End Select

            ed매출손익.ForeColor = Color.Black
            ed매출손익2.ForeColor = Color.Black
            ed매출손익3.ForeColor = Color.Black
            ' Three profit figures for sales. 매출이익 is supply total minus the supply-basis cost.
            ' 매출이익2 is the grand total minus d누계매출손익. 매출이익3 is 매출이익2 minus the card fee.
            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고
                    d매출손익 = d금액_총판매 - d누계매출손익2   '(공급가 - 매입가 * 수량)
                    d누계매출손익_총판매 = d합계금액_총판매

                    If m_전표.부가세율 = 0 And g_작업환경.b부가세포함단가 Then
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        ' 매출단가가 부가세포함단가일때 매출손익이 마이너스가 나옵니다.
                        ' Fix함수를 사용하여 매출손익을 구하니 소숫점이 나오면, 엉뚱한 금액이 나옵니다.
                        '
                        ' 매출단가에 10%가 부가되었어도 매입단가가 부가세포함 단가라면 매출장
                        ' 부가세에 부가세포함 단가(10%) 금액을 빼 매출손익을 구하게 되어
                        ' 매출손익이 마이너스가 나옵니다.
                        '
                        ' 수정전 : 매출장 부가세 10% 금액 
                        '         Fix(매출장부가세) - (매출장부가세 * 100
                        ' 수정후 : 매출장매출금액 10% 금액
                        '         Fix(매출장매출금액) - (매출장매출금액 * 100
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        dt_fix = cls작업환경.round_internal(d누계매출손익_총판매 * (g_작업환경.d부가세율 + 100) / 100)
                        ' Applies the same exact-.5 truncation test used for rows, this time to
                        ' the grossed-up grand total.
                        d_fix판단 = (d누계매출손익_총판매 * g_작업환경.d부가세율 / 100)
                        If d_fix판단 - Fix(d_fix판단) = 0.5 Then
                            d누계매출손익_총판매 = Fix(dt_fix)
                        Else
                            d누계매출손익_총판매 = dt_fix
                        End If
                    End If

                    d매출손익2 = d누계매출손익_총판매 - d누계매출손익
                    ' The card fee is the card payment times 카드수수료율 percent. For example, 50,000
                    ' at 2.5 deducts 1,250.
                    d카드수수료 = CDbl(cls공통.checknull(ed카드금액.Text, "D"))
                    If d카드수수료 <> 0 Then
                        d매출손익3 = d매출손익2 - (d카드수수료 * m_신용카드.카드수수료율 / 100)
                    Else
                        d매출손익3 = d매출손익2
                    End If

                    m_전표.매출이익 = d매출손익
                    m_전표.매출이익2 = d매출손익2
                    m_전표.매출이익3 = d매출손익3

                    ed매출손익.Text = cls작업환경.format_internal(d매출손익)
                    ed매출손익2.Text = cls작업환경.format_internal(d매출손익2)
                    ed매출손익3.Text = cls작업환경.format_internal(d매출손익3)
                    ' Colors were reset to black above, so only negative figures turn blue.
                    If d매출손익 < 0 Then ed매출손익.ForeColor = Color.Blue
                    If d매출손익2 < 0 Then ed매출손익2.ForeColor = Color.Blue
                    If d매출손익3 < 0 Then ed매출손익3.ForeColor = Color.Blue
                Case Else
                    ed매출손익.Text = ""
                    ed매출손익2.Text = ""
                    ed매출손익3.Text = ""
            End Select

            ' Internal-movement kinds skip the payment update. A named partner gets its credit
            ' recomputed when credit is 0, or when cash, bank and card are all 0. The general
            ' partner always goes through 현금계산및대입(True).
            Select Case m_전표.전표종류
                Case cls전표종류.AS교체, cls전표종류.자체소모, cls전표종류.정상품전환, cls전표종류.재고이동
                Case Else
                    If m_전표.거래처코드 <> cls작업환경.일반거래처코드 Then
                        '자료를 불러온 상태이므로 자동계산이 취소되었을 수 있다.
                        If (CDbl(cls공통.checknull(ed외상금액.Text, "D")) = 0 Or _
                           (CDbl(cls공통.checknull(ed현금금액.Text, "D")) = 0 And _
                            CDbl(cls공통.checknull(ed은행금액.Text, "D")) = 0 And _
                            CDbl(cls공통.checknull(ed카드금액.Text, "D")) = 0)) Then
                            calc외상금액()
                        End If
                    End If

                    If m_전표.거래처코드 = cls작업환경.일반거래처코드 Then
                        현금계산및대입(True)
                    End If

                    ' Only the first nonzero field, checked in the order cash, credit, bank, card,
                    ' drives the final update.
                    If CDbl(cls공통.checknull(ed현금금액.Text, "D")) <> 0 Then
                        현금계산및대입(False)
                    ElseIf CDbl(cls공통.checknull(ed외상금액.Text, "D")) <> 0 Then
                        calc외상금액()
                    ElseIf CDbl(cls공통.checknull(ed은행금액.Text, "D")) <> 0 Then
                        은행금액대입(True, True)
                    ElseIf CDbl(cls공통.checknull(ed카드금액.Text, "D")) <> 0 Then
                        카드금액대입(True, True)
                    End If
            End Select

            ' Set only after every step has run, so any exception leaves it False and leads to the
            ' rethrow below.
            bProc = True
        Catch ex As Exception
            sErrMsg = ex.Message
        End Try
        m_bDoEvents = bEnabled

        If Not bProc Then
            Throw New Exception(sErrMsg)
        End If
    End Sub

    ''' <summary>
    ''' Inserts the voucher and returns True only if the commit succeeds. Any failing write leaves
    ''' through Exit Try with bResult False, and the code after the Try then rolls back.
    ''' </summary>
    Private Function process전표추가(ByVal b명세서출력 As Boolean, Optional ByVal str프린터명 As String = "") As Boolean
        Dim sLog As String
        Dim sWork As String
        Dim bResult As Boolean = False
        Dim bTrans As Boolean = False
        Dim pAuto As New cls자동분개()

        g_작업환경.화면보호기_시작시간 = Now

        Try
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고
                    If Not m_b자동저장 Then
                        ' do금액검사 runs inside the Try, so an exception from it is shown by
                        ' disErrMsg and the function returns False before any transaction starts.
                        do금액검사()
                    End If
            End Select

            If g_작업환경.b로그기록여부_전표작업 Then
                sWork = "자료추가"
                ' If the header write fails, the closing log entry is this start message with 실패
                ' appended.
                sLog = "전표추가작업[" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString() & ", " & _
                       m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLog, sWork, "1", "", 0)
            End If

            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            If m_bUseTrans Then
                DatabaseManager.beginTrans()
                bTrans = True
            End If

            ' Exit Try keeps bTrans True and bResult False, so the open transaction is rolled back
            ' after the Try.
            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then
                Exit Try
            End If

            If g_작업환경.b로그기록여부_전표작업 Then
                sLog = "전표추가작업[" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString() & ", " & _
                       m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If

            ' The column numbers tell the item writer where each field sits in the grid. The final
            ' argument is False on insert and True in process전표갱신.
            If Not pAuto.상품관련자료기록(ScreenId, m_전표, spread매입매출장, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, False) Then
                Exit Try
            End If
            If Not pAuto.전표관련자료기록(ScreenId, m_전표, True) Then
                Exit Try
            End If
            If Not pAuto.거래처관련자료기록(ScreenId, m_전표) Then
                Exit Try
            End If

            ' Temporary account and card records are deleted only when multiple accounts or cards
            ' are in use.
            If Not g_작업환경.b단일계좌사용 Then
                m_계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If
            If Not g_작업환경.b단일카드사용 Then
                m_카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            bResult = DatabaseManager.commitTrans()
            If Not bResult Then
                Exit Try
            End If
            ' Clearing bTrans after the commit means an exception in the later printing or list
            ' steps is reported without rolling back, and the function still returns True.
            bTrans = False

            m_b품목수정됨 = False
            m_전표번호 = m_전표.전표번호
            m_bModified = True
            m_bFinished = True

            If b명세서출력 Then
                ed전표번호.Text = CStr(m_전표.전표번호)
                process명세서(str프린터명)
            End If

            If m_전표.전표종류 = cls전표종류.매입 And chk매입세금계산서수령여부.Checked Then
                process매입계산서()
            End If

            appendRowSpread전표리스트(m_전표)
            resetDialogItems()
            assign신규전표번호()
            ' The snapshot is taken after the reset and the new number, so the next update
            ' compares against this state.
            m_전표.copyTo(m_이전전표)
            cb거래처코드.Focus()
            If Not cb거래처코드.Enabled Then
                전표종류별_환경설정(False)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            If bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        ' This covers the Exit Try paths, where the catch block did not run.
        If bTrans AndAlso Not bResult Then
            DatabaseManager.rollbackTrans()
        End If

        If g_작업환경.b로그기록여부_전표작업 Then
            If bResult Then
                sLog &= " 완료."
            Else
                sLog &= " 실패."
            End If
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLog, sWork, "1", "", 0)
        End If

        ' Forced on, not restored to its earlier value.
        m_bDoEvents = True
        Return bResult
    End Function

    ''' <summary>
    ''' Saves an edited voucher by deleting the earlier version (m_이전전표) and writing m_전표 as a new
    ''' record. The inventory valuation gain and loss recorded for the old voucher are carried over
    ''' to the new one. A Yes/No prompt can cancel the save before any database work.
    ''' </summary>
    Private Function process전표갱신(ByVal b명세서출력 As Boolean, Optional ByVal str프린터명 As String = "") As Boolean
        Dim sLog As String
        Dim sWork As String
        Dim d대변 As Double
        Dim d차변 As Double
        Dim bResult As Boolean = False
        Dim bTrans As Boolean = False
        Dim b관련전표삭제 As Boolean
        Dim pAuto As New cls자동분개()
        Dim d재평익 As Double
        Dim d재평실 As Double
        Dim p카드내역 As cls카드내역
        Dim d평가차액 As Double

        b관련전표삭제 = True
        g_작업환경.화면보호기_시작시간 = Now

        Try
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고
                    If Not m_b자동저장 Then
                        do금액검사()
                    End If
            End Select

            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.입금, cls전표종류.AS출고
                    ' A card sale whose receivable has already been deposited has a card record
                    ' with a nonzero ID and related voucher number. Changing its card amount asks
                    ' for confirmation, and No returns False. An unchanged amount keeps the
                    ' related deposit voucher and copies its link onto m_전표.
                    If Not m_b자동저장 And m_전표.카드거래종류 = cls카드거래종류.거래 Then
                        p카드내역 = New cls카드내역(ScreenId)
                        With p카드내역
                            If .get레코드(m_전표.거래일자, m_전표.전표번호) AndAlso (.ID <> 0 And .관련전표번호 <> 0) Then
                                If m_이전전표.카드금액 <> m_전표.카드금액 Then
                                    If MsgBox("이미 카드미수금이 입금된 카드거래입니다." & vbCrLf & vbCrLf & _
                                              "전표의 카드금액이 변경되었습니다." & vbCrLf & vbCrLf & _
                                              "이 전표를 저장하면 관련 카드미수금 입금전표가 삭제되므로 [카드미수금 일괄입금]에서 입금처리를 다시 해야 합니다." & vbCrLf & vbCrLf & _
                                              "변경된 내용을 저장하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                                        Return False
                                    End If
                                Else
                                    b관련전표삭제 = False
                                    m_전표.관련일자 = .관련일자
                                    m_전표.관련전표번호 = .관련전표번호
                                    m_전표.관련전표종류 = .관련전표종류
                                End If
                            End If
                        End With
                    End If
            End Select

            If g_작업환경.b로그기록여부_전표작업 Then
                sWork = "자료갱신"
                sLog = "전표갱신작업[" & m_이전전표.전표종류명 & ", " & m_이전전표.거래일자.ToShortDateString() & ", " & _
                       m_이전전표.전표번호 & ", " & m_이전전표.거래처명 & "(" & m_이전전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLog, sWork, "1", "", 0)
            End If

            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            If m_bUseTrans Then
                DatabaseManager.beginTrans()
                bTrans = True
            End If

            ' For an old purchase or stock adjustment, the ledger amounts under "재평익" and "재평실"
            ' are read into d재평익 and d재평실. A failed read rolls back.
            d재평익 = 0
            d재평실 = 0
            Select Case m_이전전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정
                    If Not m_계정원장.get계정금액(m_이전전표.거래일자, m_이전전표.전표번호, "재평익", d차변, d대변, d재평익) Then
                        Exit Try
                    End If
                    If Not m_계정원장.get계정금액(m_이전전표.거래일자, m_이전전표.전표번호, "재평실", d차변, d대변, d재평실) Then
                        Exit Try
                    End If
            End Select
            m_전표.이전_재고자산평가이익 = d재평익
            m_전표.이전_재고자산평가손실 = d재평실

            ' An old stock adjustment's own supply amount is taken out of the carried values. A
            ' positive supply reduces the gain. A negative supply reduces the loss by its size, so
            ' −3,000 lowers it by 3,000.
            Select Case m_이전전표.전표종류
                Case cls전표종류.재고조정
                    If m_이전전표.공급가액 > 0 Then
                        m_전표.이전_재고자산평가이익 -= m_이전전표.공급가액
                    Else
                        m_전표.이전_재고자산평가손실 -= -m_이전전표.공급가액
                    End If
            End Select

            ' Purchase tax-invoice register entries are removed before the old voucher is deleted.
            If m_이전전표.전표종류 = cls전표종류.매입 Then
                process매입계산서발행대장삭제(m_이전전표.거래일자, m_이전전표.전표번호)
            End If

            ' Which delete routine runs depends on whether the voucher number is fixed. Both pass
            ' b관련전표삭제 through. A failure throws, and the catch rolls back.
            If m_b전표번호고정 Then
                If Not m_이전전표.delete전표3(b관련전표삭제) Then
                    bResult = False
                    Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                End If
            Else
                If Not m_이전전표.delete전표2(ScreenId, b관련전표삭제, False) Then
                    bResult = False
                    Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                End If
            End If

            With m_전표
                ' The number is reset to 0 only when a single account and a single card are in
                ' use, and the number is not fixed or the date changed.
                If (g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용) AndAlso _
                   (Not m_b전표번호고정 Or m_전표.거래일자 <> m_이전전표.거래일자) Then
                    .전표번호 = 0
                End If
                .assign이전거래일자(m_이전전표)
                .최종수정일자 = Now
                .최종수정자 = g_작업환경.작업자아이디
            End With

            ' Written with the 추가 kind, as in the insert path, because the old record has already
            ' been deleted.
            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then
                Exit Try
            End If

            If Not pAuto.상품관련자료기록(ScreenId, m_전표, spread매입매출장, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, True) Then
                Exit Try
            End If

            ' Carried amounts are merged and then netted into one side. For example, new gain
            ' 2,000 plus carried loss 5,000 gives a difference of −3,000, so the loss becomes
            ' 3,000 and the gain 0.
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정
                    If Not (m_전표.이전_재고자산평가이익 = 0 And m_전표.이전_재고자산평가손실 = 0) Then
                        m_전표.재고자산평가이익 += m_전표.이전_재고자산평가이익
                        m_전표.재고자산평가손실 += m_전표.이전_재고자산평가손실
                        d평가차액 = m_전표.재고자산평가이익 - m_전표.재고자산평가손실
                        m_전표.재고자산평가이익 = 0
                        m_전표.재고자산평가손실 = 0
                        If d평가차액 > 0 Then
                            m_전표.재고자산평가이익 = d평가차액
                        Else
                            m_전표.재고자산평가손실 = d평가차액 * -1
                        End If
                    End If
            End Select

            If Not pAuto.전표관련자료기록(ScreenId, m_전표, True) Then
                Exit Try
            End If
            If Not pAuto.거래처관련자료기록(ScreenId, m_전표) Then
                Exit Try
            End If

            If g_작업환경.b로그기록여부_전표작업 Then
                sLog = "전표갱신작업[" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString() & ", " & _
                       m_이전전표.전표번호 & " to " & m_전표.전표번호 & ", " & _
                       m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If

            ' As in the add path, the commit result is checked, and a failed commit reports
            ' failure.
            bResult = DatabaseManager.commitTrans()
            If Not bResult Then
                Exit Try
            End If
            bTrans = False

            ' Set only after a successful commit. The list row is then updated in place rather
            ' than appended.
            m_b전표저장됨 = True
            m_b품목수정됨 = False

            If b명세서출력 Then
                ed전표번호.Text = CStr(m_전표.전표번호)
                process명세서(str프린터명)
            End If

            If m_전표.전표종류 = cls전표종류.매입 And chk매입세금계산서수령여부.Checked Then
                process매입계산서()
            End If

            m_bModified = True
            updateCurrentRowSpread전표리스트(m_전표)
            setDialogItems()
            m_bFinished = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            If bTrans Then
                DatabaseManager.rollbackTrans()
            End If
            bTrans = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        m_bDoEvents = True
        ' This covers the Exit Try paths. The catch block has already rolled back and cleared
        ' bTrans.
        If bTrans AndAlso Not bResult Then
            DatabaseManager.rollbackTrans()
        End If

        If g_작업환경.b로그기록여부_전표작업 Then
            If bResult Then
                sLog &= " 완료."
            Else
                sLog &= " 실패."
            End If
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, sLog, sWork, "1", "", 0)
        End If

        Return bResult
    End Function

End Class
