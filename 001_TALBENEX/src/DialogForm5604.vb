' Shows one report form: a per-customer purchase and sales summary, opened over a chosen period,
' that can be searched, exported to Excel, printed page by page and used to open a tax invoice or
' related screens for the selected row. On Load, initForms checks permissions, sets up colours,
' print handlers and the 사업장 list, formats the 17 spread columns, fills the dates and runs the
' first search. The search conditions taken from the controls, the loaded totals and the selected
' row's customer all live in one shared m_실적표 object, which search, print and invoice code read.
' m_bDoEvents keeps event handlers from acting during Load and while check boxes set each other.
' Printing keeps current_row and page_no across PrintPage calls, so each call carries on from
' where the previous page stopped.
Option Explicit On

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Drawing.Printing
Imports System
Imports System.Linq
Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport


Public Class DialogForm5604
#Region "화면정보"
    ''' <summary>
    ''' Used as the window title, print document name, printed title and Excel file name prefix, and
    ''' passed to cls공통.getScrId for the screen number used in permission lookup and as the caller
    ''' id given to forms opened from here.
    ''' </summary>
    Public Const SCR_ID As String = "5604-거래처별 매입매출 집계표(통합)"
#End Region

#Region "폼 변수 및 속성"
    ''' <summary>
    ''' Set by the form that opens this one; other forms opened from here get cls공통.getScrId(SCR_ID)
    ''' in their own field of the same name.
    ''' </summary>
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Year 1 is the "not given" marker: initDialogItems only copies these dates into the pickers
    ''' when their year differs from 1, so a caller that leaves them alone gets the default month
    ''' range.
    ''' </summary>
    Public m_dt시작일자 As Date = DateTime.Parse("0001-01-01")
    Public m_dt종료일자 As Date = DateTime.Parse("0001-01-01")
    ''' <summary>
    ''' Set to True by Load when initForms fails or throws, just before the form closes itself, so a
    ''' caller can tell the form did not start.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Holds the search conditions copied from the controls, the results of the last load (row
    ''' count and totals) and the customer fields of the current row; search, labels, printing and
    ''' invoice issue all read this one instance.
    ''' </summary>
    Private m_실적표 As cls거래처별매입매출실적표 = New cls거래처별매입매출실적표()
    ''' <summary>
    ''' While False, every guarded event handler returns at once; it is False for the whole of Load
    ''' and while a check box handler changes other check boxes, so those programmatic changes do
    ''' not run handlers or searches.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    Private COL_LIST As cls거래처별매입매출실적표.COL_LIST_통합실적표
#End Region

#Region "폼 인쇄 관련 변수"
    'DPI 고정: 이 폼을 호출하는 검색화면을 DPI=96 고정으로 만들어지지 않았으면 문제 발생...
    ' nDPI = 96 (모니터) 1인치 = 25.4mm 여백을 디폴트 값으로 지정한 것을 픽셀로 환산 ...
    ' 단위 1은 1/100 인치,  25.4mm*data_step=약 10: 1mm=약 0.4 단위 
    ' 여백설정: LMargin = int(0.73*data_step/0.4)
    ' 위   여백: TMargin = int(0.22*data_step/0.4)

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    ''' <summary>
    ''' Not a constant because pd1_BeginPrint overwrites it from the report settings; data_step and
    ''' the data font are both derived from it.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2F
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Int32 = 50
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    ''' <summary>
    ''' Index of the next spread row to print; reset to 0 in pd1_BeginPrint and saved at the end of
    ''' each page so the next PrintPage call starts from it.
    ''' </summary>
    Private current_row As Integer = 0
    Private start_y As Integer
    ''' <summary>
    ''' Bottom of the data area for the current page, snapped down to a whole number of data_step
    ''' rows.
    ''' </summary>
    Private end_y As Integer '한장에 출력될 데이타 행에서 LIMIT 설정할 때 필요             
    Private data_step As Integer  ' 단위 1은 1/100 인치,  25.4mm*data_step=약 10: 1mm=약 0.4 단위 
    Private page_no As Integer = 0

    Private pen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
    Private font1 As System.Drawing.Font = New System.Drawing.Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As System.Drawing.Font = New System.Drawing.Font("굴림", FSIZE_제목, FontStyle.Underline Or FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font거래처 As System.Drawing.Font = New System.Drawing.Font("돋움", CType(FSIZE_거래처, Single), FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As System.Drawing.Font = New System.Drawing.Font("굴림", CType(FSIZE_자료타이틀, Single), FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Left as Nothing until pd1_BeginPrint builds it from the configured font name and size, so it
    ''' only exists once a print or preview has begun.
    ''' </summary>
    Private font자료 As System.Drawing.Font
    Private font상호 As System.Drawing.Font = New System.Drawing.Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As System.Drawing.Font = New System.Drawing.Font("돋움", CType(FSIZE_페이지, Single), FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As System.Drawing.Font = New System.Drawing.Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)

    Private brush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Private lgBrush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
    ''' <summary>
    ''' Brush for the watermark text; PrintPage replaces it with a light gray brush when the page is
    ''' not printed in colour.
    ''' </summary>
    Private demoBrush As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightPink)

    ''' <summary>
    ''' Lets the Activated handler do its one-time work (maximise, IME, focus) only on the first
    ''' activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
#End Region

