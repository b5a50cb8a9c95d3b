' Works out the voucher's cash amount from its total, freight and non-cash payment fields, and
' gives a run of entry controls, from phone through scheduled release time, a shared focus
' highlight and keyboard navigation. Each Enter handler saves the control's colors into the form
' fields m_old배경 and m_old전경, then paints it with the cursor colors from g_작업환경. The matching
' Leave handler puts the saved colors back. The KeyDown handlers link the controls into a chain:
' navigation keys move focus to a neighbor, and function keys call the same set of form actions
' from every control. Every button and KeyDown handler here returns at once while m_bDoEvents is
' False.
Imports common
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the total, freight, bank, card and note amounts from their text boxes, passing each
    ''' through checknull with "D" before CDbl. It then sets the cash field to whatever the non-cash
    ''' payments leave unpaid, and the credit field to zero. Example: total 100000, freight 5000
    ''' with 운반비부담 "1", bank 30000, card 20000 and note 0 gives cash 100000 + 5000 - 50000 = 55000.
    ''' With any other 운반비부담 the freight drops out and cash is 50000. No lower bound is applied, so
    ''' payments above the total give a negative cash amount.
    ''' </summary>
    Private Sub 현금계산및대입()

        ' 외상금액 is never read from the form and is written back as zero, so running this method
        ' clears any credit amount shown.
        Dim 외상금액 As Double
        Dim 현금금액 As Double
        Dim 은행금액 As Double
        Dim 카드금액 As Double
        Dim 어음금액 As Double
        Dim 합계금액 As Double
        Dim 운반비 As Double

        합계금액 = CDbl(cls공통.checknull(Me.ed합계금액.Text, "D"))

        운반비 = CDbl(cls공통.checknull(Me.ed운반비.Text, "D"))

        은행금액 = CDbl(cls공통.checknull(Me.ed은행금액.Text, "D"))
        카드금액 = CDbl(cls공통.checknull(Me.ed카드금액.Text, "D"))
        어음금액 = CDbl(cls공통.checknull(Me.ed어음금액.Text, "D"))

        외상금액 = 0

        ' The test is a string comparison against "1", so an empty or any other value leaves
        ' freight out of the cash amount even when ed운반비 holds a number.
        If m_대장.운반비부담 <> "1" Then 운반비 = 0

        현금금액 = 합계금액 + 운반비 - (은행금액 + 카드금액 + 어음금액)

        ' Only the credit and cash boxes are written. The bank, card and note boxes keep what the
        ' user typed, so the cash field absorbs the whole difference.
        Me.ed외상금액.Text = cls작업환경.format_internal(외상금액)
        Me.ed현금금액.Text = cls작업환경.format_internal(현금금액)

    End Sub

    ''' <summary>
    ''' Runs 은행금액대입 on click. Any exception inside it is caught and reported through disErrMsg with
    ''' this screen's ScreenId instead of reaching the message loop. The m_bDoEvents check comes
    ''' before the Try, so nothing happens while events are suppressed.
    ''' </summary>
    Private Sub btn은행금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn은행금액대입.Click
        If m_bDoEvents = False Then Exit Sub

        Try

            Call 은행금액대입()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the bank button, delegating to 카드금액대입.
    ''' </summary>
    Private Sub btn카드금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn카드금액대입.Click

        If m_bDoEvents = False Then Exit Sub

        Try

            Call 카드금액대입()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Here the m_bDoEvents check sits inside the Try. Since it only exits, the behavior matches
    ''' the bank and card buttons.
    ''' </summary>
    Private Sub btn어음금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn어음금액대입.Click

        Try

            If m_bDoEvents = False Then Exit Sub


            Call 어음금액대입()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the phone box's current colors before highlighting it. m_old배경 and m_old전경 are a
    ''' single pair shared by every control in this file, so the pair only ever describes the
    ''' control entered last. Each Leave must restore it before another Enter overwrites it.
    ''' </summary>
    Private Sub ed전화_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed전화.Enter
        m_old배경 = Me.ed전화.BackColor
        m_old전경 = Me.ed전화.ForeColor
        Me.ed전화.BackColor = g_작업환경.커서_배경색상
        Me.ed전화.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Puts back the pair stored by the last Enter, which holds this box's own colors when focus
    ''' moves straight out of it.
    ''' </summary>
    Private Sub ed전화_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed전화.Leave
        Me.ed전화.BackColor = m_old배경
        Me.ed전화.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' First link in the chain: Up or PageUp returns to cb거래처코드, and Enter, Down or PageDown go on
    ''' to ed긴급전화. Alt+1 and Alt+2 call process거래처최근거래내역조회 and process거래처거래처원장조회. F5, F6 and F7 call
    ''' process현금금액, process은행금액 and process카드금액. F11 and F12 call process저장후계속 and process저장후닫기,
    ''' both with False, and Escape calls process닫기. An exception from any of these is shown with
    ''' disErrMsg.
    ''' </summary>
    Private Sub ed전화_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed전화.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' KeyValue carries the key code without modifier bits, so F5 to F12 and Escape fire
            ' with Shift or Ctrl held as well. Only the digit cases check e.Alt.
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.cb거래처코드.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.ed긴급전화.Focus()
                    Exit Sub
                Case Keys.D1
                    ' The single-line If covers both the call and Exit Sub. A plain 1 without Alt
                    ' therefore skips the call and simply leaves the Select.
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the emergency phone box, overwriting the shared color pair with this control's
    ''' colors.
    ''' </summary>
    Private Sub ed긴급전화_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed긴급전화.Enter
        m_old배경 = Me.ed긴급전화.BackColor
        m_old전경 = Me.ed긴급전화.ForeColor
        Me.ed긴급전화.BackColor = g_작업환경.커서_배경색상
        Me.ed긴급전화.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the pair saved when this box was entered.
    ''' </summary>
    Private Sub ed긴급전화_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed긴급전화.Leave
        Me.ed긴급전화.BackColor = m_old배경
        Me.ed긴급전화.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to ed전화, and the forward keys go to ed우편번호. The Alt and function keys
    ''' work as in the phone box.
    ''' </summary>
    Private Sub ed긴급전화_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed긴급전화.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed전화.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.ed우편번호.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same highlight step for the postal code box.
    ''' </summary>
    Private Sub ed우편번호_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed우편번호.Enter
        m_old배경 = Me.ed우편번호.BackColor
        m_old전경 = Me.ed우편번호.ForeColor
        Me.ed우편번호.BackColor = g_작업환경.커서_배경색상
        Me.ed우편번호.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the colors saved on entry.
    ''' </summary>
    Private Sub ed우편번호_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed우편번호.Leave
        Me.ed우편번호.BackColor = m_old배경
        Me.ed우편번호.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to ed긴급전화, and Enter, Down or PageDown go to ed주소. The function keys
    ''' fire from here too, so a save or close can start from any field in the chain.
    ''' </summary>
    Private Sub ed우편번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed우편번호.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed긴급전화.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.ed주소.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the address box, using the shared color pair.
    ''' </summary>
    Private Sub ed주소_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed주소.Enter
        m_old배경 = Me.ed주소.BackColor
        m_old전경 = Me.ed주소.ForeColor
        Me.ed주소.BackColor = g_작업환경.커서_배경색상
        Me.ed주소.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the address box's saved colors.
    ''' </summary>
    Private Sub ed주소_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed주소.Leave
        Me.ed주소.BackColor = m_old배경
        Me.ed주소.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to ed우편번호, and the forward keys go to ed이메일.
    ''' </summary>
    Private Sub ed주소_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed주소.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed우편번호.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.ed이메일.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the email box.
    ''' </summary>
    Private Sub ed이메일_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed이메일.Enter
        m_old배경 = Me.ed이메일.BackColor
        m_old전경 = Me.ed이메일.ForeColor
        Me.ed이메일.BackColor = g_작업환경.커서_배경색상
        Me.ed이메일.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the email box's saved colors.
    ''' </summary>
    Private Sub ed이메일_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed이메일.Leave
        Me.ed이메일.BackColor = m_old배경
        Me.ed이메일.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to ed주소, and Enter, Down or PageDown go to ed접수장소.
    ''' </summary>
    Private Sub ed이메일_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed이메일.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed주소.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.ed접수장소.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the reception place box.
    ''' </summary>
    Private Sub ed접수장소_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed접수장소.Enter
        m_old배경 = Me.ed접수장소.BackColor
        m_old전경 = Me.ed접수장소.ForeColor
        Me.ed접수장소.BackColor = g_작업환경.커서_배경색상
        Me.ed접수장소.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the reception place box's saved colors.
    ''' </summary>
    Private Sub ed접수장소_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed접수장소.Leave
        Me.ed접수장소.BackColor = m_old배경
        Me.ed접수장소.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to ed이메일, and the forward keys go to the reception time control dt접수시간.
    ''' </summary>
    Private Sub ed접수장소_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed접수장소.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed이메일.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.dt접수시간.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same cursor colors to the reception time control as to the text boxes.
    ''' </summary>
    Private Sub dt접수시간_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt접수시간.Enter
        m_old배경 = Me.dt접수시간.BackColor
        m_old전경 = Me.dt접수시간.ForeColor
        Me.dt접수시간.BackColor = g_작업환경.커서_배경색상
        Me.dt접수시간.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the reception time control's saved colors.
    ''' </summary>
    Private Sub dt접수시간_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt접수시간.Leave
        Me.dt접수시간.BackColor = m_old배경
        Me.dt접수시간.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to ed접수장소, and Enter, Down or PageDown go to ed접수담당자. Because Up and
    ''' Down are caught here, they move focus rather than reaching the control.
    ''' </summary>
    Private Sub dt접수시간_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt접수시간.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed접수장소.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.ed접수담당자.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the reception staff box.
    ''' </summary>
    Private Sub ed접수담당자_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed접수담당자.Enter
        m_old배경 = Me.ed접수담당자.BackColor
        m_old전경 = Me.ed접수담당자.ForeColor
        Me.ed접수담당자.BackColor = g_작업환경.커서_배경색상
        Me.ed접수담당자.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the reception staff box's saved colors.
    ''' </summary>
    Private Sub ed접수담당자_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed접수담당자.Leave
        Me.ed접수담당자.BackColor = m_old배경
        Me.ed접수담당자.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to dt접수시간, and the forward keys go to ed접수내용.
    ''' </summary>
    Private Sub ed접수담당자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed접수담당자.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.dt접수시간.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.ed접수내용.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the reception content box.
    ''' </summary>
    Private Sub ed접수내용_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed접수내용.Enter
        m_old배경 = Me.ed접수내용.BackColor
        m_old전경 = Me.ed접수내용.ForeColor
        Me.ed접수내용.BackColor = g_작업환경.커서_배경색상
        Me.ed접수내용.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the reception content box's saved colors.
    ''' </summary>
    Private Sub ed접수내용_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed접수내용.Leave
        Me.ed접수내용.BackColor = m_old배경
        Me.ed접수내용.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Unlike its neighbors, this handler moves focus only on PageUp, to ed접수담당자, and PageDown, to
    ''' ed비고. Up, Down and Enter fall through the Select and are left to the control's own handling,
    ''' so they do not leave the box.
    ''' </summary>
    Private Sub ed접수내용_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed접수내용.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.PageUp
                    Me.ed접수담당자.Focus()
                    Exit Sub
                Case Keys.PageDown
                    Me.ed비고.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the remarks box.
    ''' </summary>
    Private Sub ed비고_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Enter
        m_old배경 = Me.ed비고.BackColor
        m_old전경 = Me.ed비고.ForeColor
        Me.ed비고.BackColor = g_작업환경.커서_배경색상
        Me.ed비고.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the remarks box's saved colors.
    ''' </summary>
    Private Sub ed비고_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Leave
        Me.ed비고.BackColor = m_old배경
        Me.ed비고.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to ed접수내용, and Enter, Down or PageDown go to cb처리장소. Up is caught here
    ''' even though the box before it ignores Up and Down.
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed접수내용.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.cb처리장소.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the processing place control.
    ''' </summary>
    Private Sub cb처리장소_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb처리장소.Enter
        m_old배경 = Me.cb처리장소.BackColor
        m_old전경 = Me.cb처리장소.ForeColor
        Me.cb처리장소.BackColor = g_작업환경.커서_배경색상
        Me.cb처리장소.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the processing place control's saved colors.
    ''' </summary>
    Private Sub cb처리장소_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb처리장소.Leave
        Me.cb처리장소.BackColor = m_old배경
        Me.cb처리장소.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Only PageUp, to ed비고, and Enter or PageDown, to dt방문예정일시, move focus. Up and Down are not
    ''' caught, so they stay with the control.
    ''' </summary>
    Private Sub cb처리장소_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb처리장소.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.PageUp
                    Me.ed비고.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.PageDown
                    Me.dt방문예정일시.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the scheduled visit time control.
    ''' </summary>
    Private Sub dt방문예정일시_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt방문예정일시.Enter
        m_old배경 = Me.dt방문예정일시.BackColor
        m_old전경 = Me.dt방문예정일시.ForeColor
        Me.dt방문예정일시.BackColor = g_작업환경.커서_배경색상
        Me.dt방문예정일시.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the scheduled visit time control's saved colors.
    ''' </summary>
    Private Sub dt방문예정일시_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt방문예정일시.Leave
        Me.dt방문예정일시.BackColor = m_old배경
        Me.dt방문예정일시.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp go back to cb처리장소, and Enter, Down or PageDown go to dt출고예정일시, the last control
    ''' the chain reaches going forward.
    ''' </summary>
    Private Sub dt방문예정일시_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt방문예정일시.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.cb처리장소.Focus()
                    Exit Sub
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    Me.dt출고예정일시.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회() : Exit Sub
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회() : Exit Sub
                Case Keys.F5
                    process현금금액() : Exit Sub
                Case Keys.F6
                    process은행금액() : Exit Sub
                Case Keys.F7
                    process카드금액() : Exit Sub
                Case Keys.F11
                    process저장후계속(False) : Exit Sub
                Case Keys.F12
                    process저장후닫기(False) : Exit Sub
                Case Keys.Escape
                    process닫기() : Exit Sub
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Highlight for the scheduled release time control, the end of the forward chain. It saves the
    ''' shared color pair like every other Enter handler.
    ''' </summary>
    Private Sub dt출고예정일시_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt출고예정일시.Enter
        m_old배경 = Me.dt출고예정일시.BackColor
        m_old전경 = Me.dt출고예정일시.ForeColor
        Me.dt출고예정일시.BackColor = g_작업환경.커서_배경색상
        Me.dt출고예정일시.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the scheduled release time control's saved colors when focus leaves it.
    ''' </summary>
    Private Sub dt출고예정일시_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt출고예정일시.Leave
        Me.dt출고예정일시.BackColor = m_old배경
        Me.dt출고예정일시.ForeColor = m_old전경
    End Sub

End Class
