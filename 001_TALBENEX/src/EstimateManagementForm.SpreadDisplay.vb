' Sets up and fills a form for browsing estimates, using two FarPoint Spread grids: spread전표리스트
' lists the estimates and spread상품리스트 lists the items of the selected one. displaySpread전표리스트
' first copies the search controls into the shared m_검색조건 through get검색조건, then has m_전표 load the
' list grid. Picking a row goes through display전표, which puts that row's date and number into the
' shared m_전표 record, reloads it, fills the dialog, and then loads the item grid and the two
' profit boxes. Column visibility comes from per-screen settings read with
' cls환경설정.getConfigString폴더별, and toolbar buttons are switched on per permission in setAuthority.
Partial Public Class EstimateManagementForm
    Inherits System.Windows.Forms.Form

#Region "초기화"

    ''' <summary>
    ''' Styles both grids and decides which columns are shown; it indexes columns by fixed numbers,
    ''' so the grids must already have at least that many columns.
    ''' </summary>
    Private Sub initspread전표리스트()

        Dim s매입매출장표시 As String = ""
        Try
            '0. 텍스트타입
            Dim typeText As New FarPoint.Win.Spread.CellType.TextCellType
            ' The single typeText instance is used for the row headers and the list grid while
            ' WordWrap is on, and it is switched off again before the item grid is styled.
            typeText.WordWrap = True

            Dim typeCheckBox As New FarPoint.Win.Spread.CellType.CheckBoxCellType()

            'numberic 셀
            Dim typeNumber As New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue(typeNumber, 0)
            Dim typeNumberQty_소수1 As New FarPoint.Win.Spread.CellType.NumberCellType
            ' Shows whole numbers with no decimal places; it is used for list columns 8 and 21 and
            ' for item column 0.
            typeNumberQty_소수1.DecimalPlaces = 0
            Dim typeNumberQty As New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_qty(typeNumberQty, 0)
            Dim typeNumberPrice As New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_price(typeNumberPrice, 0)

            spread상품리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = typeText
            spread전표리스트.ActiveSheet.RowHeader.DefaultStyle.CellType = typeText

            '1. 전표리스트
            With spread전표리스트.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
            End With

            ''2. 상품리스트
            With spread상품리스트.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
            End With

            '1. 전표리스트
            With spread전표리스트
                .AllowEditOverflow = True
                With .ActiveSheet
                    '0. 텍스트타입
                    For nCol As Integer = 0 To .ColumnCount - 1
                        .Columns(nCol).Locked = True
                        .Columns(nCol).CellType = typeText
                        .Columns(nCol).AllowAutoSort = True
                        .Columns(nCol).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(nCol).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next

                    .Columns(0).CellType = typeCheckBox
                    .Columns(1).CellType = typeCheckBox
                    .Columns(2).CellType = typeCheckBox

                    .Columns(8).CellType = typeNumberQty_소수1
                    .Columns(12).CellType = typeNumber
                    .Columns(13).CellType = typeNumber
                    .Columns(14).CellType = typeNumber
                    .Columns(17).CellType = typeNumber
                    .Columns(21).CellType = typeNumberQty_소수1

                    ' Columns 3-4 and 5-6 follow the 등록일자 and 수정일자 search boxes as they stand when
                    ' setup runs.
                    .Columns(3).Visible = schk등록일자.Checked
                    .Columns(4).Visible = schk등록일자.Checked
                    .Columns(5).Visible = schk수정일자.Checked
                    .Columns(6).Visible = schk수정일자.Checked

                    ' The profit box starts unchecked and is checked only when the 매출손익표시 setting,
                    ' read for folder "1100", equals "true" after trimming and lowercasing; " TRUE
                    ' " turns it on, while "1" or an empty value leaves it off.
                    Me.chk매출손익.Checked = False
                    s매입매출장표시 = Trim(cls환경설정.getConfigString폴더별("매출손익표시", "1100")).ToLower
                    If s매입매출장표시 = "true" Then Me.chk매출손익.Checked = True
                    ' The same checked state controls list column 17, both profit labels and
                    ' boxes, and item column 13 further down.
                    .Columns(17).Visible = Me.chk매출손익.Checked

                    Me.lb매출손익.Visible = Me.chk매출손익.Checked
                    Me.ed매출손익.Visible = Me.chk매출손익.Checked
                    Me.lb매출손익3.Visible = Me.chk매출손익.Checked
                    Me.ed매출손익3.Visible = Me.chk매출손익.Checked
                    ' Columns 20 and 21 are always hidden, even though column 21 was still given a
                    ' number type above.
                    .Columns(20).Visible = False


                    .Columns(21).Visible = False

                End With
            End With

            '스프레드 키재정의
            cls공통.spread키재정의(spread전표리스트, False)
            typeText.WordWrap = False

            '2. 상품리스트
            For nSheet As Integer = 0 To 0
                With spread상품리스트.Sheets(nSheet)
                    For nCol As Integer = 0 To .ColumnCount - 1
                        .Columns(nCol).Locked = True
                        .Columns(nCol).CellType = typeText
                        .Columns(nCol).AllowAutoSort = True
                        .Columns(nCol).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(nCol).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next
                End With
            Next
            spread상품리스트.ActiveSheetIndex = 0
            spread상품리스트.AllowEditOverflow = True
            With spread상품리스트.Sheets(0)
                .Columns(8).CellType = typeNumberQty
                .Columns(9).CellType = typeNumberPrice
                .Columns(10).CellType = typeNumber

                .Columns(11).CellType = typeNumber
                .Columns(12).CellType = typeNumber
                .Columns(13).CellType = typeNumber
                ' Column 16 gets the price format but is hidden two lines below, together with
                ' column 17.
                .Columns(16).CellType = typeNumberPrice
                .Columns(0).CellType = typeNumberQty_소수1
                .Columns(16).Visible = False
                .Columns(17).Visible = False
            End With

            '스프레드 키재정의
            cls공통.spread키재정의(spread상품리스트, False)
            With spread상품리스트.Sheets(0)
                ' Each optional column is hidden first and shown only when its per-screen setting,
                ' trimmed and lowercased, equals "true", so a missing or different value keeps it
                ' hidden.
                Dim s분류명표시 As String = Trim(cls환경설정.getConfigString폴더별("분류명표시", cls공통.getScrId(ScreenId))).ToLower
                .Columns(1).Visible = False
                If s분류명표시 = "true" Then .Columns(1).Visible = True

                Dim s제조사표시 As String = Trim(cls환경설정.getConfigString폴더별("제조사표시", cls공통.getScrId(ScreenId))).ToLower
                .Columns(2).Visible = False
                If s제조사표시 = "true" Then .Columns(2).Visible = True

                Dim s모델명표시 As String = Trim(cls환경설정.getConfigString폴더별("모델명표시", cls공통.getScrId(ScreenId))).ToLower
                .Columns(3).Visible = False
                If s모델명표시 = "true" Then .Columns(3).Visible = True

                ' Column 15 follows the 품번표시 setting here, and below it is also hidden when the
                ' 상품코드 field mapping is empty.
                Dim s품번표시 As String = Trim(cls환경설정.getConfigString폴더별("품번표시", cls공통.getScrId(ScreenId))).ToLower
                .Columns(15).Visible = False
                If s품번표시 = "true" Then .Columns(15).Visible = True

                Dim s규격표시 As String = Trim(cls환경설정.getConfigString폴더별("규격표시", cls공통.getScrId(ScreenId))).ToLower
                .Columns(5).Visible = False
                If s규격표시 = "true" Then .Columns(5).Visible = True

                Dim s단위표시 As String = Trim(cls환경설정.getConfigString폴더별("단위표시", cls공통.getScrId(ScreenId))).ToLower
                .Columns(6).Visible = False
                If s단위표시 = "true" Then .Columns(6).Visible = True

                .Columns(13).Visible = chk매출손익.Checked
            End With

            ' With a separate product master database, every field mapping that is empty hides its
            ' column, overriding the settings above; this block only hides columns and never shows
            ' them, and column 4 is hidden only here.
            If Common.g_작업환경.DB분리여부_상품마스터 Then
                Dim cls상품마스터_필드정보 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보

                If cls상품마스터_필드정보.상품분류코드 = "" Then
                    spread상품리스트.Sheets(0).Columns(1).Visible = False
                End If

                If cls상품마스터_필드정보.상품제조사 = "" Then
                    spread상품리스트.Sheets(0).Columns(2).Visible = False
                End If

                If cls상품마스터_필드정보.상품모델명 = "" Then
                    spread상품리스트.Sheets(0).Columns(3).Visible = False
                End If

                If cls상품마스터_필드정보.상품명 = "" Then
                    spread상품리스트.Sheets(0).Columns(4).Visible = False
                End If

                If cls상품마스터_필드정보.상품규격 = "" Then
                    spread상품리스트.Sheets(0).Columns(5).Visible = False
                End If

                If cls상품마스터_필드정보.상품단위 = "" Then
                    spread상품리스트.Sheets(0).Columns(6).Visible = False
                End If
                If cls상품마스터_필드정보.상품코드 = "" Then
                    spread상품리스트.Sheets(0).Columns(15).Visible = False
                End If
            End If

        Catch ex As Exception
            ' On any error the message is shown and the remaining setup steps are skipped.
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Puts the search area and the detail area back to their starting state and empties both
    ''' grids.
    ''' </summary>
    Private Sub initDialogItems()
        Try
            '디스플레이 항목을 세부내용으로 설정
            Me.schk세부내용.Checked = True
            Me.schk상품.Checked = True
            ' schk세부내용 has just been set, so the detail panel is always shown after a reset.
            Me.pnlDisplayItems.Visible = Me.schk세부내용.Checked

            '날짜를 작업일자로 설정
            Me.dt거래일자.Value = Common.g_작업환경.작업일자
            ' Start and end dates both take the working date, so the first search covers that
            ' single day.
            Me.dt시작일자.Value = Me.dt거래일자.Value
            Me.dt종료일자.Value = Me.dt거래일자.Value

            '전표종류를 매출로 설정
            Me.uscb전표종류.SelectedIndex = 0

            '결재조건 버튼 해제
            Dim b결재조건 As Boolean = False
            ' One False flag clears all five payment filters and, further down, the 폐기여부 filter.
            Me.schk현금.Checked = b결재조건
            Me.schk은행.Checked = b결재조건
            Me.schk카드.Checked = b결재조건
            Me.schk어음.Checked = b결재조건
            Me.schk외상.Checked = b결재조건

            '폐기여부 해제
            Me.schk폐기여부.Checked = b결재조건

            '검색어 클리어
            Me.sed검색어.Text = ""

            '전표개수 클리어
            Me.lb전표개수.Text = ""

            '영업담당자 클리어
            cb영업담당자.Text = ""

            '스프레드 클리어
            Me.spread전표리스트.ActiveSheet.RowCount = 0
            Me.spread전표리스트.Refresh()
            Me.spread상품리스트.Sheets(0).RowCount = 0
            Me.spread상품리스트.Refresh()

            '에디트박스 클리어
            Me.ed전표번호.Text = ""
            Me.ucb전표종류.SelectedIndex = 0
            Me.cb거래처.Text = ""
            Me.ed계정과목.Text = ""
            Me.ed적요.Text = ""
            Me.ed비고.Text = ""
            Me.ed전달사항.Text = ""
            Me.ed고객담당자.Text = ""
            Me.ed공급가액.Text = ""
            Me.ed부가세.Text = ""
            Me.ed부가세율.Text = ""
            Me.ed합계금액.Text = ""
            Me.ed카드번호.Text = ""
            Me.ed어음번호.Text = ""
            Me.ed매출손익.Text = ""
            Me.ed매출손익3.Text = ""

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return
        End Try
    End Sub