#Region "공통 초기화 Method"
    ''' <summary>
    ''' All 17 columns (0 to 16) start as locked, sortable, vertically centred text; the numeric
    ''' cell types set afterwards replace the text type on the columns that hold amounts, and the
    ''' shared cell type objects are reused across columns.
    ''' </summary>
    Private Sub initspread매입매출집계표()

        Dim cell_str As TextCellType = New TextCellType()
        cell_str.WordWrap = False

        '숫자 입력만 허용
        Dim cell_number0 As NumberCellType = New NumberCellType()
        cls공통.setNumCellValue(cell_number0, 0)

        Dim cell_number2 As NumberCellType = New NumberCellType()
        cls공통.setNumCellValue(cell_number2, 2)

        Dim cell_number4 As NumberCellType = New NumberCellType() '순위 
        cls공통.setNumCellValue(cell_number4, 0)

        Dim j As Integer

        With Me.spread매입매출집계표

            ' Row headers use a non-wrapping text cell type.
            .ActiveSheet.RowHeader.DefaultStyle.CellType = cell_str

            .AllowEditOverflow = True

            With .ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
                ' Any new column past index 16 would not get these locked, sortable defaults
                ' unless this upper bound is raised.
                For j = 0 To 16
                    .Columns.Get(j).Locked = True
                    .Columns.Get(j).CellType = cell_str
                    .Columns.Get(j).AllowAutoSort = True
                    .Columns(j).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                    .Columns(j).VerticalAlignment = CellVerticalAlignment.Center
                Next

                ' Columns 4 and 8 are the sales and purchase amounts read by getValuespread매입매출집계표
                ' and printed; they show whole numbers.
                .Columns(4).CellType = cell_number0
                .Columns(6).CellType = cell_number0
                .Columns(8).CellType = cell_number0
                .Columns(10).CellType = cell_number0

                ' Columns 5 and 9 are printed under the ratio headings and are the only ones with
                ' two decimal places; the print code also formats them with two decimals.
                .Columns(5).CellType = cell_number2
                .Columns(9).CellType = cell_number2

                .Columns(7).CellType = cell_number0
                .Columns(11).CellType = cell_number0

                .Columns(12).CellType = cell_number0
                .Columns(13).CellType = cell_number0
                .Columns(14).CellType = cell_number0
                .Columns(15).CellType = cell_number0

                ' Column 16 uses its own whole-number cell type object, separate from
                ' cell_number0, though it is set up with the same 0 decimals.
                .Columns(16).CellType = cell_number4
                ' Columns 10 and 6 stay hidden in the grid; get검색조건 and set열표시 never touch them.
                .Columns(10).Visible = False
                .Columns(6).Visible = False
                ' Applies the current state of the four column check boxes to columns 12 to 16
                ' before any data is loaded.
                Call set열표시()
            End With
        End With

        cls공통.spread키재정의(Me.spread매입매출집계표, False)

    End Sub

    ''' <summary>
    ''' Shows or hides columns 12 to 16 from their check boxes; the 여신한도 check box controls both
    ''' column 15 and column 16, so they always appear together.
    ''' </summary>
    Private Sub set열표시()
        With Me.spread매입매출집계표.ActiveSheet
            .Columns(12).Visible = Me.chk외상매출금.Checked
            .Columns(13).Visible = Me.chk외상매입금.Checked
            .Columns(14).Visible = Me.chk외상잔액.Checked
            .Columns(15).Visible = Me.chk여신한도.Checked
            .Columns(16).Visible = Me.chk여신한도.Checked
        End With
    End Sub

    ''' <summary>
    ''' Defaults the period to day 1 of the 작업일자 month through 작업일자 itself, built as a "yyyy-MM-01"
    ''' string and parsed back, then clears the search word and every total label.
    ''' </summary>
    Private Sub initDialogItems()
        '. 날자 
        Me.dt시작일자.Value = DateTime.Parse(Format(g_작업환경.작업일자.Year, "0000") + "-" + Format(g_작업환경.작업일자.Month, "00") + "-" + "01")
        Me.dt종료일자.Value = g_작업환경.작업일자

        ' 전화면에서 검색후 호출 
        If m_dt시작일자.Year <> 1 Then
            Me.dt시작일자.Value = m_dt시작일자
            Me.dt종료일자.Value = m_dt종료일자
        End If

        Me.ed검색어.Text = ""
        Me.lb자료개수.Text = ""
        Me.lb매입금액합계.Text = ""
        Me.lb매입부가세합계.Text = ""
        Me.lb매출금액합계.Text = ""
        Me.lb매출부가세합계.Text = ""
        Me.lb매출원가.Text = ""
        Me.lb매출이익.Text = ""
        Me.lb매출매입.Text = ""
    End Sub


    ''' <summary>
    ''' Copies every search condition from the controls into m_실적표; it must run before each load
    ''' because loadSpread거래처별매입매출실적표_통합 and the printed header read these fields rather than the
    ''' controls.
    ''' </summary>
    Private Sub get검색조건()

        m_실적표.조건_사업장코드 = cls공통.getSplitValue(Me.cb사업장.Text, 1)
        m_실적표.조건_b통합집계 = True
        ' An empty 사업장 code leaves 조건_b통합집계 True and any non-empty code turns it off, so one site
        ' or all sites are totalled.
        If m_실적표.조건_사업장코드 <> "" Then
            m_실적표.조건_b통합집계 = False
        End If

        m_실적표.dt시작일자 = Me.dt시작일자.Value
        m_실적표.dt종료일자 = Me.dt종료일자.Value
        m_실적표.b매입 = chk매입.Checked

        m_실적표.b매출 = chk매출.Checked
        m_실적표.bVAT포함매출 = Me.chkVAT포함매출.Checked
        m_실적표.b세액미포함금액계산 = Me.chk세액미포함금액계산.Checked
        m_실적표.str검색어 = Trim(Me.ed검색어.Text)
        ' The sales columns 4 and 5 stay visible when sales, VAT-inclusive sales or the
        ' tax-excluded calculation is chosen; the purchase columns 8 and 9 only for purchases or
        ' the tax-excluded calculation, so choosing VAT-inclusive sales alone hides the purchase
        ' columns.
        Me.spread매입매출집계표.ActiveSheet.Columns(4).Visible = (chk매출.Checked = True) Or (Me.chkVAT포함매출.Checked = True) Or (Me.chk세액미포함금액계산.Checked = True)
        Me.spread매입매출집계표.ActiveSheet.Columns(5).Visible = (chk매출.Checked = True) Or (Me.chkVAT포함매출.Checked = True) Or (Me.chk세액미포함금액계산.Checked = True)
        Me.spread매입매출집계표.ActiveSheet.Columns(8).Visible = (chk매입.Checked = True) Or (Me.chk세액미포함금액계산.Checked = True)
        Me.spread매입매출집계표.ActiveSheet.Columns(9).Visible = (chk매입.Checked = True) Or (Me.chk세액미포함금액계산.Checked = True)


    End Sub

    ''' <summary>
    ''' Fills the total labels from the totals m_실적표 holds after a load; the last label is sales
    ''' total minus purchase total, for example 1,000,000 sales and 600,000 purchases show 400,000.
    ''' </summary>
    Private Sub display합계()
        Dim ar As cls거래처별매입매출실적표 = m_실적표
        Me.lb자료개수.Text = Format(ar.n자료개수, "#,##0")
        Me.lb매출금액합계.Text = cls작업환경.format_internal(ar.매출금액합계)
        Me.lb매출부가세합계.Text = cls작업환경.format_internal(ar.매출부가세합계)
        Me.lb매출원가.Text = cls작업환경.format_internal(ar.매출원가합계)
        Me.lb매출이익.Text = cls작업환경.format_internal(ar.매출이익)
        Me.lb매입금액합계.Text = cls작업환경.format_internal(ar.매입금액합계)
        Me.lb매입부가세합계.Text = cls작업환경.format_internal(ar.매입부가세합계)
        Me.lb매출매입.Text = cls작업환경.format_internal(ar.매출금액합계 - ar.매입금액합계)
    End Sub

    ''' <summary>
    ''' Returns the result of the load; when it succeeds and rows exist, row 0 becomes the active
    ''' row and its customer is cached in m_실적표 so invoice and detail actions have a target straight
    ''' away.
    ''' </summary>
    Private Function displayspread매입매출집계표() As Boolean
        displayspread매입매출집계표 = True

        get검색조건()
        ' The True set on entry is always replaced here by the loader's result.
        displayspread매입매출집계표 = m_실적표.loadSpread거래처별매입매출실적표_통합(Me.spread매입매출집계표)

        If displayspread매입매출집계표 AndAlso Me.spread매입매출집계표.ActiveSheet.RowCount > 0 Then
            Me.spread매입매출집계표.ActiveSheet.ActiveRowIndex = 0
            Call getValuespread매입매출집계표(0)
            Call setValueDialogItems()
        End If

        ' Runs even when the load fails or returns no rows, so the labels show whatever totals
        ' m_실적표 holds at that point.
        Call display합계()
    End Function

    ''' <summary>
    ''' Caches the given row's customer code (column 1), name (column 2), purchase amount (column 8)
    ''' and sales amount (column 4) into m_실적표; a row past the end clears the code, which callers
    ''' test to detect "no row".
    ''' </summary>
    Private Sub getValuespread매입매출집계표(ByVal row As Integer)
        If row >= Me.spread매입매출집계표.ActiveSheet.RowCount Then
            m_실적표.거래처코드 = ""
            Exit Sub
        End If

        With m_실적표
            .거래처코드 = cls공통.checknull(Me.spread매입매출집계표.ActiveSheet.Cells(row, 1).Text, "S")
            .거래처명 = cls공통.checknull(Me.spread매입매출집계표.ActiveSheet.Cells(row, 2).Text, "S")
            ' checknull with "D" turns an empty cell into a numeric value before CDbl, so blank
            ' amounts do not throw here.
            .매입금액 = CDbl(cls공통.checknull(Me.spread매입매출집계표.ActiveSheet.Cells(row, 8).Text, "D"))
            .매출금액 = CDbl(cls공통.checknull(Me.spread매입매출집계표.ActiveSheet.Cells(row, 4).Text, "D"))
            ' The dates come from the pickers as they are now, not from the last search, so
            ' changing a date without searching changes what detail and invoice actions use.
            .dt시작일자 = Me.dt시작일자.Value
            .dt종료일자 = Me.dt종료일자.Value
        End With
    End Sub

