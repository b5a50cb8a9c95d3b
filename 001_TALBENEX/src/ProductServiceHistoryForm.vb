''' <summary>
''' Shows the after-service transaction history of one product for a chosen warehouse and date range
''' in a grid, and lets the user open the selected voucher, export the grid to Excel or print a
''' paginated report. A caller sets the public m_ fields (product, dates, warehouse, and optionally
''' a client) before showing the form. Load runs initForms (permissions, warehouse combo, grid
''' layout, dialog items, current stock) and then process검색. process검색 copies the on-screen
''' conditions into m_cls검색조건 and has m_cls매입매출장 fill the grid. Printing reads the same grid rows,
''' m_cls상품마스터 and the labels, and keeps its position across PrintPage calls in the print fields.
''' Every event handler does nothing until m_bDoEvents is set at the end of a successful Load.
''' </summary>
Public Class ProductServiceHistoryForm

    ''' <summary>
    ''' Used as the window title, the error-message source, the printed title and the document name;
    ''' cls공통.getScrId derives from it the ID used for permissions and passed to the voucher form,
    ''' and with "/" removed it starts the Excel file name.
    ''' </summary>
    Public Const SCR_ID As String = "4301-상품별 A/S 내역"

    ''' <summary>
    ''' Field names handed to loadSpread상품별AS내역 together with COL_LIST.COUNT; entry n must describe
    ''' grid column n of COL_LIST, so both lists must keep the same order and length (18).
    ''' </summary>
    Public strFieldArray() As String = {"거래일자", "전표번호", "전표종류", "거래처코드", "거래처명", "처리상태", "처리방법", "창고명", "입고", "출고", "정상품전환", "재고", "교체", "선출고", "매출", "비고", "접수번호", "ID"}
    ''' <summary>
    ''' Grid column indexes; COUNT is 18, the number of columns, and is not a column itself.
    ''' </summary>
    Public Enum COL_LIST As Integer
        거래일자 = 0
        전표번호
        전표종류
        거래처코드
        거래처명
        처리상태
        처리방법
        창고명
        입고
        출고
        정상전환
        재고
        교체
        선출고
        매출
        비고
        접수번호
        ID
        COUNT
    End Enum

