' Maintains the price grades attached to each product category: a category tree, a grid of the
' grades for the chosen category, and a tab of input fields for one grade. Load runs initForms
' with event handling off, and the first Activated then fills the tree and the grid. Choosing a
' tree node stores the category code as a condition on m_분류별가격등급 and reloads the grid. Moving
' between grid rows loads that row's record by the hidden ID column and copies it into the fields,
' and the append and write buttons copy the fields back, save, and reload. The m_bDoEvents flag
' makes each event handler return early while the form changes its own controls.
Option Strict On
Option Explicit On


Partial Public Class PriceGradeForm
    Inherits System.Windows.Forms.Form
    '=====================================================
    ' 화면번호	: 6171
    ' 화면명칭	: 상품분류별 가격등급 관리
    '=====================================================
#Region "Windows Form Designer generated code "
    Friend WithEvents tc1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents chk가격변동표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents pnl기록 As System.Windows.Forms.Panel
    Friend WithEvents chk품목표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk재고표시 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents cb기준항목 As System.Windows.Forms.ComboBox
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread가격등급_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk항목초기화 As System.Windows.Forms.CheckBox
    Friend WithEvents utree1 As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents tp자료속성 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents spread가격등급 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ed수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton

    Private components As System.ComponentModel.IContainer
#End Region

#Region "선언부"
    ''' <summary>
    ''' Used as the window title, as the owner name for the data objects and error messages, and as
    ''' the source that cls공통.getScrId takes the screen number from for the permission lookup.
    ''' </summary>
    Public Const ScreenId As String = "6171-상품분류별 가격등급 관리"
    Public m_strCallerID As String
    ''' <summary>
    ''' Set only in the Load error path, just before the form closes; it is public, so code outside
    ''' this form can read it.
    ''' </summary>
    Public m_b오류발생 As Boolean

    ''' <summary>
    ''' Compared in initForms against the DatabaseManager.cls작업종류 constants to pick the starting
    ''' mode; any other value leaves no mode button checked and the tab control keeps its designer
    ''' visibility.
    ''' </summary>
    Public m_str작업종류 As String
    ''' <summary>
    ''' Copied into the search box by initFirstDialogItems, which makes it the first search word
    ''' that get검색조건 passes to both data objects.
    ''' </summary>
    Public m_str가격등급명 As String

    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Holds both the search conditions and the current grade record; the grid load, the dialog
    ''' copy-in and copy-out, and the write and delete calls all share this one instance.
    ''' </summary>
    Private m_가격등급 As New cls상품가격등급(ScreenId)
    Private m_분류별가격등급 As New cls상품분류별가격등급(ScreenId)

    Private m_상품분류 As New cls상품분류(ScreenId)

    ''' <summary>
    ''' While False, every handler that starts with "If Not m_bDoEvents" does nothing, so work done
    ''' by the form itself (init, mode switching) cannot trigger row reloads or tool actions midway.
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
    Enum enum인쇄종류
        가격등급 = 1
    End Enum

    Private Const 행자료_개수 As Integer = 20
    Private str행자료() As String
    Private b행자료존재() As Boolean

    ''' <summary>
    ''' Lets Activated load the tree and grid once, on the first activation after Load, and skip the
    ''' reload on later reactivations.
    ''' </summary>
    Private bFirstTime As Boolean