#End Region

#Region " 사용자 권한 관련"
    ''' <summary>
    ''' Covers four tools; the 미리보기 tool is not switched by this method or by setAuthority.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        Me.toolbarsManager.Tools("거래내역조회").SharedProps.Enabled = bVal
        Me.toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        Me.toolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
        Me.toolbarsManager.Tools("계산서발행").SharedProps.Enabled = bVal

    End Sub

    ''' <summary>
    ''' Starts with all four tools disabled and enables them per permission; a deny permission or a
    ''' missing permission record throws, and the exception leaves initForms and reaches the Load
    ''' handler, which closes the form.
    ''' </summary>
    Private Sub setAuthority()

        enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                ' The deny check comes first, so a user with both deny and other permissions is
                ' still refused.
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have조회권한() Then
                    Me.toolbarsManager.Tools("거래내역조회").SharedProps.Enabled = True
                End If

                If .have인쇄권한() Then
                    Me.toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Me.toolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                    Me.toolbarsManager.Tools("계산서발행").SharedProps.Enabled = True
                End If

                ' Full permission enables all four tools regardless of the view and print checks
                ' above.
                If .have모든권한() Then
                    Call enableAllButton(True)
                End If
            Else
                '권한부여를 받지 않았음 .
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With

    End Sub
#End Region

#Region "폼 기본 Method" '---------------------------------------------------------------------------

    ''' <summary>
    ''' Sets colours and the advanced panel, wires the four print events once and fills the 사업장
    ''' combo with "전체" followed by the sites.
    ''' </summary>
    Private Sub initFirst1()
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl고급.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl고급.Visible = Me.chk고급.Checked

        With Me.UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With

        Me.cb사업장.Items.Clear()
        Me.cb사업장.Items.Add("전체")
        cls사업장정보.load목록(Me.cb사업장)
        ' Selecting index 0 raises SelectedIndexChanged, but m_bDoEvents is still False during
        ' Load, so no search runs from here.
        Me.cb사업장.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Call order matters: permissions first so a refused user gets nothing loaded, then controls
    ''' and columns, then dates, then the first search.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True

        Me.Text = SCR_ID

        setAuthority()

        initFirst1()
        initspread매입매출집계표()

        initDialogItems()

        '반드시 initDialogItems() 다음에 ..
        initForms = displayspread매입매출집계표()
        If initForms = False Then
            Exit Function
        End If

        initForms = True
    End Function

    Private Sub setValueDialogItems()
    End Sub

    ''' <summary>
    ''' Searches with the current controls and shows any exception as a message; the cursor is reset
    ''' after the Try block, so it returns to normal on both success and failure.
    ''' </summary>
    Private Sub process검색()
        Try

            g_작업환경.화면보호기_시작시간 = DateTime.Now
            Me.Cursor = Cursors.WaitCursor

            '. spread 표시 
            displayspread매입매출집계표()

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the trade detail form modally for the active row's customer over the current picker
    ''' dates, passing the tax-excluded calculation choice along.
    ''' </summary>
    Private Sub process거래내역조회()
        Try
            ' The tool state is checked here because the Space key handler calls this method
            ' directly, not only the toolbar.
            If Not Me.toolbarsManager.Tools("거래내역조회").SharedProps.Enabled Then Exit Sub

            If Me.spread매입매출집계표.ActiveSheet.RowCount <= 0 Then Exit Sub

            Dim n As Integer = Me.spread매입매출집계표.ActiveSheet.ActiveRowIndex

            Call getValuespread매입매출집계표(n)
            ' An empty code means the active row was past the end of the sheet.
            If m_실적표.거래처코드 = "" Then Exit Sub

            Dim frm As New CustomerRecentTradesForm

            frm.m_strCallerID = cls공통.getScrId(SCR_ID)

            frm.m_dt시작일자 = m_실적표.dt시작일자
            frm.m_dt종료일자 = m_실적표.dt종료일자
            frm.m_str거래처코드 = m_실적표.거래처코드
            frm.m_str거래처명 = m_실적표.거래처명
            frm.chk세액미포함금액계산.Checked = Me.chk세액미포함금액계산.Checked

            If frm.Visible = False Then
                frm.ShowDialog()
            End If

            If frm.m_b오류발생 = False Then
                frm.initForms()
                frm.Focus()
            End If
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the whole spread as an .xls file in the output folder, but only when the license key
    ''' check passes; the message depends on whether no key is set or a wrong one is set.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If Not Me.toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled Then Exit Sub

            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                Dim strMsg As String
                If g_작업환경.인증키 = "" Then
                    strMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                           "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    strMsg = "잘못된 인증키입니다." & vbCrLf & _
                             "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(strMsg)
            End If

            ' The file name joins SCR_ID, both picker dates, today's date and the time as
            ' HH.mm.ss, for example 9:05:07 gives "09.05.07", so saves made in different seconds
            ' get different names.
            Dim file_nm As String = _
                cls작업환경.출력문서폴더 + "\" + SCR_ID + "_" + _
                Me.dt시작일자.Value.ToShortDateString + "_" + Me.dt종료일자.Value.ToShortDateString + "_" + _
                DateTime.Now.ToShortDateString + "_" + _
                Format(Date.Now.Hour, "00") + "." + Format(System.DateTime.Now.Minute, "00") + "." + Format(System.DateTime.Now.Second, "00") + ".xls"

            With Me.spread매입매출집계표
                Dim ii As Integer
                ' Every sheet's Protect flag is cleared before the export and is not set again
                ' afterwards.
                For ii = 0 To .Sheets.Count - 1
                    .Sheets(ii).Protect = False
                Next
            End With
            ' Only custom column header rows are written with the data.
            Me.spread매입매출집계표.SaveExcel(file_nm, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try

    End Sub

#End Region

#Region "폼 인쇄 관련"
    ''' <summary>
    ''' Converts millimetres to print units through cls작업환경.mm2punit; CType to Integer rounds to the
    ''' nearest whole unit, so small offsets such as 0.5 mm become whole units.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CType(cls작업환경.mm2punit(CType(mm, Single)), Integer)
    End Function

    ''' <summary>
    ''' Reverse of mm2unit, also rounded to a whole number.
    ''' </summary>
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CType(cls작업환경.punit2mm(CType(unit, Single)), Integer)
    End Function

    ''' <summary>
    ''' Runs once per print or preview job before the first page: takes the margins from the report
    ''' settings, restarts at page 1 and row 0, and builds the data font from the configured name
    ''' and size.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim ar As cls작업환경 = g_작업환경
        '여백
        base_x = mm2unit(ar.일반보고서_여백_왼쪽)
        base_y = mm2unit(ar.일반보고서_여백_위쪽)

        page_no = 1
        current_row = 0

        FSIZE_자료 = CType(g_작업환경.일반보고서_자료글꼴_크기, Single)
        font자료 = New System.Drawing.Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    ' PrintDocument=UltraPrintDocument1의 QueryPageSettings 이벤트 핸들러를 
    ' 제공하여, 각 페이지마다 논,세로 출력을 선택할 수 있게 할 수 있음.
    ' 그러나, PrintPreviewDialog는 PPI=100 것만 허용하여 이 기능을 사용하지 못하게 한다...
    ' 그래서, 이 핸들러를 사용하면, PrintPreViewDialog()에서 매우 문제가 클것이다. 
    Private Sub pd1_QueryPageSettings(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub


    ''' <summary>
    ''' Lays out one page starting at current_row: centred title, the condition, count and period
    ''' lines, the totals line, ruled column headings, data rows until end_y, then a bottom rule
    ''' with the company name and a product, time and page footer; it also decides HasMorePages and
    ''' skips pages before the requested From page.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim x As Single, y As Single
        Dim i As Integer
        Dim size As SizeF
        Dim str자료 As String
        Dim n_col As Double
        Dim n_row As Double
        Dim b_print_page As Boolean
        Dim h_range As Integer ' print range type
        Dim p_from As Integer
        Dim p_to As Integer


        ' The dialog's range choice and page numbers are read on every page; ranges other than all
        ' pages or some pages print no data.
        h_range = e.PageSettings.PrinterSettings.PrintRange
        p_from = e.PageSettings.PrinterSettings.FromPage
        p_to = e.PageSettings.PrinterSettings.ToPage
        ' On a monochrome page the watermark brush becomes light gray for the rest of the job.
        If e.PageSettings.Color = False Then
            demoBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
        End If

