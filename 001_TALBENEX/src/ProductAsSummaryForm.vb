Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Infragistics.Win.Printing
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Form that lists per-product totals in a FarPoint sheet, opens detail and related screens for the
''' selected row, and exports or prints the list. Callers may set the public fields below before
''' calling Show.
''' </summary>
Public Class ProductAsSummaryForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' SCR_ID is used as the window text, the error caption, the print title and the document name.
    ''' getScrId derives the permission key and the caller ID handed to child forms from it.
    ''' </summary>
    Public Const SCR_ID As String = "4300-상품별 A/S 집계표"
    ''' <summary>
    ''' Set by the form that opens this one; this form never reads it back.
    ''' </summary>
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Selects the matching cb창고 entry during startup through set창고번호. A value of 0 or one with no
    ''' matching item leaves the combo's own selection in place.
    ''' </summary>
    Public m_n창고번호 As Integer = 0
    ''' <summary>
    ''' Year 1 means "not supplied": initDialogItems only copies both caller dates into the pickers
    ''' when this year differs from 1.
    ''' </summary>
    Public m_dt시작일자 As Date = Date.Parse("0001-01-01")
    Public m_dt종료일자 As Date = Date.Parse("0001-01-01")
    ''' <summary>
    ''' Set to True when Load fails, just before the form closes itself, so the caller can check it
    ''' afterwards.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Passed with COL_LIST.COUNT to the sheet loader. Entries are matched to columns by position,
    ''' so entry i belongs to COL_LIST member i and both lists must keep the same order and length
    ''' of 21.
    ''' </summary>
    Public strFieldsArray() As String = _
    {"상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "창고명", _
        "기초재고", "입고수량", "출고수량", "정상품전환", "기말재고", _
        "무상수리", "수리수량", "교체수량", "용역매출수량", "상품매출수량", "선출고수량", "환입수량", "미환입수량", "상품코드"}

    ''' <summary>
    ''' Members double as sheet column indexes, starting at 0 with 상품분류명. The print code and the row
    ''' readers address cells through them.
    ''' </summary>
    Enum COL_LIST
        상품분류명
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        창고명
        기초재고
        입고수량
        출고수량
        정상전환
        기말재고
        무상수리
        수리수량
        교체수량
        용역매출수량
        상품매출수량
        선출고수량
        환입수량
        미환입수량
        상품코드
        ''' <summary>
        ''' COUNT must stay last: its value (21) is the column count, and initSpreadTitle loops from
        ''' 0 to COUNT - 1.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Every event handler returns at once while this is False. Load keeps it False during setup so
    ''' events raised by initialising controls do nothing.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False
    Private m_d재고평가금액 As Double
    ''' <summary>
    ''' Holds the product code, name and spec of the last row read from the sheet. Later menu
    ''' actions send these values to other forms.
    ''' </summary>
    Private m_cls매입매출장 As cls매입매출장 = New cls매입매출장("")
    ''' <summary>
    ''' Filled by get검색조건 before each search. Its 검색어, dates and n자료개수 are reused by the printed
    ''' header, so a print always reflects the last search rather than the current control values.
    ''' </summary>
    Private m_cls검색조건 As cls매입매출장검색조건 = New cls매입매출장검색조건()
    Private m_사용권한 As cls사용권한 = New cls사용권한("")

    ' 인쇄관련
    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    ''' <summary>
    ''' Replaced from the work-environment settings at the start of each print job.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50
    ''' <summary>
    ''' Fields from here to page_no carry layout state between PrintPage calls of one print job;
    ''' pd1_BeginPrint resets them.
    ''' </summary>
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    ''' <summary>
    ''' Index of the next sheet row to print. Each PrintPage call starts there and stores where it
    ''' stopped.
    ''' </summary>
    Private current_row As Integer = 0
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private page_no As Integer = 0
    Private pen As Pen = New Pen(System.Drawing.Color.Black)
    Private font1 As Font = New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontRemark As Font = New Font("돋움", 2.2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As Font = New Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As Font = New Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As Font = New Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Created in pd1_BeginPrint, so it only exists after a print or preview has begun.
    ''' </summary>
    Private font자료 As Font
    Private font상호 As Font = New Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As Font = New Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As Font = New Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New SolidBrush(System.Drawing.Color.Black)
    Private lgBrush As New SolidBrush(System.Drawing.Color.LightGray)
    ''' <summary>
    ''' Watermark colour. PrintPage swaps it for light gray when the page is not printed in colour.
    ''' </summary>
    Private demoBrush As New SolidBrush(System.Drawing.Color.LightPink)

    ''' <summary>
    ''' Shows or hides optional columns from the check boxes. chk규격 governs both the 상품규격 and 상품단위
    ''' columns.
    ''' </summary>
    Private Sub setSpreadColumnVisible()
        spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품분류명).Visible = chk분류명.Checked
        spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품모델명).Visible = chk모델명.Checked
        spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품규격).Visible = chk규격.Checked
        spread기간별입출고집계표.ActiveSheet.Columns(COL_LIST.상품단위).Visible = chk규격.Checked
    End Sub
    ''' <summary>
    ''' Clears all rows and sets up the header colours, cell types and column flags. Returns False
    ''' after showing the error message when anything throws, and initForm then stops.
    ''' </summary>
    Private Function initSpreadTitle() As Boolean
        Try
            With spread기간별입출고집계표.ActiveSheet
                .RowCount = 0

                Dim txtCellType As New FarPoint.Win.Spread.CellType.TextCellType
                Dim numCellType1 As New FarPoint.Win.Spread.CellType.NumberCellType
                Call setNumCellValue(numCellType1, 0)

                Dim numCellType_qty As New FarPoint.Win.Spread.CellType.NumberCellType
                Call setNumCellValue_qty(numCellType_qty, 0)

                .RowHeader.DefaultStyle.CellType = txtCellType

                With .ColumnHeader
                    .DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                End With
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = System.Drawing.Color.White

                ' Every column first gets the locked, sortable, text-cell defaults. The quantity
                ' columns are then switched to the number cell type below, so that override must
                ' follow this loop.
                For i As Integer = 0 To COL_LIST.COUNT - 1
                    .Columns(i).Locked = True
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).Resizable = True
                    .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                    .Columns(i).ShowSortIndicator = False
                    .Columns(i).CellType = txtCellType
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next

                .Columns(COL_LIST.기초재고).CellType = numCellType_qty
                .Columns(COL_LIST.입고수량).CellType = numCellType_qty
                .Columns(COL_LIST.출고수량).CellType = numCellType_qty
                .Columns(COL_LIST.정상전환).CellType = numCellType_qty
                .Columns(COL_LIST.기말재고).CellType = numCellType_qty
                .Columns(COL_LIST.무상수리).CellType = numCellType_qty
                .Columns(COL_LIST.수리수량).CellType = numCellType_qty
                .Columns(COL_LIST.교체수량).CellType = numCellType_qty
                .Columns(COL_LIST.용역매출수량).CellType = numCellType_qty
                .Columns(COL_LIST.상품매출수량).CellType = numCellType_qty
                .Columns(COL_LIST.선출고수량).CellType = numCellType_qty
                .Columns(COL_LIST.환입수량).CellType = numCellType_qty
                .Columns(COL_LIST.미환입수량).CellType = numCellType_qty

                ' Kept hidden but still filled, because the row readers and the detail form need
                ' the product code.
                .Columns(COL_LIST.상품코드).Visible = False
            End With

            setSpreadColumnVisible()

            Call spread키재정의(spread기간별입출고집계표, False)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' By default the range runs from day 1 of the 작업일자 month up to 작업일자. A caller-supplied start
    ''' date with a year other than 1 replaces both ends.
    ''' </summary>
    Private Sub initDialogItems()

        ' Builds a "yyyy-MM-01" string from 작업일자 and parses it back, giving the first of that
        ' month.
        dt시작일자.Value = Date.Parse(Format(g_작업환경.작업일자.Year, "0000") & "-" & Format(g_작업환경.작업일자.Month, "00") & "-" & Format(1, "00"))
        dt종료일자.Value = g_작업환경.작업일자
        If m_dt시작일자.Year <> 1 Then
            dt시작일자.Value = m_dt시작일자
            dt종료일자.Value = m_dt종료일자
        End If

        ed검색어.Text = ""
        lb자료개수.Text = "" : lb상품명.Text = "" : lb상품규격.Text = ""
        setSpreadColumnVisible()
    End Sub

    ''' <summary>
    ''' Switches the four permission-controlled toolbar tools together.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("상품별입출고내역").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Starts with all four tools disabled and enables them by permission: 조회 enables the detail
    ''' tool, 인쇄 enables Excel, preview and print, and 모든권한 enables all four. A deny right throws,
    ''' and the exception reaches Load's catch, which shows it and closes the form. If the
    ''' permission record cannot be read, everything stays disabled.
    ''' </summary>
    Private Sub setAuthority()
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() = True Then
                If .have거부권한() = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have조회권한() = True Then
                    ToolbarsManager.Tools("상품별입출고내역").SharedProps.Enabled = True
                End If


                If .have인쇄권한() = True Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If


                If .have모든권한() = True Then
                    Call enableAllButton(True)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Compares m_n창고번호, as text, with field 1 that getSplitValue takes from each combo item. It
    ''' stops at the first match.
    ''' </summary>
    Private Sub set창고번호()

        For i As Integer = 0 To cb창고.Items.Count - 1
            If CStr(m_n창고번호) = getSplitValue(CStr(cb창고.Items(i)), 1) Then
                cb창고.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies colours, loads the warehouse list, selects the caller's warehouse and attaches the
    ''' print-document handlers. It must run only once per form, or each print event would fire its
    ''' handler more than once.
    ''' </summary>
    Private Sub initFirst1()
        set윈도우제목(Me, SCR_ID)
        BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl고급.BackColor = g_작업환경.검색조건_배경색상

        Call cls창고정보.load창고리스트(cb창고, "", True)
        Call set창고번호()

        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With

    End Sub

    ''' <summary>
    ''' Order matters: permissions first, then controls and print handlers, then the sheet, then the
    ''' dialog defaults. Exceptions from setAuthority and initFirst1 are not caught here and go up
    ''' to Load. initDialogItems runs only when the sheet setup succeeded.
    ''' </summary>
    Private Function initForm() As Boolean
        initForm = True
        Text = SCR_ID

        setAuthority()

        initFirst1()


        initForm = initSpreadTitle()
        If Not initForm Then Return initForm


        Call initDialogItems()
    End Function
    ''' <summary>
    ''' Shows the product name and spec that getValueSpreadRow기간별입출고집계표 last copied into m_cls매입매출장.
    ''' </summary>
    Private Sub setDialogItems()
        lb상품명.Text = m_cls매입매출장.상품마스터.상품명
        lb상품규격.Text = m_cls매입매출장.상품마스터.상품규격
    End Sub
    ''' <summary>
    ''' Returns False only when the sheet is empty. Otherwise it copies the code, name and spec of
    ''' the given row into m_cls매입매출장 and returns True. The row index itself is not range-checked.
    ''' </summary>
    Private Function getValueSpreadRow기간별입출고집계표(ByVal row As Integer) As Boolean
        getValueSpreadRow기간별입출고집계표 = True


        If spread기간별입출고집계표.ActiveSheet.RowCount <= 0 Then Return False

        With m_cls매입매출장
            .상품코드 = checknull(spread기간별입출고집계표.ActiveSheet.Cells(row, COL_LIST.상품코드).Text, "S")
            .상품마스터.상품명 = checknull(spread기간별입출고집계표.ActiveSheet.Cells(row, COL_LIST.상품명).Text, "S")
            .상품마스터.상품규격 = checknull(spread기간별입출고집계표.ActiveSheet.Cells(row, COL_LIST.상품규격).Text, "S")
        End With
    End Function

    ''' <summary>
    ''' Copies the screen controls into m_cls검색조건. The warehouse number is field 1 of the combo
    ''' text, and CInt throws when that field is not numeric; process검색 catches and reports it. 상품코드
    ''' and 재고종류 are reset to empty on every search.
    ''' </summary>
    Private Sub get검색조건()
        With m_cls검색조건
            .창고번호 = CInt(getSplitValue(cb창고.Text, 1))
            .b상품별집계 = rb상품별.Checked
            .b제조사별집계 = rb제조사별.Checked

            .시작일자 = dt시작일자.Value
            .종료일자 = dt종료일자.Value
            .검색어 = Trim(ed검색어.Text)

            .상품코드 = ""
            .재고종류 = ""
        End With
    End Sub
    ''' <summary>
    ''' Runs a search: reads the criteria, loads the sheet, moves the first row's product into the
    ''' labels and shows the record count. Returns False when the load reports failure or anything
    ''' throws. The cursor is restored after the Try, so it resets on every path.
    ''' </summary>
    Private Function process검색()
        Dim b결과 As Boolean = True
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now()
            Me.Cursor = Cursors.WaitCursor

            Call get검색조건()

            With m_cls매입매출장
                b결과 = .loadSpread상품별AS집계표(SCR_ID, StatusBar, spread기간별입출고집계표, strFieldsArray, COL_LIST.COUNT, m_cls검색조건)
                ' Exit Try on failure skips the label updates but still reaches the cursor reset.
                If Not b결과 Then Exit Try

                If spread기간별입출고집계표.ActiveSheet.RowCount >= 1 Then
                    Call getValueSpreadRow기간별입출고집계표(0)
                    Call setDialogItems()
                End If

                ' Shows the count held in n자료개수 after the load, formatted with thousands
                ' separators.
                lb자료개수.Text = Format(m_cls검색조건.n자료개수, "#,##0")
            End With
        Catch ex As Exception
            b결과 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default

        Return b결과
    End Function

    ''' <summary>
    ''' Opens the detail form for the sheet's active row, passing its hidden product code and the
    ''' warehouse number taken as field 1 of the 창고명 cell. The form is shown modeless with the same
    ''' date range. Non-numeric warehouse text makes CInt throw, which is reported through
    ''' disErrMsg.
    ''' </summary>
    Private Sub process품목별AS내역()
        Try
            ' Checking the toolbar state applies the 조회 permission to every way in, including
            ' double-click, Space, the popup menu and the toolbar.
            If ToolbarsManager.Tools("상품별입출고내역").SharedProps.Enabled = False Then Return
            Dim n창고번호 As Integer = 1
            Dim str상품코드 As String
            With spread기간별입출고집계표.ActiveSheet
                If .RowCount <= 0 Then Return
                str상품코드 = .Cells(.ActiveRowIndex, COL_LIST.상품코드).Text
                n창고번호 = CInt(getSplitValue(.Cells(.ActiveRowIndex, COL_LIST.창고명).Text, 1))
            End With

            Dim frm As ProductServiceHistoryForm
            frm = New ProductServiceHistoryForm
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_str상품코드 = str상품코드
            frm.m_n창고번호 = n창고번호
            frm.dt시작일자.Value = dt시작일자.Value
            frm.dt종료일자.Value = dt종료일자.Value
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process분류별집계표()

    End Sub
    ''' <summary>
    ''' Saves the sheet as an .xls file in the output folder. The export is refused with a message
    ''' when the licence key is invalid; the message differs for an empty key and a wrong key. The
    ''' file name combines the screen name, both range dates and today's date in short-date form.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then Return

            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim str메시지 As String
                If g_작업환경.인증키 = "" Then
                    str메시지 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + ControlChars.NewLine + _
                                "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    str메시지 = "잘못된 인증키입니다." + ControlChars.NewLine + _
                                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(str메시지)
            End If


            Dim filename As String
            filename = cls작업환경.출력문서폴더 & "\" & "4300-상품별AS집계표" & "_" & dt시작일자.Value.ToShortDateString() & "_" & dt종료일자.Value.ToShortDateString() & "_" & Date.Now.ToShortDateString() & ".xls"

            ' 파일 보호 취소
            With spread기간별입출고집계표
                For i As Integer = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With

            spread기간별입출고집계표.SaveExcel(filename, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Millimetres to print units through cls작업환경, truncated to Integer; every layout position
    ''' below goes through this.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return cls작업환경.mm2punit(mm)
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return cls작업환경.punit2mm(unit)
    End Function
    ''' <summary>
    ''' Runs at the start of every print or preview. It puts layout back at row 0 and page 1 and
    ''' reads the margins and data font from the current settings, so each job starts fresh.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With
        page_no = 1
        current_row = 0
        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub
    ''' <summary>
    ''' Called once per output page. It draws the title, the search summary, the column headings and
    ''' rules, and a footer, then fills rows starting at current_row until the data area is full.
    ''' Text columns may wrap, so one sheet row can take several lines. For a page range it lays out
    ''' and erases the pages before FromPage on the same sheet.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' PrintRange is read as an Integer and compared with the PrintRange values below.
        Dim 출력모드 As Integer = e.PageSettings.PrinterSettings.PrintRange
        Dim 시작페이지 As Integer
        Dim 마지막페이지 As Integer = e.PageSettings.PrinterSettings.ToPage

        With e.PageSettings.PrinterSettings
            시작페이지 = .FromPage
        End With

        ' On a black-and-white page the watermark brush becomes light gray.
        If Not e.PageSettings.Color Then
            demoBrush = New SolidBrush(System.Drawing.Color.LightGray)
        End If

