' Gives the voucher entry form keyboard-driven movement between its amount, freight and memo
' fields, a focus highlight for each field, and function-key shortcuts that work from any of those
' fields. Each Enter handler stores the field's current colors in the shared m_old배경/m_old전경 pair
' and applies the cursor colors from g_작업환경, and the matching Leave handler puts the stored pair
' back. Every KeyDown handler returns at once while m_bDoEvents is False. Otherwise it sends
' Enter/Down/PageDown to the next field and Up/PageUp to the previous one, skipping disabled
' fields where checked. Exceptions are caught and reported through disErrMsg under ScreenId.
' calc매출손익3 derives a third profit figure from the second one and the card amount.
Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Subtracts a percentage of the card amount from the figure in ed매출손익2 and writes the result
    ''' both to ed매출손익3 and to m_전표.매출이익3, so the screen and the voucher object stay in step. Both
    ''' inputs pass through cls공통.checknull with "D" before CDbl.
    ''' </summary>
    Private Sub calc매출손익3()
        Dim v As Object, v2 As Double
        v = CDbl(cls공통.checknull(ed카드금액.Text, "D"))
        v2 = CDbl(cls공통.checknull(ed매출손익2.Text, "D"))
        ' m_신용카드.카드수수료율 is used as a percent, hence the division by 100. Example: card amount
        ' 100000, ed매출손익2 20000, rate 2.5 gives 100000 * 2.5 / 100 = 2500, so the result is 17500.
        ' A zero card amount or zero rate leaves the value unchanged.
        v2 = CDbl(v2 - (v * m_신용카드.카드수수료율) / 100)
        ' The textbox gets the value formatted by cls작업환경.format_internal, while the voucher keeps
        ' the unformatted Double.
        ed매출손익3.Text = cls작업환경.format_internal(v2)
        m_전표.매출이익3 = v2
    End Sub
#Region "Events"
    ''' <summary>
    ''' Button handler that hands off to 은행금액대입 with both arguments True. Any exception it raises is
    ''' shown to the user rather than propagated.
    ''' </summary>
    Private Sub btn은행금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn은행금액대입.Click
        Try
            ' While m_bDoEvents is False the click is ignored, so these handlers do nothing during
            ' phases when that flag is cleared.
            If Not m_bDoEvents Then Exit Sub
            Call 은행금액대입(True, True)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the bank button, but calls 카드금액대입(True, True).
    ''' </summary>
    Private Sub btn카드금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn카드금액대입.Click
        Try
            If Not m_bDoEvents Then Exit Sub
            Call 카드금액대입(True, True)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern again, calling 어음금액대입(True, True).
    ''' </summary>
    Private Sub btn어음금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn어음금액대입.Click
        Try
            If Not m_bDoEvents Then Exit Sub
            Call 어음금액대입(True, True)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the field while it has focus. The colors it had beforehand are kept so that Leave
    ''' can restore them.
    ''' </summary>
    Private Sub ed공급가액_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액.Enter
        ' m_old배경 and m_old전경 are one pair shared by every field in this form. They hold the
        ' colors of whichever field most recently received focus, and are not per-field copies.
        m_old배경 = ed공급가액.BackColor
        m_old전경 = ed공급가액.ForeColor

        ed공급가액.BackColor = g_작업환경.커서_배경색상
        ed공급가액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the colors saved by the last Enter handler that ran.
    ''' </summary>
    Private Sub ed공급가액_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액.Leave
        ed공급가액.BackColor = m_old배경
        ed공급가액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Keyboard dispatch for ed공급가액. The same key map is repeated in each field's KeyDown handler
    ''' below, and only the Up and Down targets differ from field to field.
    ''' </summary>
    Private Sub ed공급가액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed공급가액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            ' KeyValue is compared against Keys members, so the digit cases match the top-row 1
            ' and 2 keys and not the numeric keypad.
            Select Case e.KeyValue
                ' This field is first in the chain, so moving back leaves the edit fields and
                ' returns to the spread매입매출장 grid.
                Case Keys.Up, Keys.PageUp
                    spread매입매출장.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed부가세.Focus()
                ' Alt+1 and Alt+2 open the two 거래처 lookups. A plain 1 or 2 matches these cases but
                ' does nothing, because Select Case never falls through to a later case.
                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                ' F5, F6 and F7 run the cash, bank and card routines, and F11 and F12 run the two
                ' save paths with False. Escape calls process닫기. These shortcuts act no matter
                ' which field has focus.
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight handling for ed부가세, using the same shared color pair.
    ''' </summary>
    Private Sub ed부가세_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed부가세.Enter
        m_old배경 = ed부가세.BackColor
        m_old전경 = ed부가세.ForeColor

        ed부가세.BackColor = g_작업환경.커서_배경색상
        ed부가세.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed부가세_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed부가세.Leave
        ed부가세.BackColor = m_old배경
        ed부가세.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' ed부가세 sits between ed공급가액 and ed합계금액 in the forward order.
    ''' </summary>
    Private Sub ed부가세_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed부가세.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed공급가액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed합계금액.Focus()

                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed합계금액.
    ''' </summary>
    Private Sub ed합계금액_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed합계금액.Enter
        m_old배경 = ed합계금액.BackColor
        m_old전경 = ed합계금액.ForeColor

        ed합계금액.BackColor = g_작업환경.커서_배경색상
        ed합계금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed합계금액_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed합계금액.Leave
        ed합계금액.BackColor = m_old배경
        ed합계금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' From ed합계금액 the forward path branches, depending on whether the freight section is enabled.
    ''' </summary>
    Private Sub ed합계금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed부가세.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ' When cb운반비부담 is disabled, the freight fields are skipped and focus goes
                    ' straight to ed외상금액. This branch does not check whether ed외상금액 is itself
                    ' enabled.
                    If cb운반비부담.Enabled Then
                        cb운반비부담.Focus()
                    Else
                        ed외상금액.Focus()
                    End If


                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for the cb운반비부담 combo box.
    ''' </summary>
    Private Sub cb운반비부담_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb운반비부담.Enter
        m_old배경 = cb운반비부담.BackColor
        m_old전경 = cb운반비부담.ForeColor

        cb운반비부담.BackColor = g_작업환경.커서_배경색상
        cb운반비부담.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb운반비부담_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb운반비부담.Leave
        cb운반비부담.BackColor = m_old배경
        cb운반비부담.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' The combo box is reached only when it is enabled, and it always passes focus on to ed운반비.
    ''' </summary>
    Private Sub cb운반비부담_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb운반비부담.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ' Up from the combo box always returns to ed합계금액.
                    ed합계금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed운반비.Focus()

                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed운반비.
    ''' </summary>
    Private Sub ed운반비_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed운반비.Enter
        m_old배경 = ed운반비.BackColor
        m_old전경 = ed운반비.ForeColor

        ed운반비.BackColor = g_작업환경.커서_배경색상
        ed운반비.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed운반비_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed운반비.Leave
        ed운반비.BackColor = m_old배경
        ed운반비.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Forward movement from ed운반비 depends on whether ed외상금액 is available.
    ''' </summary>
    Private Sub ed운반비_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed운반비.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    cb운반비부담.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ' If ed외상금액 is disabled, focus jumps to ed비고, skipping the cash, bank, card
                    ' and ed적요 fields entirely.
                    If ed외상금액.Enabled Then
                        ed외상금액.Focus()
                    Else
                        ed비고.Focus()
                    End If


                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed외상금액.
    ''' </summary>
    Private Sub ed외상금액_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed외상금액.Enter
        m_old배경 = ed외상금액.BackColor
        m_old전경 = ed외상금액.ForeColor

        ed외상금액.BackColor = g_작업환경.커서_배경색상
        ed외상금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed외상금액_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed외상금액.Leave
        ed외상금액.BackColor = m_old배경
        ed외상금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Backward movement from ed외상금액 returns to ed운반비 when that field is enabled, and otherwise to
    ''' ed합계금액. cb운반비부담 is bypassed in both cases.
    ''' </summary>
    Private Sub ed외상금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed외상금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    If ed운반비.Enabled Then
                        ed운반비.Focus()
                    Else
                        ed합계금액.Focus()
                    End If

                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ' Forward from ed외상금액 is unconditional, so ed현금금액 is expected to be focusable
                    ' whenever this field is.
                    ed현금금액.Focus()
                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed현금금액.
    ''' </summary>
    Private Sub ed현금금액_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed현금금액.Enter
        m_old배경 = ed현금금액.BackColor
        m_old전경 = ed현금금액.ForeColor

        ed현금금액.BackColor = g_작업환경.커서_배경색상
        ed현금금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed현금금액_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed현금금액.Leave
        ed현금금액.BackColor = m_old배경
        ed현금금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' ed현금금액 links ed외상금액 and ed은행금액 with no Enabled checks in either direction.
    ''' </summary>
    Private Sub ed현금금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed현금금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed외상금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed은행금액.Focus()
                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed은행금액.
    ''' </summary>
    Private Sub ed은행금액_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed은행금액.Enter
        m_old배경 = ed은행금액.BackColor
        m_old전경 = ed은행금액.ForeColor

        ed은행금액.BackColor = g_작업환경.커서_배경색상
        ed은행금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed은행금액_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed은행금액.Leave
        ed은행금액.BackColor = m_old배경
        ed은행금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' ed은행금액 sits between the cash and card fields. F6 here runs process은행금액 just as it does from
    ''' any other field.
    ''' </summary>
    Private Sub ed은행금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed은행금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed현금금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed카드금액.Focus()
                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed카드금액.
    ''' </summary>
    Private Sub ed카드금액_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed카드금액.Enter
        m_old배경 = ed카드금액.BackColor
        m_old전경 = ed카드금액.ForeColor

        ed카드금액.BackColor = g_작업환경.커서_배경색상
        ed카드금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed카드금액_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed카드금액.Leave
        ed카드금액.BackColor = m_old배경
        ed카드금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' From the card amount, forward movement leaves the payment fields and goes to ed적요.
    ''' </summary>
    Private Sub ed카드금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed은행금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed적요.Focus()
                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed적요.
    ''' </summary>
    Private Sub ed적요_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed적요.Enter
        m_old배경 = ed적요.BackColor
        m_old전경 = ed적요.ForeColor

        ed적요.BackColor = g_작업환경.커서_배경색상
        ed적요.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed적요_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed적요.Leave
        ed적요.BackColor = m_old배경
        ed적요.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' ed적요 has the only multi-step backward search in the form.
    ''' </summary>
    Private Sub ed적요_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed적요.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ' Walks back through card, bank, cash, 외상 and freight in that order and
                    ' focuses the first enabled one. If all of them are disabled, focus returns to
                    ' the spread매입매출장 grid. For example, with card and bank disabled but cash
                    ' enabled, Up lands on ed현금금액.
                    If ed카드금액.Enabled Then
                        ed카드금액.Focus()
                    ElseIf ed은행금액.Enabled Then
                        ed은행금액.Focus()
                    ElseIf ed현금금액.Enabled Then
                        ed현금금액.Focus()
                    ElseIf ed외상금액.Enabled Then
                        ed외상금액.Focus()
                    ElseIf ed운반비.Enabled Then
                        ed운반비.Focus()
                    Else
                        spread매입매출장.Focus()
                    End If
                ' Forward movement from ed적요 always goes to ed비고.
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed비고.Focus()
                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed비고. This is also where ed운반비 sends focus when ed외상금액 is disabled.
    ''' </summary>
    Private Sub ed비고_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed비고.Enter
        m_old배경 = ed비고.BackColor
        m_old전경 = ed비고.ForeColor

        ed비고.BackColor = g_작업환경.커서_배경색상
        ed비고.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed비고_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed비고.Leave
        ed비고.BackColor = m_old배경
        ed비고.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up from ed비고 always returns to ed적요, even when ed비고 was reached directly from ed운반비.
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed적요.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ' ed내부전달사항 is the last field in the forward chain.
                    ed내부전달사항.Focus()
                Case Keys.D1 : If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then process거래처거래처원장조회()

                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False, "")
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Focus highlight for ed내부전달사항. No KeyDown handler for this field appears here, so Enter and
    ''' arrow keys get no custom movement from it in this file.
    ''' </summary>
    Private Sub ed내부전달사항_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Enter
        m_old배경 = ed내부전달사항.BackColor
        m_old전경 = ed내부전달사항.ForeColor

        ed내부전달사항.BackColor = g_작업환경.커서_배경색상
        ed내부전달사항.ForeColor = g_작업환경.커서_전경색상
    End Sub
    ''' <summary>
    ''' Restores the saved colors when focus leaves the final memo field, which completes the
    ''' Enter/Leave pairing for every field handled here.
    ''' </summary>
    Private Sub ed내부전달사항_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Leave
        ed내부전달사항.BackColor = m_old배경
        ed내부전달사항.ForeColor = m_old전경
    End Sub


#End Region

End Class
