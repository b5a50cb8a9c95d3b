' Shows the stock in/out ledger of one product as a grid, for a chosen warehouse, period and stock
' kind, and lets the user open the voucher behind a row, save the grid to an Excel file, or print
' it. Load runs initForms, which sets permissions, fills the warehouse list, attaches the print
' handlers, sets up the grid columns and sets the default dialog values, and then runs a first
' search. A search copies the controls into m_cls검색조건 and has m_cls매입매출장 fill the grid; the
' selected row is then read back into m_cls매입매출장, which the voucher forms draw on. Printing walks
' the grid page by page, keeping the next row and any wrapped cell text in form fields between
' PrintPage calls, and its header uses m_cls상품마스터 and m_cls검색조건. Event handlers do nothing until
' m_bDoEvents is set at the end of a successful Load.
Option Explicit On 

Imports System.Drawing.Printing
Imports Infragistics.Win.Printing

''' <summary>
''' Callers set the public m_ fields before the form is shown, because Load reads them through
''' initForms and the first search.
''' </summary>
Public Class StockLedgerByProductForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves as the window title source, the source passed to every error message, the printed
    ''' title, the print document name and the prefix of the Excel file name; cls공통.getScrId derives
    ''' from it the id passed to callee forms and to the permission lookup.
    ''' </summary>
    Public Const ScreenId As String = "4110-상품별 재고수불부"

    ''' <summary>
    ''' Grid column order: each member's value is its column index, so 거래일자 is 0, ID is 24 and COUNT
    ''' is 25, the number of columns. The row reader, the column setup and the print tables use
    ''' these values directly, so inserting a member shifts every later column.
    ''' </summary>
    Enum COL_LIST
        거래일자
        전표번호
        전표종류
        거래처코드
        거래처명
        최저매입가
        최고매입가
        매입수량
        매입단가
        매입금액
        매출수량
        매출단가
        매출금액
        AS선출고
        AS교체
        자체소모
        재고조정
        재고이동
        정상전환
        사업장입고
        사업장출고
        재고수량
        창고명
        결제방법
        ID
        COUNT
    End Enum
    ''' <summary>
    ''' Passed by position together with COL_LIST.COUNT to the ledger loader, so entry i goes with
    ''' COL_LIST value i; the 25 entries run from 거래일자 to ID.
    ''' </summary>
    Public strFieldArray() As String = {"거래일자", "전표번호", "전표종류", "거래처코드", "거래처명", "최저매입가", "최고매입가", "매입수량", "매입단가", "매입금액", _
                        "매출수량", "매출단가", "매출금액", "AS선출고", "AS교체", "자체소모", "재고조정", "재고이동", "정상품전환", "사업장입고", "사업장출고", "재고수량", "창고명", "결제방법", "ID"}

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True when Load fails, just before the form closes itself, so a caller can tell the
    ''' screen did not open properly.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Recent-transaction mode: changes the title, defaults the period to the whole current year,
    ''' hides the stock quantity column and is passed on to the search.
    ''' </summary>
    Public m_b최근거래순서 As Boolean = False

    Public m_str상품코드 As String = ""
    ''' <summary>
    ''' 0 makes initFirst1 select the first warehouse entry; any other value is looked up and shown
    ''' as "name=number".
    ''' </summary>
    Public m_n창고번호 As Integer = 1
    Public m_str재고종류 As String = "1" '1:정상상품, 2:AS상품, 3:데모상품, 4:수탁상품
    ''' <summary>
    ''' Copied unchanged into the search condition on every search.
    ''' </summary>
    Public m_b위탁출고수량포함 As Boolean = False

    ''' <summary>
    ''' Year 1 means no period was given; initDialogItems overrides both date pickers only when the
    ''' start year is not 1, and takes the end date along without checking it separately.
    ''' </summary>
    Public m_dt시작일자 As Date = Date.Parse("0001-01-01")
    Public m_dt종료일자 As Date = Date.Parse("0001-01-01")

    Private m_n현재고 As Double

    ''' <summary>
    ''' Used both to load the grid and to hold the values of the currently selected row, which the
    ''' voucher actions read.
    ''' </summary>
    Dim m_cls매입매출장 As New cls매입매출장("")
    ''' <summary>
    ''' Holds the product read by display상품마스터; the print header reads its names and codes.
    ''' </summary>
    Private m_cls상품마스터 As New cls상품마스터("")
    ''' <summary>
    ''' Filled by get검색조건 before each load; the print header also shows its search word and period,
    ''' so it reflects the last search, not the current controls.
    ''' </summary>
    Dim m_cls검색조건 As New cls매입매출장검색조건
    Dim m_cls창고 As New cls창고정보(ScreenId)
    ''' <summary>
    ''' Gate for every event handler; False while Load initializes controls so that events raised
    ''' during setup are ignored.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Permission record read in setAuthority to decide which toolbar buttons are enabled.
    ''' </summary>
    Dim m_사용권한 As New cls사용권한("")

    '****** Print Statement
    Const FSIZE_제목 As Integer = 5 '굴림체
    Const FSIZE_거래처 As Double = 3.3 '돋음체
    Const FSIZE_자료타이틀 As Double = 3.3 '굴림체
    ''' <summary>
    ''' A variable rather than a constant because BeginPrint replaces it with the size from the work
    ''' environment.
    ''' </summary>
    Dim FSIZE_자료 As Single = 3.2
    Const FSIZE_상호 As Integer = 4 '돋움체
    Const FSIZE_페이지 As Double = 3.3 '돋움체
    Const FSIZE_DEMO As Integer = 50 '굴림체
    ''' <summary>
    ''' Page origin in print units, taken from the report margins in BeginPrint; all drawing
    ''' positions are offsets from it.
    ''' </summary>
    Dim base_x As Integer = 0
    Dim base_y As Integer = 0
    ''' <summary>
    ''' Index of the first grid row not yet printed; carried from one PrintPage call to the next and
    ''' reset by BeginPrint.
    ''' </summary>
    Dim current_row As Integer = 0
    ''' <summary>
    ''' Top and bottom of the row band on the current page; end_y is trimmed to a whole number of
    ''' data_step lines.
    ''' </summary>
    Dim start_y As Integer
    Dim end_y As Integer
    ''' <summary>
    ''' Height of one printed data line: the data font size plus 0.5 mm, in print units.
    ''' </summary>
    Dim data_step As Integer
    ''' <summary>
    ''' Page being laid out, starting at 1 in BeginPrint and compared with the print dialog's page
    ''' range.
    ''' </summary>
    Dim page_no As Integer = 0
    Dim pen As New Pen(Color.Black)
    Dim font1 As New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font제목 As New Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Dim font거래처 As New Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font자료타이틀 As New Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Created in BeginPrint from the report font settings, so it is Nothing until a print or
    ''' preview starts.
    ''' </summary>
    Dim font자료 As Font
    Dim font상호 As New Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font페이지 As New Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim fontDemo As New Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim brush As New SolidBrush(Color.Black)
    Dim lgBrush As New SolidBrush(Color.LightGray)
    ''' <summary>
    ''' PrintPage replaces it with a light gray brush when the page is not printed in colour.
    ''' </summary>
    Dim demoBrush As New SolidBrush(Color.LightPink)
    Const 행자료_개수 As Integer = 20
    ''' <summary>
    ''' Text of a wrapped print column that did not fit at the bottom of a page, indexed like the
    ''' print column tables; a non-empty entry makes the next page continue that grid row before
    ''' moving on.
    ''' </summary>
    Dim str행자료(20) As String

