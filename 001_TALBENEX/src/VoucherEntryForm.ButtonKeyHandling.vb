' Routes keyboard shortcuts pressed while one of three amount buttons has focus to form-level
' routines, and opens the voucher properties lookup from a popup menu item. Each handler first
' checks m_bDoEvents and ignores the event when it is False. The key handlers then pick a routine
' by key: F5 to F9 for the amount and fee routines, F11 and F12 for the two save routines, and
' Escape to close. Enter or PageDown moves focus to cb거래처코드.
Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

#Region "상수"
    ''' <summary>
    ''' Holds two caption strings. Both end in "(F9)", which matches the F9 case in every key
    ''' handler below.
    ''' </summary>
    Private Class 버튼명
        Public Const 지급수수료 = "지급수수료(F9)"
        Public Const 송금수수료 = "송금수수료(F9)"
    End Class
#End Region

#Region "변수"
#End Region


#Region "컨트롤 이벤트 처리"
    ''' <summary>
    ''' The same key map appears in all three button handlers. A change to one shortcut must be
    ''' repeated in each handler so the buttons stay consistent.
    ''' </summary>
    Private Sub btn은행금액대입_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn은행금액대입.KeyDown
        Try
            ' The guard sits inside the Try, so no key is handled while m_bDoEvents is False.
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Enter, Keys.PageDown
                    Me.cb거래처코드.Focus()
                Case Keys.F5
                    process현금금액()
                Case Keys.F5
                    process현금금액()
                Case Keys.F6
                    process은행금액()
                Case Keys.F7
                    process카드금액()
                Case Keys.F8
                    process어음금액()
                Case Keys.F9
                    process카드수수료계산()
                Case Keys.F11
                    process저장후계속()
                Case Keys.F12
                    process저장후닫기()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            ' Any exception from a process routine is caught here and reported with ScreenId
            ' through Common.disErrMsg. It does not escape the event handler.
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same key map as btn은행금액대입_KeyDown.
    ''' </summary>
    Private Sub btn카드금액대입_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn카드금액대입.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Enter, Keys.PageDown
                    Me.cb거래처코드.Focus()
                Case Keys.F5
                    process현금금액()
                Case Keys.F5
                    process현금금액()
                Case Keys.F6
                    process은행금액()
                Case Keys.F7
                    process카드금액()
                Case Keys.F8
                    process어음금액()
                Case Keys.F9
                    process카드수수료계산()
                Case Keys.F11
                    process저장후계속()
                Case Keys.F12
                    process저장후닫기()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same key map as btn은행금액대입_KeyDown.
    ''' </summary>
    Private Sub btn어음금액대입_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn어음금액대입.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Enter, Keys.PageDown
                    Me.cb거래처코드.Focus()
                Case Keys.F5
                    process현금금액()
                Case Keys.F5
                    process현금금액()
                Case Keys.F6
                    process은행금액()
                Case Keys.F7
                    process카드금액()
                Case Keys.F8
                    process어음금액()
                Case Keys.F9
                    process카드수수료계산()
                Case Keys.F11
                    process저장후계속()
                Case Keys.F12
                    process저장후닫기()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub pm전표속성_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm전표속성.Click
        ' This handler has no Try block, so an exception from process속성조회 is not reported through
        ' Common.disErrMsg as it is in the key handlers.
        If Not m_bDoEvents Then Exit Sub
        process속성조회()
    End Sub
#End Region


End Class
