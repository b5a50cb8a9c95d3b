' Shows each client's combined credit-sales, card-sales and credit-purchase balances in a FarPoint
' grid, with a two-row summary sheet of base and current totals, and routes keys, toolbar tools
' and menu entries to actions on the selected client. Control flows from the filter controls into
' process검색, which copies the filter values into the shared m_cls거래처원장, has it fill the grid and
' the two cls누계금액 totals, then writes those totals to the summary sheet and makes row 0's client
' current. The current client code and name live in m_cls거래처원장 and are set by
' getValueSpreadRow거래처원장_거래처선택, which LeaveCell, the search and the base-balance edit call before
' acting. m_bDoEvents is False during Load and during each search, so control changes made by code
' do not start another search or selection. Column checkboxes are read from per-screen settings at
' load and written back on Closing under the keys in cls변수명, and the first search waits for the
' first Activated event.
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel
Imports System.Drawing.Printing

Partial Public Class CustomerBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ScreenId is the window title, the key passed to cls작업상태 and disErrMsg, and the value handed
    ''' to getScrId for caller IDs and for the settings folder used by loadFormConfig and
    ''' saveFormConfig.
    ''' </summary>
    Public Const ScreenId As String = "5302-거래처 외상잔액(통합)"

    Public m_strCallerID As String
    ''' <summary>
    ''' Set to True only when initialization fails, just before the form closes itself, so code
    ''' holding this instance can tell a failed open from a normal close.
    ''' </summary>
    Public m_b오류발생 As Boolean
    ''' <summary>
    ''' Gate checked by the control event handlers: False from the start of Load until initForm
    ''' succeeds and for the whole of each process검색, so events raised while code fills combos,
    ''' checkboxes or the grid are ignored.
    ''' </summary>
    Protected m_bDoEvents As Boolean
    Private Const FSIZE_DEMO As Integer = 50

    ''' <summary>
    ''' Cleared in Activated, so maximizing, the IME setup and the first search happen once per form
    ''' instance rather than every time the form regains focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True ' Form을 처음 Activate할 때 사용하는 변수

    Friend WithEvents spread거래처외상잔액 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    '===================================================================================

    Private Sub frm5302_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, including Escape and the 닫기 tool through process닫기, so the next
        ' open restores the same column choices in loadFormConfig.
        saveFormConfig()
        ' An empty string clears this screen's work status; Deactivate and Activated send the same
        ' value.
        cls작업상태.update작업상태(ScreenId, "")
    End Sub
    '===================================================================================
    Private Sub frm5302_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub
    '===================================================================================
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Mouse movement over the form restarts the shared screensaver idle clock; Activated and
        ' LeaveCell reset the same timestamp.
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    '===================================================================================
    Private Sub frm5302_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        cls작업상태.update작업상태(ScreenId, "")
        If m_bFirstRun = True Then
            ' Pending window messages are processed first so the form is drawn before it is
            ' maximized and the grid is loaded.
            Application.DoEvents()
            m_bFirstRun = False
            Call setMaximize(Me)


            ' The search box starts in Hangul input only when the shared environment asks for it.
            If (g_작업환경.b한글IME) Then
                ed검색어.ImeMode = ImeMode.Hangul  '한글입력모드
            End If

            ' The first search runs here rather than in Load, after the form is shown and
            ' maximized; m_bDoEvents is already True because Load has finished by now.
            Call process검색()
            Me.ed검색어.Focus()
        End If
    End Sub

    '===================================================================================
    Private Sub frm5302_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bOK As Boolean = True

        ' Handlers stay silent while initForm sets checkboxes and combo indexes, each of which
        ' would otherwise raise a change event.
        m_bDoEvents = False

        Try

            '1. 폼 초기화
            bOK = initForm()

            ' initForm only ever returns True, so a failure reaches this method as an exception
            ' caught below.
            If bOK = False Then Exit Try

        Catch ex As Exception
            'CriticalError:
            bOK = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' On failure m_bDoEvents is left False, so no handler reacts while the form tears itself
        ' down.
        If bOK = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        ' Only from here on do handlers react; the checkbox changes made by loadFormConfig during
        ' initForm were ignored.
        m_bDoEvents = True
    End Sub

    '===================================================================================
    Private Sub spread거래처외상잔액_LeaveCellEvent(ByVal sender As Object, ByVal e As LeaveCellEventArgs) Handles spread거래처외상잔액.LeaveCell
        Try
            ' e.NewRow is the row being entered; when it holds a client code, that client becomes
            ' current in m_cls거래처원장 and is shown in the status bar.
            If m_bDoEvents = False Then Exit Sub
            g_작업환경.화면보호기_시작시간 = DateTime.Now

            If getValueSpreadRow거래처원장_거래처선택(e.NewRow) = True Then
                setDialogItems()
            End If

            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    '===================================================================================
    Private Sub spread거래처외상잔액_EditModeOn(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread거래처외상잔액.EditModeStarting
        If m_bDoEvents = False Then Exit Sub
        ' Turning off formula editing makes the editor show the cell's value rather than any
        ' formula behind it.
        e.EditFormula = False
    End Sub

    '===================================================================================
    Private Sub spread거래처외상잔액_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread거래처외상잔액.CellDoubleClick
    End Sub

    '===================================================================================
    Private Sub spread거래처외상잔액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처외상잔액.KeyDown
        If m_bDoEvents = False Then Exit Sub

        With spread거래처외상잔액.ActiveSheet
            ' With no rows every key here is ignored, including F5, F9 and Escape.
            If .RowCount <= 0 Then Exit Sub
        End With

        Select Case e.KeyValue
            Case Keys.Enter
                ' Enter edits the base balance of the client on the active row through
                ' process기초잔액수정.
                Call process기초잔액수정()
            Case Keys.F5
                Call process검색()
            Case Keys.F9
                Call process인쇄(False)
            Case Keys.Escape
                Call process닫기()

        End Select
    End Sub
    '===================================================================================
    Private Sub spread거래처외상잔액_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처외상잔액.KeyUp
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Space
                ' Space acts on key release and has no row-count check; with an empty grid
                ' process거래처원장 opens the ledger without a client.
                Call process거래처원장()
        End Select
    End Sub
    '===================================================================================
    Private Sub frm5302_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        ' Same F5 search, F9 print and Escape close mapping as the other KeyDown handlers on this
        ' form.
        Select Case e.KeyValue
            Case Keys.F5
                Call process검색()
            Case Keys.F9
                Call process인쇄(False)
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub
    '===================================================================================
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            ' Enter in the search box runs the search, the same as F5.
            Case Keys.Enter
                Call process검색()
            Case Keys.F5
                Call process검색()
            Case Keys.F9
                Call process인쇄(False)
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    '===================================================================================
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.F5
                Call process검색()
            Case Keys.F9
                Call process인쇄(False)
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub


    '===================================================================================
    Private Sub cb거래처구분_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처구분.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.F5
                Call process검색()
            Case Keys.F9
                Call process인쇄(False)
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    '===================================================================================
    Private Sub pm기초잔액수정1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm기초잔액수정.Click
        ' Popup menu items call their actions without checking m_bDoEvents.
        Call process기초잔액수정()
    End Sub

    '===================================================================================
    Private Sub pm거래처원장조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm거래처원장조회.Click
        Call process거래처원장()
    End Sub

    '===================================================================================
    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm인쇄.Click
        Call process인쇄(False)
    End Sub

    Private Sub chk대표자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk대표자.CheckedChanged
        ' Column checkboxes only change visibility; the grid is not reloaded.
        If m_bDoEvents = False Then Exit Sub
        Try
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub

    Private Sub chk기초잔액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk기초잔액.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub

    Private Sub chk외상매출_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk외상매출.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub

    Private Sub chk외상매입_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk외상매입.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub

    Private Sub cb거래처구분_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처구분.SelectedIndexChanged
        ' Client type is a search condition sent by process검색, so a change reloads the grid.
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub chk카드외상매출_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk카드외상매출.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub
    '====================================================================================

    Private Sub process거래처정보관리()
        Dim frm As ClientMasterForm

        ' The client master screen opens non-modally with no client preselected.
        frm = New ClientMasterForm
        frm.m_strCallerID = getScrId(ScreenId)
        frm.Show()

    End Sub
    '====================================================================================
    Private Sub process거래처외상잔액()
        Dim frm As CustomerBalanceForm

        ' Opens a second, independent instance of this same screen with its own filters, totals
        ' and current client.
        frm = New CustomerBalanceForm
        frm.m_strCallerID = getScrId(ScreenId)

        frm.Show()

    End Sub

    '====================================================================================
    Private Sub process거래처원장()
        Dim frm As ClientLedgerForm
        Dim v거래처 As cls거래처마스터

        frm = New ClientLedgerForm(False)
        With frm
            .m_strCallerID = getScrId(ScreenId)
            ' An empty code is the default, so the ledger opens without a client when the grid is
            ' empty, the active row's code is blank or the master record cannot be read.
            .m_str거래처코드 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    ' The code comes from the active row's cell, trimmed, and is read back through
                    ' cls거래처마스터, so the name and 상호 passed on come from the master record, not
                    ' from the grid.
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            frm.m_str거래처코드 = v거래처.거래처코드
                            frm.m_str거래처명 = v거래처.거래처명
                            frm.m_str거래처상호 = v거래처.상호
                        End If
                    End If
                End If
            End With
            .Show()
        End With

    End Sub

    '====================================================================================
    Private Sub process계정별원장()
        Dim frm As DialogForm3070
        Dim v거래처 As cls거래처마스터

        frm = New DialogForm3070
        With frm
            .m_strCallerID = getScrId(ScreenId)
            .m_str거래처 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            ' The client is passed as name=code, the same label=code shape used by
                            ' the combo items in initForm.
                            frm.m_str거래처 = v거래처.거래처명 & "=" & v거래처.거래처코드
                        End If
                    End If
                End If
            End With
            .m_str계정과목 = ""
            .Show()
        End With

    End Sub

    '====================================================================================
    Private Sub process세금계산서발행내역()
        Dim frm As ElectronicDocumentForm

        frm = New ElectronicDocumentForm
        frm.m_strCallerID = getScrId(ScreenId)
        frm.Show()
    End Sub

    '====================================================================================
    Private Sub process영업사원별거래처외상잔액()
        Dim frm As DialogForm5330

        frm = New DialogForm5330
        frm.m_strCallerID = getScrId(ScreenId)

        frm.Show()

    End Sub

    '====================================================================================
    Private Sub process거래처별매입매출집계표()
        Dim frm As DialogForm5600

        frm = New DialogForm5600
        frm.m_strCallerID = getScrId(ScreenId)

        frm.Show()

    End Sub
    '====================================================================================
    Private Sub process거래처별매출손익집계표()
        Dim frm As DialogForm5602

        frm = New DialogForm5602
        frm.m_strCallerID = getScrId(ScreenId)

        frm.Show()

    End Sub
    '====================================================================================
    Private Sub process거래처별매입매출내역()
        Dim frm As CustomerRecentTradesForm
        Dim v거래처 As cls거래처마스터

        frm = New CustomerRecentTradesForm
        With frm
            .m_strCallerID = getScrId(ScreenId)
            .m_str거래처코드 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            frm.m_str거래처코드 = v거래처.거래처코드
                            frm.m_str거래처명 = v거래처.거래처명
                        End If
                    End If
                End If
            End With
            .Show()
        End With

    End Sub
    '====================================================================================
    Private Sub process영업사원별매입매출집계표()
        Dim frm As DialogForm5620

        frm = New DialogForm5620
        frm.m_strCallerID = getScrId(ScreenId)

        frm.Show()

    End Sub
    '====================================================================================
    Private Sub process영업사원별매출손익집계표()
        Dim frm As DialogForm5630

        frm = New DialogForm5630
        frm.m_strCallerID = getScrId(ScreenId)

        frm.Show()

    End Sub
    '====================================================================================
    Private Sub process거래처별상품별집계표()
        Dim frm As DialogForm5700
        Dim v거래처 As cls거래처마스터

        frm = New DialogForm5700
        With frm
            .m_strCallerID = getScrId(ScreenId)
            .m_str거래처코드 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            frm.m_str거래처코드 = v거래처.거래처코드
                            frm.m_str거래처명 = v거래처.거래처명
                        End If
                    End If
                End If
            End With
            ' The start date is getStr월초 applied to the working date and converted with CDate, and
            ' the end date is the working date itself; the two other report openers below set
            ' their range the same way.
            .m_dt시작일자 = CDate(getStr월초(g_작업환경.작업일자))
            .m_dt종료일자 = g_작업환경.작업일자
            .Show()
        End With

    End Sub
    '====================================================================================
    Private Sub process거래처별상품별거래내역()
        Dim frm As DialogForm5710
        Dim v거래처 As cls거래처마스터

        frm = New DialogForm5710
        With frm
            .m_strCallerID = getScrId(ScreenId)
            .m_str거래처코드 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            frm.m_str거래처코드 = v거래처.거래처코드
                            frm.m_str거래처명 = v거래처.거래처명
                        End If
                    End If
                End If
            End With
            ' The product filter starts empty, so only the client and date range are preset.
            .m_str상품코드 = ""
            .m_dt시작일자 = CDate(getStr월초(g_작업환경.작업일자))
            .m_dt종료일자 = g_작업환경.작업일자
            .Show()
        End With

    End Sub

    '====================================================================================
    Private Sub process거래처별위수탁상품집계표()
        Dim frm As DialogForm5720
        Dim v거래처 As cls거래처마스터

        frm = New DialogForm5720
        With frm
            .m_strCallerID = getScrId(ScreenId)
            .m_str거래처코드 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            frm.m_str거래처코드 = v거래처.거래처코드
                            frm.m_str거래처명 = v거래처.거래처명
                        End If
                    End If
                End If
            End With
            .m_dt시작일자 = CDate(getStr월초(g_작업환경.작업일자))
            .m_dt종료일자 = g_작업환경.작업일자
            .Show()
        End With

    End Sub

    '====================================================================================
    Private Sub process거래처별상품별AS집계표()
        Dim frm As ProductAsSummaryForm2
        Dim v거래처 As cls거래처마스터

        frm = New ProductAsSummaryForm2
        With frm
            .m_strCallerID = getScrId(ScreenId)
            .m_str거래처코드 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, COL_LIST.거래처코드).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            ' Only the code is passed to this report; no name is set.
                            frm.m_str거래처코드 = v거래처.거래처코드
                        End If
                    End If
                End If
            End With
            .Show()
        End With

    End Sub

    '====================================================================================
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        ' Select Case takes the first match, so the literal tool keys are tested before the
        ' clsMenuKey constants.
        Select Case e.Tool.Key
            Case "거래처원장조회"
                Call process거래처원장()
            Case "기초잔액수정"
                Call process기초잔액수정()
            Case "엑셀파일로저장"
                Call process엑셀파일로저장()
            Case "미리보기"
                Call process인쇄(True)
            Case "인쇄"
                Call process인쇄(False)
            Case "기초잔액집계"
                Call process기초잔액집계()
            Case "현잔액집계"
                ' True makes process현잔액집계 show its completion message before reloading.
                Call process현잔액집계(True)
            Case "닫기"
                Call process닫기()

            ' These keys open other screens; those that take a client pass the active row's
            ' client, read from the master record.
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
                '---------------
            Case clsMenuKey.영업사원별거래처외상잔액
                Call process영업사원별거래처외상잔액()
            Case clsMenuKey.영업사원별매입매출집계표
                Call process영업사원별매입매출집계표()
            Case clsMenuKey.영업사원별매출손익집계표
                Call process영업사원별매출손익집계표()


        End Select
    End Sub

    Private Sub chk잔액기준_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk잔액기준.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' The balance-basis option is sent to the loader, so a change reloads the grid.
        Call process검색()
    End Sub

    Private Sub timerFirstTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFirstTime.Tick
    End Sub

    Private Sub chk여신한도_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk여신한도.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Try
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    Private Sub chk거래처코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Try
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    Private Sub chk상호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk상호.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Try
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    Private Sub chk수금예정액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk수금예정액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Try
            setSpreadColumnVisible()
            ' The collection-forecast option also changes what the loader is asked for, through
            ' 검색조건_b수금예정액표시, so it both toggles the column and reloads.
            Call process검색()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    Private Sub chk담당자별합계_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk담당자별합계.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Per-manager totals is both a display mode and a search condition, so columns are
        ' adjusted first and then the grid is reloaded.
        setSpreadColumnVisible2()
        Call process검색()
    End Sub
    Private Sub chk고급_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' The advanced panel only changes visibility; its contents are read at the next search.
        pnl고급.Visible = chk고급.Checked
    End Sub

    Private Sub chk담당자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk담당자.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Try
            setSpreadColumnVisible()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub

    Private Sub cb사업장_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb사업장.SelectedIndexChanged
        If m_bDoEvents = False Then Exit Sub
        ' Site is a search condition, so a change reloads the grid.
        Call process검색()
    End Sub


#Region "즉시저장 YN Enum"

    ''' <summary>
    ''' Setting keys shared by loadFormConfig and saveFormConfig; renaming one makes its stored
    ''' choice unreachable, and the checkbox then falls back to whatever setTrueFalse does with the
    ''' value read under the new key.
    ''' </summary>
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

    '===================================================================================================================
