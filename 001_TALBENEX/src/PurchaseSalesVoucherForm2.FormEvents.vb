Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

#Region "이벤트 함수"
    ''' <summary>
    ''' Runs before the form closes. In add or edit mode, if the voucher has not been saved and
    ''' either check수정된자료 or m_b품목수정됨 reports changes, the user is asked to confirm. Answering
    ''' anything but Yes cancels the close and restores m_bDoEvents. Any exception in that check is
    ''' swallowed, so the close then goes ahead.
    ''' </summary>
    Private Sub frm2120_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '멀티데이터 수정사항 점검
        Try

            ' Event handlers are muted while the confirmation box is open, so focus or text events
            ' raised behind the modal box run no recalculation.
            m_bDoEvents = False
            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가, DatabaseManager.cls작업종류.수정
                    Dim isModified = check수정된자료()
                    ' The prompt appears only when nothing has been saved yet. Setting m_b전표저장됨
                    ' therefore skips the question even if fields changed afterwards.
                    If m_b전표저장됨 = False And (isModified = True Or m_b품목수정됨 = True) Then
                        Dim nRet = MsgBox("수정된 자료를 저장하지 않았습니다." + vbCrLf + vbCrLf + _
                                          "정말로 창을 닫으시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation)
                        If nRet <> MsgBoxResult.Yes Then
                            e.Cancel = True  ' 닫기 취소
                            m_bDoEvents = True
                            Return
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try

        '설정파일 저장후 종료
        m_bDoEvents = True
        ' The flag is restored before saveConfig and the cleanup calls, so they run with normal
        ' event handling.
        saveConfig()

        Call cls작업상태.update작업상태(ScreenId, "")
        Dialog.dispose0093() ' 도움말

        '단가선택화면 닫기
        If g_작업환경.b매출단가선택화면_사용여부 = True Then
            ' The price-selection dialog is closed only when the option is on and the dialog
            ' exists, so a missing dialog never causes an error here.
            If m_dlg단가 IsNot Nothing Then
                m_dlg단가.Close()
            End If
        End If

        ' m_bClosing is set last, after all the cleanup steps above.
        m_bClosing = True

    End Sub
    ''' <summary>
    ''' While the price-selection option is on, the price window is repositioned through set단가윈도우위치
    ''' whenever this form moves, so the two windows stay in step.
    ''' </summary>
    Private Sub frm2120_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If g_작업환경.b매출단가선택화면_사용여부 = True Then set단가윈도우위치()
    End Sub

    ''' <summary>
    ''' Resizing repositions the price window in the same way that moving does.
    ''' </summary>
    Private Sub frm2120_resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If g_작업환경.b매출단가선택화면_사용여부 = True Then set단가윈도우위치()
    End Sub

    ''' <summary>
    ''' Losing focus dims this form and, when the option is on and the dialog exists, dims the price
    ''' dialog too. Refresh repaints at once so the new opacity shows immediately.
    ''' </summary>
    Private Sub frm2120_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Opacity = 30
        Me.Refresh()
        Call cls작업상태.update작업상태(ScreenId, "")

        '단가선택화면
        If g_작업환경.b매출단가선택화면_사용여부 = True Then
            If m_dlg단가 Is Nothing = False Then
                m_dlg단가.Opacity = 20
                m_dlg단가.Validate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mouse movement over the form counts as user activity and restarts the screen-saver timer.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
    End Sub
    ''' <summary>
    ''' Each activation restarts the screen-saver timer and restores full opacity. The initial focus
    ''' setup runs only once, guarded by m_bIsFirstTime.
    ''' </summary>
    Private Sub frm2120_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
        Try
            ' m_bIsFirstTime is cleared before the focus logic runs, so an exception below cannot
            ' make this block run again on the next activation.
            If m_bIsFirstTime Then
                m_bIsFirstTime = False
                Select Case m_str작업종류
                    Case DatabaseManager.cls작업종류.수정
                        ' In edit mode the grid is focused on row 0, column 10. A cell edit is
                        ' started and stopped at once with handlers muted, so cell-edit events do
                        ' not trigger recalculation.
                        With spread매입매출장
                            .Focus()
                            .ActiveSheet.SetActiveCell(0, 10)
                            setBorder(0, 10)
                            m_bDoEvents = False
                            .StartCellEditing(Nothing, False)
                            .StopCellEditing()
                            m_bDoEvents = True
                        End With
                    Case DatabaseManager.cls작업종류.조회
                        ed내부전달사항.Focus()
                    ' In add mode, focus depends on the state of the grid. If the customer combo
                    ' is still enabled, focus goes to the grid when it has rows, otherwise to the
                    ' combo with the IME mode set from g_작업환경.b한글IME.
                    Case Else
                        '거래코드 콤보박스가 선택상태이면(버클작업)
                        If cb거래처코드.Enabled = True Then
                            '품목이 있으면
                            If spread매입매출장.ActiveSheet.RowCount > 0 Then
                                spread매입매출장.Focus()
                            Else
                                cb거래처코드.Focus()
                                If g_작업환경.b한글IME Then
                                    cb거래처코드.ImeMode = ImeMode.Hangul
                                Else
                                    cb거래처코드.ImeMode = ImeMode.Alpha
                                End If
                            End If
                        Else
                            ' When the customer combo is disabled, the grid is guaranteed at least
                            ' one row and focus goes to its column 5. Edit mode is turned on,
                            ' pumped with DoEvents and a 100 ms pause, then turned off again.
                            With spread매입매출장
                                If .ActiveSheet.RowCount <= 0 Then .ActiveSheet.AddRows(0, 1)
                                .Focus()
                                .ActiveSheet.ActiveRowIndex = 0
                                .ActiveSheet.ActiveColumnIndex = 5 ' 모델코드
                                .EditMode = True
                                Application.DoEvents()
                                System.Threading.Thread.Sleep(100)
                                .EditMode = False
                            End With
                        End If
                End Select
            End If
            Me.Opacity = 100
            Call cls작업상태.update작업상태(ScreenId, "")

            '단가선택화면
            If g_작업환경.b매출단가선택화면_사용여부 = True Then
                ' Even after first activation, each activation restores the price dialog's opacity
                ' and position.
                m_dlg단가.Opacity = 100
                m_dlg단가.Validate()
                set단가윈도우위치()
            End If
        Catch ex As Exception
            ' Any failure during activation flags an error, reports it and closes the form.
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
        ' The help dialog is disposed on every activation, whether or not an error occurred.
        Dialog.dispose0093() ' 도움말
    End Sub
    ''' <summary>
    ''' Lets a caller run the save without user interaction. It does nothing and returns False
    ''' unless m_b자동저장 is set. Otherwise it initialises the form and saves and closes without
    ''' printing, and it returns whether initialisation succeeded.
    ''' </summary>
    Public Function process자동저장() As Boolean
        If m_b자동저장 = False Then Return False
        Dim bOK = initForms()
        If bOK Then
            process저장후닫기(False, "")
        Else
            m_b오류발생 = True
        End If
        Return bOK
    End Function

    ''' <summary>
    ''' Handlers stay muted for the whole of loading, so filling controls in initForms does not
    ''' trigger the TextChanged recalculations. They are turned back on only at the end of a
    ''' successful load.
    ''' </summary>
    Private Sub frm2120_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            Me.Cursor = Cursors.WaitCursor
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Return

            End If
            ' In auto-save mode the voucher is saved right after initialisation. If that save sets
            ' m_b오류발생, the form closes without ever being shown for editing.
            If m_b자동저장 = True Then
                process저장후닫기(False, "")
            End If
            If m_b자동저장 = True And m_b오류발생 = True Then
                Close()
                Return
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Close()
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Button clicks are ignored while handlers are muted, which blocks a save from being started
    ''' during loading or during another recalculation.
    ''' </summary>
    Private Sub btn저장후계속_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후계속.Click
        If m_bDoEvents = False Then Exit Sub
        process저장후계속(False) ' false: 일공
    End Sub
    Private Sub btn저장후닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후닫기.Click
        If m_bDoEvents = False Then Exit Sub
        Try
            ' Printing after save follows the chk저장후명세서출력 checkbox. The keyboard shortcuts always
            ' pass False instead.
            process저장후닫기(chk저장후명세서출력.Checked, "")
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel just requests a close, so the unsaved-changes prompt in the Closing handler still
    ''' applies.
    ''' </summary>
    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Recomputes VAT and the total from the supply amount using a fixed factor of 0.1. For
    ''' example, 10000 gives a VAT of 1000 and a total of 11000. The flag is cleared before writing,
    ''' so the ed부가세 and ed합계금액 handlers exit at once instead of cascading back into this one.
    ''' </summary>
    Private Sub ed공급가액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.TextChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            ' An empty field is skipped, so clearing the box leaves VAT and total untouched.
            If Trim(ed공급가액.Text) = "" Then Exit Sub
            Dim amt As Double = CDbl(checknull(ed공급가액.Text, "D"))
            Dim vat As Double = amt * 0.1 ' 부가세
            Dim tot As Double = amt + vat ' 합계금액
            m_bDoEvents = False
            ed부가세.Text = format_internal(vat)
            ed합계금액.Text = format_internal(tot)
            calc외상금액() ' 외상금액 다시 계산
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached after both success and a caught error, so a failed conversion never leaves
        ' handlers muted.
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Editing VAT by hand changes only the total, as supply amount plus VAT, and leaves the supply
    ''' amount as entered. Both fields must be non-empty for this to happen.
    ''' </summary>
    Private Sub ed부가세_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.TextChanged
        Dim amt, vat, tot As Double
        Try
            If m_bDoEvents = False Then Exit Sub
            If Trim(ed공급가액.Text) = "" Or Trim(ed부가세.Text) = "" Then Exit Sub
            amt = CDbl(checknull(ed공급가액.Text, "D"))
            vat = CDbl(checknull(ed부가세.Text, "D"))
            tot = amt + vat ' 합계금액
            m_bDoEvents = False
            ed합계금액.Text = format_internal(tot)

            calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Editing the total splits it back into supply amount and VAT and rebalances the payment
    ''' fields. When chk부가세계산 is checked, amt = round(total / ((rate + 100) / 100)). With a rate of
    ''' 10, a total of 11000 gives a supply amount of 10000 and VAT of 1000. When unchecked, the
    ''' whole total is the supply amount and VAT is 0.
    ''' </summary>
    Private Sub ed합계금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.TextChanged
        Dim total, cash, tran, card, amt, unshipmentfee As Double
        Dim s운반비부담 As String
        Try
            If m_bDoEvents = False Then Exit Sub
            g_작업환경.화면보호기_시작시간 = System.DateTime.Now
            If Trim(ed합계금액.Text) = "" Then Exit Sub
            total = CDbl(checknull(ed합계금액.Text, "D")) ' 합계금액
            amt = total
            If chk부가세계산.Checked Then amt = round_internal(total / ((g_작업환경.d부가세율 + 100) / 100))
            cash = CDbl(checknull(ed현금금액.Text, "D"))
            tran = CDbl(checknull(ed은행금액.Text, "D"))
            card = CDbl(checknull(ed카드금액.Text, "D"))
            unshipmentfee = CDbl(checknull(ed운반비.Text, "D")) ' 운반비
            s운반비부담 = getSplitValue(Trim(cb운반비부담.Text), 1)
            ' The shipping fee is added to the amount due only when the first split value of the
            ' cost-bearer combo is "1". In every other case it counts as 0.
            If s운반비부담 <> "1" Then unshipmentfee = 0

            m_bDoEvents = False
            ed공급가액.Text = format_internal(amt)
            ed부가세.Text = format_internal(total - amt)
            ' The balance is placed in a single payment field, chosen in order: bank if it is
            ' non-zero, else card if it is non-zero, else cash. For example, with a total of
            ' 11000, a fee of 3000 that counts, cash of 5000, card of 0 and a non-zero bank
            ' amount, the bank amount becomes 11000 + 3000 − 5000 = 9000.
            If tran <> 0 Then
                ed은행금액.Text = format_internal(total + unshipmentfee - (cash + card))
            ElseIf card <> 0 Then
                ed카드금액.Text = format_internal(total + unshipmentfee - (cash + tran))
            Else
                cash = total + unshipmentfee - (tran + card)
                ed현금금액.Text = format_internal(total + unshipmentfee)
            End If
            calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Items in the customer combo have the form "name=code". Each item is selected in turn and
    ''' compared on its part after '='. If no item matches, the loop ends with i equal to
    ''' Items.Count, and a new "name=code" entry is added and shown. Either way, m_전표 takes the
    ''' given code and name.
    ''' </summary>
    Private Sub updateCombo거래처코드(ByVal str거래처명 As String, ByVal str거래처코드 As String)
        ' 선택된 거래처가 드롭다운 리스트에 있으면 선택하고, 없으면 추가후 선택
        Dim i As Integer
        Dim sItems() As String
        Dim sNew As String

        For i = 0 To cb거래처코드.Items.Count - 1
            ' Setting SelectedIndex here actually changes the combo's selection, because the
            ' item's text is read back through cb거래처코드.Text.
            cb거래처코드.SelectedIndex = i ' 리스트 항목 선택
            sItems = cb거래처코드.Text.Split("="c)
            If UBound(sItems) >= 1 Then
                If sItems(1) = str거래처코드 Then
                    Exit For
                End If
            End If
        Next
        If i = cb거래처코드.Items.Count Then
            sNew = str거래처명 + "=" + str거래처코드
            Call cb거래처코드.Items.Add(sNew)
            cb거래처코드.Text = sNew
        End If
        m_전표.거래처코드 = str거래처코드
        m_전표.거래처명 = str거래처명

    End Sub
    ''' <summary>
    ''' Keyboard shortcuts on the voucher-type combo. Enter (13) or PageDown (34) moves to the
    ''' customer combo. Alt+1 and Alt+2 open the customer history views. F5, F6 and F7 go to cash,
    ''' bank and card. F11 saves and continues, F12 saves and closes without printing, and Escape
    ''' closes.
    ''' </summary>
    Private Sub ucb전표종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ucb전표종류.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case 13, 34
                    cb거래처코드.Focus()
                Case 49
                    If e.Alt = True Then process거래처최근거래내역조회()
                Case 50
                    If e.Alt = True Then process거래처거래처원장조회()
                Case 116 ' F5
                    process현금금액()
                Case 117 ' F6
                    process은행금액()
                Case 118 ' F7
                    process카드금액()
                Case 122 ' F11
                    process저장후계속(False)
                Case 123 ' F12
                    process저장후닫기(False, "")
                Case 27
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the cost-bearer combo item whose first split value equals the given code. An empty
    ''' code forces index 0. A non-empty code with no match leaves the current selection unchanged.
    ''' </summary>
    Private Sub set운반비부담자(ByVal str운반비부담자 As String)
        Dim i As Integer = 0
        For i = 0 To cb운반비부담.Items.Count - 1
            If getSplitValue(CStr(cb운반비부담.Items(i)), 1) = str운반비부담자 Then
                cb운반비부담.SelectedIndex = i
                Exit For
            End If
        Next
        If str운반비부담자 = "" Then cb운반비부담.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Opens the customer search dialog modally. The code is cleared first, so the caller can treat
    ''' "" as "nothing selected". The name passed in becomes the search text, and both ByRef
    ''' arguments are overwritten with the chosen customer.
    ''' </summary>
    Private Sub select거래처(ByRef str거래처명 As String, ByRef str거래처코드 As String)
        str거래처코드 = ""
        Dim frm = New CustomerSearchForm("")
        Dim str전표종류 As String
        Dim obj거래처마스터, dac거래처마스터 As cls거래처마스터

        frm.m_strCallerID = getScrId(ScreenId)
        frm.m_str전표종류 = m_str전표종류
        frm.m_str거래처명 = str거래처명
        frm.m_str거래처코드 = ""
        frm.m_str거래처구분 = ""

        ' The voucher type decides the search filter: purchase-side types look among purchase
        ' customers, and sales-side types look among sales customers. Other types leave the filter
        ' empty.
        str전표종류 = checknull(ucb전표종류.Value, "S")
        Select Case str전표종류
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                frm.m_str거래처구분 = cls거래처구분.매입처
            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁
                frm.m_str거래처구분 = cls거래처구분.매출처
        End Select


        Call frm.ShowDialog()

        ' 신규거래처 생성후 거래처가 선택된 경우
        If frm.m_bSelected = True Then
            str거래처코드 = frm.m_str거래처코드
            str거래처명 = frm.m_str거래처명
            '멀티데이터: 조회관련
            obj거래처마스터 = New cls거래처마스터(ScreenId)
            dac거래처마스터 = obj거래처마스터
            With dac거래처마스터
                .거래처코드 = str거래처코드
                ' When the customer record is read, its manager, cost bearer and contact details
                ' are copied into the form and m_전표, and the title is refreshed. Nothing is copied
                ' if the read fails.
                If .read레코드() = True Then
                    m_str고객담당자 = .고객담당자
                    cb영업담당자.Text = .고객담당자
                    ' 운반비부담자 설정
                    Call set운반비부담자(.여신한도.운반비부담자)
                    m_전표.거래처코드 = .거래처코드
                    m_전표.거래처명 = .거래처명
                    m_전표.전화 = .전화
                    m_전표.긴급전화 = .긴급전화
                    Call set제목()
                    ' The VAT checkbox is considered only in add mode. After set부가세계산여부, it is
                    ' switched on when it is still off and the customer's invoice flag is "Y". It
                    ' is never switched off here.
                    If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                        '거래처 계산서 발행여부가 'Y' 이면 부가세 계산:체크
                        Call set부가세계산여부()
                        If chk부가세계산.Checked = False Then
                            If .여신한도.계산서발행여부 = "Y" Then
                                chk부가세계산.Checked = True
                            End If
                        End If
                    End If
                End If
            End With
        End If
        frm.Dispose()
    End Sub
    ''' <summary>
    ''' Highlights the customer combo with the configured cursor colours, saving the previous
    ''' colours so the Leave handler can restore them.
    ''' </summary>
    Private Sub cb거래처코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처코드.Enter
        '거래처 코드 입력콤보 포커스정보 업데이트 루틴
        '포커스필드 확인
        m_old배경 = cb거래처코드.BackColor
        m_old전경 = cb거래처코드.ForeColor
        cb거래처코드.BackColor = g_작업환경.커서_배경색상
        cb거래처코드.ForeColor = g_작업환경.커서_전경색상
    End Sub
    ''' <summary>
    ''' Puts back the colours saved on Enter. This depends on Enter having run first for the current
    ''' focus.
    ''' </summary>
    Private Sub cb거래처코드_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처코드.Leave
        '거래처 코드 입력콤보 포커스정보 업데이트 루틴
        cb거래처코드.BackColor = m_old배경
        cb거래처코드.ForeColor = m_old전경
    End Sub
    Private Sub cb거래처코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처코드.KeyDown
        ' 거래처 코드 입력콤보 키다운 루틴
        Dim str검색 As String
        Dim str거래처코드 As String
        Dim nPos As Integer
        Dim sheet As FarPoint.Win.Spread.SheetView

        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' Enter runs the customer lookup. The search text is the first split value of the
                ' combo text. After a selection, the combo and m_전표 are updated, the credit
                ' balance is refreshed, a red warning appears when the transaction date is not
                ' today, and the grid gets a row and focus on column 5. Cancelling the dialog
                ' leaves the form unchanged after the search.
                Case 13
                    str검색 = Trim(cb거래처코드.Text)

                    If str검색 = "" Then
                        MsgBox("검색할 문자가 필요합니다." + vbCrLf + _
                               "찾고자 하는 거래처 정보 중 일부 단어만 입력하여 찾을 수 있습니다.", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                    str검색 = getSplitValue(str검색, 0)

                    '거래처 코드 설정
                    Call select거래처(str검색, str거래처코드)
                    If str거래처코드 = "" Then Return
                    updateCombo거래처코드(str검색, str거래처코드)

                    '외상잔액 계산
                    Call setDialog외상잔액(str거래처코드)

                    '거래일자 날자 주의메세지
                    lb상태.Text = ""
                    lb상태.ForeColor = Control.DefaultForeColor
                    If dt거래일자.Value.Date <> System.DateTime.Now.Date Then
                        lb상태.Text = "거래일자가 맞는지 꼭 확인하시기 바랍니다."
                        lb상태.ForeColor = Color.Red
                    End If

                    ' When the grid is empty, a row is added so the focus move below always has a
                    ' cell to land on.
                    If spread매입매출장.ActiveSheet.RowCount <= 0 Then
                        spread매입매출장.ActiveSheet.Rows.Add(0, 1)
                        spread매입매출장.ActiveSheet.ActiveRowIndex = 0
                    End If
                    Me.SelectNextControl(spread매입매출장, True, False, True, False)

                    '스프레드 포커스 설정
                    nPos = 0
                    With spread매입매출장
                        .Focus()
                        sheet = .ActiveSheet
                        nPos = sheet.ActiveRowIndex
                        sheet.SetActiveCell(nPos, 5)
                        setBorder(nPos, 5)
                        sheet = Nothing
                        .ImeMode = ImeMode.Alpha
                    End With

                    '적요 자동생성
                    autoMake적요(True)
                Case 116 ' F5
                    process현금금액()
                Case 117 ' F6
                    process은행금액()
                Case 118 ' F7
                    process카드금액()
                Case 122 ' F11
                    process저장후계속(False)
                Case 123 ' F12
                    process저장후닫기(False, "")
                Case 27
                    process닫기()
                Case 49
                    If e.Alt = True Then process거래처최근거래내역조회() ' 거래내역조회
                Case 50
                    If e.Alt = True Then process거래처거래처원장조회() ' 거래처원장조회
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the summary text from the voucher type, the customer name, the column-5 text of row 0
    ''' and the number of rows whose column 4 is filled. For example, a purchase from customer A
    ''' with three such rows and "X" in row 0 gives "매입: A에서 X 외 2개 품목". With one such row, it gives
    ''' "매입: A에서 X 품목".
    ''' </summary>
    Private Sub autoMake적요(Optional ByVal b덮어쓰기 As Boolean = True)
        Dim n개수, i As Integer
        Dim str전표종류 As String = ""
        Dim str거래처명 As String = ""
        Dim str대표품목 As String = ""

        Try
            ' 덮어쓰기 옵션을 주지않았는데 적요가 입력된 경우
            If b덮어쓰기 = False And Trim(ed적요.Text) <> "" Then Exit Sub

            ' An empty grid clears the summary even in view mode, because this check comes before
            ' the 조회 exit.
            If spread매입매출장.ActiveSheet.RowCount <= 0 Then
                ' 적요삭제
                ed적요.Text = ""
                Exit Sub
            End If
            If m_str작업종류 = DatabaseManager.cls작업종류.조회 Then Exit Sub

            '적요생성:
            n개수 = 0
            Dim str제목_작업종류 As String

            For i = 0 To spread매입매출장.ActiveSheet.RowCount - 1
                If Trim(spread매입매출장.ActiveSheet.Cells(i, 4).Text) <> "" Then
                    n개수 += 1
                End If
            Next


            ' When rows exist but none has column 4 filled, the current summary is kept as it is.
            If n개수 = 0 Then Exit Sub
            str대표품목 = spread매입매출장.ActiveSheet.Cells(0, 5).Text
            getDialogItems()
            str제목_작업종류 = ""
            str거래처명 = m_전표.거래처명
            ' With no customer name the prefix stays empty, so the text begins with a space
            ' followed by the item. Types not listed also leave the prefix empty.
            If str거래처명 <> "" Then
                str전표종류 = m_전표.전표종류
                Select Case str전표종류
                    Case cls전표종류.매입
                        str제목_작업종류 = "매입: " + str거래처명 + "에서"
                    Case cls전표종류.데모수탁
                        str제목_작업종류 = "데모입고/환출: " + str거래처명 + "에서"
                    Case cls전표종류.판매수탁
                        str제목_작업종류 = "수탁입고/환출: " + str거래처명 + "에서"
                    Case cls전표종류.AS입고
                        str제목_작업종류 = "A/S입고: " + str거래처명 + "에서"
                    Case cls전표종류.매출
                        str제목_작업종류 = ""
                        If m_str전표종류2 = cls전표종류.AS교체 Then
                            str제목_작업종류 = str제목_작업종류 + "A/S교체출고"
                        Else
                            str제목_작업종류 = str제목_작업종류 + "매출"
                        End If
                        str제목_작업종류 = str제목_작업종류 + ": " + str거래처명 + "에"
                    Case cls전표종류.AS선출고
                        str제목_작업종류 = "A/S선출고: " + str거래처명 + "에"
                    Case cls전표종류.AS출고
                        str제목_작업종류 = "A/S출고: " + str거래처명 + "에"
                    Case cls전표종류.AS교체
                        str제목_작업종류 = "A/S교체: " + str거래처명 + "에"
                    Case cls전표종류.데모위탁
                        str제목_작업종류 = "데모출고/환입: " + str거래처명 + "에"
                    Case cls전표종류.판매위탁
                        str제목_작업종류 = "위탁출고/환입: " + str거래처명 + "에"
                    Case cls전표종류.재고조정
                        str제목_작업종류 = "재고조정:"
                    Case cls전표종류.재고이동
                        str제목_작업종류 = "재고이동:"
                    Case cls전표종류.자체소모
                        str제목_작업종류 = "자체소모:"
                    Case cls전표종류.정상품전환
                        str제목_작업종류 = "정상품전환:"
                End Select
            End If

            str제목_작업종류 += " " + str대표품목
            If n개수 > 1 Then
                str제목_작업종류 += " 외 " + CStr(n개수 - 1) + "개 품목"
            Else
                str제목_작업종류 += " 품목"
            End If

            ' 적요 설정
            ed적요.Text = str제목_작업종류

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region "서브함수"
    ''' <summary>
    ''' Recalculates the VAT and totals of every grid row after the VAT setting changes. It uses
    ''' columns 10 (the quantity, held in unitrate), 11 (the price), 13 (the supply amount), 14
    ''' (VAT) and 15 (the total), then refreshes the sums with calcSpread.
    ''' </summary>
    Private Sub process부가세재계산()
        Dim old공급가액, 부가세 As Double
        Dim amount, rate, vat, unitrate, tot As Double
        Dim j As Integer
        Dim data As Object

        '부가세율로 역산
        ' 부가세제외단가 산축
        Try
            m_bDoEvents = False

            rate = g_작업환경.d부가세율 / 100 ' 부가세율 
            vat = (g_작업환경.d부가세율 + 100) / 100 ' 부가세포함율

            '스프레드 순환
            With spread매입매출장.ActiveSheet
                ' An empty grid jumps to the label, which skips calcSpread and the focus change
                ' but still turns handlers back on.
                If .RowCount <= 0 Then GoTo exit_function
                For j = 0 To .RowCount - 1
                    unitrate = CDbl(checknull(.Cells(j, 10).Text, "D")) ' 수량
                    old공급가액 = CDbl(checknull(.Cells(j, 11).Text, "D")) ' 단가
                    amount = CDbl(checknull(.Cells(j, 13).Text, "D")) ' 공급가액
                    부가세 = 0 ' 부가세
                    tot = 0
                    ' A row with a quantity and a price but no amount gets its amount from calc금액
                    ' first. The value read above stays in amount, though, so the row is still
                    ' treated as having no amount below.
                    If amount = 0 And unitrate <> 0 And old공급가액 <> 0 Then
                        Call calc금액(j)
                    End If

                    ' Only rows with both a quantity and an amount are recalculated. For other
                    ' rows the price is left alone and VAT is written as 0.
                    If unitrate <> 0 And amount <> 0 Then ' 단가만 입력된 경우 부가세 계산 안함.
                        If chk부가세계산.Checked Then
                            부가세 = round_internal(amount * rate) ' 부가세
                        Else
                            부가세 = 0 ' 부가세
                        End If
                        tot = amount + 부가세 ' 합계금액
                        data = ucb전표종류.Value
                        '
                        ' 단가에 대하여 연산
                        '
                        Select Case data
                            ' When prices include VAT for this side, the price is rebuilt from the
                            ' total. For example, with a rate of 10, a quantity of 2 and an amount
                            ' of 20000 with VAT checked: VAT 2000, total 22000, price
                            ' round(22000/2) = 11000, total 2 × 11000 = 22000, and VAT 22000 −
                            ' 20000 = 2000. When unchecked, the price becomes 20000/2 = 10000 and
                            ' the amount becomes 2 × 10000.
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁, cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.정상품전환, cls전표종류.AS입고, cls전표종류.AS교체
                                If g_작업환경.b부가세포함매입단가 Then
                                    old공급가액 = round_internal(tot / unitrate)
                                    If chk부가세계산.Checked Then
                                        old공급가액 = round_internal(old공급가액)
                                        tot = unitrate * old공급가액 ' 부가세 포함합계금액
                                        부가세 = tot - amount ' 부가세역산
                                    Else
                                        amount = unitrate * old공급가액
                                        tot = amount
                                    End If
                                End If
                            ' Sales-side types follow the same rebuild, controlled by the sales
                            ' setting g_작업환경.b부가세포함단가 instead of the purchase one.
                            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁, cls전표종류.AS출고
                                If g_작업환경.b부가세포함단가 Then
                                    old공급가액 = round_internal(tot / unitrate)
                                    If chk부가세계산.Checked Then
                                        old공급가액 = round_internal(old공급가액)
                                        tot = unitrate * old공급가액 ' 부가세 포함합계금액
                                        부가세 = tot - amount ' 부가세역산
                                    Else
                                        amount = unitrate * old공급가액
                                        tot = amount
                                    End If
                                End If
                        End Select
                        .Cells(j, 11).Text = format_internal_price(old공급가액)
                    End If

                    .Cells(j, 13).Text = format_internal(amount)
                    .Cells(j, 14).Text = format_internal(부가세)
                    .Cells(j, 15).Text = format_internal(tot)

                Next
                Call calcSpread() ' 합계구하기
                spread매입매출장.Focus()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
' Both the normal path and the empty-grid jump end here, so handlers are turned back on after
' every run, including after a caught error.
exit_function:
        m_bDoEvents = True
        Exit Sub
    End Sub
#End Region

End Class
