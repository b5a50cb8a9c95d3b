' Shows a per-client sales profit summary for a date range, combining purchases and sales, and
' opens related ledger and summary screens for the client on the selected row. Load runs initForm,
' which fills the combos, sets the period and restores the checkbox states saved for this screen.
' The first Activated then maximizes the form and runs process검색. process검색 fills a
' search-condition object from the controls and has m_cls매입매출장 load the grid and the totals, then
' adds card fees and writes the summary labels. Every event handler first checks m_bDoEvents,
' which is cleared during initialisation and during each search so that changes made by code start
' no nested work. Closing saves the checkbox states again.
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
    ''' <summary>
    ''' Used as the window title, as the key for the work-status updates, as the settings folder
    ''' through getScrId, and as the caller ID handed to every child screen.
    ''' </summary>
    Public Const SCR_ID As String = "5606-거래처별 매출손익 집계표(통합)"
    ' Caller로부터 받는 인수사항 -------------------------------------------------------------- '
    Public m_strCallerID As String
    ''' <summary>
    ''' Set by a calling screen before Show. initForm uses the pair only when the start date's Year
    ''' is not 1, so a caller that leaves the default DateTime (year 1) gets the default period
    ''' instead.
    ''' </summary>
    Public m_dt시작일자 As System.DateTime
    Public m_dt종료일자 As System.DateTime

    ' 공통사항 -------------------------------------------------------------------------------- '
    Public m_b오류발생 As Boolean
    ''' <summary>
    ''' False while initForm and process검색 run; each handler returns at once while it is False, so
    ''' setting Checked or combo values from code does not start another search.
    ''' </summary>
    Protected m_bDoEvents As Boolean
    Private Const FSIZE_DEMO As Integer = 50

    ' 화면 로직변수 --------------------------------------------------------------------------- '
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Created in initForm. process검색 loads the grid through it, and getValueSpreadRow기간별입출고집계표
    ''' stores the current row's values in it for setDialogItems.
    ''' </summary>
    Private m_cls매입매출장 As cls매입매출장
#End Region

#Region "화면 공통함수"
    ''' <summary>
    ''' Saves the current checkbox states to the per-screen settings before the work status is
    ''' cleared, so the next open of this screen restores them in initForm.
    ''' </summary>
    Private Sub frm5606_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Form에 관련된 변수들 VB Local Registry에 Save
        setConfigValue()
        ' 작업상태 없데이트
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Clears the work status for this screen whenever the form loses focus; Activated sets it
    ''' again.
    ''' </summary>
    Private Sub frm5606_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' 작업상태 없데이트
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    ''' <summary>
    ''' Moving the mouse over the form resets the screen-saver start time, as the other handlers
    ''' here do.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' 작업환경을 초기화한다.
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now()
    End Sub
#End Region

#Region "화면 공통메소드"
    ''' <summary>
    ''' Runs on every activation; only the block guarded by m_bFirstRun does the one-time setup.
    ''' </summary>
    Private Sub frm5606_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' 작업환경을 초기화한다.
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now()
        ' 작업상태 업데이트
        Call cls작업상태.update작업상태(SCR_ID, "")

        ' Load has already run initForm, so the first search uses the restored period and
        ' checkboxes. Later activations only refresh the status and do not query again.
        If m_bFirstRun = True Then
            m_bFirstRun = False

            ' Form Maximize
            Call cls공통.setMaximize(Me)

            ' The Korean input mode is switched on only when the work environment asks for it.
            If g_작업환경.b한글IME = True Then
                Me.ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
            End If

            Call process검색()

            ' Focus goes to the grid when the first search returned rows; otherwise it goes to the
            ' search box so a new term can be typed.
            If Me.spread집계표.ActiveSheet.RowCount > 0 Then
                Call Me.spread집계표.Focus()
            Else
                Call Me.ed검색어.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handlers stay blocked until initForm has finished. On failure the error flag is set and the
    ''' form closes before it is shown.
    ''' </summary>
    Private Sub frm5606_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 오류 Handling를 Enable시킴
        Try
            Me.m_bDoEvents = False

            ' A False result or an exception from initForm leads to the same outcome: m_b오류발생 is
            ' set and the form closes.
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

    ''' <summary>
    ''' Copies the row being entered (e.NewRow) into m_cls매입매출장 and shows its name label, so the
    ''' label follows the cursor.
    ''' </summary>
    Private Sub spread집계표_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread집계표.LeaveCell
        Dim b As Boolean = False

        Try
            If Me.m_bDoEvents = False Then Exit Sub

            ' 작업환경을 초기화한다.
            g_작업환경.화면보호기_시작시간 = System.DateTime.Now()

            ' NewRow can be outside the sheet, for example -1. The function then returns False and
            ' the label keeps its previous text.
            b = Me.getValueSpreadRow기간별입출고집계표(e.NewRow)
            If b = True Then
                Call Me.setDialogItems()
            End If
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a data row loads that row and opens the trade detail screen; clicks outside
    ''' the row range do nothing.
    ''' </summary>
    Private Sub spread집계표_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread집계표.CellDoubleClick
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            If Me.getValueSpreadRow기간별입출고집계표(e.Row) = True Then
                Call Me.process상품별입출고내역()
            End If
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' The grid's keys work only when rows exist. Space opens the trade detail for the active row,
    ''' and F7, F9 and Esc match the form-level keys.
    ''' </summary>
    Private Sub spread집계표_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread집계표.KeyDown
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

    ''' <summary>
    ''' The form-level F7, F9 and Esc keys give the same actions as the grid and the search box.
    ''' </summary>
    Private Sub frm4100_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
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

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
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

    ''' <summary>
    ''' Enter in the search box re-runs the search with the trimmed term; the other keys match the
    ''' form-level keys.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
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

    Private Sub pm상품별입출고현황_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm상품별입출고내역.Click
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

    ''' <summary>
    ''' Column checkboxes only change which columns are visible; they do not re-query the data.
    ''' </summary>
    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk분류명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk규격_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub chk수량_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk수량.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process검색()
    End Sub
