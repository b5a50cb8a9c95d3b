' A Windows form for bulk-posting deposits against open-market card sales rows held in the spread
' grid. A search fills the grid from the card-history class using the filters on the panel. The
' user then ticks deposit or discard checkboxes and edits rates, fees or expected deposits, and
' running totals follow each change through hidden "previous value" columns. A settlement
' spreadsheet can be imported into the same grid. The batch action then walks every row and posts
' a deposit slip, in its own database transaction, for each ticked row that is still undeposited
' in the database. Nearly every event handler first checks the shared m_bDoEvents flag, and code
' that changes controls or cells itself clears that flag so the handlers do not fire again.
Partial Public Class OpenMarketDepositForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Column positions of the grid, from 입금여부 at 0 to 이전폐기여부 at 25. COUNT (26) sizes the field
    ''' array and the column loops. Several handlers use raw indexes that line up with this order,
    ''' for example 17 = 입금전표 and 9, 10, 11 = 정액수수료, 입금예정액, 운반비.
    ''' </summary>
    Public Enum COL_LIST As Integer
        입금여부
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
        ''' <summary>
        ''' Row key passed back to the database lookup, together with date, data kind, slip number,
        ''' customer code and card fields.
        ''' </summary>
        ID
        이전카드매출액
        이전입금예정액
        이전예정수수료
        이전입금여부
        이전폐기여부
        ''' <summary>
        ''' Kept last so that its value equals the number of real columns.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Passed to every data class and logger, used in the Excel file name, and turned into the
    ''' screen number for the permission lookup.
    ''' </summary>
    Public Const SCR_ID As String = "2032-오픈마켓 일괄입금"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when initialisation throws during Load, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' One database field name per grid column, in COL_LIST order, giving 26 entries to match
    ''' COL_LIST.COUNT. Blank entries sit at the 운반비, 입금예정액합계 and all five 이전 columns. 매출전표 reads
    ''' the "전표번호" field and 전표종류 reads "관련전표종류".
    ''' </summary>
    Private str카드매출FieldArray() As String = New String(COL_LIST.COUNT - 1) {"입금여부", "폐기여부", "카드사", "거래은행", "거래일자", "거래처", "비고", "거래금액", "카드수수료율", "정액수수료", "입금예정액", "", "예정수수료", "", "입금액", "수수료", "입금일자", "입금전표", "전표번호", "관련전표종류", "ID", "", "", "", "", ""}


    ''' <summary>
    ''' Holds the grid row most recently read by getValuespread카드매출리스트. Later steps read their keys
    ''' and amounts from it, so it must be refreshed for the right row first.
    ''' </summary>
    Private m_cls카드내역 As New cls카드내역(SCR_ID)
    Private m_cls매입매출장 As New cls매입매출장(SCR_ID)
    ''' <summary>
    ''' Used only by the settlement import, which writes into both this grid and the settlement
    ''' form's grid.
    ''' </summary>
    Private m_매출주문서 As New cls오픈마켓매출주문서(SCR_ID)
    ''' <summary>
    ''' A single slip object that the batch loop refills and writes for each qualifying row.
    ''' </summary>
    Private m_전표 As New cls전표("")
    Private m_계정일계 As New cls계정일계("")
    ''' <summary>
    ''' Search criteria filled by get검색조건 before each load. After the load, set검색결과 reads the row
    ''' count and amount totals back from it.
    ''' </summary>
    Private m_검색조건 As New cls카드내역검색조건

    ''' <summary>
    ''' Sort field copied into the criteria on each search. The radio buttons only change this
    ''' value, so a new order takes effect on the next search.
    ''' </summary>
    Private m_str정렬필드 As String = "카드번호"

    ' 합계금액
    Private m_d카드매출액합계 As Double = 0
    ''' <summary>
    ''' These four running totals are reset to zero after every search. Checkbox and edit handlers
    ''' then adjust them row by row, while calc입금예정액합계 rebuilds them from all rows.
    ''' </summary>
    Private m_d입금예정액합계 As Double = 0
    Private m_d운반비합계 As Double = 0
    Private m_d예정수수료합계 As Double = 0

    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Re-entrancy guard. It is False during load, searches, the batch loop and cell edits, so
    ''' grid, checkbox, date and toolbar events raised by the code's own changes return at once.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_strExcelFile As String = ""

    ''' <summary>
    ''' Lets the Activated handler maximise the window, set the IME mode and focus the search box
    ''' only on the first activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Cell text saved when editing starts on a column that may not be changed, so EditModeOff can
    ''' put it back.
    ''' </summary>
    Private m_strOldCellValue As String

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    ' spread카드매출리스트 초기화
    Private Sub initSpread카드매출리스트()
        ' Every column first gets a non-wrapping text type and is made sortable. The number and
        ' checkbox types assigned below replace that type for the columns they name, because the
        ' last assignment wins.
        spread카드매출리스트.AllowEditOverflow = True

        ' Text 타입 설정
        Dim txt As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType

        txt.WordWrap = False
        spread카드매출리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = txt

        Dim i As Integer

        For i = 0 To COL_LIST.COUNT - 1
            spread카드매출리스트.ActiveSheet.Columns(i).CellType = txt
            spread카드매출리스트.ActiveSheet.Columns(i).AllowAutoSort = True
            spread카드매출리스트.ActiveSheet.Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
            spread카드매출리스트.ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Next i

        '금액 타입 설정

        Dim num As New FarPoint.Win.Spread.CellType.NumberCellType

        ' Amount columns share one number type set up with argument 0, while the rate column gets
        ' its own type with argument 4.
        cls공통.setNumCellValue(num, 0)

        ' Index 17 is COL_LIST.입금전표 in enum order.
        spread카드매출리스트.ActiveSheet.Columns(17).CellType = num

        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.거래금액).CellType = num
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.정액수수료).CellType = num
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금예정액).CellType = num
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.운반비).CellType = num
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.예정수수료).CellType = num
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금예정액합계).CellType = num
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금액).CellType = num
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.수수료).CellType = num

        Dim num2 As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue(num2, 4)
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.카드수수료율).CellType = num2

        ' CheckBox 타입 설정
        Dim chk As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        ' Two-state checkboxes, so a cell's text is read as "True" or "False", and the deposit and
        ' discard logic compares against exactly those strings.
        chk.ThreeState = False

        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금여부).CellType = chk
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.폐기여부).CellType = chk
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.폐기여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

        ' Column Visible 설정
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.입금예정액합계).Visible = False
        ' The hidden columns carry the running-total text, the slip kind and the five 이전 snapshots
        ' that the delta calculations compare against.
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.전표종류).Visible = False

        Dim num3 As New FarPoint.Win.Spread.CellType.NumberCellType
        num3.DecimalPlaces = 0
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.ID).CellType = num3

        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전카드매출액).Visible = False
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전입금예정액).Visible = False
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전예정수수료).Visible = False
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전입금여부).Visible = False
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.이전폐기여부).Visible = False

        ' Follows the 비고 checkbox at start-up, and chk비고_CheckedChanged keeps it in step
        ' afterwards.
        spread카드매출리스트.ActiveSheet.Columns(COL_LIST.비고).Visible = chk비고.Checked

        cls공통.spread키재정의(spread카드매출리스트, False)
    End Sub

    ' 검색옵션 초기화
    Private Sub initDialogItems()
        ' Setting the date picker raises ValueChanged. The handler returns early because Load has
        ' already cleared m_bDoEvents.
        dt거래일자.Value = G_작업환경.작업일자
        chk샵킬러사용.Checked = G_작업환경.오픈마켓매출관리_샵킬러_사용여부
        ' The default range starts at the date that DatabaseManager's cls기준일자종류.전기1월 converts to,
        ' and ends at the working date.
        dt시작일자.Value = CDate(DatabaseManager.cls기준일자종류.전기1월)
        dt종료일자.Value = G_작업환경.작업일자
        ed검색어.Text = ""
        lb자료개수.Text = ""
        lb미입금액.Text = ""
        spread카드매출리스트.ActiveSheet.RowCount = 0
        StatusBar2.Panels.Item(0).Text = ""
        ' Fills the card combobox with sales-type cards. Its "구분 + 번호" text is split apart again
        ' in get검색조건.
        G_작업환경.load카드리스트(cb카드번호, cls카드구분.판매)
    End Sub

    ' 검색옵션 취득
    Private Sub get검색조건()
        ' 오픈마켓 검색옵션
        m_검색조건.b오픈마켓 = True
        ' The 당일입금, 전체, 입금 and 폐기 checkboxes are copied as they stand. The three checkbox handlers
        ' keep 전체, 입금 and 폐기 mutually exclusive.
        m_검색조건.b당일입금 = chk당일입금.Checked
        m_검색조건.b전체 = chk전체.Checked
        m_검색조건.b입금 = chk입금.Checked
        m_검색조건.b폐기 = chk폐기.Checked
        m_검색조건.정렬필드 = m_str정렬필드

        ' 일자지정
        If m_검색조건.b당일입금 Then
            ' In same-day mode only the start date is taken from the transaction-date picker. 종료일자
            ' is not assigned, so it keeps whatever the criteria object last held.
            m_검색조건.시작일자 = dt거래일자.Value
        Else
            m_검색조건.시작일자 = dt시작일자.Value
            m_검색조건.종료일자 = dt종료일자.Value
        End If

        ' 검색어 지정
        m_검색조건.카드구분 = cls공통.getSplitValue(Trim(cb카드번호.Text), 0)
        ' The card text is split by position: index 0 gives the card type and index 1 the card
        ' number.
        m_검색조건.카드번호 = cls공통.getSplitValue(Trim(cb카드번호.Text), 1)
        m_검색조건.검색어 = Trim(ed검색어.Text)
    End Sub

    ' 합계금액 초기화
    Private Sub init합계금액()
        m_d카드매출액합계 = 0
        m_d입금예정액합계 = 0
        m_d운반비합계 = 0
        m_d예정수수료합계 = 0
    End Sub

    ' 합계금액 출력
    Private Sub display합계금액()
        ed카드매출액합계.Text = G_작업환경.format_internal(m_d카드매출액합계)
        ed입금예정액합계.Text = G_작업환경.format_internal(m_d입금예정액합계)
        ed운반비합계.Text = G_작업환경.format_internal(m_d운반비합계)
        ' The combined field shows expected deposit plus shipping, for example 96,500 + 2,500 =
        ' 99,000.
        ed입금예정액운반비총계.Text = G_작업환경.format_internal(m_d입금예정액합계 + m_d운반비합계)
        ed예정수수료합계.Text = G_작업환경.format_internal(m_d예정수수료합계)
    End Sub

    ' 검색결과 초기화
    Private Sub init검색결과()
        lb자료개수.Text = ""
        lb미입금액.Text = ""
        lb입금액.Text = ""
        lb실입금액.Text = ""
    End Sub
    ' 검색결과 출력
    Private Sub set검색결과()
        ' Count and amounts come from the criteria object after the loader has run, not from the
        ' grid.
        lb자료개수.Text = Format(m_검색조건.n자료개수, "#,##0") & "개"
        lb미입금액.Text = G_작업환경.format_internal(m_검색조건.d미입금액) & "원"
        lb입금액.Text = G_작업환경.format_internal(m_검색조건.d입금액) & "원"
        lb실입금액.Text = G_작업환경.format_internal(m_검색조건.d실입금액) & "원"
    End Sub

    ' 입금예정액합계 값 업데이트
    Private Sub calc입금예정액합계()
        Dim d As Double = 0
        Dim i As Integer
        With spread카드매출리스트.ActiveSheet

            m_d카드매출액합계 = 0
            m_d입금예정액합계 = 0
            m_d운반비합계 = 0
            m_d예정수수료합계 = 0
            For i = 0 To .RowCount - 1
                ' Sums every row, ticked or not, straight from the cell text. The 이전 snapshot
                ' columns are not touched, which is why the 운반비 edit and the import call this
                ' rather than the delta logic.
                d = CDbl(cls공통.checknull(.Cells(i, COL_LIST.입금예정액).Text, "D"))
                m_d입금예정액합계 += d
                m_d운반비합계 += CDbl(cls공통.checknull(.Cells(i, COL_LIST.운반비).Text, "D"))
                m_d예정수수료합계 += CDbl(cls공통.checknull(.Cells(i, COL_LIST.예정수수료).Text, "D"))
                '매출 중에서는 입금예정액이 0일것을 제외
                If d <> 0 Then
                    ' A sale only counts toward the card-sales total when its expected deposit is
                    ' nonzero. A 10,000 row showing 0 expected adds to no total here.
                    m_d카드매출액합계 += CDbl(cls공통.checknull(.Cells(i, COL_LIST.거래금액).Text, "D"))
                End If
            Next

        End With
        display합계금액()
    End Sub


    ' spread카드매출리스트 출력
    Private Function displayspread카드매출리스트() As Boolean
        ' Returns True unless the loader reports failure or an exception occurs. A failed load
        ' skips the result labels but still resets the totals and the cursor below.
        displayspread카드매출리스트 = True
        Try

            ' Turned off so the LeaveCell and other events raised while the grid is refilled are
            ' ignored. It is turned back on at the end whatever the outcome.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            get검색조건()
            init검색결과()
            displayspread카드매출리스트 = m_cls카드내역.loadSpread카드매출리스트2032(spread카드매출리스트, str카드매출FieldArray, COL_LIST.COUNT, m_검색조건)
            If displayspread카드매출리스트 = False Then Exit Try

            ' Fallback for a search typed with the IME in the wrong mode. When nothing matched and
            ' the term has no Hangul, the term is converted with cls공통.CHangul and the load runs
            ' once more.
            If spread카드매출리스트.ActiveSheet.RowCount <= 0 And _
                cls공통.한글문자포함(m_검색조건.검색어) = False Then
                Dim modified검색어 As String = cls공통.CHangul(m_검색조건.검색어)

                m_검색조건.검색어 = modified검색어
                displayspread카드매출리스트 = m_cls카드내역.loadSpread카드매출리스트2032(spread카드매출리스트, str카드매출FieldArray, COL_LIST.COUNT, m_검색조건)
                If displayspread카드매출리스트 = False Then Exit Try
                If spread카드매출리스트.ActiveSheet.RowCount > 0 Then
                    ' The converted term replaces the textbox text, and the IME is switched to
                    ' Hangul, only when the retry finds rows. Otherwise the criteria keep the
                    ' converted term while the textbox keeps the original.
                    ed검색어.Text = modified검색어
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                End If
            End If
            set검색결과()

            If spread카드매출리스트.ActiveSheet.RowCount > 0 Then
                spread카드매출리스트.ActiveSheet.ActiveRowIndex = 0
                ' Selects row 0 and loads it into m_cls카드내역, so the status bar shows its 비고
                ' straight after a search.
                getValuespread카드매출리스트(0)
                setValueDialogItems(m_cls카드내역)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            displayspread카드매출리스트 = False

            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Totals always start from zero after a search. Only rows whose deposit box is ticked
        ' afterwards are added by the checkbox handler.
        init합계금액()
        display합계금액()
        If spread카드매출리스트.ActiveSheet.RowCount > 0 Then
            spread카드매출리스트.Focus()
        End If
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Function

    ' display 상품상세
    Private Sub display상품상세()
    End Sub

    ' spread상품리스트 출력
    Private Function displaySpread상품리스트() As Boolean
        displaySpread상품리스트 = True
    End Function

    ' Spread 내역 취득
    Private Sub getValuespread카드매출리스트(ByVal row As Integer)
        Dim strValue As String

        With m_cls카드내역
            ' A checked checkbox reads as the text "True". Any other text, including an empty
            ' cell, becomes "N".
            strValue = cls공통.checknull(Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text), "S")
            If strValue = "True" Then
                .입출금여부 = "Y"
            Else
                .입출금여부 = "N"
            End If
            strValue = cls공통.checknull(Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.폐기여부).Text), "S")
            If strValue = "True" Then
                .폐기여부 = "Y"
            Else
                .폐기여부 = "N"
            End If

            strValue = Trim(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래일자).Text, "S"))
            ' When a row has no date, the slip number and kind are cleared, but .거래일자 keeps the
            ' value from the row read before.
            If strValue <> "" Then
                .거래일자 = DateTime.Parse(strValue)
                .전표번호 = CInt(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.매출전표).Text, "N"))
                .전표종류 = Trim(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.전표종류).Text, "S"))
            Else
                .전표번호 = 0
                .전표종류 = ""
            End If

            .자료종류 = "0"
            strValue = Trim(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래처).Text, "S"))
            ' Customer text is split so that index 0 is the name and index 1 the code.
            .거래처코드 = cls공통.getSplitValue(strValue, 1)
            .거래처명 = cls공통.getSplitValue(strValue, 0)
            .비고 = spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.비고).Text

            .카드거래종류 = cls카드거래종류.거래

            strValue = Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드사).Text)
            ' Card-company text splits into name (0), type (1) and number (2). The batch step
            ' needs the number to be nonempty.
            .카드명 = cls공통.getSplitValue(strValue, 0)
            .카드구분 = cls공통.getSplitValue(strValue, 1)
            .카드번호 = cls공통.getSplitValue(strValue, 2)
            strValue = Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래은행).Text)
            .거래은행명 = cls공통.getSplitValue(strValue, 0)

            .거래금액 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"))
            .정액수수료 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.정액수수료).Text, "D"))
            .카드수수료율 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드수수료율).Text, "D"))
            ' The grid's expected deposit becomes 입출금액 and its expected fee becomes 카드수수료. The
            ' batch slip and the cancel path read those two properties.
            .입출금액 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D"))
            .카드수수료 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text, "D"))
            .운반비 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.운반비).Text, "D"))

            ' The row ID is converted as a number, so a blank cell passes through checknull with
            ' "N" before CInt.
            .ID = CInt(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.ID).Text, "N"))
        End With
    End Sub

    ' 설정
    Private Sub setToolTips()
        ToolTip1.SetToolTip(btn검색, "검색어를 검색합니다. 검색대상 항목은 카드번호, 적요, 비고," & vbCrLf & "거래처코드, 카드명, 은행명, 거래처명, 상호입니다.")
        ToolTip1.SetToolTip(btn찾기, "검색어를 찾아 해당 위치로 이동합니다. 검색대상 항목은 거래처명 및 비고입니다.")
        ToolTip1.SetToolTip(btn다음찾기, "찾기 작업을 계속합니다. 검색대상 항목은 거래처명 및 비고입니다.")
    End Sub

    Private Sub setAuthority()
        ' Both actions start disabled. A permission record that cannot be read leaves them
        ' disabled, and process일괄처리 and process엑셀저장 both return at once while their button is
        ' disabled.
        Dim b As Boolean = False

        btn일괄처리.Enabled = b
        btn엑셀저장.Enabled = b

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = G_작업환경.작업자아이디

            If .read사용권한레코드() = False Then
                Exit Sub
            End If

            If .have거부권한() Then
                ' The exception goes up through initForms to the Load handler, which reports it,
                ' sets m_b오류발생 and closes the form.
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If

            ' Any one of the all, add, modify or discard rights enables both batch processing and
            ' Excel export.
            If .have모든권한() Or .have추가권한() Or .have수정권한() Or .have폐기권한() Then
                btn일괄처리.Enabled = True
                btn엑셀저장.Enabled = True
            End If
        End With
    End Sub

    ' Form 초기화
    Public Sub initForms()
        cls공통.set윈도우제목(Me, Me.Text)
        ' Permissions are checked before the grid and panel are set up, so a denied user never
        ' triggers the first search.
        setAuthority()
        setToolTips()
        pnl검색조건.BackColor = G_작업환경.검색조건_배경색상
        initSpread카드매출리스트()
        initDialogItems()

        ' Initial search with the default criteria. Its closing step switches m_bDoEvents back on
        ' before Load does the same.
        displayspread카드매출리스트()
    End Sub

    ' Dialog Items 값 설정
    Private Sub setValueDialogItems(ByVal 내역 As cls카드내역)
        ' Writes the row's 비고 into the first status-bar panel when a panels collection exists,
        ' otherwise into the bar's own text.
        If Not (StatusBar2.Panels Is Nothing) Then
            StatusBar2.Panels.Item(0).Text = 내역.비고
        Else
            StatusBar2.Text = 내역.비고
        End If
    End Sub

    ' 일괄입금
    Private Sub process일괄입금()
        Dim frm As New ProgressForm
        Dim ofd As New OpenFileDialog
        Dim b성공적 As Boolean = True
        Dim frm2033_1 As New SettlementForm
        Dim nTotalCnt As Integer = 0
        Dim nFoundCnt As Integer = 0
        Dim nNotFoundCnt As Integer = 0

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Only .xls files are offered. Cancelling the dialog leaves through the Try, which
            ' still hides the progress form and restores the cursor.
            ofd.Filter = "엑셀파일 (*.xls)|*.xls"
            ofd.Title = "오픈마켓 정산 엑셀파일 선택"

            If ofd.ShowDialog() <> DialogResult.OK Then Exit Try

            frm.setMsg("오픈마켓 정산자료를 가져오는 중입니다." & vbCrLf & "가져오기가 완료될 때까지 기다려주십시오.", False, False)
            frm.Show()
            Application.DoEvents()

            frm2033_1.ScreenId = "2033-오픈마켓 정산자료"
            ' The settlement form is shown first so that its grid can receive the imported rows
            ' next to this form's grid.
            frm2033_1.Show()

            '=======================================================
            ' 출고주문서 일괄처리
            '=======================================================
            b성공적 = m_매출주문서.importHTML_정산(frm, True, frm2033_1.spread, Me.spread카드매출리스트, ofd.FileName, Me.dt거래일자.Value, 0, 5, 6, 7, 8, 10, 12, 11 _
                                  , nTotalCnt, nFoundCnt, nNotFoundCnt _
                                  )
            ' The import writes values straight into this grid, so all four totals are rebuilt
            ' from every row rather than adjusted by deltas.
            calc입금예정액합계()

            ' Counts returned by reference from the import are shown on the settlement form as
            ' total, found and not-found.
            frm2033_1.edTotalCnt.Text = Format(nTotalCnt, "#,##0")
            frm2033_1.edFoundCnt.Text = Format(nFoundCnt, "#,##0")
            frm2033_1.edNotFoundCnt.Text = Format(nNotFoundCnt, "#,##0")

        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try
        ' Hidden rather than closed, after success and after an error alike.
        frm.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ' 일괄처리
    Private Sub process일괄처리()
        Dim i As Integer
        Dim cnt_total As Integer = 0
        Dim cnt_ok As Integer = 0
        Dim cnt_no As Integer = 0

        Dim b트랜잭션중 As Boolean = False

        ' Checked before any state is changed, so F12 or a toolbar click by a user without rights
        ' does nothing.
        If btn일괄처리.Enabled = False Then Exit Sub

        Dim str바로전표로그 As String
        Dim strLogMessage As String

        Dim cls자동분개 As New cls자동분개

        ' 원래 설정되어 있던 전표로그기록여부를 재작성하지 않기 위해 백업해 둔다.
        Dim b로그기록여부_전표상세 As Boolean = G_작업환경.b로그기록여부_전표상세

        Dim cls은행 As New cls은행계좌내역(SCR_ID)
        Dim cls임시카드 As New cls카드내역(SCR_ID)

        Try
            m_bDoEvents = False
            btn일괄처리.Pushed = True
            Me.Cursor = Cursors.WaitCursor
            ' Detailed slip logging is switched off for the whole batch. The saved value is put
            ' back at no_item on every exit path, including the empty-grid GoTo.
            G_작업환경.b로그기록여부_전표상세 = False

            cnt_total = spread카드매출리스트.ActiveSheet.RowCount

            If cnt_total <= 0 Then
                MsgBox("처리할 자료가 선택되지 않았습니다", MsgBoxStyle.Information)
                GoTo no_item
            End If

            Dim cls카드 As New cls카드내역("")
            Dim b성공적 As Boolean
            Dim Cls거래처 As New cls거래처마스터(SCR_ID)

            For i = 0 To cnt_total - 1
                ' Moving the active row and pumping messages shows progress. LeaveCell is ignored
                ' because m_bDoEvents is False.
                spread카드매출리스트.ActiveSheet.ActiveRowIndex = i
                Application.DoEvents()
                getValuespread카드매출리스트(i)

                ' 해당 카드내역 읽기
                cls카드.거래일자 = m_cls카드내역.거래일자
                cls카드.자료종류 = m_cls카드내역.자료종류
                cls카드.전표번호 = m_cls카드내역.전표번호
                cls카드.거래처코드 = m_cls카드내역.거래처코드
                cls카드.카드구분 = m_cls카드내역.카드구분
                cls카드.카드번호 = m_cls카드내역.카드번호
                ' The database record is found by the same keys the grid row carries, so the check
                ' below compares the grid tick with the stored state.
                cls카드.ID = m_cls카드내역.ID

                ' A lookup failure ends the whole loop. The remaining rows are left unprocessed
                ' and that row is not counted in cnt_no.
                If cls카드.get카드내역레코드() = False Then Exit For

                ' A slip is posted only when the row has a card number, its deposit box is ticked
                ' and the database still shows it undeposited. Rows already deposited are skipped,
                ' so running the batch again does not post them twice.
                If m_cls카드내역.카드번호 <> "" And m_cls카드내역.입출금여부 = "Y" And cls카드.입출금여부 = "N" Then

                    '---------------------------------------------------
                    ' 전표 설정
                    '---------------------------------------------------
                    With m_전표
                        .거래일자 = Me.dt거래일자.Value
                        .전표번호 = 0
                        .전표종류 = cls전표종류.입금
                        .전표종류명 = cls전표종류명.입금
                        .이전거래일자 = Now
                        .이전전표번호 = 0
                        .이전전표종류 = ""
                        .거래처코드 = cls카드.거래처코드
                        ' Customer name is copied from the database record before the summary line
                        ' below reads m_전표.거래처명, so this order must be kept.
                        .거래처명 = cls카드.거래처명
                        .고객담당자 = ""
                        .지불방법 = 0
                        .카드사코드 = cls카드.거래처코드
                        .계정코드 = cls계정코드.미수금
                        .계정명 = "미수금"
                        .적요 = "입금: " & m_cls카드내역.카드명 & "[" & m_cls카드내역.카드구분 & "," & m_cls카드내역.카드번호 & "]"
                        .적요 &= "에서 미수금 입금 [카드매출처=" & m_전표.거래처명 & "]"
                        .운반비 = m_cls카드내역.운반비
                        .운반비부담 = "8"
                        .매출원가 = 0
                        .부가세 = 0
                        ' Slip total is expected deposit plus expected fee. For 97,000 deposited
                        ' with a 3,000 fee, total and supply value are 100,000 and the bank amount
                        ' is 97,000.
                        .합계금액 = m_cls카드내역.입출금액 + m_cls카드내역.카드수수료
                        .공급가액 = .합계금액
                        .현금금액 = 0
                        .외상금액 = 0
                        .은행금액 = m_cls카드내역.입출금액
                        .계좌번호 = cls카드.계좌번호
                        .카드거래종류 = cls카드거래종류.입출금
                        .카드금액 = 0
                        .카드구분 = m_cls카드내역.카드구분
                        .카드번호 = m_cls카드내역.카드번호
                        .카드수수료율 = m_cls카드내역.카드수수료율
                        .카드수수료 = m_cls카드내역.카드수수료
                        .어음금액 = 0
                        .어음번호 = ""
                        ' VAT is set to 0 just above, so this branch always sets the VAT rate to 0
                        ' here.
                        If .부가세 <> 0 Then
                            .부가세율 = 10
                        Else
                            .부가세율 = 0
                        End If

                        .상대계정코드 = ""
                        .상대계정금액 = 0
                        .비고 = "카드일괄입금:" & m_cls카드내역.거래일자.ToShortDateString & "," & m_cls카드내역.전표번호
                        .비고 &= m_cls카드내역.비고

                        .등록일자 = Now
                        .등록자 = G_작업환경.작업자아이디
                        .최종수정일자 = Now
                        .최종수정자 = ""
                        .폐기여부 = "N"
                    End With

                    b성공적 = False

                    Try
                        ' 일괄처리 전표 로그기록 여부 판단하여 로그 생성
                        If G_작업환경.b로그기록여부_일괄처리 Then
                            str바로전표로그 = "자료일괄처리"
                            strLogMessage = "카드일괄입금: " & m_cls카드내역.거래일자.ToShortDateString & "," & m_cls카드내역.전표번호
                            strLogMessage &= ", [" & m_cls카드내역.카드명 & "(" & m_cls카드내역.카드구분 & "," & m_cls카드내역.카드번호 & ")]"
                            strLogMessage &= ", [" & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                            cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage, str바로전표로그, "1", "", 0)
                        End If

                        ' 트랜잭션 시작
                        DatabaseManager.beginTrans()
                        ' From here until commit, every step that fails leaves through Exit Try
                        ' with b트랜잭션중 still True and b성공적 False. The check after this inner Try
                        ' then rolls back.
                        b트랜잭션중 = True

                        ' 전표/계좌내역/카드내역 레코드 추가
                        m_전표.전표번호 = 0
                        If m_전표.write전표레코드(SCR_ID, m_전표, DatabaseManager.cls기록종류.추가) = False Then Exit Try
                        If G_작업환경.b단일계좌사용 = False Then
                            If cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then Exit Try
                        End If
                        If G_작업환경.b단일카드사용 = False Then
                            If cls카드내역.write전표2카드내역임시레코드(m_전표, _
                                                            DatabaseManager.cls기록종류.추가 _
                                                         , m_cls카드내역.거래일자 _
                                                         , m_cls카드내역.전표번호 _
                                                         , m_cls카드내역.전표종류 _
                                                         , "Y") = False Then Exit Try
                        End If

                        ' 자동분개
                        If cls자동분개.전표관련자료기록(SCR_ID, m_전표, True) = False Then
                            ' On MySQL the rows already written are also deleted explicitly before
                            ' leaving. Each later failure point deletes one more group (slip,
                            ' slip-related, then customer-related) in the order they were written.
                            If G_작업환경.DB종류 = "MYSQL" Then
                                m_전표.delete전표레코드(SCR_ID, False)
                            End If
                            Exit Try
                        End If

                        If cls자동분개.거래처관련자료기록(SCR_ID, m_전표) = False Then
                            If G_작업환경.DB종류 = "MYSQL" Then
                                m_전표.delete전표레코드(SCR_ID, False)
                                cls자동분개.전표관련자료삭제(SCR_ID, m_전표, True)
                            End If
                            Exit Try
                        End If

                        ' 무결성 유지
                        If m_전표.무결성검사() = False Then
                            If G_작업환경.DB종류 = "MYSQL" Then
                                m_전표.delete전표레코드(SCR_ID, False)
                                cls자동분개.전표관련자료삭제(SCR_ID, m_전표, True)
                                cls자동분개.거래처관련자료삭제(SCR_ID, m_전표)
                            End If
                            Exit Try
                        End If

                        ' Marks the card record as deposited and links it to the new slip date,
                        ' number and kind. This is what makes the row fail the 입출금여부 = "N" test on
                        ' any later batch run.
                        If m_cls카드내역.update입출금관련(m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, "Y") = False Then
                            If G_작업환경.DB종류 = "MYSQL" Then
                                m_전표.delete전표레코드(SCR_ID, False)
                                cls자동분개.전표관련자료삭제(SCR_ID, m_전표, True)
                                cls자동분개.거래처관련자료삭제(SCR_ID, m_전표)
                            End If
                            Exit Try
                        End If

                        ' Temporary bank and card rows are written only when several accounts or
                        ' cards are in use, and only then are they removed before commit.
                        If G_작업환경.b단일계좌사용 = False Then
                            cls은행.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                        End If
                        If G_작업환경.b단일카드사용 = False Then
                            cls임시카드.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                        End If

                        If b트랜잭션중 = True Then
                            DatabaseManager.commitTrans()
                        End If

                        b트랜잭션중 = False
                        b성공적 = True
                        cnt_ok += 1

                    Catch ex As Exception
                        ' An exception rolls back the current row only. The loop then moves on to
                        ' the next row, and the row is counted as failed below.
                        b성공적 = False
                        If b트랜잭션중 = True Then
                            DatabaseManager.rollbackTrans()
                        End If
                        b트랜잭션중 = False
                        Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
                    End Try

                    ' 트랜잭션이 시작되어 있는 상태에서 실패가 리턴되면 롤백을 실행

                    If b트랜잭션중 = True And b성공적 = False Then
                        DatabaseManager.rollbackTrans()
                    End If
                    b트랜잭션중 = False


                    If b성공적 = False Then
                        cnt_no += 1
                    End If

                    If G_작업환경.b로그기록여부_일괄처리 Then
                        strLogMessage = "카드일괄입금: " & m_cls카드내역.거래일자.ToShortDateString & "," & m_cls카드내역.전표번호

                        strLogMessage &= ", [" & m_cls카드내역.카드명 & "(" & m_cls카드내역.카드구분 & "," & m_cls카드내역.카드번호 & ")]"
                        strLogMessage &= ", [" & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"

                        If b성공적 Then
                            strLogMessage &= " 완료"
                        Else
                            strLogMessage &= " 실패"
                        End If

                        cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage, str바로전표로그, "1", "", 0)
                    End If
                End If
            Next
            ' The grid is searched again only when every attempted row succeeded. After any
            ' failure the grid is kept as it is and the warning below is shown.
            If cnt_no = 0 Then
                process검색()
            End If

        Catch ex As Exception
            If b트랜잭션중 = True Then
                DatabaseManager.rollbackTrans()
            End If
            b트랜잭션중 = False

            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

' Also reached after an exception in the outer Try, so the log flag, cursor and button state are
' always restored.
no_item:
        G_작업환경.b로그기록여부_전표상세 = b로그기록여부_전표상세
        Me.Cursor = Cursors.Default
        btn일괄처리.Pushed = False

        If cnt_no > 0 Then
            MsgBox("일괄처리 중 오류가 발생되어 처리되지 않은 자료가 있습니다." & vbCrLf & _
                   vbCrLf & _
                   "일괄처리 작업을 다시 시도하여 주시기 바랍니다." & _
                   vbCrLf & _
                   vbCrLf, 64)
        End If

        m_bDoEvents = True
    End Sub

    ' 검색
    Private Sub process검색()
        G_작업환경.화면보호기_시작시간 = Now
        displayspread카드매출리스트()
    End Sub

    ' 엑셀로 저장
    Private Sub process엑셀저장()
        Dim i As Integer
        Dim strFilePath As String
        Dim strMsg As String

        Try
            If btn엑셀저장.Enabled = False Then Exit Sub

            If G_작업환경.환경설정.valid인증키(G_작업환경) = False Then
                If G_작업환경.인증키 = "" Then
                    strMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    strMsg = "잘못된 인증키입니다." & vbCrLf & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If

                Throw New Exception(strMsg)
            End If

            ' The file name is the output folder, the screen ID and today's short date string,
            ' with the .xls extension.
            strFilePath = G_작업환경.출력문서폴더 & "\" & SCR_ID & Now.ToShortDateString & ".xls"
            With spread카드매출리스트
                For i = 0 To .Sheets.Count - 1
                    ' Protection is removed from every sheet before SaveExcel. Only custom column
                    ' headers are written with the data.
                    .Sheets(i).Protect = False
                Next
            End With
            spread카드매출리스트.SaveExcel(strFilePath, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub

    ' dialog 닫기
    Private Sub process닫기()
        Me.Close()
    End Sub

    Private Sub OpenMarketDepositForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing, Deactivate and Activated all report this screen's work state with an empty
        ' status string.
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub OpenMarketDepositForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub OpenMarketDepositForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Mouse movement, searches, cell changes and activation all reset the shared screen-saver
        ' start time.
        G_작업환경.화면보호기_시작시간 = Now
    End Sub

    ' 창 활성일때(화면에 표시될 때.. 제일 마지막에 실행)
    Private Sub OpenMarketDepositForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        G_작업환경.화면보호기_시작시간 = Now
        Try
            If m_bFirstRun Then

                ' 창 최대화
                cls공통.setMaximize(Me)
                ' 한글입력 가능
                If G_작업환경.b한글IME Then
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                Else
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Alpha
                End If

                ' Focus
                ed검색어.Focus()

                m_bFirstRun = False
            End If
            cls작업상태.update작업상태(SCR_ID, "")
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 창 처음 열때.. 제일 처음에 실행
    Private Sub OpenMarketDepositForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared before initForms so that the controls initDialogItems sets (date picker, shop
        ' checkbox) do not run their handlers.
        m_bDoEvents = False

        Try

            initForms()

        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            ' A failed initialisation closes the form at once. m_b오류발생 is set first so the caller
            ' can see what happened.
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub


    ' 키 처리
    Private Sub OpenMarketDepositForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Form-level keys: Ctrl+F and F3 go to the search box, F12 runs the batch and Escape
            ' closes. F5 search is handled only by the grid and search-box handlers.
            Select Case e.KeyValue()
                Case Keys.F
                    If e.Control Then
                        ' 검색어로 포커스 이동
                        ed검색어.Focus()
                    End If
                Case Keys.F3
                    ' 검색어로 포커스 이동
                    ed검색어.Focus()
                Case Keys.F12
                    ' 일괄처리
                    process일괄처리()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub


    ' ToolBar Click
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            If m_bDoEvents = False Then Exit Sub

            ' Dispatches on the button's Tag string. A tag that matches no case is ignored.
            Select Case e.Button.Tag
                Case "일괄처리"
                    process일괄처리()
                Case "일괄입금"
                    process일괄입금()

                Case "엑셀저장"
                    process엑셀저장()
                Case "닫기"
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    'Spread Event
    Private Sub spread카드매출리스트_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread카드매출리스트.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub
            G_작업환경.화면보호기_시작시간 = Now
            Me.Cursor = Cursors.WaitCursor
            ' Keeps m_cls카드내역 and the status bar in step with the row being entered, using
            ' e.NewRow rather than the row being left.
            getValuespread카드매출리스트(e.NewRow)
            setValueDialogItems(m_cls카드내역)
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    'DateTimePicker value changed
    Private Sub dt거래일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        ' The picked date is written back to the global working date, which initDialogItems reads
        ' the next time the form opens.
        G_작업환경.작업일자 = dt거래일자.Value
        ' The date is a search filter only in same-day mode. Otherwise it sets the batch slip date
        ' and the import date without a new search.
        If chk당일입금.Checked Then
            process검색()
        End If
    End Sub

    ' KeyDowm
    Private Sub spread카드매출리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread카드매출리스트.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue()
                Case Keys.F
                    If e.Control Then
                        ' 검색어로 포커스 이동
                        ed검색어.Focus()
                    End If
                Case Keys.F3
                    ' 검색어로 포커스 이동
                    ed검색어.Focus()
                Case Keys.F5
                    ' 검색
                    process검색()
                Case Keys.F12
                    ' 일괄처리
                    process일괄처리()
                Case Keys.Escape
                    ' 닫기
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    'ed검색어 KeyDown
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub
            Select Case e.KeyValue()
                ' Enter or F5 in the search box runs a full database search. The 찾기 buttons only
                ' move through rows already loaded.
                Case Keys.Enter, Keys.F5
                    ' 검색
                    process검색()
                Case Keys.F12
                    ' 일괄처리
                    process일괄처리()
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ' 폐기 Click
    Private Sub chk폐기_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk폐기.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub

            If chk폐기.Checked Then
                ' Unchecking the other two filters with the guard off stops their handlers from
                ' each running a search. One search then runs below, also when the box is being
                ' unchecked.
                m_bDoEvents = False

                chk전체.Checked = False
                chk입금.Checked = False
                m_bDoEvents = True
            End If

            process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ' 입금 Click
    Private Sub chk입금_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk입금.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub

            If chk입금.Checked Then
                ' Same exclusivity as the 폐기 handler: ticking 입금 clears 전체 and 폐기 without extra
                ' searches.
                m_bDoEvents = False

                chk전체.Checked = False
                chk폐기.Checked = False
                m_bDoEvents = True
            End If

            process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ' 전체 Click
    Private Sub chk전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub

            If chk전체.Checked Then
                ' Ticking 전체 clears 입금 and 폐기 without extra searches before one search runs.
                m_bDoEvents = False
                chk입금.Checked = False
                chk폐기.Checked = False
                m_bDoEvents = True
            End If

            process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ' 카드매출액차
    Private Function calc카드매출액차(ByVal row As Integer) As Double
        calc카드매출액차 = 0

        Try

            Dim d As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text, "D"))
            Dim e As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"))
            ' Current minus previous. A previous 100,000 and a current 120,000 give +20,000 to add
            ' to the running total. An error yields 0 after the message.
            calc카드매출액차 = ((-1) * d + e)

        Catch ex As Exception
            calc카드매출액차 = 0
            MsgBox(ex.ToString, 16)
        End Try
    End Function

    ' 입금액차
    Private Function calc입금액차(ByVal row As Integer) As Double
        calc입금액차 = 0

        Try

            Dim d As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text, "D"))
            Dim e As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D"))
            ' Same delta for expected deposit: previous 96,500 and current 97,000 give +500.
            calc입금액차 = ((-1) * d + e)

        Catch ex As Exception
            calc입금액차 = 0
            MsgBox(ex.ToString, 16)
        End Try
    End Function


    ' 수수료차
    Private Function calc수수료차(ByVal row As Integer) As Double
        calc수수료차 = 0
        Try


            Dim d As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text, "D"))
            Dim e As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text, "D"))
            ' Same delta for expected fee: previous 3,500 and current 3,000 give −500.
            calc수수료차 = ((-1) * d + e)

        Catch ex As Exception
            calc수수료차 = 0
            MsgBox(ex.ToString, 16)
        End Try
    End Function

    ' 예정입금액/수수료 재 계산
    '       카드매출액
    '       입금예정액
    '       예정수수료
    '계산하여 출력
    Private Sub calc예정입금액수수료(ByVal row As Integer, ByVal b이전값사용 As Boolean)

        Try

            Dim d As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"))
            Dim 정액 As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.정액수수료).Text, "D"))
            Dim 율 As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드수수료율).Text, "D"))
            Dim 예정수수료 As Double
            ' A nonzero fixed fee wins over the rate. Otherwise the fee is the rounded amount ×
            ' rate / 100, for example 100,000 × 3.5 / 100 = 3,500, leaving an expected deposit of
            ' 96,500.
            If 정액 <> 0 Then
                예정수수료 = 정액
            Else
                예정수수료 = G_작업환경.round_internal(d * (율 / 100))
            End If

            Dim 입금예정액 As Double = d - 예정수수료

            ' 계산결과를 해당 Spread Cell에 써준다
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = G_작업환경.format_internal(입금예정액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = G_작업환경.format_internal(예정수수료)

            Dim str입금예정액합계 As String

            ' True is the cell-edit path, where totals move by the difference from the stored
            ' snapshot. False is the checkbox path, where a tick adds the full values and an
            ' untick subtracts the snapshot.
            If b이전값사용 Then
                If Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                    ' Example: a ticked 100,000 row whose rate changes from 3.5 to 3.0 adds 0 to
                    ' sales, +500 to the deposit total and −500 to the fee total.
                    m_d카드매출액합계 += calc카드매출액차(row)
                    m_d입금예정액합계 += calc입금액차(row)
                    m_d예정수수료합계 += calc수수료차(row)
                    str입금예정액합계 = G_작업환경.format_internal(m_d입금예정액합계)
                Else
                    ' An unticked row being edited shows zero deposit and fee, and a zero snapshot
                    ' is stored, so a later tick starts cleanly.
                    str입금예정액합계 = ""
                    d = 0
                    입금예정액 = 0
                    예정수수료 = 0
                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = G_작업환경.format_internal(입금예정액)
                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = G_작업환경.format_internal(예정수수료)
                End If
            Else
                If Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                    ' Ticking adds the freshly computed row values. 100,000, 96,500 and 3,500 go
                    ' onto the three totals.
                    m_d카드매출액합계 += d
                    m_d입금예정액합계 += 입금예정액
                    m_d예정수수료합계 += 예정수수료
                    str입금예정액합계 = G_작업환경.format_internal(m_d입금예정액합계)
                Else
                    ' Unticking subtracts the previous snapshot, which is what was added when the
                    ' row was last ticked or edited, rather than the recomputed values.
                    d = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text, "D"))
                    입금예정액 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text, "D"))
                    예정수수료 = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text, "D"))
                    m_d카드매출액합계 -= d
                    m_d입금예정액합계 -= 입금예정액
                    m_d예정수수료합계 -= 예정수수료
                    ' After an untick the hidden per-row total column shows "0", while the
                    ' unticked edit path above leaves it empty.
                    str입금예정액합계 = "0"
                    d = 0
                    입금예정액 = 0
                    예정수수료 = 0
                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = G_작업환경.format_internal(입금예정액)
                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = G_작업환경.format_internal(예정수수료)
                End If
            End If
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = str입금예정액합계
            ' Stores what was just counted as the new snapshot. The next edit's delta is taken
            ' against these values, so skipping this step would count a change twice.
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text = G_작업환경.format_internal(d)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text = G_작업환경.format_internal(입금예정액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text = G_작업환경.format_internal(예정수수료)
            display합계금액()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try

    End Sub

    ' 예정수수료 조정
    '       정액수수료
    '       입금예정액
    ' 변화에 따른 예정수수료 조정
    Private Sub adjust예정수수료(ByVal row As Integer, ByVal b이전값사용 As Boolean)
        Try

            Dim d As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"))
            Dim 입금예정액 As Double = CDbl(cls공통.checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D"))
            ' The fee is whatever the edited deposit leaves of the sale: 100,000 − 96,000 = 4,000.
            Dim 예정수수료 As Double = d - 입금예정액
            ' 계산결과를 해당 Spread Cell에 써준다
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = G_작업환경.format_internal(예정수수료)
            Dim str입금예정액합계 As String

            ' A ticked row moves the totals by the difference from the snapshot, as in the edit
            ' path of calc예정입금액수수료.
            If Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                m_d카드매출액합계 += calc카드매출액차(row)
                m_d입금예정액합계 += calc입금액차(row)
                m_d예정수수료합계 += calc수수료차(row)
                str입금예정액합계 = G_작업환경.format_internal(m_d입금예정액합계)
            Else
                ' On an unticked row the edit is discarded and the deposit and fee cells show
                ' zero.
                str입금예정액합계 = "0"
                d = 0
                입금예정액 = 0
                예정수수료 = 0
                spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = G_작업환경.format_internal(입금예정액)
                spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = G_작업환경.format_internal(예정수수료)
            End If

            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = str입금예정액합계
            ' Refreshes the snapshot so the next change is measured from these values.
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text = G_작업환경.format_internal(d)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text = G_작업환경.format_internal(입금예정액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text = G_작업환경.format_internal(예정수수료)
            display합계금액()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ' 수정모드(정액수수료, 입금예정액, 수수료 수정후 SheetView의 ReadOnly를 적용할 수가 없음)
    Private Sub spread카드매출리스트_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.EditModeOn
        Try

            If m_bDoEvents = False Then Exit Sub

            Dim row As Integer = spread카드매출리스트.ActiveSheet.ActiveRowIndex

            Select Case spread카드매출리스트.ActiveSheet.ActiveColumnIndex
                Case COL_LIST.카드수수료율, COL_LIST.입금예정액
                Case COL_LIST.정액수수료
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException, 16)
        End Try
    End Sub

    ' 수정시작(정액수수료, 입금예정액, 수수료 수정후 SheetView의 ReadOnly를 적용할 수가 없음)
    Private Sub spread카드매출리스트_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread카드매출리스트.EditModeStarting
        Try
            If m_bDoEvents = False Then Exit Sub
            Dim row, col As Integer
            row = spread카드매출리스트.ActiveSheet.ActiveRowIndex
            col = spread카드매출리스트.ActiveSheet.ActiveColumnIndex

            Select Case col
                Case COL_LIST.입금여부, COL_LIST.폐기여부
                ' 9, 10 and 11 are 정액수수료, 입금예정액 and 운반비. These editable columns and the checkboxes
                ' store no old value.
                Case COL_LIST.카드수수료율, 9, 10, 11
                    ' 수정 가능
                Case COL_LIST.카드사, COL_LIST.거래일자, COL_LIST.거래처, COL_LIST.비고, COL_LIST.거래금액
                    ' Every column not listed above, including 예정수수료, keeps its text so
                    ' EditModeOff can restore it.
                    m_strOldCellValue = spread카드매출리스트.ActiveSheet.Cells(row, col).Text
                Case Else
                    m_strOldCellValue = spread카드매출리스트.ActiveSheet.Cells(row, col).Text
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException, 16)
        End Try
    End Sub


    ' 수정종료(정액수수료, 입금예정액, 수수료 수정후 SheetView의 ReadOnly를 적용할 수가 없음)
    Private Sub spread카드매출리스트_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Try
            ' Guard off, so SetValue and the cell writes below do not trigger further edit or
            ' button handling.
            m_bDoEvents = False

            Dim sheet As FarPoint.Win.Spread.SheetView = spread카드매출리스트.ActiveSheet
            Dim row As Integer = sheet.ActiveRowIndex
            Dim col As Integer = sheet.ActiveColumnIndex

            Select Case col
                Case COL_LIST.카드수수료율
                    ' Rate and fixed fee exclude each other. Entering a rate while a fixed fee is
                    ' set clears the fee, and the fee branch below clears the rate, before the row
                    ' is recalculated.
                    If CDbl(cls공통.checknull(sheet.GetValue(row, COL_LIST.카드수수료율), "D")) <> 0 And CDbl(cls공통.checknull(sheet.GetValue(row, COL_LIST.정액수수료), "D")) <> 0 Then
                        sheet.SetValue(row, COL_LIST.정액수수료, 0)
                    End If
                    calc예정입금액수수료(row, True)
                Case COL_LIST.정액수수료
                    If CDbl(cls공통.checknull(sheet.GetValue(row, COL_LIST.카드수수료율), "D")) <> 0 And CDbl(cls공통.checknull(sheet.GetValue(row, COL_LIST.정액수수료), "D")) <> 0 Then
                        sheet.SetValue(row, COL_LIST.카드수수료율, 0)
                    End If
                    ' 계산결과를 해당 Spread Cell에 써준다
                    calc예정입금액수수료(row, True)
                Case COL_LIST.입금예정액
                    adjust예정수수료(row, True)
                ' Shipping does not enter the per-row delta logic, so all totals are rebuilt from
                ' every row.
                Case COL_LIST.운반비
                    calc입금예정액합계()
                Case COL_LIST.입금여부, COL_LIST.폐기여부

                Case Else
                    ' Any other edited column gets its saved text back and the user is told it
                    ' cannot be changed.
                    spread카드매출리스트.ActiveSheet.Cells(row, col).Text = m_strOldCellValue
                    MsgBox("이 값은 수정할 수 없습니다.", 48)

            End Select
            sheet = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try

        m_bDoEvents = True
    End Sub


    ' 버튼 클릭
    Private Sub spread카드매출리스트_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread카드매출리스트.ButtonClicked
        If m_bDoEvents = False Then Exit Sub

        Dim b트랜잭션중 As Boolean = False

        Dim b입금여부 As Boolean
        Dim b폐기 As Boolean
        Dim b성공적 As Boolean
        Dim str내입금여부 As String
        Dim str내폐기여부 As String

        Dim str바로전표로그 As String
        Dim strLogMessage As String

        Dim cls전표 As cls전표

        Try
            If m_bDoEvents = False Then Exit Sub

            m_bDoEvents = False

            Dim clsCard As New cls카드내역("")

            Select Case e.Column
                ' Column 0 is 입금여부. The new checkbox text is compared with the hidden 이전입금여부 cell,
                ' which str내폐기여부 holds here despite its name, with an empty cell treated as
                ' "False".
                Case 0
                    ' 입금 내용이 변했을 때
                    Call getValuespread카드매출리스트(e.Row)
                    str내입금여부 = spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text

                    str내폐기여부 = Trim(spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전입금여부).Text)
                    If str내폐기여부 = "" Then
                        str내폐기여부 = "False"
                    End If

                    ' Only a change from deposited to not deposited goes to the database. Every
                    ' other change is handled in the grid by the Else branch.
                    If str내입금여부.ToUpper = "FALSE" And str내폐기여부.ToUpper = "TRUE" Then
                        '---------------------------------------------------
                        ' 입금/출금 취소
                        '---------------------------------------------------
                        cls전표 = New cls전표("")
                        clsCard.거래일자 = m_cls카드내역.거래일자
                        clsCard.자료종류 = m_cls카드내역.자료종류
                        clsCard.전표번호 = m_cls카드내역.전표번호
                        clsCard.거래처코드 = m_cls카드내역.거래처코드
                        clsCard.카드구분 = m_cls카드내역.카드구분
                        clsCard.카드번호 = m_cls카드내역.카드번호
                        clsCard.ID = m_cls카드내역.ID
                        If clsCard.get카드내역레코드() = False Then Exit Try

                        ' A default date (year 1) or a zero linked slip number means no deposit
                        ' slip is linked. The box then stays unticked and nothing is changed in
                        ' the database.
                        If clsCard.거래일자.Year <> 1 And clsCard.관련전표번호 <> 0 Then
                            If MsgBox("이미 입금전표로 등록된 자료입니다." & vbCrLf & vbCrLf & _
                                      "입금을 취소 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then

                                ' 일괄처리 전표 로그기록 여부 판단하여 로그 생성
                                If G_작업환경.b로그기록여부_일괄처리 Then
                                    Try
                                        str바로전표로그 = "자료갱신"
                                        strLogMessage = "카드입금취소: [" & clsCard.거래일자.ToShortDateString & ", " & clsCard.전표번호 & ", " & clsCard.카드명 & "(" & clsCard.카드구분 & "," & clsCard.카드번호 & ")" & ", " & clsCard.거래처명 & "(" & clsCard.거래처코드 & ")" & ", (입금: " & clsCard.관련일자.ToShortDateString & ", " & clsCard.관련전표번호 & ")" & " ]"

                                        cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage & " 시작", str바로전표로그, "1", "", 0)
                                    Catch ex As Exception

                                    End Try
                                End If

                                '---------------------------------------------------
                                ' 트랜잭션 시작
                                '---------------------------------------------------
                                DatabaseManager.beginTrans()
                                b트랜잭션중 = True
                                cls전표.거래일자 = clsCard.관련일자
                                cls전표.전표번호 = clsCard.관련전표번호
                                ' 1. 전표 및 전표관련자료 삭제
                                b성공적 = cls전표.read레코드()
                                If b성공적 Then
                                    b성공적 = cls전표.delete전표2(SCR_ID, True, False)
                                End If
                                ' 2. 카드내역 수정
                                If b성공적 Then
                                    clsCard.입출금액 = 0
                                    clsCard.카드수수료 = 0
                                    ' The card record is cleared back to undeposited with the
                                    ' default date, slip 0, an empty kind and "N", so the batch
                                    ' can post it again later.
                                    b성공적 = clsCard.update입출금관련(#1/1/0001#, 0, "", "N")
                                End If
                                If b성공적 Then
                                    If b트랜잭션중 Then
                                        DatabaseManager.commitTrans()
                                    End If

                                    ' 행 배경색 변경
                                    spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = System.Drawing.Color.White

                                    ' 입금 취소 설정
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"

                                    If chk입금.Checked Then
                                        ' With the 입금 filter on, a row that is no longer deposited
                                        ' is removed from the grid.
                                        spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)
                                    End If

                                    If G_작업환경.b로그기록여부_일괄처리 Then
                                        strLogMessage &= " 완료"
                                    End If
                                Else
                                    If b트랜잭션중 Then
                                        DatabaseManager.rollbackTrans()
                                    End If

                                    ' On failure the database is rolled back and the box is ticked
                                    ' again, so the grid matches the stored state.
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"

                                    If G_작업환경.b로그기록여부_일괄처리 Then
                                        strLogMessage &= " 실패"
                                    End If
                                End If

                                b트랜잭션중 = False

                                If G_작업환경.b로그기록여부_일괄처리 Then
                                    cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage, str바로전표로그, "1", "", 0)
                                End If
                            Else
                                ' Declining the cancel puts the tick back.
                                spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"
                                spread카드매출리스트.Refresh()
                            End If
                        End If
                    Else
                        ' Grid-only change. The row turns pink when ticked, or white with yellow
                        ' rate, deposit and fee cells when unticked, and the totals move through
                        ' the checkbox path of calc예정입금액수수료.
                        spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = str내입금여부

                        If str내입금여부 = "True" Then
                            spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                        Else
                            spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = System.Drawing.Color.White
                            spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.카드수수료율).BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
                            spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.입금예정액).BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
                            spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.예정수수료).BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
                        End If

                        calc예정입금액수수료(e.Row, False)
                        spread카드매출리스트.Refresh()
                        ' After a change the active column moves to the rate cell, which is
                        ' editable.
                        spread카드매출리스트.ActiveSheet.ActiveColumnIndex = COL_LIST.카드수수료율
                    End If
                ' Column 1 is 폐기여부. The previous discard and deposit states come from the hidden
                ' 이전 columns, and an empty cell counts as "False".
                Case 1
                    ' 폐기여부가 변경되었을 때
                    Call getValuespread카드매출리스트(e.Row)
                    str내폐기여부 = Trim(spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전폐기여부).Text)
                    str내입금여부 = Trim(spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전입금여부).Text)
                    If str내폐기여부 = "" Then
                        str내폐기여부 = "False"
                    End If
                    If str내입금여부 = "" Then
                        str내입금여부 = "False"
                    End If

                    b입금여부 = False
                    ' b입금여부 here is True when the discard box has just been ticked. It is also the
                    ' value passed to update폐기여부.
                    If m_cls카드내역.폐기여부 = "Y" Then
                        b입금여부 = True
                    End If
                    b폐기 = False
                    Select Case b입금여부
                        Case True
                            ' Only a row that was neither discarded nor deposited can be discarded
                            ' directly.
                            If str내폐기여부 = "False" And str내입금여부 = "False" Then
                                If MsgBox("이 자료를 폐기합니다. 그러나 폐기된 자료를 검색하여 복원할 수 있습니다." & vbCrLf & vbCrLf & _
                                          "폐기하겠습니까?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                                    ' 일괄처리 전표 로그기록 여부 판단하여 로그 생성
                                    If G_작업환경.b로그기록여부_일괄처리 Then
                                        Try
                                            str바로전표로그 = "자료폐기"
                                            strLogMessage = "카드내역폐기: [" & m_cls카드내역.거래일자.ToShortDateString & _
                                                            ", " & m_cls카드내역.전표번호 & _
                                                            ", " & m_cls카드내역.카드명 & _
                                                            "(" & m_cls카드내역.카드구분 & _
                                                            "," & m_cls카드내역.카드번호 & _
                                                            ")" & _
                                                            ", " & m_cls카드내역.거래처명 & _
                                                            "(" & m_cls카드내역.거래처코드 & _
                                                            ")" & _
                                                            " ]"

                                            cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage & " 시작", str바로전표로그, "1", "", 0)
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    If m_cls카드내역.update폐기여부(b입금여부) Then
                                        If G_작업환경.b로그기록여부_일괄처리 Then strLogMessage &= " 완료"
                                    Else
                                        If G_작업환경.b로그기록여부_일괄처리 Then strLogMessage &= " 실패"
                                    End If

                                    ' 일괄처리 전표 로그기록 여부 판단하여 로그 생성
                                    If G_작업환경.b로그기록여부_일괄처리 Then
                                        cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage, str바로전표로그, "1", "", 0)
                                    End If

                                    ' The row leaves the grid after a confirmed discard, whether
                                    ' update폐기여부 succeeded or not.
                                    spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)

                                Else
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text = "False"
                                    spread카드매출리스트.Refresh()
                                End If
                            Else
                                ' A deposited row cannot be discarded. The tick is undone and the
                                ' user is pointed to deposit cancellation first.
                                If str내폐기여부 = "False" And str내입금여부 = "True" Then
                                    ' 입금된 다음 폐기할때..
                                    MsgBox("입금된 자료는 직접 폐기할 수 없으므로 먼저 입금취소 작업을 한 후" & vbCrLf & _
                                           "폐기하여 주십시오.", 48)
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text = "False"
                                    spread카드매출리스트.Focus()
                                End If
                            End If

                        Case Else
                            ' Unticking a row stored as discarded asks to restore it. Confirming
                            ' clears the flag through update폐기여부(False) and removes the row from
                            ' the grid.
                            If str내폐기여부 = "True" Then
                                If MsgBox("이것은 폐기된 자료입니다" & vbCrLf & vbCrLf & _
                                          "복원하겠습니까?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                                    ' 일괄처리 전표 로그기록 여부 판단하여 로그 생성
                                    If G_작업환경.b로그기록여부_일괄처리 Then
                                        Try
                                            str바로전표로그 = "자료복원"
                                            strLogMessage = "카드내역복원: [" & m_cls카드내역.거래일자.ToShortDateString & ", " & m_cls카드내역.전표번호 & ", " & m_cls카드내역.카드명 & "(" & m_cls카드내역.카드구분 & "," & m_cls카드내역.카드번호 & ")" & ", " & m_cls카드내역.거래처명 & "(" & m_cls카드내역.거래처코드 & ")" & " ]"

                                            cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage & " 시작", str바로전표로그, "1", "", 0)
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    If m_cls카드내역.update폐기여부(b입금여부) Then
                                        If G_작업환경.b로그기록여부_일괄처리 Then strLogMessage &= " 완료"
                                    Else
                                        If G_작업환경.b로그기록여부_일괄처리 Then strLogMessage &= " 실패"
                                    End If

                                    ' 일괄처리 전표 로그기록 여부 판단하여 로그 생성
                                    If G_작업환경.b로그기록여부_일괄처리 Then
                                        cls작업이벤트.write레코드(SCR_ID, G_작업환경.작업자아이디, strLogMessage, str바로전표로그, "1", "", 0)
                                    End If

                                    spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)
                                Else
                                    ' Declining the restore puts the tick back.
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"
                                    spread카드매출리스트.Refresh()
                                End If
                            End If
                    End Select
            End Select

        Catch ex As Exception
            If b트랜잭션중 = True Then
                DatabaseManager.rollbackTrans()
            End If
            b트랜잭션중 = False
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ' 정렬기준/카드번호 클릭
    Private Sub rb카드번호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb카드번호.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            ' Only the field is updated. No search runs, so the grid keeps its order until the
            ' next search.
            If rb카드번호.Checked Then m_str정렬필드 = "카드번호"
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ' 정렬기준/매출일자 클릭
    Private Sub rb매출일자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb매출일자.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            If rb매출일자.Checked Then m_str정렬필드 = "거래일자"
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ' 닫기 버튼
    Private Sub btn닫기_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        process닫기()
    End Sub

    ' 검색 버튼
    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    Private Sub chk당일입금_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk당일입금.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Switching same-day mode changes which date filters apply, so a new search runs at once.
        process검색()
    End Sub

    Private Sub cb카드번호_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb카드번호.SelectedIndexChanged
        If m_bDoEvents = False Then Exit Sub
        ' A new card choice runs a search at once, with the card type and number split from the
        ' combobox text.
        process검색()
    End Sub


    Private Sub chk비고_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비고.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        With spread카드매출리스트.ActiveSheet
            ' Only visibility changes, so the 비고 cell data stays loaded and is still searched by
            ' 찾기.
            .Columns(COL_LIST.비고).Visible = chk비고.Checked
        End With
    End Sub

    ' 찾기 작업
    Private Sub process찾기()
        Dim i As Integer = 0
        Dim str검색어 As String
        With spread카드매출리스트.ActiveSheet
            btn다음찾기.Enabled = False
            If .RowCount <= 0 Then
                Exit Sub
            End If
            str검색어 = Trim(ed검색어.Text)

            For i = 0 To .RowCount - 1
                ' Selects the first row whose customer or 비고 text contains the term. An empty term
                ' matches row 0, because InStr returns 1 for a zero-length search string.
                If InStr(Trim(.Cells(i, COL_LIST.거래처).Text), str검색어) <> 0 Or InStr(Trim(.Cells(i, COL_LIST.비고).Text), str검색어) <> 0 Then
                    .ActiveRowIndex = i
                    btn다음찾기.Enabled = True
                    Exit Sub
                End If
            Next
            MsgBox("검색어를 거래처명에서 찾을 수 없습니다." & vbCrLf & vbCrLf & _
                   "검색어를 확인하여 주십시오.", 48)
        End With
    End Sub

    ' 찾기
    Private Sub btn찾기_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn찾기.Click
        If m_bDoEvents = False Then Exit Sub
        process찾기()
    End Sub

    ' 다음찾기 작업
    Private Sub process다음찾기()
        Dim i As Integer = 0
        Dim str검색어 As String
        With spread카드매출리스트.ActiveSheet
            btn다음찾기.Enabled = False
            If .RowCount <= 0 Then
                Exit Sub
            End If
            str검색어 = Trim(ed검색어.Text)
            ' Continues from the row after the active one and does not wrap, so after the last
            ' match it reports that nothing more was found and disables the button.
            For i = .ActiveRowIndex + 1 To .RowCount - 1
                If InStr(Trim(.Cells(i, COL_LIST.거래처).Text), str검색어) <> 0 Or InStr(Trim(.Cells(i, COL_LIST.비고).Text), str검색어) <> 0 Then
                    .ActiveRowIndex = i
                    btn다음찾기.Enabled = True
                    Exit Sub
                End If
            Next
            MsgBox("검색어를 모두 찾았습니다." & vbCrLf & vbCrLf & _
                   "더이상 검색어가 없습니다.", 48)
        End With

    End Sub

    ' 다음찾기
    Private Sub btn다음찾기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn다음찾기.Click
        If m_bDoEvents = False Then Exit Sub
        process다음찾기()
    End Sub

    Private Sub spread카드매출리스트_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.Click

    End Sub

    Private Sub chk11번가배송비분리_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk샵킬러사용.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' The checkbox writes straight into the global shop setting that initDialogItems reads the
        ' next time the form opens.
        G_작업환경.오픈마켓매출관리_샵킬러_사용여부 = chk샵킬러사용.Checked
    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub
End Class
