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

    Public Const ScreenId As String = "5302-거래처 외상잔액(통합)"

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean
    Protected m_bDoEvents As Boolean

    Private m_bFirstRun As Boolean      ' Form을 처음 Activate할 때 사용하는 변수

    Friend WithEvents spread거래처외상잔액 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    '===================================================================================

    Private Sub frm5302_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        saveFormConfig()
        cls작업상태.update작업상태(ScreenId, "")
    End Sub
    '===================================================================================
    Private Sub frm5302_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
        cls작업상태.update작업상태(ScreenId, "")
    End Sub
    '===================================================================================
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    '===================================================================================
    Private Sub frm5302_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        cls작업상태.update작업상태(ScreenId, "")
        If m_bFirstRun = True Then
            Application.DoEvents()
            m_bFirstRun = False
            Call setMaximize(Me)


            If (g_작업환경.b한글IME) Then
                ed검색어.ImeMode = ImeMode.Hangul  '한글입력모드
            End If

            Call process검색()
            Me.ed검색어.Focus()
        End If
    End Sub

    '===================================================================================
    Private Sub frm5302_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim bOK As Boolean = True

        m_bDoEvents = False

        Try

            '1. 폼 초기화
            bOK = initForm()

            If bOK = False Then Exit Try

        Catch ex As Exception
            'CriticalError:
            bOK = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bOK = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    '===================================================================================
    Private Sub spread거래처외상잔액_LeaveCellEvent(ByVal sender As Object, ByVal e As LeaveCellEventArgs)
        Try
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
    Private Sub spread거래처외상잔액_EditModeOn(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs)
        If m_bDoEvents = False Then Exit Sub
        e.EditFormula = False
    End Sub

    '===================================================================================
    Private Sub spread거래처외상잔액_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs)
    End Sub

    '===================================================================================
    Private Sub spread거래처외상잔액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If m_bDoEvents = False Then Exit Sub

        With spread거래처외상잔액.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
        End With

        Select Case e.KeyValue
            Case Keys.Enter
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
    Private Sub spread거래처외상잔액_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Space
                Call process거래처원장조회()
        End Select
    End Sub
    '===================================================================================
    Private Sub frm5302_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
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
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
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
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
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
    Private Sub cb거래처구분_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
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
    Private Sub pm기초잔액수정1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call process기초잔액수정()
    End Sub

    '===================================================================================
    Private Sub pm거래처원장조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call process거래처원장조회()
    End Sub

    '===================================================================================
    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call process인쇄(False)
    End Sub

    Private Sub chk대표자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub chk기초잔액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub chk외상매출_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub chk외상매입_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub cb거래처구분_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub chk카드외상매출_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub
    '====================================================================================

    Private Sub process거래처정보관리()
        Dim frm As ClientMasterForm

        frm = New ClientMasterForm
        frm.m_strCallerID = getScrId(ScreenId)
        frm.Show()

    End Sub
    '====================================================================================
    Private Sub process거래처외상잔액()
        Dim frm As CustomerBalanceForm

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
            .m_str거래처코드 = ""
            With spread거래처외상잔액.ActiveSheet
                If .RowCount > 0 Then
                    v거래처 = New cls거래처마스터(ScreenId)
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, 5).Text)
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
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, 5).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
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
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, 5).Text)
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
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, 5).Text)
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
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, 5).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            frm.m_str거래처코드 = v거래처.거래처코드
                            frm.m_str거래처명 = v거래처.거래처명
                        End If
                    End If
                End If
            End With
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
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, 5).Text)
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
                    v거래처.거래처코드 = VB.Trim(.Cells(.ActiveRowIndex, 5).Text)
                    If v거래처.거래처코드 <> "" Then
                        If v거래처.read레코드() = True Then
                            frm.m_str거래처코드 = v거래처.거래처코드
                        End If
                    End If
                End If
            End With
            .Show()
        End With

    End Sub

    '====================================================================================
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        If m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            Case "거래처원장조회"
                Call process거래처원장조회()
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
                '---------------
            Case clsMenuKey.영업사원별거래처외상잔액
                Call process영업사원별거래처외상잔액()
            Case clsMenuKey.영업사원별매입매출집계표
                Call process영업사원별매입매출집계표()
            Case clsMenuKey.영업사원별매출손익집계표
                Call process영업사원별매출손익집계표()


        End Select
    End Sub

    Private Sub chk잔액기준_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub timerFirstTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub chk여신한도_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub chk거래처코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub chk상호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub chk수금예정액_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        Try
            setSpreadColumnVisible()
            Call process검색()
            Exit Sub
        Catch ex As Exception
            'CriticalError:
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    Private Sub chk담당자별합계_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        setSpreadColumnVisible2()
        Call process검색()
    End Sub
    Private Sub chk고급_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        pnl고급.Visible = chk고급.Checked
    End Sub

    Private Sub chk담당자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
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

    Private Sub cb사업장_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub


#Region "즉시저장 YN Enum"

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

    Public Enum ROW_잔액_LIST
        기초 = 0
        현재
    End Enum

End Class
