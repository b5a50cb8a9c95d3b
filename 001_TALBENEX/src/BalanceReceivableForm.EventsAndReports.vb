Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class BalanceReceivableForm
    Inherits System.Windows.Forms.Form

    Private Sub frm5300_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Settings are saved before this screen's work status is cleared.
        Call saveFormConfig()

        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm5300_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Losing focus clears this screen's work status too, as activation and closing do.
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Any mouse movement over the form restarts the screen-saver timing, as activation and
        ' leaving a list cell do.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    Private Sub frm5300_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now

        Call cls작업상태.update작업상태(ScreenId, "")

        ' Runs only on the first activation. The flag is cleared before the search, so later
        ' activations, such as after the opening-balance dialog returns, do not search again.
        If m_bFirstRun = True Then
            ' Lets the form paint before it is maximized and the first search runs.
            System.Windows.Forms.Application.DoEvents()

            m_bFirstRun = False
            cls공통.setMaximize(Me)

            ' The search box switches to Hangul input only when the work environment asks for it.
            If g_작업환경.b한글IME = True Then
                ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
            End If

            ' The first search runs here, after Load has enabled events, not in Load itself.
            Call process검색()
            Call ed검색어.Focus()
        End If
    End Sub

    Private Sub frm5300_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRet As Boolean = True

        ' Events stay off until initForm succeeds.
        Me.m_bDoEvents = False

        Try
            bRet = Me.initForm()

            ' A False result and an exception take the same exit: the error flag is set and the
            ' form closes with events still off.
            If bRet = False Then
                GoTo EXIT_PROC
            End If
        Catch ex As Exception
            bRet = False
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

