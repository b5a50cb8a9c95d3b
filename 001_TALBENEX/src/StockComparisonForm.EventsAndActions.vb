Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Threading
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win

Partial Public Class StockComparisonForm
    Inherits System.Windows.Forms.Form

    '화면 ID
    Public Const ScreenId As String = "4120-상품재고비교"

    '호출폼 ID

    '오류발생여부

    '창고번호	

    '윈도우메시지 진행/대기 모드 (False 면 DoEvents 수행대기)

    '클래스 객체 선언

    '변수선언

    Private Sub frm4120_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '창고재고 수량 자동집계처리
        If m_b기초재고변경됨 Then
            ' m_b기초재고변경됨 is set when EditModeOff changes a base stock or base purchase price.
            ' Closing then re-aggregates base stock and current stock first. If that fails, the
            ' close is cancelled and the flag stays set, so the next close attempt tries the
            ' aggregation again.
            If Not process기초재고및현재고집계() Then
                MsgBox("오류가 발생되어 집계작업을 정상적으로 수행하지 못하였습니다." & vbCrLf _
                        & "기초재고집계 및 현재고집계 작업을 수행하여 주십시오." & vbCrLf _
                        & "계속하여 오류가 발생되면 만상을 종료한 후에 다시 실행하여" & vbCrLf _
                        & "본 작업을 진행하여 주십시오.", MsgBoxStyle.Exclamation)
                ' Cancelling keeps the form open, so save환경설정 and the work state update below are
                ' skipped until a close succeeds.
                e.Cancel = True
                Exit Sub
            Else
                ' The flag is cleared only after a successful aggregation, so later closes do not
                ' repeat the work.
                m_b기초재고변경됨 = False
            End If
        End If

        '환경설정 저장
        save환경설정()

        '작업상태 Upate(정상종료)
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Deactivate and Activated both write this screen's work state with an empty status string,
    ''' the same call the closing handler makes.
    ''' </summary>
    Private Sub frm4120_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        '작업상태 Upate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Mouse movement over the form restarts the screensaver clock, as activation and leaving a
    ''' spread cell also do.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    Private Sub frm4120_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The flag is cleared at once, so only the first activation maximizes the form, focuses
        ' the search box and runs the initial search. Later activations only refresh the
        ' screensaver clock and work state.
        If m_bFirstRun Then
            m_bFirstRun = False

            setMaximize(Me)

            ed검색어.Focus()
            ' Pending window messages are pumped and the thread pauses 200 ms after maximizing and
            ' focusing, before the first search runs.
            Application.DoEvents()
            System.Threading.Thread.Sleep(200)

            process검색()
        End If

        g_작업환경.화면보호기_시작시간 = Date.Now

        '작업상태 Upate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm4120_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Handlers check m_bDoEvents, so they stay idle while initForm restores checkboxes
            ' from the saved settings. Otherwise each restored CheckedChanged would redraw columns
            ' or run a search.
            m_bDoEvents = False

            ' initForm returns False when access is refused (setAuthority throws) or setup fails.
            ' m_b오류발생 marks that the form closed because of an error.
            If Not initForm() Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If

        Catch ex As Exception
            m_b오류발생 = True

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

            Me.Close()
        End Try

        m_bDoEvents = True
    End Sub

    Private Sub spread상품재고장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품재고장.LeaveCell

        Try
            ' Moving to a new row clears the status bar first. A row without a product code, such
            ' as a category subtotal, leaves it empty and keeps the previous menu state.
            If Not m_bDoEvents Then Exit Sub

            g_작업환경.화면보호기_시작시간 = Date.Now

            FooterStatusBar.Panels(0).Text = ""

            If getValueSpreadRow상품재고장(e.NewRow) Then
                setDialogItems()
                ' Column 4 holds the product name, which is shown in the status bar for the
                ' selected row.
                FooterStatusBar.Panels(0).Text = Trim(spread상품재고장.ActiveSheet.Cells(e.NewRow, 4).Text)
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub spread상품재고장_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread상품재고장.CellDoubleClick
    End Sub

    Private Sub spread상품재고장_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread상품재고장.ButtonClicked
        Dim strDesc As String
        Dim strText As String

        If Not m_bDoEvents Then Exit Sub

        Dim r_valid As Boolean = True
        Dim r_doedTrans As Boolean = False

        Try
            Dim sheet1 As FarPoint.Win.Spread.SheetView = spread상품재고장.ActiveSheet

            Select Case e.Column
                ' Column 8 is the checkbox for whether the purchase price includes tax. Clicking
                ' it saves the row's purchase price with the new flag at once.
                Case 8 '매입가격 세액포함여부
                    Dim strPreValue As String = sheet1.Cells(e.Row, e.Column).Text
                    sheet1.SetFormula(e.Row, e.Column, strPreValue)

                    Dim cls매입가격 As New cls상품매입가격(ScreenId)

                    Dim str상품코드 As String = Trim(checknull(sheet1.Cells(e.Row, 4).Text, "S"))

                    cls매입가격.상품코드 = Trim(checknull(sheet1.Cells(e.Row, 5).Text, "S"))
                    cls매입가격.매입가격 = checknull(sheet1.Cells(e.Row, 9).Text, "S")
                    cls매입가격.매입가격세액포함 = "N"
                    ' A checkbox cell's text is "True" when ticked, which maps to "Y"; any other
                    ' text maps to "N".
                    If sheet1.Cells(e.Row, 8).Text = "True" Then
                        cls매입가격.매입가격세액포함 = "Y"
                    End If

                    If g_작업환경.b로그기록여부_등록 Then
                        strText = "자료 갱신"
                        strDesc = "품목 매입가격 세액포함여부 갱신 [" & str상품코드 & "," & cls매입가격.상품코드 & "]"
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strDesc & " 시작", strText, "1", "", 0)
                    End If

                    '트랜젝션 시작
                    beginTrans()
                    ' r_doedTrans records that a transaction is open, so every exit path below
                    ' knows whether it must commit or roll back.
                    r_doedTrans = True

                    If Not cls매입가격.write레코드() Then r_valid = False : GoTo EndTrans

                    If r_doedTrans Then commitTrans()
                    r_doedTrans = False

                    If g_작업환경.b로그기록여부_등록 Then
                        cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strDesc & " 성공", strText, "1", "", 0)
                    End If
            End Select

        Catch ex As Exception
            r_valid = False

            ' An exception rolls back here and clears r_doedTrans, so EndTrans does not roll back
            ' a second time.
            If r_doedTrans Then rollbackTrans()
            r_doedTrans = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

EndTrans:
        ' This is reached both after a commit (r_doedTrans already False, so nothing happens) and
        ' after a failed write (rolled back here).
        If r_doedTrans And Not r_valid Then rollbackTrans()
        r_doedTrans = False

        '로그기록(실패건을 기록한다.)
        If (Not r_valid) And g_작업환경.b로그기록여부_등록 Then
            cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strDesc & " 실패", strText, "1", "", 0)
        End If
    End Sub

    Private Sub spread상품재고장_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품재고장.KeyUp
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Space '조회
                process거래조회()
        End Select
    End Sub

    Private Sub spread상품재고장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품재고장.KeyDown
        Dim intPreRow As Integer                                   '이전로우

        Try
            If Not m_bDoEvents Then Exit Sub

            ' An empty sheet ignores every key, including Escape and F12.
            If spread상품재고장.ActiveSheet.RowCount <= 0 Then
                Exit Sub
            End If

            Select Case e.KeyValue
                Case Keys.Enter
                    Dim sheet As FarPoint.Win.Spread.SheetView
                    sheet = spread상품재고장.ActiveSheet

                    ' Column 12 (base stock) is unlocked only while base-stock registration is on.
                    ' In that mode Enter moves down one row for quick entry and stops at the last
                    ' row. Otherwise Enter opens a new stock adjustment voucher.
                    If Not sheet.Columns(12).Locked Then
                        intPreRow = sheet.ActiveRowIndex

                        If intPreRow < sheet.RowCount - 1 Then
                            intPreRow = intPreRow + 1
                            sheet.ActiveRowIndex = intPreRow
                        End If
                        Exit Sub
                    End If

                    sheet = Nothing

                    process재고조정()

                Case Keys.Escape
                    process닫기()

                Case Keys.F9
                    process인쇄(False)

                Case Keys.F12
                    If e.Control Then
                        ' Ctrl+F12 toggles the 재고일괄조정 tool's visibility. That visibility is the
                        ' batch-adjustment mode flag read by setSpreadColumnVisible (counted-stock
                        ' columns 16–18) and by process검색 (조건_b재고일괄조정), so both are rerun.
                        ToolbarManager.Tools.Item("재고일괄조정").SharedProps.Visible = Not ToolbarManager.Tools.Item("재고일괄조정").SharedProps.Visible
                        setSpreadColumnVisible()
                        process검색()
                    Else
                        ' F12 without Ctrl re-aggregates current stock, as it does from the form
                        ' and the other controls.
                        process현재고집계()
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The form-level and search-box handlers share the shortcuts F9 to print, F12 to aggregate
    ''' current stock and Escape to close.
    ''' </summary>
    Private Sub frm4120_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case Keys.F9
                    process인쇄(False)

                Case Keys.F12
                    process현재고집계()

                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case Keys.F9
                    process인쇄(False)

                Case Keys.F12
                    process현재고집계()

                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            ' Enter in the search box runs the search with all current conditions.
            Select Case e.KeyValue
                Case Keys.Enter
                    process검색()

                Case Keys.F9
                    process인쇄(False)

                Case Keys.F12
                    process현재고집계()

                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub chk세액포함_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk세액포함.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case Keys.F9
                    process인쇄(False)

                Case Keys.F12
                    process현재고집계()

                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub MenuItem1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub

        process재고조정()
    End Sub

    Private Sub pm거래조회_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub

        process거래조회()
    End Sub

    Private Sub pm집계_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub

        process현재고집계()
    End Sub

    Private Sub pm인쇄_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub

        process인쇄(False)
    End Sub

    ''' <summary>
    ''' The display-option checkboxes only change which columns are shown; they do not re-run the
    ''' search.
    ''' </summary>
    Private Sub chk모델명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        setSpreadColumnVisible()
    End Sub

    Private Sub chk분류명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        setSpreadColumnVisible()
    End Sub

    Private Sub chk규격_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        setSpreadColumnVisible()
    End Sub

    Private Sub chk재고금액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk재고금액.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        setSpreadColumnVisible()
    End Sub

    ''' <summary>
    ''' The tax-included option changes how stock values are read (조건_b세액포함), so the list is re-read
    ''' instead of only changing column visibility.
    ''' </summary>
    Private Sub chk세액포함_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk세액포함.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        Try
            process검색()
        Catch ex As Exception
            disErrMsg(ScreenId, "", ex, 0)
        End Try
    End Sub

    Private Sub spread상품재고장_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품재고장.EditModeOff
        Dim strDesc As String

        If Not m_bDoEvents Then Exit Sub

        Dim r_valid As Boolean = True
        Dim r_doedTrans As Boolean = False
        Dim strText As String = ""

        Try
            Dim row As Integer
            Dim col As Integer
            Dim n창고번호 As Integer

            Dim cls매입가격 As cls상품매입가격
            Dim cls기초매입가격 As cls상품매입가격

            row = spread상품재고장.ActiveSheet.ActiveRowIndex
            col = spread상품재고장.ActiveSheet.ActiveColumnIndex
            ' Column 13 holds "warehouse name=number"; the part after "=" is the warehouse number.
            n창고번호 = getSplitValue(spread상품재고장.ActiveSheet.Cells(row, 13).Text, 1)

            ' A row without a warehouse number is saved under warehouse 1.
            If n창고번호 = 0 Then n창고번호 = 1

            '트랜젝션 시작
            beginTrans()
            r_doedTrans = True

            ' m_cls상품 is loaded from the whole row (5 code, 4 name, 9 price, 8 tax flag, 11 base
            ' price, 12 base stock). This lets update상품기초재고 write both base values whichever cell
            ' was edited.
            With m_cls상품
                .창고번호 = n창고번호
                .상품코드 = Trim(checknull(spread상품재고장.ActiveSheet.Cells(row, 5).Text, "S"))
                .상품명 = Trim(checknull(spread상품재고장.ActiveSheet.Cells(row, 4).Text, "S"))
                .매입가격 = checknull(spread상품재고장.ActiveSheet.Cells(row, 9).Text, "D")
                .매입가격세액포함여부 = "N"
                If spread상품재고장.ActiveSheet.Cells(row, 8).Text = "True" Then
                    .매입가격세액포함여부 = "Y"
                End If
                .기초매입가격 = checknull(spread상품재고장.ActiveSheet.Cells(row, 11).Text, "D")
                .상품기초재고 = checknull(spread상품재고장.ActiveSheet.Cells(row, 12).Text, "D")

                Select Case col
                    Case 9 '매입가격
                        cls매입가격 = New cls상품매입가격(ScreenId)

                        With cls매입가격
                            .상품코드 = m_cls상품.상품코드
                            .매입가격 = m_cls상품.매입가격
                            .매입가격세액포함 = m_cls상품.매입가격세액포함여부

                            If g_작업환경.b로그기록여부_등록 Then
                                strText = "자료 갱신"
                                strDesc = "품목 매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                            End If

                            If Not .write레코드() Then r_valid = False : GoTo EndTrans
                        End With

                        '매입가격을 조정하는 경우, 기초매입가격이 0 원이면 매입가격을 기초매입가격에 설정한다.
                        If m_cls상품.기초매입가격 = 0 And Not cls매입가격.매입가격 = 0 Then
                            ' Example: with base price 0, entering 12,000 as the purchase price
                            ' also shows 12,000 in column 11 and stores it as the base price.
                            ' Entering 0 as the price copies nothing.
                            spread상품재고장.ActiveSheet.SetValue(row, 11, cls매입가격.매입가격)
                            m_cls상품.기초매입가격 = m_cls상품.매입가격

                            If g_작업환경.b로그기록여부_등록 Then
                                strDesc = strDesc & ", 품목 기초매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                            End If

                            If Not .update상품기초재고(ScreenId) Then r_valid = False : GoTo EndTrans
                            ' Changing the base price marks base stock as changed, so closing the
                            ' form re-aggregates.
                            m_b기초재고변경됨 = True
                        End If

                    Case 11, 12 '기초재고/기초매입가격
                        If g_작업환경.b로그기록여부_등록 Then
                            strText = "자료 갱신"
                            strDesc = "품목 기초재고/기초매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                        End If

                        ' Both base stock and base price are written together from the row,
                        ' whichever of the two was edited.
                        If Not .update상품기초재고(ScreenId) Then r_valid = False : GoTo EndTrans

                        '기초매입가격을 조정하는 경우, 매입가격이 0 원이면 기초매입가격을  매입가격에 설정한다.
                        If col = 11 And m_cls상품.매입가격 = 0 And Not m_cls상품.기초매입가격 = 0 Then
                            ' This mirrors the column 9 case. A new nonzero base price fills a
                            ' purchase price of 0, both in column 9 and as a purchase price record
                            ' with the row's tax flag.
                            spread상품재고장.ActiveSheet.SetValue(row, 9, m_cls상품.기초매입가격)

                            cls기초매입가격 = New cls상품매입가격(ScreenId)

                            With cls기초매입가격
                                .상품코드 = m_cls상품.상품코드
                                .매입가격 = m_cls상품.기초매입가격
                                .매입가격세액포함 = m_cls상품.매입가격세액포함여부

                                If g_작업환경.b로그기록여부_등록 Then
                                    strDesc = strDesc & ", 품목 매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                                End If

                                If Not .write레코드() Then r_valid = False : GoTo EndTrans
                            End With
                        End If

                        ' It is set for every successful base edit, even when the stock value
                        ' itself did not change.
                        m_b기초재고변경됨 = True

                    Case 16 '실사수량

                        '실사수량 금액을 설정한다.
                        Dim str실사수량 As String = Trim(checknull(spread상품재고장.ActiveSheet.Cells(row, col).Text, "S"))
                        Dim db실사수량 As Double
                        Dim db현재고 As Double
                        Dim db실사수량금액 As Double

                        If str실사수량 = "" Then
                            db실사수량금액 = 0
                        Else
                            db현재고 = checknull(spread상품재고장.ActiveSheet.Cells(row, 15).Text, "D")
                            db실사수량 = checknull(str실사수량, "D")
                            ' The difference is counted minus current stock (column 15). Example:
                            ' counted 7, current 10 gives -3 in column 17 with an empty status in
                            ' column 18. Counted 10 gives 0 and "N". A blank count also gives 0
                            ' and "N".
                            db실사수량금액 = db실사수량 - db현재고
                        End If

                        spread상품재고장.ActiveSheet.Cells(row, 17).Text = format_internal_qty(db실사수량금액)

                        Dim str조정여부 As String = ""

                        If db실사수량금액 = 0 Then str조정여부 = "N"
                        spread상품재고장.ActiveSheet.Cells(row, 18).Text = str조정여부

                        '실사수량과 전산현재고가 다른 경우에만 실사재고 테이블 업데이트한다.
                        If Not db실사수량금액 = 0 Then
                            ' m_cls상품현재고 holds the row last read by getValueSpreadRow상품재고장
                            ' (LeaveCell or the search). Its product code and current stock are
                            ' what is recorded with the count.
                            With m_cls실사
                                .상품코드 = m_cls상품현재고.상품코드
                                .창고번호 = n창고번호
                                .현재고 = m_cls상품현재고.상품현재고

                                If g_작업환경.b로그기록여부_등록 Then
                                    strText = "자료 갱신"
                                    strDesc = "품목 실사재고 기록 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                                End If

                                ' The count, the difference and the empty adjustment status are
                                ' written under the work date.
                                If Not .write실사재고(g_작업환경.작업일자, db실사수량, db실사수량금액, str조정여부) Then r_valid = False : GoTo EndTrans
                            End With
                        End If

                    Case Else
                        GoTo EndTrans
                End Select
            End With

            ' Only the cases that reach here without a failed write are committed. A jump to
            ' EndTrans skips this line.
            If r_doedTrans Then commitTrans()
            r_doedTrans = False

EndTrans:
        Catch ex As Exception
            r_valid = False

            If r_doedTrans Then rollbackTrans()
            r_doedTrans = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' This rolls back a transaction left open by a failed write or by an unhandled column.
        ' After a commit or a caught exception the flag is already False.
        If r_doedTrans Then rollbackTrans()

        '로그기록(실패건을 기록한다.)
        If g_작업환경.b로그기록여부_등록 And Not (strText = "") Then
            If r_valid Then
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strDesc & " 성공", strText, "1", "", 0)
            Else
                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, strDesc & " 실패", strText, "1", "", 0)
            End If
        End If
    End Sub

    Private Sub btn분류갱신_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' The wait cursor is shown while m_cls상품 updates category codes; an exception here is not
        ' caught.
        m_cls상품.update분류코드(ScreenId)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub

        process검색()
        spread상품재고장.Focus()
    End Sub

    Private Sub chk분류코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분류코드.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        setSpreadColumnVisible()
    End Sub

    Private Sub chk양수수량_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk양수수량.CheckedChanged

    End Sub

    Private Sub chk수량0포함_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk수량0포함.CheckedChanged

    End Sub

    Private Sub chk음수수량_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk음수수량.CheckedChanged

    End Sub

    '기초재고 등록버튼 클릭시 처리
    Private Sub process기초재고등록()
        With ToolbarManager.Tools("기초재고등록")
            ' A disabled tool (no 기초잔액등록 permission) makes the Enter key and toolbar click do
            ' nothing.
            If Not .SharedProps.Enabled Then Exit Sub

            ' Registration is refused unless the tax-included checkbox matches the global
            ' tax-included unit price setting. The message tells which way to set it.
            If Not (chk세액포함.Checked = g_작업환경.b부가세포함매입단가) Then
                If g_작업환경.b부가세포함매입단가 Then
                    MsgBox("[세액포함단가]를 체크한 후 본 기능을 실행하시기 바랍니다.", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("[세액포함단가]를 언체크한 후 본 기능을 실행하시기 바랍니다.", MsgBoxStyle.Exclamation)
                End If

                Exit Sub
            End If

            .SharedProps.AccessibleRole = AccessibleRole.PushButton

            With spread상품재고장.ActiveSheet
                ' Each call toggles the lock, so the first click opens columns 8, 11 and 12 for
                ' editing and a second click locks them again. Column 9 toggles only when purchase
                ' prices may be changed.
                .Columns(8).Locked = Not .Columns(8).Locked

                If g_작업환경.b매입단가_변경가능여부 Then .Columns(9).Locked = Not .Columns(9).Locked

                .Columns(11).Locked = Not .Columns(11).Locked
                .Columns(12).Locked = Not .Columns(12).Locked

                ' Editable columns get a Linen background and locked ones white, so the user can
                ' see which cells take input.
                If .Columns(11).Locked Then
                    .Columns(11).BackColor = Color.White
                Else
                    .Columns(11).BackColor = Color.Linen
                End If

                If .Columns(12).Locked Then
                    .Columns(12).BackColor = Color.White
                Else
                    .Columns(12).BackColor = Color.Linen
                End If

                If .Columns(9).Locked Then
                    .Columns(9).BackColor = Color.White
                Else
                    .Columns(9).BackColor = Color.Linen
                End If

                ' The caution label is shown exactly while base stock (column 12) is editable.
                lb기초재고등록_주의.Visible = Not .Columns(12).Locked
            End With
        End With
    End Sub

    ''' <summary>
    ''' Opens the report and master screens chosen from the toolbar keys that utbm1_ToolClick does
    ''' not handle itself. Most are passed this screen's ID and the warehouse number from cb창고.
    ''' </summary>
    Private Sub processDialog(ByVal [key] As String)
        Select Case [key]
            Case clsMenuKey.상품정보관리
                Dim frm상품 As ProductMasterForm
                frm상품 = New ProductMasterForm
                frm상품.m_strCallerID = getScrId(ScreenId)
                frm상품.Show()

            Case clsMenuKey.조립품목관리
                Dim frm상품 As AssemblyInfoForm
                frm상품 = New AssemblyInfoForm
                frm상품.m_strCallerID = getScrId(ScreenId)
                frm상품.Show()

            Case clsMenuKey.상품별입출고집계표
                Dim frm상품 As DialogForm4200
                frm상품 = New DialogForm4200
                frm상품.m_strCallerID = getScrId(ScreenId)
                frm상품.Show()

            Case clsMenuKey.상품별입출고내역
                Dim frm내역 As DialogForm4210
                frm내역 = New DialogForm4210

                ' The in/out history starts on the selected row's product and warehouse. On an
                ' empty sheet it opens without them.
                If spread상품재고장.ActiveSheet.RowCount > 0 Then
                    getValueSpreadRow상품재고장(spread상품재고장.ActiveSheet.ActiveRowIndex)

                    frm내역.m_str상품코드 = m_cls상품현재고.상품코드
                    frm내역.m_n창고번호 = m_cls상품현재고.창고번호
                End If

                frm내역.Show()

            Case clsMenuKey.상품별매출손익집계표
                Dim frm집계 As ItemSearchForm
                frm집계 = New ItemSearchForm
                frm집계.m_strCallerID = getScrId(ScreenId)
                frm집계.Show()

            Case clsMenuKey.상품별AS집계표
                Dim frmAS As ProductAsSummaryForm
                frmAS = New ProductAsSummaryForm
                frmAS.m_strCallerID = getScrId(ScreenId)
                frmAS.m_n창고번호 = getSplitValue(cb창고.Text, 1)
                frmAS.Show()

            Case clsMenuKey.데모위탁상품집계표
                Dim frm폼 As DialogForm4330
                frm폼 = New DialogForm4330
                frm폼.m_strCallerID = getScrId(ScreenId)
                frm폼.m_str전표종류 = cls전표종류.데모위탁
                frm폼.m_n창고번호 = getSplitValue(cb창고.Text, 1)
                frm폼.Show()

            Case clsMenuKey.판매위탁상품집계표
                Dim frm폼 As DialogForm4330
                frm폼 = New DialogForm4330
                frm폼.m_strCallerID = getScrId(ScreenId)
                frm폼.m_str전표종류 = cls전표종류.판매위탁
                frm폼.m_n창고번호 = getSplitValue(cb창고.Text, 1)
                frm폼.Show()

            Case clsMenuKey.데모수탁상품재고장
                Dim frm폼 As DialogForm4330
                frm폼 = New DialogForm4330
                frm폼.m_strCallerID = getScrId(ScreenId)
                frm폼.m_str전표종류 = cls전표종류.데모수탁
                frm폼.m_n창고번호 = getSplitValue(cb창고.Text, 1)
                frm폼.Show()

            Case clsMenuKey.판매수탁상품재고장
                Dim frm폼 As DialogForm4330
                frm폼 = New DialogForm4330
                frm폼.m_strCallerID = getScrId(ScreenId)
                frm폼.m_str전표종류 = cls전표종류.판매수탁
                frm폼.m_n창고번호 = getSplitValue(cb창고.Text, 1)
                frm폼.Show()

        End Select
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "재고수불부" : process거래조회()
                Case "재고조정" : process재고조정()
                Case "기초재고등록" : process기초재고등록()
                Case "기초재고집계" : process기초재고집계()
                Case "현재고집계" : process현재고집계()
                Case "엑셀파일로저장" : cls인쇄.save엑셀파일(spread상품재고장, ScreenId)
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄(False)
                Case "닫기" : process닫기()
                ' Any tool key not listed above is passed to processDialog. Keys that match none
                ' of its cases do nothing.
                Case Else : processDialog(e.Tool.Key)
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#Region " 화면 준비, 환경설정 "
    ' 화면별 환경설정에 이름으로 저장하는 검색조건과 열 표시 항목
    Private Function get설정항목() As CheckBox()
        ' Each checkbox is saved and restored by its control name. Adding one here is enough for
        ' initForm to load it and save환경설정 to store it.
        Return New CheckBox() {chk분류코드, chk분류명, chk모델명, chk품번, chk규격, chk단위, chk소매출가, chk재고금액, chk기타재고, chk등록일자, _
                               chk세액포함, chk양수수량, chk수량0포함, chk음수수량, chk단종포함, chk폐기여부, chk위탁출고수량차감, _
                               chk분류별인쇄, chk가로줄인쇄, chk소계표시, chk고급}
    End Function

    Private Function get정렬항목() As ComboBox()
        Return New ComboBox() {cb분류정렬, cb제조사정렬, cb상품정렬}
    End Function

    ''' <summary>
    ''' 화면을 준비한다: 제목과 색, 사용권한, 창고와 상품분류 목록, 저장된 환경설정, 열 표시, 인쇄 처리기.
    ''' 권한이 없거나 오류가 나면 알리고 False를 돌려준다.
    ''' </summary>
    Private Function initForm() As Boolean
        Try
            cls공통.set윈도우제목(Me, ScreenId)
            Me.BackColor = g_작업환경.윈도우_배경색상
            pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
            pnl고급.BackColor = g_작업환경.검색조건_배경색상

            ' setAuthority throws when the user has no access. The Catch below then shows the
            ' message and returns False, and Load closes the form.
            Call setAuthority()

            ' 창고: "전체=0"과 "창고명=창고번호". 호출한 화면이 넘긴 창고가 있으면 그 창고로 시작한다.
            cls창고정보.load창고리스트(cb창고)
            ' Index 0 is the default. The list is then scanned for the entry whose number after
            ' "=" equals m_n창고번호 passed by the calling screen.
            cb창고.SelectedIndex = 0
            For i As Integer = 0 To cb창고.Items.Count - 1
                If cls공통.getSplitValue(CStr(cb창고.Items(i)), 1) = CStr(m_n창고번호) Then
                    cb창고.SelectedIndex = i
                    Exit For
                End If
            Next

            ' 상품분류: 첫 항목 "전체"는 분류 조건을 두지 않는다.
            scb상품분류.Items.Clear()
            scb상품분류.Items.Add("전체")
            ' "전체" is added before the category items, so index 0 always means no category
            ' condition.
            cls상품분류.makeComboItems상품분류(scb상품분류, False)
            scb상품분류.SelectedIndex = 0

            ed검색어.Text = ""
            dt기준일자.Value = g_작업환경.작업일자
            ' The reference date starts unchecked, and process검색 passes that checked state as
            ' 조건_b기준일자.
            dt기준일자.Checked = False
            dt비교일자.Value = g_작업환경.작업일자

            Dim strScrId As String = cls공통.getScrId(ScreenId)
            For Each chk As CheckBox In get설정항목()
                Dim strVal As String = cls환경설정.getConfigString폴더별(chk.Name, strScrId)
                ' An empty saved value leaves the designer's default state. Stored values are the
                ' "True"/"False" strings written by save환경설정.
                If Trim(strVal) <> "" Then cls공통.setTrueFalse(chk, strVal)
            Next
            For Each cb As ComboBox In get정렬항목()
                Dim strVal As String = cls환경설정.getConfigString폴더별(cb.Name, strScrId)
                ' A saved sort value is applied only when it is still one of the combo's items.
                If Trim(strVal) <> "" AndAlso cb.Items.Contains(strVal) Then cb.Text = strVal
            Next
            pnl고급.Visible = chk고급.Checked

            ' 실사재고 입력 열은 <CTRL+F12>로 재고일괄조정을 켰을 때만 보인다.
            ToolbarManager.Tools("재고일괄조정").SharedProps.Visible = False
            lb기초재고등록_주의.Visible = False
            Call setSpreadColumnVisible()
            cls공통.spread키재정의(spread상품재고장, True)

            With UltraPrintDocument1
                ' The print handlers are attached once here, since initForm runs once per load.
                AddHandler .BeginPrint, AddressOf pd1_BeginPrint
                AddHandler .EndPrint, AddressOf pd1_EndPrint
                AddHandler .PrintPage, AddressOf pd1_PrintPage
                AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
            End With
            Return True
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ' 권한 없이는 도구가 모두 꺼진다. 권한 레코드가 없거나 거부권한이면 화면을 쓸 수 없다.
    Private Sub setAuthority()
        ' Every tool is disabled first; each permission below then enables only its own group.
        Dim str도구() As String = {"재고조정", "재고일괄조정", "기초재고등록", "기초재고집계", "현재고집계", "엑셀파일로저장", "미리보기", "인쇄"}
        For Each strTool As String In str도구
            ToolbarManager.Tools(strTool).SharedProps.Enabled = False
        Next

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            ' A missing permission record or a deny permission throws. The form never opens,
            ' because initForm turns the exception into False.
            If .read사용권한레코드 = False OrElse .have거부권한 = True Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            ' 재고일괄조정 is only enabled here. Its visibility, the batch mode itself, is toggled by
            ' Ctrl+F12 in spread상품재고장_KeyDown.
            If .have추가권한 Or .have수정권한 Then
                ToolbarManager.Tools("재고조정").SharedProps.Enabled = True
                ToolbarManager.Tools("재고일괄조정").SharedProps.Enabled = True
            End If
            If .have인쇄권한 Then
                ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                ToolbarManager.Tools("미리보기").SharedProps.Enabled = True
                ToolbarManager.Tools("인쇄").SharedProps.Enabled = True
            End If
            ' 기초잔액등록 covers base-stock registration and both aggregations, including the F12
            ' shortcut and the re-aggregation on close.
            If .have기초잔액등록 Then
                ToolbarManager.Tools("기초재고등록").SharedProps.Enabled = True
                ToolbarManager.Tools("기초재고집계").SharedProps.Enabled = True
                ToolbarManager.Tools("현재고집계").SharedProps.Enabled = True
            End If
            ' The all-permissions flag enables every tool in the list regardless of the flags
            ' above.
            If .have모든권한 Then
                For Each strTool As String In str도구
                    ToolbarManager.Tools(strTool).SharedProps.Enabled = True
                Next
            End If
        End With
    End Sub

    ' 검색조건과 열 표시 항목을 화면별 환경설정에 저장한다 (닫을 때).
    Private Sub save환경설정()
        Try
            Dim strScrId As String = cls공통.getScrId(ScreenId)
            For Each chk As CheckBox In get설정항목()
                ' Checkboxes are stored as CStr(Checked), that is "True"/"False", and combos as
                ' their trimmed text. A failure shows a message but does not stop the form from
                ' closing.
                cls환경설정.setConfigString폴더별(chk.Name, CStr(chk.Checked), strScrId)
            Next
            For Each cb As ComboBox In get정렬항목()
                cls환경설정.setConfigString폴더별(cb.Name, Trim(cb.Text), strScrId)
            Next
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 열 표시: 항목 체크박스가 각 열을, 재고일괄조정(CTRL+F12)이 실사재고/조정수량/조정완료여부 열을 정한다.
    ''' 재고일괄조정 중에는 실사재고 열만 입력할 수 있다.
    ''' </summary>
    Private Sub setSpreadColumnVisible()
        ' Batch-adjustment mode is read from the tool's visibility, not its Enabled state.
        Dim b일괄조정 As Boolean = ToolbarManager.Tools("재고일괄조정").SharedProps.Visible
        With spread상품재고장.ActiveSheet
            ' Columns 4 (name) and 13–15 (warehouse and stock) are never hidden here. Columns 2–3,
            ' 8–9, 11–12 and 20–22 are each switched in groups by one checkbox.
            .Columns(0).Visible = chk분류코드.Checked
            .Columns(1).Visible = chk분류명.Checked
            .Columns(2).Visible = chk모델명.Checked
            .Columns(3).Visible = chk모델명.Checked
            .Columns(5).Visible = chk품번.Checked
            .Columns(6).Visible = chk규격.Checked
            .Columns(7).Visible = chk단위.Checked
            .Columns(8).Visible = chk재고금액.Checked
            .Columns(9).Visible = chk재고금액.Checked
            .Columns(10).Visible = chk소매출가.Checked
            .Columns(11).Visible = chk기타재고.Checked
            .Columns(12).Visible = chk기타재고.Checked
            For col As Integer = 16 To 18
                .Columns(col).Visible = b일괄조정
            Next
            ' The counted-stock column is editable only in batch mode. EditModeOff handles its
            ' edits as column 16.
            .Columns(16).Locked = Not b일괄조정
            If b일괄조정 Then
                .Columns(16).BackColor = Color.Linen
            Else
                .Columns(16).BackColor = Color.White
            End If
            .Columns(19).Visible = chk재고금액.Checked
            For col As Integer = 20 To 22
                .Columns(col).Visible = chk기타재고.Checked
            Next
            .Columns(23).Visible = chk단종포함.Checked
            .Columns(24).Visible = chk등록일자.Checked
        End With
    End Sub
#End Region

#Region " 조회 "
    ''' <summary>
    ''' 검색조건을 m_cls상품현재고의 조건으로 옮겨 재고를 읽고, 자료개수, 합계수량과 재고 평가금액을 표시한다.
    ''' </summary>
    Private Sub process검색()
        ' The caller's m_bDoEvents is saved and restored in Finally. This keeps LeaveCell and
        ' other handlers from firing while the sheet reloads, without switching events on if they
        ' were off.
        Dim bDoEvents As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            FooterStatusBar.Panels(0).Text = ""

            With m_cls상품현재고
                .조건_b기준일자 = dt기준일자.Checked
                .조건_기준일자 = dt기준일자.Value.Date
                .조건_비교일자 = dt비교일자.Value.Date
                .조건_상품분류코드 = Trim(cls공통.getSplitValue(scb상품분류.Text, 1))
                ' The part after "=" in the warehouse text is converted with Val, so a blank or
                ' non-numeric value becomes 0.
                .조건_창고번호 = CInt(Val(cls공통.getSplitValue(cb창고.Text, 1)))
                .조건_str검색어 = Trim(ed검색어.Text)
                .조건_b양수수량 = chk양수수량.Checked
                .조건_b수량0포함 = chk수량0포함.Checked
                .조건_b음수수량 = chk음수수량.Checked
                .조건_b세액포함 = chk세액포함.Checked
                ' The visibility of 재고일괄조정 (batch mode) is passed to the loader as a search
                ' condition.
                .조건_b재고일괄조정 = ToolbarManager.Tools("재고일괄조정").SharedProps.Visible
                .조건_b단종포함 = chk단종포함.Checked
                .조건_b폐기여부 = chk폐기여부.Checked
                .조건_b위탁출고수량차감 = chk위탁출고수량차감.Checked
                .조건_기타재고포함 = chk기타재고.Checked
                .조건_정렬1 = Trim(cb분류정렬.Text)
                .조건_정렬2 = Trim(cb제조사정렬.Text)
                .조건_정렬3 = Trim(cb상품정렬.Text)
                .조건_b소계표시 = chk소계표시.Checked

                ' The loader fills the sheet and sets the 결과_ fields. These are read right after
                ' into the count, total quantity and stock-value labels, with and without tax.
                .loadSpread상품재고비교(spread상품재고장, strFieldsArray, strFieldsArray.Length)

                lb자료개수.Text = Format(.결과_n자료개수, "#,##0")
                lb합계수량.Text = cls작업환경.format_internal_qty(.결과_n합계수량)
                lb재고금액세액미포함.Text = cls작업환경.format_internal(.결과_d재고금액세액미포함)
                lb재고금액세액포함.Text = cls작업환경.format_internal(.결과_d재고금액세액포함)
            End With

            Call setSpreadColumnVisible()
            ' After loading, the first row's product is read so the menu state and status bar
            ' match the initial selection.
            If spread상품재고장.ActiveSheet.RowCount > 0 Then
                If getValueSpreadRow상품재고장(0) Then
                    Call setDialogItems()
                    FooterStatusBar.Panels(0).Text = Trim(spread상품재고장.ActiveSheet.Cells(0, 4).Text)
                End If
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            Me.Cursor = Cursors.Default
            m_bDoEvents = bDoEvents
        End Try
    End Sub

    ''' <summary>
    ''' row행의 상품코드, 창고번호와 재고수량을 m_cls상품현재고에 옮긴다.
    ''' 범위 밖의 행이나 상품코드가 없는 행(분류 소계)이면 False.
    ''' </summary>
    Private Function getValueSpreadRow상품재고장(ByVal row As Integer) As Boolean
        ' Fields are cleared before the checks, so a False result leaves m_cls상품현재고 empty rather
        ' than holding the previous row.
        m_cls상품현재고.initAll()
        With spread상품재고장.ActiveSheet
            If row < 0 OrElse row >= .RowCount Then Return False
            Dim str상품코드 As String = Trim(cls공통.checknull(.Cells(row, 5).Text, "S"))
            ' Rows without a product code in column 5, such as subtotals, give False.
            If str상품코드 = "" Then Return False

            m_cls상품현재고.상품코드 = str상품코드
            ' Column 13 holds "name=number". The number goes through Val and CInt, so a missing
            ' number becomes 0, and columns 20–22 hold the AS, demo and consignment stock.
            m_cls상품현재고.창고번호 = CInt(Val(cls공통.getSplitValue(.Cells(row, 13).Text, 1)))
            m_cls상품현재고.상품현재고 = CDbl(cls공통.checknull(.Cells(row, 15).Text, "D"))
            m_cls상품현재고.상품AS현재고 = CDbl(cls공통.checknull(.Cells(row, 20).Text, "D"))
            m_cls상품현재고.상품데모현재고 = CDbl(cls공통.checknull(.Cells(row, 21).Text, "D"))
            m_cls상품현재고.상품수탁현재고 = CDbl(cls공통.checknull(.Cells(row, 22).Text, "D"))
        End With
        Return True
    End Function

    ' 선택한 행에 상품이 있을 때만 그 상품의 정보 수정 메뉴를 쓸 수 있다.
    Private Sub setDialogItems()
        ' The product-edit menu is enabled only when the last row read has a product code.
        pm품목정보수정.Enabled = (m_cls상품현재고.상품코드 <> "")
    End Sub
