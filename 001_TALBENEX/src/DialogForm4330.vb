Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 4310-4340: the consignment stock screens. One instance serves the four menu entries; the caller's
''' m_str전표종류 picks demo or sales goods sent out on consignment (위탁, 4310/4320) or held for
''' others (수탁, 4330/4340). The upper sheet lists each product's consignment quantity through
''' cls상품현재고.loadSpread상품재고장2, the lower one the in/out ledger of the chosen product through
''' cls매입매출장.loadSpread상품별재고장2.
''' </summary>
Partial Public Class DialogForm4330
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Not a constant: Load and set전표종류 replace it through get화면ID, so rights, title, work status,
    ''' messages and file names follow the kind on show. The initial text is what get화면ID returns
    ''' for any kind it does not name.
    ''' </summary>
    Public SCR_ID As String = "4330-데모용 수탁상품 재고장"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set True only when the startup in Load throws, just before the form closes.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' The kind to show, set by the caller. Activated reloads whenever it differs from m_str표시전표종류.
    ''' </summary>
    Public m_str전표종류 As String = cls전표종류.데모수탁
    ''' <summary>
    ''' The warehouse to preselect, matched against split value 1 of each combo item; with no match,
    ''' the first item is chosen.
    ''' </summary>
    Public m_n창고번호 As Integer = 0

    ''' <summary>
    ''' The upper sheet's 12 fields; COL_창고 and COL_상품코드 index into them.
    ''' </summary>
    Private strFieldArray() As String = {"상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "창고명", "기초재고", "현재고", "매입가격", "재고금액", "상품코드"}
    Private str열제목() As String = {"분류", "제조사", "모델명", "상품명", "규격", "단위", "창고", "기초수량", "현재수량", "매입가격", "재고금액", "상품코드"}
    ''' <summary>
    ''' The lower sheet's 10 fields; initForms right-aligns columns 3 to 7.
    ''' </summary>
    Private str재고장FieldArray() As String = {"거래일자", "거래처명", "전표종류", "단가", "창고명", "입고수량", "출고수량", "재고수량", "전표번호", "비고"}
    Private str재고장열제목() As String = {"일자", "거래처명", "전표종류", "단가", "창고", "입고", "출고", "재고", "전표번호", "비고"}
    ''' <summary>
    ''' process재고장검색 takes the warehouse number from split value 1 of this cell's text, so the
    ''' ledger follows the row's warehouse.
    ''' </summary>
    Private Const COL_창고 As Integer = 6
    ''' <summary>
    ''' The product code the ledger is searched for.
    ''' </summary>
    Private Const COL_상품코드 As Integer = 11

    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' The kind currently on show. It stays empty until the first set전표종류, which is how Activated
    ''' knows to maximize only once.
    ''' </summary>
    Private m_str표시전표종류 As String = ""
    Private m_상품현재고 As New cls상품현재고("")
    Private m_매입매출장 As New cls매입매출장("")
    Private m_검색조건 As New cls매입매출장검색조건
    Private m_사용권한 As New cls사용권한("")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>The screen number and title of each consignment kind, as the main menu names them.</summary>
    Private Function get화면ID(ByVal str전표종류 As String) As String
        ' 데모수탁 and every kind not listed fall to the 4330 entry.
        Select Case str전표종류
            Case cls전표종류.데모위탁 : Return "4310-데모용 위탁상품 집계표"
            Case cls전표종류.판매위탁 : Return "4320-판매용 위탁상품 집계표"
            Case cls전표종류.판매수탁 : Return "4340-판매용 수탁상품 재고장"
            Case Else : Return "4330-데모용 수탁상품 재고장"
        End Select
    End Function

    ''' <summary>
    ''' Reads the rights of the current SCR_ID, so it must run after SCR_ID is set, as Load and
    ''' set전표종류 do. The tools stay disabled if it throws.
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
    ''' Shared by both sheets. It empties the sheet, sets one title per column, and widens only the
    ''' 상품명, 거래처명 and 비고 columns to 170.
    ''' </summary>
    Private Sub initSpread(ByVal spread As FpSpread, ByVal titles() As String)
        Dim ct As New CellType.TextCellType
        With spread.ActiveSheet
            .ColumnCount = titles.Length
            .RowCount = 0
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
            For i As Integer = 0 To .ColumnCount - 1
                .ColumnHeader.Cells(0, i).Text = titles(i)
                .Columns(i).CellType = ct
                .Columns(i).Locked = True
                .Columns(i).Width = IIf(titles(i) = "상품명" Or titles(i) = "거래처명" Or titles(i) = "비고", 170, 80)
            Next
            .OperationMode = OperationMode.RowMode
        End With
        cls공통.spread키재정의(spread, False)
    End Sub

    ''' <summary>
    ''' Rights and the title are not set here. Load checks rights once SCR_ID is fixed, and set전표종류
    ''' sets the title.
    ''' </summary>
    Public Function initForms() As Boolean
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        initSpread(spread재고장, str열제목)
        initSpread(spread상품별재고장, str재고장열제목)
        ' 기초수량, 현재수량, 매입가격 and 재고금액 are right-aligned.
        For i As Integer = 7 To 10
            spread재고장.ActiveSheet.Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
        Next
        For i As Integer = 3 To 7
            spread상품별재고장.ActiveSheet.Columns(i).HorizontalAlignment = CellHorizontalAlignment.Right
        Next
        cls창고정보.load창고리스트(cb창고, "", True)
        For i As Integer = 0 To cb창고.Items.Count - 1
            ' There is no Exit For, so with several matches the last one is selected.
            If CStr(m_n창고번호) = cls공통.getSplitValue(CStr(cb창고.Items(i)), 1) Then cb창고.SelectedIndex = i
        Next
        If cb창고.SelectedIndex < 0 And cb창고.Items.Count > 0 Then cb창고.SelectedIndex = 0
        ' The period only feeds the lower ledger; process검색 does not read it.
        dt시작일자.Value = New Date(g_작업환경.작업일자.Year, 1, 1)
        dt종료일자.Value = g_작업환경.작업일자
        Return True
    End Function

    ''' <summary>Shows the kind the caller asked for: its number and title, its rights, its list.</summary>
    Private Sub set전표종류()
        ' The kind is recorded first, so a later activation with the same kind does not reload.
        ' Then the ID, title and rights follow it, and the list is loaded.
        m_str표시전표종류 = m_str전표종류
        SCR_ID = get화면ID(m_str전표종류)
        cls공통.set윈도우제목(Me, SCR_ID)
        setAuthority()
        process검색()
    End Sub

    Private Sub process검색()
        Dim n개수 As Integer
        Dim d합계금액 As Double
        Try
            g_작업환경.화면보호기_시작시간 = Now
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            ' The lower ledger is cleared because its product may not appear in the new list; it
            ' fills again when the user moves to a row.
            spread상품별재고장.ActiveSheet.RowCount = 0
            ' The kind, search word, zero-quantity checkbox, VAT setting and warehouse go to the
            ' loader. The count and total shown below are read back from n개수 and d합계금액.
            m_상품현재고.loadSpread상품재고장2(SCR_ID, m_str전표종류, spread재고장, strFieldArray, strFieldArray.Length, Trim(ed검색어.Text), _
                True, chk수량0포함.Checked, True, g_작업환경.b부가세포함단가, CInt(cls공통.checknull(cls공통.getSplitValue(cb창고.Text, 1), "N")), _
                n개수, d합계금액, False, False)
            ' For example, 12 rows show "12건  재고금액 " followed by the total formatted by
            ' format_internal.
            lb자료개수.Text = Format(n개수, "#,##0") & "건  재고금액 " & cls작업환경.format_internal(d합계금액)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ''' <summary>The ledger of the product and warehouse of the row chosen in the list, over the period.</summary>
    Private Sub process재고장검색(ByVal row As Integer)
        Dim n건수 As Integer
        With spread재고장.ActiveSheet
            ' A row outside the list, such as a NewRow of -1, does nothing.
            If row < 0 Or row >= .RowCount Then Exit Sub
            ' The conditions are rebuilt each time from the chosen row and the period; 검색어 is
            ' cleared, so no text filter is passed.
            m_검색조건.전표종류 = m_str전표종류
            m_검색조건.상품코드 = Trim(.Cells(row, COL_상품코드).Text)
            m_검색조건.창고번호 = CInt(cls공통.checknull(cls공통.getSplitValue(.Cells(row, COL_창고).Text, 1), "N"))
            m_검색조건.검색어 = ""
            m_검색조건.시작일자 = dt시작일자.Value.Date
            m_검색조건.종료일자 = dt종료일자.Value.Date
            ' Shows the row's 상품명 and 규격 above the ledger.
            lb상품명.Text = .Cells(row, 3).Text & "  " & .Cells(row, 4).Text
        End With
        ' Runs without closing the gate or changing the cursor; its errors reach
        ' spread재고장_LeaveCell.
        m_매입매출장.loadSpread상품별재고장2(SCR_ID, spread상품별재고장, str재고장FieldArray, str재고장FieldArray.Length, m_검색조건, n건수)
    End Sub

    Private Sub process엑셀파일로저장()
        ' Returns silently without the right. An empty key and an invalid key throw separate
        ' messages, shown by utbm1_ToolClick.
        If utbm1.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
            If g_작업환경.인증키 = "" Then
                Throw New Exception("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                    "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.")
            End If
            Throw New Exception("잘못된 인증키입니다." + vbCrLf + _
                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.")
        End If
        spread재고장.ActiveSheet.Protect = False
        ' Only the upper list is saved, named SCR_ID_workdate.xls, so each kind gets its own file
        ' name.
        spread재고장.SaveExcel(cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + g_작업환경.작업일자.ToShortDateString + ".xls")
    End Sub

    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        If utbm1.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        ' Only the upper list is printed. The report printer is used only if cls인쇄 accepts its
        ' name.
        With spread재고장.ActiveSheet.PrintInfo
            If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .Printer = g_작업환경.일반보고서_프린터명
            .Preview = b미리보기
            .ShowPrintDialog = True
            .JobName = SCR_ID
        End With
        spread재고장.PrintSheet(spread재고장.ActiveSheetIndex)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub DialogForm4330_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: initForms builds the controls, then SCR_ID follows the caller's kind
        ' before setAuthority reads its rights. The list itself waits for Activated.
        m_bDoEvents = False
        Try
            initForms()
            SCR_ID = get화면ID(m_str전표종류)
            setAuthority()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>The main menu sets m_str전표종류 on the shared instance before it brings it forward.</summary>
    Private Sub DialogForm4330_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        ' Reports the current SCR_ID; on the first activation, that is the one Load set.
        cls작업상태.update작업상태(SCR_ID, "")
        ' Reloads only when the caller asked for a different kind. The first time, m_str표시전표종류 is
        ' empty, so the form is also maximized.
        If m_str표시전표종류 <> m_str전표종류 Then
            If m_str표시전표종류 = "" Then cls공통.setMaximize(Me)
            Try
                set전표종류()
            Catch ex As Exception
                ' A failure here, such as a deny right for the new kind, shows the message and
                ' closes the form.
                disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
                Me.Close()
            End Try
        End If
    End Sub

    Private Sub DialogForm4330_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub DialogForm4330_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        Select Case e.KeyCode
            ' F9 prints the upper list without preview and Escape closes.
            Case Keys.F9 : process인쇄()
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles utbm1.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            ' Errors from export and printing end in the message box here.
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
        ' Enter in the search box reloads the list the same way the button does.
        If m_bDoEvents And e.KeyCode = Keys.Enter Then process검색()
    End Sub

    Private Sub spread재고장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread재고장.LeaveCell
        ' Only a move to another row reloads the ledger, and never while the gate is closed, so a
        ' search that refills the list does not start ledger loads.
        If Not m_bDoEvents Or e.Row = e.NewRow Then Exit Sub
        Try
            process재고장검색(e.NewRow)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