EXIT_PROC:
        If bRet = False Then
            m_b오류발생 = True
            Call Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    Private Sub spread거래처외상잔액_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread거래처외상잔액.LeaveCell
        ' The local ex is reused by the Catch below.
        Dim ex As Exception

        Try
            If Not Me.m_bDoEvents Then Exit Sub
            g_작업환경.화면보호기_시작시간 = System.DateTime.Now

            ' A row without a customer code leaves both the status bar and the previous selection
            ' unchanged.
            If Me.getValueSpreadRow거래처원장_거래처선택(e.NewRow) Then
                Me.setDialogItems()
            End If
        Catch ex
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread거래처외상잔액_EditModeOn(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread거래처외상잔액.EditModeStarting
        If Not Me.m_bDoEvents Then Exit Sub
        ' Cells edited in the list take their text as typed, not as a formula.
        e.EditFormula = False
    End Sub

    Private Sub spread거래처외상잔액_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread거래처외상잔액.CellDoubleClick
    End Sub

    Private Sub spread거래처외상잔액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처외상잔액.KeyDown
        If Not Me.m_bDoEvents Then Exit Sub

        With Me.spread거래처외상잔액.ActiveSheet
            ' With an empty list every key here is ignored, including Escape and F5.
            If .RowCount <= 0 Then Exit Sub
        End With

        Select Case e.KeyValue
            Case Keys.Enter
                ' Enter opens the customer master for the active row's opening balance, and the
                ' toolbar tool's enabled state still applies.
                Call Me.process기초잔액수정()

            Case Keys.F5
                Call Me.process검색()

            Case Keys.F9
                ' F9 prints straight away, without a preview.
                Call Me.process인쇄(False)

            Case Keys.Escape
                Call Me.process닫기()

        End Select
    End Sub

    Private Sub spread거래처외상잔액_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처외상잔액.KeyUp
        If Not Me.m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            ' Space acts on key-up and, unlike the key-down handler, has no empty-list check. With
            ' no rows, process거래처원장 opens the ledger with no customer.
            Case Keys.Space
                Call Me.process거래처원장()

        End Select
    End Sub

    Private Sub frm5300_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not Me.m_bDoEvents Then Exit Sub

        ' The same F5, F9 and Escape keys are handled again on the search box, the search button
        ' and the customer-type combo below.
        Select Case e.KeyValue
            Case Keys.F5
                Call Me.process검색()

            Case Keys.F9
                Call Me.process인쇄(False)

            Case Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not Me.m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                ' Enter in the search box runs the search directly.
                Call Me.process검색()

            Case Keys.F5
                Call Me.process검색()

            Case Keys.F9
                Call Me.process인쇄(False)

            Case Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If Not Me.m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.F5
                Call Me.process검색()

            Case Keys.F9
                Call Me.process인쇄(False)

            Case Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    Private Sub cb거래처구분_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처구분.KeyDown
        If Not Me.m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.F5
                Call Me.process검색()

            Case Keys.F9
                Call Me.process인쇄(False)

            Case Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    Private Sub pm기초잔액수정1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm기초잔액수정.Click
        ' Popup menu entries reach the same actions as the toolbar, including its enabled checks.
        Call Me.process기초잔액수정()
    End Sub

    Private Sub pm거래처원장조회_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm거래처원장조회.Click
        Call Me.process거래처원장()
    End Sub

    Private Sub pm인쇄_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm인쇄.Click
        Call Me.process인쇄(False)
    End Sub

    Private Sub chk대표자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk대표자.CheckedChanged
        ' The display check boxes only change which columns show, and no new search runs.
        If Not Me.m_bDoEvents Then Exit Sub

        Try
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk기초잔액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk기초잔액.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk외상매출_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk외상매출.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk외상매입_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk외상매입.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub cb거래처구분_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb거래처구분.SelectedIndexChanged
        ' The customer type is a search filter, so changing it searches at once.
        If Not Me.m_bDoEvents Then Exit Sub
        Call Me.process검색()
    End Sub

    Private Sub chk카드외상매출_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk카드외상매출.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not Me.m_bDoEvents Then Exit Sub
        Call Me.process검색()
    End Sub

    '거래처정보관리
    Private Sub process거래처정보관리()
        ' Opened without a customer and not modal.
        Dim frmChild As New ClientMasterForm

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)
        Call frmChild.Show()
    End Sub

    '거래처외상잔액
    Private Sub process거래처외상잔액()
        ' Opens a second, independent copy of this screen. ScreenId is reached through the type,
        ' so both copies report the same id.
        Dim frmChild As New BalanceReceivableForm

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        frmChild.Show()
    End Sub

    '거래처원장
    Private Sub process거래처원장()
        Dim f As New ClientLedgerForm(False)
        ' The ledger opens with an empty code unless the active row gives a code that read레코드
        ' finds. Every failure jumps to the label, which still shows the form.
        Dim o거래처마스터 As cls거래처마스터 = Nothing

        f.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)
        f.m_str거래처코드 = ""

        With Me.spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then GoTo EXIT_PROC

            o거래처마스터 = New cls거래처마스터(BalanceReceivableForm.ScreenId)
            ' The code is read straight from the active row, so m_cls거래처원장's selection is not
            ' changed.
            o거래처마스터.거래처코드 = Microsoft.VisualBasic.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
            If o거래처마스터.거래처코드 = "" Then GoTo EXIT_PROC
            If o거래처마스터.read레코드() = False Then GoTo EXIT_PROC

            f.m_str거래처코드 = o거래처마스터.거래처코드
            f.m_str거래처명 = o거래처마스터.거래처명
            f.m_str거래처상호 = o거래처마스터.상호
        End With

EXIT_PROC:
        Call f.Show()
    End Sub

    '계정별원장
    Private Sub process계정별원장()
        Dim f As New DialogForm3070
        Dim o거래처마스터 As cls거래처마스터 = Nothing

        f.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)
        f.m_str거래처 = ""

        With Me.spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then GoTo EXIT_PROC

            o거래처마스터 = New cls거래처마스터(BalanceReceivableForm.ScreenId)
            o거래처마스터.거래처코드 = Microsoft.VisualBasic.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
            If o거래처마스터.거래처코드 = "" Then GoTo EXIT_PROC
            If o거래처마스터.read레코드() = False Then GoTo EXIT_PROC

            ' This form takes the customer as name and code joined by "=", for example
            ' "Name=1001".
            f.m_str거래처 = o거래처마스터.거래처명 & "=" & o거래처마스터.거래처코드
        End With

