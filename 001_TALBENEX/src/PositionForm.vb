' Maintains 직급정보 records for the current 사업장 through a search panel, a FarPoint grid and an edit
' tab. A search copies the panel into m_직급정보, fills the grid through loadSpread, and loads the
' first row into the edit fields. Moving to a row reloads that record into m_직급정보 and then into
' the fields. The 추가, 수정 and 조회 state tools, mirrored by context-menu items, decide which fields
' and buttons are usable, and a grid row is added, updated or removed only when write레코드 returns
' True. Load runs setup with m_bDoEvents False, and the first Activated runs the initial search.
Option Strict Off
Option Explicit On 

Imports Infragistics.Win.Misc
Imports FarPoint.Win.Spread

Partial Public Class PositionForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents chk항목초기화 As System.Windows.Forms.CheckBox
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents chk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tp자료속성 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents schk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed최대개수 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents cb검색항목 As System.Windows.Forms.ComboBox
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents ed수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pnl기록 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents tc1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents ed직급주소 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Passed to every data object, the window title, error messages, printing and Excel export;
    ''' setAuthority derives the screen number for the permission lookup from it through getScrId.
    ''' </summary>
    Public Const SCR_ID As String = "6492-직급정보 관리"
    Public m_strCallerID As String
    ''' <summary>
    ''' Set True when loading fails, before the form closes, so the caller can check it afterwards.
    ''' </summary>
    Public m_b오류발생 As Boolean
    ''' <summary>
    ''' Read once by initForms and compared with DatabaseManager.cls작업종류 values, so it must be set
    ''' before the form is shown; with no match, no mode tool is selected.
    ''' </summary>
    Public m_str작업종류 As String
    ''' <summary>
    ''' Seeds the search box in initFirstDialogItems, so the first search on Activated is filtered
    ''' by it.
    ''' </summary>
    Public m_str직급명 As String

    Private m_사용권한 As cls사용권한
    ''' <summary>
    ''' Shared current record. Searches, row changes, writes and 폐기 all load into or read from this
    ''' one object, so btnWrite saves over whichever record was loaded last.
    ''' </summary>
    Private m_직급정보 As cls직급정보
    Private m_사업장정보 As cls사업장정보

    ''' <summary>
    ''' While False, every event handler exits at once. This stops handlers from reacting to events
    ''' raised while code is setting control values or tool states.
    ''' </summary>
    Private m_bDoEvents As Boolean

    Private m_dlgStatus As ProgressForm

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_직급 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private FSIZE_자료 As Single
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50

    Private base_x As Integer
    Private base_y As Integer
    ''' <summary>
    ''' current_row and page_no carry print position from one PrintPage call to the next; BeginPrint
    ''' resets them so each print or preview starts on page 1 with row 0.
    ''' </summary>
    Private current_row As Integer
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private page_no As Integer

    Private pen As System.Drawing.Pen
    Private font1 As System.Drawing.Font
    Private font제목 As System.Drawing.Font
    Private font직급 As System.Drawing.Font
    Private font자료타이틀 As System.Drawing.Font
    Private font자료 As System.Drawing.Font
    Private font상호 As System.Drawing.Font
    Private font페이지 As System.Drawing.Font
    Private fontDemo As System.Drawing.Font
    Private brush As System.Drawing.SolidBrush
    Private lgBrush As System.Drawing.SolidBrush
    Private demoBrush As System.Drawing.SolidBrush

    Private 인쇄종류 As enum인쇄종류
    Enum enum인쇄종류
        직급정보 = 1
    End Enum

    Private Const 행자료_개수 As Integer = 20
    Private str행자료() As String
    Private b행자료존재() As Boolean

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Set in Load and cleared by the first Activated, so the initial search runs only once.
    ''' </summary>
    Private bFirstTime As Boolean

    ''' <summary>
    ''' The permission object gets an empty ID here; setAuthority fills in the screen number and
    ''' user ID before reading.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_사용권한 = New cls사용권한("")
        m_직급정보 = New cls직급정보(SCR_ID)
        m_사업장정보 = New cls사업장정보(SCR_ID)
    End Sub

    ''' <summary>
    ''' All twelve grid columns are locked, so records change only through the edit fields. The
    ''' column layout must match updateRowSpread직급정보 and getValueSpread직급정보.
    ''' </summary>
    Private Sub initSpread직급정보()


        Try
            Dim cell_type1 As New FarPoint.Win.Spread.CellType.TextCellType
            Dim cell_type2 As New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue(cell_type2, 0)

            With spread직급정보.ActiveSheet
                For index As Integer = 0 To 11
                    .Columns(index).Locked = True
                    .Columns(index).AllowAutoSort = True
                    .Columns(index).VerticalAlignment = CellVerticalAlignment.Center
                Next

                ' Column 1 holds 사업장명 and column 11 holds ID; both are hidden but still written by
                ' updateRowSpread직급정보.
                .Columns(1).Visible = False
                .Columns(11).Visible = False
            End With

            cls공통.spread키재정의(spread직급정보, False)

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Must run before initDialogItems, because set신규코드 copies m_사업장정보.사업장코드, which is read here
    ''' from g_작업환경.
    ''' </summary>
    Private Sub initFirstDialogItems()

        '첫화면 검색조건 초기화

        cb검색항목.Text = "직급명"
        sed검색어.Text = m_str직급명

        If g_작업환경.b한글IME Then
            sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
        Else
            sed검색어.ImeMode = Windows.Forms.ImeMode.Alpha
        End If

        ed자료개수.Text = ""
        ' The max count field starts at "0". get검색조건 passes it through checknull "N" and CInt into
        ' 조건_자료개수.
        ed최대개수.Text = "0"
        ' Sets the edit-tab checkbox chk사용여부; the search filter uses the separate schk사용여부.
        chk사용여부.Checked = True

        '스프레드 청소


        spread직급정보.ActiveSheet.RowCount = 0

        '피릴드 초기화 환경설정

        chk항목초기화.Checked = g_작업환경.b직급정보_신규추가시_항목초기화여부

        '사업장 정보 읽음

        m_사업장정보.사업장코드 = g_작업환경.사업장코드
        ' Loads the 사업장 record. Its code and name are later copied into every record written
        ' through getValueDialogItems.
        m_사업장정보.read레코드(m_사업장정보.사업장코드)

    End Sub
    ''' <summary>
    ''' Asks m_직급정보 for a new code within the current 사업장.
    ''' </summary>
    Private Sub set신규코드()

        m_직급정보.사업장코드 = m_사업장정보.사업장코드

        Dim str직급정보코드 As String

        ' When get신규직급코드 returns False, ed직급코드 keeps whatever it held before.
        If m_직급정보.get신규직급코드(str직급정보코드) = False Then
            Return
        End If

        ed직급코드.Text = str직급정보코드

    End Sub
    ''' <summary>
    ''' Resets the edit fields to blank defaults, with 권한등급 "1" and 사용 checked, then requests a
    ''' fresh code.
    ''' </summary>
    Private Sub initDialogItems()

        ed직급코드.Text = ""
        ed직급명.Text = ""
        cb권한등급.Value = "1"
        ed비고.Text = ""
        chk사용여부.Checked = True
        ed등록자.Text = ""
        ed등록일시.Text = ""
        ed수정자.Text = ""
        ed수정일시.Text = ""

        set신규코드()

    End Sub
    ''' <summary>
    ''' Copies the search panel into the 조건_ properties that loadSpread reads. Search field and
    ''' keyword are trimmed, and schk사용여부 maps to 사용 or 사용안함.
    ''' </summary>
    Private Sub get검색조건()

        '사업장
        m_직급정보.조건_사업장코드 = m_사업장정보.사업장코드

        '검색필드
        m_직급정보.조건_검색필드 = Trim(cb검색항목.Text)

        '검색어
        m_직급정보.조건_검색어 = Trim(sed검색어.Text)

        '사용여부
        If schk사용여부.Checked Then
            m_직급정보.조건_사용여부 = cls사용여부.사용
        Else
            m_직급정보.조건_사용여부 = cls사용여부.사용안함
        End If

        '자료개수
        m_직급정보.조건_자료개수 = CInt(cls공통.checknull(ed최대개수.Text, "N"))

    End Sub
    ''' <summary>
    ''' Runs a search and syncs the edit fields. The grid is filled first, then row 0 is loaded;
    ''' with no rows, initAll clears m_직급정보 so the fields go blank. Both callers ignore the returned
    ''' loadSpread result.
    ''' </summary>
    Private Function displaySpread직급정보() As Boolean

        Dim result As Boolean

        get검색조건()

        result = m_직급정보.loadSpread(spread직급정보)
        ' The result count is shown with grouping, for example 1234 as "1,234".
        ed자료개수.Text = Format(m_직급정보.결과_자료개수, "#,##0")

        If spread직급정보.ActiveSheet.RowCount > 0 Then
            getValueSpread직급정보(0)
        Else
            m_직급정보.initAll()
        End If

        setValueDialogItems(m_직급정보)

        Return result
    End Function
    ''' <summary>
    ''' Reloads the full record from the database by the keys in the row, not from the grid text.
    ''' For example, row 3 reads 사업장코드 from Cells(3,6) and 직급코드 from Cells(3,2).
    ''' </summary>
    Private Sub getValueSpread직급정보(ByVal row As Integer)

        With spread직급정보.ActiveSheet
            '첫자료 정보 보여줌.
            If row >= .RowCount Then Return

            m_직급정보.사업장코드 = cls공통.checknull(.Cells(row, 6).Text, "S")
            m_직급정보.직급코드 = cls공통.checknull(.Cells(row, 2).Text, "S")
            m_직급정보.read레코드(m_직급정보.사업장코드, m_직급정보.직급코드)
        End With

    End Sub
    Private Sub setToolTips()

        toolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 직급정보를 추가합니다."
        toolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 직급정보를 수정합니다."
        toolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 직급정보를 조회합니다."
        toolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 직급정보를 폐기합니다. 폐기된 직급정보는 복원이 가능합니다." & vbCrLf & _
                                                    "단, 기본 직급정보 테이블을 사용하는 경우에만 가능합니다."
        toolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장

        ToolTip1.SetToolTip(cb검색항목, "검색 대상 항목을 지정합니다.")
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)
        ToolTip1.SetToolTip(schk사용여부, "사용 여부를 지정합니다.")

    End Sub
    ''' <summary>
    ''' Switches only the five permission-controlled tools; 미리보기, 인쇄, 6490 and 닫기 are left as they
    ''' are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)

        toolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        toolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        toolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        toolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal

    End Sub
    ''' <summary>
    ''' Starts with all permission-controlled tools disabled. If no permission record is read, they
    ''' stay disabled.
    ''' </summary>
    Private Sub setAuthority()

        Dim auth As cls사용권한
        auth = m_사용권한

        setToolTips()
        enableAllButton(False)

        With auth
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            ' A 거부 permission throws. Load catches the exception, sets m_b오류발생 and closes the
            ' form.
            If .read사용권한레코드() Then
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else
                    If .have추가권한() Then toolbarsManager.Tools("추가").SharedProps.Enabled = True
                    If .have수정권한() Then toolbarsManager.Tools("수정").SharedProps.Enabled = True
                    If .have폐기권한() Then toolbarsManager.Tools("폐기").SharedProps.Enabled = True
                    If .have조회권한() Then toolbarsManager.Tools("조회").SharedProps.Enabled = True
                    ' Excel export is tied to the 인쇄 permission, not to a separate one.
                    If .have인쇄권한() Then toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                End If
                ' 모든권한 overrides the individual checks and enables all five tools.
                If .have모든권한() Then
                    enableAllButton(True)
                End If
            End If
        End With


    End Sub
    Private Sub set윈도우배경색()

        BackColor = g_작업환경.윈도우_배경색상

        tp기본정보.BackColor = g_작업환경.윈도우_배경색상
        tp자료속성.BackColor = g_작업환경.윈도우_배경색상


        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

    End Sub
    ''' <summary>
    ''' Permissions come first, so a denied user fails before the grid and fields are prepared.
    ''' </summary>
    Private Sub initFirst()


        '화면제목
        Me.Text = SCR_ID
        cls공통.set윈도우제목(Me, SCR_ID)

        '사용권한 설정
        setAuthority()

        '스프레드 초기화        
        initSpread직급정보()
        '윈도우 배경색 설정
        set윈도우배경색()
        '첫화면 검색조건 초기화
        initFirstDialogItems()
    End Sub

    ''' <summary>
    ''' Hooks the print events by code. BeginPrint must fire before PrintPage for the row and page
    ''' counters to start correctly.
    ''' </summary>
    Private Sub initFirst1()

        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub
    ''' <summary>
    ''' Builds the form, then selects the mode from m_str작업종류. result is never changed from True, so
    ''' failures only surface as exceptions to Load.
    ''' </summary>
    Public Function initForms() As Boolean

        Dim result As Boolean = True
        Dim mtool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool

        initFirst()
        initFirst1()
        initDialogItems()

        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.추가

                ' Option Strict Off lets the tool returned by Tools(...) be assigned to a
                ' StateButtonTool; a tool of another type would fail with a cast error at run
                ' time.
                mtool1 = toolbarsManager.Tools("추가")
                mtool1.Checked = True
                ' With the tool already checked, process작업선택 opens the edit tab in that mode.
                process추가(toolbarsManager.Tools("추가"))
                ed직급코드.Focus()
            Case DatabaseManager.cls작업종류.수정

                mtool1 = toolbarsManager.Tools("수정")
                mtool1.Checked = True
                process수정(toolbarsManager.Tools("수정"))
                ed직급명.Focus()
            Case DatabaseManager.cls작업종류.조회

                mtool1 = toolbarsManager.Tools("조회")
                mtool1.Checked = True
                process조회(toolbarsManager.Tools("조회"))
        End Select

        Return result

    End Function

    ''' <summary>
    ''' Fills a record from the edit fields. 사업장 values always come from m_사업장정보, not from the grid,
    ''' and 권한등급 goes through checknull "N" before CInt.
    ''' </summary>
    Private Sub getValueDialogItems(ByVal 직급정보 As cls직급정보)

        직급정보.사업장코드 = m_사업장정보.사업장코드
        직급정보.사업장명 = m_사업장정보.사업장명
        직급정보.직급코드 = cls공통.checknull(ed직급코드.Text, "S")
        직급정보.직급명 = cls공통.checknull(ed직급명.Text, "S")
        직급정보.권한등급 = CInt(cls공통.checknull(cb권한등급.Value, "N"))
        직급정보.비고 = cls공통.checknull(ed비고.Text, "S")

        If chk사용여부.Checked Then
            직급정보.사용여부 = cls사용여부.사용
        Else
            직급정보.사용여부 = cls사용여부.사용안함
        End If

    End Sub
    ''' <summary>
    ''' Shows a record in the edit fields. A date with Year 1, the DateTime default, or an empty
    ''' user name leaves that 등록 or 수정 pair blank; both parts must be present to show either.
    ''' </summary>
    Private Sub setValueDialogItems(ByVal 직급정보 As cls직급정보)

        ed직급코드.Text = 직급정보.직급코드
        ed직급명.Text = 직급정보.직급명
        cb권한등급.Value = CStr(직급정보.권한등급)
        ed비고.Text = 직급정보.비고

        '사용여부
        If m_직급정보.사용여부 = cls사용여부.사용 Then
            chk사용여부.Checked = True
        Else
            chk사용여부.Checked = False
        End If

        '등록한날짜, 이름

        If Not 직급정보.등록일시.Year = 1 And Not 직급정보.등록자 = "" Then
            ed등록자.Text = 직급정보.등록자
            ' The "u" format gives "yyyy-MM-dd HH:mm:ssZ", and removing "Z" leaves "yyyy-MM-dd
            ' HH:mm:ss".
            ed등록일시.Text = 직급정보.등록일시.ToString("u").Replace("Z", "")
        Else
            ed등록자.Text = ""
            ed등록일시.Text = ""
        End If

        '수정일자, 이름

        If Not 직급정보.수정일시.Year = 1 And Not 직급정보.수정자 = "" Then
            ed수정자.Text = 직급정보.수정자
            ed수정일시.Text = 직급정보.수정일시.ToString("u").Replace("Z", "")
        Else
            ed수정자.Text = ""
            ed수정일시.Text = ""
        End If

    End Sub
    Private Sub appendRowSpread직급정보(ByVal 직급정보 As cls직급정보)

        Dim row As Integer

        With spread직급정보.ActiveSheet
            ' The new last row becomes the active row, so updateRowSpread직급정보 writes into it.
            .RowCount += 1
            row = spread직급정보.ActiveSheet.RowCount - 1
            spread직급정보.ActiveSheet.ActiveRowIndex = row
            updateRowSpread직급정보(직급정보)
        End With

    End Sub
    ''' <summary>
    ''' Writes the record into the active row, or inserts row 0 first when the grid is empty. Column
    ''' order: 사용여부, 사업장명, 직급코드, 직급명, 권한등급, 비고, 사업장코드, 등록일시, 등록자, 수정일시, 수정자, ID.
    ''' </summary>
    Private Sub updateRowSpread직급정보(ByVal 직급정보 As cls직급정보)

        Dim row As Integer

        If spread직급정보.ActiveSheet.RowCount <= 0 Then
            row = 0
            spread직급정보.ActiveSheet.Rows.Add(row, 1)
        Else
            row = spread직급정보.ActiveSheet.ActiveRowIndex
        End If

        Dim col As Integer
        Dim str타입 As String
        Dim str내용 As String

        For col = 0 To 11
            str타입 = ""
            Select Case col
                Case 0
                    str타입 = "B"
                    ' 사용여부 goes through CBool, so any nonzero value gives "True".
                    If CBool(직급정보.사용여부) Then
                        str내용 = "True"
                    Else
                        str내용 = "False"
                    End If
                Case 1
                    str내용 = 직급정보.사업장명
                Case 2
                    str내용 = 직급정보.직급코드
                Case 3
                    str내용 = 직급정보.직급명
                Case 4
                    str내용 = CStr(직급정보.권한등급)
                Case 5
                    str내용 = 직급정보.비고
                Case 6
                    str내용 = 직급정보.사업장코드
                Case 7
                    str내용 = cls공통.getStrDateFull(직급정보.등록일시, True)
                Case 8
                    str내용 = 직급정보.등록자
                Case 9
                    str내용 = cls공통.getStrDateFull(직급정보.수정일시, True)
                Case 10
                    str내용 = 직급정보.수정자
                Case 11
                    str내용 = CStr(직급정보.ID)
            End Select
            Select Case str타입
                Case "B"
                    ' Only column 0 is set through SetFormula, with the text "True" or "False";
                    ' every other column is set as plain cell text.
                    spread직급정보.ActiveSheet.SetFormula(row, col, str내용)
                Case Else
                    spread직급정보.ActiveSheet.Cells(row, col).Text = str내용
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Removes the active row; does nothing on an empty grid.
    ''' </summary>
    Private Sub deleteRowSpread직급정보()

        If spread직급정보.ActiveSheet.RowCount <= 0 Then Return

        Dim row As Integer
        row = spread직급정보.ActiveSheet.ActiveRowIndex
        spread직급정보.ActiveSheet.Rows.Remove(row, 1)

    End Sub