#Region " 윈도우 폼 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Makes every column a locked, sortable text column, then gives the number-like columns
    ''' numeric cell types, and sets column visibility from the option checkboxes and the mode;
    ''' errors are reported and the grid is left as far as it got.
    ''' </summary>
    Private Sub initspread상품별재고장()
        Try
            Dim tb As New FarPoint.Win.Spread.CellType.TextCellType
            tb.WordWrap = False
            Dim nb As New FarPoint.Win.Spread.CellType.NumberCellType
            ' The numeric cell type objects are shared by several columns, so a change to one
            ' applies to all columns using it.
            cls공통.setNumCellValue(nb, 0)
            Dim 수량cell As New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_qty(수량cell, 0)
            Dim 단가cell As New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_price(단가cell, 0)
            Dim 번호cell As New FarPoint.Win.Spread.CellType.NumberCellType
            번호cell.DecimalPlaces = 0

            spread상품별재고장.ActiveSheet.RowHeader.DefaultStyle.CellType = tb
            With spread상품별재고장.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            End With
            spread상품별재고장.ActiveSheet.GrayAreaBackColor = Color.White

            Dim i As Integer = 0
            ' 0 to 24 covers every column from 거래일자 through ID.
            For i = 0 To 24
                spread상품별재고장.ActiveSheet.Columns(i).Locked = True
                spread상품별재고장.ActiveSheet.Columns(i).CellType = tb

                spread상품별재고장.ActiveSheet.Columns(i).AllowAutoSort = True 'sort가능
                spread상품별재고장.ActiveSheet.Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                spread상품별재고장.ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            spread상품별재고장.ActiveSheet.Columns(COL_LIST.전표번호).CellType = 번호cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.최저매입가).CellType = 단가cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.최고매입가).CellType = 단가cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.매입수량).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.매입단가).CellType = 단가cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.매입금액).CellType = nb
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.매출수량).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.매출단가).CellType = 단가cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.매출금액).CellType = nb
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.AS선출고).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.AS교체).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.자체소모).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.재고조정).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.재고이동).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.정상전환).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.사업장입고).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.사업장출고).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.재고수량).CellType = 수량cell
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.ID).CellType = 번호cell

            ' Visibility is taken from the checkboxes once here; the CheckedChanged handlers keep
            ' it in sync afterwards.
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.전표번호).Visible = chk전표번호.Checked
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.전표종류).Visible = chk전표번호.Checked
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.거래처코드).Visible = chk거래처코드.Checked
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.최저매입가).Visible = chk매입단가폭.Checked
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.최고매입가).Visible = chk매입단가폭.Checked
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.ID).Visible = False
            ' The running stock quantity column is hidden in recent-transaction mode.
            spread상품별재고장.ActiveSheet.Columns(COL_LIST.재고수량).Visible = Not m_b최근거래순서

            cls공통.spread키재정의(spread상품별재고장, False)
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the product for the given code and the warehouse in the combo, whose text has the form
    ''' "name=number", and shows its fields in the labels; if the read fails the labels keep their
    ''' previous values.
    ''' </summary>
    Private Sub display상품마스터(ByVal str상품코드 As String)
        m_cls상품마스터.상품코드 = str상품코드
        m_cls상품마스터.창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))

        If m_cls상품마스터.get레코드(False) = False Then Exit Sub

        With m_cls상품마스터
            lb분류명.Text = .상품분류명
            lb상품제조사.Text = .상품제조사
            lb모델명.Text = .상품모델명
            ed상품명.Text = .상품명
            lb상품규격.Text = .상품규격
            lb단위.Text = .상품단위
        End With
    End Sub
    ''' <summary>
    ''' Sets the default period, applies a caller-given period, selects the stock kind matching
    ''' m_str재고종류 and clears the search word and grid; returns False only when an exception was
    ''' reported.
    ''' </summary>
    Private Function initDialogItems() As Boolean
        Try
            '상품마스터
            display상품마스터(m_str상품코드)

            '거래기간
            If m_b최근거래순서 Then
                ' Recent-transaction mode covers the whole current year, from 01-01 to 12-31.
                dt시작일자.Value = Date.Parse(Format(Date.Now.Year, "0000") + "-01-01")
                dt종료일자.Value = Date.Parse(Format(Date.Now.Year, "0000") + "-12-31")
            Else
                dt종료일자.Value = Common.g_작업환경.작업일자
                ' Otherwise the period runs from the first day of the work date's month to the
                ' work date; a work date on the 15th of a month gives the 1st through the 15th.
                dt시작일자.Value = Date.Parse(Format(dt종료일자.Value.Year, "0000") + "-" + Format(dt종료일자.Value.Month, "00") + "-01")
            End If

            '해당기간 지정날짜 대입
            If m_dt시작일자.Year <> 1 Then
                dt시작일자.Value = m_dt시작일자
                dt종료일자.Value = m_dt종료일자
            End If

            '재고종류
            Dim i As Integer
            Dim astr() As String
            ' Selects each entry in turn and stops at the first whose text after "=" equals
            ' m_str재고종류, so an entry "상품=1" matches kind "1"; the last selection tried stays
            ' selected.
            For i = 0 To cb재고종류.Items.Count - 1
                cb재고종류.SelectedIndex = i
                astr = cb재고종류.Text.Split(CChar("="))
                If UBound(astr) >= 1 Then
                    If astr(1) = m_str재고종류 Then
                        Exit For
                    End If
                End If
            Next
            ' When nothing matched, the For loop leaves i equal to Count, which also happens for
            ' an empty list, and the combo text falls back to "상품=1".
            If i = cb재고종류.Items.Count Then
                cb재고종류.Text = "상품=1"
            End If

            '기타
            ed검색어.Text = ""
            spread상품별재고장.ActiveSheet.RowCount = 0
            lb거래건수.Text = ""
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Copies the product, warehouse, period, stock kind, trimmed search word and mode flags into
    ''' m_cls검색조건; an exception is reported and leaves the fields set up to that point.
    ''' </summary>
    Private Sub get검색조건()
        Dim astr() As String

        Try
            m_cls검색조건.상품코드 = m_str상품코드
            ' The warehouse number is the piece after "=" in the combo text; CInt throws if it is
            ' not a number, which the catch reports.
            m_cls검색조건.창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            m_cls검색조건.시작일자 = dt시작일자.Value
            m_cls검색조건.종료일자 = dt종료일자.Value
            astr = cb재고종류.Text.Split(CChar("="))
            m_cls검색조건.재고종류 = cls공통.getSplitValue(cb재고종류.Text, 1)
            m_cls검색조건.검색어 = Trim(ed검색어.Text)
            m_cls검색조건.b최근거래순서 = m_b최근거래순서
            m_cls검색조건.b위탁출고수량포함 = m_b위탁출고수량포함
            m_cls검색조건.b월계표시 = chk월계표시.Checked
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the search condition and has the ledger object fill the grid, then shows the row
    ''' count; the result is the loader's success flag.
    ''' </summary>
    Private Function displaySpread상품별재고장() As Boolean
        Dim bRet As Boolean = True
        Dim rowcount As Integer = 0

        get검색조건()
        ' With no product selected nothing is loaded and the grid keeps its contents, which still
        ' counts as success.
        If m_cls검색조건.상품코드 = "" Then
            Return True
        End If

        ' The grid, the field names, the column count and the condition are all handed over; the
        ' trailing False is passed as is.
        bRet = m_cls매입매출장.loadSpread상품별재고장(spread상품별재고장, strFieldArray, COL_LIST.COUNT, m_cls검색조건, rowcount, False)
        lb거래건수.Text = Format(rowcount, "#,##0")

        Return bRet
    End Function
    ''' <summary>
    ''' Runs a search with the wait cursor, then makes the first row current and reads it so the
    ''' voucher actions have a target without any cell move; returns False when loading fails or
    ''' throws.
    ''' </summary>
    Private Function process검색() As Boolean
        Dim bRet As Boolean = True

        Try
            ' Resets the screen saver timer, as user activity elsewhere on the form does.
            Common.g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor

            bRet = displaySpread상품별재고장()
            If bRet = False Then
                Exit Try
            End If

            If spread상품별재고장.ActiveSheet.RowCount > 0 Then
                spread상품별재고장.ActiveSheet.ActiveRowIndex = 0
                getValueSpread상품별재고장(0)
                setValueDialogItems(m_cls매입매출장)
            End If
        Catch ex As Exception
            bRet = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs after the Try block, so the cursor is restored after Exit Try and after a reported
        ' exception as well.
        Me.Cursor = Cursors.Default
        Return bRet
    End Function
    ''' <summary>
    ''' Reads one grid row into m_cls매입매출장 so the voucher actions and dialogs act on it; a
    ''' conversion error is reported and leaves the fields read so far.
    ''' </summary>
    Private Sub getValueSpread상품별재고장(ByVal row As Integer)
        Dim sdate As String

        Try
            sdate = cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.거래일자), "S")
            ' An empty date cell becomes the year-1 date used elsewhere in this form as "no date".
            If sdate <> "" Then
                m_cls매입매출장.거래일자 = Date.Parse(sdate)
            Else
                m_cls매입매출장.거래일자 = Date.Parse("0001-01-01")
            End If
            m_cls매입매출장.전표번호 = CInt(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.전표번호), "N"))
            ' The voucher type cell holds two pieces: piece 1 is stored as the type code and piece
            ' 0 as the type name.
            m_cls매입매출장.전표종류 = cls공통.getSplitValue(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.전표종류), "S"), 1)
            m_cls매입매출장.전표종류명 = cls공통.getSplitValue(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.전표종류), "S"), 0)
            m_cls매입매출장.거래처코드 = cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.거래처코드), "S")
            m_cls매입매출장.거래처명 = cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.거래처명), "S")
            m_cls매입매출장.최저매입가격 = CDbl(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.최저매입가), "D"))
            m_cls매입매출장.최고매입가격 = CDbl(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.최고매입가), "D"))
            ' Only the 매입 type takes quantity and unit price from the purchase columns; every
            ' other type reads the sales columns.
            If m_cls매입매출장.전표종류 = cls전표종류.매입 Then
                m_cls매입매출장.수량 = CDbl(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.매입수량), "D"))
                m_cls매입매출장.단가 = CDbl(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.매입단가), "D"))
            Else
                m_cls매입매출장.수량 = CDbl(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.매출수량), "D"))
                m_cls매입매출장.단가 = CDbl(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.매출단가), "D"))
            End If
            ' Read even when the stock quantity column is hidden in recent-transaction mode.
            m_cls매입매출장.재고누계수량 = CDbl(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.재고수량), "D"))
            m_cls매입매출장.RecordId = CInt(cls공통.checknull(spread상품별재고장.ActiveSheet.GetValue(row, COL_LIST.ID), "N"))
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' The four toolbar buttons switched here are the ones the process methods check before they
    ''' act.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("전표조회").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("전표수정").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Disables all four buttons first, so a user with no permission record ends with all of them
    ''' off, then enables them per permission. A deny permission throws; since initForms calls this
    ''' outside any Try, the exception reaches Load's catch, which reports it, sets m_b오류발생 and
    ''' closes the form.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have수정권한() Then ToolbarsManager.Tools("전표수정").SharedProps.Enabled = True
                If .have조회권한() Then ToolbarsManager.Tools("전표조회").SharedProps.Enabled = True
                ' Print permission enables both the Excel save and printing.
                If .have인쇄권한() Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If
                If .have모든권한() Then
                    enableAllButton(True)
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Applies colours, fills the warehouse combo and selects the preset warehouse, shows or hides
    ''' the advanced panel, and attaches the print handlers to UltraPrintDocument1.
    ''' </summary>
    Private Sub initFirst1()
        Dim pd As UltraPrintDocument

        cls공통.set윈도우제목(Me, ScreenId)

        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상
        pnl고급.BackColor = Common.g_작업환경.검색조건_배경색상

        cls창고정보.load창고리스트(cb창고, "", True)
        m_cls창고.창고번호 = m_n창고번호
        ' A non-zero warehouse whose read fails leaves the combo as the list loader set it.
        If m_cls창고.창고번호 <> 0 Then
            If m_cls창고.read창고정보 Then
                cb창고.Text = m_cls창고.창고명 + "=" + CStr(m_cls창고.창고번호)
            End If
        Else
            cb창고.SelectedIndex = 0
        End If

        pnl고급.Visible = chk고급.Checked()

        ' AddHandler adds handlers each time it runs, so running this method twice would draw
        ' every page twice; it runs once from initForms.
        pd = UltraPrintDocument1
        AddHandler pd.BeginPrint, AddressOf pd1_BeginPrint
        AddHandler pd.EndPrint, AddressOf pd1_EndPrint
        AddHandler pd.PrintPage, AddressOf pd1_PrintPage
        AddHandler pd.QueryPageSettings, AddressOf pd1_QueryPageSettings
    End Sub
    ''' <summary>
    ''' The order matters: initFirst1 fills cb창고 before initDialogItems, whose display상품마스터 parses
    ''' the warehouse number from cb창고.Text, and the grid columns are set up before the dialog
    ''' clears the rows.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim bRet As Boolean = True

        ' Recent-transaction mode replaces the window title with the screen number plus its own
        ' name before the title is applied.
        If m_b최근거래순서 Then
            Me.Text = cls공통.getScrId(ScreenId) + "-품목별 최근거래내역"
        End If
        cls공통.set윈도우제목(Me, Me.Text)
        setAuthority()
        initFirst1()

        initspread상품별재고장()
        bRet = initDialogItems()
        If bRet = False Then
            Return False
        End If
        If bRet = False Then
            Return False
        End If

        Return bRet
    End Function
    Private Sub setValueDialogItems(ByVal 매입매출장 As cls매입매출장)
    End Sub
    ''' <summary>
    ''' Opens the voucher behind the active row in the form that handles its voucher type, passing
    ''' date, number, type, action and caller id; a voucher type not listed opens nothing.
    ''' </summary>
    Private Sub call전표작업(ByVal str작업종류 As String)
        ' With an empty grid there is no row to read.
        If spread상품별재고장.ActiveSheet.RowCount <= 0 Then Exit Sub

        ' Re-reads the active row so the opened voucher matches where the cursor is now.
        getValueSpread상품별재고장(spread상품별재고장.ActiveSheet.ActiveRowIndex)

        Select Case m_cls매입매출장.전표종류
            ' Purchase/sales style vouchers open in a modal form that is disposed once it closes.
            Case cls전표종류.매입, cls전표종류.매출, _
                cls전표종류.AS선출고, cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모, cls전표종류.AS입고, _
                cls전표종류.AS출고, cls전표종류.AS교체, cls전표종류.정상품전환, _
                cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁
                Dim frm매입매출관리 As New PurchaseSalesVoucherForm2
                frm매입매출관리.Text = "2120-매입/매출전표 " + str작업종류
                frm매입매출관리.m_거래일자 = m_cls매입매출장.거래일자
                frm매입매출관리.m_전표번호 = m_cls매입매출장.전표번호
                frm매입매출관리.m_str전표종류 = m_cls매입매출장.전표종류
                frm매입매출관리.m_str작업종류 = str작업종류
                frm매입매출관리.m_strCallerID = cls공통.getScrId(ScreenId)
                frm매입매출관리.ShowDialog()
                frm매입매출관리.Dispose()

            Case cls전표종류.사업장입고, cls전표종류.사업장출고
                Dim frm사업장입출고관리 As New InterBranchEntryForm
                With frm사업장입출고관리
                    ' Centers the new form horizontally over this one and aligns its bottom edge
                    ' with this form's bottom; with Left 100, Width 800 and a new form 600 wide,
                    ' its Left becomes 200.
                    .Left = CInt(Me.Left + ((Me.Width - .Width) / 2))
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                frm사업장입출고관리.Text = "2140-사업장간 입고/출고 " + str작업종류
                Select Case str작업종류
                    ' For the add action the voucher number is 0 and only the row's date is
                    ' passed, so the callee gets no existing voucher to load.
                    Case DatabaseManager.cls작업종류.추가
                        frm사업장입출고관리.m_거래일자 = m_cls매입매출장.거래일자
                        frm사업장입출고관리.m_전표번호 = 0
                    Case Else
                        frm사업장입출고관리.m_거래일자 = m_cls매입매출장.거래일자
                        frm사업장입출고관리.m_전표번호 = m_cls매입매출장.전표번호
                End Select
                frm사업장입출고관리.m_str전표종류 = m_cls매입매출장.전표종류
                frm사업장입출고관리.m_str작업종류 = str작업종류
                frm사업장입출고관리.m_strCallerID = cls공통.getScrId(ScreenId)
                If frm사업장입출고관리.Visible = False Then
                    frm사업장입출고관리.Show()
                Else
                    frm사업장입출고관리.BringToFront()
                    frm사업장입출고관리.initForms()
                    frm사업장입출고관리.Focus()
                End If
                frm사업장입출고관리.Activate()

            ' Transfer vouchers use the same modeless placement and add rule as branch entries.
            Case cls전표종류.대체
                Dim frm대체전표관리 As New TransferVoucherForm
                With frm대체전표관리
                    .Left = CInt(Me.Left + ((Me.Width - .Width) / 2))
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                frm대체전표관리.Text = "2130-대체전표 " + str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        frm대체전표관리.m_거래일자 = m_cls매입매출장.거래일자
                        frm대체전표관리.m_전표번호 = 0
                    Case Else
                        frm대체전표관리.m_거래일자 = m_cls매입매출장.거래일자
                        frm대체전표관리.m_전표번호 = m_cls매입매출장.전표번호
                End Select
                frm대체전표관리.m_str전표종류 = m_cls매입매출장.전표종류
                frm대체전표관리.m_str작업종류 = str작업종류
                frm대체전표관리.m_strCallerID = cls공통.getScrId(ScreenId)
                If frm대체전표관리.Visible = False Then
                    frm대체전표관리.Show()
                Else
                    frm대체전표관리.BringToFront()
                    frm대체전표관리.initForms()
                    frm대체전표관리.Focus()
                End If
                frm대체전표관리.Activate()

            ' Account transfer vouchers use the same modeless placement and add rule.
            Case cls전표종류.계좌이체
                Dim frm입출금전표관리 As New BankTransferForm
                With frm입출금전표관리
                    .Left = CInt(Me.Left + ((Me.Width - .Width) / 2))
                    .Top = Me.Top + (Me.Height - .Height)
                End With
                frm입출금전표관리.Text = "2115-입출금전표 " + str작업종류
                Select Case str작업종류
                    Case DatabaseManager.cls작업종류.추가
                        frm입출금전표관리.m_거래일자 = m_cls매입매출장.거래일자
                        frm입출금전표관리.m_전표번호 = 0
                    Case Else
                        frm입출금전표관리.m_거래일자 = m_cls매입매출장.거래일자
                        frm입출금전표관리.m_전표번호 = m_cls매입매출장.전표번호
                End Select
                frm입출금전표관리.m_str전표종류 = m_cls매입매출장.전표종류
                frm입출금전표관리.m_str작업종류 = str작업종류
                frm입출금전표관리.m_strCallerID = cls공통.getScrId(ScreenId)
                If frm입출금전표관리.Visible = False Then
                    frm입출금전표관리.Show()
                Else
                    frm입출금전표관리.BringToFront()
                    frm입출금전표관리.initForms()
                    frm입출금전표관리.Focus()
                End If
                frm입출금전표관리.Activate()
        End Select
    End Sub
    Private Sub process전표조회()
        Try
            ' The Enabled flag set by setAuthority is checked here so keyboard and menu paths obey
            ' the same permission as the toolbar.
            If ToolbarsManager.Tools("전표조회").SharedProps.Enabled = False Then Exit Sub

            call전표작업(DatabaseManager.cls작업종류.조회)
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    Private Sub process전표수정()
        Try
            If ToolbarsManager.Tools("전표수정").SharedProps.Enabled = False Then Exit Sub

            ' The search is run again afterwards so the grid reflects the current data.
            call전표작업(DatabaseManager.cls작업종류.수정)

            process검색()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    Private Sub process이익()
    End Sub
    ''' <summary>
    ''' Saves the grid as an .xls file in the output folder after the license key check; permission,
    ''' key and save errors are all reported through the catch.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            ' The message tells an empty key apart from a key that does not validate, and the
            ' thrown exception ends the save.
            If Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) = False Then
                Dim errmsg As String
                If Common.g_작업환경.인증키 = "" Then
                    errmsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                        "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    errmsg = "잘못된 인증키입니다." + vbCrLf + _
                        "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(errmsg)
            End If

            ' The name joins the output folder, screen id, product code, period start, period end
            ' and today's date, so a second save on the same day with the same product and period
            ' produces the same file name.
            Dim filename As String = cls작업환경.출력문서폴더 + "\" + ScreenId + "_" + m_str상품코드 + "_" + dt시작일자.Value.ToShortDateString + "_" + _
                dt종료일자.Value.ToShortDateString + "_" + Date.Now.ToShortDateString + ".xls"
            With spread상품별재고장
                Dim i As Integer
                ' Every sheet is unprotected before SaveExcel.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With

            ' Saves with column headers included, as the IncludeHeaders option selects.
            spread상품별재고장.SaveExcel(filename, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
#Region "Print 작업"
    ''' <summary>
    ''' Converts millimetres to print units through the work environment; the Integer result rounds
    ''' away fractions, so small steps such as 0.5 mm are rounded.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(CSng(mm))
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(CSng(unit))
    End Function
    ''' <summary>
    ''' Resets the per-job state so a preview and a later print each start at page 1 and grid row 0
    ''' with no carried text, and builds the data font from the report settings.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With Common.g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        page_no = 1
        current_row = 0

        FSIZE_자료 = CSng(Common.g_작업환경.일반보고서_자료글꼴_크기)
        font자료 = New Font(Common.g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

        For i As Integer = 0 To 19
            str행자료(i) = ""
        Next
    End Sub
    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub
    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub
    ''' <summary>
    ''' Draws one page: title, two header lines, column titles between rules, the bottom rule,
    ''' company name and page footer, then grid rows from current_row until the band is full,
    ''' wrapping long text columns and carrying leftovers to the next page. With a page range, pages
    ''' before FromPage are laid out only to consume rows.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim l, t As Single
        Dim r As Integer
        Dim page_width As Double
        Dim page_height As Double
        Dim left_margin As Double
        Dim top_margin As Double
        Dim drawString As String

        Dim PrintRange As Integer = e.PageSettings.PrinterSettings.PrintRange
        Dim FromPage As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim ToPage As Integer = e.PageSettings.PrinterSettings.ToPage

        ' On a monochrome page the brush for the large overlay text becomes light gray.
        If e.PageSettings.Color = False Then
            demoBrush = New SolidBrush(Color.LightGray)
        End If

