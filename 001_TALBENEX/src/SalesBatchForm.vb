' Lists one day's sales records in an upper grid and the chosen sale's items in a lower grid, lets
' the user mark rows for approval or cancellation, and then posts all marked rows in one batch.
' Startup runs from the Load handler through initForms. First initFirst sets permissions, the 독립몰
' flag and the saved layout and builds the grids, then displayspread매출전표리스트 fills the list and
' shows the first sale's items. Ticking a 승인 or 취소 box flags the row in its 수정여부 column.
' process일괄처리 then walks the flagged rows, rereads each sale, picks one of five actions by
' comparing the grid marks with the stored state, and writes that action inside its own database
' transaction. m_bDoEvents is cleared whenever the code changes controls itself so that handlers
' return early, and m_clsSale always holds the sales row read last.
Option Strict Off
Option Explicit On

Public Class SalesBatchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed as the screen key to permission lookup, window title, error messages, event logs,
    ''' external-category loading and work-status updates, so every record this form writes carries
    ''' it.
    ''' </summary>
    Public Const ScreenId As String = "2020-매출거래 일괄처리"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True by the Load handler when initForms returns False or throws, just before the form
    ''' closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Becomes True in initFirst only when valid인증키4 accepts the company's business number, name
    ''' and 독립몰 plugin key. While False, the filter check boxes are locked to 전체 and every search
    ''' passes a row limit of 5.
    ''' </summary>
    Private m_b독립몰인증여부 As Boolean = False


#Region "  작업변수 선언  "

    ''' <summary>
    ''' Action codes chosen by process일괄처리 and their names for the batch log. The codes "1" to "5"
    ''' equal the PROC_ constants declared there, so a chosen action code can be handed straight to
    ''' 명칭.
    ''' </summary>
    Private Class cls처리방법
        Public Const 승인 As String = "1"
        Public Const 승인해지 As String = "2"
        Public Const 승인해지후취소 As String = "3"
        Public Const 취소 As String = "4"
        Public Const 취소해지 As String = "5"

        Public Const 명칭_승인 As String = "승인"
        Public Const 명칭_승인해지 As String = "승인해지"
        Public Const 명칭_승인해지후취소 As String = "승인해지후취소"
        Public Const 명칭_취소 As String = "취소"
        Public Const 명칭_취소해지 As String = "취소_해지"

        ''' <summary>
        ''' Maps an action code to its log name, for example "3" gives 승인해지후취소 and "5" gives 취소_해지;
        ''' a code outside the five cases falls through the Select and gives an empty name.
        ''' </summary>
        Public Shared Function 명칭(ByVal 작업종류 As String) As String
            Dim ret As String = ""
            Select Case 작업종류
                Case 승인
                    ret = 명칭_승인
                Case 승인해지
                    ret = 명칭_승인해지
                Case 승인해지후취소
                    ret = 명칭_승인해지후취소
                Case 취소
                    ret = 명칭_취소
                Case 취소해지
                    ret = 명칭_취소해지
            End Select

            Return ret
        End Function
    End Class


    ''' <summary>
    ''' Column positions of the sales grid. COUNT is 25, the column total, and position i lines up
    ''' with entry i of str매출전표FieldArray; both are passed together to the loader. 수정여부 at position
    ''' 24 has no field name and works as a per-row flag: the check box handlers set it to "True",
    ''' and process일괄처리 reads it and clears it after a successful post.
    ''' </summary>
    Enum COL_LIST
        승인
        취소
        거래일자
        판매번호
        고객명
        고객번호
        영업담당
        외상
        현금
        계좌입금
        카드결제
        합계금액
        부가세
        문서타입
        계좌번호
        카드번호
        경리일자
        전표번호
        비고
        전표종류
        참조주문서
        적립예정포인트
        포인트적용대상
        포인트적립완료
        수정여부
        COUNT
    End Enum

    ''' <summary>
    ''' Column positions of the item grid. COUNT is 15, and each position lines up with the same
    ''' entry of str상품리스트FieldArray, so 품명 at 5 is paired with 상품명 and 품번 at 14 with 상품코드.
    ''' </summary>
    Enum COL_LIST_상품
        판매번호
        일련번호
        분류명
        제조사
        모델명
        품명
        규격
        단위
        수량
        단가
        공급가
        부가세
        합계금액
        비고
        품번
        COUNT
    End Enum


    ''' <summary>
    ''' Holds the sale read last from a grid row by getValuespread매출전표리스트. displaySpread상품리스트 loads
    ''' items by its sale_date and sale_no, so the wanted row must be read into it first.
    ''' </summary>
    Private m_clsSale As New clsSale("")
    ''' <summary>
    ''' Loads the item grid of the current sale and is handed to assignSaleToFields together with
    ''' the sale when a slip is built.
    ''' </summary>
    Private m_clsSaleItem As New clsSaleItem("")
    ''' <summary>
    ''' Slip built from the current sale and its items by assignSaleToFields during batch
    ''' processing. It is then written or deleted, and its date and number key the temporary account
    ''' and card entries.
    ''' </summary>
    Private m_전표 As New cls전표("")
    Private m_계정일계 As New cls계정일계("")
    ''' <summary>
    ''' Search conditions filled by get검색조건 and by the 독립몰 limits before each load; set검색결과 reads
    ''' the record count and sales amount back from it after the load.
    ''' </summary>
    Private m_검색조건 As New cls전표검색조건
    ''' <summary>
    ''' Permission record for this screen and the current user, read once in setAuthority.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Guard for event handlers: while False, the grid, check box, button, menu and toolbar
    ''' handlers return at once. Code that changes controls or grids itself clears it first and sets
    ''' it back afterwards, so those changes do not start reloads, item refreshes or batch runs.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' One text cell type shared by both row headers and every text column of both grids, so
    ''' changing its WordWrap in chk행높이확장 affects all of them at once.
    ''' </summary>
    Private textcell As New FarPoint.Win.Spread.CellType.TextCellType
#End Region


    ''' <summary>
    ''' Builds the cell types and styles of both grids. Every column starts locked, typed as text,
    ''' auto-sortable and without a sort mark, and then selected columns get number, check box or
    ''' combo types. In the sales grid only 승인, 취소 and 영업담당 stay editable. Column visibility reads
    ''' the layout check boxes, so load화면구성 must run before this.
    ''' </summary>
    Private Sub initspread매출전표리스트()
        '-----------------------------------------------------
        '   스프레드 초기화
        '-----------------------------------------------------

        '----------- 셀 타입 정의 ---------------
        '숫자 셀 타입 정의 - 금액 
        Dim celltype_number As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue(celltype_number, 0)

        '숫자 셀 타입 정의 - 수량 
        Dim celltype_number_qty As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue_qty(celltype_number_qty, 0)

        '숫자 셀 타입 정의 - 단가 
        Dim celltype_number_단가 As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue_price(celltype_number_단가, 0)

        '숫자 셀 타입 정의 - 문서타입
        Dim celltype_number_문서타입 As New FarPoint.Win.Spread.CellType.NumberCellType
        celltype_number_문서타입.DecimalPlaces = 0


        '체크박스 셀 타입 정의
        Dim celltype_checkbox As New FarPoint.Win.Spread.CellType.CheckBoxCellType
        celltype_checkbox.ThreeState = False

        'Combo Box 셀 타입 정의
        Dim celltype_combo_직원 As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim astr직원 As String()
        Dim cls직원 As New cls직원마스터

        ' The salesman combo gets its items only when load직원목록 succeeds; otherwise the column
        ' still becomes a combo, with no item list set here.
        If cls직원마스터.load직원목록(ScreenId, astr직원) Then
            celltype_combo_직원.Items = astr직원
        End If


        spread매출전표리스트.AllowEditOverflow = True

        '행헤더 셀 타입 정의
        spread상품리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = Me.textcell
        spread매출전표리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = Me.textcell
        ' WordWrap follows the row-height option, so expanded rows can show wrapped text from the
        ' first load.
        Me.textcell.WordWrap = chk행높이확장.Checked

        '-------------------------------------------
        '스프레드 초기화 :  매출전표 리스트 
        '-------------------------------------------
        With spread매출전표리스트.ActiveSheet

            '---------- 영역별 색상 정의 ------------
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            Dim i As Integer

            ' COUNT - 1 is 24, so all 25 columns are reset here first; the assignments that follow
            ' override these defaults for single columns.
            For i = 0 To COL_LIST.COUNT - 1
                .Columns(i).Locked = True
                .Columns(i).CellType = Me.textcell
                .Columns(i).AllowAutoSort = True
                .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' Unlocks the two mark columns so the user can tick them; together with 영업담당 below,
            ' these are the only editable columns.
            .Columns(COL_LIST.승인).Locked = False
            .Columns(COL_LIST.취소).Locked = False


            ' Positions 3 and 17 are 판매번호 and 전표번호, shown as numbers with zero decimal places.
            .Columns(3).CellType = celltype_number_문서타입
            .Columns(17).CellType = celltype_number_문서타입

            'Combo Box 셀 타입 설정
            .Columns(6).CellType = celltype_combo_직원
            .Columns(6).Locked = False

            '숫자 셀 타입 설정
            .Columns(7).CellType = celltype_number
            .Columns(8).CellType = celltype_number
            .Columns(9).CellType = celltype_number
            .Columns(10).CellType = celltype_number
            .Columns(11).CellType = celltype_number
            .Columns(12).CellType = celltype_number

            '체크박스  설정
            .Columns(COL_LIST.승인).CellType = celltype_checkbox
            .Columns(COL_LIST.취소).CellType = celltype_checkbox

            .Columns(COL_LIST.승인).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .Columns(COL_LIST.취소).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            '----------------------------------------
            '화면 구현시
            .Columns(COL_LIST.거래일자).Visible = Me.chk판매일자.Checked
            .Columns(COL_LIST.고객번호).Visible = Me.chk고객번호.Checked
            '--------------------------------------
            .Columns(COL_LIST.문서타입).Visible = False

        End With

        Call cls공통.spread키재정의(Me.spread매출전표리스트, False)


        '-------------------------------------------
        '스프레드 초기화 : 상품리스트 
        '-------------------------------------------
        With spread상품리스트.ActiveSheet

            '---------- 영역별 색상 정의 ------------
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White


            spread상품리스트.AllowEditOverflow = True

            Dim i As Integer

            ' All 15 item columns stay locked, so the item grid is display only.
            For i = 0 To COL_LIST_상품.COUNT - 1
                .Columns(i).Locked = True
                .Columns(i).CellType = Me.textcell
                .Columns(i).AllowAutoSort = True
                .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
            Next

            '----- Cell 속성 정의 ---------
            .Columns(0).CellType = celltype_number_문서타입
            .Columns(1).CellType = celltype_number_문서타입

            .Columns(COL_LIST_상품.수량).CellType = celltype_number_qty
            .Columns(COL_LIST_상품.단가).CellType = celltype_number_단가

            .Columns(COL_LIST_상품.공급가).CellType = celltype_number
            .Columns(COL_LIST_상품.부가세).CellType = celltype_number
            .Columns(COL_LIST_상품.합계금액).CellType = celltype_number

            '---------- Visible ----------------
            .Columns(COL_LIST_상품.분류명).Visible = Me.chk분류명.Checked
            .Columns(COL_LIST_상품.제조사).Visible = Me.chk제조사.Checked
            .Columns(COL_LIST_상품.모델명).Visible = Me.chk모델명.Checked
            .Columns(COL_LIST_상품.규격).Visible = Me.chk규격.Checked
            .Columns(COL_LIST_상품.단위).Visible = Me.chk단위.Checked

        End With

        Call cls공통.spread키재정의(Me.spread상품리스트, False)

    End Sub

    ''' <summary>
    ''' Runs at startup when the setting 매출일괄처리_신규품목분류_자동등록여부 is on, asking cls상품분류 to take new data
    ''' from the external database with the argument False. Any exception is shown as a message and
    ''' does not stop startup.
    ''' </summary>
    Private Sub check신규상품분류()
        Dim b_inserted As Boolean = False

        Try
            If g_작업환경.매출일괄처리_신규품목분류_자동등록여부 Then
                Dim cls As New cls상품분류(ScreenId)

                b_inserted = cls.getNewDataFromExternalDB(False)
                If b_inserted = False Then Return
            End If
        Catch ex As Exception
            b_inserted = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same as check신규상품분류 except that it passes True; it runs from the context menu, whose handler
    ''' checks the setting first and tells the user when it is off.
    ''' </summary>
    Private Sub copy외부상품분류()
        Dim b_inserted As Boolean = False

        Try
            If g_작업환경.매출일괄처리_신규품목분류_자동등록여부 Then
                Dim cls As New cls상품분류(ScreenId)

                b_inserted = cls.getNewDataFromExternalDB(True)
                If b_inserted = False Then Return
            End If
        Catch ex As Exception
            b_inserted = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here. setAuthority may throw and abort loading. The 독립몰 flag must be known
    ''' before the filter boxes are locked. load화면구성 must set the check boxes before
    ''' initspread매출전표리스트 reads them. This runs during Load while m_bDoEvents is False, so setting
    ''' dt거래일자 and the check boxes here fires no reloads.
    ''' </summary>
    Private Sub initFirst()
        '----------------------------------------------------------------------
        '다이어로그 속성을 알맞게 조정하고 초기화
        '   폼 생성 시 또는 초기화 필요할 때
        '----------------------------------------------------------------------

        '윈도우 제목 설정 
        '
        cls공통.set윈도우제목(Me, ScreenId)

        Me.m_b독립몰인증여부 = False
        ' A valid key allows the 승인 and 취소 filters and unlimited rows; without it only the 전체
        ' filter is usable.
        If g_작업환경.환경설정.valid인증키4(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_독립몰인증키) Then
            m_b독립몰인증여부 = True
        End If

        '권한을 설정 
        '
        setAuthority()


        Me.pnl검색조건2.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl고급검색.BackColor = g_작업환경.검색조건_배경색상

        ' Starts from the shared working date; dt거래일자_ValueChanged writes a changed date back to
        ' it.
        Me.dt거래일자.Value = g_작업환경.작업일자
        Me.chk승인.Checked = False
        Me.chk취소.Checked = False
        ' The state of 검색일자고정 is copied into m_검색조건 on every search.
        Me.chk검색일자고정.Checked = True

        ' Forces the 전체 filter and disables all three filters while the 독립몰 key is not valid.
        If Not m_b독립몰인증여부 Then
            Me.chk전체.Checked = True
            Me.chk전체.Enabled = False
            Me.chk승인.Enabled = False
            Me.chk취소.Enabled = False
        End If


        Call load화면구성()

        Call initspread매출전표리스트()
        Call check신규상품분류()


        ' The advanced search panel follows chk고급 here and in its CheckedChanged handler.
        Me.pnl고급검색.Visible = Me.chk고급.Checked
    End Sub

    ''' <summary>
    ''' Clears the search box, result labels, both grids and the status bar, so no rows or totals
    ''' remain before the first search.
    ''' </summary>
    Private Sub initDialogItems()
        '----------------------------------------------------------------------
        '다이어로그 항목 값을 초기화 하거나, DB 속성을 지정
        '   폼 생성 시와 FORM_MODE가 바뀔 때 실행
        '----------------------------------------------------------------------
        Me.ed검색어.Text = ""
        Me.lb자료개수.Text = ""
        Me.lb매출금액.Text = ""

        '----------------------------------------------------------------------
        '데이타 그리드 속성 및 기본 표시
        '   스프레드 초기화
        '   스프레드 및 관련 Dialog Item 초기화
        '----------------------------------------------------------------------
        Me.spread매출전표리스트.ActiveSheet.RowCount = 0
        Me.spread매출전표리스트.Refresh()


        Me.spread상품리스트.ActiveSheet.RowCount = 0
        Me.spread상품리스트.Refresh()

        '--------------------------------
        '메세지 status bar 클리어 
        '--------------------------------
        Me.StatusBar2.Panels(0).Text = ""
    End Sub

    ''' <summary>
    ''' Each search covers a single day: both the start and end dates take the date part of dt거래일자
    ''' without its time. 전표종류 is cleared and the search word is trimmed.
    ''' </summary>
    Private Sub get검색조건()
        '----------------------------------------------------------------------
        '화면의 검색 조건값을 검색조건 변수에 설정
        '   - 조회기준일자
        '----------------------------------------------------------------------
        m_검색조건.거래일자 = Me.dt거래일자.Value.Date
        m_검색조건.종료일자 = m_검색조건.거래일자

        m_검색조건.전표종류 = ""
        m_검색조건.str검색어 = Trim(Me.ed검색어.Text)

        m_검색조건.b검색일자고정 = Me.chk검색일자고정.Checked

    End Sub

    ''' <summary>
    ''' Blanks the count and amount labels so a failed load does not leave the previous totals
    ''' showing.
    ''' </summary>
    Private Sub init검색결과()
        Me.lb자료개수.Text = ""
        Me.lb매출금액.Text = ""
    End Sub

    ''' <summary>
    ''' Shows the record count with thousands separators, so 1234 is shown as 1,234; the amount goes
    ''' through cls작업환경.format_internal.
    ''' </summary>
    Private Sub set검색결과()
        Me.lb자료개수.Text = Format(m_검색조건.n전표개수, "#,##0")
        Me.lb매출금액.Text = cls작업환경.format_internal(m_검색조건.d매출금액)
    End Sub

    ''' <summary>
    ''' Reloads the sales grid for the current conditions and shows the first sale's items. It
    ''' returns False when a load call fails or an exception occurs. Every path ends at Error_Exit,
    ''' which empties the item grid when no sales rows came back, focuses the sales grid, resets the
    ''' cursor and sets m_bDoEvents back to True.
    ''' </summary>
    Private Function displayspread매출전표리스트() As Boolean
        '----------------------------------------------------------------------
        '   화면에 매출전표를 SELECT하여 display
        '----------------------------------------------------------------------
        Dim b_return As Boolean = True
        Dim str한글검색어 As String

        Try
            ' Cleared so the grid handlers, LeaveCell included, ignore the row changes made while
            ' the grid is rebuilt.
            Me.m_bDoEvents = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            '------------------------------------------------
            '검색조건 설정 
            '
            get검색조건()
            '------------------------------------------------


            init검색결과()

            ' Without the 독립몰 key, 5 is passed as the row limit; with a valid key, 0 is passed.
            m_검색조건.제약_b독립몰인증여부 = m_b독립몰인증여부
            m_검색조건.제약_n자료최대개수 = 0
            If m_b독립몰인증여부 = False Then
                m_검색조건.제약_n자료최대개수 = 5
            End If

            '------------------------------------------------
            '매출전표 display 
            '
            b_return = m_clsSale.loadspread매출전표리스트(Me.spread매출전표리스트,
                                                    Me.str매출전표FieldArray,
                                                    CInt(COL_LIST.COUNT),
                                                    Me.m_검색조건,
                                                    Me.chk전체.Checked,
                                                    Me.chk승인.Checked,
                                                    Me.chk취소.Checked,
                                                    Me.chk행높이확장.Checked,
                                                    False)

            ' A failed load skips the retry and the first-row display but still reaches the
            ' cleanup at Error_Exit.
            If b_return = False Then GoTo Error_Exit

            ' Retry rule: when a search word that is not empty found no rows and has no Hangul in
            ' it, it is converted with cls공통.CHangul and the search runs once more. Because m_검색조건
            ' keeps the converted word, set검색결과 reports the results of the retry.
            If Trim(m_검색조건.str검색어) <> "" And spread매출전표리스트.ActiveSheet.RowCount <= 0 And cls공통.한글문자포함(m_검색조건.str검색어) = False Then
                '-----------------------------------
                '다시 검색 
                '-----------------------------------
                str한글검색어 = cls공통.CHangul(m_검색조건.str검색어)

                m_검색조건.str검색어 = str한글검색어
                b_return = m_clsSale.loadspread매출전표리스트(Me.spread매출전표리스트,
                                                        Me.str매출전표FieldArray,
                                                        CInt(COL_LIST.COUNT),
                                                        Me.m_검색조건,
                                                        Me.chk전체.Checked,
                                                        Me.chk승인.Checked,
                                                        Me.chk취소.Checked,
                                                        Me.chk행높이확장.Checked,
                                                        False)
                If b_return = False Then GoTo Error_Exit

                ' The converted word goes into the search box, with Hangul input mode, only when
                ' the retry found rows; otherwise the box keeps the typed text.
                If spread매출전표리스트.ActiveSheet.RowCount > 0 Then
                    ed검색어.Text = str한글검색어
                    ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
            End If


            Call set검색결과()
            '----------------------------------------
            '매출전표(첫번째 자료)를 이용하여 
            '   * 매출자료 display
            '   * 매출상품 display
            '----------------------------------------
            If spread매출전표리스트.ActiveSheet.RowCount > 0 Then
                spread매출전표리스트.ActiveSheet.ActiveRowIndex = 0

                getValuespread매출전표리스트(0)
                Call setValueDialogItems(m_clsSale)

                Call displaySpread상품리스트()
            End If

        Catch ex As Exception
            ' An exception still falls through to Error_Exit below, so the cursor and m_bDoEvents
            ' are restored there as well.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            b_return = False

            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

