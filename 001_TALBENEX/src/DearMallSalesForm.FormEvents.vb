Imports FarPoint.Win.Spread.CellType

Partial Public Class DearMallSalesForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 34 holds "Y" for rows whose approve or cancel box was ticked but not yet
    ''' batch-processed. The loop stops at the first such row; if there is none, sTemp ends as the
    ''' last row's value, or empty for an empty grid, and no prompt appears. Whatever the answer,
    ''' the settings are saved and the close goes ahead; it is never cancelled.
    ''' </summary>
    Private Sub frm2810_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' 승인 또는 취소 체크한 자료가 일괄처리 되었는지를 확인 후
        ' 체크한 자료가 있으면 일괄처리를 할 것인지 물어본다.

        Dim sTemp As String = ""
        With spread매출주문서.ActiveSheet
            For i As Integer = 0 To .RowCount - 1
                sTemp = Trim(checknull(.GetValue(i, 34), "S"))
                If sTemp.ToUpper = "Y" Then
                    Exit For
                End If
            Next
        End With

        If sTemp = "Y" Then
            If MsgBox("승인 또는 취소 체크한 후 일괄처리를 하지 않은 자료가 있습니다." + vbCrLf + "일괄처리 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                process일괄처리()
            End If
        End If

        ' Runs after the optional batch step, on every close.
        saveConfig()
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm2810_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' On the first activation the form is maximised, the search box gets Hangul input when
    ''' configured, and focus goes there. m_bFirstRun is cleared last, so if a step throws, the
    ''' set-up is tried again on the next activation; the error is only shown in a message box.
    ''' </summary>
    Private Sub frm2810_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Now

        Try
            Call cls작업상태.update작업상태(SCR_ID, "")

            If m_bFirstRun Then
                setMaximize(Me)

                If g_작업환경.b한글IME Then
                    ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If

                ed검색어.Focus()

                m_bFirstRun = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the Activated set-up, the first search runs here, during load. A False result or an
    ''' exception sets the error flag and closes the form; m_bDoEvents stays False unless both steps
    ''' succeed.
    ''' </summary>
    Private Sub frm2810_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bCancel As Boolean = False
        Dim bResult As Boolean = True

        m_bDoEvents = False

        Try
            initForms()

            bResult = process검색()
            If Not bResult Then
                Exit Try
            End If
        Catch ex As Exception
            bResult = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If Not bResult Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' 전체, 승인 and 취소 act as one choice. m_bDoEvents is lowered while the other two boxes are
    ''' cleared, so their own handlers return early and one search runs instead of three. Unticking
    ''' a box also searches, with all three boxes left clear.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False
        chk승인.Checked = False
        chk취소.Checked = False
        m_bDoEvents = True

        Call process검색()
    End Sub

    Private Sub chk승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False
        chk전체.Checked = False
        chk취소.Checked = False
        m_bDoEvents = True

        Call process검색()
    End Sub

    Private Sub chk취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        m_bDoEvents = False
        chk전체.Checked = False
        chk승인.Checked = False
        m_bDoEvents = True

        Call process검색()
    End Sub

    ''' <summary>
    ''' There is no Try here, so exceptions from the called routines are not caught in this handler.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Dim toolKey As String = e.Tool.Key

        If toolKey = key일괄처리 Then
            Call process일괄처리()
        ElseIf toolKey = key매출자료가져오기 Then
            Call process매출자료가져오기()
        ElseIf toolKey = key디어몰상품정보 Then
            Call process디어몰상품정보()
        ElseIf toolKey = key디어몰은행계좌 Then
            process디어몰계좌정보()
        ElseIf toolKey = key디어몰카드정보 Then
            process디어몰카드정보()
        ElseIf toolKey = "엑셀파일로저장" Then
            process엑셀파일로저장()
        ElseIf toolKey = "미리보기" Then
            process미리보기()
        ElseIf toolKey = "인쇄" Then
            process인쇄()
        ElseIf toolKey = "닫기" Then
            process닫기()
        End If
    End Sub

    ''' <summary>
    ''' Shows the item list for the row being entered (NewRow), keeping the lower grid in step with
    ''' the order grid.
    ''' </summary>
    Private Sub spread매출주문서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출주문서.LeaveCell
        If Not m_bDoEvents Then Exit Sub

        g_작업환경.화면보호기_시작시간 = Now

        display매출상품목록(e.NewRow)
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

    ''' <summary>
    ''' The clicked cell's row and column are passed on, so the routine can tell which box in which
    ''' order was clicked.
    ''' </summary>
    Private Sub spread매출주문서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출주문서.ButtonClicked
        If Not m_bDoEvents Then Exit Sub

        process승인취소(e.Row, e.Column)
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub

        ' Up and PageUp move focus to the 취소 box, and Down and PageDown to the start date, giving
        ' keyboard travel between the search fields.
        Select Case e.KeyValue
            Case Keys.Enter
                process검색()
            Case Keys.Up, Keys.PageUp
                chk취소.Focus()
            Case Keys.Down, Keys.PageDown
                dt시작일자.Focus()
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Column 19 is the approve box, 20 the cancel box and 34 the pending flag. Ticking 전체승인
    ''' approves each row that is neither approved nor cancelled, whose column 18 is not "주문취소" and
    ''' whose column 17 is not empty. The three checks run in order, and the first failure stops the
    ''' whole loop, leaving earlier rows already approved. Unticking reverts only rows flagged "Y"
    ''' and approved, so rows approved in other ways keep their state.
    ''' </summary>
    Private Sub process전체승인()
        Dim sCheck As String
        Dim sRest As String
        Dim sDel As String
        With spread매출주문서.ActiveSheet
            For row As Integer = 0 To .RowCount - 1
                ' Each row is made active and its item list shown before the checks, so the lower
                ' grid follows the loop and, on a stop, shows the failing row.
                .ActiveRowIndex = row
                Call display매출상품목록(row)
                Dim col승인 As Int32 = 19
                sRest = Trim(.Cells(row, col승인).Text).ToLower
                sDel = Trim(.Cells(row, 20).Text).ToLower
                sCheck = Trim(.Cells(row, 34).Text).ToUpper
                If Not Trim(.Cells(row, 18).Text) = "주문취소" And Not Trim(.Cells(row, 17).Text) = "" Then
                    If chk전체승인.Checked And sRest = "false" And sDel = "false" Then

                        If Not check상품매칭(row, col승인) Then Exit For
                        If Not check상품합계(row, col승인) Then Exit For
                        If Not check은행및카드매칭(row, col승인) Then Exit For

                        ' Example: a row whose two box texts read "False" and "False" becomes
                        ' approve True with flag "Y". Unticking later sees "Y" and "true" and
                        ' restores "False" with an empty flag.
                        .Cells(row, col승인).Formula = "True"
                        .Cells(row, 34).Text = "Y"
                    ElseIf Not chk전체승인.Checked And sCheck = "Y" And sRest = "true" Then
                        .Cells(row, col승인).Formula = "False"
                        .Cells(row, 34).Text = ""
                    End If
                End If
            Next

        End With
    End Sub

    ''' <summary>
    ''' Same pattern for the cancel box in column 20, but with no matching checks and no test of
    ''' columns 17 and 18, so every row that is neither approved nor cancelled gets marked.
    ''' Unticking reverts only rows flagged "Y" whose cancel box is true.
    ''' </summary>
    Private Sub process전체취소()
        Dim sDel As String
        Dim sRest As String
        Dim sCheck As String
        With spread매출주문서.ActiveSheet
            For row As Integer = 0 To .RowCount - 1
                .ActiveRowIndex = row
                Dim col취소 As Int32 = 20
                sRest = Trim(.Cells(row, 19).Text).ToLower
                sDel = Trim(.Cells(row, col취소).Text).ToLower
                sCheck = Trim(.Cells(row, 34).Text).ToUpper

                ' Box cell text is compared in lowercase, so "True" and "TRUE" both count as
                ' ticked.
                If chk전체취소.Checked And sRest = "false" And sDel = "false" Then
                    .Cells(row, col취소).Formula = "True"
                    .Cells(row, 34).Text = "Y"
                ElseIf Not chk전체취소.Checked And sCheck = "Y" And sDel = "true" Then
                    .Cells(row, col취소).Formula = "False"
                    .Cells(row, 34).Text = ""
                End If
            Next

        End With
    End Sub

    ''' <summary>
    ''' Ticking and unticking both run the bulk routine, which tells the two cases apart by the box
    ''' state.
    ''' </summary>
    Private Sub chk전체승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        Call process전체승인()
    End Sub

    Private Sub chk전체취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        Call process전체취소()
    End Sub

    ''' <summary>
    ''' Changing the order status, shop or delivery filter re-runs the search immediately.
    ''' </summary>
    Private Sub ucb주문상태_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucb주문상태.ValueChanged
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

    ''' <summary>
    ''' Columns 2, 6, 7 and 10 can be shown or hidden from their check boxes without a new search.
    ''' </summary>
    Private Sub chk주문번호_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk주문번호.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매출주문서.ActiveSheet
            .Columns(2).Visible = chk주문번호.Checked
        End With
    End Sub

    Private Sub chk주문자id_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk주문자id.CheckedChanged
        If Not m_bDoEvents Then Exit Sub


        With spread매출주문서.ActiveSheet
            .Columns(6).Visible = chk주문자id.Checked
        End With
    End Sub

    Private Sub chk주문금액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk주문금액.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매출주문서.ActiveSheet
            .Columns(7).Visible = chk주문금액.Checked
        End With
    End Sub

    Private Sub cb상점명_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb상점명.SelectedIndexChanged
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

    Private Sub ucb배송방법_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucb배송방법.ValueChanged
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

    Private Sub chk결제금액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk결제금액.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        With spread매출주문서.ActiveSheet
            .Columns(10).Visible = chk결제금액.Checked
        End With
    End Sub

    ''' <summary>
    ''' Escape in either grid closes the form, which goes through the Closing check for unprocessed
    ''' rows.
    ''' </summary>
    Private Sub spread매출주문서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출주문서.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

    Private Sub spread매출상품_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출상품.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()
        End Select
    End Sub

End Class
