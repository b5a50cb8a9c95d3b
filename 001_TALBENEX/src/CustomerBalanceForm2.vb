' Lists customer or consumer accounts with their outstanding credit balances in a spread grid,
' shows the chosen account's details in read-only fields, and offers toolbar actions to open a
' ledger form, export to Excel and change settings. On load, initForms sets the title,
' permissions, grid layout and combo lists, then process검색 copies the search conditions into
' m_거래처, which fills the grid and the balance totals. Moving between rows reads that row's code
' back into m_거래처 and redisplays its fields, so the one object holds the search conditions, the
' totals and the current record. Event handlers do nothing until m_bDoEvents is set at the end of
' a load that did not throw.
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinToolbars

Public Class CustomerBalanceForm2

    ''' <summary>
    ''' Set to True only when the Load handler catches an exception, just before the form closes
    ''' itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Public m_bSuccess As Boolean = False
    ''' <summary>
    ''' Every event handler exits while this is False, so control changes made during setup do not
    ''' start searches or redraws; it becomes True only at the end of a load with no exception.
    ''' </summary>
    Private m_bDoEvents As Boolean = False

    ' 일단 필요한 멤버를 모두 선언한다.
    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    ''' <summary>
    ''' Shared by search, grid loading, totals and detail display; process검색 writes conditions into
    ''' it and getValueSpread overwrites its record fields.
    ''' </summary>
    Private m_거래처 As cls장돌거래처정보 = New cls장돌거래처정보(g_장돌환경, ScreenId)

    ' 검색조건에 사용되는 구분에 대한 항목과 값을 정의한다.
    ' : 거래처 구분
    Private strList거래처구분() As String = New String() {"거래처", "소비자"}
    ''' <summary>
    ''' Parallel to strList거래처구분: index i of the text array pairs with index i here, so both arrays
    ''' must keep the same length, e.g. "소비자" maps to 2.
    ''' </summary>
    Private nList거래처구분() As Integer = New Integer() {1, 2}
    ' : 외상 구분
    Private strList외상구분() As String = New String() {"전체", "외상매입금", "외상매출금"}
    ''' <summary>
    ''' Same parallel layout; 0 means all balances and is the default chosen in initDialogItems, and
    ''' the selected value goes to 조건_외상구분.
    ''' </summary>
    Private nList외상구분() As Integer = New Integer() {0, 1, 2}

    ' winform 화면에서 꼭 정의해야 하는 상수
    Public Shared ScreenId As String = "9520" & "-" & "장돌뱅이 거래처 외상잔액"

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    ' 초기 설정에 관한 함수
    Private Sub setToolTips()
        Dim bVal As Boolean = False

        ' These tool keys must match the keys used in setAuthority, disable미구현기능 and the ToolClick
        ' handler.
        With ToolbarsManager.Tools
            .Item("거래처원장").SharedProps.ToolTipText = "거래처원장을 조회합니다."
            .Item("엑셀파일로저장").SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
            .Item("미리보기").SharedProps.ToolTipText = "인쇄하기 전에 미리보기를 수행합니다."
            .Item("인쇄").SharedProps.ToolTipText = "자료를 인쇄합니다."
            .Item("환경설정").SharedProps.ToolTipText = "장돌뷰어의 실행환경을 설정합니다."
            .Item("닫기").SharedProps.ToolTipText = "이 화면을 종료합니다."
        End With

        ToolTip1.SetToolTip(sucb거래처구분, "거래처 또는 일반 고객을 지정합니다.")

        ToolTip1.SetToolTip(sed검색어, "검색할 문자열을 지정합니다.")
        ToolTip1.SetToolTip(btn검색, "검색을 실행합니다.")
    End Sub
    Private Sub setTitle()
        Me.Text = ScreenId
    End Sub
    ''' <summary>
    ''' Columns 1 and 2 follow chk거래처코드 and columns 8 to 14 follow chk사업자정보; other columns are not
    ''' touched, and hiding column 1 does not stop getValueSpread reading the code from it.
    ''' </summary>
    Private Sub setvisible거래처()
        With spread거래처.ActiveSheet
            .Columns(1).Visible = chk거래처코드.Checked : .Columns(2).Visible = chk거래처코드.Checked
            .Columns(8).Visible = chk사업자정보.Checked : .Columns(9).Visible = chk사업자정보.Checked
            .Columns(10).Visible = chk사업자정보.Checked : .Columns(11).Visible = chk사업자정보.Checked
            .Columns(12).Visible = chk사업자정보.Checked : .Columns(13).Visible = chk사업자정보.Checked
            .Columns(14).Visible = chk사업자정보.Checked
        End With
    End Sub
    ''' <summary>
    ''' Clears the rows, makes columns 0 to 16 locked, sortable, vertically centred text cells, then
    ''' gives column 7 a numeric cell type set up with 0 by setNumCellValue; the sheet needs at
    ''' least 17 columns.
    ''' </summary>
    Private Sub initSpread()
        Dim ct문자 As New FarPoint.Win.Spread.CellType.TextCellType
        Dim ct숫자_0 As New FarPoint.Win.Spread.CellType.NumberCellType : cls공통.setNumCellValue(ct숫자_0, 0)
        Dim ct숫자_1 As New FarPoint.Win.Spread.CellType.NumberCellType : ct숫자_1.DecimalPlaces = 0

        ' 모든 값은 문자로 볼 수 있게 디폴트 셀타입을 문자로 설정
        Dim ct기본 As New FarPoint.Win.Spread.CellType.TextCellType
        spread거래처.ActiveSheet.RowHeader.DefaultStyle.CellType = ct기본

        With spread거래처.ActiveSheet
            .RowCount = 0
            Dim nRow As Integer
            For nRow = 0 To 16 ' 17개 항목
                .Columns(nRow).AllowAutoSort = True
                .Columns(nRow).CellType = ct문자
                .Columns(nRow).Locked = True
                .Columns(nRow).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(7).CellType = ct숫자_0
            setvisible거래처()
        End With

        cls공통.spread키재정의(spread거래처, False)
    End Sub

    ' 사용자 권한 관련 함수
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ' Only the four data tools are switched; 환경설정 and 닫기 are never disabled here.
        With ToolbarsManager.Tools
            .Item("거래처원장").SharedProps.Enabled = bVal
            .Item("엑셀파일로저장").SharedProps.Enabled = bVal
            .Item("미리보기").SharedProps.Enabled = bVal
            .Item("인쇄").SharedProps.Enabled = bVal
        End With
    End Sub
    ''' <summary>
    ''' Starts with all four data tools disabled; the admin ID enables them all and returns early, a
    ''' missing permission record leaves them disabled, and a deny permission throws, which the Load
    ''' handler catches before closing the form.
    ''' </summary>
    Private Sub setAuthority()
        setToolTips()
        enableAllButton(False)
        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If g_작업환경.작업자아이디 = 관리자ID() Then
                enableAllButton(True)
                Exit Sub
            End If

            If .read사용권한레코드() = False Then Exit Sub
            If .have거부권한() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

            ' View permission enables only the ledger tool; print permission enables export, print
            ' and preview.
            If .have조회권한() Then
                ToolbarsManager.Tools.Item("거래처원장").SharedProps.Enabled = True
            End If

            If .have인쇄권한() Then
                ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = True
                ToolbarsManager.Tools.Item("인쇄").SharedProps.Enabled = True
                ToolbarsManager.Tools.Item("미리보기").SharedProps.Enabled = True
            End If

            If .have모든권한() Then ' 모든 권한 설정
                enableAllButton(True)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs after setAuthority in initFirst, so preview and print stay disabled even for the admin
    ''' or full permission; their process methods have empty bodies.
    ''' </summary>
    Private Sub disable미구현기능()
        Dim bVal As Boolean = False

        With ToolbarsManager
            bVal = False
            .Tools.Item("미리보기").SharedProps.Enabled = bVal
            .Tools.Item("인쇄").SharedProps.Enabled = bVal

        End With
    End Sub

    ''' <summary>
    ''' Order matters: permissions are set before disable미구현기능 can override them, and the combo
    ''' lists are built before initDialogItems selects index 0.
    ''' </summary>
    Private Sub initFirst()
        ' 창제목 표시줄
        cls공통.set윈도우제목(Me, ScreenId)
        setTitle()
        ' 사용자 권한 관련
        setAuthority()
        '구현되지 않은 기능인 경우 toolbar, menu bar item을 disable로 처리한다.
        disable미구현기능()

        initSpread()

        ' Both combos get the same list because setDialogItems copies the search combo's value
        ' into the detail combo.
        makeList거래처구분(sucb거래처구분)
        makeList거래처구분(ucb거래처구분)
        makeList외상구분(sucb외상구분)

        ' The settings dialog opens only when the settings are invalid; Load then searches
        ' whatever the dialog's result.
        If g_장돌환경.valid환경설정() = False Then
            ' 환경설정
            Dim frm환경설정 As New EnvironmentSettingsForm2
            frm환경설정.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Clears first so repeated calls never add duplicates; each item's value comes from the int
    ''' array and its display text from the string array.
    ''' </summary>
    Private Sub makeList거래처구분(ByRef cb구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor)
        Dim i As Integer

        With cb구분.Items
            .Clear()
            For i = 0 To UBound(strList거래처구분)
                .Add(nList거래처구분(i), strList거래처구분(i))
            Next
        End With
    End Sub
    Private Sub makeList외상구분(ByRef cb구분 As Infragistics.Win.UltraWinEditors.UltraComboEditor)
        Dim i As Integer

        With cb구분.Items
            .Clear()
            For i = 0 To UBound(strList외상구분)
                .Add(nList외상구분(i), strList외상구분(i))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Index 0 selects "거래처" (value 1) and "전체" (value 0) as the default search; the lists must
    ''' already be built.
    ''' </summary>
    Private Sub initDialogItems()
        sucb거래처구분.SelectedIndex = 0
        sucb외상구분.SelectedIndex = 0
        sed검색어.Text = ""
        sed자료개수.Text = ""

        ucb거래처구분.SelectedIndex = 0
        ed거래처코드.Text = ""
        ed거래처명.Text = ""
        ed전화번호.Text = ""
        ed휴대전화.Text = ""
        ed팩스번호.Text = ""
        ed사업자번호.Text = ""
        ed대표자명.Text = "" : ed담당자명.Text = ""
        ed주소.Text = "" : ed업태.Text = "" : ed종목.Text = ""
        ed외상잔액.Text = "" : ed기초외상잔액.Text = "" : edDC율.Text = ""
        ed주거래품목.Text = ""
        ed비고.Text = ""
        ed등록일자.Text = ""
        ed삭제일자.Text = ""
    End Sub
    Private Sub initForms()
        initFirst()
        initDialogItems()
    End Sub

    ' 검색조건과 관련된 작업
    '  1. 거래처 검색 조건
    Private Sub get검색조건()
        With m_거래처
            ' Depends on a selection existing, which initDialogItems makes at load time.
            .조건_거래처구분 = CType(sucb거래처구분.SelectedItem.DataValue, Integer)
            .조건_외상구분 = CType(sucb외상구분.SelectedItem.DataValue, Integer)
            .조건_검색어 = Trim(sed검색어.Text)
            ' Reset so the count from an earlier search is never shown if loading fails.
            .결과_자료개수 = 0
        End With
    End Sub
    ''' <summary>
    ''' Column 1 must stay the account-code column; read레코드 then loads the full record that
    ''' setDialogItems shows.
    ''' </summary>
    Private Sub getValueSpread(ByVal row As Integer)
        With spread거래처.ActiveSheet
            m_거래처.거래처코드 = CType(.GetValue(row, 1), String)
            m_거래처.read레코드()
        End With
    End Sub
    Private Sub setDialogItems()
        Dim str비고 As String = ""

        With m_거래처
            ' The detail combo mirrors the search combo, since the grid only holds accounts of the
            ' searched type.
            ucb거래처구분.Value = sucb거래처구분.Value : ucb거래처구분.Text = sucb거래처구분.Text : ed거래처코드.Text = .거래처코드
            ed거래처명.Text = .거래처명 : ed전화번호.Text = .전화번호 : ed휴대전화.Text = .휴대전화 : ed팩스번호.Text = .팩스
            ed사업자번호.Text = .사업자번호
            ed대표자명.Text = .대표자명 : ed담당자명.Text = .담당자명
            ed주소.Text = .주소
            ed업태.Text = .업태 : ed종목.Text = .종목
            ed기초외상잔액.Text = cls작업환경.format_internal(.기초잔액)
            ed외상잔액.Text = cls작업환경.format_internal(.현외상잔액)
            ' Positive balances show red, negative blue, zero black; e.g. 150000 shows red and
            ' -3000 blue. set잔액색상 uses the same rule.
            If .현외상잔액 > 0 Then
                ed외상잔액.ForeColor = Color.Red
            ElseIf .현외상잔액 < 0 Then
                ed외상잔액.ForeColor = Color.Blue
            Else
                ed외상잔액.ForeColor = Color.Black
            End If
            ' A zero DC rate stays blank; any other rate is formatted with 2 decimal places.
            edDC율.Text = "" : If .DC율 <> 0 Then edDC율.Text = cls작업환경.format_internal(.DC율, 2)
            ed주거래품목.Text = .주거래품목
            ed비고.Text = .비고

            ed등록일자.Text = .등록일 : ed삭제일자.Text = .삭제일
        End With
    End Sub
    ''' <summary>
    ''' Cleared before loading so a failed search leaves an empty grid and blank totals instead of
    ''' stale ones.
    ''' </summary>
    Private Sub init검색결과()
        sed자료개수.Text = "" : sed외상매출금잔액.Text = "" : sed외상매입금잔액.Text = "" : sed외상잔액합계.Text = ""
        spread거래처.ActiveSheet.RowCount = 0
    End Sub
    Private Sub set잔액색상()
        If m_거래처.결과_외상매출금잔액 > 0 Then
            sed외상매출금잔액.ForeColor = Color.Red
        ElseIf m_거래처.결과_외상매출금잔액 < 0 Then
            sed외상매출금잔액.ForeColor = Color.Blue
        Else
            sed외상매출금잔액.ForeColor = Color.Black
        End If
        If m_거래처.결과_외상매입금잔액 > 0 Then
            sed외상매입금잔액.ForeColor = Color.Red
        ElseIf m_거래처.결과_외상매입금잔액 < 0 Then
            sed외상매입금잔액.ForeColor = Color.Blue
        Else
            sed외상매입금잔액.ForeColor = Color.Black
        End If
        If m_거래처.결과_외상잔액합계 > 0 Then
            sed외상잔액합계.ForeColor = Color.Red
        ElseIf m_거래처.결과_외상잔액합계 < 0 Then
            sed외상잔액합계.ForeColor = Color.Blue
        Else
            sed외상잔액합계.ForeColor = Color.Black
        End If
    End Sub
    Private Sub set검색결과()
        ' Thousands separators: a count of 1234 shows as "1,234".
        sed자료개수.Text = Format(m_거래처.결과_자료개수, "#,##0")
        sed외상매출금잔액.Text = cls작업환경.format_internal(m_거래처.결과_외상매출금잔액)
        sed외상매입금잔액.Text = cls작업환경.format_internal(m_거래처.결과_외상매입금잔액)
        sed외상잔액합계.Text = cls작업환경.format_internal(m_거래처.결과_외상잔액합계)
        set잔액색상()
    End Sub

    ' 각종 버튼 처리
    Private Sub process검색()
        ' Flow: read conditions, clear results, loadSpread fills the grid and result totals, show
        ' the first row's details, sort, then write the totals and their colours.
        Try
            Cursor = Cursors.WaitCursor

            '  한건씩 읽어서 스프레드에 뿌린다.
            get검색조건()
            init검색결과()
            ' 	스프레드 초기화
            ' 	자료를 읽는다.
            With m_거래처
                .loadSpread(spread거래처)
                With spread거래처.ActiveSheet
                    If .RowCount > 0 Then
                        ' Details come from row 0 before the sort, so the record shown may not be
                        ' the row that ends up at the top.
                        getValueSpread(0)
                        setDialogItems()
                        ' Sorts on column 0 in ascending order.
                        spread거래처.ActiveSheet.SortRows(0, True, True)
                    End If
                End With
            End With
            '자료개수 셋팅
            set검색결과()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
        End Try

        ' Runs after success and failure alike, because the Catch shows the error without
        ' rethrowing.
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Does nothing on an empty grid; reloads the active row into m_거래처 so the ledger form gets
    ''' that row's type, code and name, then shows it modeless.
    ''' </summary>
    Private Sub process거래처원장()
        With spread거래처.ActiveSheet
            If .RowCount <= 0 Then Exit Sub
            getValueSpread(.ActiveRowIndex)

            Dim frm거래처원장 As New VendorLedgerForm()
            frm거래처원장.m_n거래처구분 = CType(sucb거래처구분.SelectedItem.DataValue, Integer)
            frm거래처원장.m_str거래처코드 = m_거래처.거래처코드
            frm거래처원장.m_str거래처명 = m_거래처.거래처명
            frm거래처원장.Show()
        End With
    End Sub
    Private Sub process엑셀파일로저장()
        Dim str파일명 As String, str내용 As String
        Dim i As Integer

        Try
            ' Rechecks the tool's enabled state, so users without print permission cannot export
            ' by any route.
            If Not ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled Then Exit Sub
            ' An empty key and a wrong key give different messages; either way the thrown
            ' exception goes to disErrMsg and no file is written.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    str내용 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & "" _
                                & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    str내용 = "잘못된 인증키입니다." & vbCrLf & "" _
                                & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(str내용)
            End If

            ' Name is the output folder, then ScreenId, an underscore and the current time string,
            ' with an .xls extension, so each export gets a new file.
            str파일명 = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & cls공통.getStr현재시각() & ".xls"

            With spread거래처
                ' Protection is turned off on every sheet before SaveExcel writes the file.
                For i = 0 To .Sheets.Count - 1
                    .Sheets(i).Protect = False
                Next
            End With
            spread거래처.SaveExcel(str파일명, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch e As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", e, 0)

        End Try
    End Sub

    Private Sub process미리보기()
    End Sub
    Private Sub process인쇄()
    End Sub
    ''' <summary>
    ''' Searches again after the dialog closes so the grid reflects any changed settings.
    ''' </summary>
    Private Sub process환경설정()
        Dim frm환경설정 As New EnvironmentSettingsForm2
        frm환경설정.ShowDialog()
        process검색()
    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub

    ' 초기화 및 종료에 관한 이벤트==========================================
    Private Sub frm9520_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' process검색 catches its own errors, so this mainly catches setup failures such as a deny
        ' permission; m_bDoEvents then stays False while the form closes.
        Try
            m_bDoEvents = False
            Call initForms()
            process검색()
        Catch ex As Exception
            m_b오류발생 = True
            MsgBox(ex.ToString, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    ' 버튼 클릭에 관한 이벤트================================================
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Clicks are ignored until load finishes.
        If Not m_bDoEvents Then Exit Sub
        Select Case e.Tool.Key
            Case "거래처원장"
                process거래처원장()
            Case "엑셀파일로저장"
                process엑셀파일로저장()
            Case "미리보기"
                process미리보기()
            Case "인쇄"
                process인쇄()
            Case "환경설정"
                process환경설정()
            Case "닫기"
                process닫기()
        End Select

    End Sub
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        process검색()
    End Sub

    ' 화면 구성 변경 관련 이벤트============================================
    Private Sub chk거래처코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        setvisible거래처()
    End Sub
    ''' <summary>
    ''' Despite its name, handles chk사업자정보, which drives columns 8 to 14.
    ''' </summary>
    Private Sub chk세액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사업자정보.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        setvisible거래처()
    End Sub
    Private Sub chk어음_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub
        setvisible거래처()
    End Sub
    Private Sub chk매출손익_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub
        setvisible거래처()
    End Sub
    Private Sub sed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed검색어.KeyDown
        If Not m_bDoEvents Then Exit Sub
        ' Enter searches, PageUp moves focus to the type combo, PageDown to the search button,
        ' Escape closes the form.
        Select Case e.KeyValue
            Case 13     ' Enter
                process검색()
            Case 33     ' PageUp
                sucb거래처구분.Focus()
            Case 34     ' PageDown
                btn검색.Focus()
            Case 27     ' Escape
                process닫기()
        End Select
    End Sub

    Private Sub spread거래처_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread거래처.LeaveCell
        If Not m_bDoEvents Then Exit Sub

        ' Uses NewRow so the details follow the cell being entered; moving between columns of one
        ' row reads the same record again.
        getValueSpread(e.NewRow)
        setDialogItems()
    End Sub
    Private Sub chk품번_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub
        setvisible거래처()
    End Sub
    Private Sub chk단위_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not m_bDoEvents Then Exit Sub
        setvisible거래처()
    End Sub
    Private Sub spread거래처_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처.KeyDown
        If Not m_bDoEvents Then Exit Sub

        Select Case e.KeyValue
            Case 27     ' Escape
                process닫기()
        End Select
    End Sub
    Private Sub spread거래처_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처.KeyUp
        If Not m_bDoEvents Then Exit Sub

        ' Space is handled on key release and opens the ledger for the active row.
        Select Case e.KeyValue
            Case 32     ' Space bar
                process거래처원장()
        End Select
    End Sub

End Class
