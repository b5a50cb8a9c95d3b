' A Windows form for searching, adding, editing and viewing business-place records. Load runs
' initForms, which applies permissions, prepares the grid and search fields, attaches print
' handlers, clears the detail fields and opens the mode named by m_str작업종류. The first Activated
' event runs the search, which fills the grid and shows the first row. The single record object
' m_사업장정보 is the buffer shared by the grid, the detail fields and the database read and write
' calls. m_bDoEvents makes the button and toolbar handlers return early while the form is changing
' its own controls.
Partial Public Class BusinessPlaceInfoForm
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pnl기록 As System.Windows.Forms.Panel
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents chk항목초기화 As System.Windows.Forms.CheckBox
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents spread사업장정보_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread사업장정보 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents ed사업자번호 As System.Windows.Forms.TextBox
    Friend WithEvents tc1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents scb검색항목 As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ed대표자명 As System.Windows.Forms.TextBox
    Friend WithEvents sed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents btn우편번호 As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ed팩스번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed휴대전화 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents sed최대개수 As System.Windows.Forms.TextBox
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents ed사업장명 As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ed이메일 As System.Windows.Forms.TextBox
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ed우편번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed사업장코드 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents edDB소유자명 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ed전화번호 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tp자료속성 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents edDB명 As System.Windows.Forms.TextBox
    Friend WithEvents chk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn중복검사 As System.Windows.Forms.Button
    Friend WithEvents ed수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents schk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem

    '폼은 Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

#End Region

#Region " 전역변수 및 상수 "

    ''' <summary>
    ''' Used as the window title, the source name in error messages, the screen id for permission
    ''' lookup through getScrId, the title for printing and Excel export, and the argument to the
    ''' record object's constructor.
    ''' </summary>
    Public Const SCR_ID As String = "6010-사업장정보 관리"
    Public m_strCallerID As String
    ''' <summary>
    ''' Set to True just before the form closes itself because loading failed, so the code that
    ''' opened the form can tell a failed open from a normal close.
    ''' </summary>
    Public m_b오류발생 As Boolean

    ''' <summary>
    ''' Chooses the mode initForms opens with: add, modify or view. Any other value leaves all three
    ''' tools unchecked and the detail tab unchanged.
    ''' </summary>
    Public m_str작업종류 As String
    ''' <summary>
    ''' Used as the starting search text, so a caller can open the form already filtered on a name.
    ''' </summary>
    Public m_str사업장명 As String
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Holds the one record everything works on: search conditions go in, the row picked by Id is
    ''' read into it, the dialog fields are copied to and from it, and it is what gets written.
    ''' </summary>
    Private m_사업장정보 As New cls사업장정보(SCR_ID)

    ''' <summary>
    ''' Gate for the event handlers. Handlers exit at once while it is False. process작업선택 clears it
    ''' and sets it again on its normal path.
    ''' </summary>
    Private m_bDoEvents As Boolean

    Private m_dlgStatus As ProgressForm

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_사업장 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private FSIZE_자료 As Single
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50

    Private base_x As Integer
    Private base_y As Integer
    Private current_row As Integer
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private page_no As Integer

    Private pen As Pen
    Private font1 As Font
    Private font제목 As Font
    Private font사업장 As Font
    Private font자료타이틀 As Font
    Private font자료 As Font
    Private font상호 As Font
    Private font페이지 As Font
    Private fontDemo As Font
    Private brush As SolidBrush
    Private lgBrush As SolidBrush
    Private demoBrush As SolidBrush

    Private 인쇄종류 As enum인쇄종류

    Private Const 행자료_개수 As Integer = 20
    Private str행자료() As String
    Private b행자료존재() As Boolean

    ''' <summary>
    ''' Makes only the first activation load the list. Later activations, such as returning from
    ''' another window, keep the current grid.
    ''' </summary>
    Private bFirstTime As Boolean = True

#End Region

