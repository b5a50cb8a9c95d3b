' Builds and drives the client master screen: it sets up the client grid and the search and edit
' controls, applies the user's permissions, runs the client search and copies values between the
' controls and the client records. On Load, initForms runs initFirst (title, permissions, grid,
' colours, search controls), hooks the print events, clears the edit fields and then opens the
' add, edit or view mode that was requested. The first Activated event runs the first search. A
' search fills the grid and loads the first row's client into m_거래처 and m_거래처여신한도, which
' setValueDialogItems then shows. getValueDialogItems copies the edit fields back into those
' records. The shared flag m_bDoEvents stays False during setup so the guarded button and toolbar
' handlers ignore events raised while the form is being built.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinToolbars

Partial Class ClientMasterForm
    Inherits Form

    '===================================================================================
    Private Sub initSpread거래처마스터()
        ' The grid has 23 columns (0 to 22), which matches the column count passed to
        ' loadSpread거래처마스터 in displaySpread거래처마스터. Columns 15 and 16 become numeric cells and
        ' column 22 is hidden. Any error is reported through disErrMsg and not rethrown, so
        ' loading continues with a partly set grid.
        Try
            '----------------------------
            '셀타입 정의
            '----------------------------
            Dim txt As New TextCellType
            ' One numeric cell type object is shared by both amount columns, so changing its
            ' format later affects both columns.
            Dim num As New NumberCellType
            cls공통.setNumCellValue(num, 0) '숫자셀에서 타입을 화폐로 바로 설정하지않고, 먼저 보통숫자로 설정한 후 -> 소수점설정 -> 화폐로 바꿔줘야한다.

            '----------------------------
            '행머리설정
            '----------------------------
            spread거래처마스터.ActiveSheet.RowHeader.DefaultStyle.CellType = txt

            '----------------------------
            '헤더, 바탕색깔설정
            '----------------------------
            With spread거래처마스터.ActiveSheet
                '행머리, 열머리, 모서리머리의 배경색깔을 윈도우배경색깔로 지정한다.
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                ' Row header, column header and corner share the configured grid background
                ' colour, so the header area reads as one block.
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상 ' corner의 배경색깔을 지정
                .GrayAreaBackColor = System.Drawing.Color.White  '윈도우 배경색깔과 같게 한다.

                '----------------------------
                '전체열셀 기본설정
                '----------------------------
                For col As Integer = 0 To 22
                    '열셀 읽기전용
                    .Columns(col).Locked = True
                    '열셀타입
                    .Columns(col).CellType = txt
                    '열셀내용을 정렬가능으로..
                    .Columns(col).AllowAutoSort = True
                    ' Every column starts locked and text-typed so the grid is read-only and
                    ' sortable, and the numeric columns are overridden after this loop.
                    .Columns(col).VerticalAlignment = CellVerticalAlignment.Center '열머리 세로가운데줄맞춤
                Next

                '----------------------------
                ' 초기화
                '----------------------------
                '상품재고금액, 폐기상품재고금액 열의 셀타입을 화폐단위로 지정
                .Columns(15).CellType = num
                ' Column 16 is also hidden again on every search in displaySpread거래처마스터.
                .Columns(16).CellType = num

                '폐기여부 열 숨김
                .Columns(22).Visible = False
            End With

            '----------------------------
            '사업자항목 초기화
            '----------------------------
            view사업자항목(False)

            '------------------
            '스프레드 표준 키재정의
            '------------------
            cls공통.spread키재정의(spread거래처마스터, False)
        Catch ex As Exception
            ' Errors are shown to the user and swallowed here, so initFirst continues with the
            ' remaining setup steps.
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Fills the payment-bank combo through the shared bank loader. initFirstDialogItems selects
    ''' index 0 right after this call.
    ''' </summary>
    Private Sub load결제은행()
        cls은행.load은행리스트(ScreenId, ucb결제은행)
    End Sub


    ''' <summary>
    ''' Both employee combos are cleared before loading so repeated calls do not duplicate entries.
    ''' </summary>
    Private Sub load고객담당자()
        cb고객담당자.Items.Clear()

        ' The blank first entry lets the client be saved with no customer manager.
        cb고객담당자.Items.Add("")
        cls직원마스터.load직원목록(ScreenId, cb고객담당자)

        ' The filter combo gets "전체" at index 0, and displaySpread거래처마스터 turns that text into an
        ' empty filter.
        scb영업담당.Items.Clear()
        scb영업담당.Items.Add("전체")
        cls직원마스터.load직원목록(ScreenId, scb영업담당)
        scb영업담당.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Only a blank entry is added, so set가격등급 finds no matching grade and leaves the text empty.
    ''' </summary>
    Private Sub load가격등급()
        cb가격등급.Items.Clear()
        cb가격등급.Items.Add("")
    End Sub


    ''' <summary>
    ''' Selects the freight-payer entry whose value, as returned by getSplitValue with index 1,
    ''' equals the given code. With no match, index 0 stays selected because it is set before the
    ''' scan.
    ''' </summary>
    Private Sub set운반비부담자(ByVal str운반비부담자 As String)
        Dim row As Integer = 0
        cb운반비부담자.SelectedIndex = 0

        For row = 0 To cb운반비부담자.Items.Count - 1
            If cls공통.getSplitValue(CStr(cb운반비부담자.Items(row)), 1) = str운반비부담자 Then
                cb운반비부담자.SelectedIndex = row
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Resets the search area and the options for new clients to their startup values. It also
    ''' loads the bank and employee combos, which must be filled before their index or text is set.
    ''' </summary>
    Private Sub initFirstDialogItems()
        '-------------------
        ' 거래처구분 설정
        '-------------------
        scb거래처구분.SelectedIndex = 0
        cb거래처구분.SelectedIndex = 0
        ' An empty m_str거래처구분 leaves index 0 selected. Any unrecognised code is changed to "0"
        ' labelled "전체". The combo text is then built as "name=code", the same format
        ' getValueDialogItems later splits on "=".
        If m_str거래처구분 <> "" Then
            Dim str환경정보 As String = ""
            Select Case m_str거래처구분
                Case cls거래처구분.매입처
                    m_str거래처구분명 = "매입처"
                Case cls거래처구분.매출처
                    m_str거래처구분명 = "매출처"
                Case cls거래처구분.매입매출처
                    m_str거래처구분명 = "매입매출처"
                Case Else
                    m_str거래처구분 = "0"
                    m_str거래처구분명 = "전체"
            End Select

            str환경정보 = m_str거래처구분명 & "=" & m_str거래처구분
            scb거래처구분.Text = str환경정보
            cb거래처구분.Text = str환경정보
        End If

        ' When the client master is stored separately and no client-type field is defined for it,
        ' client-type filtering cannot be used, so both combos are disabled.
        If Common.g_작업환경.DB분리여부_거래처마스터 = True AndAlso Trim(Common.g_작업환경.m_cls거래처마스터_필드정보.거래처구분) = "" Then
            scb거래처구분.Enabled = False
            cb거래처구분.Enabled = False
        End If

        '------------------
        ' 거래처명
        '------------------
        sed검색어.Text = m_str거래처명
        ' The search box opens in Hangul or Latin input mode according to the workspace setting.
        If Common.g_작업환경.b한글IME = True Then
            sed검색어.ImeMode = ImeMode.Hangul
        Else
            sed검색어.ImeMode = ImeMode.Alpha
        End If

        '-----------------------
        ' 자료개수, 최대개수
        '-----------------------
        ed자료개수.Text = ""
        ' The value in this box is passed as the maximum row count to the grid loader on each
        ' search.
        ed최대개수.Text = "0"

        '-------------------
        ' 폐기여부 설정
        '-------------------
        schk폐기여부.Checked = False

        '----------------
        ' 스프레드시트
        '----------------
        spread거래처마스터.ActiveSheet.RowCount = 0

        '------------------
        ' 결제은행 설정
        '------------------
        load결제은행()
        ' Set after load결제은행 so that index 0 refers to a loaded bank. getValueDialogItems reads
        ' SelectedItem from this combo.
        ucb결제은행.SelectedIndex = 0

        '--------------------
        ' 고객담당자 설정
        '--------------------
        load고객담당자()
        cb고객담당자.Text = ""

        '--------------------
        ' 가격등급 설정
        '--------------------
        load가격등급()
        cb가격등급.Text = ""

        '-------------------
        ' 신규추가옵션
        '-------------------
        ed결제일자.Text = "0"
        ed약정결제일.Text = ""
        chk이메일전송여부.Checked = False

        ' Whether fields are cleared when adding a new client follows the workspace setting.
        chk항목초기화.Checked = Common.g_작업환경.b거래처_신규추가시_항목초기화여부

        '----------------------
        ' 운반비부담자 설정
        '----------------------
        scb운반비부담자.SelectedIndex = 0
        cb운반비부담자.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Clears every edit field on the basic and business tabs. The mail-receive and invoice-issue
    ''' boxes default to checked, and the grade validity dates default to now.
    ''' </summary>
    Private Sub initDialogItems()
        '----------------------
        '초기화 : ed텍스트
        '----------------------
        ed거래처코드.Text = ""
        ed거래처명.Text = ""
        ed주민등록번호.Text = ""
        ed전화.Text = ""
        ed긴급전화.Text = ""
        ed팩스.Text = ""
        ed우편번호.Text = ""
        ed주소.Text = ""
        ed상가명_동.Text = ""
        ed전자우편.Text = ""
        ed사용자아이디.Text = ""
        ed사용자암호.Text = ""
        ed암호힌트1.Text = ""
        ed암호힌트2.Text = ""

        '----------------------
        '초기화 : chk
        '----------------------
        chk메일수신여부.Checked = True
        chk계산서발행여부.Checked = True

        '----------------------
        '초기화 : ed숫자
        '----------------------
        ed적립포인트.Text = ""

        '----------------------
        ' 고객등급, 상태
        '----------------------
        cb고객등급.SelectedIndex = 0
        dt고객등급유효시작일자.Value = DateTime.Now
        dt고객등급유효종료일자.Value = DateTime.Now
        cb상태.SelectedIndex = 0

        '-------------------
        ' 탈퇴일자: ed탈퇴일자, dt탈퇴일자
        '-------------------
        ed탈퇴일자.Text = ""

        '-------------------
        ' 폐기여부 : ed폐기여부, chk폐기여부
        '-------------------
        chk폐기여부.Checked = False

        '----------------------
        ' 여신한도, 결제정보
        '----------------------
        ed여신한도액.Text = ""
        ed여신일수.Text = ""
        ed결제계좌.Text = ""
        ed예금주.Text = ""

        '----------------------
        ' 사업자정보
        '----------------------
        ed상호.Text = ""
        ed사업자번호.Text = ""
        ed사업장우편번호.Text = ""
        ed사업장주소.Text = ""
        ed사업장상가명_동.Text = ""
        ed업태.Text = ""
        ed업종.Text = ""
        ed주거래품목.Text = ""
        ed상품DC율.Text = ""
        ed홈페이지.Text = ""
        ed비고.Text = ""
        ed대표자명.Text = ""
        ed대표자내선번호.Text = ""
        ed대표자긴급전화.Text = ""
        ed대표자전자우편.Text = ""
        ed담당자명.Text = ""
        ed담당자내선번호.Text = ""
        ed담당자긴급전화.Text = ""
        ed담당자전자우편.Text = ""

        '----------------------
        ' 숫자 : ed금액
        '----------------------
        ed기초외상매입금액.Text = ""
        ed기초외상매출금액.Text = ""
        ed기초카드외상매출금액.Text = ""
        ed외상매출잔액.Text = ""
        ed외상매입잔액.Text = ""

        '----------------------
        ' 등록자, 수정자
        '----------------------
        ed등록자.Text = ""
        ed등록일시.Text = ""
        ed수정자.Text = ""
        ed수정일시.Text = ""
        ed여신한도수정자.Text = ""
        ed여신한도수정일시.Text = ""
    End Sub



    ''' <summary>
    ''' Runs one search: it reads the filters, fills the grid, shows the row count, then loads and
    ''' displays either the first row's client or cleared records. It returns the loader's result.
    ''' </summary>
    Private Function displaySpread거래처마스터() As Boolean
        Dim result As Boolean
        Dim n건수 As Integer
        Dim n최대개수 As Integer
        Dim str거래처구분 As String
        Dim str검색어 As String
        Dim str영업담당 As String
        Dim str미수금포함 As String = ""

        ' Checking the box passes "1" as the receivables filter. Otherwise an empty string is
        ' passed.
        If chk미수금포함.Checked = True Then
            str미수금포함 = "1" '불량거래처도 검색한다.
        End If

        Dim str운반비부담자 As String

        '------------
        '열 숨기기
        '------------
        With spread거래처마스터.ActiveSheet
            ' Column 16 is hidden on every search, whatever was shown before.
            .Columns(16).Visible = False
        End With

        '--------------------
        ' 입력값 설정
        '--------------------
        '거래처구분
        str거래처구분 = cls공통.getSplitValue(scb거래처구분.Text, 1)

        '영업담당자
        str영업담당 = scb영업담당.Text
        ' The "전체" entry means no sales-manager filter, so it is sent as an empty string.
        If Trim(str영업담당) = "전체" Then
            str영업담당 = ""
        End If

        '운반비부담자
        str운반비부담자 = cls공통.getSplitValue(scb운반비부담자.Text, 1)
        ' A freight-payer code of "0" also means no filter and is sent as empty.
        If str운반비부담자 = "0" Then
            str운반비부담자 = ""
        End If


        '거래처명 검색어
        str검색어 = Trim(sed검색어.Text)

        '자료개수, 최대개수
        ed자료개수.Text = ""
        ' The text passes through checknull with "D", then CDbl and CInt. CInt rounds halves to
        ' even, so "12.5" becomes 12.
        n최대개수 = CInt(CDbl(cls공통.checknull(ed최대개수.Text, "D")))

        ' The same field array and column count 23 that initSpread거래처마스터 prepared are passed,
        ' along with all filters and the discarded-records flag.
        result = m_거래처.loadSpread거래처마스터(spread거래처마스터, strFieldArray, 23, str거래처구분, str영업담당, str운반비부담자, str검색어, n최대개수, n건수, str미수금포함, schk폐기여부.Checked)

        '--------------------------------
        ' 자료건수 출력 후
        '--------------------------------
        ed자료개수.Text = Format(n건수, "#,##0")

        '------------
        '첫번째행 자료 출력
        '------------
        If spread거래처마스터.ActiveSheet.RowCount > 0 Then
            getValueSpread거래처마스터(0)
        Else
            m_거래처.initAll()
        End If

        ' Runs in both branches, so the edit area always matches the first grid row or an empty
        ' record.
        setValueDialogItems(m_거래처, m_거래처여신한도)

        Return result
    End Function

    ''' <summary>
    ''' The client code is taken from grid column 1 of the given row. That code then drives both the
    ''' master record read and the credit-limit read, so the two records always refer to the same
    ''' client.
    ''' </summary>
    Private Sub getValueSpread거래처마스터(ByVal row As Integer)
        m_거래처.거래처코드 = Trim(cls공통.checknull(spread거래처마스터.ActiveSheet.Cells(row, 1).Text, "S"))
        m_거래처.get거래처마스터레코드(m_거래처)

        m_거래처여신한도.거래처코드 = m_거래처.거래처코드
        m_거래처여신한도.read레코드()
    End Sub



    '==============================================================================
    Private Sub setToolTips()
        ToolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 거래처를 추가합니다."
        ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 거래처정보를 수정합니다."
        ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 거래처정보를 조회합니다."
        ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 거래처를 폐기합니다. 폐기된 거래처는 복원이 가능합니다." & vbCrLf & "단, 만상의 기본 거래처정보 테이블을 사용하는 경우에만 가능합니다."
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        ToolbarsManager.Tools("거래처정보인쇄").SharedProps.ToolTipText = "거래처정보 중에서 거래처의 기본정보를 인쇄합니다."
        ToolbarsManager.Tools("사업자정보인쇄").SharedProps.ToolTipText = "거래처정보 중에서 사업자관련 정보를 인쇄합니다."

        ToolTip1.SetToolTip(schk사업자, "사업자 관련 열의 표시 여부를 지정합니다.")
        ToolTip1.SetToolTip(scb거래처구분, "검색할 거래처구분을 지정합니다." & vbCrLf & "각각의 거래처에 거래처구분을 지정한 경우에만 사용할 수 있습니다.")
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)
        ToolTip1.SetToolTip(schk폐기여부, "폐기된 자료를 검색할 지 여부를 지정합니다.")

        ToolTip1.SetToolTip(chk계산서발행여부, "회사환경의 부가세계산여부가 False로 지정된 경우" & vbCrLf & "해당 거래처에 대한 세금계산서 발행 여부를 지정합니다." & vbCrLf & vbCrLf & "이것이 체크되어 있으면 매입전표 또는 매출전표 화면의" & vbCrLf & "세액포함이 자동으로 체크됩니다.")
    End Sub


    ''' <summary>
    ''' Switches all toolbar commands and the three opening-balance fields together. setAuthority
    ''' uses it first to disable everything.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("거래처정보인쇄").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("사업자정보인쇄").SharedProps.Enabled = bVal

        ed기초외상매입금액.Enabled = bVal
        ed기초외상매출금액.Enabled = bVal

        ' The card opening-balance field follows bVal like the other opening-balance fields.
        ed기초카드외상매출금액.Enabled = bVal
    End Sub


    ''' <summary>
    ''' Starts from everything disabled and enables each command only for a permission that is
    ''' present. If no permission record is read, the commands stay disabled.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()
        enableAllButton(False)

        ' Permanent delete is available only to the administrator account.
        If Common.g_작업환경.작업자아이디 <> Common.관리자ID() Then
            pm영구삭제.Enabled = False
        End If

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                If .have거부권한() Then
                    ' This exception is not caught inside initForms, so it reaches frm5100_Load,
                    ' which sets m_b오류발생, shows the message and closes the form.
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have추가권한() Then
                    ToolbarsManager.Tools("추가").SharedProps.Enabled = True
                End If
                If .have수정권한() Then
                    ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                End If
                If .have폐기권한() Then
                    ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                End If
                If .have조회권한() Then
                    ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                End If
                If .have기초잔액등록() Then
                    ed기초외상매입금액.Enabled = True
                    ed기초외상매출금액.Enabled = True
                    ed기초카드외상매출금액.Enabled = True
                End If
                If .have인쇄권한() Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("거래처정보인쇄").SharedProps.Enabled = True
                    ToolbarsManager.Tools("사업자정보인쇄").SharedProps.Enabled = True
                End If
                ' Full permission re-enables everything, whatever the individual checks gave.
                If .have모든권한() Then
                    enableAllButton(True)
                End If
            End If
        End With
    End Sub
    '==============================================================================

    Private Sub set윈도우배경색()
        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        tp기본정보.BackColor = Common.g_작업환경.윈도우_배경색상
        tp사업자정보.BackColor = Common.g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상
    End Sub


    ''' <summary>
    ''' Order matters: permissions come before the grid and controls are set up, and
    ''' initFirstDialogItems runs last because it resets the grid row count and loads the combos.
    ''' </summary>
    Private Sub initFirst()
        cls공통.set윈도우제목(Me, ScreenId)
        setAuthority()

        initSpread거래처마스터()

        set윈도우배경색()

        initFirstDialogItems()
    End Sub

    ''' <summary>
    ''' Print events are hooked once for each initForms call.
    ''' </summary>
    Private Sub initFirst1()
        AddHandler UltraPrintDocument1.BeginPrint, AddressOf pd1_BeginPrint
        AddHandler UltraPrintDocument1.EndPrint, AddressOf pd1_EndPrint
        AddHandler UltraPrintDocument1.PrintPage, AddressOf pd1_PrintPage
        AddHandler UltraPrintDocument1.QueryPageSettings, AddressOf pd1_QueryPageSettings
    End Sub

    ''' <summary>
    ''' Runs all setup, then opens the requested mode by checking its state button and calling the
    ''' same handler the toolbar uses. As shown, it always returns True.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim result As Boolean = True

        initFirst()

        initFirst1()

        initDialogItems()

        '------------
        '작업구분
        '------------
        Select Case m_str작업종류
            ' Add and edit modes put focus on the client name field. View mode leaves focus where
            ' it is.
            Case DatabaseManager.cls작업종류.추가
                Dim btn As StateButtonTool = CType(ToolbarsManager.Tools("추가"), StateButtonTool)
                btn.Checked = True
                process추가(CType(ToolbarsManager.Tools("추가"), StateButtonTool))
                ed거래처명.Focus()
            Case DatabaseManager.cls작업종류.수정
                Dim btn2 As StateButtonTool = CType(ToolbarsManager.Tools("수정"), StateButtonTool)
                btn2.Checked = True
                process수정(CType(ToolbarsManager.Tools("수정"), StateButtonTool))
                ed거래처명.Focus()
            Case DatabaseManager.cls작업종류.조회
                Dim btn3 As StateButtonTool = CType(ToolbarsManager.Tools("조회"), StateButtonTool)
                btn3.Checked = True
                process조회(CType(ToolbarsManager.Tools("조회"), StateButtonTool))
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Every activation restarts the screen-saver timer and updates the work status. The search
    ''' runs only on the first activation, after the form is visible.
    ''' </summary>
    Private Sub frm5100_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If bFirstTime Then
            bFirstTime = False
            Call process검색()
        End If
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' m_bDoEvents is False during initialisation and becomes True only if setup succeeds. Until
    ''' then the guarded click handlers do nothing.
    ''' </summary>
    Private Sub frm5100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        process검색()
    End Sub

    ''' <summary>
    ''' One handler serves both the write and append buttons, and both run process기록.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click, btnAppend.Click
        If m_bDoEvents = False Then Exit Sub
        process기록()
    End Sub

    ''' <summary>
    ''' Sends each toolbar key to its process routine. Any exception from those routines is shown
    ''' here instead of escaping the event.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : process추가(CType(ToolbarsManager.Tools("추가"), StateButtonTool))
                Case "수정" : process수정(CType(ToolbarsManager.Tools("수정"), StateButtonTool))
                Case "조회" : process조회(CType(ToolbarsManager.Tools("조회"), StateButtonTool))
                Case "폐기" : process폐기()
                Case "엑셀가져오기" : process엑셀가져오기()
                Case "엑셀파일로저장" : process엑셀파일로저장()
                Case "거래처정보인쇄" : process거래처정보인쇄()
                Case "사업자정보인쇄" : process사업자정보인쇄()
                Case "닫기" : process종료()
                Case clsMenuKey.거래처외상잔액 : process거래처외상잔액()
                Case clsMenuKey.거래처원장 : process거래처원장()
                Case clsMenuKey.계정별원장 : process계정별원장()
                Case clsMenuKey.세금계산서발행내역 : process세금계산서발행내역()
                Case clsMenuKey.거래처별매입매출집계표 : process거래처별매입매출집계표()
                Case clsMenuKey.거래처별매출손익집계표 : process거래처별매출손익집계표()
                Case clsMenuKey.거래처별매입매출내역 : process거래처별매입매출내역()
                Case clsMenuKey.거래처별상품별집계표 : process거래처별상품별집계표()
                Case clsMenuKey.거래처별상품별거래내역 : process거래처별상품별거래내역()
                Case clsMenuKey.거래처별위수탁상품집계표 : process거래처별위수탁상품집계표()
                Case clsMenuKey.거래처별상품별AS집계표 : process거래처별상품별AS집계표()
                Case clsMenuKey.영업사원별거래처외상잔액 : process영업사원별거래처외상잔액()
                Case clsMenuKey.영업사원별매입매출집계표 : process영업사원별매입매출집계표()
                Case clsMenuKey.영업사원별매출손익집계표 : process영업사원별매출손익집계표()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '==============================================================================
    '==============================================================================
    Private Sub getValueDialogItems(ByVal 거래처마스터 As cls거래처마스터, ByVal 거래처여신한도 As cls거래처여신한도)
        '---------------------------------
        '거래처마스터, 거래처여신한도에 화면값을 설정한다.
        '---------------------------------

        '---------------------------------
        ' 거래처마스터값 설정
        '---------------------------------
        Dim arr거래처구분() As String = cb거래처구분.Text.Split("="c)
        If UBound(arr거래처구분) >= 1 Then
            거래처마스터.거래처구분 = arr거래처구분(1)
        Else
            거래처마스터.거래처구분 = ""
        End If
        거래처마스터.거래처코드 = Trim(cls공통.checknull(ed거래처코드.Text, "S"))
        거래처마스터.거래처명 = Trim(cls공통.checknull(ed거래처명.Text, "S"))
        거래처마스터.주민등록번호 = Trim(cls공통.checknull(ed주민등록번호.Text, "S"))
        거래처마스터.전화 = Trim(cls공통.checknull(ed전화.Text, "S"))
        거래처마스터.긴급전화 = Trim(cls공통.checknull(ed긴급전화.Text, "S"))
        거래처마스터.팩스 = Trim(cls공통.checknull(ed팩스.Text, "S"))
        거래처마스터.우편번호 = Trim(cls공통.checknull(ed우편번호.Text, "S"))
        거래처마스터.주소 = Trim(cls공통.checknull(ed주소.Text, "S"))
        거래처마스터.상가명_동 = Trim(cls공통.checknull(ed상가명_동.Text, "S"))
        거래처마스터.전자우편 = Trim(cls공통.checknull(ed전자우편.Text, "S"))
        거래처마스터.사용자아이디 = Trim(cls공통.checknull(ed사용자아이디.Text, "S"))
        거래처마스터.사용자암호 = Trim(cls공통.checknull(ed사용자암호.Text, "S"))
        거래처마스터.암호힌트1 = Trim(cls공통.checknull(ed암호힌트1.Text, "S"))
        거래처마스터.암호힌트2 = Trim(cls공통.checknull(ed암호힌트2.Text, "S"))
        ' Flags are stored as "Y"/"N" here. The e-mail send flag below uses "0"/"1".
        If chk메일수신여부.Checked = True Then
            거래처마스터.메일수신여부 = "Y"
        Else
            거래처마스터.메일수신여부 = "N"
        End If
        거래처마스터.적립포인트 = CDbl(Trim(cls공통.checknull(ed적립포인트.Text, "N")))
        거래처마스터.고객등급 = Trim(cls공통.checknull(cb고객등급.Text, "S"))
        거래처마스터.고객등급유효시작일자 = dt고객등급유효시작일자.Value
        거래처마스터.고객등급유효종료일자 = dt고객등급유효종료일자.Value
        거래처마스터.상태 = Trim(cls공통.checknull(cb상태.Text, "S"))
        ' A blank withdrawal date leaves the record's existing value unchanged. DateTime.Parse
        ' uses the current culture and throws on text it cannot read.
        If Trim(ed탈퇴일자.Text) <> "" Then
            거래처마스터.탈퇴일자 = DateTime.Parse(Trim(ed탈퇴일자.Text))
        End If
        If chk폐기여부.Checked = True Then
            거래처마스터.폐기여부 = "Y"
        Else
            거래처마스터.폐기여부 = "N"
        End If
        ' The opening purchase balance goes on the credit side, and the sales and card sales
        ' balances go on the debit side. The opposite sides are set to 0, so, for example, 5000
        ' entered as the opening sale is stored as debit 5000 and credit 0.
        With 거래처마스터.기초잔액
            .거래처코드 = 거래처마스터.거래처코드
            .외상매입차변 = 0
            .외상매입대변 = CDbl(cls공통.checknull(ed기초외상매입금액.Text, "D"))
            .외상매출차변 = CDbl(cls공통.checknull(ed기초외상매출금액.Text, "D"))
            .외상매출대변 = 0
            .카드외상매출차변 = CDbl(cls공통.checknull(ed기초카드외상매출금액.Text, "D"))
            .카드외상매출대변 = 0
        End With
        거래처마스터.외상잔액.거래처코드 = 거래처마스터.거래처코드

        '---------------------------------
        ' 거래처여신한도값 설정
        '---------------------------------
        '거래처여신한도
        With 거래처여신한도
            .거래처코드 = 거래처마스터.거래처코드
            .여신한도액 = CDbl(cls공통.checknull(ed여신한도액.Text, "D"))
            .여신일수 = CInt(cls공통.checknull(ed여신일수.Text, "N"))
            ' This reads SelectedItem, so a bank entry must be selected. initFirstDialogItems
            ' selects index 0 after loading.
            .은행코드 = cls공통.checknull(ucb결제은행.SelectedItem.DataValue, "S")
            .계좌번호 = cls공통.checknull(ed결제계좌.Text, "S")
            .예금주 = cls공통.checknull(ed예금주.Text, "S")
            .고객담당자 = cls공통.checknull(cb고객담당자.Text, "S")
            ' The price-grade code is always stored as 0 here, whatever cb가격등급 shows.
            .가격등급코드 = 0
            If chk계산서발행여부.Checked = True Then
                .계산서발행여부 = "Y"
            Else
                .계산서발행여부 = "N"
            End If
            .결제일자 = CInt(cls공통.checknull(ed결제일자.Text, "N"))
            .약정결제일 = Trim(ed약정결제일.Text)
            .이메일전송여부 = "0"
            If chk이메일전송여부.Checked = True Then
                .이메일전송여부 = "1"
            End If
            ' The freight payer is stored as the value getSplitValue returns at index 1, the same
            ' value set운반비부담자 matches on.
            .운반비부담자 = cls공통.getSplitValue(cb운반비부담자.Text, 1)
        End With

        '---------------------------------
        ' 거래처사업자값 설정
        '---------------------------------
        거래처마스터.상호 = cls공통.checknull(ed상호.Text, "S")
        거래처마스터.사업자번호 = cls공통.checknull(ed사업자번호.Text, "S")
        거래처마스터.사업장우편번호 = cls공통.checknull(ed사업장우편번호.Text, "S")
        거래처마스터.사업장주소 = cls공통.checknull(ed사업장주소.Text, "S")
        거래처마스터.사업장상가명_동 = cls공통.checknull(ed사업장상가명_동.Text, "S")
        거래처마스터.업태 = cls공통.checknull(ed업태.Text, "S")
        거래처마스터.업종 = cls공통.checknull(ed업종.Text, "S")
        거래처마스터.주거래품목 = cls공통.checknull(ed주거래품목.Text, "S")
        거래처마스터.상품dc율 = CDbl(cls공통.checknull(ed상품DC율.Text, "D"))
        거래처마스터.홈페이지 = cls공통.checknull(ed홈페이지.Text, "S")
        거래처마스터.비고 = cls공통.checknull(ed비고.Text, "S")
        거래처마스터.대표자명 = cls공통.checknull(ed대표자명.Text, "S")
        거래처마스터.대표자내선번호 = cls공통.checknull(ed대표자내선번호.Text, "S")
        거래처마스터.대표자긴급전화 = cls공통.checknull(ed대표자긴급전화.Text, "S")
        거래처마스터.대표자전자우편 = cls공통.checknull(ed대표자전자우편.Text, "S")
        거래처마스터.담당자명 = cls공통.checknull(ed담당자명.Text, "S")
        거래처마스터.담당자내선번호 = cls공통.checknull(ed담당자내선번호.Text, "S")
        거래처마스터.담당자긴급전화 = cls공통.checknull(ed담당자긴급전화.Text, "S")
        거래처마스터.담당자전자우편 = cls공통.checknull(ed담당자전자우편.Text, "S")
        거래처마스터.고객담당자 = cls공통.checknull(cb고객담당자.Text, "S")
    End Sub


    ''' <summary>
    ''' Clears the text first, so when no item's value equals the code, the grade combo stays blank
    ''' instead of keeping the previous grade.
    ''' </summary>
    Private Sub set가격등급(ByVal n가격등급코드 As Integer)
        Dim row As Integer = 0

        cb가격등급.Text = ""

        For row = 0 To cb가격등급.Items.Count - 1
            If cls공통.getSplitValue(CStr(cb가격등급.Items(row)), 1) = CStr(n가격등급코드) Then
                cb가격등급.SelectedIndex = row
                Exit For
            End If
        Next
    End Sub


End Class
