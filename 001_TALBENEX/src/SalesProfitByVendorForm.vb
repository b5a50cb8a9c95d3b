Option Explicit On

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class SalesProfitByVendorForm
    Inherits System.Windows.Forms.Form

#Region "Class 개요"
    '------------------------------------------------------------------------------------------
    ' 화 면 명 : 5606-거래처별 매출손익 집계표(통합)
    '------------------------------------------------------------------------------------------
    ' 변경사항
    '   - 2011년 07월 12일 화요일
    '     화면 생성
    '------------------------------------------------------------------------------------------
#End Region

    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents spread집계표 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents chk매입 As System.Windows.Forms.CheckBox
    Friend WithEvents chk매출 As System.Windows.Forms.CheckBox
    Friend WithEvents chk담당자별합계 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox

#Region "화면 공통변수"
    Public Const SCR_ID As String = "5606-거래처별 매출손익 집계표(통합)"
    ' Caller로부터 받는 인수사항 -------------------------------------------------------------- '
    Public m_strCallerID As String
    Public m_dt시작일자 As System.DateTime
    Public m_dt종료일자 As System.DateTime

    ' 공통사항 -------------------------------------------------------------------------------- '
    Public m_b오류발생 As Boolean
    Protected m_bDoEvents As Boolean

    ' 화면 로직변수 --------------------------------------------------------------------------- '
    Private m_bFirstRun As Boolean
#End Region

#Region "화면 공통함수"
    Private Sub frm5606_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Form에 관련된 변수들 VB Local Registry에 Save
        setConfigValue()
        ' 작업상태 없데이트
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm5606_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
        ' 작업상태 없데이트
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' 작업환경을 초기화한다.
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now()
    End Sub
#End Region

#Region "화면 공통메소드"
    Private Sub frm5606_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' 작업환경을 초기화한다.
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now()
        ' 작업상태 업데이트
        Call cls작업상태.update작업상태(SCR_ID, "")

        If m_bFirstRun = True Then
            m_bFirstRun = False

            ' Form Maximize
            Call cls공통.setMaximize(Me)

            If g_작업환경.b한글IME = True Then
                Me.ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If

            Call process검색()

            If Me.spread집계표.ActiveSheet.RowCount > 0 Then
                Call Me.spread집계표.Focus()
            Else
                Call Me.ed검색어.Focus()
            End If
        End If
    End Sub

    Private Sub frm5606_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' 오류 Handling를 Enable시킴
        Try
            Me.m_bDoEvents = False

            If Me.initForm = False Then
                Me.m_b오류발생 = True
                Call Me.Close()
                Exit Sub
            End If

            Me.m_bDoEvents = True
        Catch ex As Exception
            Me.m_b오류발생 = True
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
            Call Me.Close()
        End Try
    End Sub
#End Region

#Region "화면 Handling Event"

    Private Sub spread집계표_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs)
        Dim b As Boolean = False

        Try
            If Me.m_bDoEvents = False Then Exit Sub

            ' 작업환경을 초기화한다.
            g_작업환경.화면보호기_시작시간 = System.DateTime.Now()

            b = Me.getValueSpreadRow기간별입출고집계표(e.NewRow)
            If b = True Then
                Call Me.setDialogItems()
            End If
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub spread집계표_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs)
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            If Me.getValueSpreadRow기간별입출고집계표(e.Row) = True Then
                Call Me.process상품별입출고내역()
            End If
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub spread집계표_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            If spread집계표.ActiveSheet.RowCount > 0 Then
                Select Case e.KeyValue
                    Case System.Windows.Forms.Keys.Space '=================[스페이스바]
                        ' 1. 상품별입출고내역 화면으로 전환한다.
                        Call process상품별입출고내역()

                    Case System.Windows.Forms.Keys.Escape '================[ESC]
                        Call Me.process닫기()

                    Case System.Windows.Forms.Keys.F7 '===================[F7]
                        Call Me.process분류별집계표()

                    Case System.Windows.Forms.Keys.F9 '===================[F9]
                        Call Me.process인쇄(False)

                End Select
            End If
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub frm4100_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7 '===================[F7]
                    Call Me.process분류별집계표()

                Case System.Windows.Forms.Keys.F9 '===================[F9]
                    Call Me.process인쇄(False)

                Case System.Windows.Forms.Keys.Escape '================[ESC]
                    Call Me.process닫기()

            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7 '===================[F7]
                    Call Me.process분류별집계표()

                Case System.Windows.Forms.Keys.F9 '===================[F9]
                    Call Me.process인쇄(False)

                Case System.Windows.Forms.Keys.Escape '================[ESC]
                    Call Me.process닫기()

            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter '================[Enter]
                    Call process검색()

                Case System.Windows.Forms.Keys.F7 '===================[F7]
                    Call Me.process분류별집계표()

                Case System.Windows.Forms.Keys.F9 '===================[F9]
                    Call Me.process인쇄(False)

                Case System.Windows.Forms.Keys.Escape '================[ESC]
                    Call Me.process닫기()

            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub pm상품별입출고현황_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process상품별입출고내역()
    End Sub

    Private Sub pm분류별집계표_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process분류별집계표()
    End Sub

    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process인쇄(False)
    End Sub

    Private Sub pm닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process닫기()
    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk분류명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk규격_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk수량_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process검색()
    End Sub