다음페이지:
        ' Jump target for laying out the next page on the same Graphics after a skipped page has
        ' been cleared.
        e.Graphics.Clear(System.Drawing.Color.White)

        Dim start_row As Integer = current_row
        With Me.spread매입매출집계표.ActiveSheet
            ' A page is drawn when all pages are requested, or when some pages are requested and
            ' this page is not past the To page; pages before From are drawn too and cleared
            ' further down.
            b_print_page = (h_range = PrintRange.AllPages Or (h_range = PrintRange.SomePages And page_no <= p_to))
            If b_print_page = True And start_row < .RowCount Then

                ' Printable area from the margins: 188 mm wide and 263 mm tall.
                n_col = 188
                n_row = 263

                ' The title is centred on the 94 mm mark by drawing it half its measured width to
                ' the left.
                x = base_x + mm2unit(n_col / 2)
                y = base_y + mm2unit(1)
                Dim xx As Single = x
                Dim yy As Single = y

                size = e.Graphics.MeasureString(SCR_ID, font제목)
                xx = x - size.Width / 2
                e.Graphics.DrawString(SCR_ID, font제목, brush, xx, yy)


                x = base_x + mm2unit(1)
                y = base_y + mm2unit(10)
                xx = x : yy = y

                ' Joins the active data choices with " + "; for example purchase and sales both on
                ' give "구분: 매입 + 매출", and none on gives "구분: " alone.
                str자료 = ""
                If m_실적표.b매입 Then
                    If str자료 <> "" Then str자료 &= " + "
                    str자료 &= "매입"

                End If
                If m_실적표.b매출 Then
                    If str자료 <> "" Then str자료 &= " + "
                    str자료 &= "매출"

                End If
                If m_실적표.bVAT포함매출 Then
                    If str자료 <> "" Then str자료 &= " + "
                    str자료 &= "세액포함매출만"

                End If
                If m_실적표.b세액미포함금액계산 Then
                    If str자료 <> "" Then str자료 &= " + "
                    str자료 &= "세액미포함금액"

                End If
                str자료 = "구분: " + str자료

                If m_실적표.str검색어 <> "" Then
                    str자료 &= ", 검색어: " & m_실적표.str검색어
                End If

                str자료 &= ", 자료개수: " + Format(m_실적표.n자료개수, "#,##0") + "개"
                e.Graphics.DrawString(str자료, font거래처, brush, xx, yy)


                str자료 = "기간: " + m_실적표.dt시작일자.ToShortDateString() + "부터 " + m_실적표.dt종료일자.ToShortDateString() + "까지"
                size = e.Graphics.MeasureString(str자료, font거래처)
                ' The period line is right-aligned to the 188 mm edge by subtracting its measured
                ' width.
                xx = base_x + mm2unit(n_col) - size.Width
                e.Graphics.DrawString(str자료, font거래처, brush, xx, yy)

                ' Each header line moves down by the header font size converted to print units.
                yy += mm2unit(FSIZE_거래처)

                str자료 = "매출합계금액: " + cls작업환경.format_internal(m_실적표.매출금액합계)
                str자료 += ", " + "매출부가세합계: " + cls작업환경.format_internal(m_실적표.매출부가세합계)
                str자료 += ", " + "매입합계금액: " + cls작업환경.format_internal(m_실적표.매입금액합계)
                str자료 += ", " + "매입부가세합계: " + cls작업환경.format_internal(m_실적표.매입부가세합계)
                xx = x
                e.Graphics.DrawString(str자료, font거래처, brush, xx, yy)

                yy += mm2unit(FSIZE_거래처)

                '라인
                yy += mm2unit(0.5)
                x = base_x
                xx = x + mm2unit(n_col)
                Dim y0 As Single = yy
                e.Graphics.DrawLine(pen, x, yy, xx, y0)
                yy += mm2unit(1)

                ' Five parallel arrays describe the printed columns: heading, type ("C" text, "D"
                ' number), spread column index, right edge in mm for numbers, and left edges in mm
                ' for text; the name column spans 0 to 56 mm, so its wrapping width is the gap
                ' between xs0(0) and xs0(1).
                Dim headings As String() = _
                    {"거래처명", _
                     "매출금액", "비율%", _
                     "매입금액", "비율%", "계산서발행"}
                Dim types As String() = {"C", "D", "D", "D", "D", "D"}
                Dim cols As Integer() = {2, _
                                         4, 5, _
                                         8, 9, 7}
                Dim xs As Double() = {56, 92, 104, 140, 152, 188}
                Dim xs0 As Double() = {0, 56, 92}
                For i = 0 To UBound(xs)

                    str자료 = headings(i)
                    ' Number headings are right-aligned at their xs edge, matching the
                    ' right-aligned values below them; the text heading starts 1 mm in from its
                    ' left edge.
                    If types(i) <> "C" Then
                        size = e.Graphics.MeasureString(str자료, font자료타이틀)
                        x = base_x + mm2unit(xs(i)) - size.Width
                    Else
                        x = base_x + mm2unit(xs0(i))
                        If i = 0 Then
                            x += mm2unit(1)
                        End If
                    End If
                    e.Graphics.DrawString(str자료, font자료타이틀, brush, x, yy)
                Next

                yy += mm2unit(FSIZE_자료타이틀)
                yy += mm2unit(1)

                'y 좌표는 그대로
                y0 = yy
                x = base_x
                e.Graphics.DrawLine(pen, x, yy, xx, y0)


                '라인
                yy += mm2unit(0.5)
                ' Rows start just below the heading rule; the data area ends 263 mm below the top
                ' margin.
                start_y = CType(yy, Integer)
                end_y = CType(base_y + mm2unit(n_row), Integer) '한장에 출력될 데이타 행에서 LIMIT 설정할 때 필요             
                ' One data line is the data font size plus 0.5 mm; pd1_BeginPrint must have set
                ' FSIZE_자료 first.
                data_step = mm2unit(FSIZE_자료 + 0.5)
                Dim nn As Integer = (end_y - start_y) \ data_step
                ' end_y is snapped down to a whole number of lines; for example a 900-unit area
                ' with a 14-unit step gives 64 lines and end_y = start_y + 896.
                end_y = start_y + nn * data_step

                ' boder 
                x = base_x : yy = end_y : xx = base_x + mm2unit(n_col) : y0 = yy
                e.Graphics.DrawLine(pen, x, yy, xx, y0)

                '회사명  및 PAGE NO   

                ' 회사명 
                yy += mm2unit(0.5)
                x = base_x + mm2unit(1)
                str자료 = g_작업환경.회사정보.상호
                ' When the license key check fails or the first three digits of the business
                ' number equal cls환경설정.getZero3(), the text from GetDecodedManSangTable is drawn
                ' twice as a large watermark and also replaces the company name printed in the
                ' footer.
                If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or _
                   Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    str자료 = cls환경설정.GetDecodedManSangTable()
                    e.Graphics.DrawString(str자료, fontDemo, demoBrush, base_x, base_y + 292.25)
                    e.Graphics.DrawString(str자료, fontDemo, demoBrush, base_x, base_y + 876.75)

                End If

                e.Graphics.DrawString(str자료, font상호, brush, x, yy)


                'Date & Page no 
                x = base_x + mm2unit(n_col)
                ' The footer shows the product name and version, the current time in the sortable
                ' "u" format with its trailing Z removed, and the page number, right-aligned to
                ' the 188 mm edge.
                str자료 = Application.ProductName + "(" + Application.ProductVersion + ")" + _
                          "  " + System.DateTime.Now.ToString("u").Replace("Z", "") + _
                          "  Page: " + Format(page_no, "#,##0")


                size = e.Graphics.MeasureString(str자료, font페이지)
                x = x - size.Width
                e.Graphics.DrawString(str자료, font페이지, brush, x, yy)

                'row loop 

                x = base_x + mm2unit(1)
                y = start_y
                Dim n As Integer

                Dim j As Integer
                Dim yold As Integer
                Dim k As Integer
                Dim strtmp As String
                Dim szstr As SizeF
                ' Because end_y was snapped to whole steps, this division is exact and gives the
                ' same line count as above.
                nn = CInt((end_y - start_y) / data_step)
                n = 0
                yy = y
                ' Each pass prints one spread row; the loop also ends when the rows run out or the
                ' next row would start at or below end_y.
                While n < nn
                    If start_row >= .RowCount Then
                        Exit While

                    End If

                    y0 = yy
                    ' yold records the lowest line any cell in this row reached, so a wrapped name
                    ' pushes the next row down by its extra lines.
                    yold = CType(yy, Integer)
                    For j = 0 To UBound(xs)
                        yy = y0
                        If types(j) = "C" Then
                            x = base_x + mm2unit(xs0(j))
                            xx = base_x + mm2unit(xs0(j + 1))
                            ' The name column prints the column 2 name followed by the column 1
                            ' code in parentheses.
                            str자료 = Trim(cls공통.checknull(.Cells(start_row, cols(j)).Text, "S"))
                            If cols(j) = 2 Then
                                str자료 &= "(" & cls공통.checknull(.Cells(start_row, 1).Text, "S") & ")"
                            End If
                            ' 자료길이 check...
