' Implements the voucher screen's toolbar commands: bulk conversion of card-paid sales vouchers to
' credit, viewing, discarding, viewing the pre-modification voucher, showing properties, two kinds
' of search, and trade statement printing. Most commands first check that the matching toolbar
' tool is enabled and that the voucher list grid has rows. They then work on the shared m_전표
' object, which getValuespread전표리스트 or a grid loop fills from list rows. Results return to the
' grid through process검색 or display전표. Discarding wraps its database writes in a DatabaseManager
' transaction and ends at an ExitProc label that rolls back while the 진행여부 flag is still set.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Public Class VoucherForm
    Inherits System.Windows.Forms.Form

    '이 경우 이 변수가 False이면 처리가능, True이면 처리금지

    '전표일괄수정
    Private Sub process전표일괄수정()
        ' Walks every row of the voucher list. For each sales voucher with a nonzero voucher
        ' number and a nonzero card amount, it opens one reused PurchaseSalesVoucherForm2 as a
        ' modal dialog with the auto-save and credit flags set. A row failing any of the three
        ' tests is skipped; for example, a sales voucher with card amount 0 opens nothing.
        Dim dlg2120 As PurchaseSalesVoucherForm2
        Dim row As Integer
        Dim str작업종류 As String
        Try
            With Me
                ' 수정 가능 상태이면
                If .MainToolbarsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub

                ' With an empty list there is nothing to convert, so the user is told to search
                ' first.
                If .spread전표리스트.ActiveSheet.RowCount <= 0 Then
                    MsgBox("검색된 전표가 없습니다." & vbCrLf & "전표를 검색한 후에 실행하십시오.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                ' m_전표 holds the voucher last displayed, so a discarded one blocks the whole
                ' batch, not just its own row.
                If Me.m_전표.폐기여부 = "Y" Then
                    MsgBox("폐기된 전표는 수정할 수 없습니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If

                ' Any answer other than Yes exits before the dialog is created, so nothing is
                ' changed.
                If MsgBox("이 작업은 매출전표의 카드결제를 외상으로 일괄변경하기 위한 것입니다." & vbCrLf & vbCrLf & "작업이 완료되면 원래대로 복원할 수 없습니다." & vbCrLf & vbCrLf & "정말로 실행하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                    Exit Sub
                End If

                dlg2120 = New PurchaseSalesVoucherForm2
                ' The same 수정 job kind is used for every row and also appears in the dialog title.
                str작업종류 = DatabaseManager.cls작업종류.수정

                With .spread전표리스트.ActiveSheet
                    For row = 0 To .RowCount - 1
                        ' Each row overwrites m_전표's date, number, type and card amount from grid
                        ' columns 9, 11, 13 and 26. After the loop, m_전표 therefore holds the last
                        ' row's values until process검색 redisplays a row.
                        Me.m_전표.거래일자 = DateTime.Parse(cls공통.checknull(.Cells(row, 9).Text, "S"))
                        Me.m_전표.전표번호 = CInt(cls공통.checknull(.Cells(row, 11).Text, "N"))
                        Me.m_전표.전표종류 = cls공통.getSplitValue(.Cells(row, 13).Text, 1)
                        Me.m_전표.카드금액 = CDbl(cls공통.checknull(.Cells(row, 26).Text, "D"))
                        If Me.m_전표.전표번호 <> 0 And Me.m_전표.전표종류 = cls전표종류.매출 And Me.m_전표.카드금액 <> 0 Then
                            With dlg2120
                                ' Centres the dialog horizontally over this form before each
                                ' showing.
                                .Left = Me.Left + (Me.Width - .Width) / 2
                                .Top = Me.Top + (Me.Height - .Height)

                                .Text = "2120-매입/매출전표 " & str작업종류
                                .m_거래일자 = Me.m_전표.거래일자
                                .m_전표번호 = Me.m_전표.전표번호
                                .m_str전표종류 = Me.m_전표.전표종류
                                .m_str작업종류 = str작업종류
                                ' Caller id "2102" plus the auto-save and credit flags tell the
                                ' dialog to run unattended in credit-conversion mode.
                                .m_strCallerID = "2102"
                                .m_b자동저장 = True
                                .m_b외상처리 = True

                                ' ShowDialog blocks, so rows are converted one at a time in grid
                                ' order.
                                .ShowDialog()
                            End With
                        End If
                    Next row
                    ' Reloads the list once after all rows so the conversions show; process검색
                    ' keeps the previously active row index when it is still in range.
                    process검색()
                End With
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub


    '조회
    Private Sub process조회()
        ' Opens the current voucher read-only through process전표, using m_전표's voucher type to
        ' choose the screen.
        Try
            With Me
                ' 조회 가능 상태이면
                If .MainToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

                If .spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

                process전표(m_전표.전표종류, DatabaseManager.cls작업종류.조회)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    '옮김
    Private Sub process옮김()
        ' The move command only reports that it is unsupported.
        MsgBox("지원되지 않는 기능입니다.")
        Exit Sub
    End Sub

    '폐기
    Private Sub process폐기()
        ' Discards the active row's voucher together with its purchase/sales ledger rows. When the
        ' voucher points to a counterpart voucher at another site, that voucher and its ledger
        ' rows are discarded too, all inside one transaction.
        Dim dlg0089 As DiscardForm
        Dim row As Integer

        Dim 진행여부 As Boolean = False

        Dim strDB명 As String = ""

        Dim str작업부서 As String = ""

        '매입/매출전표가 폐기되면 매출/매입대장에서 삭제해야 한다.
        Dim dsc계산서발행대장 As New cls계산서발행대장("")

        Dim str계산서관리번호 As String

        Dim str매입매출구분 As String = "" : Dim dsc매입매출대장 As cls계산서발행대장

        '수탁전표의 경우에는 해당 위탁전표의 상태변경 필요함.
        Dim dsc수탁전표 As cls전표
        Dim n길이 As Integer = 0
        Dim str코드앞3자리 As String = ""

        Try
            With Me
                ' 폐기 가능 상태이면
                If .MainToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub

                With .spread전표리스트.ActiveSheet
                    If .RowCount <= 0 Then
                        Exit Sub
                    End If

                    ' The row index is kept so the row can be removed after commit, or reloaded
                    ' into m_전표 after an exception.
                    row = .ActiveRowIndex   '수정전 전표번호
                    getValuespread전표리스트(row)
                    ' Column 29 holds the invoice management number, column 2 the purchase/sales
                    ' division and column 3 the work department code.
                    str계산서관리번호 = cls공통.checknull(.Cells(row, 29).Text, "S")
                    str매입매출구분 = cls공통.getSplitValue(.Cells(row, 2).Text, 1)
                    str작업부서 = cls공통.getSplitValue(.Cells(row, 3).Text, 1)
                End With

                ' Departments "60" and "99" skip this check. Others are refused when the ledger
                ' record for the invoice number has a nonempty 발행코드_PubCode.
                Select Case str작업부서
                    Case "60", "99"
                    Case Else
                        '회계에서는 전표를 폐기할 수 있어야 한다.
                        If str계산서관리번호 <> "" Then
                            dsc매입매출대장 = New cls계산서발행대장(ScreenId)
                            dsc매입매출대장.read레코드(ScreenId, str계산서관리번호)
                            If dsc매입매출대장.발행코드_PubCode <> "" Then
                                MsgBox("전자세금계산서가 발행된 상태이므로 전표를 폐기할 수 없습니다." & vbCrLf & vbCrLf & _
                                        "EB상태를 확인하시고 계산서 발행을 취소하려면 발행취소 작업을 실행하십시오." & vbCrLf & vbCrLf & _
                                        "계산서 발행취소 후에 전표를 폐기할 수 있습니다.", MsgBoxStyle.Exclamation)
                                Exit Sub
                            End If
                        End If
                End Select

                If Me.m_전표.폐기여부 = "Y" Then
                    MsgBox("이미 폐기된 자료입니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If

                If MsgBox("전표를 폐기하면 폐기된 전표는 복원할 수 없으나 조회는 가능합니다." & vbCrLf & vbCrLf & _
                          " 정말로 폐기하겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then

                    Exit Sub
                End If

                ' If the user cancels the reason dialog, control jumps to ExitProc before any
                ' transaction starts, so only the cursor is reset.
                dlg0089 = New DiscardForm
                With dlg0089
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height) / 2

                    .ShowDialog()
                    If .m_b진행 = False Then GoTo ExitProc   '작업이 취소되었을 경우
                End With

                Me.Cursor = Cursors.WaitCursor

                ' From here 진행여부 is True, so leaving through ExitProc or the Catch rolls the
                ' transaction back.
                DatabaseManager.beginTrans()
                진행여부 = True

                ' Clearing DB명 and DB소유자 aims the first delete at the current database; the same
                ' values are copied to the ledger object below.
                Me.m_전표.DB명 = ""
                Me.m_전표.DB소유자 = ""
                ' The discard reason is appended to the remarks with a "/" separator before
                ' deleting, e.g. remarks "ABC" and reason "X" become "ABC/X".
                Me.m_전표.비고 &= "/" & dlg0089.ed폐기사유.Text
                Me.m_전표.update비고("")
                If Me.m_전표.delete전표(ScreenId, False) = False Then GoTo ExitProc
                '매입매출대장의 해당전표번호로 된 자료 삭제
                Select Case Me.m_전표.전표종류
                    ' Ledger rows are removed only for 매입, 매출 and AS선출고 vouchers, and a failed
                    ' ledger delete aborts and rolls back.
                    Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고
                        dsc계산서발행대장.DB명 = Me.m_전표.DB명
                        dsc계산서발행대장.DB소유자 = Me.m_전표.DB소유자
                        If dsc계산서발행대장.delete레코드BY전표번호(Me.m_전표.거래일자, Me.m_전표.전표번호) = False Then GoTo ExitProc
                End Select

                ' A snapshot of m_전표 is taken because the branch below repoints it at another
                ' site's database and voucher number.
                dsc수탁전표 = New cls전표("")
                Me.m_전표.copyTo(dsc수탁전표)

                ' Codes shorter than three characters leave the prefix empty, which keeps
                ' Substring from throwing; "$BP01" gives "$BP", "AB" gives "".
                n길이 = Me.m_전표.거래처코드.Length

                str코드앞3자리 = ""
                If n길이 >= 3 Then
                    str코드앞3자리 = Me.m_전표.거래처코드.Substring(0, 3)
                End If

                ' A counterpart exists only when the customer code starts with "$BP" and the
                ' other-site voucher number is nonzero. The site code is the customer code without
                ' "$", so "$BP01" becomes "BP01".
                If str코드앞3자리 = "$BP" And Me.m_전표.타사업장전표번호 <> 0 Then
                    m_타사업장.사업장코드 = Me.m_전표.거래처코드
                    m_타사업장.사업장코드 = m_타사업장.사업장코드.Replace("$", "")

                    m_타사업장.read레코드(m_타사업장.사업장코드)

                    If m_타사업장.DB명 <> "" Then
                        strDB명 = m_타사업장.DB명
                        If m_타사업장.DB소유자명 <> "" Then
                            strDB명 &= "." & m_타사업장.DB소유자명
                        End If
                        strDB명 &= "."
                    End If

                    '다른 부서에서 왔으면 다른부서에서 삭제한다.
                    Dim str종류 As String

                    ' m_전표 is repointed at the other site's database, owner and voucher number,
                    ' then re-read from there.
                    Me.m_전표.DB명 = Me.m_타사업장.DB명
                    Me.m_전표.DB소유자 = Me.m_타사업장.DB소유자명

                    '다른 부서의 전표번호 설정
                    Me.m_전표.전표번호 = Me.m_전표.타사업장전표번호

                    ' If the counterpart cannot be read or deleted, the snapshot is restored and
                    ' ExitProc rolls back the local delete as well. The counterpart's ledger
                    ' delete covers only 매입 and 매출, and its result is not checked.
                    If Me.m_전표.read레코드() Then
                        Me.m_전표.비고 &= "/" & dlg0089.ed폐기사유.Text
                        Me.m_전표.update비고("")
                        If Me.m_전표.delete전표(ScreenId, False) Then
                            str종류 = Me.m_전표.전표종류
                            Select Case str종류
                                Case cls전표종류.매입, cls전표종류.매출
                                    dsc계산서발행대장.DB명 = Me.m_전표.DB명
                                    dsc계산서발행대장.DB소유자 = Me.m_전표.DB소유자
                                    dsc계산서발행대장.delete레코드BY전표번호(Me.m_전표.거래일자, Me.m_전표.전표번호)
                            End Select
                        Else
                            dsc수탁전표.copyTo(Me.m_전표)
                            GoTo ExitProc
                        End If
                    Else
                        dsc수탁전표.copyTo(Me.m_전표)
                        GoTo ExitProc
                    End If

                    ' Restores the snapshot so m_전표 again describes the local voucher.
                    dsc수탁전표.copyTo(Me.m_전표)
                End If

                ' After commit the flag is cleared, so ExitProc performs no rollback, and the
                ' discarded row is removed from the grid at once.
                If 진행여부 Then DatabaseManager.commitTrans()

                진행여부 = False
                '폐기된 자료는 화면에서 바로 제거한다.
                .spread전표리스트.ActiveSheet.RemoveRows(row, 1)

            End With

        Catch ex As Exception
            ' On an exception the transaction is rolled back and the row is reloaded into m_전표 to
            ' undo the in-memory changes. The error text includes ex.ToString.
            If 진행여부 Then DatabaseManager.rollbackTrans()
            진행여부 = False

            getValuespread전표리스트(row)
            disErrMsg(ScreenId, "오류가 발생되었습니다.", "오류가 발생되어 전표를 폐기하지 못하였습니다." & vbCrLf & "자세한 오류 내용:" & vbCrLf & ex.ToString, 0)

        End Try

' Reached both by GoTo and by normal fall-through after the Try block; 진행여부 alone decides whether
' to roll back.
ExitProc:
        If 진행여부 Then DatabaseManager.rollbackTrans()
        진행여부 = False

        Me.Cursor = Cursors.Default
    End Sub

    '수정전 전표보기
    Private Sub process수정전전표조회()
        ' Saves the current voucher's key fields, swaps in the 이전 fields, views that voucher, then
        ' restores the keys. A voucher whose 이전전표번호 is 0 was never modified, so nothing is shown.
        Dim ds수정된전표번호 As New cls전표("")
        Try
            With Me
                ' 조회 가능 상태이면
                If .MainToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

                Me.m_전표.copy전표번호To(ds수정된전표번호)

                If Me.m_전표.이전전표번호 = 0 Then Exit Sub

                With Me.m_전표
                    .거래일자 = .이전거래일자
                    .전표번호 = .이전전표번호
                    .전표종류 = .이전전표종류
                End With

                .process전표(Me.m_전표.전표종류, DatabaseManager.cls작업종류.조회)
                ' Restoring the keys keeps m_전표 describing the listed voucher, so later commands
                ' act on the right row.
                ds수정된전표번호.copy전표번호To(Me.m_전표)
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '속성조회
    Private Sub process속성조회()
        Try
            With Me
                ' The property window is a single shared Dialog2101. A False result from
                ' EnsureDialog2101 aborts. Otherwise the fields are copied, the window is shown
                ' only if hidden, and 속성표시 refreshes it, so repeated calls reuse one window.
                If Dialog.EnsureDialog2101() = False Then
                    Exit Sub
                End If

                With Me.m_전표
                    Dialog.Dialog2101.m_거래일자 = .거래일자
                    Dialog.Dialog2101.m_전표번호 = .전표번호
                    Dialog.Dialog2101.m_전표종류 = .전표종류

                    Dialog.Dialog2101.m_거래처명 = .거래처명
                    Dialog.Dialog2101.m_거래처코드 = .거래처코드

                    Dialog.Dialog2101.m_등록일자 = .등록일자
                    Dialog.Dialog2101.m_등록자 = .등록자

                    Dialog.Dialog2101.m_수정일자 = .최종수정일자
                    Dialog.Dialog2101.m_수정자 = .최종수정자

                    Dialog.Dialog2101.m_이전거래일자 = .이전거래일자
                    Dialog.Dialog2101.m_이전전표번호 = .이전전표번호
                    Dialog.Dialog2101.m_이전전표종류 = .이전전표종류

                    Dialog.Dialog2101.m_관련일자 = .관련일자
                    Dialog.Dialog2101.m_관련전표번호 = .관련전표번호
                    Dialog.Dialog2101.m_관련전표종류 = .관련전표종류

                    Dialog.Dialog2101.m_폐기여부 = .폐기여부
                    Dialog.Dialog2101.m_폐기일자 = .폐기일자
                    Dialog.Dialog2101.m_폐기자 = .폐기자

                    Dialog.Dialog2101.m_비고 = .비고
                    Dialog.Dialog2101.m_적요 = .적요

                    If Dialog.Dialog2101.Visible = False Then Dialog.Dialog2101.Show()

                    Dialog.Dialog2101.속성표시()
                End With
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub check검색어()
        Dim str검색어 As String = Trim(sed검색어.Text)
        If Not cls공통.한글문자포함(str검색어) Then
        End If
    End Sub

    '검색
    Private Function process검색() As Boolean
        ' Remembers the active row index before reloading, or -1 for an empty grid. After the
        ' reload the same index is reselected if still valid, otherwise the last row; e.g. row 5
        ' active and 3 rows returned selects row 2. The function returns False only when an
        ' exception occurs.
        Dim bsuccess As Boolean = True
        Dim n행위치 As Integer = spread전표리스트.ActiveSheet.ActiveRowIndex

        If spread전표리스트.ActiveSheet.RowCount <= 0 Then
            n행위치 = -1
        End If

        Try
            ' Searching counts as activity, so the screen-saver start time in g_작업환경 is reset.
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor

            check검색어()
            displaySpread전표리스트()

            With Me.spread전표리스트.ActiveSheet
                If .RowCount > 0 Then
                    Me.spread전표리스트.Focus()

                    If (n행위치 >= 0) And (n행위치 < .RowCount) Then
                        .ActiveRowIndex = n행위치
                    Else
                        .ActiveRowIndex = .RowCount - 1
                    End If

                    display전표(.ActiveRowIndex)

                End If
            End With

        Catch ex As Exception
            bsuccess = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
        process검색 = bsuccess
    End Function

    ''' <summary>
    ''' Fills the voucher list with vouchers whose totals do not match, using the current search
    ''' conditions and the discard checkbox. The last row is selected and displayed. ExitProc
    ''' restores the cursor and m_bDoEvents on every path, and the function returns False on load
    ''' failure or exception.
    ''' </summary>
    Private Function process합계금액불일치검색() As Boolean
        Dim bsuccess As Boolean = True

        Try
            '경우에 따라서는 처리과정에서 사용자로 하여금 처리를 못하게 제한할 필요가 있다.
            '이 경우 이 변수가 False이면 처리가능, True이면 처리금지
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            get검색조건()

            Me.lb전표개수.Text = ""

            bsuccess = Me.m_전표.loadSpread합계금액불일치전표리스트(Me.spread전표리스트, Me.strFieldArray, 33, Me.m_검색조건, Me.schk폐기여부.Checked)

            If bsuccess = False Then
                GoTo ExitProc
            End If

            Me.lb전표개수.Text = Me.m_검색조건.n전표개수

            With Me.spread전표리스트
                If .ActiveSheet.RowCount > 0 Then
                    Dim row As Integer = .ActiveSheet.RowCount - 1
                    .ActiveSheet.ActiveRowIndex = row

                    display전표(row)
                End If
            End With

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bsuccess = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

ExitProc:
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
        process합계금액불일치검색 = bsuccess
    End Function

    '상품환출전표 검사
    Private Function 상품환출전표검사() As Boolean
        ' Returns True only when the product grid has rows and no row has a column 8 value above
        ' 0. An empty grid returns False; values 0 and -2 give True, while any 1 gives False.
        Dim row As Integer
        Dim row_count As Integer

        '환출이 아닌 경우는 어떤 경우라도 검사하지 않는다.
        '환출인 경우에는 환출구분을 추가로 파악하여야 할 것이다.
        '즉 환출인 진환출이냐 가환출이냐 아니냐, 개인이 가환출이냐 아니냐를 살펴보아야 할 것이다.

        With spread상품리스트.Sheets(0)
            If .RowCount <= 0 Then Return False
            row_count = .RowCount
            For row = 0 To row_count - 1
                If CDbl(cls공통.checknull(.Cells(row, 8).Text, "D")) > 0 Then
                    Return False
                End If
            Next row
        End With

        '환출전표해지 가능전표임.
        Return True
    End Function

#Region "-> VoucherForm (MdiForm) - 거래명세서"
    ''' <summary>
    ''' Builds a trade statement from the active row's voucher, its customer master record and the
    ''' customer's current credit balance. It then hands the statement to a fresh
    ''' TradeStatementPrintForm and reflects the printed flag in grid column 0.
    ''' </summary>
    Private Sub process명세서(ByVal str프린터명 As String)
        '화면상태확인
        With Me
            ' 명세서 출력 가능 상태이면
            If .MainToolbarsManager.Tools("명세서").SharedProps.Enabled = False Then Exit Sub

            If .spread전표리스트.ActiveSheet.RowCount <= 0 Then
                Exit Sub
            End If
        End With

        Dim n행위치 As Integer = 0
        Dim dsc거래명세서 As cls거래명세서

        Dim dsc거래처마스터 As cls거래처마스터

        Dim strTemp() As String

        Dim str값 As String

        Try
            n행위치 = Me.spread전표리스트.ActiveSheet.ActiveRowIndex

            getValuespread전표리스트(n행위치)

            ' Only the twelve listed voucher types get a statement; any other type is refused with
            ' a message.
            If m_전표.전표종류 <> cls전표종류.매출 _
                    And m_전표.전표종류 <> cls전표종류.AS선출고 _
                    And m_전표.전표종류 <> cls전표종류.사업장출고 _
                    And m_전표.전표종류 <> cls전표종류.사업장입고 _
                    And m_전표.전표종류 <> cls전표종류.AS출고 _
                    And m_전표.전표종류 <> cls전표종류.AS교체 _
                    And m_전표.전표종류 <> cls전표종류.데모위탁 _
                    And m_전표.전표종류 <> cls전표종류.판매위탁 _
                    And m_전표.전표종류 <> cls전표종류.매입 _
                    And m_전표.전표종류 <> cls전표종류.데모수탁 _
                    And m_전표.전표종류 <> cls전표종류.판매수탁 _
                    And m_전표.전표종류 <> cls전표종류.AS입고 Then
                MsgBox("거래명세서를 출력할 수 없는 전표입니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            dsc거래처마스터 = New cls거래처마스터("")
            ' A missing customer master record ends the command without a message.
            If dsc거래처마스터.get레코드(m_전표.거래처코드) = False Then
                Exit Sub
            End If
            dsc거래처마스터.외상잔액.get현잔액(m_전표.거래처코드)

            dsc거래명세서 = New cls거래명세서()

            With dsc거래명세서
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = dsc거래처마스터.사업자번호
                .상호 = Trim(dsc거래처마스터.상호)
                .거래처명 = Trim(m_전표.거래처명)
                If .거래처명 = "" And .상호 <> "" Then .거래처명 = .상호
                .대표자 = dsc거래처마스터.대표자명
                .전화 = dsc거래처마스터.전화
                .긴급전화 = dsc거래처마스터.긴급전화

                .담당자명 = dsc거래처마스터.담당자명
                .담당자전화 = dsc거래처마스터.담당자내선번호
                .담당자긴급전화 = dsc거래처마스터.담당자긴급전화
                .영업담당자 = dsc거래처마스터.고객담당자

                .팩스 = dsc거래처마스터.팩스
                .주소 = Trim(dsc거래처마스터.주소)
                ' The business-site address is used only when the main address is blank.
                If .주소 = "" And Trim(dsc거래처마스터.사업장주소) <> "" Then .주소 = _
                    Trim(dsc거래처마스터.사업장주소)

                .합계금액 = m_전표.합계금액
                .b부가세포함 = False
                ' 부가세포함 is set whenever VAT is nonzero, regardless of its sign.
                If m_전표.부가세 <> 0 Then
                    .b부가세포함 = True
                End If

                .외상금액 = m_전표.외상금액
                .현금금액 = m_전표.현금금액
                .은행금액 = m_전표.은행금액
                .카드금액 = m_전표.카드금액
                .어음금액 = m_전표.어음금액
                .운반비 = m_전표.운반비

                ' Only AS출고 vouchers carry a repair fee, and it is taken from the card commission
                ' field.
                .수리비 = 0
                If m_전표.전표종류 = cls전표종류.AS출고 Then
                    .수리비 = m_전표.카드수수료
                End If

                ' Freight is added to the printed total, e.g. 100000 plus 5000 freight prints
                ' 105000.
                If .운반비 <> 0 Then
                    .합계금액 += .운반비
                End If

                ' Balance equals the sales receivable net minus the purchase payable net, e.g.
                ' (500000 - 200000) - (300000 - 100000) = 100000.
                .외상잔액 = dsc거래처마스터.외상잔액.외상매출차변 - dsc거래처마스터.외상잔액.외상매출대변 - _
                            (dsc거래처마스터.외상잔액.외상매입대변 - _
                             dsc거래처마스터.외상잔액.외상매입차변)

                .결제일자 = dsc거래처마스터.여신한도.결제일자
                .약정결제일 = dsc거래처마스터.여신한도.약정결제일
                ' The order number is taken from the remarks split on "/", passing the highest
                ' index of that split as the position.
                strTemp = m_전표.비고.Split("/"c)
                .주문번호 = cls공통.getSplitValue(m_전표.비고, "/", UBound(strTemp))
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
                ' The previous statement dialog is disposed first, and any error while disposing
                ' is ignored.
                If _statementDialog IsNot Nothing Then _statementDialog.Dispose()
            Catch ex As Exception
            End Try

            _statementDialog = New TradeStatementPrintForm

            With _statementDialog
                .set프린터명(str프린터명)
                .set거래명세서(dsc거래명세서)

                .initMe()
                ' If initialisation reports an error, the grid's printed flag is left unchanged.
                If .m_b오류발생 = True Then Exit Sub
            End With

            ' Column 0 gets a "True" or "False" formula, "True" when 명세서출력여부 trimmed and
            ' upper-cased equals "Y".
            If m_전표.get출력여부() = True Then
                With Me.spread전표리스트.ActiveSheet
                    str값 = "False"

                    If Trim(m_전표.명세서출력여부).ToUpper = "Y" Then str값 = "True"

                    .SetFormula(.ActiveRowIndex, 0, str값)
                End With
            End If

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
End Class
