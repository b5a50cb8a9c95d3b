''' <summary>
''' A form that shows the ledger of one trading partner or consumer for a date range. It also shows
''' the selected slip's header and the goods lines of that slip. A search copies the form's
''' conditions into m_원장, which fills spread거래처원장. The first row, or the row the user moves to, is
''' then read through m_원장 and m_전표 into the detail boxes. m_수불 then fills spread전표수불 with that
''' slip's goods. The m_bDoEvents flag stays False until VendorLedgerForm_Load finishes, so handlers
''' fired by setting control values during initialisation do nothing. A caller may preset the public
''' partner fields so that the form searches as soon as it loads.
''' </summary>
Public Class VendorLedgerForm

    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set to True when loading throws, just before the form closes itself, so a caller can tell
    ''' the form never came up.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Public m_bSuccess As Boolean = False
    ''' <summary>
    ''' Partner kind to preselect: 1 or 2, matching nList거래처구분; 0 leaves the first combo item
    ''' selected.
    ''' </summary>
    Public m_n거래처구분 As Integer = 0
    ''' <summary>
    ''' Partner code sent as the search condition; filled by a caller or by the account search
    ''' dialog, never by typing in sed거래처명.
    ''' </summary>
    Public m_str거래처코드 As String = ""
    Public m_str거래처명 As String = ""

    '-- 내부 전역 변수 --'
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Filled in setAuthority with this screen's id and the current user before the rights are
    ''' read.
    ''' </summary>
    Private m_사용권한 As cls사용권한 = New cls사용권한("")

    ''' <summary>
    ''' These three objects share the key fields 거래일자 and 전표번호: m_원장 reads them from the grid row
    ''' and the other two copy them.
    ''' </summary>
    Private m_전표 As cls장돌전표 = New cls장돌전표(g_장돌환경, SCR_ID)
    Private m_원장 As cls장돌거래처원장 = New cls장돌거래처원장(g_장돌환경, SCR_ID)
    Private m_수불 As cls장돌전표수불 = New cls장돌전표수불(g_장돌환경, SCR_ID)
    '-- 내부 전역 상수 --'
    Private strList거래처구분() As String = {"거래처", "소비자"}
    ''' <summary>
    ''' Parallel to strList거래처구분 by index; the number becomes each combo item's DataValue and the
    ''' text its label.
    ''' </summary>
    Private nList거래처구분() As Integer = {1, 2}
    Private strList전표종류() As String = {"전체", "매입", "매출", "입금", "출금", "원가조정", "재고조정"}
    ''' <summary>
    ''' Parallel to strList전표종류 by index, so adding a slip kind means adding to both arrays at the
    ''' same position.
    ''' </summary>
    Private nList전표종류() As Integer = {0, 1, 2, 3, 4, 95, 96}

    '-- 폼 전역 상수 --'
    Public Shared SCR_ID As String = "9521-장돌뱅이 거래처원장"
    ''' <summary>
    ''' Cleared on the first Activated event so the name box is focused only once, not every time
    ''' the window is reactivated.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private Sub setToolTips() '-- 각종 도움말 설정 --'
        With Me.ToolbarsManager
            .Tools("거래명세서").SharedProps.ToolTipText = "거래처명세서를 출력합니다."
            .Tools("엑셀파일로저장").SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
            .Tools("미리보기").SharedProps.ToolTipText = "인쇄하기 전에 미리보기를 수행합니다."
            .Tools("인쇄").SharedProps.ToolTipText = "자료를 인쇄합니다."
            .Tools("환경설정").SharedProps.ToolTipText = "장돌뷰어의 실행환경을 설정합니다."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With
        With Me
            .ToolTip1.SetToolTip(Me.sucb거래처구분, "거래처 또는 일반 고객을 지정합니다.")
            .ToolTip1.SetToolTip(Me.sed거래처명, "검색할 거래처 또는 고객명을 입력한 후 엔터키를 눌러 검색합니다.")
            .ToolTip1.SetToolTip(Me.sdt시작일자, "검색할 기간의 시작일자입니다.")
            .ToolTip1.SetToolTip(Me.sdt종료일자, "검색할 기간의 종료일자입니다.")
            .ToolTip1.SetToolTip(Me.sucb전표종류, "검색할 전표의 종류를 지정합니다.")
            .ToolTip1.SetToolTip(Me.sed검색어, "검색할 문자열을 지정합니다.")
            .ToolTip1.SetToolTip(Me.btn검색, "검색을 실행합니다.")
        End With
    End Sub
    Private Sub setTitle() '-- 폼 타이틀 설정 --'
        Me.Text = SCR_ID
    End Sub
    ''' <summary>
    ''' Reapplies column visibility from the checkboxes; it is called after each search and whenever
    ''' one of those checkboxes changes.
    ''' </summary>
    Private Sub setVisible거래처원장()
        With Me.spread거래처원장.ActiveSheet
            .Columns(cls장돌거래처원장.COL_LIST.차입금잔액).Visible = Me.chk차입금잔액.Checked
            ' When the version kind is "D", the borrowing balance column stays hidden whatever its
            ' checkbox says, and the goods grid is hidden too.
            If g_장돌환경.m_str버전종류 = "D" Then
                .Columns(cls장돌거래처원장.COL_LIST.차입금잔액).Visible = False
                Me.spread전표수불.Visible = False
            Else
                Me.spread전표수불.Visible = True
            End If
        End With
        With Me.spread전표수불.ActiveSheet
            .Columns(cls장돌전표수불.COL_LIST.품번).Visible = Me.chk품번.Checked
            .Columns(cls장돌전표수불.COL_LIST.단위).Visible = Me.chk단위.Checked
            .Columns(cls장돌전표수불.COL_LIST.매출원가합계).Visible = Me.chk매출손익.Checked
            .Columns(cls장돌전표수불.COL_LIST.매출손익합계).Visible = Me.chk매출손익.Checked
            .Columns(cls장돌전표수불.COL_LIST.도입가).Visible = Me.chk매출손익.Checked
        End With
    End Sub
    ''' <summary>
    ''' Prepares both grids with zero rows, read-only sortable text columns, and numeric cell types
    ''' on the amount columns.
    ''' </summary>
    Private Sub initSpread() '--Spread 초기화 --'
        Dim text As New FarPoint.Win.Spread.CellType.TextCellType
        '-- 수량용 CellType
        Dim numQuantity As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue(numQuantity, 0)

        '-- 문자형 CellType
        Dim numString As New FarPoint.Win.Spread.CellType.NumberCellType
        numString.DecimalPlaces = 0
        '-- 문자열 CellType
        Dim celltext As New FarPoint.Win.Spread.CellType.TextCellType

        Me.spread거래처원장.ActiveSheet.RowHeader.DefaultStyle.CellType = celltext
        Me.spread전표수불.ActiveSheet.RowHeader.DefaultStyle.CellType = celltext
        With Me.spread거래처원장.ActiveSheet
            .RowCount = 0
            Dim i As Integer = 0

            ' Runs up to the enum member 차입금잔액, so that member must stay the highest column index
            ' or later columns miss the default setup.
            For i = 0 To cls장돌거래처원장.COL_LIST.차입금잔액
                .Columns(i).AllowAutoSort = True
                .Columns(i).CellType = text
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' These overrides come after the loop because the loop set every column to text first.
            .Columns(cls장돌거래처원장.COL_LIST.외상매출금).CellType = numQuantity
            .Columns(cls장돌거래처원장.COL_LIST.외상매입금).CellType = numQuantity
            .Columns(cls장돌거래처원장.COL_LIST.외상잔액).CellType = numQuantity
            .Columns(cls장돌거래처원장.COL_LIST.차입금잔액).CellType = numQuantity
            setVisible거래처원장()

        End With
        cls공통.spread키재정의(Me.spread거래처원장, False)

        '-- 거래상품
        With Me.spread전표수불.ActiveSheet

            .RowCount = 0
            Dim i As Integer = 0

            For i = 0 To cls장돌전표수불.COL_LIST.도입가
                .Columns(i).AllowAutoSort = True
                .Columns(i).CellType = text
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(cls장돌전표수불.COL_LIST.자료순서).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.수량).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.단가).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.공급가액).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.세액).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.합계금액).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.매출원가합계).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.매출손익합계).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.현재고).CellType = numQuantity
            .Columns(cls장돌전표수불.COL_LIST.도입가).CellType = numQuantity
        End With
        cls공통.spread키재정의(Me.spread전표수불, False)

    End Sub
    ''' <summary>
    ''' Switches the four output tools together; 환경설정 and 닫기 are never touched, so they stay usable
    ''' for every user.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)

        With Me.ToolbarsManager
            .Tools("거래명세서").SharedProps.Enabled = bVal
            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("미리보기").SharedProps.Enabled = bVal
            .Tools("인쇄").SharedProps.Enabled = bVal
        End With
    End Sub
    ''' <summary>
    ''' Sets the output tools from the user's stored rights; a denial throws, which
    ''' VendorLedgerForm_Load catches by closing the form.
    ''' </summary>
    Private Sub setAuthority() ' 권한 설정 --'
        Me.setToolTips()
        ' Everything starts disabled, so each right below can only turn tools on, and a user
        ' without a readable rights record keeps all four off.
        Me.enableAllButton(False)
        With Me.m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            ' The administrator account skips the rights record entirely.
            If g_작업환경.작업자아이디 = 관리자ID() Then
                Me.enableAllButton(True)
            ' The rights are additive: 조회 enables 거래명세서, 인쇄 enables output to Excel, print and
            ' preview, and 모든 enables all four.
            ElseIf .read사용권한레코드 = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have조회권한 = True Then
                        With Me.ToolbarsManager
                            .Tools("거래명세서").SharedProps.Enabled = True
                        End With
                    End If

                    If .have인쇄권한 = True Then
                        With Me.ToolbarsManager
                            .Tools("엑셀파일로저장").SharedProps.Enabled = True
                            .Tools("인쇄").SharedProps.Enabled = True
                            .Tools("미리보기").SharedProps.Enabled = True
                        End With
                    End If

                    If .have모든권한 = True Then
                        Me.enableAllButton(True)
                    End If
                End If

            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs after setAuthority in initFirst, so these three tools end up disabled even for the
    ''' administrator.
    ''' </summary>
    Private Sub disable미구현기능() '-- 개발중인 버튼 Disabled --'
        With Me.ToolbarsManager
            .Tools("거래명세서").SharedProps.Enabled = False
            .Tools("미리보기").SharedProps.Enabled = False
            .Tools("인쇄").SharedProps.Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' One-time setup; the order matters because setAuthority may throw before any other control is
    ''' prepared.
    ''' </summary>
    Private Sub initFirst() '-- 최초 실행시 초기화 내용 --'

        '폼 환경설정
        Call cls공통.set윈도우제목(Me, SCR_ID)
        Call setTitle()
        Call setAuthority()

        Call disable미구현기능()
        Call initSpread()

        Call makeList거래처구분(Me.sucb거래처구분)
        Me.sdt시작일자.Value = DateTime.Now
        Me.sdt종료일자.Value = DateTime.Now

        Call makeList전표종류(Me.sucb전표종류)
        Call makeList전표종류(Me.ucb전표종류)

        '장돌환경 미등록 시 장돌환경 등록함수 실행
        If g_장돌환경.valid환경설정() = False Then
            ' Shown before initDialogItems and setDateYear run, which read the accounting year
            ' this environment supplies.
            Dim settingsForm As New EnvironmentSettingsForm2()
            settingsForm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the combo from the parallel arrays, clearing old items first so repeated calls do
    ''' not duplicate entries.
    ''' </summary>
    Private Sub makeList거래처구분(ByRef cb구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor)
        With cb구분
            Dim items As Infragistics.Win.ValueListItemsCollection = .Items
            Dim i As Integer = 0
            items.Clear()
            For i = 0 To UBound(strList거래처구분)
                items.Add(nList거래처구분(i), strList거래처구분(i))
            Next


        End With
    End Sub

    Private Sub makeList전표종류(ByRef cb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor)
        With cb전표종류
            Dim items As Infragistics.Win.ValueListItemsCollection = .Items
            Dim i As Integer = 0
            items.Clear()
            For i = 0 To UBound(strList전표종류)
                items.Add(nList전표종류(i), strList전표종류(i))
            Next


        End With
    End Sub
    ''' <summary>
    ''' Moves both date pickers into the configured accounting year while keeping their month and
    ''' day.
    ''' </summary>
    Private Sub setDateYear()
        ' The year comes only from the environment; the searches themselves send just month and
        ' day, so this year matters mainly for display and file names.
        Dim nYear As Integer = CInt(cls공통.checknull(g_장돌환경.m_str회계연도, "N"))
        Dim nMonth As Integer = Me.sdt시작일자.Value.Month
        Dim nDay As Integer = Me.sdt시작일자.Value.Day
        ' Rebuilds the date in the accounting year, keeping month and day. A day that does not
        ' exist in the target year, such as 29 February in a non-leap year, becomes the month's last day.
        Me.sdt시작일자.Value = New DateTime(nYear, nMonth, Math.Min(nDay, DateTime.DaysInMonth(nYear, nMonth)))

        nMonth = Me.sdt종료일자.Value.Month
        nDay = Me.sdt종료일자.Value.Day
        Me.sdt종료일자.Value = New DateTime(nYear, nMonth, Math.Min(nDay, DateTime.DaysInMonth(nYear, nMonth)))
    End Sub

    ''' <summary>
    ''' Resets the condition and detail controls; with m_n거래처구분 = 2 the combo shows "소비자", and with
    ''' 0 it falls back to the first item.
    ''' </summary>
    Private Sub initDialogItems()
        '-- 저장 후 닫은 경우 --'

        If Me.m_n거래처구분 <> 0 Then
            Me.sucb거래처구분.Value = Me.m_n거래처구분
            ' Expects 1 or 2, since the label is taken from the array at index value minus 1.
            Me.sucb거래처구분.Text = Me.strList거래처구분(Me.m_n거래처구분 - 1)
        Else
            Me.sucb거래처구분.SelectedIndex = 0
        End If
        Me.sed거래처명.Text = Me.m_str거래처명
        sucb전표종류.SelectedIndex = 0
        ucb전표종류.SelectedIndex = 0
        sed검색어.Text = ""
        sed자료개수.Text = ""
        sed외상잔액.Text = ""
        Me.dt거래일자.Value = DateTime.Now
        Me.ed전표번호.Text = ""
        Me.ucb전표종류.Text = ""
        Me.ed거래처명.Text = ""
        Me.ed적요.Text = ""
        Me.ed세율.Text = ""
        Me.ed공급가액.Text = ""
        Me.ed세액.Text = ""
        Me.ed합계금액.Text = ""
        Me.ed현금금액.Text = ""
        Me.ed외상금액.Text = ""
        Me.ed어음금액.Text = ""
        Me.ed어음번호.Text = ""
        Me.ed은행금액.Text = ""
        Me.ed계좌번호.Text = ""
        Me.ed계좌명.Text = ""
        Me.ed어음회계일자.Text = ""
        Me.ed카드금액.Text = ""
        Me.ed카드번호.Text = ""
        Me.ed카드명.Text = ""
        Me.ed어음전표번호.Text = ""
        Me.ed매출손익.Text = ""

    End Sub


    Private Sub initForms() '-- 폼 초기화 --'

        Me.initFirst()
        Me.initDialogItems()
        setDateYear()
    End Sub
    ''' <summary>
    ''' Copies the on-screen conditions into m_원장; the dates go as "MM.dd" with no year, e.g. the
    ''' 5th of March becomes "03.05".
    ''' </summary>
    Private Sub get검색조건()
        With Me.m_원장
            ' Reads the DataValue stored by makeList거래처구분, so it needs an item selected, which
            ' initDialogItems ensures.
            .조건_거래처구분 = CInt(Me.sucb거래처구분.SelectedItem.DataValue)
            .조건_거래처코드 = m_str거래처코드
            .조건_시작일자 = Format(Me.sdt시작일자.Value.Month, "00") & "." & Format(Me.sdt시작일자.Value.Day, "00")
            .조건_종료일자 = Format(Me.sdt종료일자.Value.Month, "00") & "." & Format(Me.sdt종료일자.Value.Day, "00")
            .조건_전표종류 = CInt(Me.sucb전표종류.SelectedItem.DataValue)
            .조건_품목포함 = Me.chk품목포함.Checked
            .조건_검색어 = Trim(Me.sed검색어.Text)
            ' Cleared before loading so the count shown by set검색결과 belongs only to this search.
            .결과_자료개수 = 0

        End With
    End Sub
    ''' <summary>
    ''' Loads the ledger record and then its slip for one grid row, using the date, slip number and
    ''' order shown in that row's cells.
    ''' </summary>
    Private Sub getValueSpread(ByVal row As Integer)
        With Me.spread거래처원장.ActiveSheet
            m_원장.거래일자 = CStr(.GetValue(row, cls장돌거래처원장.COL_LIST.거래일자))
            m_원장.전표번호 = CStr(.GetValue(row, cls장돌거래처원장.COL_LIST.전표번호))
            m_원장.자료순서 = CStr(.GetValue(row, cls장돌거래처원장.COL_LIST.자료순서))
            ' The slip read next depends on this read, since its key fields are copied from m_원장
            ' afterwards.
            m_원장.read레코드()
            m_전표.거래일자 = m_원장.거래일자
            m_전표.전표번호 = m_원장.전표번호
            m_전표.read레코드()
        End With

    End Sub
    ''' <summary>
    ''' Fills the detail boxes from the slip in m_전표, so getValueSpread must have run first.
    ''' </summary>
    Private Sub setDialogItems()
        Dim temp As String = ""
        With Me.m_전표
            ' The slip date holds only month and day, e.g. "03.05"; prefixing the accounting year
            ' Y and swapping the dot gives "Y-03-05" for DateTime.Parse.
            temp = Format(g_장돌환경.m_str회계연도 & "-" & .거래일자.Replace(".", "-"), "")


            Me.dt거래일자.Value = DateTime.Parse(temp)
            Me.ed전표번호.Text = .전표번호
            Me.ucb전표종류.Value = .전표종류
            Me.ucb전표종류.Text = Me.m_원장.get전표종류명(.전표종류)
            ' A slip with a customer number shows the customer with the partner name in brackets;
            ' otherwise only the partner name.
            If .고객번호 = "" Then
                Me.ed거래처명.Text = .거래처명

            Else
                Me.ed거래처명.Text = .고객명 & "(" & .거래처명 & ")"
            End If
            Me.ed적요.Text = .적요
            Me.ed세율.Text = g_작업환경.format_internal(.세율, 2)
            Me.ed공급가액.Text = g_작업환경.format_internal(.공급가액)
            Me.ed세액.Text = g_작업환경.format_internal(.세액)
            Me.ed합계금액.Text = g_작업환경.format_internal(.합계금액)
            Me.ed현금금액.Text = g_작업환경.format_internal(.현금금액)
            Me.ed외상금액.Text = g_작업환경.format_internal(.외상금액)
            Me.ed어음금액.Text = g_작업환경.format_internal(.어음금액)
            Me.ed어음번호.Text = .어음번호
            Me.ed은행금액.Text = g_작업환경.format_internal(.은행금액)
            Me.ed계좌번호.Text = .계좌번호
            Me.ed계좌명.Text = .계좌명
            Me.ed어음회계일자.Text = .어음회계일자
            Me.ed카드금액.Text = g_작업환경.format_internal(.카드금액)
            Me.ed카드번호.Text = .카드번호
            Me.ed카드명.Text = .카드명
            Me.ed어음전표번호.Text = .어음회계전표번호
            Me.ed매출손익.Text = g_작업환경.format_internal(.매출손익)
        End With

    End Sub
    ''' <summary>
    ''' Empties the result boxes and both grids so a failed or empty search leaves nothing from the
    ''' previous one.
    ''' </summary>
    Private Sub init검색결과()
        sed자료개수.Text = ""
        sed외상잔액.Text = ""
        Me.spread거래처원장.ActiveSheet.RowCount = 0
        Me.spread전표수불.ActiveSheet.RowCount = 0
    End Sub
    ''' <summary>
    ''' Shows the row count with thousands separators and the receivable balance that m_원장 computed
    ''' while loading.
    ''' </summary>
    Private Sub set검색결과()
        Me.sed자료개수.Text = Format(m_원장.결과_자료개수, "#,##0")
        Me.sed외상잔액.Text = g_작업환경.format_internal(m_원장.결과_외상잔액)
    End Sub
    ''' <summary>
    ''' Runs a full search; any failure is shown in a message box, and the cursor is reset after the
    ''' Try in either case.
    ''' </summary>
    Private Sub process검색()
        Try
            ' Touching this time on user activity keeps the screensaver timer from firing during
            ' work.
            g_작업환경.화면보호기_시작시간 = DateTime.Now()
            Me.Cursor = Cursors.WaitCursor
            Me.get검색조건()
            Me.init검색결과()
            Me.m_원장.loadSpread(Me.spread거래처원장)

            With Me.spread거래처원장.ActiveSheet
                ' With at least one ledger row, the first row's slip and goods are shown at once,
                ' without waiting for a cell move.
                If .RowCount > 0 Then
                    Me.getValueSpread(0)
                    Me.setDialogItems()
                    Me.process수불검색()
                End If
            End With
            Me.setVisible거래처원장()

            Me.set검색결과()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = Cursors.Default


    End Sub
    ''' <summary>
    ''' Loads the goods lines of the slip currently held in m_원장 into spread전표수불.
    ''' </summary>
    Private Sub process수불검색()
        Try
            ' Matches setVisible거래처원장, which hides the goods grid for the same version kind, so
            ' there is nothing to fill.
            If g_장돌환경.m_str버전종류 = "D" Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            m_수불.거래일자 = m_원장.거래일자
            m_수불.전표번호 = m_원장.전표번호
            m_수불.loadSpread거래상품(Me.spread전표수불)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub process거래명세서()

    End Sub

    ''' <summary>
    ''' Exports the ledger grid to an .xls file in the output folder, after checking that the tool
    ''' is enabled and the licence key is valid.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Dim i, n As Integer
        Try
            ' Repeats the rights check because this method is reached through ToolClick, whatever
            ' state the tool is in.
            If Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Sub
            End If

            ' An empty key and an invalid key get different messages, and both reach the outer
            ' Catch as an exception.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim temp As String
                If g_작업환경.인증키 = "" Then
                    temp = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                                        "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."

                Else
                    temp = "잘못된 인증키입니다." & vbCrLf & _
                                     "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."

                End If
                Throw New Exception(temp)
            End If

            '   Setting Excel SaveDialog
            Dim saveFileName As String
            ' The name joins the screen id, the partner name, both dates and the current time, so
            ' repeated exports do not overwrite each other.
            saveFileName = g_작업환경.출력문서폴더 & "\" & Me.SCR_ID & "_" & Me.sed거래처명.Text & _
                            "_" & Me.sdt시작일자.Value.ToShortDateString & _
                            "_" & Me.sdt종료일자.Value.ToShortDateString & _
                            "_" & cls공통.getStr현재시각() & _
                            ".xls"

            ' Each sheet's protection is saved and cleared for the export, then restored in
            ' Finally even if SaveExcel throws.
            Dim bProtect(Me.spread거래처원장.Sheets.Count - 1) As Boolean
            With Me.spread거래처원장
                For n = 0 To .Sheets.Count - 1
                    bProtect(n) = .Sheets(n).Protect
                    .Sheets(n).Protect = False
                Next
            End With
            Try
                Me.spread거래처원장.SaveExcel(saveFileName, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
            Finally
                For n = 0 To bProtect.Length - 1
                    Me.spread거래처원장.Sheets(n).Protect = bProtect(n)
                Next
            End Try

        Catch ex As Exception
            Call disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process미리보기()

    End Sub
    Private Sub process인쇄()


    End Sub

    ''' <summary>
    ''' Opens the settings dialog, then realigns the date pickers, since the accounting year may
    ''' have changed.
    ''' </summary>
    Private Sub process환경설정()


        Using settingsForm As New EnvironmentSettingsForm2()
            settingsForm.ShowDialog()
        End Using
        setDateYear()
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = DateTime.Now()
    End Sub


    ''' <summary>
    ''' Besides the one-time focus, each activation resets the screensaver timer.
    ''' </summary>
    Private Sub VendorLedgerForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = DateTime.Now()
        If Me.m_bFirstRun = True Then
            Me.sed거래처명.Focus()
            ' Switches input to Hangul so a partner name can be typed straight away.
            Me.sed거래처명.ImeMode = ImeMode.Hangul
            Me.m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' Initialises the form and, if a partner code was preset, searches at once; events stay
    ''' blocked until this finishes without error.
    ''' </summary>
    Private Sub VendorLedgerForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.m_bDoEvents = False
            Me.initForms()
            If Me.m_str거래처코드 <> "" Then
                Me.process검색()
            End If
        Catch ex As Exception
            ' On failure the form records the error and closes, leaving m_bDoEvents False so no
            ' handler runs in between.
            Me.m_b오류발생 = True
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try

        Me.m_bDoEvents = True


    End Sub

    ''' <summary>
    ''' Sends each toolbar key to its process method; keys not listed are ignored.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key
            Case "거래명세서"
                Call process거래명세서()
            Case "엑셀파일로저장"
                Call process엑셀파일로저장()
            Case "미리보기"
                Call process미리보기()
            Case "인쇄"
                Call process인쇄()
            Case "환경설정"
                Call process환경설정()
            Case "닫기"
                Call process닫기()

        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click

        If Me.m_bDoEvents = False Then Exit Sub
        process검색()

    End Sub

    Private Sub chk거래처코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub
        Me.setVisible거래처원장()
    End Sub

    Private Sub chk세액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub
        Me.setVisible거래처원장()
    End Sub

    Private Sub chk어음_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then Exit Sub
        Me.setVisible거래처원장()
    End Sub


    ''' <summary>
    ''' In the keyword box, Enter searches, PageUp and PageDown move focus back and forward, and
    ''' Escape closes the form.
    ''' </summary>
    Private Sub sed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed검색어.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Enter
                process검색()
            Case Keys.PageUp
                Me.sucb전표종류.Focus()
            Case Keys.PageDown
                Me.btn검색.Focus()
            Case Keys.Escape
                Me.process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Moving to another ledger row reloads the detail boxes and the goods grid for that row, in
    ''' the same order that process검색 uses.
    ''' </summary>
    Private Sub spread거래처원장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread거래처원장.LeaveCell
        If Me.m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = DateTime.Now()
        Me.getValueSpread(e.NewRow)
        Me.setDialogItems()
        Me.process수불검색()

    End Sub

    Private Sub chk품번_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk품번.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub
        Me.setVisible거래처원장()
    End Sub

    Private Sub chk단위_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk단위.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub
        Me.setVisible거래처원장()
    End Sub


    Private Sub chk매출손익_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출손익.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub
        Me.setVisible거래처원장()
    End Sub

    ''' <summary>
    ''' Enter with a non-empty name opens the account search with the current partner kind and the
    ''' typed text as the keyword.
    ''' </summary>
    Private Sub sed거래처명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed거래처명.KeyDown
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case Keys.Enter
                Dim temp As String = ""
                temp = cls공통.checknull(Me.sed거래처명.Text, "S")
                If temp = "" Then Exit Sub
                Dim searchForm As AccountSearchForm = New AccountSearchForm
                With searchForm
                    ' A DataValue of 1 searches partners; any other value searches consumers,
                    ' matching the two entries in nList거래처구분.
                    If Me.sucb거래처구분.SelectedItem.DataValue = 1 Then
                        .m_n거래처구분 = 1
                        .m_str계정분류 = "거래처"
                    Else
                        .m_n거래처구분 = 2
                        .m_str계정분류 = "소비자"
                    End If
                    .m_str검색어 = temp
                    .ShowDialog()

                    ' Only a chosen account replaces the stored code and name; cancelling keeps
                    ' the previous code, even though the typed text stays in the box.
                    If searchForm.m_str계정코드 <> "" Then
                        Me.m_str거래처코드 = .m_str계정코드
                        Me.m_str거래처명 = .m_str계정명
                        Me.sed거래처명.Text = Me.m_str거래처명
                        Me.sed검색어.Focus()
                    End If

                End With
        End Select

    End Sub

    Private Sub sed거래처명_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sed거래처명.TextChanged
    End Sub

    Private Sub chk차입금잔액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk차입금잔액.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub
        Me.setVisible거래처원장()
    End Sub
End Class