#Region " 사업장정보 관리에 관련된 메서드 "

    ''' <summary>
    ''' Columns 0 through 17 are locked so the grid is read-only, and each can be sorted by clicking
    ''' its header. Column 0 and column 17 are hidden. Column 17 holds the record Id, which
    ''' getValueSpread사업장정보 reads back.
    ''' </summary>
    Private Sub initSpread사업장정보() '사업장정보Spread의 초기화
        Try
            Dim t As New FarPoint.Win.Spread.CellType.TextCellType
            Dim num As New FarPoint.Win.Spread.CellType.NumberCellType

            cls공통.setNumCellValue(num, 0)

            spread사업장정보.ActiveSheet.RowHeader.DefaultStyle.CellType = t

            With spread사업장정보.ActiveSheet
                '사업장정보스프레드의 색상
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White


                Dim column As Integer
                ' Assumes the sheet already has at least 18 columns. A smaller sheet makes the
                ' index fail, and the Catch below only reports the error.
                For column = 0 To 17
                    .Columns(column).Locked = True
                    .Columns(column).AllowAutoSort = True
                    .Columns(column).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next
                .Columns(0).Visible = False
                .Columns(17).Visible = False

            End With

            cls공통.spread키재정의(spread사업장정보, False)

        Catch ex As System.Exception
            ' The error is shown and not rethrown, so initFirst goes on with the remaining setup.
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the search panel to its starting state. The grid is emptied here and filled later by
    ''' the first Activated event.
    ''' </summary>
    Private Sub initFirstDialogItems()
        '검색조건 관련 UI 컨트롤
        scb검색항목.SelectedIndex = 0
        sed검색어.Text = m_str사업장명

        ' Chooses Hangul or alphabetic input for the search box from the shared work-environment
        ' setting.
        If Common.g_작업환경.b한글IME Then sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul Else sed검색어.ImeMode = Windows.Forms.ImeMode.Alpha

        sed자료개수.Text = "0"
        sed최대개수.Text = "0"

        spread사업장정보.ActiveSheet.RowCount = 0

        chk사용여부.Checked = True
        ' The shared default decides whether switching to add mode clears the detail fields or
        ' keeps the values currently shown as a starting point.
        chk항목초기화.Checked = Common.g_작업환경.b거래처_신규추가시_항목초기화여부
    End Sub

    Private Sub initDialogItems()
        ed사업장코드.Text = ""
        ed사업장명.Text = ""
        ed사업자번호.Text = ""
        ed대표자명.Text = ""
        ed우편번호.Text = ""
        ed주소.Text = ""
        ed전화번호.Text = ""
        ed휴대전화.Text = ""
        ed팩스번호.Text = ""
        ed이메일.Text = ""
        edDB소유자명.Text = ""
        edDB명.Text = ""
        chk사용여부.Checked = True
        ed등록자.Text = ""
        ed등록일시.Text = ""
        ed수정자.Text = ""
        ed수정일시.Text = ""
    End Sub

    ''' <summary>
    ''' Copies the search panel into the condition properties of m_사업장정보, which loadSpread then
    ''' uses.
    ''' </summary>
    Private Sub get검색조건()
        '사업장정보에서 사용된 검색조건을 구한다.
        m_사업장정보.조건_검색필드 = Trim(scb검색항목.Text)
        m_사업장정보.조건_검색어 = Trim(sed검색어.Text)

        ' The checkbox gives only two filters, in use or not in use. There is no choice here that
        ' lists both together.
        If schk사용여부.Checked Then
            m_사업장정보.조건_사용여부 = cls사용여부.사용
        Else
            m_사업장정보.조건_사용여부 = cls사용여부.사용안함
        End If

        m_사업장정보.조건_자료개수 = CInt(cls공통.checknull(sed최대개수.Text, "N"))
    End Sub

    ''' <summary>
    ''' Runs a search and refreshes both the grid and the detail panel. It returns what loadSpread
    ''' returned.
    ''' </summary>
    Private Function displaySpread사업장정보() As Boolean
        '사업장정보를 로드하고, 자료가 있으면 첫번째 항목의 내용을 자세히 출력하고, 없으면 화면을 초기화한다.

        get검색조건()

        Dim bRet As Boolean
        bRet = m_사업장정보.loadSpread(spread사업장정보) '사업장정보를 로드함
        ' The result count is shown with thousands separators, for example 1234 becomes "1,234".
        sed자료개수.Text = Format(m_사업장정보.결과_자료개수, "#,##0")

        ' With rows, the first row's record is read into the buffer. With none, the buffer is
        ' reset. Either way the fields are then copied from the buffer, so a record from an
        ' earlier search never stays on screen.
        If spread사업장정보.ActiveSheet.RowCount > 0 Then
            getValueSpread사업장정보(0)
        Else
            m_사업장정보.initAll()
        End If
        setValueDialogItems(m_사업장정보)

        Return bRet
    End Function

    Private Sub getValueSpread사업장정보(ByVal row As Integer)
        With spread사업장정보.ActiveSheet
            ' A row at or beyond the row count is ignored, and the buffer keeps its previous
            ' record.
            If row >= .RowCount Then Exit Sub
        End With

        ' Only the hidden Id is taken from the grid. read레코드 then reloads the whole record, so the
        ' dialog shows stored values and not the grid's formatted text.
        m_사업장정보.Id = CLng(cls공통.checknull(spread사업장정보.ActiveSheet.Cells(row, 17).Text, "L"))
        m_사업장정보.read레코드("")
    End Sub

    Private Sub setToolTips()
        toolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 사업장를 추가합니다."
        toolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 사업장정보를 수정합니다."
        toolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 사업장정보를 조회합니다."
        toolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 사업장를 폐기합니다. 폐기된 사업장는 복원이 가능합니다." & vbCrLf & _
                                                    "단, 오픈패스의 기본 사업장정보 테이블을 사용하는 경우에만 가능합니다."
        toolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장

        ToolTip1.SetToolTip(scb검색항목, "검색 대상 항목을 지정합니다.")
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)
        ToolTip1.SetToolTip(schk사용여부, "사용 여부를 지정합니다.")
    End Sub

    Private Sub enableAllButton(ByVal bVal As Boolean)
        toolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        toolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        toolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        toolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Every tool starts disabled and is enabled one permission at a time. If the permission record
    ''' cannot be read, the method returns with all tools still disabled.
    ''' </summary>
    Private Sub setAuthority() '권한설정
        setToolTips()
        enableAllButton(False) '기본값으로 모두 설정한다.

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = Common.g_작업환경.작업자아이디

            If .read사용권한레코드() = False Then
                Exit Sub
            Else
                If .have거부권한() = True Then
                    ' This exception reaches the Load handler, which marks the error and closes
                    ' the form.
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                Else

                    If .have추가권한() Then toolbarsManager.Tools("추가").SharedProps.Enabled = True
                    If .have수정권한() Then toolbarsManager.Tools("수정").SharedProps.Enabled = True
                    If .have폐기권한() Then toolbarsManager.Tools("폐기").SharedProps.Enabled = True
                    If .have조회권한() Then toolbarsManager.Tools("조회").SharedProps.Enabled = True

                    If .have인쇄권한() Then toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True

                    ' Full permission enables all five tools, whatever the single flags above
                    ' said.
                    If .have모든권한() Then
                        enableAllButton(True)
                    End If
                End If

            End If
        End With
    End Sub

    Private Sub set윈도우배경색()
        Me.BackColor = Common.g_작업환경.윈도우_배경색상

        tp기본정보.BackColor = Common.g_작업환경.윈도우_배경색상
        tp자료속성.BackColor = Common.g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상
    End Sub

    ''' <summary>
    ''' setAuthority runs first, so a denied user fails before any other setup is done.
    ''' </summary>
    Private Sub initFirst()
        Me.Text = SCR_ID
        setAuthority() 'This Form에 대한 보안 설정
        initSpread사업장정보() '사업장를 spread목록 초기화
        set윈도우배경색()

        initFirstDialogItems()
    End Sub

    ''' <summary>
    ''' Attaches the print handlers. It is called once from initForms; a second call would attach
    ''' each handler again.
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
    ''' The result stays True unless an exception escapes. Failures show up as exceptions, which the
    ''' Load handler turns into the error flag and a close.
    ''' </summary>
    Public Function initForms() As Boolean
        Dim bRet As Boolean = True
        initFirst()
        initFirst1()
        initDialogItems()
        Dim button As Infragistics.Win.UltraWinToolbars.StateButtonTool

        ' The tool is checked before process작업선택 runs because that method opens the detail tab and
        ' loads the selected row only when its tool is checked. If permissions disabled the tool,
        ' process작업선택 returns at once and no mode opens.
        Select Case m_str작업종류
            Case DatabaseManager.cls작업종류.추가
                button = toolbarsManager.Tools("추가")
                button.Checked = True
                process추가(toolbarsManager.Tools("추가"))
                ed사업장코드.Focus()
            Case DatabaseManager.cls작업종류.수정
                button = toolbarsManager.Tools("수정")
                button.Checked = True
                process수정(toolbarsManager.Tools("수정"))
                ed사업장명.Focus()
            Case DatabaseManager.cls작업종류.조회
                button = toolbarsManager.Tools("조회")
                button.Checked = True
                process조회(toolbarsManager.Tools("조회"))
        End Select

        Return bRet
    End Function

    ''' <summary>
    ''' Copies every detail field into the given record, passing each text through checknull with
    ''' "S". The use checkbox becomes 사용 or 사용안함.
    ''' </summary>
    Private Sub getValueDialogItems(ByVal 사업장정보 As cls사업장정보)
        사업장정보.사업장코드 = cls공통.checknull(ed사업장코드.Text, "S")
        사업장정보.사업장명 = cls공통.checknull(ed사업장명.Text, "S")
        사업장정보.사업자번호 = cls공통.checknull(ed사업자번호.Text, "S")
        사업장정보.대표자명 = cls공통.checknull(ed대표자명.Text, "S")
        사업장정보.우편번호 = cls공통.checknull(ed우편번호.Text, "S")
        사업장정보.주소 = cls공통.checknull(ed주소.Text, "S")
        사업장정보.전화번호 = cls공통.checknull(ed전화번호.Text, "S")
        사업장정보.휴대전화 = cls공통.checknull(ed휴대전화.Text, "S")
        사업장정보.팩스번호 = cls공통.checknull(ed팩스번호.Text, "S")
        사업장정보.이메일 = cls공통.checknull(ed이메일.Text, "S")
        사업장정보.DB소유자명 = cls공통.checknull(edDB소유자명.Text, "S")
        사업장정보.DB명 = cls공통.checknull(edDB명.Text, "S")

        If chk사용여부.Checked Then
            사업장정보.사용여부 = cls사용여부.사용
        Else
            사업장정보.사용여부 = cls사용여부.사용안함
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail fields from a record. The use checkbox is set from m_사업장정보.
    ''' </summary>
    Private Sub setValueDialogItems(ByVal 사업장정보 As cls사업장정보)
        ed사업장코드.Text = 사업장정보.사업장코드
        ed사업장명.Text = 사업장정보.사업장명
        ed사업자번호.Text = 사업장정보.사업자번호
        ed대표자명.Text = 사업장정보.대표자명
        ed우편번호.Text = 사업장정보.우편번호
        ed주소.Text = 사업장정보.주소
        ed전화번호.Text = 사업장정보.전화번호
        ed휴대전화.Text = 사업장정보.휴대전화
        ed팩스번호.Text = 사업장정보.팩스번호
        ed이메일.Text = 사업장정보.이메일
        edDB소유자명.Text = 사업장정보.DB소유자명
        edDB명.Text = 사업장정보.DB명

        If m_사업장정보.사용여부 = cls사용여부.사용 Then
            chk사용여부.Checked = True
        Else
            chk사용여부.Checked = False
        End If

        ' Year 1 is the default DateTime value, used here as "never set". The registrar and time
        ' are shown only when both the date and the name are present; otherwise both boxes are
        ' blank.
        If 사업장정보.등록일시.Year <> 1 And 사업장정보.등록자 <> "" Then
            ed등록자.Text = 사업장정보.등록자
            ed등록일시.Text = cls공통.getStrDateFull(사업장정보.등록일시, False)
        Else
            ed등록자.Text = ""
            ed등록일시.Text = ""
        End If

        If 사업장정보.수정일시.Year <> 1 And 사업장정보.수정자 <> "" Then
            ed수정자.Text = 사업장정보.수정자
            ed수정일시.Text = cls공통.getStrDateFull(사업장정보.수정일시, False)
        Else
            ed수정자.Text = ""
            ed수정일시.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The new row is inserted at the active row, so it appears above the current selection, or at
    ''' row 0 when the grid is empty. It is then made active because updateRowSpread사업장정보 writes to
    ''' the active row.
    ''' </summary>
    Private Sub appendRowSpread사업장정보(ByVal 사업장정보 As cls사업장정보)
        Dim row As Integer

        If spread사업장정보.ActiveSheet.RowCount <= 0 Then
            row = 0
        Else
            row = spread사업장정보.ActiveSheet.ActiveRowIndex
        End If

        spread사업장정보.ActiveSheet.Rows.Add(row, 1)
        spread사업장정보.ActiveSheet.ActiveRowIndex = row
        updateRowSpread사업장정보(사업장정보)
    End Sub

    ' 선택한 행에 사업장정보를 쓴다. 열 순서와 표시 형식은 cls사업장정보.loadSpread와 같다.
    Private Sub updateRowSpread사업장정보(ByVal 사업장정보 As cls사업장정보)
        ' Writes into whichever row is active, so callers must make the target row active first.
        Dim row As Integer = spread사업장정보.ActiveSheet.ActiveRowIndex
        Dim str사용 As String = "False"

        If 사업장정보.사용여부 = cls사용여부.사용 Then str사용 = "True"
        With spread사업장정보.ActiveSheet
            .SetValue(row, cls사업장정보.COL_LIST.사업장코드, 사업장정보.사업장코드)
            ' The use flag is written as the formula text "True" or "False", not through SetValue
            ' like the other columns.
            .SetFormula(row, cls사업장정보.COL_LIST.사용여부, str사용)
            .SetValue(row, cls사업장정보.COL_LIST.사업장명, 사업장정보.사업장명)
            .SetValue(row, cls사업장정보.COL_LIST.DB명, 사업장정보.DB명)
            .SetValue(row, cls사업장정보.COL_LIST.DB소유자명, 사업장정보.DB소유자명)
            .SetValue(row, cls사업장정보.COL_LIST.사업자번호, 사업장정보.사업자번호)
            .SetValue(row, cls사업장정보.COL_LIST.대표자명, 사업장정보.대표자명)
            .SetValue(row, cls사업장정보.COL_LIST.전화번호, 사업장정보.전화번호)
            .SetValue(row, cls사업장정보.COL_LIST.휴대전화, 사업장정보.휴대전화)
            .SetValue(row, cls사업장정보.COL_LIST.팩스번호, 사업장정보.팩스번호)
            .SetValue(row, cls사업장정보.COL_LIST.이메일, 사업장정보.이메일)
            .SetValue(row, cls사업장정보.COL_LIST.우편번호, 사업장정보.우편번호)
            .SetValue(row, cls사업장정보.COL_LIST.주소, 사업장정보.주소)
            ' An unset date (Year 1) leaves the cell empty. Set dates use getStrDateFull with
            ' True, while the dialog fields use False.
            .SetValue(row, cls사업장정보.COL_LIST.등록일시, If(사업장정보.등록일시.Year = 1, "", cls공통.getStrDateFull(사업장정보.등록일시, True)))
            .SetValue(row, cls사업장정보.COL_LIST.등록자, 사업장정보.등록자)
            .SetValue(row, cls사업장정보.COL_LIST.수정일시, If(사업장정보.수정일시.Year = 1, "", cls공통.getStrDateFull(사업장정보.수정일시, True)))
            .SetValue(row, cls사업장정보.COL_LIST.수정자, 사업장정보.수정자)
            ' The Id is stored as text in the hidden column and turned back into a Long with CLng
            ' when a row is selected.
            .SetValue(row, cls사업장정보.COL_LIST.Id, CStr(사업장정보.Id))
        End With
    End Sub

