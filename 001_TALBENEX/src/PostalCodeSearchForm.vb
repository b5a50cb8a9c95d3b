' Lets the user type a search term, fills the spread grid through a cls우편번호 object, and hands back
' the chosen row through the two public string fields. Load calls initForms, which sets the title
' and colours, creates m_우편번호 and formats the grid. Only after that does m_bDoEvents turn on, so
' the key, click and double-click handlers do nothing before then. Enter in the search box or the
' search button runs process검색, while Enter or a double-click in the grid runs process선택, which
' copies the active row and closes the form. Several handlers reset g_작업환경.화면보호기_시작시간 to Now() on
' user activity.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class PostalCodeSearchForm

    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "0088-우편번호 검색"

    ''' <summary>
    ''' Both are set by process선택 from columns 0 and 1 of the active row; Escape and process종료 reset
    ''' only m_str우편번호.
    ''' </summary>
    Public m_str우편번호 As String = ""
    Public m_str주소 As String = ""

    ''' <summary>
    ''' Gate for the event handlers, false until PostalCodeSearchForm_Load has run initForms without
    ''' an exception.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_우편번호 As cls우편번호

    Public Sub New()
        MyBase.New()

        'Windows 폼 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' One shared TextCellType serves the row header and both data columns, which are locked so
    ''' they can be sorted and selected but not edited. Errors are reported here rather than thrown,
    ''' so Load still enables events afterwards.
    ''' </summary>
    Private Sub initSpread()

        Dim i As Integer

        Dim objCellType As FarPoint.Win.Spread.CellType.TextCellType

        Try

            objCellType = New FarPoint.Win.Spread.CellType.TextCellType

            Me.spread우편번호.ActiveSheet.RowHeader.DefaultStyle.CellType = objCellType

            With Me.spread우편번호.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White

                ' Only columns 0 and 1 are set up, matching the two cells process선택 reads back.
                For i = 0 To 1
                    .Columns(i).Locked = True
                    .Columns(i).CellType = objCellType
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).SortIndicator = SortIndicator.Ascending
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next i
            End With

            Call cls공통.spread키재정의(Me.spread우편번호, False)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub initFirst()

        Call cls공통.set윈도우제목(Me, SCR_ID)

        Me.BackColor = g_작업환경.윈도우_배경색상

        ' This must exist before any search, because process검색 writes the term into this object
        ' and asks it to fill the grid.
        Me.m_우편번호 = New cls우편번호(SCR_ID)

        Call initSpread()

    End Sub

    Public Sub initForms()

        Call initFirst()

        Me.ed검색어.Text = ""

    End Sub

    Private Sub process검색()

        g_작업환경.화면보호기_시작시간 = Now()

        Me.ed자료개수.Text = ""

        Me.m_우편번호.검색조건_검색어 = Me.ed검색어.Text

        ' The term is already stored on m_우편번호 when this check runs. A one-character term such as
        ' "a" shows the message and leaves the grid unchanged, although the count box has already
        ' been cleared.
        If (Len(Me.ed검색어.Text) < 2) Then
            MsgBox("검색어는 2문자 입력해야 합니다.", MsgBoxStyle.Information)
            Return
        End If

        Me.m_우편번호.loadSpread(Me.spread우편번호)

        ' The count comes from m_우편번호 rather than RowCount and gets thousands separators, so 1234
        ' shows as 1,234. With no rows, focus returns to the search box for another try.
        If (Me.spread우편번호.ActiveSheet.RowCount > 0) Then
            Me.ed자료개수.Text = Format(Me.m_우편번호.검색결과_자료개수, "#,##0")
            Me.spread우편번호.Focus()
        Else
            Me.ed검색어.Focus()
        End If

    End Sub

    Private Sub process종료()

        Me.m_str우편번호 = ""
        Me.Close()

    End Sub

    ''' <summary>
    ''' This lets Activated set Hangul input mode and focus the search box only on the first
    ''' activation, not each time the form regains focus.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private Sub PostalCodeSearchForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Now()
    End Sub

    Private Sub PostalCodeSearchForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now()
        Try
            If m_bFirstRun = True Then
                Me.ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                Me.ed검색어.Focus()
                m_bFirstRun = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub PostalCodeSearchForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.m_bDoEvents = False

        Try
            Call Me.initForms()

        Catch ex As Exception

            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Return

        End Try

        Me.m_bDoEvents = True

    End Sub

    Private Sub PostalCodeSearchForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If (Me.m_bDoEvents = False) Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                Me.m_str우편번호 = ""
                Me.Close()
        End Select

    End Sub

    Private Sub process선택()

        Dim row_index As Integer

        With Me.spread우편번호.ActiveSheet
            ' With an empty grid, Enter or a double-click does nothing and the form stays open.
            If (.RowCount <= 0) Then Exit Sub

            row_index = .ActiveRowIndex

            Me.m_str우편번호 = cls공통.checknull(.GetValue(row_index, 0), "S")
            Me.m_str주소 = cls공통.checknull(.GetValue(row_index, 1), "S")

            Me.Close()
        End With

    End Sub

    Private Sub spread우편번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread우편번호.KeyDown

        If (Me.m_bDoEvents = False) Then Exit Sub

        g_작업환경.화면보호기_시작시간 = Now()

        Select Case e.KeyValue
            Case Keys.Escape
                process종료()
            Case Keys.Enter
                process선택()
        End Select

    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If (Me.m_bDoEvents = False) Then Exit Sub
        process검색()
    End Sub

    Private Sub ed검색어_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown

        If (Me.m_bDoEvents = False) Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Escape
                process종료()
            Case Keys.Enter
                process검색()
        End Select

    End Sub

    Private Sub ed검색어_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed검색어.TextChanged
        g_작업환경.화면보호기_시작시간 = Now()
    End Sub

    Private Sub spread우편번호_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread우편번호.DoubleClick

        If (Me.m_bDoEvents = False) Then Exit Sub

        process선택()

    End Sub

End Class
