' Handles this voucher form's keyboard shortcuts, its account and card combo boxes, opening other
' voucher screens and printing a trade statement. The key handlers on the memo field, the two save
' buttons and the form share one shortcut set. Every event handler here returns at once while
' m_bDoEvents is False, and the card handler clears that flag so its own field updates do not
' re-enter them. The combo handlers write into m_전표, m_신용카드 and m_거래처, then rebalance the cash,
' bank, card and credit amount fields. Printing and the customer lookups call getDialogItems
' before reading m_전표.
Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter, Down and PageDown move focus forward to btn저장후계속, and Up and PageUp move it back to
    ''' ed비고. The remaining cases repeat the shortcut set of the two save buttons and the form, so
    ''' changing one shortcut means changing all four handlers. Digits 1 and 2 act only while Alt is
    ''' held; without Alt no case runs for them.
    ''' </summary>
    Private Sub ed내부전달사항_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed내부전달사항.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                    ed비고.Focus()
                Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown
                    btn저장후계속.Focus()
                Case System.Windows.Forms.Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If

                Case System.Windows.Forms.Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If

                Case System.Windows.Forms.Keys.F5
                    process현금금액()
                Case System.Windows.Forms.Keys.F6
                    process은행금액()
                Case System.Windows.Forms.Keys.F7
                    process카드금액()

                Case System.Windows.Forms.Keys.F11
                    process저장후계속(False)
                Case System.Windows.Forms.Keys.F12
                    process저장후닫기(False, "")
                Case System.Windows.Forms.Keys.Escape
                    process닫기()
            End Select
        Catch ex As System.Exception
            ' The error is shown through disErrMsg and not rethrown, so a failing shortcut leaves
            ' the form open and usable.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same shortcut set as the memo field, but only Up and PageUp move focus (back to ed내부전달사항);
    ''' Enter, Down and PageDown have no case here.
    ''' </summary>
    Private Sub btn저장후계속_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후계속.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                    ed내부전달사항.Focus()
                Case System.Windows.Forms.Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If

                Case System.Windows.Forms.Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If

                Case System.Windows.Forms.Keys.F5
                    process현금금액()
                Case System.Windows.Forms.Keys.F6
                    process은행금액()
                Case System.Windows.Forms.Keys.F7
                    process카드금액()

                Case System.Windows.Forms.Keys.F11
                    process저장후계속(False)
                Case System.Windows.Forms.Keys.F12
                    process저장후닫기(False, "")
                Case System.Windows.Forms.Keys.Escape
                    process닫기()
            End Select
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn저장후닫기_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후닫기.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                    ed내부전달사항.Focus()
                Case System.Windows.Forms.Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If

                Case System.Windows.Forms.Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If

                Case System.Windows.Forms.Keys.F5
                    process현금금액()
                Case System.Windows.Forms.Keys.F6
                    process은행금액()
                Case System.Windows.Forms.Keys.F7
                    process카드금액()

                Case System.Windows.Forms.Keys.F11
                    process저장후계속(False)
                Case System.Windows.Forms.Keys.F12
                    process저장후닫기(False, "")
                Case System.Windows.Forms.Keys.Escape
                    process닫기()
            End Select
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level copy of the shortcut set, with no focus moves.
    ''' </summary>
    Private Sub frm2120_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If

                Case System.Windows.Forms.Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If

                Case System.Windows.Forms.Keys.F5
                    process현금금액()
                Case System.Windows.Forms.Keys.F6
                    process은행금액()
                Case System.Windows.Forms.Keys.F7
                    process카드금액()

                Case System.Windows.Forms.Keys.F11
                    process저장후계속(False)
                Case System.Windows.Forms.Keys.F12
                    process저장후닫기(False, "")
                Case System.Windows.Forms.Keys.Escape
                    process닫기()
            End Select
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the bank part of the payment in step with the chosen account: it fills the bank name
    ''' and account balance, or clears them and rebalances the amounts when the account text is
    ''' blank.
    ''' </summary>
    Private Sub cb계좌번호_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계좌번호.SelectedIndexChanged
        Dim str계좌번호 As String
        Try
            If m_bDoEvents = False Then Exit Sub
            str계좌번호 = Trim(cls공통.checknull(cb계좌번호.Text, "S"))
            ' Clearing the account empties the bank name label, drops any bank amount, and then
            ' rebalances the payment fields.
            If str계좌번호 = "" Then
                lb은행명.Text = ""
                If CDbl(cls공통.checknull(ed은행금액.Text, "D")) <> 0.0# Then
                    ed은행금액.Text = ""
                End If

                ' And binds tighter than Or, so calc외상금액 runs when cash, bank and card are all
                ' zero, or whenever the credit amount is nonzero. With cash 5000 and credit 0, the
                ' first test fails and 현금계산및대입 runs instead.
                If CDbl(cls공통.checknull(ed현금금액.Text, "D")) = 0.0# And
                 CDbl(cls공통.checknull(ed은행금액.Text, "D")) = 0.0# And
                 CDbl(cls공통.checknull(ed카드금액.Text, "D")) = 0.0# Or
                 CDbl(cls공통.checknull(ed외상금액.Text, "D")) <> 0.0# Then
                    calc외상금액()
                ElseIf CDbl(cls공통.checknull(ed현금금액.Text, "D")) <> 0.0# Then
                    현금계산및대입(True)
                ElseIf CDbl(cls공통.checknull(ed은행금액.Text, "D")) <> 0.0# Then
                    은행금액대입(True, True)
                ElseIf CDbl(cls공통.checknull(ed카드금액.Text, "D")) <> 0.0# Then
                    카드금액대입(True, True)
                End If
                ' Returning here skips autoMake적요 at the end, so clearing the account leaves 적요 as
                ' it was.
                Exit Sub
            Else
                ' A chosen account fills the bank amount only while it is still zero, so an amount
                ' already typed is kept.
                If CDbl(cls공통.checknull(ed은행금액.Text, "D")) = 0.0# Then
                    은행금액대입(True, True)
                End If
                lb은행명.Text = cls은행계좌.get은행명(str계좌번호)
                ' The balance is looked up for the date on dt거래일자, using the value cls은행계좌.get계좌번호
                ' returns for the combo text.
                set계좌잔액(dt거래일자.Value, cls은행계좌.get계좌번호(str계좌번호))
            End If
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' This sits after the Try, so it also runs when the lookup above failed and its error was
        ' shown.
        autoMake적요(True)
    End Sub

    ''' <summary>
    ''' Fills m_신용카드 from the card combo text. It returns False, after a message, when the type or
    ''' number comes back empty, and it also returns False when get신용카드레코드 fails. Fields set before
    ''' the check stay set, so callers must stop on False.
    ''' </summary>
    Function get카드정보() As Boolean
        Dim str카드정보 As String

        str카드정보 = Trim(cb카드번호.Text)

        With m_신용카드
            .카드구분 = cls카드번호.get카드구분(str카드정보)
            .카드번호 = cls카드번호.get카드번호(str카드정보)
            .카드명 = cls카드번호.get카드명(str카드정보)
            .거래은행명 = cls카드번호.get거래은행명(str카드정보)

            If .카드구분 = "" Or .카드번호 = "" Then

                MsgBox("잘못된 카드번호입니다." & _
                                "카드구분[" & .카드구분 & "]" & _
                                ", 카드번호[" & .카드번호 & "]", vbExclamation)

                Return False
            End If
        End With

        If Not m_신용카드.get신용카드레코드() Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Keeps the card part of the payment, the card labels and the voucher's 카드사코드 in step with the
    ''' card chosen in the combo.
    ''' </summary>
    Private Sub cb카드번호_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb카드번호.SelectedIndexChanged

        Dim str카드번호 As String

        Try
            If m_bDoEvents = False Then Exit Sub

            str카드번호 = ""
            str카드번호 = Trim(cb카드번호.Text)
            ' Clearing the card empties 카드사코드, the card fields and labels and any card amount. It
            ' rebalances the payments with the same rule as the account combo and recalculates
            ' through calc매출손익3, then returns without rebuilding 적요.
            If str카드번호 = "" Then
                m_전표.카드사코드 = ""
                m_신용카드.카드구분 = ""
                m_신용카드.카드번호 = ""

                lb카드은행명.Text = ""
                lb카드수수료율.Text = ""
                lb카드수수료.Text = ""
                If CDbl(cls공통.checknull(ed카드금액.Text, "D")) <> 0.0# Then
                    ed카드금액.Text = ""
                End If

                If CDbl(cls공통.checknull(ed현금금액.Text, "D")) = 0.0# And
                 CDbl(cls공통.checknull(ed은행금액.Text, "D")) = 0.0# And
                 CDbl(cls공통.checknull(ed카드금액.Text, "D")) = 0.0# Or
                 CDbl(cls공통.checknull(ed외상금액.Text, "D")) <> 0.0# Then
                    calc외상금액()
                ElseIf CDbl(cls공통.checknull(ed현금금액.Text, "D")) <> 0.0# Then
                    현금계산및대입(True)
                ElseIf CDbl(cls공통.checknull(ed은행금액.Text, "D")) <> 0.0# Then
                    은행금액대입(True, True)
                ElseIf CDbl(cls공통.checknull(ed카드금액.Text, "D")) <> 0.0# Then
                    카드금액대입(True, True)
                End If

                calc매출손익3()
                Exit Sub
            Else
                ' When the card text cannot be read, the handler stops before the labels and the
                ' card's customer record are updated.
                If Not get카드정보() Then Exit Sub
                lb카드은행명.Text = m_신용카드.거래은행명
                lb카드수수료율.Text = m_신용카드.카드수수료율
                lb카드수수료.Text = m_신용카드.정액수수료

                ' While the flag is False, the handlers in this class that test it return
                ' immediately, so field changes made by 카드금액대입 do not re-enter them. It is set
                ' back after 적요 is rebuilt below, and that also happens after a caught error,
                ' because the Catch does not rethrow.
                m_bDoEvents = False
                If CDbl(cls공통.checknull(ed카드금액.Text, "D")) = 0.0# Then
                    카드금액대입(True, True)
                End If

                ' Each card gets its own customer record, named by joining 카드구분, 카드번호 and 카드명. A
                ' new record is written only when that name does not exist yet, and the 거래처코드 left
                ' on m_거래처 becomes the voucher's 카드사코드.
                m_거래처.initAll()
                m_거래처.거래처명 = m_신용카드.카드구분 & m_신용카드.카드번호 & m_신용카드.카드명
                If m_거래처.exist거래처명(m_거래처.거래처명) <> True Then
                    m_거래처.write거래처마스터레코드(m_거래처, DatabaseManager.cls작업종류.추가, False)
                End If

                m_전표.카드사코드 = m_거래처.거래처코드

            End If
        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' The early returns above skip these two lines; on those paths m_bDoEvents was never
        ' cleared, so nothing needs restoring.
        autoMake적요(True)
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Opens the entry screen that matches the voucher type as a modal dialog. 입금 and 출금 go to
    ''' VoucherEntryForm, the goods and stock types go to a new PurchaseSalesVoucherForm2, and 대체
    ''' goes to TransferVoucherForm.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)

        Dim pnt As Point

        Dim dlg2110 As New VoucherEntryForm

        Dim dlg2120 As New PurchaseSalesVoucherForm2
        Dim dlg2130 As New TransferVoucherForm

        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                ' Aligns the dialog's bottom-right corner with this form's. For example, a form at
                ' X 100 and 800 wide with a dialog 600 wide gives X 300; Y works the same way with
                ' heights.
                pnt.X = Me.Location.X + Me.Size.Width - dlg2110.Size.Width
                pnt.Y = Me.Location.Y + Me.Size.Height - dlg2110.Size.Height
                dlg2110.Location = pnt
                dlg2110.Text = "2110-입출금거래 " & str작업종류

                ' For 추가 the dialog gets the date picked on screen and number 0. For any other job
                ' type it gets the current voucher's date and number.
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg2110.m_거래일자 = dt거래일자.Value.Date
                        dlg2110.m_전표번호 = 0
                    Case Else
                        dlg2110.m_거래일자 = m_전표.거래일자
                        dlg2110.m_전표번호 = m_전표.전표번호
                End Select

                dlg2110.m_str전표종류 = str전표종류
                dlg2110.m_str작업종류 = str작업종류
                dlg2110.m_strCallerID = cls공통.getScrId(ScreenId)
                If dlg2110.Visible <> True Then
                    dlg2110.ShowDialog()
                    dlg2110.Dispose()
                Else
                    dlg2110.Visible = False
                    dlg2110.ShowDialog()
                End If

            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.정상품전환
                dlg2120.Text = "2120-매입/매출전표 " & str작업종류

                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg2120.m_거래일자 = dt거래일자.Value.Date
                        dlg2120.m_전표번호 = 0
                    Case Else
                        dlg2120.m_거래일자 = m_전표.거래일자
                        dlg2120.m_전표번호 = m_전표.전표번호
                End Select

                dlg2120.m_str전표종류 = str전표종류
                dlg2120.m_str작업종류 = str작업종류
                dlg2120.m_strCallerID = cls공통.getScrId(ScreenId)
                If dlg2120.Visible <> True Then
                    dlg2120.ShowDialog()
                    dlg2120.Dispose()
                Else
                    dlg2120.Visible = False
                    dlg2120.ShowDialog()
                End If

            Case cls전표종류.대체
                dlg2130.Text = "2130-대체전표 " & str작업종류

                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        dlg2130.m_거래일자 = dt거래일자.Value.Date
                        dlg2130.m_전표번호 = 0
                    Case Else
                        dlg2130.m_거래일자 = m_전표.거래일자
                        dlg2130.m_전표번호 = m_전표.전표번호
                End Select

                dlg2130.m_str전표종류 = str전표종류
                dlg2130.m_str작업종류 = str작업종류
                dlg2130.m_strCallerID = cls공통.getScrId(ScreenId)
                If dlg2130.Visible <> True Then
                    dlg2130.ShowDialog()
                    dlg2130.Dispose()
                Else
                    dlg2130.Visible = False
                    dlg2130.ShowDialog()
                End If

            Case Else
                ' The message names the unknown type; process수정전전표조회 catches it and shows it
                ' through disErrMsg.
                Throw New System.Exception("[" & str전표종류 & "]는 알수 없는 전표종류입니다.")

        End Select
    End Sub

    ''' <summary>
    ''' Opens the voucher recorded in m_전표's 이전 fields in 조회 mode. It does this only when the 조회
    ''' tool is enabled and 이전전표번호 is nonzero.
    ''' </summary>
    Private Sub process수정전전표조회()
        Dim 이전전표 As New cls전표("")

        Try
            If MainToolbarsManager.Tools("조회").SharedProps.Enabled <> True Then Exit Sub
            ' The current date, number and type are saved so m_전표 can be pointed at the previous
            ' voucher for viewing and then restored. The restore also runs if process전표 throws.
            m_전표.copy전표번호To(이전전표)

            ' Returning here needs no restore, because m_전표 has not been changed yet.
            If m_전표.이전전표번호 = 0 Then Exit Sub

            With m_전표
                .거래일자 = .이전거래일자
                .전표번호 = .이전전표번호
                .전표종류 = .이전전표종류
            End With

            Try
                process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)
            Finally
                이전전표.copy전표번호To(m_전표)
            End Try

        Catch ex As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the grid has rows and no row holds a value above zero in column 10;
    ''' an empty grid returns False. For column 10 values 0 and -3 the result is True, while a
    ''' single 5 makes it False.
    ''' </summary>
    Private Function 상품환출전표검사() As Boolean
        Dim ss As FarPoint.Win.Spread.SheetView
        Dim lngRow As Integer

        ss = Me.spread매입매출장.ActiveSheet

        If ss.RowCount <= 0 Then Return False

        For lngRow = 0 To ss.RowCount - 1 Step 1
            If CDbl(cls공통.checknull(ss.Cells(lngRow, 10).Text, "D")) > 0.0# Then
                Return False
            End If
        Next lngRow

        ss = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Builds a cls거래명세서 from m_전표 and the customer master record, then hands it with the printer
    ''' name to a new TradeStatementPrintForm through initMe.
    ''' </summary>
    Private Sub process명세서(ByVal str프린터명 As String)
        ' Exits only when both tools are disabled; either one being enabled is enough to continue.
        If Not MainToolbarsManager.Tools("명세서").SharedProps.Enabled And _
                Not MainToolbarsManager.Tools("저장후명세서출력").SharedProps.Enabled Then Exit Sub

        getDialogItems()

        ' getDialogItems has run by now, so a voucher that has never been saved still has number 0
        ' and is refused here.
        If m_전표.전표번호 = 0 Then
            MsgBox("거래명세서 출력은 등록된 전표만 가능합니다.", vbExclamation)
            Exit Sub
        End If

        Try
            Select Case m_전표.전표종류
                Case cls전표종류.매출, _
                            cls전표종류.데모위탁, cls전표종류.판매위탁, _
                            cls전표종류.매입, _
                            cls전표종류.데모수탁, cls전표종류.판매수탁, _
                            cls전표종류.AS선출고, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체

                Case Else
                    ' When chk저장후명세서출력 is checked, unsupported types exit without a message;
                    ' otherwise the user is told the voucher cannot be printed.
                    If chk저장후명세서출력.Checked = True Then
                        Exit Sub
                    Else
                        MsgBox("거래명세서를 출력할 수 없는 전표입니다.", vbExclamation)
                        Exit Sub
                    End If

            End Select

            Dim strSplit() As String
            Dim dlg As TradeStatementPrintForm
            Dim 거래명세서 As cls거래명세서
            Dim 거래처 As cls거래처마스터

            거래처 = New cls거래처마스터("")
            With 거래처
                ' If the customer record cannot be loaded, nothing is printed and no message is
                ' shown.
                If .get레코드(m_전표.거래처코드) <> True Then Exit Sub

                .외상잔액.get현잔액(m_전표.거래처코드)
            End With

            거래명세서 = New cls거래명세서
            With 거래명세서
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = 거래처.사업자번호
                .상호 = Trim(거래처.상호)
                .거래처명 = Trim(m_전표.거래처명)
                ' A blank voucher customer name falls back to 상호, and a blank 주소 likewise falls
                ' back to 사업장주소.
                If .거래처명 = "" And .상호 <> "" Then .거래처명 = .상호
                .대표자 = 거래처.대표자명
                .전화 = 거래처.전화
                .긴급전화 = 거래처.긴급전화
                .담당자명 = 거래처.담당자명
                .담당자전화 = 거래처.담당자내선번호
                .담당자긴급전화 = 거래처.담당자긴급전화
                .영업담당자 = 거래처.고객담당자
                .팩스 = 거래처.팩스
                .주소 = Trim(거래처.주소)
                If .주소 = "" And Trim(거래처.사업장주소) <> "" Then .주소 = Trim(거래처.사업장주소)
                .합계금액 = m_전표.합계금액
                .b부가세포함 = False
                ' Any nonzero 부가세, negative included, marks the statement as including VAT.
                If m_전표.부가세 <> 0.0# Then
                    .b부가세포함 = True
                End If

                .외상금액 = m_전표.외상금액
                .현금금액 = m_전표.현금금액
                .은행금액 = m_전표.은행금액
                .카드금액 = m_전표.카드금액
                .어음금액 = m_전표.어음금액

                .수리비 = 0.0#
                ' 수리비 is taken from 카드수수료 only for AS출고; every other type prints 0.
                If m_전표.전표종류 = cls전표종류.AS출고 Then
                    .수리비 = m_전표.카드수수료
                End If

                .운반비 = m_전표.운반비

                ' 운반비 is added only to the printed total, so 합계금액 10000 with 운반비 2000 prints 12000
                ' while m_전표.합계금액 stays 10000.
                If .운반비 <> 0.0# Then
                    .합계금액 += .운반비
                End If

                ' Net balance is the sales receivable (차변 minus 대변) less the purchase payable (대변
                ' minus 차변). For example, 1000 − 400 − (300 − 100) gives 400.
                .외상잔액 = 거래처.외상잔액.외상매출차변 - 거래처.외상잔액.외상매출대변 - (거래처.외상잔액.외상매입대변 - 거래처.외상잔액.외상매입차변)
                .결제일자 = 거래처.여신한도.결제일자
                .약정결제일 = 거래처.여신한도.약정결제일

                ' getSplitValue is given the last index of the slash-split 비고, so "A/B/123" passes
                ' 2. A 비고 with no slash splits into one element and passes 0.
                strSplit = m_전표.비고.Split("/"c)
                .주문번호 = cls공통.getSplitValue(m_전표.비고, "/", strSplit.GetUpperBound(0))

                .거래일자 = m_전표.거래일자.ToShortDateString
                .전표번호 = m_전표.전표번호
                .전표종류 = m_전표.전표종류
                .b카드매출 = False
                If m_전표.카드금액 <> 0 Then
                    .b카드매출 = True
                End If
                .카드명 = m_전표.카드명
                .b계좌입금 = False
                If m_전표.은행금액 <> 0 Then
                    .b계좌입금 = True
                End If
                .은행명 = m_전표.은행명
                .계좌번호 = m_전표.계좌번호
                .어음번호 = m_전표.어음번호

                .상단_주석 = g_작업환경.거래명세서_상단_주석
                .영업담당자_전자우편 = g_작업환경.고객담당자_전자우편
                .하단_주석1 = g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = g_작업환경.거래명세서_하단_주석2
                .내부전달사항 = m_전표.내부전달사항
            End With

            Try
                ' The previous print form is disposed before a new one replaces it, and any error
                ' from that dispose is ignored.
                If Not _secondaryVoucherDialog Is Nothing Then
                    _secondaryVoucherDialog.Dispose()
                End If
            Catch ex As System.Exception

            End Try

            ' The form is kept in _secondaryVoucherDialog so the next call can dispose it; only
            ' the local dlg is cleared.
            _secondaryVoucherDialog = New TradeStatementPrintForm
            dlg = _secondaryVoucherDialog
            dlg.set프린터명(str프린터명)
            dlg.set거래명세서(거래명세서)

            dlg.initMe()

            dlg = Nothing

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#Region " 거래처 조회, 세금계산서 "

    ' 입력 중인 셀을 커서 색 테두리로 표시한다 (셀을 떠날 때 ResetBorder로 지운다).
    Private Sub setBorder(ByVal row As Integer, ByVal col As Integer)
        spread매입매출장.ActiveSheet.Cells(row, col).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
    End Sub

    ' Alt+1: 화면의 거래처로 5610-최근 거래내역을 연다.
    Private Sub process거래처최근거래내역조회()
        Try
            getDialogItems()
            ' The grid gets focus back only when show최근거래내역 returns True.
            If cls거래처조회.show최근거래내역(ScreenId, m_전표.거래처코드, m_전표.거래처명) Then spread매입매출장.Focus()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' Alt+2: 화면의 거래처로 5310-거래처원장을 연다.
    Private Sub process거래처거래처원장조회()
        Try
            getDialogItems()
            ' As with the recent-history lookup, focus returns to the grid only on a True result.
            If cls거래처조회.show거래처원장(ScreenId, m_전표.거래처코드, m_전표.거래처명) Then spread매입매출장.Focus()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' Ctrl+F10: 화면의 전표로 세금계산서를 발행한다 (cls전표계산서).
    Private Sub process계산서()
        ' Returns silently when the 계산서 tool is disabled, before getDialogItems runs.
        If Not MainToolbarsManager.Tools("계산서").SharedProps.Enabled Then Exit Sub
        Try
            getDialogItems()
            cls전표계산서.show매출계산서(ScreenId, m_전표, spread매입매출장.ActiveSheet)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 매입세금계산서 수령으로 저장한 매입 전표의 계산서를 계산서발행대장에 기록한다.
    Private Sub process매입계산서()
        ' There is no Try here, so an error from record매입계산서 reaches the caller.
        cls전표계산서.record매입계산서(ScreenId, m_전표, spread매입매출장.ActiveSheet)
    End Sub

    ''' <summary>
    ''' 수정 전 매입 전표에 기록된 매입 세금계산서를 지운다. 전표 갱신의 트랜잭션 안에서 불리고, 오류는
    ''' 던져서 그 트랜잭션을 되돌리게 한다. 수정한 전표가 계산서를 수령했으면 저장 후 다시 기록된다.
    ''' </summary>
    Private Sub process매입계산서발행대장삭제(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer)
        Dim 대장 As New cls계산서발행대장(ScreenId)
        If Not 대장.delete레코드BY전표번호(dt거래일자, n전표번호) Then
            Throw New Exception("수정 전 전표의 매입 세금계산서를 지우지 못했습니다.")
        End If
    End Sub

#End Region
End Class