#Region "거래원장 모음"
    Private Sub process거래처정보관리()
        Dim frm As ClientMasterForm
        frm = New ClientMasterForm

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process거래처외상잔액()
        Dim frm As BalanceReceivableForm
        frm = New BalanceReceivableForm

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process거래처원장()
        Dim frm As ClientLedgerForm
        frm = New ClientLedgerForm(False)

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        'We need 거래처코드
        frm.m_str거래처코드 = ""

        With Me.spread집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim cls As cls거래처마스터

                cls = New cls거래처마스터(SCR_ID)
                cls.거래처코드 = Trim(.Cells(.ActiveRowIndex, 22).Text)
                If cls.거래처코드 <> "" Then
                    If cls.read레코드 = True Then
                        frm.m_str거래처코드 = cls.거래처코드
                        frm.m_str거래처명 = cls.거래처명
                        frm.m_str거래처상호 = cls.상호
                    End If
                End If
                MsgBox("거래처코드=" & cls.거래처코드 & ", 거래처명=" & cls.거래처명, MsgBoxStyle.Information)
            End If
        End With

        frm.Show()
    End Sub

    Private Sub process계정별원장()
        Dim frm As DialogForm3070
        frm = New DialogForm3070

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처 = ""

        With Me.spread집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim cls As cls거래처마스터

                cls = New cls거래처마스터(SCR_ID)
                cls.거래처코드 = Trim(.Cells(.ActiveRowIndex, 22).Text)
                If cls.거래처코드 <> "" Then
                    If cls.read레코드 = True Then
                        frm.m_str거래처 = cls.거래처명 & "=" & cls.거래처코드
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value
        frm.m_str계정과목 = ""

        frm.Show()
    End Sub

    Private Sub process세금계산서발행내역()
        Dim frm As ElectronicDocumentForm
        frm = New ElectronicDocumentForm

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process영업사원별거래처외상잔액()
        Dim frm As DialogForm5330
        frm = New DialogForm5330

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process거래처별매입매출집계표()
        Dim frm As DialogForm5600
        frm = New DialogForm5600

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process거래처별매출손익집계표()
        Dim frm As SalesProfitByVendorForm
        frm = New SalesProfitByVendorForm

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process거래처별매입매출내역()
        Dim frm As CustomerRecentTradesForm
        frm = New CustomerRecentTradesForm

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        'We need 거래처코드
        frm.m_str거래처코드 = ""

        With Me.spread집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim cls As cls거래처마스터

                cls = New cls거래처마스터(SCR_ID)
                cls.거래처코드 = Trim(.Cells(.ActiveRowIndex, 22).Text)
                If cls.거래처코드 <> "" Then
                    If cls.read레코드 = True Then
                        frm.m_str거래처코드 = cls.거래처코드
                        frm.m_str거래처명 = cls.거래처명
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process영업사원별매입매출집계표()
        ' 이하는 ----> 5620 영업사원별 매입매출집계표
        Dim frm As DialogForm5620
        frm = New DialogForm5620

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process영업사원별매출손익집계표()
        Dim frm As DialogForm5630
        frm = New DialogForm5630

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub
#End Region

