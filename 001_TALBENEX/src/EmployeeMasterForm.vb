' Lists employee master records in a FarPoint spread grid and holds an input panel for one
' employee's details. initForms is the entry point. It sets the title and applies per-screen
' permissions, which can throw and stop the rest. Then initFirst1 styles the form, fills the
' lookup combos and wires print events, initSpread직원마스터 formats the grid, initDialogItems clears
' the inputs, and process검색 runs. displaySpread직원마스터 writes the search filters into the shared
' m_직원마스터 object before loading the grid, and getValueSpread직원마스터 puts one row's employee number
' into that same object to read the full record. Toolbar tools are looked up by string key
' throughout.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports FarPoint.Win.Spread


Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlInputItem As System.Windows.Forms.Panel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Serves as the window title and as the source name in error messages, and cls공통.getScrId
    ''' derives the screen number for the permission lookup from it.
    ''' </summary>
    Public Const ScreenId As String = "6500-직원정보 관리"

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50

    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer

    Private font자료 As System.Drawing.Font

    Private Const 행자료_개수 As Integer = 20

    Private components As System.ComponentModel.IContainer

    Private Sub initSpread직원마스터()
        Try
            ' A single TextCellType instance is assigned to every column.
            Dim cell As New FarPoint.Win.Spread.CellType.TextCellType
            Dim i As Int32

            'spread직원마스터
            For i = 0 To 27
                spread직원마스터.ActiveSheet.Columns(i).Locked = True
                spread직원마스터.ActiveSheet.Columns(i).CellType = cell
                spread직원마스터.ActiveSheet.Columns(i).AllowAutoSort = True
                spread직원마스터.ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            ' Hidden columns stay in the sheet, so code can still read their cells; the employee
            ' number that getValueSpread직원마스터 reads is in visible column 2.
            spread직원마스터.ActiveSheet.Columns(1).Visible = False
            spread직원마스터.ActiveSheet.Columns(23).Visible = False
            spread직원마스터.ActiveSheet.Columns(24).Visible = False
            spread직원마스터.ActiveSheet.Columns(25).Visible = False
            spread직원마스터.ActiveSheet.Columns(26).Visible = False
            spread직원마스터.ActiveSheet.Columns(22).Visible = False
            spread직원마스터.ActiveSheet.Columns(27).Visible = False


            cls공통.spread키재정의(spread직원마스터, False)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub initFirstDialogItems()
        cb검색항목.SelectedIndex = 0
        ' Editing of permission, employment and discard fields is allowed when the security level
        ' is 1 or lower or the user is the administrator; for example, level 2 as a normal user
        ' leaves all three disabled.
        Dim bUp As Boolean = False
        If (g_작업환경.작업자보안레벨 <= 1) Then bUp = True
        If (g_작업환경.작업자아이디 = 관리자ID()) Then bUp = True

        cb직원사용권한.Enabled = bUp
        chk직원재직여부.Enabled = bUp
        chk폐기여부.Enabled = bUp

        ' These combos must be filled before initDialogItems runs, because it picks default
        ' indices based on their item counts.
        cls직급정보.load직급목록(g_작업환경.사업장코드, cb직원직급)
        cls부서.load부서목록(cb직원부서, True)
        cls직원마스터.load직원목록(ScreenId, cb직원부서장, False)
        cls은행.load은행리스트(ScreenId, cb직원은행코드)

    End Sub

    Private Sub initDialogItems()

        ed사용자아이디.Text = "" ' 사용자
        ed사용자암호.Text = "" ' 사용자
        ed직원번호.Text = "" ' 직원번호
        ed직원명.Text = "" ' 직원명
        cb직원직급.Text = "" ' 직급
        ed직원직책.Text = "" ' 직책
        cb직원부서.Text = "" ' 부서
        cb직원부서장.Text = "" ' 부서장
        dt직원입사일자.Value = System.DateTime.Now '입사일
        chk직원재직여부.Checked = True  '재직여부
        dt직원퇴사일자.Value = System.DateTime.Now '퇴직일
        ' A cleared form counts as currently employed, so the retirement date starts disabled.
        dt직원퇴사일자.Enabled = (chk직원재직여부.Checked = False) ' 퇴사일

        ' The guard avoids setting SelectedIndex 0 on an empty combo, which raises an out-of-range
        ' error.
        If cb직원사용권한.Items.Count > 0 Then
            cb직원사용권한.SelectedIndex = 0 ' 사용권한
        Else
            cb직원사용권한.Text = ""
        End If

        ed직원주민번호.Text = ""  '주민번호
        dt직원생일.Text = ""  '생일
        ed직원전화번호.Text = ""  '전화번호
        ed직원긴급연락처.Text = ""  '긴급연락처
        ed직원회사연락처.Text = ""  '회사연락처
        ed직원우편번호.Text = ""  '우편번호
        ed직원주소.Text = ""  '주소
        ed직원전자우편.Text = ""  '전자우편

        If cb직원은행코드.Items.Count > 0 Then
            cb직원은행코드.SelectedIndex = 0 ' 은행명
        Else
            cb직원은행코드.Text = ""
        End If

        ed직원급여통장.Text = ""  '급여통장

        ' The authority group defaults to the second entry, so at least two items are needed; with
        ' fewer, the text is cleared.
        If cb권한그룹코드.Items.Count > 1 Then
            cb권한그룹코드.SelectedIndex = 1
        Else
            cb권한그룹코드.Text = ""
        End If

        ed직원비고.Text = ""

        chk폐기여부.Checked = False
        ed등록자.Text = ""
        ed수정자.Text = ""
        ed폐기자.Text = ""

    End Sub

    Private Function displaySpread직원마스터() As Boolean

        Dim ret As Boolean = True

        Try
            Me.Cursor = Cursors.WaitCursor
            ' 0 means all, 1 employed, 2 retired; if several radios were checked, the last test
            ' would win.
            Dim n재직 As Int32 = 0
            If rb전체.Checked Then n재직 = 0
            If rb재직.Checked Then n재직 = 1
            If rb퇴사.Checked Then n재직 = 2

            m_직원마스터.조건_사업장코드 = g_작업환경.사업장코드
            m_직원마스터.조건_사용자아이디 = ""
            ' Non-administrators are filtered to their own user ID, while the administrator gets
            ' an empty ID filter; the ID is lowercased before comparing here, unlike in
            ' initFirstDialogItems.
            If g_작업환경.작업자아이디.ToLower <> 관리자ID() Then
                m_직원마스터.조건_사용자아이디 = g_작업환경.작업자아이디
            End If
            m_직원마스터.조건_n재직 = n재직

            m_직원마스터.조건_검색항목 = cb검색항목.Text
            m_직원마스터.조건_검색어 = Trim(sed검색어.Text)
            m_직원마스터.조건_b폐기여부 = schk폐기여부.Checked

            ret = m_직원마스터.loadSpread직원마스터(spread직원마스터)

            If spread직원마스터.ActiveSheet.RowCount > 0 Then
                spread직원마스터.Focus()
            End If
            ' After every load, the 조회 state button is forced to checked and process조회 is called
            ' with True.
            Dim btn As StateButtonTool = ToolbarsManager.Tools("조회")
            btn.Checked = True
            process조회(btn.Checked)

        Catch ex As Exception
            ret = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs after the Try block, so the cursor is restored even when an error was caught; the
        ' result is False on an exception or when the load returns False.
        Me.Cursor = Cursors.Default
        Return ret
    End Function

    Private Sub getValueSpread직원마스터(ByVal row As Int32)
        Try
            ' Row must be a valid sheet index; the cell text is null-checked with "S", then
            ' trimmed, before becoming the key for read레코드.
            m_직원마스터.직원번호 = Trim(cls공통.checknull(spread직원마스터.ActiveSheet.Cells(row, 2).Text, "S"))
            m_직원마스터.read레코드(ScreenId)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub setToolTips()

        ToolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 직원정보를 추가합니다."
        ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 직원정보를 수정합니다."
        ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 직원정보를 조회합니다."
        ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 직원정보를 폐기합니다."
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        ToolbarsManager.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
        ToolbarsManager.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
        ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기

        ToolTip1.SetToolTip(schk폐기여부, "폐기된 직원정보를 검색합니다.")

    End Sub

    ''' <summary>
    ''' 닫기 is not included, so the form can always be closed.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ToolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal

    End Sub

    Private Sub setAuthority()

        setToolTips()
        ' Starts with all tools disabled and enables only what the permission record grants; 인쇄
        ' rights cover Excel export, preview and print together.
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            ' A missing permission record or a deny right throws. initForms has no Catch, so the
            ' exception reaches its caller and the remaining setup does not run.
            If .read사용권한레코드() Then

                If .have거부권한() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

                If .have추가권한() Then Me.ToolbarsManager.Tools("추가").SharedProps.Enabled = True
                If .have수정권한() Then Me.ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                If .have조회권한() Then Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                If .have폐기권한() Then Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = True

                If .have인쇄권한() Then
                    Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If

                If .have모든권한() Then enableAllButton(True)

            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With

    End Sub

    Private Sub initFirst1()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        ' Turns 조회 on after setAuthority, so it is enabled even when the permission record gave no
        ' view right.
        ToolbarsManager.Tools("조회").SharedProps.Enabled = True
        initFirstDialogItems()

        With UltraPrintDocument1
            ' AddHandler runs on every call, so calling initFirst1 more than once would raise each
            ' print event multiple times.
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With

        m_직원마스터.update사업장코드CASENULL()

    End Sub

    ''' <summary>
    ''' The order is needed: permissions first, then combos, grid format, field reset and the first
    ''' search. The result is always True, because failures either throw or are reported inside the
    ''' called methods.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim bResult As Boolean = True

        Me.Text = ScreenId
        cls공통.set윈도우제목(Me, ScreenId)

        setAuthority()

        initFirst1()
        initSpread직원마스터()

        initDialogItems()
        process검색()

        Return bResult
    End Function

End Class