#Region "거래원장 모음"
    ''' <summary>
    ''' The navigation helpers below each create a new screen, set the caller ID and show it without
    ''' a modal wait; several also pass this screen's period.
    ''' </summary>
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

    ''' <summary>
    ''' Column 22 of the active row holds the client code. The master record is read, and its code,
    ''' name and trade name are passed only when the lookup succeeds; otherwise an empty code is
    ''' sent.
    ''' </summary>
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
                ' Shown whenever the grid has rows, including when the code was blank or the
                ' lookup failed, in which case the name part may be empty.
                MsgBox("거래처코드=" & cls.거래처코드 & ", 거래처명=" & cls.거래처명, MsgBoxStyle.Information)
            End If
        End With

        frm.Show()
    End Sub

    ''' <summary>
    ''' The account ledger takes the client as one "name=code" string and a blank account, so only
    ''' the client and the period are preselected.
    ''' </summary>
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
                        ' For a client named ABC with code 0012 this passes "ABC=0012".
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

    ''' <summary>
    ''' Opens another instance of this same screen. Because the dates passed here do not have year
    ''' 1, the new instance's initForm keeps this period instead of defaulting to the month.
    ''' </summary>
    Private Sub process거래처별매출손익집계표()
        Dim frm As SalesProfitByVendorForm
        frm = New SalesProfitByVendorForm

        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    ''' <summary>
    ''' This is also where Space, double-click and the popup menu lead, through process상품별입출고내역,
    ''' using the client code from column 22 of the active row.
    ''' </summary>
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

    ''' <summary>
    ''' Passes the active row's client code and name when the master lookup succeeds, plus the
    ''' current period.
    ''' </summary>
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

    ''' <summary>
    ''' Same client lookup as above. The product code is left blank so the target screen lists every
    ''' product for the client.
    ''' </summary>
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

    ''' <summary>
    ''' Consignment summary for the active row's client, with the same lookup and period handover.
    ''' </summary>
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

    ''' <summary>
    ''' Unlike the other helpers, only the client code is passed here, not the name.
    ''' </summary>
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

    ''' <summary>
    ''' Screen actions are matched by literal tool keys; the navigation tools are matched by the
    ''' shared clsMenuKey constants. Keys not listed are ignored.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            Select Case e.Tool.Key
                ' Recalculation re-runs the search only when the recalculation reports success.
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
                ' Selecting this screen's own menu entry opens a second copy with the same period.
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

    Private Sub chk제조사_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub dt시작일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt시작일자.ValueChanged

    End Sub

    Private Sub chk품번_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    ''' <summary>
    ''' Unchecking 매입 forces 매출 on, so at least one of the two stays checked. Setting chk매출 raises
    ''' its own handler, which sees Checked True and does not bounce back. Both handlers then
    ''' refresh the columns.
    ''' </summary>
    Private Sub chk매입_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매입.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        '매입 체크박스 끌라고하면 매출은 강제로 킴
        If Me.chk매입.Checked = False Then
            Me.chk매출.Checked = True
        End If

        Call Me.setSpreadColumnVisible()
    End Sub


    ''' <summary>
    ''' Mirror of the 매입 handler: turning off 매출 turns 매입 back on, so the grid never shows neither
    ''' side.
    ''' </summary>
    Private Sub chk매출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        '매출 체크박스 끌라고하면 매입은 강제로 킴
        If Me.chk매출.Checked = False Then
            Me.chk매입.Checked = True
        End If

        Call Me.setSpreadColumnVisible()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub chk단가_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk단가.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()
    End Sub

    ''' <summary>
    ''' Item-level totals change how the loader groups rows, so the grid is both re-columned and
    ''' re-queried.
    ''' </summary>
    Private Sub chk품목별집계_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk품목별집계.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.setSpreadColumnVisible()

        Call Me.process검색()
    End Sub

    Private Sub dt시작일자_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt시작일자.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                Call Me.dt종료일자.Focus()

            Case System.Windows.Forms.Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    Private Sub dt종료일자_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt종료일자.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub

        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                Call Me.ed검색어.Focus()

            Case System.Windows.Forms.Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' With per-manager totals on, columns 2 and 22 are hidden; their cell text is still readable,
    ''' and the navigation helpers read column 22 regardless. The option is passed to the loader, so
    ''' a new search follows.
    ''' </summary>
    Private Sub chk담당자별합계_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk담당자별합계.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        With Me.spread집계표.ActiveSheet
            .Columns(2).Visible = Not Me.chk담당자별합계.Checked

            .Columns(22).Visible = Not Me.chk담당자별합계.Checked
        End With

        Call Me.process검색()

    End Sub

    ''' <summary>
    ''' Only toggles the advanced-options panel; the options inside it take effect on the next
    ''' search.
    ''' </summary>
    Private Sub chk고급_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk고급.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Me.pnl고급.Visible = Me.chk고급.Checked
    End Sub

    ''' <summary>
    ''' Changing the business site re-queries at once; index 0 is the "전체" entry added in initForm.
    ''' </summary>
    Private Sub cb사업장_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cb사업장.SelectedIndexChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process검색()
    End Sub
#End Region
#Region " 조회 및 처리 "
    ' 열 표시와 검색 조건의 체크박스: 화면별 환경설정에 이름으로 저장한다.
    Private Function get설정항목() As CheckBox()
        ' Each box is saved under its control Name, so adding one to this array is enough to
        ' persist it. chk담당자별합계 and chk고급 are not listed and start from their designer state each
        ' time.
        Return New CheckBox() {chk분류명, chk제조사, chk모델명, chk규격, chk수량, chk단가, chk매입, chk매출, chk분류별소계, chk품목별집계}
    End Function

    ''' <summary>
    ''' Called from Load while m_bDoEvents is False, so setting controls here fires no search. The
    ''' shown code returns True; failures arrive as exceptions caught in Load.
    ''' </summary>
    Private Function initForm() As Boolean
        Me.Text = SCR_ID
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl고급.Visible = Me.chk고급.Checked
        ed검색어.Text = ""

        m_cls매입매출장 = New cls매입매출장(SCR_ID)
        cb사업장.Items.Clear()
        ' "전체" is inserted first, so index 0 means no filter and the loaded sites and employees
        ' start at index 1.
        cb사업장.Items.Add("전체")
        cls사업장정보.load목록(cb사업장)
        cb사업장.SelectedIndex = 0
        cb영업담당자.Items.Clear()
        cb영업담당자.Items.Add("전체")
        cls직원마스터.load직원목록(SCR_ID, cb영업담당자)
        cb영업담당자.SelectedIndex = 0

        ' 호출한 화면이 기간을 넘기지 않았으면 작업월의 1일부터 작업일자까지이다.
        dt종료일자.Value = g_작업환경.작업일자
        ' The default period runs from the first of the work date's month to the work date, so a
        ' work date on the 15th gives the 1st to the 15th.
        dt시작일자.Value = New Date(dt종료일자.Value.Year, dt종료일자.Value.Month, 1)
        If m_dt시작일자.Year <> 1 Then
            dt시작일자.Value = m_dt시작일자
            dt종료일자.Value = m_dt종료일자
        End If

        ' Only non-empty stored values are applied; a setting never saved leaves the checkbox as
        ' designed.
        For Each chk As CheckBox In get설정항목()
            If cls환경설정.getConfigString폴더별(chk.Name, cls공통.getScrId(SCR_ID)) <> "" Then
                cls공통.setTrueFalse(chk, cls환경설정.getConfigString폴더별(chk.Name, cls공통.getScrId(SCR_ID)))
            End If
        Next
        ' Needed here because the CheckedChanged handlers were blocked while the saved states were
        ' applied.
        Call setSpreadColumnVisible()
        cls공통.spread키재정의(spread집계표, False)
        Return True
    End Function

    Private Sub setConfigValue()
        For Each chk As CheckBox In get설정항목()
            cls환경설정.setConfigString폴더별(chk.Name, CStr(chk.Checked), cls공통.getScrId(SCR_ID))
        Next
    End Sub

    ' 매입, 매출과 항목별 체크박스로 보이는 열을 정한다.
    Private Sub setSpreadColumnVisible()
        ' Quantity and unit-price columns need both their side (매입 or 매출) and their own checkbox.
        ' For example, 매출 on with 수량 off shows the sales amount but hides the sales quantity.
        With spread집계표.ActiveSheet
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.상품분류명).Visible = chk분류명.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.상품제조사).Visible = chk제조사.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.상품모델명).Visible = chk모델명.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.상품규격).Visible = chk규격.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.상품단위).Visible = chk규격.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.매입수량).Visible = chk매입.Checked And chk수량.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.평균매입단가).Visible = chk매입.Checked And chk단가.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.매입금액).Visible = chk매입.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.매출수량).Visible = chk매출.Checked And chk수량.Checked
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.평균매출단가).Visible = chk매출.Checked And chk단가.Checked
            ' Every column from 매출금액 through 매출이익율2, in the enum's numeric order, follows the 매출
            ' checkbox.
            For col As Integer = cls매입매출장.COL_LIST_집계표_거래처별_통합.매출금액 To cls매입매출장.COL_LIST_집계표_거래처별_통합.매출이익율2
                .Columns(col).Visible = chk매출.Checked
            Next
            ' The product code column is always hidden, but getValueSpreadRow기간별입출고집계표 still reads
            ' it.
            .Columns(cls매입매출장.COL_LIST_집계표_거래처별_통합.상품코드).Visible = False
        End With
    End Sub

    ' row행을 m_cls매입매출장에 옮긴다. 자료가 없는 행이면 False.
    Private Function getValueSpreadRow기간별입출고집계표(ByVal row As Integer) As Boolean
        With spread집계표.ActiveSheet
            ' Rejects -1 and anything at or past RowCount, so an empty grid returns False for row
            ' 0 and nothing is copied.
            If row < 0 Or row >= .RowCount Then Return False
            m_cls매입매출장.상품코드 = Trim(.Cells(row, cls매입매출장.COL_LIST_집계표_거래처별_통합.상품코드).Text)
            ' The text of the 거래처명 column is what setDialogItems later shows in lb상품명.
            m_cls매입매출장.상품마스터.상품명 = Trim(.Cells(row, cls매입매출장.COL_LIST_집계표_거래처별_통합.거래처명).Text)
        End With
        Return True
    End Function

    Private Sub setDialogItems()
        lb상품명.Text = m_cls매입매출장.상품마스터.상품명
    End Sub

    ''' <summary>
    ''' Handlers are blocked for the whole query. The cursor and m_bDoEvents are restored after the
    ''' Try, and the Catch does not rethrow, so they are reset even when loading fails.
    ''' </summary>
    Private Sub process검색()
        Dim 검색조건 As New cls매입매출장검색조건
        Dim 검색항목 As New List(Of String)
        Dim d카드수수료 As Double = 0

        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            g_작업환경.화면보호기_시작시간 = Date.Now()

            With 검색조건
                ' Only the date parts are used, so the time of day on the pickers does not affect
                ' the range.
                .시작일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                .검색어 = Trim(ed검색어.Text)
                .b매입 = chk매입.Checked
                .b매출 = chk매출.Checked
                .b분류별집계 = chk분류별소계.Checked
                .사업장코드 = cls공통.getSplitValue(cb사업장.Text, 1)
                ' b통합집계 is always True on this screen, selecting the combined purchase-and-sales
                ' layout whose columns setSpreadColumnVisible refers to.
                .b통합집계 = True
                .b거래처별_영업담당 = rb거래처별.Checked
                .b거래건별_영업담당 = rb거래건별.Checked
            End With

            Dim str고객담당자 As String = ""
            ' With "전체" (index 0) selected the manager filter stays an empty string.
            If cb영업담당자.SelectedIndex > 0 Then str고객담당자 = Trim(cb영업담당자.Text)
            ' The labels below read the row count and totals from 검색조건 after this call, so the
            ' loader writes them back into the same object it was given.
            m_cls매입매출장.loadSpread상품별매출손익집계표_거래처별_통합(SCR_ID, StatusBar2, spread집계표, 검색조건, chk품목별집계.Checked, str고객담당자, chk담당자별합계.Checked)
            ' Card fees for the same date range are returned through d카드수수료 and are not shown in
            ' the grid.
            Call New cls전표(SCR_ID).get카드수수료집계(검색조건.시작일자, 검색조건.종료일자, d카드수수료)
            lb자료개수.Text = Format(검색조건.n자료개수, "#,##0")
            lb매입금액합계.Text = cls작업환경.format_internal(검색조건.매입금액합계)
            lb매출금액합계.Text = cls작업환경.format_internal(검색조건.매출금액합계)
            lb매출원가합계.Text = cls작업환경.format_internal(검색조건.매출원가합계)
            lb매출손익합계.Text = cls작업환경.format_internal(검색조건.매출손익합계)
            lb매출손익율.Text = get손익율(검색조건.매출손익합계, 검색조건.매출원가합계)
            lb매출금액합계2.Text = cls작업환경.format_internal(검색조건.매출금액합계2)
            lb매출원가합계2.Text = cls작업환경.format_internal(검색조건.매출원가합계2)
            lb매출손익합계2.Text = cls작업환경.format_internal(검색조건.매출손익합계2)
            lb매출손익율2.Text = get손익율(검색조건.매출손익합계2, 검색조건.매출원가합계2)
            lb카드수수료합계.Text = cls작업환경.format_internal(d카드수수료)
            ' Profit after card fees, for example 1,000,000 profit less 30,000 fees is 970,000;
            ' against a cost of 4,000,000 that gives 24.25% on the next line.
            lb매출손익카드적용.Text = cls작업환경.format_internal(검색조건.매출손익합계 - d카드수수료)
            lb매출손익율3.Text = get손익율(검색조건.매출손익합계 - d카드수수료, 검색조건.매출원가합계)

            ' After each search the first row is loaded into the name label; an empty result
            ' leaves the label as it was.
            If getValueSpreadRow기간별입출고집계표(0) Then Call setDialogItems()
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ' 매출원가 대비 매출손익의 비율(%)
    Private Function get손익율(ByVal d손익 As Double, ByVal d원가 As Double) As String
        ' A zero cost returns an empty string instead of dividing. The absolute value keeps the
        ' sign of the profit: profit -250 on cost -1000 gives -25 with two decimals and a % sign.
        If d원가 = 0 Then Return ""
        Return cls작업환경.format_internal(d손익 / Math.Abs(d원가) * 100, 2) & "%"
    End Function

    ' 분류별로 모아 본다.
    Private Sub process분류별집계표()
        ' Always checks the category subtotal box and never unchecks it, with handlers blocked
        ' around the change, then re-queries with subtotals.
        m_bDoEvents = False
        chk분류별소계.Checked = True
        m_bDoEvents = True
        Call process검색()
    End Sub

    ' 기간의 매출원가를 다시 계산한 뒤 조회한다.
    Private Sub process매출원가재계산()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Recalculates the cost of sales for the picker period; the grid is refreshed only
            ' when this returns True.
            If New cls계정원장(SCR_ID).매출원가재계산(SCR_ID, dt시작일자.Value.Date, dt종료일자.Value.Date, True, True) Then
                Call process검색()
            End If
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ' 선택한 거래처의 매입매출 내역을 연다.
    Private Sub process상품별입출고내역()
        ' Space, double-click, the popup menu and the toolbar entry all open the client's trade
        ' detail screen this way.
        Call process거래처별매입매출내역()
    End Sub

    Private Sub process엑셀파일로저장()
        Try
            ' Exports the grid's current contents to an Excel file using the screen ID.
            cls인쇄.save엑셀파일(spread집계표, SCR_ID)
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process인쇄(ByVal b미리보기 As Boolean)
        Try
            ' Passing True shows a print preview; False prints through the print dialog.
            cls인쇄.printSpread(spread집계표, SCR_ID, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, b미리보기)
        Catch ex As Exception
            Call Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        ' Closing raises the Closing handler, which saves the checkbox states.
        Me.Close()
    End Sub
#End Region
End Class
