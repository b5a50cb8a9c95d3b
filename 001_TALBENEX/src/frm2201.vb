Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 2201: the A/S cases (AS관리대장) of one client, newest first, opened from 2210 (A/S 관리대장 등록).
''' Without the A/S plug-in key, clsAS관리대장.loadSpread shows the first five cases only.
''' </summary>
Partial Public Class frm2201
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The screen ID sets the window title, and it is the caller name passed to clsAS관리대장,
    ''' cls거래처마스터 and disErrMsg.
    ''' </summary>
    Public Const SCR_ID As String = "2201-거래처 A/S 이력"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Load sets this when initForms fails or throws and the form then closes itself, so the opener
    ''' can tell the screen never came up.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' The opener must set this before showing the form. An empty code makes initForms return
    ''' False, so the form closes before any search.
    ''' </summary>
    Public m_str거래처코드 As String = ""

    ''' <summary>
    ''' Every key, toolbar and button handler checks this gate. It stays False until Load succeeds
    ''' and again while process검색 runs, so input during loading or during a search is ignored.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' The first search waits for the first Activated, so it runs once the window is up. Later
    ''' activations do not search again.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' One ledger object is kept for the form's lifetime. process검색 resets its conditions with
    ''' init검색조건 before each search.
    ''' </summary>
    Private m_대장 As New clsAS관리대장(SCR_ID)

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub initSpread()
        Dim ct As New TextCellType
        Dim ck As New CheckBoxCellType
        With spread관리대장.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            ' Every column first becomes locked text. The three flag columns are then switched to
            ' checkboxes, which stay locked and so are display only.
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            For Each i As Integer In New Integer() {clsAS관리대장.COL_LIST.처리완료여부, clsAS관리대장.COL_LIST.출고완료여부, clsAS관리대장.COL_LIST.무상AS여부}
                .Columns(i).CellType = ck
            Next
            .Columns(clsAS관리대장.COL_LIST.수리비).HorizontalAlignment = CellHorizontalAlignment.Right
            ' Row mode selects and highlights whole rows rather than single cells.
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread관리대장, False)
    End Sub

    Public Function initForms() As Boolean
        Dim 거래처 As New cls거래처마스터(SCR_ID)
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Call initSpread()
        ' The screen cannot work without a client, so it stops before looking one up.
        If m_str거래처코드 = "" Then Return False
        거래처.get레코드(m_str거래처코드)
        ' The client box shows "name=code".
        ed거래처.Text = 거래처.거래처명 & "=" & m_str거래처코드
        Return True
    End Function

    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            With m_대장
                ' Conditions are reset first so nothing left over from the previous search carries
                ' over.
                .init검색조건()
                .검색조건_거래처코드 = m_str거래처코드
                .검색조건_b전체 = True
                .검색조건_검색어 = Trim(ed검색어.Text)
                ' The A/S plug-in key is checked again on every search, against the company's
                ' registration number and name.
                .검색조건_b인증여부 = g_작업환경.환경설정.valid인증키7(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_AS관리인증키)
                ' The count label changes only when loadSpread returns True; on failure the
                ' previous count stays. For example, 1234 cases show as "1,234건".
                If .loadSpread(pb1, spread관리대장) Then lb자료개수.Text = Format(.검색결과_자료개수, "#,##0") & "건"
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' These three steps sit after the Try, so they run after an error as well: the progress
        ' bar hides, the cursor resets and input is accepted again.
        pb1.Visible = False
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub frm2201_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = False
        Try
            bRtn = initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bRtn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub frm2201_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If m_bFirstRun Then
            m_bFirstRun = False
            Call process검색()
        End If
    End Sub

    Private Sub frm2201_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        If e.KeyCode = Keys.Escape Then Call process닫기()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If m_bDoEvents = False Then Exit Sub
        If e.Tool.Key = "닫기" Then Call process닫기()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub
        If e.KeyCode = Keys.Enter Then Call process검색()
    End Sub
End Class
