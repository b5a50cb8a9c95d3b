' Prepares and fills the grids of the after-sales ledger form: the main ledger grid and six detail
' grids that list the item lines of the linked vouchers (입고, 출고, 매출, 교체, 선출고, 환입). initspread관리대장
' sets column types and visibility, calling do_InitSpread for each detail grid, and
' initDialogItems resets the search filters and detail fields. A search goes through
' displayspread관리대장, which copies the filter controls into the shared m_대장 object and has it load
' the ledger grid. It then selects the last row, loads that record and its vouchers through
' getValuespread관리대장, and draws their items through displaySpread상품리스트. The form-level m_대장 and
' the six m_…전표 objects carry the selected record between these steps, so getValuespread관리대장 must
' run before the detail grids are drawn.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType


Partial Public Class AfterSalesLedgerForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Applies one shared layout to a detail grid with 18 columns (0 to 17). Every column is first
    ''' made locked, sortable and plain text without wrapping. Selected columns are then switched to
    ''' number formats, and optional columns are shown or hidden from folder settings and the
    ''' product master field setup. Called once per detail grid from initspread관리대장.
    ''' </summary>
    Private Sub do_InitSpread(ByRef spread As FpSpread)
        Dim celltype_text As New TextCellType With {.WordWrap = False}
        Dim celltype_check As New CheckBoxCellType
        Dim celltype_number_0 As New NumberCellType
        Dim celltype_number As New NumberCellType With {.DecimalPlaces = 0}
        Dim celltype_qty As New NumberCellType
        Dim celltype_price As New NumberCellType

        ' The three number formats are configured by shared helpers. celltype_number is only given
        ' zero decimal places and is used for column 0.
        cls공통.setNumCellValue(celltype_number_0, 0)
        cls공통.setNumCellValue_qty(celltype_qty, 0)
        cls공통.setNumCellValue_price(celltype_price, 0)

        spread.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype_text
        spread.AllowEditOverflow = True

        With spread.ActiveSheet
            .RowCount = 0

            Dim i As Integer

            ' The text type is applied to all columns first, so the numeric assignments below
            ' override it only where listed. Reordering these two blocks would turn the numeric
            ' columns back into text.
            For i = 0 To 17
                .Columns(i).Locked = True
                .Columns(i).CellType = celltype_text
                .Columns(i).AllowAutoSort = True
                .Columns(i).SortIndicator = SortIndicator.None
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next

            .Columns(8).CellType = celltype_qty
            .Columns(9).CellType = celltype_price
            .Columns(10).CellType = celltype_number_0
            .Columns(11).CellType = celltype_number_0
            .Columns(12).CellType = celltype_number_0
            .Columns(13).CellType = celltype_number_0
            .Columns(16).CellType = celltype_price

            .Columns(0).CellType = celltype_number
            ' Column 16 keeps the price format it was just given while hidden, and column 17 stays
            ' plain text.
            .Columns(16).Visible = False
            .Columns(17).Visible = False

        End With
        Call cls공통.spread키재정의(spread, False)

        With spread.ActiveSheet

            ' Each optional column is hidden first and shown only when its folder-level setting,
            ' trimmed and lowercased, equals "true". So " TRUE " shows the column, while a
            ' missing, empty or any other value keeps it hidden.
            Dim str = Trim(cls환경설정.getConfigString폴더별("2120-분류명표시", "")).ToLower()
            .Columns(1).Visible = False
            If str = "true" Then
                .Columns(1).Visible = True
            End If

            str = Trim(cls환경설정.getConfigString폴더별("2120-제조사표시", "")).ToLower()
            .Columns(2).Visible = False
            If str = "true" Then
                .Columns(2).Visible = True
            End If

            str = Trim(cls환경설정.getConfigString폴더별("2120-모델명표시", "")).ToLower()
            .Columns(3).Visible = False
            If str = "true" Then
                .Columns(3).Visible = True
            End If

            str = Trim(cls환경설정.getConfigString폴더별("2120-품번표시", "")).ToLower()
            .Columns(15).Visible = False
            If str = "true" Then
                .Columns(15).Visible = True
            End If

            str = Trim(cls환경설정.getConfigString폴더별("2120-규격표시", "")).ToLower()
            .Columns(5).Visible = False
            If str = "true" Then
                .Columns(5).Visible = True
            End If

            str = Trim(cls환경설정.getConfigString폴더별("2120-단위표시", "")).ToLower()
            .Columns(6).Visible = False
            If str = "true" Then
                .Columns(6).Visible = True
            End If

            ' Column 13 is hidden regardless of settings, after its number format was set above.
            .Columns(13).Visible = False

        End With

        ' When the product master is kept in a separate database, a column is also hidden if its
        ' matching field name in m_cls상품마스터_필드정보 is empty. This block only hides, so a column
        ' enabled by the settings above can still end up hidden here. Column 4, which the settings
        ' never touch, can be hidden only by this check.
        If g_작업환경.DB분리여부_상품마스터 = True Then
            Dim cls As cls상품마스터_필드정보
            cls = g_작업환경.m_cls상품마스터_필드정보
            If cls.상품분류코드 = "" Then
                spread.ActiveSheet.Columns(1).Visible = False
            End If
            If cls.상품제조사 = "" Then
                spread.ActiveSheet.Columns(2).Visible = False
            End If
            If cls.상품모델명 = "" Then
                spread.ActiveSheet.Columns(3).Visible = False
            End If

            If cls.상품명 = "" Then
                spread.ActiveSheet.Columns(4).Visible = False
            End If
            If cls.상품규격 = "" Then
                spread.ActiveSheet.Columns(5).Visible = False
            End If
            If cls.상품단위 = "" Then
                spread.ActiveSheet.Columns(6).Visible = False
            End If

            If cls.상품코드 = "" Then
                spread.ActiveSheet.Columns(15).Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets up the main ledger grid with 59 columns (0 to 58), all locked, sortable and wrapping
    ''' text by default, then assigns check boxes, integer and number formats to specific columns.
    ''' Errors are reported through disErrMsg rather than thrown, so a failure part way leaves the
    ''' later grids uninitialised without stopping the caller.
    ''' </summary>
    Private Sub initspread관리대장()

        Dim strMsg As String = ""

        Try
            Dim celltype_text As New TextCellType With {.WordWrap = True}
            Dim celltype_check As New CheckBoxCellType
            Dim celltype_number_0 As New NumberCellType
            Dim celltype_number As New NumberCellType With {.DecimalPlaces = 0}
            Dim celltype_qty As New NumberCellType
            Dim celltype_price As New NumberCellType

            cls공통.setNumCellValue(celltype_number_0, 0)
            cls공통.setNumCellValue_qty(celltype_qty, 0)
            cls공통.setNumCellValue_price(celltype_price, 0)

            spread관리대장.ActiveSheet.RowHeader.DefaultStyle.CellType = celltype_text
            Dim i As Integer

            With spread관리대장
                .AllowEditOverflow = True

                With .ActiveSheet
                    .RowCount = 0

                    For i = 0 To 58
                        .Columns(i).Locked = True
                        .Columns(i).CellType = celltype_text
                        .Columns(i).AllowAutoSort = True
                        .Columns(i).SortIndicator = SortIndicator.None
                        .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                    Next

                    ' Columns 1 to 7, 11 and 56 become check boxes; several of them are centred
                    ' below.
                    .Columns(0).CellType = celltype_number
                    .Columns(1).CellType = celltype_check
                    .Columns(2).CellType = celltype_check
                    .Columns(3).CellType = celltype_check
                    .Columns(4).CellType = celltype_check
                    .Columns(5).CellType = celltype_check
                    .Columns(6).CellType = celltype_check
                    .Columns(7).CellType = celltype_check
                    .Columns(11).CellType = celltype_check
                    .Columns(56).CellType = celltype_check

                    .Columns(14).CellType = celltype_number

                    .Columns(40).CellType = celltype_number

                    .Columns(32).CellType = celltype_number_0
                    .Columns(35).CellType = celltype_number_0

                    .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(6).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(5).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(7).HorizontalAlignment = CellHorizontalAlignment.Center
                    .Columns(56).HorizontalAlignment = CellHorizontalAlignment.Center

                    ' Columns 15, 16, 21, 23 and 28 take their visibility from the state of schk기타
                    ' at the moment this method runs, while column 34 is always hidden.
                    .Columns(15).Visible = schk기타.Checked
                    .Columns(16).Visible = schk기타.Checked
                    .Columns(21).Visible = schk기타.Checked
                    .Columns(23).Visible = schk기타.Checked
                    .Columns(28).Visible = schk기타.Checked
                    .Columns(34).Visible = False

                End With
            End With

            Call cls공통.spread키재정의(spread관리대장, False)

            celltype_text.WordWrap = True
            ' Each detail grid gets the same 18-column layout from do_InitSpread, which works only
            ' on the grid it is given.
            Call do_InitSpread(spread입고)
            Call do_InitSpread(spread출고)
            Call do_InitSpread(spread매출)
            Call do_InitSpread(spread교체)
            Call do_InitSpread(spread선출고)
            Call do_InitSpread(spread환입)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the search filters and all detail fields into their starting state: the combo filters
    ''' read "전체", both search dates and the reception date take g_작업환경.작업일자, and every text field,
    ''' check box and amount label is cleared.
    ''' </summary>
    Private Sub initDialogItems()
        Try

            pnlDisplayItems.Visible = schk세부내용.Checked

            spread입고.Visible = schk상품.Checked
            dt접수일자.Value = g_작업환경.작업일자
            scb처리장소.Text = "전체"
            scb처리상태.Text = "전체"
            scb처리방법.Text = "전체"
            scb배송방법.Text = "전체"
            ' Start and end dates are both set to the working date, so the default search range is
            ' that single day.
            sdt시작일자.Value = dt접수일자.Value

            sdt종료일자.Value = dt접수일자.Value
            sed검색어.Text = ""
            lb전표개수.Text = ""
            lb상품명.Text = ""

            ed거래처명.Text = ""
            ed전화.Text = ""
            ed긴급전화.Text = ""
            ed이메일.Text = ""

            ed우편번호.Text = ""
            ed주소.Text = ""
            ed비고.Text = ""

            ed접수일자.Text = ""
            ed접수전표번호.Text = ""
            ed접수시간.Text = ""
            ed접수담당자.Text = ""
            ed접수장소.Text = ""
            ed접수내용.Text = ""

            ed처리장소.Text = ""
            ed방문예정일시.Text = ""
            ' The visit schedule field and its label start disabled.
            lb방문예정일시.Enabled = False
            ed방문예정일시.Enabled = False

            chk무상AS여부.Checked = False

            ed처리상태.Text = ""
            chk처리완료여부.Checked = False
            ed처리일시.Text = ""
            ed처리담당자.Text = ""

            ed고장원인.Text = ""
            ed처리방법.Text = ""
            ed수리비.Text = ""
            ed배송방법.Text = ""
            ed운반비.Text = ""
            ed운반비2.Text = ""
            ed운송장번호.Text = ""

            ed처리내용.Text = ""
            ed출고예정일시.Text = ""
            chk출고완료.Checked = False
            ed출고일자.Text = ""
            ed출고시간.Text = ""
            ed출고전표번호.Text = ""
            ed출고담당자.Text = ""

            ed매출전표번호.Text = ""

            ed교체전표번호.Text = ""

            ed선출고일자.Text = ""
            ed선출고전표번호.Text = ""
            ed선출고담당자.Text = ""

            ed환입일자.Text = ""
            ed환입전표번호.Text = ""
            ed환입담당자.Text = ""

            ed합계금액.Text = ""
            ed외상금액.Text = ""
            ed현금금액.Text = ""
            ed은행금액.Text = ""
            lb은행명.Text = ""
            ed카드금액.Text = ""
            lb카드명.Text = ""
            ed어음금액.Text = ""
            lb어음번호.Text = ""

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current filter controls into m_대장. displayspread관리대장 calls this just before
    ''' loadSpread, so each search uses the controls as they are at that moment. The dates keep only
    ''' their day part through .Date, dropping any time of day.
    ''' </summary>
    Private Sub get검색조건()
        With m_대장
            .검색조건_시작일자 = sdt시작일자.Value.Date
            .검색조건_종료일자 = sdt종료일자.Value.Date
            .검색조건_처리장소 = scb처리장소.Value
            .검색조건_처리상태 = scb처리상태.Value
            .검색조건_처리방법 = scb처리방법.Value
            .검색조건_배송방법 = scb배송방법.Value
            .검색조건_검색어 = sed검색어.Text
            .검색조건_b전체 = schk전체.Checked
            .검색조건_b미처리 = schk미처리.Checked
            .검색조건_b처리중 = schk처리중.Checked
            .검색조건_b환입대기중 = schk환입대기중.Checked
            .검색조건_b출고대기중 = schk출고대기중.Checked

            ' m_b인증여부 comes from form state rather than from a control.
            .검색조건_b인증여부 = m_b인증여부

            ' The discard filter is stored as "Y" when schk폐기여부 is checked and "N" otherwise.
            .검색조건_폐기여부 = "N"
            If schk폐기여부.Checked = True Then
                .검색조건_폐기여부 = "Y"
            End If
        End With
    End Sub

    Private Sub init검색결과()
        lb전표개수.Text = ""
    End Sub

    Private Sub set검색결과()
        ' Shows the result count with thousands separators, e.g. 12345 becomes "12,345" and 0
        ' becomes "0".
        lb전표개수.Text = Format(m_대장.검색결과_자료개수, "#,##0")
    End Sub

    ''' <summary>
    ''' Runs a search, fills the ledger grid, then selects the last row and shows its record and
    ''' voucher items. Returns False when loading fails or an exception occurs. Both paths reach
    ''' exit_function, which hides the progress bar, restores the cursor and sets m_bDoEvents back
    ''' to True.
    ''' </summary>
    Private Function displayspread관리대장() As Boolean
        Dim pb As ProgressBar
        Dim bRet As Boolean = True

        Try
            ' m_bDoEvents is held False while loading and set back to True at exit_function.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            pb = cls공통.newProgressBar(MessageStatusBar)

            get검색조건()

            ' The 입고 grid and the count label are cleared before loading.
            spread입고.ActiveSheet.RowCount = 0
            lb전표개수.Text = ""

            bRet = m_대장.loadSpread(pb, spread관리대장)
            ' On failure GoTo skips the count and the detail display and goes straight to the
            ' cleanup block.
            If bRet = False Then
                GoTo exit_function
            End If
            set검색결과()
            If spread관리대장.ActiveSheet.RowCount > 0 Then
                Dim row As Integer
                ' The last row becomes the active one, e.g. with 25 rows row 24 is selected. Its
                ' ID drives getValuespread관리대장, whose loaded objects then fill the dialog fields
                ' and the detail grids, in that order.
                row = spread관리대장.ActiveSheet.RowCount - 1

                spread관리대장.ActiveSheet.ActiveRowIndex = row

                getValuespread관리대장(row)
                setValueDialogItems(m_대장)

                displaySpread상품리스트()
            End If
        Catch ex As Exception
            ' After an exception, control falls through to exit_function, so the cleanup below
            ' still runs.
            Me.Cursor = Cursors.Default
            bRet = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
