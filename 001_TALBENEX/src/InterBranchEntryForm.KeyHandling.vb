' Keyboard and focus handling for the spread매입매출장 grid and the edit boxes and buttons beneath it.
' The grid's KeyDown handler walks the cursor through a fixed column order: columns 1–9 go to 10,
' 10 goes to 11, and 11 goes to the next row or to 15. It calls calc금액, do다음행처리 and calcSpread as
' values are confirmed. Each edit box's KeyDown moves focus up or down a fixed chain, and every
' KeyDown handler shares the Alt+1, Alt+2, F11, F12 and Escape shortcuts. The grid's KeyDown
' clears the shared flag m_bDoEvents while it runs, so the grid's Leave and LeaveCell handlers,
' which check it, skip their work during the moves it makes itself.
Option Strict Off
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Data.SqlClient

Partial Public Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Main key router for the grid. Enter advances the cursor column by column and confirms
    ''' amounts. Other keys jump to the header combo or the footer, open lookups, delete a row, save
    ''' or close. It reads the active cell before anything moves, then re-reads it after the Enter
    ''' branch so setBorder marks the cell the cursor ended on.
    ''' </summary>
    Private Sub spread매입매출장_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매입매출장.KeyDown

        ' Every Exit Try below lands after End Try, so the flag is set back to True at the end of
        ' the method on every path except the early Exit Sub, which fires only when the flag is
        ' already False.
        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub
            ' Clearing the flag here makes the grid's Leave and LeaveCell handlers return at once
            ' while this method moves focus or the active cell. Without it, a programmatic move
            ' would also run getValueRowSpread매입매출장 and calcSpread from those handlers.
            m_bDoEvents = False

            ' Row and Col stay 0 and cellText stays empty on an empty sheet. The Enter branch
            ' refuses to run in that case, so the zeros are never used as a cell address there.
            Dim Row, Col As Integer
            Dim cellText As String
            If spread매입매출장.ActiveSheet.RowCount > 0 Then
                Row = spread매입매출장.ActiveSheet.ActiveRowIndex
                Col = spread매입매출장.ActiveSheet.ActiveColumnIndex
                cellText = Trim(spread매입매출장.ActiveSheet.Cells(Row, Col).Text)
            Else
                cellText = ""
            End If

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    ' With no rows there is no active cell to reset or advance, so Enter does
                    ' nothing and the flag is restored.
                    If spread매입매출장.ActiveSheet.RowCount <= 0 Then Exit Try

                    '포커스 셀 포커스 해제
                    spread매입매출장.ActiveSheet.Cells(Row, Col).ResetBorder()

                    '**************************************************
                    '거래처코드,거래처명,관리번호,단가 중요
                    '**************************************************
                    Select Case Col
                        ' Columns 1 to 7 must not be blank. A blank value keeps the cursor in
                        ' place, or leaves the grid from the last row. A filled value jumps
                        ' straight to column 10, skipping 8 and 9.
                        Case 1, 2, 3, 4, 5, 6, 7
                            ' Exit Try at the end of this block skips the final setBorder after
                            ' the Select, so the only border work for a blank cell is the
                            ' setBorder call in the Else branch.
                            If cellText = "" Then
                                '유효하지 않은 입력
                                e.Handled = True

                                '마지막 행이면 참조칸으로 포커스 이동
                                If Row = spread매입매출장.ActiveSheet.RowCount - 1 And spread매입매출장.ActiveSheet.RowCount >= 2 Then

                                    '칸갯수가 적을수도 있음
                                    If ed공급가액.Enabled Then
                                        ' Example: RowCount = 5 and Row = 4 is the last row, so
                                        ' focus leaves for the first enabled footer box in the
                                        ' order ed공급가액, ed운반비, ed비고. With RowCount = 1 the second
                                        ' test fails and the cursor stays in the grid instead.
                                        ed공급가액.Focus()
                                    ElseIf ed운반비.Enabled Then
                                        ed운반비.Focus()
                                    Else
                                        ed비고.Focus()

                                    End If

                                Else
                                    '다음행 포커스 처리
                                    Call setBorder(Row, Col)
                                End If
                                Exit Try
                            End If

                            '입력모드 전환
                            spread매입매출장.EditMode = True
                            ' Setting ActiveColumnIndex moves only the column, so the cursor stays
                            ' on the same row and lands in column 10.
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10

                        Case 8
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10

                        Case 9
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10

                        Case 10
                            ' A blank column 10 keeps the cursor where it is, and the final
                            ' setBorder is skipped by Exit Try.
                            If cellText = "" Then Exit Try

                            ' The tooltip is switched off once a value is confirmed here; the
                            ' grid's Leave handler switches it back on.
                            If ToolTip1.Active Then
                                ToolTip1.Active = False
                            End If

                            ' calc금액 runs only when column 13 of this row counts as zero under
                            ' checknull with "D". A row whose column 13 already holds a nonzero
                            ' number keeps that value instead of being recalculated.
                            If cls공통.checknull(spread매입매출장.ActiveSheet.Cells(Row, 13).Text, "D") = 0 Then
                                '공급가액 합계금액자동입력
                                Call calc금액(Row)
                            End If

                            With spread매입매출장
                                '입력모드 전환
                                .EditMode = True

                                ' Unlike the other branches, SetActiveCell sets row and column
                                ' together, using the current active row and column 11.
                                .ActiveSheet.SetActiveCell(.ActiveSheet.ActiveRowIndex, 11)
                            End With

                        Case 11
                            ' Column 11 repeats the column 10 checks. Where the cursor goes next
                            ' depends on the chk단가열에서다음행으로이동 checkbox.
                            If cellText = "" Then Exit Try

                            If ToolTip1.Active Then
                                ToolTip1.Active = False
                            End If

                            If cls공통.checknull(spread매입매출장.ActiveSheet.Cells(Row, 13).Text, "D") = 0 Then
                                '공급가액 합계금액자동입력
                                Call calc금액(Row)
                            End If

                            With spread매입매출장
                                '입력모드 전환
                                .EditMode = True

                                With .ActiveSheet

                                    ' When checked, confirming column 11 ends the row: the cursor
                                    ' goes to the next row through do다음행처리 and the totals are
                                    ' recalculated. When unchecked, the cursor stays on the row
                                    ' and moves to column 15.
                                    If chk단가열에서다음행으로이동.Checked = True Then

                                        ' A row with blank column 4 is not advanced. Exit Try also
                                        ' skips the final setBorder, so the cursor stays on column
                                        ' 11.
                                        If Trim(.Cells(Row, 4).Text) = "" Then
                                            Exit Try
                                        End If

                                        '다음행으로커서이동처리[+합계처리 추가행처리]
                                        '[합계행 안에넣고 추가행넣기]
                                        Call do다음행처리(Row)

                                        ' calcSpread runs after do다음행처리, so the recalculation sees
                                        ' any rows that call added.
                                        Call calcSpread()
                                    Else
                                        ' Columns 12, 13 and 14 are skipped on this path.
                                        .ActiveColumnIndex = 15
                                    End If
                                End With
                            End With

                        Case 12
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15

                        Case 13
                            ' Column 13 must have a value before the cursor moves on to 14.
                            ' Columns 12, 14 and 15 advance even when blank.
                            If cellText = "" Then Exit Try

                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 14

                        Case 14
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15

                        Case 15
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 16

                        ' Column 16 and anything to its right ends the row the same way as column
                        ' 11 does when the checkbox is checked, with the same column 4
                        ' requirement.
                        Case Is >= 16
                            With spread매입매출장.ActiveSheet

                                If Trim(.Cells(Row, 4).Text) = "" Then
                                    Exit Try
                                End If

                                '다음행으로커서이동처리[+합계처리 추가행처리]
                                '[합계행 안에넣고 추가행넣기]
                                Call do다음행처리(Row)

                                Call calcSpread()
                            End With

                    End Select

                    '포커스 이동되었으므로 재설정
                    With spread매입매출장.ActiveSheet
                        ' The branches above may have moved the active cell, so it is read again.
                        ' setBorder is then applied to where the cursor now is, not to the cell
                        ' Enter was pressed on.
                        Row = .ActiveRowIndex
                        Col = .ActiveColumnIndex
                    End With
                    Call setBorder(Row, Col)

                Case System.Windows.Forms.Keys.Home, _
                        System.Windows.Forms.Keys.PageUp
                    ' Home and PageUp leave the grid for the header combo cb거래처코드 without
                    ' recalculating.
                    cb거래처코드.Focus()

                Case System.Windows.Forms.Keys.End, _
                        System.Windows.Forms.Keys.PageDown
                    ' Totals are recalculated before focus goes to ed비고. That move does not
                    ' trigger the grid's Leave recalculation, because the flag is False at this
                    ' point.
                    Call calcSpread()
                    ed비고.Focus()

                Case System.Windows.Forms.Keys.D1
                    ' The digit keys act only with Alt held. A plain 1 or 2 falls through to the
                    ' grid's normal input.
                    If e.Alt Then Call process거래처최근거래내역조회()

                Case System.Windows.Forms.Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()

                Case System.Windows.Forms.Keys.Delete
                    If e.Control Then
                        ' Only Ctrl+Delete removes a row. A plain Delete is left to the grid.
                        Call process행삭제()
                    End If

                Case System.Windows.Forms.Keys.F10

                Case System.Windows.Forms.Keys.F11 '저장후계속
                    ' Both save shortcuts pass False, the same argument the edit boxes and buttons
                    ' pass.
                    Call process저장후계속(False)

                Case System.Windows.Forms.Keys.F12 '저장후닫기
                    Call process저장후닫기(False)

                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()

            End Select

        Catch ex As Exception
            ' Any exception is reported through disErrMsg and swallowed. Execution continues to
            ' the flag reset below, so the form keeps responding.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Context-menu action for pm행추가. It inserts one blank row at the active row, pushing the
    ''' active row and those below it down by one. Example: with row 2 active, the new row becomes
    ''' index 2 and the old row 2 becomes row 3.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행추가.Click

        Try

            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            Dim row As Integer

            ' An empty sheet has no meaningful active row, so the insert goes at index 0.
            If spread매입매출장.ActiveSheet.Rows.Count <= 0 Then row = 0 Else row = spread매입매출장.ActiveSheet.ActiveRowIndex

            ' No recalculation follows the insert, so totals stay as they were until calcSpread
            ' next runs.
            spread매입매출장.ActiveSheet.Rows.Add(row, 1)

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the active row and then recalculates totals. It is reached from Ctrl+Delete in the
    ''' grid and from the pm행삭제 menu. It does not check m_bDoEvents itself; both callers test it
    ''' first.
    ''' </summary>
    Private Sub process행삭제()

        Try
            Dim row As Integer

            With spread매입매출장.ActiveSheet

                row = .ActiveRowIndex
                ' Exactly one row, the active one, is removed. There is no prompt before deletion.
                .RemoveRows(row, 1)

            End With

            ' Totals are recomputed after the removal, so they no longer include the deleted row.
            Call calcSpread()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm행삭제.Click
        '------------------------------------------------------
        '-처리로직 : 화면 로딩시 이벤트 비활성화
        '------------------------------------------------------
        If m_bDoEvents = False Then Exit Sub

        ' The menu path shares the same deletion and recalculation as the keyboard path.
        Call process행삭제()

    End Sub

    ''' <summary>
    ''' When focus leaves the grid by user action, the border of the current cell is cleared, the
    ''' tooltip is re-enabled and totals are recalculated. Moves made by the grid's own KeyDown skip
    ''' all of this, because the flag is False then.
    ''' </summary>
    Private Sub spread매입매출장_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread매입매출장.Leave

        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            Dim Col, Row As Integer

            With spread매입매출장.ActiveSheet

                If .RowCount <= 0 Then
                    ' An empty grid has no active cell to reset. It also skips re-enabling the
                    ' tooltip and recalculating.
                    Exit Sub
                End If

                Row = .ActiveRowIndex
                Col = .ActiveColumnIndex

                '포커스 셀 포커스 해제
                .Cells(Row, Col).ResetBorder()
            End With

            ' Reverses the deactivation done when a value is confirmed in column 10 or 11.
            ToolTip1.Active = True

            Call calcSpread()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the product name for the current row in lb품명, read from m_매입매출장. An empty product code
    ''' blanks the label without reading 상품마스터.
    ''' </summary>
    Private Sub display품명()
        If m_매입매출장.상품코드 <> "" Then
            lb품명.Text = m_매입매출장.상품마스터.상품명
        Else
            lb품명.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Places m_dlg단가 just to the right of the grid, starting at the grid's top. If that would run
    ''' past the right edge of the working area of the screen holding the form's top-left corner, it
    ''' is pulled back to sit flush with that edge.
    ''' </summary>
    Private Sub set단가윈도우위치()

        Dim workArea As Rectangle
        Dim p As New Point(Me.Left, Me.Top)
        workArea = Screen.GetWorkingArea(p)

        Dim newLeft As Integer
        Dim newTop As Integer

        newLeft = Me.Left + spread매입매출장.Width
        ' Example: Me.Left = 100, grid width 800, dialog width 300 and working area Right = 1024
        ' give 900 + 300 = 1200, which is past 1024, so newLeft becomes 1024 − 300 = 724.
        If newLeft + m_dlg단가.Width > workArea.Right Then
            newLeft = workArea.Right - m_dlg단가.Width
        End If

        ' Only the horizontal position is clamped. newTop is not checked against the working area.
        newTop = Me.Top + spread매입매출장.Top

        With m_dlg단가
            .Left = newLeft
            .Top = newTop
        End With

    End Sub

    '그리드에서 포커스 이동시 체크
    Private Sub spread매입매출장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매입매출장.LeaveCell

        ' Runs on every cell change in the grid made outside the grid's KeyDown. It records the
        ' current time for the screen saver, clears the old cell's border and loads the new row's
        ' values.
        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            '화면보호기 시작시간 재설정
            g_작업환경.화면보호기_시작시간 = System.DateTime.Now

            Dim 전표종류 As String
            With spread매입매출장.ActiveSheet

                ' With no rows, neither the border reset nor the row load is attempted.
                If .RowCount <= 0 Then
                    Exit Sub
                End If

                '포커스 셀 포커스 해제
                .Cells(e.Row, e.Column).ResetBorder()

            End With

            ' e.NewRow is the destination row. If loading it fails, the product label is left
            ' unchanged.
            If getValueRowSpread매입매출장(e.NewRow) = False Then Exit Sub

            '행에서 행으로 이동되는 경우라면
            '품명 출력
            display품명()


            '단가 작업
            Select Case e.NewColumn
                Case 10, 11
                    전표종류 = m_전표.전표종류
                    If 전표종류 = cls전표종류.매출 OrElse 전표종류 = cls전표종류.AS선출고 Then

                        If g_작업환경.b매출단가선택화면_사용여부 = True Then
                        End If

                    End If


                Case Else

            End Select

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The handler checks the flag and otherwise does nothing.
    ''' </summary>
    Private Sub ed운반비_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed운반비.TextChanged
        Try

            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub


        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed공급가액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Enter

        ' m_old배경 and m_old전경 are shared by every Enter/Leave pair in this file. Each Enter
        ' overwrites them, so a control's original colours are restored correctly only if its
        ' Leave runs before another of these controls' Enter.
        m_old배경 = ed공급가액.BackColor
        m_old전경 = ed공급가액.ForeColor

        ed공급가액.BackColor = g_작업환경.커서_배경색상
        ed공급가액.ForeColor = g_작업환경.커서_전경색상

    End Sub

    ''' <summary>
    ''' Puts back the colours saved on Enter, undoing the cursor highlight.
    ''' </summary>
    Private Sub ed공급가액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Leave
        ed공급가액.BackColor = m_old배경
        ed공급가액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Footer navigation: Down, Enter and PageDown go to ed부가세, while Up and PageUp go back into
    ''' the grid. The grid's LeaveCell and Leave handlers are not suppressed on this path, because
    ''' this handler never clears the flag.
    ''' </summary>
    Private Sub ed공급가액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed공급가액.KeyDown

        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            With ed공급가액
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        ed부가세.Focus()
                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        spread매입매출장.Focus()
                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub ed부가세_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Enter
        m_old배경 = ed부가세.BackColor
        m_old전경 = ed부가세.ForeColor

        ed부가세.BackColor = g_작업환경.커서_배경색상
        ed부가세.ForeColor = g_작업환경.커서_전경색상

    End Sub

    Private Sub ed부가세_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Leave
        ed부가세.BackColor = m_old배경
        ed부가세.ForeColor = m_old전경

    End Sub

    ''' <summary>
    ''' Down, Enter and PageDown go to ed합계금액; Up and PageUp go back to ed공급가액.
    ''' </summary>
    Private Sub ed부가세_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed부가세.KeyDown

        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            With ed부가세
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        ed합계금액.Focus()
                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        ed공급가액.Focus()
                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed합계금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Enter
        m_old배경 = ed합계금액.BackColor
        m_old전경 = ed합계금액.ForeColor

        ed합계금액.BackColor = g_작업환경.커서_배경색상
        ed합계금액.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed합계금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Leave
        ed합계금액.BackColor = m_old배경
        ed합계금액.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Down, Enter and PageDown go to cb운반비부담 only when it is enabled. Otherwise focus stays in
    ''' ed합계금액. Up and PageUp go to ed부가세.
    ''' </summary>
    Private Sub ed합계금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown

        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            With ed합계금액
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        If Me.cb운반비부담.Enabled Then
                            Me.cb운반비부담.Focus()
                        End If


                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        ed부가세.Focus()
                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb운반비부담_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb운반비부담.Enter
        m_old배경 = cb운반비부담.BackColor
        m_old전경 = cb운반비부담.ForeColor

        cb운반비부담.BackColor = g_작업환경.커서_배경색상
        cb운반비부담.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb운반비부담_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb운반비부담.Leave
        cb운반비부담.BackColor = m_old배경
        cb운반비부담.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up and PageUp go to ed합계금액; Down, Enter and PageDown go to ed운반비.
    ''' </summary>
    Private Sub cb운반비부담_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb운반비부담.KeyDown
        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            With cb운반비부담
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        ed합계금액.Focus()
                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        ed운반비.Focus()
                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed운반비_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비.Enter
        m_old배경 = ed운반비.BackColor
        m_old전경 = ed운반비.ForeColor

        ed운반비.BackColor = g_작업환경.커서_배경색상
        ed운반비.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed운반비_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비.Leave
        ed운반비.BackColor = m_old배경
        ed운반비.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up and PageUp go to cb운반비부담; Down, Enter and PageDown skip ed적요 and go to ed비고.
    ''' </summary>
    Private Sub ed운반비_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed운반비.KeyDown
        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            With ed운반비
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        cb운반비부담.Focus()
                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        ed비고.Focus()
                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed적요_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Enter
        m_old배경 = ed적요.BackColor
        m_old전경 = ed적요.ForeColor

        ed적요.BackColor = g_작업환경.커서_배경색상
        ed적요.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed적요_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Leave
        ed적요.BackColor = m_old배경
        ed적요.ForeColor = m_old전경

    End Sub

    ''' <summary>
    ''' Up and PageUp go to ed운반비 when it is enabled, otherwise back into the grid. Down, Enter and
    ''' PageDown go to ed비고.
    ''' </summary>
    Private Sub ed적요_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed적요.KeyDown
        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            With ed적요
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        If Me.ed운반비.Enabled Then
                            Me.ed운반비.Focus()
                        Else
                            spread매입매출장.Focus()
                        End If

                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        ed비고.Focus()


                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed비고_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Enter
        m_old배경 = ed비고.BackColor
        m_old전경 = ed비고.ForeColor

        ed비고.BackColor = g_작업환경.커서_배경색상
        ed비고.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed비고_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Leave
        ed비고.BackColor = m_old배경
        ed비고.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Up and PageUp go to ed적요, so ed적요 is reachable from the keyboard chain only from here. Down,
    ''' Enter and PageDown go to ed내부전달사항.
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown

        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            With ed비고
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        ed적요.Focus()


                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        ed내부전달사항.Focus()


                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed내부전달사항_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Enter
        m_old배경 = ed내부전달사항.BackColor
        m_old전경 = ed내부전달사항.ForeColor

        ed내부전달사항.BackColor = g_작업환경.커서_배경색상
        ed내부전달사항.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed내부전달사항_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Leave
        ed내부전달사항.BackColor = m_old배경
        ed내부전달사항.ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' The last edit box in the chain: Down, Enter and PageDown move to the btn저장후계속 button, and Up
    ''' and PageUp go back to ed비고.
    ''' </summary>
    Private Sub ed내부전달사항_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed내부전달사항.KeyDown

        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub
            With ed내부전달사항
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                        ed비고.Focus()


                    Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Next
                        btn저장후계속.Focus()

                    Case System.Windows.Forms.Keys.D1
                        If e.Alt Then Call process거래처최근거래내역조회()

                    Case System.Windows.Forms.Keys.D2
                        If e.Alt Then Call process거래처거래처원장조회()
                    Case System.Windows.Forms.Keys.F11 '저장후계속
                        Call process저장후계속(False)
                    Case System.Windows.Forms.Keys.F12 '저장후닫기
                        Call process저장후닫기(False)
                    Case System.Windows.Forms.Keys.Escape
                        Call process닫기()
                End Select
            End With

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The buttons only handle moving up to ed내부전달사항 and the shared shortcuts. Down and Enter are
    ''' not routed here.
    ''' </summary>
    Private Sub btn저장후계속_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후계속.KeyDown

        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                    Call ed내부전달사항.Focus()


                Case System.Windows.Forms.Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()

                Case System.Windows.Forms.Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case System.Windows.Forms.Keys.F11 '저장후계속
                    Call process저장후계속(False)
                Case System.Windows.Forms.Keys.F12 '저장후닫기
                    Call process저장후닫기(False)
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Same handling as btn저장후계속: Up and PageUp return to ed내부전달사항, and the shared shortcuts apply.
    ''' </summary>
    Private Sub btn저장후닫기_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후닫기.KeyDown
        Try
            '------------------------------------------------------
            '-처리로직 : 화면 로딩시 이벤트 비활성화
            '------------------------------------------------------
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                    Call ed내부전달사항.Focus()


                Case System.Windows.Forms.Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()

                Case System.Windows.Forms.Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case System.Windows.Forms.Keys.F11 '저장후계속
                    Call process저장후계속(False)
                Case System.Windows.Forms.Keys.F12 '저장후닫기
                    Call process저장후닫기(False)
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
