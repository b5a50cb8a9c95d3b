' Shows a FarPoint Spread grid of rows that cls상품마스터.loadSpread상품선택 loads for the caller's search
' word (m_str검색어), category code (m_str분류코드) and warehouse (m_n창고번호), and lets the user pick one
' row. A row is picked with Enter or a double-click, or automatically when exactly one row comes
' back. Picking copies that row's cells into m_cls상품마스터, stores its code in m_선택된상품코드 and closes
' the form, so the caller reads those public fields after the dialog ends. Load runs initForms,
' which restores settings (getConfig), formats the grid (initspread상품선택) and loads data
' (displaySpread상품선택); Closing saves the settings back through setConfig. The m_bDoEvents flag
' keeps grid and checkbox handlers idle while loading or selecting, and a row flagged "Y" in the
' 수정여부 column is written as a new record inside a transaction when it is chosen.
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports TALBENEX.DatabaseManager


Public Class ProductSelectForm

    ''' <summary>
    ''' Used both as the screen key for getScrId, which builds the per-folder config keys, and as
    ''' the key for cls작업상태 and disErrMsg.
    ''' </summary>
    Public Const SCR_ID As String = "6130-상품 선택"

    Public m_strCallerID As String
    ''' <summary>
    ''' Caller-supplied inputs: m_str분류코드 and m_str검색어 go to loadSpread상품선택, while m_str분류명 is only
    ''' passed on to QuickProductEntryForm when nothing is found.
    ''' </summary>
    Public m_str분류코드 As String = ""
    Public m_str분류명 As String = ""
    ''' <summary>
    ''' When the first search finds nothing, displaySpread상품선택 may replace this value with its
    ''' CHangul conversion, so the caller can see a different term afterwards.
    ''' </summary>
    Public m_str검색어 As String
    ''' <summary>
    ''' Passed to the loader, to m_cls상품마스터.창고번호 and to both QuickProductEntryForm paths.
    ''' </summary>
    Public m_n창고번호 As Integer = 1   '기본은 본사
    ''' <summary>
    ''' This is the result the caller reads. process닫기 (Escape) leaves it empty. It is set by
    ''' process선택, by the add path of displaySpread상품선택 when nothing was found, and by process신규추가.
    ''' </summary>
    Public m_선택된상품코드 As String = ""
    ''' <summary>
    ''' Column positions in the grid. Each position must line up with the same index in
    ''' strFieldArray, because both are handed to loadSpread상품선택. COUNT is 14, the number of grid
    ''' columns. 수정여부 holds the edit flag that EditModeOff sets and process선택 reads.
    ''' </summary>
    Enum COL_LIST
        '0. 상품현재고
        상품현재고
        '1. 상품분류명
        상품분류명
        '2. 상품제조사
        상품제조사
        '3. 상품모델명
        상품모델명
        '4. 상품명
        상품명
        '5. 상품규격
        상품규격
        '6. 상품단위
        상품단위
        '7. 매입가결세액포함
        매입가격세액포함
        '8. 매입가격
        매입가격
        '9. 상품소매출가격
        소매가격
        '10. 손익비율
        손익비율
        '11. 상품코드
        상품코드
        '12. 단종여부
        단종여부
        '13. 수정여부
        수정여부
        COUNT
    End Enum
    ''' <summary>
    ''' The caller may assign this before showing the form; initForms creates one only when it is
    ''' Nothing. It carries the search fields into the loader, and after a selection it holds the
    ''' chosen row's values for the caller.
    ''' </summary>
    Public m_cls상품마스터 As cls상품마스터
    ''' <summary>
    ''' One field name per COL_LIST position, so index 9 (소매가격) maps to "상품소매출가격" and index 12
    ''' (단종여부) to "상품단종여부". The trailing empty entry lines up with the 수정여부 column, which has no
    ''' field name.
    ''' </summary>
    Public strFieldArray() As String = _
        { _
            "상품현재고", _
            "상품분류명", _
            "상품제조사", _
            "상품모델명", _
            "상품명", _
            "상품규격", _
            "상품단위", _
            "매입가격세액포함", _
            "매입가격", _
            "상품소매출가격", _
            "손익비율", _
            "상품코드", _
            "상품단종여부", _
            "" _
        }
    ''' <summary>
    ''' Relies on getConfig having already set the chk* checkboxes, because column visibility is
    ''' copied from them here; initForms calls getConfig first for that reason.
    ''' </summary>
    Private Sub initspread상품선택()
        With Me.spread상품선택
            Dim typeText As New CellType.TextCellType
            With .ActiveSheet
                .RowHeader.DefaultStyle.CellType = typeText
            End With
            Dim nCol As Integer
            ' Every column from 0 through 수정여부 first becomes a locked, sortable text column. The
            ' number and check-box types set below then override the type for specific columns.
            For nCol = 0 To COL_LIST.수정여부
                With Me.spread상품선택.ActiveSheet
                    .Columns(nCol).Locked = True
                    .Columns(nCol).CellType = typeText
                    .Columns(nCol).AllowAutoSort = True
                    .Columns(nCol).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                    .Columns(nCol).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                End With
            Next

            With Me.spread상품선택.ActiveSheet
                Dim typeNumInt As New CellType.NumberCellType
                Dim typeNumPrice As New CellType.NumberCellType
                Dim typeNumQty As New CellType.NumberCellType
                ' typeNumFake gets two decimal places for the 손익비율 column, so a ratio of 12.5
                ' shows as 12.50.
                Dim typeNumFake As New CellType.NumberCellType
                cls공통.setNumCellValue(typeNumInt, 0)
                cls공통.setNumCellValue_qty(typeNumQty, 0)
                cls공통.setNumCellValue_price(typeNumPrice, 0)
                typeNumFake.DecimalPlaces = 2

                ' Stock uses the quantity format, and the purchase and retail prices share the
                ' price format; these helpers are given 0 as their second argument.
                .Columns(COL_LIST.상품현재고).CellType = typeNumQty
                .Columns(COL_LIST.매입가격).CellType = typeNumPrice
                .Columns(COL_LIST.손익비율).CellType = typeNumFake
                .Columns(COL_LIST.소매가격).CellType = typeNumPrice
                Dim typeCheck As New CellType.CheckBoxCellType
                .Columns(COL_LIST.단종여부).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(COL_LIST.단종여부).CellType = typeCheck
                ' The display checkboxes decide initial visibility. After load, the
                ' chk*_CheckedChanged handlers keep each column in step with its checkbox.
                .Columns(COL_LIST.상품분류명).Visible = Me.chk분류명.Checked
                .Columns(COL_LIST.상품제조사).Visible = Me.chk제조사.Checked
                .Columns(COL_LIST.상품모델명).Visible = Me.chk모델명.Checked
                .Columns(COL_LIST.상품규격).Visible = Me.chk규격.Checked
                .Columns(COL_LIST.상품단위).Visible = Me.chk단위.Checked
                .Columns(COL_LIST.상품코드).Visible = Me.chk품번.Checked
                ' The tax-included flag column is always hidden, but getValuespread상품선택 still
                ' reads its text.
                .Columns(COL_LIST.매입가격세액포함).Visible = False
                ' The stock column is hidden only when the global option is False; otherwise it
                ' keeps its designer visibility.
                If Common.g_작업환경.b상품선택화면_현재고표시여부 = False Then
                    .Columns(COL_LIST.상품현재고).Visible = False
                End If
            End With
            cls공통.spread키재정의(Me.spread상품선택, True)
        End With
    End Sub
    ''' <summary>
    ''' Restores the search-field checkboxes from keys under getScrId(SCR_ID); an empty string
    ''' counts as "not stored". The defaults are True for 상품명 and 상품코드 and False for the rest. CBool
    ''' throws on any stored text that is not a boolean, and initForms' Try catches it.
    ''' </summary>
    Private Sub getConfig()
        Dim strV As String
        Dim ncol As Double
        '검색조건
        strV = cls환경설정.getConfigString폴더별("상품명", getScrId(SCR_ID))
        If strV = "" Then
            strV = "True"
        End If
        Me.schk상품명.Checked = CBool(strV)
        strV = cls환경설정.getConfigString폴더별("상품코드", getScrId(SCR_ID))
        If strV = "" Then
            strV = "True"
        End If
        Me.schk상품코드.Checked = CBool(strV)
        strV = cls환경설정.getConfigString폴더별("제조사", getScrId(SCR_ID))
        If strV = "" Then
            strV = "False"
        End If
        Me.schk제조사.Checked = CBool(strV)

        strV = cls환경설정.getConfigString폴더별("모델명", getScrId(SCR_ID))
        If strV = "" Then
            strV = "False"
        End If
        Me.schk모델명.Checked = CBool(strV)

        strV = cls환경설정.getConfigString폴더별("규격", getScrId(SCR_ID))
        If strV = "" Then
            strV = "False"
        End If
        Me.schk규격.Checked = CBool(strV)

        strV = cls환경설정.getConfigString폴더별("분류명", getScrId(SCR_ID))
        If strV = "" Then
            strV = "False"
        End If
        Me.schk분류명.Checked = CBool(strV)

        strV = cls환경설정.getConfigString폴더별("키워드", getScrId(SCR_ID))
        If strV = "" Then
            strV = "False"
        End If
        Me.schk키워드.Checked = CBool(strV)
        strV = cls환경설정.getConfigString폴더별("설명", getScrId(SCR_ID))
        If strV = "" Then
            strV = "False"
        End If
        Me.schk설명.Checked = CBool(strV)
        strV = cls환경설정.getConfigString폴더별("위탁출고수량포함", getScrId(SCR_ID))
        If strV = "" Then
            strV = "False"
        End If
        ' Unlike the other search keys, this flag is compared case-insensitively instead of passed
        ' to CBool. Any value other than "true" leaves it unchecked rather than throwing.
        Me.chk위탁출고수량포함.Checked = False
        If strV.ToLower = "true" Then
            Me.chk위탁출고수량포함.Checked = True
        End If
        ' The display and width keys use an empty folder argument instead of getScrId(SCR_ID).
        ' When a key is missing, the checkbox's designer state is turned into "True"/"False" and
        ' written straight back, so the checkbox is left unchanged.
        strV = cls환경설정.getConfigString폴더별("6130-분류명표시", "")
        If strV = "" Then
            strV = Me.chk분류명.Checked
        End If
        Me.chk분류명.Checked = strV

        strV = cls환경설정.getConfigString폴더별("6130-제조사표시", "")
        If strV = "" Then
            strV = Me.chk제조사.Checked
        End If
        Me.chk제조사.Checked = strV
        strV = cls환경설정.getConfigString폴더별("6130-모델명표시", "")
        If strV = "" Then
            strV = Me.chk모델명.Checked
        End If
        Me.chk모델명.Checked = strV
        strV = cls환경설정.getConfigString폴더별("6130-규격표시", "")
        If strV = "" Then
            strV = Me.chk규격.Checked
        End If
        Me.chk규격.Checked = strV
        strV = cls환경설정.getConfigString폴더별("6130-단위표시", "")
        If strV = "" Then
            strV = Me.chk단위.Checked
        End If
        Me.chk단위.Checked = strV
        strV = cls환경설정.getConfigString폴더별("6130-품번표시", "")
        If strV = "" Then
            strV = Me.chk품번.Checked
        End If
        Me.chk품번.Checked = strV
        strV = cls환경설정.getConfigString폴더별("6130-툴팁표시", "")
        If strV = "" Then
            strV = Me.chkToolTip.Checked
        End If
        Me.chkToolTip.Checked = strV

        ' Widths are read the same way. When the stored value converts to 0, the column's current
        ' designer width is kept, so a saved "120" gives a width of 120, while a width that was
        ' never saved changes nothing.
        With Me.spread상품선택.ActiveSheet
            ncol = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("6130-분류명폭", ""), "D"))
            If ncol = 0 Then
                ncol = .Columns(COL_LIST.상품분류명).Width
            End If
            .Columns(COL_LIST.상품분류명).Width = ncol

            ncol = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("6130-제조사폭", ""), "D"))
            If ncol = 0 Then
                ncol = .Columns(COL_LIST.상품제조사).Width
            End If
            .Columns(COL_LIST.상품제조사).Width = ncol
            ncol = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("6130-모델명폭", ""), "D"))
            If ncol = 0 Then
                ncol = .Columns(COL_LIST.상품모델명).Width
            End If
            .Columns(COL_LIST.상품모델명).Width = ncol
            ncol = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("6130-품목폭", ""), "D"))
            If ncol = 0 Then
                ncol = .Columns(COL_LIST.상품명).Width
            End If
            .Columns(COL_LIST.상품명).Width = ncol
            '6130-규격폭
            ncol = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("6130-규격폭", ""), "D"))
            If ncol = 0 Then
                ncol = .Columns(COL_LIST.상품규격).Width
            End If
            .Columns(COL_LIST.상품규격).Width = ncol
            '6130-단위폭
            ncol = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("6130-단위폭", ""), "D"))
            If ncol = 0 Then
                ncol = .Columns(COL_LIST.상품단위).Width
            End If
            .Columns(COL_LIST.상품단위).Width = ncol
            '6130-품번폭
            ncol = CInt(cls공통.checknull(cls환경설정.getConfigString폴더별("6130-품번폭", ""), "D"))
            If ncol = 0 Then
                ncol = .Columns(COL_LIST.상품코드).Width
            End If
            .Columns(COL_LIST.상품코드).Width = ncol
        End With
    End Sub
    ''' <summary>
    ''' Writes the same keys getConfig reads, using the same folder arguments, so a key renamed in
    ''' one place must be renamed in the other. It runs on every Closing, so user column resizes
    ''' persist.
    ''' </summary>
    Private Sub setConfig()
        '검색조건
        cls환경설정.setConfigString폴더별("상품명", Me.schk상품명.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("상품코드", Me.schk상품코드.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("제조사", Me.schk제조사.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("모델명", Me.schk모델명.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("규격", Me.schk규격.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("분류명", Me.schk분류명.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("키워드", Me.schk키워드.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("설명", Me.schk설명.Checked, getScrId(SCR_ID))
        cls환경설정.setConfigString폴더별("위탁출고수량포함", Me.chk위탁출고수량포함.Checked, getScrId(SCR_ID))

        cls환경설정.setConfigString폴더별("6130-분류명표시", Me.chk분류명.Checked, "")
        cls환경설정.setConfigString폴더별("6130-제조사표시", Me.chk제조사.Checked, "")
        cls환경설정.setConfigString폴더별("6130-모델명표시", Me.chk모델명.Checked, "")
        cls환경설정.setConfigString폴더별("6130-규격표시", Me.chk규격.Checked, "")
        cls환경설정.setConfigString폴더별("6130-단위표시", Me.chk단위.Checked, "")
        cls환경설정.setConfigString폴더별("6130-품번표시", Me.chk품번.Checked, "")
        cls환경설정.setConfigString폴더별("6130-툴팁표시", Me.chkToolTip.Checked, "")

        With Me.spread상품선택.ActiveSheet
            cls환경설정.setConfigString폴더별("6130-분류명폭", .Columns(COL_LIST.상품분류명).Width, "")
            cls환경설정.setConfigString폴더별("6130-제조사폭", .Columns(COL_LIST.상품제조사).Width, "")
            cls환경설정.setConfigString폴더별("6130-모델명폭", .Columns(COL_LIST.상품모델명).Width, "")
            cls환경설정.setConfigString폴더별("6130-품목폭", .Columns(COL_LIST.상품명).Width, "")
            cls환경설정.setConfigString폴더별("6130-규격폭", .Columns(COL_LIST.상품규격).Width, "")
            cls환경설정.setConfigString폴더별("6130-단위폭", .Columns(COL_LIST.상품단위).Width, "")
            cls환경설정.setConfigString폴더별("6130-품번폭", .Columns(COL_LIST.상품코드).Width, "")
        End With
    End Sub
    ''' <summary>
    ''' m_n자료개수 is the row cap given to the loader. The notice is skipped only when the cap is 0. It
    ''' goes to panel 0 if the status bar shows panels, and to the bar's Text otherwise.
    ''' </summary>
    Private Sub displayStatus()
        If m_n자료개수 <> 0 Then
            If StatusInfoBar.ShowPanels Then
                StatusInfoBar.Panels(0).Text = "검색된 자료는 " & CStr(m_n자료개수) & "개 까지만 표시됩니다"
            Else
                StatusInfoBar.Text = "검색된 자료는 " & CStr(m_n자료개수) & "개 까지만 표시됩니다"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Packs the checked search fields into 조건_검색항목2 from index 0 with no gaps, in a fixed order.
    ''' For example, with 상품명 and 규격 checked, (0)="상품명" and (1)="규격". With all eight checked it
    ''' fills indexes 0 through 7. initDim is applied to the array first.
    ''' </summary>
    Private Sub get검색조건()
        Dim ncount As Integer = 0
        initDim(m_cls상품마스터.조건_검색항목2)
        If Me.schk상품명.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "상품명"
            ncount = ncount + 1
        End If
        If Me.schk상품코드.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "상품코드"
            ncount = ncount + 1
        End If
        If Me.schk제조사.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "제조사"
            ncount = ncount + 1
        End If
        If Me.schk모델명.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "모델명"
            ncount = ncount + 1
        End If
        If Me.schk규격.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "규격"
            ncount = ncount + 1
        End If
        If Me.schk분류명.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "분류명"
            ncount = ncount + 1
        End If
        If Me.schk키워드.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "키워드"
            ncount = ncount + 1
        End If
        If Me.schk설명.Checked Then
            m_cls상품마스터.조건_검색항목2(ncount) = "설명"
            ncount = ncount + 1
        End If
    End Sub
    ''' <summary>
    ''' False while Load initializes and while process선택 runs, so grid and checkbox events raised by
    ''' loading or closing are ignored. It is set to True only after initForms succeeds.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    ''' <summary>
    ''' The 500 is only an initial value. Each display overwrites it from g_작업환경.상품선택화면_자료최대개수.
    ''' </summary>
    Dim m_n자료개수 As Integer = 500
    ''' <summary>
    ''' Returns False when a load call reports failure or an exception occurs. It returns the last
    ''' load result otherwise, even when the form has already closed, either by auto-selecting a
    ''' single row or through the add dialog.
    ''' </summary>
    Private Function displaySpread상품선택() As Boolean
        displaySpread상품선택 = True
        Try
            m_n자료개수 = Common.g_작업환경.상품선택화면_자료최대개수

            Me.displayStatus()
            '자료로드
            Call get검색조건()

            m_cls상품마스터.창고번호 = m_n창고번호
            displaySpread상품선택 = m_cls상품마스터.loadSpread상품선택(Me.spread상품선택, _
                                                                    strFieldArray, _
                                                                    COL_LIST.COUNT, _
                                                                    m_n자료개수, _
                                                                    m_n창고번호, _
                                                                    m_str검색어, _
                                                                    m_str분류코드, _
                                                                    Me.chk위탁출고수량포함.Checked, _
                                                                    False)

            If displaySpread상품선택 = False Then
                Exit Function
            End If
            ' Retry rule: if the first load returns no rows and the term contains no Hangul, the
            ' term is converted with CHangul and loaded again. If the retry finds rows, the
            ' converted term replaces m_str검색어 and the title is rebuilt to show it.
            Dim strHangulKey As String
            If Me.spread상품선택.ActiveSheet.RowCount <= 0 And 한글문자포함(m_str검색어) = False Then
                strHangulKey = CHangul(m_str검색어)
                displaySpread상품선택 = m_cls상품마스터.loadSpread상품선택(Me.spread상품선택, _
                                                                        strFieldArray, _
                                                                        COL_LIST.COUNT, _
                                                                        m_n자료개수, _
                                                                        m_n창고번호, _
                                                                        strHangulKey, _
                                                                        m_str분류코드, _
                                                                        Me.chk위탁출고수량포함.Checked, _
                                                                        False)
                If displaySpread상품선택 = False Then
                    Exit Function
                End If
                If Me.spread상품선택.ActiveSheet.RowCount > 0 Then
                    m_str검색어 = strHangulKey
                    Call set제목()
                End If
            End If

            ' Still no rows: the quick-add dialog opens in 추가 mode, prefilled with the category
            ' and with the search term as the name. The form closes whether or not the user saved.
            If Me.spread상품선택.ActiveSheet.RowCount <= 0 Then
                Dim f As New QuickProductEntryForm
                With f
                    .m_str작업종류 = cls작업종류.추가
                    .m_str상품분류코드 = m_str분류코드
                    .m_str상품분류명 = m_str분류명
                    .m_str상품명 = Me.m_str검색어
                    .m_str상품코드 = ""
                    .m_n창고번호 = m_n창고번호
                    .ShowDialog()
                    ' Only a saved entry is copied into m_cls상품마스터 and m_선택된상품코드. After a cancel
                    ' the selected code keeps its prior value, which is empty unless the caller
                    ' set it.
                    If .m_bSelected Then
                        m_선택된상품코드 = .m_str상품코드

                        m_cls상품마스터.상품코드 = .m_str상품코드
                        m_cls상품마스터.상품명 = .m_상품.상품명
                        m_cls상품마스터.상품분류코드 = .m_상품.상품분류코드
                        m_cls상품마스터.상품분류명 = .m_상품.상품분류명
                        m_cls상품마스터.상품제조사 = .m_상품.상품제조사
                        m_cls상품마스터.상품모델명 = .m_상품.상품모델명
                        m_cls상품마스터.상품규격 = .m_상품.상품규격
                        m_cls상품마스터.상품단위 = .m_상품.상품단위
                        m_cls상품마스터.매입가격 = .m_상품.매입가격
                        ' On this path the tax-included flag follows g_작업환경.b부가세계산여부_매입. It is "Y"
                        ' when that option is on and "N" otherwise.
                        m_cls상품마스터.매입가격세액포함여부 = "N"
                        If g_작업환경.b부가세계산여부_매입 Then
                            m_cls상품마스터.매입가격세액포함여부 = "Y"
                        End If
                        m_cls상품마스터.상품도매출가격 = .m_상품.상품도매출가격
                        m_cls상품마스터.상품소매출가격 = .m_상품.상품소매출가격
                    End If
                    Me.Close()
                End With
                Exit Function
            End If
            ' A single result is selected without user input. process선택 then closes the form,
            ' possibly while Load is still running.
            If Me.spread상품선택.ActiveSheet.RowCount = 1 Then
                Me.spread상품선택.ActiveSheet.ActiveRowIndex = 0
                Call process선택()
            End If
        Catch ex As Exception
            displaySpread상품선택 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function
    ''' <summary>
    ''' Resets m_cls상품마스터 with init기초재고 and initData, then refills it from the text of the given
    ''' row. Any exception is only shown in a message box and not rethrown, so callers continue with
    ''' whatever fields were set before the failure.
    ''' </summary>
    Private Sub getValuespread상품선택(ByVal row As Integer)
        Try
            With Me.spread상품선택.ActiveSheet
                m_cls상품마스터.init기초재고()
                m_cls상품마스터.initData()
                m_cls상품마스터.창고번호 = m_n창고번호
                ' The 상품분류명 cell holds both name and code. getSplitValue index 0 gives the name
                ' and index 1 gives the code.
                Dim strV As String = checknull(Trim(.Cells(row, COL_LIST.상품분류명).Text), "S")
                m_cls상품마스터.상품분류코드 = getSplitValue(strV, 1)
                m_cls상품마스터.상품분류명 = getSplitValue(strV, 0)
                m_cls상품마스터.상품제조사 = checknull(Trim(.Cells(row, COL_LIST.상품제조사).Text), "S")
                m_cls상품마스터.상품모델명 = checknull(Trim(.Cells(row, COL_LIST.상품모델명).Text), "S")
                m_cls상품마스터.상품코드 = checknull(Trim(.Cells(row, COL_LIST.상품코드).Text), "S")
                m_cls상품마스터.상품명 = checknull(Trim(.Cells(row, COL_LIST.상품명).Text), "S")
                m_cls상품마스터.상품규격 = checknull(Trim(.Cells(row, COL_LIST.상품규격).Text), "S")
                m_cls상품마스터.상품단위 = checknull(Trim(.Cells(row, COL_LIST.상품단위).Text), "S")

                ' Numeric cells go through checknull with "D" and then CDbl, so a blank price cell
                ' is handled by checknull before the conversion.
                m_cls상품마스터.매입가격 = CDbl(checknull(.Cells(row, COL_LIST.매입가격).Text, "D"))
                m_cls상품마스터.매입가격세액포함여부 = checknull(Trim(.Cells(row, COL_LIST.매입가격세액포함).Text), "S")
                m_cls상품마스터.상품소매출가격 = CDbl(checknull(.Cells(row, COL_LIST.소매가격).Text, "D"))
                ' The grid has no wholesale-price column, so the wholesale price is set equal to
                ' the retail price.
                m_cls상품마스터.상품도매출가격 = m_cls상품마스터.상품소매출가격
                ' Stock is written through the type name cls상품마스터, not through the m_cls상품마스터
                ' instance.
                cls상품마스터.상품현재고.상품현재고 = CDbl(checknull(Trim(.Cells(row, COL_LIST.상품현재고).Text), "D"))
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' The tooltip is on or off according to chkToolTip. Its text names Enter and Ctrl+N, which
    ''' spread상품선택_KeyDown handles.
    ''' </summary>
    Private Sub setToolTips()
        ToolTip1.Active = Me.chkToolTip.Checked
        ToolTip1.SetToolTip(Me.spread상품선택, "상품을 선택하고 엔터키를 누르면 선택됩니다." & ControlChars.CrLf & ControlChars.CrLf & _
                                             "신규 상품을 추가하려면 [ CTRL + N ]키를 누르십시오." & ControlChars.CrLf & " ")
    End Sub
    ''' <summary>
    ''' Clears both places displayStatus may write to, so no earlier message remains.
    ''' </summary>
    Private Sub initDialogItems()
        Me.StatusInfoBar.Text = ""
        If Me.StatusInfoBar.ShowPanels Then
            Me.StatusInfoBar.Panels(0).Text = ""
        End If
    End Sub
    ''' <summary>
    ''' The title is built from the screen id and the current search term. displaySpread상품선택 calls
    ''' this again when the term is replaced by its CHangul form.
    ''' </summary>
    Private Sub set제목()
        Me.Text = getScrId(SCR_ID) & "-상품선택(검색어: " & m_str검색어 & " )"
        Call set윈도우제목(Me, Me.Text)
    End Sub
    ''' <summary>
    ''' The order matters. getConfig must run before initspread상품선택 (visibility comes from the
    ''' checkboxes), and m_cls상품마스터 must exist before displaySpread상품선택 uses it. Returns False on
    ''' any failure, and Load then closes the form.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True
        Try
            Call getConfig()
            Call set제목()
            Call setToolTips()
            Me.BackColor = g_작업환경.윈도우_배경색상
            Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
            If m_cls상품마스터 Is Nothing Then
                m_cls상품마스터 = New cls상품마스터(SCR_ID)
            End If
            Call initDialogItems()
            Call initspread상품선택()
            initForms = displaySpread상품선택()
        Catch ex As Exception
            initForms = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Runs on every close, including after a selection or a cancel, so settings are saved on each
    ''' close and the work status is cleared.
    ''' </summary>
    Private Sub frm6130_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call setConfig()
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm6130_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    '20060915
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Restarts the screen-saver timer. Activated, LeaveCell and process선택 restart it the same
        ' way.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    Private Sub frm6130_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '20060915
        g_작업환경.화면보호기_시작시간 = Date.Now

        With Me.spread상품선택
            .Focus()
        End With
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Checkbox changes made by getConfig would otherwise fire the CheckedChanged handlers; the
    ''' 위탁출고수량포함 handler would even reload the grid. The flag stays False until initialization
    ''' succeeds.
    ''' </summary>
    Private Sub frm6130_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            If initForms() = False Then
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Form-level keys: Escape cancels, and F5 to F8 sort by 제조사, 상품명, 규격 and 상품코드. Enter and
    ''' Ctrl+N are handled only in the grid's own KeyDown.
    ''' </summary>
    Private Sub frm6130_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process닫기()
                Case Keys.F5
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품제조사)
                    End With
                Case Keys.F6
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품명)
                    End With
                Case Keys.F7
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품규격)
                    End With
                Case Keys.F8
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품코드)
                    End With
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the newly entered row into m_cls상품마스터 each time the active cell moves, so the master
    ''' object follows the cursor. It does nothing while m_bDoEvents is False.
    ''' </summary>
    Private Sub spread상품선택_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품선택.LeaveCell
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            g_작업환경.화면보호기_시작시간 = Date.Now
            Call getValuespread상품선택(e.NewRow)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the active row. If the row is flagged "Y" in 수정여부, it is saved first under a new
    ''' code from get신규상품코드(상품분류코드), as an 추가 record inside a transaction. So an edited row becomes
    ''' a new record; the existing code is not updated.
    ''' </summary>
    Private Sub process선택()
        Dim bTrans As Boolean = False
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            m_bDoEvents = False
            Dim nRow As Integer
            With Me.spread상품선택.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                nRow = .ActiveRowIndex
            End With
            Call getValuespread상품선택(nRow)
            If Trim(Me.spread상품선택.ActiveSheet.Cells(nRow, COL_LIST.수정여부).Text).ToUpper = "Y" Then
                With m_cls상품마스터
                    .상품코드 = .get신규상품코드(.상품분류코드)
                    beginTrans()
                    bTrans = True
                    ' A failed write rolls back and shows a retry message. Exit Try skips the
                    ' close, so the form stays open for another attempt.
                    If .write상품마스터레코드(m_cls상품마스터, cls기록종류.추가, True, False, True, True) = False Then
                        rollbackTrans()
                        bTrans = False
                        MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.Information)
                        Exit Try
                    End If
                    ' A purchase-price record is written only when the price is non-zero. Lowest,
                    ' highest and average are all seeded with that one price; for a price of
                    ' 10000, all three are 10000.
                    If .매입가격 <> 0 Then
                        Dim cls As New cls상품매입가격("")
                        cls.상품코드 = .상품코드
                        cls.매입가격 = .매입가격
                        Dim str매입가격세액포함여부 As String = "N"
                        ' Here the tax-included flag follows b부가세포함매입단가, which is a different
                        ' option from the one the add path in displaySpread상품선택 uses.
                        If Common.g_작업환경.b부가세포함매입단가 Then
                            str매입가격세액포함여부 = "Y"
                        End If
                        cls.매입가격세액포함 = str매입가격세액포함여부
                        cls.최저가격 = .매입가격
                        cls.최고가격 = .매입가격
                        cls.평균가격 = .매입가격
                        If cls.write레코드() = False Then
                            If bTrans Then
                                rollbackTrans()
                            End If
                            bTrans = False
                            MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.Information)
                            Exit Try
                        End If
                    End If
                    ' After commit the flag is cleared, so the same row is not written again.
                    commitTrans()
                    Me.spread상품선택.ActiveSheet.Cells(nRow, COL_LIST.수정여부).Text = ""
                End With
            End If
            ' The caller reads the selected code from here and from m_cls상품마스터.상품코드.
            m_선택된상품코드 = m_cls상품마스터.상품코드
            m_bDoEvents = True
            Me.Close()
            Exit Sub
        Catch ex As Exception
            ' The rollback runs only if beginTrans was reached and the transaction is still open.
            If bTrans Then
                rollbackTrans()
            End If
            bTrans = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Rolls back any transaction still open after the Try has been left.
        If bTrans Then
            rollbackTrans()
        End If
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Cancel: clears both the selected code and the master's code, so the caller sees an empty
    ''' string.
    ''' </summary>
    Private Sub process닫기()
        m_선택된상품코드 = ""
        m_cls상품마스터.상품코드 = m_선택된상품코드
        Me.Close()
    End Sub
    ''' <summary>
    ''' Ctrl+N opens the quick-add form with no category. If the user saves, the master is re-read
    ''' by the new code with read레코드 and the form closes; if not, the form stays open.
    ''' </summary>
    Private Sub process신규추가()
        Dim f As New QuickProductEntryForm
        With f
            .m_str상품분류코드 = ""
            .m_str상품코드 = ""
            .m_n창고번호 = m_n창고번호
            .ShowDialog()
            If .m_bSelected Then
                m_선택된상품코드 = .m_str상품코드
                m_cls상품마스터.상품코드 = .m_str상품코드
                m_cls상품마스터.read레코드(False)
                Me.Close()
                Exit Sub
            End If
        End With
    End Sub

    ''' <summary>
    ''' Ignored until Load finishes. For Enter, e.Handled is set so the grid does not also act on
    ''' the key before the row is selected.
    ''' </summary>
    Private Sub spread상품선택_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread상품선택.KeyDown
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Select Case e.KeyValue
                Case Keys.Enter
                    e.Handled = True
                    Call process선택()
                Case Keys.Escape
                    Call process닫기()
                Case Keys.F5
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품제조사)
                    End With
                Case Keys.F6
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품명)
                    End With
                Case Keys.F7
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품규격)
                    End With
                Case Keys.F8
                    With Me.spread상품선택.ActiveSheet
                        .AutoSortColumn(COL_LIST.상품코드)
                    End With
                Case Keys.N
                    If e.Control Then
                        Call process신규추가()
                    End If
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' After a cell edit, the active column moves along 분류명 → 제조사 → 상품명 → 매입가격 → 소매가격, and 소매가격
    ''' stays where it is. The row is then flagged "Y", so process선택 will save it as a new record.
    ''' </summary>
    Private Sub spread상품선택_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품선택.EditModeOff
        If m_bDoEvents = False Then
            Exit Sub
        End If

        With Me.spread상품선택.ActiveSheet
            Dim nRow As Integer = .ActiveRowIndex
            Dim nColumn As Integer = .ActiveColumnIndex
            '20061216
            Select Case nColumn
                Case COL_LIST.상품분류명
                    .ActiveColumnIndex = COL_LIST.상품제조사
                Case COL_LIST.상품제조사
                    .ActiveColumnIndex = COL_LIST.상품명
                Case COL_LIST.상품명
                    .ActiveColumnIndex = COL_LIST.매입가격
                Case COL_LIST.매입가격
                    .ActiveColumnIndex = COL_LIST.소매가격
                Case COL_LIST.소매가격
            End Select
            .Cells(nRow, COL_LIST.수정여부).Text = "Y"
        End With
    End Sub

    ''' <summary>
    ''' A double-click anywhere on the grid selects the active row, the same as Enter.
    ''' </summary>
    Private Sub spread상품선택_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread상품선택.DoubleClick
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call process선택()
    End Sub

    Private Sub spread상품선택_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread상품선택.ComboCloseUp
        If m_bDoEvents = False Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' A cell double-click also selects the active row. Exceptions are shown in a message box
    ''' instead of through disErrMsg.
    ''' </summary>
    Private Sub spread상품선택_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread상품선택.CellDoubleClick
        Try
            If m_bDoEvents = False Then
                Exit Sub
            End If
            Call process선택()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the column to match the checkbox; the new state is saved by setConfig on
    ''' close. Ignored during Load, because initspread상품선택 sets the initial visibility.
    ''' </summary>
    Private Sub chk분류명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분류명.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Me.spread상품선택.ActiveSheet.Columns(COL_LIST.상품분류명).Visible = Me.chk분류명.Checked
    End Sub

    Private Sub chk제조사_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk제조사.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Me.spread상품선택.ActiveSheet.Columns(COL_LIST.상품제조사).Visible = Me.chk제조사.Checked
    End Sub

    Private Sub chk모델명_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk모델명.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Me.spread상품선택.ActiveSheet.Columns(COL_LIST.상품모델명).Visible = Me.chk모델명.Checked
    End Sub

    Private Sub chk규격_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk규격.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Me.spread상품선택.ActiveSheet.Columns(COL_LIST.상품규격).Visible = Me.chk규격.Checked
    End Sub

    Private Sub chk단위_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk단위.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Me.spread상품선택.ActiveSheet.Columns(COL_LIST.상품단위).Visible = Me.chk단위.Checked
    End Sub


    Private Sub chk품번_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk품번.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Me.spread상품선택.ActiveSheet.Columns(COL_LIST.상품코드).Visible = Me.chk품번.Checked
    End Sub

    ''' <summary>
    ''' The loader takes this flag, so changing it reloads the grid. The reload can auto-select and
    ''' close the form when one row comes back, or open the quick-add form when none do.
    ''' </summary>
    Private Sub chk위탁출고수량포함_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk위탁출고수량포함.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call displaySpread상품선택()
    End Sub

    ''' <summary>
    ''' Turns the grid tooltip on or off immediately instead of waiting for the next open.
    ''' </summary>
    Private Sub chkToolTip_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkToolTip.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call setToolTips()
    End Sub
End Class
