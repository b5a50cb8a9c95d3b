' Loads a saved voucher into the entry controls, prepares the form for add, edit or view mode, and
' saves vouchers inside a database transaction. initForms drives setup: it sets the date and
' number for the mode, fills the controls through setDialogItems, snapshots the loaded voucher
' into m_이전전표, and ends with setAuthority, which gates the save buttons by user permission.
' process저장후계속 validates the input and then calls process전표추가. process전표갱신 deletes the m_이전전표
' record and writes m_전표 in its place. Both save paths write related ledger records through
' cls자동분개, commit or roll back, log a start and a result line, and refresh the list grid of
' Dialog2100 when the caller is "2100".
Option Strict Off
Option Explicit On

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every control from m_전표 after reloading it from its date and number. The function's
    ''' result is only ever set to True, so failures show up as exceptions rather than as a False
    ''' return.
    ''' </summary>
    Private Function setDialogItems() As Boolean
        setDialogItems = True

        ' A zero number means no voucher is selected. The controls are cleared before throwing so
        ' that no stale values from an earlier voucher stay on screen.
        If m_전표.전표번호 = 0 Then
            initDialogItems()
            Throw New System.Exception("전표번호가 지정되지 않았습니다.")
        End If

        ' Reloads the full record into m_전표 itself, using the 거래일자 and 전표번호 already set on it as
        ' keys.
        m_전표.get전표레코드(m_전표)

        set제목()

        dt거래일자.Value = m_전표.거래일자
        ed전표번호.Text = m_전표.전표번호

        ed이전전표.Text = ""
        llb이전전표.Enabled = False
        ' The previous-voucher link is usable only when a previous voucher number exists. It was
        ' disabled just above, so a voucher without one leaves the link off.
        If m_전표.이전전표번호 <> 0 Then
            ed이전전표.Text = m_전표.이전전표번호
            llb이전전표.Enabled = True
        End If

        ucb전표종류.Text = m_전표.전표종류명
        ucb전표종류.Value = m_전표.전표종류

        ' Combo texts follow the "name=code" pattern used for the other code combos in this form.
        cb거래처코드.Text = m_전표.거래처명 & "=" & m_전표.거래처코드
        lb전화.Text = m_전표.긴급전화
        ' The emergency phone is preferred; the regular phone is shown only when the emergency
        ' field is empty.
        If m_전표.긴급전화 = "" Then lb전화.Text = m_전표.전화

        Call setDialog외상잔액(m_전표.거래처코드)

        cb계정코드.Text = m_전표.계정명 & "=" & m_전표.계정코드

        ed공급가액.Text = cls작업환경.format_internal((m_전표.공급가액))
        ' The VAT checkbox is only switched on here. With zero VAT this block leaves the checkbox
        ' and the VAT field's ReadOnly state as they were before the call.
        If m_전표.부가세 <> 0# Then
            chk세액.Checked = True
            ed부가세.ReadOnly = Not chk세액.Checked
        End If
        ed부가세.Text = cls작업환경.format_internal((m_전표.부가세))
        ed합계금액.Text = cls작업환경.format_internal((m_전표.합계금액))
        ed운반비.Text = cls작업환경.format_internal((m_전표.운반비))

        If m_전표.상대계정코드 <> "" Then
            cb상대계정코드.Text = m_전표.상대계정명 & "=" & m_전표.상대계정코드
            ed상대계정금액.Text = cls작업환경.format_internal((m_전표.상대계정금액))
        Else
            cb상대계정코드.Text = ""
            ed상대계정금액.Text = ""
        End If

        ' The counter-account amount can be edited only when a counter account is set, which
        ' matches the text cleared in the Else branch above.
        ed상대계정금액.ReadOnly = True
        If m_전표.상대계정코드 <> "" Then ed상대계정금액.ReadOnly = False

        ed현금금액.Text = cls작업환경.format_internal((m_전표.현금금액))
        ed은행금액.Text = cls작업환경.format_internal((m_전표.은행금액))
        ' The account combo text is "number=name=bank". The bank label must hold only the bank
        ' name before set계좌잔액 runs, because that call appends the balance to it.
        If m_전표.계좌번호 <> "" Then
            cb계좌번호.Text = m_전표.계좌번호 & "=" & m_전표.계좌명 & "=" & m_전표.은행명
            lb은행명.Text = m_전표.은행명
            call set계좌잔액(m_전표.거래일자, m_전표.계좌번호)
        Else
            cb계좌번호.Text = ""
            lb은행명.Text = ""
        End If

        ' Card-trade vouchers lock the fee button, fee and rate fields. Any other card kind, such
        ' as a card payment deposit, makes them editable.
        If m_전표.카드거래종류 = cls카드거래종류.거래 Then
            rb카드거래.Checked = True
            btn카드수수료계산.Enabled = False
            ed수수료.ReadOnly = True
            ed카드수수료율.ReadOnly = True
        Else
            rb대금입금결제.Checked = True
            btn카드수수료계산.Enabled = True
            ed수수료.ReadOnly = False
            ed카드수수료율.ReadOnly = False
        End If

        ' A withdrawal paid from a bank account with no card part gets an editable fee field, and
        ' the button caption depends on the account. Example: 출금, account set, 은행금액 50000, no card
        ' number, 카드금액 0 and 계정코드 현금 gives "지급수수료(F9)". Any other account gives "송금수수료(F9)". If
        ' any condition fails, the caption falls back to "지급수수료(F9)".
        If m_전표.전표종류 = cls전표종류.출금 _
                And m_전표.계좌번호 <> "" _
                And m_전표.은행금액 <> 0 _
                And m_전표.카드번호 = "" _
                And m_전표.카드금액 = 0 Then
            ed수수료.ReadOnly = False
            If m_전표.계정코드 = cls계정코드.현금 Then
                btn카드수수료계산.Text = "지급수수료(F9)"
            Else
                btn카드수수료계산.Text = "송금수수료(F9)"
            End If
        Else
            btn카드수수료계산.Text = "지급수수료(F9)"
        End If

        ed카드금액.Text = cls작업환경.format_internal((m_전표.카드금액))
        ' Trim makes a card number that is only blanks count as no card.
        If Trim(m_전표.카드번호) <> "" Then
            cb카드번호.Text = m_전표.카드구분 & "=" & m_전표.카드번호 & "=" & m_전표.카드명 & "=" & m_전표.카드은행명
            lb카드은행명.Text = m_전표.카드은행명
        Else
            cb카드번호.Text = ""
            lb카드은행명.Text = ""
        End If

        ed카드수수료율.Text = m_전표.카드수수료율
        ed수수료.Text = cls작업환경.format_internal((m_전표.카드수수료))

        ed어음금액.Text = cls작업환경.format_internal((m_전표.어음금액))
        ed어음번호.Text = m_전표.어음번호

        ed적요.Text = m_전표.적요
        ed비고.Text = m_전표.비고
    End Function

    ''' <summary>
    ''' Toggles only the two save buttons. Other fields keep their own enabled and read-only state.
    ''' </summary>
    Private Sub enableDialogItems(ByVal bVal As Boolean)
        btn저장후계속.Enabled = bVal
        btn저장후닫기.Enabled = bVal
    End Sub

    ''' <summary>
    ''' When both single-account and single-card settings are on, no number is fetched. Add mode
    ''' zeroes the number, and edit mode keeps the loaded one. Otherwise a new number is always
    ''' requested and a zero result throws. In both cases the resulting number is displayed.
    ''' </summary>
    Private Sub assign전표번호()
        If g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용 Then
            If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then m_전표.전표번호 = 0
        Else
            If set신규전표번호() = False Then
                Throw New System.Exception("신규 전표번호를 구할 수 없습니다." _
                        & "잠시 후에 다시 시도하여주십시오.")
            End If
        End If

        dis전표번호()
    End Sub

    ''' <summary>
    ''' Requests a new number for this screen and the voucher date. m_전표.전표번호 is overwritten even
    ''' when the request fails, so a failure leaves it at 0.
    ''' </summary>
    Private Function set신규전표번호() As Boolean
        m_전표.전표번호 = cls전표.get신규전표번호(ScreenId, m_전표.거래일자, "")

        If m_전표.전표번호 = 0 Then
            set신규전표번호 = False
            Exit Function
        End If
        set신규전표번호 = True
    End Function

    Private Sub dis전표번호()
        ed전표번호.Text = m_전표.전표번호
    End Sub

    Private Sub setToolTips()
        ToolTip1.SetToolTip(cb거래처코드, "거래처를 선택하십시오." & vbCrLf _
                & "사무용품과 같이 거래처가 필요없는 전표는 엔터키를 누르면 됩니다." & vbCrLf _
                & vbCrLf _
                & "거래처명을 입력하고 엔터키를 누르면 검색된 거래처가 표시됩니다." & vbCrLf _
                & "검색된 거래처가 1개이면 자동선택됩니다.")
        ToolTip1.SetToolTip(ucb전표종류, "전표종류를 선택하십시오." & vbCrLf _
                & "- 현금을 은행계좌에 [입금]하려면 전표종류에서 [입금]을 선택하고" & vbCrLf _
                & "거래처는 [자사]를 계정과목은 [현금]을 합계금액에는 [입금액]을 입력하고" & vbCrLf _
                & "은행계좌는 [입금될계좌]를 선택하십시오." & vbCrLf _
                & "- 현금을 은행계좌에서 [출금]하려면 전표종류에서 [출금]을 선택하고" & vbCrLf _
                & "거래처는 [자사]를 계정과목은 [현금]을 합계금액에는 [출금액]을 입력하고" & vbCrLf _
                & "은행계좌는 [출금계좌]를 선택하십시오.")
        ToolTip1.SetToolTip(cb계정코드, "입출금과 관련된 계정과목을 선택하십시오." & vbCrLf _
                & "찾으려는 계정과목과 관련된 단어를 입력한 후 엔터키를 누릅니다." & vbCrLf _
                & vbCrLf _
                & "1. 은행계좌에 현금을 입금할 경우에는 계정과목에 현금을 지정하고" & vbCrLf _
                & "입금될 은행계좌를 선택합니다." & vbCrLf _
                & vbCrLf _
                & "2. 은행계좌에서 현금을 인출할 경우엔 계정과목에 현금을 지정하고" & vbCrLf _
                & "인출할 은행계좌를 선택합니다.")
        ToolTip1.SetToolTip(cb상대계정코드, "선택한 계정과 대체할 계정을 지정합니다.")
        ToolTip1.SetToolTip(ed상대계정금액, "대체할 금액을 입력합니다." & vbCrLf _
                & "대체계정이 지정되지 않은 경우 [0]을 입력하십시오.")
        ToolTip1.SetToolTip(ed현금금액, "발생된 현금 금액을 입력합니다.")
        ToolTip1.SetToolTip(btn저장후계속, "전표를 저장한 후 입력작업을 계속합니다.")
        ToolTip1.SetToolTip(btn저장후닫기, "전표를 저장한 후 이 화면을 닫습니다.")
        ToolTip1.SetToolTip(btn취소, "현재작업을 취소한 후 이 화면을 닫습니다.")
    End Sub

    ''' <summary>
    ''' Keeps the save-button states chosen by the caller, disables both buttons, and then restores
    ''' each one only if the user has the matching permission. A button therefore ends up enabled
    ''' only if it was already enabled on entry and is allowed. If no permission record is read,
    ''' both buttons stay disabled.
    ''' </summary>
    Private Sub setAuthority()
        Dim bEnabled_저장후계속 As Boolean
        Dim bEnabled_저장후닫기 As Boolean

        bEnabled_저장후계속 = btn저장후계속.Enabled
        bEnabled_저장후닫기 = btn저장후닫기.Enabled

        Call setToolTips()

        btn저장후계속.Enabled = False
        btn저장후닫기.Enabled = False

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 Then
                ' Deny is checked before any grant, so it overrides add, edit and full permissions
                ' by throwing.
                If .have거부권한 Then Throw New System.Exception("이 기능은 사용할 수 없습니다." & _
                        " 프로그램 관리자에게 문의하여 주십시오.")
                If .have추가권한 Then btn저장후계속.Enabled = bEnabled_저장후계속
                If .have수정권한 Then btn저장후닫기.Enabled = bEnabled_저장후닫기
                If .have조회권한 Then
                End If
                If .have모든권한 Then
                    btn저장후계속.Enabled = bEnabled_저장후계속
                    btn저장후닫기.Enabled = bEnabled_저장후닫기
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Resets the form and then sets it up by m_str작업종류. Add mode uses the working date and the
    ''' preset voucher kind and enables both save buttons. Edit mode loads the voucher, assigns a
    ''' number and enables only 저장후닫기. View mode loads the voucher and locks the kind, customer and
    ''' remarks. An unknown mode throws. Returns False only when a detail-record copy in edit mode
    ''' fails.
    ''' </summary>
    Public Function initForms() As Boolean
        m_bModified = False

        initFirst()
        Call initDialogItems()
        btn저장후계속.Enabled = False
        btn저장후닫기.Enabled = False

        ucb전표종류.Enabled = True
        cb거래처코드.Enabled = True
        llb이전전표.Enabled = False

        With m_전표
            Select Case m_str작업종류
                Case DatabaseManager.cls작업종류.추가
                    .거래일자 = g_작업환경.작업일자
                    .전표종류 = m_str전표종류
                    Call assign전표번호()

                    btn저장후계속.Enabled = True
                    btn저장후닫기.Enabled = True

                Case DatabaseManager.cls작업종류.수정
                    .거래일자 = m_거래일자
                    .전표번호 = m_전표번호

                    If setDialogItems() = False Then Return False

                    ' The snapshot must be taken before assign전표번호 may replace the number, so that
                    ' m_이전전표 keeps the original number for the detail copies below and for the
                    ' later delete in process전표갱신.
                    .copyTo(m_이전전표)
                    .assign이전거래일자(m_이전전표)

                    call assign전표번호()

                    ' Example: voucher 15 is loaded and assign전표번호 gives 16. The bank and card
                    ' detail rows of 15 on that date are then copied to 16, so the edited voucher
                    ' starts with its previous details.
                    If (g_작업환경.b단일계좌사용 = False) Then
                        If cls은행계좌내역.copy계좌내역레코드(.거래일자, m_이전전표.전표번호, .전표번호) = False Then Return False
                    End If

                    If (g_작업환경.b단일카드사용 = False) Then
                        If cls카드내역.copy카드내역레코드(.거래일자, m_이전전표.전표번호, m_전표.전표번호) = False Then Return False
                    End If

                    btn저장후닫기.Enabled = True

                ' No save button is enabled in this branch, so setAuthority, which only restores
                ' earlier states, leaves both disabled in view mode.
                Case DatabaseManager.cls작업종류.조회
                    .거래일자 = m_거래일자
                    .전표번호 = m_전표번호

                    If setDialogItems() = False Then Return False
                    ucb전표종류.Enabled = False
                    cb거래처코드.Enabled = False
                    ed비고.ReadOnly = True
                Case Else
                    Throw New System.Exception("작업종류가 지정되지 않았습니다.")
            End Select
        End With

        ' Must run after the mode branches, since it captures the button states they set.
        call setAuthority()
        Return True
    End Function

    ''' <summary>
    ''' Writes the voucher into one row of Dialog2100's list, but only when the caller is "2100".
    ''' Example: with RowCount 4, row 4 fails the check (4 &lt; 5) and throws, while row 3 passes.
    ''' Only the columns named in the Select are written; the loop covers columns 0 to 32.
    ''' </summary>
    Private Sub updateRowSpread전표리스트(ByVal row As Integer, ByVal 전표 As cls전표)
        If m_strCallerID <> "2100" Then Exit Sub

        With Dialog.Dialog2100
            If .spread전표리스트.ActiveSheet.RowCount < row + 1 Then
                Throw New System.Exception("updateRowSpread전표리스트: 잘못된 행 번호입니다.")
            End If

            Dim i As Integer
            For i = 0 To 32
                Dim bSet As Boolean = True
                Dim str스프레드 As String

                Select Case i
                    Case 9      ' 거래일자
                        str스프레드 = 전표.거래일자.ToShortDateString
                    Case 10     ' 거래처명
                        str스프레드 = 전표.거래처명 & "=" & 전표.거래처코드
                    Case 11     ' 전표번호
                        str스프레드 = 전표.전표번호
                    Case 13     ' 전표종류
                        str스프레드 = 전표.전표종류명 & "=" & 전표.전표종류
                    Case 14     ' 계정과목
                        str스프레드 = 전표.계정명 & "=" & 전표.계정코드
                    Case 15     ' 적요
                        str스프레드 = 전표.적요
                    Case 19     ' 합계금액
                        str스프레드 = cls작업환경.format_internal((전표.합계금액))
                    Case 23     ' 외상금액
                        str스프레드 = cls작업환경.format_internal((전표.외상금액))
                    Case 24     ' 현금금액
                        str스프레드 = cls작업환경.format_internal((전표.현금금액))
                    Case 25     ' 계좌금액
                        str스프레드 = cls작업환경.format_internal((전표.은행금액))
                    Case 26     ' 카드금액
                        str스프레드 = cls작업환경.format_internal((전표.카드금액))
                    Case 27     ' 어음금액
                        str스프레드 = cls작업환경.format_internal((전표.어음금액))
                    Case 28     ' 비고
                        str스프레드 = 전표.비고
                    Case 31     ' 폐기여부
                        str스프레드 = 전표.폐기여부
                    Case 32     ' ID
                        str스프레드 = 전표.ID
                    Case Else
                        bSet = False
                        str스프레드 = ""
                End Select
                ' Unlisted columns keep whatever text they already had.
                If bSet Then .spread전표리스트.ActiveSheet.Cells(row, i).Text = str스프레드
            Next i

            ' Deposits turn the row red and withdrawals turn it blue. Other kinds keep their
            ' current row color.
            Select Case 전표.전표종류
                Case cls전표종류.입금
                    .spread전표리스트.ActiveSheet.Rows(row).ForeColor = Color.Red
                Case cls전표종류.출금
                    .spread전표리스트.ActiveSheet.Rows(row).ForeColor = Color.Blue
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Updates the active row, then has Dialog2100 re-read that row into its own m_전표 and refresh
    ''' its detail items and product list.
    ''' </summary>
    Private Sub updateCurrentRowSpread전표리스트(ByVal 전표 As cls전표)
        If m_strCallerID <> "2100" Then Exit Sub

        Dim lRow As Integer

        lRow = Dialog.Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex

        Call updateRowSpread전표리스트(lRow, 전표)

        With Dialog.Dialog2100
            Call .getValuespread전표리스트(lRow)
            Call .setValueDialogItems(.m_전표)

            .displaySpread상품리스트()
        End With
    End Sub

    Private Sub appendRowSpread전표리스트(ByVal 전표 As cls전표)
        If m_strCallerID <> "2100" Then Exit Sub
        Dim lRow As Integer

        ' The new row index equals the old RowCount. It is made active before filling, so
        ' Dialog2100 re-reads the row that was just added.
        lRow = Dialog.Dialog2100.spread전표리스트.ActiveSheet.RowCount
        Dialog.Dialog2100.spread전표리스트.ActiveSheet.AddRows(lRow, 1)

        Dialog.Dialog2100.spread전표리스트.ActiveSheet.ActiveRowIndex = lRow
        Call updateRowSpread전표리스트(lRow, 전표)

        With Dialog.Dialog2100
            Call .getValuespread전표리스트(lRow)
            Call .setValueDialogItems(.m_전표)

            .displaySpread상품리스트()
        End With
    End Sub

    ''' <summary>
    ''' Saves m_전표 as a new voucher. After the amount check and the start log, a transaction writes
    ''' the voucher, its journal records and its customer records, then commits. Any False step
    ''' leaves through Exit Try with the result still False, and the check after the Try rolls back.
    ''' An exception rolls back in the Catch. On success the grid row is appended, the controls are
    ''' reset and a number is prepared for the next entry.
    ''' </summary>
    Private Function process전표추가() As Boolean
        Dim b거래처전표기록 As Boolean
        Dim b트랜잭션시작 As Boolean
        Dim s기록문자열 As String
        Dim str기록종류 As String

        process전표추가 = False
        b트랜잭션시작 = False

        g_작업환경.화면보호기_시작시간 = Now

        Dim objAcc As cls자동분개
        objAcc = New cls자동분개

        Try
            If do금액검사() = False Then Exit Try

            If g_작업환경.b로그기록여부_전표작업 Then
                str기록종류 = "자료추가"
                s기록문자열 = "전표추가작업[" & m_전표.전표종류명 & ", " _
                        & m_전표.거래일자.ToShortDateString & ", " _
                        & m_전표.전표번호 & ", " _
                        & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] " & "시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, _
                        s기록문자열, str기록종류, "1", "", 0)
            End If

            ' Cleared for the length of the transaction. No path rethrows, so it is restored at
            ' the end on success, on failure and on exception.
            m_bDoEvents = False
            Call beginTrans()
            b트랜잭션시작 = True
            If m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls작업종류.추가) = False Then Exit Try
            ' The message is rebuilt without "시작" so the final " 완료." or " 실패." suffix reads
            ' correctly. If the write fails before this point, the suffix is appended to the start
            ' message instead.
            If g_작업환경.b로그기록여부_전표작업 Then
                s기록문자열 = "전표추가작업[" & m_전표.전표종류명 & ", " _
                        & m_전표.거래일자.ToShortDateString & ", " _
                        & m_전표.전표번호 & ", " _
                        & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If

            If objAcc.전표관련자료기록(ScreenId, m_전표, True) = False Then Exit Try
            b거래처전표기록 = objAcc.거래처관련자료기록(ScreenId, m_전표)
            If b거래처전표기록 = False Then Exit Try

            process전표추가 = commitTrans()
            If process전표추가 = False Then Exit Try
            ' Clearing the flag after commit keeps the rollback after the Try from running on a
            ' committed transaction.
            b트랜잭션시작 = False
            m_bModified = True

            Call appendRowSpread전표리스트(m_전표)

            Call initDialogItems()
            m_bFinished = True

            ' Prepares the next number and then snapshots m_전표 into m_이전전표 for the next entry.
            Call assign전표번호()

            m_전표.copyTo(m_이전전표)
            cb거래처코드.Focus()
        Catch Ex As System.Exception
            If b트랜잭션시작 Then Call rollbackTrans()
            b트랜잭션시작 = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", Ex, 0)
        End Try

        ' Covers the Exit Try exits taken after beginTrans, where the flag is still set and the
        ' result is False.
        If b트랜잭션시작 AndAlso process전표추가 = False Then Call rollbackTrans()

        If g_작업환경.b로그기록여부_전표작업 Then
            If process전표추가 Then
                s기록문자열 = s기록문자열 & " 완료."
            Else
                s기록문자열 = s기록문자열 & " 실패."
            End If
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, _
                    s기록문자열, str기록종류, "1", "", 0)
        End If
        m_bDoEvents = True
    End Function

    ''' <summary>
    ''' Replaces the voucher held in m_이전전표 with m_전표 in one transaction: it deletes the old record,
    ''' then writes the new one along with its journal and customer records. Logging, rollback and
    ''' m_bDoEvents handling follow the same pattern as process전표추가.
    ''' </summary>
    Private Function process전표갱신() As Boolean
        Dim b거래처전표기록 As Boolean
        Dim bEnableAmount금액 As Boolean
        Dim b트랜잭션시작 As Boolean
        Dim s기록문자열 As String
        Dim str기록종류 As String

        process전표갱신 = False
        b트랜잭션시작 = False

        bEnableAmount금액 = True '원본 자료의 기록상태 변경 여부

        g_작업환경.화면보호기_시작시간 = Now
        Dim objAcc As New cls자동분개
        Try
            If do금액검사() = False Then Exit Try

            If g_작업환경.b로그기록여부_전표작업 Then
                str기록종류 = "자료갱신"
                s기록문자열 = "전표갱신작업[" & m_이전전표.전표종류명 & ", " _
                        & m_이전전표.거래일자.ToShortDateString & ", " _
                        & m_이전전표.전표번호 & ", " _
                        & m_이전전표.거래처명 & "(" & m_이전전표.거래처코드 & ")] " & "시작"
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, _
                        s기록문자열, str기록종류, "1", "", 0)
            End If

            '신용카드미수금입금관련전표체크
            Select Case m_전표.전표종류
                ' The check applies only when the voucher is 매출, 입금 or AS출고 with a card trade. It
                ' matters only if the card row for this voucher already has a nonzero ID and a
                ' linked deposit voucher.
                Case cls전표종류.매출, cls전표종류.입금, cls전표종류.AS출고

                    If m_전표.카드거래종류 = cls카드거래종류.거래 Then ' (카드거래시)
                        Dim objCard As New cls카드내역(ScreenId)
                        With objCard
                            If .get레코드(m_전표.거래일자, m_전표.전표번호) Then  '카드내역에 전표가 기록되어 있으면,
                                If .ID <> 0 And .관련전표번호 <> 0 Then '카드대금이 입금되었으면,
                                    ' A changed card amount needs the user's consent, because
                                    ' saving drops the linked deposit. Declining returns False
                                    ' before any transaction starts, so nothing is rolled back and
                                    ' no result line is logged after the start line.
                                    If (m_이전전표.카드금액 <> m_전표.카드금액) Then       '카드금액이 변경되었으면,
                                        If MsgBox("이미 카드미수금이 입금된 카드" _
                                                & "거래입니다." & vbCrLf & vbCrLf _
                                                & "전표의 카드금액이 변경되었습니다." & vbCrLf & vbCrLf _
                                                & "이 전표를 저장하면 관련 카드미수금 입금전표가 삭제되므로" _
                                                & " [카드미수금 일괄입금]에서 입금처리를 다시 해야 합니다." _
                                                & vbCrLf & vbCrLf _
                                                & "변경된 내용을 저장하시겠습니까?", _
                                                vbYesNo + vbExclamation) = vbYes Then
                                        Else
                                            Return False
                                        End If
                                    Else
                                        ' When the amount is unchanged, the delete is told not to
                                        ' alter the original amounts, and the link fields are
                                        ' carried over so the deposit stays attached to the
                                        ' rewritten voucher.
                                        bEnableAmount금액 = False
                                        m_전표.관련일자 = .관련일자
                                        m_전표.관련전표번호 = .관련전표번호
                                        m_전표.관련전표종류 = .관련전표종류
                                    End If
                                End If
                            End If
                        End With
                    End If
            End Select

            m_bDoEvents = False
            Call beginTrans()
            b트랜잭션시작 = True

            If m_이전전표.delete전표3(bEnableAmount금액) = False Then Exit Try

            With m_전표
                ' With both single settings on and a changed date, the number is zeroed, as
                ' assign전표번호 does in add mode.
                If (g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용) AndAlso .거래일자 <> m_이전전표.거래일자 Then
                    .전표번호 = 0
                End If

                .assign이전거래일자(m_이전전표)
                .최종수정일자 = Now
                .최종수정자 = g_작업환경.작업자아이디
            End With
            If m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) = False Then Exit Try

            If g_작업환경.b로그기록여부_전표작업 Then
                s기록문자열 = "전표갱신작업[" & m_전표.전표종류명 & ", " _
                        & m_전표.거래일자.ToShortDateString & ", " _
                        & m_이전전표.전표번호 & " to " _
                        & m_전표.전표번호 & ", " _
                        & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If

            If objAcc.전표관련자료기록(ScreenId, m_전표, True) = False Then Exit Try
            b거래처전표기록 = objAcc.거래처관련자료기록(ScreenId, m_전표)
            If b거래처전표기록 = False Then Exit Try

            process전표갱신 = commitTrans()
            If process전표갱신 = False Then Exit Try
            b트랜잭션시작 = False

            m_b전표저장됨 = True
            m_bModified = True

            Call updateCurrentRowSpread전표리스트(m_전표)

            ' Reloads the controls from the saved voucher. The result of this call is not checked.
            Call setDialogItems()
            m_bFinished = True
        Catch Ex As System.Exception
            If b트랜잭션시작 Then Call rollbackTrans()
            b트랜잭션시작 = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", Ex, 0)
        End Try

        If b트랜잭션시작 AndAlso process전표갱신 = False Then Call rollbackTrans()
        If g_작업환경.b로그기록여부_전표작업 Then
            If process전표갱신 Then
                s기록문자열 = s기록문자열 & " 완료."
            Else
                s기록문자열 = s기록문자열 & " 실패."
            End If
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, _
                    s기록문자열, str기록종류, "1", "", 0)
        End If
        m_bDoEvents = True
    End Function


    ''' <summary>
    ''' Runs only while 저장후계속 is enabled. It reads the controls into m_전표, and on the first missing
    ''' field it shows a message, focuses that field and stops. Example: 카드금액 30000 with no card
    ''' number stops at the card check. A deposit-type card voucher with a nonzero rate and a zero
    ''' fee must have its fee computed first. When every check passes, it calls process전표추가.
    ''' </summary>
    Private Sub process저장후계속()
        If btn저장후계속.Enabled = False Then Exit Sub

        Call getDialogItems()

        If m_전표.거래처코드 = "" Then
            MsgBox("거래처코드가 입력되지 않았습니다.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
            cb거래처코드.Focus()
            Exit Sub
        End If
        If m_전표.계정코드 = "" Then
            MsgBox("계정코드가 입력되지 않았습니다.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
            cb계정코드.Focus()
            Exit Sub
        End If
        If m_전표.합계금액 = 0 Then
            MsgBox("금액이 입력되지 않았습니다.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
            ed합계금액.Focus()
            Exit Sub
        End If
        If m_전표.카드금액 <> 0 And m_전표.카드번호 = "" Then
            MsgBox("신용카드를 선택하지 않았습니다.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
            cb카드번호.Focus()
            Exit Sub
        End If
        If m_전표.카드거래종류 = cls카드거래종류.입출금 _
                And m_전표.카드번호 <> "" _
                And m_전표.카드수수료율 <> 0 _
                And m_전표.카드수수료 = 0 Then
            MsgBox("<수수료>버튼을 클릭하여 카드입금액 및 수수료를 계산하십시오.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
            btn카드수수료계산.Focus()
            Exit Sub
        End If
        If m_전표.은행금액 <> 0 And m_전표.계좌번호 = "" Then
            MsgBox("은행계좌를 선택하지 않았습니다.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information)
            cb계좌번호.Focus()
            Exit Sub
        End If

        process전표추가()

    End Sub

    ' 계좌의 기준일자 잔액을 은행명 뒤에 붙여 보인다 ("은행명=1,234원"). lb은행명에는 은행명만 있어야 한다.
    Private Sub set계좌잔액(ByVal dt기준일자 As DateTime, ByVal str계좌번호 As String)
        Dim d잔액 As Double = 0.0
        m_계좌내역.get집계잔액(str계좌번호, dt기준일자, d잔액, True)
        lb은행명.Text = lb은행명.Text & "=" & cls작업환경.format_internal(d잔액) & "원"
    End Sub

    ''' <summary>
    ''' 고른 계좌(cb계좌번호)에 맞춰 은행명과 잔액을 보이고, 은행금액이 비어 있으면 남은 금액을 은행금액으로
    ''' 넣는다. 계좌가 없으면 은행명과 은행금액을 지운다.
    ''' </summary>
    Private Sub do은행계좌선택처리()
        ' With no account selected, the bank name is cleared, and the bank amount is blanked only
        ' if it is nonzero.
        Dim str계좌번호 As String = Trim(cls공통.checknull(cb계좌번호.Text, "S"))
        If str계좌번호 = "" Then
            lb은행명.Text = ""
            If CDbl(cls공통.checknull(ed은행금액.Text, "D")) <> 0 Then ed은행금액.Text = ""
            Exit Sub
        End If
        ' The bank amount is filled only when it is zero, so an amount the user typed is kept.
        If CDbl(cls공통.checknull(ed은행금액.Text, "D")) = 0 Then 은행금액대입()
        ' The bank name must be set before set계좌잔액, which appends the balance to this label.
        lb은행명.Text = cls은행계좌.get은행명(str계좌번호)
        set계좌잔액(dt거래일자.Value, cls은행계좌.get계좌번호(str계좌번호))
    End Sub


End Class