#End Region


    ''' <summary>
    ''' Sets up the 16 grid columns that updateRowSpread가격등급 fills, 0 through 15; the order of cells
    ''' in a row has to stay in step with that method and with getValueSpread가격등급, which reads
    ''' column 15.
    ''' </summary>
    Private Sub initSpread가격등급()
        Try
            Dim textCellType As New FarPoint.Win.Spread.CellType.TextCellType
            Dim ntc As New FarPoint.Win.Spread.CellType.NumberCellType : cls공통.setNumCellValue(ntc, 0)
            Dim str항목() As String = New String() {"매입가격", "도매가격", "소매가격", _
                                                    "매출가격1", "매출가격2", "매출가격3", "매출가격4", "매출가격5", _
                                                    "매출가격6", "매출가격7", "매출가격8", "매출가격9", "매출가격10"}
            Dim comboCellType As New FarPoint.Win.Spread.CellType.ComboBoxCellType
            comboCellType.Items = str항목

            With Me.spread가격등급.ActiveSheet
                Dim i As Integer
                ' Every column is locked, so values change only through the input fields and the
                ' write button, never by typing in the grid.
                For i = 0 To 15
                    .Columns(i).Locked = True
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next
                ' Column 3 shows the base item as a combo of the 13 price names listed above, the
                ' same names that initDialogItems and setValueDialogItems put in cb기준항목.
                .Columns(3).CellType = comboCellType
                ' Column 15 carries the record ID that getValueSpread가격등급 uses to load the full
                ' record, so it is kept in the grid but hidden.
                .Columns(15).Visible = False
            End With

            Call cls공통.spread키재정의(spread가격등급, False)

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub 'init

    '===================================================================
    Private Sub initFirstDialogItems()
        ' The passed-in grade name becomes the initial search word; if it is empty the search word
        ' is empty too.
        Me.sed검색어.Text = Me.m_str가격등급명

        If g_작업환경.b한글IME Then Me.sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul Else Me.sed검색어.ImeMode = Windows.Forms.ImeMode.Alpha

        Me.sed자료개수.Text = ""

        ' The grid starts empty; it is filled on the first Activated, not here.
        Me.spread가격등급.ActiveSheet.RowCount = 0

        Me.chk사용여부.Checked = True

        ' Decides whether switching into 추가 mode resets the input fields to defaults or keeps what
        ' was last shown.
        Me.chk항목초기화.Checked = g_작업환경.b가격등급_신규추가시_항목초기화여부
    End Sub

    '===================================================================
    Private Sub initDialogItems()
        ' Default values for a new grade: purchase price as the base item, ratio and amount blank,
        ' and every display flag on except purchase price display.
        Me.cb기준항목.Text = "매입가격"
        Me.ed비율.Text = ""
        Me.ed금액.Text = ""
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

#Region "자료출력: Display"
    '===================================================================
    Private Sub get검색조건()
        ' The trimmed search box text goes to both objects, and the grade usage condition is set
        ' to cls사용여부.사용 with a count of 0; 조건_상품분류코드 is not touched here, so the category chosen
        ' in the tree stays in force across reloads.
        Me.m_분류별가격등급.조건_검색필드 = ""
        Me.m_분류별가격등급.조건_검색어 = Trim(Me.sed검색어.Text)
        Me.m_분류별가격등급.조건_사용여부 = cls사용여부.사용
        Me.m_분류별가격등급.조건_자료개수 = 0

        Me.m_상품분류.조건_상품분류단계 = 0
        Me.m_상품분류.조건_상품분류명 = Trim(Me.sed검색어.Text)
    End Sub

    '///////////////////////////////////////////////////////////////////////////////
    Private Function display상품분류() As Boolean

        ' Fills the category tree from the current conditions, then shows the object's result
        ' count with thousands separators, for example 1234 becomes "1,234".
        Call get검색조건()

        Call Me.m_분류별가격등급.loadTree상품분류(Me.utree1, Me.ImageList1, 0, False)
        '--------------------------------------------------------------------------
        Me.sed자료개수.Text = Format(Me.m_분류별가격등급.결과_자료개수, "#,##0")

    End Function

    '///////////////////////////////////////////////////////////////////////////////
    Private Function displaySpread가격등급() As Boolean

        Call get검색조건()

        ' The method returns what loadSpread returns; the grid rows come from the conditions set
        ' just above plus the category code kept from the last tree or auto-button selection.
        displaySpread가격등급 = Me.m_분류별가격등급.loadSpread(Me.spread가격등급)

        ' With rows present the first row's record becomes current; with none the object is reset
        ' by initAll, so the fields below never keep a grade from a different category.
        If Me.spread가격등급.ActiveSheet.RowCount > 0 Then
            Call getValueSpread가격등급(0)
        Else
            Call Me.m_분류별가격등급.initAll()
        End If

        ' The fields always show whatever m_분류별가격등급 holds after the branch above, either the first
        ' row or the reset values.
        Call setValueDialogItems(Me.m_분류별가격등급)

    End Function

    '///////////////////////////////////////////////////////////////////////////////
    Private Sub getValueSpread가격등급(ByVal row As Integer)
        With Me.spread가격등급.ActiveSheet
            ' A row index at or past RowCount leaves the current record unchanged, so callers then
            ' redisplay the record that was already loaded.
            If row >= .RowCount Then Exit Sub
        End With

        ' The hidden ID text in column 15 is passed through checknull with "L" and converted to
        ' Long, and read레코드 then reloads every field of that record into the shared object.
        Me.m_분류별가격등급.ID = CType(cls공통.checknull(Me.spread가격등급.ActiveSheet.Cells(row, 15).Text, "L"), Long)
        Call Me.m_분류별가격등급.read레코드("", 0)

    End Sub
#End Region

#Region "화면초기화"
    '===================================================================
    Private Sub setToolTips()
        ' Tool keys here must match the keys tested in utbm1_ToolClick and in setAuthority.
        With Me.ToolbarsManager.Tools
            .Item("추가").SharedProps.ToolTipText = "신규 사업장를 추가합니다."
            .Item("수정").SharedProps.ToolTipText = "선택한 가격등급를 수정합니다."
            .Item("조회").SharedProps.ToolTipText = "선택한 가격등급를 조회합니다."
            .Item("폐기").SharedProps.ToolTipText = "선택한 가격등급를 폐기합니다. 폐기된 자료는 복원이 가능합니다."
            .Item("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        End With

        ToolTip1.SetToolTip(Me.sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(Me.btn검색, clsToolTip.MSG_검색)
    End Sub

    '===================================================================
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ' Toggles only the five permission-controlled tools; 미리보기, 인쇄 and 닫기 are not affected.
        With Me.ToolbarsManager.Tools
            .Item("추가").SharedProps.Enabled = bVal
            .Item("수정").SharedProps.Enabled = bVal
            .Item("조회").SharedProps.Enabled = bVal
            .Item("폐기").SharedProps.Enabled = bVal

            .Item("엑셀파일로저장").SharedProps.Enabled = bVal
        End With
    End Sub

    '===================================================================
    Private Sub setAuthority()

        Call setToolTips()
        ' Everything starts disabled, so a failed permission read leaves all five tools off and
        ' only the grants below turn tools back on.
        Call enableAllButton(False)

        With Me.m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() = True Then
                ' A deny permission raises an exception that leaves initForms and reaches
                ' frm6171_Load's handler, which sets m_b오류발생, shows the message and closes the
                ' form.
                If .have거부권한() Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한() Then Me.ToolbarsManager.Tools.Item("추가").SharedProps.Enabled = True
                If .have수정권한() Then Me.ToolbarsManager.Tools.Item("수정").SharedProps.Enabled = True
                If .have폐기권한() Then Me.ToolbarsManager.Tools.Item("폐기").SharedProps.Enabled = True
                If .have조회권한() Then Me.ToolbarsManager.Tools.Item("조회").SharedProps.Enabled = True

                If .have인쇄권한() Then Me.ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = True

                ' An all-permissions grant turns on all five tools regardless of the individual
                ' checks above.
                If .have모든권한() Then Call enableAllButton(True)
            End If
        End With

    End Sub

    '===================================================================
    Private Sub set윈도우배경색()
        Me.BackColor = g_작업환경.윈도우_배경색상

        With Me.pnl검색조건
            .BackColor = g_작업환경.검색조건_배경색상
        End With

        Me.tp기본정보.BackColor = g_작업환경.윈도우_배경색상
        Me.tp자료속성.BackColor = g_작업환경.윈도우_배경색상

    End Sub

    '===================================================================
    Private Sub initFirst()

        ' Order matters: the title is set first, then permissions (which may throw and abort the
        ' rest), then grid setup, colours and the first field values.
        Me.Text = ScreenId

        Call setAuthority()
        Call initSpread가격등급()
        Call set윈도우배경색()
        Call initFirstDialogItems()
    End Sub

    '===================================================================
    Private Sub initFirst1()

        ' Attaches the print handlers; initForms calls this once per load, and a second call would
        ' attach each handler twice.
        With Me.UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With

    End Sub

    '===================================================================
    Public Function initForms() As Boolean

        ' Always True when it returns; failures surface as exceptions to the caller instead.
        initForms = True

        Call initFirst()
        Call initFirst1()
        Call initDialogItems()

        Dim btn As Infragistics.Win.UltraWinToolbars.StateButtonTool

        Select Case Me.m_str작업종류
            Case DatabaseManager.cls작업종류.추가
                ' The state button is checked before the process call because process작업선택 reads
                ' sbt.Checked to decide whether to open the fields or close them.
                btn = CType(Me.ToolbarsManager.Tools.Item("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
                btn.Checked = True
                Call process추가(CType(Me.ToolbarsManager.Tools.Item("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool))
                Me.ed비율.Focus()
            Case DatabaseManager.cls작업종류.수정
                btn = CType(Me.ToolbarsManager.Tools.Item("수정"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
                btn.Checked = True
                Call process수정(CType(Me.ToolbarsManager.Tools.Item("수정"), Infragistics.Win.UltraWinToolbars.StateButtonTool))
                Me.ed비율.Focus()
            Case DatabaseManager.cls작업종류.조회
                btn = CType(Me.ToolbarsManager.Tools.Item("조회"), Infragistics.Win.UltraWinToolbars.StateButtonTool)
                btn.Checked = True
                Call process조회(CType(Me.ToolbarsManager.Tools.Item("조회"), Infragistics.Win.UltraWinToolbars.StateButtonTool))
        End Select

    End Function

    '===================================================================
    Private Sub getValueDialogItems(ByVal 분류별가격등급 As cls상품분류별가격등급)
        With 분류별가격등급
            ' Copies every input field into the given object. The ratio and amount texts are
            ' converted to Double, and that conversion throws on text it cannot parse;
            ' btnWrite_Click catches the error and reports it. Check boxes are turned into stored
            ' flag strings by getStr10.
            .기준항목 = cls상품가격등급기준항목.get기준항목(Trim(Me.cb기준항목.Text))
            .비율 = CType(cls공통.checknull(Me.ed비율.Text, "S"), Double)
            .금액 = CType(cls공통.checknull(Me.ed금액.Text, "S"), Double)
            .재고표시여부 = cls공통.getStr10(Me.chk재고표시.Checked)
            .매입가격표시여부 = cls공통.getStr10(Me.chk매입가격표시.Checked)
            .가격표시여부 = cls공통.getStr10(Me.chk가격표시.Checked)
            .가격변동표시여부 = cls공통.getStr10(Me.chk가격변동표시.Checked)
            .품목표시여부 = cls공통.getStr10(Me.chk품목표시.Checked)
            .사용여부 = cls공통.getStr10(Me.chk사용여부.Checked)
        End With
    End Sub

    '===================================================================
    Private Sub setValueDialogItems(ByRef 분류별가격등급 As cls상품분류별가격등급)
        With 분류별가격등급

            Me.cb기준항목.Text = cls상품가격등급기준항목.get기준항목명칭(.기준항목)
            Me.ed비율.Text = CStr(.비율)
            Me.ed금액.Text = CStr(.금액)
            cls공통.setTrueFalse(Me.chk재고표시, .재고표시여부)
            cls공통.setTrueFalse(Me.chk매입가격표시, .매입가격표시여부)
            cls공통.setTrueFalse(Me.chk가격표시, .가격표시여부)
            cls공통.setTrueFalse(Me.chk가격변동표시, .가격변동표시여부)
            cls공통.setTrueFalse(Me.chk품목표시, .품목표시여부)
            cls공통.setTrueFalse(Me.chk사용여부, .사용여부)

            ' A date whose Year is 1 is the default DateTime value; registrant and registration
            ' time are shown only when the date is real and the name is non-empty, otherwise both
            ' boxes are blanked.
            If .등록일시.Year <> 1 And .등록자 <> "" Then
                Me.ed등록자.Text = .등록자
                Me.ed등록일시.Text = cls공통.getStrDateFull(.등록일시, False)
            Else
                Me.ed등록자.Text = ""
                Me.ed등록일시.Text = ""
            End If

            ' Same rule for the modifier and modification time, so a grade that was never modified
            ' shows two empty boxes.
            If .수정일시.Year <> 1 And .수정자 <> "" Then
                Me.ed수정자.Text = .수정자
                Me.ed수정일시.Text = cls공통.getStrDateFull(.수정일시, False)
            Else
                Me.ed수정자.Text = ""
                Me.ed수정일시.Text = ""
            End If

        End With
    End Sub

#End Region

#Region "기타 함수들"
    '===================================================================
    Private Sub appendRowSpread가격등급(ByVal 분류별가격등급 As cls상품분류별가격등급)
        Dim r As Integer

        ' The new row is inserted at the active row index, or at 0 on an empty grid, pushing the
        ' current row down, and then it is made active so updateRowSpread가격등급 writes into it.
        If Me.spread가격등급.ActiveSheet.RowCount <= 0 Then
            r = 0
        Else
            r = Me.spread가격등급.ActiveSheet.ActiveRowIndex
        End If

        Me.spread가격등급.ActiveSheet.Rows.Add(r, 1)
        Me.spread가격등급.ActiveSheet.ActiveRowIndex = r

        Call updateRowSpread가격등급(분류별가격등급)
    End Sub

    '===================================================================
    Private Sub updateRowSpread가격등급(ByVal 분류별가격등급 As cls상품분류별가격등급)

        Dim r As Integer

        ' On an empty grid a row is created at 0 first; otherwise the active row is overwritten in
        ' place.
        If Me.spread가격등급.ActiveSheet.RowCount <= 0 Then
            r = 0
            Me.spread가격등급.ActiveSheet.Rows.Add(r, 1)
        Else
            r = Me.spread가격등급.ActiveSheet.ActiveRowIndex
        End If

        Dim col As Integer
        Dim str포맷 As String
        Dim val포맷 As String

        ' Column map: 0 usage, 1 grade code, 2 grade name, 3 base item name, 4 ratio with 2
        ' decimals, 5 amount, 6 item display, 7 stock display, 8 purchase price display, 9 price
        ' display, 10 price change display, 11 to 14 registration and modification time and user,
        ' 15 ID. Every column from 0 to 15 has a case, so val포맷 is always set before use.
        For col = 0 To 15
            str포맷 = ""
            Select Case col
                Case 0
                    str포맷 = "B"
                    val포맷 = cls공통.getStrTrueFalse(분류별가격등급.사용여부)
                Case 1
                    val포맷 = CStr(분류별가격등급.가격등급코드)
                Case 2
                    val포맷 = 분류별가격등급.가격등급명
                Case 3
                    val포맷 = cls상품가격등급기준항목.get기준항목명칭(분류별가격등급.기준항목)
                Case 4
                    val포맷 = cls작업환경.format_internal(분류별가격등급.비율, 2)
                Case 5
                    val포맷 = cls작업환경.format_internal_price(분류별가격등급.금액)

                Case 7
                    str포맷 = "B"
                    val포맷 = cls공통.getStrTrueFalse(분류별가격등급.재고표시여부)
                Case 8
                    str포맷 = "B"
                    val포맷 = cls공통.getStrTrueFalse(분류별가격등급.매입가격표시여부)
                Case 9
                    str포맷 = "B"
                    val포맷 = cls공통.getStrTrueFalse(분류별가격등급.가격표시여부)
                Case 10
                    str포맷 = "B"
                    val포맷 = cls공통.getStrTrueFalse(분류별가격등급.가격변동표시여부)
                Case 6
                    str포맷 = "B"
                    val포맷 = cls공통.getStrTrueFalse(분류별가격등급.품목표시여부)

                Case 11
                    val포맷 = cls공통.getStrDateFull(분류별가격등급.등록일시, True)
                Case 12
                    val포맷 = 분류별가격등급.등록자
                Case 13
                    val포맷 = cls공통.getStrDateFull(분류별가격등급.수정일시, True)
                Case 14
                    val포맷 = 분류별가격등급.수정자
                Case 15
                    val포맷 = CStr(분류별가격등급.ID)
            End Select

            ' Flag columns marked "B" receive the true/false text through SetFormula so the cell
            ' holds a boolean; every other column gets plain text.
            Select Case str포맷
                Case "B"
                    Me.spread가격등급.ActiveSheet.SetFormula(r, col, val포맷)
                Case Else
                    Me.spread가격등급.ActiveSheet.Cells(r, col).Text = val포맷
            End Select

        Next

    End Sub

    '===================================================================
    Private Sub deleteRowSpread가격등급()
        ' Removes the active row; an empty grid is left as it is.
        If Me.spread가격등급.ActiveSheet.RowCount <= 0 Then Exit Sub
        Dim i As Integer = Me.spread가격등급.ActiveSheet.ActiveRowIndex
        Me.spread가격등급.ActiveSheet.Rows.Remove(i, 1)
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
            ' A disabled tool means the user lacks that permission, so the mode is not entered;
            ' this also covers the call made from initForms.
            If Not ToolbarsManager.Tools(str작업).SharedProps.Enabled Then Exit Sub

            ' Checking or unchecking the other toolbar buttons below can raise tool events, which
            ' are ignored while the flag is False.
            m_bDoEvents = False
            ' Unchecking the current mode hides the tab of fields. The append and write buttons
            ' are set from the mode name alone, so 추가 enables only append, 수정 only write, and 조회
            ' neither.
            Me.tc1.Visible = sbt.Checked
            pm추가.Checked = sbt.Checked And str작업 = "추가"
            pm수정.Checked = sbt.Checked And str작업 = "수정"
            pm조회.Checked = sbt.Checked And str작업 = "조회"
            btnAppend.Enabled = (str작업 = "추가")
            btnWrite.Enabled = (str작업 = "수정")

            If sbt.Checked Then
                For Each str다른작업 In New String() {"추가", "수정", "조회"}
                    If str다른작업 <> str작업 Then CType(ToolbarsManager.Tools(str다른작업), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
                Next

                Select Case str작업
                    Case "추가"
                        ' A new grade starts from the default field values only when the reset
                        ' option is checked; otherwise the last values shown are kept as a
                        ' template.
                        If chk항목초기화.Checked Then Call initDialogItems()
                    Case Else
                        ' 수정, 조회는 선택한 행의 자료를 보여준다.
                        If spread가격등급.ActiveSheet.RowCount > 0 Then
                            Call getValueSpread가격등급(spread가격등급.ActiveSheet.ActiveRowIndex)
                            Call setValueDialogItems(m_분류별가격등급)
                        End If
                End Select
                ' In 조회 mode the ratio box becomes read-only, and the write button is already
                ' disabled above.
                ed비율.ReadOnly = (str작업 = "조회")
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Runs after the Try block whether or not an error occurred, so handlers are always
        ' re-enabled once a mode switch ends.
        m_bDoEvents = True
    End Sub
#End Region

#Region " 인쇄 "
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Resets the page counter and the starting grid row so that every preview or print begins
        ' with page 1 at the top of the grid.
        page_no = 1
        current_row = 0
    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' The return of printSpreadPage decides whether another PrintPage event follows; page_no
        ' is advanced after each page so the next call prints the next number.
        e.HasMorePages = cls인쇄.printSpreadPage(e, spread가격등급, ScreenId, current_row, page_no)
        page_no += 1
    End Sub
#End Region
#Region " 기록 / 등급자동추가 / 등급자동삭제 "
    ' 트리에서 고른 상품분류의 가격등급을 보여준다.
    Private Sub utree1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles utree1.AfterSelect
        If Not m_bDoEvents Then Exit Sub
        ' The node's Name becomes the category condition that the grid load and the append button
        ' use.
        Me.m_분류별가격등급.조건_상품분류코드 = e.Node.Name
        Call displaySpread가격등급()
    End Sub

    Private Sub spread가격등급_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread가격등급.LeaveCell
        If Not m_bDoEvents Then Exit Sub
        ' e.NewRow is the row being entered; if it is out of range the current record is kept and
        ' shown again.
        Call getValueSpread가격등급(e.NewRow)
        Call setValueDialogItems(Me.m_분류별가격등급)
    End Sub

    ' 추가는 고른 상품분류에 새 가격등급 자료를, 기록은 선택한 자료를 입력란의 값으로 기록한다.
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click, btnAppend.Click
        If Not m_bDoEvents Then Exit Sub
        Try
            ' One handler serves both buttons. The fields are copied into the current record
            ' first, and then the sender decides whether the save is a new grade or an update.
            Call getValueDialogItems(Me.m_분류별가격등급)
            If sender Is btnAppend Then
                ' ID 0 marks a new record, tied to the category last chosen in the tree or by the
                ' auto buttons.
                Me.m_분류별가격등급.ID = 0
                Me.m_분류별가격등급.상품분류코드 = Me.m_분류별가격등급.조건_상품분류코드
            ElseIf Me.m_분류별가격등급.ID = 0 Then
                Exit Sub
            End If
            ' After a successful save the grid reloads and the first row becomes current, not the
            ' row that was just written.
            If Me.m_분류별가격등급.write레코드() Then Call displaySpread가격등급()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' 고른 상품분류에 기본 가격등급을 모두 추가하거나(이미 있으면 그대로) 모두 삭제한다.
    Private Sub btn등급자동추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn등급자동추가.Click, btn등급자동삭제.Click
        If Not m_bDoEvents Then Exit Sub
        Try
            ' Nothing is added or deleted unless a category node is selected; the key of the first
            ' selected node is used as the category code.
            If utree1.SelectedNodes.Count = 0 Then
                MsgBox("상품분류를 선택하지 않았습니다." & vbCrLf & "먼저 상품분류를 선택하세요!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Dim str분류코드 As String = utree1.SelectedNodes(0).Key
            If sender Is btn등급자동삭제 Then
                Call Me.m_분류별가격등급.deleteAll레코드(str분류코드)
            ElseIf Not Me.m_분류별가격등급.exist레코드(str분류코드) Then
                Call Me.m_분류별가격등급.append가격등급(str분류코드)
            End If
            ' The category is stored as the condition so the reload shows the result for the
            ' category just changed.
            Me.m_분류별가격등급.조건_상품분류코드 = str분류코드
            Call displaySpread가격등급()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Try
            Select Case e.Tool.Key
                Case "추가" : Call process추가(CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool))
                Case "수정" : Call process수정(CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool))
                Case "조회" : Call process조회(CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool))
                ' Excel export and printing both work from the grid contents, so they reflect the
                ' current search and category.
                Case "엑셀파일로저장" : cls인쇄.save엑셀파일(spread가격등급, ScreenId)
                Case "미리보기"
                    PrintPreviewDialog1.Document = UltraPrintDocument1
                    PrintPreviewDialog1.ShowDialog()
                Case "인쇄"
                    PrintDialog1.Document = UltraPrintDocument1
                    ' The document prints only if the print dialog is confirmed; preview always
                    ' uses the same document and handlers.
                    If PrintDialog1.ShowDialog() = DialogResult.OK Then UltraPrintDocument1.Print()
                Case "닫기" : Me.Close()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region
#Region " 화면 Handling Event "
    Private Sub frm6171_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Events stay off until initForms finishes, so mode switching and grid setup during
            ' load trigger no row reloads.
            m_bDoEvents = False
            bFirstTime = True
            initForms()
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    Private Sub frm6171_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each activation refreshes the screen saver start time and the work status for this
        ' screen.
        g_작업환경.화면보호기_시작시간 = Now
        If bFirstTime Then
            bFirstTime = False
            ' The first load of tree and grid happens here instead of in Load; with no category
            ' selected yet, the grid uses whatever category condition the data object already
            ' holds.
            display상품분류()
            displaySpread가격등급()
        End If
        cls작업상태.update작업상태(ScreenId, "")
    End Sub
#End Region
End Class
