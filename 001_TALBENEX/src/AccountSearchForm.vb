Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' 9501: picks an account of the 장돌뱅이 data (통합계정 BTOACC): a product ("품목"), a client ("거래처")
''' or a consumer ("소비자"), for the 장돌뷰어 ledgers 9521 and 9531. The picked account is returned in
''' m_str계정코드, m_str계정명 and m_str검색코드; m_str계정코드 stays empty when nothing was picked.
''' </summary>
Partial Public Class AccountSearchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used as the window title, the key for every error message, and the screen name given to
    ''' cls장돌통합계정.
    ''' </summary>
    Public Const SCR_ID As String = "9501-장돌뱅이 계정 검색"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when initForms throws during Load; the form then closes at once, so the
    ''' caller can tell a failed open from a closed one.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    '-- caller가 설정
    Public m_str계정분류 As String = ""
    Public m_n거래처구분 As Integer = 0
    ''' <summary>
    ''' initForms copies this into ed검색어, so the first search on activation already uses the
    ''' caller's search word.
    ''' </summary>
    Public m_str검색어 As String = ""
    '-- return 정보
    Public m_str계정코드 As String = ""
    Public m_str계정명 As String = ""
    Public m_str검색코드 As String = ""

    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Makes the first search wait for the first Activated event, which comes after Load has
    ''' enabled events, instead of searching inside Load.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Created in initForms with this screen's SCR_ID; each search sets its filter fields and lets
    ''' it fill spread계정.
    ''' </summary>
    Private m_통합계정 As cls장돌통합계정

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Function initForms() As Boolean
        Dim ct As New TextCellType
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        With spread계정.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
            Next
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread계정, False)
        m_통합계정 = New cls장돌통합계정(g_장돌환경, SCR_ID)
        ' The results are cleared here, so only a later process선택 can leave a non-empty 계정코드 for
        ' the caller.
        m_str계정코드 = "" : m_str계정명 = "" : m_str검색코드 = ""
        ed검색어.Text = m_str검색어
        Return True
    End Function

    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Now
            ' Blocks the key and click handlers while loading. It is restored after the Try block,
            ' so a failed search does not leave the form unresponsive.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            With m_통합계정
                .조건_계정분류 = m_str계정분류
                .조건_검색어 = Trim(ed검색어.Text)
                .loadSpread(spread계정)
                lb자료개수.Text = Format(.결과_자료개수, "#,##0") & "건"
            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
        ' Selecting and focusing the first row lets Enter pick the top match straight after a
        ' search.
        If spread계정.ActiveSheet.RowCount > 0 Then
            spread계정.ActiveSheet.ActiveRowIndex = 0
            spread계정.Focus()
        End If
    End Sub

    Private Sub process선택()
        With spread계정.ActiveSheet
            ' With an empty grid nothing is picked and the form stays open, so the results keep
            ' the empty values from initForms.
            If .RowCount <= 0 Then Exit Sub
            Dim row As Integer = .ActiveRowIndex
            m_str계정코드 = Trim(.Cells(row, cls장돌통합계정.COL_LIST.계정코드).Text)
            m_str계정명 = Trim(.Cells(row, cls장돌통합계정.COL_LIST.계정명).Text)
            m_str검색코드 = Trim(.Cells(row, cls장돌통합계정.COL_LIST.검색코드).Text)
        End With
        ' Unlike process닫기, this closes without clearing, so the values just read from the active
        ' row reach the caller.
        Me.Close()
    End Sub

    Private Sub process닫기()
        ' Escape from the grid or the search box ends here, and the empty 계정코드 tells the caller
        ' that nothing was picked.
        m_str계정코드 = "" : m_str계정명 = "" : m_str검색코드 = ""
        Me.Close()
    End Sub

    Private Sub AccountSearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub AccountSearchForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        ' Activated fires on every return to the form, but the flag lets only the first activation
        ' search.
        If m_bFirstRun Then
            m_bFirstRun = False
            Call process검색()
        End If
    End Sub

    Private Sub spread계정_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread계정.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter : Call process선택()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub

    Private Sub spread계정_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread계정.CellDoubleClick
        ' A double-click on a column header is not a row choice and is ignored.
        If m_bDoEvents = False Or e.ColumnHeader Then Exit Sub
        Call process선택()
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Enter : Call process검색()
            Case Keys.Escape : Call process닫기()
        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub
End Class