영역자료1:
                            ' Wrapping loop: when the text is wider than the column, characters
                            ' are added one at a time until the prefix is too wide, the part that
                            ' fits is drawn, and the rest goes one data_step lower; when the text
                            ' fits, strtmp stays empty and the last piece is drawn at 영역자료3.
                            szstr = e.Graphics.MeasureString(str자료, font자료)
                            strtmp = ""
                            If szstr.Width > (xx - x) Then
                                For k = 1 To str자료.Length
                                    strtmp &= Mid(str자료, k, 1)
                                    szstr = e.Graphics.MeasureString(strtmp, font자료)
                                    If szstr.Width > (xx - x) Then
                                        strtmp = Mid(str자료, k) ' 마지막 문자 
                                        ' The prefix stops before character k, the first one that
                                        ' made it too wide, and the remainder restarts at k, so no
                                        ' character is lost or repeated.
                                        str자료 = Mid(str자료, 1, k - 1) ' OUT OF Length는 않됨.
                                        Exit For
                                    End If

                                Next

                            End If
                            If strtmp = "" Then
                                GoTo 영역자료3
                            End If
                            e.Graphics.DrawString(str자료, font자료, brush, x, yy)
                            str자료 = strtmp
                            yy += data_step
                            GoTo 영역자료1
                        ElseIf types(j) = "D" Then
                            ' Ratio columns 5 and 9 get two decimals; the other number columns use
                            ' the default format.
                            Select Case cols(j)
                                Case 5, 9
                                    str자료 = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(start_row, cols(j)).Text, "D")), 2)
                                Case 6, 8
                                    str자료 = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(start_row, cols(j)).Text, "D")))
                                Case Else
                                    str자료 = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(start_row, cols(j)).Text, "D")))
                            End Select

영역자료2:
                            ' Number values are right-aligned at their column's xs edge.
                            size = e.Graphics.MeasureString(str자료, font자료)
                            x = base_x + mm2unit(xs(j)) - size.Width
                            xx = base_x + mm2unit(xs(j))

                        Else
                            str자료 = Format(CInt(cls공통.checknull(.Cells(start_row, cols(j)).Text, "N")), "#,##0")
                            GoTo 영역자료2

                        End If
