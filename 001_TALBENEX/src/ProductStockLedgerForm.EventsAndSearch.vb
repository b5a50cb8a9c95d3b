Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class ProductStockLedgerForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shows the stock of each product per warehouse in one grid and lets the user edit purchase
    ''' prices, the tax-included flag, base stock and physical counts directly in the grid, saving
    ''' each edit in its own transaction. Search conditions from the panel are copied into
    ''' m_cls상품현재고, which loads the grid; getValueSpreadRow상품재고장 copies the active row back into the
    ''' same object for the handlers that act on one product. m_bDoEvents is cleared while the code
    ''' itself changes controls, so every guarded handler skips during loading and searching. Load
    ''' runs initForm (permissions, lists, saved settings), the first Activated runs the first
    ''' search, and Closing re-totals stock if base stock was edited, then saves the settings.
    ''' SCR_ID is the screen key passed to error messages, logs, work status and per-screen
    ''' settings.
    ''' </summary>
    Public Const SCR_ID As String = "4100-상품재고장"

    ''' <summary>
    ''' An edit to base stock or base purchase price sets m_b기초재고변경됨, so closing first re-totals
    ''' base and current stock.
    ''' </summary>
    Private Sub frm4100_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If m_b기초재고변경됨 Then
            If process기초재고및현재고집계() = False Then
                Dim strMessage As String
                strMessage = "오류가 발생되어 집계작업을 정상적으로 수행하지 못하였습니다." + vbCrLf + "기초재고집계 및 현재고집계 작업을 수행하여 주십시오." + vbCrLf + "계속하여 오류가 발생되면 만상을 종료한 후에 다시 실행하여" + vbCrLf + "본 작업을 진행하여 주십시오."
                MsgBox(strMessage, MsgBoxStyle.Exclamation)
                ' Closing is cancelled so the user can retry the totals; settings are not saved
                ' and the work status is not cleared on this path.
                e.Cancel = True
                Exit Sub
            Else
                ' Cleared so that closing again after a successful total does not run the totals a
                ' second time.
                m_b기초재고변경됨 = False
            End If
        End If
        ' Only reached when no totals were needed or they succeeded.
        save환경설정()
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm4100_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Sets this screen's work status to an empty value whenever the form loses focus, as
        ' Activated and Closing also do.
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Each mouse move over the form stamps 화면보호기_시작시간 with the current time; LeaveCell and
        ' Activated do the same.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub frm4100_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If m_bFirstRun Then
            ' Cleared before anything else, so an Activated event raised again during DoEvents
            ' below cannot run this block a second time.
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            Me.ed검색어.Focus()
            ' DoEvents and the 200 ms pause let the maximized form paint before the first search,
            ' which can take a while, fills the grid.
            System.Windows.Forms.Application.DoEvents()
            System.Threading.Thread.Sleep(200)
            process검색()
        End If
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm4100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Kept off during initForm so events raised while the combos, checkboxes and date are
            ' being set do not run searches or column updates.
            m_bDoEvents = False
            If initForm() = False Then
                ' m_b오류발생 records that the form closed during loading, both when initForm returns
                ' False (for example, no permission) and when it throws.
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            Else
            End If
        Catch ex As Exception
            m_b오류발생 = True
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
        ' Set even after Close has been called; the handlers it enables then act on a form that is
        ' closing.
        m_bDoEvents = True
    End Sub

    Private Sub spread상품재고장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품재고장.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub
            g_작업환경.화면보호기_시작시간 = Now
            ' Cleared first, so a subtotal row with no product code leaves the status bar empty.
            StatusBar.Panels(0).Text = ""
            If getValueSpreadRow상품재고장(e.NewRow) = True Then
                Call setDialogItems()
                ' Column 4 holds the product name, the same column EditModeOff reads into 상품명.
                StatusBar.Panels(0).Text = Trim(spread상품재고장.ActiveSheet.Cells(e.NewRow, 4).Text)
            End If
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread상품재고장_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread상품재고장.CellDoubleClick
    End Sub

    Private Sub spread상품재고장_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread상품재고장.ButtonClicked
        Dim str작업내용 As String
        Dim str작업상세 As String
        If m_bDoEvents = False Then Exit Sub

        Dim bRet As Boolean = True
        Dim bTrans As Boolean = False
        Try
            With spread상품재고장.ActiveSheet
                Select Case e.Column
                    Case 8

                        ' The checkbox cell's current text is written back into the same cell as a
                        ' formula before the tax flag is read from it below.
                        .SetFormula(e.Row, e.Column, .Cells(e.Row, e.Column).Text)

                        Dim cls상품매입가격 As New cls상품매입가격(SCR_ID)
                        ' Used only in the log text; column 4 is the product name column and
                        ' column 5 the product code.
                        Dim str상품코드 As String = _
                            Trim(cls공통.checknull(.Cells(e.Row, 4).Text, "S"))
                        cls상품매입가격.상품코드 = Trim(cls공통.checknull(.Cells(e.Row, 5).Text, "S"))
                        cls상품매입가격.매입가격 = CDbl(cls공통.checknull(.Cells(e.Row, 9).Text, "S"))
                        cls상품매입가격.매입가격세액포함 = "N"
                        ' The checkbox cell reads "True" when ticked; any other text saves the
                        ' tax-included flag as "N".
                        If .Cells(e.Row, 8).Text = "True" Then
                            cls상품매입가격.매입가격세액포함 = "Y"
                        End If

                        If g_작업환경.b로그기록여부_등록 = True Then
                            str작업상세 = "자료 갱신"
                            str작업내용 = "품목 매입가격 세액포함여부 갱신 [" + str상품코드 + "," + cls상품매입가격.상품코드 + "]"
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업내용 & " 시작", str작업상세, "1", "", 0)
                        End If
                        ' bTrans marks an open transaction so that both the Catch block and
                        ' functionExit know whether a rollback is owed.
                        Call beginTrans()
                        bTrans = True
                        bRet = cls상품매입가격.write레코드()
                        ' A False result jumps past the commit with bTrans still True, so
                        ' functionExit rolls back and logs the failure.
                        If bRet = False Then GoTo functionExit
                        ' bTrans is cleared right after the commit, so the rollback check at
                        ' functionExit is skipped on success.
                        If bTrans = True Then Call commitTrans()
                        bTrans = False

                        If g_작업환경.b로그기록여부_등록 = True Then
                            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업내용 & " 성공", str작업상세, "1", "", 0)
                        End If
                    Case Else
                End Select
            End With
        Catch ex As Exception
            bRet = False
            ' Rolls back only if the exception came after beginTrans; bTrans is then cleared so
            ' functionExit does not roll back a second time.
            If bTrans = True Then Call rollbackTrans()
            bTrans = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
