' Prepares and fills the voucher list grid and the three-sheet item grid of VoucherForm, and
' resets the dialog fields. The grid setup fixes cell types, locking and sorting, then shows or
' hides columns from folder config values, check boxes and the product master field mapping. A
' list load copies the filter controls into m_검색조건, passes it to m_전표.loadSpread전표리스트, and reads
' the count and totals back from it. Choosing a row reads that voucher into m_전표, fills the
' dialog, then loads the item grid on the sheet that matches the voucher type and works out the
' profit figures. While loading, m_bDoEvents is False and is set back to True afterwards.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class VoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column indexes in this method are fixed positions. If the column order of either grid
    ''' changes, every index here and in the methods below must be changed with it.
    ''' </summary>
    Private Sub initspread전표리스트()
        ' Scratch variable reused for each config string that is read below.
        Dim old As String = ""

        Try
            Dim tct_total As New FarPoint.Win.Spread.CellType.TextCellType       '합계표시
            tct_total.WordWrap = True

            Dim chect As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            Dim tct_number As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim naverType As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim qtyType As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim priceType As New FarPoint.Win.Spread.CellType.NumberCellType
            ' Zero-decimal number type, used for column 11 (the voucher number read by
            ' getValuespread전표리스트) and column 32, and for column 0 of item sheet 0.
            naverType.DecimalPlaces = 0
            cls공통.setNumCellValue(tct_number, 0)
            cls공통.setNumCellValue_qty(qtyType, 0)
            cls공통.setNumCellValue_price(priceType, 0)

            ' Both grids' row headers use the word-wrapping text type, so header text that runs
            ' over several lines stays readable.
            spread상품리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = tct_total ' 행 display type

            spread전표리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = tct_total

            cls공통.spread색상설정(spread전표리스트.ActiveSheet)

            cls공통.spread색상설정(spread상품리스트.Sheets(0))
            cls공통.spread색상설정(spread상품리스트.Sheets(1))
            cls공통.spread색상설정(spread상품리스트.Sheets(2))

            With spread전표리스트
                .AllowEditOverflow = True
                With .ActiveSheet
                    ' Every column first gets the locked, sortable, word-wrapping default. The
                    ' assignments after the loop then override only the columns that need checkbox
                    ' or number types.
                    For i As Integer = 0 To .ColumnCount - 1
                        With .Columns(i)
                            .Locked = True
                            .CellType = tct_total
                            .AllowAutoSort = True
                            .SortIndicator = SortIndicator.None
                            .VerticalAlignment = CellVerticalAlignment.Center
                        End With
                    Next
                    .Columns(0).CellType = chect
                    .Columns(1).CellType = chect
                    .Columns(11).CellType = naverType
                    .Columns(17).CellType = tct_number
                    .Columns(18).CellType = tct_number
                    .Columns(19).CellType = tct_number
                    .Columns(20).CellType = tct_number
                    .Columns(21).CellType = tct_number
                    .Columns(22).CellType = tct_number
                    .Columns(23).CellType = tct_number
                    .Columns(24).CellType = tct_number
                    .Columns(25).CellType = tct_number
                    .Columns(26).CellType = tct_number
                    .Columns(27).CellType = tct_number
                    .Columns(32).CellType = naverType
                    ' Registration-date and modification-date columns are shown only while the
                    ' matching search-basis check box is ticked.
                    .Columns(5).Visible = schk등록일자.Checked
                    .Columns(6).Visible = schk등록일자.Checked
                    .Columns(7).Visible = schk수정일자.Checked
                    .Columns(8).Visible = schk수정일자.Checked

                    chk세액.Checked = False
                    ' The stored value is trimmed and lower-cased, so "True" or " TRUE " also
                    ' ticks the box. Any other text leaves it unticked, because it was cleared
                    ' just above.
                    old = Trim(cls환경설정.getConfigString폴더별("세액표시", "2102")).ToLower()
                    If old = "true" Then
                        chk세액.Checked = True
                    End If
                    .Columns(17).Visible = chk세액.Checked
                    .Columns(18).Visible = chk세액.Checked

                    chk운반비.Checked = False
                    old = Trim(cls환경설정.getConfigString폴더별("운반비표시", "2102")).ToLower()
                    If old = "true" Then
                        chk운반비.Checked = True
                    End If
                    .Columns(20).Visible = chk운반비.Checked

                    chk매출손익.Checked = False
                    old = Trim(cls환경설정.getConfigString폴더별("매출손익표시", "2102")).ToLower()
                    If old = "true" Then
                        chk매출손익.Checked = True
                    End If
                    .Columns(21).Visible = chk매출손익.Checked
                    .Columns(22).Visible = chk매출손익.Checked
                    ' The profit labels and edit boxes below the list follow the same check box as
                    ' the profit columns, so they appear and disappear together.
                    lb매출손익.Visible = chk매출손익.Checked
                    ed매출손익.Visible = chk매출손익.Checked
                    lb매출손익비율.Visible = chk매출손익.Checked
                    lb매출손익2.Visible = chk매출손익.Checked
                    ed매출손익2.Visible = chk매출손익.Checked
                    lb매출손익비율2.Visible = chk매출손익.Checked
                    lb매출손익3.Visible = chk매출손익.Checked
                    ed매출손익3.Visible = chk매출손익.Checked
                    lb매출손익비율3.Visible = chk매출손익.Checked


                    .Columns(12).Visible = chk타사업장전표번호.Checked
                    ' Columns 31 and 32 are hidden after setVisible전자세금계산서 has run, so they end up
                    ' hidden whatever that call sets.
                    setVisible전자세금계산서()
                    .Columns(31).Visible = False
                    .Columns(32).Visible = False
                End With
            End With
            cls공통.spread키재정의(spread전표리스트, False) ' 스프레드의 엔터키를 탭키로 

            ' Item sheets get a text type of their own, without word wrap.
            tct_total = New FarPoint.Win.Spread.CellType.TextCellType
            tct_total.WordWrap = False
            ' The item grid has three sheets: 0 for purchase/sales item lines, 1 for
            ' transfer-voucher account lines, 2 for journal entries, as displaySpread상품리스트 uses
            ' them. All three get the same non-wrapping locked default.
            For i1 As Integer = 0 To 2
                With spread상품리스트.Sheets(i1)
                    For i As Integer = 0 To .ColumnCount - 1
                        With .Columns(i)
                            .Locked = True
                            .CellType = tct_total
                            .AllowAutoSort = True
                            .SortIndicator = SortIndicator.None
                            .VerticalAlignment = CellVerticalAlignment.Center
                        End With
                    Next
                End With

            Next

            ' Sheet 0 is shown first, because it is the sheet most voucher types use.
            spread상품리스트.ActiveSheetIndex = 0
            spread상품리스트.AllowEditOverflow = True
            With spread상품리스트.Sheets(0)
                .Columns(8).CellType = qtyType
                .Columns(9).CellType = priceType
                .Columns(10).CellType = tct_number
                .Columns(11).CellType = tct_number
                .Columns(12).CellType = tct_number
                .Columns(13).CellType = tct_number
                .Columns(16).CellType = priceType
                .Columns(0).CellType = naverType
                ' Columns 16 and 17 of sheet 0 stay loaded but are never shown.
                .Columns(16).Visible = False
                .Columns(17).Visible = False
            End With
            With spread상품리스트.Sheets(1)
                .Columns(2).CellType = tct_number
                .Columns(3).CellType = tct_number
                .Columns(11).Visible = False
            End With
            With spread상품리스트.Sheets(2)
                .Columns(2).CellType = tct_number
                .Columns(3).CellType = tct_number
            End With
            cls공통.spread키재정의(spread상품리스트, False) ' 스프레드의 엔터키를 탭키로 
            With spread상품리스트.Sheets(0)
                ' Each optional product column is hidden first and shown only when its "2120-"
                ' config key reads "true". These keys use an empty second argument, unlike the
                ' "2102" keys of the voucher list.
                old = Trim(cls환경설정.getConfigString폴더별("2120-분류명표시", "")).ToLower()
                .Columns(1).Visible = False
                If old = "true" Then
                    .Columns(1).Visible = True
                End If

                old = Trim(cls환경설정.getConfigString폴더별("2120-제조사표시", "")).ToLower()
                .Columns(2).Visible = False
                If old = "true" Then
                    .Columns(2).Visible = True
                End If

                old = Trim(cls환경설정.getConfigString폴더별("2120-모델명표시", "")).ToLower()
                .Columns(3).Visible = False
                If old = "true" Then
                    .Columns(3).Visible = True
                End If

                old = Trim(cls환경설정.getConfigString폴더별("2120-품번표시", "")).ToLower()
                .Columns(15).Visible = False
                If old = "true" Then
                    .Columns(15).Visible = True
                End If


                old = Trim(cls환경설정.getConfigString폴더별("2120-규격표시", "")).ToLower()
                .Columns(5).Visible = False
                If old = "true" Then
                    .Columns(5).Visible = True
                End If

                old = Trim(cls환경설정.getConfigString폴더별("2120-단위표시", "")).ToLower()
                .Columns(6).Visible = False
                If old = "true" Then
                    .Columns(6).Visible = True
                End If

                ' The cost-related column 13 follows the same profit check box as the voucher
                ' list's profit columns.
                .Columns(13).Visible = chk매출손익.Checked
            End With
            ' This runs after the config checks, so when the product master sits in a separate
            ' database, an empty field mapping hides its column even if config asked to show it.
            ' Column 4 can be hidden only here.
            If g_작업환경.DB분리여부_상품마스터 = True Then
                With g_작업환경.m_cls상품마스터_필드정보
                    If .상품분류코드 = "" Then
                        spread상품리스트.Sheets(0).Columns(1).Visible = False
                    End If
                    If .상품제조사 = "" Then
                        spread상품리스트.Sheets(0).Columns(2).Visible = False
                    End If
                    If .상품모델명 = "" Then
                        spread상품리스트.Sheets(0).Columns(3).Visible = False
                    End If
                    If .상품명 = "" Then
                        spread상품리스트.Sheets(0).Columns(4).Visible = False
                    End If
                    If .상품규격 = "" Then
                        spread상품리스트.Sheets(0).Columns(5).Visible = False
                    End If
                    If .상품단위 = "" Then
                        spread상품리스트.Sheets(0).Columns(6).Visible = False
                    End If
                    If .상품코드 = "" Then
                        spread상품리스트.Sheets(0).Columns(15).Visible = False
                    End If
                End With
            End If

        Catch ex As Exception
            ' An exception stops setup part-way, so columns after the failing step keep whatever
            ' state they had.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '   다이알로그 속의 아아템들을 초기화
    Private Sub initDialogItems()
        Try
            ' Detail display and the product option start ticked, and the display-items panel is
            ' shown to match.
            schk세부내용.Checked = True
            schk상품.Checked = True
            pnlDisplayItems.Visible = schk세부내용.Checked
            ' The voucher date and both ends of the search range start on the working date, so the
            ' first search covers a single day.
            dt거래일자.Value = g_작업환경.작업일자
            dt시작일자.Value = dt거래일자.Value
            dt종료일자.Value = dt거래일자.Value
            uscb전표종류.SelectedIndex = 0 ' 전체
            schk현금.Checked = False
            schk은행.Checked = False
            schk카드.Checked = False
            schk어음.Checked = False
            schk외상.Checked = False
            schk폐기여부.Checked = False
            sed검색어.Text = ""
            lb전표개수.Text = ""
            cb영업담당자.Text = ""
            ' All four sheets are emptied and refreshed, so no rows from an earlier search stay on
            ' screen.
            spread전표리스트.ActiveSheet.RowCount = 0
            spread전표리스트.Refresh()
            spread상품리스트.Sheets(0).RowCount = 0
            spread상품리스트.Sheets(1).RowCount = 0
            spread상품리스트.Sheets(2).RowCount = 0
            spread상품리스트.Refresh()
            ed전표번호.Text = ""
            ucb전표종류.SelectedIndex = 0
            cb거래처.Text = ""
            ed계정과목.Text = ""
            ed적요.Text = ""
            ed비고.Text = ""
            ed전달사항.Text = ""
            ed고객담당자.Text = ""
            ed공급가액.Text = ""
            ed부가세.Text = ""
            ed부가세율.Text = ""
            ed합계금액.Text = ""
            ed운반비부담.Text = ""
            ed운반비.Text = ""
            ed외상금액.Text = ""
            ed현금금액.Text = ""
            ed은행금액.Text = ""
            ed계좌번호.Text = ""
            ed카드금액.Text = ""
            ed카드번호.Text = ""
            ed카드수수료.Text = ""
            ed카드수수료율.Text = ""
            ed어음금액.Text = ""
            ed어음번호.Text = ""
            ed매출손익.Text = ""
            lb매출손익비율.Text = ""
            ed매출손익2.Text = ""
            lb매출손익비율2.Text = ""
            ed매출손익3.Text = ""
            lb매출손익비율3.Text = ""
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current filter controls into m_검색조건. displaySpread전표리스트 calls it before every
    ''' load.
    ''' </summary>
    Private Sub get검색조건()
        ' .Date strips the time part, so the range compares whole days.
        m_검색조건.거래일자 = dt시작일자.Value.Date
        m_검색조건.종료일자 = dt종료일자.Value.Date
        m_검색조건.전표종류 = Trim$(uscb전표종류.Value)
        ' A type value of "0" is stored as an empty string. Other values pass through trimmed.
        If m_검색조건.전표종류 = "0" Then
            m_검색조건.전표종류 = ""
        End If
        m_검색조건.등록일자기준 = schk등록일자.Checked
        m_검색조건.수정일자기준 = schk수정일자.Checked
        m_검색조건.현금 = schk현금.Checked
        m_검색조건.은행 = schk은행.Checked
        m_검색조건.카드 = schk카드.Checked
        m_검색조건.어음 = schk어음.Checked
        m_검색조건.외상 = schk외상.Checked
        m_검색조건.str검색어 = Trim(sed검색어.Text)
        m_검색조건.검색어_공백분리 = chk검색어공백분리.Checked
        m_검색조건.검색어_AND = rb검색어AND.Checked
        m_검색조건.검색어_OR = rb검색어OR.Checked
        ' The term is split on single spaces, so "a  b" gives {"a", "", "b"}. When splitting is
        ' off, strList검색어 keeps whatever value it held before.
        If chk검색어공백분리.Checked = True Then
            m_검색조건.strList검색어 = Trim(sed검색어.Text).Split(CChar(" "))
        End If
        m_검색조건.품목포함검색 = chk품목검색.Checked
        m_검색조건.str영업담당자 = Trim(cb영업담당자.Text)
        ' Always set to True by this form, whatever the controls say.
        m_검색조건.b입출금전표제외 = True

    End Sub

    ''' <summary>
    ''' Returns False when a load reports failure or an exception is caught, and True otherwise,
    ''' including when no rows are found.
    ''' </summary>
    Private Function displaySpread전표리스트() As Boolean
        displaySpread전표리스트 = True
        Dim pbar As ProgressBar

        Try
            ' DoEvents handling is turned off for the whole load. It is set back to True after the
            ' Try block on every path.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            pbar = cls공통.newProgressBar(MainStatusBar)
            MainStatusBar.Refresh()
            ' Filters are read before the grids are cleared, so the loader sees the current
            ' control values.
            get검색조건()
            spread전표리스트.ActiveSheet.RowCount = 0
            spread상품리스트.Sheets(0).RowCount = 0
            spread상품리스트.Sheets(1).RowCount = 0
            spread상품리스트.Sheets(2).RowCount = 0
            lb전표개수.Text = ""
            displaySpread전표리스트 = m_전표.loadSpread전표리스트(ScreenId, pbar, spread전표리스트, strFieldArray, 33, m_검색조건, schk폐기여부.Checked)
            If displaySpread전표리스트 = False Then Exit Try
            ' If nothing matched and the search term contains no Hangul, the term is converted
            ' with cls공통.CHangul and the load is retried once. Only a successful retry writes the
            ' converted term back to the search box and switches its IME to Hangul.
            If spread전표리스트.ActiveSheet.RowCount <= 0 And cls공통.한글문자포함(m_검색조건.str검색어) = False Then
                m_검색조건.str검색어 = cls공통.CHangul(m_검색조건.str검색어)
                displaySpread전표리스트 = m_전표.loadSpread전표리스트(ScreenId, pbar, spread전표리스트, strFieldArray, 33, m_검색조건, schk폐기여부.Checked)
                If displaySpread전표리스트 = False Then Exit Try
                If spread전표리스트.ActiveSheet.RowCount > 0 Then
                    sed검색어.Text = m_검색조건.str검색어
                    sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
            End If

            ' With an empty result, m_전표 is reset and the blank record is pushed into the dialog,
            ' so no fields are left over from an earlier voucher.
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then
                m_전표.initData()
                setValueDialogItems(m_전표)
            End If

            ' The count and totals are read from m_검색조건, the object passed to the loader above.
            lb전표개수.Text = CStr(m_검색조건.n전표개수)
            lb합계금액총계.Text = cls작업환경.format_internal(m_검색조건.d합계금액총계)
            lb매출손익총계.Text = cls작업환경.format_internal(m_검색조건.d매출손익합계)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            displaySpread전표리스트 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' This cleanup sits outside the Try, so it runs after both a normal load and a caught
        ' exception.
        pbar.Visible = False
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
        ' On the first run the main dialog's status bar is refreshed instead of the form's own.
        If m_bFirstRun Then
            dlgMain.sb1.Refresh()
        Else
            MainStatusBar.Refresh()
        End If
    End Function

    ''' <summary>
    ''' Shows column 4 of the given sheet 0 row in the first status-bar panel. Column 4 is the
    ''' column tied to 상품명 in initspread전표리스트. Other sheets are ignored, and an empty sheet clears
    ''' the panel.
    ''' </summary>
    Private Sub display상품상세(ByVal Row As Integer)
        Try
            If spread상품리스트.ActiveSheetIndex <> 0 Then Return
            If spread상품리스트.Sheets(0).RowCount <= 0 Then
                MainStatusBar.Panels(0).Text = ""
                Return
            End If

            MainStatusBar.Panels(0).Text = spread상품리스트.Sheets(0).Cells(Row, 4).Text
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the item grid for the voucher in m_전표 and fills the second and third profit boxes.
    ''' Returns False only when an exception is caught.
    ''' </summary>
    Public Function displaySpread상품리스트() As Boolean
        displaySpread상품리스트 = True

        Dim 매출손익2 As Double = 0
        Dim 매출손익 As Double = 0
        Dim 매출손익3 As Double = 0
        Dim 공급가액 As Double = 0
        Dim 세액 As Double = 0
        ' Turns the VAT percent into a multiplier. For example, a rate of 10 gives (10 + 100) /
        ' 100 = 1.1.
        Dim 부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100

        Try
            m_bDoEvents = False
            ' The grid is disabled during the load and enabled again after the Try block, on every
            ' path, including Exit Try.
            spread상품리스트.Enabled = False
            MainStatusBar.Panels(0).Text = ""
            ed매출손익2.Text = ""
            lb매출손익비율2.Text = ""
            ed매출손익3.Text = ""
            lb매출손익비율3.Text = ""
            spread상품리스트.Sheets(0).RowCount = 0
            spread상품리스트.Sheets(1).RowCount = 0
            spread상품리스트.Sheets(2).RowCount = 0
            ' Deposit, withdrawal and account-transfer vouchers load only the journal on sheet 2
            ' and leave it active. Exit Try skips the shared journal load and the switch back to
            ' sheet 0 at the end.
            Select Case m_전표.전표종류
                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.계좌이체
                    spread상품리스트.ActiveSheetIndex = 2
                    m_분개장.시작일자 = m_전표.거래일자
                    m_분개장.종료일자 = m_전표.거래일자
                    m_분개장.전표번호 = m_전표.전표번호
                    m_분개장.loadSpread분개장2(ScreenId, spread상품리스트, 2, Nothing, False, False)
                    Exit Try

                ' Transfer vouchers show their account lines on sheet 1 and exit early, so sheet 2
                ' is not loaded for them.
                Case cls전표종류.대체
                    spread상품리스트.ActiveSheetIndex = 1
                    cls대체전표.loadSpread계정과목(spread상품리스트, 1, TransferVoucherForm.strFieldArray, m_전표.거래일자, m_전표.전표번호)
                    Exit Try
                Case Else
                    If cls매입매출장.loadSpread매입매출장(spread상품리스트, 0, str상품리스트FieldArray, 18,
                                                          m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, 세액, m_전표.부가세율, False) = True Then

                        ' The status bar is updated from the row sheet 0 has active after the
                        ' load.
                        display상품상세(spread상품리스트.Sheets(0).ActiveRowIndex)
                        Select Case m_전표.전표종류
                            Case cls전표종류.매출, cls전표종류.AS선출고
                                ' With VAT, profit is the total minus cost grossed up by VAT.
                                ' Without VAT, supply is grossed up as well. Example at 10%: total
                                ' 110,000, cost 80,000 gives 110,000 − 88,000 = 22,000.
                                If m_전표.부가세 <> 0 Then
                                    매출손익 = m_전표.합계금액 - m_전표.매출원가 * 부가세율
                                Else
                                    매출손익 = m_전표.공급가액 * 부가세율 - m_전표.매출원가 * 부가세율
                                End If

                                ed매출손익2.Text = cls작업환경.format_internal(매출손익)
                                ' The ratio is skipped when the total is zero, which avoids
                                ' dividing by zero, so the label stays blank as cleared above.
                                ' With 22,000 / 110,000 it shows "(20.00%)".
                                If m_전표.합계금액 <> 0 Then lb매출손익비율2.Text = "(" + Format(매출손익 / m_전표.합계금액 * 100, "#,##0.00") + "%)"
                                ' Positive profit is shown in red, negative in blue, and zero in
                                ' the form's normal colour.
                                If 매출손익 > 0 Then
                                    ed매출손익2.ForeColor = System.Drawing.Color.Red
                                ElseIf 매출손익 < 0 Then
                                    ed매출손익2.ForeColor = System.Drawing.Color.Blue
                                Else
                                    ed매출손익2.ForeColor = Me.ForeColor
                                End If

                                매출손익3 = 매출손익
                                ' Card fees are taken off only when there is a card amount. A
                                ' fixed fee wins over the rate. Example: card 110,000 at 2.5%
                                ' gives 2,750, so 22,000 becomes 19,250, shown as "(17.50%)".
                                If m_전표.카드금액 <> 0 Then
                                    If m_전표.카드수수료 <> 0 Then
                                        매출손익3 = 매출손익3 - m_전표.카드수수료
                                    Else
                                        매출손익3 = 매출손익3 - m_전표.카드금액 * m_전표.카드수수료율 / 100
                                    End If
                                End If
                                ed매출손익3.Text = cls작업환경.format_internal(매출손익3)
                                If m_전표.합계금액 <> 0 Then lb매출손익비율3.Text = "(" + Format(매출손익3 / m_전표.합계금액 * 100, "#,##0.00") + "%)"
                                If 매출손익3 > 0 Then
                                    ed매출손익3.ForeColor = System.Drawing.Color.Red
                                ElseIf 매출손익3 < 0 Then
                                    ed매출손익3.ForeColor = System.Drawing.Color.Blue
                                Else
                                    ed매출손익3.ForeColor = Me.ForeColor
                                End If
                        End Select
                    End If
            End Select

            ' All other voucher types also get their journal entries on sheet 2, and then sheet 0
            ' is brought back to the front.
            m_분개장.시작일자 = m_전표.거래일자
            m_분개장.종료일자 = m_전표.거래일자
            m_분개장.전표번호 = m_전표.전표번호
            m_분개장.loadSpread분개장2(ScreenId, spread상품리스트, 2, Nothing, False, False)

            spread상품리스트.ActiveSheetIndex = 0
        Catch ex As Exception
            displaySpread상품리스트 = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        spread상품리스트.Enabled = True
        m_bDoEvents = True
    End Function

    ' row의 전표를 읽어 전표 내용과 상품리스트를 화면에 표시한다.
    Private Sub display전표(ByVal row As Integer)
        ' The dialog and the item grid are updated only when the voucher record is found.
        ' Otherwise the screen keeps what it showed before.
        If getValuespread전표리스트(row) = True Then
            setValueDialogItems(m_전표)
            displaySpread상품리스트()
        End If
    End Sub

    Public Function getValuespread전표리스트(ByVal row As Integer) As Boolean

        ' The voucher is found by its date (column 9) and number (column 11) in the list row.
        ' Date.Parse throws on unparsable text, and with no Try here the exception reaches the
        ' caller.
        m_전표.거래일자 = Date.Parse(cls공통.checknull(Trim$(spread전표리스트.ActiveSheet.Cells(row, 9).Text), "S"))
        m_전표.전표번호 = cls공통.checknull(Trim$(spread전표리스트.ActiveSheet.Cells(row, 11).Text), "N")
        ' get전표레코드 fills m_전표. An empty customer code is then replaced by the general-customer
        ' code.
        If m_전표.get전표레코드(m_전표) = True Then
            If m_전표.거래처코드 = "" Then m_전표.거래처코드 = cls작업환경.일반거래처코드

            ' For purchase vouchers, an entry in the invoice register marks the invoice as
            ' registered. This code only ever sets the flag to True.
            If m_전표.전표종류 = cls전표종류.매입 Then
                Dim 발행대장 As New cls계산서발행대장("")
                If 발행대장.exist레코드BY전표번호(m_전표.거래일자, m_전표.전표번호) Then
                    m_전표.매입계산서등록여부 = True
                End If
            End If
            Return True
        End If
        Return False

    End Function

End Class