EXIT_PROC:
        ' The account is left empty whether or not a customer was found.
        f.m_str계정과목 = ""
        Call f.Show()
    End Sub

    Private Sub process세금계산서발행내역()
        Dim frmChild As New ElectronicDocumentForm

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        Call frmChild.Show()
    End Sub

    Private Sub process영업사원별거래처외상잔액()
        ' These report screens open non-modal with only the caller id set, and nothing from the
        ' selected row.
        Dim frmChild As New DialogForm5330

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        Call frmChild.Show()
    End Sub

    Private Sub process거래처별매입매출집계표()
        Dim frmChild As New DialogForm5600

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        Call frmChild.Show()
    End Sub

    Private Sub process거래처별매출손익집계표()
        Dim frmChild As New DialogForm5602

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        Call frmChild.Show()
    End Sub

    Private Sub process거래처별매입매출내역()
        ' Customer code and name are filled the same way as for the ledger; on any failure the
        ' form opens with the blank code.
        Dim f As New CustomerRecentTradesForm
        Dim o거래처마스터 As cls거래처마스터 = Nothing

        f.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)
        f.m_str거래처코드 = ""           '거래처코드 = "전체"

        With Me.spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then GoTo EXIT_PROC

            o거래처마스터 = New cls거래처마스터(BalanceReceivableForm.ScreenId)
            o거래처마스터.거래처코드 = Microsoft.VisualBasic.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
            If o거래처마스터.거래처코드 = "" Then GoTo EXIT_PROC
            If o거래처마스터.read레코드() = False Then GoTo EXIT_PROC

            f.m_str거래처코드 = o거래처마스터.거래처코드
            f.m_str거래처명 = o거래처마스터.거래처명
        End With

EXIT_PROC:
        Call f.Show()
    End Sub

    Private Sub process영업사원별매입매출집계표()
        Dim frmChild As New DialogForm5620

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        Call frmChild.Show()
    End Sub

    Private Sub process영업사원별매출손익집계표()
        Dim frmChild As New DialogForm5630

        frmChild.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        Call frmChild.Show()
    End Sub

    Private Sub process거래처별상품별집계표()
        Dim f As New DialogForm5700
        Dim o거래처마스터 As cls거래처마스터 = Nothing

        f.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)

        f.m_str거래처코드 = ""           '거래처코드 = "전체"

        With Me.spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then GoTo EXIT_PROC

            o거래처마스터 = New cls거래처마스터(BalanceReceivableForm.ScreenId)
            o거래처마스터.거래처코드 = Microsoft.VisualBasic.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
            If o거래처마스터.거래처코드 = "" Then GoTo EXIT_PROC
            If o거래처마스터.read레코드() = False Then GoTo EXIT_PROC

            f.m_str거래처코드 = o거래처마스터.거래처코드
            f.m_str거래처명 = o거래처마스터.거래처명
        End With

EXIT_PROC:
        ' The dates are set after the label, so they are passed whether or not a customer was
        ' found: the start from getStr월초 of the working date, the end the working date itself.
        f.m_dt시작일자 = CDate(cls공통.getStr월초(g_작업환경.작업일자))
        f.m_dt종료일자 = g_작업환경.작업일자

        Call f.Show()
    End Sub

    Private Sub process거래처별상품별거래내역()
        Dim f As New DialogForm5710
        Dim o거래처마스터 As cls거래처마스터 = Nothing

        f.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)
        f.m_str거래처코드 = ""           '거래처코드 = "전체"

        With Me.spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then GoTo EXIT_PROC

            o거래처마스터 = New cls거래처마스터(BalanceReceivableForm.ScreenId)
            o거래처마스터.거래처코드 = Microsoft.VisualBasic.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
            If o거래처마스터.거래처코드 = "" Then GoTo EXIT_PROC
            If o거래처마스터.read레코드() = False Then GoTo EXIT_PROC

            f.m_str거래처코드 = o거래처마스터.거래처코드
            f.m_str거래처명 = o거래처마스터.거래처명
        End With