Error_Exit:
        ' Without sales rows, no sale is selected, so the items of the sale shown earlier are
        ' removed.
        If Me.spread매출전표리스트.ActiveSheet.RowCount <= 0 Then
            Me.spread상품리스트.ActiveSheet.RowCount = 0
        End If

        Me.spread매출전표리스트.Focus()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.m_bDoEvents = True

        Return b_return
    End Function

    Private Sub display상품상세()
        Dim row As Long

        If Me.spread상품리스트.ActiveSheet.RowCount <= 0 Then Return

        row = Me.spread상품리스트.ActiveSheet.ActiveRowIndex
    End Sub

    ''' <summary>
    ''' Loads the items of the sale in m_clsSale, keyed by its sale_date and sale_no, so
    ''' getValuespread매출전표리스트 must have read the wanted row first. process일괄처리 calls it too, to
    ''' refill the item grid that the slip is built from.
    ''' </summary>
    Private Function displaySpread상품리스트() As Boolean
        '----------------------------------------------------------------------
        '   화면에 매출상품을 SELECT하여 display
        '----------------------------------------------------------------------
        Dim b_return As Boolean = True

        b_return = m_clsSaleItem.loadSpread상품리스트(Me.spread상품리스트,
                                               Me.str상품리스트FieldArray,
                                               COL_LIST_상품.COUNT,
                                               m_clsSale.sale_date,
                                               m_clsSale.sale_no,
                                               False)
        If b_return = False Then Return False

        '---------------------------------
        '매출상품 상세 display
        '---------------------------------
        Call display상품상세()

        Return b_return
    End Function

    ''' <summary>
    ''' Copies one sales grid row into m_clsSale. The approval and cancel marks become "1" or "0",
    ''' the date text is cut to its first eight characters, and the number, total and salesman are
    ''' converted. This method sets only these six fields of m_clsSale.
    ''' </summary>
    Private Sub getValuespread매출전표리스트(ByVal row As Integer)
        Dim str승인 As String
        Dim str취소 As String
        Dim str거래일자 As String

        Dim spd As FarPoint.Win.Spread.SheetView

        spd = Me.spread매출전표리스트.ActiveSheet

        str승인 = cls공통.checknull(Trim(spd.Cells(row, COL_LIST.승인).Text), "S")
        ' A check box cell reads "True" or "False". Any text other than "true" after lowercasing,
        ' an empty cell included, counts as unchecked and gives "0".
        If str승인.ToLower = "true" Then
            m_clsSale.approve_def = "1"
        Else
            m_clsSale.approve_def = "0"
        End If

        str취소 = cls공통.checknull(Trim(spd.Cells(row, COL_LIST.취소).Text), "S")
        If str취소.ToLower = "true" Then
            m_clsSale.cancel_def = "1"
        Else
            m_clsSale.cancel_def = "0"
        End If

        str거래일자 = cls공통.checknull(Trim(spd.Cells(row, COL_LIST.거래일자).Text), "S")
        ' Three Mid pieces of 4, 2 and 2 characters join back into the first eight characters of
        ' the date text; shorter text gives a shorter result.
        m_clsSale.sale_date = Mid(str거래일자, 1, 4) & Mid(str거래일자, 5, 2) & Mid(str거래일자, 7, 2)

        ' The sale number is converted with CInt after checknull.
        m_clsSale.sale_no = CInt(cls공통.checknull(Trim(spd.Cells(row, COL_LIST.판매번호).Text), "N"))

        ' The total is parsed as Double and then converted to Decimal.
        m_clsSale.합계금액 = CDec(CDbl(cls공통.checknull(spd.Cells(row, COL_LIST.합계금액).Text, "D")))

        m_clsSale.salesman = cls공통.checknull(Trim(spd.Cells(row, COL_LIST.영업담당).Text), "S")


    End Sub

    ''' <summary>
    ''' Batch processing starts disabled and is enabled only when a permission record for this
    ''' screen and user is read and grants 모든, 추가, 수정 or 폐기 rights. A 거부 right throws; the exception
    ''' passes through initFirst and initForms to the Load handler, which flags the error and closes
    ''' the form. process일괄처리 checks this same tool state, so F12 is gated as well.
    ''' </summary>
    Private Sub setAuthority()
        Me.toolbarsManager.Tools("일괄처리").SharedProps.Enabled = False

        With m_사용권한
            ' The screen number is derived from ScreenId by cls공통.getScrId.
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() = True Then

                '권한이 없는 경우 화면을 종료시킴
                If .have거부권한() Then
                    '화면을 종료
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have모든권한() Or .have추가권한() Or .have수정권한() Or .have폐기권한() Then
                    Me.toolbarsManager.Tools("일괄처리").SharedProps.Enabled = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Startup sequence called by the Load handler: settings and grids first, then cleared items,
    ''' then the first search. It returns False only when the first search fails; exceptions from
    ''' the earlier steps pass to the caller.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim b_return As Boolean = True

        Call initFirst()
        Call initDialogItems()

        '----------------------------------------------------
        '매출전표 리스트 및 첫번째 매출전표 관련 변수 display
        '----------------------------------------------------
        b_return = displayspread매출전표리스트()
        If b_return = False Then Return False

        Return b_return

    End Function

    Private Sub setValueDialogItems(ByVal sale As clsSale)
    End Sub