영역자료3:
                        e.Graphics.DrawString(str자료, font자료, brush, x, yy)
                        ' Only the text column can move yy below the row's starting line, so yold
                        ' ends at that column's last wrapped line.
                        If yy > yold Then
                            yold = CType(yy, Integer)

                        End If

                    Next
                    n = n + 1
                    start_row = start_row + 1
                    ' The next row starts one step below the row's lowest line, and after every
                    ' fifth row one more blank step is added, so rows 5, 10, 15 are each followed
                    ' by a two-step gap.
                    yy = yold
                    yy += data_step
                    'page를 계산해 보면 대략 5개당 1 data_step 만큼 커짐.
                    If (n Mod 5) = 0 Then
                        yy += data_step

                    End If
                    ' The check is against the start of the next row; lines a wrapped name adds
                    ' inside the row are not compared with end_y.
                    If yy >= end_y Then
                        Exit While
                    End If
                End While

                ' Saving the next unprinted row here is what lets the following PrintPage call
                ' continue the list.
                current_row = start_row
            End If

            ' More pages follow only while rows remain and, for a page range, this page is before
            ' the To page.
            If start_row >= .RowCount Then
                e.HasMorePages = False
            ElseIf h_range = PrintRange.SomePages And page_no >= p_to Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If

            page_no += 1
            ' A page before p_from is laid out only to use up its rows; it is cleared and the next
            ' page is drawn on the same sheet.
            If h_range = PrintRange.SomePages And page_no <= p_from Then
                ' With From = 3: page 1 is drawn, page_no becomes 2 and it is cleared; page 2 is
                ' drawn, page_no becomes 3 and it is cleared; page 3 is drawn, page_no becomes 4
                ' and the page is kept.
                e.Graphics.Clear(System.Drawing.Color.White)
                If e.HasMorePages Then GoTo 다음페이지
            End If
        End With

    End Sub

    ''' <summary>
    ''' Sets printer, portrait orientation and colour support, then either shows the print dialog
    ''' with page ranges allowed and prints only on OK, or, for preview, skips the dialog and shows
    ''' the document in a maximised preview window, which runs the same print events.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Try
            If Not Me.toolbarsManager.Tools("인쇄").SharedProps.Enabled Then Exit Sub

            Dim printer_ok As Boolean = False

            With Me.UltraPrintDocument1
                .DocumentName = SCR_ID

                ' The configured printer is used only when cls인쇄 accepts its name; otherwise the
                ' document keeps its current printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                '. 가로/세로 설정
                With .DefaultPageSettings
                    .Landscape = False
                    ' Colour follows what the chosen printer reports, which PrintPage then uses to
                    ' pick the watermark colour.
                    .Color = .PrinterSettings.SupportsColor
                End With

                'PrintRange
                If b미리보기 = False Then
                    With Me.PrintDialog1
                        .AllowSomePages = True
                        .Document = Me.UltraPrintDocument1
                        ' Determine whether or not the user selected OK.
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                            printer_ok = True

                        End If
                    End With
                End If

                If printer_ok Then
                    .Print()

                End If


            End With

            If b미리보기 Then
                With Me.PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = Me.UltraPrintDocument1
                    .ShowDialog()
                End With

            End If
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

#End Region

#Region "계산서발행"
    ''' <summary>
    ''' Builds a one-line receipt-type tax invoice for the active row's customer dated on the period
    ''' end date and opens it modally; nothing happens when the tool is disabled, the grid is empty
    ''' or the customer record is not found.
    ''' </summary>
    Private Sub process계산서발행()
        If Not Me.toolbarsManager.Tools("계산서발행").SharedProps.Enabled Then Exit Sub

        If Me.spread매입매출집계표.ActiveSheet.RowCount <= 0 Then Exit Sub

        Try
            Dim n As Integer = Me.spread매입매출집계표.ActiveSheet.ActiveRowIndex

            Call getValuespread매입매출집계표(n)
            If m_실적표.거래처코드 = "" Then
                Throw New Exception("거래처코드가 지정되지 않았습니다.")
            End If

            Dim o As New cls거래처마스터("")
            ' A customer code with no master record ends the action without a message.
            If o.get레코드(m_실적표.거래처코드) = False Then Exit Sub

            '기본계산서 정보를 세팅한다.
            Dim sheet As New cls세금계산서

            With sheet
                .책번호_권 = 0
                .책번호_호 = 0

                .일련번호 = ""
                .주문번호 = ""

                .거래일자 = m_실적표.dt종료일자.ToShortDateString()
                .전표번호 = 0

                '. 세액포함여부
                .b세액포함 = False
                ' The tax-included flag follows the sales VAT total of the whole search, not the
                ' selected row.
                If m_실적표.매출부가세합계 <> 0 Then
                    .b세액포함 = True
                End If

                .거래처코드 = m_실적표.거래처코드
                .사업자번호 = o.사업자번호
                .상호 = o.상호
                .대표자성명 = o.대표자명
                .사업장주소 = o.사업장주소
                .업태 = o.업태
                .종목 = o.업종

                .담당부서명 = ""
                .담당자명 = o.담당자명
                .담당자전화번호 = o.전화
                .담당자SMS = o.담당자긴급전화
                .담당자이메일 = o.담당자전자우편

                ' Contact fallbacks run in order: email falls back to the general email, SMS to
                ' the general 긴급전화, and the phone number then falls back to the SMS number, which
                ' may itself have come from the previous fallback.
                If Trim(.담당자이메일) = "" And Trim(o.전자우편) <> "" Then
                    .담당자이메일 = o.전자우편
                End If
                If Trim(.담당자SMS) = "" And Trim(o.긴급전화) <> "" Then
                    .담당자SMS = o.긴급전화
                End If
                If Trim(.담당자전화번호) = "" And Trim(.담당자SMS) <> "" Then
                    .담당자전화번호 = .담당자SMS
                End If
            End With

            ' 계산서 상품정보에 값입력
            With sheet
                ' Month and day of the period end date as four digits, MMdd.
                .월일(0) = Format(m_실적표.dt종료일자.Month, "00") + _
                           Format(m_실적표.dt종료일자.Day, "00")
                .상품명(0) = g_작업환경.세금계산서_기본품목명
                .상품규격(0) = ""
                .상품코드(0) = ""
                .수량(0) = 1
                ' The row's sales amount is treated as tax-inclusive: unit price is the amount
                ' divided by 1.1 and rounded, and tax is whatever is left, so supply plus tax adds
                ' back to the sales amount; for example 110,000 gives 100,000 supply and 10,000
                ' tax.
                .단가(0) = cls작업환경.round_internal(m_실적표.매출금액 / 1.1)
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = m_실적표.매출금액 - .공급가액(0)
                .상품비고(0) = ""

                ' A six-digit yyMMdd date: characters 3 and 4 of the four-digit year, then month
                ' and day.
                .연월일 = Mid(Format(m_실적표.dt종료일자.Year, "0000"), 3, 2) + _
                          Format(m_실적표.dt종료일자.Month, "00") + _
                          Format(m_실적표.dt종료일자.Day, "00")
                .합계공급가액 = .공급가액(0)
                .합계세액 = .세액(0)
                .비고 = ""

                ' The total repeats the single line's supply plus tax, so it equals the row's
                ' sales amount; the payment fields stay zero.
                .합계금액 = .공급가액(0) + .세액(0)
                .현금 = 0
                .수표 = 0
                .어음 = 0
                .외상미수금 = 0

                .b영수 = True
                .b청구 = False

            End With

            Dim frm As TaxInvoiceForm

            Try

                If Not (frm Is Nothing) Then
                    frm.Dispose()
                End If
            Catch e As Exception

            End Try

            '. 히스토리 계산서자료로 세금계산서 화면을 띄우기 
            frm = New TaxInvoiceForm()
            With frm
                .set세금계산서(sheet)
                .ShowDialog()
                If .m_b오류발생 = True Then
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#End Region

#Region "종료"
    Private Sub process닫기()
        Me.Close()
    End Sub
#End Region

#Region "폼 이벤트 처리" '-------------------------------------------------------------------------------

    ''' <summary>
    ''' Clears this screen's status bar text when the form closes, and likewise when it loses focus
    ''' below.
    ''' </summary>
    Private Sub frm5604_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '' 작업상태바 text 지우기
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm5604_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        '' 작업상태바 text 지우기
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    ''' <summary>
    ''' Every activation resets the screen saver timer and status text; maximising, Korean IME and
    ''' focus on the search box happen only on the first activation.
    ''' </summary>
    Private Sub frm5604_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        Try

            If Me.m_bFirstRun Then
                '동일 프로세스에서 반복적으로 수행되어야 할 명령(프로그램 시작시만 실행되어야 코드)을 
                'INIT작업을 여기다 추가한다.
                Call cls공통.setMaximize(Me)

                ' 한글입력 가능 
                If g_작업환경.b한글IME Then
                    Me.ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
                Me.ed검색어.Focus()

                Me.m_bFirstRun = False
            End If

            '' 작업상태바 text 설정
            cls작업상태.update작업상태(SCR_ID, "")

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Handlers stay off while initForms runs; a False result or any exception, including the
    ''' permission exceptions from setAuthority, marks m_b오류발생 and closes the form without turning
    ''' handlers on.
    ''' </summary>
    Private Sub frm5604_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bRet As Boolean = True
        m_bDoEvents = False

        Try

            bRet = initForms()
            If bRet = False Then
                ' Jumps straight to the failure check that follows the Try block.
                GoTo load실패
            End If

        Catch ex As Exception
            bRet = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

