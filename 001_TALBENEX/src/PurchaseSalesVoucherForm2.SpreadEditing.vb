' Drives the voucher line grid spread매입매출장 and the payment fields under it. Grid events
' (EditModeOff, KeyDown, LeaveCell, Leave) validate the cell just edited, keep the three amount
' columns 13, 14 and 15 consistent, and steer the cursor along a fixed column path. A row is added
' only when the cursor moves past the last row. The shared flag m_bDoEvents is cleared while a
' handler runs, so any event raised by the handler's own changes returns at once. The 대입 methods
' fill one payment field with whatever is left of the total after the other payment fields.
Partial Public Class PurchaseSalesVoucherForm2
    Inherits Form

    ''' <summary>
    ''' Applies the rule for the column that just left edit mode and then moves the cursor to the
    ''' next column. When b상품선택 is True, which is what the EditModeOff handler passes, the typed
    ''' text is also passed to 상품선택. Exit Try jumps past End Try, so m_bDoEvents is set back to True
    ''' on every path, including errors.
    ''' </summary>
    Private Sub processEditModeOff(ByVal row As Integer, ByVal col As Integer, Optional ByVal b상품선택 As Boolean = False)
        Try
            m_bDoEvents = False
            Dim val As String = Trim(spread매입매출장.ActiveSheet.Cells(row, col).Text) & ""
            Select Case col
                Case 2, 3, 4, 5, 6 '// 거래일, 품번, 품명, 규격, 단위 
                    ' A blank identity cell on the last row of a grid with at least two rows ends
                    ' item entry. Focus goes to the first enabled field among ed운반비, ed현금금액 and
                    ' ed비고. On any other row a blank cell just stops the processing.
                    If (Trim(val) = "") Then
                        If (row = spread매입매출장.ActiveSheet.RowCount - 1) And (spread매입매출장.ActiveSheet.RowCount >= 2) Then
                            If (ed운반비.Enabled = True) Then
                                ed운반비.Focus()
                            ElseIf (ed현금금액.Enabled = True) Then
                                ed현금금액.Focus()
                            Else
                                ed비고.Focus()
                            End If
                        End If
                        Exit Try
                    End If
                    Dim bExist상품 As Boolean
                    bExist상품 = False
                    ' The Boolean returned by 상품선택 gates the follow-up. Only when it is True does
                    ' a blank column 10 become 1 and autoMake적요(True) run.
                    If (b상품선택 = True) Then
                        bExist상품 = 상품선택(val)
                        If bExist상품 = True Then
                            With spread매입매출장.ActiveSheet
                                '//수량이 지정되지 않았다면 1로 설정
                                If (Trim(.Cells(row, 10).Text) = "") Then
                                    .Cells(row, 10).Text = "1"
                                End If
                            End With
                            autoMake적요(True)
                        End If
                    End If

                    ' Totals are recalculated even when no item was selected.
                    Call calcSpread()

                    With spread매입매출장.ActiveSheet
                        ' The cursor jumps to column 10 only when an item was found through
                        ' selection and column 5 has text. Otherwise it stays where the grid left
                        ' it.
                        If Not (Trim(.Cells(row, 5).Text) = "") And b상품선택 And bExist상품 Then
                            .ActiveColumnIndex = 10
                        End If
                    End With

                Case 10, 11
                    ' calc조립부품수량 runs only for column 10 edits, and only while the 조립품선택시_b부품포함여부
                    ' setting is on.
                    If (g_작업환경.조립품선택시_b부품포함여부 = True) And (col = 10) Then
                        Call calc조립부품수량(row)
                    End If
                    If (col = 11) Then
                        With spread매입매출장.ActiveSheet
                            Dim d단가 As Double = CDbl(checknull(.GetValue(row, col), "D"))
                            '//환입, 환출에 대하여 음수로 단가를 입력하고자 하는 경우 
                            If (d단가 < 0) Then
                                ' The cell keeps the absolute value, so an entry of -500 becomes
                                ' 500. A negative line then has to get its sign from column 10
                                ' instead.
                                .SetValue(row, col, Math.Abs(d단가))
                                MsgBox("단가는 음수(-)를 사용할 수 없습니다." & vbCrLf & vbCrLf & _
                                    "환입/환출인 경우 수량은 음수(-)로 입력하고 단가는 양수(+)로 지정합니다." & vbCrLf, MsgBoxStyle.Exclamation)
                            End If

                            ' The value is read again after the possible sign correction and
                            ' compared with column 9. For example, 900 against 1000 paints the
                            ' cell white on blue, while 1000 or more resets it to black on white.
                            d단가 = CDbl(checknull(.GetValue(row, col), "D"))
                            Dim dOrg단가 As Double = CDbl(checknull(.GetValue(row, 9), "D"))
                            If d단가 < dOrg단가 Then
                                .Cells(row, col).ForeColor = Color.White
                                .Cells(row, col).BackColor = Color.Blue
                            Else
                                .Cells(row, col).ForeColor = Color.Black
                                .Cells(row, col).BackColor = Color.White
                            End If

                        End With
                    End If
                    ' calc금액 runs after the sign correction so it sees the positive value, and
                    ' calcSpread then refreshes the totals from the updated row.
                    calc금액(row)
                    Call calcSpread()
                    ' While m_bIsFirstTime is True the cursor stays put. Otherwise column 10 moves
                    ' on to 11, and column 11 skips ahead to 15.
                    If m_bIsFirstTime = False Then
                        If col = 10 Then
                            With spread매입매출장.ActiveSheet
                                .ActiveColumnIndex = 11
                            End With
                        Else
                            With spread매입매출장.ActiveSheet
                                .ActiveColumnIndex = 15
                            End With
                        End If
                    End If
                Case 13
                    Dim d공급가액 As Double
                    Dim d부가세 As Double
                    Dim d합계금액 As Double
                    ' Column 13 is the input here, and columns 14 and 15 are derived from it. With
                    ' chk부가세계산 checked and d부가세율 = 10, an entry of 1000 gives 1000 * (10 / 100) =
                    ' 100 before round_internal, and column 15 becomes 1100. With the box
                    ' unchecked, column 14 is 0 and column 15 is 1000.
                    d공급가액 = CDbl(checknull(spread매입매출장.ActiveSheet.GetValue(row, 13), "D"))
                    If (chk부가세계산.Checked = False) Then
                        d부가세 = 0
                        d합계금액 = d공급가액
                    Else
                        d부가세 = cls작업환경.round_internal(d공급가액 * (g_작업환경.d부가세율 / 100))
                        d합계금액 = d공급가액 + d부가세
                    End If

                    With spread매입매출장.ActiveSheet
                        .SetValue(row, 13, d공급가액)
                        .SetValue(row, 14, d부가세)
                        .SetValue(row, 15, d합계금액)
                    End With

                    ' calc수량 is called only after all three amount cells hold their new values.
                    ' Then totals are refreshed and the cursor moves on to column 14.
                    calc수량(row)
                    calcSpread()
                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 14
                Case 14 '//부가세 
                    Dim d공급가액 As Double
                    Dim d부가세 As Double
                    Dim d합계금액 As Double
                    d공급가액 = CDbl(checknull(spread매입매출장.ActiveSheet.GetValue(row, 13), "D"))
                    d부가세 = CDbl(checknull(spread매입매출장.ActiveSheet.GetValue(row, 14), "D"))
                    ' A nonzero column 14 while chk부가세계산 is unchecked conflicts with the setting,
                    ' so the user picks the outcome. Cancel ends processing and leaves columns 14
                    ' and 15 as they are. Yes checks chk부가세계산 and keeps the typed value. No forces
                    ' column 14 to 0.
                    If (d부가세 <> 0) And (chk부가세계산.Checked = False) Then
                        Select Case MsgBox("부가세 계산을 안하도록 지정된 상태입니다." & vbCrLf & vbCrLf & _
                            "화면 우측 상단의 [세액포함]을 체크한 후에 작업을 계속할 수 있습니다." & vbCrLf & vbCrLf & _
                            "부가세를 사용하도록 지정하겠습니까?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation)
                            Case MsgBoxResult.Cancel
                                Exit Try
                            Case MsgBoxResult.Yes
                                Me.chk부가세계산.Checked = True
                            Case MsgBoxResult.No
                                d부가세 = 0 '//0원으로 설정 
                        End Select
                    End If

                    ' Column 15 is rebuilt from columns 13 and 14 without touching column 13. For
                    ' example, 1000 and 95 give 1095, so an edited column 14 does not have to
                    ' match the rate.
                    d합계금액 = d공급가액 + d부가세
                    With spread매입매출장.ActiveSheet
                        .SetValue(row, 14, d부가세)
                        .SetValue(row, 15, d합계금액)
                    End With
                    Call calcSpread()
                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                Case 15 '//합계금액 
                    Dim d공급가액 As Double
                    Dim d부가세 As Double
                    Dim d합계금액 As Double
                    ' Column 15 is the input here, and the split is worked backwards. With the box
                    ' checked and a rate of 10, 1100 / ((10 + 100) / 100) = 1100 / 1.1, about
                    ' 1000, which round_internal then rounds. Column 14 takes the remainder, 100,
                    ' so any rounding ends up in column 14 and the parts still add up to the
                    ' entered total.
                    d합계금액 = CDbl(checknull(spread매입매출장.ActiveSheet.GetValue(row, 15), "D"))
                    If (chk부가세계산.Checked = True) Then
                        d공급가액 = cls작업환경.round_internal(d합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
                        d부가세 = d합계금액 - d공급가액
                    Else
                        d공급가액 = d합계금액
                        d부가세 = 0
                    End If

                    With spread매입매출장.ActiveSheet
                        .SetValue(row, 13, d공급가액)
                        .SetValue(row, 14, d부가세)
                        .SetValue(row, 15, d합계금액)
                    End With
                    calc수량(row)
                    Call calcSpread()
                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 16
                Case Else
                    ' From column 16 onward, a row whose column 4 is blank keeps the cursor.
                    ' Otherwise do다음행처리 moves to column 5 of the next row, adding a row when on
                    ' the last one. Columns 0, 1, 7, 8, 9 and 12 fall through here with no effect.
                    If (col >= 16) Then
                        With spread매입매출장.ActiveSheet
                            If (Trim(.Cells(row, 4).Text) = "") Then
                                Exit Try
                            End If
                            Call do다음행처리(row)
                            Call calcSpread()
                        End With
                    End If
            End Select
        Catch ex As Exception
            ' Errors are shown through disErrMsg and not rethrown, so the flag reset below still
            ' runs.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub spread매입매출장_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매입매출장.EditModeOff
        ' The handler returns at once while m_bDoEvents is False, so cell changes made by code
        ' inside another handler do not start this processing again.
        If (m_bDoEvents = False) Then Exit Sub

        Dim col, row As Integer
        With spread매입매출장.ActiveSheet
            row = .ActiveRowIndex
            col = .ActiveColumnIndex
            .Cells(row, col).ResetBorder()
            '//수정이 발생된 경우라면
            If (m_strOldCellValue <> checknull(.GetValue(row, col), "S")) Then
                m_b품목수정됨 = True
            End If
        End With

        ' m_b전표저장됨 is cleared on every edit that gets past the guard, even when the value did not
        ' change.
        m_b전표저장됨 = False
        processEditModeOff(row, col, True)
    End Sub

    '//행추가 처리 부분 
    Private Sub do행추가(ByRef row As Integer)
        ' Because row is ByRef, the caller's variable is incremented first. AddRows then inserts
        ' at that index, so the new blank row sits directly below the old one and the caller
        ' already points at it.
        row = row + 1
        With spread매입매출장
            .ActiveSheet.AddRows(row, 1)
        End With
    End Sub

    '//엔터키를 누른 경우의 다음 행으로의 이동 
    Private Sub do다음행처리(ByRef row As Integer)
        ' The caller's row variable follows the move because it is passed ByRef. The cursor lands
        ' on column 5 of the target row, and the active viewport is scrolled back to column 0 so
        ' the start of the row is visible.
        With spread매입매출장
            With .ActiveSheet
                If (row = (.RowCount - 1)) Then
                    Call do행추가(row)
                Else
                    row = row + 1
                End If
                .SetActiveCell(row, 5)
                .AddSelection(row, 5, 1, 1)
            End With
            .SetViewportLeftColumn(.GetActiveColumnViewportIndex, 0)
        End With
    End Sub

    ''' <summary>
    ''' Enter advances the cursor along a fixed path: columns 1–9 go to 10, 10 goes to 11, 11 goes
    ''' to 15 or the next row, 12 goes to 15, 13 to 14, 14 to 15, 15 to 16, and 16 onward goes to
    ''' the next row. The other keys move focus or call the voucher-level process methods.
    ''' m_bDoEvents stays cleared until after End Try.
    ''' </summary>
    Private Sub spread매입매출장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매입매출장.KeyDown
        Try
            If (m_bDoEvents = False) Then Exit Sub
            Dim col, row As Integer
            Dim val As String
            m_bDoEvents = False
            ' With no rows, row and col stay 0 and val is empty. Enter then exits at once, and the
            ' other keys do not use them.
            If (spread매입매출장.ActiveSheet.RowCount > 0) Then
                row = spread매입매출장.ActiveSheet.ActiveRowIndex
                col = spread매입매출장.ActiveSheet.ActiveColumnIndex
                val = Trim(spread매입매출장.ActiveSheet.Cells(row, col).Text) & ""
            Else
                val = ""
            End If
            Select Case e.KeyValue
                Case Keys.Enter
                    If spread매입매출장.ActiveSheet.RowCount <= 0 Then Exit Try
                    ' The border is removed from the cell being left, and setBorder after the
                    ' Select marks the new active cell.
                    spread매입매출장.ActiveSheet.Cells(row, col).ResetBorder()
                    Select Case col
                        Case 1, 2, 3, 4, 5, 6, 7 '//거래일, 품번, 품명, 규격, 단위 
                            ' A blank identity cell swallows the Enter through e.Handled. On the
                            ' last row, focus tries ed공급가액 first, then ed운반비, ed현금금액 and ed비고. On
                            ' any other row only the border is redrawn.
                            If (val = "") Then
                                e.Handled = True
                                If (row = spread매입매출장.ActiveSheet.RowCount - 1) And (spread매입매출장.ActiveSheet.RowCount >= 2) Then
                                    If (ed공급가액.Enabled = True) Then
                                        ed공급가액.Focus()
                                        Exit Try
                                    End If

                                    If (ed운반비.Enabled = True) Then
                                        ed운반비.Focus()
                                        Exit Try
                                    End If
                                    If (ed현금금액.Enabled = True) Then
                                        ed현금금액.Focus()
                                        Exit Try
                                    Else
                                        ed비고.Focus()
                                        Exit Try
                                    End If
                                Else
                                    Call setBorder(row, col)
                                    Exit Try
                                End If
                            Else
                                ' Any text in columns 1–7 sends the cursor to column 10 in edit
                                ' mode, skipping columns 8 and 9.
                                spread매입매출장.EditMode = True
                                spread매입매출장.ActiveSheet.ActiveColumnIndex = 10
                            End If
                        Case 8
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10
                        Case 9
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10
                        Case 10 '//수량 
                            If (val = "") Then
                                Exit Try
                            Else
                                ' ToolTip1 is switched off once column 10 or 11 holds a value, and
                                ' spread매입매출장_Leave switches it back on.
                                If (ToolTip1.Active = True) Then
                                    ToolTip1.Active = False
                                End If
                                ' calc금액 runs here only while column 13 still reads 0, so Enter
                                ' alone does not overwrite an amount that is already there.
                                If (CDbl(checknull(spread매입매출장.ActiveSheet.Cells(row, 13).Text, "D")) = 0) Then
                                    Call calc금액(row)
                                End If
                                With spread매입매출장
                                    .EditMode = True
                                    .ActiveSheet.SetActiveCell(.ActiveSheet.ActiveRowIndex, 11)
                                End With
                            End If
                        Case 11 '// 단가 
                            If (val = "") Then
                                Exit Try
                            Else
                                If (ToolTip1.Active = True) Then
                                    ToolTip1.Active = False
                                End If
                                If (CDbl(checknull(spread매입매출장.ActiveSheet.Cells(row, 13).Text, "D")) = 0) Then
                                    Call calc금액(row)
                                End If
                                With spread매입매출장
                                    .EditMode = True
                                    With .ActiveSheet
                                        ' chk단가열에서다음행으로이동 chooses where Enter in column 11 goes.
                                        ' When checked, the cursor moves to the next row, but only
                                        ' if column 4 has text. When unchecked, it goes to column
                                        ' 15.
                                        If (chk단가열에서다음행으로이동.Checked = True) Then
                                            If (Trim(.Cells(row, 4).Text) = "") Then
                                                Exit Try
                                            Else
                                                Call do다음행처리(row)
                                                Call calcSpread()
                                            End If
                                        Else
                                            .ActiveColumnIndex = 15
                                        End If
                                    End With
                                End With
                            End If
                        Case 12
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                        Case 13 '//공급가액 
                            ' An empty column 13 keeps the cursor there until a value is typed.
                            If (val = "") Then '//공급가액에 입력 대기중인 경우 
                                Exit Try
                            End If
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 14
                        Case 14 '//부가세 
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                        Case 15 '//합계금액 
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 16
                        Case Else
                            If col >= 16 Then
                                With spread매입매출장.ActiveSheet
                                    If (Trim(.Cells(row, 4).Text) = "") Then
                                        Exit Try
                                    End If
                                    Call do다음행처리(row)
                                    Call calcSpread()
                                End With
                            End If
                    End Select
                    ' The active cell is read again because the branches above may have moved it.
                    ' Paths that leave through Exit Try skip this border update.
                    With spread매입매출장.ActiveSheet
                        row = .ActiveRowIndex
                        col = .ActiveColumnIndex
                    End With
                    Call setBorder(row, col)
                ' The keys from here on act the same in every column and do not depend on the
                ' active cell.
                Case Keys.Home, Keys.PageUp '// 거래처코드로 이동 
                    cb거래처코드.Focus()
                Case Keys.End, Keys.PageDown '// 합계금액 계산및 현금결제 윈도우로 이동 
                    calcSpread()
                    ed현금금액.Focus()
                Case Keys.D1
                    ' Alt+1 calls process거래처최근거래내역조회 and Alt+2 calls process거래처거래처원장조회. Without
                    ' Alt, these digit keys do nothing here.
                    If (e.Alt = True) Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If (e.Alt = True) Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.Delete '//행삭제 처리 
                    If (e.Control = True) Then
                        Call process행삭제()
                    End If
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F10
                    ' Ctrl+F10 runs process계산서 only while chk매입세금계산서수령여부 is visible.
                    If (e.Control = True) And (Me.chk매입세금계산서수령여부.Visible = True) Then
                        Call process계산서()
                    End If

                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False, "")
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행추가.Click
        Try
            ' Rows.Add inserts a blank row at the active row index and pushes the current row
            ' down. On an empty sheet the row goes to index 0.
            If (m_bDoEvents = False) Then Exit Sub

            Dim nCurrent As Integer
            With spread매입매출장
                If (.ActiveSheet.Rows.Count <= 0) Then
                    nCurrent = 0
                Else
                    nCurrent = .ActiveSheet.ActiveRowIndex
                End If
                .ActiveSheet.Rows.Add(nCurrent, 1)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '//행삭제 처리 
    Private Sub process행삭제()
        ' Shared by Ctrl+Delete in KeyDown and by the pm행삭제 menu. It removes the active row and
        ' then recalculates the totals.
        Try
            Dim row As Integer
            With spread매입매출장.ActiveSheet
                row = .ActiveRowIndex
                .RemoveRows(row, 1)
            End With
            calcSpread()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행삭제.Click
        If (m_bDoEvents = False) Then Exit Sub
        Call process행삭제()
    End Sub

    Private Sub spread매입매출장_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매입매출장.Leave
        Try
            ' When focus leaves the grid, the active cell border is removed and ToolTip1 is turned
            ' back on. Totals are recalculated unless m_b기설정금액사용 is True.
            If (m_bDoEvents = False) Then Exit Sub
            With spread매입매출장.ActiveSheet
                If (.RowCount <= 0) Then Exit Sub
                .Cells(.ActiveRowIndex, .ActiveColumnIndex).ResetBorder()
            End With
            ToolTip1.Active = True

            If (m_b기설정금액사용 = False) Then
                Call calcSpread()
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub display품명()
        ' An empty 상품코드 clears the label instead of reading 상품마스터.
        If (m_매입매출장.상품코드 <> "") Then
            lb품명.Text = m_매입매출장.상품마스터.상품명
        Else
            lb품명.Text = ""
        End If
    End Sub

    Private Sub set단가윈도우위치()
        ' Places m_dlg단가 at the grid's right edge, clamped to the working area of the screen that
        ' contains the form's top-left corner. For example, with form left 100, grid width 1500,
        ' dialog width 400 and a working area right edge of 1920, the left would be 1600 and the
        ' right edge 2000, so the left is pulled back to 1520.
        Dim ptForm As New Point(Me.Left, Me.Top)
        Dim rect As Rectangle = Screen.GetWorkingArea(ptForm)
        Dim nLeft, nTop As Integer
        nLeft = Me.Left + spread매입매출장.Width
        If (nLeft + m_dlg단가.Width > rect.Right) Then
            nLeft = rect.Right - m_dlg단가.Width
        End If
        nTop = Me.Top + spread매입매출장.Top
        With m_dlg단가
            .Left = nLeft
            .Top = nTop
        End With
    End Sub

    Private Sub spread매입매출장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매입매출장.LeaveCell
        Try
            If (m_bDoEvents = False) Then Exit Sub
            ' Every cell move that gets past the guard stamps 화면보호기_시작시간 with the current time.
            g_작업환경.화면보호기_시작시간 = Date.Now
            With spread매입매출장.ActiveSheet
                If (.RowCount <= 0) Then Exit Sub
                .Cells(e.Row, e.Column).ResetBorder()
            End With

            ' The new row is loaded into m_매입매출장 before the label and dialog use it. When
            ' getValueRowSpread매입매출장 returns False, nothing more is done.
            If (getValueRowSpread매입매출장(e.NewRow) = False) Then Exit Sub
            Call display품명()

            Select Case e.NewColumn
                Case 10, 11
                    Dim val As String = m_전표.전표종류 & ""
                    ' The price dialog appears only for columns 10 and 11, only for voucher types
                    ' cls전표종류.매출 and AS선출고, and only when b매출단가선택화면_사용여부 is on.
                    If (val = cls전표종류.매출) OrElse (val = cls전표종류.AS선출고) Then
                        '//전체 항목에 대하여 표준 단가를 조회하는 Dialog 경우 
                        If (g_작업환경.b매출단가선택화면_사용여부 = True) Then
                            Call set단가윈도우위치()

                            With m_dlg단가
                                ' m_frm2120 and Owner are assigned once, guarded by
                                ' m_bFirstIntoDialog단가. The context fields below are copied again
                                ' on every entry.
                                If (m_bFirstIntoDialog단가 = True) Then
                                    .m_frm2120 = Me
                                    .Owner = Me
                                    m_bFirstIntoDialog단가 = False '//prevent this task from being called repeatedly
                                End If

                                .m_str거래처코드 = m_전표.거래처코드
                                .m_str품번 = m_매입매출장.상품코드
                                .m_str전표종류 = m_전표.전표종류
                                .m_b부가세계산 = chk부가세계산.Checked
                                .m_d단가 = m_매입매출장.단가

                                ' The dialog is made visible before initForms and setData run.
                                ' Focus is then handed back to the grid so typing continues there.
                                If (.Visible = False) Then .Visible = True
                                .initForms()
                                .setData()

                                '//매출장에 포커스가 이동되도록 처리 
                                spread매입매출장.Focus()
                            End With
                        End If
                    End If
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub ed현금금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.TextChanged
        Try
            ' All five payment-field handlers below do the same thing: they call calc외상금액 unless
            ' m_bDoEvents is False.
            If (m_bDoEvents = False) Then Exit Sub
            Call calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed은행금액_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed은행금액.TextChanged
        Try
            If (m_bDoEvents = False) Then Exit Sub
            Call calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed카드금액_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed카드금액.TextChanged
        Try
            If (m_bDoEvents = False) Then Exit Sub
            Call calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed어음금액_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed어음금액.TextChanged
        Try
            If (m_bDoEvents = False) Then Exit Sub
            Call calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed운반비_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed운반비.TextChanged
        Try
            If (m_bDoEvents = False) Then Exit Sub
            Call calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub 현금계산및대입(Optional ByVal b외상초기화 As Boolean = True)
        ' Puts into ed현금금액 whatever the total leaves after the other payments. For example, with
        ' 110000 total, 5000 freight that counts, 50000 bank and the 외상 amount reset to 0, cash
        ' becomes 110000 + 5000 − 50000 = 65000.
        Dim d합계금액 As Double = CDbl(checknull(Me.ed합계금액.Text, "D"))
        Dim d운반비 As Double = CDbl(checknull(Me.ed운반비.Text, "D"))

        Dim d외상금액, d은행금액, d카드금액, d어음금액 As Double
        d외상금액 = CDbl(checknull(Me.ed외상금액.Text, "D"))
        d은행금액 = CDbl(checknull(Me.ed은행금액.Text, "D"))
        d카드금액 = CDbl(checknull(Me.ed카드금액.Text, "D"))
        d어음금액 = CDbl(checknull(Me.ed어음금액.Text, "D"))
        ' Freight counts toward the balance only when getSplitValue returns "1" at index 1 of
        ' cb운반비부담's text. Otherwise it is treated as 0.
        If getSplitValue(Trim(cb운반비부담.Text), 1) <> "1" Then
            d운반비 = 0
        End If
        If b외상초기화 Then
            d외상금액 = 0
        End If
        Dim d결제금액 As Double = d외상금액 + d은행금액 + d카드금액 + d어음금액
        Dim res As Double = d합계금액 + d운반비 - d결제금액
        If b외상초기화 Then
            ' Assigning these Text properties raises TextChanged when the text changes. That runs
            ' calc외상금액 whenever m_bDoEvents is True.
            Me.ed외상금액.Text = cls작업환경.format_internal(d외상금액)
        End If
        Me.ed현금금액.Text = cls작업환경.format_internal(res)
    End Sub

    Private Sub 은행금액대입(Optional ByVal b외상초기화 As Boolean = True, Optional ByVal b현금초기화 As Boolean = True)
        ' Uses the same balance as 현금계산및대입 but fills ed은행금액. The cash amount can also be zeroed
        ' first and written back, so the bank field absorbs it.
        Dim d합계금액 As Double = CDbl(checknull(Me.ed합계금액.Text, "D"))
        Dim d운반비 As Double = CDbl(checknull(Me.ed운반비.Text, "D"))

        Dim d외상금액, d현금금액, d카드금액, d어음금액 As Double
        d외상금액 = CDbl(checknull(Me.ed외상금액.Text, "D"))
        d현금금액 = CDbl(checknull(Me.ed현금금액.Text, "D"))
        d카드금액 = CDbl(checknull(Me.ed카드금액.Text, "D"))
        d어음금액 = CDbl(checknull(Me.ed어음금액.Text, "D"))
        If getSplitValue(Trim(cb운반비부담.Text), 1) <> "1" Then
            d운반비 = 0
        End If
        If b외상초기화 Then
            d외상금액 = 0
        End If
        If b현금초기화 Then
            d현금금액 = 0
        End If
        Dim d결제금액 As Double = d외상금액 + d현금금액 + d카드금액 + d어음금액
        Dim res As Double = d합계금액 + d운반비 - d결제금액
        If b외상초기화 Then
            Me.ed외상금액.Text = cls작업환경.format_internal(d외상금액)
        End If
        If b현금초기화 Then
            Me.ed현금금액.Text = cls작업환경.format_internal(d현금금액)
        End If
        Me.ed은행금액.Text = cls작업환경.format_internal(res)
    End Sub

    Private Sub 카드금액대입(Optional ByVal b외상초기화 As Boolean = True, Optional ByVal b현금초기화 As Boolean = True)
        ' Fills ed카드금액 with the remaining balance, using the same rules as 은행금액대입. It then calls
        ' calc매출손익3, which the other 대입 methods here do not do.
        Dim d합계금액 As Double = CDbl(checknull(Me.ed합계금액.Text, "D"))
        Dim d운반비 As Double = CDbl(checknull(Me.ed운반비.Text, "D"))

        Dim d외상금액, d현금금액, d은행금액, d어음금액 As Double
        d외상금액 = CDbl(checknull(Me.ed외상금액.Text, "D"))
        d현금금액 = CDbl(checknull(Me.ed현금금액.Text, "D"))
        d은행금액 = CDbl(checknull(Me.ed은행금액.Text, "D"))
        d어음금액 = CDbl(checknull(Me.ed어음금액.Text, "D"))
        If getSplitValue(Trim(cb운반비부담.Text), 1) <> "1" Then
            d운반비 = 0
        End If
        If b외상초기화 Then
            d외상금액 = 0
        End If
        If b현금초기화 Then
            d현금금액 = 0
        End If
        Dim d결제금액 As Double = d외상금액 + d현금금액 + d은행금액 + d어음금액
        Dim res As Double = d합계금액 + d운반비 - d결제금액
        If b외상초기화 Then
            Me.ed외상금액.Text = cls작업환경.format_internal(d외상금액)
        End If
        If b현금초기화 Then
            Me.ed현금금액.Text = cls작업환경.format_internal(d현금금액)
        End If
        Me.ed카드금액.Text = cls작업환경.format_internal(res)
        Call calc매출손익3()
    End Sub

    Private Sub 어음금액대입(Optional ByVal b외상초기화 As Boolean = True, Optional ByVal b현금초기화 As Boolean = True)
        ' Fills ed어음금액 with the total plus counted freight, minus the 외상, cash, bank and card
        ' amounts. The 외상 and cash amounts are each zeroed first when their flags are True.
        Dim d합계금액 As Double = CDbl(checknull(Me.ed합계금액.Text, "D"))
        Dim d운반비 As Double = CDbl(checknull(Me.ed운반비.Text, "D"))

        Dim d외상금액, d현금금액, d은행금액, d카드금액 As Double
        d외상금액 = CDbl(checknull(Me.ed외상금액.Text, "D"))
        d현금금액 = CDbl(checknull(Me.ed현금금액.Text, "D"))
        d은행금액 = CDbl(checknull(Me.ed은행금액.Text, "D"))
        d카드금액 = CDbl(checknull(Me.ed카드금액.Text, "D"))
        If getSplitValue(Trim(cb운반비부담.Text), 1) <> "1" Then
            d운반비 = 0
        End If
        If b외상초기화 Then
            d외상금액 = 0
        End If
        If b현금초기화 Then
            d현금금액 = 0
        End If
        Dim d결제금액 As Double = d외상금액 + d현금금액 + d은행금액 + d카드금액
        Dim res As Double = d합계금액 + d운반비 - d결제금액
        If b외상초기화 Then
            Me.ed외상금액.Text = cls작업환경.format_internal(d외상금액)
        End If
        If b현금초기화 Then
            Me.ed현금금액.Text = cls작업환경.format_internal(d현금금액)
        End If
        Me.ed어음금액.Text = cls작업환경.format_internal(res)
    End Sub
End Class
