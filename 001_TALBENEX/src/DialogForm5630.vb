Option Explicit On

Imports FarPoint.Win.Spread

''' <summary>
''' 5630: 영업사원별 매출손익 집계표. 기간의 매입과 매출(A/S선출고 포함)을 영업사원과 품목별로, 또는
''' 영업사원별 합계로 cls매입매출장.loadSpread상품별매출손익집계표_영업담당자별이 모으고, 기간의 카드수수료를
''' 뺀 손익을 함께 보인다.
''' </summary>
Partial Public Class DialogForm5630
    Inherits System.Windows.Forms.Form

#Region "화면 공통변수"
    Public Const SCR_ID As String = "5630-영업사원별 매출손익 집계표"
    ' Caller로부터 받는 인수사항 -------------------------------------------------------------- '
    Public m_strCallerID As String
    ''' <summary>
    ''' An unset Date field is 0001-01-01, so initForms treats year 1 as "no period passed" and
    ''' keeps its own month-to-date default.
    ''' </summary>
    Public m_dt시작일자 As System.DateTime
    Public m_dt종료일자 As System.DateTime

    ' 공통사항 -------------------------------------------------------------------------------- '
    Public m_b오류발생 As Boolean

    Private Const FSIZE_DEMO As Integer = 50

    ' 화면 로직변수 --------------------------------------------------------------------------- '
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' The first Activated event maximizes the form and runs the first search. Later activations do
    ''' neither.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' This object, built with SCR_ID, loads the summary into spread집계표 on every search.
    ''' </summary>
    Private m_cls매입매출장 As New cls매입매출장(SCR_ID)

    ' spread집계표의 열 순서: 7-17열은 값을 계산하는 열이고, 나머지는 이 이름의 결과 열을 그대로 옮긴다.
    Private Enum COL_LIST
        고객담당자
        상품분류명
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        매입수량
        평균매입단가
        매입금액
        매출수량
        평균매출단가
        매출금액
        매출원가
        매출이익
        매출이익율
        매출이익세액미포함
        매출이익율2
        비고
        상품코드
        ''' <summary>
        ''' COUNT must stay last, because its value equals the number of columns listed before it.
        ''' For example, 20 names before COUNT give COUNT = 20. That value is passed to the loader
        ''' as the column count, and the names from GetNames are passed in the same order as the
        ''' columns.
        ''' </summary>
        COUNT
    End Enum
#End Region

#Region "화면 준비"
    ''' <summary>
    ''' The four tools are disabled before the check, so they stay off if it throws. Cost
    ''' recalculation needs edit or all rights, and Excel, preview and print need print or all
    ''' rights.
    ''' </summary>
    Private Sub setAuthority()
        For Each strTool As String In New String() {"매출원가재계산", "엑셀파일로저장", "미리보기", "인쇄"}
            toolbarsManager.Tools(strTool).SharedProps.Enabled = False
        Next
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() = False OrElse .have거부권한() Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            toolbarsManager.Tools("매출원가재계산").SharedProps.Enabled = .have수정권한() Or .have모든권한()
            For Each strTool As String In New String() {"엑셀파일로저장", "미리보기", "인쇄"}
                toolbarsManager.Tools(strTool).SharedProps.Enabled = .have인쇄권한() Or .have모든권한()
            Next
        End With
    End Sub

    Public Function initForms() As Boolean
        setAuthority()
        cls공통.set윈도우제목(Me, SCR_ID)
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        ed검색어.Text = ""
        lb상품명.Text = ""

        cb영업담당자.Items.Clear()
        cb영업담당자.Items.Add("전체")
        cls직원마스터.load직원목록(SCR_ID, cb영업담당자)
        cb영업담당자.SelectedIndex = 0

        ' 호출한 화면이 기간을 넘기지 않았으면 작업월의 1일부터 작업일자까지이다.
        dt종료일자.Value = g_작업환경.작업일자
        dt시작일자.Value = New Date(dt종료일자.Value.Year, dt종료일자.Value.Month, 1)
        If m_dt시작일자.Year <> 1 Then
            dt시작일자.Value = m_dt시작일자
            dt종료일자.Value = m_dt종료일자
        End If

        With spread집계표.ActiveSheet
            .RowCount = 0
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            For col As Integer = 0 To .ColumnCount - 1
                .Columns(col).Locked = True
                ' COL_LIST values are compared directly with column indexes, so the enum order
                ' must match the sheet's column order.
                If col >= COL_LIST.매입수량 And col <= COL_LIST.매출이익율2 Then .Columns(col).HorizontalAlignment = CellHorizontalAlignment.Right
            Next
        End With
        Call setSpreadColumnVisible()
        cls공통.spread키재정의(spread집계표, False)
        Return True
    End Function

    ' 매입, 매출, 영업사원별 합계와 항목 체크박스로 보이는 열을 정한다.
    Private Sub setSpreadColumnVisible()
        ' In per-salesperson-totals mode, every product column is hidden. Otherwise 상품명 is always
        ' shown, and the other product columns follow their check boxes. 상품단위 follows the 규격 box.
        ' The sales columns from 매출금액 through 매출이익율2 show only with 매출. 상품코드 is always hidden, but
        ' process상품별입출고내역 still reads it.
        Dim b품목 As Boolean = Not chk담당자별합계.Checked
        With spread집계표.ActiveSheet
            .Columns(COL_LIST.상품분류명).Visible = b품목 And chk분류명.Checked
            .Columns(COL_LIST.상품제조사).Visible = b품목 And chk제조사.Checked
            .Columns(COL_LIST.상품모델명).Visible = b품목 And chk모델명.Checked
            .Columns(COL_LIST.상품명).Visible = b품목
            .Columns(COL_LIST.상품규격).Visible = b품목 And chk규격.Checked
            .Columns(COL_LIST.상품단위).Visible = b품목 And chk규격.Checked
            .Columns(COL_LIST.매입수량).Visible = chk매입.Checked And chk수량.Checked
            .Columns(COL_LIST.평균매입단가).Visible = chk매입.Checked And chk단가.Checked
            .Columns(COL_LIST.매입금액).Visible = chk매입.Checked
            .Columns(COL_LIST.매출수량).Visible = chk매출.Checked And chk수량.Checked
            .Columns(COL_LIST.평균매출단가).Visible = chk매출.Checked And chk단가.Checked
            For col As Integer = COL_LIST.매출금액 To COL_LIST.매출이익율2
                .Columns(col).Visible = chk매출.Checked
            Next
            .Columns(COL_LIST.상품코드).Visible = False
        End With
    End Sub