#End Region

#Region "공통"

    ''' <summary>
    ''' Copies the current state of the search controls into m_검색조건, which the list load reads.
    ''' </summary>
    Private Sub get검색조건()
        m_검색조건.거래일자 = Me.dt시작일자.Value.Date
        m_검색조건.종료일자 = Me.dt종료일자.Value.Date
        m_검색조건.전표종류 = Trim(Me.uscb전표종류.Value)
        ' A 전표종류 value of "0" is stored as an empty string.
        If m_검색조건.전표종류 = "0" Then m_검색조건.전표종류 = ""
        m_검색조건.등록일자기준 = Me.schk등록일자.Checked
        m_검색조건.수정일자기준 = Me.schk수정일자.Checked
        m_검색조건.현금 = Me.schk현금.Checked
        m_검색조건.은행 = Me.schk은행.Checked
        m_검색조건.카드 = Me.schk카드.Checked
        m_검색조건.어음 = Me.schk어음.Checked
        m_검색조건.외상 = Me.schk외상.Checked
        m_검색조건.str검색어 = Trim(Me.sed검색어.Text)
        m_검색조건.검색어_공백분리 = Me.chk검색어공백분리.Checked
        m_검색조건.검색어_AND = Me.rb검색어AND.Checked
        m_검색조건.검색어_OR = Me.rb검색어OR.Checked
        ' strList검색어 is set only when splitting is checked, so otherwise it keeps whatever it held
        ' before; the text is split on single spaces after trimming the ends, so "a  b" gives
        ' three entries: "a", "" and "b".
        If Me.chk검색어공백분리.Checked = True Then m_검색조건.strList검색어 = Trim(Me.sed검색어.Text).Split(" "c)
        m_검색조건.품목포함검색 = Me.chk품목검색.Checked
        m_검색조건.str영업담당자 = Trim(Me.cb영업담당자.Text)
    End Sub

    ''' <summary>
    ''' Returns True unless the list load reports failure or an exception is caught, and always
    ''' restores the cursor, progress bar and m_bDoEvents at exit_function.
    ''' </summary>
    Private Function displaySpread전표리스트() As Boolean
        displaySpread전표리스트 = True
        Dim pbar As ProgressBar = Nothing
        Try
            ' m_bDoEvents stays False for the whole load and is set back to True only at
            ' exit_function.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            pbar = cls공통.newProgressBar(StatusBar)
            Me.StatusBar.Refresh()

            'get 검색조건
            get검색조건()

            '하단 시트 클림어
            Me.spread전표리스트.ActiveSheet.RowCount = 0
            Me.spread상품리스트.Sheets(0).RowCount = 0
            Me.lb전표개수.Text = ""

            '전표 범위조회(전표리스트, 상품리스트)
            displaySpread전표리스트 = m_전표.loadSpread견적서리스트(ScreenId, pbar, Me.spread전표리스트, m_검색조건, Me.schk폐기여부.Checked)
            If displaySpread전표리스트 = False Then GoTo exit_function

            '검색 결과가 없으면 검색어를 한글로 변환하여 다시 검색
            If (Me.spread전표리스트.ActiveSheet.RowCount <= 0) And (cls공통.한글문자포함(m_검색조건.str검색어) = False) Then

                m_검색조건.str검색어 = cls공통.CHangul(m_검색조건.str검색어)
                displaySpread전표리스트 = m_전표.loadSpread견적서리스트(ScreenId, pbar, Me.spread전표리스트, m_검색조건, Me.schk폐기여부.Checked)
                If displaySpread전표리스트 = False Then GoTo exit_function

                ' The converted term is written back to the search box, and the box is put into
                ' Hangul input mode, only when the second search returns rows.
                If Me.spread전표리스트.ActiveSheet.RowCount > 0 Then
                    Me.sed검색어.Text = m_검색조건.str검색어
                    Me.sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
            End If

            '전표리스트
            If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then
                m_전표.initData()
                setValueDialogItems(m_전표)
                Me.spread상품리스트.ActiveSheet.RowCount = 0
            End If

            ' The label shows n전표개수 from m_검색조건 after the load.
            Me.lb전표개수.Text = m_검색조건.n전표개수

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            displaySpread전표리스트 = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached by both GoTo lines, by falling out of the Try block, and after the Catch block, so this
' cleanup runs on every path.
exit_function:
        pbar.Visible = False
        Me.Cursor = Cursors.Default
        m_bDoEvents = True

        ' On the first run the main window's status bar is refreshed, otherwise this form's own
        ' bar.
        If m_bFirstRun = True Then
            Common.dlgMain.sb1.Refresh()
        Else
            Me.StatusBar.Refresh()
        End If
    End Function

    ''' <summary>
    ''' Shows the text of column 4 of the given item row in status panel 0, or clears the panel when
    ''' the item grid is empty.
    ''' </summary>
    Private Sub display상품상세(ByVal row As Integer)
        Try
            If spread상품리스트.Sheets(0).RowCount <= 0 Then
                StatusBar.Panels(0).Text = ""
                Return
            End If
            StatusBar.Panels(0).Text = spread상품리스트.Sheets(0).Cells(row, 4).Text
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Loads the item grid for m_전표 and computes two profit figures; only the 견적서 type loads
    ''' anything, so for any other type the grid stays empty and the result stays True.
    ''' </summary>
    Public Function displaySpread상품리스트() As Boolean
        displaySpread상품리스트 = True
        Dim dCOGS As Double = 0
        Dim d매출손익 As Double = 0
        Dim d매출손익3 As Double = 0
        Try
            Me.StatusBar.Panels(0).Text = ""
            ' Both profit boxes are cleared here and filled again only when a load succeeds.
            Me.ed매출손익.Text = ""
            Me.ed매출손익3.Text = ""
            Me.spread상품리스트.Sheets(0).RowCount = 0
            Select Case m_전표.전표종류
                Case cls전표종류.견적서
                    spread상품리스트.ActiveSheetIndex = 0
                    ' dCOGS goes in at 0 and is read afterwards as the cost of the loaded items;
                    ' the 18 and False arguments are passed through to cls매입매출장 as they stand.
                    displaySpread상품리스트 = cls매입매출장.loadSpread매입매출장(spread상품리스트, 0, str상품리스트FieldArray, 18, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, dCOGS, m_전표.부가세율, False)
                    If displaySpread상품리스트 = True Then
                        display상품상세(spread상품리스트.Sheets(0).ActiveRowIndex)

                        ' Profit is the estimate total minus dCOGS; for example a total of 110000
                        ' and a dCOGS of 80000 give 30000, shown in red. A loss is shown in blue
                        ' and zero in the form's own color.
                        d매출손익 = m_전표.합계금액 - dCOGS
                        Me.ed매출손익.Text = cls작업환경.format_internal(d매출손익)
                        If d매출손익 > 0 Then
                            Me.ed매출손익.ForeColor = Color.Red
                        ElseIf d매출손익 < 0 Then
                            Me.ed매출손익.ForeColor = Color.Blue
                        Else
                            Me.ed매출손익.ForeColor = Me.ForeColor
                        End If

                        d매출손익3 = d매출손익
                        ' The second figure also deducts the card fee: with 카드금액 50000 and 카드수수료율
                        ' 3, 1500 is taken off, so 30000 becomes 28500.
                        If m_전표.카드금액 <> 0 Then
                            d매출손익3 = d매출손익3 - (m_전표.카드금액 * m_전표.카드수수료율 / 100)
                        End If
                        Me.ed매출손익3.Text = cls작업환경.format_internal(d매출손익3)
                        If d매출손익3 > 0 Then
                            Me.ed매출손익3.ForeColor = Color.Red
                        ElseIf d매출손익3 < 0 Then
                            Me.ed매출손익3.ForeColor = Color.Blue
                        Else
                            Me.ed매출손익3.ForeColor = Me.ForeColor
                        End If
                    End If
            End Select
        Catch ex As Exception
            displaySpread상품리스트 = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ' row의 전표를 읽어 전표 내용과 상품리스트를 화면에 표시한다.
    Private Sub display전표(ByVal row As Integer)
        ' When the record can't be read, the dialog and item grid keep showing whatever they held
        ' before.
        If getValuespread전표리스트(row) = True Then
            setValueDialogItems(m_전표)
            displaySpread상품리스트()
        End If
    End Sub

    ''' <summary>
    ''' Takes the date from column 7 and the number from column 8 of the list row, stores them in
    ''' m_전표 and reloads the record by that key; there is no Try here, so a parse error reaches the
    ''' caller.
    ''' </summary>
    Public Function getValuespread전표리스트(ByVal row As Integer) As Boolean
        m_전표.거래일자 = Date.Parse(cls공통.checknull(Trim(spread전표리스트.ActiveSheet.Cells(row, 7).Text), "S"))
        m_전표.전표번호 = CInt(cls공통.checknull(Trim(spread전표리스트.ActiveSheet.Cells(row, 8).Text), "N"))
        If m_전표.get전표레코드(m_전표) = True Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Turns tooltips on or off to match chkToolTip and sets the text for each toolbar key named
    ''' here, so each of those keys must exist in ToolbarsManager.
    ''' </summary>
    Private Sub setToolTips()
        ToolTip1.Active = chkToolTip.Checked
        ToolbarsManager.ShowToolTips = chkToolTip.Checked
        ToolbarsManager.Tools.Item("신규").SharedProps.ToolTipText = "신규 견적서를 추가합니다."
        ToolbarsManager.Tools.Item("수정").SharedProps.ToolTipText = "선택한 견적서를 수정합니다."
        ToolbarsManager.Tools.Item("폐기").SharedProps.ToolTipText = "선택한 견적서를 폐기합니다." + vbNewLine + "폐기된 견적서를 복구할 수 없습니다."
        ToolbarsManager.Tools.Item("조회").SharedProps.ToolTipText = "선택한 견적서를 조회합니다."
        ToolbarsManager.Tools.Item("견적서").SharedProps.ToolTipText = "견적서를 인쇄합니다."
        ToolbarsManager.Tools.Item("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        ToolbarsManager.Tools.Item("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
        ToolbarsManager.Tools.Item("일마감").SharedProps.ToolTipText = clsToolTip.MSG_일마감
        ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.ToolTipText = "견적서리스트를 엑셀파일로 저장합니다."
        ToolbarsManager.Tools.Item("수정전전표").SharedProps.ToolTipText = "견적서를 수정하기 이전의 견적서를 조회합니다."
        ToolbarsManager.Tools.Item("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기

        '거래일자
        Me.ToolTip1.SetToolTip(Me.dt거래일자, "신규 견적서 입력시 사용될 거래일자입니다." + vbNewLine + _
                               "거래일자는 검색할 기간의 시작일자와 종료일자와는 관련이 없으며" + vbNewLine + _
                               "견적서를 신규로 입력하면 거래일자로 등록됩니다.")
        Me.ToolTip1.SetToolTip(Me.dt시작일자, clsToolTip.MSG_내역_시작일자)
        Me.ToolTip1.SetToolTip(Me.dt종료일자, clsToolTip.MSG_내역_종료일자)

        ' Shared message texts come from clsToolTip.
        Me.ToolTip1.SetToolTip(Me.sed검색어, clsToolTip.MSG_검색어)
        Me.ToolTip1.SetToolTip(Me.btn검색, clsToolTip.MSG_검색)

        Me.ToolTip1.SetToolTip(spread전표리스트, "전표리스트입니다." + vbNewLine + _
                                         "마우스 우측버튼을 클릭하면 팝업메뉴가 표시됩니다.")

        Me.ToolTip1.SetToolTip(schk등록일자, "검색기간이 등록일자에 적용됩니다." + vbNewLine + _
                                         "즉, 검색기간내에 등록된 전표를 검색합니다.")
        Me.ToolTip1.SetToolTip(schk수정일자, "검색기간이 수정일자에 적용됩니다." + vbNewLine + _
                                         "즉, 검색기간내에 수정된 전표를 검색합니다.")
    End Sub

    ''' <summary>
    ''' Sets eight toolbar tools at once; 엑셀파일로저장 is not among them and is switched only by the
    ''' print permission in setAuthority.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With Me.ToolbarsManager
            .Tools.Item("신규").SharedProps.Enabled = bVal
            .Tools.Item("수정").SharedProps.Enabled = bVal
            .Tools.Item("폐기").SharedProps.Enabled = bVal
            .Tools.Item("조회").SharedProps.Enabled = bVal
            .Tools.Item("견적서").SharedProps.Enabled = bVal
            .Tools.Item("명세서").SharedProps.Enabled = bVal
            .Tools.Item("계산서").SharedProps.Enabled = bVal
            .Tools.Item("일마감").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Turns every button off first and then on again per permission read for this screen and user;
    ''' the exceptions thrown here are not caught in this method, so the caller has to handle a
    ''' refusal.
    ''' </summary>
    Private Sub setAuthority()
        Dim b권한적용 As Boolean = False
        enableAllButton(b권한적용)
        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            ' A missing permission record and a deny permission both end setup with the same
            ' message.
            If .read사용권한레코드 = False Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If

            '거부권한
            If .have거부권한() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

            '추가권한
            If .have추가권한() Then
                ToolbarsManager.Tools.Item("신규").SharedProps.Enabled = True
            End If

            '수정권한
            If .have수정권한() Then
                ToolbarsManager.Tools.Item("수정").SharedProps.Enabled = True
            End If

            '폐기권한
            If .have폐기권한() Then
                ToolbarsManager.Tools.Item("폐기").SharedProps.Enabled = True
            End If

            '조회권한
            If .have조회권한() = True Then
                ToolbarsManager.Tools.Item("조회").SharedProps.Enabled = True
            End If

            '인쇄권한
            If .have인쇄권한() = True Then
                ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = True
                ToolbarsManager.Tools.Item("견적서").SharedProps.Enabled = True
                ToolbarsManager.Tools.Item("명세서").SharedProps.Enabled = True
                ToolbarsManager.Tools.Item("계산서").SharedProps.Enabled = True
            End If

            '마감작업
            If .have마감작업() = True Then
                ToolbarsManager.Tools.Item("일마감").SharedProps.Enabled = True
            End If

            '모든권한
            If .have모든권한() Then
                ' Not b권한적용 is True, so every button handled by enableAllButton is switched on.
                enableAllButton(Not b권한적용)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Restores the form's saved position, size and tooltip setting from the per-screen settings.
    ''' </summary>
    Private Sub getConfig()
        Dim nLeft As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("Left", cls공통.getScrId(ScreenId)), "N")
        Dim nTop As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("Top", cls공통.getScrId(ScreenId)), "N")
        Dim nWidth As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("Width", cls공통.getScrId(ScreenId)), "N")
        Dim nHeight As Integer = cls공통.checknull(cls환경설정.getConfigString폴더별("Height", cls공통.getScrId(ScreenId)), "N")
        ' Values out of range fall back to 0; for example a saved Left of 1200 becomes 0.
        If nLeft < 0 Or nLeft > 1000 Then nLeft = 0
        If nTop < 0 Or nTop > 740 Then nTop = 0
        ' If either width or height is below 200, both are reset, so a width of 150 with a valid
        ' height still gives 990 by 680.
        If nWidth < 200 Or nHeight < 200 Then
            nWidth = 990
            nHeight = 680
        End If
        Me.Left = nLeft
        Me.Top = nTop
        Me.Width = nWidth
        Me.Height = nHeight

        Dim s툴팁 As String = cls환경설정.getConfigString폴더별("툴팁표시", cls공통.getScrId(ScreenId))
        ' With no saved value, the checkbox's current state is turned into the string "True" or
        ' "False", which CBool then reads back.
        If s툴팁 = "" Then s툴팁 = chkToolTip.Checked
        chkToolTip.Checked = CBool(s툴팁)
    End Sub

#End Region

End Class
