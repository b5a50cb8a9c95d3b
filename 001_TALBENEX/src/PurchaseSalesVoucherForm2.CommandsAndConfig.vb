' Checks and saves the purchase or sales voucher edited on this form, opens the payment-detail
' dialogs and related screens, and stores the form's display settings. Both save paths first call
' getDialogItems to copy the form into m_전표. They then run the same checks in the same order:
' client present, zero total confirmed, card and account chosen for nonzero amounts, no credit for
' the general client, and credit limit. Only then do they call process전표추가 or process전표갱신.
' loadConfig and saveConfig use the same setting keys, and check수정된자료 compares m_전표 against
' m_이전전표.
Imports TALBENEX.DatabaseManager
Imports TALBENEX.cls전표종류

Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True unless all of these hold: the voucher is 매출 or AS선출고, limit checking is
    ''' switched on, the credit amount is nonzero, and the projected balance exceeds the limit. The
    ''' projected balance is receivable balance minus payable balance plus this voucher's credit
    ''' amount. For example, 500 − 100 + 200 gives 600, which fails against a limit of 550. Any
    ''' exception also returns False, so the save is blocked.
    ''' </summary>
    Private Function check거래처여신한도액() As Boolean
        check거래처여신한도액 = True
        Try
            Dim 만기 As Double
            Dim rs As cls거래처여신한도

            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고

                    If g_작업환경.b거래처_여신한도적용여부 = False Then Exit Function
                    If m_전표.외상금액 = 0 Then Exit Function

                    만기 = 0

                    '현재잔액
                    만기 = m_거래처원장.외상매출잔액() - m_거래처원장.외상매입잔액() + m_전표.외상금액
                    rs = New cls거래처여신한도(ScreenId)
                    rs.거래처코드 = m_전표.거래처코드
                    rs.read레코드()

                    ' A limit of 0 is checked only when b거래처_여신한도0_사용여부 is set, and then any
                    ' positive projected balance exceeds it. When the flag is off, clients with a
                    ' zero limit pass.
                    If 만기 > rs.여신한도액 And (rs.여신한도액 <> 0 Or g_작업환경.b거래처_여신한도0_사용여부) = True Then
                        If rs.여신한도액 = 0 Then
                            MsgBox("거래처 [" & m_전표.거래처명 & "]의 여신한도액이 0 입니다." & vbNewLine & vbNewLine &
                                "여신한도액을 증액하거나 환경설정에서 [거래처_여신한도0_사용여부]를 False로" & vbNewLine &
                                "변경한 후 계속할 수 있습니다." & vbNewLine & vbNewLine &
                                "[거래처_여신한도0_사용여부]가 False로 지정되면 여신한도=0인 거래처는 여신한도를" & vbNewLine &
                                "검사하지 않습니다", 48)
                        Else
                            MsgBox("거래처 [" & m_전표.거래처명 & "]의 여신한도액이 초과되었습니다." & vbNewLine & vbNewLine &
                                "여신한도액을 증액한 후 계속할 수 있습니다." & vbNewLine & vbNewLine &
                                "여신한도액은 [거래처정보관리]에서 등록할 수 있습니다." & vbNewLine & vbNewLine &
                                "여신한도액 적용 여부는 회사환경 변수 [거래처_여신한도적용여부]를 사용합니다.", 48)
                        End If
                        Return False
                    End If


            End Select

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validations as process저장후닫기 but always inserts a new voucher, passes no
    ''' printer name and leaves the form open. It does not set m_b오류발생 on failure.
    ''' </summary>
    Private Sub process저장후계속(Optional ByVal b명세서출력 As Boolean = False)
        If btn저장후계속.Enabled = False Then Exit Sub

        Dim bOK As Boolean = True
        With spread매입매출장.ActiveSheet
            ' Runs before getDialogItems so that the value being edited in the active spreadsheet
            ' cell is finished before the form is read into m_전표.
            processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
        End With

        getDialogItems()
        If m_전표.거래처코드 = "" Then
            MsgBox("거래처코드가 입력되지 않았습니다", 64)
            cb거래처코드.Focus()
            Exit Sub
        End If

        ' A voucher counts as zero only if total, supply amount, VAT and freight are all 0. AS,
        ' own-consumption, stock-move and 정상품전환 vouchers are expected to be zero and pass
        ' silently. Other kinds ask for confirmation (MsgBox style 52 is Yes/No with a warning
        ' icon), unless m_str전표종류2 is AS교체.
        If m_전표.합계금액 = 0 And m_전표.공급가액 = 0 And m_전표.부가세 = 0 And m_전표.운반비 = 0 Then
            '전표 전체의 금액이 0임
            Select Case m_전표.전표종류
                Case cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.자체소모, cls전표종류.재고이동, cls전표종류.정상품전환

                Case Else
                    '전표의 금액이 0 : 일반 전표임
                    If m_str전표종류2 = cls전표종류.AS교체 Then
                    Else
                        If MsgBox("합계금액=0 입니다. 계속하시겠습니까?", 52) <> MsgBoxResult.Yes Then
                            ed합계금액.Focus()
                            Exit Sub
                        End If
                    End If
            End Select
        End If

        ''카드금액이 있으면서 카드번호는  입력이 없으면
        If m_전표.카드금액 <> 0 And m_전표.카드번호 = "" Then
            MsgBox("신용카드를 선택하지 않았습니다.", 64)
            cb카드번호.Focus()
            Exit Sub
        End If

        ''계좌금액이 있으면서 계좌번호는  입력이 없으면
        If m_전표.은행금액 <> 0 And m_전표.계좌번호 = "" Then
            MsgBox("은행계좌를 선택하지 않았습니다.", 64)
            cb계좌번호.Focus()
            Exit Sub
        End If

        ' The configured general client may only pay in full, so any nonzero credit amount stops
        ' the save.
        If m_전표.거래처코드 = g_작업환경.일반거래처코드 And m_전표.외상금액 <> 0 Then
            MsgBox("일반거래처 " & g_작업환경.일반거래처코드 & "는 외상거래를 할 수 없습니다.", 48)
            ed외상금액.Focus()
            Exit Sub
        End If

        If check거래처여신한도액() = False Then
            Exit Sub

        End If


        bOK = process전표추가(b명세서출력, "")
        ' m_bCanceled is cleared only when the insert reports success, so a failed insert still
        ' counts as cancelled.
        If bOK Then m_bCanceled = False


    End Sub

    ''' <summary>
    ''' Saves and closes the form. When m_b자동저장 is set, every early exit, including a disabled
    ''' button, sets m_b오류발생 so the caller can detect the failure without a user present.
    ''' </summary>
    Private Sub process저장후닫기(Optional ByVal b명세서출력 As Boolean = False, Optional ByVal str프린터명 As String = "")
        If btn저장후닫기.Enabled = False Then
            If m_b자동저장 Then m_b오류발생 = True
            Exit Sub
        End If

        Dim bOK As Boolean = True

        ' When m_b기설정금액사용 is set, the amounts are already preset, so ending the grid edit is
        ' skipped.
        If m_b기설정금액사용 Then
            '편집완료 키입력 통과
        Else
            With spread매입매출장.ActiveSheet
                processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
            End With
        End If

        getDialogItems()
        If m_전표.거래처코드 = "" Then
            If m_b자동저장 Then m_b오류발생 = True
            MsgBox("거래처가 지정되지 않았습니다", 64)
            cb거래처코드.Focus()
            Exit Sub
        End If

        If m_전표.합계금액 = 0 And m_전표.공급가액 = 0 And m_전표.부가세 = 0 And m_전표.운반비 = 0 Then
            '전표 전체의 금액이 0임
            Select Case m_전표.전표종류
                Case cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.자체소모, cls전표종류.재고이동, cls전표종류.정상품전환
                    '전표의 금액이 0 : AS교체
                Case Else
                    '전표의 금액이 0 : 일반 전표임
                    If m_str전표종류2 = cls전표종류.AS교체 Then
                    Else
                        If MsgBox("합계금액=0 입니다. 계속하시겠습니까?", 52) <> MsgBoxResult.Yes Then
                            If m_b자동저장 Then m_b오류발생 = True
                            ed합계금액.Focus()
                            Exit Sub
                        End If
                    End If
            End Select
        End If

        ''카드금액이 있으면서 카드번호는  입력이 없으면
        If m_전표.카드금액 <> 0 And m_전표.카드번호 = "" Then
            If m_b자동저장 Then m_b오류발생 = True
            MsgBox("신용카드를 선택하지 않았습니다.", 64)
            cb카드번호.Focus()
            Exit Sub
        End If

        ''계좌금액이 있으면서 계좌번호는  입력이 없으면
        If m_전표.은행금액 <> 0 And m_전표.계좌번호 = "" Then
            If m_b자동저장 Then m_b오류발생 = True
            MsgBox("은행계좌를 선택하지 않았습니다.", 64)
            cb계좌번호.Focus()
            Exit Sub
        End If

        If m_전표.거래처코드 = g_작업환경.일반거래처코드 And m_전표.외상금액 <> 0 Then
            If m_b자동저장 Then m_b오류발생 = True
            MsgBox("일반거래처 " & g_작업환경.일반거래처코드 & "는 외상거래를 할 수 없습니다.", 48)
            ed외상금액.Focus()
            Exit Sub
        End If

        If Me.check거래처여신한도액 = False Then
            If m_b자동저장 Then m_b오류발생 = True
            Exit Sub
        End If

        ' A 전표번호 of 0 means the voucher has not been stored yet, so it is inserted. Any other
        ' number, such as 1234, updates that existing voucher.
        If m_전표.전표번호 = 0 Then
            bOK = process전표추가(b명세서출력, str프린터명)
        Else
            bOK = process전표갱신(b명세서출력, str프린터명)
        End If

        If bOK Then
            m_bCanceled = False
            ' The saved trade date is kept in m_거래일자 before closing, where it can be read after
            ' the form is gone.
            m_거래일자 = m_전표.거래일자

            Me.Close()
        Else
            If m_b자동저장 Then m_b오류발생 = True
        End If
    End Sub

    ''' <summary>
    ''' m_bDoEvents is false while the cash amount is recalculated. It is set back to true on both
    ''' the success path and the error path, so a failure never leaves it false; the error is
    ''' rethrown with its message only.
    ''' </summary>
    Private Sub process현금금액()
        Try
            m_bDoEvents = False

            현금계산및대입(True)
            ed현금금액.Focus()

        Catch ex As Exception
            m_bDoEvents = True
            Throw New Exception(ex.Message)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' When a single bank account is in use, this only opens the account dropdown. Otherwise it
    ''' passes the voucher's context to BankTransactionForm, shown modally, and copies its total and
    ''' first account back into the form.
    ''' </summary>
    Private Sub process은행금액()
        Try

            If g_작업환경.b단일계좌사용 Then
                With cb계좌번호
                    .Focus()
                    .DroppedDown = True
                End With
                Return
            End If

            ' An empty or zero bank amount is prefilled with the credit amount, except in 조회 mode.
            ' For example, a blank bank field with a credit amount of 30,000 becomes 30,000 before
            ' the dialog opens.
            If CDbl(checknull(Trim(ed은행금액.Text), "D")) = 0 And m_str작업종류 <> cls작업종류.조회 Then
                ed은행금액.Text = ed외상금액.Text
            End If

            ' The form is re-read because the bank amount may have just changed, and the dialog
            ' needs the current client and amounts.
            getDialogItems()
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다", 64)
                Exit Sub
            End If

            Dim fm As New BankTransactionForm
            With fm
                .m_str작업종류 = m_str작업종류
                .m_거래일자 = m_전표.거래일자
                .m_전표번호 = m_전표.전표번호
                .m_전표종류 = m_전표.전표종류
                .m_전표종류명 = m_전표.전표종류명
                .m_전표보조종류 = m_전표.전표보조종류

                .m_n입출금구분 = m_전표.get입출금구분()

                .m_적요 = m_전표.적요
                .m_d은행금액 = m_전표.은행금액
                .ShowDialog()

                If .m_bWrittenData Then
                    ed은행금액.Text = format_internal(.m_d합계금액)
                    If .m_str첫번째계좌번호 <> "" Then
                        ' The account combo text is built as number=name=bank. If the dialog
                        ' returned no first account, the combo is cleared.
                        cb계좌번호.Text = .m_str첫번째계좌번호 & "=" & .m_str첫번째계좌명 & "=" & .m_str첫번째계좌은행명
                    Else
                        cb계좌번호.Text = ""
                    End If
                End If
            End With
            fm.Dispose()
            ' m_bFinished is reset after the dialog closes, whether or not the dialog wrote any
            ' data.
            m_bFinished = False
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as process은행금액 but uses CardAmountForm. Results are copied back only when
    ''' the dialog sets m_bModified, and the combo text is built as card type=card number=card name.
    ''' </summary>
    Private Sub process카드금액()
        Try
            If g_작업환경.b단일카드사용 Then
                With cb카드번호
                    .Focus()
                    .DroppedDown = True
                End With
                Return
            End If

            ' An empty or zero card amount is prefilled with the credit amount, except in 조회 mode.
            If CDbl(checknull(Trim(ed카드금액.Text), "D")) = 0 And m_str작업종류 <> cls작업종류.조회 Then
                ed카드금액.Text = ed외상금액.Text
            End If

            getDialogItems()
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다.", 64)
                Exit Sub
            End If

            Dim fm As New CardAmountForm
            With fm
                .m_str작업종류 = m_str작업종류
                .m_거래일자 = m_전표.거래일자
                .m_전표번호 = m_전표.전표번호
                .m_전표종류 = m_전표.전표종류
                .m_전표종류명 = m_전표.전표종류명
                .m_전표보조종류 = m_전표.전표보조종류
                .m_거래처코드 = m_전표.거래처코드
                .m_카드거래종류 = m_전표.카드거래종류
                .m_적요 = m_전표.적요
                .m_d카드금액 = m_전표.카드금액
                .ShowDialog()

                If .m_bModified Then
                    ed카드금액.Text = format_internal(.m_d합계금액)
                    cb카드번호.Text = .m_str첫번째카드구분 & "=" & .m_str첫번째카드번호 & "=" & .m_str첫번째카드명
                    lb카드은행명.Text = .m_str첫번째카드은행명
                End If
            End With
            fm.Dispose()
            m_bFinished = False

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process어음금액()
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub process계정코드등록()
        Dim fm As AccountSubjectForm
        Try
            fm = New AccountSubjectForm
            fm.ShowDialog()

            ' The shared account list is cleared before it is reloaded so that entries are not
            ' appended twice. The counter-account list is refreshed next, so it reflects any
            ' accounts registered in the dialog just closed.
            g_작업환경.str계정리스트.Clear()
            cls계정과목.load계정과목2(g_작업환경.str계정리스트)
            load상대계정과목()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Dispose runs after the Try block, so the form is released whether or not the reload
        ' failed.
        fm.Dispose()
    End Sub

    ''' <summary>
    ''' The product, stock, client, balance and tax-document screens open modeless, so the voucher
    ''' form stays usable. The bank, cash, card and card-receipt screens below open modally and
    ''' block it until they close.
    ''' </summary>
    Private Sub process품목정보()
        Dim fm_insert As New ProductMasterForm
        fm_insert.Show()
    End Sub
    Private Sub process재고장()
        Dim fm As New ProductStockLedgerForm
        ' The warehouse number is the second field of the warehouse combo text, and CInt expects
        ' it to be numeric.
        fm.m_n창고번호 = CInt(getSplitValue(cb창고번호.Text, 1))
        fm.Show()
    End Sub

    Private Sub processAS재고장()
        Dim fm As New ProductAsSummaryForm
        fm.m_n창고번호 = CInt(getSplitValue(cb창고번호.Text, 1))
        fm.Show()
    End Sub

    Private Sub process거래처정보()
        Dim fm As New ClientMasterForm
        ' The client screen is opened with the first field of the client combo text as the client
        ' name.
        fm.m_str거래처명 = getSplitValue(cb거래처코드.Text, 0)
        fm.Show()
    End Sub

    Private Sub process외상잔액()
        Dim fm As New BalanceReceivableForm
        fm.Show()
    End Sub

    Private Sub process계산서발행내역()
        Dim fm As New ElectronicDocumentForm
        fm.Show()
    End Sub

    Private Sub process은행계좌()
        Dim fm As New BankBalanceForm
        fm.ShowDialog()
    End Sub

    Private Sub process현금출납장()
        Dim fm As New DialogForm3010(False)
        fm.ShowDialog()
    End Sub

    Private Sub process신용카드()
        Dim fm As New CardBalanceForm
        fm.ShowDialog()
    End Sub

    Private Sub process카드미수금()
        Dim fm As New CardReceiptBatchForm
        fm.ShowDialog()
    End Sub

    Private Sub process닫기()
        Try
            Me.Close()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub loadConfig()
        Dim strValue As String
        Dim nWidth As Integer
        Dim nHeight As Integer

        '--------------------------------------------------------------------------------------
        '환경변수 설정.
        chk툴팁표시.Checked = True
        ' The tooltip option starts checked and is unchecked only when the stored text is "false".
        ' An empty or missing value keeps it on.
        strValue = checknull(getConfigString폴더별("툴팁표시여부", getScrId(ScreenId)), "S").ToLower
        If strValue = "false" Then
            chk툴팁표시.Checked = False
        End If

        ' A stored size is applied only when both width and height are nonzero, and it is capped
        ' at 1024×768. For example, a stored 1280×900 becomes 1024×768, while 800×0 is ignored.
        nWidth = checknull(getConfigString폴더별("2120-Width", ""), "N")
        nHeight = checknull(getConfigString폴더별("2120-Height", ""), "N")
        If nWidth <> 0 And nHeight <> 0 Then
            If nWidth > 1024 Then
                nWidth = 1024
            End If
            If nHeight > 768 Then
                nHeight = 768
            End If
            Me.Width = nWidth
            Me.Height = nHeight
        End If

        '2120용 환경설정값
        strValue = Trim(getConfigString폴더별("2120-분류명표시", "")).ToLower
        If strValue = "true" Then
            chk분류명.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("2120-제조사표시", "")).ToLower
        If strValue = "true" Then
            chk제조사.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("2120-모델명표시", "")).ToLower
        If strValue = "true" Then
            chk모델명.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("2120-품번표시", "")).ToLower
        If strValue = "true" Then
            chk품번.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("2120-규격표시", "")).ToLower
        If strValue = "true" Then
            chk규격.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("2120-단위표시", "")).ToLower
        If strValue = "true" Then
            chk단위.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("2120-품목손익", "")).ToLower
        If strValue = "false" Then
            chk손익금액.Checked = False
        End If

        strValue = Trim(getConfigString폴더별("2120-상계후잔액", "")).ToLower
        If strValue = "true" Then
            chk상계후잔액.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("바코드사용", getScrId(ScreenId))).ToLower
        If strValue = "true" Then
            chk바코드사용.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("단가열에서다음행으로이동", getScrId(ScreenId))).ToLower
        If strValue = "true" Then
            chk단가열에서다음행으로이동.Checked = True
        End If

        strValue = Trim(getConfigString폴더별("저장후거래명세서출력", getScrId(ScreenId))).ToLower
        If strValue = "true" Then
            chk저장후명세서출력.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the same keys that loadConfig reads, using the same folder arguments. The Boolean
    ''' values are compared in lower case when loaded, so their letter case does not matter.
    ''' </summary>
    Private Sub saveConfig()
        Call setConfigString폴더별("툴팁표시여부", chk툴팁표시.Checked, getScrId(ScreenId))
        Call setConfigString폴더별("2120-Width", Me.Width, "")
        Call setConfigString폴더별("2120-Height", Me.Height, "")

        '2120용 환경설정값
        Call setConfigString폴더별("2120-분류명표시", chk분류명.Checked, "")
        Call setConfigString폴더별("2120-제조사표시", chk제조사.Checked, "")
        Call setConfigString폴더별("2120-모델명표시", chk모델명.Checked, "")
        Call setConfigString폴더별("2120-품번표시", chk품번.Checked, "")
        Call setConfigString폴더별("2120-규격표시", chk규격.Checked, "")
        Call setConfigString폴더별("2120-단위표시", chk단위.Checked, "")
        Call setConfigString폴더별("2120-품목손익", chk손익금액.Checked, "")
        Call setConfigString폴더별("2120-상계후잔액", chk상계후잔액.Checked, "")
        Call setConfigString폴더별("바코드사용", chk바코드사용.Checked, getScrId(ScreenId))
        Call setConfigString폴더별("단가열에서다음행으로이동", chk단가열에서다음행으로이동.Checked, getScrId(ScreenId))


        ' Both warehouse numbers are stored as the second field of their combo text, but
        ' loadConfig does not read them back.
        Call setConfigString폴더별("창고번호", getSplitValue(cb창고번호.Text, 1), "")
        Call setConfigString폴더별("창고번호2", getSplitValue(cb창고번호2.Text, 1), "")
        Call setConfigString폴더별("저장후거래명세서출력", chk저장후명세서출력.Checked, getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' Returns True when any listed header field of m_전표 differs from m_이전전표. Grid rows are not
    ''' compared.
    ''' </summary>
    Private Function check수정된자료() As Boolean
        check수정된자료 = False
        getDialogItems()

        If m_str작업종류 = cls작업종류.추가 Then
            '일자변경 후 무조건 '이전전표'와 같게 해 주고 변경된 것으로 인식
            With m_이전전표
                .거래일자 = m_전표.거래일자
                .전표종류 = m_전표.전표종류
            End With
        End If

        If m_이전전표.거래일자 <> m_전표.거래일자 Or
           m_이전전표.전표종류 <> m_전표.전표종류 Or
           m_이전전표.거래처코드 <> m_전표.거래처코드 Or
           m_이전전표.공급가액 <> m_전표.공급가액 Or
           m_이전전표.부가세 <> m_전표.부가세 Or
           m_이전전표.합계금액 <> m_전표.합계금액 Or
           m_이전전표.운반비 <> m_전표.운반비 Or
           m_이전전표.외상금액 <> m_전표.외상금액 Or
           m_이전전표.현금금액 <> m_전표.현금금액 Or
           m_이전전표.은행금액 <> m_전표.은행금액 Or
           m_이전전표.계좌번호 <> m_전표.계좌번호 Or
           m_이전전표.카드금액 <> m_전표.카드금액 Or
           m_이전전표.카드구분 <> m_전표.카드구분 Or
           m_이전전표.카드번호 <> m_전표.카드번호 Or
           m_이전전표.어음금액 <> m_전표.어음금액 Or
           m_이전전표.어음번호 <> m_전표.어음번호 Or
           m_이전전표.적요 <> m_전표.적요 Or
           m_이전전표.비고 <> m_전표.비고 Or
           m_이전전표.내부전달사항 <> m_전표.내부전달사항 Then

            check수정된자료 = True
        End If

        ' A new voucher with no memo and no total has nothing worth keeping, even though fields
        ' such as the own-company client differ from the blank previous voucher.
        If m_str작업종류 = cls작업종류.추가 And m_전표.적요 = "" And m_전표.합계금액 = 0 Then check수정된자료 = False

    End Function


End Class