#End Region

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
            ' A disabled tool means no permission, so the mode cannot be chosen. This exit happens
            ' before m_bDoEvents is cleared, so the flag is left as it was.
            If Not toolbarsManager.Tools(str작업).SharedProps.Enabled Then Exit Sub

            m_bDoEvents = False
            ' The detail tab is visible only while the chosen tool is checked. Unchecking the
            ' active tool hides the panel, and the popup menu items follow the same state.
            Me.tc1.Visible = sbt.Checked
            pm추가.Checked = sbt.Checked And str작업 = "추가"
            pm수정.Checked = sbt.Checked And str작업 = "수정"
            pm조회.Checked = sbt.Checked And str작업 = "조회"
            ' Only add mode can insert and only modify mode can save; view mode enables neither
            ' button.
            btnAppend.Enabled = (str작업 = "추가")
            btnWrite.Enabled = (str작업 = "수정")

            If sbt.Checked Then
                ' Keeps the three mode tools mutually exclusive by unchecking the other two.
                For Each str다른작업 In New String() {"추가", "수정", "조회"}
                    If str다른작업 <> str작업 Then CType(toolbarsManager.Tools(str다른작업), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                Next

                Select Case str작업
                    Case "추가"
                        If chk항목초기화.Checked Then Call initDialogItems()
                    Case Else
                        ' 수정, 조회는 선택한 행의 자료를 보여준다.
                        If spread사업장정보.ActiveSheet.RowCount > 0 Then
                            Call getValueSpread사업장정보(spread사업장정보.ActiveSheet.ActiveRowIndex)
                            Call setValueDialogItems(m_사업장정보)
                        End If
                End Select
                ' Example: in modify mode the code box is read-only and the name box is editable.
                ' In view mode both are read-only. Only add mode allows a code to be typed.
                ed사업장코드.ReadOnly = (str작업 <> "추가")
                ed사업장명.ReadOnly = (str작업 = "조회")
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Placed after the Try, so the flag is set back even after an error is reported.
        m_bDoEvents = True
    End Sub
#End Region

#Region " 인쇄 "
    ''' <summary>
    ''' Resets the page number and the row position, so every print or preview starts again from the
    ''' first grid row.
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
        ' The shared print routine draws one page of the grid. Its return value decides whether
        ' another page follows, and page_no moves to the next page afterwards.
        e.HasMorePages = cls인쇄.printSpreadPage(e, spread사업장정보, SCR_ID, current_row, page_no)
        page_no += 1
    End Sub
#End Region

    ''' <summary>
    ''' Each activation restarts the screen-saver timer and records the screen in the work status.
    ''' The list is loaded on the first activation, not in Load.
    ''' </summary>
    Private Sub frm6010_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If bFirstTime Then
            bFirstTime = False
            displaySpread사업장정보()
        End If
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm6010_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Handlers stay blocked while initForms changes control states. Any failure, including
            ' the permission denial thrown by setAuthority, marks the error, shows a message and
            ' closes the form.
            m_bDoEvents = False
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

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        ' Ignored while the form is still setting up or switching mode.
        If m_bDoEvents = False Then Exit Sub
        displaySpread사업장정보()
    End Sub

    ' 추가는 입력한 사업장을 새로 쓰고 목록에 넣으며, 수정은 선택한 사업장을 고쳐 쓴다.
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click, btnAppend.Click
        ' Both buttons share this handler. Append first resets the buffer so the Id and audit
        ' fields of the record shown earlier are not carried into the new one. Modify keeps the
        ' buffer, so its write uses the Id of the row loaded from the grid. If the write fails,
        ' the grid is left unchanged.
        If m_bDoEvents = False Then Exit Sub
        Try
            If sender Is btnAppend Then m_사업장정보.initAll()
            getValueDialogItems(m_사업장정보)
            If m_사업장정보.write레코드() = False Then Exit Sub
            If sender Is btnAppend Then appendRowSpread사업장정보(m_사업장정보) Else updateRowSpread사업장정보(m_사업장정보)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Sends each toolbar key to its action. Preview and print call the same routine and differ
    ''' only in the last argument, True for preview. Keys not listed here do nothing.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : process추가(toolbarsManager.Tools("추가"))
                Case "수정" : process수정(toolbarsManager.Tools("수정"))
                Case "조회" : process조회(toolbarsManager.Tools("조회"))
                Case "엑셀파일로저장" : cls인쇄.save엑셀파일(spread사업장정보, SCR_ID)
                Case "미리보기" : cls인쇄.print문서(UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, SCR_ID, True)
                Case "인쇄" : cls인쇄.print문서(UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, SCR_ID, False)
                Case "닫기" : Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
