' Handles the keyboard shortcuts and secondary actions of the inter-branch entry form. Alt+1 and
' Alt+2 open customer lookups, while F11, F12 and Escape route to save-and-continue,
' save-and-close and close. process전표 opens the voucher form that matches a voucher kind, modally,
' and passes it either the picker date with number 0 for a new voucher or the date and number held
' in m_전표. process수정전전표조회 swaps the previous voucher's keys into m_전표 to view that voucher and
' then restores them. Most actions call getDialogItems first so that m_전표 reflects the screen
' before it is read.
Partial Public Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shortcuts are ignored while m_bDoEvents is False, and any exception is shown through
    ''' disErrMsg under ScreenId rather than escaping the key event.
    ''' </summary>
    Private Sub frm2140_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            ' Digit keys 1 and 2 act only together with Alt, and F11 and F12 pass False to the
            ' save routines.
            Select Case e.KeyValue
                Case Keys.D1 'ALT+1 : 거래처최근거래내역조회
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2 'ALT+2 : 거래처거래처원장조회
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F11 : process저장후계속(False)
                Case Keys.F12 : process저장후닫기(False)
                Case Keys.Escape : process닫기()
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' All three form instances are created up front, but only the one that matches str전표종류 is
    ''' shown. An unknown kind throws, and that exception reaches the caller.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        Dim frm2110 As New VoucherEntryForm
        Dim frm2130 As New TransferVoucherForm
        Dim frm2140 As New InterBranchEntryForm
        Dim ptTemp As Point
        Dim sz As Size
        Dim ptLocation As Point

        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                ' Aligns the bottom-right corner of the 2110 form with this form's bottom-right
                ' corner. For example, this form at (100,50) sized 800x600 with a 500x400 child
                ' gives (400,250).
                ptTemp = Me.Location
                ptTemp.X += Me.Size.Width
                ptTemp.X -= frm2110.Size.Width

                ptTemp.Y += Me.Size.Height
                ptTemp.Y -= frm2110.Size.Height
                frm2110.Location = ptTemp

                frm2110.Text = "2110-입출금거래 " & str작업종류
                ' An add operation takes the date part of dt거래일자 and number 0. Any other operation
                ' reuses the current voucher's date and number.
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        frm2110.m_거래일자 = dt거래일자.Value.Date
                        frm2110.m_전표번호 = 0
                    Case Else
                        frm2110.m_거래일자 = Me.m_전표.거래일자
                        frm2110.m_전표번호 = Me.m_전표.전표번호
                End Select
                frm2110.m_str전표종류 = str전표종류
                frm2110.m_str작업종류 = str작업종류
                frm2110.m_strCallerID = cls공통.getScrId(ScreenId)
                ' When the form is not visible, it is shown modally and disposed once ShowDialog
                ' returns.
                If Not frm2110.Visible Then
                    frm2110.ShowDialog()
                    frm2110.Dispose()
                Else
                    frm2110.Visible = False
                    frm2110.ShowDialog()
                End If

            Case cls전표종류.매입, _
                cls전표종류.매출, _
                cls전표종류.AS선출고, _
                cls전표종류.데모수탁, _
                cls전표종류.데모위탁, _
                cls전표종류.판매수탁, _
                cls전표종류.판매위탁, _
                cls전표종류.재고조정, _
                cls전표종류.재고이동, _
                cls전표종류.자체소모, _
                cls전표종류.AS입고, _
                cls전표종류.AS출고, _
                cls전표종류.AS교체, _
                cls전표종류.정상품전환
                ' Sets properties on the Dialog.Dialog2120 object rather than on a local instance,
                ' so the same object receives fresh values on each call.
                Dialog.Dialog2120.Text = "2120-매입/매출전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        Dialog.Dialog2120.m_거래일자 = dt거래일자.Value.Date
                        Dialog.Dialog2120.m_전표번호 = 0
                    Case Else
                        Dialog.Dialog2120.m_거래일자 = Me.m_전표.거래일자
                        Dialog.Dialog2120.m_전표번호 = Me.m_전표.전표번호
                End Select
                Dialog.Dialog2120.m_str전표종류 = str전표종류
                Dialog.Dialog2120.m_str작업종류 = str작업종류
                Dialog.Dialog2120.m_strCallerID = cls공통.getScrId(ScreenId)
                If Not Dialog.Dialog2120.Visible Then
                    Dialog.Dialog2120.ShowDialog()
                    Dialog.Dialog2120.Dispose()
                Else
                    ' A visible form is hidden first because WinForms refuses ShowDialog on a form
                    ' that is already visible. In this branch the form is not disposed afterwards.
                    Dialog.Dialog2120.Visible = False
                    Dialog.Dialog2120.ShowDialog()
                End If

            ' Opens a new instance of this same form type for inter-branch receipts and shipments.
            Case cls전표종류.사업장입고, cls전표종류.사업장출고
                frm2140.Text = "2140-사업장간 입고/출고 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        frm2140.m_거래일자 = dt거래일자.Value.Date
                        frm2140.m_전표번호 = 0
                    Case Else
                        frm2140.m_거래일자 = Me.m_전표.거래일자
                        frm2140.m_전표번호 = Me.m_전표.전표번호
                End Select
                frm2140.m_str전표종류 = str전표종류
                frm2140.m_str작업종류 = str작업종류
                frm2140.m_strCallerID = cls공통.getScrId(ScreenId)
                If Not frm2140.Visible Then
                    frm2140.ShowDialog()
                    frm2140.Dispose()
                Else
                    frm2140.Visible = False
                    frm2140.ShowDialog()
                End If

            Case cls전표종류.대체
                frm2130.Text = "2130-대체전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        frm2130.m_거래일자 = dt거래일자.Value.Date
                        frm2130.m_전표번호 = 0
                    Case Else
                        frm2130.m_거래일자 = Me.m_전표.거래일자
                        frm2130.m_전표번호 = Me.m_전표.전표번호
                End Select
                frm2130.m_str전표종류 = str전표종류
                frm2130.m_str작업종류 = str작업종류
                frm2130.m_strCallerID = cls공통.getScrId(ScreenId)
                If Not frm2130.Visible Then
                    frm2130.ShowDialog()
                    frm2130.Dispose()
                Else
                    frm2130.Visible = False
                    frm2130.ShowDialog()
                End If

            Case Else
                ' The message embeds the unrecognised kind, for example "[X]는 알수 없는 전표종류입니다.".
                Throw New Exception("[" & str전표종류 & "]는 알수 없는 전표종류입니다.")
        End Select

        Exit Sub
    End Sub

    ''' <summary>
    ''' Does nothing when the 조회 tool is disabled. The current keys are first copied into v so they
    ''' can be put back after the previous voucher has been viewed.
    ''' </summary>
    Private Sub process수정전전표조회()
        Dim v As New cls전표("")

        Try
            If Not ToolbarsManager.Tools("조회").SharedProps.Enabled Then Exit Sub

            m_전표.copy전표번호To(v)
            ' A previous voucher number of 0 means there is no earlier voucher, so m_전표 is left
            ' untouched.
            If m_전표.이전전표번호 = 0 Then Exit Sub
            With m_전표
                .거래일자 = .이전거래일자
                .전표번호 = .이전전표번호
                .전표종류 = .이전전표종류
            End With

            process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)
            v.copy전표번호To(m_전표)
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the sheet has at least one row and no row has a value above 0 in
    ''' column 10 after checknull. An empty sheet gives False. Values of 0 and -3 give True, while
    ''' any row with 5 gives False.
    ''' </summary>
    Private Function 상품환출전표검사() As Boolean
        Dim i As Integer
        Dim v As FarPoint.Win.Spread.SheetView

        v = spread매입매출장.ActiveSheet
        If v.RowCount <= 0 Then Return False

        For i = 0 To v.RowCount - 1
            If CDbl(cls공통.checknull(v.Cells(i, 10).Text, "D")) > 0 Then
                Return False
            End If
        Next

        v = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Proceeds if either the 명세서 tool or the 저장후명세서출력 tool is enabled. Only a saved voucher with a
    ''' nonzero number can be printed.
    ''' </summary>
    Private Sub process명세서(ByVal str프린터명 As String)
        Dim 거래명세서 As cls거래명세서
        Dim 거래처마스터 As cls거래처마스터
        Dim l_str주문번호() As String

        If Not ToolbarsManager.Tools("명세서").SharedProps.Enabled And _
            Not ToolbarsManager.Tools("저장후명세서출력").SharedProps.Enabled Then
            Exit Sub
        End If

        getDialogItems()
        If m_전표.전표번호 = 0 Then
            MsgBox("거래명세서 출력은 등록된 전표만 가능합니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Try
            거래처마스터 = New cls거래처마스터("")
            ' A customer code with no master record ends the method silently.
            If Not 거래처마스터.get레코드(m_전표.거래처코드) Then Exit Sub
            거래처마스터.외상잔액.get현잔액(m_전표.거래처코드)

            거래명세서 = New cls거래명세서
            With 거래명세서
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = 거래처마스터.사업자번호
                .상호 = Trim(거래처마스터.상호)
                .거래처명 = Trim(m_전표.거래처명)
                ' A blank voucher customer name falls back to the trimmed company name from the
                ' master.
                If .거래처명 = "" And Not .상호 = "" Then .거래처명 = .상호
                .대표자 = 거래처마스터.대표자명
                .전화 = 거래처마스터.전화
                .긴급전화 = 거래처마스터.긴급전화
                .담당자명 = 거래처마스터.담당자명
                .담당자전화 = 거래처마스터.담당자내선번호
                .담당자긴급전화 = 거래처마스터.담당자긴급전화
                .영업담당자 = 거래처마스터.고객담당자
                .팩스 = 거래처마스터.팩스
                .주소 = Trim(거래처마스터.주소)
                ' A blank address falls back to the business-site address when that address is not
                ' blank.
                If .주소 = "" And Not Trim(거래처마스터.사업장주소) = "" Then .주소 = Trim(거래처마스터.사업장주소)
                .합계금액 = m_전표.합계금액
                ' The VAT flag is True for any nonzero VAT, including a negative amount.
                .b부가세포함 = False : If Not m_전표.부가세 = 0 Then .b부가세포함 = True
                .외상금액 = m_전표.외상금액
                .현금금액 = m_전표.현금금액
                .은행금액 = m_전표.은행금액
                .카드금액 = m_전표.카드금액
                .어음금액 = m_전표.어음금액
                .수리비 = 0
                .운반비 = m_전표.운반비
                ' Freight is added to the printed total, so a total of 100,000 with freight of
                ' 5,000 prints as 105,000.
                If Not .운반비 = 0 Then
                    .합계금액 += .운반비
                End If
                ' Balance equals sales debit minus sales credit, minus the net of purchase credit
                ' minus purchase debit. For example, 500 − 200 − (300 − 100) gives 100.
                .외상잔액 = 거래처마스터.외상잔액.외상매출차변 - 거래처마스터.외상잔액.외상매출대변 - _
                            (거래처마스터.외상잔액.외상매입대변 - 거래처마스터.외상잔액.외상매입차변)
                .결제일자 = 거래처마스터.여신한도.결제일자
                .약정결제일 = 거래처마스터.여신한도.약정결제일
                ' The split is used only to find the last index. For "A/B/C", UBound is 2 and
                ' getSplitValue is asked for index 2, while an empty 비고 gives index 0.
                l_str주문번호 = m_전표.비고.Split("/"c)
                .주문번호 = cls공통.getSplitValue(m_전표.비고, "/", UBound(l_str주문번호))
                .거래일자 = m_전표.거래일자.ToShortDateString
                .전표번호 = CStr(m_전표.전표번호)
                .전표종류 = m_전표.전표종류
                .b카드매출 = False : If Not m_전표.카드금액 = 0 Then .b카드매출 = True
                .카드명 = m_전표.카드명
                .b계좌입금 = False : If Not m_전표.은행금액 = 0 Then .b계좌입금 = True
                .은행명 = m_전표.은행명
                .계좌번호 = m_전표.계좌번호
                .어음번호 = m_전표.어음번호
                ' Header and footer notes and the sales e-mail come from the global work
                ' environment, not from the voucher.
                .상단_주석 = Common.g_작업환경.거래명세서_상단_주석
                .영업담당자_전자우편 = Common.g_작업환경.고객담당자_전자우편
                .하단_주석1 = Common.g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = Common.g_작업환경.거래명세서_하단_주석2
                .내부전달사항 = m_전표.내부전달사항
            End With

            ' Errors raised while disposing the earlier print form are swallowed so that a new
            ' form can still be created.
            Try
                If Not _tradeStatementDialog Is Nothing Then
                    _tradeStatementDialog.Dispose()
                End If
            Catch ex As Exception

            End Try
            ' The form is kept in _tradeStatementDialog so that the next call can dispose it. The
            ' printer and statement data are set before initMe is called.
            _tradeStatementDialog = New TradeStatementPrintForm
            With _tradeStatementDialog
                .set프린터명(str프린터명)

                .set거래명세서(거래명세서)
                .initMe()

                If .m_b오류발생 Then
                End If
            End With

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    ' 세금계산서를 발행한다 (cls전표계산서: 등록된 매출 전표만).
    Private Sub process계산서()
        ' Returns at once when the 계산서 tool is disabled. Otherwise the refreshed m_전표 is passed
        ' together with the active sheet.
        If Not ToolbarsManager.Tools("계산서").SharedProps.Enabled Then Exit Sub
        Try
            getDialogItems()
            cls전표계산서.show매출계산서(ScreenId, m_전표, spread매입매출장.ActiveSheet)
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 저장된 매입 전표의 매입 세금계산서를 계산서발행대장에 기록한다 (cls전표계산서).
    Private Sub process매입계산서()
        ' This method neither checks a toolbar tool nor catches errors, so any exception reaches
        ' its caller.
        cls전표계산서.record매입계산서(ScreenId, m_전표, spread매입매출장.ActiveSheet)
    End Sub

    ' 입력 중인 셀을 커서 색 테두리로 표시한다 (셀을 떠날 때 ResetBorder로 지운다).
    Private Sub setBorder(ByVal row As Integer, ByVal col As Integer)
        ' The border colour and thickness come from the cursor settings in g_작업환경.
        spread매입매출장.ActiveSheet.Cells(row, col).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
    End Sub

    ' Alt+1: 화면의 거래처로 5610-최근 거래내역을 연다.
    Private Sub process거래처최근거래내역조회()
        Try
            getDialogItems()
            ' Focus returns to the grid only when the lookup call returns True.
            If cls거래처조회.show최근거래내역(ScreenId, m_전표.거래처코드, m_전표.거래처명) Then spread매입매출장.Focus()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' Alt+2: 화면의 거래처로 5310-거래처원장을 연다.
    Private Sub process거래처거래처원장조회()
        Try
            getDialogItems()
            ' Works the same way as the recent-transactions lookup: the screen is refreshed first,
            ' and the grid regains focus only on a True result.
            If cls거래처조회.show거래처원장(ScreenId, m_전표.거래처코드, m_전표.거래처명) Then spread매입매출장.Focus()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
