' Shows customer credit balances in two spread grids: a detailed per-customer sheet and a summary
' sheet, with search filters and a permission-gated toolbar. Start-up runs through initForm, which
' checks permissions first, wires the print events, fills the filter controls, restores the saved
' column choices, formats both grids and clears the inputs. The column checkboxes are stored per
' screen through cls환경설정, keyed by the id that cls공통.getScrId derives from ScreenId. The checkbox
' states then drive which grid columns are visible. Printing hands each page to
' cls인쇄.printSpreadPage, with the row and page counters kept in form fields between pages.
Partial Public Class BalanceReceivableForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    Private components As System.ComponentModel.IContainer

    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents StatusMessageBar As System.Windows.Forms.StatusBar
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents timerFirstTime As System.Windows.Forms.Timer
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents spread외상잔액_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread거래처외상잔액_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents pm거래처원장조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm기초잔액수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem

    Friend WithEvents chk대표자 As System.Windows.Forms.CheckBox
    Friend WithEvents cb거래처구분 As System.Windows.Forms.ComboBox
    Friend WithEvents chk외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상매입 As System.Windows.Forms.CheckBox
    Friend WithEvents spread거래처외상잔액 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk카드외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread외상잔액 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ToolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents dt기준일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk잔액기준 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기초잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk여신한도 As System.Windows.Forms.CheckBox
    Friend WithEvents chk상호 As System.Windows.Forms.CheckBox
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents chk수금예정액 As System.Windows.Forms.CheckBox
    Friend WithEvents ed여신한도일수기본값 As System.Windows.Forms.TextBox
    Friend WithEvents cb영업담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents chk담당자별합계 As System.Windows.Forms.CheckBox
    Friend WithEvents chk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents chk담당자 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사업장포함 As System.Windows.Forms.CheckBox
    Friend WithEvents cb검색항목 As System.Windows.Forms.ComboBox
#End Region