#Region "거래처별 매출거래 모음"

    Private Sub process거래처별상품별집계표()
        ' 이하는 ----> 5700 거래처별 상품별 집계표
        Dim frm As DialogForm5700
        frm = New DialogForm5700

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        'We need 거래처코드
        frm.m_str거래처코드 = ""

        With Me.spread집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim cls As cls거래처마스터

                cls = New cls거래처마스터(SCR_ID)
                cls.거래처코드 = Trim(.Cells(.ActiveRowIndex, 22).Text)
                If cls.거래처코드 <> "" Then
                    If cls.read레코드 = True Then
                        frm.m_str거래처코드 = cls.거래처코드
                        frm.m_str거래처명 = cls.거래처명
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process거래처별상품별거래내역()
        ' 이하는 ----> 5710 거래처별 상품별 거래내역
        Dim frm As DialogForm5710
        frm = New DialogForm5710

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)

        frm.m_str거래처코드 = ""

        With Me.spread집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim cls As cls거래처마스터

                cls = New cls거래처마스터(SCR_ID)
                cls.거래처코드 = Trim(.Cells(.ActiveRowIndex, 22).Text)
                If cls.거래처코드 <> "" Then
                    If cls.read레코드 = True Then
                        frm.m_str거래처코드 = cls.거래처코드
                        frm.m_str거래처명 = cls.거래처명
                    End If
                End If
            End If
        End With

        frm.m_str상품코드 = ""       '*** 원장이 필요한건 아닌듯... 이 화면이 원장기능이니 빈값을 넘긴다.
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value
        frm.Show()
    End Sub

    Private Sub process거래처별위수탁상품집계표()
        Dim frm As DialogForm5720
        frm = New DialogForm5720

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)

        frm.m_str거래처코드 = ""

        With Me.spread집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim cls As cls거래처마스터

                cls = New cls거래처마스터(SCR_ID)
                cls.거래처코드 = Trim(.Cells(.ActiveRowIndex, 22).Text)
                If cls.거래처코드 <> "" Then
                    If cls.read레코드 = True Then
                        frm.m_str거래처코드 = cls.거래처코드
                        frm.m_str거래처명 = cls.거래처명
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value
        frm.Show()
    End Sub

    Private Sub process거래처별상품별AS집계표()
        Dim frm As ProductAsSummaryForm2
        frm = New ProductAsSummaryForm2

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)

        frm.m_str거래처코드 = ""

        With Me.spread집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim cls As cls거래처마스터

                cls = New cls거래처마스터(SCR_ID)
                cls.거래처코드 = Trim(.Cells(.ActiveRowIndex, 22).Text)
                If cls.거래처코드 <> "" Then
                    If cls.read레코드 = True Then
                        frm.m_str거래처코드 = cls.거래처코드
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

#End Region

    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            Select Case e.Tool.Key
                Case "매출원가재계산" : Call Me.process매출원가재계산()
                Case "상품별입출고내역" : Call Me.process상품별입출고내역()
                Case "엑셀파일로저장" : Call Me.process엑셀파일로저장()
                Case "미리보기" : Call Me.process인쇄(True)
                Case "인쇄" : Call Me.process인쇄(False)
                Case "닫기" : Call Me.process닫기()

                ' 거래원장 모음
                Case clsMenuKey.거래처정보관리 : Call process거래처정보관리()
                Case clsMenuKey.거래처외상잔액 : Call process거래처외상잔액()
                Case clsMenuKey.거래처원장 : Call process거래처원장()
                Case clsMenuKey.계정별원장 : Call process계정별원장()
                Case clsMenuKey.세금계산서발행내역 : Call process세금계산서발행내역()
                Case clsMenuKey.거래처별매입매출집계표 : Call process거래처별매입매출집계표()
                Case clsMenuKey.거래처별매출손익집계표 : Call process거래처별매출손익집계표()
                Case clsMenuKey.거래처별매입매출내역 : Call process거래처별매입매출내역()

                ' 거래처별 매출거래 모음
                Case clsMenuKey.거래처별상품별집계표 : Call process거래처별상품별집계표()
                Case clsMenuKey.거래처별상품별거래내역 : Call process거래처별상품별거래내역()
                Case clsMenuKey.거래처별위수탁상품집계표 : Call process거래처별위수탁상품집계표()
                Case clsMenuKey.거래처별상품별AS집계표 : Call process거래처별상품별AS집계표()

                Case clsMenuKey.영업사원별거래처외상잔액 : Call process영업사원별거래처외상잔액()
                Case clsMenuKey.영업사원별매입매출집계표 : Call process영업사원별매입매출집계표()
                Case clsMenuKey.영업사원별매출손익집계표 : Call process영업사원별매출손익집계표()

            End Select
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub chk제조사_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub dt시작일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub chk품번_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk매입_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        '매입 체크박스 끌라고하면 매출은 강제로 킴
        If Me.chk매입.Checked = False Then
            Me.chk매출.Checked = True
        End If

        Call Me.setSpreadColumnVisible()
    End Sub


    Private Sub chk매출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        '매출 체크박스 끌라고하면 매입은 강제로 킴
        If Me.chk매출.Checked = False Then
            Me.chk매입.Checked = True
        End If

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub chk단가_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk품목별집계_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()

        Call Me.process검색()
    End Sub

    Private Sub dt시작일자_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                Call Me.dt종료일자.Focus()

            Case System.Windows.Forms.Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    Private Sub dt종료일자_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                Call Me.ed검색어.Focus()

            Case System.Windows.Forms.Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    Private Sub chk담당자별합계_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        With Me.spread집계표.ActiveSheet
            .Columns(2).Visible = Not Me.chk담당자별합계.Checked

            .Columns(22).Visible = Not Me.chk담당자별합계.Checked
        End With

        Call Me.process검색()

    End Sub

    Private Sub chk고급_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Me.pnl고급.Visible = Me.chk고급.Checked
    End Sub

    Private Sub cb사업장_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process검색()
    End Sub
#End Region
End Class