functionExit:
        ' Reached by the GoTo after a failed write, by falling out of the Try, and after the
        ' Catch; only the failed-write path still has bTrans True.
        If bTrans = True And bRet = False Then
            Call rollbackTrans()
        End If
        bTrans = False

        ' The start and success entries are written inside the Case; only the failure entry is
        ' written here, for either a False write or an exception.
        If bRet = False And g_작업환경.b로그기록여부_등록 = True Then
            Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업내용 & " 실패", str작업상세, "1", "", 0)
        End If
    End Sub

    Private Sub spread상품재고장_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품재고장.KeyUp
        If m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            ' Key value 32 is the space bar; it opens the selected product's stock ledger, the
            ' same as the 재고수불부 tool.
            Case 32
                process거래조회()
                '================================================
            Case Else
        End Select
    End Sub

    Private Sub spread상품재고장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품재고장.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' With an empty grid none of the keys below do anything, including Esc.
            If spread상품재고장.ActiveSheet.RowCount <= 0 Then Exit Sub

            Dim key As Int32 = e.KeyValue
            With spread상품재고장.ActiveSheet
                Select Case key
                    Case 13
                        Dim n As Integer
                        ' Column 12 (base stock) is unlocked only while base stock entry is on,
                        ' and in that mode Enter moves down one row instead of opening a stock
                        ' adjustment voucher.
                        If .Columns(12).Locked = False Then
                            n = .ActiveRowIndex
                            ' On the last row the active row stays where it is.
                            If n < .RowCount - 1 Then
                                n = n + 1
                                .ActiveRowIndex = n
                            End If
                            Exit Sub
                        End If
                        ' Reached only when base stock entry is off; process재고조정 exits on its own
                        ' if the user lacks the adjustment permission.
                        Call process재고조정()
                        '================================================
                    Case 27
                        Call process닫기()
                        '================================================
                    Case 120
                        Call process인쇄(False)
                        '================================================
                    Case 123
                        ' Key value 123 is F12: with Ctrl it toggles batch stock adjustment,
                        ' without it it re-totals current stock.
                        If e.Control = True Then
                            With ToolbarsManager.Tools("재고일괄조정")
                                ' The visibility of the hidden 재고일괄조정 tool is the flag that
                                ' setSpreadColumnVisible and process검색 read to decide whether the
                                ' physical count columns are shown and searched.
                                .SharedProps.Visible = Not .SharedProps.Visible
                            End With
                            Call setSpreadColumnVisible()
                            ' Searches again because the batch adjustment flag is one of the
                            ' search conditions.
                            process검색()
                            Exit Sub
                        End If
                        Call process현재고집계()
                        '================================================
                    Case Else
                End Select
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub frm4100_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 120 '인쇄
                    Call process인쇄(False)
                    '================================================
                Case 123 '현재고집계
                    Call process현재고집계()
                    '================================================
                Case 27 '닫기
                    process닫기()
                    '================================================
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same F9, F12 and Esc mapping as the form's KeyDown.
    ''' </summary>
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 120 '인쇄
                    Call process인쇄(False)
                    '================================================
                Case 123 '현재고집계
                    Call process현재고집계()
                    '================================================
                Case 27 '닫기
                    process닫기()
                    '================================================
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                ' Enter in the search box runs the search with the current conditions.
                Case 13 '검색
                    Call process검색()
                    '================================================
                Case 120 '인쇄
                    Call process인쇄(False)
                    '================================================
                Case 123 '현재고집계
                    Call process현재고집계()
                    '================================================
                Case 27 '닫기
                    process닫기()
                    '================================================
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub chk세액포함_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk세액포함.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 120 '인쇄
                    Call process인쇄(False)
                    '================================================
                Case 123 '현재고집계
                    Call process현재고집계()
                    '================================================
                Case 27 '닫기
                    process닫기()
                    '================================================
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub MenuItem1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        process재고조정()
    End Sub

    Private Sub pm거래조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        process거래조회()
    End Sub

    Private Sub pm집계_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        process현재고집계()
    End Sub

    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        process인쇄(False)
    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setSpreadColumnVisible()
    End Sub

    Private Sub chk분류명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setSpreadColumnVisible()
    End Sub

    Private Sub chk규격_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setSpreadColumnVisible()
    End Sub

    Private Sub chk재고금액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk재고금액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setSpreadColumnVisible()
    End Sub

    Private Sub chk세액포함_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk세액포함.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Try
            ' The tax-included flag is a search condition and changes the purchase prices and
            ' stock values shown, so the grid is reloaded at once.
            Call process검색()
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "", ex, 0)
        End Try
    End Sub

    Private Sub spread상품재고장_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품재고장.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Dim bRet As Boolean
        Dim bTrans As Boolean = False
        bRet = True
        Dim str상세 As String = ""
        Dim str내역 As String
        Dim dblInput실사재고 As Double
        Try
            Dim n행 As Integer = spread상품재고장.ActiveSheet.ActiveRowIndex
            Dim n열 As Integer = spread상품재고장.ActiveSheet.ActiveColumnIndex
            ' Column 13 holds the warehouse as "name=number"; the part after "=" is the number,
            ' and a missing number becomes warehouse 1.
            Dim n창고번호 As Integer = CInt(cls공통.getSplitValue(spread상품재고장.ActiveSheet.Cells(n행, 13).Text, 1))
            If n창고번호 = 0 Then n창고번호 = 1
            ' The transaction is opened before the column is checked, so columns that save nothing
            ' still pass through functionExit and roll back an empty transaction.
            Call beginTrans()
            bTrans = True

            ' The whole row is loaded into m_cls상품 whatever column was edited, because
            ' update상품기초재고 writes base price and base stock together.
            With m_cls상품
                .창고번호 = n창고번호
                .상품코드 = Trim(cls공통.checknull(spread상품재고장.ActiveSheet.Cells(n행, 5).Text, "S"))
                .상품명 = Trim(cls공통.checknull(spread상품재고장.ActiveSheet.Cells(n행, 4).Text, "S"))
                .매입가격 = CDbl(cls공통.checknull(spread상품재고장.ActiveSheet.Cells(n행, 9).Text, "D"))
                .매입가격세액포함여부 = "N"
                If spread상품재고장.ActiveSheet.Cells(n행, 8).Text = "True" Then
                    .매입가격세액포함여부 = "Y"
                End If
                .기초매입가격 = CDbl(cls공통.checknull(spread상품재고장.ActiveSheet.Cells(n행, 11).Text, "D"))
                .상품기초재고 = CDbl(cls공통.checknull(spread상품재고장.ActiveSheet.Cells(n행, 12).Text, "D"))
            End With

            ' Only columns 9 (purchase price), 11 (base purchase price), 12 (base stock) and 15
            ' (physical count) save anything; every other column jumps straight to functionExit.
            Select Case n열
                Case 9
                    '매입단가 =================================================
                    Dim cls상품매입가격 As New cls상품매입가격(SCR_ID)
                    With cls상품매입가격
                        .상품코드 = m_cls상품.상품코드
                        .매입가격 = m_cls상품.매입가격
                        .매입가격세액포함 = m_cls상품.매입가격세액포함여부
                    End With

                    If g_작업환경.b로그기록여부_등록 = True Then
                        str상세 = "자료 갱신"
                        Dim str내용 As String = "품목 매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                        str내역 = str내용
                    End If
                    bRet = cls상품매입가격.write레코드()
                    If bRet = False Then GoTo functionExit

                    ' A product with no base purchase price takes the new purchase price as its
                    ' base price. Example: base 0 and a new price of 1200 puts 1200 in column 11,
                    ' then writes base price 1200 together with the base stock from column 12.
                    If m_cls상품.기초매입가격 = 0 And cls상품매입가격.매입가격 <> 0 Then
                        spread상품재고장.ActiveSheet.SetValue(n행, 11, cls상품매입가격.매입가격)
                        m_cls상품.기초매입가격 = m_cls상품.매입가격
                        If g_작업환경.b로그기록여부_등록 = True Then
                            Dim str내용 As String = str내역 & ", 품목 기초매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                            str내역 = str내용
                        End If
                        bRet = m_cls상품.update상품기초재고(SCR_ID)
                        If bRet = False Then GoTo functionExit
                        ' Any write to base figures sets the flag that makes Closing re-total base
                        ' and current stock.
                        m_b기초재고변경됨 = True
                    End If

                Case 11, 12
                    If g_작업환경.b로그기록여부_등록 = True Then
                        str상세 = "자료 갱신"
                        Dim str내용 As String = "품목 기초재고/기초매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                        str내역 = str내용
                    End If
                    bRet = m_cls상품.update상품기초재고(SCR_ID)
                    If bRet = False Then GoTo functionExit

                    ' The reverse fill of the column 9 case: a base purchase price typed in column
                    ' 11 also becomes the purchase price when the product had none. Editing column
                    ' 12 never touches the purchase price.
                    If n열 = 11 And m_cls상품.매입가격 = 0 And m_cls상품.기초매입가격 <> 0 Then
                        spread상품재고장.ActiveSheet.SetValue(n행, 9, m_cls상품.기초매입가격)
                        Dim cls상품매입가격 As New cls상품매입가격(SCR_ID)
                        With cls상품매입가격
                            .상품코드 = m_cls상품.상품코드
                            .매입가격 = m_cls상품.기초매입가격
                            .매입가격세액포함 = m_cls상품.매입가격세액포함여부
                        End With
                        If g_작업환경.b로그기록여부_등록 = True Then
                            Dim str내용 As String = str내역 & ", 품목 매입가격 갱신 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                            str내역 = str내용
                        End If
                        bRet = cls상품매입가격.write레코드()
                        If bRet = False Then GoTo functionExit
                    End If
                    ' Set even when only base stock (column 12) changed, since that also needs the
                    ' totals redone.
                    m_b기초재고변경됨 = True

                Case 15
                    Dim str실사재고 As String = _
                        Trim(cls공통.checknull(spread상품재고장.ActiveSheet.Cells(n행, n열).Text, "S"))
                    Dim dbl재고합 As Double
                    ' A blank count gives a difference of 0, so nothing is written for that row.
                    If str실사재고 = "" Then
                        dbl재고합 = 0
                    Else
                        Dim dbl현재고 As Double = CDbl(cls공통.checknull(spread상품재고장.ActiveSheet.Cells(n행, 14).Text, "D"))
                        dblInput실사재고 = CDbl(cls공통.checknull(str실사재고, "D"))
                        ' The difference is the count minus the current stock in column 14.
                        ' Example: current stock 10 and a count of 7 give -3; a count of 10 gives
                        ' 0.
                        dbl재고합 = dblInput실사재고 - dbl현재고
                    End If

                    ' Column 16 shows the difference and column 17 the completion flag; both are
                    ' written to the grid before anything is saved.
                    spread상품재고장.ActiveSheet.Cells(n행, 16).Text = cls작업환경.format_internal_qty(dbl재고합)

                    Dim str조정완료 As String = ""
                    ' A zero difference is marked "N" at once; a nonzero one is left blank and is
                    ' the only case saved below.
                    If dbl재고합 = 0 Then
                        str조정완료 = "N"
                    Else
                        str조정완료 = ""
                    End If

                    spread상품재고장.ActiveSheet.Cells(n행, 17).Text = str조정완료

                    If dbl재고합 <> 0 Then
                        With m_cls실사
                            ' Product code and current stock come from m_cls상품현재고, not from the
                            ' edited row, so getValueSpreadRow상품재고장 must already have loaded this
                            ' row, as LeaveCell does when the cell is entered.
                            .상품코드 = m_cls상품현재고.상품코드
                            .창고번호 = n창고번호
                            .현재고 = m_cls상품현재고.상품현재고

                            If g_작업환경.b로그기록여부_등록 = True Then
                                str상세 = "자료 갱신"
                                str내역 = "품목 실사재고 기록 [" & m_cls상품.상품명 & "," & m_cls상품.상품코드 & "]"
                            End If
                            ' Written with the working date, the counted quantity, the difference
                            ' and the blank completion flag.
                            bRet = .write실사재고(g_작업환경.작업일자, dblInput실사재고, dbl재고합, str조정완료)
                            If bRet = False Then GoTo functionExit
                        End With
                    End If
                ' Columns 10, 13 and 14 take the same path as every other column: no write, then a
                ' rollback at functionExit.
                Case 10, 13, 14
                    GoTo functionExit
                Case Else
                    GoTo functionExit
            End Select

            ' Reached only when every write in the chosen Case returned True.
            If bTrans = True Then Call commitTrans()
            bTrans = False

        Catch ex As Exception
            bRet = False
            If bTrans = True Then Call rollbackTrans()
            bTrans = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
functionExit:
        ' Still True only after a GoTo from a failed write or from a column that saves nothing.
        If bTrans = True Then
            Call rollbackTrans()
        End If
        ' str상세 is set only in a Case that began a logged write, so columns that save nothing, and
        ' counts with no difference, leave no log entry.
        If g_작업환경.b로그기록여부_등록 = True And str상세 <> "" Then
            If bRet = True Then
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str내역 & " 성공", str상세, "1", "", 0)
            Else
                Call cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str내역 & " 실패", str상세, "1", "", 0)
            End If
        End If
        Exit Sub
    End Sub

    Private Sub btn분류갱신_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub

        Cursor = Cursors.WaitCursor

        ' The wait cursor is reset only when update분류코드 returns normally.
        Call m_cls상품.update분류코드(SCR_ID)

        Cursor = Cursors.Default
    End Sub


    '================================================
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub

        process검색()
        spread상품재고장.Focus()
    End Sub


    Private Sub chk분류코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk분류코드.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        Call setSpreadColumnVisible()
    End Sub


    ''' <summary>
    ''' These quantity filters are read only when process검색 next runs; ticking them does not reload
    ''' the grid.
    ''' </summary>
    Private Sub chk양수수량_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk양수수량.CheckedChanged
    End Sub

    Private Sub chk수량0포함_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk수량0포함.CheckedChanged
    End Sub

    Private Sub chk음수수량_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk음수수량.CheckedChanged
    End Sub

    Private Sub process기초재고등록()
        ' Runs only when the user holds the base balance permission that setAuthority checks.
        If ToolbarsManager.Tools("기초재고등록").SharedProps.Enabled <> True Then Exit Sub

        ' Base prices must be entered on the same tax basis as the global purchase price setting,
        ' so the tax-included checkbox has to match it before entry is switched on.
        If chk세액포함.Checked <> g_작업환경.b부가세포함매입단가 Then
            If g_작업환경.b부가세포함매입단가 Then
                MsgBox("[세액포함단가]를 체크한 후 본 기능을 실행하시기 바랍니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                MsgBox("[세액포함단가]를 언체크한 후 본 기능을 실행하시기 바랍니다.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        ToolbarsManager.Tools("기초재고등록").SharedProps.AccessibleRole = AccessibleRole.PushButton
        With spread상품재고장.ActiveSheet
            ' Each call flips the locks, so the same tool switches base stock entry on and then
            ' off again.
            .Columns(8).Locked = Not (.Columns(8).Locked)
            If g_작업환경.b매입단가_변경가능여부 = True Then
                ' Column 9 is flipped only when purchase prices may be changed; the colour below
                ' follows whatever its lock state now is.
                .Columns(9).Locked = Not (.Columns(9).Locked)
            End If
            .Columns(11).Locked = Not (.Columns(11).Locked)
            .Columns(12).Locked = Not (.Columns(12).Locked)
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

            ' The warning label is shown while base stock (column 12) can be edited, the same
            ' state KeyDown checks to make Enter move down a row.
            lb기초재고등록_주의.Visible = (.Columns(12).Locked = False)
        End With
    End Sub


    ''' <summary>
    ''' Opens the related form whose menu key matches; any key not listed here does nothing.
    ''' </summary>
    Private Sub processDialog(ByVal key As String)
        Select Case key
            Case clsMenuKey.상품정보관리
                Dim frm As New ProductMasterForm
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.Show()
            Case clsMenuKey.조립품목관리
                Dim frm As New AssemblyInfoForm
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.Show()
            Case clsMenuKey.상품별입출고집계표
                Dim frm As New DialogForm4200
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.Show()
            Case clsMenuKey.상품별입출고내역
                Dim frm As New DialogForm4210
                ' The product is passed only when the grid has rows and the active row holds a
                ' product; on a subtotal row the object has just been reset, so the code and
                ' warehouse it passes are empty.
                If Me.spread상품재고장.ActiveSheet.RowCount > 0 Then
                    Call getValueSpreadRow상품재고장(Me.spread상품재고장.ActiveSheet.ActiveRowIndex)
                    frm.m_str상품코드 = m_cls상품현재고.상품코드
                    frm.m_n창고번호 = m_cls상품현재고.창고번호
                End If
                frm.Show()
            Case clsMenuKey.상품별매출손익집계표
                Dim frm As New ItemSearchForm
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.Show()
            Case clsMenuKey.상품별AS집계표
                Dim frm As New ProductAsSummaryForm
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                ' The warehouse combo reads "name=number"; the "전체" entry gives warehouse 0.
                frm.m_n창고번호 = CInt(cls공통.getSplitValue(Me.cb창고.Text, 1))
                frm.Show()
            Case clsMenuKey.데모위탁상품집계표
                Dim frm As New DialogForm4330
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.m_str전표종류 = cls전표종류.데모위탁
                frm.m_n창고번호 = CInt(cls공통.getSplitValue(Me.cb창고.Text, 1))
                frm.Show()
            Case clsMenuKey.판매위탁상품집계표
                Dim frm As New DialogForm4330
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.m_str전표종류 = cls전표종류.판매위탁
                frm.m_n창고번호 = CInt(cls공통.getSplitValue(Me.cb창고.Text, 1))
                frm.Show()
            Case clsMenuKey.데모수탁상품재고장
                Dim frm As New DialogForm4330
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.m_str전표종류 = cls전표종류.데모수탁
                frm.m_n창고번호 = CInt(cls공통.getSplitValue(Me.cb창고.Text, 1))
                frm.Show()
            Case clsMenuKey.판매수탁상품재고장
                Dim frm As New DialogForm4330
                frm.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm.m_str전표종류 = cls전표종류.판매수탁
                frm.m_n창고번호 = CInt(cls공통.getSplitValue(Me.cb창고.Text, 1))
                frm.Show()
        End Select

    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            ' Tool keys for screen actions are handled here; every other key is treated as a menu
            ' key for processDialog.
            Select Case e.Tool.Key
                Case "재고수불부" : process거래조회()
                Case "재고조정" : process재고조정()
                Case "기초재고등록" : process기초재고등록()
                Case "기초재고집계" : process기초재고집계()
                Case "현재고집계" : process현재고집계()
                Case "엑셀파일로저장" : cls인쇄.save엑셀파일(spread상품재고장, SCR_ID)
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄(False)
                Case "닫기" : process닫기()
                Case Else : processDialog(e.Tool.Key)
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#Region " 화면 준비, 환경설정 "
    ' 화면별 환경설정에 이름으로 저장하는 검색조건과 열 표시 항목
    Private Function get설정항목() As CheckBox()
        ' Each value is saved and read back under the checkbox's control name, so the order of
        ' this array does not matter, but renaming a control loses its saved value.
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
            cls공통.set윈도우제목(Me, SCR_ID)
            Me.BackColor = g_작업환경.윈도우_배경색상
            pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
            pnl고급.BackColor = g_작업환경.검색조건_배경색상

            Call setAuthority()

            ' 창고: "전체=0"과 "창고명=창고번호". 호출한 화면이 넘긴 창고가 있으면 그 창고로 시작한다.
            cls창고정보.load창고리스트(cb창고)
            cb창고.SelectedIndex = 0
            For i As Integer = 0 To cb창고.Items.Count - 1
                ' Matches the warehouse number passed in by the caller; with no match, the first
                ' entry stays selected.
                If cls공통.getSplitValue(CStr(cb창고.Items(i)), 1) = CStr(m_n창고번호) Then
                    cb창고.SelectedIndex = i
                    Exit For
                End If
            Next

            ' 상품분류: 첫 항목 "전체"는 분류 조건을 두지 않는다.
            scb상품분류.Items.Clear()
            scb상품분류.Items.Add("전체")
            cls상품분류.makeComboItems상품분류(scb상품분류, False)
            scb상품분류.SelectedIndex = 0

            ed검색어.Text = ""
            dt기준일자.Value = g_작업환경.작업일자
            ' Unchecked, the date carries no base-date condition into the search.
            dt기준일자.Checked = False

            Dim strScrId As String = cls공통.getScrId(SCR_ID)
            For Each chk As CheckBox In get설정항목()
                Dim strVal As String = cls환경설정.getConfigString폴더별(chk.Name, strScrId)
                ' A blank saved value leaves the checkbox at its designer state.
                If Trim(strVal) <> "" Then cls공통.setTrueFalse(chk, strVal)
            Next
            For Each cb As ComboBox In get정렬항목()
                Dim strVal As String = cls환경설정.getConfigString폴더별(cb.Name, strScrId)
                ' A saved sort text is applied only if it is still one of the combo's items.
                If Trim(strVal) <> "" AndAlso cb.Items.Contains(strVal) Then cb.Text = strVal
            Next
            ' The advanced panel follows the saved checkbox state from the loop above.
            pnl고급.Visible = chk고급.Checked

            ' 실사재고 입력 열은 <CTRL+F12>로 재고일괄조정을 켰을 때만 보인다.
            ToolbarsManager.Tools("재고일괄조정").SharedProps.Visible = False
            lb기초재고등록_주의.Visible = False
            Call setSpreadColumnVisible()
            cls공통.spread키재정의(spread상품재고장, True)

            With UltraPrintDocument1
                ' The print handlers are added here, and initForm runs only from Load, so each
                ' handler is attached once.
                AddHandler .BeginPrint, AddressOf pd1_BeginPrint
                AddHandler .EndPrint, AddressOf pd1_EndPrint
                AddHandler .PrintPage, AddressOf pd1_PrintPage
                AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
            End With
            Return True
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ' 권한 없이는 도구가 모두 꺼진다. 권한 레코드가 없거나 거부권한이면 화면을 쓸 수 없다.
    Private Sub setAuthority()
        Dim str도구() As String = {"재고조정", "재고일괄조정", "기초재고등록", "기초재고집계", "현재고집계", "엑셀파일로저장", "미리보기", "인쇄"}
        For Each strTool As String In str도구
            ' Every tool starts disabled and is enabled below only by a matching permission.
            ToolbarsManager.Tools(strTool).SharedProps.Enabled = False
        Next

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            ' The exception is caught by initForm, which shows its message and returns False, so
            ' Load closes the form.
            If .read사용권한레코드 = False OrElse .have거부권한 = True Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            If .have추가권한 Or .have수정권한 Then
                ToolbarsManager.Tools("재고조정").SharedProps.Enabled = True
                ToolbarsManager.Tools("재고일괄조정").SharedProps.Enabled = True
            End If
            If .have인쇄권한 Then
                ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
            End If
            If .have기초잔액등록 Then
                ToolbarsManager.Tools("기초재고등록").SharedProps.Enabled = True
                ToolbarsManager.Tools("기초재고집계").SharedProps.Enabled = True
                ToolbarsManager.Tools("현재고집계").SharedProps.Enabled = True
            End If
            ' The all-permissions flag enables every tool in the list, whatever the other flags
            ' say.
            If .have모든권한 Then
                For Each strTool As String In str도구
                    ToolbarsManager.Tools(strTool).SharedProps.Enabled = True
                Next
            End If
        End With
    End Sub

    ' 검색조건과 열 표시 항목을 화면별 환경설정에 저장한다 (닫을 때).
    Private Sub save환경설정()
        Try
            Dim strScrId As String = cls공통.getScrId(SCR_ID)
            For Each chk As CheckBox In get설정항목()
                ' Checkbox states are stored as the text of the Boolean, which setTrueFalse reads
                ' back in initForm.
                cls환경설정.setConfigString폴더별(chk.Name, CStr(chk.Checked), strScrId)
            Next
            For Each cb As ComboBox In get정렬항목()
                cls환경설정.setConfigString폴더별(cb.Name, Trim(cb.Text), strScrId)
            Next
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 열 표시: 항목 체크박스가 각 열을, 재고일괄조정(CTRL+F12)이 실사재고/조정수량/조정완료여부 열을 정한다.
    ''' 재고일괄조정 중에는 실사재고 열만 입력할 수 있다.
    ''' </summary>
    Private Sub setSpreadColumnVisible()
        Dim b일괄조정 As Boolean = ToolbarsManager.Tools("재고일괄조정").SharedProps.Visible
        With spread상품재고장.ActiveSheet
            ' Column 4 (product name) and columns 13 and 14 (warehouse and current stock) are
            ' never hidden here.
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
            ' Columns 15 to 17 (count, difference, completion flag) appear only in batch
            ' adjustment mode.
            For col As Integer = 15 To 17
                .Columns(col).Visible = b일괄조정
            Next
            ' Only the count column becomes editable in that mode; the Linen colour marks it as an
            ' input column.
            .Columns(15).Locked = Not b일괄조정
            If b일괄조정 Then
                .Columns(15).BackColor = Color.Linen
            Else
                .Columns(15).BackColor = Color.White
            End If
            .Columns(18).Visible = chk재고금액.Checked
            For col As Integer = 19 To 21
                .Columns(col).Visible = chk기타재고.Checked
            Next
            .Columns(22).Visible = chk단종포함.Checked
            .Columns(23).Visible = chk등록일자.Checked
        End With
    End Sub
