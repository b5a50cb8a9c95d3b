Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the screen into m_전표 through getDialogItems and compares it with m_이전전표 over 21
    ''' fields. Any difference gives True, but a voucher with both an empty summary and an empty
    ''' client always counts as unmodified.
    ''' </summary>
    Private Function check수정된자료() As Boolean
        check수정된자료 = False
        getDialogItems()
        ' A new voucher has no earlier copy, so its date and type are copied into m_이전전표 first.
        ' Changing only those two on a new voucher is then never seen as a change.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            m_이전전표.거래일자 = m_전표.거래일자
            m_이전전표.전표종류 = m_전표.전표종류
        End If
        If m_이전전표.거래일자 <> m_전표.거래일자 Or _
        m_이전전표.전표종류 <> m_전표.전표종류 Or _
        m_이전전표.거래처코드 <> m_전표.거래처코드 Or _
        m_이전전표.계정코드 <> m_전표.계정코드 Or _
        m_이전전표.공급가액 <> m_전표.공급가액 Or _
        m_이전전표.부가세 <> m_전표.부가세 Or _
        m_이전전표.합계금액 <> m_전표.합계금액 Or _
        m_이전전표.상대계정코드 <> m_전표.상대계정코드 Or _
        m_이전전표.상대계정금액 <> m_전표.상대계정금액 Or _
        m_이전전표.현금금액 <> m_전표.현금금액 Or _
        m_이전전표.은행금액 <> m_전표.은행금액 Or _
        m_이전전표.계좌번호 <> m_전표.계좌번호 Or _
        m_이전전표.카드거래종류 <> m_전표.카드거래종류 Or _
        m_이전전표.카드금액 <> m_전표.카드금액 Or _
        m_이전전표.카드구분 <> m_전표.카드구분 Or _
        m_이전전표.카드번호 <> m_전표.카드번호 Or _
        m_이전전표.카드수수료율 <> m_전표.카드수수료율 Or _
        m_이전전표.어음금액 <> m_전표.어음금액 Or _
        m_이전전표.어음번호 <> m_전표.어음번호 Or _
        m_이전전표.적요 <> m_전표.적요 Or _
        m_이전전표.비고 <> m_전표.비고 Then
            check수정된자료 = True
        End If
        ' This override runs after the comparison. A voucher with 적요 and 거래처코드 both blank returns
        ' False even if amounts were typed.
        If m_전표.적요 = "" AndAlso m_전표.거래처코드 = "" Then
            check수정된자료 = False
        End If
    End Function

    ''' <summary>
    ''' saveConfig runs before any prompt, so settings are saved even when the close is then
    ''' cancelled. Only 추가 and 수정 are asked for confirmation; every other work type closes without a
    ''' prompt.
    ''' </summary>
    Private Sub frm2110_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        saveConfig()
        e.Cancel = False
        Try
            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가, DatabaseManager.cls작업종류.수정
                    ' VB's And evaluates both sides, so check수정된자료 (and with it getDialogItems)
                    ' runs even when the voucher was already saved. The prompt appears only when
                    ' it is unsaved and modified.
                    If Not m_b전표저장됨 And check수정된자료() Then
                        If MsgBox("수정된 자료를 저장하지 않았습니다." + vbCrLf + vbCrLf + _
                        "정말로 창을 닫으시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                            ' Any answer other than Yes keeps the form open and leaves before the
                            ' status reset, dispose0093 and m_bClosing below.
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                Case Else
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
        ' Reached after a Yes, for non-editing work types, and also after a caught exception, so
        ' those paths still clear the work status and set m_bClosing.
        cls작업상태.update작업상태(ScreenId, "")
        Call dispose0093()
        m_bClosing = True
    End Sub

    Private Sub frm2110_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Opacity = 30
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm2110_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' Every activation restarts the screen-saver timer and clears the work status. bFirstTime
    ''' limits the initial focus choice to the first activation.
    ''' </summary>
    Private Sub frm2110_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        Try
            If bFirstTime Then
                Select Case m_str작업종류
                    ' A new voucher starts on the client combo, an edit on the total amount, and
                    ' any other work type on the remarks box.
                    Case DatabaseManager.cls작업종류.추가
                        Me.cb거래처코드.Focus()
                        If g_작업환경.b한글IME = True Then
                            cb거래처코드.ImeMode = ImeMode.Hangul
                        End If
                    Case DatabaseManager.cls작업종류.수정
                        Me.ed합계금액.Focus()
                    Case Else
                        Me.ed비고.Focus()
                End Select
                bFirstTime = False
            End If

            Me.Opacity = 100
            cls작업상태.update작업상태(ScreenId, "")
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

        Call dispose0093()
    End Sub

    ''' <summary>
    ''' m_bDoEvents stays False while initForms fills the controls, so handlers that test it ignore
    ''' those changes. On a False result or an exception the form flags an error and closes with the
    ''' flag still False, so the save buttons do nothing.
    ''' </summary>
    Private Sub frm2110_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            If initForms() = False Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            m_b오류발생 = True
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Both save buttons are ignored until loading has finished. The cancel button below has no
    ''' such guard.
    ''' </summary>
    Private Sub btn저장후계속_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후계속.Click
        If m_bDoEvents = False Then Exit Sub

        process저장후계속()
    End Sub

    Private Sub btn저장후닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장후닫기.Click
        If m_bDoEvents = False Then Exit Sub

        process저장후닫기()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        process닫기()
    End Sub

    ''' <summary>
    ''' Recomputes VAT and total from the supply amount. For example, 10000 with tax checked and a
    ''' rate of 10 gives VAT 1000 and total 11000. Exit Sub inside the Try leaves the whole method,
    ''' so the trailing reset and redistribution are skipped when events are off.
    ''' </summary>
    Private Sub ed공급가액_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed공급가액.TextChanged
        Dim val공급가액 As Double
        Dim val부가세 As Double
        Dim val합계금액 As Double

        Try
            If m_bDoEvents = False Then Exit Sub

            val공급가액 = CType(checknull(ed공급가액.Text, "D"), Double)
            If chk세액.Checked Then
                val부가세 = val공급가액 * (g_작업환경.d부가세율 / 100)
            Else
                val부가세 = 0
            End If
            val합계금액 = val공급가액 + val부가세
            ' Turning events off before writing keeps the ed부가세 and ed합계금액 handlers from
            ' recalculating back into this field.
            Me.m_bDoEvents = False
            ed부가세.Text = format_internal(val부가세)
            ed합계금액.Text = format_internal(val합계금액)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

        ' Once the flag is back on, the payment fields are redistributed against the new total.
        Me.m_bDoEvents = True
        기타금액자동대입()
    End Sub

    ''' <summary>
    ''' Only the total follows a VAT edit, and the supply amount is kept. For example, supply 10000
    ''' and VAT 900 give a total of 10900.
    ''' </summary>
    Private Sub ed부가세_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed부가세.TextChanged
        Dim val공급가액 As Double
        Dim val부가세 As Double
        Dim val합계금액 As Double

        Try
            If m_bDoEvents = False Then Exit Sub

            val공급가액 = CType(checknull(ed공급가액.Text, "D"), Double)
            val부가세 = CType(checknull(ed부가세.Text, "D"), Double)
            val합계금액 = val공급가액 + val부가세
            Me.m_bDoEvents = False
            ed합계금액.Text = format_internal(val합계금액)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

        Me.m_bDoEvents = True
        기타금액자동대입()
    End Sub

    ''' <summary>
    ''' Makes the payment fields add up to 합계 + 운반비. Each active field is set to that target minus
    ''' the other four, in the order 상대계정, 현금, 은행, 카드, 어음, and later fields use the values already
    ''' updated above them.
    ''' </summary>
    Private Sub 기타금액자동대입()
        Dim val합계금액 As Double
        Dim val상대계정금액 As Double
        Dim val현금금액 As Double
        Dim val은행금액 As Double
        Dim val카드금액 As Double
        Dim val어음금액 As Double
        Dim val운반비 As Double

        Try
            Me.m_bDoEvents = False
            val합계금액 = CType(checknull(Trim(ed합계금액.Text), "D"), Double)
            val운반비 = CType(checknull(Trim(ed운반비.Text), "D"), Double)
            val상대계정금액 = CType(checknull(Trim(ed상대계정금액.Text), "D"), Double)
            val현금금액 = CType(checknull(ed현금금액.Text, "D"), Double)
            val은행금액 = CType(checknull(ed은행금액.Text, "D"), Double)
            val카드금액 = CType(checknull(ed카드금액.Text, "D"), Double)
            val어음금액 = CType(checknull(ed어음금액.Text, "D"), Double)
            ' The contra-account amount is recomputed only when it is already nonzero. A zero
            ' leaves it out of the distribution.
            If val상대계정금액 <> 0 Then
                val상대계정금액 = val합계금액 + val운반비 - (val어음금액 + val현금금액 + val은행금액 + val카드금액)
                ed상대계정금액.Text = format_internal(val상대계정금액)
            End If
            ' And binds tighter than Or, so cash is recomputed when it is nonzero or when every
            ' other field is zero. For example, total 11000 with all fields zero puts 11000 into
            ' cash. With cash 5000 and bank 2000, cash becomes 11000 - 2000 = 9000 and bank then
            ' stays 11000 - 9000 = 2000.
            If val현금금액 <> 0 Or val상대계정금액 = 0 And val은행금액 = 0 And val카드금액 = 0 And val어음금액 = 0 Then
                val현금금액 = val합계금액 + val운반비 - (val상대계정금액 + val어음금액 + val은행금액 + val카드금액)
                ed현금금액.Text = format_internal(val현금금액)
            End If
            ' A chosen account number also brings the bank amount into the distribution, even when
            ' it is zero.
            If val은행금액 <> 0 Or Not cb계좌번호.Text = "" Then
                val은행금액 = val합계금액 + val운반비 - (val상대계정금액 + val현금금액 + val어음금액 + val카드금액)
                ed은행금액.Text = format_internal(val은행금액)
            End If
            If val카드금액 <> 0 Then
                val카드금액 = val합계금액 + val운반비 - (val상대계정금액 + val현금금액 + val은행금액 + val어음금액)
                ed카드금액.Text = format_internal(val카드금액)
            End If
            If val어음금액 <> 0 Then
                val어음금액 = val합계금액 + val운반비 - (val상대계정금액 + val현금금액 + val은행금액 + val카드금액)
                ed어음금액.Text = format_internal(val어음금액)
            End If
            ' All five fields are rewritten at the end, so unchanged values are reformatted too.
            ed상대계정금액.Text = format_internal(val상대계정금액)
            ed현금금액.Text = format_internal(val현금금액)
            ed은행금액.Text = format_internal(val은행금액)
            ed카드금액.Text = format_internal(val카드금액)
            ed어음금액.Text = format_internal(val어음금액)
        Catch ex As Exception
            ' The flag is restored before rethrowing, so a failure here does not leave the form
            ' ignoring its events. Only the message is kept in the new exception.
            m_bDoEvents = True
            Throw New Exception(ex.Message)
        End Try
        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Splits the total back into supply and VAT when tax is checked. For example, 11000 at rate 10
    ''' gives round(11000 / 1.1) = 10000 supply and 1000 VAT. Taking VAT as the difference keeps
    ''' supply + VAT equal to the total after rounding.
    ''' </summary>
    Private Sub ed합계금액_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed합계금액.TextChanged
        Dim val합계금액 As Double
        Dim val공급가액 As Double
        Dim val부가세 As Double
        Dim val운반비 As Double

        Try
            If m_bDoEvents = False Then Exit Sub
            g_작업환경.화면보호기_시작시간 = Date.Now
            val합계금액 = CType(checknull(ed합계금액.Text, "D"), Double)
            val운반비 = CType(checknull(Trim(ed운반비.Text), "D"), Double)
            If chk세액.Checked Then
                val공급가액 = round_internal(val합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
                val부가세 = val합계금액 - val공급가액
            Else
                val공급가액 = val합계금액
                val부가세 = 0
            End If
            Me.m_bDoEvents = False
            ed공급가액.Text = format_internal(val공급가액)
            ed부가세.Text = format_internal(val부가세)
            ' When the second part of the account code is the cash code, or the account is fixed,
            ' the whole 합계 + 운반비 goes to bank. Otherwise a fixed card takes it, and if neither
            ' applies the fields are left for the redistribution below.
            If getSplitValue(Trim(cb계정코드.Text), 1) = cls계정코드.현금 Or chk계좌고정.Checked Then
                ed현금금액.Text = ""
                ed은행금액.Text = format_internal(val합계금액 + val운반비)
                ed카드금액.Text = ""
            ElseIf Not chk계좌고정.Checked And chk카드고정.Checked Then
                ed현금금액.Text = ""
                ed은행금액.Text = ""
                ed카드금액.Text = format_internal(val합계금액 + val운반비)
            End If
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

        Me.m_bDoEvents = True
        기타금액자동대입()
    End Sub

    ''' <summary>
    ''' Items read "name=code". The loop selects each item in turn and stops on the one whose second
    ''' part equals the code, so a match stays selected.
    ''' </summary>
    Private Sub updateCombo거래처코드(ByVal str거래처명 As String, ByVal str거래처코드 As String)
        Dim i As Integer
        Dim strArray() As String
        Dim str선택거래처 As String

        For i = 0 To cb거래처코드.Items.Count - 1
            cb거래처코드.SelectedIndex = i
            strArray = (cb거래처코드.Text).Split("="c)
            If UBound(strArray) >= 1 Then
                If strArray(1) = str거래처코드 Then
                    Exit For
                End If
            End If
        Next
        ' When no match is found the loop ends with i equal to Count, and this also holds for an
        ' empty list. A new "name=code" item is then added and shown.
        If i = cb거래처코드.Items.Count Then
            str선택거래처 = str거래처명 + "=" + str거래처코드
            cb거래처코드.Items.Add(str선택거래처)
            cb거래처코드.Text = str선택거래처
        End If
    End Sub

    Private Sub btn계정코드_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn계정코드.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            process계정코드등록()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Events are off while 현금계산및대입 writes, so the amount handlers do not cascade. Any exception is
    ''' dropped without a message, and the flag is turned back on either way.
    ''' </summary>
    Private Sub process현금금액()
        Try
            m_bDoEvents = False
            Call 현금계산및대입()
            Me.ed현금금액.Focus()
        Catch ex As Exception
        End Try

        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' When single-account use is set, the account combo is dropped down instead of opening the
    ''' bank dialog. A disabled bank field does nothing.
    ''' </summary>
    Private Sub process은행금액()
        Dim frmBank As BankTransactionForm
        Try
            If Not Me.ed은행금액.Enabled Then Exit Sub

            If g_작업환경.b단일계좌사용 Then
                With Me.cb계좌번호
                    .Focus()
                    .DroppedDown = True
                End With
                Exit Sub
            End If

            ' A zero bank amount is filled first, and getDialogItems then reads it, so the dialog
            ' receives it in m_d은행금액.
            If CType(checknull(Trim(ed은행금액.Text), "D"), Double) = 0 Then
                Call 은행금액대입()
            End If

            getDialogItems()
            ' The dialog needs both a client and an account code. Either one missing stops with a
            ' message.
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If m_전표.계정코드 = "" Then
                MsgBox("계정과목이 지정되지 않았습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            frmBank = New BankTransactionForm
            frmBank.m_str작업종류 = m_str작업종류
            frmBank.m_거래일자 = m_전표.거래일자
            frmBank.m_전표번호 = m_전표.전표번호
            frmBank.m_전표종류 = m_전표.전표종류
            frmBank.m_전표종류명 = m_전표.전표종류명
            frmBank.m_전표보조종류 = m_전표.전표보조종류
            frmBank.m_n입출금구분 = m_전표.get입출금구분()
            frmBank.m_적요 = m_전표.적요
            frmBank.m_d은행금액 = m_전표.은행금액
            frmBank.ShowDialog()
            ' The dialog's total and first account are copied back whether or not anything changed
            ' in it. The combo text is built as "number=name=bank".
            ed은행금액.Text = format_internal(frmBank.m_d합계금액)
            cb계좌번호.Text = frmBank.m_str첫번째계좌번호 + "=" + frmBank.m_str첫번째계좌명 + "=" + frmBank.m_str첫번째계좌은행명
            ed은행금액.Focus()
            VoucherEntryForm.m_bFinished = False
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same steps as the bank flow with the card dialog, and also passes the client and
    ''' card trade kind.
    ''' </summary>
    Private Sub process카드금액()
        Dim frmCard As CardAmountForm
        Try
            If Not Me.ed카드금액.Enabled Then Exit Sub

            If g_작업환경.b단일카드사용 Then
                With Me.cb카드번호
                    .Focus()
                    .DroppedDown = True
                End With
                Exit Sub
            End If

            If CType(checknull(Trim(ed카드금액.Text), "D"), Double) = 0 Then
                Call 카드금액대입()
            End If

            getDialogItems()
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If m_전표.계정코드 = "" Then
                MsgBox("계정과목이 지정되지 않았습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            frmCard = New CardAmountForm
            frmCard.m_str작업종류 = m_str작업종류
            frmCard.m_거래일자 = m_전표.거래일자
            frmCard.m_전표번호 = m_전표.전표번호
            frmCard.m_전표종류 = m_전표.전표종류
            frmCard.m_전표종류명 = m_전표.전표종류명
            frmCard.m_전표보조종류 = m_전표.전표보조종류
            frmCard.m_거래처코드 = m_전표.거래처코드
            frmCard.m_카드거래종류 = m_전표.카드거래종류
            frmCard.m_적요 = m_전표.적요
            frmCard.m_d카드금액 = m_전표.카드금액
            frmCard.ShowDialog()
            ' Unlike the bank flow, the amount, card, fee rate and fee are taken back only when
            ' the dialog reports a modification.
            If frmCard.m_bModified Then
                ed카드금액.Text = format_internal(frmCard.m_d합계금액)
                cb카드번호.Text = frmCard.m_str첫번째카드구분 + "=" + frmCard.m_str첫번째카드번호 + "=" + frmCard.m_str첫번째카드명
                ed카드수수료율.Text = frmCard.m_d카드수수료율
                ed수수료.Text = format_internal(frmCard.m_d카드수수료)
            End If
            ed카드금액.Focus()
            VoucherEntryForm.m_bFinished = False
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Only marks the entry as unfinished when the bill field is enabled. No dialog is opened.
    ''' </summary>
    Private Sub process어음금액()
        Try
            If Not Me.ed어음금액.Enabled Then Exit Sub

            VoucherEntryForm.m_bFinished = False
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Builds the summary text from the screen values. With b덮어쓰기 False, text already in the box is
    ''' kept. Nothing is written unless both the client name and the account code are set.
    ''' </summary>
    Private Sub autoMake적요(Optional ByVal b덮어쓰기 As Boolean = True)
        Dim str전표구분 As String
        Dim str적요 As String

        Try
            If Not b덮어쓰기 And Not (Trim(ed적요.Text) = "") Then Exit Sub

            getDialogItems()
            If m_전표.거래처명 = "" Or m_전표.계정코드 = "" Then
                Exit Sub
            End If
            str적요 = ""
            If (m_전표.거래처명 <> "") Then
                Select Case m_전표.전표종류
                    Case cls전표종류.입금
                        str전표구분 = "입금: "
                        m_전표.표시전표종류명 = "입금"
                        ' By precedence this reads (card trade and card > cash + bank) or bill >
                        ' cash + bank or a nonzero contra amount. For example, card 8000 against
                        ' cash 0 and bank 0 turns 입금 into 대체입금.
                        If m_전표.카드거래종류 = cls카드거래종류.거래 And m_전표.카드금액 > _
                        m_전표.현금금액 + m_전표.은행금액 Or m_전표.어음금액 > _
                        m_전표.현금금액 + m_전표.은행금액 Or m_전표.상대계정금액 <> 0 Then
                            str전표구분 = "대체입금: "
                            m_전표.표시전표종류명 = "대체입금"
                        End If
                        str적요 = m_전표.거래처명 + "에서"
                    Case cls전표종류.출금
                        str전표구분 = "출금: "
                        m_전표.표시전표종류명 = "출금"
                        If m_전표.카드거래종류 = cls카드거래종류.거래 And m_전표.카드금액 > _
                        m_전표.현금금액 + m_전표.은행금액 Or m_전표.어음금액 > _
                        m_전표.현금금액 + m_전표.은행금액 Or m_전표.상대계정금액 <> 0 Then
                            str전표구분 = "대체출금: "
                            m_전표.표시전표종류명 = "대체출금"
                        End If
                        str적요 = m_전표.거래처명 + "에"
                    ' Any type other than 입금 or 출금 writes a fixed notice into the summary and
                    ' stops.
                    Case Else
                        str적요 = "전표종류 알수 없음"
                        ed적요.Text = str적요
                        Exit Sub
                End Select
            End If
            ' The account name always follows the client part, for example "입금: " + client + "에서 "
            ' + account name. Then at most one of the contra-account, credit-card or
            ' deposit/withdrawal phrases is added, in that priority.
            str적요 = str적요 + " " + m_전표.계정명
            If m_전표.상대계정금액 <> 0 Then
                str적요 = str적요 + "을(를) " + m_전표.상대계정명 + "으로 "
            ElseIf m_전표.카드번호 <> "" And _
                        m_전표.카드거래종류 = cls카드거래종류.거래 Then
                str적요 = str적요 + "을(를) 신용카드로(" + m_전표.카드명 + ")"
            ElseIf m_전표.카드번호 <> "" And _
                        m_전표.카드거래종류 = cls카드거래종류.입출금 Then
                If m_전표.전표종류 = cls전표종류.입금 Then
                    str적요 = str적요 + " 입금"
                Else
                    str적요 = str적요 + " 출금"
                End If
            End If
            ' A non-empty account number adds the bank name and number in parentheses at the end.
            If m_전표.계좌번호 <> "" Then
                str적요 = str적요 + "(" + m_전표.은행명 + " " + m_전표.계좌번호 + ")"
            End If
            ed적요.Text = str전표구분 + str적요
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Parses the fee rate and writes it back, which normalises the text. The fee is then
    ''' round(card amount × rate / 100), for example 100000 at 2.5 gives 2500.
    ''' </summary>
    Private Sub 카드수수료구하기()
        Dim val수수료율 As Double
        Dim val수수료 As Double

        val수수료율 = CType(checknull(ed카드수수료율.Text, "D"), Double)
        ed카드수수료율.Text = val수수료율
        val수수료 = round_internal(CType(checknull(ed카드금액.Text, "D"), Double) * (val수수료율 / 100))
        ed수수료.Text = format_internal(val수수료)
    End Sub


    ''' <summary>
    ''' 입금 vouchers go to the card-sales deposit path, and every other type goes to the card-payment
    ''' withdrawal path.
    ''' </summary>
    Private Sub process카드수수료계산()
        Select Case m_str전표종류
            Case cls전표종류.입금
                Call process카드매출입금처리()
            Case Else
                Call process카드대금출금처리()
        End Select
    End Sub

    ''' <summary>
    ''' Returns False for a non-입금 voucher (with a message) and on an exception. Without 대금입금결제 it
    ''' only zeroes the fee and returns True.
    ''' </summary>
    Private Function process카드매출입금처리() As Boolean
        Dim val은행금액, val수수료 As Double
        Try
            If m_str전표종류 <> cls전표종류.입금 Then
                MsgBox("입금 전표에서만 사용할 수 있는 기능입니다.", MsgBoxStyle.Information)
                Exit Function
            End If

            If Me.rb대금입금결제.Checked = False Then
                ed수수료.Text = "0"
                Return True
            End If

            ' With a single card, the fee is recomputed from the rate before it is read. Otherwise
            ' the fee already on screen is used.
            If g_작업환경.b단일카드사용 Then
                Call 카드수수료구하기()
            End If
            val수수료 = CType(checknull(ed수수료.Text, "D"), Double)
            ' The bank receives the total less the fee and the card amount is zeroed. For example,
            ' total 100000 and fee 2500 give bank 97500.
            val은행금액 = CType(checknull(ed합계금액.Text, "D"), Double) - val수수료
            ed은행금액.Text = format_internal(val은행금액)
            ed카드금액.Text = "0"
            ' A missing account only gives a notice. The amounts stay set and the function still
            ' returns True.
            If Trim(cb계좌번호.Text) = "" Then
                MsgBox("선택한 카드사(카드번호)에 계좌번호가 지정되지 않았습니다." + vbCrLf + vbCrLf + _
                       "계좌번호를 직접 선택하십시오.", _
                       MsgBoxStyle.Information)
            End If
            ed수수료.Focus()
            Return True
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

        Return False
    End Function

End Class