EXIT_PROC:
        ' Unlike the other forms, this one also gets a blank product code.
        f.m_str상품코드 = ""             '상품코드 = "전체"
        f.m_dt시작일자 = CDate(cls공통.getStr월초(g_작업환경.작업일자))
        f.m_dt종료일자 = g_작업환경.작업일자
        Call f.Show()
    End Sub

    Private Sub process거래처별위수탁상품집계표()
        Dim f As New DialogForm5720
        Dim o거래처마스터 As cls거래처마스터 = Nothing

        f.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)
        f.m_str거래처코드 = ""           '거래처코드 = "전체"

        With Me.spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then GoTo EXIT_PROC

            o거래처마스터 = New cls거래처마스터(BalanceReceivableForm.ScreenId)
            o거래처마스터.거래처코드 = Microsoft.VisualBasic.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
            If o거래처마스터.거래처코드 = "" Then GoTo EXIT_PROC
            If o거래처마스터.read레코드() = False Then GoTo EXIT_PROC

            f.m_str거래처코드 = o거래처마스터.거래처코드
            f.m_str거래처명 = o거래처마스터.거래처명
        End With

EXIT_PROC:
        f.m_dt시작일자 = CDate(cls공통.getStr월초(g_작업환경.작업일자))
        f.m_dt종료일자 = g_작업환경.작업일자
        Call f.Show()
    End Sub

    Private Sub process거래처별상품별AS집계표()
        Dim f As New ProductAsSummaryForm2
        Dim o거래처마스터 As cls거래처마스터 = Nothing

        f.m_strCallerID = cls공통.getScrId(BalanceReceivableForm.ScreenId)
        f.m_str거래처코드 = ""           '거래처코드 = "전체"

        With Me.spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then GoTo EXIT_PROC

            o거래처마스터 = New cls거래처마스터(BalanceReceivableForm.ScreenId)
            o거래처마스터.거래처코드 = Microsoft.VisualBasic.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
            If o거래처마스터.거래처코드 = "" Then GoTo EXIT_PROC
            If o거래처마스터.read레코드() = False Then GoTo EXIT_PROC

            ' Only the code is passed here, with no name and no dates.
            f.m_str거래처코드 = o거래처마스터.거래처코드
        End With

