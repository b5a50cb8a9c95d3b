Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 2330: the cash book of a period (현금일보): the vouchers paid in cash or through a deposit account,
''' with the carried, daily, monthly and running balances.
''' </summary>
Partial Public Class DialogForm2330
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This string is the screen's identity for permissions via getScrId, the title, status
    ''' updates, error messages, the Excel file name and the print job name.
    ''' </summary>
    Public Const SCR_ID As String = "2330-현금 일보"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Becomes True only when Load fails before the form closes; it is public so a caller can read
    ''' it after Show.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>일월보고서.loadSpread현금일보 writes its total labels into column 4 and the amounts into columns 7 to 9.</summary>
    Private strFieldsArray() As String = {"거래일자", "전표번호", "전표종류", "거래처명", "적요", "수량", "단가", "입금금액", "출금금액", "현금잔액"}

    ''' <summary>
    ''' All input handlers return early while this is False. It turns True once initForms succeeds
    ''' and drops back to False during each search, so events raised while loading are ignored.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Lets only the first Activated maximize the form and load the data once.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Shared across searches; process검색 rewrites every condition field before each call to the
    ''' loader.
    ''' </summary>
    Private m_검색조건 As New cls전표검색조건
    Private m_사용권한 As New cls사용권한("")

#Region "초기화"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' A single TextCellType is shared by all columns, which are locked and not sortable, keeping
    ''' the sheet read-only in the loader's row order.
    ''' </summary>
    Private Sub initFirstSpread()
        Dim ct As New TextCellType
        With spread현금일보.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).AllowAutoSort = False
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' In strFieldsArray order these are 수량, 단가, 입금금액, 출금금액 and 현금잔액, the numeric columns.
            For Each i As Integer In New Integer() {5, 6, 7, 8, 9}
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
        End With
        spread현금일보.AllowCellOverflow = True
        cls공통.spread키재정의(spread현금일보, False)
    End Sub

    ''' <summary>
    ''' Export, preview and print change together; 닫기 is left enabled.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        utbm1.Tools("미리보기").SharedProps.Enabled = bVal
        utbm1.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Output is disabled before the check. An unreadable permission record or a deny right throws
    ''' into Load's handler, which closes the form. Print or full rights re-enable all three tools.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            If .have인쇄권한() Or .have모든권한() Then enableAllButton(True)
        End With
    End Sub

    ''' <summary>
    ''' The permission check comes first so nothing loads for a refused user. The combo must hold
    ''' items before SelectedIndex 0, and both dates start at the work date, giving a one-day first
    ''' search.
    ''' </summary>
    Private Sub initForms()
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        initFirstSpread()
        cls전표.load전표종류(SCR_ID, cb전표종류)
        cb전표종류.SelectedIndex = 0
        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자
    End Sub
#End Region

#Region "검색"
    ''' <summary>
    ''' The cursor reset and m_bDoEvents = True sit after the Try block, so a failed load still
    ''' leaves the form usable.
    ''' </summary>
    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            With m_검색조건
                .거래일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                ' The voucher type is cut from the combo text with getSplitValue index 1, so the
                ' text produced by load전표종류 must keep that part.
                .전표종류 = cls공통.getSplitValue(cb전표종류.Text, 1)
                .str검색어 = Trim(ed검색어.Text)
            End With
            ' The column count passed is strFieldsArray.Length and columns follow the array order;
            ' the alignment indexes above rely on it.
            loadSpread현금일보(spread현금일보, strFieldsArray, strFieldsArray.Length, m_검색조건, lb자료개수)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub
#End Region

#Region "엑셀저장"
    ''' <summary>
    ''' This guard repeats the permission result. On a failed license check, an empty key raises the
    ''' registration message; any other key reaches the wrong-key Throw.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                If g_작업환경.인증키 = "" Then
                    Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                        "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
                End If
                Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                    "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
            End If
            ' The path is the output folder plus SCR_ID, the start date and today's date in
            ' parentheses; the same start date saved twice on one day gives the same name.
            Dim strXlsFile As String = cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + dt시작일자.Value.ToShortDateString _
                                       + "(" + System.DateTime.Now.ToShortDateString + ")" + ".xls"
            ' Every sheet is unprotected before export and stays unprotected afterwards.
            For j As Integer = 0 To spread현금일보.Sheets.Count - 1
                spread현금일보.Sheets(j).Protect = False
            Next j
            spread현금일보.SaveExcel(strXlsFile)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region "인쇄"
    ''' <summary>
    ''' Used by F9, preview and print. The report printer is set only when valid, the print dialog
    ''' is always shown, and only the active sheet prints.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread현금일보.ActiveSheet.PrintInfo
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread현금일보.PrintSheet(spread현금일보.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub
#End Region

    Private Sub DialogForm2330_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm2330_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' The first activation maximizes the form and runs the search; Closing and Deactivate reset
    ''' the same status entry.
    ''' </summary>
    Private Sub DialogForm2330_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    ''' <summary>
    ''' A failure in initForms, including a permission refusal, sets the flag, shows the error and
    ''' closes the form without enabling input.
    ''' </summary>
    Private Sub DialogForm2330_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            initForms()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Return
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub DialogForm2330_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Each Case string must match a tool key used in enableAllButton and the toolbar.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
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

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub
        If e.KeyCode = Keys.Enter Then process검색()
    End Sub
End Class