#End Region

#Region "조회 및 처리"
    Private Sub process검색()
        ' A fresh criteria object is built for each search. The loader writes the row count and
        ' all of the totals back into it, and the labels below read them.
        Dim 검색조건 As New cls매입매출장검색조건
        Dim d카드수수료 As Double = 0

        Try
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            g_작업환경.화면보호기_시작시간 = Date.Now()

            With 검색조건
                .시작일자 = dt시작일자.Value.Date
                .종료일자 = dt종료일자.Value.Date
                .검색어 = Trim(ed검색어.Text)
                .b매입 = chk매입.Checked
                .b매출 = chk매출.Checked
                ' Category grouping applies only in product mode, because per-salesperson totals
                ' have no product rows to group.
                .b분류별집계 = chk분류별집계.Checked And Not chk담당자별합계.Checked
                .b거래처별_영업담당 = rb거래처별.Checked
                .b거래건별_영업담당 = rb거래건별.Checked
            End With

            ' The column visibility is set before loading so that the new rows appear under the
            ' current check-box layout.
            Call setSpreadColumnVisible()
            m_cls매입매출장.loadSpread상품별매출손익집계표_영업담당자별(SCR_ID, StatusBar2, spread집계표, [Enum].GetNames(GetType(COL_LIST)), COL_LIST.COUNT, _
                                                                      검색조건, cb영업담당자.Text, chk담당자별합계.Checked)
            ' d카드수수료 starts at 0 and is read after get카드수수료집계 for the same dates. It is subtracted
            ' from the first profit total to give the card-adjusted profit and its rate.
            Call New cls전표(SCR_ID).get카드수수료집계(검색조건.시작일자, 검색조건.종료일자, d카드수수료)

            lb자료개수.Text = Format(검색조건.n자료개수, "#,##0")
            lb매입금액합계.Text = cls작업환경.format_internal(검색조건.매입금액합계)
            lb매출금액합계.Text = cls작업환경.format_internal(검색조건.매출금액합계)
            lb매출원가합계.Text = cls작업환경.format_internal(검색조건.매출원가합계)
            lb매출손익합계.Text = cls작업환경.format_internal(검색조건.매출손익합계)
            lb매출손익율.Text = get손익율(검색조건.매출손익합계, 검색조건.매출원가합계)
            lb매출금액합계2.Text = cls작업환경.format_internal(검색조건.매출금액합계2)
            lb매출원가합계2.Text = cls작업환경.format_internal(검색조건.매출원가합계2)
            lb매출손익합계2.Text = cls작업환경.format_internal(검색조건.매출손익합계2)
            lb매출손익율2.Text = get손익율(검색조건.매출손익합계2, 검색조건.매출원가합계2)
            lb카드수수료합계.Text = cls작업환경.format_internal(d카드수수료)
            lb매출손익카드적용.Text = cls작업환경.format_internal(검색조건.매출손익합계 - d카드수수료)
            lb매출손익율3.Text = get손익율(검색조건.매출손익합계 - d카드수수료, 검색조건.매출원가합계)

            ' After a reload, the label shows row 0. setDialogItems clears it when the sheet is
            ' empty.
            Call setDialogItems(0)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    ' 매출원가 대비 매출손익의 비율(%)
    Private Function get손익율(ByVal d손익 As Double, ByVal d원가 As Double) As String
        ' A zero cost returns an empty string instead of dividing by zero. Math.Abs keeps the sign
        ' of the rate equal to the sign of the profit even when the cost is negative. For example,
        ' a profit of 150 on a cost of -1000 gives 150 / 1000 * 100 = 15, which is then formatted
        ' to 2 places inside the parentheses.
        If d원가 = 0 Then Return ""
        Return "(" & cls작업환경.format_internal(d손익 / Math.Abs(d원가) * 100, 2) & "%)"
    End Function

    ' row행의 품명(영업사원별 합계면 영업사원)을 보인다.
    Private Sub setDialogItems(ByVal row As Integer)
        lb상품명.Text = ""
        With spread집계표.ActiveSheet
            ' The label is cleared first, so a row outside the sheet, such as row 0 of an empty
            ' result, leaves it blank.
            If row < 0 Or row >= .RowCount Then Exit Sub
            lb상품명.Text = Trim(.Cells(row, If(chk담당자별합계.Checked, COL_LIST.고객담당자, COL_LIST.상품명)).Text)
        End With
    End Sub

    ' 기간의 매출원가를 다시 계산한 뒤 조회한다.
    Private Sub process매출원가재계산()
        If toolbarsManager.Tools("매출원가재계산").SharedProps.Enabled = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' The recalculation covers the dates on screen. The screen reloads only when the
        ' recalculation returns True, so a failed run keeps the old figures.
        Dim b As Boolean = New cls계정원장(SCR_ID).매출원가재계산(SCR_ID, dt시작일자.Value.Date, dt종료일자.Value.Date, True, True)
        Me.Cursor = Cursors.Default
        If b Then Call process검색()
    End Sub

    ' 선택한 품목의 입출고 내역(4210)을 연다.
    Private Sub process상품별입출고내역()
        With spread집계표.ActiveSheet
            ' Nothing opens when the sheet is empty or when the active row has no product code.
            If .RowCount <= 0 Then Exit Sub
            If Trim(.Cells(.ActiveRowIndex, COL_LIST.상품코드).Text) = "" Then Exit Sub
            ' The 4210 screen receives this screen's number as the caller, the row's product code
            ' and the same period, and opens without blocking this form.
            Dim frm As New DialogForm4210
            frm.m_strCallerID = cls공통.getScrId(SCR_ID)
            frm.m_str상품코드 = Trim(.Cells(.ActiveRowIndex, COL_LIST.상품코드).Text)
            frm.m_dt시작일자 = dt시작일자.Value
            frm.m_dt종료일자 = dt종료일자.Value
            frm.Show()
        End With
    End Sub

    Private Sub process엑셀파일로저장()
        If toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub
        ' Saving and printing go through the shared cls인쇄 helpers, and each one is gated by its
        ' own tool's enabled state.
        cls인쇄.save엑셀파일(spread집계표, SCR_ID)
    End Sub

    Private Sub process인쇄(ByVal b미리보기 As Boolean)
        If toolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub
        cls인쇄.printSpread(spread집계표, SCR_ID, UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, b미리보기)
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub
#End Region

