' Shows the daily summary sheet (일계표) for a chosen transaction date and can recompute the account
' daily totals (일마감) for that date. On load, permissions are checked first, and a denial or
' missing permission record throws so the form closes. The form then initializes its controls and,
' if the day is reported as not closed, runs the closing inside a database transaction before
' filling the spread. Later, date changes reload the sheet, and toolbar clicks drive export, print
' and preview, closing, and closing the form. The m_bDoEvents flag mutes the date and toolbar
' handlers while loading or closing work is running.
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Math
Imports System.ComponentModel

Imports merchant
Imports merchant.commLib.utils
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports merchant.cmbLib


Imports merchant.commLib
Imports merchant.commLib.utils.fileUtils
Public Class DailySummaryForm
    ''' <summary>
    ''' Serves as the window-title key, the print job name, the work-status key, the export
    ''' file-name prefix and the error source, and getScrId derives the permission screen number
    ''' from it.
    ''' </summary>
    Public Const ScreenId As String = "3210-일계표"

#Region "멤버변수"
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set only when Load fails, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    Dim m_계정일계 As cls계정일계 = New cls계정일계("")
    Dim m_일계표 As cls일계표 = New cls일계표

    ''' <summary>
    ''' Stays False until Load succeeds and during process일마감, so setting dt거래일자.Value in initFirst
    ''' does not trigger an early search through ValueChanged.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    Dim m_사용권한 As cls사용권한 = New cls사용권한("")
    ''' <summary>
    ''' Re-entry guard for the Excel export.
    ''' </summary>
    Private bRun As Boolean = False

#End Region

#Region "초기화"

    Private Sub initFirst()
        cls공통.set윈도우제목(Me, ScreenId)
        dt거래일자.Value = g_작업환경.작업일자
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    ''' <summary>
    ''' The colour styling is applied only when the authentication key is not valid, while the
    ''' locking, disabled sorting and alignment of columns 0 to 4 are always applied.
    ''' </summary>
    Private Sub initFirstSpread()
        Dim i As Integer
        Dim focusedMap As InputMap
        Dim key As Keystroke

        ''스프레드관련------------------------
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            With spread일계표.ActiveSheet
                .GrayAreaBackColor = System.Drawing.Color.White
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                For i = 0 To 4
                    .Columns(i).BackColor = System.Drawing.Color.LightPink
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next
            End With
        End If

        For i = 0 To 4
            spread일계표.ActiveSheet.Columns.Item(i).Locked = True
            spread일계표.ActiveSheet.Columns.Item(i).AllowAutoSort = False
            spread일계표.ActiveSheet.Columns.Item(i).VerticalAlignment = CellVerticalAlignment.Center
        Next i
        spread일계표.AllowCellOverflow = True

        ' Escape, F2, F3, F4 and Enter are all mapped to CancelEditing in the focused spread.
        focusedMap = spread일계표.GetInputMap(InputMapMode.WhenFocused)

        key = New Keystroke(Keys.Escape, Keys.None)
        focusedMap.Put(key, SpreadActions.CancelEditing)

        key = New Keystroke(Keys.F2, Keys.None)
        focusedMap.Put(key, SpreadActions.CancelEditing)

        key = New Keystroke(Keys.F3, Keys.None)
        focusedMap.Put(key, SpreadActions.CancelEditing)

        key = New Keystroke(Keys.F4, Keys.None)
        focusedMap.Put(key, SpreadActions.CancelEditing)

        key = New Keystroke(Keys.Enter, Keys.None)
        focusedMap.Put(key, SpreadActions.CancelEditing)

    End Sub

    Private Sub initDialogItems()
        StatusBar.Panels(0).Text = ""
    End Sub

#End Region

#Region "사용권한"
    Private Sub setToolTips()
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        ToolbarsManager.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
        ToolbarsManager.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
        ToolbarsManager.Tools("일마감").SharedProps.ToolTipText = "계정과목의 일계를 계산합니다."
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("일마감").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' All four tools start disabled and each grant only enables more, so 미리보기 becomes usable only
    ''' through have모든권한; a denial or an unreadable permission record throws to Load, which closes
    ''' the form.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 Then
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have인쇄권한 Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If

                If .have마감작업 Then
                    ToolbarsManager.Tools("일마감").SharedProps.Enabled = True
                End If

                If .have모든권한 Then
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
#End Region

#Region "화면초기화"


    Private Sub initForms()
        ''사용권한체크
        setAuthority()
        initFirst()
        initFirstSpread()
        initDialogItems()
    End Sub

#End Region

#Region "검색"
    ''' <summary>
    ''' Errors are shown here and not rethrown, so callers such as process일마감 continue even if
    ''' loading fails; the cursor is restored after the Try in every case.
    ''' </summary>
    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Now

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            With m_일계표
                .거래일자 = dt거래일자.Value
                .loadSpread일계표(ScreenId, spread일계표)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub
#End Region

#Region "엑셀저장"
    Private Sub process엑셀파일로저장()
        Try


            ' Repeats the permission check through the tool's enabled state.
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Sub
            End If


            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                Dim msg As String
                If g_작업환경.인증키 = "" Then
                    msg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                        "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    msg = "잘못된 인증키입니다." + vbCrLf + _
                    "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(msg)
            End If

            ' If bRun is already True, Return leaves the sub without reaching the reset after End
            ' Try. Failures thrown before this point still end at that reset.
            If bRun Then Return
            bRun = True

            ' Builds a name such as 출력문서폴더\3210-일계표_<trade date>(<today>).xls, with both dates in
            ' the current short-date format.
            Dim strXlsFile As String = cls작업환경.출력문서폴더 + "\" + ScreenId + "_" _
                                                    + dt거래일자.Value.ToShortDateString _
                                                    + "(" + System.DateTime.Now.ToShortDateString + ")" + ".xls"
            With spread일계표
                Dim j As Integer
                ' Every sheet is unprotected before SaveExcel runs.
                For j = 0 To .Sheets.Count - 1
                    .Sheets(j).Protect = False
                Next j
            End With
            spread일계표.SaveExcel(strXlsFile)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        bRun = False

    End Sub

#End Region

#Region "인쇄"

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        ''사용권한 check
        If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

        With spread일계표.ActiveSheet.PrintInfo
            ' Without a valid configured printer name, the PrintInfo printer is left unchanged.
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명

            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = ScreenId
        End With

        spread일계표.PrintSheet(spread일계표.ActiveSheetIndex)
    End Sub
#End Region

#Region "마감작업"
    ''' <summary>
    ''' bCommitted starts True and then takes the result of commitTrans, so a commit that returns
    ''' False without throwing is still rolled back after the Try.
    ''' </summary>
    Private Sub process일마감()
        Dim bCommitted As Boolean = True
        Dim bTransBegan As Boolean = False

        Try
            ''사용권한 check
            If ToolbarsManager.Tools("일마감").SharedProps.Enabled = False Then Exit Sub

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            m_bDoEvents = False

            DatabaseManager.beginTrans()
            bTransBegan = True

            m_계정일계.거래일자 = dt거래일자.Value
            m_계정일계.일마감(ScreenId, False, StatusBar)

            bCommitted = DatabaseManager.commitTrans()

            ' This call sits after the commit and handles its own errors, so a failed reload
            ' cannot roll back a closing that already committed.
            process검색()
        Catch ex As Exception
            bCommitted = False

            ' bTransBegan is cleared after the rollback so the check after the Try does not roll
            ' back a second time.
            If bTransBegan Then DatabaseManager.rollbackTrans()
            bTransBegan = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached only when no exception occurred but commitTrans reported failure.
        If bTransBegan And Not bCommitted Then
            DatabaseManager.rollbackTrans()
        End If

        m_bDoEvents = True
        Me.Cursor = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

#Region "화면용 Utility"


    Private Sub process닫기()
        Me.Close()
    End Sub

#End Region

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Closing and Deactivate both clear this screen's work-status text.
    ''' </summary>
    Private Sub frm3210_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frm3210_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' Each activation resets the screen-saver timer. The form is maximized only on the first
    ''' activation, which is tracked by m_bFirstRun.
    ''' </summary>
    Private Sub frm3210_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(ScreenId, "")

        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
        End If
    End Sub

    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Here bCommitted only marks that a transaction was begun, so the Catch rolls back only in
    ''' that case.
    ''' </summary>
    Private Sub frm3210_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bCommitted As Boolean = False
        Dim 일마감여부 As String
        Dim ex As Exception

        m_bDoEvents = False
        Try
            initForms()
            ' The closing runs automatically only when get일마감여부 returns False and reports "N" for
            ' the date; otherwise the sheet is loaded as stored.
            If Not m_계정일계.get일마감여부(dt거래일자.Value, 일마감여부) Then
                If 일마감여부 = "N" Then
                    DatabaseManager.beginTrans()
                    bCommitted = True
                    m_계정일계.거래일자 = dt거래일자.Value

                    m_계정일계.일마감(ScreenId, False, StatusBar)

                    DatabaseManager.commitTrans()
                End If
            End If
            process검색()
        Catch ex
            If bCommitted Then
                DatabaseManager.rollbackTrans()
            End If
            bCommitted = False
            m_b오류발생 = True

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            ' Return skips the line that enables m_bDoEvents, so events stay muted while the form
            ' closes.
            Me.Close()
            Return

        End Try
        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Each date change reloads the sheet once loading is finished.
    ''' </summary>
    Private Sub dt거래일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged

        If Not m_bDoEvents Then Exit Sub
        process검색()

    End Sub

    ''' <summary>
    ''' Every tool action is ignored while m_bDoEvents is False. Exceptions that escape an action
    ''' are shown here.
    ''' </summary>
    Private Sub tb1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Try
            Select Case e.Tool.Key

                Case "엑셀파일로저장"
                    process엑셀파일로저장()
                Case "미리보기"
                    process인쇄(True)
                Case "인쇄"
                    process인쇄()
                Case "일마감"
                    process일마감()
                Case "닫기"
                    process닫기()
            End Select

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread일계표_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread일계표.LeaveCell
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
End Class
