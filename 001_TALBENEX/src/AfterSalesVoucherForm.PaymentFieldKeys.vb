' Handles keyboard and selection events for the payment fields of an after-sales voucher form, and
' opens related voucher and receipt windows. Each amount field takes the cursor colors from g_작업환경
' on entry and gets its saved colors back on exit. Arrow, page and Enter keys move focus along a
' fixed chain, and each amount field, the memo field, both save buttons and the form itself share
' the same shortcut keys for lookups, payment amounts, saving and closing. Every key and selection
' handler here does nothing while m_bDoEvents is False, and the card selection handler clears that
' flag while it fills the amount and writes a customer record. Choosing an account or card fills
' or clears the matching amount and recalculates the credit amount through calc외상금액. process전표
' opens a modal voucher window whose date and number come from this form's voucher state.
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form


#Region " Control Event "

    ''' <summary>
    ''' The field's current colors go into m_old배경 and m_old전경 before it takes the highlight colors;
    ''' these two fields are one slot shared by every field here, so they hold only the colors of
    ''' the field entered most recently.
    ''' </summary>
    Private Sub ed운반비_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비.Enter
        m_old배경 = ed운반비.BackColor
        m_old전경 = ed운반비.ForeColor
        ed운반비.BackColor = g_작업환경.커서_배경색상
        ed운반비.ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Puts back the colors saved on entry; this relies on no other field's Enter having
    ''' overwritten the shared slot in between.
    ''' </summary>
    Private Sub ed운반비_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비.Leave
        ed운반비.BackColor = m_old배경
        ed운반비.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up or PageUp goes back to ed합계금액, and Enter, Down or PageDown goes on to ed외상금액. The other
    ''' keys are shortcuts repeated in every key handler: Alt+1 and Alt+2 open the customer lookups,
    ''' F5 to F7 run the cash, bank and card amount steps, F11 saves and continues, F12 saves and
    ''' closes, and Escape closes.
    ''' </summary>
    Private Sub ed운반비_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed운반비.KeyDown
        Try
            ' While m_bDoEvents is False, for example during the card selection handler, keys are
            ' ignored.
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed합계금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed외상금액.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            ' Any exception is shown through disErrMsg with this screen's id instead of escaping
            ' the event handler.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed외상금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed외상금액.Enter
        m_old배경 = ed외상금액.BackColor
        m_old전경 = ed외상금액.ForeColor
        ed외상금액.BackColor = g_작업환경.커서_배경색상
        ed외상금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed외상금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed외상금액.Leave
        ed외상금액.BackColor = m_old배경
        ed외상금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Second link of the downward chain: Up returns to ed운반비, and Enter or Down goes on to ed현금금액.
    ''' </summary>
    Private Sub ed외상금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed외상금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed운반비.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed현금금액.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed현금금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.Enter
        m_old배경 = ed현금금액.BackColor
        m_old전경 = ed현금금액.ForeColor
        ed현금금액.BackColor = g_작업환경.커서_배경색상
        ed현금금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed현금금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.Leave
        ed현금금액.BackColor = m_old배경
        ed현금금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Sits between ed외상금액 above and ed은행금액 below.
    ''' </summary>
    Private Sub ed현금금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed현금금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed외상금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed은행금액.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed은행금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.Enter
        m_old배경 = ed은행금액.BackColor
        m_old전경 = ed은행금액.ForeColor
        ed은행금액.BackColor = g_작업환경.커서_배경색상
        ed은행금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed은행금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.Leave
        ed은행금액.BackColor = m_old배경
        ed은행금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Down leaves the text fields for the account combo cb계좌번호, which sits between the bank and
    ''' card amounts.
    ''' </summary>
    Private Sub ed은행금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed은행금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed현금금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    cb계좌번호.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.Enter
        m_old배경 = ed카드금액.BackColor
        m_old전경 = ed카드금액.ForeColor
        ed카드금액.BackColor = g_작업환경.커서_배경색상
        ed카드금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed카드금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.Leave
        ed카드금액.BackColor = m_old배경
        ed카드금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up goes back to cb계좌번호 and Down goes to the card combo cb카드번호, so the order is bank amount,
    ''' account, card amount, card.
    ''' </summary>
    Private Sub ed카드금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드금액.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    cb계좌번호.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    cb카드번호.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed적요_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        m_old배경 = ed적요.BackColor
        m_old전경 = ed적요.ForeColor
        ed적요.BackColor = g_작업환경.커서_배경색상
        ed적요.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed적요_leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ed적요.BackColor = m_old배경
        ed적요.ForeColor = m_old전경
    End Sub

    Private Sub ed적요_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ' Up skips ed어음번호 when it is disabled and lands on cb카드번호 instead.
                    If ed어음번호.Enabled Then
                        ed어음번호.Focus()
                    Else
                        cb카드번호.Focus()
                    End If
                ' Enter or Down from the memo moves to the save-and-continue button, the end of
                ' the chain.
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    btn저장후계속.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The buttons have no Down move; Up returns to ed적요.
    ''' </summary>
    Private Sub btn저장후계속_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후계속.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed적요.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn저장후닫기_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후닫기.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    ed적요.Focus()
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level handler with the same shortcuts but no focus moves.
    ''' </summary>
    Private Sub AfterSalesVoucherForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.D1
                    If e.Alt Then process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then process거래처거래처원장조회()
                Case Keys.F5 : process현금금액()
                Case Keys.F6 : process은행금액()
                Case Keys.F7 : process카드금액()
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb계좌번호_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계좌번호.SelectedIndexChanged
        Try
            If Not m_bDoEvents Then Exit Sub
            Dim str계좌번호 As String
            str계좌번호 = Trim(cls공통.checknull(cb계좌번호.Text, "S"))
            ' Clearing the account blanks any nonzero bank amount and recalculates the credit
            ' amount, so no bank payment stays without an account.
            If str계좌번호 = "" Then
                If cls공통.checknull(ed은행금액.Text, "D") <> 0 Then ed은행금액.Text = ""
                calc외상금액()
            Else
                ' With an account chosen, the bank amount is filled only while it is still zero,
                ' so an amount already typed is kept; for example, 50,000 stays 50,000 when the
                ' account changes.
                If cls공통.checknull(ed은행금액.Text, "D") = 0 Then
                    은행금액대입()
                End If
            End If
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Splits the card combo text through cls카드번호 into division, number and name on m_신용카드, then
    ''' loads the full card record. It returns False with a warning when division or number comes
    ''' back empty, and returns False when get신용카드레코드 fails.
    ''' </summary>
    Public Function get카드정보() As Boolean
        Dim str_IDX As String
        str_IDX = Trim(cb카드번호.Text)

        m_신용카드.카드구분 = cls카드번호.get카드구분(str_IDX)
        m_신용카드.카드번호 = cls카드번호.get카드번호(str_IDX)
        m_신용카드.카드명 = cls카드번호.get카드명(str_IDX)
        m_신용카드.카드명 = cls카드번호.get카드명(str_IDX)
        With m_신용카드
            If .카드구분 = "" Or .카드번호 = "" Then
                MsgBox("잘못된 카드번호입니다." & "카드구분[" & .카드구분 & "], " & "카드번호[" & .카드번호 & "]", MsgBoxStyle.Exclamation)
                Return False
            End If
        End With
        If Not m_신용카드.get신용카드레코드() Then Return False
        Return True
    End Function

    Private Sub cb카드번호_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb카드번호.SelectedIndexChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            Dim str_IDX As String = ""
            Dim c거래처 As New cls거래처마스터(ScreenId)

            str_IDX = Trim(cb카드번호.Text)
            ' An empty card choice resets the card company code, the card fields, both labels and
            ' any nonzero card amount, then recalculates the credit amount.
            If str_IDX = "" Then
                m_전표.카드사코드 = ""
                m_신용카드.카드구분 = ""
                m_신용카드.카드번호 = ""
                lb카드은행명.Text = ""
                lb카드수수료율.Text = ""
                If cls공통.checknull(ed카드금액.Text, "D") <> 0 Then ed카드금액.Text = ""
                calc외상금액()
                Exit Sub
            End If

            ' A failed lookup leaves the labels and card company code as they were.
            If Not get카드정보() Then Exit Sub
            lb카드은행명.Text = m_신용카드.거래은행명
            lb카드수수료율.Text = m_신용카드.카드수수료율

            ' Handlers guarded by m_bDoEvents are muted while the amount and the customer record
            ' are written; the flag is set back to True after the Try block, also after an
            ' exception.
            m_bDoEvents = False
            ' Only a zero card amount is replaced, so an amount entered by hand survives a change
            ' of card.
            If cls공통.checknull(ed카드금액.Text, "D") = 0 Then
                카드금액대입()
            End If

            c거래처.initAll()
            ' The card is stored as a customer whose name is division, number and name joined with
            ' no separator. A customer of that name is added only if none exists yet, and the
            ' 거래처코드 held by c거래처 becomes the voucher's card company code.
            c거래처.거래처명 = m_신용카드.카드구분 & m_신용카드.카드번호 & m_신용카드.카드명
            If Not c거래처.exist거래처명(c거래처.거래처명) Then
                c거래처.write거래처마스터레코드(c거래처, DatabaseManager.cls작업종류.추가, False)
            End If
            m_전표.카드사코드 = c거래처.거래처코드

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub

    '입고, 출고, 교체, 대금입금 등을 처리하기위해 전표종류, 작업종류를 지정하여 전표처리화면을
    '띠우게하는 함수
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        Dim fm입출금 As VoucherEntryForm = Nothing
        Dim fmAS전표 As AfterSalesVoucherForm = Nothing
        Dim pt As System.Drawing.Point

        ' Deposit and withdrawal kinds open VoucherEntryForm, and purchase, sale and the other
        ' listed kinds open a new AfterSalesVoucherForm. The transfer and A/S receive, issue and
        ' exchange kinds open nothing, and any other kind throws.
        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                fm입출금 = New VoucherEntryForm
                ' Aligns the dialog's bottom-right corner with this form's: with this form at
                ' (100, 50) sized 800x600 and a dialog of 400x300, the dialog goes to (500, 350).
                pt = New Point(Me.Location.X + Me.Size.Width - fm입출금.Size.Width, Me.Location.Y + Me.Size.Height - fm입출금.Size.Height)
                fm입출금.Location = pt
                fm입출금.Text = "2110-입출금거래 " & str작업종류

                ' Add mode starts a new voucher, number 0, on the date picked in dt거래일자; the other
                ' modes open the current voucher by its date and number from m_전표.
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        fm입출금.m_거래일자 = dt거래일자.Value.Date
                        fm입출금.m_전표번호 = 0
                    Case Else
                        fm입출금.m_거래일자 = m_전표.거래일자
                        fm입출금.m_전표번호 = m_전표.전표번호
                End Select
                fm입출금.m_str전표종류 = str전표종류
                fm입출금.m_str작업종류 = str작업종류
                fm입출금.m_strCallerID = cls공통.getScrId(ScreenId)
                ' A form not yet visible is shown modally and disposed after it closes. A visible
                ' one is hidden first, since ShowDialog refuses a visible form, and is not
                ' disposed here.
                If Not fm입출금.Visible Then
                    fm입출금.ShowDialog()
                    fm입출금.Dispose()
                Else
                    fm입출금.Visible = False
                    fm입출금.ShowDialog()
                End If

            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, cls전표종류.재고조정
                ' The same seeding is done for a new instance of this form, which, unlike the
                ' deposit form, is given no position.
                fmAS전표 = New AfterSalesVoucherForm
                fmAS전표.Text = "2210-A/S " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        fmAS전표.m_거래일자 = dt거래일자.Value.Date
                        fmAS전표.m_전표번호 = 0
                    Case Else
                        fmAS전표.m_거래일자 = m_전표.거래일자
                        fmAS전표.m_전표번호 = m_전표.전표번호
                End Select
                fmAS전표.m_str전표종류 = str전표종류
                fmAS전표.m_str작업종류 = str작업종류
                fmAS전표.m_strCallerID = cls공통.getScrId(ScreenId)
                If Not fmAS전표.Visible Then
                    fmAS전표.ShowDialog()
                    fmAS전표.Dispose()
                Else
                    fmAS전표.Visible = False
                    fmAS전표.ShowDialog()
                End If
            Case cls전표종류.대체, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체

            Case Else
                Throw New Exception("[" & str전표종류 & "]는 알수 없는 전표종류입니다.")
        End Select
    End Sub

    Private Sub process수정전전표조회()
        Dim c전표 As New cls전표("")

        Try
            ' Runs only while the toolbar's lookup tool is enabled.
            With Toolbars.Tools("조회")
                If Not .SharedProps.Enabled Then Exit Sub
            End With
            ' c전표 keeps the current voucher's number so it can be put back after the previous
            ' voucher is shown.
            m_전표.copy전표번호To(c전표)

            ' A previous voucher number of 0 means there is nothing to show.
            If m_전표.이전전표번호 = 0 Then
                Exit Sub
            End If
            ' m_전표 temporarily points at the previous voucher, because process전표 reads the date
            ' and number from m_전표 in view mode.
            With m_전표
                .거래일자 = .이전거래일자
                .전표번호 = .이전전표번호
                .전표종류 = .이전전표종류
            End With

            process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)

            ' Copies the current voucher's number back into m_전표 after the modal view closes.
            c전표.copy전표번호To(m_전표)

            Exit Sub
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when spread입고 has rows and none has a value above 0 in column 10. Rows
    ''' holding 0 and -3 give True, a single row holding 5 gives False, and an empty sheet gives
    ''' False.
    ''' </summary>
    Private Function 매입환출전표검사() As Boolean
        Dim int_row As Integer
        With spread입고.ActiveSheet
            If .RowCount <= 0 Then Return False
            For int_row = 0 To .RowCount - 1
                If cls공통.checknull(.Cells(int_row, 10).Text, "D") > 0 Then Return False
            Next
        End With

        Return True
    End Function

    Private Sub process접수증()
        ' Runs only while the toolbar's receipt tool is enabled.
        With Toolbars.Tools("접수증")
            If Not .SharedProps.Enabled Then Exit Sub
        End With

        Try
            ' Disposes any earlier receipt form; an error from that is ignored, so a new form is
            ' still created.
            If Not (_receiptDialog Is Nothing) Then _receiptDialog.Dispose()
        Catch ex As Exception
        End Try

        _receiptDialog = New ReceiptForm

        ' The ledger m_대장 is handed over before initMe is called; the form is not shown in this
        ' method.
        With _receiptDialog
            .setAS대장(m_대장)
            .initMe()
        End With
    End Sub

End Class