#Region "코드 작성 영역"
    ''' <summary>
    ''' Passed on as nothing here; the caller's ID is kept only for the caller's use.
    ''' </summary>
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True when Load fails and the form closes itself, so the caller can tell a failed open
    ''' from a normal close.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Public m_str상품코드 As String = ""
    ''' <summary>
    ''' Empty means initDialogItems picks the current month; otherwise both dates are read with
    ''' Date.Parse, so m_str종료일자 must be set together with this one.
    ''' </summary>
    Public m_str시작일자 As String = ""
    Public m_str종료일자 As String = ""
    ''' <summary>
    ''' Selected in cb창고 by set창고번호 when a combo item carries this number; otherwise the first
    ''' warehouse stays selected.
    ''' </summary>
    Public m_n창고번호 As Integer = 1
    ''' <summary>Set by 5800 (거래처별 상품별 A/S 집계표): the history is limited to this client.</summary>
    Public m_str거래처코드 As String = ""
    Public m_str거래처명 As String = ""

    ''' <summary>
    ''' False until Load finishes without error; every event handler tests it first, so events
    ''' raised while controls are filled during loading are ignored.
    ''' </summary>
    Private m_bDoEvents As Boolean = False


    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Holds the values of the grid row last read by getValuespread상품별입출고현황; call전표작업 uses them to
    ''' open the voucher.
    ''' </summary>
    Private m_cls매입매출장 As New cls매입매출장("")
    ''' <summary>
    ''' Keeps the last product read by display상품마스터; the printed header reads its fields, so it must
    ''' stay loaded after a search.
    ''' </summary>
    Private m_cls상품마스터 As New cls상품마스터("")
    ''' <summary>
    ''' Refilled by get검색조건 before each search and stock query; printing later reads its search word
    ''' and dates, and n자료개수 is read from it after loading.
    ''' </summary>
    Private m_cls검색조건 As New cls매입매출장검색조건
    Private m_n현재고 As Double

    ''' <summary>
    ''' The client-code column follows the checkbox; the ID column is always hidden because it is
    ''' only read back to get the voucher's record ID.
    ''' </summary>
    Private Sub setVisibleSpread()
        With spread상품별입출고현황.ActiveSheet
            .Columns(COL_LIST.거래처코드).Visible = chk거래처코드.Checked
            .Columns(COL_LIST.ID).Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Makes every column a locked, sortable text column first, then replaces the voucher-number
    ''' and quantity columns with number cell types configured by the cls공통 helpers.
    ''' </summary>
    Private Sub initspread상품별입출고현황()
        Dim txt As New FarPoint.Win.Spread.CellType.TextCellType       '셀 유형 설정
        spread상품별입출고현황.ActiveSheet.RowHeader.DefaultStyle.CellType = txt

        With spread상품별입출고현황.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White

            ' ID is the last real column before COUNT, so this loop covers all 18 columns.
            For i As Integer = 0 To COL_LIST.ID
                .Columns(i).Locked = True
                .Columns(i).CellType = txt
                .Columns(i).AllowAutoSort = True
                .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
        End With

        Dim num_전표 As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue(num_전표, 0)
        Dim num_qty As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue_qty(num_qty, 0)
        Dim num_price As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue_price(num_price, 0)
        With spread상품별입출고현황.ActiveSheet
            .Columns(COL_LIST.전표번호).CellType = num_전표
            .Columns(COL_LIST.입고).CellType = num_qty
            .Columns(COL_LIST.출고).CellType = num_qty
            .Columns(COL_LIST.정상전환).CellType = num_qty
            .Columns(COL_LIST.재고).CellType = num_qty
            .Columns(COL_LIST.교체).CellType = num_qty
            .Columns(COL_LIST.선출고).CellType = num_qty
            .Columns(COL_LIST.매출).CellType = num_qty
            setVisibleSpread()
        End With

        cls공통.spread키재정의(spread상품별입출고현황, False)
    End Sub

    ''' <summary>
    ''' Fills the product labels from the product master for the given code and the warehouse in
    ''' cb창고; when the record is not found the labels keep their previous text.
    ''' </summary>
    Private Sub display상품마스터(ByVal str상품코드 As String)
        m_cls상품마스터.상품코드 = str상품코드
        ' The warehouse number is the part at index 1 of the combo text as split by getSplitValue;
        ' CInt throws if that part is not numeric.
        m_cls상품마스터.창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
        If Not m_cls상품마스터.get레코드(False) Then Exit Sub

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
    ''' Sets the date range and clears the search word, status bar, grid and count/stock labels;
    ''' always returns True.
    ''' </summary>
    Private Function initDialogItems() As Boolean
        Call display상품마스터(m_str상품코드)

        ' With no start date the range is the first day of the work date's month up to the work
        ' date, e.g. a work date on the 17th gives the 1st to the 17th of that month.
        If Trim(m_str시작일자) = "" Then
            dt종료일자.Value = g_작업환경.작업일자
            dt시작일자.Value = Date.Parse(Format(dt종료일자.Value.Year, "0000") + "-" + Format(dt종료일자.Value.Month, "00") + "-01")
        Else
            dt시작일자.Value = Date.Parse(m_str시작일자)
            dt종료일자.Value = Date.Parse(m_str종료일자)
        End If

        ed검색어.Text = ""

        MainStatusBar.Text = ""
        spread상품별입출고현황.ActiveSheet.RowCount = 0
        lb거래건수.Text = ""

        lb현재고.Text = ""

        Return True
    End Function

    ''' <summary>
    ''' Copies the current control state into m_cls검색조건; the product name and maker come from the
    ''' controls filled by display상품마스터, and the stock kind is always blank.
    ''' </summary>
    Private Sub get검색조건()
        m_cls검색조건.창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
        m_cls검색조건.상품코드 = m_str상품코드
        m_cls검색조건.거래처코드 = m_str거래처코드
        m_cls검색조건.상품명 = ed상품명.Text
        m_cls검색조건.상품제조사 = lb상품제조사.Text
        m_cls검색조건.시작일자 = dt시작일자.Value
        m_cls검색조건.종료일자 = dt종료일자.Value
        m_cls검색조건.재고종류 = ""
        m_cls검색조건.검색어 = Trim(ed검색어.Text)
    End Sub

    '자료를 검색한다.
    Private Function process검색() As Boolean
        ' Returns True without touching the grid when no product is set, so a form opened without
        ' a product loads with the empty grid from initDialogItems. Otherwise the loader's result
        ' decides the return value; the stock label is refreshed even when the load reports
        ' failure. Any exception is shown and yields False, which makes Load close the form.
        Dim b_return As Boolean = True
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor
            Call get검색조건()

            If m_cls검색조건.상품코드 = "" Then
                Me.Cursor = Cursors.Default
                Return True
            End If

            b_return = m_cls매입매출장.loadSpread상품별AS내역(spread상품별입출고현황, strFieldArray, COL_LIST.COUNT, m_cls검색조건, False)

            ' n자료개수 is filled by the loader; "#,##0" turns 1234 into "1,234".
            If b_return Then lb거래건수.Text = Format(m_cls검색조건.n자료개수, "#,##0")

            ' The False result of display잔액 is not used here, so a stock lookup failure leaves the
            ' grid result intact.
            Call display잔액()

        Catch ex As Exception
            b_return = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
        Return b_return
    End Function

    ''' <summary>
    ''' Reads the current stock of the product in the selected warehouse and shows it through
    ''' format_internal_qty; returns False when get현재고 fails, which initForms treats as a failed
    ''' load.
    ''' </summary>
    Private Function display잔액() As Boolean
        ' Refreshes the conditions so the stock follows the warehouse currently selected, even
        ' when called without a search.
        Call get검색조건()

        Dim cls현재고 As New cls상품현재고("")
        cls현재고.상품코드 = m_cls검색조건.상품코드
        cls현재고.창고번호 = m_cls검색조건.창고번호
        If Not cls현재고.get현재고() Then Return False
        m_n현재고 = cls현재고.상품현재고
        lb현재고.Text = cls작업환경.format_internal_qty(m_n현재고)
        Return True
    End Function

    ''' <summary>
    ''' Copies the identifying fields of one grid row into m_cls매입매출장 for call전표작업.
    ''' </summary>
    Private Sub getValuespread상품별입출고현황(ByVal row As Integer)
        Dim s거래일자 As String
        With spread상품별입출고현황.ActiveSheet
            s거래일자 = cls공통.checknull(.GetValue(row, COL_LIST.거래일자), "S")
            ' A blank date cell becomes 0001-01-01 instead of failing in Date.Parse.
            If s거래일자 <> "" Then
                m_cls매입매출장.거래일자 = Date.Parse(s거래일자)
            Else
                m_cls매입매출장.거래일자 = Date.Parse("0001-01-01")
            End If
            m_cls매입매출장.거래처코드 = cls공통.checknull(.GetValue(row, COL_LIST.거래처코드), "S")
            m_cls매입매출장.거래처명 = cls공통.checknull(.GetValue(row, COL_LIST.거래처명), "S")
            m_cls매입매출장.전표번호 = CInt(cls공통.checknull(.GetValue(row, COL_LIST.전표번호), "N"))
            ' Keeps the part at index 1 of the voucher-kind cell, which call전표작업 compares with the
            ' cls전표종류 constants.
            m_cls매입매출장.전표종류 = cls공통.getSplitValue(cls공통.checknull(.GetValue(row, COL_LIST.전표종류), "S"), 1)
            m_cls매입매출장.RecordId = CInt(cls공통.checknull(.GetValue(row, COL_LIST.ID), "N"))
        End With
    End Sub

    ''' <summary>
    ''' Touches only these four tools; 미리보기 and 닫기 are left as they are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("전표조회").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("전표수정").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Starts with the four tools disabled and enables each one its permission allows; if the
    ''' permission record cannot be read they all stay disabled. A denial throws, which Load catches
    ''' and answers by closing the form.
    ''' </summary>
    Private Sub setAuthority()
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If Not .read사용권한레코드() Then Exit Sub

            If .have거부권한() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            If .have수정권한() Then ToolbarsManager.Tools("전표수정").SharedProps.Enabled = True
            If .have조회권한() Then ToolbarsManager.Tools("전표조회").SharedProps.Enabled = True
            ' Print permission covers both Excel export and printing; preview also needs it
            ' because process인쇄 checks the 인쇄 tool.
            If .have인쇄권한() Then
                ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
            End If
            If .have모든권한() Then Call enableAllButton(True)
        End With
    End Sub

    ''' <summary>
    ''' Selects the first combo item whose index-1 part equals m_n창고번호 as text; with no match the
    ''' selection is left unchanged.
    ''' </summary>
    Private Sub set창고번호()
        For i As Integer = 0 To cb창고.Items.Count - 1
            If CStr(m_n창고번호) = cls공통.getSplitValue(CStr(cb창고.Items.Item(i)), 1) Then
                cb창고.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the window title and colours, loads the warehouse list and selects the warehouse, and
    ''' attaches the print handlers once per load.
    ''' </summary>
    Private Sub initFirst1()
        Call cls공통.set윈도우제목(Me, SCR_ID)
        ' When opened for a single client the client name is appended to the title.
        If m_str거래처코드 <> "" Then Me.Text = Me.Text & " - " & m_str거래처명
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        Call cls창고정보.load창고리스트(cb창고, "", True)
        cb창고.SelectedIndex = 0
        Call set창고번호()


        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub

    'Form에서 사용하는 변수를 초기화한다.
    Public Function initForms() As Boolean
        ' Order matters: permissions first so a denial stops the load before anything is read, the
        ' warehouse combo before initDialogItems because display상품마스터 reads it, and the stock
        ' last. Returns False when the dialog items or the stock cannot be set, and Load then
        ' closes the form.
        Dim b_return As Boolean = True

        Me.Text = SCR_ID

        Call setAuthority()

        Call initFirst1()

        Call initspread상품별입출고현황()

        b_return = initDialogItems()
        If Not b_return Then Return False
        b_return = display잔액()
        If Not b_return Then Return False

        Return b_return
    End Function

    Private Sub setValueDialogItems(ByVal 매입매출장 As TALBENEX.cls매입매출장)
    End Sub

    ''' <summary>
    ''' Opens the voucher of the active grid row in PurchaseSalesVoucherForm2 as a modal dialog with
    ''' the given job kind; rows whose voucher kind is not in the list below open nothing. Does
    ''' nothing on an empty grid.
    ''' </summary>
    Private Sub call전표작업(ByVal str작업종류 As String)
        If spread상품별입출고현황.ActiveSheet.RowCount <= 0 Then Exit Sub

        Dim row As Integer
        row = spread상품별입출고현황.ActiveSheet.ActiveRowIndex
        Call getValuespread상품별입출고현황(row)

        Select Case m_cls매입매출장.전표종류
            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, _
                    cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.자체소모, _
                    cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체, _
                    cls전표종류.데모수탁, cls전표종류.데모위탁, _
                    cls전표종류.판매수탁, cls전표종류.판매위탁
                Dim frm매입매출 As PurchaseSalesVoucherForm2 = New PurchaseSalesVoucherForm2
                frm매입매출.Text = "2120-매입/매출전표 " + str작업종류
                frm매입매출.m_거래일자 = m_cls매입매출장.거래일자
                frm매입매출.m_전표번호 = m_cls매입매출장.전표번호
                frm매입매출.m_str전표종류 = m_cls매입매출장.전표종류
                frm매입매출.m_str작업종류 = str작업종류
                frm매입매출.m_strCallerID = cls공통.getScrId(SCR_ID)
                frm매입매출.ShowDialog()
                frm매입매출.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' Re-checks the tool state so keyboard and popup-menu paths obey the same permission as the
    ''' toolbar.
    ''' </summary>
    Private Sub process전표조회()
        Try
            If Not ToolbarsManager.Tools("전표조회").SharedProps.Enabled Then Exit Sub
            Call call전표작업(DatabaseManager.cls작업종류.조회)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Searches again after the voucher dialog closes so edits show in the grid; the search also
    ''' runs when no voucher form was opened.
    ''' </summary>
    Private Sub process전표수정()
        Try
            If Not ToolbarsManager.Tools("전표수정").SharedProps.Enabled Then Exit Sub
            Call call전표작업(DatabaseManager.cls작업종류.수정)
            Call process검색()
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process이익()
    End Sub
    ''' <summary>
    ''' Export requires a valid licence key; the message tells apart a missing key from a wrong one.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If Not ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled Then Exit Sub
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                Dim s As String
                If g_작업환경.인증키 = "" Then
                    s = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    s = "잘못된 인증키입니다." + vbCrLf + "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(s)
            End If

            Dim s엑셀파일명 As String
            ' Name built from the output folder, the screen ID without "/", the product code, both
            ' dates, today's date and ".xls".
            s엑셀파일명 = cls작업환경.출력문서폴더 + "\" + SCR_ID.Replace("/", "") + "_" + m_str상품코드 + "_" + dt시작일자.Value.ToShortDateString() + "_" + dt종료일자.Value.ToShortDateString() + "_" + Date.Now.ToShortDateString() + ".xls"

            ' Sheet protection is removed before saving the workbook.
            With spread상품별입출고현황
                For i As Integer = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With

            spread상품별입출고현황.SaveExcel(s엑셀파일명, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Converts millimetres to printer units through cls작업환경, rounded to a whole number by CInt.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        Return CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        Return CInt(cls작업환경.punit2mm(CSng(unit)))
    End Function

    ''' <summary>
    ''' Print state shared by the print handlers: base_x/base_y are the margins in printer units,
    ''' current_row is the next grid row to print and survives between pages,
    ''' start_y/end_y/data_step describe the data area of the current page.
    ''' </summary>
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    Private current_row As Integer = 0
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private page_no As Integer = 0
    Private pen As New Pen(Color.Black)
    Private font1 As New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font제목 As New Font("굴림", 5, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New Font("굴림", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Replaced in BeginPrint by the configured data font size; the other sizes are millimetres
    ''' used both for fonts and for line advances through mm2unit.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2
    Private font자료 As Font
    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50
    Private font상호 As New Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As New Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New SolidBrush(Color.Black)
    Private lgBrush As New SolidBrush(Color.LightGray)
    ''' <summary>
    ''' Swapped for a light-grey brush in PrintPage when the page is not printed in colour.
    ''' </summary>
    Private demoBrush As New SolidBrush(Color.LightPink)


    ''' <summary>
    ''' Resets page number and row for each print job, so preview and a later print both start from
    ''' the first row and use the configured margins and data font.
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
    ''' Draws one page per call: title, product and search header, column headings, as many grid
    ''' rows as fit with text wrapping, and a footer; current_row carries the position to the next
    ''' call.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' PrintRange 0 is all pages and 2 is a page range, with fromPage and toPage from the print
        ' dialog.
        Dim printRange As Integer = e.PageSettings.PrinterSettings.PrintRange
        Dim fromPage As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim toPage As Integer = e.PageSettings.PrinterSettings.ToPage

        Try
            If e.PageSettings.Color = False Then
                demoBrush = New SolidBrush(Color.LightGray)
            End If

' Pages before fromPage jump back here to be drawn again on the same sheet.
next_page:
            e.Graphics.Clear(Color.White)

            Dim x, y As Single
            Dim i_x, i_y, r, y_base As Single
            Dim col As Integer
            Dim max_y As Integer
            Dim s, s_append As String
            Dim size As SizeF
            Dim save_row As Integer
            Dim mm_height, mm_width As Double
            Dim n_year, n_month As Integer
            Dim i As Integer
            Dim hdr_col_pos(), col_pos() As Double
            Dim hdr(), col_cell_area() As String
            Dim value_types() As Integer

            save_row = current_row

            With spread상품별입출고현황.ActiveSheet
                ' And binds tighter than Or, so a page is drawn for "all pages", or for a range
                ' while page_no has not passed toPage, and in either case only while rows remain.
                If (printRange = 0 Or printRange = 2 And page_no <= toPage) _
                        And save_row < .RowCount Then
                    ' Usable page area in millimetres, measured from the margins.
                    mm_width = 194
                    mm_height = 263

                    ' The title is centred by moving left half of its measured width from the
                    ' middle of the page.
                    x = base_x + mm2unit(mm_width / 2)
                    y = base_y + mm2unit(1)
                    i_x = x
                    i_y = y
                    size = e.Graphics.MeasureString(SCR_ID, font제목)
                    i_x = x - size.Width / 2
                    e.Graphics.DrawString(SCR_ID, font제목, brush, i_x, i_y)

                    x = base_x + mm2unit(1)
                    y = base_y + mm2unit(10)
                    i_x = x
                    i_y = y
                    ' Parts are joined with ", " only between those present; the count and stock
                    ' come from the labels, so they reflect the last search.
                    s_append = ""
                    If m_cls상품마스터.상품분류명 <> "" Then
                        If s_append <> "" Then s_append += ", "
                        s_append += "분류: " + m_cls상품마스터.상품분류명 + "(" + m_cls상품마스터.상품분류코드 + ")"
                    End If

                    If m_cls상품마스터.상품제조사 <> "" Then
                        If s_append <> "" Then s_append += ", "
                        s_append += "제조사: " + m_cls상품마스터.상품제조사
                    End If
                    If m_cls검색조건.검색어 <> "" Then
                        If s_append <> "" Then s_append += ", "
                        s_append += "검색어: " + m_cls검색조건.검색어
                    End If
                    If s_append <> "" Then s_append += ", "
                    s_append += "거래개수: " + lb거래건수.Text + "개"
                    s_append += ", 현재고: " + lb현재고.Text
                    e.Graphics.DrawString(s_append, font거래처, brush, i_x, i_y)


                    ' The period is right-aligned at the right edge of the page area.
                    s_append = "기간: " + m_cls검색조건.시작일자.ToShortDateString() + "부터"
                    s_append += " " + m_cls검색조건.종료일자.ToShortDateString() + "까지"
                    size = e.Graphics.MeasureString(s_append, font거래처)
                    i_x = base_x + mm2unit(mm_width) - size.Width
                    e.Graphics.DrawString(s_append, font거래처, brush, i_x, i_y)

                    i_y += mm2unit(FSIZE_거래처)

                    i_x = x
                    s_append = ""
                    If m_cls상품마스터.상품명 <> "" Then
                        If s_append <> "" Then s_append += ", "
                        s_append += "상품명: (" + m_cls상품마스터.상품코드 + ")" + m_cls상품마스터.상품명
                    End If
                    e.Graphics.DrawString(s_append, font거래처, brush, i_x, i_y)

                    i_y += mm2unit(FSIZE_자료타이틀)

                    i_y += mm2unit(0.5)
                    i_x = base_x
                    r = i_x + mm2unit(mm_width)
                    y_base = i_y
                    e.Graphics.DrawLine(pen, i_x, i_y, r, y_base)

                    i_y += mm2unit(1)

                    ' Parallel arrays of 12 columns: heading, "C" for left-aligned wrapped text or
                    ' "Q" for right-aligned quantity, and the grid column shown; 교체, 매출, 비고 and ID
                    ' are not printed, and the client code is printed inside the client-name
                    ' column.
                    hdr = New String() {"거래일자", "번호", "종류", "거래처", "상태", "방법", "입고", "출고", "전환", "재고", "선출", "접수번호"}
                    col_cell_area = New String() {"C", "C", "C", "C", "C", "C", "Q", "Q", "Q", "Q", "Q", "C"}
                    value_types = New Integer() {COL_LIST.거래일자, COL_LIST.전표번호, COL_LIST.전표종류, COL_LIST.거래처명, COL_LIST.처리상태, COL_LIST.처리방법, COL_LIST.입고, COL_LIST.출고, COL_LIST.정상전환, COL_LIST.재고, COL_LIST.선출고, COL_LIST.접수번호}

                    ' col_pos holds each column's right edge in millimetres and hdr_col_pos its
                    ' left edge, which is the previous right edge; e.g. the client column runs
                    ' from 48 to 105 mm, and 입고 values end at 146 mm.
                    col_pos = New Double() {21, 32, 48, 105, 120, 138, 146, 154, 162, 170, 178, 195}
                    hdr_col_pos = New Double() {0, 21, 32, 48, 105, 120, 138, 146, 154, 162, 170, 178}

                    ' Text headings start at the left edge (the first one 1 mm in); quantity
                    ' headings end at the right edge.
                    For i = 0 To UBound(col_pos)
                        s = hdr(i)
                        If col_cell_area(i) = "C" Then
                            i_x = base_x + mm2unit(hdr_col_pos(i))
                            If i = 0 Then i_x += mm2unit(1)
                        Else
                            size = e.Graphics.MeasureString(s, font자료타이틀)
                            i_x = base_x + mm2unit(col_pos(i)) - size.Width
                        End If
                        e.Graphics.DrawString(s, font자료타이틀, brush, i_x, i_y)
                    Next
                    i_y += mm2unit(FSIZE_자료타이틀)
                    i_y += mm2unit(1)
                    y_base = i_y
                    i_x = base_x
                    e.Graphics.DrawLine(pen, i_x, i_y, r, y_base)
                    i_y += mm2unit(0.5)

                    ' The row capacity is the data height divided by the row step, assigned to an
                    ' Integer so it is rounded; e.g. 100 units over a step of 13 gives 7.69,
                    ' stored as 8, and end_y is then moved to start_y + 8 × 13 = start_y + 104.
                    start_y = CInt(i_y)
                    end_y = base_y + mm2unit(mm_height)
                    data_step = mm2unit(FSIZE_자료 + 0.5)
                    n_year = (end_y - start_y) / data_step
                    end_y = start_y + n_year * data_step

                    i_x = base_x
                    i_y = end_y
                    r = base_x + mm2unit(mm_width)
                    y_base = i_y
                    e.Graphics.DrawLine(pen, i_x, i_y, r, y_base)
                    i_y += mm2unit(0.5)

                    Dim s_자료, s_사업명 As String
                    i_x = base_x + mm2unit(1)

                    ' The footer shows the company name at the left; when the licence key is
                    ' invalid or the business number starts with the cls환경설정.getZero3 value, the
                    ' text from GetDecodedManSangTable replaces it and is also drawn twice in
                    ' fontDemo with demoBrush at fixed printer-unit offsets below base_y.
                    s_사업명 = g_작업환경.회사정보.상호

                    If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or _
                            Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                        s_사업명 = cls환경설정.GetDecodedManSangTable()
                        e.Graphics.DrawString(s_사업명, fontDemo, demoBrush, base_x, base_y + 292.25)
                        e.Graphics.DrawString(s_사업명, fontDemo, demoBrush, base_x, base_y + 876.75)
                    End If

                    e.Graphics.DrawString(s_사업명, font상호, brush, i_x, i_y)

                    i_x = base_x + mm2unit(mm_width)
                    ' Right footer: application name and version, the current time in "u" format
                    ' without its "Z", and the page number.
                    s_사업명 = Application.ProductName + "(" + Application.ProductVersion + ")"
                    s_사업명 += "  " + Date.Now.ToString("u").Replace("Z", "") + "  Page: " + Format(page_no, "#,##0")
                    size = e.Graphics.MeasureString(s_사업명, font페이지)
                    i_x -= size.Width
                    e.Graphics.DrawString(s_사업명, font페이지, brush, i_x, i_y)

                    ' n_month counts rows drawn on this page and n_year holds the capacity; the
                    ' loop also stops at the end of the grid.
                    x = base_x + mm2unit(1)
                    y = start_y
                    n_month = 0
                    n_year = (end_y - start_y) / data_step
                    i_y = y
                    Do While n_month < n_year AndAlso save_row < .RowCount
                        y_base = i_y
                        ' max_y tracks the lowest line any cell of the row reached, so the next
                        ' row starts below the tallest wrapped cell.
                        max_y = CInt(i_y)

                        ' 전체 행 : 출력위치 계산한 후 행별로 출력
                        For i = 0 To UBound(col_pos)
                            i_y = y_base
                            Dim cell_type As String = col_cell_area(i)
                            If cell_type = "C" Then
                                i_x = base_x + mm2unit(hdr_col_pos(i))
                                r = base_x + mm2unit(col_pos(i))
                                Select Case value_types(i)
                                    ' The client name is printed as "name=code"; status and method
                                    ' keep only the part before "=".
                                    Case COL_LIST.거래처명
                                        s_자료 = Trim(cls공통.checknull(.Cells(save_row, value_types(i)).Text, "S"))
                                        s_자료 += "=" + Trim(cls공통.checknull(.Cells(save_row, COL_LIST.거래처코드).Text, "S"))
                                    Case COL_LIST.처리상태, COL_LIST.처리방법
                                        s_자료 = cls공통.getSplitValue(Trim(cls공통.checknull(.Cells(save_row, value_types(i)).Text, "S")), "=", 0)
                                    Case Else
                                        s_자료 = Trim(cls공통.checknull(.Cells(save_row, value_types(i)).Text, "S"))
                                End Select
                                ' When the text is wider than the column, characters are added one
                                ' by one until the prefix no longer fits; the part that fits is
                                ' drawn and the rest is carried to the next line. E.g. 20
                                ' characters of which 14 fit: 14 are drawn, then the remaining 6
                                ' are tested again one step lower. The last part that fits is
                                ' drawn by the DrawString after this If chain.
                                Do
                                    size = e.Graphics.MeasureString(s_자료, font자료)
                                    s_append = ""
                                    If size.Width > r - i_x Then
                                        For col = 1 To s_자료.Length
                                            s_append += Mid(s_자료, col, 1)
                                            size = e.Graphics.MeasureString(s_append, font자료)
                                            If size.Width > r - i_x Then
                                                s_append = Mid(s_자료, col)
                                                s_자료 = Mid(s_자료, 1, col - 1)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If s_append = "" Then Exit Do
                                    e.Graphics.DrawString(s_자료, font자료, brush, i_x, i_y)
                                    s_자료 = s_append
                                    i_y += data_step
                                Loop
                            ElseIf cell_type = "Q" Then
                                ' Blank cells read as a number through checknull "D"; the
                                ' formatted quantity is placed so its right edge is at col_pos.
                                s_자료 = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(.Cells(save_row, value_types(i)).Text, "D")))
                                size = e.Graphics.MeasureString(s_자료, font자료)
                                i_x = base_x + mm2unit(col_pos(i)) - size.Width
                                r = base_x + mm2unit(col_pos(i))
                            ElseIf cell_type = "A" Then
                                s_자료 = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(save_row, value_types(i)).Text, "D")))
                                size = e.Graphics.MeasureString(s_자료, font자료)
                                i_x = base_x + mm2unit(col_pos(i)) - size.Width
                                r = base_x + mm2unit(col_pos(i))
                            End If
                            ' One draw for every cell type, at the position set by its branch.
                            e.Graphics.DrawString(s_자료, font자료, brush, i_x, i_y)
                            If i_y > max_y Then max_y = CInt(i_y)
                        Next

                        ' After a row the next one starts one step below the lowest drawn line,
                        ' with one extra blank step after every 5th row; a page can end before
                        ' n_year rows when gaps and wrapped cells use up the height.
                        n_month += 1
                        save_row += 1
                        i_y = max_y
                        i_y += data_step
                        If (n_month Mod 5 = 0) Then
                            i_y += data_step
                        End If
                        If i_y >= end_y Then Exit Do
                    Loop
                    ' Saved so the next PrintPage call continues from the first row not yet
                    ' printed.
                    current_row = save_row
                End If

                ' Stops when all rows are printed or when a page range reaches toPage.
                If current_row >= .RowCount Then
                    e.HasMorePages = False
                ElseIf (printRange = 2) And (page_no >= toPage) Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
            End With

            ' With fromPage 3: page 1 is drawn, page_no becomes 2 (≤ 3) and it is cleared; page 2
            ' is drawn, page_no becomes 3 (≤ 3) and it is cleared; page 3 is drawn, page_no
            ' becomes 4 and it is kept.
            page_no += 1
            ' A page before fromPage is laid out only to use up its rows; it is cleared and the next
            ' page is drawn on the same sheet.
            If printRange = 2 And page_no <= fromPage Then
                e.Graphics.Clear(Color.White)
                If e.HasMorePages Then GoTo next_page
            End If
        Catch ex As System.Exception
            ' Errors are shown with an empty message; HasMorePages stays as last set.
            Call disErrMsg(SCR_ID, "", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Preview also requires the 인쇄 tool to be enabled. The configured printer is used when cls인쇄
    ''' accepts its name, pages are portrait and in colour only if the printer supports colour,
    ''' which PrintPage checks. A print goes out only after OK in the print dialog, where a page
    ''' range may be chosen; a preview skips the dialog and so prints all pages.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Try
            If Not ToolbarsManager.Tools("인쇄").SharedProps.Enabled Then Exit Sub

            Dim b As Boolean = False
            With UltraPrintDocument1
                .DocumentName = SCR_ID
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                Dim ps As System.Drawing.Printing.PageSettings
                ps = .DefaultPageSettings
                ps.Landscape = False
                ps.Color = ps.PrinterSettings.SupportsColor
            End With

            If Not b미리보기 Then
                With PrintDialog1
                    .AllowSomePages = True
                    .Document = UltraPrintDocument1
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        b = True
                    End If
                End With
            End If

            If b Then
                UltraPrintDocument1.Print()
            End If
            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Closing raises the Closing event, which updates the work status.
    ''' </summary>
    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the product search with the product-name text and current warehouse; only a non-empty
    ''' selection replaces the product, refreshes its labels and searches again, so cancelling keeps
    ''' the current product.
    ''' </summary>
    Private Sub process상품선택()
        Try
            Dim frm검색 As New ProductSelectForm          '상품검색

            frm검색.m_str검색어 = Trim(ed상품명.Text)
            frm검색.m_n창고번호 = CInt(cls공통.getSplitValue(cb창고.Text, 1))
            frm검색.m_선택된상품코드 = ""
            frm검색.ShowDialog()
            If Trim(frm검색.m_선택된상품코드) <> "" Then
                m_str상품코드 = Trim(frm검색.m_선택된상품코드)
                Call display상품마스터(m_str상품코드)
                Call process검색()
            End If

            frm검색.Dispose()
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The designer initialisation must run before any control is touched.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Makes the first activation maximise the form and set the starting focus only once.
    ''' </summary>
    Private bFirstTime As Boolean = True


    ' 다른 화면이 활성화되면 작업상태 Table을 갱신한다.

    Private Sub ProductServiceHistoryForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' cls작업상태.update작업상태 is called with this screen's ID and an empty string on close, on
        ' deactivation and on every activation.
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    Private Sub ProductServiceHistoryForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Mouse moves, searches and cell changes all reset the screen-saver start time.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub


    ''' <summary>
    ''' On the first activation the form is maximised and focus goes to the search word when a
    ''' product was preset, otherwise to the product name, with the Hangul IME when configured.
    ''' </summary>
    Private Sub ProductServiceHistoryForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        g_작업환경.화면보호기_시작시간 = Date.Now
        Try
            If bFirstTime Then
                Call cls공통.setMaximize(Me)

                If Trim(m_str상품코드 <> "") Then
                    ed검색어.Focus()
                    If g_작업환경.b한글IME Then ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                Else
                    ed상품명.Focus()
                    If g_작업환경.b한글IME Then ed상품명.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
                bFirstTime = False
            End If
            Call cls작업상태.update작업상태(SCR_ID, "")
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    ' 화면을 초기화한다.
    Private Sub ProductServiceHistoryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads the form and runs the first search; any failure or exception marks m_b오류발생 and
        ' closes the form, and only a successful load enables the event handlers.
        Dim b_return As Boolean = True
        m_bDoEvents = False

        Try
            b_return = initForms()
            If Not b_return Then GoTo error_exit

            b_return = process검색()
            If Not b_return Then GoTo error_exit
        Catch ex As Exception
            b_return = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
error_exit:
        If Not b_return Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub


    ''' <summary>
    ''' Keeps m_cls매입매출장 in step with the row being moved to.
    ''' </summary>
    Private Sub spread상품별입출고현황_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품별입출고현황.LeaveCell
        Try
            If Not m_bDoEvents Then Exit Sub
            g_작업환경.화면보호기_시작시간 = Date.Now

            Call getValuespread상품별입출고현황(e.NewRow)
            Call setValueDialogItems(m_cls매입매출장)
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Enter edits and Space views the active row's voucher; F9 prints and Escape closes.
    ''' </summary>
    Private Sub spread상품별입출고현황_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품별입출고현황.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter
                    Call process전표수정()
                Case System.Windows.Forms.Keys.Space
                    Call process전표조회()
                Case System.Windows.Forms.Keys.F7
                    Call process이익()
                Case System.Windows.Forms.Keys.F9
                    Call process인쇄()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Enter, Down or PageDown open the product search using the typed text.
    ''' </summary>
    Private Sub ed상품명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품명.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7
                    Call process이익()
                Case System.Windows.Forms.Keys.F9
                    Call process인쇄()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
                Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown
                    Call process상품선택()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Up/PageUp go to the search word and Down/PageDown to the end date.
    ''' </summary>
    Private Sub dt시작일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt시작일자.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7
                    Call process이익()
                Case System.Windows.Forms.Keys.F9
                    Call process인쇄()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                    Call ed검색어.Focus()
                Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown
                    Call dt종료일자.Focus()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Up/PageUp go to the start date and Down/PageDown to the search word.
    ''' </summary>
    Private Sub dt종료일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt종료일자.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7
                    Call process이익()
                Case System.Windows.Forms.Keys.F9
                    Call process인쇄()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                    Call dt시작일자.Focus()
                Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown
                    Call ed검색어.Focus()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Enter searches without the product check of btn검색_Click; process검색 returns early when no
    ''' product is set.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7
                    Call process이익()
                Case System.Windows.Forms.Keys.F9
                    Call process인쇄()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                    Call dt종료일자.Focus()
                Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.PageDown
                    Call btn검색.Focus()
                Case System.Windows.Forms.Keys.Enter
                    Call process검색()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Up/PageUp return to the search word, closing the keyboard cycle of the search panel.
    ''' </summary>
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7
                    Call process이익()
                Case System.Windows.Forms.Keys.F9
                    Call process인쇄()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
                Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.PageUp
                    Call ed검색어.Focus()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Form-level keys offer only print and close.
    ''' </summary>
    Private Sub ProductServiceHistoryForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F7
                    Call process이익()
                Case System.Windows.Forms.Keys.F9
                    Call process인쇄()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Popup menu items use the same process methods, so their permission checks apply here too.
    ''' </summary>
    Private Sub pm전표조회_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm전표조회.Click
        Try
            If Not m_bDoEvents Then Exit Sub

            Call process전표조회()
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub pm전표수정_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm전표수정.Click
        Try
            If Not m_bDoEvents Then Exit Sub

            Call process전표수정()
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub pm인쇄_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm인쇄.Click
        Try
            If Not m_bDoEvents Then Exit Sub

            Call process인쇄()
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Requires a selected product and tells the user otherwise; focus moves to the search word
    ''' before searching.
    ''' </summary>
    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        Try
            If Not m_bDoEvents Then Exit Sub

            If Trim(m_str상품코드) = "" Then
                Call MsgBox("상품이 선택되지 않았습니다. 상품을 선택한 후에 계속하십시오!", MsgBoxStyle.Information)
                Exit Sub
            End If
            ed검색어.Focus()

            Call process검색()
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Routes toolbar clicks by tool key; 미리보기 calls process인쇄 with True to show the preview
    ''' instead of printing.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.Tool.Key
                Case "전표조회"
                    Call process전표조회()
                Case "전표수정"
                    Call process전표수정()
                Case "엑셀파일로저장"
                    Call process엑셀파일로저장()
                Case "미리보기"
                    Call process인쇄(True)
                Case "인쇄"
                    Call process인쇄()
                Case "닫기"
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub


    Private Sub lb모델명_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lb모델명.Click
    End Sub

    ''' <summary>
    ''' Ignored during loading because initspread상품별입출고현황 already applied the checkbox state.
    ''' </summary>
    Private Sub chk거래처코드_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Call setVisibleSpread()
    End Sub


    Private Sub chk단가_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub
        Call setVisibleSpread()
    End Sub

End Class
