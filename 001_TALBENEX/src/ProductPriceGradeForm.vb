' Edits per-product price grade records through a product-category tree (utree1), a product grid
' (spread상품), a grade grid (spread가격등급) and a detail panel holding the base item, ratio, amount
' and display flags. initForms is the entry point: initFirst applies permissions, grid setup,
' colours and first values; initFirst1 wires the print events; initDialogItems resets the panel;
' then the toolbar mode named by m_str작업종류 is started. Before the tree or grade grid is reloaded,
' get검색조건 copies the search box into the query objects. The hidden ID column of a grade row leads
' getValueSpread가격등급 to read that record into m_상품별가격등급, which setValueDialogItems then copies
' into the controls, while getValueDialogItems copies the controls back into an object.
Imports TALBENEX.DatabaseManager

Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinListBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Printing
Imports Infragistics.Shared
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Partial Public Class ProductPriceGradeForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents cb기준항목 As System.Windows.Forms.ComboBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents schk전품목 As System.Windows.Forms.CheckBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents schk품목표시 As System.Windows.Forms.CheckBox
    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents schk재고유무 As System.Windows.Forms.CheckBox
    Friend WithEvents sed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents tp자료속성 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents utree1 As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents btn등급자동추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed비율 As System.Windows.Forms.TextBox
    Friend WithEvents ed금액 As System.Windows.Forms.TextBox
    Friend WithEvents btn등급자동삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ichk재고표시 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents ichk매입가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents ichk가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents ichk가격변동표시 As System.Windows.Forms.CheckBox
    Friend WithEvents spread상품_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ichk품목표시 As System.Windows.Forms.CheckBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents spread상품 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents chk항목초기화 As System.Windows.Forms.CheckBox
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents chk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents ed수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents pnl기록 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents DetailTabs As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents spread가격등급 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread가격등급_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chk재고표시 As System.Windows.Forms.CheckBox
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chk가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk가격변동표시 As System.Windows.Forms.CheckBox
    Friend WithEvents chk품목표시 As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents chk매입가격표시 As System.Windows.Forms.CheckBox
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents Label42 As System.Windows.Forms.Label

    ''' <summary>
    ''' Used as the window title, as the key given to each data class, and, through cls공통.getScrId,
    ''' as the source of the screen number for the permission lookup.
    ''' </summary>
    Public Const ScreenId As String = "6172-상품별 가격등급 관리"

    ' 호출자 ID
    Public m_strCallerID As String

    Public m_b오류발생 As Boolean

    ''' <summary>
    ''' initForms compares this with the cls작업종류 constants to pick the starting toolbar mode; a
    ''' value matching none of them starts no mode.
    ''' </summary>
    Public m_str작업종류 As String

    ''' <summary>
    ''' initFirstDialogItems copies this into the search box, so a caller can open the form already
    ''' filtered by a grade name.
    ''' </summary>
    Public m_str가격등급명 As String

    ''' <summary>
    ''' Built with an empty string; setAuthority fills in the screen number and user id before
    ''' reading the permission record.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    Private m_가격등급 As New cls상품가격등급(ScreenId)

    Private m_분류별가격등급 As New cls상품분류별가격등급(ScreenId)

    ''' <summary>
    ''' Holds both the grade search conditions and the current grade record; each grid load
    ''' overwrites it with row 0 of the result or with initAll defaults.
    ''' </summary>
    Private m_상품별가격등급 As New cls상품별가격등급(ScreenId)

    Private m_상품분류 As New cls상품분류(ScreenId)

    Private m_bDoEvents As Boolean

    Private m_dlgStatus As New ProgressForm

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

    Private components As System.ComponentModel.IContainer

    Private bFirstTime As Boolean = True

    ''' <summary>
    ''' Makes both grids read-only and sortable: columns 0 to 15 of the grade grid and columns 0 to
    ''' 7 of the product grid. Either grid must have at least that many columns, or the index error
    ''' lands in the Catch and the rest of the setup is skipped.
    ''' </summary>
    Private Sub initSpread가격등급()
        Try
            Dim tb As TextCellType = New TextCellType
            Dim nb As NumberCellType = New NumberCellType
            cls공통.setNumCellValue(nb, 0)

            Dim str매출형태() As String = {"매입가격", "도매가격", "소매가격", _
                                            "매출가격1", "매출가격2", "매출가격3", "매출가격4", "매출가격5", _
                                            "매출가격6", "매출가격7", "매출가격8", "매출가격9", "매출가격10"}
            Dim cb_매출형태 As ComboBoxCellType = New ComboBoxCellType
            cb_매출형태.Items = str매출형태

            Dim v As SheetView
            Dim cnt As Integer

            v = Me.spread가격등급.ActiveSheet
            For cnt = 0 To 15
                v.Columns(cnt).Locked = True
                v.Columns(cnt).AllowAutoSort = True
                v.Columns(cnt).VerticalAlignment = CellVerticalAlignment.Center
            Next
            ' Column 3 shows the price type chosen from these 13 fixed names, in the order listed
            ' above.
            v.Columns(3).CellType = cb_매출형태
            ' Column 15 holds the record ID that getValueSpread가격등급 reads, so it stays in the
            ' sheet but is hidden.
            v.Columns(15).Visible = False
            v = Nothing
            cls공통.spread키재정의(Me.spread가격등급, False)

            ' 상품
            v = Me.spread상품.ActiveSheet
            For cnt = 0 To 7
                v.Columns(cnt).Locked = True
                v.Columns(cnt).AllowAutoSort = True
                v.Columns(cnt).VerticalAlignment = CellVerticalAlignment.Center
            Next
            v = Nothing
            cls공통.spread키재정의(Me.spread상품, False)
        Catch e As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", e, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the first-open state: search text from the caller, input mode from the work
    ''' environment, an empty count and an empty grade grid.
    ''' </summary>
    Private Sub initFirstDialogItems()
        Me.sed검색어.Text = Me.m_str가격등급명

        If g_작업환경.b한글IME Then
            Me.sed검색어.ImeMode = ImeMode.Hangul
        Else
            Me.sed검색어.ImeMode = ImeMode.Alpha
        End If

        Me.sed자료개수.Text() = ""

        Me.spread가격등급.ActiveSheet.RowCount = 0

        Me.chk사용여부.Checked = True

        Me.chk항목초기화.Checked = g_작업환경.b가격등급_신규추가시_항목초기화여부
    End Sub

    ''' <summary>
    ''' Resets the detail panel to defaults: base item 매입가격, blank ratio and amount, every display
    ''' flag and 사용여부 checked, and empty audit fields. initForms calls it after initFirst and before
    ''' any mode handler runs.
    ''' </summary>
    Private Sub initDialogItems()
        cb기준항목.Text() = "매입가격"
        ed비율.Text = ""
        ed금액.Text = ""
        chk재고표시.Checked = True
        chk매입가격표시.Checked = True
        chk가격표시.Checked = True
        chk가격변동표시.Checked = True
        chk품목표시.Checked = True
        chk사용여부.Checked = True
        ed등록자.Text = ""
        ed등록일시.Text = ""
        ed수정자.Text = ""
        ed수정일시.Text = ""
    End Sub

    ''' <summary>
    ''' Copies the same trimmed search text into all three query objects. The grade queries ask only
    ''' for 사용 records with an empty search field and 자료개수 0; the category query uses 상품분류단계 0.
    ''' </summary>
    Private Sub get검색조건()
        ' 분류별가격정보
        Me.m_분류별가격등급.조건_검색필드 = ""
        Me.m_분류별가격등급.조건_검색어 = Trim(Me.sed검색어.Text)
        Me.m_분류별가격등급.조건_사용여부 = cls사용여부.사용
        Me.m_분류별가격등급.조건_자료개수 = 0

        ' 상품별가격정보
        Me.m_상품별가격등급.조건_검색필드 = ""
        Me.m_상품별가격등급.조건_검색어 = Trim(Me.sed검색어.Text)
        Me.m_상품별가격등급.조건_사용여부 = cls사용여부.사용
        Me.m_상품별가격등급.조건_자료개수 = 0

        Me.m_상품분류.조건_상품분류단계 = 0
        Me.m_상품분류.조건_상품분류명 = Trim(Me.sed검색어.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds the search conditions, fills utree1 from m_분류별가격등급 and shows its result count with
    ''' thousands separators, so 1234 is shown as "1,234". The result is True on every path.
    ''' </summary>
    Private Function display상품분류() _
        As Boolean

        Dim ret As Boolean = True

        get검색조건()

        Me.m_분류별가격등급.loadTree상품분류(Me.utree1, Me.ImageList1, 0, False)

        Me.sed자료개수.Text = Format(Me.m_분류별가격등급.결과_자료개수, "#,##0")

        Return ret
    End Function

    ''' <summary>
    ''' Copies the three product search checkboxes into m_상품별가격등급, then loads the products of the
    ''' given category code into spread상품 and returns that loader's result.
    ''' </summary>
    Private Function display상품(ByVal str분류코드 As String) As Boolean

        With Me.m_상품별가격등급
            .조건_전품목 = Me.schk전품목.Checked
            .조건_재고유무 = Me.schk재고유무.Checked
            .조건_품목표시 = Me.schk품목표시.Checked
        End With

        Return Me.m_상품별가격등급.loadSpread상품(str분류코드, Me.spread상품)
    End Function

    ''' <summary>
    ''' Sets both 상품코드 and 조건_상품코드 to the same code before loading, so the grid filter and the
    ''' record key agree. The detail panel then shows row 0 when the grid has rows; otherwise it
    ''' shows initAll defaults.
    ''' </summary>
    Private Sub display가격등급(ByVal str상품코드 As String)

        Try
            With Me.m_상품별가격등급
                .상품코드 = str상품코드
                .조건_상품코드 = str상품코드
                .loadSpread(Me.spread가격등급)
            End With


            If (Me.spread가격등급.ActiveSheet.RowCount > 0) Then
                getValueSpread가격등급(0)
            Else
                Me.m_상품별가격등급.initAll()
            End If

            setValueDialogItems(Me.m_상품별가격등급)
        Catch e As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", e.ToString, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike display가격등급, this does not set the product code. get검색조건 leaves 조건_상품코드 unchanged, so
    ''' a code set by an earlier display가격등급 call stays in the query object. The result is whatever
    ''' loadSpread returned.
    ''' </summary>
    Private Function displaySpread가격등급() As Boolean

        get검색조건()

        displaySpread가격등급 = Me.m_상품별가격등급.loadSpread(Me.spread가격등급)

        If (Me.spread가격등급.ActiveSheet.RowCount > 0) Then
            getValueSpread가격등급(0)
        Else
            Me.m_상품별가격등급.initAll()
        End If

        setValueDialogItems(Me.m_상품별가격등급)
    End Function
    ''' <summary>
    ''' Loads the grade of the given row into m_상품별가격등급. A row at or past RowCount returns at once
    ''' and leaves the object as it was.
    ''' </summary>
    Private Sub getValueSpread가격등급(ByVal row As Integer)

        With Me.spread가격등급.ActiveSheet
            If (row >= .RowCount) Then Return
        End With

        ' The ID comes from hidden column 15. Its text goes through checknull with "L" before CLng
        ' converts it.
        Me.m_상품별가격등급.ID = CLng(cls공통.checknull(Me.spread가격등급.ActiveSheet.Cells(row, 15).Text, "L"))

        Me.m_상품별가격등급.read레코드("", 0)
    End Sub

    Private Sub setToolTips()
        Me.ToolsManager.Tools("추가").SharedProps.ToolTipText = "신규 사업장를 추가합니다."
        Me.ToolsManager.Tools("수정").SharedProps.ToolTipText = "선택한 가격등급를 수정합니다."
        Me.ToolsManager.Tools("조회").SharedProps.ToolTipText = "선택한 가격등급를 조회합니다."
        Me.ToolsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 가격등급를 폐기합니다. 폐기된 자료는 복원이 가능합니다."
        Me.ToolsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        Me.ToolTip1.SetToolTip(Me.sed검색어, clsToolTip.MSG_검색어)
        Me.ToolTip1.SetToolTip(Me.btn검색, clsToolTip.MSG_검색)
    End Sub

    ''' <summary>
    ''' Turns all five toolbar tools on or off together.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        Me.ToolsManager.Tools("추가").SharedProps.Enabled = bVal
        Me.ToolsManager.Tools("수정").SharedProps.Enabled = bVal
        Me.ToolsManager.Tools("조회").SharedProps.Enabled = bVal
        Me.ToolsManager.Tools("폐기").SharedProps.Enabled = bVal
        Me.ToolsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Starts with every tool disabled and enables only the rights the user holds. For example, a
    ''' user holding only 조회 gets only the 조회 tool. If no permission record is read, everything
    ''' stays disabled. have모든권한 enables all five tools.
    ''' </summary>
    Private Sub setAuthority()

        setToolTips()

        enableAllButton(False)

        With Me.m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If (.read사용권한레코드()) Then
                If (.have거부권한()) Then
                    ' Nothing in this form catches this exception, so it leaves initFirst and
                    ' initForms and stops the form setup.
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If (.have추가권한()) Then
                    Me.ToolsManager.Tools("추가").SharedProps.Enabled = True
                End If
                If (.have수정권한()) Then
                    Me.ToolsManager.Tools("수정").SharedProps.Enabled = True
                End If
                If (.have폐기권한()) Then
                    Me.ToolsManager.Tools("폐기").SharedProps.Enabled = True
                End If
                If (.have조회권한()) Then
                    Me.ToolsManager.Tools("조회").SharedProps.Enabled = True
                End If
                If (.have인쇄권한()) Then
                    Me.ToolsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                End If
                If (.have모든권한()) Then
                    enableAllButton(True)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Takes the window, search panel and both tab page colours from the work environment.
    ''' </summary>
    Private Sub set윈도우배경색()
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.tp기본정보.BackColor() = g_작업환경.윈도우_배경색상
        Me.tp자료속성.BackColor() = g_작업환경.윈도우_배경색상
    End Sub

    ''' <summary>
    ''' The order matters: the title is set first, and setAuthority can throw before the grids,
    ''' colours and first values are set.
    ''' </summary>
    Private Sub initFirst()

        Me.Text = ScreenId

        setAuthority()

        ' 가격등급
        initSpread가격등급()

        ' 윈도우 배경색
        set윈도우배경색()

        initFirstDialogItems()
    End Sub

    ''' <summary>
    ''' Each call adds another set of event subscriptions, so a second call would make each print
    ''' handler run twice for each event.
    ''' </summary>
    Private Sub initFirst1()
        With Me.UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub

    ''' <summary>
    ''' Returns True whenever it returns; an exception from setAuthority leaves the method instead.
    ''' The matching toolbar button is checked before its process handler runs, and in the add and
    ''' edit modes focus moves to the ratio box.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True

        initFirst()

        initFirst1()

        initDialogItems()

        ' 작업구분
        Dim btn As StateButtonTool

        Select Case Me.m_str작업종류
            Case cls작업종류.추가
                btn = CType(ToolsManager.Tools("추가"), StateButtonTool)
                btn.Checked = True
                process추가(CType(ToolsManager.Tools("추가"), StateButtonTool))
                Me.ed비율.Focus()

            Case cls작업종류.수정
                btn = CType(ToolsManager.Tools("수정"), StateButtonTool)
                btn.Checked = True
                process수정(CType(ToolsManager.Tools("수정"), StateButtonTool))
                Me.ed비율.Focus()

            Case cls작업종류.조회
                btn = CType(ToolsManager.Tools("조회"), StateButtonTool)
                btn.Checked = True
                process조회(CType(ToolsManager.Tools("조회"), StateButtonTool))
        End Select
    End Function

    ''' <summary>
    ''' Fills the passed object from the panel. The combo text is mapped back to a base-item value,
    ''' the ratio and amount pass through checknull with "S", and each checkbox becomes a string
    ''' through getStr10.
    ''' </summary>
    Private Sub getValueDialogItems(ByVal 상품별가격등급 As cls상품별가격등급)
        With 상품별가격등급
            .기준항목 = cls상품가격등급기준항목.get기준항목(Trim(cb기준항목.Text))
            .비율 = cls공통.checknull(Me.ed비율.Text, "S")
            .금액 = cls공통.checknull(Me.ed금액.Text, "S")
            .재고표시여부 = cls공통.getStr10(Me.chk재고표시.Checked)
            .매입가격표시여부 = cls공통.getStr10(Me.chk매입가격표시.Checked)
            .가격표시여부 = cls공통.getStr10(Me.chk가격표시.Checked)
            .가격변동표시여부 = cls공통.getStr10(Me.chk가격변동표시.Checked)
            .품목표시여부 = cls공통.getStr10(Me.chk품목표시.Checked)
            .사용여부 = cls공통.getStr10(Me.chk사용여부.Checked)
        End With
    End Sub

    ''' <summary>
    ''' Copies the record into the panel, doing the opposite of getValueDialogItems. The object is
    ''' passed ByRef but only read here.
    ''' </summary>
    Private Sub setValueDialogItems(ByRef 상품별가격등급 As cls상품별가격등급)
        cb기준항목.Text = cls상품가격등급기준항목.get기준항목명칭(상품별가격등급.기준항목)
        Me.ed비율.Text = 상품별가격등급.비율
        Me.ed금액.Text = 상품별가격등급.금액
        cls공통.setTrueFalse(Me.chk재고표시, 상품별가격등급.재고표시여부)
        cls공통.setTrueFalse(Me.chk매입가격표시, 상품별가격등급.매입가격표시여부)
        cls공통.setTrueFalse(Me.chk가격표시, 상품별가격등급.가격표시여부)
        cls공통.setTrueFalse(Me.chk가격변동표시, 상품별가격등급.가격변동표시여부)
        cls공통.setTrueFalse(Me.chk품목표시, 상품별가격등급.품목표시여부)
        cls공통.setTrueFalse(Me.chk사용여부, 상품별가격등급.사용여부)

        ' The audit fields appear only when the date's year is not 1 and the name is not empty. An
        ' unset DateTime has year 1, so a record without registration data shows both fields
        ' blank.
        If ((상품별가격등급.등록일시.Year <> 1) And (상품별가격등급.등록자 <> "")) Then
            Me.ed등록자.Text = 상품별가격등급.등록자
            Me.ed등록일시.Text = cls공통.getStrDateFull(상품별가격등급.등록일시, False)
        Else
            Me.ed등록자.Text = ""
            Me.ed등록일시.Text = ""
        End If

        If ((상품별가격등급.수정일시.Year <> 1) And (상품별가격등급.수정자 <> "")) Then
            Me.ed수정자.Text = 상품별가격등급.수정자
            Me.ed수정일시.Text = cls공통.getStrDateFull(상품별가격등급.수정일시, False)
        Else
            Me.ed수정자.Text = ""
            Me.ed수정일시.Text = ""
        End If
    End Sub
End Class
