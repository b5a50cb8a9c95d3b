Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 3021: the deposits and withdrawals of one bank account over a period, with the carried balance,
''' day, month and running totals (예금출납장), opened from 3020 (은행계좌 잔액) and 6200 (은행계좌 관리).
''' </summary>
Partial Public Class TransactionHistoryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen id that names the account history object, the window title, the print job and every
    ''' status update and error message on this form.
    ''' </summary>
    Public Const SCR_ID As String = "3021-은행계좌 거래내역"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set when loading fails, just before the form closes itself, so a caller can tell a failed
    ''' open from a normal close.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' The account whose history is shown. It must be set before the form loads, because initForms
    ''' looks the account up by this number and closes the form when no record is found.
    ''' </summary>
    Public m_str계좌번호 As String = ""

    ''' <summary>Column order of the sheet; loadSpread예금출납장 writes its total rows into columns 3 to 6.</summary>
    Private strFieldsArray() As String = {"거래일자", "전표번호", "전표종류", "적요", "입금액", "출금액", "잔액", "계정명", "비고"}

    ''' <summary>
    ''' Gate for the key, toolbar and search handlers. It stays False until Load succeeds and while
    ''' a search runs, so those events are ignored meanwhile.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Lets Activated run the first search once only; later activations just refresh the status.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_계좌내역 As New cls은행계좌내역(SCR_ID)
    ''' <summary>
    ''' Reused for every search; process검색 overwrites all four of its fields before each load.
    ''' </summary>
    Private m_검색조건 As New cls은행계좌내역검색조건

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every column shares one text cell type and is locked, so the sheet cannot be edited. RowMode
    ''' selects whole rows.
    ''' </summary>
    Private Sub initSpread()
        Dim ct As New CellType.TextCellType
        Dim nIndex As Integer
        With spread예금출납장.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For nIndex = 0 To .ColumnCount - 1
                .Columns(nIndex).CellType = ct
                .Columns(nIndex).Locked = True
                .Columns(nIndex).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' Columns 4 to 6 are 입금액, 출금액 and 잔액 in strFieldsArray order, so the amounts line up
            ' on the right.
            For nIndex = 4 To 6
                .Columns(nIndex).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread예금출납장, False)
    End Sub

    Public Function initForms() As Boolean
        Dim 계좌 As New cls은행계좌("")
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Call initSpread()

        ' OrElse reads 계좌번호 only after a successful read; an empty 계좌번호 is treated the same as a
        ' missing account.
        If 계좌.get은행계좌레코드(SCR_ID, m_str계좌번호, 계좌) = False OrElse 계좌.계좌번호 = "" Then
            MsgBox("은행계좌[" & m_str계좌번호 & "]를 찾을 수 없습니다.", MsgBoxStyle.Information)
            Return False
        End If
        ed계좌.Text = 계좌.은행명 & "=" & 계좌.계좌번호 & "=" & 계좌.계좌명
        ' The default period runs from January 1 of the 작업일자 year through 작업일자 itself. For
        ' example, a working date in March searches from the start of that year to that day.
        dt시작일자.Value = New Date(g_작업환경.작업일자.Year, 1, 1)
        dt종료일자.Value = g_작업환경.작업일자
        ed검색어.Text = ""
        Return True
    End Function

    ''' <summary>
    ''' Copies the controls into m_검색조건, using .Date to drop time parts. loadSpread예금출납장 fills the
    ''' sheet and returns the row count in n건수, which is shown with separators; for example 1234
    ''' becomes "1,234건".
    ''' </summary>
    Private Sub process검색()
        Dim n건수 As Integer = 0
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            With m_검색조건
                .계좌번호 = m_str계좌번호
                .시작일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                .검색어 = Trim(ed검색어.Text)
            End With
            m_계좌내역.loadSpread예금출납장(spread예금출납장, strFieldsArray, strFieldsArray.Length, m_검색조건, n건수)
            lb자료개수.Text = Format(n건수, "#,##0") & "건"
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' The cursor and the event gate are restored outside the Try, so they are reset after an
        ' error as well.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        With spread예금출납장.ActiveSheet.PrintInfo
            ' The configured report printer is used only when cls인쇄 accepts its name; otherwise
            ' PrintInfo keeps whatever printer it already had.
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread예금출납장.PrintSheet(spread예금출납장.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub TransactionHistoryForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRtn As Boolean = False
        Try
            bRtn = initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' bRtn is still False when initForms threw, so an exception also marks the error and
        ' closes the form.
        If bRtn = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        ' Events are enabled only after a successful load, so nothing can start a search before
        ' the account is known.
        m_bDoEvents = True
    End Sub

    Private Sub TransactionHistoryForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            Call process검색()
        End If
    End Sub

    Private Sub TransactionHistoryForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub TransactionHistoryForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If m_bDoEvents = False Then Exit Sub
        If e.KeyCode = Keys.Escape Then Call process닫기()
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "미리보기" : Call process인쇄(True)
                Case "인쇄" : Call process인쇄()
                Case "닫기" : Call process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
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