#End Region

#Region " 조회 "
    ''' <summary>
    ''' 검색조건을 m_cls상품현재고의 조건으로 옮겨 재고를 읽고, 자료개수, 합계수량과 재고 평가금액을 표시한다.
    ''' </summary>
    Private Sub process검색()
        ' The caller's m_bDoEvents is restored in Finally, so a caller that had already turned
        ' events off still finds them off afterwards.
        Dim bDoEvents As Boolean = m_bDoEvents
        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            StatusBar.Panels(0).Text = ""

            With m_cls상품현재고
                .조건_b기준일자 = dt기준일자.Checked
                .조건_기준일자 = dt기준일자.Value.Date
                .조건_상품분류코드 = Trim(cls공통.getSplitValue(scb상품분류.Text, 1))
                ' Val turns the "전체" warehouse, or any non-numeric part, into 0.
                .조건_창고번호 = CInt(Val(cls공통.getSplitValue(cb창고.Text, 1)))
                .조건_str검색어 = Trim(ed검색어.Text)
                .조건_b양수수량 = chk양수수량.Checked
                .조건_b수량0포함 = chk수량0포함.Checked
                .조건_b음수수량 = chk음수수량.Checked
                .조건_b세액포함 = chk세액포함.Checked
                ' The search knows whether batch adjustment is on, so the grid is loaded
                ' accordingly.
                .조건_b재고일괄조정 = ToolbarsManager.Tools("재고일괄조정").SharedProps.Visible
                .조건_b단종포함 = chk단종포함.Checked
                .조건_b폐기여부 = chk폐기여부.Checked
                .조건_b위탁출고수량차감 = chk위탁출고수량차감.Checked
                .조건_기타재고포함 = chk기타재고.Checked
                .조건_정렬1 = Trim(cb분류정렬.Text)
                .조건_정렬2 = Trim(cb제조사정렬.Text)
                .조건_정렬3 = Trim(cb상품정렬.Text)
                .조건_b소계표시 = chk소계표시.Checked

                .loadSpread상품재고장(spread상품재고장, strFieldsArray, strFieldsArray.Length)

                lb자료개수.Text = Format(.결과_n자료개수, "#,##0")
                lb합계수량.Text = cls작업환경.format_internal_qty(.결과_n합계수량)
                lb재고금액세액미포함.Text = cls작업환경.format_internal(.결과_d재고금액세액미포함)
                lb재고금액세액포함.Text = cls작업환경.format_internal(.결과_d재고금액세액포함)
            End With

            Call setSpreadColumnVisible()
            ' The first row is loaded into m_cls상품현재고 so the menus and status bar match the new
            ' grid; a subtotal first row leaves both cleared.
            If spread상품재고장.ActiveSheet.RowCount > 0 Then
                If getValueSpreadRow상품재고장(0) Then
                    Call setDialogItems()
                    StatusBar.Panels(0).Text = Trim(spread상품재고장.ActiveSheet.Cells(0, 4).Text)
                End If
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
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
        ' Reset first, so any False return leaves the object empty rather than holding the
        ' previous row's product.
        m_cls상품현재고.initAll()
        With spread상품재고장.ActiveSheet
            ' A row index of -1, or one past the end, returns False instead of reading cells.
            If row < 0 OrElse row >= .RowCount Then Return False
            Dim str상품코드 As String = Trim(cls공통.checknull(.Cells(row, 5).Text, "S"))
            ' Rows without a code in column 5, such as subtotal rows, hold no product.
            If str상품코드 = "" Then Return False

            m_cls상품현재고.상품코드 = str상품코드
            ' Column 13 holds the warehouse as "name=number"; columns 14 and 19 to 21 hold
            ' current, after-sales, demo and consigned stock.
            m_cls상품현재고.창고번호 = CInt(Val(cls공통.getSplitValue(.Cells(row, 13).Text, 1)))
            m_cls상품현재고.상품현재고 = CDbl(cls공통.checknull(.Cells(row, 14).Text, "D"))
            m_cls상품현재고.상품AS현재고 = CDbl(cls공통.checknull(.Cells(row, 19).Text, "D"))
            m_cls상품현재고.상품데모현재고 = CDbl(cls공통.checknull(.Cells(row, 20).Text, "D"))
            m_cls상품현재고.상품수탁현재고 = CDbl(cls공통.checknull(.Cells(row, 21).Text, "D"))
        End With
        Return True
    End Function

    ' 선택한 행에 상품이 있을 때만 그 상품의 정보 수정 메뉴를 쓸 수 있다.
    Private Sub setDialogItems()
        pm품목정보수정.Enabled = (m_cls상품현재고.상품코드 <> "")
    End Sub
#End Region

#Region " 처리 "
    ' 선택한 상품의 입출고 내역 (4110-상품별 재고수불부)을 연다.
    Private Sub process거래조회()
        Try
            ' Nothing opens when the grid is empty or the active row is a subtotal row.
            If spread상품재고장.ActiveSheet.RowCount <= 0 Then Exit Sub
            If getValueSpreadRow상품재고장(spread상품재고장.ActiveSheet.ActiveRowIndex) = False Then Exit Sub

            Dim frm4110 As New StockLedgerByProductForm
            frm4110.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm4110.m_str재고종류 = cls재고종류.상품
            frm4110.m_str상품코드 = m_cls상품현재고.상품코드
            frm4110.m_n창고번호 = m_cls상품현재고.창고번호
            ' The ledger form gets the same consignment setting that this screen's search used.
            frm4110.m_b위탁출고수량포함 = chk위탁출고수량차감.Checked
            frm4110.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 재고조정 전표(2120-매입/매출전표)를 작업일자로 새로 연다. 전표가 저장되면 재고를 다시 읽는다.
    ''' </summary>
    Private Sub process재고조정()
        Try
            If ToolbarsManager.Tools("재고조정").SharedProps.Enabled = False Then Exit Sub

            Dim frm2120 As New PurchaseSalesVoucherForm2
            frm2120.Text = "2120-매입/매출전표 " & DatabaseManager.cls작업종류.추가
            frm2120.m_거래일자 = g_작업환경.작업일자
            ' Voucher number 0 in add mode asks the voucher form for a new stock adjustment
            ' voucher on the working date.
            frm2120.m_전표번호 = 0
            frm2120.m_str전표종류 = cls전표종류.재고조정
            frm2120.m_str작업종류 = DatabaseManager.cls작업종류.추가
            frm2120.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm2120.ShowDialog()
            ' m_bCanceled is read before Dispose, while the form object is still usable.
            Dim b저장됨 As Boolean = Not frm2120.m_bCanceled
            frm2120.Dispose()

            ' Only a saved voucher changes stock, so a cancelled one does not reload the grid.
            If b저장됨 Then Call process검색()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 기초재고를 매입매출장에서 다시 집계한다. 현재고 집계는 process현재고집계가 한다.
    Private Sub process기초재고집계()
        If ToolbarsManager.Tools("기초재고집계").SharedProps.Enabled = False Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim cls매입매출 As New cls매입매출장(SCR_ID)
            ' The grid is not reloaded here; current stock is re-totalled separately by
            ' process현재고집계.
            cls매입매출.기초재고집계(SCR_ID, True)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ' 상품현재고를 매입매출장에서 다시 집계하고, 집계된 재고로 목록을 다시 읽는다.
    Private Sub process현재고집계()
        If ToolbarsManager.Tools("현재고집계").SharedProps.Enabled = False Then Exit Sub
        Dim b결과 As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim cls매입매출 As New cls매입매출장(SCR_ID)
            b결과 = cls매입매출.update현재고(True)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' b결과 stays False when update현재고 throws, so the grid is reloaded only after a total that
        ' returned True.
        If b결과 Then Call process검색()
    End Sub
#End Region

End Class
