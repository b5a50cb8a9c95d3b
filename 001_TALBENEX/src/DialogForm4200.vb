Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 4200: the in/out summary by product (상품별 입출고 집계표): per product and warehouse the opening
''' stock, the period's purchases, sales and other movements and the closing, real, A/S, demo and
''' consignment stock, through cls매입매출장.loadSpread기간별상품입출고집계표.
''' </summary>
Partial Public Class DialogForm4200
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "4200-상품별 입출고 집계표"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' A Date left at its default has year 1, meaning "not given". initForms first sets
    ''' month-to-date defaults and overwrites both dates only when the caller gave a start.
    ''' </summary>
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date

    ''' <summary>Columns 18 to 26 are worked out by the loader; column 27 holds the product code.</summary>
    Private strFieldArray() As String = {"상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "창고명", "기초재고", _
        "매입수량", "매입금액", "매출수량", "매출금액", "AS선출고", "AS교체", "자체소모", "재고조정", "재고이동", "정상품전환", _
        "", "", "", "", "", "", "", "", "", "상품코드"}
    ''' <summary>
    ''' The headings sit in the same positions as strFieldArray. The length of this array (28) sets
    ''' the column count in initForms.
    ''' </summary>
    Private str열제목() As String = {"분류", "제조사", "모델명", "상품명", "규격", "단위", "창고", "기초재고", _
        "입고수량", "입고금액", "출고수량", "출고금액", "A/S선출고", "A/S교체", "자체소모", "재고조정", "재고이동", "정상품전환", _
        "기말재고", "재고금액", "데모출고", "위탁출고", "실재고", "A/S재고", "데모수탁", "보관수탁", "제작수량", "상품코드"}
    ''' <summary>
    ''' These two columns also bound the right-aligned numeric range: columns 7 to 26 lie strictly
    ''' between them.
    ''' </summary>
    Private Const COL_창고 As Integer = 6
    Private Const COL_상품코드 As Integer = 27

    ''' <summary>
    ''' The handlers return at once while this is False, which is the case through Load and through
    ''' each search.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_bFirstRun As Boolean = True
    Private m_매입매출장 As New cls매입매출장("")
    ''' <summary>
    ''' Kept between searches. The loader's row count is read back from its n자료개수 after each call.
    ''' </summary>
    Private m_검색조건 As New cls매입매출장검색조건
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
    ''' setAuthority runs first, so a denied user's exception, caught in Load, comes before the grid
    ''' is built. Returns True whenever it does not throw.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim ct As New CellType.TextCellType
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        With spread집계표.ActiveSheet
            .ColumnCount = str열제목.Length
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .ColumnHeader.Cells(0, i).Text = str열제목(i)
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                ' Column 3 (product name) is 180 wide, columns 0 to 2 and 4 to 6 are 90, and every
                ' later column is 75.
                .Columns(i).Width = IIf(i = 3, 180, IIf(i < 7, 90, 75))
                If i > COL_창고 And i < COL_상품코드 Then .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread집계표, False)
        ' The first warehouse item is selected. process검색 takes the warehouse number from the part
        ' after "=" of the selected text.
        cls창고정보.load창고리스트(cb창고, "", True)
        If cb창고.Items.Count > 0 Then cb창고.SelectedIndex = 0
        ' The default period runs from the first day of the work month to the work date. The
        ' caller's dates, when given, replace it just below.
        dt시작일자.Value = New Date(g_작업환경.작업일자.Year, g_작업환경.작업일자.Month, 1)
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
            With m_검색조건
                .시작일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                .창고번호 = CInt(cls공통.checknull(cls공통.getSplitValue(cb창고.Text, 1), "N"))
                .검색어 = Trim(ed검색어.Text)
                ' The field array and its length tell the loader which column each field fills.
                ' The column labels come from str열제목, set in initForms.
                m_매입매출장.loadSpread기간별상품입출고집계표(SCR_ID, StatusBar1, spread집계표, strFieldArray, strFieldArray.Length, m_검색조건)
                lb자료개수.Text = Format(.n자료개수, "#,##0") & "건"
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Restored after the Try whether the search worked or failed, which turns the handlers
        ' back on.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>Opens 4210 on the product and warehouse of the current row.</summary>
    Private Sub process상품별입출고내역()
        With spread집계표.ActiveSheet
            ' Nothing happens when no row is active, for example when ActiveRowIndex is -1 on an
            ' empty sheet.
            If .ActiveRowIndex < 0 Or .ActiveRowIndex >= .RowCount Then Exit Sub
            Dim frm As New DialogForm4210
            frm.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm.m_str상품코드 = Trim(.Cells(.ActiveRowIndex, COL_상품코드).Text)
            ' The warehouse column holds "name=number" text, so the number after "=" is what 4210
            ' receives.
            frm.m_n창고번호 = CInt(cls공통.checknull(cls공통.getSplitValue(.Cells(.ActiveRowIndex, COL_창고).Text, 1), "N"))
            frm.m_dt시작일자 = dt시작일자.Value
            frm.m_dt종료일자 = dt종료일자.Value
            ' Show and not ShowDialog: 4200 stays usable, and each call opens another 4210 window
            ' with the current period.
            frm.Show()
        End With
    End Sub

    Private Sub process엑셀파일로저장()
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        ' Export needs both the enabled tool and a valid registration key. An empty key and a
        ' wrong key throw different messages, shown by utbm1_ToolClick.
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        spread집계표.ActiveSheet.Protect = False
        ' Named from the screen ID and the start and end dates in short form, written to the
        ' output folder.
        spread집계표.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + dt시작일자.Value.ToShortDateString + "_" + _
            dt종료일자.Value.ToShortDateString + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread집계표.ActiveSheet.PrintInfo
            ' The grid's own printer is kept when the configured report printer is not valid.
            ' b미리보기 is True only from the 미리보기 tool.
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread집계표.PrintSheet(spread집계표.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' On failure the error is shown, m_b오류발생 is set and the form closes before it is ever
    ''' activated.
    ''' </summary>
    Private Sub DialogForm4200_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' Only the first activation maximizes the window and runs the first search.
    ''' </summary>
    Private Sub DialogForm4200_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm4200_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm4200_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' The 상품별입출고내역 tool opens the same detail for the active row as a double click does. Errors
    ''' from any tool are shown here.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "상품별입출고내역" : process상품별입출고내역()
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
        ' Enter in the search box runs the search, except while the form is loading or searching.
        If m_bDoEvents And e.KeyCode = Keys.Enter Then process검색()
    End Sub

    ''' <summary>
    ''' A double click has its own Try because it does not pass through utbm1_ToolClick.
    ''' </summary>
    Private Sub spread집계표_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread집계표.CellDoubleClick
        If Not m_bDoEvents Then Exit Sub
        Try
            process상품별입출고내역()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
