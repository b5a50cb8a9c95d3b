Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 3070: the ledger of an account (계정별 원장) over a period, for all clients or one: the carried balance,
''' each entry with its running balance, and the day, month and running totals. Opened from the menu and
''' from the client screens (5100, 5300, 5302, 5604, 5606, 5800). SubLedgerForm shows the same ledger for
''' the accounts of one subsidiary book (3100).
''' </summary>
Partial Public Class DialogForm3070
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' m_strScrId is initialised from this value. Every title, rights lookup, status update, error
    ''' message, print job and export file name below uses m_strScrId and not this constant.
    ''' </summary>
    Public Const SCR_ID As String = "3070-계정별 원장"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when initForms throws inside the Load handler, just before the form closes
    ''' itself. Otherwise it stays False.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' A Date left at its default has year 1, which initForms reads as "not given by the caller". A
    ''' caller that sets the start should set m_dt종료일자 too, since initForms copies both together.
    ''' </summary>
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    ''' <summary>The client as "거래처명=거래처코드"; empty for all clients.</summary>
    Public m_str거래처 As String = ""
    ''' <summary>The account as "계정명=계정코드"; empty for the first one of the list.</summary>
    Public m_str계정과목 As String = ""

    ''' <summary>The screen whose number the ledger layout, rights and title follow.</summary>
    Protected m_strScrId As String = SCR_ID
    ''' <summary>The accounts that the list offers, "전체" standing for all of them; Nothing offers every account.</summary>
    Protected m_str계정코드목록() As String = Nothing

    ''' <summary>loadSpread계정별원장 writes the label of its carried and total rows into column 5 and their amounts into 6 to 8.</summary>
    Private strFieldsArray() As String = {"거래일자", "전표번호", "전표종류", "계정명", "거래처", "적요", "차변금액", "대변금액", "잔액", "상대계정", "비고"}

    ''' <summary>
    ''' The event handlers return at once while this is False. It is False through Load and through
    ''' each search, so the selection set in load계정과목 starts no search. A failed Load leaves it
    ''' False.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Only the first activation maximizes the window and runs the initial search; later
    ''' activations only update the work status.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' One instance serves every search. The entry count and the current balance shown after
    ''' loadSpread계정별원장 are the values held in its last two arguments once it returns.
    ''' </summary>
    Private m_계정원장 As New cls계정원장("")
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initSpread()
        ' One TextCellType instance is shared by all columns. Every column is locked. Columns 6 to
        ' 8 (debit, credit and balance in strFieldsArray order) are right-aligned, and RowMode
        ' selects whole rows.
        Dim ct As New CellType.TextCellType
        With spread계정별원장.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            For i As Integer = 6 To 8
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread계정별원장, False)
    End Sub

    Private Sub setAuthority()
        ' Both tools start disabled, so they stay off if the rights check below throws. That
        ' exception reaches DialogForm3070_Load, which sets m_b오류발생 and closes the form.
        utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False
        utbm1.Tools("인쇄").SharedProps.Enabled = False
        With m_사용권한
            .화면번호 = cls공통.getScrId(m_strScrId)
            .사용자아이디 = g_작업환경.작업자아이디
            ' OrElse skips have거부권한 when no rights record could be read.
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            ' Export and printing follow the same rule: either the print right or full rights
            ' enables them. 미리보기 and 닫기 are not changed here.
            utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
            utbm1.Tools("인쇄").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
        End With
    End Sub

    ''' <summary>Fills the account list: every account, or "전체" and the accounts of the book.</summary>
    Private Sub load계정과목()
        ' A throwaway ComboBox receives the full account list so it can be filtered before its
        ' items are copied. Each item is "name=code" text, and the code after "=" is what gets
        ' matched against m_str계정코드목록.
        Dim cb As New ComboBox
        cls계정과목.load계정과목(m_strScrId, cb)
        cb계정과목.Items.Clear()
        If m_str계정코드목록 Is Nothing Then
            For Each item As Object In cb.Items
                cb계정과목.Items.Add(item)
            Next
        Else
            ' "전체" goes first, so a book screen such as 3160 opens on all of its accounts. Only
            ' items whose code appears in the book's list follow it; Array.IndexOf gives -1 for
            ' the others.
            cb계정과목.Items.Add("전체")
            For Each item As Object In cb.Items
                If Array.IndexOf(m_str계정코드목록, cls공통.getSplitValue(CStr(item), 1)) >= 0 Then cb계정과목.Items.Add(item)
            Next
        End If
        ' Index 0 is selected first and is then replaced by the caller's account when one was
        ' given. This runs while m_bDoEvents is False, so no search starts yet.
        If cb계정과목.Items.Count > 0 Then cb계정과목.SelectedIndex = 0
        If m_str계정과목 <> "" Then cb계정과목.SelectedItem = m_str계정과목
    End Sub

    ''' <summary>
    ''' setAuthority runs first, so a denied user gets its exception before the grid or lists are
    ''' touched; Load catches it. The caller's client and dates, when given, replace the defaults.
    ''' It returns True whenever it does not throw.
    ''' </summary>
    Public Function initForms() As Boolean
        setAuthority()
        cls공통.set윈도우제목(Me, m_strScrId)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        initSpread()
        load계정과목()
        ed거래처.Text = m_str거래처
        ' With no caller dates, the period runs from the first day of the work date's month
        ' (through getStr월초) to the work date itself.
        If m_dt시작일자.Year <> 1 Then
            dt시작일자.Value = m_dt시작일자
            dt종료일자.Value = m_dt종료일자
        Else
            dt시작일자.Value = CDate(cls공통.getStr월초(g_작업환경.작업일자))
            dt종료일자.Value = g_작업환경.작업일자
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds the search from the controls, has m_계정원장 fill the grid, then shows the count and the
    ''' current balance. Errors are reported, not rethrown. The cursor and m_bDoEvents are restored
    ''' after the Try on both paths, which turns the handlers back on.
    ''' </summary>
    Private Sub process검색()
        Dim n건수 As Integer = 0
        Dim d현잔액 As Double = 0
        Dim 검색조건 As New cls계정원장검색조건
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            With 검색조건
                ' "전체" sends the book's whole code list. Any other choice sends a one-element
                ' array holding the code after "=" in the selected text.
                If cb계정과목.Text = "전체" Then
                    .계정코드 = m_str계정코드목록
                Else
                    .계정코드 = New String() {cls공통.getSplitValue(cb계정과목.Text, 1)}
                End If
                .시작일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                ' The client code is the part after "=" of the client box, which process거래처선택
                ' writes as "name=code".
                .거래처코드 = cls공통.getSplitValue(ed거래처.Text, 1)
                .검색어 = Trim(ed검색어.Text)
            End With
            m_계정원장.loadSpread계정별원장(m_strScrId, Nothing, spread계정별원장, strFieldsArray, strFieldsArray.Length, 검색조건, n건수, d현잔액)
            ' For example, 1234 entries show as "1,234건".
            lb자료개수.Text = Format(n건수, "#,##0") & "건"
            lb현잔액.Text = "현잔액: " & cls작업환경.format_internal(d현잔액)
        Catch ex As Exception
            disErrMsg(m_strScrId, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>Picks the client whose name starts with the text typed in the client box.</summary>
    Private Sub process거래처선택()
        ' The picker opens modally with this screen's number as caller, prefilled with the name
        ' part of the box. On a pick, the box becomes "name=code" and the ledger is searched
        ' again. On cancel the box keeps its text. The picker is disposed either way.
        Dim frm As New CustomerSearchForm(m_strScrId)
        frm.m_strCallerID = cls공통.getScrId(m_strScrId)
        frm.m_str거래처명 = cls공통.getSplitValue(ed거래처.Text, 0)
        frm.ShowDialog()
        If frm.m_bSelected Then
            ed거래처.Text = frm.m_str거래처명 & "=" & frm.m_str거래처코드
            process검색()
        End If
        frm.Dispose()
    End Sub

    Private Sub process엑셀파일로저장()
        ' Export needs both the enabled tool and a valid registration key. An empty key and a
        ' wrong key throw different messages, which utbm1_ToolClick shows.
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        spread계정별원장.ActiveSheet.Protect = False
        ' The file goes to the output folder and is named from the screen ID, the account name
        ' (the part before "="), the start and end dates in short date form, and ".xls".
        spread계정별원장.SaveExcel(cls작업환경.출력문서폴더 + "\" + m_strScrId + "_" + cls공통.getSplitValue(cb계정과목.Text, 0) + "_" + _
            dt시작일자.Value.ToShortDateString + "_" + dt종료일자.Value.ToShortDateString + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread계정별원장.ActiveSheet.PrintInfo
            ' The grid's own printer is kept when the configured report printer is not valid. The
            ' print dialog is shown in both modes, and b미리보기 is True only from the 미리보기 tool.
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = m_strScrId
        End With
        spread계정별원장.PrintSheet(spread계정별원장.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' m_bDoEvents stays False through initForms, so controls filled there raise no searches. On
    ''' failure the error is shown, m_b오류발생 is set and the form closes.
    ''' </summary>
    Private Sub DialogForm3070_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            initForms()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(m_strScrId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The first activation, not Load, runs the first search, so the maximized form is on screen
    ''' while the ledger loads.
    ''' </summary>
    Private Sub DialogForm3070_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(m_strScrId, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm3070_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(m_strScrId, "")
    End Sub

    ''' <summary>
    ''' F9 prints without preview and Escape closes. Both are ignored while the form is loading or
    ''' searching.
    ''' </summary>
    Private Sub DialogForm3070_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Exceptions from export (rights or key) and from printing are shown here and not passed on.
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
            disErrMsg(m_strScrId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        process검색()
    End Sub

    ''' <summary>
    ''' Changing the account searches at once. The guard keeps this from firing while load계정과목 sets
    ''' the selection.
    ''' </summary>
    Private Sub cb계정과목_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb계정과목.SelectedIndexChanged
        If Not m_bDoEvents Then Exit Sub
        process검색()
    End Sub

    ''' <summary>
    ''' Enter on a blank client box searches for all clients. Any other text opens the picker, which
    ''' searches again only after a pick.
    ''' </summary>
    Private Sub ed거래처_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed거래처.KeyDown
        If Not m_bDoEvents Then Exit Sub
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If Trim(ed거래처.Text) = "" Then
            process검색()
        Else
            process거래처선택()
        End If
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub
        If e.KeyCode = Keys.Enter Then process검색()
    End Sub
End Class
