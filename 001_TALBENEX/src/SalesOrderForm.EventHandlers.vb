Partial Public Class SalesOrderForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Closing is never cancelled here. The scan only decides whether to offer batch processing,
    ''' and the settings save and status reset below run whatever the answer.
    ''' </summary>
    Private Sub frm2820_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim i As Integer
        Dim str승인또는취소 As String = ""
        With Me.spread매출주문서.ActiveSheet
            ' Column 32 is the pending-change mark that process승인취소 sets to "Y". The loop stops at
            ' the first row whose mark reads "Y" in upper case. With no such row, the variable
            ' keeps the last row's value, or "" for an empty grid.
            For i = 0 To .RowCount - 1
                str승인또는취소 = Trim(checknull(.GetValue(i, 32), "S"))
                If str승인또는취소.ToUpper = "Y" Then Exit For
            Next
        End With
        If str승인또는취소 = "Y" Then
            If MsgBox("승인 또는 취소 체크한 후 일괄처리를 하지 않은 자료가 있습니다." & vbCrLf & _
                   "일괄처리 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                Me.process일괄처리()
            End If
        End If
        ' The settings are saved and the work status is cleared on every close, including the
        ' close that Load forces after a failed search.
        Me.saveConfig()
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm2820_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Clearing the status on deactivate and setting it again on Activated keeps the status
        ' record tied to whichever window has focus.
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Moving the mouse over the form pushes back the shared screen-saver start time. LeaveCell
        ' and Activated do the same.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
    Private Sub frm2820_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Now
        Try
            Call cls작업상태.update작업상태(SCR_ID, "")
            '화면 사이즈 조절.
            If m_bFirstRun = True Then
                Call setMaximize(Me)
                If g_작업환경.b한글IME = True Then Me.ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                Me.ed검색어.Focus()
                m_bFirstRun = False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub frm2820_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bError As Boolean = False
        Dim bOK As Boolean = True

        ' Every event handler below returns at once while m_bDoEvents is False. Filling the grid
        ' and combos during load therefore does not start searches or approval logic.
        m_bDoEvents = False

        Try
            '1. 초기화 
            Me.initForms()

            '3. 데이타 filling
            bOK = Me.process검색()
            If bOK = False Then
                Exit Try
            End If

        Catch ex As Exception
            bOK = False
            Call disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' After a failed init or search, m_b오류발생 is set and the form closes. m_bDoEvents stays
        ' False, so no handler reacts during the close.
        If bOK = False Then
            m_b오류발생 = True
            Call Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        ' chk전체, chk승인 and chk취소 act as a mutually exclusive group. Turning m_bDoEvents off while
        ' clearing the other two stops their handlers from each running their own search, so
        ' exactly one search runs. Unticking a box also runs a search.
        If m_bDoEvents = False Then Exit Sub
        m_bDoEvents = False
        Me.chk승인.Checked = False
        Me.chk취소.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub

    Private Sub chk승인_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        ' Same exclusive-group pattern as chk전체, with chk승인 as the ticked box.
        If m_bDoEvents = False Then Exit Sub
        m_bDoEvents = False
        Me.chk전체.Checked = False
        Me.chk취소.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub

    Private Sub chk취소_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        ' Same exclusive-group pattern, with chk취소 as the ticked box.
        If m_bDoEvents = False Then Exit Sub
        m_bDoEvents = False
        Me.chk전체.Checked = False
        Me.chk승인.Checked = False
        m_bDoEvents = True
        process검색()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, _
                            ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        ' Keys stored in constants are matched first. The last four tools are matched by literal
        ' key text, so renaming a tool key in the designer breaks the match silently.
        Select Case e.Tool.Key
            Case key일괄처리
                process일괄처리()
            Case key매출자료가져오기
                process매출자료가져오기()
            Case key종합쇼핑몰상품정보
                process종합쇼핑몰상품정보()
            Case key종합쇼핑몰은행계좌
                process종합쇼핑몰계좌정보()
            Case key종합쇼핑몰카드정보
                process종합쇼핑몰카드정보()
            Case "엑셀파일로저장"
                process엑셀파일로저장()
            Case "미리보기"
                process미리보기()
            Case "인쇄"
                process인쇄()
            Case "닫기"
                process닫기()
        End Select
    End Sub


    Private Sub spread매출주문서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출주문서.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = Now

        ' e.NewRow is the row being entered, so the product grid follows the order the cursor
        ' moves to, not the one it leaves.
        Call display매출상품목록(e.NewRow)
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub
    Private Sub spread매출주문서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출주문서.ButtonClicked
        If m_bDoEvents = False Then Exit Sub
        ' Both row and column are passed on. process승인취소 acts only on column 19 (approve) and
        ' column 20 (cancel), and other button columns fall through with no effect.
        Me.process승인취소(e.Row, e.Column)
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Enter : process검색()
            ' Up and PageUp move focus back to the last status checkbox, and Down and PageDown
            ' move on to the start date, giving keyboard navigation through the filter controls.
            Case Keys.PageUp, Keys.Up : Me.chk취소.Focus()
            Case Keys.PageDown, Keys.Down : Me.dt시작일자.Focus()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub


    Private Sub process전체승인()
        Dim str작업구분 As String
        Dim str승인 As String
        Dim str취소 As String
        Dim i As Integer
        Dim j As Integer
        With Me.spread매출주문서.ActiveSheet
            ' Each row is made active and its product list is shown before the checks, because
            ' check상품매칭 and check상품합계 read the product grid spread매출상품, not the order row.
            For j = 0 To .RowCount - 1
                .ActiveRowIndex = j
                Call display매출상품목록(j)

                ' Column 19 is the approve checkbox and column 20 the cancel checkbox. Both are
                ' read as lower-case "true" or "false" text.
                i = 19
                str승인 = Trim(.Cells(j, i).Text).ToLower
                str취소 = Trim(.Cells(j, 20).Text).ToLower
                str작업구분 = Trim(.Cells(j, 32).Text).ToUpper

                ' A row takes part only when column 5 or column 18 is filled in. A row with both
                ' blank is left untouched in either direction.
                If (Trim(.Cells(j, 5).Text) <> "") Or (Trim(.Cells(j, 18).Text) <> "") Then
                    ' The checks run in the same order as a single click: product match, then
                    ' totals, then bank or card link. A failed check resets the cell itself and
                    ' shows its own message, so a large batch can raise one message per failing
                    ' row.
                    If Me.chk전체승인.Checked = True And str승인 = "false" And str취소 = "false" Then
                        If Me.check상품매칭(j, i) = True Then
                            If Me.check상품합계(j, i) = True Then
                                If Me.check은행및카드매칭(j, i) = True Then
                                    .Cells(j, i).Formula = "True"
                                    .Cells(j, 32).Text = "Y"
                                End If
                            End If
                        End If
                    ElseIf Me.chk전체승인.Checked = False And str작업구분 = "Y" And str승인 = "true" Then
                        .Cells(j, i).Formula = "False"
                        .Cells(j, 32).Text = ""
                    End If
                End If
            Next
        End With

    End Sub
    Private Sub process전체취소()
        Dim str작업구분 As String
        Dim str승인 As String
        Dim str취소 As String
        Dim i As Integer
        Dim j As Integer
        With Me.spread매출주문서.ActiveSheet
            For j = 0 To .RowCount - 1
                .ActiveRowIndex = j
                i = 20
                str승인 = Trim(.Cells(j, 19).Text).ToLower
                str취소 = Trim(.Cells(j, i).Text).ToLower
                str작업구분 = Trim(.Cells(j, 32).Text).ToUpper

                ' Bulk cancel ticks every row where neither box is ticked. It runs none of the
                ' validation, and neither the column 5 nor the column 18 filter, that bulk
                ' approval uses.
                If Me.chk전체취소.Checked = True And str승인 = "false" And str취소 = "false" Then
                    .Cells(j, i).Formula = "True"
                    .Cells(j, 32).Text = "Y"
                ElseIf Me.chk전체취소.Checked = False And str작업구분 = "Y" And str취소 = "true" Then
                    .Cells(j, i).Formula = "False"
                    .Cells(j, 32).Text = ""
                End If
            Next
        End With

    End Sub
    

    Private Sub chk전체승인_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        process전체승인()
    End Sub

    Private Sub chk전체취소_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        process전체취소()
    End Sub


    Private Sub ucb주문상태_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucb주문상태.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    Private Sub chk주문번호_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk주문번호.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread매출주문서.ActiveSheet
            ' These column toggles only change visibility and run no search. Columns 3, 4, 8, 9,
            ' 10, 11 and 13 are toggled by their checkboxes.
            .Columns(3).Visible = Me.chk주문번호.Checked
        End With
    End Sub

    Private Sub chk주문자id_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk주문자id.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread매출주문서.ActiveSheet
            .Columns(8).Visible = Me.chk주문자id.Checked
        End With
    End Sub

    Private Sub chk주문금액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk주문금액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread매출주문서.ActiveSheet
            .Columns(9).Visible = Me.chk주문금액.Checked
        End With
    End Sub

    Private Sub cb상점명_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb상점명.SelectedIndexChanged
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    Private Sub ucb배송방법_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucb배송방법.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    Private Sub chk결제금액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk결제금액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread매출주문서.ActiveSheet
            .Columns(13).Visible = Me.chk결제금액.Checked
        End With
    End Sub

    Private Sub spread매출주문서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출주문서.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Escape : Call process닫기()
        End Select

    End Sub

    Private Sub spread매출상품_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출상품.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Escape : Call process닫기()
        End Select

    End Sub

    Private Sub chk기타금액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk기타금액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread매출주문서.ActiveSheet
            .Columns(10).Visible = Me.chk기타금액.Checked
            .Columns(11).Visible = Me.chk기타금액.Checked
        End With
    End Sub

    Private Sub chk주문번호2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk주문번호2.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With Me.spread매출주문서.ActiveSheet
            .Columns(4).Visible = Me.chk주문번호2.Checked
        End With
    End Sub

    Private Sub cb거래구분_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래구분.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        Dim toolBase As Infragistics.Win.UltraWinToolbars.ButtonTool
        ' The F8 tool caption follows the transaction type, then the list is searched again for
        ' that type. Values other than 매출 or 매입 leave the caption unchanged.
        toolBase = toolbarsManager.Tools(key매출자료가져오기)
        Select Case Me.cb거래구분.Value
            Case cls전표종류.매출 : toolBase.SharedProps.Caption = "매출자료 가져오기(F8)"
            Case cls전표종류.매입 : toolBase.SharedProps.Caption = "매입자료 가져오기(F8)"
        End Select
        Call process검색()
    End Sub

    Private Sub process전표(Optional ByVal str전표종류 As String = "", _
                            Optional ByVal str작업종류 As String = "")
        ' With no arguments, as from pm전표조회, the slip type defaults to 매출 and the work type to 조회.
        If str전표종류 = "" Then str전표종류 = cls전표종류.매출
        If str작업종류 = "" Then str작업종류 = DatabaseManager.cls작업종류.조회
        '최종작업전표종류, 상태를 업데이트한다.
        Call cls환경설정.set최종작업전표종류(str전표종류)
        Call cls작업상태.update작업상태(Me.SCR_ID, _
                                    "[" & str전표종류 & "]전표 " & str작업종류)
        '작업종류를 작업상태테이블에 업데이트한다.
        '-------------------------------------------------
        Select Case str전표종류
            ' Deposit and withdrawal slips open VoucherEntryForm. They receive the slip date and
            ' number from m_매출주문서, which holds whichever order was read last.
            Case cls전표종류.입금, cls전표종류.출금
                Dim frm입출금거래2110 As New VoucherEntryForm
                frm입출금거래2110.Text = "2110-입출금거래 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        ' For 추가, the method returns after the form is created and before it is
                        ' shown, so no dialog appears.
                        Exit Sub
                    Case Else
                        frm입출금거래2110.m_거래일자 = Me.m_매출주문서.전표일자
                        frm입출금거래2110.m_전표번호 = Me.m_매출주문서.전표번호
                        frm입출금거래2110.m_str전표종류 = str전표종류
                        frm입출금거래2110.m_str작업종류 = str작업종류
                        frm입출금거래2110.m_strCallerID = getScrId(Me.SCR_ID)
                        Call frm입출금거래2110.ShowDialog()
                End Select
            Case cls전표종류.매입, cls전표종류.매출, _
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
                Dim frm매입매출전표2120 As New PurchaseSalesVoucherForm2
                With frm매입매출전표2120
                    ' The dialog is centred horizontally and bottom-aligned with this form.
                    ' Example: Left 0, Width 1000 and a 600-wide dialog give Left 200. Top 100,
                    ' Height 800 and a 600-high dialog give Top 300, so both bottoms sit at 900.
                    .Left = Me.Left + (Me.Width - frm매입매출전표2120.Width) / 2
                    .Top = Me.Top + (Me.Height - frm매입매출전표2120.Height)
                End With
                frm매입매출전표2120.Text = "2120-매입/매출전표 " & str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        Exit Sub
                    Case Else
                        frm매입매출전표2120.m_거래일자 = Me.m_매출주문서.전표일자
                        frm매입매출전표2120.m_전표번호 = Me.m_매출주문서.전표번호
                        frm매입매출전표2120.m_str전표종류 = str전표종류
                        frm매입매출전표2120.m_str작업종류 = str작업종류
                        frm매입매출전표2120.m_strCallerID = getScrId(Me.SCR_ID)
                        Call frm매입매출전표2120.ShowDialog()
                End Select
        End Select
    End Sub

    Private Sub pm전표조회_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm전표조회.Click
        If m_bDoEvents = False Then Exit Sub
        ' With no arguments, this opens the sales slip in view mode for the order last loaded into
        ' m_매출주문서.
        Call process전표()
    End Sub

End Class