#End Region

#Region " 처리 "
    ' 선택한 상품의 입출고 내역 (4110-상품별 재고수불부)을 연다.
    Private Sub process거래조회()
        Try
            If spread상품재고장.ActiveSheet.RowCount <= 0 Then Exit Sub
            ' A subtotal row or an out-of-range row opens nothing.
            If getValueSpreadRow상품재고장(spread상품재고장.ActiveSheet.ActiveRowIndex) = False Then Exit Sub

            Dim frm4110 As New StockLedgerByProductForm
            frm4110.m_strCallerID = cls공통.getScrId(ScreenId)
            frm4110.m_str재고종류 = cls재고종류.상품
            frm4110.m_str상품코드 = m_cls상품현재고.상품코드
            frm4110.m_n창고번호 = m_cls상품현재고.창고번호
            ' The ledger gets the consignment deduction option so its quantities follow the same
            ' setting as this list.
            frm4110.m_b위탁출고수량포함 = chk위탁출고수량차감.Checked
            frm4110.Show()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 재고조정 전표(2120-매입/매출전표)를 작업일자로 새로 연다. 전표가 저장되면 재고를 다시 읽는다.
    ''' </summary>
    Private Sub process재고조정()
        Try
            ' Disabled without add or modify permission, which also blocks Enter and the menu
            ' item.
            If ToolbarManager.Tools("재고조정").SharedProps.Enabled = False Then Exit Sub

            Dim frm2120 As New PurchaseSalesVoucherForm2
            frm2120.Text = "2120-매입/매출전표 " & DatabaseManager.cls작업종류.추가
            frm2120.m_거래일자 = g_작업환경.작업일자
            frm2120.m_전표번호 = 0
            frm2120.m_str전표종류 = cls전표종류.재고조정
            frm2120.m_str작업종류 = DatabaseManager.cls작업종류.추가
            frm2120.m_strCallerID = cls공통.getScrId(ScreenId)
            frm2120.ShowDialog()
            ' The voucher form reports cancellation in m_bCanceled. Its value is read before
            ' Dispose, and the list is re-read only when a voucher was saved.
            Dim b저장됨 As Boolean = Not frm2120.m_bCanceled
            frm2120.Dispose()

            If b저장됨 Then Call process검색()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 기초재고를 매입매출장에서 다시 집계한다. 현재고 집계는 process현재고집계가 한다.
    Private Sub process기초재고집계()
        ' Base stock is re-aggregated without re-reading the list. Run a search or current-stock
        ' aggregation afterwards to see the new figures.
        If ToolbarManager.Tools("기초재고집계").SharedProps.Enabled = False Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim cls매입매출 As New cls매입매출장(ScreenId)
            cls매입매출.기초재고집계(ScreenId, True)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ' 상품현재고를 매입매출장에서 다시 집계하고, 집계된 재고로 목록을 다시 읽는다.
    Private Sub process현재고집계()
        If ToolbarManager.Tools("현재고집계").SharedProps.Enabled = False Then Exit Sub
        ' b결과 stays False when update현재고 fails or throws, so the list is re-read only after a
        ' successful aggregation.
        Dim b결과 As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim cls매입매출 As New cls매입매출장(ScreenId)
            b결과 = cls매입매출.update현재고(True)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        If b결과 Then Call process검색()
    End Sub
#End Region

End Class
