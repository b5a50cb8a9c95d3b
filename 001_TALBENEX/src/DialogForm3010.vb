Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 3010: the cash book (현금출납장), the ledger of the cash account over a period: the carried balance,
''' each receipt and payment with the running cash balance, and the day, month and running totals.
''' Opened from the menu, the main toolbar and the voucher screens.
''' </summary>
Partial Public Class DialogForm3010
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "3010-현금출납장"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>loadSpread계정별원장 writes the label of its carried and total rows into column 4 and their amounts into 5 to 7.</summary>
    Private strFieldsArray() As String = {"거래일자", "전표번호", "전표종류", "거래처", "적요", "차변금액", "대변금액", "잔액", "비고"}

    ''' <summary>
    ''' Chosen by the caller through the constructor; initForms reads it to set the start of the
    ''' period.
    ''' </summary>
    Private m_b당일기간 As Boolean
    ''' <summary>
    ''' Stays False while loading or searching, so the handlers ignore input until the ledger is
    ''' shown.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_bFirstRun As Boolean = True
    Private m_계정원장 As New cls계정원장("")
    Private m_사용권한 As New cls사용권한("")

    ''' <param name="b당일기간">True: the period starts as the working day; False: from the first of the working month.</param>
    Public Sub New(ByVal b당일기간 As Boolean)
        ' b당일기간 is stored after InitializeComponent and used only later, in Load, when initForms
        ' runs.
        MyBase.New()
        InitializeComponent()
        m_b당일기간 = b당일기간
    End Sub

    Private Sub initSpread()
        Dim ct As New CellType.TextCellType
        With spread현금출납장.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' The amount columns, debit, credit and running balance, are right-aligned.
            For i As Integer = 5 To 7
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            ' Clicks select whole rows; the ledger is read-only.
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread현금출납장, False)
    End Sub

    ''' <summary>
    ''' The screen only shows data, so export and print are the only tools gated here. Both are off
    ''' until the permission record allows them.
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

    Public Function initForms() As Boolean
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        initSpread()
        dt종료일자.Value = g_작업환경.작업일자
        ' The start is either the working day itself or the first of the working month; the end is
        ' always the working date.
        If m_b당일기간 Then
            dt시작일자.Value = g_작업환경.작업일자
        Else
            dt시작일자.Value = CDate(cls공통.getStr월초(g_작업환경.작업일자))
        End If
        Return True
    End Function

    Private Sub process검색()
        Dim n건수 As Integer = 0
        Dim d현잔액 As Double = 0
        Dim 검색조건 As New cls계정원장검색조건
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            With 검색조건
                ' The query covers the cash account alone, which is what makes this ledger the
                ' cash book.
                .계정코드 = New String() {cls계정코드.현금}
                ' .Date drops the time part from both ends, so whole days are compared.
                .시작일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                .검색어 = Trim(ed검색어.Text)
            End With
            ' The shared account-ledger loader fills the sheet, carried row, entries and totals
            ' included. The row count and the current cash balance are read back from the last two
            ' arguments.
            m_계정원장.loadSpread계정별원장(SCR_ID, Nothing, spread현금출납장, strFieldsArray, strFieldsArray.Length, 검색조건, n건수, d현잔액)
            lb자료개수.Text = Format(n건수, "#,##0") & "건"
            ' Shows the current cash balance returned by the loader, formatted by
            ' cls작업환경.format_internal.
            lb현잔액.Text = "현금잔액: " & cls작업환경.format_internal(d현잔액)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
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
        spread현금출납장.ActiveSheet.Protect = False
        ' The file name carries the screen id and both ends of the period in the current short
        ' date format.
        spread현금출납장.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + dt시작일자.Value.ToShortDateString + "_" + _
            dt종료일자.Value.ToShortDateString + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread현금출납장.ActiveSheet.PrintInfo
            ' The configured report printer is set only when cls인쇄 accepts its name.
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread현금출납장.PrintSheet(spread현금출납장.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' If initForms throws, for example on a refused permission, the form is marked as failed and
    ''' closed, and input stays disabled.
    ''' </summary>
    Private Sub DialogForm3010_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' loads the ledger.
    ''' </summary>
    Private Sub DialogForm3010_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm3010_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm3010_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' There is no write action here; the keys cover export, preview, print and close, and any
    ''' exception is shown.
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
        ' Enter in the search box reloads the ledger with the typed word, just like the search
        ' button.
        If e.KeyCode = Keys.Enter Then process검색()
    End Sub
End Class
