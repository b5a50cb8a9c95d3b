Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 4210: the in/out details of one product (상품별 입출고 내역): the carried-over line, every slip of
''' the period with its movement in the column of its kind and the running stock, monthly and
''' cumulative lines, through cls매입매출장.loadSpread상품별입출고현황.
''' </summary>
Partial Public Class DialogForm4210
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The screen name goes to getScrId for the permission record and the picker's caller id. It
    ''' also serves as the window title, the work status, the error messages, the print job name and
    ''' the start of the export file name.
    ''' </summary>
    Public Const SCR_ID As String = "4210-상품별 입출고 내역"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when initForms throws during Load, just before the form closes itself, so
    ''' the opener can tell a failed start from a normal close.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' The product shown, set by the caller before showing the form and replaced by process상품선택.
    ''' While it is empty, display상품마스터 leaves the name and label blank and process검색 only clears
    ''' the sheet.
    ''' </summary>
    Public m_str상품코드 As String = ""
    ''' <summary>
    ''' The warehouse to preselect. initForms picks the combo item whose split value at index 1
    ''' equals this number as text, and falls back to the first item when none matches.
    ''' </summary>
    Public m_n창고번호 As Integer = 0
    ''' <summary>
    ''' Left at the Date default (year 1), the period runs from 1 January of the work date's year to
    ''' the work date. Once the caller sets the start date, initForms takes both dates, so the end
    ''' date has to be set with it.
    ''' </summary>
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date

    ''' <summary>Columns 5 and 7 to 25 are worked out by the loader.</summary>
    Private strFieldArray() As String = {"거래일자", "전표번호", "전표종류", "거래처코드", "거래처명", "창고명", "단가", _
        "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "비고"}
    ''' <summary>
    ''' Its length, 27, sets the column count. The loader fills the columns from strFieldArray,
    ''' which it receives together with that array's length.
    ''' </summary>
    Private str열제목() As String = {"일자", "전표번호", "전표종류", "거래처코드", "거래처명", "창고", "단가", _
        "입고", "입고단가", "출고", "출고단가", "A/S선출고", "A/S교체", "자체소모", "재고조정", "재고이동", "정상품전환", _
        "사업장입고", "사업장출고", "재고수량", "데모출고", "위탁출고", "실재고", "A/S재고", "데모수탁", "보관수탁", "비고"}

    ''' <summary>
    ''' False while Load and each search run, so the key, toolbar and button handlers return at once
    ''' and cannot start a second action. Set True after Load succeeds and after every search.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Lets only the first Activated maximize the form and run the first search, after Load has
    ''' filled the controls. Later activations only reset the timer and the work status.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_매입매출장 As New cls매입매출장("")
    Private m_상품마스터 As New cls상품마스터("")
    ''' <summary>
    ''' One set of conditions reused by every search; process검색 overwrites each field it uses before
    ''' calling the loader.
    ''' </summary>
    Private m_검색조건 As New cls매입매출장검색조건
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both tools start disabled, so a throw leaves them off. A missing permission record or a deny
    ''' right throws; otherwise export and print are enabled only with the print right or all
    ''' rights.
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
    ''' setAuthority runs first, so a denied user gets the exception before any control is built;
    ''' Load catches it and closes the form. Returns True whenever it does not throw.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim ct As New CellType.TextCellType
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        With spread입출고현황.ActiveSheet
            .ColumnCount = str열제목.Length
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .ColumnHeader.Cells(0, i).Text = str열제목(i)
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                ' 거래처명 (column 4) and 비고 (column 26) are 150 wide; every other column is 75.
                .Columns(i).Width = IIf(i = 4 Or i = 26, 150, 75)
                ' Columns 6 to 25, 단가 through 보관수탁, hold numbers and are right-aligned.
                If i >= 6 And i <= 25 Then .Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
            ' 거래처코드 stays in the sheet so the loader can fill it, but it is not shown.
            .Columns(3).Visible = False
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread입출고현황, False)
        cls창고정보.load창고리스트(cb창고, "", True)
        For i As Integer = 0 To cb창고.Items.Count - 1
            ' There is no Exit For, so if several items match, the last one is selected.
            If CStr(m_n창고번호) = cls공통.getSplitValue(CStr(cb창고.Items(i)), 1) Then cb창고.SelectedIndex = i
        Next
        If cb창고.SelectedIndex < 0 And cb창고.Items.Count > 0 Then cb창고.SelectedIndex = 0
        dt시작일자.Value = New Date(g_작업환경.작업일자.Year, 1, 1)
        dt종료일자.Value = g_작업환경.작업일자
        ' An unset Date has year 1, so any other year means the caller passed a period.
        If m_dt시작일자.Year <> 1 Then
            dt시작일자.Value = m_dt시작일자
            dt종료일자.Value = m_dt종료일자
        End If
        ' Called after the warehouse is chosen, because it reads the warehouse number from
        ' cb창고.Text.
        display상품마스터()
        Return True
    End Function

    Private Sub display상품마스터()
        m_상품마스터.상품코드 = m_str상품코드
        m_상품마스터.창고번호 = CInt(cls공통.checknull(cls공통.getSplitValue(cb창고.Text, 1), "N"))
        ' Cleared first, so a blank product code or a failed read leaves no stale name from the
        ' previous product.
        ed상품명.Text = "" : lb상품정보.Text = ""
        If m_str상품코드 = "" OrElse m_상품마스터.get레코드(False) = False Then Exit Sub
        With m_상품마스터
            ed상품명.Text = .상품명
            lb상품정보.Text = .상품코드 & "  " & .상품규격 & "  " & .상품단위 & "  " & .상품제조사
        End With
    End Sub

    Private Sub process검색()
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' The sheet is emptied before the product check, so with no product the search shows
            ' nothing and lb자료개수 keeps its old text.
            spread입출고현황.ActiveSheet.RowCount = 0
            If m_str상품코드 <> "" Then
                With m_검색조건
                    .상품코드 = m_str상품코드
                    .검색어 = ""
                    .시작일자 = dt시작일자.Value.Date
                    .종료일자 = dt종료일자.Value.Date
                    .창고번호 = CInt(cls공통.checknull(cls공통.getSplitValue(cb창고.Text, 1), "N"))
                    ' When checked, the loader is also asked for the monthly lines.
                    .b월계표시 = chk월계표시.Checked
                    m_매입매출장.loadSpread상품별입출고현황(spread입출고현황, strFieldArray, strFieldArray.Length, m_검색조건)
                    ' The loader leaves the row count in n자료개수; for example, 1234 shows as
                    ' "1,234건".
                    lb자료개수.Text = Format(.n자료개수, "#,##0") & "건"
                End With
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Outside the Try, so the cursor and the event gate are restored after an error too.
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub process상품선택()
        Dim frm As New ProductSelectForm
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        ' The typed name becomes the picker's search term, so Enter in ed상품명 searches by what was
        ' typed.
        frm.m_str검색어 = Trim(ed상품명.Text)
        frm.m_n창고번호 = CInt(cls공통.checknull(cls공통.getSplitValue(cb창고.Text, 1), "N"))
        frm.m_선택된상품코드 = ""
        frm.ShowDialog()
        ' A cancelled or blank choice keeps the current product and sheet. A real choice reloads
        ' the header and reruns the search.
        If Trim(frm.m_선택된상품코드) <> "" Then
            m_str상품코드 = Trim(frm.m_선택된상품코드)
            display상품마스터()
            process검색()
        End If
        frm.Dispose()
    End Sub

    Private Sub process엑셀파일로저장()
        ' Without the right the call returns silently. With it, an empty key and a key that fails
        ' valid인증키 throw different messages, which utbm1_ToolClick shows.
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        spread입출고현황.ActiveSheet.Protect = False
        ' The file goes to the output folder as SCR_ID_productcode_start_end.xls, with the dates
        ' in the short date format of the current culture.
        spread입출고현황.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + m_str상품코드 + "_" + dt시작일자.Value.ToShortDateString + "_" + _
            dt종료일자.Value.ToShortDateString + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        With spread입출고현황.ActiveSheet.PrintInfo
            ' The configured report printer is used only when cls인쇄 accepts its name; otherwise
            ' the sheet keeps its own printer setting.
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            ' The print dialog is always shown, so the user can still change the printer or
            ' cancel.
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread입출고현황.PrintSheet(spread입출고현황.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub DialogForm4210_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kept False until initForms has finished, so no handler runs against half-built controls.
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

    Private Sub DialogForm4210_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            process검색()
        End If
    End Sub

    Private Sub DialogForm4210_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm4210_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F9 prints without preview and Escape closes; other keys are ignored, and nothing happens
        ' while the gate is closed.
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            ' The keys must match the toolbar's tool keys; 미리보기 reuses process인쇄 with preview on.
            ' Errors from export and printing reach the message box here.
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

    Private Sub btn상품선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn상품선택.Click
        If Not m_bDoEvents Then Exit Sub
        Try
            process상품선택()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub ed상품명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품명.KeyDown
        ' Enter in the name box opens the product picker the same way the button does, gate
        ' included.
        If m_bDoEvents And e.KeyCode = Keys.Enter Then btn상품선택_Click(sender, e)
    End Sub
End Class
