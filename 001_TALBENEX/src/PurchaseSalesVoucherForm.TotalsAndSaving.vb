' Keeps the voucher entry screen's item grid, totals and stored voucher in step, and writes the
' voucher to the database. calcSpread reads each item row of spread매입매출장, works out the totals
' and, for quotes (견적서), a per-row and voucher-level profit. The save handlers check input, then
' call process전표추가 for a new voucher or process전표갱신 for an existing one. Each save runs inside one
' DatabaseManager transaction and then updates the calling list screen Dialog1100, but only when
' m_strCallerID is "1100". m_bDoEvents is switched off during calculation and saving so that grid
' events do not run in the middle. The remaining methods open related screens and restore
' per-screen settings in loadConfig.
Partial Public Class PurchaseSalesVoucherForm
    Inherits System.Windows.Forms.Form

    '사용자 변수 ------------------------
    '사용자 변수 끝----------------------

    '사용자 함수 ------------------------
    Private Sub updateRowSpread견적서리스트(ByVal row As Integer, ByVal 전표 As cls전표)
        ' A row index equal to or past RowCount is rejected with a message, so callers must add
        ' the row before filling it, as appendRowSpread전표리스트 does.
        If Dialog1100.spread전표리스트.ActiveSheet.RowCount < row + 1 Then
            MsgBox("updateRowSpread견적서리스트: 잘못된 행 번호입니다", vbApplicationModal + vbInformation)
            Exit Sub
        End If

        Dim strData As String
        Dim strType As String = ""

        전표.get출력여부() '매 전표마다 출력되야 하는것은 1102전표 화면에서 직접 선택하므로 연산해 준다.
        ' Walks columns 0 to 21 of the voucher list. Columns with no case here, such as 2 to 6,
        ' fall to Case Else and are left untouched.
        For i As Integer = 0 To 21
            Dim bCorrect As Boolean = True
            strType = "T"
            ' "B" columns are check cells and get "True"/"False" through Formula. Every other
            ' column gets display text.
            Select Case i
                Case 0 '본부명세서출력여부
                    strType = "B"
                    strData = "False"
                    If 전표.명세서출력여부 = "Y" Then
                        strData = "True"
                    End If
                Case 1 '본부계산서출력여부
                    strType = "B"
                    strData = "False"
                    If 전표.계산서출력여부 = "Y" Then
                        strData = "True"
                    End If
                Case 7 '거래일자
                    strData = 전표.거래일자.ToShortDateString
                Case 9 '거래처명
                    strData = 전표.거래처명 & "=" & 전표.거래처코드
                Case 8 '전표번호
                    strData = CStr(전표.전표번호)
                    ' A nonzero previous voucher number marks the ledger number cell with the
                    ' trust-voucher background.
                    If 전표.이전전표번호 <> 0 Then '수탁전표 장부상 번호 배경색 지정
                        Dialog1100.spread전표리스트.ActiveSheet.Cells(row, i).BackColor = cls전표.색상_수탁전표_배경
                    End If
                Case 10 '전표종류
                    strData = 전표.전표종류명 & "=" & 전표.전표종류
                    ' For quotes the whole row's background is recoloured, not just this cell.
                    Select Case 전표.전표종류
                        Case cls전표종류.견적서
                            Dialog1100.spread전표리스트.ActiveSheet.Rows(row).BackColor = cls전표.색상_견적서_배경
                    End Select
                Case 11
                    strData = 전표.적요
                Case 12
                    strData = cls작업환경.format_internal(전표.공급가액)
                Case 13
                    strData = cls작업환경.format_internal(전표.부가세)
                Case 14
                    strData = cls작업환경.format_internal(전표.합계금액)
                Case 15
                    strData = 전표.비고
                Case 16
                    strData = 전표.내부전달사항
                Case 17
                    strData = cls작업환경.format_internal(전표.매출이익)
                    ' Profit sign picks the colour: above zero is red, below zero is blue, zero is
                    ' black, the same scheme calcSpread uses.
                    If 전표.매출이익 > 0D Then
                        Dialog1100.spread전표리스트.ActiveSheet.Cells(row, i).ForeColor = Color.Red
                    ElseIf 전표.매출이익 < 0D Then
                        Dialog1100.spread전표리스트.ActiveSheet.Cells(row, i).ForeColor = Color.Blue
                    Else
                        Dialog1100.spread전표리스트.ActiveSheet.Cells(row, i).ForeColor = Color.Black
                    End If
                Case 18
                    strData = 전표.계정코드
                Case 19
                    strData = 전표.고객담당자
                Case 20
                    strData = 전표.폐기여부
                Case 21
                    strData = CStr(전표.ID)
                Case Else
                    bCorrect = False
                    strData = ""
            End Select

            If bCorrect Then
                If strType = "B" Then
                    Dialog1100.spread전표리스트.ActiveSheet.Cells(row, i).Formula = strData
                Else
                    Dialog1100.spread전표리스트.ActiveSheet.Cells(row, i).Text = strData
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Only runs when the form was opened from screen "1100". Rewrites the list's active row, then
    ''' has Dialog1100 read that row back and refresh its detail fields and product grid.
    ''' </summary>
    Private Sub updateCurrentRowSpread전표리스트(ByVal 전표 As cls전표)
        If m_strCallerID <> "1100" Then
            Exit Sub
        End If

        Dim row As Integer = Dialog1100.spread전표리스트.ActiveSheet.ActiveRowIndex
        updateRowSpread견적서리스트(row, 전표)

        With Dialog1100
            .getValuespread전표리스트(row)
            .setValueDialogItems(.m_전표)
            .displaySpread상품리스트()
        End With
    End Sub

    ''' <summary>
    ''' Adds one row at the end of Dialog1100's list and makes it active before filling it. The row
    ''' must exist first because updateRowSpread견적서리스트 rejects out-of-range rows.
    ''' </summary>
    Private Sub appendRowSpread전표리스트(ByVal 전표 As cls전표)
        If m_strCallerID <> "1100" Then
            Exit Sub '호출된 화면이 고객관리프로그램의 경우
        End If

        Dim row As Integer = Dialog1100.spread전표리스트.ActiveSheet.RowCount
        Dialog1100.spread전표리스트.ActiveSheet.AddRows(row, 1)
        Dialog1100.spread전표리스트.ActiveSheet.ActiveRowIndex = row
        updateRowSpread견적서리스트(row, 전표)

        With Dialog1100
            .getValuespread전표리스트(row)
            .setValueDialogItems(.m_전표)
            .displaySpread상품리스트()
        End With
    End Sub

    ''' <summary>
    ''' Splits 합계금액 into supply price and VAT using the global VAT rate in percent. With rate 10 and
    ''' VAT-inclusive input 11000, supply is 11000/1.1 = 10000 and VAT 1000. With exclusive input
    ''' 10000, supply stays 10000 and VAT is 10000*0.1 = 1000, before round_internal. 합계금액 is only
    ''' read.
    ''' </summary>
    Private Sub calc공급가및부가세(ByRef 합계금액 As Double, ByRef 공급가액 As Double, ByRef 부가세액 As Double, _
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
    ''' Recomputes the totals boxes and the quote profit from the item grid. Errors are caught so
    ''' that m_bDoEvents can be restored, then rethrown with the original message.
    ''' </summary>
    Public Sub calcSpread()
        Dim row As Integer
        Dim bCalced As Boolean = False
        Dim strErr As String
        ' Keeps the caller's event flag so it can be put back after the loop, whatever it was.
        Dim bEdited As Boolean = m_bDoEvents

        Dim strProdCode As String
        Dim 공급가합계 As Double
        Dim 부가세합계 As Double
        Dim 금액합계 As Double

        Dim 매입단가 As Double '부가세포함단가 : 손익계산용 매입단가(부가세포함)
        Dim 부가세액 As Double

        Dim 매입가격 As Double '부가세포함매입단가
        Dim str매입가격타입 As String
        Dim 매입가격세액포함여부 As Boolean

        Dim 단가 As Double
        Dim 공급가 As Double '공급가
        Dim 부가세 As Double '부가세
        Dim 출고금액 As Double '부가세포함출고금액
        Dim 비고 As Double
        Dim 금액원가 As Double '견적서모드일때 손익계산배제경우 제외된 원가
        Dim 금액원가_부가세포함 As Double
        Dim 매출손익 As Double
        Dim cls매입 As New cls상품매입가격("")

        Dim spread As FarPoint.Win.Spread.SheetView

        ' AS receipt and issue vouchers skip all totals work.
        Select Case m_전표.전표종류
            Case cls전표종류.AS입고, cls전표종류.AS출고
                Exit Sub
        End Select

        Try
            m_bDoEvents = False

            공급가합계 = 0
            부가세합계 = 0
            금액합계 = 0
            금액원가 = 0 '견적서 모드일때만 사용
            금액원가_부가세포함 = 0 '견적서 모드일때만 사용
            For row = 0 To spread매입매출장.ActiveSheet.Rows.Count - 1
                spread = spread매입매출장.ActiveSheet

                strProdCode = Trim(spread.Cells(row, 4).Text())
                ' Rows with a blank column 4 (product code) add nothing to any total. Blank
                ' numeric cells read as 0 through checknull with "D".
                If strProdCode <> "" Then
                    단가 = CDbl(cls공통.checknull(Trim(spread.Cells(row, 10).Text()), "D"))
                    매입단가 = CDbl(cls공통.checknull(Trim(spread.Cells(row, 9).Text()), "D"))
                    부가세 = CDbl(cls공통.checknull(Trim(spread.Cells(row, 13).Text()), "D"))
                    ' A zero in column 13 makes calc금액 recompute the row first, and the value is
                    ' read again.
                    If 부가세 = 0 Then
                        calc금액(row)
                        부가세 = CDbl(cls공통.checknull(Trim(spread.Cells(row, 13).Text()), "D"))
                    End If
                    출고금액 = CDbl(cls공통.checknull(Trim(spread.Cells(row, 14).Text()), "D")) '부가세 포함
                    비고 = CDbl(cls공통.checknull(Trim(spread.Cells(row, 15).Text()), "D"))

                    '손익계산
                    Dim b원가계산 As Boolean = False
                    Dim b원가제외_매출0 As Boolean = False

                    Select Case m_전표.전표종류
                        Case cls전표종류.견적서
                            매출손익 = 0
                            b원가제외_매출0 = False
                            '매출단가 0원어부 검사
                            If g_작업환경.b매출손익계산여부_매출단가0 Then
                                b원가제외_매출0 = True
                            Else
                                If 비고 <> 0 Then b원가제외_매출0 = True
                            End If
                            If b원가제외_매출0 Then
                                '매입단가 0 여부 검사
                                If g_작업환경.b매출손익계산여부_매입단가0 Then
                                    매출손익 = 비고 - (단가 * 매입단가)
                                Else
                                    ' With column 9 zero, a nonzero 매입단가요율 estimates cost as
                                    ' column 15 divided by the rate. For example, 50000 / 1.25 =
                                    ' 40000 leaves 10000 profit. With the rate also zero, the
                                    ' whole of column 15 counts as profit.
                                    If 매입단가 <> 0 Then
                                        매출손익 = 비고 - (단가 * 매입단가)
                                    Else
                                        If g_작업환경.d매입단가요율 <> 0.0 Then
                                            매출손익 = 비고 - (비고 / g_작업환경.d매입단가요율)
                                        Else
                                            매출손익 = 비고 - 0
                                        End If
                                    End If
                                End If '매입단가 0 검사 끝
                            End If '매출단가=0 검사 끝

                            spread.Cells(row, 12).Text = cls작업환경.format_internal(매출손익)
                            If 매출손익 > 0 Then
                                spread.Cells(row, 12).ForeColor = Color.Red
                            ElseIf 매출손익 < 0 Then
                                spread.Cells(row, 12).ForeColor = Color.Blue
                            Else
                                spread.Cells(row, 12).ForeColor = Color.Black
                            End If
                        Case Else
                            ' Non-quote vouchers blank column 12 so no stale profit text stays
                            ' behind.
                            spread.Cells(row, 12).Text = "" '혹시 이전 모드의 guide 문자열 제거후 빈문자열로
                    End Select

                    공급가합계 = 공급가합계 + 부가세
                    부가세합계 = 부가세합계 + 출고금액 '부가세
                    금액합계 = 금액합계 + 비고

                    ' b원가계산 is not set anywhere in this method, so this cost block runs only for
                    ' quote rows flagged by the check above.
                    If b원가계산 Or b원가제외_매출0 Then
                        str매입가격타입 = ""
                        ' Column 17 holds the purchase price type and is passed with the product
                        ' code to look up a stored purchase price. The looked-up price replaces
                        ' 매입단가 only when column 9 was zero.
                        str매입가격타입 = cls공통.checknull(spread.Cells(row, 17).Text, "S")
                        cls매입.상품코드 = strProdCode
                        cls매입.get매입가격세액포함(매입가격, str매입가격타입)
                        If 매입단가 = 0.0 Then
                            매입단가 = 매입가격
                        End If

                        공급가 = 0.0
                        부가세액 = 0.0

                        ' Builds the VAT-inclusive cost total with the same fallbacks as the row
                        ' profit: column 10 times purchase price, else column 15 over 매입단가요율, else
                        ' nothing added.
                        If g_작업환경.b매출손익계산여부_매입단가0 Then
                            금액원가_부가세포함 = 금액원가_부가세포함 + (단가 * 매입단가)
                        Else
                            If 매입단가 <> 0.0 Then
                                금액원가_부가세포함 = 금액원가_부가세포함 + (단가 * 매입단가)
                            Else
                                If g_작업환경.d매입단가요율 <> 0.0 Then
                                    금액원가_부가세포함 = 금액원가_부가세포함 + cls작업환경.round_internal(비고 / g_작업환경.d매입단가요율)
                                End If
                            End If
                        End If

                        매입가격세액포함여부 = g_작업환경.b부가세포함매입단가
                        ' Column 17 "Y" or "N", in either case, overrides the global rule on
                        ' whether the purchase price includes VAT. Any other value keeps the
                        ' global setting.
                        Select Case str매입가격타입.ToUpper
                            Case "Y"
                                매입가격세액포함여부 = True
                            Case "N"
                                매입가격세액포함여부 = False
                            Case Else
                        End Select
                        ' Only 공급가 is used afterward. It feeds the VAT-exclusive cost total below.
                        calc공급가및부가세(매입단가, 공급가, 부가세액, 매입가격세액포함여부)

                        If g_작업환경.b매출손익계산여부_매입단가0 Then
                            금액원가 = 금액원가 + (단가 * 공급가)
                        Else
                            If 공급가 <> 0.0 Then
                                금액원가 = 금액원가 + (단가 * 공급가)
                            Else
                                If g_작업환경.d매입단가요율 <> 0.0 Then
                                    금액원가 = 금액원가 + cls작업환경.round_internal(부가세 / g_작업환경.d매입단가요율)
                                End If
                            End If
                        End If

                    End If 'b원가계산 또는 b원가제외_매출0=true
                End If '단일품목 row 처리 끝

                ' The sheet reference is dropped each row and fetched again at the top of the next
                ' pass.
                spread = Nothing
            Next row

            ' The VAT-exclusive cost is stored on the voucher for every voucher type. It stays 0
            ' unless quote rows added to it.
            m_전표.매출원가 = 금액원가
            ed공급가액.Text = cls작업환경.format_internal(공급가합계)
            ed부가세.Text = cls작업환경.format_internal(부가세합계)
            ed합계금액.Text = cls작업환경.format_internal(금액합계)
            ed매출손익.ForeColor = Color.Black

            Select Case m_전표.전표종류
                ' The stored and displayed profit is the amount total minus the VAT-inclusive
                ' cost. The colour follows the supply total minus the exclusive cost. Equal values
                ' leave the black set just above.
                Case cls전표종류.견적서
                    Dim 매출이익1 As Double
                    Dim 매출이익2 As Double
                    매출이익1 = 공급가합계 - 금액원가
                    매출이익2 = 금액합계 - 금액원가_부가세포함
                    m_전표.매출이익 = 매출이익2
                    ed매출손익.Text = cls작업환경.format_internal(매출이익2)
                    If 매출이익1 < 0 Then
                        ed매출손익.ForeColor = Color.Blue
                    ElseIf 매출이익1 > 0 Then
                        ed매출손익.ForeColor = Color.Red
                    End If
                Case Else
                    ed매출손익.Text = "" '혹시 이전 모드의 guide 문자열 제거후 빈문자열로
            End Select
            ' Reached only when nothing threw. Otherwise the exception message in strErr is
            ' rethrown after the event flag is restored.
            bCalced = True
        Catch ex As Exception
            strErr = ex.Message
        End Try
        m_bDoEvents = bEdited

        If Not bCalced Then
            Throw New Exception(strErr)
        End If
    End Sub

    ''' <summary>
    ''' Inserts the current voucher and its product, voucher and client postings in one transaction.
    ''' On success it updates the caller's list and clears the form for the next voucher. Returns
    ''' whether the commit was reached.
    ''' </summary>
    Private Function process전표추가(Optional ByVal b견적서출력 As Boolean = False) As Boolean
        Dim bTransBegined As Boolean = False
        Dim bResult As Boolean = False
        Dim st_work As String
        Dim st_nowork As String
        Dim cls자동분개 As New cls자동분개

        ' Each save attempt restarts the screen-saver timer.
        g_작업환경.화면보호기_시작시간 = DateTime.Now()

        Try
            ' The start entry is logged before the transaction. The matching finish entry is
            ' logged after it with " 완료." or " 실패." appended.
            If g_작업환경.b로그기록여부_전표작업 Then
                st_nowork = "자료추가"
                st_work = "견적서추가작업[" & m_전표.전표종류명 & ", " & _
                       m_전표.거래일자.ToShortDateString & ", " & _
                       CStr(m_전표.전표번호) & ", " & _
                       m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, st_work, st_nowork, "1", "", 0)
            End If

            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bTransBegined = True

            ' Any helper returning False uses Exit Try. That leaves bTransBegined True and bResult
            ' False, so the check after End Try rolls back.
            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then Exit Try
            If g_작업환경.b로그기록여부_전표작업 Then
                st_work = "견적서추가작업[" & m_전표.전표종류명 & ", " & _
                       m_전표.거래일자.ToShortDateString & ", " & _
                       CStr(m_전표.전표번호) & ", " & _
                       m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If
            With cls자동분개
                ' The numeric arguments are the item grid's column indexes for the posting helper.
                ' The final False marks an insert rather than an update.
                If Not .상품관련자료기록(ScreenId, m_전표, spread매입매출장, _
                                  4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, False) Then Exit Try
                If Not .전표관련자료기록(ScreenId, m_전표, True) Then Exit Try
                If Not .거래처관련자료기록(ScreenId, m_전표) Then Exit Try
            End With

            ' Temporary account and card entries for this date and voucher number are cleared only
            ' when multiple accounts or cards are in use.
            If Not g_작업환경.b단일계좌사용 Then
                m_계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            If Not g_작업환경.b단일카드사용 Then
                m_카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            ' Form state changes only after the commit, so a failure leaves the entered voucher on
            ' screen.
            DatabaseManager.commitTrans()
            bTransBegined = False
            bResult = True
            m_b품목수정됨 = False
            m_전표번호 = m_전표.전표번호
            m_bModified = True
            m_bFinished = True

            ' Printing needs the committed voucher number, so it is copied into the number box
            ' first.
            If b견적서출력 Then
                Me.ed전표번호.Text = CStr(m_전표.전표번호)
                process견적서()
            End If

            appendRowSpread전표리스트(m_전표)

            resetDialogItems()
            ' The form is reset and given a fresh number. The saved voucher is then copied into
            ' m_이전전표 as the baseline for the next entry.
            assign신규전표번호()
            m_전표.copyTo(m_이전전표)
            cb거래처코드.Focus()
            If Not cb거래처코드.Enabled Then
                전표종류별_환경설정(False)
            End If
        Catch ex As Exception
            ' Failures after beginTrans roll back here. The flag is cleared so the later check
            ' does not roll back a second time.
            If bTransBegined Then DatabaseManager.rollbackTrans()
            bTransBegined = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTransBegined And (Not bResult) Then DatabaseManager.rollbackTrans()

        If g_작업환경.b로그기록여부_전표작업 Then
            If bResult Then
                st_work = st_work & " 완료."
            Else
                st_work = st_work & " 실패."
            End If
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, st_work, st_nowork, "1", "", 0)
        End If

        ' The event flag is set to True here rather than restored to its earlier value.
        m_bDoEvents = True
        Return bResult 'To process출력
    End Function 'process전표추가

    ''' <summary>
    ''' Replaces the stored voucher by deleting the previous version in m_이전전표 and writing m_전표
    ''' again as a new record, all inside one transaction.
    ''' </summary>
    Private Function process전표갱신(Optional ByVal b견적서출력 As Boolean = False) As Boolean
        Dim bTransBegined As Boolean = False
        Dim bResult As Boolean = False
        Dim st_work As String
        Dim st_nowork As String
        Dim cls자동분개 As New cls자동분개

        g_작업환경.화면보호기_시작시간 = DateTime.Now()

        Try
            If g_작업환경.b로그기록여부_전표작업 Then
                st_nowork = "자료갱신"
                st_work = "견적서갱신작업[" & m_이전전표.전표종류명 & ", " & _
                       m_이전전표.거래일자.ToShortDateString & ", " & _
                       CStr(m_이전전표.전표번호) & ", " & _
                       m_이전전표.거래처명 & "(" & m_이전전표.거래처코드 & ")] 시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, st_work, st_nowork, "1", "", 0)
            End If

            'transaction 시작

            m_bDoEvents = False
            DatabaseManager.beginTrans()
            bTransBegined = True

            ' The previous inventory valuation gain and loss fields are zeroed before the old
            ' voucher is removed.
            m_전표.이전_재고자산평가이익 = 0.0
            m_전표.이전_재고자산평가손실 = 0.0

            ' When the voucher number is fixed (parent number reused), delete전표3 is used.
            ' Otherwise delete전표2 is used. A failed delete throws, which the Catch turns into a
            ' rollback.
            If m_b전표번호고정 Then '견적서 거래처품목리스트에서 부모 전표번호 그대로 사용하는 경우
                If Not m_이전전표.delete전표3(True) Then
                    bResult = False
                    Throw New Exception("수정된 견적서를 저장할 수 없습니다. 수정전 견적서 보관 오류")
                End If
            Else
                If Not m_이전전표.delete전표2(ScreenId, True, False) Then
                    bResult = False
                    Throw New Exception("수정된 견적서를 저장할 수 없습니다. 수정전견적서 보관 오류")
                End If
            End If
            With m_전표
                ' With both single-account and single-card modes on, the number is cleared to 0
                ' unless it is fixed and the date is unchanged.
                If g_작업환경.b단일계좌사용 And _
                   g_작업환경.b단일카드사용 Then
                    If (Not m_b전표번호고정) Or (m_전표.거래일자 <> m_이전전표.거래일자) Then
                        .전표번호 = 0
                    End If
                End If

                .assign이전거래일자(m_이전전표)
                .최종수정일자 = System.DateTime.Now
                .최종수정자 = g_작업환경.작업자아이디
            End With

            ' Written with the 추가 (insert) kind because the old record was deleted above. The True
            ' passed to the product helper marks the update path.
            If Not m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) Then Exit Try
            With cls자동분개
                If Not .상품관련자료기록(ScreenId, m_전표, spread매입매출장, _
                                  4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, True) Then Exit Try
                If Not .전표관련자료기록(ScreenId, m_전표, True) Then Exit Try
                If Not .거래처관련자료기록(ScreenId, m_전표) Then Exit Try
            End With

            If g_작업환경.b로그기록여부_전표작업 Then
                ' The log text shows the old and new voucher numbers, because the number may
                ' change on rewrite.
                st_work = "견적서갱신작업[" & m_전표.전표종류명 & ", " & _
                       m_전표.거래일자.ToShortDateString & ", " & _
                       CStr(m_이전전표.전표번호) & " to " & CStr(m_전표.전표번호) & ", " & _
                       m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If

            ' A False from commitTrans exits with bTransBegined still True, so the rollback after
            ' End Try runs.
            bResult = DatabaseManager.commitTrans()
            If Not bResult Then Exit Try

            bTransBegined = False
            m_b전표저장됨 = True
            m_b품목수정됨 = False
            If b견적서출력 Then
                Me.ed전표번호.Text = CStr(m_전표.전표번호)
                process견적서()
            End If

            m_bModified = True
            ' Unlike the insert path, the form keeps the saved voucher and refreshes the caller's
            ' current row instead of adding one.
            updateCurrentRowSpread전표리스트(m_전표)

            setDialogItems()
            m_bFinished = True
        Catch ex As Exception
            If bTransBegined Then DatabaseManager.rollbackTrans()
            bTransBegined = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTransBegined And (Not bResult) Then DatabaseManager.rollbackTrans()

        m_bDoEvents = True

        If g_작업환경.b로그기록여부_전표작업 Then
            If bResult Then
                st_work = st_work & " 완료."
            Else
                st_work = st_work & " 실패."
            End If
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, st_work, st_nowork, "1", "", 0)
        End If

        Return bResult
    End Function 'process전표갱신

    ''' <summary>
    ''' Saves as a new voucher and keeps the form open. It skips quietly when the button is
    ''' disabled.
    ''' </summary>
    Private Sub process저장후계속(Optional ByVal b견적서출력 As Boolean = False)
        If Not btn저장후계속.Enabled Then Exit Sub

        'spread의 수정된 열 focus out 한번해주기
        Dim bResult As Boolean = True
        With spread매입매출장.ActiveSheet
            ' Ends any cell edit in progress so its value is committed to the grid before
            ' getDialogItems and the totals read it.
            processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
        End With

        getDialogItems()

        ' A voucher without a client code is not saved. Focus moves to the client box.
        If m_전표.거래처코드 = "" Then
            MsgBox("거래처코드가 입력되지 않았습니다", vbApplicationModal + vbInformation)
            cb거래처코드.Focus()
            Exit Sub
        End If

        ' Always inserts, even if the form holds an existing voucher number.
        bResult = process전표추가(b견적서출력)
        If bResult Then
            m_bCanceld = False
        End If
    End Sub

    '[전표입력] 버튼 클릭시 처리-------------------------------------------------------
    Private Sub process저장후닫기(Optional ByVal b견적서출력 As Boolean = False)
        If Not btn저장후닫기.Enabled Then Exit Sub

        'spread의 수정된 열 focus out 한번해주기
        Dim bResult As Boolean = True
        With spread매입매출장.ActiveSheet
            processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
        End With

        getDialogItems()

        If m_전표.거래처코드 = "" Then
            MsgBox("거래처가 지정되지 않았습니다", vbApplicationModal + vbInformation)
            cb거래처코드.Focus()
            Exit Sub
        End If

        ' Voucher number 0 means not yet stored, so it is inserted. Any other number goes through
        ' the delete-and-rewrite update.
        If m_전표.전표번호 = 0 Then
            bResult = process전표추가(b견적서출력)
        Else
            bResult = process전표갱신(b견적서출력)
        End If
        ' The form closes only after a successful save and records the trade date for the caller.
        ' A failure keeps it open with its data.
        If bResult Then
            m_bCanceld = False
            m_거래일자 = m_전표.거래일자
            Me.Close()
        End If
    End Sub

    'Spread상품코드, mskBox거래처코드, mskBox거래처명에서 사용----------------------------------
    Private Sub process계정코드등록()
        ' After the modal account dialog closes, the shared account list is cleared and reloaded
        ' so combo lists pick up any changes.
        Dim dlg As AccountSubjectForm
        Try
            dlg = New AccountSubjectForm
            dlg.ShowDialog()
            g_작업환경.str계정리스트.Clear()
            cls계정과목.load계정과목2(g_작업환경.str계정리스트)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Dispose runs after the Try, so the dialog is released whether or not the reload failed.
        dlg.Dispose()
    End Sub

    Private Sub process품목정보()
        Dim dlg As New ProductMasterForm

        ' Lookup screens opened with Show are modeless and not disposed here. Those opened with
        ' ShowDialog are disposed once closed.
        dlg.Show()
    End Sub

    Private Sub process재고장()
        Dim dlg As New ProductStockLedgerForm

        ' The warehouse number is field 1 of the warehouse combo text, split by getSplitValue and
        ' converted with CInt.
        dlg.m_n창고번호 = CInt(cls공통.getSplitValue(Me.cb창고번호.Text, 1))
        dlg.Show()
    End Sub

    Private Sub processAS재고장()
        Dim dlg As New ProductAsSummaryForm

        dlg.m_n창고번호 = CInt(cls공통.getSplitValue(Me.cb창고번호.Text, 1))
        dlg.Show()
    End Sub

    Private Sub process거래처정보()
        Dim dlg As New ClientMasterForm

        ' Field 0 of the client combo text is passed as the client name.
        dlg.m_str거래처명 = cls공통.getSplitValue(Me.cb거래처코드.Text, 0)
        dlg.Show()
    End Sub

    Private Sub process외상잔액()
        Dim dlg As New BalanceReceivableForm

        dlg.Show()
    End Sub

    Private Sub process계산서발행내역()
        Dim dlg As New ElectronicDocumentForm

        dlg.Show()
    End Sub

    Private Sub process은행계좌()
        Dim dlg As New BankBalanceForm

        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    Private Sub process현금출납장()
        Dim dlg As New DialogForm3010(False)

        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    Private Sub process신용카드()
        Dim dlg As New CardBalanceForm

        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    Private Sub process카드미수금()
        Dim dlg As New CardReceiptBatchForm

        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    Private Sub process닫기()
        Try
            Me.Close()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Reads this screen's settings, keyed by its screen id.
    ''' </summary>
    Private Sub loadConfig()
        chk툴팁표시.Checked = True
        ' Tooltips stay on unless the setting is exactly "false", in any case.
        Dim retVal As String = cls공통.checknull(cls환경설정.getConfigString폴더별("툴팁표시여부", cls공통.getScrId(ScreenId)), "S").ToLower
        If retVal = "false" Then chk툴팁표시.Checked = False

        Dim r_w, r_h As Integer
        r_w = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("Width", cls공통.getScrId(ScreenId)), "N"))
        r_h = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("Height", cls공통.getScrId(ScreenId)), "N"))
        ' The saved size is used only when both width and height are nonzero, and each is capped
        ' at 1024 by 768.
        If (r_w <> 0) And (r_h <> 0) Then
            If r_w > 1024 Then r_w = 1024
            If r_h > 768 Then r_h = 768
            Me.Width = r_w
            Me.Height = r_h
        End If

        ' These options are only switched on by a "true" value. Any other value keeps the designer
        ' default.
        retVal = Trim(cls환경설정.getConfigString폴더별("분류명표시", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk분류명.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("제조사표시", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk제조사.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("모델명표시", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk모델명.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("품번표시", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk품번.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("규격표시", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk규격.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("단위표시", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk단위.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("품목손익", cls공통.getScrId(ScreenId))).ToLower
        ' Item profit is the other way round: only "false" clears the box.
        If retVal = "false" Then chk손익금액.Checked = False

        retVal = Trim(cls환경설정.getConfigString폴더별("상계후잔액", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk상계후잔액.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("바코드사용", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk바코드사용.Checked = True

        retVal = Trim(cls환경설정.getConfigString폴더별("단가열에서다음행으로이동", cls공통.getScrId(ScreenId))).ToLower
        If retVal = "true" Then chk단가열에서다음행으로이동.Checked = True

    End Sub

End Class