exit_function:
        pb.Visible = False
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
        MessageStatusBar.Refresh()
        Return bRet
    End Function

    ''' <summary>
    ''' Shows the text of column 4 of the given row in lb상품명, or clears the label when the grid has
    ''' no rows.
    ''' </summary>
    Private Sub display상품상세(ByRef spread As FpSpread, ByVal row As Integer)
        If spread.ActiveSheet.RowCount <= 0 Then
            lb상품명.Text = ""
        Else
            lb상품명.Text = spread.ActiveSheet.Cells(row, 4).Text
        End If
    End Sub


    ''' <summary>
    ''' 전표에 해당하는 탭 표시 여부를 설정한다.
    ''' </summary>
    ''' <param name="strKey"></param>
    ''' <param name="n전표번호"></param>
    ''' <remarks>전표와 연결된 이력의 경우 전표번호가 없으면 탭을 표시하지 않는다.</remarks>
    Private Sub setVisibleTabs(ByVal strKey As String, ByVal n전표번호 As Integer)
        ' tc1.Tabs is looked up by strKey, so the key must match one of the tab keys passed by
        ' displaySpread상품리스트, such as "입고".
        Dim bRet As Boolean = False

        If n전표번호 <> 0 Then
            bRet = True
        Else
            bRet = False
        End If
        tc1.Tabs(strKey).Visible = bRet
    End Sub

    ''' <summary>
    ''' Shows or hides the six voucher tabs and refills each detail grid from the voucher numbers
    ''' held in m_대장, stopping at the first grid that reports failure. The 출고, 매출 and 교체 grids all
    ''' use m_대장.출고일자 as the trade date, while 입고, 선출고 and 환입 use their own dates. The VAT rates
    ''' come from the voucher objects loaded by getValuespread관리대장, so that method must run first.
    ''' </summary>
    Function displaySpread상품리스트() As Boolean

        setVisibleTabs("입고", m_대장.접수전표번호)
        setVisibleTabs("출고", m_대장.출고전표번호)
        setVisibleTabs("매출", m_대장.매출전표번호)
        setVisibleTabs("교체", m_대장.교체전표번호)
        setVisibleTabs("선출고", m_대장.선출고전표번호)
        setVisibleTabs("환입", m_대장.환입전표번호)

        Dim b = displaySpread(spread입고, m_대장.접수일자, m_대장.접수전표번호, m_대장.접수전표종류, m_입고전표.부가세율)
        If b = False Then
            Return False
        End If

        b = displaySpread(spread출고, m_대장.출고일자, m_대장.출고전표번호, m_대장.출고전표종류, m_출고전표.부가세율)
        If b = False Then
            Return False
        End If

        b = displaySpread(spread매출, m_대장.출고일자, m_대장.매출전표번호, m_대장.매출전표종류, m_매출전표.부가세율)
        If b = False Then
            Return False
        End If

        b = displaySpread(spread교체, m_대장.출고일자, m_대장.교체전표번호, m_대장.교체전표종류, m_교체전표.부가세율)
        If b = False Then
            Return False
        End If

        b = displaySpread(spread선출고, m_대장.선출고일자, m_대장.선출고전표번호, m_대장.선출고전표종류, m_선출고전표.부가세율)
        If b = False Then
            Return False
        End If

        b = displaySpread(spread환입, m_대장.환입일자, m_대장.환입전표번호, m_대장.환입전표종류, m_환입전표.부가세율)
        If b = False Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Empties the grid, then loads the voucher's item lines through cls매입매출장.loadSpread매입매출장 only
    ''' when n전표번호 is non-zero. If that load succeeds, it shows the active row's item name. A zero
    ''' voucher number leaves the grid empty and lb상품명 unchanged.
    ''' </summary>
    Function displaySpread(ByRef spread As FpSpread, ByVal dt거래일자 As Date, ByVal n전표번호 As Integer, ByVal str전표종류 As String, ByVal d부가세율 As Double) As Boolean
        Dim bRet As Boolean = True
        Dim d합계금액 As Double = 0.0
        With spread.ActiveSheet
            .RowCount = 0

            If n전표번호 <> 0 Then
                If cls매입매출장.loadSpread매입매출장(spread, spread.ActiveSheetIndex, str상품리스트FieldArray, 18, dt거래일자, n전표번호, str전표종류, d합계금액, d부가세율, False) = True Then
                    display상품상세(spread, .ActiveRowIndex)
                End If
            End If
        End With

        Return bRet
    End Function

    ''' <summary>
    ''' Reads the ledger ID from the given grid row, loads that record into m_대장, then loads each
    ''' linked voucher into its own form-level object. Returns False at the first failed read. In
    ''' that case the voucher objects later in the sequence are not reinitialised and keep what they
    ''' held before.
    ''' </summary>
    Public Function getValuespread관리대장(ByVal row As Integer) As Boolean
        Dim bRet As Boolean = False

        With spread관리대장.ActiveSheet
            ' The cell value passes through cls공통.checknull with "L" before CLng, so the row's ID
            ' cell must hold a value convertible to a Long.
            m_대장.ID = CLng(cls공통.checknull(.GetValue(row, clsAS관리대장.COL_LIST.ID), "L"))
        End With

        bRet = m_대장.read레코드(m_대장.ID)
        If bRet = False Then
            Return bRet
        End If

        ' The 입고 voucher is read even when its number is 0. The five vouchers below are read only
        ' for a non-zero number; with 0 they are just reset by initData.
        With m_입고전표
            .initData()
            .거래일자 = m_대장.접수일자
            .전표번호 = m_대장.접수전표번호
            .전표종류 = m_대장.접수전표종류
            bRet = .read레코드()
            If bRet = False Then
                Return bRet
            End If
        End With

        With m_출고전표
            .initData()
            ' The 출고, 매출 and 교체 vouchers all take m_대장.출고일자 as their trade date.
            .거래일자 = m_대장.출고일자
            .전표번호 = m_대장.출고전표번호
            .전표종류 = m_대장.출고전표종류
            If .전표번호 <> 0 Then
                bRet = .read레코드()
                If bRet = False Then
                    Return bRet
                End If
            End If
        End With

        With m_매출전표
            .initData()
            .거래일자 = m_대장.출고일자
            .전표번호 = m_대장.매출전표번호
            .전표종류 = m_대장.매출전표종류
            If .전표번호 <> 0 Then
                bRet = .read레코드()
                If bRet = False Then
                    Return bRet
                End If
            End If
        End With

        With m_교체전표
            .initData()
            .거래일자 = m_대장.출고일자
            .전표번호 = m_대장.교체전표번호
            .전표종류 = m_대장.교체전표종류
            If .전표번호 <> 0 Then
                bRet = .read레코드()
                If bRet = False Then
                    Return bRet
                End If
            End If
        End With

        With m_선출고전표

            .initData()
            .거래일자 = m_대장.선출고일자
            .전표번호 = m_대장.선출고전표번호
            .전표종류 = m_대장.선출고전표종류

            If .전표번호 <> 0 Then
                bRet = .read레코드()
                If bRet = False Then
                    Return bRet
                End If
            End If
        End With

        With m_환입전표
            .initData()
            .거래일자 = m_대장.환입일자
            .전표번호 = m_대장.환입전표번호
            .전표종류 = m_대장.환입전표종류
            If .전표번호 <> 0 Then
                bRet = .read레코드()
                If bRet = False Then
                    Return bRet
                End If
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Writes one ledger record into the given row of the main grid, with column positions taken
    ''' from clsAS관리대장.COL_LIST. Coded values are written as "name=code" using the matching lookup
    ''' class. Dates and voucher data are filled only when the matching condition holds and are
    ''' blanked otherwise, so a reused row keeps no stale values.
    ''' </summary>
    Public Sub setValuespread관리대장(ByVal row As Integer, ByRef 대장 As clsAS관리대장)
        Dim str As String

        With spread관리대장.ActiveSheet

            대장.get출력여부()

            ' get출력여부 is called on 대장 before the print flags below are read from it.
            .SetValue(row, clsAS관리대장.COL_LIST.ID, 대장.ID)

            ' Flags are written with SetFormula as the literal "True" or "False". For example,
            ' 접수증출력여부 "Y" gives "True", and "N" or any other value gives "False".
            str = "False"
            If 대장.접수증출력여부 = "Y" Then str = "True"
            .SetFormula(row, clsAS관리대장.COL_LIST.접수증출력여부, str)

            str = "False"
            If 대장.거래명세서출력여부 = "Y" Then str = "True"
            .SetFormula(row, clsAS관리대장.COL_LIST.거래명세서출력여부, str)

            str = "False"
            If 대장.세금계산서출력여부 = "Y" Then str = "True"
            .SetFormula(row, clsAS관리대장.COL_LIST.세금계산서출력여부, str)

            str = "False"
            If 대장.출고완료여부 = "Y" Then str = "True"
            .SetFormula(row, clsAS관리대장.COL_LIST.출고완료여부, str)

            str = "False"
            If 대장.환입완료여부 = "Y" Then str = "True"
            .SetFormula(row, clsAS관리대장.COL_LIST.환입완료여부, str)


            str = "False"
            If 대장.선출고완료여부 = "Y" Then str = "True"
            .SetFormula(row, clsAS관리대장.COL_LIST.선출고완료여부, str)

            str = "False"
            If 대장.처리완료여부 = "Y" Then str = "True"
            .SetFormula(row, clsAS관리대장.COL_LIST.처리완료여부, str)

            ' Coded columns hold the name from get명칭 joined to the raw code with "=".
            .SetValue(row, clsAS관리대장.COL_LIST.처리상태, clsAS처리상태.get명칭(대장.처리상태) + "=" + 대장.처리상태)
            .SetValue(row, clsAS관리대장.COL_LIST.처리방법, clsAS처리상태.get명칭(대장.처리방법) + "=" + 대장.처리방법)
            .SetValue(row, clsAS관리대장.COL_LIST.처리장소, clsAS처리장소.get명칭(대장.처리장소) + "=" + 대장.처리장소)

            .SetValue(row, clsAS관리대장.COL_LIST.접수번호, 대장.접수번호)
            .SetValue(row, clsAS관리대장.COL_LIST.접수일자, 대장.접수일자.ToShortDateString)
            .SetValue(row, clsAS관리대장.COL_LIST.접수전표번호, 대장.접수전표번호)
            .SetValue(row, clsAS관리대장.COL_LIST.접수전표종류, cls전표.get전표종류명(대장.접수전표종류) + "=" + 대장.접수전표종류)

            .SetValue(row, clsAS관리대장.COL_LIST.접수시간, 대장.접수시간.ToShortTimeString)
            .SetValue(row, clsAS관리대장.COL_LIST.접수담당자, 대장.접수담당자)
            .SetValue(row, clsAS관리대장.COL_LIST.접수장소, 대장.접수장소)
            .SetValue(row, clsAS관리대장.COL_LIST.접수내용, 대장.접수내용)
            .SetValue(row, clsAS관리대장.COL_LIST.거래처코드, 대장.거래처코드)
            .SetValue(row, clsAS관리대장.COL_LIST.거래처명, 대장.거래처명)
            .SetValue(row, clsAS관리대장.COL_LIST.전화, 대장.전화)
            .SetValue(row, clsAS관리대장.COL_LIST.긴급전화, 대장.긴급전화)
            .SetValue(row, clsAS관리대장.COL_LIST.이메일, 대장.이메일)

            .SetValue(row, clsAS관리대장.COL_LIST.우편번호, 대장.우편번호)
            .SetValue(row, clsAS관리대장.COL_LIST.주소, 대장.주소)

            ' ToString("u") gives the pattern yyyy-MM-dd HH:mm:ssZ, and removing Z leaves
            ' yyyy-MM-dd HH:mm:ss. The processing time is shown only once 처리완료여부 is "Y".
            If 대장.처리완료여부 = "Y" Then
                str = 대장.처리일시.ToString("u").Replace("Z", "")
            Else
                str = ""
            End If
            .SetValue(row, clsAS관리대장.COL_LIST.처리일시, str)

            .SetValue(row, clsAS관리대장.COL_LIST.고장원인, 대장.고장원인)
            .SetValue(row, clsAS관리대장.COL_LIST.처리방법, clsAS처리방법.get명칭(대장.처리방법) + "=" + 대장.처리방법)
            .SetValue(row, clsAS관리대장.COL_LIST.처리내용, 대장.처리내용)
            .SetValue(row, clsAS관리대장.COL_LIST.처리담당자, 대장.처리담당자)
            .SetValue(row, clsAS관리대장.COL_LIST.수리비, 대장.수리비)

            .SetValue(row, clsAS관리대장.COL_LIST.배송방법, cls배송방법.get명칭(대장.배송방법) + "=" + 대장.배송방법)
            .SetValue(row, clsAS관리대장.COL_LIST.운반비부담, cls운반비부담.get명칭(대장.운반비부담) + "=" + 대장.운반비부담)
            .SetValue(row, clsAS관리대장.COL_LIST.운반비, 대장.운반비)
            .SetValue(row, clsAS관리대장.COL_LIST.운송장번호, 대장.운송장번호)
            ' The scheduled shipping time is written whether or not shipping is complete.
            .SetValue(row, clsAS관리대장.COL_LIST.출고예정일시, 대장.출고예정일시.ToString("u").Replace("Z", ""))

            If 대장.출고완료여부 = "Y" Then
                str = 대장.출고일자.ToShortDateString
                .SetValue(row, clsAS관리대장.COL_LIST.출고일자, str)
                str = 대장.출고시간.ToShortTimeString
                .SetValue(row, clsAS관리대장.COL_LIST.출고시간, str)
                .SetValue(row, clsAS관리대장.COL_LIST.출고전표번호, 대장.출고전표번호)
                .SetValue(row, clsAS관리대장.COL_LIST.출고전표종류, 대장.출고전표종류)
                .SetValue(row, clsAS관리대장.COL_LIST.출고담당자, 대장.출고담당자)
            Else
                .SetValue(row, clsAS관리대장.COL_LIST.출고일자, "")
                .SetValue(row, clsAS관리대장.COL_LIST.출고시간, "")
                .SetValue(row, clsAS관리대장.COL_LIST.출고전표번호, "")
                .SetValue(row, clsAS관리대장.COL_LIST.출고전표종류, "")
                .SetValue(row, clsAS관리대장.COL_LIST.출고담당자, "")
            End If

            ' The 교체 voucher fields depend on a non-zero voucher number rather than on a
            ' completion flag.
            If 대장.교체전표번호 <> 0 Then
                .SetValue(row, clsAS관리대장.COL_LIST.교체전표번호, 대장.교체전표번호)
                .SetValue(row, clsAS관리대장.COL_LIST.교체전표종류, 대장.교체전표종류)
            Else
                .SetValue(row, clsAS관리대장.COL_LIST.교체전표번호, "")
                .SetValue(row, clsAS관리대장.COL_LIST.교체전표종류, "")
            End If

            If 대장.선출고완료여부 = "Y" Then
                str = 대장.선출고일자.ToShortDateString
                .SetValue(row, clsAS관리대장.COL_LIST.선출고일자, str)
                .SetValue(row, clsAS관리대장.COL_LIST.선출고전표번호, 대장.선출고전표번호)
                .SetValue(row, clsAS관리대장.COL_LIST.선출고전표종류, 대장.선출고전표종류)
                .SetValue(row, clsAS관리대장.COL_LIST.선출고담당자, 대장.선출고담당자)
            Else
                .SetValue(row, clsAS관리대장.COL_LIST.선출고일자, "")
                .SetValue(row, clsAS관리대장.COL_LIST.선출고전표번호, "")
                .SetValue(row, clsAS관리대장.COL_LIST.선출고전표종류, "")
                .SetValue(row, clsAS관리대장.COL_LIST.선출고담당자, "")
            End If

            If 대장.환입완료여부 = "Y" Then
                str = 대장.환입일자.ToShortDateString
                .SetValue(row, clsAS관리대장.COL_LIST.환입일자, str)
                .SetValue(row, clsAS관리대장.COL_LIST.환입전표번호, 대장.환입전표번호)
                .SetValue(row, clsAS관리대장.COL_LIST.환입전표종류, 대장.환입전표종류)
                .SetValue(row, clsAS관리대장.COL_LIST.환입담당자, 대장.환입담당자)
            Else
                .SetValue(row, clsAS관리대장.COL_LIST.환입일자, "")
                .SetValue(row, clsAS관리대장.COL_LIST.환입전표번호, "")
                .SetValue(row, clsAS관리대장.COL_LIST.환입전표종류, "")
                .SetValue(row, clsAS관리대장.COL_LIST.환입담당자, "")
            End If
            .SetValue(row, clsAS관리대장.COL_LIST.비고, 대장.비고)

            ' 폐기여부 is written with SetValue as the text "True" or "False". The discard time and
            ' user are shown only for a "Y" record.
            str = "False"
            If 대장.폐기여부 = "Y" Then
                str = "True"
            End If

            .SetValue(row, clsAS관리대장.COL_LIST.폐기여부, str)
            If 대장.폐기여부 = "Y" Then
                .SetValue(row, clsAS관리대장.COL_LIST.폐기일시, 대장.폐기일시.ToString("u").Replace("Z", ""))
                .SetValue(row, clsAS관리대장.COL_LIST.폐기자, 대장.폐기자)
            Else
                .SetValue(row, clsAS관리대장.COL_LIST.폐기일시, "")
                .SetValue(row, clsAS관리대장.COL_LIST.폐기자, "")
            End If

        End With
    End Sub

End Class