#Region "스프레드 초기화"

    ''' <summary>
    ''' Reads ten per-screen settings, one per column checkbox, and passes each to
    ''' cls공통.setTrueFalse with its checkbox. Each key string must match the one used in
    ''' saveFormConfig, or a saved choice is not found again. For example, "카드외상열표시" pairs with
    ''' chk카드외상매출 in both methods.
    ''' </summary>
    Private Sub loadFormConfig()
        cls공통.setTrueFalse(chk상호, cls환경설정.getConfigString폴더별("상호열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk거래처코드, cls환경설정.getConfigString폴더별("거래처코드열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk대표자, cls환경설정.getConfigString폴더별("대표자열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk담당자, cls환경설정.getConfigString폴더별("담당자열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk기초잔액, cls환경설정.getConfigString폴더별("기초잔액열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk외상매출, cls환경설정.getConfigString폴더별("외상매출열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk카드외상매출, cls환경설정.getConfigString폴더별("카드외상열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk외상매입, cls환경설정.getConfigString폴더별("외상매입열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk여신한도, cls환경설정.getConfigString폴더별("여신한도열표시", cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk수금예정액, cls환경설정.getConfigString폴더별("수금예정액열표시", cls공통.getScrId(ScreenId)))
    End Sub

    ''' <summary>
    ''' Writes the same ten keys. CStr of a Boolean gives the text "True" or "False", and that text
    ''' is what loadFormConfig later reads back.
    ''' </summary>
    Private Sub saveFormConfig()
        cls환경설정.setConfigString폴더별("상호열표시", CStr(chk상호.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("거래처코드열표시", CStr(chk거래처코드.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("대표자열표시", CStr(chk대표자.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("담당자열표시", CStr(chk담당자.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("기초잔액열표시", CStr(chk기초잔액.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("외상매출열표시", CStr(chk외상매출.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("카드외상열표시", CStr(chk카드외상매출.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("외상매입열표시", CStr(chk외상매입.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("여신한도열표시", CStr(chk여신한도.Checked), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("수금예정액열표시", CStr(chk수금예정액.Checked), cls공통.getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' Column indexes here must match the sheet layout used in initSpreadTitle. One checkbox can
    ''' drive several columns: 대표자 drives 5–6, 담당자 8–9, 기초잔액 10–13 and 여신한도 19–20. Columns 0, 1, 3,
    ''' 7, 17 and 21–23 are not touched, so they keep their current visibility.
    ''' </summary>
    Private Sub setSpreadColumnVisible()
        With Me.spread거래처외상잔액.ActiveSheet
            .Columns(2).Visible = chk상호.Checked
            .Columns(4).Visible = chk거래처코드.Checked
            .Columns(5).Visible = chk대표자.Checked
            .Columns(6).Visible = chk대표자.Checked
            .Columns(8).Visible = chk담당자.Checked
            .Columns(9).Visible = chk담당자.Checked
            .Columns(10).Visible = chk기초잔액.Checked
            .Columns(11).Visible = chk기초잔액.Checked
            .Columns(12).Visible = chk기초잔액.Checked
            .Columns(13).Visible = chk기초잔액.Checked
            .Columns(14).Visible = chk외상매출.Checked
            .Columns(15).Visible = chk카드외상매출.Checked
            .Columns(16).Visible = chk외상매입.Checked
            .Columns(19).Visible = chk여신한도.Checked
            .Columns(20).Visible = chk여신한도.Checked
            .Columns(18).Visible = chk수금예정액.Checked
        End With
    End Sub

    ''' <summary>
    ''' Checking chk담당자별합계 sets bVisible to False, which hides the per-customer columns 1, 2, 4–9
    ''' and 21–23 whatever their own checkboxes say. Example: with 담당자별합계 unchecked and 상호
    ''' unchecked, column 2 is hidden; with 담당자별합계 checked, column 2 is hidden even if 상호 is
    ''' checked. The amount columns 10–20 are left as setSpreadColumnVisible set them.
    ''' </summary>
    Private Sub setSpreadColumnVisible2()
        Dim bVisible As Boolean
        bVisible = Not (chk담당자별합계.Checked)
        With Me.spread거래처외상잔액.ActiveSheet
            .Columns(1).Visible = bVisible
            .Columns(2).Visible = bVisible And chk상호.Checked
            .Columns(4).Visible = bVisible And chk거래처코드.Checked
            .Columns(5).Visible = bVisible And chk대표자.Checked
            .Columns(6).Visible = bVisible And chk대표자.Checked
            .Columns(7).Visible = bVisible
            .Columns(8).Visible = bVisible And chk담당자.Checked
            .Columns(9).Visible = bVisible And chk담당자.Checked

            .Columns(21).Visible = bVisible
            .Columns(22).Visible = bVisible
            .Columns(23).Visible = bVisible

        End With
    End Sub

    Private Function initSpreadTitle() As Boolean

        Dim iCnt As Integer

        Dim typeText As New FarPoint.Win.Spread.CellType.TextCellType
        ' Each cell-type instance here is shared by many columns on both sheets. Changing a
        ' property on one instance therefore changes every column that uses it.
        Dim typeNum999_999_999_999 As New FarPoint.Win.Spread.CellType.NumberCellType
        cls공통.setNumCellValue(typeNum999_999_999_999, 0)

        Dim typeNum999_999 As New FarPoint.Win.Spread.CellType.NumberCellType
        typeNum999_999.DecimalPlaces = 0


        ' Row headers on both sheets use the text type, so they show the header value as plain
        ' text.
        Me.spread거래처외상잔액.ActiveSheet.RowHeader.DefaultStyle.CellType = typeText
        Me.spread외상잔액.ActiveSheet.RowHeader.DefaultStyle.CellType = typeText

        With Me.spread거래처외상잔액.ActiveSheet
            '색 지정
            .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White
            ' The loop needs the sheet to have at least 24 columns (0–23). Every column is made
            ' read-only text and sortable, with the sort arrow hidden. The lines after it then
            ' switch amount columns 10–19 to the number type and column 20 to the zero-decimal
            ' type.
            For iCnt = 0 To 23
                .Columns(iCnt).Locked = True
                .Columns(iCnt).AllowAutoSort = True
                .Columns(iCnt).Resizable = True
                .Columns(iCnt).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(iCnt).ShowSortIndicator = False
                .Columns(iCnt).CellType = typeText
                .Columns(iCnt).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(10).CellType = typeNum999_999_999_999
            .Columns(11).CellType = typeNum999_999_999_999
            .Columns(12).CellType = typeNum999_999_999_999
            .Columns(14).CellType = typeNum999_999_999_999
            .Columns(15).CellType = typeNum999_999_999_999
            .Columns(16).CellType = typeNum999_999_999_999
            .Columns(13).CellType = typeNum999_999_999_999
            .Columns(17).CellType = typeNum999_999_999_999
            .Columns(18).CellType = typeNum999_999_999_999
            .Columns(19).CellType = typeNum999_999_999_999
            .Columns(20).CellType = typeNum999_999
        End With

        ' Visibility is applied here, after loadFormConfig has set the checkboxes in initFirst, so
        ' the saved column choices show on the first display.
        setSpreadColumnVisible()
        cls공통.spread키재정의(Me.spread거래처외상잔액, False)

        '외상잔액(요약) 스프레드 색지정
        With Me.spread외상잔액.ActiveSheet
            '색 지정
            .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White
            ' On the summary sheet, columns 0–8 are first set to locked text. Then columns 0, 2
            ' and 4 get the zero-decimal type and columns 1, 3 and 5–7 the other number type, so
            ' column 8 stays text.
            For iCnt = 0 To 8
                .Columns(iCnt).Locked = True
                .Columns(iCnt).CellType = typeText
                .Columns(iCnt).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            .Columns(0).CellType = typeNum999_999
            .Columns(1).CellType = typeNum999_999_999_999
            .Columns(2).CellType = typeNum999_999
            .Columns(3).CellType = typeNum999_999_999_999
            .Columns(4).CellType = typeNum999_999
            .Columns(5).CellType = typeNum999_999_999_999
            .Columns(6).CellType = typeNum999_999_999_999
            .Columns(7).CellType = typeNum999_999_999_999
        End With
        cls공통.spread키재정의(Me.spread외상잔액, False)

        ' Returns True whenever it runs to the end; a failure inside it comes out as an exception
        ' rather than a False result.
        Return True

    End Function


#End Region

#Region "폼로드 및 초기화"

    ''' <summary>
    ''' Serves as the window title, the key for the permission lookup and (through getScrId) the
    ''' config folder, and is passed to the page printer. Changing this text changes which saved
    ''' settings and permission records are found.
    ''' </summary>
    Public Const ScreenId As String = "5300-거래처 외상잔액"
    Public strFieldsArray() As String
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean
    Protected m_bDoEvents As Boolean

    Dim m_사용권한 As New cls사용권한(ScreenId)
    Dim m_기초잔액 As New cls누계금액
    Dim m_현재잔액 As New cls누계금액
    Dim m_cls거래처원장 As New cls거래처원장(ScreenId)

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private FSIZE_자료 As Single
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50

    Private base_x As Integer
    Private base_y As Integer
    ''' <summary>
    ''' Row position passed to cls인쇄.printSpreadPage on each page. It is reset, with page_no, in
    ''' pd1_BeginPrint.
    ''' </summary>
    Private current_row As Integer
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private page_no As Integer

    Private pen As System.Drawing.Pen
    Private font1 As System.Drawing.Font
    Private font제목 As System.Drawing.Font
    Private font거래처 As System.Drawing.Font
    Private font자료타이틀 As System.Drawing.Font
    Private font자료 As System.Drawing.Font
    Private font상호 As System.Drawing.Font
    Private font페이지 As System.Drawing.Font
    Private fontDemo As System.Drawing.Font
    Private brush As System.Drawing.SolidBrush
    Private lgBrush As System.Drawing.SolidBrush
    Private demoBrush As System.Drawing.SolidBrush

    Private m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Only attaches help text. The 수금예정액 tip uses a 7-day example, which matches the "7" that
    ''' initDialogItems puts into ed여신한도일수기본값.
    ''' </summary>
    Private Sub setToolTip()

        '상호
        ToolTip1.SetToolTip(chk상호, "사업자 상호의 표시여부를 지정합니다.")
        '거래처코드
        ToolTip1.SetToolTip(chk거래처코드, "거래처코드의 표시여부 지정합니다.")
        '대표자
        ToolTip1.SetToolTip(chk대표자, "사업자 대표자명의 표시여부를 지정합니다.")
        '기초잔액
        ToolTip1.SetToolTip(chk기초잔액, "기초 외상잔액의 표시여부를 지정합니다.")
        '외상매출
        ToolTip1.SetToolTip(chk외상매출, "외상매출금의 표시여부를 지정합니다.")
        '카드외상매출
        ToolTip1.SetToolTip(chk카드외상매출, "카드외상매출금의 표시여부를 지정합니다.")
        '외상매입
        ToolTip1.SetToolTip(chk외상매입, "외상매입금의 표시여부를 지정합니다.")
        '수금예정액
        ToolTip1.SetToolTip(chk수금예정액, "수금예정금액의 표시여부를 지정합니다." & vbCrLf & vbCrLf & "수금예정금액은 우측의 기본 여신한도일수를 기준으로 계산됩니다." & vbCrLf & "여신한도일수가 7일이면 외상잔액 중에서 7일이 초과되어 수금해야할" & vbCrLf & "금액이 표시됩니다.")
        '여신한도
        ToolTip1.SetToolTip(chk여신한도, "여신한도금액의 표시여부를 지정합니다.")

        '잔액기준
        ToolTip1.SetToolTip(chk잔액기준, "외상구분을 구별하는데 사용됩니다." & vbCrLf & _
                                       "이것을 체크하면 외상잔액을 기준으로 외상구분을 검사하며," & vbCrLf & _
                                       "체크하지 않으면 외상매출금잔액 및 외상매입금잔액을 별도로" & vbCrLf & _
                                       "검사하여 외상구분을 식별합니다.")


        '거래처구분
        ToolTip1.SetToolTip(cb거래처구분, "좌측의 <잔액기준>이 체크되어 있으면 거래처의 외상잔액(외상매출금-외상매입금)" & vbCrLf & _
                                         "기준으로 외상잔액 > 0 이면 [외상매출처], 외상잔액 < 0 이면 [외상매입처]로 구분됩니다." & vbCrLf & _
                                         "<잔액기준>이 체크되어 있지 않으면 외상매출금잔액 및 외상매입금잔액을 별도로" & vbCrLf & _
                                         "구분하여 외상매출금잔액 <> 0 이면 [외상매출처], 외상매입금잔액 <> 0 이면 [외상매입처]로" & vbCrLf & _
                                         "식별됩니다.")

        '기준일자
        ToolTip1.SetToolTip(dt기준일자, "외상잔액의 기준일자입니다." & vbCrLf & _
                                        "체크박스를 체크한 후 과거일자를 지정하면 지정된 일자의 외상잔액을 검색합니다." & vbCrLf & _
                                        "체크박스가 체크되어있지 않으면 현재의(최종거래일) 외상잔액을 검색합니다.")
        '검색어
        ToolTip1.SetToolTip(ed검색어, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오." & vbCrLf & vbCrLf & "검색대상 항목은 거래처코드, 거래처명, 상호 및 대표자명입니다.")
        '여신한도일수기본값
        ToolTip1.SetToolTip(ed여신한도일수기본값, "수금예정금액을 계산하기 위한 여신한도일수입니다." & vbCrLf & "이 값은 거래처에 여신한도일수가 지정되지 않은 경우에만" & vbCrLf & "적용됩니다.")

        '거래처별요약에 사업장표시 
        ToolTip1.SetToolTip(chk사업장포함, "사업장 포함여부를 지정합니다." & vbCrLf & "이 항목을 체크하면 거래처외상잔액 목록에 사업장이 포함되며 외상잔액합계에도 포함됩니다.")

    End Sub

    ''' <summary>
    ''' Runs before initSpreadTitle in initForm. The checkbox states loaded here are what
    ''' setSpreadColumnVisible reads when the grids are formatted.
    ''' </summary>
    Private Sub initFirst()

        cls공통.set윈도우제목(Me, ScreenId)
        Me.BackColor = Common.g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = Common.g_작업환경.검색조건_배경색상

        ' The advanced panel starts shown or hidden to match the initial state of chk고급.
        Me.pnl고급.Visible = Me.chk고급.Checked

        '환경설정값 읽기
        Call loadFormConfig()

        ' "전체" is added at index 0 before the employee list is loaded, so SelectedIndex 0 selects
        ' the all-staff entry. Clearing first keeps a repeated call from adding duplicates.
        cb영업담당자.Items.Clear()
        cb영업담당자.Items.Add("전체")
        cls직원마스터.load직원목록(ScreenId, cb영업담당자)
        cb영업담당자.SelectedIndex = 0

        '거래처구분 콤보박스 설정
        With Me.cb거래처구분
            .Items.Clear()

            ' Each item is display text and a cls거래처구분 value joined by "=". The Text assigned
            ' below is built the same way as the third item, so it matches that "전체" entry.
            .Items.Add("외상매입처" & "=" & cls거래처구분.매입처)
            .Items.Add("외상매출처" & "=" & cls거래처구분.매출처)
            .Items.Add("전체" & "=" & cls거래처구분.매입매출처)
            .Text = "전체" & "=" & cls거래처구분.매입매출처

        End With

        Me.dt기준일자.Value = Common.g_작업환경.작업일자
        ' With ShowCheckBox on and Checked False, the picker holds the work date but starts
        ' unchecked. Its tooltip says this state searches the current balance rather than a past
        ' date.
        Me.dt기준일자.ShowCheckBox = True
        Me.dt기준일자.Checked = False
        Me.dt기준일자.Enabled = True
        Me.dt기준일자.Refresh()

        'ToolTip 설정
        Call setToolTip()

        ' Needs cb검색항목 to already hold at least one item; on an empty list, setting index 0 throws
        ' ArgumentOutOfRangeException.
        Me.cb검색항목.SelectedIndex = 0

    End Sub

    '다이어로그의 값 초기화 
    Private Sub initDialogItems()

        Me.ed검색어.Text = ""
        ' Default credit-limit days are stored as text. Per the tooltip, this value is used only
        ' for customers without their own setting.
        Me.ed여신한도일수기본값.Text = "7"


        Dim i As Integer
        Dim j As Integer
        ' Clears the text of every summary cell. If the sheet has zero rows, neither loop runs.
        For i = 0 To Me.spread외상잔액.ActiveSheet.RowCount - 1
            For j = 0 To Me.spread외상잔액.ActiveSheet.ColumnCount - 1
                Me.spread외상잔액.ActiveSheet.Cells(i, j).Text = ""
            Next
        Next
    End Sub


    '버튼 전체 비활성화
    Private Sub enableAllButton(ByVal bVal As Boolean)
        ' Switches the same six tools that setAuthority grants one by one, so both methods must
        ' stay in step when a tool is added.
        Me.ToolbarManager.Tools("거래처원장조회").SharedProps.Enabled = bVal
        Me.ToolbarManager.Tools("기초잔액수정").SharedProps.Enabled = bVal
        Me.ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        Me.ToolbarManager.Tools("인쇄").SharedProps.Enabled = bVal
        Me.ToolbarManager.Tools("기초잔액집계").SharedProps.Enabled = bVal
        Me.ToolbarManager.Tools("현잔액집계").SharedProps.Enabled = bVal
    End Sub

    '사용권한 체크
    Private Sub setAuthority()


        ' Everything starts disabled, so only the tools a permission grants end up enabled.
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = Common.g_작업환경.작업자아이디

            ' A missing permission record fails the same way as an explicit denial. The exception
            ' stops initForm before any other set-up runs.
            If .read사용권한레코드 = True Then
                ' A deny flag wins over any grant flags, because the exception is raised before
                ' they are checked.
                If .have거부권한 = True Then
                    Throw (New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오."))
                End If

                If .have조회권한 Then Me.ToolbarManager.Tools("거래처원장조회").SharedProps.Enabled = True
                ' Print permission also enables saving to an Excel file.
                If .have인쇄권한 Then
                    Me.ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Me.ToolbarManager.Tools("인쇄").SharedProps.Enabled = True
                End If
                ' Permission to register opening balances enables three tools: editing the opening
                ' balance and the two balance-summing tools.
                If .have기초잔액등록 Then
                    Me.ToolbarManager.Tools("기초잔액수정").SharedProps.Enabled = True
                    Me.ToolbarManager.Tools("기초잔액집계").SharedProps.Enabled = True
                    Me.ToolbarManager.Tools("현잔액집계").SharedProps.Enabled = True
                End If

                ' Checked last, so full permission re-enables all six tools whatever the earlier
                ' flags did.
                If .have모든권한 Then Call enableAllButton(True)
            Else
                Throw (New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오."))
            End If
        End With

    End Sub


    Private Sub initFirst1()

        ' Must run only once per form: a second call would add each handler again, and every print
        ' event would then run its handler twice.
        With Me.UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings

        End With


    End Sub


    '최초 로딩시에 실행한다. 
    Private Function initForm() As Boolean

        Dim bResult As Boolean = True

        Me.Text = ScreenId

        ' Permission checking comes first, so a denied user gets the exception before the grids or
        ' filters are built.
        Call setAuthority()
        Call initFirst1()
        Call initFirst()

        bResult = Me.initSpreadTitle
        If bResult = False Then Return False

        Call initDialogItems()

        Return bResult

    End Function

#End Region


#Region " 인쇄 "
    ''' <summary>
    ''' Resets the counters at the start of every print job, so a reprint or preview starts again
    ''' from page 1 and row 0.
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
        ' Whether another page follows is decided by the return value of printSpreadPage. page_no
        ' is raised only after the page is drawn. Example: a three-page job calls it with page_no
        ' 1, 2 and 3 and leaves page_no at 4.
        e.HasMorePages = cls인쇄.printSpreadPage(e, spread거래처외상잔액, ScreenId, current_row, page_no)
        page_no += 1
    End Sub
#End Region
End Class