load실패:
        If bRet = False Then
            m_b오류발생 = True

            Me.Close()

            Exit Sub
        End If

        ' Handlers are turned on only after a successful initialisation.
        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' In the grid, Space opens the trade detail for the active row, F9 prints and Escape closes.
    ''' </summary>
    Private Sub spread매입매출집계표_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매입매출집계표.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Space
                Call process거래내역조회()
            Case Keys.F9
                Call process인쇄()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub frm5604_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.F9
                Call process인쇄()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' In the search box, Enter runs the search, so a typed search word only takes effect through
    ''' Enter, the search button or a site change.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.Enter
                Call process검색()
            Case Keys.F9
                Call process인쇄()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case Keys.F9
                Call process인쇄()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

#End Region

#Region "관련화면"
    ''' <summary>
    ''' Each related screen below is opened modelessly with this screen's caller id; those tied to a
    ''' customer pass the active row's column 1 code only when cls거래처마스터 finds that record.
    ''' </summary>
    Private Sub process거래처정보관리()
        Dim frm As New ClientMasterForm
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process거래처외상잔액()
        Dim frm As New BalanceReceivableForm
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process거래처원장()
        Dim frm As New ClientLedgerForm(False)
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처코드 = ""
        With Me.spread매입매출집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim o As New cls거래처마스터(SCR_ID)
                o.거래처코드 = Trim(.Cells(.ActiveRowIndex, 1).Text)
                If Not (o.거래처코드 = "") Then
                    If o.read레코드() Then
                        frm.m_str거래처코드 = o.거래처코드
                        frm.m_str거래처명 = o.거래처명
                        frm.m_str거래처상호 = o.상호
                    End If
                End If
            End If
        End With


        frm.Show()
    End Sub

    Private Sub process계정별원장()
        Dim frm As New DialogForm3070
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처 = ""
        With Me.spread매입매출집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim o As New cls거래처마스터(SCR_ID)
                o.거래처코드 = Trim(.Cells(.ActiveRowIndex, 1).Text)
                If Not (o.거래처코드 = "") Then
                    If o.read레코드() Then
                        ' This screen receives the customer as "name=code" in one string instead
                        ' of separate fields.
                        frm.m_str거래처 = o.거래처명 + "=" + o.거래처코드
                    End If
                End If
            End If
        End With
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value
        frm.m_str계정과목 = ""
        frm.Show()

    End Sub

    Private Sub process세금계산서발행내역()
        Dim frm As New ElectronicDocumentForm
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process영업사원별거래처외상잔액()
        Dim frm As New DialogForm5330
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.Show()
    End Sub

    Private Sub process거래처별매입매출집계표()
        ' Opens a second copy of this form; the passed dates have a year other than 1, so its
        ' initDialogItems uses them instead of the default month.
        Dim frm As New DialogForm5604
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value
        frm.Show()
    End Sub

    Private Sub process거래처별매출손익집계표()
        Dim frm As New DialogForm5602
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value
        frm.Show()
    End Sub

    Private Sub process거래처별매입매출내역()
        Dim frm As New CustomerRecentTradesForm
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처코드 = ""
        With Me.spread매입매출집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim o As New cls거래처마스터(SCR_ID)
                o.거래처코드 = Trim(.Cells(.ActiveRowIndex, 1).Text)
                If Not (o.거래처코드 = "") Then
                    If o.read레코드() Then
                        frm.m_str거래처코드 = o.거래처코드
                        frm.m_str거래처명 = o.거래처명
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process영업사원별매입매출집계표()
        Dim frm As New DialogForm5620
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process영업사원별매출손익집계표()
        Dim frm As New DialogForm5630
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value
        frm.Show()
    End Sub

    Private Sub process거래처별상품별집계표()
        Dim frm As New DialogForm5700
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처코드 = ""
        With Me.spread매입매출집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim o As New cls거래처마스터(SCR_ID)
                o.거래처코드 = Trim(.Cells(.ActiveRowIndex, 1).Text)
                If Not (o.거래처코드 = "") Then
                    If o.read레코드() Then
                        frm.m_str거래처코드 = o.거래처코드
                        frm.m_str거래처명 = o.거래처명
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process거래처별상품별거래내역()
        Dim frm As New DialogForm5710
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처코드 = ""
        With Me.spread매입매출집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim o As New cls거래처마스터(SCR_ID)
                o.거래처코드 = Trim(.Cells(.ActiveRowIndex, 1).Text)
                If Not (o.거래처코드 = "") Then
                    If o.read레코드() Then
                        frm.m_str거래처코드 = o.거래처코드
                        frm.m_str거래처명 = o.거래처명
                    End If
                End If
            End If
        End With
        frm.m_str상품코드 = ""
        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process거래처별위수탁상품집계표()
        Dim frm As New DialogForm5720
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처코드 = ""
        With Me.spread매입매출집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim o As New cls거래처마스터(SCR_ID)
                o.거래처코드 = Trim(.Cells(.ActiveRowIndex, 1).Text)
                If Not (o.거래처코드 = "") Then
                    If o.read레코드() Then
                        frm.m_str거래처코드 = o.거래처코드
                        frm.m_str거래처명 = o.거래처명
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub

    Private Sub process거래처별상품별AS집계표()
        Dim frm As New ProductAsSummaryForm2
        frm.m_strCallerID = cls공통.getScrId(SCR_ID)
        frm.m_str거래처코드 = ""
        With Me.spread매입매출집계표.ActiveSheet
            If .RowCount > 0 Then
                Dim o As New cls거래처마스터(SCR_ID)
                o.거래처코드 = Trim(.Cells(.ActiveRowIndex, 1).Text)
                If Not (o.거래처코드 = "") Then
                    If o.read레코드() Then
                        frm.m_str거래처코드 = o.거래처코드
                    End If
                End If
            End If
        End With

        frm.m_dt시작일자 = Me.dt시작일자.Value
        frm.m_dt종료일자 = Me.dt종료일자.Value

        frm.Show()
    End Sub
