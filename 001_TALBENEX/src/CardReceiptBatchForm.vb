' Lists card sales receivables in a FarPoint grid. The user can adjust each row's fee rate, fixed
' fee or expected deposit, tick rows as deposited or discarded, import a settlement .xls, and post
' deposit vouchers for the ticked rows in one batch. Load runs initForms, which sets permissions,
' formats the grid, resets the inputs and runs the first search through get검색조건 and the card
' detail loader. The flag m_bDoEvents is cleared during loads and programmatic edits, so grid and
' checkbox handlers return early while it is off. getValuespread카드매출리스트 copies a grid row into
' m_cls카드내역, which the status bar, the checkbox handler and the batch loop then read, while
' running totals change by deltas kept in hidden per-row columns.
Imports TALBENEX.DatabaseManager

Public Class CardReceiptBatchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column indexes. The order matches str카드매출FieldArray position by position, so a column
    ''' added here needs its field name at the same index there, or every later column reads the
    ''' wrong field.
    ''' </summary>
    Public Enum COL_LIST
        입금여부 = 0
        폐기여부
        카드사
        거래은행
        거래일자
        거래처
        비고
        거래금액
        카드수수료율
        정액수수료
        입금예정액
        운반비
        예정수수료
        입금예정액합계
        입금액
        수수료
        입금일자
        입금전표
        매출전표
        전표종류
        ID
        이전카드매출액
        이전입금예정액
        이전예정수수료
        이전입금여부
        이전폐기여부

        ''' <summary>
        ''' COUNT equals the number of real columns, 26. It is both the loop bound in
        ''' initSpread카드매출리스트 and the column count passed to loadSpread카드매출리스트.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Screen identifier. It is passed to every error message, log entry and data class here,
    ''' resolved by getScrId for the permission lookup, and used as the prefix of the Excel file
    ''' name.
    ''' </summary>
    Public Const SCR_ID As String = "2030-카드미수금 일괄입금"
    Public m_strCallerID As String = "" '이 화면을 호출한 화면 ID

    ''' <summary>
    ''' Set by the Load handler when initForms throws, just before the form closes itself; it is
    ''' left public on the form.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Holds the values of the row last read by getValuespread카드매출리스트. The batch loop, the deposit
    ''' cancel path and the discard path all call update methods on it, so it must be refreshed for
    ''' the row being acted on before such a call.
    ''' </summary>
    Private m_cls카드내역 As New cls카드내역("")
    Private m_cls매입매출장 As New cls매입매출장("")
    ''' <summary>
    ''' Used only by process일괄입금 to import the settlement file into the grids.
    ''' </summary>
    Private m_매출주문서 As New cls오픈마켓매출주문서(SCR_ID)
    ''' <summary>
    ''' One voucher object reused for every row of the batch; each posted row overwrites its fields
    ''' before it is written.
    ''' </summary>
    Private m_전표 As New cls전표("")
    Private m_계정일계 As New cls계정일계("")

    ''' <summary>
    ''' Filled from the search panel by get검색조건 and passed to the loader; after a load, its n자료개수,
    ''' d미입금액, d입금액 and d실입금액 are shown by set검색결과.
    ''' </summary>
    Private m_검색조건 As New cls카드내역검색조건()
    ''' <summary>
    ''' Sort field for the next search, either "카드번호" or "거래일자", as set by the two radio buttons.
    ''' </summary>
    Private m_str정렬필드 As String = "카드번호"

    ''' <summary>
    ''' Running totals for the summary boxes. They are reset to zero after each search, rebuilt from
    ''' the grid after an import, and adjusted by deltas when a row is ticked or an amount is
    ''' edited.
    ''' </summary>
    Private m_d카드매출액합계 As Double = 0.0
    Private m_d입금예정액합계 As Double = 0.0
    Private m_d운반비합계 As Double = 0.0
    Private m_d예정수수료합계 As Double = 0.0

    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Reentrancy guard: while False, nearly every event handler returns at once. Loads, the batch
    ''' loop and code that changes cells or checkboxes therefore do not set off further searches or
    ''' recalculations.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Database field per grid column in COL_LIST order; the entries for 운반비, 입금예정액합계, 이전카드매출액,
    ''' 이전입금예정액 and 이전예정수수료 are empty strings.
    ''' </summary>
    Private str카드매출FieldArray() As String = {"입금여부", "폐기여부", "카드사", "거래은행", "거래일자", "거래처", "비고", "거래금액", _
                                                  "카드수수료율", "정액수수료", "입금예정액", "", "예정수수료", "", "입금액", "수수료", _
                                                  "입금일자", "입금전표", "매출전표", "전표종류", "ID", "", "", "", "이전입금여부", "이전폐기여부"}
    Private m_strExcelFile As String = ""

    ''' <summary>
    ''' Sets the look and cell type of every column. The order matters because the shared text type
    ''' is first applied to all columns and then replaced on the numeric, rate, checkbox and ID
    ''' columns.
    ''' </summary>
    Private Sub initSpread카드매출리스트()
        Dim i As Integer

        Me.spread카드매출리스트.AllowEditOverflow = True

        ' One non-wrapping text type shared by the row header and, through the loop below, by
        ' every column.
        Dim tCellType As New FarPoint.Win.Spread.CellType.TextCellType
        tCellType.WordWrap = False
        Me.spread카드매출리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = tCellType

        With Me.spread카드매출리스트.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        For i = 0 To COL_LIST.COUNT - 1
            With Me.spread카드매출리스트.ActiveSheet
                .Columns(i).CellType = tCellType
                .Columns(i).AllowAutoSort = True
                .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            End With
        Next

        ' A single number type prepared by setNumCellValue with 0 serves the deposit voucher
        ' column and all amount columns; the rate column gets a separate one prepared with 4.
        Dim cellType As New FarPoint.Win.Spread.CellType.NumberCellType
        setNumCellValue(cellType, 0)
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금전표).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.거래금액).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.정액수수료).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금예정액).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.운반비).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.예정수수료).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금예정액합계).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금액).CellType = cellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.수수료).CellType = cellType

        Dim numeric_rate As New FarPoint.Win.Spread.CellType.NumberCellType
        setNumCellValue(numeric_rate, 4)
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.카드수수료율).CellType = numeric_rate

        ' Two-state checkboxes; other methods read these cells by comparing their text with
        ' "True".
        Dim checkCellType As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        checkCellType.ThreeState = False
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금여부).CellType = checkCellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.폐기여부).CellType = checkCellType
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.폐기여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

        ' The sum column is written by the fee calculations but never shown; 전표종류 is hidden but
        ' still read by getValuespread카드매출리스트.
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금예정액합계).Visible = False
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.전표종류).Visible = False

        Dim numID As New FarPoint.Win.Spread.CellType.NumberCellType
        numID.DecimalPlaces = 0
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.ID).CellType = numID
        ' The previous-value columns stay hidden; calc예정입금액수수료 and adjust예정수수료 keep them in step
        ' with the totals.
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전카드매출액).Visible = False
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전입금예정액).Visible = False
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전예정수수료).Visible = False
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전입금여부).Visible = False
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전폐기여부).Visible = False

        ' The 비고 column visibility follows chk비고 from the start and is toggled again by
        ' chk비고_CheckedChanged.
        Me.spread카드매출리스트.ActiveSheet.Columns(COL_LIST.비고).Visible = Me.chk비고.Checked

        spread키재정의(Me.spread카드매출리스트, False)
    End Sub

    ''' <summary>
    ''' Resets the search inputs and empties the grid; the working date feeds both the single-day
    ''' date and the end date.
    ''' </summary>
    Private Sub initDialogItems()
        Me.dt거래일자.Value = g_작업환경.작업일자
        Me.dt시작일자.Value = cls기준일자종류.전기1월
        Me.dt종료일자.Value = g_작업환경.작업일자
        Me.ed검색어.Text = ""
        Me.lb자료개수.Text = ""
        Me.lb미입금액.Text = ""

        Me.spread카드매출리스트.ActiveSheet.RowCount = 0

        Me.MainStatusBar.Panels(0).Text = ""

        ' Fills the card combo with sales cards; its text is later split by getSplitValue into
        ' 카드구분 and 카드번호 for the search.
        g_작업환경.load카드리스트(Me.cb카드번호, cls카드구분.판매)
    End Sub

    ''' <summary>
    ''' Copies the search panel into m_검색조건; it runs at the start of every load, so the loader
    ''' always sees the current panel state.
    ''' </summary>
    Private Sub get검색조건()
        '폐기 등 제외
        Me.m_검색조건.b오픈마켓 = False

        '현재의 설정값을 읽어 온다.
        Me.m_검색조건.b당일입금 = Me.chk당일입금.Checked
        Me.m_검색조건.b전체 = Me.chk전체.Checked  '입금 미입금 모두
        Me.m_검색조건.b입금 = Me.chk입금.Checked
        Me.m_검색조건.b폐기 = Me.chk폐기.Checked

        Me.m_검색조건.정렬필드 = Me.m_str정렬필드   '카드번호, 매출일자

        ' In single-day mode the start date comes from dt거래일자 and 종료일자 is not assigned, so it
        ' keeps the value left by an earlier search.
        If Me.m_검색조건.b당일입금 Then
            Me.m_검색조건.시작일자 = Me.dt거래일자.Value
        Else
            Me.m_검색조건.시작일자 = Me.dt시작일자.Value
            Me.m_검색조건.종료일자 = Me.dt종료일자.Value
        End If

        ' Field 0 of the trimmed combo text becomes 카드구분 and field 1 becomes 카드번호.
        Me.m_검색조건.카드구분 = getSplitValue(Trim(Me.cb카드번호.Text), 0)
        Me.m_검색조건.카드번호 = getSplitValue(Trim(Me.cb카드번호.Text), 1)
        Me.m_검색조건.검색어 = Trim(Me.ed검색어.Text)
    End Sub

    ''' <summary>
    ''' Zeros the four running totals; displayspread카드매출리스트 calls it after every load, so the totals
    ''' start from nothing for each new result.
    ''' </summary>
    Private Sub init합계금액()
        Me.m_d카드매출액합계 = 0.0
        Me.m_d입금예정액합계 = 0.0
        Me.m_d예정수수료합계 = 0.0
        Me.m_d운반비합계 = 0.0
    End Sub

    Private Sub display합계금액()
        Me.ed카드매출액합계.Text = g_작업환경.format_internal(Me.m_d카드매출액합계)
        Me.ed입금예정액합계.Text = g_작업환경.format_internal(Me.m_d입금예정액합계)
        Me.ed예정수수료합계.Text = g_작업환경.format_internal(Me.m_d예정수수료합계)
        Me.ed운반비합계.Text = g_작업환경.format_internal(Me.m_d운반비합계)
    End Sub

    Private Sub init검색결과()
        Me.lb자료개수.Text = ""
        Me.lb미입금액.Text = ""
        Me.lb입금액.Text = ""
        Me.lb실입금액.Text = ""
    End Sub

    ''' <summary>
    ''' Shows the counts and amounts held in m_검색조건 after the load, with thousands separators and
    ''' the won suffix.
    ''' </summary>
    Private Sub set검색결과()
        Me.lb자료개수.Text = Format(Me.m_검색조건.n자료개수, "#,##0")
        Me.lb미입금액.Text = g_작업환경.format_internal(Me.m_검색조건.d미입금액) & "원"
        Me.lb입금액.Text = g_작업환경.format_internal(Me.m_검색조건.d입금액) & "원"
        Me.lb실입금액.Text = g_작업환경.format_internal(Me.m_검색조건.d실입금액) & "원"
    End Sub

    ''' <summary>
    ''' Rebuilds the four totals from every grid row, ticked or not, and shows them. process일괄입금
    ''' calls it after an import has filled the grid.
    ''' </summary>
    Private Sub calc입금예정액합계()
        Dim d입금예정액 As Double = 0.0
        Dim i As Integer

        With Me.spread카드매출리스트.ActiveSheet
            Me.m_d카드매출액합계 = 0.0
            Me.m_d입금예정액합계 = 0.0
            Me.m_d예정수수료합계 = 0.0
            Me.m_d운반비합계 = 0.0

            For i = 0 To .RowCount - 1
                d입금예정액 = checknull(.Cells(i, COL_LIST.입금예정액).Text, "D")
                Me.m_d입금예정액합계 = Me.m_d입금예정액합계 + d입금예정액
                Me.m_d예정수수료합계 = Me.m_d예정수수료합계 + checknull(.Cells(i, COL_LIST.예정수수료).Text, "D")
                Me.m_d운반비합계 = Me.m_d운반비합계 + checknull(.Cells(i, COL_LIST.운반비).Text, "D")
                ' The card sales total counts only rows with a nonzero expected deposit. For
                ' example, rows (100,000, 97,000) and (50,000, 0) give a sales total of 100,000
                ' and an expected deposit total of 97,000.
                If d입금예정액 <> 0.0 Then Me.m_d카드매출액합계 = Me.m_d카드매출액합계 + checknull(.Cells(i, COL_LIST.거래금액).Text, "D")
            Next
        End With

        display합계금액()
    End Sub

    ''' <summary>
    ''' Loads the grid for the current search conditions. It returns False if the loader reports
    ''' failure or an exception occurs, and events stay disabled for the whole load.
    ''' </summary>
    Private Function displayspread카드매출리스트() As Boolean
        displayspread카드매출리스트 = True
        Dim strWord As String

        Try
            Me.m_bDoEvents = False

            '포인터 모양을 변경한다.
            Me.Cursor = Cursors.WaitCursor

            '검색조건을 읽어온다.
            get검색조건()

            '검색결과 표시를 초기화한다.
            init검색결과()

            displayspread카드매출리스트 = Me.m_cls카드내역.loadSpread카드매출리스트(Me.spread카드매출리스트, Me.str카드매출FieldArray, COL_LIST.COUNT, Me.m_검색조건)
            If Not displayspread카드매출리스트 Then Exit Try

            ' When nothing matches and the term holds no Hangul, the term is converted with
            ' CHangul and the load is retried once. The converted word replaces the box text, with
            ' the IME set to Hangul, only if the retry finds rows.
            If Me.spread카드매출리스트.ActiveSheet.RowCount <= 0 And Not 한글문자포함(Me.m_검색조건.검색어) Then
                strWord = CHangul(Me.m_검색조건.검색어)
                Me.m_검색조건.검색어 = strWord
                displayspread카드매출리스트 = Me.m_cls카드내역.loadSpread카드매출리스트(Me.spread카드매출리스트, Me.str카드매출FieldArray, COL_LIST.COUNT, Me.m_검색조건)
                If Not displayspread카드매출리스트 Then Exit Try

                If Me.spread카드매출리스트.ActiveSheet.RowCount > 0 Then
                    '화면에 한글 변환된 단어를 보여준다.
                    Me.ed검색어.Text = strWord
                    Me.ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
            End If

            set검색결과()

            ' Selecting the first row loads it into m_cls카드내역 and shows its 비고 in the status bar.
            ' This is done here because the LeaveCell handler ignores the change while events are
            ' off.
            If Me.spread카드매출리스트.ActiveSheet.RowCount > 0 Then
                Me.spread카드매출리스트.ActiveSheet.ActiveRowIndex = 0
                Call Me.getValuespread카드매출리스트(0)
                Call setValueDialogItems(Me.m_cls카드내역)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            displayspread카드매출리스트 = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Totals are zeroed after every load rather than summed from the loaded rows, so they
        ' count only rows ticked or edited since this search.
        init합계금액()
        display합계금액()

        If Me.spread카드매출리스트.ActiveSheet.RowCount > 0 Then Me.spread카드매출리스트.Focus()

        '포인터 모양을 변경한다.
        Me.Cursor = Cursors.Default

        ' Events are re-enabled on the error path too, since the catch does not leave the
        ' function.
        Me.m_bDoEvents = True
    End Function

    Private Sub display상품상세()
    End Sub

    Private Function displaySpread상품리스트() As Boolean
        displaySpread상품리스트 = True
    End Function

    ''' <summary>
    ''' Value of a read-only cell, captured in EditModeStarting and written back in EditModeOff when
    ''' the user edits such a cell.
    ''' </summary>
    Private m_strOldCellValue As String  '수정 전의 셀값을 기억할 변수

    ''' <summary>
    ''' Copies one grid row into m_cls카드내역, turning checkbox text into "Y" or "N" and splitting the
    ''' composite name cells; callers run it before any database update that uses m_cls카드내역.
    ''' </summary>
    Private Sub getValuespread카드매출리스트(ByVal row As Integer)
        Dim strColValue As String

        With Me.m_cls카드내역
            '입금여부
            strColValue = checknull(Trim(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text), "S")
            If strColValue = "True" Then
                .입출금여부 = "Y"
            Else
                .입출금여부 = "N"
            End If

            '폐기여부
            strColValue = checknull(Trim(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.폐기여부).Text), "S")
            If strColValue = "True" Then
                .폐기여부 = "Y"
            Else
                .폐기여부 = "N"
            End If

            '거래일자, 전표번호, 전표종류은 문자열에서 읽어온다.
            strColValue = Trim(CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래일자).Text, "S"))
            ' A row with an empty date gets voucher number 0 and an empty voucher type, while 거래일자
            ' keeps whatever the object held from the previous row.
            If strColValue <> "" Then
                .거래일자 = DateTime.Parse(strColValue)
                ' 전표번호 comes from the 매출전표 column, the sales voucher of the card sale, not from
                ' the 입금전표 column.
                .전표번호 = CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.매출전표).Text, "N")
                .전표종류 = Trim(CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.전표종류).Text, "S"))
            Else
                .전표번호 = 0
                .전표종류 = ""
            End If

            .자료종류 = "0"

            '거래처
            strColValue = Trim(CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래처).Text, "S"))
            .거래처코드 = getSplitValue(strColValue, 1)
            .거래처명 = getSplitValue(strColValue, 0)

            .비고 = Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.비고).Text

            .카드거래종류 = cls카드거래종류.거래

            '카드사
            strColValue = Trim(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드사).Text)
            .카드명 = getSplitValue(strColValue, 0)
            .카드구분 = getSplitValue(strColValue, 1)
            .카드번호 = getSplitValue(strColValue, 2)

            '거래은행
            strColValue = Trim(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래은행).Text)
            .거래은행명 = getSplitValue(strColValue, 0)

            .거래금액 = CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D")
            .정액수수료 = CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.정액수수료).Text, "D")
            .카드수수료율 = CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드수수료율).Text, "D")
            ' The expected deposit and expected fee columns become 입출금액 and 카드수수료, so the batch
            ' posts the amounts as currently shown in the grid.
            .입출금액 = CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D")
            .카드수수료 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text, "D")
            .운반비 = CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.운반비).Text, "D")

            .ID = CheckNull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.ID).Text, "N")

        End With
    End Sub

    Private Sub setToolTips()
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색어를 검색합니다. 검색대상 항목은 카드번호, 적요, 비고," & vbCrLf & _
             "거래처코드, 카드명, 은행명, 거래처명, 상호입니다.")

        Me.ToolTip1.SetToolTip(Me.btn찾기, "검색어를 찾아 해당 위치로 이동합니다. 검색대상 항목은 거래처명 및 비고입니다.")
        Me.ToolTip1.SetToolTip(Me.btn다음찾기, "찾기 작업을 계속합니다. 검색대상 항목은 거래처명 및 비고입니다.")
    End Sub

    ''' <summary>
    ''' Enables the batch, import and Excel buttons only when a permission record is read for this
    ''' screen and user and it grants all, add, modify or discard rights; with no record they stay
    ''' disabled.
    ''' </summary>
    Private Sub setAuthority()

        Dim b사용권한없음 As Boolean = False

        Me.btn일괄처리.Enabled = b사용권한없음
        Me.btn일괄입금.Enabled = b사용권한없음
        Me.btn엑셀저장.Enabled = b사용권한없음

        With Me.m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드 Then
                ' A deny right throws, and the Load handler turns that into an error message and
                ' closes the form.
                If .have거부권한 Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have모든권한 Or .have추가권한 Or .have수정권한 Or .have폐기권한 Then
                        Me.btn일괄처리.Enabled = True
                        Me.btn일괄입금.Enabled = True
                        Me.btn엑셀저장.Enabled = True
                    End If
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Order matters here. Permissions come first so a denied user never triggers a load, the grid
    ''' is formatted before initDialogItems empties it, and the first search runs last with the
    ''' default dates.
    ''' </summary>
    Public Sub initForms()
        set윈도우제목(Me, Me.Text)

        '권한을 설정한다.
        Call setAuthority()

        '툴팁을 설정한다.
        Call setToolTips()

        '검색조건의 배경색상을 설정한다.
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        Call Me.initSpread카드매출리스트()

        Call Me.initDialogItems()

        Call Me.displayspread카드매출리스트()
    End Sub

    ''' <summary>
    ''' Shows the row's 비고 in the first status bar panel, or in the bar text when there are no
    ''' panels.
    ''' </summary>
    Private Sub setValueDialogItems(ByVal 내역 As cls카드내역)
        If Not Me.MainStatusBar.Panels Is Nothing Then
            Me.MainStatusBar.Panels(0).Text = 내역.비고
        Else
            Me.MainStatusBar.Text = 내역.비고
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick an .xls settlement file, then shows a progress window and a
    ''' SettlementForm. importHTML_정산 fills the settlement grid and this form's grid using dt거래일자.
    ''' The totals are then rebuilt from the grid, and the total, found and not-found counts are
    ''' shown on the settlement form.
    ''' </summary>
    Private Sub process일괄입금()
        Dim b토스트 As Boolean = True
        Dim f_dlg As New ProgressForm
        Dim dlg엑셀 As New System.Windows.Forms.OpenFileDialog
        Dim f_totalSpread As New SettlementForm    '카드매출 정산 입출력 화면
        Dim n전체건수 As Integer = 0
        Dim n찾은건수 As Integer = 0
        Dim n찾지못한건수 As Integer = 0

        Try
            Me.Cursor = Cursors.WaitCursor

            dlg엑셀.Filter = "엑셀파일 (*.xls)|*.xls"        'xlsx 미지원
            dlg엑셀.Title = "카드매출 정산 엑셀파일 선택"

            '대화상자에서 OK버튼이 선택되었으면
            If dlg엑셀.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                f_dlg.setMsg("카드매출 정산자료를 가져오는 중입니다." & vbCrLf & "가져오기가 완료될 때까지 기다려주십시오.", False, False)
                f_dlg.Show()
                ' DoEvents lets the progress window paint before the import keeps the UI thread
                ' busy.
                Application.DoEvents()
                f_totalSpread.ScreenId = "2033-카드매출 정산자료"
                f_totalSpread.Show()
                b토스트 = Me.m_매출주문서.importHTML_정산(f_dlg, False, f_totalSpread.spread, Me.spread카드매출리스트, dlg엑셀.FileName, Me.dt거래일자.Value, 0, 2, 6, 7, 8, 10, 12, 11, _
                                                            n전체건수, n찾은건수, n찾지못한건수)
                '입금예정액 합계를 계산한다
                calc입금예정액합계()
                f_totalSpread.edTotalCnt.Text = Format(n전체건수, "#,##0")
                f_totalSpread.edFoundCnt.Text = Format(n찾은건수, "#,##0")
                f_totalSpread.edNotFoundCnt.Text = Format(n찾지못한건수, "#,##0")
            End If
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The progress window is hidden on every path, including cancel and error; after an import
        ' the settlement form stays open for the user.
        f_dlg.Visible = False
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Posts one deposit voucher per row that is ticked in the grid but still not deposited in the
    ''' database, each row in its own transaction. Rows that fail are counted while the rest
    ''' continue, and the list is reloaded only when none failed.
    ''' </summary>
    Private Sub process일괄처리()
        Dim b작업수행 As Boolean
        Dim n전체건수 As Integer = 0
        Dim n처리건수 As Integer = 0
        Dim n오류건수 As Integer = 0

        Dim b트랜젝션유지 As Boolean = False

        ' Same permission gate as the toolbar, since the F12 key handlers call this directly.
        If Not Me.btn일괄처리.Enabled Then Exit Sub

        Dim c자동분개 As New cls자동분개
        ' Detailed voucher logging is switched off for the batch and restored from this saved
        ' value afterwards, whatever the outcome.
        Dim b로그기록여부_전표상세 As Boolean = g_작업환경.b로그기록여부_전표상세
        Dim c은행계좌내역 As New cls은행계좌내역(SCR_ID)
        Dim c카드내역 As New cls카드내역(SCR_ID)

        Try
            Me.m_bDoEvents = False

            Me.btn일괄처리.Pushed = True    '일괄처리 버튼을 PUSHED 시킨다.

            '포인터 모양을 변경한다.
            Me.Cursor = Cursors.WaitCursor

            g_작업환경.b로그기록여부_전표상세 = False

            n전체건수 = Me.spread카드매출리스트.ActiveSheet.RowCount
            If n전체건수 <= 0 Then
                MsgBox("처리할 자료가 선택되지 않았습니다", MsgBoxStyle.Information)
                Exit Try
            End If

            Dim n As Integer
            Dim b작업완료 As Boolean
            Dim str로그 As String : Dim str작업종류 As String

            Dim new_cls카드내역 As cls카드내역
            Dim cls거래처 As cls거래처마스터
            ' One lookup object carries each row's key so that its stored card record can be read
            ' and the grid's tick compared with the database state.
            new_cls카드내역 = New cls카드내역("")
            cls거래처 = New cls거래처마스터(SCR_ID)
            For n = 0 To n전체건수 - 1
                ' Moving the active row and pumping messages shows progress; the handlers ignore
                ' the resulting events because m_bDoEvents is False.
                Me.spread카드매출리스트.ActiveSheet.ActiveRowIndex = n
                System.Windows.Forms.Application.DoEvents()

                Call Me.getValuespread카드매출리스트(n)

                new_cls카드내역.거래일자 = Me.m_cls카드내역.거래일자
                new_cls카드내역.자료종류 = Me.m_cls카드내역.자료종류
                new_cls카드내역.전표번호 = Me.m_cls카드내역.전표번호
                new_cls카드내역.거래처코드 = Me.m_cls카드내역.거래처코드
                new_cls카드내역.카드구분 = Me.m_cls카드내역.카드구분
                new_cls카드내역.카드번호 = Me.m_cls카드내역.카드번호
                new_cls카드내역.ID = Me.m_cls카드내역.ID

                ' If a stored record cannot be read, the loop stops and leaves later rows
                ' unprocessed without counting an error.
                b작업완료 = new_cls카드내역.get카드내역레코드
                If Not b작업완료 Then Exit For

                ' Only rows with a card number, ticked in the grid and still "N" in the database
                ' are posted, so rows posted by an earlier run are skipped on a rerun.
                If Me.m_cls카드내역.카드번호 <> "" And Me.m_cls카드내역.입출금여부 = "Y" And new_cls카드내역.입출금여부 = "N" Then
                    '입금전표를 등록....(입금전표를 거래처별로 일괄 작성한다는 것은 문제가 있음...대부분의 경우에 입금액과 거래처별 매출액이 다르기 때문에 문제는 더 심각함..따라서 거래처별로 입금전표를 작성하도록 해야 함)
                    '전표를 등록하여 계정별원장, 거래처별원장, 일별계정집계, 일별거래처집계, 일별계정거래처집계 등 관련 레코드를 함께 기록한다
                    With Me.m_전표
                        ' The voucher is dated by dt거래일자, not by the sale date, and its number is
                        ' 0 before the write.
                        .거래일자 = Me.dt거래일자.Value
                        .전표번호 = 0
                        .전표종류 = cls전표종류.입금
                        .전표종류명 = cls전표종류명.입금
                        .이전거래일자 = Date.Now
                        .이전전표번호 = 0
                        .이전전표종류 = ""
                        .거래처코드 = new_cls카드내역.거래처코드
                        .거래처명 = new_cls카드내역.거래처명
                        .고객담당자 = ""
                        .지불방법 = 0
                        .카드사코드 = ""

                        '카드사의 코드를 설정한다.
                        cls거래처.initAll()

                        cls거래처.거래처명 = Me.m_cls카드내역.카드구분 & Me.m_cls카드내역.카드번호 & Me.m_cls카드내역.카드명
                        If Not cls거래처.exist거래처명(cls거래처.거래처명) Then
                            cls거래처.write거래처마스터레코드(cls거래처, cls작업종류.추가, False)
                        End If

                        .카드사코드 = cls거래처.거래처코드

                        '계정은 미수금
                        .계정코드 = cls계정코드.미수금
                        .계정명 = "미수금"

                        '적요, 비고는 대부분의 경우에 입금액과 거래처별 매출액이 다르기 때문에 입금전표에 거래처명을 적어주는 것이 중요함
                        .적요 = ("입금: " & Me.m_cls카드내역.카드명 & "[" & Me.m_cls카드내역.카드구분 & "," & Me.m_cls카드내역.카드번호 & "]")
                        .적요 &= ("에서 미수금 입금 [카드매출처=" & .거래처명 & "]")

                        .운반비 = 0.0
                        .매출원가 = 0.0
                        .부가세 = 0.0
                        ' The voucher total is the expected deposit plus the expected fee, while
                        ' only the expected deposit goes to the bank. For example, a 97,000
                        ' deposit and a 3,000 fee give a total and supply amount of 100,000 and a
                        ' bank amount of 97,000.
                        .합계금액 = Me.m_cls카드내역.입출금액 + Me.m_cls카드내역.카드수수료
                        .공급가액 = .합계금액

                        .현금금액 = 0.0
                        .외상금액 = 0.0
                        .은행금액 = Me.m_cls카드내역.입출금액

                        ' The account number comes from the stored record read above, not from the
                        ' grid.
                        .계좌번호 = new_cls카드내역.계좌번호

                        .카드거래종류 = cls카드거래종류.입출금
                        .카드금액 = 0.0
                        .카드구분 = Me.m_cls카드내역.카드구분
                        .카드번호 = Me.m_cls카드내역.카드번호
                        .카드수수료율 = Me.m_cls카드내역.카드수수료율
                        .카드수수료 = Me.m_cls카드내역.카드수수료

                        .어음금액 = 0.0
                        .어음번호 = ""

                        ' 부가세 was set to 0 above, so the rate is always 0 on this path.
                        If .부가세 <> 0 Then .부가세율 = 10 Else .부가세율 = 0 '부가세율

                        .상대계정코드 = ""
                        .상대계정금액 = 0.0
                        ' 비고 records the original sale date and sales voucher number, followed by
                        ' the row's own note.
                        .비고 = "카드일괄입금:" & Me.m_cls카드내역.거래일자.ToShortDateString & "," & CStr(Me.m_cls카드내역.전표번호)
                        .비고 &= Me.m_cls카드내역.비고

                        .등록일자 = Date.Now
                        .등록자 = g_작업환경.작업자아이디
                        .최종수정일자 = Date.Now
                        .최종수정자 = ""

                        .폐기여부 = "N"
                    End With

                    ' A loop that runs once; each failed step uses Exit Do to reach the rollback
                    ' and error count after the loop.
                    Do 'once
                        b작업수행 = False

                        Try
                            If g_작업환경.b로그기록여부_일괄처리 Then
                                str작업종류 = "자료일괄처리"
                                str로그 = "카드일괄입금: " & Me.m_cls카드내역.거래일자.ToShortDateString & "," & CStr(Me.m_cls카드내역.전표번호) & ", " & _
                                    "[" & Me.m_cls카드내역.카드명 & "(" & Me.m_cls카드내역.카드구분 & "," & Me.m_cls카드내역.카드번호 & ")]" & _
                                    ", [" & Me.m_전표.거래처명 & "(" & Me.m_전표.거래처코드 & ")] 시작"
                                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그, str작업종류, "1", "", 0)
                            End If

                            ' The transaction covers every write from the voucher to the deletion
                            ' of the temporary records.
                            beginTrans()
                            b트랜젝션유지 = True

                            ' m_전표 is shared across rows, so its number is reset to 0 before each
                            ' write.
                            Me.m_전표.전표번호 = 0

                            b작업완료 = Me.m_전표.write전표레코드(SCR_ID, Me.m_전표, cls기록종류.추가)
                            If Not b작업완료 Then Exit Do

                            ' Temporary bank and card detail records are written only when several
                            ' accounts or cards are in use, and they are removed again after the
                            ' card record is updated.
                            If Not g_작업환경.b단일계좌사용 Then
                                b작업완료 = cls은행계좌내역.write계좌내역임시레코드_일괄처리(Me.m_전표, cls기록종류.추가)
                                If Not b작업완료 Then Exit Do
                            End If

                            If Not g_작업환경.b단일카드사용 Then
                                b작업완료 = cls카드내역.write전표2카드내역임시레코드(Me.m_전표, cls기록종류.추가, Me.m_cls카드내역.거래일자, Me.m_cls카드내역.전표번호, Me.m_cls카드내역.전표종류, "Y")
                                If Not b작업완료 Then Exit Do
                            End If

                            '일별계정집계, 일별거래처집계, 일별계정거래처집계를 처리한다.
                            b작업완료 = c자동분개.전표관련자료기록(SCR_ID, Me.m_전표, True)
                            If Not b작업완료 Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    Me.m_전표.delete전표레코드(SCR_ID, False)
                                End If
                                Exit Do
                            End If

                            b작업완료 = c자동분개.거래처관련자료기록(SCR_ID, Me.m_전표)
                            If Not b작업완료 Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    Me.m_전표.delete전표레코드(SCR_ID, False)
                                    c자동분개.전표관련자료삭제(SCR_ID, Me.m_전표, True)
                                End If
                                Exit Do
                            End If

                            ' After the voucher and its summaries are written, 무결성검사 must pass
                            ' before the card record is marked as deposited.
                            b작업완료 = Me.m_전표.무결성검사()
                            If Not b작업완료 Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    Me.m_전표.delete전표레코드(SCR_ID, False)
                                    c자동분개.전표관련자료삭제(SCR_ID, Me.m_전표, True)
                                    c자동분개.거래처관련자료삭제(SCR_ID, Me.m_전표)
                                End If
                                Exit Do
                            End If

                            '카드내역에 입금관련 정보를 기록한다.
                            b작업완료 = Me.m_cls카드내역.update입출금관련(Me.m_전표.거래일자, Me.m_전표.전표번호, Me.m_전표.전표종류, "Y")
                            If Not b작업완료 Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    Me.m_전표.delete전표레코드(SCR_ID, False)
                                    c자동분개.전표관련자료삭제(SCR_ID, Me.m_전표, True)
                                    c자동분개.거래처관련자료삭제(SCR_ID, Me.m_전표)
                                End If
                                Exit Do
                            End If

                            '단일계좌가 아닌 경우 임시계좌내역을 삭제한다.
                            If Not g_작업환경.b단일계좌사용 Then
                                c은행계좌내역.delete계좌내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
                            End If

                            '단일카드가 아닌 경우 임시카드내역을 삭제한다.
                            If Not g_작업환경.b단일카드사용 Then
                                c카드내역.delete카드내역임시레코드(Me.m_전표.거래일자, Me.m_전표.전표번호)
                            End If

                            If b트랜젝션유지 Then commitTrans()
                            b트랜젝션유지 = False

                            b작업수행 = True
                            n처리건수 = n처리건수 + 1
                        Catch ex As Exception
                            b작업수행 = False

                            If b트랜젝션유지 Then rollbackTrans()
                            b트랜젝션유지 = False

                            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
                        End Try

                        Exit Do
                    Loop Until True

                    ' Reached after an Exit Do with the transaction still open.
                    If b트랜젝션유지 And Not b작업수행 Then rollbackTrans()
                    b트랜젝션유지 = False

                    If Not b작업수행 Then n오류건수 = n오류건수 + 1  '오류건수를 1 증가시킨다.

                    ' The end log repeats the start log text with 완료 or 실패 appended.
                    If g_작업환경.b로그기록여부_일괄처리 Then
                        str로그 = "카드일괄입금: " & Me.m_cls카드내역.거래일자.ToShortDateString & "," & CStr(Me.m_cls카드내역.전표번호) & ", " & _
                                "[" & Me.m_cls카드내역.카드명 & "(" & Me.m_cls카드내역.카드구분 & "," & Me.m_cls카드내역.카드번호 & ")]" & _
                                ", [" & Me.m_전표.거래처명 & "(" & Me.m_전표.거래처코드 & ")]"
                        If b작업수행 Then
                            str로그 = str로그 & " 완료"
                        Else
                            str로그 = str로그 & " 실패"
                        End If
                        cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그, str작업종류, "1", "", 0)
                    End If
                End If
            Next

            ' On any failure the grid is left as it is so the ticked rows can be tried again;
            ' otherwise it is reloaded from the database.
            If n오류건수 = 0 Then
                Call Me.process검색()
            End If

        Catch ex As Exception
            ' Catches failures outside the per-row block, such as the record lookup or the voucher
            ' setup, and rolls back any open transaction.
            If b트랜젝션유지 Then rollbackTrans()
            b트랜젝션유지 = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        g_작업환경.b로그기록여부_전표상세 = b로그기록여부_전표상세

        '포인터 모양을 변경한다.
        Me.Cursor = Cursors.Default

        Me.btn일괄처리.Pushed = False    '일괄처리 버튼을 UNPUSHED 시킨다.

        If n오류건수 > 0 Then
            MsgBox("일괄처리 중 오류가 발생되어 처리되지 않은 자료가 있습니다." & vbCrLf & vbCrLf & _
                    "일괄처리 작업을 다시 시도하여 주시기 바랍니다." & vbCrLf & vbCrLf, MsgBoxStyle.Information)
        End If

        Me.m_bDoEvents = True
    End Sub


    ''' <summary>
    ''' Resets the screen saver timer and reloads the grid; every search trigger goes through here.
    ''' </summary>
    Private Sub process검색()
        g_작업환경.화면보호기_시작시간 = Date.Now

        Me.displayspread카드매출리스트()
    End Sub

    ''' <summary>
    ''' Saves the grid as .xls in the output document folder, named from SCR_ID and today's short
    ''' date. It does so only when the button is enabled and the 인증키 validates.
    ''' </summary>
    Private Sub process엑셀저장()
        Dim i As Integer
        Dim strFile As String
        Dim msg As String

        Try
            If Not Me.btn엑셀저장.Enabled Then Exit Sub

            '사용자 인증을 한 경우에만 엑셀저장이 가능하다.
            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                If g_작업환경.인증키 = "" Then
                    msg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    msg = "잘못된 인증키입니다." & vbCrLf & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(msg)
            End If

            strFile = g_작업환경.출력문서폴더 & "\" & SCR_ID & System.DateTime.Now.ToShortDateString & ".xls"

            With Me.spread카드매출리스트
                ' Every sheet is unprotected before SaveExcel.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With

            Me.spread카드매출리스트.SaveExcel(strFile, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try


    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    Public Sub New()
		MyBase.New()

		'이 호출은 Windows Form 디자이너에 필요합니다.
		InitializeComponent()
    End Sub

    ''' <summary>
    ''' True until the first Activated event, which maximizes the form, sets the search box IME from
    ''' the work settings and focuses the box.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Closing and deactivating both clear this screen's work status entry through update작업상태 with
    ''' an empty value.
    ''' </summary>
    Private Sub CardReceiptBatchForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub CardReceiptBatchForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Mouse movement over the form resets the screen saver start time, as searches and row moves
    ''' do.
    ''' </summary>
    Private Sub CardReceiptBatchForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    Private Sub CardReceiptBatchForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        Try
            If Me.m_bFirstRun Then
                Call setMaximize(Me)
                If g_작업환경.b한글IME Then
                    Me.ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                Else
                    Me.ed검색어.ImeMode = Windows.Forms.ImeMode.Alpha
                End If
                Me.ed검색어.Focus()
                Me.m_bFirstRun = False
            End If
            ' The work status is refreshed on every activation, not just the first.
            Call cls작업상태.update작업상태(SCR_ID, "")
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' initForms runs with events off; if it throws, the error flag is set and the form closes with
    ''' events still off.
    ''' </summary>
    Private Sub CardReceiptBatchForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.m_bDoEvents = False
        Try
            Call initForms()
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Ctrl+F and F3 focus the search box, F12 starts the batch and Escape closes the form. A plain
    ''' F and other keys pass through.
    ''' </summary>
    Private Sub CardReceiptBatchForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyValue
                Case Windows.Forms.Keys.F
                    If e.Control Then
                        Me.ed검색어.Focus()
                        Exit Sub
                    End If
                Case Windows.Forms.Keys.F3
                    Me.ed검색어.Focus()
                    Exit Sub
                Case Windows.Forms.Keys.F12
                    process일괄처리()
                    Exit Sub
                Case Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches by button Tag and ignores clicks while events are off, such as during a load or
    ''' the batch.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            Select Case e.Button.Tag
                Case "일괄처리"
                    Call process일괄처리()
                Case "일괄입금"
                    Call process일괄입금()
                Case "엑셀저장"
                    Call process엑셀저장()
                Case "닫기"
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Each cell move reloads m_cls카드내역 from the new row and shows its 비고, keeping the object in
    ''' step with the selection.
    ''' </summary>
    Private Sub spread카드매출리스트_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread카드매출리스트.LeaveCell
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor
            Call Me.getValuespread카드매출리스트(e.NewRow)

            Call setValueDialogItems(Me.m_cls카드내역)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The chosen date also becomes the global working date; it reloads only in single-day mode,
    ''' where it is the search date.
    ''' </summary>
    Private Sub dt거래일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged
        If Not Me.m_bDoEvents Then Exit Sub
        g_작업환경.작업일자 = Me.dt거래일자.Value
        If Me.chk당일입금.Checked Then
            Call process검색()
        End If
    End Sub

    ''' <summary>
    ''' Same keys as the form handler, plus F5, which reruns the search.
    ''' </summary>
    Private Sub spread카드매출리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread카드매출리스트.KeyDown
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            Dim key As Integer = e.KeyValue

            Select Case key
                Case Windows.Forms.Keys.F
                    If e.Control Then
                        Me.ed검색어.Focus()
                        Exit Sub
                    End If
                Case Windows.Forms.Keys.F3
                    Me.ed검색어.Focus()
                    Exit Sub
                Case Windows.Forms.Keys.F5
                    process검색()
                    Exit Sub
                Case Windows.Forms.Keys.F12
                    process일괄처리()
                    Exit Sub
                Case Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Enter or F5 searches with the current box text.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case Windows.Forms.Keys.Enter, Windows.Forms.Keys.F5
                    Call process검색()

                Case Windows.Forms.Keys.F12
                    process일괄처리()
                    Exit Sub

                Case Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The three status checkboxes act as a mutually exclusive set. Ticking one clears the other
    ''' two with events off, so only one search runs, and clearing one also reloads.
    ''' </summary>
    Private Sub chk폐기_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk폐기.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            If Me.chk폐기.Checked Then
                Me.m_bDoEvents = False
                Me.chk전체.Checked = False
                Me.chk입금.Checked = False
                Me.m_bDoEvents = True
            End If

            Call process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub chk입금_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk입금.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            If Me.chk입금.Checked Then
                Me.m_bDoEvents = False
                Me.chk전체.Checked = False
                Me.chk폐기.Checked = False
                Me.m_bDoEvents = True
            End If
            Call process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub
            If Me.chk전체.Checked Then
                Me.m_bDoEvents = False
                Me.chk입금.Checked = False
                Me.chk폐기.Checked = False
                Me.m_bDoEvents = True
            End If

            Call process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Difference between the row's current sales amount and the amount the totals hold for it. A
    ''' row moving from 100,000 to 120,000 returns 20,000; on error it returns 0.
    ''' </summary>
    Private Function calc카드매출액차(ByVal row As Integer) As Double
        Dim d이전카드매출액 As Double
        Dim d새카드매출액 As Double
        Try
            d이전카드매출액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text, "D")
            d새카드매출액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D")
            calc카드매출액차 = -d이전카드매출액 + d새카드매출액
        Catch ex As Exception
            calc카드매출액차 = 0.0
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Same difference for the expected deposit, taken against the hidden previous expected deposit
    ''' column.
    ''' </summary>
    Private Function calc입금액차(ByVal row As Integer) As Double
        Dim d이전입금예정액 As Double
        Dim d새입금예정액 As Double
        Try
            d이전입금예정액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text, "D")
            d새입금예정액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D")
            calc입금액차 = -d이전입금예정액 + d새입금예정액
        Catch ex As Exception
            calc입금액차 = 0.0
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Same difference for the expected fee, taken against the hidden previous fee column.
    ''' </summary>
    Private Function calc수수료차(ByVal row As Integer) As Double
        Dim d이전예정수수료 As Double
        Dim d새예정수수료 As Double
        Try
            d이전예정수수료 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text, "D")
            d새예정수수료 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text, "D")
            calc수수료차 = -d이전예정수수료 + d새예정수수료
        Catch ex As Exception
            calc수수료차 = 0.0
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Recomputes a row's expected fee and deposit and keeps the running totals in line, using the
    ''' hidden previous columns as the amount each row currently adds to the totals. b이전값사용 is True
    ''' after a rate or fixed fee edit and False after the deposit box is toggled.
    ''' </summary>
    Private Sub calc예정입금액수수료(ByVal row As Integer, ByVal b이전값사용 As Boolean)
        Try
            Dim d카드매출액 As Double
            Dim d예정입금액 As Double
            Dim d정액수수료 As Double
            Dim d카드수수료율 As Double
            Dim d예정수수료 As Double

            Dim d이전카드매출액 As Double
            Dim d이전예정수수료 As Double
            Dim d이전입금예정액 As Double

            d카드매출액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D")
            d정액수수료 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.정액수수료).Text, "D")
            d카드수수료율 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드수수료율).Text, "D")

            '정액수수료가 입력된 경우 정액수수료를, 아니면 수수료율로 계산한다.
            If d정액수수료 <> 0 Then
                d예정수수료 = d정액수수료
            Else
                d예정수수료 = cls작업환경.round_internal_금액(d카드매출액 * (d카드수수료율 / 100.0))
            End If

            d예정입금액 = d카드매출액 - d예정수수료

            '소숫점 처리를 하여 form에 보여준다.
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = g_작업환경.format_internal(d예정입금액)
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = g_작업환경.format_internal(d예정수수료)

            ' After an edit, a ticked row adds only the change against its previous values. Moving
            ' the 100,000 row from 2.5 to 3 gives a fee of 3,000, so the totals move by 0, -500
            ' and +500.
            If b이전값사용 Then
                If Trim(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                    Me.m_d카드매출액합계 = Me.m_d카드매출액합계 + Me.calc카드매출액차(row)
                    Me.m_d입금예정액합계 = Me.m_d입금예정액합계 + Me.calc입금액차(row)
                    Me.m_d예정수수료합계 = Me.m_d예정수수료합계 + Me.calc수수료차(row)

                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = g_작업환경.format_internal(Me.m_d입금예정액합계)
                Else
                    '입금여부가 체크되지 않은 경우에는 이값을 빼준다.
                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = ""
                    d카드매출액 = 0.0
                    d예정입금액 = 0.0
                    d예정수수료 = 0.0

                    '그리드에 소숫점처리를 하여 보여준다.
                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = g_작업환경.format_internal(d예정입금액)
                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = g_작업환경.format_internal(d예정수수료)
                End If
            Else
                ' After a toggle, ticking adds the full new amounts, while unticking subtracts the
                ' previous values the row had added. For example, unticking the 100,000 row at 3
                ' removes 100,000, 97,000 and 3,000.
                If Trim(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                    Me.m_d카드매출액합계 = Me.m_d카드매출액합계 + d카드매출액
                    Me.m_d입금예정액합계 = Me.m_d입금예정액합계 + d예정입금액
                    Me.m_d예정수수료합계 = Me.m_d예정수수료합계 + d예정수수료

                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = g_작업환경.format_internal(Me.m_d입금예정액합계)
                Else

                    '입금여부가 체크되지 않은 경우에는 이값을 빼준다.
                    d이전카드매출액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text, "D")
                    d이전예정수수료 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text, "D")
                    d이전입금예정액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text, "D")

                    Me.m_d카드매출액합계 = Me.m_d카드매출액합계 - d이전카드매출액
                    Me.m_d입금예정액합계 = Me.m_d입금예정액합계 - d이전입금예정액
                    Me.m_d예정수수료합계 = Me.m_d예정수수료합계 - d이전예정수수료

                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = "0"
                    d카드매출액 = 0.0
                    d예정입금액 = 0.0
                    d예정수수료 = 0.0

                    '그리드에 소숫점처리를 하여 보여준다.
                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = g_작업환경.format_internal(d예정입금액)
                    Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = g_작업환경.format_internal(d예정수수료)
                End If
            End If

            '이전값을 설정한다.
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text = g_작업환경.format_internal(d카드매출액)
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text = g_작업환경.format_internal(d예정입금액)
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text = g_작업환경.format_internal(d예정수수료)

            Call display합계금액()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a direct edit of the expected deposit: the fee becomes sales minus the entered
    ''' deposit, so 100,000 with 96,800 entered gives a fee of 3,200. A ticked row then moves the
    ''' totals by the change against its previous values.
    ''' </summary>
    Private Sub adjust예정수수료(ByVal row As Integer, ByVal b이전값사용 As Boolean)
        Try
            Dim d카드매출액 As Double
            Dim d예정입금액 As Double

            Dim d새예정수수료 As Double

            d카드매출액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D")
            d예정입금액 = checknull(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D")

            d새예정수수료 = d카드매출액 - d예정입금액

            '소숫점 처리를 하여 form에 보여준다.
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = g_작업환경.format_internal(d새예정수수료)

            If Trim(Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                Me.m_d카드매출액합계 = Me.m_d카드매출액합계 + Me.calc카드매출액차(row)
                Me.m_d입금예정액합계 = Me.m_d입금예정액합계 + Me.calc입금액차(row)
                Me.m_d예정수수료합계 = Me.m_d예정수수료합계 + Me.calc수수료차(row)

                Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = g_작업환경.format_internal(Me.m_d입금예정액합계)
            Else
                '입금여부가 체크되지 않은 경우에는 이값을 빼준다.
                Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = "0"
                d카드매출액 = 0.0
                d예정입금액 = 0.0
                d새예정수수료 = 0.0

                '그리드에 소숫점처리를 하여 보여준다.
                Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = g_작업환경.format_internal(d예정입금액)
                Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = g_작업환경.format_internal(d새예정수수료)
            End If

            '이전값을 설정한다.
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text = g_작업환경.format_internal(d카드매출액)
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text = g_작업환경.format_internal(d예정입금액)
            Me.spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text = g_작업환경.format_internal(d새예정수수료)

            Call display합계금액()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub spread카드매출리스트_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.EditModeOn
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            Dim row As Integer
            row = Me.spread카드매출리스트.ActiveSheet.ActiveRowIndex

            Select Case Me.spread카드매출리스트.ActiveSheet.ActiveColumnIndex
                Case COL_LIST.카드수수료율, COL_LIST.입금예정액
                Case Else
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Records the old value only for columns the user may not edit; the checkbox, rate, fixed fee
    ''' and expected deposit columns stay editable.
    ''' </summary>
    Private Sub spread카드매출리스트_EditModeStarting(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread카드매출리스트.EditModeStarting
        Try
            If Not Me.m_bDoEvents Then Exit Sub

            Dim row As Integer
            Dim col As Integer

            row = Me.spread카드매출리스트.ActiveSheet.ActiveRowIndex

            With Me.spread카드매출리스트.ActiveSheet
                col = .ActiveColumnIndex

                Select Case col
                    Case COL_LIST.입금여부, COL_LIST.폐기여부
                        Exit Sub
                    Case COL_LIST.카드수수료율, COL_LIST.정액수수료, COL_LIST.입금예정액
                        Exit Sub

                    Case Else
                        Me.m_strOldCellValue = .Cells(row, col).Text    '작업 전의 값을 기억한다.
                        Exit Sub
                End Select
            End With
        Catch ex As Exception
            MsgBox(ex.GetBaseException, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the recalculation for the edited column with events off, so the cell writes here do not
    ''' re-enter the handlers.
    ''' </summary>
    Private Sub spread카드매출리스트_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.EditModeOff
        If Not Me.m_bDoEvents Then Exit Sub

        Dim row As Integer
        Dim col As Integer

        Try
            Me.m_bDoEvents = False

            With Me.spread카드매출리스트.ActiveSheet
                row = .ActiveRowIndex
                col = .ActiveColumnIndex

                Select Case col
                    ' Rate and fixed fee exclude each other. Entering a rate on a row with a fixed
                    ' fee of 500 sets the fixed fee to 0 before recalculating, and the fixed fee
                    ' branch below does the reverse.
                    Case COL_LIST.카드수수료율
                        If checknull(.GetValue(row, COL_LIST.카드수수료율), "D") <> 0.0 And checknull(.GetValue(row, COL_LIST.정액수수료), "D") <> 0.0 Then
                            .SetValue(row, COL_LIST.정액수수료, 0)
                        End If
                        Call calc예정입금액수수료(row, True)    '입금예정액, 수수료
                    Case COL_LIST.정액수수료
                        If checknull(.GetValue(row, COL_LIST.카드수수료율), "D") <> 0.0 And checknull(.GetValue(row, COL_LIST.정액수수료), "D") <> 0.0 Then
                            .SetValue(row, COL_LIST.카드수수료율, 0)
                        End If
                        Call calc예정입금액수수료(row, True)    '입금예정액, 수수료
                    Case COL_LIST.입금예정액
                        Call adjust예정수수료(row, True)    '수수료
                    Case COL_LIST.입금여부, COL_LIST.폐기여부
                        '조작하지 않는다.
                    Case Else
                        '입금예정액, 수수료 이외의 항목을 수정하려는 경우 원래의 값으로 되돌린다
                        Me.spread카드매출리스트.ActiveSheet.Cells(row, col).Text = Me.m_strOldCellValue
                        MsgBox("이 값은 수정할 수 없습니다.", MsgBoxStyle.Exclamation)
                End Select
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Handles checkbox clicks. For 입금여부 it either cancels an already posted deposit or records the
    ''' new tick and updates the totals. For 폐기여부 it discards or restores the record in the database
    ''' and drops the row from the grid.
    ''' </summary>
    Private Sub spread카드매출리스트_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread카드매출리스트.ButtonClicked
        If Not Me.m_bDoEvents Then Exit Sub

        Dim b트랜젝션유지 As Boolean = False
        Dim b작업완료 As Boolean
        Dim str입금여부 As String
        Dim str폐기여부 As String
        Dim str이전입금여부 As String
        Dim str이전폐기여부 As String
        Dim str로그메시지 As String
        Dim str작업종류 As String
        Dim cls입금내역 As cls카드내역

        Try
            If Not Me.m_bDoEvents Then Exit Sub

            Me.m_bDoEvents = False

            cls입금내역 = New cls카드내역("")

            Select Case e.Column
                Case COL_LIST.입금여부
                    ' The row is read first so that m_cls카드내역 supplies the key for the stored
                    ' record lookup.
                    Call Me.getValuespread카드매출리스트(e.Row)

                    str입금여부 = Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text
                    str이전입금여부 = Trim(Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전입금여부).Text)
                    If str이전입금여부 = "" Then str이전입금여부 = "False"
                    ' Unticking a row whose stored deposit flag is True means cancelling a posted
                    ' deposit; an empty stored flag counts as False.
                    If str입금여부.ToUpper = "FALSE" And str이전입금여부.ToUpper = "TRUE" Then
                        Dim c전표 As New cls전표("")
                        Dim b수정 As Boolean

                        cls입금내역.거래일자 = Me.m_cls카드내역.거래일자
                        cls입금내역.자료종류 = Me.m_cls카드내역.자료종류
                        cls입금내역.전표번호 = Me.m_cls카드내역.전표번호
                        cls입금내역.거래처코드 = Me.m_cls카드내역.거래처코드
                        cls입금내역.카드구분 = Me.m_cls카드내역.카드구분
                        cls입금내역.카드번호 = Me.m_cls카드내역.카드번호
                        cls입금내역.ID = Me.m_cls카드내역.ID

                        b작업완료 = cls입금내역.get카드내역레코드
                        If Not b작업완료 Then Exit Try
                        ' A stored record counts as posted when its date is set, meaning the year
                        ' is not 1, and it has a related voucher number. Otherwise no branch runs
                        ' and the cell keeps its cleared tick without touching the totals.
                        If cls입금내역.거래일자.Year <> 1 And cls입금내역.관련전표번호 <> 0 Then
                            If MsgBox("이미 입금전표로 등록된 자료입니다." & vbCrLf & vbCrLf & _
                                      "입금을 취소 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then

                                If g_작업환경.b로그기록여부_일괄처리 Then
                                    Try
                                        str작업종류 = "자료갱신"
                                        str로그메시지 = "카드입금취소: [" & cls입금내역.거래일자.ToShortDateString & _
                                            ", " & CStr(cls입금내역.전표번호) & _
                                            ", " & cls입금내역.카드명 & "(" & cls입금내역.카드구분 & "," & cls입금내역.카드번호 & ")" & _
                                            ", " & cls입금내역.거래처명 & "(" & cls입금내역.거래처코드 & ")" & _
                                            ", (입금: " & cls입금내역.관련일자.ToShortDateString & _
                                            ", " & CStr(cls입금내역.관련전표번호) & ")" & _
                                            " ]"
                                        ' A failure while logging is swallowed, so it cannot stop
                                        ' the cancel.
                                        cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그메시지 & " 시작", str작업종류, "1", "", 0)
                                    Catch ex As Exception
                                    End Try
                                End If

                                ' The transaction covers reading and deleting the related deposit
                                ' voucher and resetting the card record.
                                beginTrans()
                                b트랜젝션유지 = True

                                ' The voucher to delete is found by the record's related date and
                                ' voucher number.
                                c전표.거래일자 = cls입금내역.관련일자
                                c전표.전표번호 = cls입금내역.관련전표번호
                                '전표 일괄처리
                                b수정 = c전표.read레코드()
                                If b수정 Then
                                    b수정 = c전표.delete전표2(SCR_ID, True, False)
                                End If

                                If b수정 Then
                                    '입금 전표가 없으므로 0원
                                    cls입금내역.입출금액 = 0.0
                                    cls입금내역.카드수수료 = 0.0
                                    ' Clears the link to the voucher with date 0001-01-01, number
                                    ' 0, an empty type and flag "N", which the year check above
                                    ' then treats as not posted.
                                    b수정 = cls입금내역.update입출금관련(DateTime.Parse("0001-01-01"), 0, "", "N")
                                End If

                                If b수정 Then
                                    If b트랜젝션유지 Then commitTrans()
                                    Me.spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = Color.White
                                    Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"
                                    ' When only deposited rows are listed, the cancelled row no
                                    ' longer belongs, so it is removed.
                                    If Me.chk입금.Checked Then Me.spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)

                                    If g_작업환경.b로그기록여부_일괄처리 Then str로그메시지 = str로그메시지 & " 완료"
                                Else
                                    If b트랜젝션유지 Then rollbackTrans()
                                    ' On failure the tick is restored so the grid still matches
                                    ' the database.
                                    Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"
                                    If g_작업환경.b로그기록여부_일괄처리 Then str로그메시지 = str로그메시지 & " 실패"
                                End If
                                b트랜젝션유지 = False

                                If g_작업환경.b로그기록여부_일괄처리 Then
                                    cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그메시지, str작업종류, "1", "", 0)
                                End If
                            Else
                                ' Declining the cancel puts the tick back.
                                Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"
                                Me.spread카드매출리스트.Refresh()
                            End If
                        End If
                    Else
                        ' For any other click, the new state is written back and the row is
                        ' colored; an unticked row gets its rate, expected deposit and fee cells
                        ' highlighted separately.
                        Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = str입금여부
                        If str입금여부 = "True" Then
                            Me.spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = Color.FromArgb(255, 192, 192)
                        Else
                            Me.spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = Color.White
                            Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.카드수수료율).BackColor = Color.FromArgb(255, 255, 192)
                            Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.입금예정액).BackColor = Color.FromArgb(255, 255, 192)
                            Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.예정수수료).BackColor = Color.FromArgb(255, 255, 192)
                        End If

                        ' Passing False makes the totals take or give back the row's full amounts.
                        Call calc예정입금액수수료(e.Row, False)    '입금예정액, 수수료

                        Me.spread카드매출리스트.Refresh()
                        ' Moves the active column to the rate, the first editable amount.
                        Me.spread카드매출리스트.ActiveSheet.ActiveColumnIndex = COL_LIST.카드수수료율
                    End If

                Case COL_LIST.폐기여부
                    Call Me.getValuespread카드매출리스트(e.Row)
                    ' str폐기여부 takes the row's 이전폐기여부 cell and str이전폐기여부 takes its 이전입금여부 cell;
                    ' empty cells count as "False".
                    str폐기여부 = Trim(Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전폐기여부).Text)
                    str이전폐기여부 = Trim(Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전입금여부).Text)
                    If str폐기여부 = "" Then str폐기여부 = "False"
                    If str이전폐기여부 = "" Then str이전폐기여부 = "False"

                    Dim b폐기 As Boolean = False
                    'Me.m_cls카드내역 폐기여부 값은 검색하면서 읽어왔다.
                    If Me.m_cls카드내역.폐기여부 = "Y" Then
                        b폐기 = True
                    End If

                    Dim b수정 As Boolean = False

                    Select Case b폐기
                        Case True
                            'False -> True
                            If str폐기여부 = "False" And str이전폐기여부 = "False" Then
                                '입금되지 않은 경우 확인 후 폐기
                                If MsgBox("이 자료를 폐기합니다. 그러나 폐기된 자료를 검색하여 복원할 수 있습니다." & _
                                          vbCrLf & vbCrLf & "폐기하겠습니까?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    If g_작업환경.b로그기록여부_일괄처리 Then
                                        Try
                                            str작업종류 = "자료폐기"
                                            str로그메시지 = "카드내역폐기: " & _
                                                    "[" & Me.m_cls카드내역.거래일자.ToShortDateString & _
                                                    ", " & CStr(Me.m_cls카드내역.전표번호) & _
                                                    ", " & Me.m_cls카드내역.카드명 & "(" & Me.m_cls카드내역.카드구분 & "," & Me.m_cls카드내역.카드번호 & ")" & _
                                                    ", " & Me.m_cls카드내역.거래처명 & "(" & Me.m_cls카드내역.거래처코드 & ")" & _
                                                    " ]"
                                            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그메시지 & " 시작", str작업종류, "1", "", 0)
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    ' update폐기여부 with True marks the record discarded; the outcome
                                    ' only decides the log suffix.
                                    If Me.m_cls카드내역.update폐기여부(b폐기) Then
                                        If g_작업환경.b로그기록여부_일괄처리 Then str로그메시지 = str로그메시지 & " 완료"
                                    Else
                                        If g_작업환경.b로그기록여부_일괄처리 Then str로그메시지 = str로그메시지 & " 실패"
                                    End If

                                    If g_작업환경.b로그기록여부_일괄처리 Then
                                        cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그메시지, str작업종류, "1", "", 0)
                                    End If

                                    '그리드에서 제거한다.
                                    Me.spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)
                                Else
                                    ' Declining clears the tick again, both as formula and as
                                    ' text.
                                    Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"
                                    Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text = "False"
                                    Me.spread카드매출리스트.Refresh()
                                End If
                            ElseIf str폐기여부 = "False" And str이전폐기여부 = "True" Then
                                '안내 메시지
                                MsgBox("입금된 자료는 직접 폐기할 수 없으므로 먼저 입금취소 작업을 한 후" & vbCrLf & "폐기하여 주십시오.", MsgBoxStyle.Exclamation)
                                Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"
                                Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text = "False"
                                Me.spread카드매출리스트.Focus()
                            End If

                        Case False    '폐기자료
                            'True -> False
                            If str폐기여부 = "True" Then
                                If MsgBox("이것은 폐기된 자료입니다" & vbCrLf & vbCrLf & _
                                       "복원하겠습니까?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                    If g_작업환경.b로그기록여부_일괄처리 Then
                                        Try
                                            str작업종류 = "자료복원"
                                            str로그메시지 = "카드내역복원: " & _
                                                    "[" & Me.m_cls카드내역.거래일자.ToShortDateString & _
                                                    ", " & CStr(Me.m_cls카드내역.전표번호) & _
                                                    ", " & Me.m_cls카드내역.카드명 & "(" & Me.m_cls카드내역.카드구분 & "," & Me.m_cls카드내역.카드번호 & ")" & _
                                                    ", " & Me.m_cls카드내역.거래처명 & "(" & Me.m_cls카드내역.거래처코드 & ")" & _
                                                    " ]"
                                            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그메시지 & " 시작", str작업종류, "1", "", 0)
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    If Me.m_cls카드내역.update폐기여부(b폐기) Then
                                        If g_작업환경.b로그기록여부_일괄처리 Then str로그메시지 = str로그메시지 & " 완료"
                                    Else
                                        If g_작업환경.b로그기록여부_일괄처리 Then str로그메시지 = str로그메시지 & " 실패"
                                    End If

                                    If g_작업환경.b로그기록여부_일괄처리 Then
                                        cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str로그메시지, str작업종류, "1", "", 0)
                                    End If

                                    '그리드에서 제거한다.
                                    Me.spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)
                                Else
                                    ' Declining the restore puts the tick back.
                                    Me.spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"
                                    Me.spread카드매출리스트.Refresh()
                                End If
                            End If
                    End Select
            End Select

        Catch ex As Exception
            ' Rolls back a transaction left open by an exception in the cancel path.
            If b트랜젝션유지 Then rollbackTrans()
            b트랜젝션유지 = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The radio buttons only change the sort field; the new order takes effect on the next search.
    ''' </summary>
    Private Sub rb카드번호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb카드번호.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub
            If Me.rb카드번호.Checked Then
                Me.m_str정렬필드 = "카드번호"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub rb매출일자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb매출일자.CheckedChanged
        Try
            If Not Me.m_bDoEvents Then Exit Sub
            If Me.rb매출일자.Checked Then
                Me.m_str정렬필드 = "거래일자"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        Call process닫기()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not Me.m_bDoEvents Then Exit Sub
        process검색()
    End Sub

    Private Sub chk당일입금_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk당일입금.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub
        process검색()
    End Sub

    ''' <summary>
    ''' Picking a card reloads the grid at once.
    ''' </summary>
    Private Sub cb카드번호_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb카드번호.SelectedIndexChanged
        If Not Me.m_bDoEvents Then Exit Sub
        process검색()
    End Sub

    Private Sub chk비고_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비고.CheckedChanged
        If Not Me.m_bDoEvents Then Exit Sub

        With Me.spread카드매출리스트.ActiveSheet
            .Columns(COL_LIST.비고).Visible = Me.chk비고.Checked
        End With
    End Sub

    ''' <summary>
    ''' Moves to the first row whose 거래처 or 비고 text contains the search box text and enables 다음찾기.
    ''' With an empty term InStr returns 1, so the first row matches.
    ''' </summary>
    Private Sub process찾기()
        Dim i As Integer = 0
        Dim strWord As String

        With Me.spread카드매출리스트.ActiveSheet
            Me.btn다음찾기.Enabled = False

            If .RowCount <= 0 Then Exit Sub

            strWord = Trim(Me.ed검색어.Text)
            For i = 0 To .RowCount - 1
                If InStr(Trim(.Cells(i, COL_LIST.거래처).Text), strWord) <> 0 Or InStr(Trim(.Cells(i, COL_LIST.비고).Text), strWord) <> 0 Then

                    .ActiveRowIndex = i
                    Me.btn다음찾기.Enabled = True
                    Exit Sub
                End If
            Next

            MsgBox("검색어를 거래처명에서 찾을 수 없습니다." & vbCrLf & vbCrLf & "검색어를 확인하여 주십시오.", MsgBoxStyle.Exclamation)
        End With
    End Sub

    Private Sub btn찾기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn찾기.Click
        If Not Me.m_bDoEvents Then Exit Sub
        process찾기()
    End Sub

    ''' <summary>
    ''' Continues from the row after the active one to the end without wrapping; reaching the end
    ''' shows a message and leaves 다음찾기 disabled.
    ''' </summary>
    Private Sub process다음찾기()
        Dim i As Integer = 0
        Dim strWord As String

        With Me.spread카드매출리스트.ActiveSheet
            Me.btn다음찾기.Enabled = False

            If .RowCount <= 0 Then Exit Sub

            strWord = Trim(Me.ed검색어.Text)
            For i = .ActiveRowIndex + 1 To .RowCount - 1
                If InStr(Trim(.Cells(i, COL_LIST.거래처).Text), strWord) <> 0 Or InStr(Trim(.Cells(i, COL_LIST.비고).Text), strWord) <> 0 Then
                    .ActiveRowIndex = i
                    Me.btn다음찾기.Enabled = True
                    Exit Sub
                End If
            Next

            MsgBox("검색어를 모두 찾았습니다." & vbCrLf & vbCrLf & "더이상 검색어가 없습니다.", MsgBoxStyle.Exclamation)
        End With
    End Sub

    Private Sub btn다음찾기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn다음찾기.Click
        If Not Me.m_bDoEvents Then Exit Sub
        process다음찾기()
    End Sub

    Private Sub spread카드매출리스트_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.Click

    End Sub
End Class
