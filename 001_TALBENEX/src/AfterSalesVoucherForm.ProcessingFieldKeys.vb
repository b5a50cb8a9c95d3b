' Moves keyboard focus through the after-sales voucher's fields and gives each field the same set
' of function-key shortcuts. Each field has three handlers that work together. Enter saves the
' field's colours and paints the cursor colours from g_작업환경. Leave puts the saved colours back.
' KeyDown first checks the navigation keys and moves focus to a neighbouring field, then checks
' the shortcut keys. The forward chain runs dt처리일시, ed처리담당자, ed고장원인, ed처리내용, cb배송방법, ed운송장번호,
' dt출고일자, dt출고시간, ed출고담당자, ed공급가액, ed부가세, ed합계금액 and then ed운반비. The highlight depends on one pair
' of colour fields that all these handlers share.
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

#Region "폼 개체 선언"
#End Region

    ''' <summary>
    ''' Forward keys send focus out of this field through focusToSpread rather than to another
    ''' field, and Up or PageUp go back to dt방문예정일시.
    ''' </summary>
    Private Sub dt출고예정일시_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt출고예정일시.KeyDown
        Try
            ' When m_bDoEvents is False, every key is ignored here, both the navigation keys and
            ' the shortcuts. The same guard opens every KeyDown handler in the class, so clearing
            ' the flag turns off keyboard handling for all of these fields together.
            If m_bDoEvents = False Then Exit Sub
            ' KeyValue carries only the key code, without modifiers. So Shift+Enter or Ctrl+Down
            ' match these cases exactly as plain Enter or Down do, and move focus in the same way.
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    dt방문예정일시.Focus() : Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ' Exit Sub ends the handler once focus has moved, so a navigation key never
                    ' goes on to the shortcut table below.
                    focusToSpread() : Exit Sub
            End Select

            ' This shortcut table is the same in all fifteen KeyDown handlers here. Adding or
            ' changing a shortcut means editing every copy, or the key will work in some fields
            ' and not in others.
            Select Case e.KeyValue
                ' The case matches the digit 1 whether or not Alt is held. Without Alt nothing
                ' runs, so typing a plain 1 goes on into the field as usual.
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                ' F11 and F12 both pass False. What that argument controls is decided inside the
                ' called methods, not here.
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                ' Escape reaches process닫기 from any of these fields, because no field uses Escape
                ' for navigation.
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            ' Any exception from a Focus call or a called process method ends up here. It is
            ' reported under ScreenId with a fixed message and is not rethrown, so the form stays
            ' open.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The current colours are saved before the cursor colours are applied, so that Leave can undo
    ''' exactly what was there. If the order were reversed, the cursor colours would be saved and
    ''' would stay on the field for good.
    ''' </summary>
    Private Sub cb처리상태_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb처리상태.Enter
        m_old배경 = cb처리상태.BackColor : m_old전경 = cb처리상태.ForeColor
        cb처리상태.BackColor = g_작업환경.커서_배경색상 : cb처리상태.ForeColor = g_작업환경.커서_전경색상
    End Sub
    ''' <summary>
    ''' m_old배경 and m_old전경 are one pair shared by every field. Restoring is correct only because
    ''' WinForms raises Leave on the old control before Enter on the new one. If any code ran
    ''' another Enter before this Leave, this field would take on the wrong colours.
    ''' </summary>
    Private Sub cb처리상태_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb처리상태.Leave
        cb처리상태.BackColor = m_old배경 : cb처리상태.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Only Enter is caught here. Up, Down and the page keys are left to the combo box itself, so
    ''' they change its selection instead of moving focus.
    ''' </summary>
    Private Sub cb처리상태_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb처리상태.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' Enter steps forward to cb처리방법. No key in this handler moves focus backward.
                Case Keys.Enter : cb처리방법.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same highlight step as the other fields; it has to stay in step with cb처리방법_leave, which
    ''' reads the same shared pair.
    ''' </summary>
    Private Sub cb처리방법_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb처리방법.Enter
        m_old배경 = cb처리방법.BackColor : m_old전경 = cb처리방법.ForeColor
        cb처리방법.BackColor = g_작업환경.커서_배경색상 : cb처리방법.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub cb처리방법_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb처리방법.Leave
        cb처리방법.BackColor = m_old배경 : cb처리방법.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Like cb처리상태, this combo box takes only Enter for navigation, so the arrow keys keep changing
    ''' its item.
    ''' </summary>
    Private Sub cb처리방법_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb처리방법.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' Enter moves on to dt처리일시, the next step in the forward chain.
                Case Keys.Enter : dt처리일시.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub dt처리일시_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt처리일시.Enter
        m_old배경 = dt처리일시.BackColor : m_old전경 = dt처리일시.ForeColor
        dt처리일시.BackColor = g_작업환경.커서_배경색상 : dt처리일시.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub dt처리일시_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt처리일시.Leave
        dt처리일시.BackColor = m_old배경 : dt처리일시.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Up and Down are not caught here, so they stay with the date field. Only the page keys and
    ''' Enter move focus.
    ''' </summary>
    Private Sub dt처리일시_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt처리일시.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' PageUp goes back to cb처리방법, the field that Enter leaves to reach this one, so
                ' the two directions match.
                Case Keys.PageUp : cb처리방법.Focus() : Exit Sub
                Case Keys.Enter, Keys.PageDown : ed처리담당자.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed처리담당자_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed처리담당자.Enter
        m_old배경 = ed처리담당자.BackColor : m_old전경 = ed처리담당자.ForeColor
        ed처리담당자.BackColor = g_작업환경.커서_배경색상 : ed처리담당자.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed처리담당자_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed처리담당자.Leave
        ed처리담당자.BackColor = m_old배경 : ed처리담당자.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' This field takes arrows, page keys and Enter for navigation, so for a user it works like a
    ''' single-line field.
    ''' </summary>
    Private Sub ed처리담당자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed처리담당자.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' Up or PageUp return to dt처리일시, the field just before this one in the forward
                ' chain.
                Case Keys.Up, Keys.PageUp : dt처리일시.Focus() : Exit Sub
                Case Keys.Down, Keys.PageDown, Keys.Enter : ed고장원인.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed고장원인_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed고장원인.Enter
        m_old배경 = ed고장원인.BackColor : m_old전경 = ed고장원인.ForeColor
        ed고장원인.BackColor = g_작업환경.커서_배경색상 : ed고장원인.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed고장원인_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed고장원인.Leave
        ed고장원인.BackColor = m_old배경 : ed고장원인.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Enter and the arrow keys are not caught here, so they stay with ed고장원인 itself. Only PageUp
    ''' and PageDown leave this field.
    ''' </summary>
    Private Sub ed고장원인_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed고장원인.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' PageUp goes to dt처리일시, not to ed처리담당자. So pressing PageDown from ed처리담당자 and
                ' then PageUp skips back two steps.
                Case Keys.PageUp : dt처리일시.Focus() : Exit Sub
                Case Keys.PageDown : ed처리내용.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed처리내용_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed처리내용.Enter
        m_old배경 = ed처리내용.BackColor : m_old전경 = ed처리내용.ForeColor
        ed처리내용.BackColor = g_작업환경.커서_배경색상 : ed처리내용.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed처리내용_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed처리내용.Leave
        ed처리내용.BackColor = m_old배경 : ed처리내용.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Like ed고장원인, only the page keys move focus, so Enter and the arrow keys stay inside ed처리내용.
    ''' </summary>
    Private Sub ed처리내용_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed처리내용.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.PageUp : ed고장원인.Focus() : Exit Sub
                ' PageDown moves to cb배송방법, and that combo box only moves forward again when Enter
                ' is pressed.
                Case Keys.PageDown : cb배송방법.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb배송방법_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb배송방법.Enter
        m_old배경 = cb배송방법.BackColor : m_old전경 = cb배송방법.ForeColor
        cb배송방법.BackColor = g_작업환경.커서_배경색상 : cb배송방법.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub cb배송방법_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb배송방법.Leave
        cb배송방법.BackColor = m_old배경 : cb배송방법.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Only Enter leaves this combo box, going forward to ed운송장번호. The arrows change its item.
    ''' </summary>
    Private Sub cb배송방법_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb배송방법.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' Any other key that is not a shortcut is left to the combo box.
                Case Keys.Enter : ed운송장번호.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed운송장번호_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운송장번호.Enter
        m_old배경 = ed운송장번호.BackColor : m_old전경 = ed운송장번호.ForeColor
        ed운송장번호.BackColor = g_작업환경.커서_배경색상 : ed운송장번호.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed운송장번호_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운송장번호.Leave
        ed운송장번호.BackColor = m_old배경 : ed운송장번호.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' From here on, every field in the chain uses Up and PageUp to go back, and Down, Enter and
    ''' PageDown to go forward.
    ''' </summary>
    Private Sub ed운송장번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed운송장번호.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' Up or PageUp return to cb배송방법, the combo box that Enter leaves to reach this
                ' field.
                Case Keys.Up, Keys.PageUp : cb배송방법.Focus() : Exit Sub
                Case Keys.Down, Keys.Enter, Keys.PageDown : dt출고일자.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub dt출고일자_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt출고일자.Enter
        m_old배경 = dt출고일자.BackColor : m_old전경 = dt출고일자.ForeColor
        dt출고일자.BackColor = g_작업환경.커서_배경색상 : dt출고일자.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub dt출고일자_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt출고일자.Leave
        dt출고일자.BackColor = m_old배경 : dt출고일자.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' The date field hands Up and Down to navigation, so changing its value with the arrows is not
    ''' possible from this handler.
    ''' </summary>
    Private Sub dt출고일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt출고일자.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp : ed운송장번호.Focus() : Exit Sub
                ' Forward goes to dt출고시간, which keeps date and time next to each other in the
                ' chain.
                Case Keys.Down, Keys.Enter, Keys.PageDown : dt출고시간.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub dt출고시간_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt출고시간.Enter
        m_old배경 = dt출고시간.BackColor : m_old전경 = dt출고시간.ForeColor
        dt출고시간.BackColor = g_작업환경.커서_배경색상 : dt출고시간.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub dt출고시간_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt출고시간.Leave
        dt출고시간.BackColor = m_old배경 : dt출고시간.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' The time field follows the same key layout as dt출고일자, with the arrows taken over for moving
    ''' between fields.
    ''' </summary>
    Private Sub dt출고시간_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt출고시간.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                ' Up or PageUp return to dt출고일자, which is where Enter from that field lands on
                ' this one.
                Case Keys.Up, Keys.PageUp : dt출고일자.Focus() : Exit Sub
                Case Keys.Down, Keys.Enter, Keys.PageDown : ed출고담당자.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed출고담당자_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed출고담당자.Enter
        m_old배경 = ed출고담당자.BackColor : m_old전경 = ed출고담당자.ForeColor
        ed출고담당자.BackColor = g_작업환경.커서_배경색상 : ed출고담당자.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed출고담당자_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed출고담당자.Leave
        ed출고담당자.BackColor = m_old배경 : ed출고담당자.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Forward keys move on from here into the amount fields, starting with ed공급가액.
    ''' </summary>
    Private Sub ed출고담당자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed출고담당자.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp : dt출고시간.Focus() : Exit Sub
                ' Down, Enter or PageDown pass to ed공급가액, the first of the three amount fields.
                Case Keys.Down, Keys.Enter, Keys.PageDown : ed공급가액.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed공급가액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Enter
        m_old배경 = ed공급가액.BackColor : m_old전경 = ed공급가액.ForeColor
        ed공급가액.BackColor = g_작업환경.커서_배경색상 : ed공급가액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed공급가액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Leave
        ed공급가액.BackColor = m_old배경 : ed공급가액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' The amount fields run in the order ed공급가액, ed부가세, ed합계금액. This handler links the first one
    ''' back to ed출고담당자.
    ''' </summary>
    Private Sub ed공급가액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed공급가액.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp : ed출고담당자.Focus() : Exit Sub
                ' Nothing here computes ed부가세 from the amount entered. Focus just moves there.
                Case Keys.Down, Keys.Enter, Keys.PageDown : ed부가세.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed부가세_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Enter
        m_old배경 = ed부가세.BackColor : m_old전경 = ed부가세.ForeColor
        ed부가세.BackColor = g_작업환경.커서_배경색상 : ed부가세.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed부가세_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Leave
        ed부가세.BackColor = m_old배경 : ed부가세.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' ed부가세 sits between the other two amount fields, going back to ed공급가액 and forward to ed합계금액.
    ''' </summary>
    Private Sub ed부가세_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed부가세.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp : ed공급가액.Focus() : Exit Sub
                Case Keys.Down, Keys.Enter, Keys.PageDown : ed합계금액.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    
    Private Sub ed합계금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Enter
        m_old배경 = ed합계금액.BackColor : m_old전경 = ed합계금액.ForeColor
        ed합계금액.BackColor = g_작업환경.커서_배경색상 : ed합계금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed합계금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Leave
        ed합계금액.BackColor = m_old배경 : ed합계금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' This field ends the chain in this part of the form, going back to ed부가세.
    ''' </summary>
    Private Sub ed합계금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp : ed부가세.Focus() : Exit Sub
                ' Forward keys leave the amount fields for ed운반비.
                Case Keys.Down, Keys.Enter, Keys.PageDown : ed운반비.Focus() : Exit Sub
            End Select

            Select Case e.KeyValue
                Case Keys.D1 : If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2 : If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5 : Call process현금금액()
                Case Keys.F6 : Call process은행금액()
                Case Keys.F7 : Call process카드금액()
                Case Keys.F11 : Call process저장후계속(False)
                Case Keys.F12 : Call process저장후닫기(False)
                Case Keys.Escape : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
