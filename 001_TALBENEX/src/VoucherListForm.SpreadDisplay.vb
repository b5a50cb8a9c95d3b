' Sets up and fills the voucher list form's two FarPoint Spread grids: an upper voucher list and a
' lower three-sheet detail grid. initspread전표리스트 fixes cell types, locking, sorting and
' config-driven column visibility, and initDialogItems resets the filter and detail controls.
' displaySpread전표리스트 copies the filters into m_검색조건 through get검색조건 and has m_전표 fill the list.
' display전표 loads one row's voucher into m_전표, shows it, and then displaySpread상품리스트 fills sheet
' 0, 1 or 2 according to the voucher kind and computes the profit figures. Both loaders clear
' m_bDoEvents while they run and set it again at their Exit_Function label.
Imports TALBENEX.cls작업환경

Partial Public Class VoucherListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every voucher-list column is first made a locked, sortable text column with no sort
    ''' indicator. The check box and number overrides come after that loop because the loop would
    ''' otherwise overwrite them.
    ''' </summary>
    Private Sub initspread전표리스트()
        ' Reused as the holder for each trimmed, lower-cased config value read below, not only
        ' colour settings.
        Dim cmp색상 As String = ""
        Try

            ' Word wrap is on, so long texts in the voucher list and both grids' row headers wrap
            ' instead of being cut off.
            Dim txtCell As New FarPoint.Win.Spread.CellType.TextCellType
            txtCell.WordWrap = True

            Dim chkCell As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            Dim nm_수량 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim nm_통화_정수 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim nm_수량_소수 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim nm_단가_소수 As New FarPoint.Win.Spread.CellType.NumberCellType

            ' Plain integers with zero decimal places. The other three number types get their
            ' formats from the setNumCellValue helpers, each called with 0.
            nm_통화_정수.DecimalPlaces = 0
            setNumCellValue(nm_수량, 0)
            setNumCellValue_qty(nm_수량_소수, 0)
            setNumCellValue_price(nm_단가_소수, 0)

            Dim i As Integer

            Dim sheet As FarPoint.Win.Spread.SheetView
            spread상품리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = txtCell
            spread전표리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = txtCell


            ' Colours are applied to the active voucher sheet and to detail sheets 0 to 2, so the
            ' detail grid must have at least three sheets.
            spread색상설정(spread전표리스트.ActiveSheet)
            For i = 0 To 2
                spread색상설정(spread상품리스트.Sheets(i))
            Next

            With spread전표리스트
                .AllowEditOverflow = True
                sheet = .ActiveSheet
                With sheet
                    For i = 0 To .ColumnCount - 1
                        .Columns(i).Locked = True
                        .Columns(i).CellType = txtCell
                        .Columns(i).AllowAutoSort = True
                        .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next

                    .Columns(0).CellType = chkCell
                    .Columns(1).CellType = chkCell
                    .Columns(11).CellType = nm_통화_정수 '전표번호
                    .Columns(17).CellType = nm_수량
                    .Columns(18).CellType = nm_수량
                    .Columns(19).CellType = nm_수량
                    .Columns(20).CellType = nm_수량 '운반비
                    .Columns(21).CellType = nm_수량
                    .Columns(22).CellType = nm_수량
                    .Columns(23).CellType = nm_수량
                    .Columns(24).CellType = nm_수량
                    .Columns(25).CellType = nm_수량
                    .Columns(26).CellType = nm_수량
                    .Columns(27).CellType = nm_수량
                    .Columns(32).CellType = nm_통화_정수


                    ' The registration-date and modification-date column pairs are shown only
                    ' while the matching search-basis check boxes are ticked.
                    .Columns(5).Visible = schk등록일자.Checked
                    .Columns(6).Visible = schk등록일자.Checked
                    .Columns(7).Visible = schk수정일자.Checked
                    .Columns(8).Visible = schk수정일자.Checked

                    ' The check box is cleared first and ticked only when the folder config "세액표시"
                    ' reads exactly "true" after trimming and lower-casing. "True " turns it on,
                    ' while an empty or missing value leaves it off. Columns 17 and 18 follow it.
                    Me.chk세액.Checked = False
                    cmp색상 = Trim(cls환경설정.getConfigString폴더별("세액표시", "2100")).ToLower
                    If cmp색상 = "true" Then Me.chk세액.Checked = True
                    .Columns(17).Visible = Me.chk세액.Checked
                    .Columns(18).Visible = Me.chk세액.Checked

                    Me.chk운반비.Checked = False
                    cmp색상 = Trim(cls환경설정.getConfigString폴더별("운반비표시", "2100")).ToLower
                    If cmp색상 = "true" Then Me.chk운반비.Checked = True
                    .Columns(20).Visible = Me.chk운반비.Checked

                    ' The same reset-then-"true" pattern is used here. The result also drives all
                    ' three profit label, edit and ratio groups, so they appear and disappear
                    ' together with columns 21 and 22.
                    chk매출손익.Checked = False
                    cmp색상 = Trim(cls환경설정.getConfigString폴더별("매출손익표시", "2100")).ToLower()
                    If cmp색상 = "true" Then Me.chk매출손익.Checked = True
                    .Columns(21).Visible = Me.chk매출손익.Checked
                    .Columns(22).Visible = Me.chk매출손익.Checked
                    Me.lb매출손익.Visible = Me.chk매출손익.Checked
                    Me.ed매출손익.Visible = Me.chk매출손익.Checked
                    Me.lb매출손익비율.Visible = Me.chk매출손익.Checked
                    Me.lb매출손익2.Visible = Me.chk매출손익.Checked
                    Me.ed매출손익2.Visible = Me.chk매출손익.Checked
                    Me.lb매출손익비율2.Visible = Me.chk매출손익.Checked
                    Me.lb매출손익3.Visible = Me.chk매출손익.Checked
                    Me.ed매출손익3.Visible = Me.chk매출손익.Checked
                    Me.lb매출손익비율3.Visible = Me.chk매출손익.Checked

                    .Columns(12).Visible = Me.chk타사업장전표번호.Checked

                    ' This runs before columns 31 and 32 are hidden, so those two columns end up
                    ' hidden whatever this call does to them.
                    setVisible전자세금계산서()

                    .Columns(31).Visible = False


                    .Columns(32).Visible = False
                End With
            End With

            spread키재정의(spread전표리스트, False)

            ' A new instance is created so that turning word wrap off for the detail grid does not
            ' change the wrapping text type already assigned to the voucher list.
            txtCell = New FarPoint.Win.Spread.CellType.TextCellType
            txtCell.WordWrap = False

            For i = 0 To 2
                With spread상품리스트.Sheets(i)
                    Dim j As Integer
                    For j = 0 To .ColumnCount - 1
                        .Columns(j).Locked = True
                        .Columns(j).CellType = txtCell
                        .Columns(j).AllowAutoSort = True
                        .Columns(j).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(j).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next

                End With
            Next

            ' Sheet 0 is left active. Its quantity and price columns get the decimal number types,
            ' its amount columns get the plain number type, and columns 16 and 17 are hidden.
            With spread상품리스트
                .ActiveSheetIndex = 0
                .AllowEditOverflow = True
                Dim sheet0 As FarPoint.Win.Spread.SheetView
                sheet0 = spread상품리스트.Sheets(0)
                With sheet0
                    .Columns(8).CellType = nm_수량_소수 '수량
                    .Columns(9).CellType = nm_단가_소수 '단가
                    .Columns(10).CellType = nm_수량   '공급가액
                    .Columns(11).CellType = nm_수량   '부가세
                    .Columns(12).CellType = nm_수량   '매출원가
                    .Columns(13).CellType = nm_수량   '매출손익
                    .Columns(16).CellType = nm_단가_소수 '매입단가
                    .Columns(0).CellType = nm_통화_정수 '순번
                    .Columns(16).Visible = False
                    .Columns(17).Visible = False
                End With

                Dim sheet1 As FarPoint.Win.Spread.SheetView
                sheet1 = spread상품리스트.Sheets(1)
                With sheet1
                    .Columns(2).CellType = nm_수량
                    .Columns(3).CellType = nm_수량
                    .Columns(11).Visible = False
                End With

                Dim sheet2 As FarPoint.Win.Spread.SheetView
                sheet2 = spread상품리스트.Sheets(2)
                With sheet2
                    .Columns(2).CellType = nm_수량
                    .Columns(3).CellType = nm_수량
                End With

                spread키재정의(spread상품리스트, False)
            End With


            ' Each optional product column starts hidden and is shown only when its config value
            ' is "true". These keys are read with an empty section rather than "2100". The profit
            ' column follows chk매출손익.
            With spread상품리스트.Sheets(0)
                cmp색상 = Trim(cls환경설정.getConfigString폴더별("2120-분류명표시", "")).ToLower
                .Columns(1).Visible = False
                If cmp색상 = "true" Then .Columns(1).Visible = True
                cmp색상 = Trim(cls환경설정.getConfigString폴더별("2120-제조사표시", "")).ToLower
                .Columns(2).Visible = False
                If cmp색상 = "true" Then .Columns(2).Visible = True
                cmp색상 = Trim(cls환경설정.getConfigString폴더별("2120-모델명표시", "")).ToLower
                .Columns(3).Visible = False
                If cmp색상 = "true" Then .Columns(3).Visible = True
                cmp색상 = Trim(cls환경설정.getConfigString폴더별("2120-품번표시", "")).ToLower
                .Columns(15).Visible = False
                If cmp색상 = "true" Then .Columns(15).Visible = True
                cmp색상 = Trim(cls환경설정.getConfigString폴더별("2120-규격표시", "")).ToLower
                .Columns(5).Visible = False
                If cmp색상 = "true" Then .Columns(5).Visible = True
                cmp색상 = Trim(cls환경설정.getConfigString폴더별("2120-단위표시", "")).ToLower
                .Columns(6).Visible = False
                If cmp색상 = "true" Then .Columns(6).Visible = True
                .Columns(13).Visible = chk매출손익.Checked
            End With

            ' This runs after the config pass, so a product field with an empty mapping name hides
            ' its column even when config asked to show it. Column 4 is hidden only here.
            If g_작업환경.DB분리여부_상품마스터 = True Then
                Dim cls As cls상품마스터_필드정보 = g_작업환경.m_cls상품마스터_필드정보

                If cls.상품분류코드 = "" Then spread상품리스트.Sheets(0).Columns(1).Visible = False
                If cls.상품제조사 = "" Then spread상품리스트.Sheets(0).Columns(2).Visible = False
                If cls.상품모델명 = "" Then spread상품리스트.Sheets(0).Columns(3).Visible = False
                If cls.상품명 = "" Then spread상품리스트.Sheets(0).Columns(4).Visible = False
                If cls.상품규격 = "" Then spread상품리스트.Sheets(0).Columns(5).Visible = False
                If cls.상품단위 = "" Then spread상품리스트.Sheets(0).Columns(6).Visible = False
                If cls.상품코드 = "" Then spread상품리스트.Sheets(0).Columns(15).Visible = False
            End If


        Catch ex As Exception
            ' An exception skips every later step, which leaves the grids only partly configured.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Restores the filters to their defaults. The detail and product check boxes are ticked, the
    ''' payment filters are cleared, both grids are emptied and every detail field is blanked.
    ''' </summary>
    Private Sub initDialogItems()

        Try
            schk세부내용.Checked = True
            schk상품.Checked = True
            pnlDisplayItems.Visible = schk세부내용.Checked

            dt거래일자.Value = g_작업환경.작업일자
            ' Start and end are both copied from the work date, so the default search range is
            ' that single day.
            dt시작일자.Value = dt거래일자.Value
            dt종료일자.Value = dt거래일자.Value

            With uscb전표종류
                ' get검색조건 turns a selected value of "0" into an empty voucher-kind filter.
                .SelectedIndex = 0
            End With

            Dim bChk As Boolean = False
            schk현금.Checked = bChk
            schk은행.Checked = bChk
            schk카드.Checked = bChk
            schk어음.Checked = bChk
            schk외상.Checked = bChk
            schk폐기여부.Checked = bChk
            schk미처리.Checked = bChk
            sed검색어.Text = ""
            lb전표개수.Text = ""
            cb영업담당자.Text = ""

            ' Setting RowCount to 0 empties the voucher list, and the three detail sheets are
            ' emptied the same way below.
            spread전표리스트.ActiveSheet.RowCount = 0

            spread전표리스트.Refresh()

            spread상품리스트.Sheets(0).RowCount = 0
            spread상품리스트.Sheets(1).RowCount = 0
            spread상품리스트.Sheets(2).RowCount = 0

            Me.spread상품리스트.Refresh()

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

            lb사업자번호.Text = ""
            ed전화번호.Text = ""
            lb팩스번호.Text = ""
            lb대표자.Text = ""
            lb담당자.Text = ""
            lb이메일.Text = ""

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the filter controls into m_검색조건. Only the Date part of each picker is kept, so times
    ''' of day are dropped.
    ''' </summary>
    Private Sub get검색조건()
        m_검색조건.거래일자 = dt시작일자.Value.Date
        m_검색조건.종료일자 = dt종료일자.Value.Date
        m_검색조건.전표종류 = Trim(uscb전표종류.Value)
        ' The value "0" is stored as an empty string rather than as a kind code.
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

        ' The text is split on single spaces, so two spaces in a row give an empty entry. When the
        ' box is unticked, strList검색어 is not assigned here.
        If chk검색어공백분리.Checked Then
            m_검색조건.strList검색어 = Trim(sed검색어.Text).Split(" "c)
        End If

        m_검색조건.품목포함검색 = chk품목검색.Checked
        m_검색조건.str영업담당자 = Trim(cb영업담당자.Text)
        m_검색조건.b미처리여부 = schk미처리.Checked
        m_검색조건.b오류전표 = schk오류전표.Checked

    End Sub
    ''' <summary>
    ''' Returns False when a load reports failure or an exception is caught. The cursor, progress
    ''' bar and flags are restored at Exit_Function in every case.
    ''' </summary>
    Private Function displaySpread전표리스트() As Boolean
        Dim prgBar As ProgressBar
        Dim bResult As Boolean = True

        Try
            ' DoEvents use is suspended while the list loads and turned back on at Exit_Function.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            prgBar = newProgressBar(StatusBarMain)
            StatusBarMain.Refresh()

            get검색조건()
            spread전표리스트.ActiveSheet.RowCount = 0
            spread상품리스트.Sheets(0).RowCount = 0
            spread상품리스트.Sheets(1).RowCount = 0
            spread상품리스트.Sheets(2).RowCount = 0
            Me.lb전표개수.Text = ""

            ' The loader fills the voucher grid and also writes the count and totals into m_검색조건,
            ' which are read back below.
            bResult = m_전표.loadSpread전표리스트(SCR_ID, prgBar, spread전표리스트, strFieldArray, 33, m_검색조건, Me.schk폐기여부.Checked)
            If bResult = False Then GoTo Exit_Function
            Dim rowCount As Integer = spread전표리스트.ActiveSheet.RowCount
            ' When nothing matched and the search word has no Hangul, the word is converted with
            ' CHangul and the load is repeated. If that second load finds rows, the converted word
            ' replaces the text box contents and the IME switches to Hangul.
            If rowCount <= 0 And 한글문자포함(m_검색조건.str검색어) = False Then

                m_검색조건.str검색어 = CHangul(m_검색조건.str검색어)
                bResult = m_전표.loadSpread전표리스트(SCR_ID, prgBar, spread전표리스트, strFieldArray, 33, m_검색조건, Me.schk폐기여부.Checked)
                If bResult = False Then GoTo Exit_Function

                If spread전표리스트.ActiveSheet.RowCount > 0 Then

                    sed검색어.Text = m_검색조건.str검색어

                    sed검색어.ImeMode = ImeMode.Hangul
                End If
            End If

            ' With an empty list, m_전표 is reset and shown, so the detail fields do not keep
            ' showing the previously selected voucher.
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then
                m_전표.initData()
                setValueDialogItems(m_전표)
            End If

            lb전표개수.Text = m_검색조건.n전표개수

            lb합계금액총계.Text = format_internal(m_검색조건.d합계금액총계)
            lb매출손익총계.Text = format_internal(m_검색조건.d매출손익합계)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bResult = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
' Reached by GoTo after a failed load and by falling through after success or a caught exception.
Exit_Function:
        prgBar.Visible = False
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
        ' m_bFirstRun decides whether this form's status bar or the main dialog's status bar is
        ' refreshed.
        If m_bFirstRun = False Then
            StatusBarMain.Refresh()
        Else
            Common.dlgMain.sb1.Refresh()
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Shows column 4 of the given sheet-0 row in the first status panel. It does nothing unless
    ''' sheet 0 is active, and it clears the panel when the sheet has no rows.
    ''' </summary>
    Private Sub display상품상세(ByVal row As Integer)
        Try
            If spread상품리스트.ActiveSheetIndex <> 0 Then Return
            If spread상품리스트.Sheets(0).RowCount <= 0 Then
                StatusBarMain.Panels(0).Text = ""
                Return
            End If
            StatusBarMain.Panels(0).Text = spread상품리스트.Sheets(0).Cells(row, 4).Text
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the detail grid for the voucher already in m_전표. The function returns the result of
    ''' the sheet-0 load, stays True on the early exits for journal and transfer kinds, and returns
    ''' False on an exception.
    ''' </summary>
    Function displaySpread상품리스트() As Boolean
        displaySpread상품리스트 = True
        Dim f매출원가 As Double = 0
        Dim f매출손익 As Double = 0
        Dim f세액 As Double = 0
        Dim f매출손익2 As Double = 0
        Dim f매출손익3 As Double = 0
        Dim f부가세포함총금액 As Double


        ' A multiplier built from the percentage: a rate of 10 gives (10 + 100) / 100 = 1.1.
        Dim d부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100

        Try
            m_bDoEvents = False

            ' The grid is disabled during the load and enabled again at Exit_Function on every
            ' path.
            spread상품리스트.Enabled = False

            StatusBarMain.Panels(0).Text = ""
            ed매출손익2.Text = ""
            lb매출손익비율2.Text = ""
            ed매출손익3.Text = ""
            lb매출손익비율3.Text = ""

            spread상품리스트.Sheets(0).RowCount = 0
            spread상품리스트.Sheets(1).RowCount = 0
            spread상품리스트.Sheets(2).RowCount = 0

            ' 입금, 출금 and 계좌이체 show only their journal lines on sheet 2, and 대체 shows its accounts
            ' on sheet 1. Both paths exit early. Every other kind falls through to the item list
            ' on sheet 0.
            Select Case m_전표.전표종류
                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.계좌이체
                    spread상품리스트.ActiveSheetIndex = 2
                    m_분개장.시작일자 = m_전표.거래일자
                    m_분개장.종료일자 = m_전표.거래일자
                    m_분개장.전표번호 = m_전표.전표번호
                    m_분개장.loadSpread분개장2(SCR_ID, spread상품리스트, 2, Nothing, False, False)
                    GoTo Exit_Function
                Case cls전표종류.대체
                    spread상품리스트.ActiveSheetIndex = 1
                    cls대체전표.loadSpread계정과목(spread상품리스트, 1, TransferVoucherForm.strFieldArray, m_전표.거래일자, m_전표.전표번호)
                    GoTo Exit_Function
            End Select

            displaySpread상품리스트 = cls매입매출장.loadSpread매입매출장(spread상품리스트, 0, str상품리스트FieldArray, 18, m_전표.거래일자, m_전표.전표번호, Me.m_전표.전표종류, f매출원가, m_전표.부가세율, False)

            If displaySpread상품리스트 = True Then
                display상품상세(spread상품리스트.Sheets(0).ActiveRowIndex)

                ' Profit figures are computed only for 매출 and AS선출고 vouchers.
                Select Case m_전표.전표종류
                    Case cls전표종류.매출, cls전표종류.AS선출고
                        f부가세포함총금액 = m_전표.합계금액
                        ' When the voucher carries no tax rate but prices are configured as
                        ' tax-inclusive, the total is grossed up. For a total of 10,000 at 10,
                        ' round_internal(11,000) gives 11,000 and the tax is 1,000, so 11,000 is
                        ' used. A total of 10,005 gives tax 1,000.5, so the rounded gross is
                        ' passed through Fix.
                        If m_전표.부가세율 = 0 And g_작업환경.b부가세포함단가 Then
                            Dim d부가세금액 As Double
                            Dim o_부가세 As Object
                            o_부가세 = round_internal(f부가세포함총금액 * (g_작업환경.d부가세율 + 100) / 100)
                            d부가세금액 = f부가세포함총금액 * g_작업환경.d부가세율 / 100
                            If (d부가세금액 - Fix(d부가세금액)) = 0.5 Then
                                f부가세포함총금액 = Fix(o_부가세)
                            Else
                                f부가세포함총금액 = o_부가세
                            End If
                        End If
                        ' Profit is the tax-inclusive total minus the cost scaled by the
                        ' multiplier. A total of 11,000 with cost 8,000 at 1.1 gives 11,000 −
                        ' 8,800 = 2,200, and the ratio is 2,200 / 11,000 × 100 = 20.00%. A zero
                        ' total leaves the ratio label blank, as cleared above.
                        f매출손익2 = f부가세포함총금액 - (m_전표.매출원가 * d부가세율)
                        ed매출손익2.Text = format_internal(f매출손익2)
                        If m_전표.합계금액 <> 0 Then lb매출손익비율2.Text = "(" & Format(f매출손익2 / m_전표.합계금액 * 100, "#,##0.00") & "%)"

                        ' Positive profit is shown in red, negative in blue, and zero in the
                        ' form's own colour.
                        If (f매출손익2 > 0) Then
                            ed매출손익2.ForeColor = Color.Red
                        ElseIf (f매출손익2 < 0) Then
                            ed매출손익2.ForeColor = Color.Blue
                        Else
                            ed매출손익2.ForeColor = Me.ForeColor
                        End If

                        ' Profit after card costs subtracts the fixed card fee when one is set,
                        ' otherwise the card amount times the fee rate. A card amount of 11,000 at
                        ' 2 turns 2,200 into 2,200 − 220 = 1,980.
                        f매출손익3 = f매출손익2
                        If (m_전표.카드금액 <> 0) Then
                            If (m_전표.카드수수료 <> 0) Then
                                f매출손익3 = f매출손익3 - m_전표.카드수수료
                            Else
                                f매출손익3 = f매출손익3 - (m_전표.카드금액 * m_전표.카드수수료율 / 100)
                            End If
                        End If

                        ed매출손익3.Text = format_internal(f매출손익3)
                        If m_전표.합계금액 <> 0 Then lb매출손익비율3.Text = "(" & Format(f매출손익3 / m_전표.합계금액 * 100, "#,##0.00") & "%)"
                        If (f매출손익3 > 0) Then
                            ed매출손익3.ForeColor = Color.Red
                        ElseIf (f매출손익3 < 0) Then
                            ed매출손익3.ForeColor = Color.Blue
                        Else
                            ed매출손익3.ForeColor = Me.ForeColor
                        End If
                End Select
            End If


            ' This runs even when the sheet-0 load returned False. The voucher's journal lines
            ' fill sheet 2, and then sheet 0 is made active again.
            m_분개장.시작일자 = m_전표.거래일자
            m_분개장.종료일자 = m_전표.거래일자
            m_분개장.전표번호 = m_전표.전표번호
            m_분개장.loadSpread분개장2(SCR_ID, spread상품리스트, 2, Nothing, False, False)
            spread상품리스트.ActiveSheetIndex = 0

        Catch ex As Exception
            displaySpread상품리스트 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
