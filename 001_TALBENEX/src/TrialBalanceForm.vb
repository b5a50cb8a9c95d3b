''' <summary>
''' Shows a balance sheet for a chosen date range in the spread control, filled by
''' m_시산표.loadSpread시산표, and lets the user export it to an .xls file, print it or preview it. On
''' load, initForms applies the user's rights, colours and locks the spread, and sets the date
''' range; process검색 then runs once. The Excel, print and preview toolbar buttons are enabled only
''' through setAuthority, and each action checks its button's Enabled state again before running.
''' The m_bDoEvents flag keeps the toolbar, button, checkbox and date handlers inert until loading
''' succeeds, and while one handler changes another control's value.
''' </summary>
Public Class TrialBalanceForm
    Inherits System.Windows.Forms.Form
    '-----------------------------------------------------------------------------------------------------------
    ' 화  면 명: 합계잔액시산표
    ' 화면  ID: 3230
    '-----------------------------------------------------------------------------------------------------------
#Region "선언부"
    ''' <summary>
    ''' SCR_ID is used as the window title, the print job name, the export file prefix and the
    ''' status key; getScrId derives the screen number from it for the rights lookup.
    ''' </summary>
    Public Const SCR_ID As String = "3230-합계잔액시산표" ' 화면의 아이디
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    'UAP 클래스 선언
    Dim m_계정일계 As cls계정일계 = New cls계정일계("")
    Dim m_시산표 As cls시산표 = New cls시산표()

    ''' <summary>
    ''' Stays False while the form loads, so the date changes made by initFirst do not run the
    ''' handlers; it becomes True only when Load finishes without an exception.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_사용권한 As cls사용권한 = New cls사용권한("")
#End Region

#Region "초기화작업 관련 함수"
    ''' <summary>
    ''' Sets both pickers to the work date, then moves the start back to day 1 of the same month and
    ''' year, so the default range covers the month up to the work date.
    ''' </summary>
    Private Sub initFirst()
        ' 타이틀 바를 설정한다.
        cls공통.set윈도우제목(Me, SCR_ID)

        ' 첫번째 날자를 설정한다.
        dt종료일자.Value = g_작업환경.작업일자
        dt시작일자.Value = g_작업환경.작업일자

        dt시작일자.Value = DateTime.Parse(Format(dt시작일자.Value.Year, "0000") & "-" & Format(dt시작일자.Value.Month, "00") & "-01")
    End Sub

    Private Sub initFirstSpread()
        Dim i As Integer
        ' 인증받지 않은 경우 Back Color 설정
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            With spread시산표.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = System.Drawing.Color.White

                For i = 0 To 4
                    .Columns(i).BackColor = Color.LightPink
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next
            End With
        End If

        ' Columns 0 to 4 are locked and cannot be auto-sorted whether or not the key is valid, so
        ' the spread must have at least five columns.
        For i = 0 To 4
            spread시산표.ActiveSheet.Columns(i).Locked = True
            spread시산표.ActiveSheet.Columns(i).AllowAutoSort = False
            spread시산표.ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Next

        spread시산표.AllowCellOverflow = True
        cls공통.spread키재정의(spread시산표, False)

    End Sub

    Private Sub initDialogItems()
        StatusBar.Panels(0).Text = ""
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        Toolbars.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        Toolbars.Tools("인쇄").SharedProps.Enabled = bVal
        Toolbars.Tools("미리보기").SharedProps.Enabled = bVal
    End Sub


    ''' <summary>
    ''' A refusal right throws here; the exception passes through initForms to Load's Catch, which
    ''' closes the form. If no rights record is read, the three buttons keep the state set in the
    ''' designer.
    ''' </summary>
    Private Sub setAuthority()
        Dim clsUtil As cls사용권한
        clsUtil = m_사용권한
        clsUtil.화면번호 = cls공통.getScrId(SCR_ID)
        clsUtil.사용자아이디 = g_작업환경.작업자아이디
        If clsUtil.read사용권한레코드 Then
            If clsUtil.have거부권한 Then
                Throw New System.Exception("이 기능은 사용할 수 없습니다. " & _
                                           "프로그램 관리자에게 문의하여 주십시오.")
            Else
                If clsUtil.have인쇄권한 Then
                    Toolbars.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Toolbars.Tools("인쇄").SharedProps.Enabled = True
                    Toolbars.Tools("미리보기").SharedProps.Enabled = True
                End If
                If clsUtil.have모든권한 Then
                    Me.enableAllButton(True)
                End If
            End If
        End If
        clsUtil = Nothing
    End Sub

    Private Sub initForms()
        ' Rights are checked first, so a refused user never reaches the spread setup or the first
        ' search.
        setAuthority()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        Call initFirst()
        Call initFirstSpread()
        Call initDialogItems()
    End Sub

#End Region

#Region "화면조회 관련 함수"

    ''' <summary>
    ''' Errors are reported here and not rethrown, so a failed search does not close the form during
    ''' Load; the cursor is reset after the Try in both cases.
    ''' </summary>
    Private Sub process검색()
        Try
            ' Each user action stores the current time in 화면보호기_시작시간, as the mouse, activation and
            ' cell-leave handlers do.
            g_작업환경.화면보호기_시작시간 = Now()
            Me.Cursor = Cursors.WaitCursor
            m_시산표.시작일자 = dt시작일자.Value
            m_시산표.종료일자 = dt종료일자.Value
            m_시산표.loadSpread시산표(SCR_ID, spread시산표, chk기초잔액포함.Checked)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Process... 관련 함수"
    Private Sub process엑셀파일로저장()
        Try
            ' Returns silently when the button is disabled, so the rights applied by setAuthority
            ' also hold if this method is reached without a click.
            If Not Toolbars.Tools("엑셀파일로저장").SharedProps.Enabled Then Return
            ' An empty key and a key that fails validation give different messages; both stop the
            ' export before any file is written.
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                If g_작업환경.인증키 = "" Then
                    Throw New System.Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                                   "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
                Else
                    Throw New System.Exception("잘못된 인증키입니다." & vbCrLf & _
                                   "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
                End If
            End If

            ' The name joins the output folder, SCR_ID, the start and end dates, today's short
            ' date and the time as HH.mm.ss.
            Dim strFNm As String = cls작업환경.출력문서폴더 & "\" & _
                        SCR_ID & "_" & _
                        dt시작일자.Value.ToShortDateString & "_" & _
                        dt종료일자.Value.ToShortDateString & "_" & _
                        DateTime.Now.ToShortDateString & "_" & _
                        Format(DateTime.Now.Hour, "00") & "." & _
                        Format(DateTime.Now.Minute, "00") & "." & _
                        Format(DateTime.Now.Second, "00") & ".xls"

            Dim i As Integer
            With spread시산표
                ' Protection is turned off on every sheet before SaveExcel writes the file.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next i
            End With
            spread시산표.SaveExcel(strFNm)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The configured printer is applied only if cls인쇄 accepts its name; otherwise PrintInfo keeps
    ''' its current printer. The dialog is always shown, and only the active sheet is printed.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If Not Toolbars.Tools("인쇄").SharedProps.Enabled Then Return
        With spread시산표.ActiveSheet.PrintInfo
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                .Printer = g_작업환경.일반보고서_프린터명
            End If
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread시산표.PrintSheet(spread시산표.ActiveSheetIndex)
    End Sub


    ''' <summary>
    ''' Checks only whether the 일마감 tool is enabled and shows the wait cursor; no other work is
    ''' done, and the cursor is reset after the Try.
    ''' </summary>
    Private Sub process일마감()
        Dim bShow As Boolean = True
        Dim b등록불가 As Boolean = False

        Try
            If Toolbars.Tools("일마감").SharedProps.Enabled = False Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
        Catch ex As Exception
            bShow = False ' 컨트롤 변수값이 변화되지 않도록 한다.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

