' Manages product price grades in a dialog: a filtered grid lists the grades, and a tabbed panel
' shows one grade for adding, editing or viewing. On load, the user's permissions decide which
' toolbar tools are enabled, the grid columns are set up, and the caller's requested mode in
' m_str작업종류 is applied; the list itself is first filled on the first Activated event. The shared
' m_가격등급 object carries one grade between the grid, the input controls and the record store. For
' display the path is grid row, then read레코드, then setValueDialogItems; for saving it is
' getValueDialogItems, then write레코드, then a grid row update. The m_bDoEvents flag makes click
' handlers ignore events while the form is loading or switching modes.
Imports DBMgt
Partial Public Class DialogForm6170
    Inherits System.Windows.Forms.Form

    Friend WithEvents scb검색항목 As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents sed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents tc1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents spread가격등급 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread가격등급_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cb기준항목 As System.Windows.Forms.ComboBox
    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ed가격등급명 As System.Windows.Forms.TextBox
    Friend WithEvents chk비율적용 As System.Windows.Forms.CheckBox
    Friend WithEvents ed수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents chk금액적용 As System.Windows.Forms.CheckBox
    Friend WithEvents chk재고표시 As System.Windows.Forms.CheckBox
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents chk가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents toolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents schk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk항목초기화 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents tp자료속성 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents chk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pnl기록 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Shown as the window title and passed to the error, print, status and permission helpers; the
    ''' permission check derives the screen number from it through cls공통.getScrId.
    ''' </summary>
    Public Const SCR_ID As String = "6170-가격등급 관리"
    Public m_strCallerID As String
    ''' <summary>
    ''' Set to True when loading fails, just before the form closes itself; nothing in this form
    ''' clears it again.
    ''' </summary>
    Public m_b오류발생 As Boolean
    ''' <summary>
    ''' Set by the caller before the form loads; initForms matches it against the cls작업종류 values to
    ''' pre-select 추가, 수정 or 조회, and any other value leaves no mode selected.
    ''' </summary>
    Public m_str작업종류 As String
    ''' <summary>
    ''' Caller-supplied grade name that pre-fills the search word, so the first list loaded on
    ''' activation is already filtered by it.
    ''' </summary>
    Public m_str가격등급명 As String

    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' The one grade object shared by the grid, the input controls and the save; it also carries
    ''' the search conditions and the result count of the last list load.
    ''' </summary>
    Private m_가격등급 As New cls상품가격등급(SCR_ID)
    ''' <summary>
    ''' Guards the click handlers: it is False while initialisation or process작업선택 is changing
    ''' controls, so events raised meanwhile are ignored.
    ''' </summary>
    Private m_bDoEvents As Boolean

    '상태창-------------------------------------------------------------------------------------
    Private m_dlgStatus As ProgressForm
    '-----------------------------------------------------------------------------------------

    '인쇄 관련 member variable---------------------------------------------------------------
    Const FSIZE_제목 As Integer = 5
    Const FSIZE_사업장 As Double = 3.3
    Const FSIZE_자료타이틀 As Double = 3.3
    Dim FSIZE_자료 As Single
    Const FSIZE_상호 As Integer = 4
    Const FSIZE_페이지 As Double = 3.3
    Const FSIZE_DEMO As Integer = 50

    Dim base_x As Integer
    Dim base_y As Integer
    Dim current_row As Integer
    Dim start_y As Integer
    Dim end_y As Integer
    Dim data_step As Integer
    Dim page_no As Integer
    Dim pen As Pen
    Dim font1 As Font
    Dim font제목 As Font
    Dim font사업장 As Font
    Dim font자료타이틀 As Font
    Dim font자료 As Font
    Dim font상호 As Font
    Dim font페이지 As Font
    Dim fontDemo As Font
    Dim brush As SolidBrush
    Dim lgBrush As SolidBrush '로고넣기
    Dim demoBrush As SolidBrush
    Private 인쇄종류 As enum인쇄종류
    Enum enum인쇄종류
        가격등급 = 1
    End Enum
    '----------------------------------------------------------------------------------------

    Const 행자료_개수 As Integer = 20
    Private str행자료() As String
    Private b행자료존재() As Boolean

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Makes the first Activated event, and only that one, load the grid.
    ''' </summary>
    Private bFirstTime As Boolean = True

    ''' <summary>
    ''' Prepares the 16 grid columns (0 to 15) as locked, sortable and vertically centred; column 3
    ''' shows the base item as a drop-down of the 13 price names, and column 15 holds the record ID
    ''' hidden from view, which getValueSpread가격등급 later reads back.
    ''' </summary>
    Private Sub initSpread가격등급()
        Try
            Dim cType_일반 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
            Dim cType_숫자 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue(cType_숫자, 0)

            With spread가격등급.ActiveSheet
                .RowHeader.DefaultStyle.CellType = cType_일반
                .ColumnHeader.DefaultStyle.CellType = cType_일반

                For j As Integer = 0 To 15
                    .Columns(j).Locked = True
                    .Columns(j).AllowAutoSort = True
                    .Columns(j).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next
                Dim a기준항목() As String = {"매입가격", "도매가격", "소매가격", _
                                            "매출가격1", "매출가격2", "매출가격3", "매출가격4", _
                                            "매출가격5", "매출가격6", "매출가격7", "매출가격8", _
                                            "매출가격9", "매출가격10"}

                Dim ct기준항목 As New FarPoint.Win.Spread.CellType.ComboBoxCellType
                ct기준항목.Items = a기준항목
                .Columns(3).CellType = ct기준항목

                .Columns(15).Visible = False
            End With

            cls공통.spread키재정의(spread가격등급, False)


        Catch oExcept As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", oExcept, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the search panel and empties the grid before any list is loaded; the search word
    ''' comes from m_str가격등급명 and the IME mode follows the work environment's Korean-input setting.
    ''' </summary>
    Private Sub initFirstDialogItems()
        scb검색항목.SelectedIndex = 0
        sed검색어.Text = m_str가격등급명
        If g_작업환경.b한글IME Then
            sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
        Else
            sed검색어.ImeMode = Windows.Forms.ImeMode.Alpha
        End If
        sed자료개수.Text = ""
        spread가격등급.ActiveSheet.RowCount = 0
        chk사용여부.Checked = True
        ' Whether choosing 추가 clears the input controls starts from the environment default; the
        ' user can change it afterwards.
        chk항목초기화.Checked = g_작업환경.b가격등급_신규추가시_항목초기화여부
    End Sub

    ''' <summary>
    ''' Defaults for a blank grade: base item 매입가격; ratio application, stock, price, price-change
    ''' and item display on; amount application and purchase-price display off; in use; audit fields
    ''' blank.
    ''' </summary>
    Private Sub initDialogItems()
        Me.ed가격등급명.Text = ""
        Me.cb기준항목.Text = "매입가격"
        Me.chk비율적용.Checked = True
        Me.chk금액적용.Checked = False
        Me.chk재고표시.Checked = True
        Me.chk매입가격표시.Checked = False
        Me.chk가격표시.Checked = True
        Me.chk가격변동표시.Checked = True
        Me.chk품목표시.Checked = True
        Me.chk사용여부.Checked = True
        Me.ed등록자.Text = ""
        Me.ed등록일시.Text = ""
        Me.ed수정자.Text = ""
        Me.ed수정일시.Text = ""
    End Sub

    ''' <summary>
    ''' Copies the search panel into the grade object's condition fields, which loadSpread then
    ''' uses; the check box chooses between exactly two states, 사용 and 사용안함.
    ''' </summary>
    Private Sub get검색조건()
        m_가격등급.조건_검색필드 = Trim(scb검색항목.Text)
        m_가격등급.조건_검색어 = Trim(sed검색어.Text)
        If schk사용여부.Checked = True Then
            m_가격등급.조건_사용여부 = cls사용여부.사용
        Else
            m_가격등급.조건_사용여부 = cls사용여부.사용안함
        End If
        m_가격등급.조건_자료개수 = 0 '제한없음
    End Sub

    ''' <summary>
    ''' Reloads the grid with the current search conditions and returns loadSpread's result. It then
    ''' loads row 0, if there is one, into m_가격등급, or initialises the object when the list is empty,
    ''' so after a search the controls show either the first listed grade or an initialised one.
    ''' </summary>
    Private Function displaySpread가격등급() As Boolean
        get검색조건()
        displaySpread가격등급 = m_가격등급.loadSpread(spread가격등급)

        ' Count is shown with thousands separators, e.g. 1234 becomes 1,234.
        sed자료개수.Text = Format(m_가격등급.결과_자료개수, "#,##0")

        If spread가격등급.ActiveSheet.RowCount > 0 Then
            getValueSpread가격등급(0)
        Else
            m_가격등급.initAll()
        End If
        setValueDialogItems(m_가격등급)
    End Function

    ''' <summary>
    ''' Loads the grade behind a grid row: hidden column 15 holds its ID, converted through
    ''' checknull's "L" mode and CLng, and read레코드 then fills m_가격등급. A row past the end returns
    ''' without touching m_가격등급, so the object keeps what it held before.
    ''' </summary>
    Private Sub getValueSpread가격등급(ByVal row As Integer)
        With spread가격등급.ActiveSheet
            If row >= .RowCount Then Exit Sub
        End With

        m_가격등급.ID = CLng(cls공통.checknull(spread가격등급.ActiveSheet.Cells(row, 15).Text, "L"))
        m_가격등급.read레코드(0)
    End Sub

    ''' <summary>
    ''' Tools are addressed by key, so these keys must match the toolbar's tool keys or the lookup
    ''' fails.
    ''' </summary>
    Private Sub setToolTips()
        toolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 사업장를 추가합니다."
        toolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 가격등급를 수정합니다."
        toolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 가격등급를 조회합니다."
        toolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 가격등급를 폐기합니다. 폐기된 자료는 복원이 가능합니다."
        toolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장

        ToolTip1.SetToolTip(scb검색항목, "검색 대상 항목을 지정합니다.")
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)
        ToolTip1.SetToolTip(schk사용여부, "사용 여부를 지정합니다.")
    End Sub

    ''' <summary>
    ''' Switches the five permission-controlled tools together; 미리보기, 인쇄 and 닫기 are not touched here
    ''' and keep their designer state.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        toolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        toolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        toolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        toolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' 해당 화면에서 사용자가 실행할 수 있는 업무를 결정한다.
    ''' </summary>
    Private Sub setAuthority()
        Dim o사용권한 As cls사용권한 = m_사용권한

        Call setToolTips()
        ' All controlled tools start disabled and are enabled one by one from the permission
        ' record, so if the record cannot be read every one of them stays disabled.
        Call enableAllButton(False)

        With o사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                ' Not caught here; it passes up through initFirst and initForms to frm6170_Load,
                ' whose handler reports it, sets m_b오류발생 and closes the form.
                If .have거부권한() Then Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                If .have추가권한() Then toolbarsManager.Tools("추가").SharedProps.Enabled = True
                If .have수정권한() Then toolbarsManager.Tools("수정").SharedProps.Enabled = True
                If .have폐기권한() Then toolbarsManager.Tools("폐기").SharedProps.Enabled = True
                If .have조회권한() Then toolbarsManager.Tools("조회").SharedProps.Enabled = True
                ' Excel export is tied to the print permission.
                If .have인쇄권한() Then toolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                ' Full permission overrides the individual checks above and enables all five
                ' tools.
                If .have모든권한() Then Call enableAllButton(True)
            End If
        End With
        o사용권한 = Nothing
    End Sub

    Private Sub set윈도우배경색()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        tp기본정보.BackColor = g_작업환경.윈도우_배경색상
        tp자료속성.BackColor = g_작업환경.윈도우_배경색상
    End Sub

    ''' <summary>
    ''' Order matters: setAuthority runs first so a denied user aborts before anything else is
    ''' built, and initFirstDialogItems runs after initSpread가격등급 has configured the columns, then
    ''' empties the grid.
    ''' </summary>
    Private Sub initFirst()
        Me.Text = SCR_ID

        Call setAuthority()
        Call initSpread가격등급()
        Call set윈도우배경색()

        Call initFirstDialogItems()
    End Sub
    ''' <summary>
    ''' Attaches the print document's events to the pd1_ handlers; each call adds another set of
    ''' handlers, so this must run once per form.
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
    ''' Builds the form and applies the requested mode; it returns True unless an exception escapes,
    ''' which frm6170_Load catches. At load time the grid is still empty because the list is first
    ''' filled on activation, so a 수정 or 조회 start shows the initDialogItems defaults until
    ''' frm6170_Activated loads row 0 into the controls.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True

        '화면 첫번째 초기화
        Call initFirst()
        Call initFirst1()
        Call initDialogItems()

        Dim btn As Infragistics.Win.UltraWinToolbars.StateButtonTool
        ' Each tool is marked Checked before process작업선택 runs, because that routine shows the
        ' panel and applies the mode only when sbt.Checked is True.
        Select Case m_str작업종류
            Case cls작업종류.추가
                btn = toolbarsManager.Tools("추가")
                btn.Checked = True
                Call process추가(toolbarsManager.Tools("추가"))
                ed가격등급명.Focus()
            Case cls작업종류.수정
                btn = toolbarsManager.Tools("수정")
                btn.Checked = True
                Call process수정(toolbarsManager.Tools("수정"))
                ed가격등급명.Focus()
            Case cls작업종류.조회
                btn = toolbarsManager.Tools("조회")
                btn.Checked = True
                Call process조회(toolbarsManager.Tools("조회"))
        End Select
    End Function

    ''' <summary>
    ''' Copies the input controls into a grade object for saving; check boxes become getStr10
    ''' values, and the base item name in the combo is turned back into its code. The ID and 가격등급코드
    ''' are not set here, so they keep whatever the object already holds.
    ''' </summary>
    Private Sub getValueDialogItems(ByVal 가격등급 As cls상품가격등급)
        With 가격등급
            .가격등급명 = cls공통.checknull(Me.ed가격등급명.Text, "S")
            .기준항목 = cls상품가격등급기준항목.get기준항목(Trim(Me.cb기준항목.Text))
            .비율적용여부 = cls공통.getStr10(Me.chk비율적용.Checked)
            .금액적용여부 = cls공통.getStr10(Me.chk금액적용.Checked)
            .재고표시여부 = cls공통.getStr10(Me.chk재고표시.Checked)
            .매입가격표시여부 = cls공통.getStr10(Me.chk매입가격표시.Checked)
            .가격표시여부 = cls공통.getStr10(Me.chk가격표시.Checked)
            .가격변동표시여부 = cls공통.getStr10(Me.chk가격변동표시.Checked)
            .품목표시여부 = cls공통.getStr10(Me.chk품목표시.Checked)
            .사용여부 = cls공통.getStr10(Me.chk사용여부.Checked)
        End With

    End Sub

    ''' <summary>
    ''' Shows a grade in the input controls, the reverse of getValueDialogItems, with the base item
    ''' code turned into its name.
    ''' </summary>
    Private Sub setValueDialogItems(ByRef 가격등급 As cls상품가격등급)
        With 가격등급
            ed가격등급명.Text = .가격등급명
            cb기준항목.Text = cls상품가격등급기준항목.get기준항목명칭(.기준항목)

            cls공통.setTrueFalse(chk비율적용, .비율적용여부)
            cls공통.setTrueFalse(chk금액적용, .금액적용여부)
            cls공통.setTrueFalse(chk재고표시, .재고표시여부)
            cls공통.setTrueFalse(chk매입가격표시, .매입가격표시여부)
            cls공통.setTrueFalse(chk가격표시, .가격표시여부)
            cls공통.setTrueFalse(chk가격변동표시, .가격변동표시여부)
            cls공통.setTrueFalse(chk품목표시, .품목표시여부)
            cls공통.setTrueFalse(chk사용여부, .사용여부)

            ' An unset DateTime has year 1, so a record with no registration date or no
            ' registering user shows both boxes blank instead of a year-1 date.
            If .등록일시.Year <> 1 And .등록자 <> "" Then
                ed등록자.Text = .등록자
                ed등록일시.Text = cls공통.getStrDateFull(.등록일시, False)
            Else
                ed등록자.Text = ""
                ed등록일시.Text = ""
            End If
            ' Same rule for the last modification.
            If .수정일시.Year <> 1 And .수정자 <> "" Then
                ed수정자.Text = .수정자
                ed수정일시.Text = cls공통.getStrDateFull(.수정일시, False)
            Else
                ed수정자.Text = ""
                ed수정일시.Text = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds an empty row after the last one and makes it active, because updateRowSpread가격등급 writes
    ''' into the active row; e.g. with 3 rows the new row gets index 3.
    ''' </summary>
    Private Sub appendRowSpread가격등급(ByVal 가격등급 As cls상품가격등급)
        Dim nRow As Integer
        nRow = spread가격등급.ActiveSheet.RowCount
        spread가격등급.ActiveSheet.Rows.Add(nRow, 1)
        spread가격등급.ActiveSheet.ActiveRowIndex = nRow
        updateRowSpread가격등급(가격등급)
    End Sub

    ''' <summary>
    ''' Writes a grade into the active grid row, or into a new row 0 when the grid is empty. Column
    ''' order: 0 in use, 1 code, 2 name, 3 base item, 4 to 10 flags, 11 to 14 registration and
    ''' modification time and user, 15 the ID that getValueSpread가격등급 reads back.
    ''' </summary>
    Private Sub updateRowSpread가격등급(ByVal 가격등급 As cls상품가격등급)
        Dim nRow As Integer
        If spread가격등급.ActiveSheet.RowCount <= 0 Then
            nRow = 0
            spread가격등급.ActiveSheet.Rows.Add(nRow, 1)
        Else
            nRow = spread가격등급.ActiveSheet.ActiveRowIndex
        End If

        For j As Integer = 0 To 15
            Dim sType As String = ""
            Dim sVal As String
            Select Case j
                Case 0
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.사용여부)
                Case 1
                    sVal = 가격등급.가격등급코드
                Case 2
                    sVal = 가격등급.가격등급명
                Case 3
                    ' The base item is written as its name, an equals sign and the stored code.
                    sVal = cls상품가격등급기준항목.get기준항목명칭(가격등급.기준항목) _
                            & "=" & 가격등급.기준항목
                Case 4
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.비율적용여부)
                Case 5
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.금액적용여부)
                Case 6
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.재고표시여부)
                Case 7
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.매입가격표시여부)
                Case 8
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.가격표시여부)
                Case 9
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.가격변동표시여부)
                Case 10
                    sType = "B"
                    sVal = cls공통.getStrTrueFalse(가격등급.품목표시여부)
                Case 11
                    sVal = cls공통.getStrDateFull(가격등급.등록일시, True)
                Case 12
                    sVal = 가격등급.등록자
                Case 13
                    sVal = cls공통.getStrDateFull(가격등급.수정일시, True)
                Case 14
                    sVal = 가격등급.수정자
                Case 15
                    sVal = 가격등급.ID
            End Select
            ' Flag columns are set through SetFormula with the string from getStrTrueFalse; every
            ' other column is set as plain text.
            Select Case sType
                Case "B"
                    spread가격등급.ActiveSheet.SetFormula(nRow, j, sVal) 'boolean
                Case Else
                    spread가격등급.ActiveSheet.Cells(nRow, j).Text = sVal
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Removes the active row; nothing happens when the grid is empty.
    ''' </summary>
    Private Sub deleteRowSpread가격등급()
        Dim nRow As Integer

        If spread가격등급.ActiveSheet.RowCount <= 0 Then Exit Sub

        nRow = spread가격등급.ActiveSheet.ActiveRowIndex
        spread가격등급.ActiveSheet.Rows.Remove(nRow, 1)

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
            ' A disabled tool, one the user has no permission for, leaves the form untouched.
            If Not toolbarsManager.Tools(str작업).SharedProps.Enabled Then Exit Sub

            ' Handlers are muted while the controls and the other tools' Checked states change,
            ' and re-enabled at the end even after a caught error.
            m_bDoEvents = False
            ' Unchecking the current tool hides the input panel; choosing a mode shows it.
            Me.tc1.Visible = sbt.Checked
            pm추가.Checked = sbt.Checked And str작업 = "추가"
            pm수정.Checked = sbt.Checked And str작업 = "수정"
            pm조회.Checked = sbt.Checked And str작업 = "조회"
            ' Only 추가 enables the append button and only 수정 the write button, so 조회 offers
            ' neither.
            btnAppend.Enabled = (str작업 = "추가")
            btnWrite.Enabled = (str작업 = "수정")

            If sbt.Checked Then
                ' Clears the other two tools so that exactly one mode stays checked.
                For Each str다른작업 In New String() {"추가", "수정", "조회"}
                    If str다른작업 <> str작업 Then CType(toolbarsManager.Tools(str다른작업), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                Next

                Select Case str작업
                    Case "추가"
                        ' With item reset off, the previous contents stay and act as a starting
                        ' point for the new grade.
                        If chk항목초기화.Checked Then Call initDialogItems()
                    Case Else
                        ' 수정, 조회는 선택한 행의 자료를 보여준다.
                        If spread가격등급.ActiveSheet.RowCount > 0 Then
                            Call getValueSpread가격등급(spread가격등급.ActiveSheet.ActiveRowIndex)
                            Call setValueDialogItems(m_가격등급)
                        End If
                End Select
                ' Only the name box is made read-only in 조회; with both save buttons disabled
                ' nothing can be written anyway.
                ed가격등급명.ReadOnly = (str작업 = "조회")
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub
#End Region

#Region " 인쇄 "
    ''' <summary>
    ''' Each print job starts at page 1 and grid row 0.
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
        ' printSpreadPage draws one page from current_row on and reports whether more pages
        ' remain; page_no then advances for the next page.
        e.HasMorePages = cls인쇄.printSpreadPage(e, spread가격등급, SCR_ID, current_row, page_no)
        page_no += 1
    End Sub
#End Region

    ''' <summary>
    ''' Every activation restarts the screen-saver timer and updates the work status; only the first
    ''' one loads the grid, so the initial list is filled after Load has finished.
    ''' </summary>
    Private Sub frm6170_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Now
        If bFirstTime Then
            bFirstTime = False
            displaySpread가격등급()
        End If
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Handlers stay muted during initialisation; a False result or an exception sets m_b오류발생 and
    ''' closes the form.
    ''' </summary>
    Private Sub frm6170_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Close()
        End Try
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        displaySpread가격등급()
    End Sub

    ' 추가는 입력한 가격등급을 새로 쓰고 목록에 넣으며, 수정은 선택한 가격등급을 고쳐 쓴다.
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click, btnAppend.Click
        If m_bDoEvents = False Then Exit Sub
        Try
            ' For 추가 the shared object is initialised before the inputs are copied into it, so the
            ' new record is not built on the grade last loaded from the list.
            If sender Is btnAppend Then m_가격등급.initAll()
            getValueDialogItems(m_가격등급)
            ' A failed write leaves the grid unchanged.
            If m_가격등급.write레코드() = False Then Exit Sub
            ' A new grade is appended and becomes the active row; an edit overwrites whichever row
            ' is active.
            If sender Is btnAppend Then appendRowSpread가격등급(m_가격등급) Else updateRowSpread가격등급(m_가격등급)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Routes toolbar clicks by key; 미리보기 and 인쇄 call the same print helper and differ only in the
    ''' last argument, True for preview.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles toolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : process추가(toolbarsManager.Tools("추가"))
                Case "수정" : process수정(toolbarsManager.Tools("수정"))
                Case "조회" : process조회(toolbarsManager.Tools("조회"))
                Case "엑셀파일로저장" : cls인쇄.save엑셀파일(spread가격등급, SCR_ID)
                Case "미리보기" : cls인쇄.print문서(UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, SCR_ID, True)
                Case "인쇄" : cls인쇄.print문서(UltraPrintDocument1, PrintDialog1, PrintPreviewDialog1, SCR_ID, False)
                Case "닫기" : Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
