' Shows a date-driven table in a spreadsheet grid, with Excel export, preview and print. Load runs
' setAuthority, then the date and colour setup, then grid styling, then a first search. Each later
' date change re-runs the search through the shared cls월계표 object. The m_bDoEvents flag keeps date
' and toolbar events silent until loading has finished. Every toolbar action also checks whether
' its own button is enabled, so the permission result from setAuthority gates work even if an
' event fires anyway.
Option Strict Off
Option Explicit On

Public Class DialogForm3220
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "3220-월계표"
    Public m_strCallerID As String = ""

    ''' <summary>
    ''' Set to True only when Load fails, just before the form closes itself, so code holding the
    ''' form can tell that it never opened properly.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Private m_계정일계 As New cls계정일계("")
    Private m_월계표 As New cls월계표

    ''' <summary>
    ''' Stays False while Load sets the date picker, so ValueChanged does not run a second search.
    ''' It stays False for good if Load fails.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False

    Dim m_사용권한 As New cls사용권한("")

    Private Sub initFirst()

        dt거래일자.Value = g_작업환경.작업일자

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub
    Private Sub initFirstSpread()

        '환경설정 인증용 
        If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
            With spread월계표.ActiveSheet
                '필수사항
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상

                .GrayAreaBackColor = System.Drawing.Color.White

                For n As Int32 = 0 To 4
                    .Columns(n).BackColor = Color.LightPink
                    .Columns(n).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next
            End With
        End If

        For n As Int32 = 0 To 4
            With spread월계표.ActiveSheet
                .Columns(n).Locked = True
                .Columns(n).AllowAutoSort = False
                .Columns(n).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            End With
        Next
        spread월계표.AllowCellOverflow = True
        '공통 Property 

        cls공통.spread키재정의(spread월계표, False)

    End Sub

	Private Sub initDialogItems()
        StatusBar2.Panels(0).Text = ""

	End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        tb1.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        tb1.Tools("미리보기").SharedProps.Enabled = bVal
        tb1.Tools("인쇄").SharedProps.Enabled = bVal

        tb1.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        tb1.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
        tb1.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄

    End Sub

    ''' <summary>
    ''' If no permission record is read, every button stays disabled. Print permission enables Excel
    ''' and print but not preview. Full permission enables all three.
    ''' </summary>
    Private Sub setAuthority()

        '초기에 모두 Disable 한다. 
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID) '적절한번호 찾아서.
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                ' This exception is not caught here. It reaches the Try in Load, which shows it
                ' and closes the form.
                If .have거부권한() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

                '허가권한 
                If .have인쇄권한() Then
                    tb1.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    tb1.Tools("인쇄").SharedProps.Enabled = True
                End If

                If .have모든권한() Then
                    enableAllButton(True)
                End If
            End If

        End With
    End Sub
    Private Sub initForms()

        ' This runs first so that a refusal aborts loading before any grid setup or search
        ' happens.
        setAuthority()

        initFirst()
        initFirstSpread()

        initDialogItems()

    End Sub

    ''' <summary>
    ''' Errors are shown to the user and not rethrown, so a failed search leaves the form open. The
    ''' cursor reset after the Try runs in both cases.
    ''' </summary>
    Private Sub process검색()
        Try
            '화면보호기 시간 reset
            g_작업환경.화면보호기_시작시간 = Now

            Me.Cursor = Cursors.WaitCursor
            m_월계표.거래일자 = dt거래일자.Value

            m_월계표.loadSpread월계표(SCR_ID, spread월계표)


        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process엑셀파일로저장()
        Try
            If tb1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            '환경설정 인증용 
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim sMsg As String = ""
                If g_작업환경.인증키 = "" Then
                    sMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                            "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    sMsg = "잘못된 인증키입니다." & vbCrLf & _
                            "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If

                Throw New Exception(sMsg)
            End If

            ' The name joins the output folder, the screen id, the selected date and today's date.
            ' Exporting again on the same day with the same date overwrites the earlier file.
            Dim sFileName As String = cls작업환경.출력문서폴더 & "\" & SCR_ID & "_" & dt거래일자.Value.ToShortDateString & "(" & Now.ToShortDateString & ").xls"
            With spread월계표
                Dim i As Int32
                ' Protection is turned off on every sheet before SaveExcel is called.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With
            spread월계표.SaveExcel(sFileName)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If tb1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

        With spread월계표.ActiveSheet

            With .PrintInfo
                ' An unrecognised configured printer name is skipped, so the print dialog opens on
                ' its default choice.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .Printer = g_작업환경.일반보고서_프린터명
                End If


                .Preview = b미리보기
                .ShowPrintDialog = True

                .JobName = SCR_ID

            End With
        End With
        ' Only the active sheet is printed, both for preview and for printing.
        spread월계표.PrintSheet(spread월계표.ActiveSheetIndex)

    End Sub
    Private Sub process일마감()
        Dim b성공 As Boolean = True
        Dim bCallerExists As Boolean = False
        Try
            If tb1.Tools("일마감").SharedProps.Enabled = False Then Exit Sub
            Me.Cursor = Cursors.WaitCursor

        Catch ex As Exception
            b성공 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub
   
    ''' <summary>
    ''' Closing and deactivating both send the same empty status for this screen id.
    ''' </summary>
    Private Sub frm3220_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    Private Sub frm3220_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        '화면보호기 시간 reset
        g_작업환경.화면보호기_시작시간 = Now
    End Sub

    ''' <summary>
    ''' Makes sure the form is maximized only on its first activation and not every time it regains
    ''' focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    Private Sub frm3220_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        '화면보호기 시간 reset
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")

        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
        End If

    End Sub


	''' <summary>
	''' m_bDoEvents is cleared at the start, because initFirst sets the date picker value, which
	''' raises ValueChanged.
	''' </summary>
	Private Sub frm3220_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False

        Try
            initForms()

            process검색()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            ' The exit skips the line that re-enables events, so no handler runs while the form is
            ' closing.
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub dt거래일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged
        If m_bDoEvents = False Then Exit Sub

        process검색()
    End Sub

    
    ''' <summary>
    ''' Unknown keys fall through the Select without any action. Each process method checks its own
    ''' button's enabled state before doing any work.
    ''' </summary>
    Private Sub tb1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles tb1.ToolClick
        If m_bDoEvents = False Then Exit Sub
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
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub

   
    ''' <summary>
    ''' Moving between cells counts as user activity, in the same way as mouse movement over the
    ''' form.
    ''' </summary>
    Private Sub spread월계표_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread월계표.LeaveCell
        '화면보호기 시간 reset
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
End Class
