Option Strict Off
Option Explicit On

''' <summary>
''' 3006: the month-end close (월마감 작업) of a month through cls계정일계.월마감_종합 (month totals of the
''' accounts, goods and clients, current balances, stock and receivables), with the month's summary
''' (월계표) shown before and after.
''' </summary>
Partial Public Class DialogForm3006
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "3006-월마감 작업"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Stays False while loading or searching, so the handlers ignore input during that time.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_bFirstRun As Boolean = True
    Private m_계정일계 As New cls계정일계("")
    ''' <summary>
    ''' Holds the month for which loadSpread월계표 draws the summary. process검색 sets it before each
    ''' load.
    ''' </summary>
    Private m_월계표 As New cls월계표
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub setAuthority()
        For Each strKey As String In New String() {"월마감", "엑셀파일로저장", "인쇄"}
            utbm1.Tools(strKey).SharedProps.Enabled = False
        Next
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            ' Running the month close requires the edit right or full rights.
            utbm1.Tools("월마감").SharedProps.Enabled = .have수정권한() Or .have모든권한()
            utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
            utbm1.Tools("인쇄").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
        End With
    End Sub

    Public Function initForms() As Boolean
        ' Permission is checked first, so a refused user fails before layout and Load closes the
        ' form.
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        ' The summary draws its own title and column heads into the sheet.
        With spread월계표.ActiveSheet
            .ColumnHeader.Visible = False
            .RowHeader.Visible = False
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).Locked = True
            Next
        End With
        ' Long text such as the title written into one cell may spill into the empty cells beside
        ' it.
        spread월계표.AllowCellOverflow = True
        ' Only year and month are shown, but Value still holds a full date, the working date by
        ' default.
        dt처리연월.Format = DateTimePickerFormat.Custom
        dt처리연월.CustomFormat = "yyyy-MM"
        dt처리연월.Value = g_작업환경.작업일자
        Return True
    End Function

    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' Passes the picked date, time dropped. Which day of the month is left to
            ' loadSpread월계표.
            m_월계표.거래일자 = dt처리연월.Value.Date
            m_월계표.loadSpread월계표(SCR_ID, spread월계표)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub process월마감()
        If utbm1.Tools("월마감").SharedProps.Enabled = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The close always gets the first of the picked month, so a value on the 17th becomes the
        ' 1st of that month.
        m_계정일계.월마감_종합(SCR_ID, New Date(dt처리연월.Value.Year, dt처리연월.Value.Month, 1))
        Me.Cursor = Cursors.Default
        ' Reloads the summary so it shows the figures after the close.
        process검색()
    End Sub

    Private Sub process엑셀파일로저장()
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        ' Export requires a valid authentication key, with separate messages for a missing key and
        ' a rejected one.
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        spread월계표.ActiveSheet.Protect = False
        ' The file name uses year and month only, so a second export of the same month goes to the
        ' same name.
        spread월계표.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + Format(dt처리연월.Value, "yyyy-MM") + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread월계표.ActiveSheet.PrintInfo
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            ' Prints without headers, matching the screen, where the summary draws its own heads.
            .ShowColumnHeaders = False
            .ShowRowHeaders = False
            .JobName = SCR_ID
        End With
        spread월계표.PrintSheet(spread월계표.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' If initForms throws, the form is marked as failed and closed, and input stays disabled.
    ''' </summary>
    Private Sub DialogForm3006_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            initForms()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Every activation refreshes the screen-saver timer and the work status. Only the first one
    ''' loads the summary.
    ''' </summary>
    Private Sub DialogForm3006_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm3006_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm3006_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Exceptions from the close, export or printing are caught and shown here.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "월마감" : process월마감()
                Case "엑셀파일로저장" : process엑셀파일로저장()
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄()
                Case "닫기" : process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        process검색()
    End Sub
End Class