#End Region

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub
#End Region

#Region "디자인 화면 이벤트 관련 함수"
    ''' <summary>
    ''' The Closing, Deactivate and Activated handlers each call update작업상태 with SCR_ID and an empty
    ''' string.
    ''' </summary>
    Private Sub frm3230_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")

    End Sub

    Private Sub frm3230_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Now()
    End Sub

    Private Sub frm3230_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now()
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm3230_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.m_bDoEvents = False
        Try
            Call initForms()

            Call process검색()
        Catch ex As System.Exception
            ' The flag is set before Close; m_bDoEvents stays False, so no handler runs while the
            ' form is closing.
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Return
        End Try

        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Dispatches on the tool key; unknown keys are ignored, and errors from any action are shown,
    ''' not rethrown.
    ''' </summary>
    Private Sub tb1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles Toolbars.ToolClick
        If Not Me.m_bDoEvents Then Return
        Try
            Select Case e.Tool.Key
                Case "엑셀파일로저장"
                    process엑셀파일로저장()
                Case "미리보기"
                    process인쇄(True)
                Case "인쇄"
                    process인쇄(False)
                Case "일마감"
                    process일마감()
                Case "닫기"
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn집계_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn집계.Click
        If Not Me.m_bDoEvents Then Return
        process검색()
    End Sub

    ''' <summary>
    ''' When checked, the start date is set to 1 January of the end date's year and its picker is
    ''' disabled; when unchecked, it is set to day 1 of the end date's month and the picker is
    ''' enabled again.
    ''' </summary>
    Private Sub chk기초잔액포함_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk기초잔액포함.CheckedChanged
        If Not Me.m_bDoEvents Then Return
        dt시작일자.Enabled = Not (chk기초잔액포함.Checked)
        If chk기초잔액포함.Checked Then
            dt시작일자.Value = DateTime.Parse(Format(dt종료일자.Value.Year, "0000") + "-01-01")
        Else
            dt시작일자.Value = DateTime.Parse(Format(dt종료일자.Value.Year, "0000") & "-" & Format(dt종료일자.Value.Month, "00") & "-01")

        End If
    End Sub

    Private Sub dt시작일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt시작일자.ValueChanged
        If Not Me.m_bDoEvents Then Return
        If dt시작일자.Value.Year <> dt종료일자.Value.Year Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The flag is cleared so that setting the start date here does not run this form's handlers
    ''' again.
    ''' </summary>
    Private Sub dt종료일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt종료일자.ValueChanged
        If Not Me.m_bDoEvents Then Return
        Try
            m_bDoEvents = False
            ' Only with the checkbox checked: if the end date moves to another year, the start
            ' keeps its month and day in the new year. For example, a start of 1 January followed
            ' by an end in the next year becomes 1 January of that year.
            If chk기초잔액포함.Checked Then
                If dt시작일자.Value.Year <> dt종료일자.Value.Year Then
                    ' Parse throws for a day that does not exist in the target year; the empty
                    ' Catch then leaves the start date unchanged.
                    dt시작일자.Value = DateTime.Parse(Format(dt종료일자.Value.Year, "0000") & "-" & Format(dt시작일자.Value.Month, "00") & "-" & Format(dt시작일자.Value.Day, "00"))
                End If
            End If
        Catch ex As Exception

        End Try
        ' The flag is restored after the Try, so an exception cannot leave the handlers disabled.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Leaving a cell counts as user activity for the stored time.
    ''' </summary>
    Private Sub spread시산표_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread시산표.LeaveCell
        g_작업환경.화면보호기_시작시간 = Now()
    End Sub

#End Region


End Class
