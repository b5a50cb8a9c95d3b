Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 3001: the opening balances by account (계정별 기초잔액 등록). The sheet lists the accounts with their opening
''' debit, credit and balance; the amounts typed into the debit and credit columns are written as the
''' account's own opening entry (계정원장, 자료종류 '1', no client) beside the client, bank and card
''' openings that the other screens register, and the daily account totals are rebuilt from them.
''' </summary>
Partial Public Class DialogForm3001
    Inherits System.Windows.Forms.Form

    Public Const SCR_ID As String = "3001-계정별 기초잔액 등록"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Column indexes into the sheet. They must agree with the positions in strFieldsArray: 계정코드 is
    ''' at 1, 차변기초금액 at 4 and 대변기초금액 at 5.
    ''' </summary>
    Private Const COL_계정코드 As Integer = 1
    Private Const COL_차변 As Integer = 4
    Private Const COL_대변 As Integer = 5
    ''' <summary>
    ''' The sheet's columns follow this order. Reordering the list moves the columns, so the COL_
    ''' constants above have to move with it.
    ''' </summary>
    Private strFieldsArray() As String = {"계정분류명", "계정코드", "계정명", "차대변구분", "차변기초금액", "대변기초금액", "기초잔액"}

    ''' <summary>
    ''' Stays False while the form loads or searches, so the key, button and toolbar handlers ignore
    ''' input until the sheet is ready. It is set back to True at the end of Load and of process검색.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' The first search waits for the first Activated event, so the form is maximized before the
    ''' sheet fills.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_계정과목 As New cls계정과목("")
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>The debit and credit of each row as loaded, to find the rows that were changed.</summary>
    Private m_기존금액 As New List(Of Double())

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every column starts as locked text. The debit and credit columns then become number cells.
    ''' setAuthority unlocks those two columns afterwards, so it must run after this method or the
    ''' loop here would lock them again.
    ''' </summary>
    Private Sub initSpread()
        Dim ct As New CellType.TextCellType
        Dim num As New CellType.NumberCellType
        cls공통.setNumCellValue(num, 0)
        With spread계정과목.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' Right-aligns everything from the debit column to the last column, so the balance
            ' column is included too.
            For i As Integer = COL_차변 To .ColumnCount - 1
                .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            .Columns(COL_차변).CellType = num
            .Columns(COL_대변).CellType = num
        End With
    End Sub

    ''' <summary>
    ''' All three tools are switched off before the permission record is read. If the read fails or
    ''' access is refused, the exception leaves them off, and Load then closes the form.
    ''' </summary>
    Private Sub setAuthority()
        For Each strKey As String In New String() {"기록", "엑셀파일로저장", "인쇄"}
            utbm1.Tools(strKey).SharedProps.Enabled = False
        Next
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            ' Writing opening amounts is allowed by the dedicated opening-balance right as well as
            ' by the general edit or full rights.
            utbm1.Tools("기록").SharedProps.Enabled = .have기초잔액등록() Or .have수정권한() Or .have모든권한()
            utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
            utbm1.Tools("인쇄").SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
        End With
        ' The amounts can be typed only by a user who may write them.
        spread계정과목.ActiveSheet.Columns(COL_차변).Locked = Not utbm1.Tools("기록").SharedProps.Enabled
        spread계정과목.ActiveSheet.Columns(COL_대변).Locked = Not utbm1.Tools("기록").SharedProps.Enabled
    End Sub

    Public Function initForms() As Boolean
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        initSpread()
        setAuthority()
        Return True
    End Function

    ''' <summary>
    ''' Reads the cell's displayed text and converts it through checknull with "D". process검색 uses
    ''' this method for its snapshot and process기록 uses it for its comparison, so an untouched cell
    ''' always compares equal.
    ''' </summary>
    Private Function get금액(ByVal row As Integer, ByVal col As Integer) As Double
        Return CDbl(cls공통.checknull(spread계정과목.ActiveSheet.Cells(row, col).Text, "D"))
    End Function

    Private Sub process검색()
        Dim n자료개수 As Integer = 0
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' Refills the sheet with the accounts that match the search word. It also returns the
            ' row count used for the label.
            m_계정과목.loadSpread계정과목(spread계정과목, strFieldsArray, strFieldsArray.Length, "", Trim(ed검색어.Text), n자료개수)
            ' The snapshot is rebuilt after every load, holding one pair per row in row order.
            ' process기록 looks up entries by row index, so the sheet rows and this list must stay
            ' aligned between a search and a write.
            m_기존금액.Clear()
            For row As Integer = 0 To spread계정과목.ActiveSheet.RowCount - 1
                m_기존금액.Add(New Double() {get금액(row, COL_차변), get금액(row, COL_대변)})
            Next
            lb자료개수.Text = Format(n자료개수, "#,##0") & "건"
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' These run after the Try whether or not loading failed, so the form never stays busy or
        ' deaf to input.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Writes the changed rows: the account's own entry takes the typed amount less the openings that
    ''' clients, bank accounts and cards hold in that account, then the daily totals are rebuilt.
    ''' </summary>
    Private Sub process기록()
        If utbm1.Tools("기록").SharedProps.Enabled = False Then Exit Sub
        Dim 계정원장 As New cls계정원장(SCR_ID)
        Dim cmd As Odbc.OdbcCommand = Nothing, rd As Odbc.OdbcDataReader = Nothing
        Dim n기록 As Integer = 0
        ' Commits the cell still being edited, so the amount typed last is included when the rows
        ' are read below.
        spread계정과목.StopCellEditing()
        Me.Cursor = Cursors.WaitCursor
        Try
            For row As Integer = 0 To spread계정과목.ActiveSheet.RowCount - 1
                Dim d차변 As Double = get금액(row, COL_차변)
                Dim d대변 As Double = get금액(row, COL_대변)
                ' Only rows whose debit or credit differs from the snapshot are written. A row
                ' loaded as 100,000 / 0 and left alone is skipped; changing its credit to 50,000
                ' writes it.
                If d차변 = m_기존금액(row)(0) AndAlso d대변 = m_기존금액(row)(1) Then Continue For
                Dim str계정코드 As String = spread계정과목.ActiveSheet.Cells(row, COL_계정코드).Text
                Dim d거래처차변 As Double = 0, d거래처대변 As Double = 0
                DatabaseManager.setodbcCmd(cmd, rd)
                cmd.Parameters.Clear()
                ' Adds up this account's other opening entries that carry a client code and are
                ' not discarded, all on the opening date, as registered by the client, bank and
                ' card screens.
                cmd.CommandText = "SELECT SUM(차변금액) AS 차변, SUM(대변금액) AS 대변 FROM " & cls계정원장.TBLNAME_계정원장 _
                    & " WHERE 거래일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.기초 & DatabaseManager.DATE_QT _
                    & " AND 자료종류='1' AND 폐기여부='N' AND 거래처코드<>'' AND 계정코드=?"
                cmd.Parameters.AddWithValue("?", str계정코드)
                rd = cmd.ExecuteReader()
                If rd.Read() Then
                    d거래처차변 = CDbl(cls공통.checknull(rd("차변"), "D"))
                    d거래처대변 = CDbl(cls공통.checknull(rd("대변"), "D"))
                End If
                rd.Close()
                cmd.Parameters.Clear()
                DatabaseManager.resetodbcCmd(cmd, rd)
                ' The typed amount is the account's total opening, so the account's own entry gets
                ' only the remainder. If 1,000,000 is typed as debit and clients hold 300,000 of
                ' it, the entry gets 700,000. When a write fails the loop stops; rows written
                ' earlier stay written.
                If 계정원장.write기초잔액(str계정코드, "", d차변 - d거래처차변, d대변 - d거래처대변) = False Then Exit For
                n기록 += 1
            Next
            ' The daily totals are rebuilt once after the loop, and only if at least one row was
            ' written.
            If n기록 > 0 Then 계정원장.기초잔액집계(SCR_ID)
        Catch ex As Exception
            ' An error can happen between setodbcCmd and resetodbcCmd, so the command and reader
            ' are released here as well.
            DatabaseManager.resetodbcCmd(cmd, rd)
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        ' Always reloads, even after an error, so the sheet and the snapshot show what is now
        ' stored.
        process검색()
    End Sub

    Private Sub process엑셀파일로저장()
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        ' Export requires a valid authentication key. The two messages tell apart a missing key
        ' and a rejected one, and the exception surfaces in utbm1_ToolClick.
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        spread계정과목.ActiveSheet.Protect = False
        ' Saves to the output folder under the screen id plus today's date in the current short
        ' date format.
        spread계정과목.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + Date.Now.ToShortDateString + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread계정과목.ActiveSheet.PrintInfo
            ' The configured report printer is used only if cls인쇄 accepts its name; otherwise the
            ' print info keeps its own printer.
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread계정과목.PrintSheet(spread계정과목.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' A failure here, including a refused permission from setAuthority, marks the form as failed
    ''' and closes it. m_bDoEvents then stays False.
    ''' </summary>
    Private Sub DialogForm3001_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' Runs on every activation to refresh the screen-saver timer and the work status. The search
    ''' runs only the first time.
    ''' </summary>
    Private Sub DialogForm3001_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm3001_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm3001_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Any exception from the chosen action, such as the key check during export, is reported here
    ''' instead of escaping the event.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "기록" : process기록()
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
        ' Enter in the search box runs the same search as the button.
        If e.KeyCode = Keys.Enter Then process검색()
    End Sub
End Class