' Reached by the early GoTo for journal and transfer kinds and by fall-through on the item path,
' including after a caught exception.
Exit_Function:
        Me.spread상품리스트.Enabled = True
        m_bDoEvents = True
    End Function

    ' row의 전표를 읽어 전표 내용과 상품리스트를 화면에 표시한다.
    Private Sub display전표(ByVal row As Integer)
        ' The dialog and detail grid are refreshed only when the record is found. Otherwise the
        ' screen keeps showing the previous voucher.
        If getValuespread전표리스트(row) = True Then
            setValueDialogItems(m_전표)
            displaySpread상품리스트()
        End If
    End Sub

    ''' <summary>
    ''' Reads the row's date from column 9 and its number from column 11 into m_전표, then loads the
    ''' full record into m_전표 itself. Date.Parse raises an exception when the text is not a date,
    ''' and nothing here catches it.
    ''' </summary>
    Function getValuespread전표리스트(ByVal row As Integer) As Boolean
        m_전표.거래일자 = Date.Parse(checknull(Trim(spread전표리스트.ActiveSheet.Cells(row, 9).Text), "S"))
        m_전표.전표번호 = checknull(Trim(spread전표리스트.ActiveSheet.Cells(row, 11).Text), "N")
        If m_전표.get전표레코드(m_전표) = True Then

            ' A voucher with no customer code is given 일반거래처코드.
            If m_전표.거래처코드 = "" Then m_전표.거래처코드 = 일반거래처코드
            ' For purchase vouchers, the flag is set True only when the invoice register has a
            ' record for the same date and number. It is not set False here.
            If m_전표.전표종류 = cls전표종류.매입 Then
                Dim cls계산서 As cls계산서발행대장 = New cls계산서발행대장("")
                If cls계산서.exist레코드BY전표번호(m_전표.거래일자, m_전표.전표번호) Then
                    m_전표.매입계산서등록여부 = True
                End If
            End If
            Return True

        End If

        ' By this point m_전표 already holds the row's date and number even though its record was
        ' not found.
        Return False
    End Function


End Class
