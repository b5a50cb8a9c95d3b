Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 5600: purchases and sales by client (거래처별 매입매출 집계표) over a period, with each client's share,
''' invoices, receivable and payable balances and credit limit, through
''' cls거래처별매입매출실적표.loadSpread거래처별매입매출실적표. 5604 is the same summary over all sites.
''' </summary>
Partial Public Class DialogForm5600
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SCR_ID supplies the window title, the screen number for the permission check, the
    ''' work-status key, the error-message source, the Excel file name and the print job name.
    ''' </summary>
    Public Const SCR_ID As String = "5600-거래처별 매입매출 집계표"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' The caller may set the period before the form loads. A Date that is never assigned keeps
    ''' year 1, which initForms reads as "no period given".
    ''' </summary>
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date

    ''' <summary>Columns 3 to 10 are filled by position (amounts, shares, invoices); the rest by these names.</summary>
    Private strFieldArray() As String = {"거래처코드", "거래처명", "상호", "매출금액합계", "", "", "계산서합계금액", "매입금액합계", "", "", _
                                         "매입계산서합계금액", "외상매출금", "외상매입금", "외상잔액", "여신한도액", "여신일수"}

    ''' <summary>
    ''' This flag is False while the form loads and while a search runs, so the key, button and
    ''' toolbar handlers ignore input during those times.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' This lets the first Activated event maximize the form and run the initial search once. Later
    ''' activations only refresh the screen-saver timer and the work status.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' This object holds the filters for each search. After loading, it holds the row count and the
    ''' sales and purchase totals shown below the grid.
    ''' </summary>
    Private m_실적표 As New cls거래처별매입매출실적표
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub setAuthority()
        ' Both tools start disabled, so if the permission read fails or a deny right exists, the
        ' exception leaves them off and the Load handler closes the form.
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
                If i >= 3 Then .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            ' These indexes follow strFieldArray. Columns 3 and 7 are the sales and purchase
            ' totals, 6 and 10 the invoice totals, and 11 to 15 the receivable, payable, balance,
            ' credit limit and credit days, all with zero decimals. Columns 4 and 8 hold shares
            ' with two decimals, and the unnamed columns 5 and 9 are hidden.
            For Each i As Integer In New Integer() {3, 6, 7, 10, 11, 12, 13, 14, 15}
                .Columns(i).CellType = num금액
            Next
            .Columns(4).CellType = num비율
            .Columns(8).CellType = num비율
            .Columns(5).Visible = False
            .Columns(9).Visible = False
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread매입매출집계표, False)
        chk매입.Checked = True
        chk매출.Checked = True
        ' The default period runs from the date that getStr월초 gives for the working date up to the
        ' working date. A period passed by the caller replaces both ends.
        dt시작일자.Value = CDate(cls공통.getStr월초(g_작업환경.작업일자))
        dt종료일자.Value = g_작업환경.작업일자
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
            ' The period, the purchase and sales flags, the tax-exclusion option and the trimmed
            ' search word go into m_실적표, which fills the grid. The field array length, 16, is
            ' passed as the column count, and the totals are read back from m_실적표 afterwards.
            With m_실적표
                .dt시작일자 = dt시작일자.Value.Date
                .dt종료일자 = dt종료일자.Value.Date
                .b매입 = chk매입.Checked
                .b매출 = chk매출.Checked
                .b세액미포함금액계산 = chk세액미포함금액계산.Checked
                .str검색어 = Trim(ed검색어.Text)
                .loadSpread거래처별매입매출실적표(spread매입매출집계표, strFieldArray, strFieldArray.Length)
                lb자료개수.Text = Format(.n자료개수, "#,##0") & "건"
                ' The last figure is sales minus purchases. For example, sales of 5,000,000 and
                ' purchases of 3,200,000 give 1,800,000; a negative result means purchases
                ' exceeded sales.
                lb합계.Text = "매출 " & cls작업환경.format_internal(.매출금액합계) & "  매입 " & cls작업환경.format_internal(.매입금액합계) & _
                              "  매출-매입 " & cls작업환경.format_internal(.매출금액합계 - .매입금액합계)
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' This runs after both the normal path and the Catch, so the cursor and the event flag are
        ' restored even when loading fails.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub process엑셀파일로저장()
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        ' Each exception thrown here carries the message for a missing or an invalid
        ' authentication key and is shown by the ToolClick handler. Nothing is saved unless the
        ' key passes.
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        ' Protection is turned off before SaveExcel. The file goes to the output folder, named by
        ' the screen ID and the start and end dates.
        spread매입매출집계표.ActiveSheet.Protect = False
        spread매입매출집계표.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + dt시작일자.Value.ToShortDateString + "_" + _
            dt종료일자.Value.ToShortDateString + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread매입매출집계표.ActiveSheet.PrintInfo
            ' The configured report printer is used only when cls인쇄 accepts its name; otherwise
            ' PrintInfo keeps its current printer. The print dialog is always shown.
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

    Private Sub DialogForm5600_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            ' If initForms throws, m_b오류발생 is set, the error is shown and the form closes with
            ' m_bDoEvents still False.
            initForms()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub DialogForm5600_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm5600_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm5600_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        ' F9 prints without preview and Escape closes the form. Both are ignored until loading has
        ' finished.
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

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub
        ' Enter in the search box reruns the search with the current filters.
        If e.KeyCode = Keys.Enter Then process검색()
    End Sub
End Class
