Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win
Imports System.Drawing.Printing

Partial Public Class OrderSettlementForm
    Inherits System.Windows.Forms.Form

    '화면의 고유 ID: 화면이 추가, 삭제될 때 동기화를 위해서 필요합니다.

    '-- 아래 부분은 수정하지 않아도 됨.
    '툴바 명령버튼의 KEY값 ------------------------------------------------------------
    '업무에 필요한 툴바의 명령 버튼들

    ' 변수 선언 부분 --------------------------------------------------------------------

    ' Form event handlers ------------------------------------------------------------------

    Private Sub frm2710_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        '폼이 닫히기전에 작업상태 테이블에서 프로그램 제거.
        Dim r As Integer
        ' s승인 ends holding the 수정여부 text of the first row marked Y (any case), or of the last row
        ' if none is; with no rows it stays empty and no prompt is shown.
        Dim s승인 As String = ""
        With spread주문서.ActiveSheet
            For r = 0 To .RowCount - 1
                s승인 = Trim(checknull(.GetValue(r, cls허브메카주문서.COL_LIST.수정여부), "S"))
                If s승인.ToUpper = "Y" Then Exit For
            Next
        End With
        ' The prompt appears only when a pending row was found. Answering No still lets the form
        ' close, and saveConfig and the status update below run either way.
        If s승인 = "Y" Then
            ' 일괄처리
            If MsgBox("승인 또는 취소 체크한 후 일괄처리를 하지 않은 자료가 있습니다." & vbNewLine _
                    & "일괄처리 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                ' The batch runs before saveConfig and the status reset, so both of those happen
                ' only after process일괄처리 returns.
                process일괄처리()
            End If
        End If
        '  화면 설정 저장 ------------------------------------------------------------------
        saveConfig()
        ' The same call with an empty value is made on Deactivate and Activated, so this screen's
        ' entry is cleared whenever the form loses focus, regains it or closes.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Only clears the status entry; the screen-saver timer is left alone.
    ''' </summary>
    Private Sub frm2710_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        '폼이 비활성화 되면 작업상태 테이블에서 프로그램 제거.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' WinForms raises MouseMove on the form only over its own client area, not over child
    ''' controls; LeaveCell, Activated and process검색 also reset the same timer.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        '화면보호기 시간 리셋
        g_작업환경.화면보호기_시작시간 = Date.Now()
    End Sub

    ''' <summary>
    ''' '작업상태테이블 갱신.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frm2710_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Activated 이벤트는 폼이 닫혔다가 다시 최초 실행될 때 발생됩니다.
        '이때 오류가 발생되면 작업상태 테이블에 프로그램 남아 있게 됩니다.
        '또한 프로그램이 활성화 되면 화면보호기 시간 리셋
        g_작업환경.화면보호기_시작시간 = Date.Now()

        ' Any exception here is shown as full text and swallowed, so activation never stops the
        ' form.
        Try
            '작업상태테이블 갱신.
            cls작업상태.update작업상태(ScreenId, "")

            ' 최초 실행시만 필요한 코드가 있으면 여기에 작성합니다.-
            ' 최초 실행시만 필요한 코드----------------------------------------------------------
            If m_bFirstRun = True Then
                ' The IME is switched only when the environment flag is set; otherwise the box
                ' keeps its current mode.
                If g_작업환경.b한글IME = True Then ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                ed검색어.Focus()
                ' The flag is cleared only after the IME and focus steps, so if either throws, the
                ' next activation tries them again.
                m_bFirstRun = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub frm2710_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bError As Boolean = False
        Dim bRtn As Boolean = True

        ' While m_bDoEvents is False, every handler below that tests it returns at once.
        m_bDoEvents = False

        Try

            ' 화면 초기화 ------------------------------------------------------------------
            initForms()

            ' 데이터 처리 ------------------------------------------------------------------
            bRtn = process검색()
            ' process검색 returns False only when it threw, and its own catch has already shown the
            ' message, so only the close path remains.
            If bRtn = False Then
                Exit Try
            End If
        Catch ex As Exception
            bRtn = False
            ' Exceptions from initForms, or any that escape process검색, land here.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' m_b오류발생 is set before Close. Close raises the Closing handler, which still scans the
        ' grid, saves the config and clears the status entry.
        If bRtn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        ' Handlers are re-enabled only when initialisation and the first search both succeeded.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' 전체, 승인 and 취소 behave like option buttons. Ticking 승인 while 전체 is ticked clears 전체 and 취소
    ''' without a search of their own, then runs one search with only b승인여부 True. Unticking the
    ''' clicked box also searches, with none of the three set.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        ' With the flag off, the Checked changes below raise handlers that return at once instead
        ' of each starting a search.
        m_bDoEvents = False

        chk승인.Checked = False
        chk취소.Checked = False

        m_bDoEvents = True

        process검색()
    End Sub


    Private Sub chk승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        m_bDoEvents = False

        chk전체.Checked = False
        chk취소.Checked = False

        m_bDoEvents = True

        process검색()

    End Sub

    Private Sub chk취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        m_bDoEvents = False

        chk전체.Checked = False
        chk승인.Checked = False

        m_bDoEvents = True

        process검색()
    End Sub

    ''' <summary>
    ''' The first five keys are compared with form constants and the rest with literal captions. A
    ''' key that matches none does nothing.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If (m_bDoEvents = False) Then Exit Sub

        Dim sToolKey As String

        sToolKey = e.Tool.Key

        Select Case sToolKey
            Case key일괄처리 : process일괄처리()
            Case key정산자료가져오기 : process정산자료가져오기()
            Case key허브메카상품정보 : process허브메카상품정보()
            Case key허브메카은행계좌 : process허브메카계좌정보()
            Case key허브메카카드정보 : process허브메카카드정보()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "미리보기" : process미리보기()
            Case "인쇄" : process인쇄()
            Case "닫기" : process닫기()
        End Select
    End Sub

    Private Sub spread주문서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread주문서.LeaveCell
        If (m_bDoEvents = False) Then Exit Sub

        g_작업환경.화면보호기_시작시간 = Date.Now()

        ' e.NewRow is the row being entered. A move between columns of the same row reloads that
        ' order's items. A row past the end only empties the item grid.
        display주문상품목록(e.NewRow)

    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If (m_bDoEvents = False) Then Exit Sub

        process검색()
    End Sub

    Private Sub spread주문서_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread주문서.ButtonClicked
        If (m_bDoEvents = False) Then Exit Sub

        ' The clicked row and column go to process승인취소, which decides what the button cell means.
        process승인취소(e.Row, e.Column)

    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If (m_bDoEvents = False) Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                process검색()
            ' Up and Down move focus between neighbouring filter controls instead of moving a
            ' caret.
            Case Keys.Up, Keys.PageUp
                chk취소.Focus()
            Case Keys.Down, Keys.PageDown
                dt시작일자.Focus()
            Case Keys.Escape
                process닫기()
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' 체크된 자료 전체 승인체크
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub process전체승인()
        ' 일괄처리전 전체승인 체크

        Dim r As Integer
        Dim c As Integer
        Dim s승인 As String
        Dim s취소 As String
        Dim s정산상태 As String

        With spread주문서.ActiveSheet
            For r = 0 To .RowCount - 1
                ' Each row is made active and its items are loaded into spread주문상품 before the
                ' checks, so the item grid holds row r's items while the check functions run.
                .ActiveRowIndex = r
                Call display주문상품목록(r)
                c = cls허브메카주문서.COL_LIST.승인여부
                s승인 = Trim(.Cells.Item(r, c).Text).ToLower
                s취소 = Trim(.Cells.Item(r, cls허브메카주문서.COL_LIST.취소여부).Text).ToLower
                ' s정산상태 here holds the 수정여부 text, not the settlement state.
                s정산상태 = Trim(.Cells.Item(r, cls허브메카주문서.COL_LIST.수정여부).Text).ToUpper
                ' Only rows whose 정산상태 text equals 정산완료_명칭 and whose 가입자명 is non-blank are
                ' touched.
                If Trim(.Cells.Item(r, cls허브메카주문서.COL_LIST.정산상태).Text) = cls허브메카주문서.cls정산상태.정산완료_명칭 And Not Trim(.Cells.Item(r, cls허브메카주문서.COL_LIST.가입자명).Text) = "" Then
                    If chk전체승인.Checked = True And s승인 = "false" And s취소 = "false" Then
                        ' The first failing check ends the whole loop. If rows 0 and 1 pass and
                        ' row 2 fails, rows 0 and 1 stay ticked and rows 3 onward are never
                        ' visited.
                        If check상품매핑(r, c) = False Then Exit For
                        If check상품합계(r, c) = False Then Exit For
                        If check은행및카드매핑(r, c) = False Then Exit For
                        .Cells.Item(r, c).Formula = "True"
                        ' Y marks the row as changed but not yet batch-processed, which the
                        ' Closing handler looks for.
                        .Cells.Item(r, cls허브메카주문서.COL_LIST.수정여부).Text = "Y"
                    ElseIf chk전체승인.Checked = False And s정산상태 = "Y" And s승인 = "true" Then
                        .Cells.Item(r, c).Formula = "False"
                        .Cells.Item(r, cls허브메카주문서.COL_LIST.수정여부).Text = ""
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' 체크된 자료 전체 취소체크
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub process전체취소()

        Dim r As Integer
        Dim c As Integer
        Dim s승인 As String
        Dim s취소 As String
        Dim s정산상태 As String

        ' Unlike bulk approval, this applies no 정산상태 or 가입자명 filter, runs no checks and does not
        ' load item rows.
        With spread주문서.ActiveSheet
            For r = 0 To .RowCount - 1
                .ActiveRowIndex = r
                c = cls허브메카주문서.COL_LIST.취소여부
                s승인 = Trim(.Cells.Item(r, cls허브메카주문서.COL_LIST.승인여부).Text).ToLower
                s취소 = Trim(.Cells.Item(r, c).Text).ToLower
                s정산상태 = Trim(.Cells.Item(r, cls허브메카주문서.COL_LIST.수정여부).Text).ToUpper
                If chk전체취소.Checked = True And s승인 = "false" And s취소 = "false" Then
                    .Cells.Item(r, c).Formula = "True"
                    .Cells.Item(r, cls허브메카주문서.COL_LIST.수정여부).Text = "Y"
                ElseIf chk전체취소.Checked = False And s정산상태 = "Y" And s취소 = "true" Then
                    .Cells.Item(r, c).Formula = "False"
                    .Cells.Item(r, cls허브메카주문서.COL_LIST.수정여부).Text = ""
                End If
            Next
        End With

    End Sub



    Private Sub chk전체승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        ' The bulk routines leave m_bDoEvents as it is, so other handlers stay live while they
        ' run.
        process전체승인()
    End Sub

    Private Sub chk전체취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        process전체취소()
    End Sub

    ''' <summary>
    ''' Changing a filter reruns the search, which also reloads the item grid for row 0.
    ''' </summary>
    Private Sub ucb정산상태_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucb정산상태.ValueChanged
        If (m_bDoEvents = False) Then Exit Sub

        process검색()
    End Sub

    Private Sub chk주문번호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk주문번호.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        With spread주문서.ActiveSheet
            ' Only the column's visibility changes; no data is reloaded.
            .Columns(cls허브메카주문서.COL_LIST.주문번호).Visible = chk주문번호.Checked
        End With
    End Sub

    Private Sub chk접수일_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk접수일.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        With spread주문서.ActiveSheet
            .Columns(cls허브메카주문서.COL_LIST.접수일).Visible = chk접수일.Checked
        End With
    End Sub

    Private Sub cb정산자료종류_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb정산자료종류.SelectedIndexChanged
        If (m_bDoEvents = False) Then Exit Sub

        process검색()
    End Sub

    Private Sub ucb계산서상태_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ucb계산서상태.ValueChanged
        If (m_bDoEvents = False) Then Exit Sub

        process검색()
    End Sub

    Private Sub chk가입자명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk가입자명.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        With spread주문서.ActiveSheet
            .Columns(cls허브메카주문서.COL_LIST.가입자명).Visible = chk가입자명.Checked
        End With
    End Sub

    Private Sub spread주문서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread주문서.KeyDown
        If (m_bDoEvents = False) Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()
        End Select

    End Sub

    Private Sub spread주문상품_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread주문상품.KeyDown
        If (m_bDoEvents = False) Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process닫기()
        End Select

    End Sub

    Private Sub chk고급_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        pnl고급.Visible = chk고급.Checked
    End Sub

    Private Sub chk상품코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk상품코드.CheckedChanged
        If (m_bDoEvents = False) Then Exit Sub

        With spread주문서.ActiveSheet
            ' One box controls both the 상품명 column of the order grid and the 상품코드 column of the
            ' item grid.
            .Columns(cls허브메카주문서.COL_LIST.상품명).Visible = chk상품코드.Checked
        End With

        With spread주문상품.ActiveSheet
            .Columns(cls허브메카주문상품.COL_LIST.상품코드).Visible = chk상품코드.Checked
        End With
    End Sub
End Class