#Region "화면 Handling Event"
    Private Sub frm5630_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The gate opens only when initForms completes. If it throws, the error flag is set
            ' and the form closes with the gate still closed.
            m_bDoEvents = False
            initForms()
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    Private Sub frm5630_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        cls작업상태.update작업상태(SCR_ID, "")
        If m_bFirstRun Then
            m_bFirstRun = False
            cls공통.setMaximize(Me)
            Call process검색()
        End If
    End Sub

    Private Sub frm5630_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' One handler serves both the form and the grid. Space opens the stock movements only when the
    ''' key comes from the grid. F9 prints without preview.
    ''' </summary>
    Private Sub frm5630_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, spread집계표.KeyDown
        If m_bDoEvents = False Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Space : If sender Is spread집계표 Then process상품별입출고내역()
            Case Keys.F9 : process인쇄(False)
            Case Keys.Escape : process닫기()
        End Select
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        ' Enter in the search-word box runs the search, unless the gate is closed.
        If m_bDoEvents And e.KeyCode = Keys.Enter Then process검색()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents Then process검색()
    End Sub

    Private Sub spread집계표_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread집계표.LeaveCell
        ' Moving to another row updates the name label, for product or salesperson, for the new
        ' row.
        If m_bDoEvents Then setDialogItems(e.NewRow)
    End Sub

    Private Sub spread집계표_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread집계표.CellDoubleClick
        If m_bDoEvents Then process상품별입출고내역()
    End Sub

    Private Sub pm상품별입출고내역_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm상품별입출고내역.Click
        If m_bDoEvents Then process상품별입출고내역()
    End Sub

    ' 열 표시 항목은 보이는 열만, 집계 방식을 바꾸는 항목은 다시 조회한다.
    Private Sub chk열표시_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged, _
            chk제조사.CheckedChanged, chk모델명.CheckedChanged, chk규격.CheckedChanged, chk수량.CheckedChanged, chk단가.CheckedChanged
        ' These boxes only change the layout, so no reload is needed.
        If m_bDoEvents Then setSpreadColumnVisible()
    End Sub

    ''' <summary>
    ''' These boxes change what the loader sums up, so each change triggers a new search.
    ''' </summary>
    Private Sub chk집계_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매입.CheckedChanged, _
            chk매출.CheckedChanged, chk담당자별합계.CheckedChanged, chk분류별집계.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' 매입과 매출 중 하나는 늘 고른다.
        m_bDoEvents = False
        If sender Is chk매입 And Not chk매입.Checked Then chk매출.Checked = True
        If sender Is chk매출 And Not chk매출.Checked Then chk매입.Checked = True
        m_bDoEvents = True
        process검색()
    End Sub

    Private Sub toolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "매출원가재계산" : process매출원가재계산()
                Case "상품별입출고내역" : process상품별입출고내역()
                Case "엑셀파일로저장" : process엑셀파일로저장()
                Case "미리보기" : process인쇄(True)
                Case "인쇄" : process인쇄(False)
                Case "닫기" : process닫기()
                ' Any other tool key is passed to clsMenuKey together with the on-screen period,
                ' to open a related client screen.
                Case Else
                    clsMenuKey.open거래처관련화면(e.Tool.Key, SCR_ID, "", dt시작일자.Value, dt종료일자.Value)
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
End Class