#Region "   process "

    ''' <summary>
    ''' Posts every sales row whose 수정여부 cell reads true. For each flagged row, the grid's marks are
    ''' saved, the sale is reread from the database, and an action is chosen only when the marks
    ''' differ from the stored state. Each action runs in its own transaction, so a failure rolls
    ''' back only that row and the loop goes on. Afterwards the list is reloaded only when no
    ''' attempted row failed and at least one succeeded.
    ''' </summary>
    Private Sub process일괄처리()
        '-------------------------------------------
        '선택된 매출전표의 전표처리 
        '-------------------------------------------
        Const PROC_FIRST_ADD As String = "1"
        Const PROC_CANCEL_ADD As String = "4"
        Const PROC_UPDATE_OLD_CANCEL As String = "5"
        Const PROC_DELETE As String = "2"
        Const PROC_DELETE_CANCEL As String = "3"

        Dim current_row As Integer = -1
        Dim b_trans As Boolean
        Dim n_total_data_cnt As Integer
        Dim n_ok_cnt As Integer = 0
        Dim n_error_cnt As Integer = 0

        b_trans = False
        ' Checks the tool state set by setAuthority, so the keyboard shortcuts are also blocked
        ' for users without rights.
        If Me.toolbarsManager.Tools("일괄처리").SharedProps.Enabled = False Then Return

        '----------------------------------------
        '카드내역 조회 
        '----------------------------------------
        Dim bl_log As Boolean
        Dim cls_auto분개 As New cls자동분개

        ' Detailed slip logging is switched off for the batch and restored from bl_log after the
        ' loop, also when an exception ends the loop early.
        bl_log = g_작업환경.b로그기록여부_전표상세

        Dim cls_banks As New cls은행계좌내역(ScreenId)
        Dim cls_cards As New cls카드내역(ScreenId)

        Dim cls_거래처 As New cls거래처마스터(ScreenId)
        Dim cls_카드마스터 As New cls신용카드(ScreenId)


        Try
            Me.m_bDoEvents = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            g_작업환경.b로그기록여부_전표상세 = False

            ' Remembers the active row so it can be reselected after the reload at the end.
            If (Me.spread매출전표리스트.ActiveSheet.RowCount >= 1) Then
                current_row = Me.spread매출전표리스트.ActiveSheet.ActiveRowIndex
            End If


            ' The row count before processing; after the reload it is used to shift the remembered
            ' row.
            n_total_data_cnt = Me.spread매출전표리스트.ActiveSheet.RowCount
            For row As Integer = 0 To n_total_data_cnt - 1
                Dim str수정여부 As String
                Dim str승인 As String
                Dim str취소 As String

                str수정여부 = cls공통.checknull(Me.spread매출전표리스트.ActiveSheet.Cells(row, COL_LIST.수정여부).Text, "S")
                Dim b_selected As Boolean = False
                ' Only rows flagged by the per-row check box clicks or by the select-all boxes are
                ' processed; all other rows are left untouched.
                If str수정여부.ToLower() = "true" Then
                    b_selected = True
                End If

                If b_selected Then
                    ' Moves the active row to the row being worked on and lets the window repaint;
                    ' LeaveCell ignores this move because m_bDoEvents is False.
                    Me.spread매출전표리스트.ActiveSheet.ActiveRowIndex = row
                    System.Windows.Forms.Application.DoEvents()
                    getValuespread매출전표리스트(row)

                    ' The grid's marks are saved before get레코드 rereads the sale, so str승인 and
                    ' str취소 hold the requested state and m_clsSale holds the stored state
                    ' afterwards. A failed reread leaves the loop at once, and that row counts
                    ' neither as done nor as failed.
                    str승인 = m_clsSale.approve_def
                    str취소 = m_clsSale.cancel_def

                    '-----DB에 다시 SELECT 
                    If m_clsSale.get레코드() = False Then Exit For
                End If

                ' Worked example: grid 승인 "1" and 취소 "0" against stored "0" and "0" differ.
                ' Neither cancel branch applies, so PROC_FIRST_ADD is chosen and a slip is
                ' written. Grid 취소 "1" with stored approval "1" gives PROC_DELETE_CANCEL, and grid
                ' 취소 "0" with stored cancel "1" gives PROC_UPDATE_OLD_CANCEL.
                If b_selected = True Then
                    '-----승인 또는 취소 변경 확인

                    If (str승인 <> m_clsSale.approve_def Or str취소 <> m_clsSale.cancel_def) Then
                        ' Cancel changes are checked first, and approval changes only when no
                        ' cancel action was picked. When no case fits, the row gets no
                        ' transaction, no log and no count.
                        Dim str처리방법 As String = ""

                        '------------------------------------
                        '취소 --> 승인 
                        If str취소 = "1" Then
                            ' When the grid asks for a cancel, a sale that is not approved is only
                            ' marked cancelled, while an approved sale also has its slip deleted
                            ' first.
                            If m_clsSale.approve_def = "0" Then
                                str처리방법 = PROC_CANCEL_ADD
                            ElseIf m_clsSale.approve_def = "1" Then
                                '-----승인후취소 --> 승인해지후취소
                                str처리방법 = PROC_DELETE_CANCEL
                            End If
                        ElseIf str취소 = "0" And m_clsSale.cancel_def = "1" Then
                            '----승인해지후취소 --> 취소_해지
                            str처리방법 = PROC_UPDATE_OLD_CANCEL

                        End If

                        If str처리방법 = "" And str승인 = "1" And m_clsSale.approve_def = "0" Then
                            '-----승인해지 --> 승인 ----> 전표 추가
                            str처리방법 = PROC_FIRST_ADD
                        End If

                        If str처리방법 = "" And str승인 = "0" And m_clsSale.approve_def = "1" Then
                            '-----승인 --> 승인해지 ----> 전표 삭제
                            str처리방법 = PROC_DELETE
                        End If

                        If str처리방법 <> "" Then

                            ' Refills the item grid for this sale, because assignSaleToFields and
                            ' the item postings read the slip's items from that grid.
                            Call displaySpread상품리스트()

                            With m_전표
                                Dim str상품코드 As String = ""
                                With Me.spread상품리스트.ActiveSheet
                                    If .RowCount >= 1 Then
                                        ' str상품코드 takes the 품명 text of the first item row, or
                                        ' stays empty when the sale has no items.
                                        str상품코드 = .Cells(0, COL_LIST_상품.품명).Text
                                    End If
                                End With

                                '-----------------------------------------
                                '매출 assign 
                                '-----------------------------------------
                                .assignSaleToFields(m_clsSale,
                                                    m_clsSaleItem,
                                                    Me.spread상품리스트.ActiveSheet.RowCount,
                                                    str상품코드, "4")

                                '-----------------------------------------
                                '카드사 설정 
                                '-----------------------------------------
                                If m_전표.카드구분 <> "" And m_전표.카드번호 <> "" Then
                                    ' Runs only when the slip has both a card type and a card
                                    ' number. The card record is looked up, and a customer named
                                    ' by type, number and card name is found or written; its code
                                    ' becomes the slip's 카드사코드.
                                    cls_카드마스터.카드구분 = m_전표.카드구분
                                    cls_카드마스터.카드번호 = m_전표.카드번호
                                    cls_카드마스터.get신용카드레코드()

                                    '----------------------------------------------------------------------
                                    '   카드사 추가 
                                    '----------------------------------------------------------------------
                                    cls_거래처.initAll()
                                    cls_거래처.거래처명 = m_전표.카드구분 & m_전표.카드번호 & cls_카드마스터.카드명
                                    ' Written only when no customer with that name exists, so
                                    ' repeated batches do not add a second entry under the same
                                    ' name.
                                    If cls_거래처.exist거래처명(cls_거래처.거래처명) = False Then
                                        cls_거래처.write거래처마스터레코드(cls_거래처, DatabaseManager.cls작업종류.추가, False)
                                    End If

                                    m_전표.카드사코드 = cls_거래처.거래처코드
                                End If

                            End With


                            '-------------------------------------------------
                            '같은 거래처 또는 같은 계좌 
                            '-------------------------------------------------

                            Dim b_success As Boolean = False
                            Dim str로그메세지 As String
                            Dim str로그구분 As String

                            Try
                                ' The start line is logged before the transaction opens, so it
                                ' remains even when the action is later rolled back.
                                If g_작업환경.b로그기록여부_일괄처리 Then
                                    str로그구분 = "자료일괄처리"
                                    str로그메세지 = "일괄처리: " & cls처리방법.명칭(str처리방법) & " [" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                                    Call cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그메세지, str로그구분, "1", "", 0)
                                End If

                                ' One transaction per row; b_trans records that it is open, so
                                ' each exit path commits or rolls back only once.
                                DatabaseManager.beginTrans()
                                b_trans = True

                                Select Case str처리방법
                                    Case PROC_FIRST_ADD
                                        '--------------------------------------
                                        '전표 추가 : 전표번호 = 0 
                                        '--------------------------------------
                                        m_전표.전표번호 = 0
                                        ' The slip is added with number 0; after all steps, the
                                        ' number held in m_전표.전표번호 is what gets copied into
                                        ' m_clsSale.slip_no.
                                        If m_전표.write전표레코드(ScreenId, m_전표, DatabaseManager.cls기록종류.추가) = False Then GoTo Undo

                                        '-----------------------------------------------------------------------------------
                                        '계좌내역 
                                        '-----------------------------------------------------------------------------------
                                        If g_작업환경.b단일계좌사용 = False Then
                                            ' Temporary account and card entries are written only
                                            ' when several accounts or cards are in use; the
                                            ' Success block removes them again under the same
                                            ' flags before committing.
                                            If cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then GoTo Undo
                                        End If

                                        '-----------------------------------------------------------------------------------
                                        '카드내역  
                                        '-----------------------------------------------------------------------------------
                                        If g_작업환경.b단일카드사용 = False Then
                                            If cls카드내역.write카드내역임시레코드_일괄처리(m_전표, DatabaseManager.cls기록종류.추가) = False Then GoTo Undo
                                        End If

                                        ' On MYSQL, each failure branch from here on deletes what
                                        ' the earlier steps wrote, newest first, before jumping to
                                        ' Undo; with other database types, only the rollback at
                                        ' Undo undoes the steps.
                                        If cls_auto분개.상품관련자료기록_일괄처리(ScreenId, m_전표, Me.spread상품리스트) = False Then
                                            If g_작업환경.DB종류 = "MYSQL" Then
                                                m_전표.delete전표레코드(ScreenId, False)
                                            End If
                                            GoTo Undo
                                        End If

                                        ' Recomputes the cost of sales for the new slip after its
                                        ' items are posted; a failure removes the slip on MYSQL
                                        ' and undoes the row.
                                        If m_전표.update매출원가(ScreenId) = False Then
                                            If g_작업환경.DB종류 = "MYSQL" Then
                                                m_전표.delete전표레코드(ScreenId, False)
                                            End If
                                            GoTo Undo
                                        End If


                                        '----------------------------------------------
                                        '전표의 부가 자료 기록 : 전표품목수 포함 
                                        '----------------------------------------------
                                        If cls_auto분개.전표관련자료기록(ScreenId, m_전표, True) = False Then
                                            If g_작업환경.DB종류 = "MYSQL" Then
                                                cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False)
                                                m_전표.delete전표레코드(ScreenId, False)
                                            End If
                                            GoTo Undo
                                        End If

                                        '---------------------------------------------------------------------------------
                                        '전표의 거래처( 카드사 포함 )에 대한 금액 기록  
                                        '   : 거래처의 미결제금액(금전) 또는 미입고금액만 기록(매입,매출),미사용카드한도 수정
                                        '   : 거래처에 대한 경리일계가 발생시 계정일계 관련 부가 자료 기록 
                                        '       * 카드결제, 현금, 계좌입금, 현물, 어음결제 등 기록 
                                        '       * 계정일계 초기화, 전기이월금액 기록, 일계 기록, 잔액 다시 계산 --> 계정일계 자료 수정 
                                        '   : 카드사에 대한 카드내역 기록 
                                        '---------------------------------------------------------------------------------
                                        If cls_auto분개.거래처관련자료기록(ScreenId, m_전표) = False Then
                                            If g_작업환경.DB종류 = "MYSQL" Then
                                                cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False)
                                                cls_auto분개.전표관련자료삭제(ScreenId, m_전표, True)
                                                m_전표.delete전표레코드(ScreenId, False)
                                            End If
                                            GoTo Undo
                                        End If

                                        '---------------------------------------
                                        '전표 무결성 검사 
                                        '   : 전표상세, 전표부가, 계정일계, 거래처미결제금액, 계좌 및 카드잔액 
                                        '---------------------------------------
                                        If m_전표.무결성검사() = False Then
                                            ' The integrity check covers slip details, extras,
                                            ' daily account totals, customer balances and account
                                            ' and card balances; a failed check undoes everything
                                            ' written for this row.
                                            If g_작업환경.DB종류 = "MYSQL" Then
                                                cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False)
                                                cls_auto분개.전표관련자료삭제(ScreenId, m_전표, True)
                                                cls_auto분개.거래처관련자료삭제(ScreenId, m_전표)
                                                m_전표.delete전표레코드(ScreenId, False)
                                            End If
                                            GoTo Undo
                                        End If

                                        '-----------------------------------------------------------------------------------
                                        '매출 승인 자료 Update  
                                        '-----------------------------------------------------------------------------------
                                        m_clsSale.slip_no = m_전표.전표번호
                                        If m_clsSale.update승인처리() = False Then
                                            If g_작업환경.DB종류 = "MYSQL" Then
                                                cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False)
                                                cls_auto분개.전표관련자료삭제(ScreenId, m_전표, True)
                                                cls_auto분개.거래처관련자료삭제(ScreenId, m_전표)
                                                m_전표.delete전표레코드(ScreenId, False)
                                            End If
                                            GoTo Undo
                                        End If

                                    ' A cancel on a sale that is not approved touches only the
                                    ' sale record, and no slip is involved.
                                    Case PROC_CANCEL_ADD
                                        '-----------------------------------------------------------------------------------
                                        '매출 취소로 Update  
                                        '-----------------------------------------------------------------------------------
                                        If m_clsSale.update취소처리() = False Then GoTo Undo

                                    ' Clears the sale's cancel state; no slip is written or
                                    ' deleted.
                                    Case PROC_UPDATE_OLD_CANCEL
                                        If m_clsSale.update취소해지처리() = False Then GoTo Undo

                                    ' Deletion runs in the reverse order of the add path: item
                                    ' data, slip extras, customer amounts, the slip itself, and
                                    ' finally the sale's approval state.
                                    Case PROC_DELETE
                                        '------------------------------------
                                        '전표 삭제 
                                        '------------------------------------
                                        If cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False) = False Then GoTo Undo
                                        If cls_auto분개.전표관련자료삭제(ScreenId, m_전표, True) = False Then GoTo Undo
                                        If cls_auto분개.거래처관련자료삭제(ScreenId, m_전표) = False Then GoTo Undo
                                        If m_전표.delete전표레코드(ScreenId, False) = False Then GoTo Undo

                                        '------------------------------
                                        '매출자료 승인해지로 변경 
                                        '------------------------------
                                        If m_clsSale.update승인해지처리() = False Then GoTo Undo

                                    ' Same deletion as PROC_DELETE, followed by a separate update
                                    ' that marks the sale cancelled; both updates fall in the same
                                    ' transaction, so they succeed or fail together.
                                    Case PROC_DELETE_CANCEL

                                        '------------------------------------
                                        '전표 삭제 
                                        '------------------------------------
                                        If cls_auto분개.상품관련자료삭제(ScreenId, m_전표, False) = False Then GoTo Undo
                                        If cls_auto분개.전표관련자료삭제(ScreenId, m_전표, True) = False Then GoTo Undo
                                        If cls_auto분개.거래처관련자료삭제(ScreenId, m_전표) = False Then GoTo Undo
                                        If m_전표.delete전표레코드(ScreenId, False) = False Then GoTo Undo

                                        '------------------------------
                                        '매출자료 승인해지로 변경 
                                        '------------------------------
                                        If m_clsSale.update승인해지처리() = False Then GoTo Undo
                                        '------------------------------
                                        '취소여부 변환  : 취소 -> 정상 -> 취소 
                                        '------------------------------
                                        If m_clsSale.update취소처리() = False Then GoTo Undo

                                End Select
' Every action that finished all its steps falls out of the Select Case to this point.
Success:

                                '------------------------------------------------------------
                                '사용한 임시계좌내역 삭제 
                                '------------------------------------------------------------
                                If g_작업환경.b단일계좌사용 = False Then
                                    ' The temporary entries are found by the slip's date and
                                    ' number, which the add path filled in.
                                    cls_banks.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                                End If
                                If g_작업환경.b단일카드사용 = False Then
                                    cls_cards.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                                End If

                                ' Commits this row and clears b_trans, so the Undo block below
                                ' does not roll back.
                                If b_trans Then DatabaseManager.commitTrans()
                                b_trans = False
                                b_success = True

                                ' Clearing the flag keeps this row from being posted again if the
                                ' batch is rerun before a reload.
                                Me.spread매출전표리스트.ActiveSheet.Cells(row, COL_LIST.수정여부).Text = ""
                                n_ok_cnt = n_ok_cnt + 1
                            Catch ex As Exception
                                ' An exception rolls back this row's transaction and shows the
                                ' error; the loop then continues with the next row.
                                b_success = False
                                If b_trans Then DatabaseManager.rollbackTrans()
                                b_trans = False
                                disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
                            End Try
' Every row that got an action ends here, whether it succeeded, jumped here from a failed step or
' threw. A failed step arrives with b_trans still True and b_success False and is rolled back
' here; after a commit or the Catch, b_trans is already False.
Undo:

                            '---------------------------------
                            '에러난 경우 트랜지션 취소 
                            '---------------------------------
                            If b_trans And b_success = False Then DatabaseManager.rollbackTrans()
                            b_trans = False

                            ' Failures are counted so that the final message appears and the list
                            ' is not reloaded.
                            If b_success = False Then
                                n_error_cnt = n_error_cnt + 1
                            End If

                            ' Writes the end line with 완료 or 실패; str로그구분 was set under the same
                            ' logging condition before the transaction.
                            If g_작업환경.b로그기록여부_일괄처리 Then
                                str로그메세지 = "일괄처리: " & cls처리방법.명칭(str처리방법) & " [" & m_전표.전표종류명 & ", " & m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
                                If b_success Then
                                    str로그메세지 &= " 완료"
                                Else
                                    str로그메세지 &= " 실패"
                                End If
                                cls작업이벤트.write레코드(ScreenId, g_작업환경.작업자아이디, str로그메세지, str로그구분, "1", "", 0)
                            End If
                        End If '--Process_Type Is Nothing
                    End If '----수정 필요여부 
                End If
            Next
        Catch ex As Exception
            ' An exception outside the per-row Try, for example while reading a row or building
            ' the slip, rolls back any open transaction and ends the whole loop.
            If b_trans Then DatabaseManager.rollbackTrans()
            b_trans = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The list is reloaded only after a run with no failures. The remembered row moves up by
        ' the number of rows that left the list: with 10 rows before, active row 6 and 8 rows
        ' after the reload, row 6 - (10 - 8) = 4 becomes active. A negative or out-of-range result
        ' keeps the reload's row 0.
        If n_error_cnt = 0 And n_ok_cnt >= 1 Then
            Call displayspread매출전표리스트()
            current_row = current_row - (n_total_data_cnt - Me.spread매출전표리스트.ActiveSheet.RowCount)

            If current_row >= 0 And Me.spread매출전표리스트.ActiveSheet.RowCount > current_row Then
                Me.spread매출전표리스트.ActiveSheet.ActiveRowIndex = current_row
                Me.spread매출전표리스트.Refresh()
            End If
        End If

        ' Any failed row brings up the retry message and leaves the search box as it is; a run
        ' without failures clears and focuses it.
        If n_error_cnt > 0 Then
            MsgBox("일괄처리 중 오류가 발생되어 처리되지 않는 자료가 있습니다." + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "일괄처리 작업을 다시 시도하여 주시기 바랍니다." + Chr(13) + Chr(10) + Chr(13) + Chr(10), MsgBoxStyle.Information)
        Else
            Me.ed검색어.Text = ""
            Me.ed검색어.Focus()
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default        '셀 선택 커져 default로 돌림

        ' Restores the detailed logging flag saved in bl_log before the loop.
        g_작업환경.b로그기록여부_전표상세 = bl_log
        Me.m_bDoEvents = True

    End Sub

    Private Sub process닫기()
        Me.Close()

    End Sub

    ''' <summary>
    ''' User actions reset 화면보호기_시작시간, as here before searching, and so do mouse moves, activation
    ''' and cell changes.
    ''' </summary>
    Private Sub process검색()
        g_작업환경.화면보호기_시작시간 = Now()
        displayspread매출전표리스트()
    End Sub

    ''' <summary>
    ''' Reads eight saved layout options for this screen. An option is switched on only when its
    ''' stored text is "true" in any letter case, so a missing or other value leaves the designer's
    ''' setting unchanged. The keys match those written by save화면구성.
    ''' </summary>
    Private Sub load화면구성()
        Dim str_value As String = Trim(cls환경설정.getConfigString폴더별("2020-판매일자", "")).ToLower

        If str_value = "true" Then
            Me.chk판매일자.Checked = True
        End If

        str_value = Trim(cls환경설정.getConfigString폴더별("2020-고객번호", "")).ToLower

        If str_value = "true" Then
            Me.chk고객번호.Checked = True
        End If

        str_value = Trim(cls환경설정.getConfigString폴더별("2020-행높이확장", "")).ToLower
        If str_value = "true" Then
            Me.chk행높이확장.Checked = True
        End If

        str_value = Trim(cls환경설정.getConfigString폴더별("2020-분류명", "")).ToLower
        If str_value = "true" Then
            Me.chk분류명.Checked = True
        End If


        str_value = Trim(cls환경설정.getConfigString폴더별("2020-제조사", "")).ToLower
        If str_value = "true" Then
            Me.chk제조사.Checked = True
        End If

        str_value = Trim(cls환경설정.getConfigString폴더별("2020-모델명", "")).ToLower
        If str_value = "true" Then
            Me.chk모델명.Checked = True
        End If

        str_value = Trim(cls환경설정.getConfigString폴더별("2020-규격", "")).ToLower
        If str_value = "true" Then
            Me.chk규격.Checked = True
        End If

        str_value = Trim(cls환경설정.getConfigString폴더별("2020-단위", "")).ToLower
        If str_value = "true" Then
            Me.chk단위.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Writes the option states with CStr, which gives "True" or "False"; load화면구성 lowercases them
    ''' before comparing. Called from the Closing handler.
    ''' </summary>
    Private Sub save화면구성()
        Call cls환경설정.setConfigString폴더별("2020-판매일자", CStr(Me.chk판매일자.Checked), "")
        Call cls환경설정.setConfigString폴더별("2020-고객번호", CStr(Me.chk고객번호.Checked), "")
        Call cls환경설정.setConfigString폴더별("2020-행높이확장", CStr(Me.chk행높이확장.Checked), "")
        Call cls환경설정.setConfigString폴더별("2020-분류명", CStr(Me.chk분류명.Checked), "")
        Call cls환경설정.setConfigString폴더별("2020-제조사", CStr(Me.chk제조사.Checked), "")
        Call cls환경설정.setConfigString폴더별("2020-모델명", CStr(Me.chk모델명.Checked), "")
        Call cls환경설정.setConfigString폴더별("2020-규격", CStr(Me.chk규격.Checked), "")
        Call cls환경설정.setConfigString폴더별("2020-단위", CStr(Me.chk단위.Checked), "")
    End Sub