다음페이지:
        e.Graphics.Clear(System.Drawing.Color.White)

        Dim Index As Integer = current_row
        With spread기간별입출고집계표.ActiveSheet
            ' Draws only while rows remain, and when printing all pages or when page_no has not
            ' passed ToPage. Otherwise the page stays blank and the page-end logic below still
            ' runs.
            If ((출력모드 = PrintRange.AllPages) Or ((출력모드 = PrintRange.SomePages) And (page_no <= 마지막페이지))) And _
                (Index < .RowCount) Then
                Dim 용지폭, 용지높이 As Double
                Dim sf As SizeF
                Dim s_x As Single
                Dim s_y As Single
                Dim m As String

                용지폭 = 196
                용지높이 = 263

                ' Centres the title: from the middle of the 196 mm width it steps back half the
                ' measured text width.
                s_x = base_x + mm2unit(용지폭 / 2)
                s_y = base_y + mm2unit(1)
                sf = e.Graphics.MeasureString(SCR_ID, font제목)
                s_x = s_x - sf.Width / 2
                e.Graphics.DrawString(SCR_ID, font제목, brush, s_x, s_y)

                s_x = base_x + mm2unit(1)
                s_y = base_y + mm2unit(10)
                m = ""
                ' The search term is listed only when one was entered; the record count is always
                ' added.
                If m_cls검색조건.검색어 <> "" Then
                    If m <> "" Then m &= ", "
                    m &= "검색어: " & m_cls검색조건.검색어
                End If


                If m <> "" Then m &= ", "
                m &= "자료 개수: " & Format(m_cls검색조건.n자료개수, "#,##0") & "개"
                e.Graphics.DrawString(m, font거래처, brush, s_x, s_y)

                ' The period text is right-aligned by starting it at the right edge minus its
                ' measured width.
                m = "기간: " & m_cls검색조건.시작일자.ToShortDateString() & "부터 "
                m &= m_cls검색조건.종료일자.ToShortDateString() & "까지 "
                sf = e.Graphics.MeasureString(m, font거래처)
                s_x = base_x + mm2unit(용지폭) - sf.Width
                e.Graphics.DrawString(m, font거래처, brush, s_x, s_y)

                s_y += mm2unit(FSIZE_거래처) + mm2unit(0.5)

                s_x = base_x + mm2unit(1)
                m = "(기초=기간의 시작일자 이전일의 재고, 기말=기초+입고-출고, 미환입=선출고-환입)"
                sf = e.Graphics.MeasureString(m, fontRemark)
                e.Graphics.DrawString(m, font거래처, brush, s_x, s_y + mm2unit(1))
                s_y += mm2unit(FSIZE_거래처) + mm2unit(0.5)
                Dim x0 As Single = base_x
                Dim x1 As Single = x0 + mm2unit(용지폭)
                Dim y1 As Single = s_y
                e.Graphics.DrawLine(pen, x0, s_y, x1, y1)
                s_y += mm2unit(1)

                ' Twelve printed columns. x1_titles holds each column's right edge in mm, used to
                ' right-align the headings and quantities, for example 기초 ending at 108 mm.
                ' x1_직접지정 holds the left edges of the first three text columns, and each next
                ' entry is the wrap limit of the one before, so 상품명 runs from 40 to 99 mm.
                Dim titles() As String = {"분류명", "제조사", "상품명", "기초", "입고", "출고", "기말", "수리", "교체", "선출고", "환입", "미환입"}
                Dim x1_titles() As Double = {8, 30, 49, 108, 119, 130, 141, 151, 162, 173, 184, 195}
                Dim x1_직접지정() As Double = {1, 21, 40, 99}
                Dim i As Integer
                Dim k As Integer

                For i = 0 To UBound(x1_titles)
                    m = titles(i)
                    ' Headings 1 to 3 are left-aligned at their start position; the rest are
                    ' right-aligned at their right edge.
                    Select Case i + 1
                        Case 1, 2, 3

                            s_x = base_x + mm2unit(x1_직접지정(i))

                        Case Else

                            sf = e.Graphics.MeasureString(m, font자료타이틀)
                            s_x = base_x + mm2unit(x1_titles(i)) - sf.Width
                    End Select
                    e.Graphics.DrawString(m, font자료타이틀, brush, s_x, s_y)
                Next
                s_y += mm2unit(FSIZE_자료타이틀)
                s_y += mm2unit(1)
                y1 = s_y
                e.Graphics.DrawLine(pen, x0, s_y, x1, y1)
                s_y += mm2unit(0.5)
                ' Data rows start here. end_y is then cut back to a whole number of row steps; for
                ' example, 100 units of space with a 37-unit step gives k = 2 and end_y = start_y
                ' + 74, so the bottom rule falls on a row boundary.
                start_y = s_y
                end_y = base_y + mm2unit(용지높이)
                data_step = mm2unit(FSIZE_자료 + 0.5)
                k = (end_y - start_y) \ data_step
                end_y = start_y + k * data_step

                y1 = end_y
                e.Graphics.DrawLine(pen, x0, y1, x1, y1)

                s_y = end_y + mm2unit(0.5)

                ' Footer: the company name at the left; the product name, version, time and page
                ' number at the right.
                s_x = base_x + mm2unit(1)
                m = g_작업환경.회사정보.상호
                ' With an invalid licence key, or when the first three characters of 사업자번호 equal
                ' getZero3, the footer text becomes the decoded table string. That string is also
                ' drawn twice in large type as a watermark.
                If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    m = cls환경설정.GetDecodedManSangTable()
                    e.Graphics.DrawString(m, fontDemo, demoBrush, base_x, CSng(base_y + 292.25))
                    e.Graphics.DrawString(m, fontDemo, demoBrush, base_x, CSng(base_y + 876.75))
                End If

                e.Graphics.DrawString(m, font상호, brush, s_x, s_y)

                s_x = base_x + mm2unit(용지폭)

                m = Application.ProductName & "(" & Application.ProductVersion & ")"
                ' The "u" format gives a sortable date-time; the trailing Z is removed from it.
                m &= "  " & Date.Now.ToString("u").Replace("Z", "")
                m &= "  Page: " & Format(page_no, "#,##0")

                sf = e.Graphics.MeasureString(m, font페이지)
                s_x = s_x - sf.Width
                e.Graphics.DrawString(m, font페이지, brush, s_x, s_y)


                ' 인쇄
                s_x = base_x + mm2unit(1)
                s_y = start_y


                Dim row_y As Single
                Dim i2 As Integer
                Dim maxY As Integer
                ' Recomputes the number of row slots. end_y is an exact multiple of data_step, so
                ' this equals the count found above.
                k = (end_y - start_y) / data_step
                ' VB fixes a For loop's upper bound on entry, so reusing k inside the wrap code
                ' below does not change the number of rows tried.
                For i = 0 To k - 1
                    If Index >= .RowCount Then
                        Exit For
                    End If
                    ' row_y is where this sheet row starts. maxY records the lowest line any of
                    ' its columns reached after wrapping.
                    row_y = s_y
                    maxY = s_y
                    For i2 = 0 To UBound(x1_titles)
                        s_y = row_y
                        Select Case i2 + 1
                            Case 1, 2, 3
                                s_x = base_x + mm2unit(x1_직접지정(i2))
                                ' The right limit for wrapping is the left edge of the next
                                ' printed column.
                                x1 = base_x + mm2unit(x1_직접지정(i2 + 1))
                                Select Case i2 + 1
                                    Case 1
                                        m = Trim(checknull(.Cells(Index, COL_LIST.상품분류명).Text, "S"))
                                    Case 2
                                        m = Trim(checknull(.Cells(Index, COL_LIST.상품제조사).Text, "S"))
                                    Case 3
                                        m = Trim(checknull(.Cells(Index, COL_LIST.상품명).Text, "S"))
                                End Select
