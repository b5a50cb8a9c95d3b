' Splits a voucher's total (ed합계금액) among the related-account, cash, bank, card and note amount
' boxes, and drives keyboard-led entry on the voucher form. Each *대입 helper reads the total and
' the other boxes, subtracts, writes the remainder into one box and zeroes cash. The bank, card
' and note TextChanged handlers recompute cash through 현금계산및대입. Every event handler exits early
' while the shared m_bDoEvents flag is False; process카드대금출금처리 and the Enter branch of
' cb계정코드_KeyDown clear it while they rewrite fields. The voucher type in ucb전표종류 selects the card
' list, fee editing and the customer category sent to the search dialog.
Imports TALBENEX.DatabaseManager

Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form


    
    ''' <summary>
    ''' Works only on 출금 vouchers and adds a fee to the card amount or the total. The fee is the
    ''' typed value, or amount × rate / 100 when the typed fee is zero. The sum goes to one target
    ''' box. The result is False after the type message or an exception, and True otherwise.
    ''' </summary>
    Private Function process카드대금출금처리()
        ' Stays False unless the Try reaches its end; the early GoTo and the Catch both leave it
        ' False.
        process카드대금출금처리 = False
        Try
            If m_str전표종류 <> cls전표종류.출금 Then
                MsgBox("출금 전표에서만 사용할 수 있는 기능입니다.", MsgBoxStyle.Information)
                GoTo EXIT_FUNCTION
            End If
            ' Without rb대금입금결제 and without an account number there is no fee to charge. This
            ' return comes before m_bDoEvents is cleared, so the flag is left untouched.
            If rb대금입금결제.Checked = False And Trim(cb계좌번호.Text) = "" Then
                ed수수료.Text = "0"
                Return True
            End If
            ' Cleared so the text writes below do not fire the amount TextChanged handlers;
            ' EXIT_FUNCTION sets it back on the normal, GoTo and Catch paths.
            m_bDoEvents = False



            Dim dbl전표금액 As Double = 0
            Dim dbl카드금액 As Double = 0
            Dim dbl수수료 As Double = 0
            Dim dbl카드수수료율 As Double = 0

            dbl카드금액 = CDbl(cls공통.checknull(ed카드금액.Text, "D"))
            dbl수수료 = CDbl(cls공통.checknull(ed수수료.Text, "D"))
            dbl카드수수료율 = CDbl(cls공통.checknull(ed카드수수료율.Text, "D"))
            ' A card amount with a card number takes priority: the fee is based on it, and the
            ' card box is then zeroed so the whole sum moves into the target box.
            If dbl카드금액 <> 0 And Trim(cb카드번호.Text) <> "" Then

                ' A typed nonzero fee is kept; the rate only fills a zero fee. Example: 100000 at
                ' rate 2.5 gives 2500, so the voucher amount becomes 102500.
                If dbl수수료 = 0 And dbl카드수수료율 <> 0 Then
                    dbl수수료 = dbl카드금액 * dbl카드수수료율 / 100
                End If
                dbl전표금액 = dbl카드금액 + dbl수수료
                ed카드금액.Text = "0"
                ed수수료.Text = cls작업환경.format_internal(dbl수수료)
            Else

                ' Without a card amount the total is the base, and the fee box is rewritten only
                ' when the rate produced a fee.
                dbl카드금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))

                If dbl수수료 = 0 And dbl카드수수료율 <> 0 Then


                    dbl수수료 = dbl카드금액 * dbl카드수수료율 / 100
                    ed수수료.Text = cls작업환경.format_internal(dbl수수료)
                End If

                dbl전표금액 = dbl카드금액 + dbl수수료
            End If


            ' Target priority: an account number sends the sum to the bank box, otherwise a
            ' related account code to its box, otherwise cash.
            If cls공통.checknull(cb계좌번호.Text, "S") <> "" Then
                ed은행금액.Text = cls작업환경.format_internal(dbl전표금액)
            ElseIf cls공통.checknull(cb상대계정코드.Text, "S") <> "" Then
                ed상대계정금액.Text = cls작업환경.format_internal(dbl전표금액)
            Else
                ed현금금액.Text = cls작업환경.format_internal(dbl전표금액)
            End If
            ed수수료.Focus()
            process카드대금출금처리 = True


        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
EXIT_FUNCTION:
        m_bDoEvents = True


    End Function
    ''' <summary>
    ''' Copies the chosen voucher type into m_전표 and m_str전표종류, then refreshes the title and
    ''' colours. 입금 disables the card-payment option and fee button, makes the fee read-only and
    ''' loads 판매 cards. 출금 enables them and loads 구매 cards. Any other value leaves these controls as
    ''' they were.
    ''' </summary>
    Private Sub set전표별환경()
        m_전표.전표종류명 = Trim(ucb전표종류.Text)
        m_전표.전표종류 = Trim(CStr(ucb전표종류.Value))
        ' m_str전표종류 is set before setItemColor receives it; process카드대금출금처리 checks it later.
        m_str전표종류 = m_전표.전표종류

        set제목()


        setItemColor(m_str전표종류)

        Select Case m_전표.전표종류
            Case cls전표종류.입금

                rb대금입금결제.Enabled = False
                rb대금입금결제.Text = "카드대금입금"

                btn카드수수료계산.Enabled = False
                ed수수료.ReadOnly = True

                g_작업환경.load카드리스트(cb카드번호, cls카드구분.판매)

            Case cls전표종류.출금

                rb대금입금결제.Enabled = True
                rb대금입금결제.Text = "카드대금출금"

                btn카드수수료계산.Enabled = True
                ed수수료.ReadOnly = False

                g_작업환경.load카드리스트(cb카드번호, cls카드구분.구매)

        End Select


    End Sub

    ''' <summary>
    ''' A type change reconfigures the form before the summary text is rebuilt, so autoMake적요 sees
    ''' the new type.
    ''' </summary>
    Private Sub ucb전표종류_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucb전표종류.ValueChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            set전표별환경()
            autoMake적요(True)
            cb거래처코드.Focus()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub cb거래처코드_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb거래처코드.SelectedIndexChanged
        Try
            If m_bDoEvents = False Then Exit Sub

            autoMake적요(True)

            cb계정코드.Focus()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn상대계정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn상대계정.Click
        Try
            If m_bDoEvents = False Then Exit Sub


            process계정코드등록()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Puts everything not covered by the related-account and note boxes into cash. It zeroes bank
    ''' and card and clears the account number. The card number is cleared only when rb카드거래 is
    ''' checked. Does nothing in 조회 mode.
    ''' </summary>
    Private Sub 현금강제대입()
        If m_str작업종류 = cls작업종류.조회 Then Exit Sub

        Dim dbl전표금액 As Double

        Dim dbl상대계정금액 As Double
        Dim dbl현금금액 As Double
        Dim dbl은행금액 As Double
        Dim dbl어음금액 As Double
        Dim dbl카드금액 As Double

        dbl전표금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
        dbl상대계정금액 = CDbl(cls공통.checknull(ed상대계정금액.Text, "D"))
        dbl어음금액 = CDbl(cls공통.checknull(ed어음금액.Text, "D"))

        ' Example: total 50000, related 10000, note 5000 gives cash 35000; the bank and card
        ' amounts are ignored.
        dbl현금금액 = dbl전표금액 - (dbl상대계정금액 + dbl어음금액)
        dbl은행금액 = 0
        dbl카드금액 = 0

        ed현금금액.Text = cls작업환경.format_internal(dbl현금금액)
        ed은행금액.Text = cls작업환경.format_internal(dbl은행금액)
        ed카드금액.Text = cls작업환경.format_internal(dbl카드금액)
        ' Writing the bank and card boxes above can fire their TextChanged handlers. Once the card
        ' box is zero, they recompute the same cash value.
        cb계좌번호.Text = ""
        If rb카드거래.Checked = True Then
            cb카드번호.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Bank takes what related, card and note leave; cash becomes zero. Example: total 80000, note
    ''' 20000, others 0 gives bank 60000.
    ''' </summary>
    Private Sub 은행금액대입()


        If m_str작업종류 = cls작업종류.조회 Then Exit Sub

        Dim dbl전표금액 As Double

        Dim dbl상대계정금액 As Double
        Dim dbl현금금액 As Double
        Dim dbl은행금액 As Double
        Dim dbl어음금액 As Double
        Dim dbl카드금액 As Double
        dbl전표금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
        dbl상대계정금액 = CDbl(cls공통.checknull(ed상대계정금액.Text, "D"))
        dbl현금금액 = CDbl(cls공통.checknull(ed현금금액.Text, "D"))
        dbl카드금액 = CDbl(cls공통.checknull(ed카드금액.Text, "D"))
        dbl어음금액 = CDbl(cls공통.checknull(ed어음금액.Text, "D"))

        dbl은행금액 = dbl전표금액 - (dbl상대계정금액 + dbl카드금액 + dbl어음금액)

        dbl현금금액 = 0

        ed현금금액.Text = cls작업환경.format_internal(dbl현금금액)
        ' This write can fire 현금계산및대입. Because bank is exactly the remainder, the recomputed cash
        ' is zero again.
        ed은행금액.Text = cls작업환경.format_internal(dbl은행금액)

    End Sub
    ''' <summary>
    ''' Card takes what related, bank and note leave, and cash is zeroed. Example: total 90000, bank
    ''' 30000, others 0 gives card 60000.
    ''' </summary>
    Private Sub 카드금액대입()

        If m_str작업종류 = cls작업종류.조회 Then Exit Sub

        Dim dbl전표금액 As Double


        Dim dbl상대계정금액 As Double
        Dim dbl현금금액 As Double
        Dim dbl은행금액 As Double
        Dim dbl어음금액 As Double
        Dim dbl카드금액 As Double
        dbl전표금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
        dbl상대계정금액 = CDbl(cls공통.checknull(ed상대계정금액.Text, "D"))
        dbl현금금액 = CDbl(cls공통.checknull(ed현금금액.Text, "D"))
        dbl은행금액 = CDbl(cls공통.checknull(ed은행금액.Text, "D"))
        dbl어음금액 = CDbl(cls공통.checknull(ed어음금액.Text, "D"))

        ' With rb대금입금결제 checked the bank share is dropped, so the card box takes it too; the zero
        ' is written back to the bank box.
        If rb대금입금결제.Checked = True Then
            dbl은행금액 = 0
        End If

        dbl카드금액 = dbl전표금액 - (dbl상대계정금액 + dbl은행금액 + dbl어음금액)

        dbl현금금액 = 0
        ed현금금액.Text = cls작업환경.format_internal(dbl현금금액)
        ed은행금액.Text = cls작업환경.format_internal(dbl은행금액)

        ed카드금액.Text = cls작업환경.format_internal(dbl카드금액)

    End Sub
    ''' <summary>
    ''' Note takes what related, bank and card leave; cash is zeroed, and the note write can
    ''' recompute cash through its TextChanged handler.
    ''' </summary>
    Private Sub 어음금액대입()

        If m_str작업종류 = cls작업종류.조회 Then Exit Sub

        Dim dbl전표금액 As Double


        Dim dbl상대계정금액 As Double
        Dim dbl현금금액 As Double
        Dim dbl은행금액 As Double
        Dim dbl어음금액 As Double
        Dim dbl카드금액 As Double
        dbl전표금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
        dbl상대계정금액 = CDbl(cls공통.checknull(ed상대계정금액.Text, "D"))
        dbl현금금액 = CDbl(cls공통.checknull(ed현금금액.Text, "D"))
        dbl은행금액 = CDbl(cls공통.checknull(ed은행금액.Text, "D"))
        dbl카드금액 = CDbl(cls공통.checknull(ed카드금액.Text, "D"))

        dbl어음금액 = dbl전표금액 - (dbl상대계정금액 + dbl은행금액 + dbl카드금액)


        dbl현금금액 = 0
        ed현금금액.Text = cls작업환경.format_internal(dbl현금금액)
        ed어음금액.Text = cls작업환경.format_internal(dbl어음금액)

    End Sub

    ''' <summary>
    ''' Recomputes cash as the total minus every other box. Called after each user edit of the bank,
    ''' card or note boxes.
    ''' </summary>
    Private Sub 현금계산및대입()

        If m_str작업종류 = cls작업종류.조회 Then Exit Sub


        Dim dbl전표금액 As Double


        Dim dbl상대계정금액 As Double
        Dim dbl현금금액 As Double
        Dim dbl은행금액 As Double
        Dim dbl어음금액 As Double
        Dim dbl카드금액 As Double

        dbl전표금액 = CDbl(cls공통.checknull(ed합계금액.Text, "D"))
        dbl상대계정금액 = CDbl(cls공통.checknull(ed상대계정금액.Text, "D"))
        dbl은행금액 = CDbl(cls공통.checknull(ed은행금액.Text, "D"))
        dbl카드금액 = CDbl(cls공통.checknull(ed카드금액.Text, "D"))
        dbl어음금액 = CDbl(cls공통.checknull(ed어음금액.Text, "D"))

        ' Example: total 100000, bank 70000, others 0 gives cash 30000.
        dbl현금금액 = dbl전표금액 - (dbl상대계정금액 + dbl은행금액 + dbl카드금액 + dbl어음금액)


        ' A bank amount with no card amount but a card number still present forces cash to 0
        ' instead of the remainder.
        If dbl은행금액 <> 0 And dbl카드금액 = 0 Then
            If Trim(cb카드번호.Text) <> "" Then
                dbl현금금액 = 0
            End If
        End If


        ed현금금액.Text = cls작업환경.format_internal(dbl현금금액)



    End Sub
    Private Sub btn현금대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn현금대입.Click
        Try
            If m_bDoEvents = False Then Exit Sub

            현금강제대입()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the account list for picking, and blanks cash, card and card number before 은행금액대입
    ''' reads them. This keeps the old card value out of the subtraction.
    ''' </summary>
    Private Sub btn은행금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn은행금액대입.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            cb계좌번호.DroppedDown = True
            ed현금금액.Text = ""
            ed카드금액.Text = ""
            cb카드번호.Text = ""

            은행금액대입()



        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the bank button: the account list's counterpart is dropped down, and bank and
    ''' account are cleared before the card remainder is computed.
    ''' </summary>
    Private Sub btn카드금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn카드금액대입.Click
        Try
            If m_bDoEvents = False Then Exit Sub

            cb카드번호.DroppedDown = True
            ed현금금액.Text = ""
            ed은행금액.Text = ""
            cb계좌번호.Text = ""

            카드금액대입()

        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn어음금액대입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn어음금액대입.Click
        Try
            If m_bDoEvents = False Then Exit Sub
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' User edits of the bank, card or note box keep cash equal to the unallocated remainder;
    ''' writes made while m_bDoEvents is False skip this.
    ''' </summary>
    Private Sub ed은행금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.TextChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            현금계산및대입()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.TextChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            현금계산및대입()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed어음금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed어음금액.TextChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            현금계산및대입()
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Enter or PageDown moves on to the customer box. F5–F9 run the amount and fee actions, F11
    ''' and F12 save, and Escape closes. The other field handlers repeat the same shortcut set.
    ''' </summary>
    Private Sub ucb전표종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ucb전표종류.KeyDown

        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue

                Case Keys.Return, Keys.Enter, Keys.PageDown
                    cb거래처코드.Focus()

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

        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens CustomerSearchForm filtered by name and by the customer category matching the voucher
    ''' type. It returns the chosen code and name through the ByRef arguments. A successful pick
    ''' also loads the customer record into m_전표 and the phone label.
    ''' </summary>
    Private Sub select거래처(ByRef str거래처명 As String, ByRef str거래처코드 As String)


        ' An empty code tells the caller nothing was chosen; it stays empty when the dialog is
        ' cancelled.
        str거래처코드 = ""
        Dim dlg거래처 As New CustomerSearchForm("")
        Dim rec_거래처 As cls거래처마스터



        dlg거래처.m_strCallerID = cls공통.getScrId(ScreenId)
        dlg거래처.m_str전표종류 = m_str전표종류
        dlg거래처.m_str거래처명 = str거래처명

        dlg거래처.m_str거래처코드 = ""
        dlg거래처.m_str거래처구분 = ""
        ' Only 입금 and 출금 set a category; any other type searches with an empty category.
        Select Case cls공통.checknull(ucb전표종류.Value, "S")
            Case cls전표종류.입금
                dlg거래처.m_str거래처구분 = cls거래처구분.매출처
            Case cls전표종류.출금
                dlg거래처.m_str거래처구분 = cls거래처구분.매입처
        End Select


        dlg거래처.ShowDialog()


        If dlg거래처.m_bSelected Then

            str거래처코드 = dlg거래처.m_str거래처코드
            str거래처명 = dlg거래처.m_str거래처명
            rec_거래처 = m_거래처

            rec_거래처.거래처코드 = str거래처코드
            ' If the record cannot be read, the ByRef results are still set, but m_전표 and the
            ' label keep their previous values.
            If rec_거래처.read레코드() Then

                m_str고객담당자 = rec_거래처.고객담당자
                m_전표.거래처코드 = rec_거래처.거래처코드
                m_전표.거래처명 = rec_거래처.거래처명
                m_전표.전화 = rec_거래처.전화

                m_전표.긴급전화 = rec_거래처.긴급전화

                set제목()


                ' The emergency number is shown first; the ordinary phone fills in only when it is
                ' blank.
                lb전화.Text = rec_거래처.긴급전화
                If Trim(rec_거래처.긴급전화) = "" Then
                    lb전화.Text = rec_거래처.전화
                End If

            End If
            rec_거래처 = Nothing

        End If

        dlg거래처.Dispose()

    End Sub

    ''' <summary>
    ''' m_old배경 and m_old전경 are shared by every highlighted control. This relies on each Leave
    ''' restoring colours before the next Enter overwrites them.
    ''' </summary>
    Private Sub cb거래처코드_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb거래처코드.Enter
        m_old배경 = cb거래처코드.BackColor
        m_old전경 = cb거래처코드.ForeColor
        cb거래처코드.BackColor = g_작업환경.커서_배경색상
        cb거래처코드.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb거래처코드_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb거래처코드.Leave
        cb거래처코드.BackColor = m_old배경
        cb거래처코드.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Enter resolves the typed customer. Blank text falls back to the general customer, and text
    ''' with = is taken as already resolved. Anything else opens the search dialog, then shows
    ''' balances for the chosen code.
    ''' </summary>
    Private Sub cb거래처코드_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처코드.KeyDown

        Try
            If m_bDoEvents = False Then Exit Sub

            Dim str거래처명 As String
            Dim str거래처코드 As String
            Select Case e.KeyValue

                Case Keys.Return, Keys.Enter, Keys.PageDown
                    lb상태.Text = ""
                    ' A date mismatch only sets a status message and does not stop entry.
                    If dt거래일자.Value <> Date.Now.Date Then
                        lb상태.Text = "거래일자와 시스템날짜가 상이합니다. 거래일자를 확인하여 주십시오."
                    End If

                    str거래처명 = Trim(cb거래처코드.Text)

                    If str거래처명 = "" Then

                        updateCombo거래처코드(cls작업환경.일반거래처명, cls작업환경.일반거래처코드)

                        cb계정코드.Focus()
                        Exit Sub
                    End If

                    If InStr(str거래처명, "=") <> 0 Then
                        cb계정코드.Focus()

                        Exit Sub
                    End If
                    ' Only the first =-separated part is used as the search name.
                    str거래처명 = cls공통.getSplitValue(str거래처명, 0)
                    select거래처(str거래처명, str거래처코드)

                    ' A cancelled search keeps the typed text and the focus where they are.
                    If str거래처코드 = "" Then Exit Sub
                    updateCombo거래처코드(str거래처명, str거래처코드)

                    ' 선택된 거래처의 외상매출금,외상매입금 금액을 출력한다.
                    setDialog외상잔액(str거래처코드)

                    cb계정코드.Focus()


                Case Keys.PageUp
                    ucb전표종류.Focus()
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


        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' When the second =-separated part of the account text equals the cash account, the supply,
    ''' VAT, cash and card boxes become read-only. The related-account and card controls are
    ''' disabled as well. Other accounts reverse this. The note box is disabled either way.
    ''' </summary>
    Private Sub check현금계정코드()
        Dim old As Boolean = True
        Dim str현금계정 As String

        str현금계정 = cls공통.getSplitValue(Trim(cb계정코드.Text), 1)


        If (str현금계정 = cls계정코드.현금) Then
            old = True
        Else
            old = False
        End If


        ed공급가액.ReadOnly = old
        ed부가세.ReadOnly = old

        cb상대계정코드.Enabled = Not old

        '관련계정
        ed상대계정금액.ReadOnly = True

        ' The related amount is editable only once a related account code has been entered,
        ' whatever the main account.
        If Trim(cb상대계정코드.Text) <> "" Then
            ed상대계정금액.ReadOnly = False
        End If


        ed현금금액.ReadOnly = old

        ed카드금액.Enabled = Not old
        ed카드금액.ReadOnly = old
        cb카드번호.Enabled = Not old

        ed어음금액.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs the editability check before rebuilding the summary, so the summary reflects the new
    ''' account.
    ''' </summary>
    Private Sub cb계정코드_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb계정코드.SelectedIndexChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            check현금계정코드()

            autoMake적요(True)

        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub cb계정코드_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb계정코드.Enter
        m_old배경 = cb계정코드.BackColor
        m_old전경 = cb계정코드.ForeColor
        cb계정코드.BackColor = g_작업환경.커서_배경색상
        cb계정코드.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb계정코드_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb계정코드.Leave
        cb계정코드.BackColor = m_old배경
        cb계정코드.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Enter resolves the typed account through g_작업환경.get계정 and rejects 보통예금 unless the setting
    ''' allows it. It then sets the fee button caption. Unlike the other handlers it does not test
    ''' m_bDoEvents first.
    ''' </summary>
    Private Sub cb계정코드_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb계정코드.KeyDown
        Dim strSplit() As String
        Dim b관계 As Boolean
        Dim str계정 As String
        Dim str결과 As String

        Try

            Select Case e.KeyValue
                Case Keys.Return, Keys.Enter, Keys.PageDown
                    ' Cleared so that rewriting cb계정코드.Text does not rerun SelectedIndexChanged.
                    ' check현금계정코드 and autoMake적요 are called directly below instead.
                    m_bDoEvents = False
                    str계정 = Trim(cb계정코드.Text)
                    b관계 = False


                    If str계정 <> "" Then

                        ' Text already holding = is treated as resolved, so lookup is skipped and
                        ' focus goes to the total.
                        If InStr(str계정, "=") > 0 Then
                            b관계 = True
                        End If
                    End If

                    If b관계 = True Then
                        ed합계금액.Focus()
                        GoTo EVENT_END
                    End If


                    If str계정 <> "" Then

                        str결과 = g_작업환경.get계정(str계정)

                        If str결과 <> "" Then

                            ' Blocked results empty the combo and jump to EVENT_END, so focus
                            ' stays on the account box.
                            If g_작업환경.b입출금전표_계정과목_보통예금사용여부 = False And _
                                cls공통.getSplitValue(str결과, 1) = cls계정코드.보통예금 Then
                                cb계정코드.Text = ""

                                MsgBox("계정과목에 보통예금은 사용할 수 없습니다." & vbCrLf & vbCrLf & _
                                        "은행계좌에 대한 입/출금은 은행계좌를 선택하여 처리합니다." & vbCrLf & vbCrLf & _
                                        "1. 현금을 은행계좌에 입금할 경우" & vbCrLf & _
                                        "   입금전표: 계정과목=현금, 합계금액=입금액, 은행금액=입금액 (입금될 계좌선택)" & vbCrLf & vbCrLf & _
                                        "2. 외상매출금이 은행계좌로 입금된 경우" & vbCrLf & _
                                        "   입금전표: 계정과목=외상매출금, 합계금액=입금액, 은행금액=입금액(입금된 계좌선택)")

                                GoTo EVENT_END

                            End If

                            cb계정코드.Text = str결과

                            autoMake적요(True)
                            strSplit = str결과.Split("=")

                            ' A result like "a=b" splits into two parts, so UBound is 1 and focus
                            ' moves to the total; a result without = leaves the focus here.
                            If UBound(strSplit) >= 1 Then
                                ed합계금액.Focus()
                                ed합계금액.SelectAll()
                            End If

                            check현금계정코드()


                        Else


                            ' An unknown account clears the summary text.
                            ed적요.Text = ""
                        End If

                    End If

                    ' Uses the values stored in m_전표, not the boxes. A 출금 with account number and
                    ' bank amount but no card makes the fee editable. Its caption is 송금수수료 unless
                    ' the account is cash.
                    If m_전표.전표종류 = cls전표종류.출금 Then
                        If m_전표.계좌번호 <> "" And m_전표.은행금액 <> 0 And _
                            m_전표.카드번호 = "" And m_전표.카드금액 = 0 Then
                            ed수수료.ReadOnly = False
                            If m_전표.계정코드 = cls계정코드.현금 Then
                                btn카드수수료계산.Text = "지급수수료(F9)"
                            Else
                                btn카드수수료계산.Text = "송금수수료(F9)"
                            End If
                        Else
                            btn카드수수료계산.Text = "지급수수료(F9)"
                        End If
                    Else
                        btn카드수수료계산.Text = "지급수수료(F9)"
                    End If


                    m_bDoEvents = True


                Case Keys.PageUp
                    cb거래처코드.Focus()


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

EVENT_END:


        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Restores the flag on every path, including the GoTo jumps and the Catch.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Same shared colour save as the other Enter handlers; the matching Leave restores it.
    ''' </summary>
    Private Sub ed공급가액_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액.Enter
        m_old배경 = ed공급가액.BackColor
        m_old전경 = ed공급가액.ForeColor
        ed공급가액.BackColor = g_작업환경.커서_배경색상
        ed공급가액.ForeColor = g_작업환경.커서_전경색상

    End Sub

    Private Sub ed공급가액_leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액.Leave
        ed공급가액.BackColor = m_old배경
        ed공급가액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Enter or Down steps forward to VAT, Up or PageUp back to the account; the function keys
    ''' match the other fields.
    ''' </summary>
    Private Sub ed공급가액_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed공급가액.KeyDown

        Try


            Select Case e.KeyValue
                Case Keys.Return, Keys.Enter, Keys.Down, Keys.PageDown
                    ed부가세.Focus()

                Case Keys.Up, Keys.PageUp
                    cb계정코드.Focus()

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


        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