#End Region

#Region "Windows 폼 디자이너에서 생성한 코드 "


    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Field name per sales grid column: 25 entries in COL_LIST order, of which the last four, for
    ''' the point columns and 수정여부, are empty.
    ''' </summary>
    Dim str매출전표FieldArray() As String = {"승인", "취소", "sale_date", "sale_no", "고객명", "고객번호", "영업담당", "credit_amt", "cash_amt",
                                             "bank_open_amt", "card_amt", "합계금액", "tot_vat", "docu_type", "계좌번호", "카드번호",
                                             "finance_date", "slip_no", "remarks", "slip_type",
                                             "ref_no", "", "", "", ""}

    ''' <summary>
    ''' Field name per item grid column: 15 entries in COL_LIST_상품 order.
    ''' </summary>
    Public str상품리스트FieldArray() As String = {"sale_no", "ser_no", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위",
                                             "qty", "cost", "amt", "vat", "합계금액", "remarks", "상품코드"}


    ''' <summary>
    ''' Lets the Activated handler maximize the window and set the search box input mode only on the
    ''' first activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Saves the layout options for the next start and clears this screen's work status.
    ''' </summary>
    Private Sub SalesBatchForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call save화면구성()

        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Clears this screen's work status whenever another window takes focus; Activated does the
    ''' same when focus returns.
    ''' </summary>
    Private Sub SalesBatchForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")

    End Sub

    Private Sub SalesBatchForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Now()

    End Sub

    ''' <summary>
    ''' Runs on each activation: the 조립부품 check box is refreshed from the setting and the work
    ''' status is cleared. Only on the first activation is the window maximized and the search box
    ''' given Hangul or Alpha input, depending on b한글IME, and then focused.
    ''' </summary>
    Private Sub SalesBatchForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now()

        Try
            Me.chk조립부품자동추가.Checked = g_작업환경.매출일괄처리_조립품_부품자동추가여부

            If m_bFirstRun Then
                cls공통.setMaximize(Me)

                If g_작업환경.b한글IME Then
                    ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                Else
                    ed검색어.ImeMode = Windows.Forms.ImeMode.Alpha
                End If

                Me.ed검색어.Focus()
                m_bFirstRun = False
            End If

            cls작업상태.update작업상태(ScreenId, "")
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try


    End Sub

    ''' <summary>
    ''' m_bDoEvents stays False during initForms, so setting controls fires no handlers. When
    ''' initForms fails or throws, m_b오류발생 is set and the form closes itself.
    ''' </summary>
    Private Sub SalesBatchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.m_bDoEvents = False

            If initForms() = False Then
                Me.m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If

            ' Handlers are enabled once startup completes; displayspread매출전표리스트 has already set
            ' this at its end.
            Me.m_bDoEvents = True

        Catch ex As Exception
            '----------------------------------------------------------------------------------
            '사용자에게 오류가 발생되었음을 통지하여야 함!!!
            '----------------------------------------------------------------------------------
            Me.m_b오류발생 = True
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shortcuts: Ctrl+F or F3 focus the search box, F12 runs the batch and Esc closes the form.
    ''' The grid, search box and button handlers below repeat these keys, and the search box also
    ''' runs a search on Enter.
    ''' </summary>
    Private Sub SalesBatchForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.F   'Ctrl + F 인경우 검색어로 이동 
                    If e.Control Then
                        ed검색어.Focus()
                    End If
                Case Keys.F3
                    ed검색어.Focus()
                Case Keys.F12
                    Call process일괄처리()
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Moving to another sales row reads e.NewRow into m_clsSale and loads its items. The handler
    ''' returns while m_bDoEvents is False, which covers the row moves made by process일괄처리 and by
    ''' grid reloads.
    ''' </summary>
    Private Sub spread매출전표리스트_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매출전표리스트.LeaveCell
        Try
            If Me.m_bDoEvents = False Then Return
            g_작업환경.화면보호기_시작시간 = Now()

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            getValuespread매출전표리스트(e.NewRow)
            Call setValueDialogItems(m_clsSale)

            Call displaySpread상품리스트()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try


        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Me.m_bDoEvents = False Then Return
        process검색()
    End Sub

    ''' <summary>
    ''' A changed date becomes the shared working date, the search word is cleared, and the list
    ''' reloads for the new day.
    ''' </summary>
    Private Sub dt거래일자_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged
        Try
            If Me.m_bDoEvents = False Then Return

            g_작업환경.작업일자 = Me.dt거래일자.Value

            Me.ed검색어.Text = ""
            displayspread매출전표리스트()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub spread매출전표리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread매출전표리스트.KeyDown
        If Me.m_bDoEvents = False Then Return

        Select Case e.KeyValue
            Case Keys.F   'Ctrl + F 인경우 검색어로 이동 
                If e.Control Then
                    ed검색어.Focus()
                End If
            Case Keys.F3
                ed검색어.Focus()
            Case Keys.F12
                Call process일괄처리()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Enter runs a search, and F3 keeps the focus on the search box.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        If Me.m_bDoEvents = False Then Return

        Select Case e.KeyValue
            Case Keys.F3
                ed검색어.Focus()
            Case Keys.F12
                Call process일괄처리()
            Case Keys.Escape
                Call process닫기()
            Case Keys.Enter
                Call process검색()
        End Select
    End Sub

    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        If Me.m_bDoEvents = False Then Return

        Select Case e.KeyValue
            Case Keys.F3
                ed검색어.Focus()
            Case Keys.F12
                Call process일괄처리()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Runs display상품상세 when the active cell of the item grid changes, unless m_bDoEvents is False.
    ''' </summary>
    Private Sub spread상품리스트_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품리스트.LeaveCell
        Try
            If Me.m_bDoEvents = False Then Return

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Call display상품상세()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub spread상품리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품리스트.KeyDown
        If Me.m_bDoEvents = False Then Return

        Select Case e.KeyValue
            Case Keys.F   'Ctrl + F 인경우 검색어로 이동 
                If e.Control Then
                    ed검색어.Focus()
                End If
            Case Keys.F3
                ed검색어.Focus()
            Case Keys.F12
                Call process일괄처리()
            Case Keys.Escape
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' The filters 전체, 승인 and 취소 act as one choice. Checking one clears the other two while
    ''' m_bDoEvents is False, so their handlers return early and only this handler reloads the list,
    ''' once. Unchecking also reloads, which can leave none of the three checked.
    ''' </summary>
    Private Sub chk승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk승인.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return

            If Me.chk승인.Checked Then
                Me.m_bDoEvents = False
                Me.chk전체.Checked = False
                Me.chk취소.Checked = False
                Me.m_bDoEvents = True
            End If

            displayspread매출전표리스트()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel filter; it clears 전체 and 승인 the same way chk승인 does.
    ''' </summary>
    Private Sub chk취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk취소.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return

            If Me.chk취소.Checked Then
                Me.m_bDoEvents = False
                Me.chk전체.Checked = False
                Me.chk승인.Checked = False
                Me.m_bDoEvents = True
            End If

            displayspread매출전표리스트()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' All-records filter; it clears 승인 and 취소 the same way before the reload.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return

            If Me.chk전체.Checked Then
                Me.m_bDoEvents = False
                Me.chk승인.Checked = False
                Me.chk취소.Checked = False
                Me.m_bDoEvents = True
            End If

            displayspread매출전표리스트()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Handles a click on a 승인 or 취소 box in the grid. The cell's text is written back as its
    ''' formula, a checked mark clears the other mark in the same row, and 수정여부 becomes "True".
    ''' Because the flag is set either way, a mark that is switched back is still checked against
    ''' the stored state by process일괄처리.
    ''' </summary>
    Private Sub spread매출전표리스트_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출전표리스트.ButtonClicked
        If Me.m_bDoEvents = False Then Return

        Dim str체크기록 As String

        Try
            Select Case e.Column
                Case COL_LIST.승인

                    With Me.spread매출전표리스트.ActiveSheet
                        str체크기록 = .Cells(e.Row, e.Column).Text
                        .Cells(e.Row, e.Column).Formula = str체크기록

                        If str체크기록 = "True" Then
                            .Cells(e.Row, COL_LIST.취소).Formula = "False"
                        End If

                        .SetActiveCell(e.Row, COL_LIST.승인)
                        .Cells(e.Row, COL_LIST.수정여부).Text = "True"
                        If cls공통.checknull(.GetValue(e.Row, e.Column), "S") = "True" Then
                            ' Approved rows get a light cyan background and unapproved rows a
                            ' white one.
                            .Rows(e.Row).BackColor = System.Drawing.Color.LightCyan
                        Else
                            .Rows(e.Row).BackColor = System.Drawing.Color.White
                        End If
                    End With


                Case COL_LIST.취소
                    With Me.spread매출전표리스트.ActiveSheet
                        str체크기록 = .Cells(e.Row, e.Column).Text
                        .Cells(e.Row, e.Column).Formula = str체크기록

                        If str체크기록 = "True" Then
                            .Cells(e.Row, COL_LIST.승인).Formula = "False"
                        End If
                        .SetActiveCell(e.Row, COL_LIST.취소)
                        .Cells(e.Row, COL_LIST.수정여부).Text = "True"
                        If cls공통.checknull(.GetValue(e.Row, e.Column), "S") = "True" Then
                            ' Cancelled rows get light gray text; unchecking restores the grid's
                            ' normal text color.
                            .Rows(e.Row).ForeColor = System.Drawing.Color.LightGray
                        Else
                            .Rows(e.Row).ForeColor = Me.spread매출전표리스트.ForeColor
                        End If

                        ' The background is reset to white on any cancel click, because approval
                        ' was cleared or stays unchanged.
                        .Rows(e.Row).BackColor = System.Drawing.Color.White
                    End With


            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try



    End Sub

    ''' <summary>
    ''' Rows get their preferred height when wrapping is on, or a fixed height of 20 otherwise;
    ''' textcell's WordWrap changes along with the heights.
    ''' </summary>
    Private Sub chk행높이확장_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk행높이확장.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return

            Me.textcell.WordWrap = Me.chk행높이확장.Checked

            For i As Integer = 0 To Me.spread매출전표리스트.ActiveSheet.RowCount - 1
                If Me.chk행높이확장.Checked Then
                    Me.spread매출전표리스트.ActiveSheet.Rows(i).Height = Me.spread매출전표리스트.ActiveSheet.GetPreferredRowHeight(i)
                Else
                    Me.spread매출전표리스트.ActiveSheet.Rows(i).Height = 20
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Me.m_bDoEvents = False Then Return

            process닫기()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Shows or hides the customer number column without reloading the data.
    ''' </summary>
    Private Sub chk고객번호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk고객번호.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return

            Me.spread매출전표리스트.ActiveSheet.Columns(COL_LIST.고객번호).Visible = Me.chk고객번호.Checked

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Shows or hides the sale date column without reloading the data.
    ''' </summary>
    Private Sub chk판매일자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk판매일자.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return
            Me.spread매출전표리스트.ActiveSheet.Columns(COL_LIST.거래일자).Visible = Me.chk판매일자.Checked
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the 승인 mark of every row to the state of this box and flags every row, also when
    ''' unchecking. Unlike the per-row click, it leaves the 취소 marks and the row colors as they are.
    ''' </summary>
    Private Sub chk전체승인_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체승인.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return

            With Me.spread매출전표리스트.ActiveSheet
                Dim i As Integer
                Dim str체크기록 As String

                For i = 0 To .RowCount - 1
                    str체크기록 = "False"
                    If Me.chk전체승인.Checked Then str체크기록 = "True"

                    .Cells(i, COL_LIST.승인).Formula = str체크기록
                    .Cells(i, COL_LIST.수정여부).Text = "True"
                Next
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the 취소 mark of every row to the state of this box and flags every row; the 승인 marks and
    ''' row colors are left as they are.
    ''' </summary>
    Private Sub chk전체취소_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk전체취소.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Return

            With Me.spread매출전표리스트.ActiveSheet
                Dim i As Integer
                Dim str체크기록 As String

                For i = 0 To .RowCount - 1
                    str체크기록 = "False"
                    If Me.chk전체취소.Checked Then str체크기록 = "True"
                    .Cells(i, COL_LIST.취소).Formula = str체크기록
                    .Cells(i, COL_LIST.수정여부).Text = "True"
                Next
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' This handler and the four after it show or hide one item column each, matching the check
    ''' boxes that initspread매출전표리스트 reads.
    ''' </summary>
    Private Sub chk분류명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If Me.m_bDoEvents = False Then Return

        Me.spread상품리스트.ActiveSheet.Columns(COL_LIST_상품.분류명).Visible = Me.chk분류명.Checked
    End Sub

    Private Sub chk제조사_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If Me.m_bDoEvents = False Then Return

        Me.spread상품리스트.ActiveSheet.Columns(COL_LIST_상품.제조사).Visible = Me.chk제조사.Checked
    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If Me.m_bDoEvents = False Then Return

        Me.spread상품리스트.ActiveSheet.Columns(COL_LIST_상품.모델명).Visible = Me.chk모델명.Checked
    End Sub

    Private Sub chk규격_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If Me.m_bDoEvents = False Then Return

        Me.spread상품리스트.ActiveSheet.Columns(COL_LIST_상품.규격).Visible = Me.chk규격.Checked
    End Sub

    Private Sub chk단위_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk단위.CheckedChanged
        If Me.m_bDoEvents = False Then Return

        Me.spread상품리스트.ActiveSheet.Columns(COL_LIST_상품.단위).Visible = Me.chk단위.Checked
    End Sub

    ''' <summary>
    ''' The external category copy runs only when the setting 매출일괄처리_신규품목분류_자동등록여부 is on; otherwise
    ''' the user is told why nothing happens.
    ''' </summary>
    Private Sub pm외부상품분류가져오기_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm외부상품분류가져오기.Click
        If Me.m_bDoEvents = False Then Return

        If g_작업환경.매출일괄처리_신규품목분류_자동등록여부 = False Then
            MsgBox("외부 상품분류 테이블이 매핑되고 환경변수 '매출일괄처리_신규품목분류_자동등록여부'가" + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "True로 지정된 경우에만 본 기능을 사용할 수 있습니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Call copy외부상품분류()

    End Sub

    ''' <summary>
    ''' Closing the salesman combo reads that row into m_clsSale and saves the salesman at once
    ''' through updateSalesman, outside the batch and its transactions.
    ''' </summary>
    Private Sub spread매출전표리스트_ButtonClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread매출전표리스트.ComboCloseUp
        If Me.m_bDoEvents = False Then Return

        Try
            With Me.spread매출전표리스트.ActiveSheet
                Select Case e.Column
                    Case COL_LIST.영업담당
                        getValuespread매출전표리스트(e.Row)
                        m_clsSale.updateSalesman()
                End Select
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, ex.ToString, ex, 0)
        End Try
    End Sub

    Private Sub pnl검색조건_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnl검색조건.Paint

    End Sub

    ''' <summary>
    ''' The tool keys 닫기 and 일괄처리 run the same actions as Esc and F12; 일괄처리 is disabled when
    ''' setAuthority found no rights.
    ''' </summary>
    Private Sub toolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If Me.m_bDoEvents = False Then Return

        Select Case e.Tool.Key
            Case "닫기"
                If Me.m_bDoEvents = False Then Return
                process닫기()
            Case "일괄처리"
                process일괄처리()
            Case "매출자료가져오기"
        End Select

    End Sub

    ''' <summary>
    ''' Shows or hides the advanced search panel; initFirst applies the same rule at startup.
    ''' </summary>
    Private Sub chk고급_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급.CheckedChanged
        If Me.m_bDoEvents = False Then Return

        Me.pnl고급검색.Visible = Me.chk고급.Checked

    End Sub

#End Region


End Class