' Wrap loop. When the text is wider than the column, characters are added one at a time until the
' width is exceeded. m keeps the part that fits and m2 the rest; for example, if four characters
' of "ABCDEFG" fit, m becomes "ABCD" and m2 "EFG". The fitted part is drawn, the line moves down
' one step and the rest is checked again.
Label1:
                                'check width
                                sf = e.Graphics.MeasureString(m, font자료)
                                Dim m2 As String = ""
                                If sf.Width > x1 - s_x Then
                                    For k = 1 To m.Length
                                        m2 += Mid(m, k, 1)
                                        sf = e.Graphics.MeasureString(m2, font자료)
                                        If sf.Width > x1 - s_x Then
                                            m2 = Mid(m, k)
                                            m = Mid(m, 1, k - 1)
                                            Exit For
                                        End If
                                    Next
                                End If

                                ' When m2 is empty the remaining text fits and is drawn by the
                                ' common DrawString after the Select.
                                If m2 <> "" Then
                                    e.Graphics.DrawString(m, font자료, brush, s_x, s_y)
                                    m = m2
                                    s_y += data_step
                                    GoTo Label1
                                End If
                            ' Quantity columns read cells as "D", format them with
                            ' format_internal_qty and right-align them at their x1_titles edge.
                            Case Else
                                Select Case i2 + 1
                                    Case 4
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.기초재고).Text, "D"))
                                    Case 5
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.입고수량).Text, "D"))
                                    Case 6
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.출고수량).Text, "D"))
                                    Case 7
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.기말재고).Text, "D"))
                                    Case 8
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.수리수량).Text, "D"))
                                    Case 9
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.교체수량).Text, "D"))
                                    Case 10
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.선출고수량).Text, "D"))
                                    Case 11
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.환입수량).Text, "D"))
                                    Case 12
                                        m = cls작업환경.format_internal_qty(checknull(.Cells(Index, COL_LIST.미환입수량).Text, "D"))
                                End Select
                                sf = e.Graphics.MeasureString(m, font자료)
                                s_x = base_x + mm2unit(x1_titles(i2)) - sf.Width
                                x1 = base_x + mm2unit(x1_titles(i2))
                        End Select

                        e.Graphics.DrawString(m, font자료, brush, s_x, s_y)

                        ' The next row must start below the deepest wrapped line of this one.
                        If s_y > maxY Then maxY = s_y
                    Next


                    Index += 1
                    ' The next row starts one step below the lowest line used, and every fifth
                    ' printed row on a page gets an extra blank step after it.
                    s_y = maxY + data_step
                    If (i + 1) Mod 5 = 0 Then
                        s_y = s_y + data_step

                    End If
                    ' Stops once the next position reaches the bottom rule; unprinted rows carry
                    ' over through current_row.
                    If s_y >= end_y Then
                        Exit For
                    End If


                Next
                ' Saves where this page stopped so the next PrintPage call continues from that
                ' row.
                current_row = Index
            End If

            ' 마지막 페이지인 경우 print job을 종료한다.
            If Index >= .RowCount Then
                e.HasMorePages = False
            Else
                ' With a page range, output ends after the page numbered ToPage even if rows
                ' remain.
                If ((e.PageSettings.PrinterSettings.PrintRange = PrintRange.SomePages) And (page_no >= e.PageSettings.PrinterSettings.ToPage)) Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
            End If

            ' Counted after every laid-out page, including the skipped pages before FromPage.
            page_no = page_no + 1

            ' A page before 시작페이지 is laid out only to use up its rows; it is cleared and the next page
            ' is drawn on the same sheet.
            If 출력모드 = PrintRange.SomePages And page_no <= 시작페이지 Then
                e.Graphics.Clear(System.Drawing.Color.White)
                ' For example, with FromPage 3: page 1 is laid out, page_no becomes 2 and it is
                ' erased; page 2 is laid out, page_no becomes 3 and it is erased; page 3 is laid
                ' out and kept. If the rows run out first, the cleared blank page ends the job.
                If e.HasMorePages Then GoTo 다음페이지
            End If
        End With
    End Sub
    ''' <summary>
    ''' Sets up the print document (name, configured printer if valid, portrait, colour when the
    ''' printer supports it). It then prints after the user confirms the print dialog, or shows a
    ''' maximised preview. Preview is also gated by the 인쇄 tool's enabled state. Both paths go
    ''' through pd1_BeginPrint and pd1_PrintPage.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Try
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Return
            Dim fOK As Boolean = False
            With UltraPrintDocument1
                .DocumentName = SCR_ID
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명

                With .DefaultPageSettings
                    .Landscape = False
                    .Color = .PrinterSettings.SupportsColor
                End With

                If Not b미리보기 Then
                    With PrintDialog1
                        ' Allows a page range, which pd1_PrintPage honours through FromPage and
                        ' ToPage.
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1
                        If .ShowDialog() = DialogResult.OK Then
                            fOK = True
                        End If
                    End With
                End If

                If fOK Then
                    Call .Print()
                End If
            End With

            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    Call .ShowDialog()
                End With
            End If

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 후 InitializeComponent() 호출 뒤에 추가 생성자 코드를 추가하십시오.

    End Sub

    ''' <summary>
    ''' Closing, Deactivate and Activated each send SCR_ID with an empty status to
    ''' cls작업상태.update작업상태.
    ''' </summary>
    Private Sub frm4300_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Call cls작업상태.update작업상태(SCR_ID, "")

    End Sub

    Private Sub frm4300_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        Call cls작업상태.update작업상태(SCR_ID, "")

    End Sub
    ''' <summary>
    ''' Mouse movement on the form resets 화면보호기_시작시간, as do searching, leaving a cell and
    ''' activation.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        g_작업환경.화면보호기_시작시간 = Date.Now()

    End Sub
    ''' <summary>
    ''' On the first activation only, it sets the Korean IME if configured, maximises the form, runs
    ''' an initial search and focuses the search box. Later activations only refresh the time and
    ''' status.
    ''' </summary>
    Private Sub frm4300_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        g_작업환경.화면보호기_시작시간 = Date.Now()
        Call cls작업상태.update작업상태(SCR_ID, "")

        If m_bFirstRun Then
            m_bFirstRun = False
            If g_작업환경.b한글IME Then ed검색어.ImeMode = ImeMode.Hangul
            setMaximize(Me)
            Call process검색()
            ed검색어.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs initForm with events suppressed. On failure it flags m_b오류발생 and closes the form; on
    ''' success it enables event handling.
    ''' </summary>
    Private Sub frm4300_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False

            If Not initForm() Then
                m_b오류발생 = True
                Me.Close()
                Return
            End If

        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
        ' Reached after success and after the Catch path. It is skipped when initForm returned
        ' False, because that path returns first.
        m_bDoEvents = True

    End Sub
    ''' <summary>
    ''' Moving to another cell copies the new row's product into m_cls매입매출장 and the labels, keeping
    ''' the later menu actions on the row the user is on.
    ''' </summary>
    Private Sub spread기간별입출고집계표_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread기간별입출고집계표.LeaveCell
        Try
            If Not m_bDoEvents Then Return
            g_작업환경.화면보호기_시작시간 = Date.Now()

            If Me.getValueSpreadRow기간별입출고집계표(e.NewRow) Then
                Call setDialogItems()
            End If

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the clicked row, then opens the detail form. That form takes its product from the
    ''' sheet's active row.
    ''' </summary>
    Private Sub spread기간별입출고집계표_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread기간별입출고집계표.CellDoubleClick
        Try
            If Not m_bDoEvents Then Return

            If Me.getValueSpreadRow기간별입출고집계표(e.Row) Then
                Call process품목별AS내역()
            End If

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Esc, F7 and F9 on the sheet work only when it has rows; the form-level KeyDown handles the
    ''' same keys without that check.
    ''' </summary>
    Private Sub spread기간별입출고집계표_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread기간별입출고집계표.KeyDown
        Try
            If Not m_bDoEvents Then Return

            With spread기간별입출고집계표.ActiveSheet
                If .RowCount <= 0 Then Return

                Select Case e.KeyValue
                    Case Keys.Escape
                        Call process닫기()

                    Case Keys.F7
                        Call process분류별집계표()

                    Case Keys.F9
                        Call process인쇄()

                End Select

            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Space is handled on key-up and opens the detail form for the active row.
    ''' </summary>
    Private Sub spread기간별입출고집계표_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread기간별입출고집계표.KeyUp
        Try
            If Not m_bDoEvents Then Return
            With spread기간별입출고집계표.ActiveSheet
                If .RowCount <= 0 Then Return

                Select Case e.KeyValue
                    Case Keys.Space

                        Call process품목별AS내역()

                End Select

            End With
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub frm4100_KeyDown(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If Not m_bDoEvents Then Return
            Select Case e.KeyValue
                Case Keys.F7
                    Call process분류별집계표()

                Case Keys.F9
                    Call process인쇄()


                Case Keys.Escape
                    Call process닫기()

            End Select

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Try
            If Not m_bDoEvents Then Return
            Select Case e.KeyValue

                Case Keys.F7
                    Call process분류별집계표()

                Case Keys.F9
                    Call process인쇄()

                Case Keys.Escape
                    Call process닫기()

            End Select

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Enter in the search box starts a search; the other keys match the form-level shortcuts.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If Not m_bDoEvents Then Return
            Select Case e.KeyValue
                Case Keys.Enter
                    Call process검색()
                Case Keys.F7
                    Call process분류별집계표()

                Case Keys.F9
                    Call process인쇄()

                Case Keys.Escape
                    Call process닫기()

            End Select

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub pm상품별입출고현황_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm상품별입출고현황.Click
        If Not m_bDoEvents Then Return
        Call process품목별AS내역()

    End Sub
    Private Sub pm분류별집계표_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm분류별집계표.Click
        If Not m_bDoEvents Then Return
        Call process분류별집계표()

    End Sub

    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm인쇄.Click
        If Not m_bDoEvents Then Return
        Call process인쇄()

    End Sub

    Private Sub pm닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm닫기.Click
        If Not m_bDoEvents Then Return
        Call process닫기()

    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If Not m_bDoEvents Then Return
        setSpreadColumnVisible()

    End Sub
    Private Sub chk분류명_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If Not m_bDoEvents Then Return
        setSpreadColumnVisible()

    End Sub
    Private Sub chk규격_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If Not m_bDoEvents Then Return
        setSpreadColumnVisible()

    End Sub
    ''' <summary>
    ''' Re-applies column visibility through setSpreadColumnVisible, like the other column check
    ''' boxes.
    ''' </summary>
    Private Sub chk금액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Return
        setSpreadColumnVisible()

    End Sub
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Return
        Call process검색()

    End Sub

    ''' <summary>
    ''' Opens the settlement report form with 작업종류 "5", using this form's end date as the base date.
    ''' </summary>
    Private Sub process일결산보고서()

        Try
            Dim frm As SettlementReportForm = New SettlementReportForm
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_str작업종류 = "5"
            frm.m_dt기준일 = dt종료일자.Value
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process거래처별상품별집계표()
        Try
            Dim frm As DialogForm5700
            frm = New DialogForm5700()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_dt시작일자 = dt시작일자.Value
            frm.m_dt종료일자 = dt종료일자.Value
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process상품정보관리()
        Try
            Dim frm As ProductMasterForm
            frm = New ProductMasterForm()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Needs at least one row. It passes the product code kept from the last row read and warehouse
    ''' 0.
    ''' </summary>
    Private Sub process상품별재고수불부()
        Try
            If spread기간별입출고집계표.ActiveSheet.RowCount <= 0 Then Return

            Dim frm As StockLedgerByProductForm
            frm = New StockLedgerByProductForm
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_str재고종류 = cls재고종류.상품
            frm.m_str상품코드 = m_cls매입매출장.상품코드
            frm.m_n창고번호 = 0
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub process조립품목관리()
        Try
            Dim frm As AssemblyInfoForm
            frm = New AssemblyInfoForm()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process상품재고장()
        Try
            Dim frm As ProductStockLedgerForm
            frm = New ProductStockLedgerForm()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_n창고번호 = 0
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process상품별입출고집계표()
        Try
            Dim frm As DialogForm4200
            frm = New DialogForm4200()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Like the stock ledger action: needs rows, and uses the last-read product code with warehouse
    ''' 0.
    ''' </summary>
    Private Sub process상품별입출고내역()
        Try
            If spread기간별입출고집계표.ActiveSheet.RowCount <= 0 Then Return

            Dim frm As DialogForm4210
            frm = New DialogForm4210
            With frm
                .m_strCallerID = getScrId(SCR_ID)
                .m_n창고번호 = 0
                .m_str상품코드 = m_cls매입매출장.상품코드
            End With
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process상품별매출손익집계표()
        Try
            Dim frm As ItemSearchForm
            frm = New ItemSearchForm()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new instance of this same form with warehouse 0 and the default date range.
    ''' </summary>
    Private Sub process상품별AS집계표()
        Try
            Dim frm As ProductAsSummaryForm
            frm = New ProductAsSummaryForm()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_n창고번호 = 0
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' This method and the next three open DialogForm4330 and differ only in the 전표종류 they pass.
    ''' </summary>
    Private Sub process데모위탁상품집계표()
        Try
            Dim frm As DialogForm4330
            frm = New DialogForm4330()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_str전표종류 = cls전표종류.데모위탁
            frm.m_n창고번호 = 0
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process판매위탁상품집계표()
        Try
            Dim frm As DialogForm4330
            frm = New DialogForm4330()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_str전표종류 = cls전표종류.판매위탁
            frm.m_n창고번호 = 0
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process데모수탁상품재고장()
        Try
            Dim frm As DialogForm4330
            frm = New DialogForm4330()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_str전표종류 = cls전표종류.데모수탁
            frm.m_n창고번호 = 0
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process판매수탁상품재고장()
        Try
            Dim frm As DialogForm4330
            frm = New DialogForm4330()
            frm.m_strCallerID = getScrId(SCR_ID)
            frm.m_str전표종류 = cls전표종류.판매수탁
            frm.m_n창고번호 = 0
            frm.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key: fixed keys for this screen's own tools and clsMenuKey
    ''' constants for navigation to other screens. The detail, Excel and print actions recheck their
    ''' tool's enabled state themselves.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try

            If Not m_bDoEvents Then Exit Sub

            Select Case e.Tool.Key

                Case "상품별입출고내역"
                    Call process품목별AS내역()

                Case "엑셀파일로저장"
                    Call process엑셀파일로저장()

                Case "미리보기"
                    Call process인쇄(True)
                Case "인쇄"
                    Call process인쇄()
                Case "닫기"
                    Call process닫기()

                Case clsMenuKey.상품정보관리
                    Call process상품정보관리()
                Case clsMenuKey.조립품목관리
                    Call process조립품목관리()
                Case clsMenuKey.상품재고장
                    Call process상품재고장()
                Case clsMenuKey.상품별재고수불부
                    Call process상품별재고수불부()
                Case clsMenuKey.상품별입출고집계표
                    Call process상품별입출고집계표()
                Case clsMenuKey.상품별입출고내역
                    Call process상품별입출고내역()
                Case clsMenuKey.상품별매출손익집계표
                    Call process상품별매출손익집계표()
                Case clsMenuKey.데모위탁상품집계표
                    Call process데모위탁상품집계표()
                Case clsMenuKey.판매위탁상품집계표
                    Call process판매위탁상품집계표()

                Case clsMenuKey.데모수탁상품재고장
                    Call process데모수탁상품재고장()

                Case clsMenuKey.판매수탁상품재고장
                    Call process판매수탁상품재고장()

            End Select

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Enter moves focus from the start date to the end date and then to the search box; Esc closes
    ''' the form.
    ''' </summary>
    Private Sub dt시작일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt시작일자.KeyDown
        If Not m_bDoEvents Then Return

        Select Case e.KeyValue
            Case Keys.Enter
                dt종료일자.Focus()
            Case Keys.Escape
                process닫기()
        End Select

    End Sub

    Private Sub dt종료일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt종료일자.KeyDown
        If Not m_bDoEvents Then Return

        Select Case e.KeyValue
            Case Keys.Enter
                ed검색어.Focus()
            Case Keys.Escape
                process닫기()
        End Select

    End Sub

    Private Sub pnl검색조건_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl검색조건.Paint

    End Sub

    ''' <summary>
    ''' Shows the advanced search panel only while chk고급 is checked.
    ''' </summary>
    Private Sub chk고급_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If Not m_bDoEvents Then Return
        pnl고급.Visible = chk고급.Checked

    End Sub
    ''' <summary>
    ''' True until the first Activated event has run the first-time setup.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
End Class