EXIT_PROC:
        Call f.Show()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarManager.ToolClick
        ' Ignored while a search or the load is running, since both keep m_bDoEvents False.
        If Not Me.m_bDoEvents Then Exit Sub

        ' Literal keys are this screen's own tools, and clsMenuKey keys open other screens. The
        ' 거래처원장 menu entry runs the same action as 거래처원장조회.
        Select Case e.Tool.Key
            Case "거래처원장조회"
                Call process거래처원장()

            Case "기초잔액수정"
                Call process기초잔액수정()

            Case "엑셀파일로저장"
                Call process엑셀파일로저장()

            Case "미리보기"
                ' Preview passes True, and the plain print tool passes False.
                Call process인쇄(True)

            Case "인쇄"
                Call process인쇄(False)

            Case "기초잔액집계"
                Call process기초잔액집계()

            Case "현잔액집계"
                ' The toolbar passes True, so the completion message shows.
                Call process현잔액집계(True)

            Case "닫기"
                Call process닫기()

            Case clsMenuKey.거래처정보관리
                Call process거래처정보관리()

            Case clsMenuKey.거래처외상잔액
                Call process거래처외상잔액()

            Case clsMenuKey.거래처원장
                Call process거래처원장()

            Case clsMenuKey.계정별원장
                Call process계정별원장()

            Case clsMenuKey.세금계산서발행내역
                Call process세금계산서발행내역()

            Case clsMenuKey.거래처별매입매출집계표
                Call process거래처별매입매출집계표()

            Case clsMenuKey.거래처별매출손익집계표
                Call process거래처별매출손익집계표()

            Case clsMenuKey.거래처별상품별집계표
                Call process거래처별상품별집계표()

            Case clsMenuKey.거래처별위수탁상품집계표
                Call process거래처별위수탁상품집계표()

            Case clsMenuKey.거래처별상품별AS집계표
                Call process거래처별상품별AS집계표()

            Case clsMenuKey.영업사원별거래처외상잔액
                Call process영업사원별거래처외상잔액()

            Case clsMenuKey.영업사원별매입매출집계표
                Call process영업사원별매입매출집계표()

            Case clsMenuKey.영업사원별매출손익집계표
                Call process영업사원별매출손익집계표()
        End Select
    End Sub

    Private Sub chk잔액기준_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk잔액기준.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub
        ' The balance-basis flag is a search filter, so the list is searched again.
        Call Me.process검색()
    End Sub

    Private Sub timerFirstTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFirstTime.Tick

    End Sub

    Private Sub chk여신한도_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk여신한도.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub

        Try
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk거래처코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub

        Try
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk상호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk상호.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub

        Try
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk수금예정액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk수금예정액.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub

        Try
            ' The expected-collection flag both shows its column and feeds the search filter, so
            ' both steps run.
            Call Me.setSpreadColumnVisible()
            Call Me.process검색()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub chk담당자별합계_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk담당자별합계.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub

        ' The per-salesperson total uses its own column routine and then searches. It runs outside
        ' the Try the other check boxes use, while process검색 catches its own errors.
        Me.setSpreadColumnVisible2()
        Call Me.process검색()
    End Sub

    Private Sub chk고급_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub
        ' Only shows or hides the advanced panel; no search runs.
        Me.pnl고급.Visible = Me.chk고급.Checked
    End Sub

    Private Sub chk담당자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk담당자.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub

        Try
            Call Me.setSpreadColumnVisible()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#Region "Enum"
    Private Class cls변수명
        Public Const 상호 As String = "상호열표시"
        Public Const 거래처코드 As String = "거래처코드열표시"
        Public Const 대표자 As String = "대표자열표시"
        Public Const 담당자 As String = "담당자열표시"
        Public Const 기초잔액 As String = "기초잔액열표시"
        Public Const 외상매출 As String = "외상매출열표시"
        Public Const 카드외상 As String = "카드외상열표시"
        Public Const 외상매입 As String = "외상매입열표시"
        Public Const 여신한도 As String = "여신한도열표시"
        Public Const 수금예정액 As String = "수금예정액열표시"
    End Class

    ''' <summary>
    ''' The member order is the list's column order, and the names go to the load as field names.
    ''' COUNT must stay last so it equals the column count, and inserting a member shifts the index
    ''' of every later column.
    ''' </summary>
    Public Enum COL_LIST
        고객담당자
        거래처명
        상호
        사업자번호
        거래처코드
        대표자명
        대표자긴급전화
        긴급전화
        담당자명
        담당자긴급전화
        기초외상매출잔액
        기초카드외상매출잔액
        기초외상매입잔액
        기초외상잔액
        외상매출잔액
        카드외상매출잔액
        외상매입잔액
        외상잔액
        수금예정액
        여신한도액
        여신일수
        확인일자
        적요
        주소
        COUNT '항상마지막
    End Enum

    ''' <summary>
    ''' Summary sheet columns; display잔액합계 fills every column except 비고.
    ''' </summary>
    Public Enum COL_잔액_LIST
        외출개수
        외출금액
        카드개수
        카드금액
        외입개수
        외입금액
        외상잔액
        외상매출금
        비고
        COUNT '항상마지막
    End Enum

    ''' <summary>
    ''' These values must match the order of the totals array in display잔액합계.
    ''' </summary>
    Public Enum ROW_잔액_LIST
        기초
        현재
    End Enum
#End Region

End Class