#End Region

    ''' <summary>
    ''' Columns of the summary sheet spread외상잔액; COUNT equals the number of members before it, 외출개수
    ''' at 0 through 비고 at 8, and display잔액합계 writes only columns 0 to 7.
    ''' </summary>
    Public Enum COL_잔액_LIST
        외출개수 = 0
        외출금액
        카드개수
        카드금액
        외입개수
        외입금액
        외상잔액
        외상매출금
        비고
        COUNT = 9
    End Enum

    ''' <summary>
    ''' Rows of the summary sheet; display잔액합계 also uses these values as indexes into its array of
    ''' base and current totals, so the two orders must agree.
    ''' </summary>
    Public Enum ROW_잔액_LIST
        기초 = 0
        현재
    End Enum

#Region " 초기화 "
    ''' <summary>
    ''' Holds the search conditions and the current client code and name; process검색, the row
    ''' selection, the status bar, the base-balance edit and both aggregation actions all work
    ''' through this one instance.
    ''' </summary>
    Private m_cls거래처원장 As New cls거래처원장(ScreenId)
    ''' <summary>
    ''' Replaced with a new object before every load; the loader fills it and display잔액합계 reads it
    ''' afterwards.
    ''' </summary>
    Private m_기초잔액 As New cls누계금액
    Private m_현재잔액 As New cls누계금액

    ' spread거래처외상잔액의 열 (cls거래처원장.strFieldsArray_외상잔액_통합 순서)
    Private Enum COL_LIST
        사업장명 = 0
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
        사업장코드
    End Enum

    Private Function initForm() As Boolean
        ' The title is set from ScreenId and then passed, with ScreenId, to cls공통.set윈도우제목.
        Me.Text = ScreenId
        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        ' The panel is set directly because the chk고급 handler ignores changes while m_bDoEvents is
        ' False.
        Me.pnl고급.Visible = Me.chk고급.Checked

        ' Must run before setSpreadColumnVisible below, so the restored checkbox states decide
        ' which columns start visible.
        Call loadFormConfig()

        cb영업담당자.Items.Clear()
        ' "전체" at index 0 means no manager filter: process검색 sends the manager name only when
        ' SelectedIndex is above 0.
        cb영업담당자.Items.Add("전체")
        cls직원마스터.load직원목록(ScreenId, cb영업담당자)
        cb영업담당자.SelectedIndex = 0

        cb사업장.Items.Clear()
        ' The "전체" site item has no =code part, yet process검색 passes it through getSplitValue the
        ' same way as the loaded sites.
        cb사업장.Items.Add("전체")
        cls사업장정보.load목록(cb사업장)
        cb사업장.SelectedIndex = 0

        With cb거래처구분
            .Items.Clear()
            ' Each item is label=code, and process검색 passes the combo text to getSplitValue with
            ' index 1; the initial text picks the 전체 item.
            .Items.Add("외상매입처" & "=" & cls거래처구분.매입처)
            .Items.Add("외상매출처" & "=" & cls거래처구분.매출처)
            .Items.Add("전체" & "=" & cls거래처구분.매입매출처)
            .Text = "전체" & "=" & cls거래처구분.매입매출처
        End With

        ' The base date defaults to the working date but starts unchecked, so 검색조건_b기준일자 is False
        ' until the user ticks it; the date value is still sent either way.
        dt기준일자.Value = g_작업환경.작업일자
        dt기준일자.ShowCheckBox = True
        dt기준일자.Checked = False
        ' Guarded because setting index 0 on an empty combo throws ArgumentOutOfRangeException.
        If cb검색항목.Items.Count > 0 Then cb검색항목.SelectedIndex = 0
        ' Default credit-limit day count, read by process검색 as 검색조건_여신한도일수.
        ed여신한도일수기본값.Text = "7"
        ed검색어.Text = ""

        Call setSpreadColumnVisible()
        cls공통.spread키재정의(spread거래처외상잔액, False)
        Return True
    End Function

    ' 열 표시 체크박스를 화면별 환경설정에서 읽는다.
    Private Sub loadFormConfig()
        ' Each checkbox is set by setTrueFalse from the string stored under its key;
        ' saveFormConfig stores CStr of a Boolean, that is "True" or "False".
        cls공통.setTrueFalse(chk상호, cls환경설정.getConfigString폴더별(cls변수명.상호, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk거래처코드, cls환경설정.getConfigString폴더별(cls변수명.거래처코드, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk대표자, cls환경설정.getConfigString폴더별(cls변수명.대표자, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk담당자, cls환경설정.getConfigString폴더별(cls변수명.담당자, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk기초잔액, cls환경설정.getConfigString폴더별(cls변수명.기초잔액, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk외상매출, cls환경설정.getConfigString폴더별(cls변수명.외상매출, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk카드외상매출, cls환경설정.getConfigString폴더별(cls변수명.카드외상, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk외상매입, cls환경설정.getConfigString폴더별(cls변수명.외상매입, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk여신한도, cls환경설정.getConfigString폴더별(cls변수명.여신한도, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk수금예정액, cls환경설정.getConfigString폴더별(cls변수명.수금예정액, cls공통.getScrId(ScreenId)))
    End Sub

    ' 열 표시 체크박스를 loadFormConfig가 읽는 키로 저장한다.
    Private Sub saveFormConfig()
        ' Same keys and same getScrId folder as loadFormConfig, so a checkbox saved here is the
        ' one restored at the next open.
        cls환경설정.setConfigString폴더별(cls변수명.상호, CStr(chk상호.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.거래처코드, CStr(chk거래처코드.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.대표자, CStr(chk대표자.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.담당자, CStr(chk담당자.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.기초잔액, CStr(chk기초잔액.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.외상매출, CStr(chk외상매출.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.카드외상, CStr(chk카드외상매출.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.외상매입, CStr(chk외상매입.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.여신한도, CStr(chk여신한도.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별(cls변수명.수금예정액, CStr(chk수금예정액.Checked), cls공통.getScrId(ScreenId))
    End Sub

    ' 체크박스로 선택한 열만 보인다.
    Private Sub setSpreadColumnVisible()
        With Me.spread거래처외상잔액.ActiveSheet
            ' 상호 is column 3 and 거래처코드 is column 5; both follow their own checkbox, while the 대표자
            ' and 담당자 checkboxes each drive a name column and its emergency-phone column together.
            .Columns(COL_LIST.상호).Visible = chk상호.Checked
            .Columns(COL_LIST.거래처코드).Visible = chk거래처코드.Checked
            .Columns(COL_LIST.대표자명).Visible = chk대표자.Checked
            .Columns(COL_LIST.대표자긴급전화).Visible = chk대표자.Checked
            .Columns(COL_LIST.담당자명).Visible = chk담당자.Checked
            .Columns(COL_LIST.담당자긴급전화).Visible = chk담당자.Checked
            ' The loop relies on the four base-balance columns being adjacent, 11 to 14 in
            ' COL_LIST; a column inserted between them would be toggled by chk기초잔액 too.
            For col As Integer = COL_LIST.기초외상매출잔액 To COL_LIST.기초외상잔액
                .Columns(col).Visible = chk기초잔액.Checked
            Next
            .Columns(COL_LIST.외상매출잔액).Visible = chk외상매출.Checked
            .Columns(COL_LIST.카드외상매출잔액).Visible = chk카드외상매출.Checked
            .Columns(COL_LIST.외상매입잔액).Visible = chk외상매입.Checked
            .Columns(COL_LIST.수금예정액).Visible = chk수금예정액.Checked
            .Columns(COL_LIST.여신한도액).Visible = chk여신한도.Checked
            .Columns(COL_LIST.여신일수).Visible = chk여신한도.Checked
            ' Column 25, 사업장코드, is hidden whatever the checkboxes say; 거래처명, 긴급전화, 확인일자, 적요 and 주소
            ' are left as they are and change only in setSpreadColumnVisible2.
            .Columns(COL_LIST.사업장코드).Visible = False
        End With
    End Sub

    ' 담당자별합계이면 거래처별 열을 감추고, 풀면 각 체크박스의 선택대로 되돌린다.
    Private Sub setSpreadColumnVisible2()
        ' A column is shown only when totals are off and its checkbox is on: with totals checked
        ' and chk상호 checked, False And True hides 상호.
        Dim bVisible As Boolean = Not chk담당자별합계.Checked
        With Me.spread거래처외상잔액.ActiveSheet
            .Columns(COL_LIST.거래처명).Visible = bVisible
            .Columns(COL_LIST.상호).Visible = bVisible And chk상호.Checked
            .Columns(COL_LIST.거래처코드).Visible = bVisible And chk거래처코드.Checked
            .Columns(COL_LIST.대표자명).Visible = bVisible And chk대표자.Checked
            .Columns(COL_LIST.대표자긴급전화).Visible = bVisible And chk대표자.Checked
            ' Columns without a checkbox, such as 긴급전화, 확인일자, 적요 and 주소, follow bVisible alone.
            .Columns(COL_LIST.긴급전화).Visible = bVisible
            .Columns(COL_LIST.담당자명).Visible = bVisible And chk담당자.Checked
            .Columns(COL_LIST.담당자긴급전화).Visible = bVisible And chk담당자.Checked
            .Columns(COL_LIST.확인일자).Visible = bVisible
            .Columns(COL_LIST.적요).Visible = bVisible
            .Columns(COL_LIST.주소).Visible = bVisible
        End With
    End Sub
#End Region

#Region " 조회 및 처리 "
    Private Sub process검색()
        Try
            ' Events raised while the grid is cleared and refilled, such as LeaveCell, are ignored
            ' until the flag is restored after the Try block.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor

            With m_cls거래처원장
                ' This screen always asks the loader for integrated totals.
                .조건_b통합집계 = True
                .조건_사업장코드 = cls공통.getSplitValue(cb사업장.Text, 1)
                .검색조건_고객담당자 = ""
                ' The manager filter stays empty unless a specific manager, not 전체, is selected.
                If cb영업담당자.SelectedIndex > 0 Then .검색조건_고객담당자 = Trim(cb영업담당자.Text)
                .검색조건_거래처구분 = cls공통.getSplitValue(cb거래처구분.Text, 1)
                .검색조건_검색항목 = Trim(cb검색항목.Text)
                .검색조건_검색어 = Trim(ed검색어.Text)
                .검색조건_b기준일자 = dt기준일자.Checked
                ' The date is sent even when the box is unchecked; the 검색조건_b기준일자 flag set just
                ' above it decides whether it applies.
                .검색조건_기준일자 = dt기준일자.Value.Date
                .검색조건_b잔액기준 = chk잔액기준.Checked
                ' The day-count text goes through checknull with the "D" type before CDbl, which
                ' throws if the result is not numeric and sends the error to the Catch below.
                .검색조건_여신한도일수 = CDbl(cls공통.checknull(ed여신한도일수기본값.Text, "D"))
                .검색조건_b수금예정액표시 = chk수금예정액.Checked
                .검색조건_b담당자별합계 = chk담당자별합계.Checked
                .검색조건_b사업장포함 = chk사업장포함.Checked
            End With
            m_기초잔액 = New cls누계금액
            m_현재잔액 = New cls누계금액
            ' The loader fills the grid, both totals objects and StatusBar2 in one call; the
            ' grid's column order follows COL_LIST.
            m_cls거래처원장.loadspread거래처외상잔액_통합(spread거래처외상잔액, m_기초잔액, m_현재잔액, False, StatusBar2)
            Call display잔액합계()

            ' After a reload row 0's client becomes current; on an empty result the previous
            ' client stays in m_cls거래처원장 and the status bar keeps its old text.
            If getValueSpreadRow거래처원장_거래처선택(0) Then Call setDialogItems()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Cursor and flag are restored after the Try block, so a failed search still leaves the
        ' form responsive.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ' 기초와 현재의 외상잔액 합계를 요약 시트에 표시한다.
    Private Sub display잔액합계()
        ' Array order matches ROW_잔액_LIST, so row 0 shows base totals and row 1 current totals.
        Dim 잔액() As cls누계금액 = {m_기초잔액, m_현재잔액}

        For row As Integer = ROW_잔액_LIST.기초 To ROW_잔액_LIST.현재
            With spread외상잔액.ActiveSheet
                ' Client counts are written with CStr, amounts with format_internal.
                .Cells(row, COL_잔액_LIST.외출개수).Text = CStr(잔액(row).외상매출처수)
                .Cells(row, COL_잔액_LIST.외출금액).Text = cls작업환경.format_internal(잔액(row).외상매출잔액)
                .Cells(row, COL_잔액_LIST.카드개수).Text = CStr(잔액(row).카드외상매출처수)
                .Cells(row, COL_잔액_LIST.카드금액).Text = cls작업환경.format_internal(잔액(row).카드외상매출잔액)
                .Cells(row, COL_잔액_LIST.외입개수).Text = CStr(잔액(row).외상매입처수)
                .Cells(row, COL_잔액_LIST.외입금액).Text = cls작업환경.format_internal(잔액(row).외상매입잔액)
                .Cells(row, COL_잔액_LIST.외상잔액).Text = cls작업환경.format_internal(잔액(row).외상잔액)
                ' Credit-sales receivable is cash credit plus card credit: 1,000,000 and 250,000
                ' give 1,250,000 in this cell.
                .Cells(row, COL_잔액_LIST.외상매출금).Text = cls작업환경.format_internal(잔액(row).외상매출잔액 + 잔액(row).카드외상매출잔액)
            End With
        Next
    End Sub

    ' row행의 거래처를 선택한다. 거래처가 없는 행이면 False.
    Private Function getValueSpreadRow거래처원장_거래처선택(ByVal row As Integer) As Boolean
        With spread거래처외상잔액.ActiveSheet
            ' An out-of-range row, including row 0 of an empty grid, returns False without
            ' touching the current client.
            If row < 0 Or row >= .RowCount Then Return False
            ' The code and name are overwritten before the check, so a row with a blank code cell
            ' returns False but leaves blank values in m_cls거래처원장.
            m_cls거래처원장.거래처코드 = Trim(.Cells(row, COL_LIST.거래처코드).Text)
            m_cls거래처원장.거래처명 = Trim(.Cells(row, COL_LIST.거래처명).Text)
        End With
        Return m_cls거래처원장.거래처코드 <> ""
    End Function

    ' 선택한 거래처를 상태표시줄에 보여준다.
    Private Sub setDialogItems()
        With spread거래처외상잔액.ActiveSheet
            ' Name and code come from m_cls거래처원장, while the address is read from the sheet's
            ' active row.
            StatusBar2.Text = m_cls거래처원장.거래처명 & "(" & m_cls거래처원장.거래처코드 & ") " & Trim(.Cells(.ActiveRowIndex, COL_LIST.주소).Text)
        End With
    End Sub

    ' 선택한 거래처의 기초잔액을 거래처정보 관리에서 고친 뒤 다시 조회한다.
    Private Sub process기초잔액수정()
        ' Nothing happens when the active row has no client code.
        If Not getValueSpreadRow거래처원장_거래처선택(spread거래처외상잔액.ActiveSheet.ActiveRowIndex) Then Exit Sub
        Try
            Dim frm As New ClientMasterForm
            frm.m_strCallerID = cls공통.getScrId(ScreenId)
            frm.m_str거래처명 = m_cls거래처원장.거래처명
            ' Opened modally so the reload below runs only after the dialog closes; a form shown
            ' with ShowDialog is not disposed on close, hence the explicit Dispose.
            frm.ShowDialog()
            frm.Dispose()
            ' Reloads so the edited base balance appears in the grid and in the summary totals.
            Call process검색()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 거래처원장의 기초금액을 계정의 기초잔액으로 집계한다.
    Private Sub process기초잔액집계()
        Dim bFlag As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The success message and reload happen only when this returns True; an exception
            ' leaves bFlag False, so only the error message is shown.
            bFlag = m_cls거래처원장.update계정기초금액to기초잔액집계(ScreenId, True)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        If bFlag Then
            MsgBox("기초잔액 집계작업이 정상적으로 완료되었습니다.", 64, "작업완료")
            Call process검색()
        End If
    End Sub

    ' 거래처별 현재 외상잔액을 다시 집계한다.
    Private Sub process현잔액집계(Optional ByVal b메시지표시 As Boolean = True)
        Dim bFlag As Boolean = False
        Try
            Me.Cursor = Cursors.WaitCursor
            ' On True the grid is reloaded, so the recomputed current balances are shown at once.
            bFlag = m_cls거래처원장.update현재외상잔액(ScreenId)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        If bFlag Then
            If b메시지표시 Then MsgBox("현잔액 집계작업이 정상적으로 완료되었습니다.", 64, "작업완료")
            Call process검색()
        End If
    End Sub

    Private Sub process엑셀파일로저장()
        Try
            ' Exports the main grid only; the summary sheet is not included.
            cls인쇄.save엑셀파일(spread거래처외상잔액, ScreenId)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process인쇄(ByVal b미리보기 As Boolean)
        Try
            ' b미리보기 is True only from the toolbar's 미리보기 tool; F9, the popup menu and the 인쇄 tool
            ' pass False.
            cls인쇄.printSpread(spread거래처외상잔액, ScreenId, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, b미리보기)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        ' Closing the form raises Closing, which saves the column settings and clears the work
        ' status.
        Me.Close()
    End Sub
#End Region
End Class
