' Shows the stock ledger of one item and the vouchers behind its entries. process검색 copies the
' search controls into m_재고수불, which fills spread재고수불부. The first row, or whichever row the user
' moves to, is read back by getValueSpread. Its voucher is then loaded through m_전표 into the
' detail fields and through m_전표수불 into spread전표수불. m_bDoEvents stays False until Load has
' finished initForms, and every event handler exits early while it is False. A caller that sets
' m_str품번 before showing the form gets a search as soon as the form loads.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Color


Public Class StockLedgerForm

    '변수
    Public m_b오류발생 As Boolean = False
    Public m_bSuccess As Boolean = False
    ''' <summary>
    ''' A non-empty m_str품번 at load time triggers the first search, and get검색조건 passes it as the
    ''' item condition. Enter in sed품명 can replace all three values.
    ''' </summary>
    Public m_str품번 As String = "", m_str품명 As String = "", m_str분류명 As String = ""    '매입상품을 등록할 때 선택된 상품을 설정해준다. AND 재고수불부를 표시할 때 사용한다.
    ''' <summary>
    ''' Stays False during initForms, so control changes made there do not start searches. For
    ''' example, setting sucb전표종류.SelectedIndex fires ValueChanged. It also stays False if Load
    ''' fails.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    Dim m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' The three data objects share one environment and ScreenId. m_재고수불 holds the search
    ''' conditions and the keys of the current row, and those keys are copied into m_전표 and m_전표수불.
    ''' </summary>
    Dim m_재고수불 As New cls장돌재고수불부(Common.g_장돌환경, ScreenId), m_전표 As New cls장돌전표(Common.g_장돌환경, ScreenId), m_전표수불 As New cls장돌전표수불(Common.g_장돌환경, ScreenId)
    ''' <summary>
    ''' Parallel to nList전표종류: the name at index i is shown, and the code at the same index becomes
    ''' the item value. For example, "원가조정" gives 95 and "전체" gives 0. Both arrays must keep the
    ''' same length.
    ''' </summary>
    Dim strList전표종류() As String = {"전체", "매입", "매출", "입금", "출금", "원가조정", "재고조정"}
    Dim nList전표종류() As Integer = {0, 1, 2, 3, 4, 95, 96}
    ''' <summary>
    ''' Used for the window title, for the permission lookup via cls공통.getScrId, and as part of the
    ''' Excel file name.
    ''' </summary>
    Public Shared ScreenId As String = "9531-장돌뱅이 상품 재고수불부"
    ''' <summary>
    ''' Makes the focus and IME setup in Activated happen only on the first activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

    '화면요소 Setting
    Private Sub setToolTips()
        '-------------------------------------------------------
        With Me.ToolbarsManager
            .Tools("거래명세서").SharedProps.ToolTipText = "거래처명세서를 출력합니다."
            .Tools("엑셀파일로저장").SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
            .Tools("미리보기").SharedProps.ToolTipText = "인쇄하기 전에 미리보기를 수행합니다."
            .Tools("인쇄").SharedProps.ToolTipText = "자료를 인쇄합니다."
            .Tools("환경설정").SharedProps.ToolTipText = "장돌뷰어의 실행환경을 설정합니다."
            .Tools("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With

        Me.ToolTip1.SetToolTip(Me.sed품명, "검색할 품명을 입력한 후 엔터키를 눌러 검색합니다.")
        Me.ToolTip1.SetToolTip(Me.sdt시작일자, "검색할 기간의 시작일자입니다.")
        Me.ToolTip1.SetToolTip(Me.sdt종료일자, "검색할 기간의 종료일자입니다.")
        Me.ToolTip1.SetToolTip(Me.sucb전표종류, "검색할 전표의 종류를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.sed검색어, "검색할 문자열을 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색을 실행합니다.")
    End Sub

    Private Sub setTitle()
        Me.Text = ScreenId
    End Sub
    '선택여부에 따라 출력
    Private Sub setVisible재고수불부()

        ' Column 2 of the ledger holds the entry sequence that getValueSpread reads, so it stays
        ' hidden but keeps its value. The voucher item sheet is visible only for version "W", and
        ' process전표수불검색 skips loading for version "D".
        With Me.spread재고수불부.ActiveSheet
            .Columns(2).Visible = False
            .Columns(4).Visible = Me.chk거래처코드.Checked

            If Common.g_장돌환경.m_str버전종류 = "W" Then
                Me.spread전표수불.Visible = True
            Else
                Me.spread전표수불.Visible = False
            End If
        End With

        With Me.spread전표수불.ActiveSheet
            .Columns(1).Visible = Me.chk품번.Checked
            .Columns(4).Visible = Me.chk단위.Checked
            .Columns(11).Visible = Me.chk매출손익.Checked
            .Columns(12).Visible = Me.chk매출손익.Checked
            .Columns(14).Visible = Me.chk매출손익.Checked
        End With

    End Sub

    ''' <summary>
    ''' Both sheets are emptied first. Every column is then made a locked, sortable text column, and
    ''' only after that do the numeric types overwrite specific columns. Running the loops after the
    ''' overrides would turn those columns back into text.
    ''' </summary>
    Private Sub initSpread()
        '---------------------------------------------------------------------------------------------------------------
        Dim typeText As New TextCellType
        Dim typeNumber_0, typeNumber_qty, typeNumber_순서 As NumberCellType

        typeNumber_0 = New NumberCellType
        cls공통.setNumCellValue(typeNumber_0, 0)
        typeNumber_qty = New NumberCellType
        cls공통.setNumCellValue_qty(typeNumber_qty, 0)
        '
        typeNumber_순서 = New NumberCellType
        typeNumber_순서.DecimalPlaces = 0
        '-------------------------------------------------------------------------------- spread 거래상품
        Dim typeRowHeader As New TextCellType
        ' One TextCellType instance serves as the row header style of both sheets.
        Me.spread재고수불부.ActiveSheet.RowHeader.DefaultStyle.CellType = typeRowHeader
        Me.spread전표수불.ActiveSheet.RowHeader.DefaultStyle.CellType = typeRowHeader

        With Me.spread재고수불부.ActiveSheet
            Dim i As Integer
            .RowCount = 0

            For i = 0 To 11
                .Columns(i).AllowAutoSort = True
                .Columns(i).CellType = typeText
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

            Next

            .Columns(7).CellType = typeNumber_qty
            .Columns(8).CellType = typeNumber_0
            .Columns(9).CellType = typeNumber_qty
            .Columns(10).CellType = typeNumber_0
            .Columns(11).CellType = typeNumber_qty


            ' setVisible재고수불부 does not check m_bDoEvents, so the initial checkbox states are
            ' applied here during initialization.
            Call setVisible재고수불부()
        End With

        Call cls공통.spread키재정의(Me.spread재고수불부, False)

        With Me.spread전표수불.ActiveSheet
            Dim i As Integer
            .RowCount = 0

            For i = 0 To 14
                .Columns(i).AllowAutoSort = True
                .Columns(i).CellType = typeText
                .Columns(i).Locked = True
                .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            .Columns(0).CellType = typeNumber_순서
            .Columns(5).CellType = typeNumber_qty
            .Columns(6).CellType = typeNumber_0
            .Columns(7).CellType = typeNumber_0
            .Columns(8).CellType = typeNumber_0
            .Columns(9).CellType = typeNumber_0
            .Columns(11).CellType = typeNumber_0
            .Columns(12).CellType = typeNumber_0
            .Columns(13).CellType = typeNumber_qty
            .Columns(14).CellType = typeNumber_0
        End With

        Call cls공통.spread키재정의(Me.spread전표수불, False)
    End Sub

    ''' <summary>
    ''' Touches only the four output tools; 환경설정 and 닫기 are never disabled by this form.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("거래명세서").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal

    End Sub

    ''' <summary>
    ''' Starts with the four output tools disabled. The administrator id enables them all and skips
    ''' the permission record. If read사용권한레코드 returns False, everything stays disabled.
    ''' </summary>
    Private Sub setAuthority()
        '모든 버튼의 툴팁을 설정한다.
        Call setToolTips()

        '모든 버튼을 숨긴다.
        Call enableAllButton(False)

        '-------------------------------------------------------------------------------------------------------------
        With Me.m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디

            If Common.g_작업환경.작업자아이디 = 관리자ID() Then
                Call enableAllButton(True)
                Exit Sub
            End If

            If .read사용권한레코드() = True Then
                If .have거부권한() Then
                    ' This exception travels up through initFirst and initForms to the Catch in
                    ' Load, which flags the error and closes the form.
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have조회권한() Then
                    ' 조회 enables only 거래명세서. 인쇄 enables Excel, print and preview. 모든권한 enables all
                    ' four.
                    ToolbarsManager.Tools("거래명세서").SharedProps.Enabled = True
                End If
                If .have인쇄권한() Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                    ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                End If
                If .have모든권한() Then
                    Call enableAllButton(True)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs after setAuthority in initFirst, so 거래명세서, 미리보기 and 인쇄 end up disabled whatever the
    ''' permissions are. Only 엑셀파일로저장 keeps its permission-based state, and this call must stay
    ''' after setAuthority for that to hold.
    ''' </summary>
    Private Sub disable미구현기능()
        '-------------------------------------------------------------------------------------------------------------
        '미구현 기능에 대해서는 버튼을 Disable 시킨다.
        Dim bEnable As Boolean = False
        With Me.ToolbarsManager
            bEnable = False
            .Tools("거래명세서").SharedProps.Enabled = bEnable
            .Tools("미리보기").SharedProps.Enabled = bEnable
            .Tools("인쇄").SharedProps.Enabled = bEnable

        End With
    End Sub

    '화면초기화
    Private Sub initFirst()
        '-------------------------------------------------------
        Call cls공통.set윈도우제목(Me, ScreenId)

        Call setTitle()

        Call setAuthority()

        Call disable미구현기능()

        Call initSpread()
        '-------------------------------------------------------
        Me.sdt시작일자.Value = Date.Now
        Me.sdt종료일자.Value = Date.Now

        Call Me.makeList전표종류(Me.sucb전표종류)
        Call Me.makeList전표종류(Me.ucb전표종류)

        ' When the environment is not valid, the settings dialog opens modally before the form is
        ' shown. setDateYear still runs afterwards in initForms.
        If Common.g_장돌환경.valid환경설정() = False Then
            Dim frm As New EnvironmentSettingsForm2
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Items are added as (code, name) pairs from the two parallel arrays. Clearing first keeps a
    ''' repeated call from duplicating entries.
    ''' </summary>
    Private Sub makeList전표종류(ByRef cb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor)
        With cb전표종류.Items
            .Clear()
            Dim i As Integer
            For i = 0 To UBound(strList전표종류)
                .Add(nList전표종류(i), strList전표종류(i))
            Next
        End With
    End Sub

    '검색조건 초기화
    Private Sub init검색조건()
        '---------------------------------------------------------------------------------------------------------------
        '폼 로드바로 다음에 호출된다.
        '폼 로드시에 품번을 설정되어 있으면 선조회할 때는 여기서 초기화되서는 안 된다.
        Me.sed품명.Text = Me.m_str품명
        Me.sed분류명.Text = Me.m_str분류명
        ' Index 0 is "전체", code 0. The ValueChanged this raises is ignored because m_bDoEvents is
        ' still False.
        Me.sucb전표종류.SelectedIndex = 0
        Me.ucb전표종류.SelectedIndex = 0
        Me.sed검색어.Text = ""
    End Sub

    Private Sub setDateYear()
        '---------------------------------------------------------------------------------------------------------------
        Dim y, m, d As Integer

        ' This moves both pickers into the accounting year and keeps their month and day. A day
        ' that does not exist in that year, such as 29 February, becomes the month's last day.
        y = CInt(cls공통.checknull(Common.g_장돌환경.m_str회계연도, "N"))
        m = Me.sdt시작일자.Value.Month
        ' Example with accounting year 2023 and a picker showing 2024-04-15: DaysInMonth(2023, 4)
        ' is 30, so d stays 15 and the picker becomes 2023-04-15.
        d = Math.Min(Me.sdt시작일자.Value.Day, Date.DaysInMonth(y, m))
        Me.sdt시작일자.Value = Date.Parse(Format(y, "0000") & "-" & Format(m, "00") & "-" & Format(d, "00"))

        m = Me.sdt종료일자.Value.Month
        d = Math.Min(Me.sdt종료일자.Value.Day, Date.DaysInMonth(y, m))
        Me.sdt종료일자.Value = Date.Parse(Format(y, "0000") & "-" & Format(m, "00") & "-" & Format(d, "00"))
    End Sub

    '상세코드 초기화
    Private Sub initDialogItems()
        '---------------------------------------------------------------------------------------------------------------
        '폼 로드바로 다음에 호출된다.
        Me.dt거래일자.Value = Date.Now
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

    '
    Private Sub initForms()
        ' The order matters. initFirst builds the spreads and fills the 전표종류 lists that init검색조건
        ' then selects from. setDateYear runs last so it replaces the "today" dates that initFirst
        ' set.
        Call initFirst()                        'ToolbarsManager(툴바, 메뉴등 사용자정의)
        Call init검색조건()                     '화면창
        Call init검색결과()                     'Spread
        Call initDialogItems()                  '화면창
        Call setDateYear()
    End Sub
    '-----------------------------------------------------------------------------------------------------------------------
    Private Sub get검색조건()
        '---------------------------------------------------------------------------------------------------------------
        With Me.m_재고수불
            .조건_품번 = Me.m_str품번
            ' Only month and day are passed, as "MM.dd"; for example 2023-04-05 becomes "04.05".
            ' The year comes from the accounting year, as setDialogItems shows when it rebuilds a
            ' full date.
            .조건_시작일자 = Format(Me.sdt시작일자.Value.Month, "00") & "." & Format(Me.sdt시작일자.Value.Day, "00")
            .조건_종료일자 = Format(Me.sdt종료일자.Value.Month, "00") & "." & Format(Me.sdt종료일자.Value.Day, "00")
            ' DataValue is the code from nList전표종류; for example "매출" gives 2. If nothing is
            ' selected, SelectedItem is Nothing, and the exception is caught in process검색.
            .조건_전표종류 = CInt(Me.sucb전표종류.SelectedItem.DataValue)
            .조건_검색어 = Trim(Me.sed검색어.Text)
            ' Reset before each load; set검색결과 shows whatever value it holds after loadSpread.
            .결과_자료개수 = 0
        End With


    End Sub

    ''' <summary>
    ''' Reads date, voucher number and sequence from columns 0 to 2 of the given row; the hidden
    ''' column still supplies its value. Only date and voucher number are needed to read the voucher
    ''' record. Callers pass row 0 after a search, or the newly entered row on LeaveCell.
    ''' </summary>
    Private Sub getValueSpread(ByVal row As Integer)
        '---------------------------------------------------------------------------------------------------------------
        With Me.spread재고수불부.ActiveSheet
            Me.m_재고수불.거래일자 = CStr(.GetValue(row, 0))
            Me.m_재고수불.전표번호 = CStr(.GetValue(row, 1))
            Me.m_재고수불.자료순서 = CStr(.GetValue(row, 2))
            '---------------------------------------------------

            Me.m_전표.거래일자 = Me.m_재고수불.거래일자
            Me.m_전표.전표번호 = Me.m_재고수불.전표번호
            Call Me.m_전표.read레코드()

        End With
    End Sub

    '상세코드 보여주기
    Private Sub setDialogItems()
        '---------------------------------------------------------------------------------------------------------------
        Dim str일자 As String = ""

        With Me.m_전표
            ' Prefixes the accounting year to the stored "MM.dd" date. For example, year "2023"
            ' and 거래일자 "04.05" give "2023-04-05", which Date.Parse turns into the date.
            str일자 = Format(Common.g_장돌환경.m_str회계연도 & "-" _
                                    & .거래일자.Replace(".", "-"), "")

            Me.dt거래일자.Value = Date.Parse(str일자)
            Me.ed전표번호.Text = .전표번호
            Me.ucb전표종류.Value = .전표종류
            Me.ucb전표종류.Text = cls장돌전표.get전표종류명(.전표종류)
            ' Without a 고객번호 only the 거래처명 is shown; otherwise it is shown as 고객명(거래처명).
            If (.고객번호 = "") Then
                Me.ed거래처명.Text = .거래처명
            Else
                Me.ed거래처명.Text = (.고객명 & "(" & .거래처명 & ")")
            End If
            Me.ed적요.Text = .적요
            Me.ed세율.Text = cls작업환경.format_internal(.세율, 2)
            Me.ed공급가액.Text = cls작업환경.format_internal(.공급가액)
            Me.ed세액.Text = cls작업환경.format_internal(.세액)
            Me.ed합계금액.Text = cls작업환경.format_internal(.합계금액)
            Me.ed현금금액.Text = cls작업환경.format_internal(.현금금액)
            Me.ed외상금액.Text = cls작업환경.format_internal(.외상금액)
            Me.ed어음금액.Text = cls작업환경.format_internal(.어음금액)
            Me.ed어음번호.Text = .어음번호
            Me.ed은행금액.Text = cls작업환경.format_internal(.은행금액)
            Me.ed계좌번호.Text = .계좌번호
            Me.ed계좌명.Text = .계좌명
            Me.ed어음회계일자.Text = .어음회계일자
            Me.ed카드금액.Text = cls작업환경.format_internal(.카드금액)
            Me.ed카드번호.Text = .카드번호
            Me.ed카드명.Text = .카드명
            Me.ed어음전표번호.Text = .어음회계전표번호
            Me.ed매출손익.Text = cls작업환경.format_internal(.매출손익)
        End With
    End Sub

    '검색결과 보여주기
    Private Sub init검색결과()
        '----------------------------------------------------------------- 
        Me.sed자료개수.Text = ""
        Me.spread재고수불부.ActiveSheet.RowCount = 0
        Me.spread전표수불.ActiveSheet.RowCount = 0
        '----------------------------------------------------------------- 

    End Sub

    Private Sub set검색결과()
        '----------------------------------------------------------------- 
        Me.sed자료개수.Text = Format(Me.m_재고수불.결과_자료개수, "#,##0")
        '----------------------------------------------------------------- 
    End Sub

    ''' <summary>
    ''' Conditions are read before anything is cleared. The ledger is loaded next, and only when
    ''' rows exist is the first row's voucher shown in the detail fields and the item sheet. Every
    ''' exception ends in a message box, and the cursor is restored after the Try in both cases.
    ''' </summary>
    Private Sub process검색()
        '-----------------------------------------------------------------------
        Try
            Common.g_작업환경.화면보호기_시작시간 = DateTime.Now
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            '------------------------------------------------------------------------
            Call Me.get검색조건()

            Call Me.init검색결과()
            Call Me.initDialogItems()

            Call Me.m_재고수불.loadSpread(Me.spread재고수불부)
            With Me.spread재고수불부.ActiveSheet
                ' With zero rows, the detail fields stay cleared and spread전표수불 stays empty.
                If .RowCount > 0 Then
                    '거래상품
                    Call Me.getValueSpread(0)
                    Call Me.setDialogItems() '재고수불검색

                    Call Me.process전표수불검색()   '전표검색
                End If
            End With

            Call Me.set검색결과()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses the keys that getValueSpread left in m_재고수불, so it must run after that call. Version
    ''' "D" returns before the cursor changes.
    ''' </summary>
    Private Sub process전표수불검색()


        Try
            If Common.g_장돌환경.m_str버전종류 = "D" Then
                Exit Sub
            End If


            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.m_전표수불.거래일자 = Me.m_재고수불.거래일자
            Me.m_전표수불.전표번호 = Me.m_재고수불.전표번호


            Call Me.m_전표수불.loadSpread거래상품(Me.spread전표수불)


        Catch ex As Exception
            ' The cursor is also restored after the Try, so it comes back whether or not loading
            ' failed.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    '----------------------------------------------------------------------------------------------------------------------
    Private Sub process거래명세서()
        '------------------------------------------------------------------------ 
    End Sub

    Private Sub process엑셀파일로저장()
        '---------------------------------------------------------------------------------------------------------------
        Try
            ' Permission is judged from the tool's Enabled state, which setAuthority and
            ' disable미구현기능 decided at load.
            If Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                '엑셀 파일로 저장 기능이 허용되지 않았다.
                Exit Sub
            End If

            '인증키 확인
            If Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) = False Then
                Dim str오류 As String

                ' An empty key means the user never registered; any other invalid key gets the
                ' message about re-issuing it.
                If Common.g_작업환경.인증키 = "" Then
                    str오류 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf _
                                    & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    str오류 = "잘못된 인증키입니다." & vbCrLf _
                                    & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If

                Throw New Exception(str오류)
            End If
            '------------------------------------------------------------------------

            Dim str스프래드파일 As String

            ' The name is the output folder, then ScreenId, the two short dates in the current
            ' culture, and the current time from getStr현재시각, joined by underscores.
            str스프래드파일 = cls작업환경.출력문서폴더 & "\" _
                        & ScreenId & "_" _
                        & Me.sdt시작일자.Value.ToShortDateString & "_" _
                        & Me.sdt종료일자.Value.ToShortDateString & "_" _
                        & cls공통.getStr현재시각() & ".xls"

            With Me.spread재고수불부
                Dim i As Integer
                ' Every sheet is unprotected before the file is written with only the custom
                ' column headers.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With
            Call Me.spread재고수불부.SaveExcel(str스프래드파일, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            ' Errors here, including the key check, go to disErrMsg instead of a plain message
            ' box.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub

    Private Sub process미리보기()
        '------------------------------------------------------------------------


        '------------------------------------------------------------------------ 
    End Sub

    Private Sub process인쇄()
        '------------------------------------------------------------------------ 
    End Sub

    ''' <summary>
    ''' The dialog may change the accounting year, so setDateYear moves both pickers again
    ''' afterwards.
    ''' </summary>
    Private Sub process환경설정()
        Dim frm As New EnvironmentSettingsForm2
        frm.ShowDialog()

        Call Me.setDateYear()

    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

    'Etc----------
    Public Sub New()

        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()

    End Sub
    '------------------------------------------------------------------------------------------------------ 
    Private Sub frmMain_MouseMove(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        ' Mouse movement, searches, activation and ledger cell changes all reset the screen saver
        ' start time.
        Common.g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    ''' <summary>
    ''' On the first activation only, focus goes to 품명 with Hangul input, ready for the Enter
    ''' search.
    ''' </summary>
    Private Sub frm9531_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Common.g_작업환경.화면보호기_시작시간 = DateTime.Now
        If Me.m_bFirstRun Then
            Me.sed품명.Focus()
            Me.sed품명.ImeMode = Windows.Forms.ImeMode.Hangul
            Me.m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' Initialization runs with events suppressed. Only a preset 품번 triggers the first search, and
    ''' process검색 catches its own errors, so only initialization errors reach this Catch. In that
    ''' case m_bDoEvents stays False, so no handler acts while the form closes.
    ''' </summary>
    Private Sub frm9531_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.m_bDoEvents = False

            Call initForms()

            If Me.m_str품번 <> "" Then
                '선조회
                Call Me.process검색()
            End If
        Catch ex As Exception
            Me.m_b오류발생 = True
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try

        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Dispatches on the tool key string, which must match the keys used in setToolTips and
    ''' enableAllButton.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, _
                                                ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) _
                Handles ToolbarsManager.ToolClick
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Select Case e.Tool.Key
            Case "거래명세서"
                Call Me.process거래명세서()

            Case "엑셀파일로저장"
                Call Me.process엑셀파일로저장()

            Case "미리보기"
                Call Me.process미리보기()

            Case "인쇄"
                Call Me.process인쇄()

            Case "환경설정"
                Call Me.process환경설정()

            Case "닫기"
                Call Me.process닫기()

        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Call Me.process검색()
    End Sub

    Private Sub chk거래처코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.setVisible재고수불부()

    End Sub

    Private Sub chk세액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.setVisible재고수불부()
    End Sub

    Private Sub chk어음_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.setVisible재고수불부()
    End Sub

    ''' <summary>
    ''' Enter (13) searches, Page Up (33) moves to the 전표종류 list, Page Down (34) moves to the search
    ''' button, and ESC (27) closes the form.
    ''' </summary>
    Private Sub sed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed검색어.KeyDown
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Select Case e.KeyValue
            Case 13
                Call Me.process검색()

            Case 33   'page up
                Me.sucb전표종류.Focus()

            Case 34   'page down
                Me.btn검색.Focus()

            Case 27   'ESC
                Call Me.process닫기()

        End Select
    End Sub

    ''' <summary>
    ''' e.NewRow is the row being entered, and its voucher replaces the detail fields and the item
    ''' sheet. A move within the same row reloads the same voucher.
    ''' </summary>
    Private Sub spread재고수불부_LeaveCell(ByVal sender As Object, _
                                    ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread재고수불부.LeaveCell

        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Common.g_작업환경.화면보호기_시작시간 = DateTime.Now

        Call Me.getValueSpread(e.NewRow)
        Call Me.setDialogItems()
        Call Me.process전표수불검색()

    End Sub

    Private Sub chk품번_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk품번.CheckedChanged
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.setVisible재고수불부()

    End Sub

    Private Sub chk단위_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk단위.CheckedChanged
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.setVisible재고수불부()

    End Sub

    Private Sub chk매출손익_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출손익.CheckedChanged
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.setVisible재고수불부()

    End Sub

    ''' <summary>
    ''' Enter with an empty name does nothing. Otherwise AccountSearchForm is opened in the "품목"
    ''' category with the typed text. A non-empty 계정코드 afterwards means an item was chosen.
    ''' </summary>
    Private Sub sed품명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed품명.KeyDown
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Select Case e.KeyValue
            Case 13
                Dim str품명 As String = ""

                str품명 = cls공통.checknull(Me.sed품명.Text, "S")

                If str품명 = "" Then
                    Exit Sub
                End If

                Dim frm별도 As New AccountSearchForm

                With frm별도
                    .m_str계정분류 = "품목"
                    .m_str검색어 = str품명
                    .ShowDialog()


                    ' If the dialog returns no code, the previous 품번 stays in effect even though
                    ' the typed text remains in the box.
                    If frm별도.m_str계정코드 <> "" Then
                        '선택된 것으로 판단
                        '품번, 품명, 등록
                        Me.m_str품번 = .m_str계정코드
                        Me.m_str품명 = .m_str계정명
                        Me.m_str분류명 = .m_str검색코드

                        Me.sed품명.Text = Me.m_str품명
                        Me.sed분류명.Text = Me.m_str분류명
                        ' No search runs here; focus moves to the keyword box so that Enter there
                        ' starts it.
                        Me.sed검색어.Focus()
                    End If


                End With
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' explicitly.
                frm별도.Dispose()

        End Select
    End Sub

    Private Sub chk거래처코드_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.setVisible재고수불부()
    End Sub

    ''' <summary>
    ''' ESC in the ledger closes the form, as it does in the keyword box.
    ''' </summary>
    Private Sub spread재고수불부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread재고수불부.KeyDown
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Select Case e.KeyValue
            Case 27
                Call Me.process닫기()        'ESC 화면닫기

        End Select
    End Sub

    Private Sub spread재고수불부_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles spread재고수불부.KeyPress
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If

        Select Case Asc(e.KeyChar)
            Case 32 '(space)
        End Select
    End Sub

    ''' <summary>
    ''' Changing the voucher type searches immediately; during initialization the flag suppresses
    ''' this.
    ''' </summary>
    Private Sub sucb전표종류_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sucb전표종류.ValueChanged
        If Me.m_bDoEvents = False Then
            Exit Sub
        End If
        Call Me.process검색()

    End Sub
End Class