#End Region


    ''' <summary>
    ''' Routes toolbar keys to the actions; the four permission-controlled actions also check their
    ''' tool's enabled state themselves, and the menu keys from clsMenuKey open the related screens.
    ''' </summary>
    Private Sub toolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Select Case e.Tool.Key
            Case "거래내역조회"
                Call process거래내역조회()
            Case "엑셀파일로저장"
                Call process엑셀파일로저장()
            Case "미리보기"
                Call process인쇄(True)
            Case "인쇄"
                Call process인쇄()
            Case "계산서발행"
                Call process계산서발행()
            Case "닫기"
                Call process닫기()

            Case clsMenuKey.거래처정보관리
                Call process거래처정보관리()
            Case clsMenuKey.거래처외상잔액
                Call process거래처외상잔액()
            Case clsMenuKey.거래처원장
                Call process거래처원장()
            Case clsMenuKey.계정별원장
                Call process계정별원장()
            Case clsMenuKey.세금계산서발행내역
                Call process세금계산서발행내역()

            Case clsMenuKey.거래처별매입매출집계표
                Call process거래처별매입매출집계표()
            Case clsMenuKey.거래처별매출손익집계표
                Call process거래처별매출손익집계표()
            Case clsMenuKey.거래처별매입매출내역
                Call process거래처별매입매출내역()

            Case clsMenuKey.거래처별상품별집계표
                Call process거래처별상품별집계표()
            Case clsMenuKey.거래처별상품별거래내역
                Call process거래처별상품별거래내역()
            Case clsMenuKey.거래처별위수탁상품집계표
                Call process거래처별위수탁상품집계표()
            Case clsMenuKey.거래처별상품별AS집계표
                Call process거래처별상품별AS집계표()

            Case clsMenuKey.영업사원별거래처외상잔액
                Call process영업사원별거래처외상잔액()
            Case clsMenuKey.영업사원별매입매출집계표
                Call process영업사원별매입매출집계표()
            Case clsMenuKey.영업사원별매출손익집계표
                Call process영업사원별매출손익집계표()
        End Select
    End Sub


#Region "입력체크"

    ''' <summary>
    ''' The data check boxes keep a valid combination: checking purchases clears VAT-inclusive sales
    ''' and the tax-excluded calculation, and unchecking it when sales and VAT-inclusive sales are
    ''' both off turns sales on; handlers are paused so these changes do not cascade.
    ''' </summary>
    Private Sub chk매입_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매입.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        Try
            m_bDoEvents = False
            If Me.chk매입.Checked Then
                Me.chkVAT포함매출.Checked = False
                Me.chk세액미포함금액계산.Checked = False
            Else
                If Not (Me.chk매출.Checked) And Not (Me.chkVAT포함매출.Checked) Then
                    Me.chk매출.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
        ' Reached after success and after a swallowed exception alike, so handlers are always
        ' turned back on.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Mirrors the purchases handler: checking sales clears the VAT-inclusive and tax-excluded
    ''' choices, and unchecking it with purchases and VAT-inclusive sales off turns purchases back
    ''' on.
    ''' </summary>
    Private Sub chk매출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            If Me.chk매출.Checked Then
                Me.chkVAT포함매출.Checked = False
                Me.chk세액미포함금액계산.Checked = False
            Else
                If Not (Me.chk매입.Checked) And Not (Me.chkVAT포함매출.Checked) Then
                    Me.chk매입.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' VAT-inclusive sales excludes the other three choices; unchecking it with purchases and sales
    ''' both off turns both on, so some data choice always stays active.
    ''' </summary>
    Private Sub chkVAT포함매출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVAT포함매출.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            If Me.chkVAT포함매출.Checked Then
                Me.chk매입.Checked = False
                Me.chk매출.Checked = False
                Me.chk세액미포함금액계산.Checked = False
            Else
                If Not (Me.chk매입.Checked) And Not (Me.chk매출.Checked) Then
                    Me.chk매입.Checked = True
                    Me.chk매출.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Moving between grid cells counts as user activity for the screen saver timer.
    ''' </summary>
    Private Sub spread매입매출집계표_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매입매출집계표.LeaveCell
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    ''' <summary>
    ''' The four column check boxes only show or hide columns 12 to 16 in the grid; they do not
    ''' reload data.
    ''' </summary>
    Private Sub chk외상매출금_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk외상매출금.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call set열표시()
    End Sub

    Private Sub chk외상매입금_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk외상매입금.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call set열표시()
    End Sub

    Private Sub chk외상잔액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk외상잔액.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call set열표시()
    End Sub

    Private Sub chk여신한도_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk여신한도.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call set열표시()
    End Sub

    ''' <summary>
    ''' The tax-excluded calculation excludes the other three choices; unchecking it turns purchases
    ''' and sales on whatever their state. None of these check boxes searches again, so the new
    ''' conditions apply at the next search.
    ''' </summary>
    Private Sub chk세액미포함금액계산_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk세액미포함금액계산.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            If Me.chk세액미포함금액계산.Checked Then
                Me.chk매입.Checked = False
                Me.chk매출.Checked = False
                Me.chkVAT포함매출.Checked = False
            Else

                Me.chk매입.Checked = True
                Me.chk매출.Checked = True
            End If
        Catch ex As Exception

        End Try
        m_bDoEvents = True
    End Sub

#End Region

    ''' <summary>
    ''' Shows or hides the advanced condition panel; initFirst1 sets the same state at start-up.
    ''' </summary>
    Private Sub chk고급_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Me.pnl고급.Visible = Me.chk고급.Checked
    End Sub

    ''' <summary>
    ''' Changing the site searches at once; during Load the filling of the combo does not, because
    ''' handlers are off.
    ''' </summary>
    Private Sub cb사업장_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb사업장.SelectedIndexChanged
        If Not m_bDoEvents Then Exit Sub
        Call process검색()
    End Sub
End Class