' Pages skipped before FromPage jump back here to lay out the next page on the same Graphics.
NEXT_PAGE:
        e.Graphics.Clear(Color.White)

        Dim spdRow As Integer = current_row
        Dim k As Integer
        Dim sheet As FarPoint.Win.Spread.SheetView = spread상품별재고장.ActiveSheet

        ' A page is drawn only while rows remain, subject to the page-range check against ToPage.
        If (PrintRange = System.Drawing.Printing.PrintRange.AllPages Or _
                PrintRange = System.Drawing.Printing.PrintRange.SomePages And _
                page_no <= ToPage) And _
                spdRow < sheet.RowCount Then
            ' Printable area in millimetres, measured from the margin origin.
            page_width = 194
            page_height = 263

            ' The title is centered: left_margin is the middle of the page and the text is shifted
            ' left by half its measured width.
            left_margin = base_x + mm2unit(page_width / 2)
            top_margin = base_y + mm2unit(1)
            l = CSng(left_margin)
            t = CSng(top_margin)
            Dim text_size As SizeF

            'Title
            text_size = e.Graphics.MeasureString(ScreenId, font제목)
            l = CSng(left_margin - (text_size.Width / 2))
            e.Graphics.DrawString(ScreenId, font제목, brush, l, t)

            'Field Line-1
            left_margin = base_x + mm2unit(1)
            top_margin = base_y + mm2unit(10)
            l = CSng(left_margin)
            t = CSng(top_margin)
            drawString = ""
            If m_cls상품마스터.상품분류명 <> "" Then
                If drawString <> "" Then
                    drawString = drawString + ", "
                End If
                drawString = drawString + "분류: " + m_cls상품마스터.상품분류명 + "(" + m_cls상품마스터.상품분류코드 + ")"
            End If
            If m_cls상품마스터.상품제조사 <> "" Then
                If drawString <> "" Then
                    drawString = drawString + ", "
                End If
                drawString = drawString + "제조사: " + m_cls상품마스터.상품제조사
            End If
            If m_cls검색조건.검색어 <> "" Then
                If drawString <> "" Then
                    drawString = drawString + ", "
                End If
                drawString = drawString + "검색어: " + m_cls검색조건.검색어
            End If
            If drawString <> "" Then
                drawString = drawString + ", "
            End If
            drawString = drawString + "자료개수: " + lb거래건수.Text + "개"
            e.Graphics.DrawString(drawString, font거래처, brush, l, t)

            ' The period is right-aligned so its text ends at the page's right edge.
            drawString = "기간: " + m_cls검색조건.시작일자.ToShortDateString + "부터"
            drawString = drawString + " " + m_cls검색조건.종료일자.ToShortDateString + "까지"
            text_size = e.Graphics.MeasureString(drawString, font거래처)
            l = CSng((base_x + mm2unit(page_width)) - text_size.Width)
            e.Graphics.DrawString(drawString, font거래처, brush, l, t)

            'Field Line-2
            t = t + mm2unit(FSIZE_거래처)
            l = CSng(left_margin)
            drawString = ""
            If m_cls상품마스터.상품명 <> "" Then
                If drawString <> "" Then
                    drawString = drawString + ", "
                End If
                drawString = drawString + "상품명: " + "(" + m_cls상품마스터.상품코드 + ")" + m_cls상품마스터.상품명
            End If
            e.Graphics.DrawString(drawString, font거래처, brush, l, t)

            'Column Title Line
            t = t + mm2unit(FSIZE_거래처)

            'empty line
            t = t + mm2unit(0.5)

            'one line
            l = CSng(base_x)
            Dim r2 As Single = l + mm2unit(page_width)
            Dim b As Single = t
            e.Graphics.DrawLine(pen, l, t, r2, b)

            t = t + mm2unit(1)

            ' Print column tables: titles, kind ("C" left-aligned text, "D" right-aligned number),
            ' grid column by COL_LIST value, start positions of the text columns and end positions
            ' of every column, all in millimetres from base_x. The text column at k runs to start
            ' entry k+1, so 111 closes the 거래처 column; the number column 매입수량 ends at 123.
            Dim ar행자료_제목() As String = New String() {"거래일자", "번호", "종류", "거래처", "매입수량", "매입단가", "매출수량", "매출단가", "재고수량"}
            Dim ar행자료_정형() As String = New String() {"C", "C", "C", "C", "D", "D", "D", "D", "D"}
            Dim ar행자료_열번호() As String = New String() {"0", "1", "2", "4", "7", "8", "10", "11", "21"}
            Dim ar행자료_start_X_정형() As Double = New Double() {0, 22, 31, 49, 111}
            Dim ar행자료_end_X_정형() As Double = New Double() {22, 31, 49, 111, 123, 144, 158, 179, 193}
            Dim i As Integer
            ' Text titles start at their column's left edge, the first inset 1 mm; number titles
            ' end at their column's right edge.
            For i = 0 To UBound(ar행자료_end_X_정형)
                drawString = ar행자료_제목(i)
                If ar행자료_정형(i) = "C" Then
                    l = CSng(base_x + mm2unit(ar행자료_start_X_정형(i)))
                    If i = 0 Then
                        l = l + mm2unit(1)
                    End If
                Else
                    text_size = e.Graphics.MeasureString(drawString, font자료타이틀)
                    l = CSng((base_x + mm2unit(ar행자료_end_X_정형(i))) - text_size.Width)
                End If
                e.Graphics.DrawString(drawString, font자료타이틀, brush, l, t)
            Next

            t = t + mm2unit(FSIZE_자료타이틀)
            t = t + mm2unit(1)

            'one line
            b = t
            l = CSng(base_x)
            e.Graphics.DrawLine(pen, l, t, r2, b)

            ' empty line
            t = t + mm2unit(0.5)

            ' The row band runs from below the title rules to the page height, and end_y is moved
            ' up or down to a whole number of data_step lines.
            start_y = CInt(t)
            end_y = base_y + mm2unit(page_height)
            data_step = mm2unit(FSIZE_자료 + 0.5)
            ' CInt rounds to the nearest whole number: a band of 100 units with a 14-unit step
            ' gives 7.14 and r = 7, so end_y becomes start_y + 98.
            r = CInt((end_y - start_y) / data_step)
            end_y = start_y + (r * data_step)

            l = CSng(base_x)
            t = CSng(end_y)
            r2 = CSng(base_x + mm2unit(page_width))
            b = t
            e.Graphics.DrawLine(pen, l, t, r2, b)

            ' empty line
            t = t + mm2unit(0.5)

            '상호
            l = CSng(base_x + mm2unit(1))
            '상호
            drawString = Common.g_작업환경.회사정보.상호
            ' When the key does not validate or the first three characters of the business number
            ' equal cls환경설정.getZero3(), the string from GetDecodedManSangTable is drawn twice in
            ' the large font at two fixed offsets below base_y and also replaces the company name
            ' in the footer.
            If Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) = False Or Mid(Common.g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                drawString = cls환경설정.GetDecodedManSangTable()
                e.Graphics.DrawString(drawString, fontDemo, demoBrush, CSng(base_x), CSng(base_y + 292.25))
                e.Graphics.DrawString(drawString, fontDemo, demoBrush, CSng(base_x), CSng(base_y + 876.75))
            End If
            e.Graphics.DrawString(drawString, font상호, brush, l, t)

            'Page
            l = CSng(base_x + mm2unit(page_width))
            ' Footer right side: application name and version, the current time in "u" format
            ' without its trailing Z, and the page number.
            drawString = Application.ProductName + "(" + Application.ProductVersion + ")" + "  " + Date.Now.ToString("u").Replace("Z", "") + "  Page: " + Format(page_no, "#,##0")
            text_size = e.Graphics.MeasureString(drawString, font페이지)
            l = l - text_size.Width
            e.Graphics.DrawString(drawString, font페이지, brush, l, t)

            '페이지자료
            '기본열
            left_margin = base_x + mm2unit(1)
            top_margin = start_y
            Dim line_no As Integer = 0
            r = CInt((end_y - start_y) / data_step)
            t = CSng(top_margin)
            Dim start_y0 As Integer
            Dim y As Double
            ' Prints grid rows until the page's line count r is used, the grid runs out, or a
            ' wrapped cell reaches the bottom.
            Do While line_no < r
                If spdRow >= sheet.RowCount Then
                    Exit Do
                End If

                y = t
                start_y0 = CInt(t)

                Dim b_break As Boolean = False
                ' If any column holds carried text from the previous page, this line prints only
                ' that carried text; the other text columns print empty and the number columns are
                ' skipped.
                Dim b_existData_prev_X_band As Boolean = False
                For k = 0 To UBound(ar행자료_end_X_정형)
                    If str행자료(k) <> "" Then
                        b_existData_prev_X_band = True
                        Exit For
                    End If
                Next
                For k = 0 To UBound(ar행자료_end_X_정형)
                    '행 start
                    t = CSng(y)

                    If ar행자료_정형(k) = "C" Then
                        l = CSng(base_x + mm2unit(ar행자료_start_X_정형(k)))
                        r2 = CSng(base_x + mm2unit(ar행자료_start_X_정형(k + 1)))
                        If str행자료(k) <> "" Then
                            drawString = str행자료(k)
                        Else
                            drawString = ""
                            If b_existData_prev_X_band = False Then
                                ' A fresh text value comes from the grid cell; the 거래처명 column
                                ' gets "=" plus the customer code appended, and the voucher type
                                ' shows only piece 0, the part stored as 전표종류명 when a row is read.
                                drawString = Trim(cls공통.checknull(sheet.Cells(spdRow, CInt(ar행자료_열번호(k))).Text, "S"))
                                Select Case ar행자료_열번호(k)
                                    Case COL_LIST.거래처명
                                        drawString = drawString + "=" + Trim(cls공통.checknull(sheet.Cells(spdRow, COL_LIST.거래처코드).Text, "S"))
                                    Case COL_LIST.전표종류
                                        drawString = cls공통.getSplitValue(drawString, 0)
                                End Select
                            End If
                        End If

' Wraps text wider than its column: characters are added one at a time until the width first
' exceeds the column at position i1; the first i1-1 characters are drawn and the rest goes to the
' next line through GoTo. If the next line would reach end_y, the rest is kept in str행자료(k) and
' b_break ends the page.
GET_SIZE_C1:
                        text_size = e.Graphics.MeasureString(drawString, font자료)
                        Dim drawString_rest As String = ""
                        If text_size.Width > r2 - l Then
                            Dim i1 As Integer
                            For i1 = 1 To drawString.Length
                                drawString_rest = drawString_rest + Mid(drawString, i1, 1)
                                text_size = e.Graphics.MeasureString(drawString_rest, font자료)
                                If text_size.Width > r2 - l Then
                                    drawString_rest = Mid(drawString, i1)
                                    drawString = Mid(drawString, 1, i1 - 1)
                                    Exit For
                                End If
                            Next
                        End If
                        e.Graphics.DrawString(drawString, font자료, brush, l, t)
                        If drawString_rest = "" Then
                            str행자료(k) = ""
                        Else
                            t = t + data_step
                            If t >= end_y Then
                                str행자료(k) = drawString_rest
                                b_break = True
                            Else
                                drawString = drawString_rest
                                GoTo GET_SIZE_C1
                            End If
                        End If
                    Else
                        If b_existData_prev_X_band = False Then
                            If ar행자료_정형(k) = "N" Then
                                ' Number columns are formatted, through format_internal for "D",
                                ' and drawn right-aligned to the column's end position.
                                drawString = Format(CInt(cls공통.checknull(sheet.Cells(spdRow, CInt(ar행자료_열번호(k))).Text, "N")), "#,##0")
                            Else
                                drawString = cls작업환경.format_internal(CDbl(cls공통.checknull(sheet.Cells(spdRow, CInt(ar행자료_열번호(k))).Text, "D")))
                            End If
                            text_size = e.Graphics.MeasureString(drawString, font자료)
                            l = CSng((base_x + mm2unit(ar행자료_end_X_정형(k))) - text_size.Width)
                            r2 = CSng(base_x + mm2unit(ar행자료_end_X_정형(k)))
                            e.Graphics.DrawString(drawString, font자료, brush, l, t)
                        End If
                    End If
                    '행 end

                    If t > start_y0 Then
                        start_y0 = CInt(t)
                    End If
                Next

                ' A row cut by the page bottom is left without advancing spdRow, so the next page
                ' finishes it from str행자료 and then moves on.
                If b_break Then
                    Exit Do
                End If

                '상품별
                line_no = line_no + 1
                spdRow = spdRow + 1
                t = start_y0
                t = t + data_step
                If line_no Mod 5 = 0 Then
                    t = t + data_step
                End If
                If t >= end_y Then
                    Exit Do
                End If
            Loop

            ' Saves where the next page must start.
            current_row = spdRow
        End If

        ' More pages follow only while rows remain and, for a page range, while page_no is below
        ' ToPage.
        If spdRow >= sheet.RowCount Then
            e.HasMorePages = False
        ElseIf (PrintRange = System.Drawing.Printing.PrintRange.SomePages And page_no >= ToPage) Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If
        ' page_no is advanced after HasMorePages is decided, so the FromPage check below applies
        ' to the next page.
        page_no = page_no + 1
        ' A page before FromPage is laid out only to use up its rows; it is cleared and the next
        ' page is drawn on the same sheet.
        If PrintRange = System.Drawing.Printing.PrintRange.SomePages And page_no <= FromPage Then
            e.Graphics.Clear(Color.White)
            If e.HasMorePages Then GoTo NEXT_PAGE
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Prints through the print dialog, or shows a maximized preview when b미리보기 is True; both use
    ''' UltraPrintDocument1, whose handlers do the page drawing.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Dim printDialog As System.Windows.Forms.PrintDialog
        Dim ppv As System.Windows.Forms.PrintPreviewDialog
        Dim pd1 As UltraPrintDocument
        Dim ps As Printing.PageSettings
        Dim b인쇄 As Boolean
        Try
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

            b인쇄 = False

            '****** UltraPrintDocument CustomSetup Start
            pd1 = UltraPrintDocument1
            pd1.DocumentName = ScreenId
            ' The configured report printer is used only when cls인쇄 accepts its name; otherwise
            ' the document keeps its current printer.
            If cls인쇄.valid프린터명(Common.g_작업환경.일반보고서_프린터명) Then
                pd1.PrinterSettings.PrinterName = Common.g_작업환경.일반보고서_프린터명
            End If
            ps = pd1.DefaultPageSettings
            ps.Landscape = False
            ' Colour follows the printer's capability, which PrintPage reads to choose the overlay
            ' brush.
            ps.Color = ps.PrinterSettings.SupportsColor
            '****** UltraPrintDocument CustomSetup End

            If b미리보기 = False Then
                printDialog = Me.PrintDialog1
                ' Allowing a page range lets PrintPage read PrintRange, FromPage and ToPage from
                ' the printer settings.
                printDialog.AllowSomePages = True
                printDialog.Document = UltraPrintDocument1

                '사용자가 인쇄를 원하면... 
                If printDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' UltraPrintDocument 속성에 따라 인쇄 
                    b인쇄 = True
                End If
            End If

            ' In preview mode no dialog is shown and b인쇄 stays False, so nothing is sent to the
            ' printer.
            If b인쇄 Then
                pd1.Print()
            End If

            If b미리보기 Then
                ppv = Me.PrintPreviewDialog1
                ppv.WindowState = FormWindowState.Maximized
                ppv.Document = UltraPrintDocument1
                ppv.ShowDialog()
            End If
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Opens the product selector with the current product name text as search word and the current
    ''' warehouse; only a non-blank selection changes the product, refreshes the product labels and
    ''' reruns the search, while cancelling leaves everything unchanged.
    ''' </summary>
    Private Sub process상품선택()
        Try
            Dim frm상품선택 As New ProductSelectForm()

            frm상품선택.m_str검색어 = Trim(ed상품명.Text)
            frm상품선택.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm상품선택.m_선택된상품코드 = ""
            frm상품선택.ShowDialog()

            If Trim(frm상품선택.m_선택된상품코드) <> "" Then
                m_str상품코드 = Trim(frm상품선택.m_선택된상품코드)
                display상품마스터(m_str상품코드)
                process검색()
            End If
            ' Dispose runs only when no exception occurred before it.
            frm상품선택.Dispose()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' This launcher and those below open related screens modelessly, passing this screen's id as
    ''' caller and, for some, the warehouse number from the combo.
    ''' </summary>
    Private Sub process상품정보관리()
        Try
            Dim frm상품정보관리 As New TALBENEX.ProductMasterForm()
            frm상품정보관리.m_strCallerID = cls공통.getScrId(ScreenId)

            frm상품정보관리.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process조립품목관리()
        Try
            Dim frm조립품목관리 As New AssemblyInfoForm()
            frm조립품목관리.m_strCallerID = cls공통.getScrId(ScreenId)
            frm조립품목관리.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process상품재고장()
        Try
            Dim frm상품재고장 As New ProductStockLedgerForm()
            frm상품재고장.m_strCallerID = cls공통.getScrId(ScreenId)
            frm상품재고장.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm상품재고장.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process상품별입출고집계표()
        Try
            Dim frm입출고집계표 As New DialogForm4200()
            frm입출고집계표.m_strCallerID = cls공통.getScrId(ScreenId)
            frm입출고집계표.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the in/out detail for the current product and warehouse, but only when the grid has
    ''' rows.
    ''' </summary>
    Private Sub process상품별입출고내역()
        Try
            If spread상품별재고장.ActiveSheet.RowCount <= 0 Then Exit Sub

            Dim frm입출고내역 As New DialogForm4210()
            frm입출고내역.m_strCallerID = cls공통.getScrId(ScreenId)
            frm입출고내역.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm입출고내역.m_str상품코드 = m_str상품코드
            frm입출고내역.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process상품별매출손익집계표()
        Try
            Dim frm상품별매출내역 As New ItemSearchForm()
            frm상품별매출내역.m_strCallerID = cls공통.getScrId(ScreenId)
            frm상품별매출내역.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process상품별AS집계표()
        Try
            Dim frm상품별AS매출내역 As New ProductAsSummaryForm()
            frm상품별AS매출내역.m_strCallerID = cls공통.getScrId(ScreenId)
            frm상품별AS매출내역.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm상품별AS매출내역.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' DialogForm4330 serves four screens here, told apart only by the voucher type passed in
    ''' m_str전표종류.
    ''' </summary>
    Private Sub process데모위탁상품집계표()
        Try
            Dim frm상품별재고장 As New DialogForm4330()
            frm상품별재고장.m_strCallerID = cls공통.getScrId(ScreenId)
            frm상품별재고장.m_str전표종류 = cls전표종류.데모위탁
            frm상품별재고장.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm상품별재고장.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process판매위탁상품집계표()
        Try
            Dim frm상품별재고장 As New DialogForm4330()
            frm상품별재고장.m_strCallerID = cls공통.getScrId(ScreenId)
            frm상품별재고장.m_str전표종류 = cls전표종류.판매위탁
            frm상품별재고장.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm상품별재고장.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process데모수탁상품재고장()
        Try
            Dim frm상품별재고장 As New DialogForm4330()
            frm상품별재고장.m_strCallerID = cls공통.getScrId(ScreenId)
            frm상품별재고장.m_str전표종류 = cls전표종류.데모수탁
            frm상품별재고장.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm상품별재고장.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process판매수탁상품재고장()
        Try
            Dim frm상품별재고장 As New DialogForm4330()
            frm상품별재고장.m_strCallerID = cls공통.getScrId(ScreenId)
            frm상품별재고장.m_str전표종류 = cls전표종류.판매수탁
            frm상품별재고장.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm상품별재고장.Show()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region "이벤트 처리"
    ''' <summary>
    ''' Closing and deactivation both clear this screen's work status through cls작업상태.
    ''' </summary>
    Private Sub StockLedgerByProductForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub
    Private Sub StockLedgerByProductForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub
    ''' <summary>
    ''' Mouse movement resets the screen saver start time, as do activation, cell moves and
    ''' searches.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Common.g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub
    ''' <summary>
    ''' True until the first activation has maximized the form and set the initial focus.
    ''' </summary>
    Private bFirstTime As Boolean = True
    Private Sub StockLedgerByProductForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Common.g_작업환경.화면보호기_시작시간 = Date.Now

        Try
            If bFirstTime Then
                cls공통.setMaximize(Me)
                ' Focus goes to the search word when a product was preset by the caller, otherwise
                ' to the product name box to pick one.
                If Trim(m_str상품코드 <> "") Then
                    ed검색어.Focus()
                Else
                    ed상품명.Focus()
                End If
                bFirstTime = False
            End If

            cls작업상태.update작업상태(ScreenId, "")
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Handlers stay disabled while initForms and the first search run; any failure sets m_b오류발생
    ''' and closes the form, and only a fully successful Load enables event handling.
    ''' </summary>
    Private Sub StockLedgerByProductForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False

        Try
            If initForms() = False Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If

            process검색()
        Catch ex As Exception
            m_b오류발생 = True
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
            Exit Sub
        End Try

        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Reads the row being entered, e.NewRow, so the selected-row values follow the cursor.
    ''' </summary>
    Private Sub spread상품별재고장_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품별재고장.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub

            Common.g_작업환경.화면보호기_시작시간 = Date.Now
            getValueSpread상품별재고장(e.NewRow)
            setValueDialogItems(m_cls매입매출장)
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    Private Sub spread상품별재고장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품별재고장.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' In the grid, Enter opens the active row's voucher for editing and Space opens it for
            ' viewing; F9 prints and Esc closes the form.
            Select Case e.KeyValue
                Case 13 'Keys.Enter
                    process전표수정()
                Case 32 'Keys.Space
                    process전표조회()
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed상품명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품명.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
                ' Enter, Down or PageDown in the product name box opens the product selector.
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    process상품선택()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
    End Sub
    Private Sub dt시작일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt시작일자.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
                ' Up/PageUp and Down/PageDown move focus around the search fields: search word,
                ' start date, end date, stock kind and back to the search word.
                Case 38, 33  'Key.UP,Key.PageUp
                    ed검색어.Focus()
                Case 40, 34  'Key.Down,Key.PageDown
                    dt종료일자.Focus()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub dt종료일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt종료일자.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
                Case 38, 33  'Key.UP,Key.PageUp
                    dt시작일자.Focus()
                Case 40, 34  'Key.Down,Key.PageDown
                    cb재고종류.Focus()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub cb재고종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb재고종류.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
                Case 33  'Key.PageUp
                    cb재고종류.Focus()
                Case 40, 34  'Key.Down,Key.PageDown
                    ed검색어.Focus()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
                Case 38, 33  'Key.UP,Key.PageUp
                    cb재고종류.Focus()
                ' Enter in the search word box runs a search without the product check the search
                ' button makes.
                Case 13 'Keys.Enter
                    process검색()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
                Case 38, 33  'Key.UP,Key.PageUp
                    ed검색어.Focus()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub StockLedgerByProductForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case 118 'Keys.F7
                    process이익()
                Case 120 'Keys.F9
                    process인쇄()
                Case 27 'Keys.Esc
                    process닫기()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub pm전표조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm전표조회.Click
        Try
            If m_bDoEvents = False Then Exit Sub

            process전표조회()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub pm전표수정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm전표수정.Click
        Try
            If m_bDoEvents = False Then Exit Sub

            process전표수정()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm인쇄.Click
        Try
            If m_bDoEvents = False Then Exit Sub

            process인쇄()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' The search button first requires a selected product, then moves focus to the search word and
    ''' searches.
    ''' </summary>
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        Try
            If m_bDoEvents = False Then Exit Sub

            If Trim(m_str상품코드) = "" Then
                MsgBox("상품이 선택되지 않았습니다. 상품을 선택한 후에 계속하십시오!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Exit Sub
            End If

            ed검색어.Focus()

            process검색()
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Toolbar and menu keys are dispatched to the process methods; "미리보기" is the print path in
    ''' preview mode.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.Tool.Key
                Case "전표조회"
                    process전표조회()
                Case "전표수정"
                    process전표수정()
                Case "엑셀파일로저장"
                    process엑셀파일로저장()
                Case "미리보기"
                    process인쇄(True)
                Case "인쇄"
                    process인쇄()
                Case "닫기"
                    process닫기()
                Case clsMenuKey.상품정보관리
                    process상품정보관리()
                Case clsMenuKey.조립품목관리
                    process조립품목관리()
                Case clsMenuKey.상품재고장
                    process상품재고장()
                Case clsMenuKey.상품별입출고집계표
                    process상품별입출고집계표()
                Case clsMenuKey.상품별입출고내역
                    process상품별입출고내역()
                Case clsMenuKey.상품별매출손익집계표
                    process상품별매출손익집계표()
                Case clsMenuKey.상품별AS집계표
                    process상품별AS집계표()
                Case clsMenuKey.데모위탁상품집계표
                    process데모위탁상품집계표()
                Case clsMenuKey.판매위탁상품집계표
                    process판매위탁상품집계표()
                Case clsMenuKey.데모수탁상품재고장
                    process데모수탁상품재고장()
                Case clsMenuKey.판매수탁상품재고장
                    process판매수탁상품재고장()
            End Select
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' The checkboxes only show or hide grid columns; the loaded data is not reloaded.
    ''' </summary>
    Private Sub chk거래처코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        spread상품별재고장.ActiveSheet.Columns(COL_LIST.거래처코드).Visible = chk거래처코드.Checked
    End Sub
    Private Sub chk전표번호_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전표번호.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        ' One checkbox controls both the voucher number and the voucher type columns.
        spread상품별재고장.ActiveSheet.Columns(COL_LIST.전표번호).Visible = chk전표번호.Checked
        spread상품별재고장.ActiveSheet.Columns(COL_LIST.전표종류).Visible = chk전표번호.Checked
    End Sub
    Private Sub chk고급_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If m_bDoEvents = False Then Exit Sub

        ' Shows or hides the advanced search panel to match the checkbox.
        pnl고급.Visible = chk고급.Checked()
    End Sub
#End Region

End Class
