' Lists sales or purchase tax invoices in one spread grid, with their item lines in a second grid,
' and shapes the toolbar, menus and columns by user permissions, the sales/purchase choice and
' whether the electronic-document (EB) connector is switched on in the work environment. initFirst
' registers the shared instance, sets the default date range to the current quarter, calls
' initResult, applies mode-dependent enabling and creates the connector only when EB is on.
' initSpread sets each column's cell type and reads the saved column-visibility checkboxes through
' loadFormConfig before it uses them. saveFormConfig writes the same five keys that loadFormConfig
' reads.
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Imports System.Net.Mail
Imports System.Threading
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing.Printing

Partial Public Class ElectronicDocumentForm
    Inherits System.Windows.Forms.Form

#Region " 멤버변수 & 상수 정의 "

    ''' <summary>
    ''' Used as the window-title key, as the argument to cls공통.getScrId that gives the screen number
    ''' for permissions and config folders, and as the constructor argument of the two invoice
    ''' record objects.
    ''' </summary>
    Public Const ScreenId As String = "5210-세금계산서 발행 내역"
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean
    Public m_str검색어 As String
    Private m_bDoEvents As Boolean
    Private m_cls계산서발행대장 As New cls계산서발행대장(ScreenId)
    Private m_cls계산서품목 As New cls계산서품목리스트(ScreenId)
    ''' <summary>
    ''' Starts with an empty argument; setAuthority fills in the screen number and user id before it
    ''' reads the permission record.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")
    Private textcell As FarPoint.Win.Spread.CellType.TextCellType

    ''' <summary>
    ''' Shared across all instances, so it points at whichever form last ran initFirst.
    ''' </summary>
    Private Shared _instance As ElectronicDocumentForm

    ''' <summary>
    ''' Created only in initFirst and only when the EB flag is on; otherwise it stays Nothing.
    ''' </summary>
    Private _ebConnector As EB_CONNECTORLib.EB_Connector

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    ''' <summary>
    ''' The only one of these sizes that is not a constant, so it can be changed at run time.
    ''' </summary>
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
    Private _linePen As System.Drawing.Pen
    Private font1 As System.Drawing.Font
    Private font제목 As System.Drawing.Font
    Private font거래처 As System.Drawing.Font
    Private font자료타이틀 As System.Drawing.Font
    Private font자료 As System.Drawing.Font
    Private font자료2 As System.Drawing.Font
    Private font상호 As System.Drawing.Font
    Private font페이지 As System.Drawing.Font
    Private fontDemo As System.Drawing.Font
    Private brush As System.Drawing.SolidBrush
    Private lgBrush As System.Drawing.SolidBrush
    Private demoBrush As System.Drawing.SolidBrush

    Private components As System.ComponentModel.IContainer
    Private m_bFirstRun As Boolean = True

    Private IMPORT_ROW_사업자등록번호 As Integer
    Private IMPORT_ROW_상호 As Integer
    Private IMPORT_ROW_대표자명 As Integer
    Private IMPORT_COL_사업자등록번호 As Integer
    Private IMPORT_COL_상호 As Integer
    Private IMPORT_COL_대표자명 As Integer
    Private IMPORT_ROW_총건수 As Integer
    Private IMPORT_ROW_총합계금액 As Integer
    Private IMPORT_ROW_총공급가액 As Integer
    Private IMPORT_ROW_총세액 As Integer
    Private IMPORT_COL_총건수 As Integer
    Private IMPORT_COL_총합계금액 As Integer
    Private IMPORT_COL_총공급가액 As Integer
    Private IMPORT_COL_총세액 As Integer
    Private IMPORT_ROW_계산서 As Integer
    Private IMPORT_ROW_품목 As Integer
    Private strTitleList As String()

#End Region

#Region " 전자문서 상태 변경 Thread 타이머 "

    ''' <summary>
    ''' Shared, so one run flag and one thread reference exist for the process no matter how many
    ''' forms are open.
    ''' </summary>
    Private Shared m_bRunEBStatusCheckThread As Boolean = False
    Private Shared m_threadCheckEBStatus As System.Threading.Thread

#End Region

    Private Sub setToolTips()
        ToolTip1.SetToolTip(chk선택자료참조, "계산서 발행 및 등록 시 이미 발행된 계산서 중에서 마우스로 클릭한(선택한) 계산서의" & vbNewLine & "내용을 사용할 것인지에 대한 여부를 지정합니다.")
        ToolTip1.SetToolTip(chk거래처별집계, "계산서 발행 내역을 거래처별로 집계하여 합계금액을 표시합니다.")
        ToolTip1.SetToolTip(chk폐기된자료, "폐기된 자료를 검색합니다.")
    End Sub

    ''' <summary>
    ''' Touches only these four tools; issuance, receipt and registration tools are handled by
    ''' set구분환경설정.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarManager
            .Tools("폐기").SharedProps.Enabled = bVal
            .Tools("새로고치기").SharedProps.Enabled = bVal
            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("인쇄").SharedProps.Enabled = bVal
        End With
    End Sub

    ''' <summary>
    ''' Disables the four tools first, then enables each one by its permission, so a tool stays off
    ''' unless some permission turns it on. A user with only the view permission ends with just
    ''' 새로고치기 enabled. A deny permission or a missing record throws, and the caller must handle that
    ''' to stop the screen from opening.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드 = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                ElseIf .have폐기권한 = True Then
                    ToolbarManager.Tools("폐기").SharedProps.Enabled = True
                End If
                If .have조회권한 = True Then ToolbarManager.Tools("새로고치기").SharedProps.Enabled = True
                If .have인쇄권한 = True Then
                    ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarManager.Tools("인쇄").SharedProps.Enabled = True
                End If

                ' The all-rights permission runs last and re-enables all four tools, whatever the
                ' earlier checks did.
                If .have모든권한 = True Then enableAllButton(True)
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
    ''' <summary>
    ''' In the code here it only returns True; failures come out as exceptions rather than as False.
    ''' </summary>
    Public Function initFirst() As Boolean
        ' Set first so shared code can reach this form while the rest of the setup runs.
        _instance = Me
        cls공통.set윈도우제목(Me, ScreenId)

        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        ' Both pickers start at now, then the start date is moved back to the first day of the
        ' current quarter. On May 15, month 5 falls in 4..6, so the start becomes April 1 of the
        ' same year and the end stays May 15.
        dt종료일자.Value = System.DateTime.Now
        dt시작일자.Value = System.DateTime.Now

        Dim lMonth As Integer = System.DateTime.Now.Month
        If lMonth >= 1 And lMonth <= 3 Then
            ' The year comes from the picker value just set to now, formatted to four digits and
            ' parsed as "yyyy-01-01".
            dt시작일자.Value = System.DateTime.Parse(VB.Format(dt시작일자.Value.Year, "0000") & "-01-01")
        ElseIf lMonth >= 4 And lMonth <= 6 Then
            dt시작일자.Value = System.DateTime.Parse(VB.Format(dt시작일자.Value.Year, "0000") & "-04-01")
        ElseIf lMonth >= 7 And lMonth <= 9 Then
            dt시작일자.Value = System.DateTime.Parse(VB.Format(dt시작일자.Value.Year, "0000") & "-07-01")
        Else
            dt시작일자.Value = System.DateTime.Parse(VB.Format(dt시작일자.Value.Year, "0000") & "-10-01")
        End If

        ed검색어.Text = ""

        ' set구분환경설정 reads the invoice grid's row count in purchase mode, so it runs after
        ' initResult.
        initResult()

        set구분환경설정()

        ' The connector and the status-receive button follow the same EB flag, so the button is
        ' never shown without a connector.
        If g_작업환경.세금계산서_bEB사용여부 = True Then
            _ebConnector = New EB_CONNECTORLib.EB_Connector
        End If

        btn전자문서상태수신.Visible = g_작업환경.세금계산서_bEB사용여부

        Return True
    End Function

    ''' <summary>
    ''' Enables receive, accept, reject, resend and tax-office send by the EB flag combined with the
    ''' selected radio button. Sales mode turns on issue and cancel and labels column 18 as the
    ''' sales total. Purchase mode turns on registration and labels column 18 as the purchase total.
    ''' Column 18's colour comes from the matching voucher type.
    ''' </summary>
    Private Sub set구분환경설정()

        '계산서수신
        ToolbarManager.Tools("계산서수신").SharedProps.Enabled = g_작업환경.세금계산서_bEB사용여부
        '수신승인
        ToolbarManager.Tools("수신승인").SharedProps.Enabled = g_작업환경.세금계산서_bEB사용여부 And rb매입.Checked
        '수신거부
        ToolbarManager.Tools("수신거부").SharedProps.Enabled = g_작업환경.세금계산서_bEB사용여부 And rb매입.Checked

        '계산서수신
        pm매입계산서수신.Enabled = g_작업환경.세금계산서_bEB사용여부
        '수신승인
        pm수신승인.Enabled = g_작업환경.세금계산서_bEB사용여부 And rb매입.Checked
        '수신거부
        pm수신거부.Enabled = g_작업환경.세금계산서_bEB사용여부 And rb매입.Checked
        '이메일 재전송
        pm이메일재전송.Enabled = g_작업환경.세금계산서_bEB사용여부 And rb매출.Checked
        '국세청 전송요청
        pm국세청전송요청.Enabled = g_작업환경.세금계산서_bEB사용여부 And rb매출.Checked

        If rb매출.Checked = True Then
            '발행
            ToolbarManager.Tools("신규발행").SharedProps.Enabled = True
            '발행취소
            ToolbarManager.Tools("발행취소").SharedProps.Enabled = True
            '매입계산서등록
            ToolbarManager.Tools("매입계산서등록").SharedProps.Enabled = False

            spread세금계산서.ActiveSheet.Columns(18).Label = "매출합계금액"
            spread세금계산서.ActiveSheet.Columns(18).BackColor = cls전표.get전표배경색상(cls전표종류.매출)

            pm발행.Enabled = True
            pm발행취소.Enabled = True
        Else
            '발행
            ToolbarManager.Tools("신규발행").SharedProps.Enabled = False
            '발행취소
            ToolbarManager.Tools("발행취소").SharedProps.Enabled = False
            '매입계산서등록
            ToolbarManager.Tools("매입계산서등록").SharedProps.Enabled = True

            spread세금계산서.ActiveSheet.Columns(18).Label = "매입합계금액"
            spread세금계산서.ActiveSheet.Columns(18).BackColor = cls전표.get전표배경색상(cls전표종류.매입)

            With spread세금계산서.ActiveSheet
                ' This overrides the accept/reject enabling at the top. In purchase mode with EB
                ' on but zero rows, both tools end up disabled.
                If .RowCount > 0 Then
                    '수신승인
                    ToolbarManager.Tools("수신승인").SharedProps.Enabled = g_작업환경.세금계산서_bEB사용여부
                    '수신거부
                    ToolbarManager.Tools("수신거부").SharedProps.Enabled = g_작업환경.세금계산서_bEB사용여부
                Else
                    '수신승인
                    ToolbarManager.Tools("수신승인").SharedProps.Enabled = False
                    '수신거부
                    ToolbarManager.Tools("수신거부").SharedProps.Enabled = False
                End If
            End With

            pm발행.Enabled = False
            pm발행취소.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each key is read through checknull with "S" and then lowercased, so a stored "True" becomes
    ''' "true". Four boxes default to off and turn on only for "true". 주소 defaults to on and turns
    ''' off only for "false", so a missing or blank value keeps each default.
    ''' </summary>
    Private Sub loadFormConfig()

        Dim strValue As String

        chk행확장.Checked = False
        strValue = cls공통.checknull(cls환경설정.getConfigString폴더별("행확장", cls공통.getScrId(ScreenId)), "S").ToLower
        If strValue = "true" Then
            chk행확장.Checked = True
        End If

        chk책번호.Checked = False
        strValue = cls공통.checknull(cls환경설정.getConfigString폴더별("책번호", cls공통.getScrId(ScreenId)), "S").ToLower
        If strValue = "true" Then
            chk책번호.Checked = True
        End If

        chk거래처코드.Checked = False
        strValue = cls공통.checknull(cls환경설정.getConfigString폴더별("거래처코드", cls공통.getScrId(ScreenId)), "S").ToLower
        If strValue = "true" Then
            chk거래처코드.Checked = True
        End If

        ' The address column is shown unless it has been explicitly saved as off, unlike the other
        ' four options.
        chk주소.Checked = True
        strValue = cls공통.checknull(cls환경설정.getConfigString폴더별("주소", cls공통.getScrId(ScreenId)), "S").ToLower
        If strValue = "false" Then
            chk주소.Checked = False
        End If

        chk메모.Checked = False
        strValue = cls공통.checknull(cls환경설정.getConfigString폴더별("메모", cls공통.getScrId(ScreenId)), "S").ToLower
        If strValue = "true" Then
            chk메모.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the checkbox states under the same keys and screen folder that loadFormConfig reads.
    ''' Because the read side lowercases the text, the casing of the stored Boolean text does not
    ''' matter.
    ''' </summary>
    Private Sub saveFormConfig()
        '그리드 보이는 설정 값
        cls환경설정.setConfigString폴더별("행확장", chk행확장.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("책번호", chk책번호.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("거래처코드", chk거래처코드.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("주소", chk주소.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("메모", chk메모.Checked, cls공통.getScrId(ScreenId))
    End Sub

    ''' <summary>
    ''' Aggregation by customer hides the detail columns 8, 9, 10 and 11 and shows the total in
    ''' column 18; turning it off does the reverse. Column 10 also needs the book-number box. With
    ''' aggregation on and 책번호 checked, column 10 is still hidden.
    ''' </summary>
    Private Sub setVisibleColumns집계()
        With spread세금계산서.ActiveSheet
            .Columns(8).Visible = Not chk거래처별집계.Checked
            .Columns(9).Visible = Not chk거래처별집계.Checked
            .Columns(10).Visible = Not chk거래처별집계.Checked And chk책번호.Checked
            .Columns(11).Visible = Not chk거래처별집계.Checked
            .Columns(18).Visible = chk거래처별집계.Checked
        End With
    End Sub

    ''' <summary>
    ''' Gives every column a locked, sortable, centre-aligned text type, then overrides selected
    ''' columns with checkbox or number types. It hides column 4 outright and ties columns 5-7, 27
    ''' and 28 to the EB flag. The loop covers columns 0 to 28, so the sheet is expected to have at
    ''' least 29 columns.
    ''' </summary>
    Private Function initSpread() As Boolean
        Dim checkcell As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim i As Int32

        ' 숫자
        Dim numcell As FarPoint.Win.Spread.CellType.NumberCellType
        '계산서 수량 숫자설정
        Dim numcell_qty As FarPoint.Win.Spread.CellType.NumberCellType
        '계산서 단가 숫자설정
        Dim numcell_price As FarPoint.Win.Spread.CellType.NumberCellType
        Dim textcell As FarPoint.Win.Spread.CellType.TextCellType

        numcell = New FarPoint.Win.Spread.CellType.NumberCellType()
        cls공통.setNumCellValue(numcell, 0)

        '계산서 수량
        numcell_qty = New FarPoint.Win.Spread.CellType.NumberCellType()
        cls공통.setNumCellValue_qty(numcell_qty, 0)

        '계산서 단가
        numcell_price = New FarPoint.Win.Spread.CellType.NumberCellType()
        cls공통.setNumCellValue_price(numcell_price, 0)

        ' Check 박스
        checkcell = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        ' Two-state checkboxes, so a cell is only checked or unchecked, never indeterminate.
        checkcell.ThreeState = False

        ' 텍스트  및  날짜
        textcell = New FarPoint.Win.Spread.CellType.TextCellType()

        spread세금계산서.ActiveSheet.RowHeader.DefaultStyle.CellType = textcell
        spread품목.ActiveSheet.RowHeader.DefaultStyle.CellType = textcell

        With spread세금계산서
            ' Clears any existing rows before the columns are configured.
            .ActiveSheet.RowCount = 0
            With .ActiveSheet
                For i = 0 To 28
                    .Columns(i).Locked = True
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).SortIndicator = Model.SortIndicator.None
                    .Columns(i).CellType = textcell
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next
                .Columns(0).CellType = checkcell
                .Columns(2).CellType = checkcell
                .Columns(3).CellType = checkcell
                .Columns(4).CellType = checkcell
                .Columns(0).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(2).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(3).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center
                .Columns(9).CellType = numcell
                .Columns(18).CellType = numcell
                .Columns(19).CellType = numcell
                .Columns(20).CellType = numcell
                .Columns(21).CellType = numcell
                .Columns(26).CellType = numcell
                .Columns(4).Visible = False
                ' Must run before the next lines, which read the checkboxes it sets, and before
                ' setVisibleColumns집계, which reads chk책번호.
                loadFormConfig()
                .Columns(10).Visible = chk책번호.Checked
                .Columns(12).Visible = chk거래처코드.Checked
                .Columns(16).Visible = chk주소.Checked
                .Columns(17).Visible = chk메모.Checked
                .Columns(5).Visible = g_작업환경.세금계산서_bEB사용여부
                .Columns(6).Visible = g_작업환경.세금계산서_bEB사용여부
                .Columns(7).Visible = g_작업환경.세금계산서_bEB사용여부
                .Columns(27).Visible = g_작업환경.세금계산서_bEB사용여부
                .Columns(28).Visible = g_작업환경.세금계산서_bEB사용여부

                ' Runs last, so with aggregation on it hides column 10 again even if the
                ' book-number box made it visible just above.
                setVisibleColumns집계()
            End With
        End With

        cls공통.spread키재정의(spread세금계산서, False)

        With spread품목
            ' The item grid is cleared and restyled with the environment's spread colours; its
            ' columns 0 to 6 are locked text, with quantity, price and two amount columns
            ' overridden to numbers.
            .ActiveSheet.RowCount = 0
            With .ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = System.Drawing.Color.White
                For i = 0 To 6
                    .Columns(i).Locked = True
                    .Columns(i).AllowAutoSort = True
                    .Columns(i).SortIndicator = Model.SortIndicator.None
                    .Columns(i).CellType = textcell
                    .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
                Next
                .Columns(2).CellType = numcell_qty
                .Columns(3).CellType = numcell_price
                .Columns(4).CellType = numcell
                .Columns(5).CellType = numcell
            End With
        End With

        cls공통.spread키재정의(spread품목, False)

        Return True
    End Function


#Region " Windows 폼 디자이너에서 생성한 코드 "

    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents spread품목_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents spread품목 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grp합계 As System.Windows.Forms.GroupBox
    Friend WithEvents StatusPanel As System.Windows.Forms.StatusBar
    Friend WithEvents chk선택자료참조 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ed메모 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox
    Friend WithEvents rb매입 As System.Windows.Forms.RadioButton
    Friend WithEvents rb매출 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed합계세액 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chk메모 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ed합계공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chk행확장 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chk폐기된자료 As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _frm5210_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents _frm5210_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents chk주소 As System.Windows.Forms.CheckBox
    Friend WithEvents _frm5210_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents spread세금계산서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents _frm5210_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents spread세금계산서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents chk거래처별집계 As Infragistics.Win.UltraWinEditors.UltraCheckEditor

#End Region

End Class
