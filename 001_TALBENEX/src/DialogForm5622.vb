Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 5622: purchases and sales by salesperson over all sites or one (영업사원별 매입매출 집계표(통합)), per client
''' or per salesperson, through cls거래처별매입매출실적표.loadSpread거래처별매입매출실적표_영업담당자별_통합.
''' </summary>
Partial Public Class DialogForm5622
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SCR_ID supplies the title, the permission screen number, the work-state key, the print job
    ''' name and the Excel file name prefix.
    ''' </summary>
    Public Const SCR_ID As String = "5622-영업사원별 매입매출 집계표(통합)"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' A caller may set this period before showing the form. An unset Date field is 0001-01-01,
    ''' which is why initForms tests for year 1.
    ''' </summary>
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date

    ''' <summary>
    ''' This gate stays False during loading and searching, so key, toolbar and button events are
    ''' ignored until each of those finishes.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' The report object keeps the criteria of the last search. It also returns the row count and
    ''' the sales, purchase and profit totals that process검색 shows.
    ''' </summary>
    Private m_실적표 As New cls거래처별매입매출실적표
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The tools are disabled first and are enabled only when the user has print or all rights. If
    ''' there is no permission record or there is a deny right, the method throws, and Load closes
    ''' the form.
    ''' </summary>
    Private Sub setAuthority()
        utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False
        utbm1.Tools("인쇄").SharedProps.Enabled = False
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
            utbm1.Tools("인쇄").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
        End With
    End Sub

    ''' <summary>
    ''' The loop first makes every column a locked text column and right-aligns column 5 onward. The
    ''' later assignments then replace the text type with the amount type on columns 5, 8, 11, 12
    ''' and 13 and with the ratio type on columns 6 and 9. Running them in that order keeps these
    ''' overrides in place. Columns 7 and 10 stay loaded but hidden.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim ct As New CellType.TextCellType
        Dim num금액 As New CellType.NumberCellType
        Dim num비율 As New CellType.NumberCellType
        cls공통.setNumCellValue(num금액, 0)
        cls공통.setNumCellValue(num비율, 2)
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        With spread매입매출집계표.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                If i >= 5 Then .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            For Each i As Integer In New Integer() {5, 8, 11, 12, 13}
                .Columns(i).CellType = num금액
            Next
            .Columns(6).CellType = num비율
            .Columns(9).CellType = num비율
            .Columns(7).Visible = False
            .Columns(10).Visible = False
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread매입매출집계표, False)
        ' Both combos start with "전체" at index 0, followed by the loaded sites or employees, and
        ' select it.
        cb사업장.Items.Clear()
        cb사업장.Items.Add("전체")
        cls사업장정보.load목록(cb사업장)
        cb사업장.SelectedIndex = 0
        cb고객담당자.Items.Clear()
        cb고객담당자.Items.Add("전체")
        cls직원마스터.load직원목록(SCR_ID, cb고객담당자)
        cb고객담당자.SelectedIndex = 0
        dt시작일자.Value = CDate(cls공통.getStr월초(g_작업환경.작업일자))
        dt종료일자.Value = g_작업환경.작업일자
        ' When the caller passed no period, it runs from the month-start date given by getStr월초 to
        ' the work date. When the caller did pass one, its dates replace that default.
        If m_dt시작일자.Year <> 1 Then
            dt시작일자.Value = m_dt시작일자
            dt종료일자.Value = m_dt종료일자
        End If
        Return True
    End Function

    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            With m_실적표
                .dt시작일자 = dt시작일자.Value.Date
                .dt종료일자 = dt종료일자.Value.Date
                ' The site code is part 1 of the selected combo text. An empty code switches the
                ' report to the combined total across all sites. str검색어 is cleared, so this screen
                ' never filters by a search word.
                .조건_사업장코드 = cls공통.getSplitValue(cb사업장.Text, 1)
                .조건_b통합집계 = (.조건_사업장코드 = "")
                .str검색어 = ""
                ' The salesperson text and the per-salesperson-totals check are passed to the
                ' loader. After the load, the same object supplies the count and the sales,
                ' purchase and sales-profit totals.
                .loadSpread거래처별매입매출실적표_영업담당자별_통합(spread매입매출집계표, cb고객담당자.Text, chk담당자별합계.Checked)
                lb자료개수.Text = Format(.n자료개수, "#,##0") & "건"
                lb합계.Text = "매출 " & cls작업환경.format_internal(.매출금액합계) & "  매입 " & cls작업환경.format_internal(.매입금액합계) & _
                              "  매출이익 " & cls작업환경.format_internal(.매출이익)
            End With
        Catch ex As Exception
            ' Errors are reported here. The cursor and the gate lines come after the Try block, so
            ' they run whether or not the load failed.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The license check throws different messages for a missing key and a wrong key, and
    ''' utbm1_ToolClick reports them. The sheet is unprotected before it is saved as
    ''' SCR_ID_start_end.xls in 출력문서폴더.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        spread매입매출집계표.ActiveSheet.Protect = False
        spread매입매출집계표.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + dt시작일자.Value.ToShortDateString + "_" + _
            dt종료일자.Value.ToShortDateString + ".xls")
    End Sub

    ''' <summary>
    ''' The configured report printer is applied only when it is valid. The print dialog is always
    ''' shown, and b미리보기 switches between preview and direct printing.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread매입매출집계표.ActiveSheet.PrintInfo
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread매입매출집계표.PrintSheet(spread매입매출집계표.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' If initForms throws, the error flag is set and the form closes. Exit Sub keeps the gate
    ''' closed in that case.
    ''' </summary>
    Private Sub DialogForm5622_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' On the first activation only, the form is maximized and the search runs, using the defaults
    ''' or the period the caller passed.
    ''' </summary>
    Private Sub DialogForm5622_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm5622_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' F9 prints without preview and Escape closes the form. Both keys are ignored while the gate
    ''' is closed.
    ''' </summary>
    Private Sub DialogForm5622_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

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
End Class