#Region " 추가 / 수정 / 조회 "
    Private Sub process추가(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        Call process작업선택(sbt, "추가")
    End Sub

    Private Sub process수정(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        Call process작업선택(sbt, "수정")
    End Sub

    Private Sub process조회(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool)
        Call process작업선택(sbt, "조회")
    End Sub

    ' 도구모음의 추가, 수정, 조회 중 하나만 선택된다. 선택한 작업에 맞게 입력란과 버튼을 연다.
    Private Sub process작업선택(ByVal sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool, ByVal str작업 As String)
        Dim str다른작업 As String

        Try
            ' A disabled tool, for example one blocked by permissions, makes the call do nothing,
            ' even though the caller may already have toggled its Checked state.
            If Not toolbarsManager.Tools(str작업).SharedProps.Enabled Then Exit Sub

            ' Setting Checked on the other tools below can raise tool events; the gate keeps those
            ' events from re-entering this method.
            m_bDoEvents = False
            ' Unchecking the current tool hides the edit tab and updates the menu checks, but the
            ' other tools and read-only flags stay as they were.
            Me.tc1.Visible = sbt.Checked
            pm추가.Checked = sbt.Checked And str작업 = "추가"
            pm수정.Checked = sbt.Checked And str작업 = "수정"
            pm조회.Checked = sbt.Checked And str작업 = "조회"
            btnAppend.Enabled = (str작업 = "추가")
            btnWrite.Enabled = (str작업 = "수정")

            If sbt.Checked Then
                For Each str다른작업 In New String() {"추가", "수정", "조회"}
                    If str다른작업 <> str작업 Then CType(toolbarsManager.Tools(str다른작업), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                Next

                Select Case str작업
                    Case "추가"
                        If chk항목초기화.Checked Then Call initDialogItems()
                    Case Else
                        ' 수정, 조회는 선택한 행의 자료를 보여준다.
                        If spread직급정보.ActiveSheet.RowCount > 0 Then
                            Call getValueSpread직급정보(spread직급정보.ActiveSheet.ActiveRowIndex)
                            Call setValueDialogItems(m_직급정보)
                        End If
                End Select
                ' 직급코드 is editable only when adding, so a key cannot be changed on an existing
                ' record; 직급명 is locked only in 조회.
                ed직급코드.ReadOnly = (str작업 <> "추가")
                ed직급명.ReadOnly = (str작업 = "조회")
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Placed outside the Try so events are re-enabled even after an error. This also happens
        ' when the method is called from initForms during Load.
        m_bDoEvents = True
    End Sub
#End Region

#Region " 인쇄 "
    ''' <summary>
    ''' Runs at the start of each print or preview job.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The return value of printSpreadPage decides whether another PrintPage call follows;
        ' page_no advances after every page.
        e.HasMorePages = cls인쇄.printSpreadPage(e, spread직급정보, SCR_ID, current_row, page_no)
        page_no += 1
    End Sub
#End Region

#Region " 기록 / 검색 / 화면 Handling Event "
    ' 추가는 입력란의 값을 새 직급정보로, 저장은 선택한 직급정보를 입력란의 값으로 기록한다.
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click, btnAppend.Click
        ' Both buttons share this handler, and sender tells them apart. Their Enabled state, set
        ' by process작업선택, limits each to its own mode.
        If m_bDoEvents = False Then Exit Sub
        Try
            If sender Is btnAppend Then
                ' initAll clears the loaded record first, so the new record does not keep the
                ' previous record's ID or stamps.
                m_직급정보.initAll()
                getValueDialogItems(m_직급정보)
                If m_직급정보.write레코드() Then appendRowSpread직급정보(m_직급정보)
                ' The fields are reset whenever the option is checked, whether or not the write
                ' succeeded.
                If chk항목초기화.Checked Then initDialogItems()
            ElseIf m_직급정보.ID <> 0 Then
                ' Saving needs a loaded record, meaning a nonzero ID. The fields overwrite that
                ' record and the active grid row is rewritten on success.
                getValueDialogItems(m_직급정보)
                If m_직급정보.write레코드() Then updateRowSpread직급정보(m_직급정보)
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 선택한 직급정보를 사용안함으로 기록하고 목록에서 뺀다(사용여부를 되돌리면 복원된다).
    Private Sub process폐기()
        ' The record is reloaded from the active row, so the confirmation shows the current
        ' database name and ID 0 stops the call.
        If spread직급정보.ActiveSheet.RowCount <= 0 Then Exit Sub
        getValueSpread직급정보(spread직급정보.ActiveSheet.ActiveRowIndex)
        If m_직급정보.ID = 0 Then Exit Sub
        If MsgBox("직급 [" & m_직급정보.직급명 & "]을(를) 폐기하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' Only 사용여부 is changed before writing; the other fields keep the values just read from the
        ' database.
        m_직급정보.사용여부 = cls사용여부.사용안함
        If m_직급정보.write레코드() Then deleteRowSpread직급정보()
    End Sub

    ''' <summary>
    ''' Replaces the code box with a fresh code for the current 사업장.
    ''' </summary>
    Private Sub btn신규코드_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn신규코드.Click
        If m_bDoEvents = False Then Exit Sub
        Try
            set신규코드()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the trimmed code against the current 사업장 only. Style 64 shows the message with an
    ''' information icon.
    ''' </summary>
    Private Sub btn중복검사_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn중복검사.Click
        If m_bDoEvents = False Then Exit Sub
        Try
            If m_직급정보.exist레코드(m_사업장정보.사업장코드, Trim(ed직급코드.Text)) Then
                MsgBox("이미 등록된 직급코드입니다.", 64)
                ed직급코드.Focus()
            Else
                MsgBox("사용할 수 있는 직급코드입니다.", 64)
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        displaySpread직급정보()
    End Sub

    ''' <summary>
    ''' Follows the grid cursor: the record for the row being entered is loaded and shown, whatever
    ''' the current mode.
    ''' </summary>
    Private Sub spread직급정보_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread직급정보.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        getValueSpread직급정보(e.NewRow)
        setValueDialogItems(m_직급정보)
    End Sub

    Private Sub pm추가_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm추가.Click, pm수정.Click, pm조회.Click
        If m_bDoEvents = False Then Exit Sub
        ' The menu item text is used as the tool key, so the texts of pm추가, pm수정 and pm조회 must
        ' equal "추가", "수정" and "조회".
        Dim str작업 As String = CType(sender, System.Windows.Forms.MenuItem).Text
        Dim sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool = toolbarsManager.Tools(str작업)
        ' Menu clicks toggle the tool themselves, then take the same path as a toolbar click.
        sbt.Checked = Not sbt.Checked
        process작업선택(sbt, str작업)
    End Sub

    ''' <summary>
    ''' Routes toolbar clicks by key. e.Tool is passed to parameters typed as StateButtonTool
    ''' through the same implicit conversion Option Strict Off allows.
    ''' </summary>
    Private Sub toolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : process추가(e.Tool)
                Case "수정" : process수정(e.Tool)
                Case "조회" : process조회(e.Tool)
                Case "폐기" : process폐기()
                Case "엑셀파일로저장" : cls인쇄.save엑셀파일(spread직급정보, SCR_ID)
                Case "미리보기"
                    PrintPreviewDialog1.Document = UltraPrintDocument1
                    PrintPreviewDialog1.ShowDialog()
                Case "인쇄"
                    PrintDialog1.Document = UltraPrintDocument1
                    ' Printing starts only when the dialog returns OK; preview needs no
                    ' confirmation.
                    If PrintDialog1.ShowDialog() = DialogResult.OK Then UltraPrintDocument1.Print()
                Case "6490"
                    Dim frm As New frm6490
                    frm.ShowDialog()
                Case "닫기" : Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Suppresses events during setup. Any exception, including a permission denial, marks m_b오류발생
    ''' and closes the form.
    ''' </summary>
    Private Sub PositionForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_bDoEvents = False
            bFirstTime = True
            If initForms() = False Then
                m_b오류발생 = True
                Close()
                Exit Sub
            End If
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the screen-saver start time on every activation. The initial search runs only on the
    ''' first activation, after Load has finished setup.
    ''' </summary>
    Private Sub PositionForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If bFirstTime Then
            bFirstTime = False
            displaySpread직급정보()
        End If
        ' Reports this screen's work status with an empty message each time the form is activated.
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub
#End Region
End Class
