' Keyboard navigation and shared function-key shortcuts for the amount, payment, memo and remark
' fields of VoucherEntryForm. Each field paints itself with the cursor colors from g_작업환경 on Enter
' and restores its saved colors on Leave, through one pair of colors shared by the whole form.
' Each KeyDown handler moves focus forward on Enter, Down or PageDown and back on Up or PageUp.
' Some steps branch on checkboxes, workspace flags or the voucher type. F5 to F9, F11, F12 and
' Escape run the same process routines from every field. The counter-account combo resolves the
' typed code, rejects 보통예금 and fills its amount through process상대계정금액, with m_bDoEvents cleared
' while it works.
Option Strict Off
Option Explicit On

Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

#Region "화면 정보"
#End Region

#Region "멤버 변수"
#End Region

#Region "작업환경 변수"
#End Region

#Region "컨트롤"
#End Region

#Region "ed부가세 Event 처리"
    ''' <summary>
    ''' Saves the control's current colors into the form-wide pair m_old배경/m_old전경 before painting
    ''' the cursor colors. Every field in this form writes to the same pair, so it only holds the
    ''' colors of the most recently entered control. Restoring therefore relies on the Leave of one
    ''' control firing before the Enter of the next.
    ''' </summary>
    Private Sub ed부가세_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Enter
        m_old배경 = ed부가세.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed부가세.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed부가세.BackColor = g_작업환경.커서_배경색상
        ed부가세.ForeColor = g_작업환경.커서_전경색상
    End Sub
    ''' <summary>
    ''' Puts back whatever the shared pair holds. That is the colors this control had on Enter, as
    ''' long as no other Enter handler ran in between.
    ''' </summary>
    Private Sub ed부가세_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Leave
        ed부가세.BackColor = m_old배경
        ed부가세.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Forward keys go to ed합계금액 and Up/PageUp go back to ed공급가액. Any exception thrown by the
    ''' shortcut routines is reported through disErrMsg with this screen's ScreenId, so it does not
    ''' escape the event.
    ''' </summary>
    Private Sub ed부가세_KeyDown(ByVal sender As Object _
                               , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed부가세.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ed합계금액.Focus()
                Case System.Windows.Forms.Keys.Down
                    ed합계금액.Focus()
                Case System.Windows.Forms.Keys.PageDown
                    ed합계금액.Focus()
                ' Function keys, Escape and the backward keys are tested in an If chain under Case
                ' Else. Any other key falls through untouched, and because e.Handled is never set,
                ' the text box keeps its default handling for it.
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.Up Or e.KeyValue = Keys.PageUp Then
                        ed공급가액.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "ed합계금액 Event 처리"
    ''' <summary>
    ''' Restores whatever colors the shared pair currently holds, which is the pair saved by the
    ''' most recent Enter handler that ran.
    ''' </summary>
    Private Sub ed합계금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Leave
        ed합계금액.BackColor = m_old배경
        ed합계금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Before leaving the total field on a forward key, the handler re-formats the amount. It then
    ''' picks the next field from the fixed-payment checkboxes or the account code, and Up/PageUp
    ''' returns to ed부가세.
    ''' </summary>
    Private Sub ed합계금액_KeyDown(ByVal sender As Object _
                                 , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown
        Try

            Dim dbl합계금액 As Double

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ' The text goes through checknull with "D" before CDbl and is written back
                    ' through format_internal, so the field shows the normalised number before
                    ' focus moves. If CDbl cannot convert the value, the error lands in the Catch
                    ' and focus stays here.
                    dbl합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
                    ed합계금액.Text = cls작업환경.format_internal(dbl합계금액)

                    ' The tests run in order: chk계좌고정 wins over chk카드고정, and both win over the
                    ' account-code test. For example, with both boxes checked, focus goes to
                    ' ed은행금액 and the card field is skipped.
                    If chk계좌고정.Checked Then
                        ed은행금액.Focus()
                    ElseIf chk카드고정.Checked Then
                        ed카드금액.Focus()
                    ElseIf cls공통.getSplitValue(Trim(cb계정코드.Text), 1) = cls계정코드.현금 Then
                        cb계좌번호.Focus()
                    Else
                        cb상대계정코드.Focus()
                    End If

                ' Same block as the Enter case. The three copies (Enter, Down, PageDown) must be
                ' kept identical when the routing changes.
                Case System.Windows.Forms.Keys.Down
                    dbl합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
                    ed합계금액.Text = cls작업환경.format_internal(dbl합계금액)

                    If chk계좌고정.Checked Then
                        ed은행금액.Focus()
                    ElseIf chk카드고정.Checked Then
                        ed카드금액.Focus()
                    ElseIf cls공통.getSplitValue(Trim(cb계정코드.Text), 1) = cls계정코드.현금 Then
                        cb계좌번호.Focus()
                    Else
                        cb상대계정코드.Focus()
                    End If

                ' Third copy of the forward-key block, for PageDown.
                Case System.Windows.Forms.Keys.PageDown
                    dbl합계금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
                    ed합계금액.Text = cls작업환경.format_internal(dbl합계금액)

                    If chk계좌고정.Checked Then
                        ed은행금액.Focus()
                    ElseIf chk카드고정.Checked Then
                        ed카드금액.Focus()
                    ElseIf cls공통.getSplitValue(Trim(cb계정코드.Text), 1) = cls계정코드.현금 Then
                        cb계좌번호.Focus()
                    Else
                        cb상대계정코드.Focus()
                    End If

                ' Up or PageUp from the total returns to ed부가세, and the shortcut keys behave as in
                ' every other field.
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.Up Or e.KeyValue = Keys.PageUp Then
                        ed부가세.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "상대계정금액 처리"
    ''' <summary>
    ''' Fills the counter-account amount from the total when it evaluates to zero and blanks the
    ''' other payment fields, and always leaves the amount editable. Exceptions are rethrown, so the
    ''' caller's Catch reports them.
    ''' </summary>
    Private Sub process상대계정금액()
        Try

            ' m_bDoEvents stays False for the whole rewrite of the payment fields. It is set back
            ' to True on both the normal exit and the error exit.
            m_bDoEvents = False
            ' Only a zero amount is overwritten, so an amount the user already typed survives a
            ' second pass through the counter-account combo.
            If CDbl(cls공통.checknull(Trim(ed상대계정금액.Text), "D")) = 0 Then
                ed상대계정금액.Text = ed합계금액.Text
                ed상대계정금액.SelectAll()

                ' Clearing these after the copy leaves ed상대계정금액 as the only one of these fields
                ' with a value.
                ed현금금액.Text = ""
                ed은행금액.Text = ""
                cb계좌번호.Text = ""
                ed카드금액.Text = ""
                cb카드번호.Text = ""
                ed어음금액.Text = ""
            End If
            ' Runs whether or not the amount was replaced, so the field is editable on every
            ' successful exit.
            ed상대계정금액.ReadOnly = False

        Catch excp As Exception
            ' The flag is reset here because the Throw skips the reset after End Try. The new
            ' Exception carries only the message, so callers see a plain Exception without the
            ' original type or stack.
            m_bDoEvents = True
            Throw New Exception(excp.Message)
        End Try
        m_bDoEvents = True
    End Sub
#End Region

#Region "cb상대계정코드 Event 처리"

    Private Sub cb상대계정코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb상대계정코드.Enter
        m_old배경 = cb상대계정코드.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = cb상대계정코드.ForeColor      '전경 색상을 변경후 복원하기 위해...
        cb상대계정코드.BackColor = g_작업환경.커서_배경색상
        cb상대계정코드.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub cb상대계정코드_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb상대계정코드.Leave
        cb상대계정코드.BackColor = m_old배경
        cb상대계정코드.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Resolves the counter-account code on Enter or PageDown. It then moves to the amount field
    ''' or, when no code remains, to the first enabled payment field. PageUp goes back to the total
    ''' without losing the combo text.
    ''' </summary>
    Private Sub cb상대계정코드_KeyDown(ByVal sender As Object _
                                     , ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb상대계정코드.KeyDown
        Try
            Select Case e.KeyValue
                ' Enter and PageDown share one path. Up and Down are not listed, so the combo box
                ' keeps its own behaviour for them.
                Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.PageDown
                    Dim bHasData As Boolean = False
                    Dim vData() As String

                    ' Cleared for the resolution work and set True again after End Try. Every Exit
                    ' Try and the Catch path reach that reset.
                    m_bDoEvents = False

                    ' The memo is taken before the lookup so that it can be written back on the
                    ' paths where the code is not resolved or is rejected.
                    Dim strOriginalData As String = ed적요.Text

                    Dim str상대계정코드 As String = Trim(cb상대계정코드.Text)

                    bHasData = False
                    ' A code counts as already resolved when splitting on '=' gives at least two
                    ' parts. For example, "A=B" gives UBound 1 and is treated as data, while "A"
                    ' gives UBound 0 and goes on to the lookup.
                    If str상대계정코드 <> "" Then
                        vData = str상대계정코드.Split("="c)
                        If UBound(vData) >= 1 Then
                            bHasData = True
                        End If
                    End If

                    ' An already-resolved code skips the lookup: the amount is seeded from the
                    ' total if it is zero, made editable and focused.
                    If bHasData Then
                        If CDbl(cls공통.checknull(Trim(ed상대계정금액.Text), "D")) = 0 Then
                            ed상대계정금액.Text = ed합계금액.Text
                        End If
                        ed상대계정금액.ReadOnly = False
                        ed상대계정금액.Focus()
                        Exit Try
                    End If

                    ' Only non-empty text is looked up through g_작업환경.get계정. An empty combo skips
                    ' straight to the fallback focus chain below.
                    If str상대계정코드 <> "" Then
                        Dim str계정코드 As String = g_작업환경.get계정(str상대계정코드)
                        If str계정코드 = "" Then
                            '기존 적요 처리
                            ed적요.Text = strOriginalData
                        Else
                            ' Segment 1 of the resolved code is compared with cls계정코드.보통예금. A
                            ' match is refused: the memo is restored, the combo cleared, a warning
                            ' shown, and focus sent to cb계좌번호 instead.
                            If cls공통.getSplitValue(str계정코드, "=", 1) = cls계정코드.보통예금 Then
                                '기존 적요 처리
                                ed적요.Text = strOriginalData
                                cb상대계정코드.Text = ""
                                MsgBox("상대계정과목에 보통예금은 지정할 수 없습니다." & vbNewLine & vbNewLine & _
                                       "은행계좌 입출금은 은행계좌를 지정하여 사용합니다." & vbNewLine & vbNewLine, MsgBoxStyle.Exclamation)
                                cb계좌번호.Focus()
                                Exit Try
                            End If

                            ' The resolved code is written to the combo before process상대계정금액 and
                            ' autoMake적요(True) run, so the amount seeding and the memo building
                            ' both happen after the code is in place.
                            cb상대계정코드.Text = str계정코드
                            process상대계정금액()
                            autoMake적요(True)
                        End If
                    End If

                    ' The amount starts read-only and is unlocked only if the combo still has
                    ' text. An empty or cleared combo leaves it locked and moves on to the payment
                    ' fields.
                    ed상대계정금액.ReadOnly = True

                    If Trim(cb상대계정코드.Text) <> "" Then
                        ed상대계정금액.ReadOnly = False
                        ed상대계정금액.Focus()
                        Exit Try
                    End If

                    ' Focus goes to the first enabled field in the order ed현금금액, ed은행금액, ed카드금액.
                    ' If none is enabled, focus stays on the combo.
                    If ed현금금액.Enabled Then
                        ed현금금액.Focus()
                    ElseIf ed은행금액.Enabled Then
                        '현금계정에서 거래처 은행계정만 입력가능시 포커싱
                        ed은행금액.Focus()
                    ElseIf ed카드금액.Enabled Then
                        '현금계정에서 거래처 은행계정 없는 경우 카드거래처를 입력하는 경우
                        ed카드금액.Focus()
                    End If
                ' Here the shortcut keys are separate Case labels rather than an If chain, but
                ' they call the same routines as every other field.
                Case System.Windows.Forms.Keys.F5
                    Call process현금금액()
                Case System.Windows.Forms.Keys.F6
                    Call process은행금액()
                Case System.Windows.Forms.Keys.F7
                    Call process카드금액()
                Case System.Windows.Forms.Keys.F8
                    Call process어음금액()
                Case System.Windows.Forms.Keys.F9
                    Call process카드수수료계산()
                Case System.Windows.Forms.Keys.F11
                    Call process저장후계속()
                Case System.Windows.Forms.Keys.F12
                    Call process저장후닫기()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
                ' The combo text is captured before focus moves to ed합계금액 and written back
                ' afterwards. Whatever the focus change does to the text, the combo ends with the
                ' value it had before the key.
                Case System.Windows.Forms.Keys.PageUp
                    Dim strTemp As String = cb상대계정코드.Text

                    ed합계금액.Focus()

                    cb상대계정코드.Text = strTemp
            End Select
        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
        ' Runs after every path, including the shortcut-key cases that never cleared the flag.
        m_bDoEvents = True
    End Sub
#End Region

#Region "상대계정금액 Event 처리"
    Private Sub ed상대계정금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상대계정금액.Enter
        m_old배경 = ed상대계정금액.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed상대계정금액.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed상대계정금액.BackColor = g_작업환경.커서_배경색상
        ed상대계정금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed상대계정금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed상대계정금액.Leave
        ed상대계정금액.BackColor = m_old배경
        ed상대계정금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Forward keys go to ed현금금액 and Up/PageUp return to cb상대계정코드. This field sits between the
    ''' counter-account combo and the cash amount.
    ''' </summary>
    Private Sub ed상대계정금액_KeyDown(ByVal sender As Object _
                                     , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상대계정금액.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ed현금금액.Focus()
                Case System.Windows.Forms.Keys.Down
                    ed현금금액.Focus()
                Case System.Windows.Forms.Keys.PageDown
                    ed현금금액.Focus()
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.Up Or e.KeyValue = Keys.PageUp Then
                        cb상대계정코드.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "ed현금금액 Event 처리"
    Private Sub ed현금금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.Enter
        m_old배경 = ed현금금액.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed현금금액.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed현금금액.BackColor = g_작업환경.커서_배경색상
        ed현금금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed현금금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.Leave
        ed현금금액.BackColor = m_old배경
        ed현금금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Forward keys go to ed은행금액 and Up/PageUp go back to ed상대계정금액, so cash is always followed by
    ''' the bank amount.
    ''' </summary>
    Private Sub ed현금금액_KeyDown(ByVal sender As Object _
                                 , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed현금금액.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ed은행금액.Focus()
                Case System.Windows.Forms.Keys.Down
                    ed은행금액.Focus()
                Case System.Windows.Forms.Keys.PageDown
                    ed은행금액.Focus()
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.Up Or e.KeyValue = Keys.PageUp Then
                        ed상대계정금액.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "ed은행금액 Event 처리"
    Private Sub ed은행금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.Enter
        m_old배경 = ed은행금액.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed은행금액.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed은행금액.BackColor = g_작업환경.커서_배경색상
        ed은행금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed은행금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.Leave
        ed은행금액.BackColor = m_old배경
        ed은행금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Up/PageUp return to ed현금금액. The forward target depends on the single-account workspace flag.
    ''' </summary>
    Private Sub ed은행금액_KeyDown(ByVal sender As Object _
                                 , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed은행금액.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ' With g_작업환경.b단일계좌사용 set, the account combo is visited after the bank amount.
                    ' Otherwise the account step is skipped and focus goes straight to ed카드금액.
                    If g_작업환경.b단일계좌사용 Then
                        cb계좌번호.Focus()
                    Else
                        ed카드금액.Focus()
                    End If
                Case System.Windows.Forms.Keys.Down
                    If g_작업환경.b단일계좌사용 Then
                        cb계좌번호.Focus()
                    Else
                        ed카드금액.Focus()
                    End If
                Case System.Windows.Forms.Keys.PageDown
                    If g_작업환경.b단일계좌사용 Then
                        cb계좌번호.Focus()
                    Else
                        ed카드금액.Focus()
                    End If
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.Up Or e.KeyValue = Keys.PageUp Then
                        ed현금금액.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "cb계좌번호 Event 처리"
    Private Sub cb계좌번호_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계좌번호.Enter
        m_old배경 = cb계좌번호.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = cb계좌번호.ForeColor      '전경 색상을 변경후 복원하기 위해...
        cb계좌번호.BackColor = g_작업환경.커서_배경색상
        cb계좌번호.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub cb계좌번호_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계좌번호.Leave
        cb계좌번호.BackColor = m_old배경
        cb계좌번호.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Down and Up are left to the combo box. Only PageUp moves back, to ed은행금액, and the forward
    ''' keys depend on the voucher type and the chosen account.
    ''' </summary>
    Private Sub cb계좌번호_KeyDown(ByVal sender As Object _
                                 , ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb계좌번호.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ' Only for a 출금 voucher with an account chosen: a zero bank amount sends focus
                    ' back to ed은행금액 to fill it, and a non-zero one moves on to ed수수료. For
                    ' example, a 출금 voucher with an account and bank amount 0 goes back to ed은행금액,
                    ' while any other voucher type goes to ed카드금액.
                    If m_전표.전표종류 = cls전표종류.출금 AndAlso Trim(cb계좌번호.Text) <> "" Then
                        If CDbl(cls공통.checknull(ed은행금액.Text, "D")) = 0 Then
                            ed은행금액.Focus()
                        Else
                            Call ed수수료.Focus()
                        End If
                    Else
                        ed카드금액.Focus()
                    End If
                ' PageDown repeats the Enter routing and must be kept identical to it.
                Case System.Windows.Forms.Keys.PageDown
                    If m_전표.전표종류 = cls전표종류.출금 AndAlso Trim(cb계좌번호.Text) <> "" Then
                        If CDbl(cls공통.checknull(ed은행금액.Text, "D")) = 0 Then
                            ed은행금액.Focus()
                        Else
                            Call ed수수료.Focus()
                        End If
                    Else
                        ed카드금액.Focus()
                    End If
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.PageUp Then
                        ed은행금액.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "ed카드금액 Event 처리"
    Private Sub ed카드금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.Enter
        m_old배경 = ed카드금액.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed카드금액.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed카드금액.BackColor = g_작업환경.커서_배경색상
        ed카드금액.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed카드금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.Leave
        ed카드금액.BackColor = m_old배경
        ed카드금액.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Up/PageUp return to ed은행금액. The forward target depends on g_작업환경.b단일카드사용, mirroring the
    ''' account logic of the bank field.
    ''' </summary>
    Private Sub ed카드금액_KeyDown(ByVal sender As Object _
                                 , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드금액.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ' With the single-card flag set, cb카드번호 comes next. Otherwise the card-number
                    ' step is skipped and focus goes to ed적요.
                    If g_작업환경.b단일카드사용 Then
                        cb카드번호.Focus()
                    Else
                        ed적요.Focus()
                    End If
                Case System.Windows.Forms.Keys.Down
                    If g_작업환경.b단일카드사용 Then
                        cb카드번호.Focus()
                    Else
                        ed적요.Focus()
                    End If
                Case System.Windows.Forms.Keys.PageDown
                    If g_작업환경.b단일카드사용 Then
                        cb카드번호.Focus()
                    Else
                        ed적요.Focus()
                    End If
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.Up Or e.KeyValue = Keys.PageUp Then
                        ed은행금액.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "cb카드번호 Event 처리"
    Private Sub cb카드번호_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb카드번호.Enter
        m_old배경 = cb카드번호.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = cb카드번호.ForeColor      '전경 색상을 변경후 복원하기 위해...
        cb카드번호.BackColor = g_작업환경.커서_배경색상
        cb카드번호.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub cb카드번호_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb카드번호.Leave
        cb카드번호.BackColor = m_old배경
        cb카드번호.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' PageUp returns to ed카드금액. Up and Down are left to the combo box, and forward keys go to the
    ''' fee field or the memo.
    ''' </summary>
    Private Sub cb카드번호_KeyDown(ByVal sender As Object _
                                 , ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb카드번호.KeyDown
        Try
            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.PageUp
                    ed카드금액.Focus()
                Case System.Windows.Forms.Keys.Enter
                    ' And evaluates both operands. Focus goes to ed수수료 only when rb대금입금결제 is
                    ' checked and the fee box is enabled. ed적요's backward keys use the same test,
                    ' so forward and backward moves stay in step.
                    If rb대금입금결제.Checked And ed수수료.Enabled Then
                        Call ed수수료.Focus()
                    Else
                        ed적요.Focus()
                    End If
                Case System.Windows.Forms.Keys.PageDown
                    If rb대금입금결제.Checked And ed수수료.Enabled Then
                        Call ed수수료.Focus()
                    Else
                        ed적요.Focus()
                    End If
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    End If
            End Select
        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "ed수수료 Event 처리"
    Private Sub ed수수료_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed수수료.Enter
        m_old배경 = ed수수료.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed수수료.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed수수료.BackColor = g_작업환경.커서_배경색상
        ed수수료.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed수수료_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed수수료.Leave
        ed수수료.BackColor = m_old배경
        ed수수료.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Backward keys return to whichever card field came before, chosen by the single-card flag.
    ''' Forward keys always go to ed적요.
    ''' </summary>
    Private Sub ed수수료_KeyDown(ByVal sender As Object _
                               , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed수수료.KeyDown
        Try
            Select Case e.KeyValue
                ' Mirrors ed카드금액's forward choice: the card-number combo when b단일카드사용 is set,
                ' otherwise the card amount.
                Case System.Windows.Forms.Keys.Up
                    If g_작업환경.b단일카드사용 Then
                        cb카드번호.Focus()
                    Else
                        ed카드금액.Focus()
                    End If
                Case System.Windows.Forms.Keys.PageUp
                    If g_작업환경.b단일카드사용 Then
                        cb카드번호.Focus()
                    Else
                        ed카드금액.Focus()
                    End If
                Case System.Windows.Forms.Keys.Enter
                    ed적요.Focus()
                Case System.Windows.Forms.Keys.Down
                    ed적요.Focus()
                Case System.Windows.Forms.Keys.PageDown
                    ed적요.Focus()
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    End If
            End Select
        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "적요 Event 처리"
    Private Sub ed적요_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Enter
        m_old배경 = ed적요.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed적요.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed적요.BackColor = g_작업환경.커서_배경색상
        ed적요.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed적요_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Leave
        ed적요.BackColor = m_old배경
        ed적요.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Forward keys go to ed비고. Backward keys undo the route taken into the memo, checking the fee
    ''' condition first and then the single-card flag.
    ''' </summary>
    Private Sub ed적요_KeyDown(ByVal sender As Object _
                             , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed적요.KeyDown
        Try
            Select Case e.KeyValue
                ' Up and PageUp carry identical blocks. The fee test matches cb카드번호's forward
                ' test, and the fallback matches ed수수료's backward choice.
                Case System.Windows.Forms.Keys.Up
                    If rb대금입금결제.Checked And ed수수료.Enabled Then
                        ed수수료.Focus()
                    Else
                        If g_작업환경.b단일카드사용 Then
                            cb카드번호.Focus()
                        Else
                            ed카드금액.Focus()
                        End If
                    End If
                Case System.Windows.Forms.Keys.PageUp
                    If rb대금입금결제.Checked And ed수수료.Enabled Then
                        ed수수료.Focus()
                    Else
                        If g_작업환경.b단일카드사용 Then
                            cb카드번호.Focus()
                        Else
                            ed카드금액.Focus()
                        End If
                    End If
                Case System.Windows.Forms.Keys.Enter
                    ed비고.Focus()
                Case System.Windows.Forms.Keys.Down
                    ed비고.Focus()
                Case System.Windows.Forms.Keys.PageDown
                    ed비고.Focus()
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "ed비고 Event 처리"
    Private Sub ed비고_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Enter
        m_old배경 = ed비고.BackColor      '배경 색상을 변경후 복원하기 위해...
        m_old전경 = ed비고.ForeColor      '전경 색상을 변경후 복원하기 위해...
        ed비고.BackColor = g_작업환경.커서_배경색상
        ed비고.ForeColor = g_작업환경.커서_전경색상
    End Sub
    Private Sub ed비고_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Leave
        ed비고.BackColor = m_old배경
        ed비고.ForeColor = m_old전경
    End Sub
    ''' <summary>
    ''' Last field in the chain. Forward keys move to a save button and Up/PageUp return to ed적요.
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As Object _
                             , ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ' btn저장후계속 is preferred whenever it is enabled. A disabled one makes btn저장후닫기
                    ' the only forward target.
                    If btn저장후계속.Enabled Then
                        btn저장후계속.Focus()
                    Else
                        btn저장후닫기.Focus()
                    End If
                Case System.Windows.Forms.Keys.Down
                    If btn저장후계속.Enabled Then
                        btn저장후계속.Focus()
                    Else
                        btn저장후닫기.Focus()
                    End If
                Case System.Windows.Forms.Keys.PageDown
                    If btn저장후계속.Enabled Then
                        btn저장후계속.Focus()
                    Else
                        btn저장후닫기.Focus()
                    End If
                Case Else
                    If e.KeyValue = Keys.F5 Then
                        Call process현금금액()
                    ElseIf e.KeyValue = Keys.F6 Then
                        Call process은행금액()
                    ElseIf e.KeyValue = Keys.F7 Then
                        Call process카드금액()
                    ElseIf e.KeyValue = Keys.F8 Then
                        Call process어음금액()
                    ElseIf e.KeyValue = Keys.F9 Then
                        Call process카드수수료계산()
                    ElseIf e.KeyValue = Keys.F11 Then
                        Call process저장후계속()
                    ElseIf e.KeyValue = Keys.F12 Then
                        Call process저장후닫기()
                    ElseIf e.KeyValue = Keys.Escape Then
                        Call process닫기()
                    ElseIf e.KeyValue = Keys.Up Or e.KeyValue = Keys.PageUp Then
                        ed적요.Focus()
                    End If
            End Select

        Catch excp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

End Class
