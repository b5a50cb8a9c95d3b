' Drives keyboard flow through the lower input fields of the voucher form. Each field's Enter
' handler saves the field's colors in m_old배경 and m_old전경 and paints the cursor colors from
' g_작업환경, and its Leave handler paints the saved colors back; one pair of fields can serve every
' control because only one control holds focus at a time. Each KeyDown handler moves focus one
' step along a fixed chain on arrow, page and Enter keys and repeats the same Alt+1, Alt+2, F11,
' F12 and Escape shortcuts. process수정전전표조회 points m_전표 at the previous voucher, opens it in a new
' modal copy of this form through process전표, then restores m_전표.
Imports TALBENEX.DatabaseManager
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class PurchaseSalesVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run before the colors change, because the values read here are what ed공급가액_leave writes
    ''' back; if these lines were swapped, the cursor colors would stay on the field after focus
    ''' moves on.
    ''' </summary>
    Private Sub ed공급가액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Enter
        m_old배경 = ed공급가액.BackColor
        m_old전경 = ed공급가액.ForeColor
        ed공급가액.BackColor = g_작업환경.커서_배경색상
        ed공급가액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Relies on no other control's Enter handler having overwritten m_old배경 and m_old전경 in
    ''' between. WinForms raises the old control's Leave before the new control's Enter, so the pair
    ''' still holds this field's colors.
    ''' </summary>
    Private Sub ed공급가액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Leave
        ed공급가액.BackColor = m_old배경
        ed공급가액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Top link of the field chain. Up or PageUp returns to the spread grid, and Down, PageDown or
    ''' Enter moves to ed부가세.
    ''' </summary>
    Private Sub ed공급가액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed공급가액.KeyDown
        Try
            ' While m_bDoEvents is False, every key is ignored here, Escape included, so no
            ' navigation, save or close can start. The key still reaches the control as usual,
            ' because e.Handled is never set.
            If m_bDoEvents = False Then
                Exit Sub
            End If
            ' KeyValue is the plain key code, so modifiers are checked separately through e.Alt.
            ' F11, F12 and Escape act whether or not Alt, Ctrl or Shift is held.
            Select Case e.KeyValue
                ' Up or PageUp leaves the field chain for spread매입매출장, the grid above this field.
                Case Keys.Up, Keys.PageUp
                    spread매입매출장.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed부가세.Focus()
                ' Alt+1 and Alt+2 start the two 거래처 lookups. Without Alt the digit does nothing
                ' here and stays ordinary input for the field.
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                ' Escape goes to process닫기 from every field, so closing does not depend on which
                ' control has focus.
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            ' Any exception from a focus move or a shortcut action stops here and is reported
            ' through disErrMsg with this screen's id. It never propagates out of the event
            ' handler.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same order as ed공급가액_Enter (save the colors, then paint), using the same two shared color
    ''' fields.
    ''' </summary>
    Private Sub ed부가세_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Enter
        m_old배경 = ed부가세.BackColor
        m_old전경 = ed부가세.ForeColor
        ed부가세.BackColor = g_작업환경.커서_배경색상
        ed부가세.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed부가세_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Leave
        ed부가세.BackColor = m_old배경
        ed부가세.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Second link: Up goes back to ed공급가액, and Down, PageDown or Enter go on to ed합계금액. The
    ''' shortcut keys behave exactly as in ed공급가액_KeyDown, so a change to one shortcut has to be
    ''' made in every handler of this file and in frm1102_KeyDown.
    ''' </summary>
    Private Sub ed부가세_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed부가세.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed공급가액.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed합계금액.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed합계금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Enter
        m_old배경 = ed합계금액.BackColor
        m_old전경 = ed합계금액.ForeColor
        ed합계금액.BackColor = g_작업환경.커서_배경색상
        ed합계금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed합계금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Leave
        ed합계금액.BackColor = m_old배경
        ed합계금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Third link, between ed부가세 above and ed적요 below.
    ''' </summary>
    Private Sub ed합계금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed부가세.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed적요.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed적요_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Enter
        m_old배경 = ed적요.BackColor
        m_old전경 = ed적요.ForeColor
        ed적요.BackColor = g_작업환경.커서_배경색상
        ed적요.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed적요_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Leave
        ed적요.BackColor = m_old배경
        ed적요.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Fourth link, between ed합계금액 above and ed비고 below.
    ''' </summary>
    Private Sub ed적요_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed적요.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed합계금액.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed비고.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed비고_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Enter
        m_old배경 = ed비고.BackColor
        m_old전경 = ed비고.ForeColor
        ed비고.BackColor = g_작업환경.커서_배경색상
        ed비고.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed비고_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Leave
        ed비고.BackColor = m_old배경
        ed비고.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Fifth link, from ed적요 above to ed내부전달사항 below.
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed적요.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed내부전달사항.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed내부전달사항_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Enter
        m_old배경 = ed내부전달사항.BackColor
        m_old전경 = ed내부전달사항.ForeColor
        ed내부전달사항.BackColor = g_작업환경.커서_배경색상
        ed내부전달사항.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed내부전달사항_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Leave
        ed내부전달사항.BackColor = m_old배경
        ed내부전달사항.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Sixth link, from ed비고 above to ed계좌번호 below.
    ''' </summary>
    Private Sub ed내부전달사항_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed내부전달사항.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed비고.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed계좌번호.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed계좌번호_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계좌번호.Enter
        m_old배경 = ed계좌번호.BackColor
        m_old전경 = ed계좌번호.ForeColor
        ed계좌번호.BackColor = g_작업환경.커서_배경색상
        ed계좌번호.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed계좌번호_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed계좌번호.Leave
        ed계좌번호.BackColor = m_old배경
        ed계좌번호.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Seventh link, from ed내부전달사항 above to ed카드번호 below.
    ''' </summary>
    Private Sub ed계좌번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed계좌번호.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed내부전달사항.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed카드번호.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드번호_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드번호.Enter
        m_old배경 = ed카드번호.BackColor
        m_old전경 = ed카드번호.ForeColor
        ed카드번호.BackColor = g_작업환경.커서_배경색상
        ed카드번호.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed카드번호_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드번호.Leave
        ed카드번호.BackColor = m_old배경
        ed카드번호.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Eighth link, from ed계좌번호 above to ed어음번호 below.
    ''' </summary>
    Private Sub ed카드번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드번호.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed계좌번호.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    ed어음번호.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed어음번호_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed어음번호.Enter
        m_old배경 = ed어음번호.BackColor
        m_old전경 = ed어음번호.ForeColor
        ed어음번호.BackColor = g_작업환경.커서_배경색상
        ed어음번호.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed어음번호_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed어음번호.Leave
        ed어음번호.BackColor = m_old배경
        ed어음번호.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Ninth link. Going down leaves the text boxes for the first combo box, cb계정코드.
    ''' </summary>
    Private Sub ed어음번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed어음번호.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed카드번호.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    cb계정코드.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb계정코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계정코드.Enter
        m_old배경 = cb계정코드.BackColor
        m_old전경 = cb계정코드.ForeColor
        cb계정코드.BackColor = g_작업환경.커서_배경색상
        cb계정코드.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb계정코드_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계정코드.Leave
        cb계정코드.BackColor = m_old배경
        cb계정코드.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Tenth link, between ed어음번호 above and cb영업담당자 below. On this combo box, Up and Down are used
    ''' for focus moves like on the text fields.
    ''' </summary>
    Private Sub cb계정코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb계정코드.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed어음번호.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    cb영업담당자.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb영업담당자_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb영업담당자.Enter
        m_old배경 = cb영업담당자.BackColor
        m_old전경 = cb영업담당자.ForeColor
        cb영업담당자.BackColor = g_작업환경.커서_배경색상
        cb영업담당자.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb영업담당자_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb영업담당자.Leave
        cb영업담당자.BackColor = m_old배경
        cb영업담당자.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Eleventh link, between cb계정코드 above and the check box chk폐기여부 below.
    ''' </summary>
    Private Sub cb영업담당자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb영업담당자.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    cb계정코드.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    chk폐기여부.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The check box gets the same highlight as the text fields, so the cursor color marks it too.
    ''' </summary>
    Private Sub chk폐기여부_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk폐기여부.Enter
        m_old배경 = chk폐기여부.BackColor
        m_old전경 = chk폐기여부.ForeColor
        chk폐기여부.BackColor = g_작업환경.커서_배경색상
        chk폐기여부.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub chk폐기여부_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk폐기여부.Leave
        chk폐기여부.BackColor = m_old배경
        chk폐기여부.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Last field link. Down, PageDown or Enter moves onto btn저장후계속.
    ''' </summary>
    Private Sub chk폐기여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk폐기여부.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    cb영업담당자.Focus()
                Case Keys.Down, Keys.PageDown, Keys.Enter
                    btn저장후계속.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The buttons have no Enter or Leave handlers here, so they keep their own colors. The Leave
    ''' handler of the field before has already restored that field's colors.
    ''' </summary>
    Private Sub btn저장후계속_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후계속.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    chk폐기여부.Focus()
                ' Enter is left out of this case, unlike in the field handlers, so pressing it on
                ' this button does not move focus to btn저장후닫기.
                Case Keys.Down, Keys.PageDown
                    btn저장후닫기.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Up returns to btn저장후계속, and Down or PageDown move to btn취소, which ends the chain; btn취소 gets
    ''' no key handling in this file.
    ''' </summary>
    Private Sub btn저장후닫기_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후닫기.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    btn저장후계속.Focus()
                ' As on btn저장후계속, Enter is not treated as a focus move here.
                Case Keys.Down, Keys.PageDown
                    btn취소.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level copy of the shortcuts with no arrow navigation, so arrow keys move focus only
    ''' from controls that have their own handler above. Whether this runs for keys pressed inside a
    ''' child control depends on the form's KeyPreview setting.
    ''' </summary>
    Private Sub frm1102_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new instance of this form as a modal dialog for one voucher. str전표종류 picks the
    ''' voucher kind, and only cls전표종류.견적서 is accepted. str작업종류 picks the operation; it is appended
    ''' to the title and passed to the child form along with the date, number and caller screen id.
    ''' The call returns only after the child closes.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        Dim frm1102 As PurchaseSalesVoucherForm
        Dim frm2110 As New VoucherEntryForm
        frm1102 = New PurchaseSalesVoucherForm
        Dim frm견적서 As New TransferVoucherForm
        Select Case str전표종류
            Case cls전표종류.견적서
                frm1102.Text = "1102-매입/매출전표" & " " & str작업종류
                Select Case str작업종류
                    ' For 추가, the child starts from the date in dt거래일자 with voucher number 0. Any
                    ' other operation opens the voucher currently in m_전표; for example, a 조회 from
                    ' process수정전전표조회 opens the previous voucher copied in just before.
                    Case cls작업종류.추가
                        frm1102.m_거래일자 = dt거래일자.Value.Date
                        frm1102.m_전표번호 = 0
                    Case Else
                        frm1102.m_거래일자 = m_전표.거래일자
                        frm1102.m_전표번호 = m_전표.전표번호
                End Select
                frm1102.m_str전표종류 = str전표종류
                frm1102.m_str작업종류 = str작업종류
                frm1102.m_strCallerID = cls공통.getScrId(ScreenId)
                ' A newly constructed form is not visible, so this branch normally runs and the
                ' child is disposed once ShowDialog returns. ShowDialog throws on a form that is
                ' already visible, which is why the other branch hides the form first.
                If frm1102.Visible = False Then
                    frm1102.ShowDialog()
                    frm1102.Dispose()
                Else
                    frm1102.Visible = False
                    frm1102.ShowDialog()
                End If
            Case Else
                ' Any other voucher kind raises an exception with the kind in the message, which
                ' the caller's own Catch reports.
                Throw New Exception("[" & str전표종류 & "]는 알수 없는 자료종류입니다.")
        End Select
    End Sub

    ''' <summary>
    ''' Shows the voucher that came before the current one. It does nothing when the 조회 toolbar tool
    ''' is disabled or when m_전표.이전전표번호 is 0. Otherwise it saves the current identifiers, overwrites
    ''' m_전표's date, number and kind with the previous ones, and opens them as 조회 through process전표.
    ''' Example: with 전표번호 5 and 이전전표번호 3, the dialog shows voucher 3, and after it closes m_전표
    ''' holds 5 again.
    ''' </summary>
    Private Sub process수정전전표조회()
        Dim str현재전표 As New cls전표("")
        Try
            ' The toolbar state is the gate, so this lookup follows whatever enables or disables
            ' the 조회 tool elsewhere.
            If Not ToolbarsManager.Tools("조회").SharedProps.Enabled Then
                Exit Sub
            End If
            ' The snapshot is taken before the zero check. On that early exit nothing in m_전표 has
            ' changed yet, so no restore is needed.
            m_전표.copy전표번호To(str현재전표)
            If m_전표.이전전표번호 = 0 Then
                Exit Sub
            End If
            ' process전표 reads the date and number from m_전표, so the previous values must be in
            ' place before the call.
            With m_전표
                .거래일자 = .이전거래일자
                .전표번호 = .이전전표번호
                .전표종류 = .이전전표종류
            End With
            Try
                ' The kind comes from 이전전표종류. If it is not 견적서, process전표 throws; the Finally
                ' still restores m_전표, and the outer Catch shows the error.
                process전표(m_전표.전표종류, cls작업종류.조회)
            Finally
                ' Runs after the modal dialog closes, or when process전표 throws, and puts the
                ' snapshot back into m_전표, so later saves and lookups use this form's own voucher again.
                str현재전표.copy전표번호To(m_전표)
            End Try
        Catch ex As Exception
            ' Reports failures from the toolbar check, the copy and the child dialog alike, so
            ' this method never throws to its caller.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
