' Handles cell edits and keystrokes in the two voucher grids, spread입고 and spread매출, keeping each
' row's quantity, unit price, amount, VAT and total columns consistent and moving the cursor along
' a fixed column order. Both grids feed the same routines, which differ only by the voucher type
' passed in. m_bDoEvents is the shared re-entrancy guard: each worker clears it while it writes
' cells or moves focus and sets it again at err_exit, so the events those writes raise return at
' once. The payment-box handlers and the 대입 routines keep the cash, bank, card, note and credit
' boxes in step with the voucher total.
Partial Public Class AfterSalesVoucherForm
    Inherits System.Windows.Forms.Form

    ' 화면의 움직임 및 계산식의 회귀적 호출을 제한하기 위한 조치
    ' 화면의 locate가 처음인지 식별하기 위한 변수

    ' 데이타가 변경되었는지 식별하기 위한 변수

    Private Sub processEditModeOff(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal col As Integer)

        Dim obj As String, d단가 As Double, d금액 As Double, d부가세 As Double, d합계금액 As Double

        Try
            ' Cleared first so that the SetValue, focus and ActiveColumnIndex changes below don't
            ' re-enter the EditModeOff, KeyDown or LeaveCell handlers; every path must reach
            ' err_exit, so an early Return added here would leave all handlers muted.
            m_bDoEvents = False

            With spread.ActiveSheet

                ' The edited row can be past the end, for example after a row was removed during
                ' the edit, so stop before reading it.
                If row >= .RowCount Then GoTo err_exit

                obj = cls공통.checknull(.GetValue(row, col), "S")

            End With

            ' Columns 0, 1, 7, 8, 9 and 12 match no case and fall to Case Else, which acts only
            ' beyond column 15, so edits there trigger no recalculation.
            Select Case col
                Case 2, 3, 4, 5, 6
                    ' A blank product cell on the last row is taken as the end of line entry, and
                    ' focus jumps to the footer combo box; on other rows nothing happens.
                    If Trim(obj) = "" Then
                        If row = spread.ActiveSheet.RowCount - 1 Then
                            cb처리상태.Focus()
                        End If
                    Else
                        ' The row changes only when 상품선택 returns True; a blank quantity then
                        ' defaults to 1 so calc금액 and calcSpread have a quantity to work with.
                        If 상품선택(str전표종류, spread, obj) Then
                            With spread.ActiveSheet
                                If Trim(.Cells(row, 10).Text) = "" Then
                                    .Cells(row, 10).Text = "1"
                                End If
                            End With
                            calcSpread(str전표종류, spread)

                            spread.ActiveSheet.ActiveColumnIndex = 10
                        End If
                    End If

                Case 10, 11
                    ' The assembly-parts quantity is refreshed only for quantity edits (column
                    ' 10), and only when the work-environment setting is on.
                    If Common.g_작업환경.조립품선택시_b부품포함여부 And col = 10 Then
                        calc조립부품수량(spread, row)
                    End If

                    If col = 11 Then
                        With spread.ActiveSheet
                            d단가 = cls공통.checknull(.GetValue(row, col), "D")
                            ' Negative unit prices are turned positive at once; the message says
                            ' returns are entered as a negative quantity with a positive price.
                            If d단가 < 0 Then
                                .SetValue(row, col, Math.Abs(d단가))
                                MsgBox("단가는 음수(-)를 사용할 수 없습니다." & vbNewLine & vbNewLine & "환입/환출인 경우 수량은 음수(-)로 입력하고 단가는 양수(+)로 지정합니다." & vbNewLine, MsgBoxStyle.Exclamation)
                            End If

                            ' A unit price below the column 9 value is shown white on blue;
                            ' otherwise the cell returns to black on white, so the colour follows
                            ' every price edit.
                            If CDbl(cls공통.checknull(.GetValue(row, col), "D")) < CDbl(cls공통.checknull(.GetValue(row, 9), "D")) Then
                                .Cells(row, col).ForeColor = System.Drawing.Color.White
                                .Cells(row, col).BackColor = System.Drawing.Color.Blue
                            Else
                                .Cells(row, col).ForeColor = System.Drawing.Color.Black
                                .Cells(row, col).BackColor = System.Drawing.Color.White
                            End If


                        End With
                    End If

                    calc금액(spread, row)
                    calcSpread(str전표종류, spread)

                    ' During first-time loading the values are recalculated but the cursor is left
                    ' where it is.
                    If m_bIsFirstTime Then GoTo err_exit

                    ' Quantity moves to unit price; unit price skips the amount and VAT columns
                    ' and lands on the total in column 15.
                    If col = 10 Then
                        spread.ActiveSheet.ActiveColumnIndex = 11
                    Else
                        spread.ActiveSheet.ActiveColumnIndex = 15
                    End If

                Case 13 ' 금액
                    ' An amount entry derives VAT and total: with 10000 and a VAT rate of 10, VAT
                    ' is round_internal(1000) = 1000 and the total is 11000; with the VAT box
                    ' unchecked VAT is 0 and the total equals the amount.
                    d금액 = cls공통.checknull(spread.ActiveSheet.GetValue(row, 13), "D")

                    If chk부가세계산.Checked = False Then
                        d부가세 = 0
                        d합계금액 = d금액
                    Else
                        d부가세 = cls작업환경.round_internal(d금액 * (Common.g_작업환경.d부가세율 / 100))
                        d합계금액 = d금액 + d부가세
                    End If

                    spread.ActiveSheet.SetValue(row, 13, d금액)
                    spread.ActiveSheet.SetValue(row, 14, d부가세)
                    spread.ActiveSheet.SetValue(row, 15, d합계금액)

                    calc수량(str전표종류, spread, row)
                    calcSpread(str전표종류, spread)

                    spread.ActiveSheet.ActiveColumnIndex = 14

                Case 14 ' 부가세
                    d금액 = cls공통.checknull(spread.ActiveSheet.GetValue(row, 13), "D")
                    d부가세 = cls공통.checknull(spread.ActiveSheet.GetValue(row, 14), "D")
                    ' A nonzero VAT while VAT calculation is off asks the user: Yes turns the
                    ' checkbox on and keeps the VAT, No sets it to 0, Cancel leaves without
                    ' writing columns 14 and 15.
                    If Not d부가세 = 0 And Not chk부가세계산.Checked Then
                        Select Case MsgBox("부가세 계산을 안하도록 지정된 상태입니다." & vbNewLine & _
                                            vbNewLine & _
                                            "화면 우측 상단의 [세액포함]을 체크한 후에 작업을 계속할 수 있습니다." & _
                                            vbNewLine & _
                                            vbNewLine & _
                                            "부가세를 사용하도록 지정하겠습니까?", MsgBoxStyle.YesNoCancel)
                            Case MsgBoxResult.Yes
                                chk부가세계산.Checked = True
                            Case MsgBoxResult.No
                                d부가세 = 0
                            Case MsgBoxResult.Cancel
                                GoTo err_exit
                        End Select
                    End If
                    d합계금액 = d금액 + d부가세
                    spread.ActiveSheet.SetValue(row, 14, d부가세)
                    spread.ActiveSheet.SetValue(row, 15, d합계금액)
                    calcSpread(str전표종류, spread)
                    spread.ActiveSheet.ActiveColumnIndex = 15

                Case 15 ' 금액
                    d합계금액 = cls공통.checknull(spread.ActiveSheet.GetValue(row, 15), "D")
                    If chk부가세계산.Checked Then
                        ' A total entry is split backwards: 11000 at rate 10 gives 11000 / 1.1 =
                        ' 10000 and VAT 1000. VAT is taken as the remainder, so whatever
                        ' round_internal drops ends up in VAT and columns 13 and 14 always add up
                        ' to the entered total.
                        d금액 = cls작업환경.round_internal(d합계금액 / ((Common.g_작업환경.d부가세율 + 100) / 100))
                        d부가세 = d합계금액 - d금액
                    Else
                        d금액 = d합계금액
                        d부가세 = 0
                    End If
                    With spread.ActiveSheet
                        .SetValue(row, 13, d금액)
                        .SetValue(row, 14, d부가세)
                        .SetValue(row, 15, d합계금액)
                    End With
                    calc수량(str전표종류, spread, row)
                    calcSpread(str전표종류, spread)

                    spread.ActiveSheet.ActiveColumnIndex = 16

                Case Else
                    ' Past the total column the row counts as finished: if column 4 holds text the
                    ' cursor goes to the next row, adding one when on the last row.
                    If 15 < col Then
                        With spread.ActiveSheet
                            If Trim(.Cells(row, 4).Text) = "" Then GoTo err_exit
                        End With
                        do다음행처리(spread, row)
                        calcSpread(str전표종류, spread)
                    End If

            End Select

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
' Reached by normal fall-through, after the Catch, and by every GoTo err_exit, so the guard is
' always restored.
err_exit:
        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Common entry for both grids once an edit ends: it marks the voucher dirty and then hands the
    ''' active cell to processEditModeOff.
    ''' </summary>
    Private Sub doEditModeOff(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread)

        Dim iRow As Integer, iCol As Integer

        With spread.ActiveSheet
            iRow = .ActiveRowIndex
            iCol = .ActiveColumnIndex

            ' Removes the highlight border that doKeyDown draws on the active cell after Enter.
            .Cells(iRow, iCol).ResetBorder()

            ' m_b품목수정됨 is set only when the cell's string form differs from m_strOldCellValue, but
            ' the voucher is marked unsaved below on every edit, changed or not.
            If m_strOldCellValue <> cls공통.checknull(.GetValue(iRow, iCol), "S") Then
                m_b품목수정됨 = True
            End If

        End With

        m_b전표저장됨 = False
        processEditModeOff(str전표종류, spread, iRow, iCol)

    End Sub

    ''' <summary>
    ''' Both grids' handlers differ only in the voucher type passed on, and both stay silent while
    ''' another routine holds m_bDoEvents False.
    ''' </summary>
    Private Sub spread입고_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread입고.EditModeOff

        If m_bDoEvents = False Then Return

        doEditModeOff(cls전표종류.AS입고, spread입고)

    End Sub

    Private Sub spread매출_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매출.EditModeOff

        If m_bDoEvents = False Then Return

        doEditModeOff(cls전표종류.매출, spread매출)

    End Sub

    ''' <summary>
    ''' Moves row to the following index and inserts a blank row there, so the new row goes below
    ''' the current one and the caller's row variable points at it.
    ''' </summary>
    Private Sub do행추가(ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef row As Integer)


        row = row + 1

        With spread.ActiveSheet
            .AddRows(row, 1)
        End With

    End Sub

    ''' <summary>
    ''' Moves the cursor to column 5 of the next row, first adding a row when already on the last
    ''' one; row is ByRef, so the caller's variable ends up on the new row.
    ''' </summary>
    Private Sub do다음행처리(ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef row As Integer)
        Dim sheet As FarPoint.Win.Spread.SheetView

        With spread
            sheet = .ActiveSheet

            If row = sheet.RowCount - 1 Then
                do행추가(spread, row)
            Else
                row = row + 1
            End If

            ' The cell is both activated and selected so the grid visibly shows the new position.
            sheet.SetActiveCell(row, 5)
            sheet.AddSelection(row, 5, 1, 1)

            ' Scrolls the active viewport back to the leftmost column so column 5 is in view after
            ' working at the far-right columns.
            .SetViewportLeftColumn(.GetActiveColumnViewportIndex, 0)

        End With

    End Sub


    ''' <summary>
    ''' Maps keystrokes on a grid to actions: Enter moves along the entry columns and redraws the
    ''' cursor border, and the other keys jump to footer fields or run save, payment, lookup and
    ''' row-delete commands.
    ''' </summary>
    Private Sub doKeyDown(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim str거래처명 As String, iRow As Integer, iCol As Integer


        Try
            m_bDoEvents = False

            If spread.ActiveSheet.RowCount > 0 Then
                iRow = spread.ActiveSheet.ActiveRowIndex
                iCol = spread.ActiveSheet.ActiveColumnIndex

                ' The text of the active cell is used as the "has content" test for the Enter
                ' routing below, whichever column it comes from.
                str거래처명 = Trim(spread.ActiveSheet.Cells(iRow, iCol).Text)
            Else
                str거래처명 = ""
            End If

            With spread.ActiveSheet

                Select Case e.KeyValue
                    ' Down is matched so it does nothing here beyond what the grid itself does.
                    Case Keys.Down
                    Case Keys.Enter
                        ' On an empty grid iRow and iCol are never read from the sheet, so the
                        ' Enter routing must not run.
                        If .RowCount <= 0 Then GoTo err_exit

                        .Cells(iRow, iCol).ResetBorder()

                        ' Enter column order: product columns 1–9 go to quantity 10, quantity to
                        ' 11, unit price to total 15, rate 12 to 15, amount 13 to VAT 14, 14 to
                        ' 15, 15 to 16, and beyond 15 to the next row.
                        Select Case iCol
                            Case 1, 2, 3, 4, 5, 6, 7
                                If str거래처명 = "" Then
                                    If iRow = .RowCount - 1 Then
                                        cb처리상태.Focus()
                                    End If
                                    GoTo err_exit
                                End If

                                spread.EditMode = True

                                .ActiveColumnIndex = 10

                            Case 8
                                spread.EditMode = True
                                .ActiveColumnIndex = 10

                            Case 9
                                spread.EditMode = True
                                .ActiveColumnIndex = 10

                            Case 10 ' 수량
                                If str거래처명 = "" Then GoTo err_exit

                                If ToolTip1.Active Then
                                    ToolTip1.Active = False
                                End If

                                ' The amount is calculated on Enter only when column 13 is still
                                ' 0, so an amount typed in by hand is not overwritten.
                                If cls공통.checknull(.Cells(iRow, 13).Text, "D") = 0 Then calc금액(spread, iRow)

                                With spread
                                    .EditMode = True
                                    .ActiveSheet.SetActiveCell(.ActiveSheet.ActiveRowIndex, 11)
                                End With

                            Case 11 ' 단가
                                If str거래처명 = "" Then GoTo err_exit

                                If ToolTip1.Active Then
                                    ToolTip1.Active = False
                                End If

                                If cls공통.checknull(.Cells(iRow, 13).Text, "D") = 0 Then calc금액(spread, iRow)

                                With spread
                                    .EditMode = True
                                    '업무지정때문에 수정..
                                    '11 -> 15 단가다음에 금액으로 변경
                                    .ActiveSheet.ActiveColumnIndex = 15
                                End With

                            Case 12 ' 할인율
                                spread.EditMode = True
                                .ActiveColumnIndex = 15

                            Case 13 ' 금액
                                If str거래처명 = "" Then GoTo err_exit
                                spread.EditMode = True
                                .ActiveColumnIndex = 14

                            Case 14 ' 부가세
                                spread.EditMode = True
                                .ActiveColumnIndex = 15

                            Case 15 ' 금액
                                spread.EditMode = True
                                .ActiveColumnIndex = 16

                            Case Else
                                If 15 < iCol Then
                                    With spread.ActiveSheet
                                        If Trim(.Cells(iRow, 4).Text) = "" Then GoTo err_exit
                                    End With
                                    do다음행처리(spread, iRow)
                                    calcSpread(str전표종류, spread)
                                End If

                        End Select

                        ' The border is drawn on whatever cell is active after the routing; the
                        ' GoTo err_exit paths above skip this, leaving the cell without a border.
                        With spread.ActiveSheet
                            iRow = .ActiveRowIndex
                            iCol = .ActiveColumnIndex
                            .Cells(iRow, iCol).Border = New FarPoint.Win.LineBorder(Common.g_작업환경.커서_배경색상, Common.g_작업환경.커서_테두리두께)
                        End With

                    ' Home/PageUp jump up to the remarks box; End/PageDown first refresh the
                    ' totals and then go to the footer combo box.
                    Case Keys.PageUp, Keys.Home
                        ed비고.Focus()

                    Case Keys.PageDown, Keys.End
                        calcSpread(str전표종류, spread)
                        cb처리상태.Focus()

                    ' Alt+1 and Alt+2 open the two customer lookups; Ctrl+Delete removes the
                    ' active row.
                    Case Keys.D1
                        If e.Alt Then
                            process거래처최근거래내역조회()
                        End If

                    Case Keys.D2
                        If e.Alt Then
                            process거래처거래처원장조회()
                        End If

                    Case Keys.Delete
                        If e.Control Then
                            process행삭제(str전표종류, spread)
                        End If

                    Case Keys.F5
                        process현금금액()

                    Case Keys.F6
                        process은행금액()

                    Case Keys.F7
                        process카드금액()

                    Case Keys.F11
                        process저장후계속(False)

                    Case Keys.F12
                        process저장후닫기(False)

                    Case Keys.Escape
                        process닫기()

                End Select

            End With

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try


err_exit:
        m_bDoEvents = True

    End Sub

    Private Sub spread입고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread입고.KeyDown

        If m_bDoEvents = False Then Return

        doKeyDown(cls전표종류.AS입고, spread입고, e)

    End Sub

    Private Sub spread매출_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출.KeyDown

        If m_bDoEvents = False Then Return

        doKeyDown(cls전표종류.매출, spread매출, e)

    End Sub

    ''' <summary>
    ''' Inserts a blank row at the active row, so it lands above the current one, or at row 0 when
    ''' the sheet is empty; unlike the ByRef overload it does not move anything.
    ''' </summary>
    Private Sub do행추가(ByRef spread As FarPoint.Win.Spread.FpSpread)

        Dim row As Integer

        With spread.ActiveSheet
            If .RowCount <= 0 Then
                row = 0
            Else
                row = .ActiveRowIndex
            End If

            .AddRows(row, 1)
        End With

    End Sub

    ''' <summary>
    ''' The target grid is chosen by the active tab's key; any other key adds nothing.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행추가.Click

        Try
            If m_bDoEvents = False Then Return

            Select Case MainTabs.ActiveTab.Key
                Case "입고"
                    do행추가(spread입고)

                Case "매출"
                    do행추가(spread매출)

            End Select

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the active row and recalculates the totals so the footer no longer includes that
    ''' row.
    ''' </summary>
    Private Sub process행삭제(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread)

        Dim iRow As Integer

        Try
            With spread.ActiveSheet
                iRow = .ActiveRowIndex
                .RemoveRows(iRow, 1)
            End With

            calcSpread(str전표종류, spread)

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행삭제.Click

        If m_bDoEvents = False Then Return

        Select Case MainTabs.ActiveTab.Key
            Case "입고"
                process행삭제(cls전표종류.AS입고, spread입고)

            Case "매출"
                process행삭제(cls전표종류.매출, spread매출)

        End Select

    End Sub

    Private Sub spread입고_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread입고.Leave

        Try
            If Not m_bDoEvents Then Return

            ' Turns the tooltip back on, since Enter on quantity or unit price turns it off, and
            ' refreshes the totals on leaving the grid.
            ToolTip1.Active = True

            calcSpread(cls전표종류.AS입고, spread입고)

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub spread매출_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매출.Leave

        Try
            If Not m_bDoEvents Then Return

            ToolTip1.Active = True

            calcSpread(cls전표종류.매출, spread매출)

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub display품명()

        If m_매입매출장.상품코드 = "" Then Return

    End Sub

    ''' <summary>
    ''' Places the price dialog just right of the grid at the grid's top, clamped to the working
    ''' area of the screen holding the form's top-left corner.
    ''' </summary>
    Private Sub set단가윈도우위치()

        Dim pnt As System.Drawing.Point
        Dim rect_wa As System.Drawing.Rectangle
        Dim i_cx As Integer, i_cy As Integer

        pnt = New System.Drawing.Point(Me.Left, Me.Top)

        ' 윈도우의 작업영역 크기 할당
        rect_wa = System.Windows.Forms.Screen.GetWorkingArea(pnt)

        ' Example: form left 100 plus grid width 800 gives 900; with a dialog 300 wide and a
        ' working-area right edge of 1024, 1200 > 1024, so the left becomes 724.
        i_cx = Me.Left + spread입고.Width

        ' 화면의 폭을 벗어나지 않도록 함
        If i_cx + m_dlg단가.Width > rect_wa.Right Then
            i_cx = rect_wa.Right - m_dlg단가.Width
        End If

        i_cy = Me.Top + spread입고.Top

        With m_dlg단가
            .Left = i_cx
            .Top = i_cy
        End With

    End Sub

    ''' <summary>
    ''' Runs when the cursor leaves a cell: it loads the new row's values, clears the old cell's
    ''' border, and for sales-type vouchers refreshes the unit-price dialog when the cursor enters
    ''' quantity or unit price.
    ''' </summary>
    Private Sub doLeaveCell(ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal col As Integer, _
                            ByVal newRow As Integer, ByVal NewCol As Integer)

        Try
            ' Any cell move resets the start time read by the screen-saver setting.
            Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now

            ' When getValueRowSpread returns False the old cell keeps its border and the dialog is
            ' not touched.
            If Not getValueRowSpread(spread, newRow) Then Return

            With spread.ActiveSheet
                .Cells(row, col).ResetBorder()
            End With

            display품명()

            Select Case NewCol
                Case 10, 11

                    ' The dialog appears only when the loaded voucher's own type, m_전표.전표종류, is 매출
                    ' or AS선출고, not the str전표종류 passed in, and only when the setting enables it.
                    Select Case m_전표.전표종류
                        Case cls전표종류.매출, cls전표종류.AS선출고
                            If Common.g_작업환경.b매출단가선택화면_사용여부 Then
                                set단가윈도우위치()

                                With m_dlg단가

                                    ' Owner and back-reference are set just once; later visits
                                    ' only push new row data into the dialog.
                                    If m_bFirstIntoDialog단가 = True Then

                                        .m_frm2120 = Nothing

                                        .m_frm2210 = Me
                                        .Owner = Me '주 윈도우 설정
                                        m_bFirstIntoDialog단가 = False

                                    End If

                                    ' The dialog gets the customer, product code, voucher type,
                                    ' VAT flag and current unit price before initForms and setData
                                    ' run, so both see this row's values.
                                    .m_str거래처코드 = m_전표.거래처코드

                                    .m_str품번 = m_매입매출장.상품코드

                                    .m_str전표종류 = str전표종류
                                    .m_b부가세계산 = chk부가세계산.Checked
                                    .m_d단가 = m_매입매출장.단가

                                    If .Visible = False Then
                                        .Visible = True
                                    End If

                                    .initForms()
                                    .setData()

                                    ' Focus goes back to the grid so typing continues in the cell
                                    ' while the dialog stays visible.
                                    spread.Focus()
                                End With

                            End If


                    End Select

            End Select

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub spread입고_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread입고.LeaveCell

        If m_bDoEvents = False Then Return

        doLeaveCell(cls전표종류.AS입고, spread입고, e.Row, e.Column, e.NewRow, e.NewColumn)

    End Sub

    Private Sub spread매출_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출.LeaveCell

        If m_bDoEvents = False Then Return

        doLeaveCell(cls전표종류.매출, spread매출, e.Row, e.Column, e.NewRow, e.NewColumn)

    End Sub

    ''' <summary>
    ''' Every payment box and the freight box recompute the credit amount through calc외상금액; writes
    ''' made while m_bDoEvents is False don't trigger it.
    ''' </summary>
    Private Sub ed현금금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.TextChanged

        Try

            If Not m_bDoEvents Then Return

            calc외상금액()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub ed은행금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.TextChanged

        Try

            If Not m_bDoEvents Then Return

            calc외상금액()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub ed카드금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.TextChanged

        Try

            If Not m_bDoEvents Then Return

            calc외상금액()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub ed어음금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed어음금액.TextChanged

        Try

            If Not m_bDoEvents Then Return

            calc외상금액()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub ed운반비_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비.TextChanged

        Try

            If Not m_bDoEvents Then Return

            calc외상금액()

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the whole remainder into the bank box: bank = total + freight − (card + note), with
    ''' cash and credit set to 0.
    ''' </summary>
    Private Sub 은행금액대입()

        Dim sum합계금액 As Double, sum운반비 As Double, sum현금금액 As Double _
            , sum은행금액 As Double, sum카드금액 As Double, sum어음금액 As Double _
            , sum외상금액 As Double

        sum합계금액 = cls공통.checknull(ed합계금액.Text, "D")

        sum운반비 = cls공통.checknull(ed운반비.Text, "D")
        sum현금금액 = cls공통.checknull(ed현금금액.Text, "D")

        sum카드금액 = cls공통.checknull(ed카드금액.Text, "D")
        sum어음금액 = cls공통.checknull(ed어음금액.Text, "D")

        ' Freight is added only when 운반비부담 is "1"; otherwise it is taken as 0.
        If Not m_대장.운반비부담 = "1" Then
            sum운반비 = 0
        End If

        ' Example: total 110000, freight 5000 counted, card 20000, note 0 gives bank 95000.
        sum은행금액 = sum합계금액 + sum운반비 - (sum카드금액 + sum어음금액)

        sum외상금액 = 0
        sum현금금액 = 0

        ' These Text writes raise the TextChanged handlers above, which call calc외상금액 whenever
        ' m_bDoEvents is True.
        ed외상금액.Text = cls작업환경.format_internal(sum외상금액)
        ed현금금액.Text = cls작업환경.format_internal(sum현금금액)
        ed은행금액.Text = cls작업환경.format_internal(sum은행금액)

    End Sub

    ''' <summary>
    ''' Same pattern as 은행금액대입, with card as the balancing box: card = total + freight − (bank +
    ''' note), and cash and credit set to 0.
    ''' </summary>
    Private Sub 카드금액대입()

        Dim 합계금액 As Double, 운반비 As Double, 현금금액 As Double _
            , 은행금액 As Double, 카드금액 As Double, 어음금액 As Double _
            , 외상금액 As Double

        합계금액 = cls공통.checknull(ed합계금액.Text, "D")

        운반비 = cls공통.checknull(ed운반비.Text, "D")
        현금금액 = cls공통.checknull(ed현금금액.Text, "D")

        은행금액 = cls공통.checknull(ed은행금액.Text, "D")
        어음금액 = cls공통.checknull(ed어음금액.Text, "D")

        ' As in the bank version, freight counts only when 운반비부담 is "1".
        If Not m_대장.운반비부담 = "1" Then
            운반비 = 0
        End If

        카드금액 = 합계금액 + 운반비 - (은행금액 + 어음금액)

        외상금액 = 0
        현금금액 = 0

        ed외상금액.Text = cls작업환경.format_internal(외상금액)
        ed현금금액.Text = cls작업환경.format_internal(현금금액)
        ed카드금액.Text = cls작업환경.format_internal(카드금액)
    End Sub

    ''' <summary>
    ''' Same pattern with the note box balancing: note = total + freight − (bank + card), and cash
    ''' and credit set to 0.
    ''' </summary>
    Private Sub 어음금액대입()

        Dim 합계금액 As Double, 운반비 As Double, 현금금액 As Double _
            , 은행금액 As Double, 카드금액 As Double, 어음금액 As Double _
            , 외상금액 As Double

        합계금액 = cls공통.checknull(ed합계금액.Text, "D")

        운반비 = cls공통.checknull(ed운반비.Text, "D")
        현금금액 = cls공통.checknull(ed현금금액.Text, "D")

        은행금액 = cls공통.checknull(ed은행금액.Text, "D")
        카드금액 = cls공통.checknull(ed카드금액.Text, "D")

        ' Freight is again ignored unless 운반비부담 is "1".
        If Not m_대장.운반비부담 = "1" Then
            운반비 = 0
        End If

        어음금액 = 합계금액 + 운반비 - (은행금액 + 카드금액)

        외상금액 = 0
        현금금액 = 0

        ed외상금액.Text = cls작업환경.format_internal(외상금액)
        ed현금금액.Text = cls작업환경.format_internal(현금금액)
        ed어음금액.Text = cls작업환경.format_internal(어음금액)
    End Sub

End Class
