' Shows a register of tangible fixed assets in a spread grid, filtered by account class, account
' subject and keyword, and lets the user open a row's voucher, follow the selected row in a detail
' panel, save the grid as an Excel file or print it. On Load, initForms sets up the combos,
' toolbar permissions, grid columns and detail fields, and then the first search runs; an
' exception from initForms closes the form. The single m_유형자산관리대장 object carries the shared state.
' Search conditions are written into it before loading, a selected row is read into it and then
' copied to the panel, and printing takes its page header from it. m_bDoEvents stays False until
' loading ends, so the toolbar, button, key and cell handlers ignore events raised while the form
' is being filled. Printing keeps its row and page position in form fields between PrintPage
' events; BeginPrint resets them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Printing
Imports Infragistics.Win.UltraWinToolbars
Imports TALBENEX.DatabaseManager

Public Class AssetLedgerForm
    Inherits System.Windows.Forms.Form

    'ScreenId는 이 화면에서 권한관리를 위해서 사용된다.
    Public Const ScreenId = "3110-" & "유형자산 관리대장"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True just before the form closes itself after a failed Load, so the caller can tell
    ''' that the form ended on an error.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Gate for every event handler below. It is False while Load runs initForms and the first
    ''' search, and True only after both finish without an exception.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Shared carrier between the grid, the detail panel, the search and printing; each step
    ''' overwrites whichever fields it handles.
    ''' </summary>
    Private m_유형자산관리대장 As New cls유형자산관리대장

    'Report에 사용하는 변수들
    '출력시 Font설정
    Private Const FSIZE_제목 = 5
    ''' <summary>
    ''' The report sizes are millimetres, because every report font below is created with
    ''' GraphicsUnit.Millimeter.
    ''' </summary>
    Private Const FSIZE_거래처 = 3.3
    Private Const FSIZE_자료타이틀 = 3.3
    ''' <summary>
    ''' Not a constant: BeginPrint replaces it with the user's report font size, and PrintPage also
    ''' uses it to set the row height data_step.
    ''' </summary>
    Private FSIZE_자료 As Single = 3.2
    Private Const FSIZE_상호 = 4
    Private Const FSIZE_페이지 = 4
    Private font제목 As New System.Drawing.Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New System.Drawing.Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New System.Drawing.Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Left empty until BeginPrint builds it from the working environment's font settings; each
    ''' print run disposes the previous instance first.
    ''' </summary>
    Private font자료 As System.Drawing.Font
    Private font상호 As New System.Drawing.Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New System.Drawing.Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private brush As New SolidBrush(Color.Black)

    '출력시 사용하는 변수
    Private base_x As Integer = 0
    ''' <summary>
    ''' Printing state shared across PrintPage calls; all values are in the units returned by
    ''' mm2unit.
    ''' </summary>
    Private base_y As Integer = 0
    ''' <summary>
    ''' Index of the first grid row not yet printed. The next PrintPage call resumes from this row.
    ''' </summary>
    Private current_row As Integer = 0
    ''' <summary>
    ''' Top and bottom of the data area, fixed on each page after the column titles are drawn.
    ''' </summary>
    Private start_y As Integer
    Private end_y As Integer
    ''' <summary>
    ''' Vertical distance between printed data rows: the data font size plus 0.5 mm.
    ''' </summary>
    Private data_step As Integer
    ''' <summary>
    ''' Number printed in the footer. It starts at 1 in BeginPrint and goes up after each page that
    ''' has data.
    ''' </summary>
    Private page_no As Integer = 0

    ''' <summary>
    ''' Lets the Activated handler do its first-activation work once only.
    ''' </summary>
    Private m_bFirstRun As Boolean = True


    ''' <summary>
    ''' setAuthority uses this twice: first to switch off all six permission-controlled tools, then
    ''' to switch them all on for a full-rights user. The 전표조회, 전표수정 and 닫기 tools are not touched
    ''' here.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        '------------------------------------------------------------------------------------
        'Function   : enableAllButton()
        '
        'Description: 버튼 사용가능여부
        '
        'Parameters : bVal:사용가능여부
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

        ToolbarsManager.Tools("구입").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("처분").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Reads the permission record for this screen number and the current worker and enables tools
    ''' per right. It throws when no record can be read or the record has the deny right. The
    ''' exception travels through initFirst and initForms to Load, which closes the form.
    ''' </summary>
    Private Sub setAuthority()
        '------------------------------------------------------------------------------------
        'Function   : setAuthority()
        '
        'Description: 권한설정
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Dim 권한 As cls사용권한

        ' Everything starts disabled, so only the rights found in the record turn tools back on.
        Call enableAllButton(False)

        권한 = Me.m_사용권한

        권한.화면번호 = cls공통.getScrId(ScreenId)
        권한.사용자아이디 = g_작업환경.작업자아이디

        ' The deny right is tested before any grant. A user who has both deny and other rights is
        ' still refused.
        If 권한.read사용권한레코드() Then
            If 권한.have거부권한 Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If

            ' Add right enables purchase; edit right enables disposal and modify; discard right
            ' enables discard; print right enables both Excel export and printing.
            If 권한.have추가권한 Then
                ToolbarsManager.Tools("구입").SharedProps.Enabled = True
            End If
            If 권한.have수정권한 Then
                ToolbarsManager.Tools("처분").SharedProps.Enabled = True
                ToolbarsManager.Tools("수정").SharedProps.Enabled = True
            End If
            If 권한.have폐기권한 Then
                ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
            End If
            If 권한.have인쇄권한 Then
                ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
            End If
            ' The full-rights flag overrides the individual flags checked above and enables all
            ' six tools.
            If 권한.have모든권한 Then
                '다 허용한다.
                Call enableAllButton(True)
            End If

        Else
            ' Having no readable permission record is treated the same as being refused.
            Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
        End If

        권한 = Nothing
    End Sub

    ''' <summary>
    ''' setAuthority runs right after the title is set, so a refused user gets an exception before
    ''' any combo is loaded. Both the search pair and the detail-panel pair load account classes
    ''' with the argument "15" and then the subjects of the selected class. The search subject combo
    ''' also gets a catch-all first entry, while the panel subject combo is left with no text.
    ''' </summary>
    Private Sub initFirst()
        '------------------------------------------------------------------------------------
        'Function   : initFirst()
        '
        'Description: 초기설정
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

        Call cls공통.set윈도우제목(Me, ScreenId)
        Call setAuthority()

        scb계정분류.Items.Clear()
        Call cls계정대분류.load계정대분류(scb계정분류, "15")
        ' Index 0 is selected before Text is read on the next lines. Items are "name=code" text,
        ' and getSplitValue with index 1 takes the code part, the same form setItems builds.
        scb계정분류.SelectedIndex = 0

        '계정분류가 결정되면 계정과목을 셋팅한다.
        scb계정과목.Items.Clear()
        ' Added before the real subjects, so index 0 selected below is the catch-all entry.
        scb계정과목.Items.Add("전체=")
        Call cls계정과목.load계정과목By계정분류(cls공통.getSplitValue(scb계정분류.Text, 1), scb계정과목)
        scb계정과목.SelectedIndex = 0

        ed검색어.Text = ""

        ' The totals stay blank until a search succeeds and set검색결과 fills them.
        ed합계잔존가.Text = ""
        ed자료개수.Text = ""

        ' The purchase date defaults to the worker's current working date.
        dt구입일자.Value = g_작업환경.작업일자
        ed전표번호.Text = ""
        cb처리종류.Text = ""

        cb계정분류.Items.Clear()
        Call cls계정대분류.load계정대분류(cb계정분류, "15")
        cb계정분류.SelectedIndex = 0
        '계정분류가 결정되면 계정과목을 셋팅한다.
        cb계정과목.Items.Clear()
        Call cls계정과목.load계정과목By계정분류(cls공통.getSplitValue(cb계정분류.Text, 1), cb계정과목)
        ' Clearing the text leaves the panel subject unselected even though the list is filled.
        cb계정과목.Text = ""

        ' These two buttons start disabled; nothing shown here enables them again.
        btn추가.Enabled = False
        btn기록.Enabled = False
    End Sub

    ''' <summary>
    ''' Empties the grid and sets each of the 18 columns, 0 to 17, to locked, text, sortable and
    ''' vertically centred. After that, selected columns are switched to numeric types. Columns 1
    ''' and 15 show whole numbers, column 6 uses the quantity format, columns 7, 8 and 13 use the
    ''' amount format, and columns 9 and 10 show one decimal.
    ''' </summary>
    Private Sub initSpreadFirst()
        '------------------------------------------------------------------------------------
        'Function   : initSpreadFirst()
        '
        'Description: 스프레드 초기설정
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Dim colCounter As Integer
        Dim pobjctl금액 As FarPoint.Win.Spread.CellType.NumberCellType, pobjctl비율 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim pobjctl수량 As FarPoint.Win.Spread.CellType.NumberCellType, pobjctl거리 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim pobjctl문자형셀 As New FarPoint.Win.Spread.CellType.TextCellType

        pobjctl금액 = New FarPoint.Win.Spread.CellType.NumberCellType
        Call cls공통.setNumCellValue(pobjctl금액, 0)

        pobjctl비율 = New FarPoint.Win.Spread.CellType.NumberCellType
        pobjctl비율.DecimalPlaces = 1

        pobjctl수량 = New FarPoint.Win.Spread.CellType.NumberCellType
        Call cls공통.setNumCellValue_qty(pobjctl수량, 0)

        pobjctl거리 = New FarPoint.Win.Spread.CellType.NumberCellType
        pobjctl거리.DecimalPlaces = 0

        '스프레드 기본 속성 설정
        Dim cell타입_문자 As New FarPoint.Win.Spread.CellType.TextCellType
        ' Row headers use a text cell type, so they show their text as is and not as a number.
        spread비유동자산.ActiveSheet.RowHeader.DefaultStyle.CellType = cell타입_문자

        ' Zero rows, so nothing is shown until the first search fills the grid.
        spread비유동자산.ActiveSheet.RowCount = 0

        ' Locked cells cannot be edited in place; changes to a row go through the detail panel,
        ' not the grid.
        For colCounter = 0 To 17
            '열잠금
            spread비유동자산.ActiveSheet.Columns(colCounter).Locked = True
            '문자열 타입
            spread비유동자산.ActiveSheet.Columns(colCounter).CellType = pobjctl문자형셀
            spread비유동자산.ActiveSheet.Columns(colCounter).AllowAutoSort = True
            spread비유동자산.ActiveSheet.Columns(colCounter).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

        Next colCounter

        With m_유형자산관리대장
            ' These assignments replace the shared text cell type set in the loop, so they must
            ' come after it.
            spread비유동자산.ActiveSheet.Columns(1).CellType = pobjctl거리
            spread비유동자산.ActiveSheet.Columns(6).CellType = pobjctl수량
            '금액
            spread비유동자산.ActiveSheet.Columns(7).CellType = pobjctl금액
            '금액
            spread비유동자산.ActiveSheet.Columns(8).CellType = pobjctl금액
            spread비유동자산.ActiveSheet.Columns(9).CellType = pobjctl비율
            spread비유동자산.ActiveSheet.Columns(10).CellType = pobjctl비율
            spread비유동자산.ActiveSheet.Columns(13).CellType = pobjctl금액
            spread비유동자산.ActiveSheet.Columns(15).CellType = pobjctl거리
        End With


        'Spread에서 키재정의
        Call cls공통.spread키재정의(spread비유동자산, False)

    End Sub

    ''' <summary>
    ''' Clears only the item fields of the detail panel. The purchase date, voucher number,
    ''' processing kind and account combos keep their values.
    ''' </summary>
    Private Sub initItems()
        '------------------------------------------------------------------------------------
        'Function   : initItems()
        '
        'Description: 아이템 초기화
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

        ed관리번호.Text = ""
        ed명칭.Text = ""
        ed수량.Text = ""
        ed구입원가.Text = ""
        ed잔존가액.Text = ""
        ed내용연한.Text = ""
        ed감가상각률.Text = ""
        ed비고.Text = ""
        chk처분여부.Checked = False
        ed처분금액.Text = ""
        ed처분일자.Text = ""
        ed처분전표번호.Text = ""
        chk폐기여부.Checked = False
    End Sub

    ''' <summary>
    ''' The order matters: initFirst may throw on missing permission before the grid is set up, and
    ''' the grid columns are typed before any search fills them.
    ''' </summary>
    Public Sub initForms()
        '------------------------------------------------------------------------------------
        'Function   : initForms()
        '
        'Description: 화면 초기화
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Call initFirst()
        Call initSpreadFirst()
        Call initItems()
    End Sub

    ''' <summary>
    ''' The search conditions (account class, subject and keyword) are read into m_유형자산관리대장
    ''' before loading. On an exception bret stays False, and the detail panel is cleared.
    ''' </summary>
    Private Sub process검색()
        '------------------------------------------------------------------------------------
        'Function   : process검색()
        '
        'Description: 검색
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Dim bret As Boolean = False

        Try
            ' Each user action in this form resets the screen-saver start time, as the mouse-move
            ' and activation handlers do.
            g_작업환경.화면보호기_시작시간 = DateTime.Now
            '검색을 실행한다.
            Call get검색조건()
            ' A True result means the grid was filled. Only then are the count and total shown and
            ' the grid focused.
            bret = m_유형자산관리대장.loadSpread비유동자산(ScreenId, spread비유동자산)
            If bret = True Then
                Call set검색결과()
                spread비유동자산.Focus()
            End If
        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try

        If Not bret Then
            Call initItems()
        End If

    End Sub

    ''' <summary>
    ''' The count uses thousands separators, for example 1234 becomes "1,234". The remaining-value
    ''' total goes through the program's shared amount format.
    ''' </summary>
    Private Sub set검색결과()
        '------------------------------------------------------------------------------------
        'Function   : set검색결과()
        '
        'Description: 검색결과 설정
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        With m_유형자산관리대장
            ed자료개수.Text = Format(.자료개수, "#,##0")
            ed합계잔존가.Text = cls작업환경.format_internal(.합계잔존가)
        End With

    End Sub

    ''' <summary>
    ''' Must run before loadSpread비유동자산, which takes its conditions from these fields. Each combo
    ''' value is cut down to the code after "=".
    ''' </summary>
    Private Sub get검색조건()
        '------------------------------------------------------------------------------------
        'Function   : get검색조건()
        '
        'Description: 검색조건
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        With m_유형자산관리대장
            .검색_계정분류 = cls공통.getSplitValue(Trim(scb계정분류.Text), 1)
            .검색_계정코드 = cls공통.getSplitValue(Trim(scb계정과목.Text), 1)
            .검색어 = Trim(ed검색어.Text)

        End With
    End Sub

    ''' <summary>
    ''' Copies the detail panel into the shared object. Blank numeric fields pass through checknull,
    ''' and the disposal fields get fixed defaults unless the disposal box is checked. process인쇄
    ''' calls this before printing, so the printed account header follows the panel's account
    ''' combos.
    ''' </summary>
    Private Sub getItems()
        '------------------------------------------------------------------------------------
        'Function   : getItems()
        '
        'Description: 아이템
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Dim str처분일자 As String
        With m_유형자산관리대장
            .구입일자 = dt구입일자.Value
            ' checknull with "N" or "D" turns the raw text into a number, so a blank field does
            ' not reach the object as an empty string.
            .전표번호 = cls공통.checknull(ed전표번호.Text, "N")
            .계정분류 = cls공통.getSplitValue(Trim(cb계정분류.Text), 1)
            .계정코드 = cls공통.getSplitValue(Trim(cb계정과목.Text), 1)
            .관리번호 = Trim(ed관리번호.Text)
            .명칭 = Trim(ed명칭.Text)
            .수량 = cls공통.checknull(ed수량.Text, "D")
            .구입원가 = cls공통.checknull(ed구입원가.Text, "D")
            .잔존가액 = cls공통.checknull(ed잔존가액.Text, "D")
            ' Parsed through Double first, so text such as "5.0" is accepted. CInt then rounds
            ' half to even, so "2.5" becomes 2 and "3.5" becomes 4.
            .내용연한 = CInt(CDbl(cls공통.checknull(ed내용연한.Text, "D")))
            .감가상각률 = cls공통.checknull(ed감가상각률.Text, "D")
            .비고 = Trim(ed비고.Text)
            ' Defaults for an asset not disposed: flag "N", amount 0, date 0001-01-01 and voucher
            ' 0. These are the same blank values getValuespread비유동자산 uses for empty cells.
            .처분여부 = "N"
            .처분금액 = 0
            .처분일자 = Date.Parse("0001-01-01")
            .처분전표번호 = 0

            If Me.chk처분여부.Checked Then
                .처분여부 = "Y"
                .처분금액 = CDbl(cls공통.checknull(ed처분금액.Text, "D"))
                str처분일자 = Trim(ed처분일자.Text)
                ' A blank disposal date falls back to the working date. ToShortDateString and
                ' Date.Parse both use the current culture, so the text parses back to the same
                ' date.
                If str처분일자 = "" Then
                    str처분일자 = g_작업환경.작업일자.ToShortDateString()
                End If
                .처분일자 = Date.Parse(str처분일자)
                .처분전표번호 = cls공통.checknull(ed처분전표번호.Text, "N")
            End If

            ' Only "Y" or "N" is stored, taken from the checkbox.
            .폐기여부 = "N"
            If Me.chk폐기여부.Checked Then
                .폐기여부 = "Y"
            End If

        End With
    End Sub

    ''' <summary>
    ''' Copies the shared object into the detail panel. The processing kind shows "처분" for a
    ''' disposed asset and "구입" otherwise. The account combos are given "name=code" text so that
    ''' getItems can split the code back out. The disposal amount box is editable only for a
    ''' disposed asset.
    ''' </summary>
    Private Sub setItems()
        '------------------------------------------------------------------------------------
        'Function   : setItems()
        '
        'Description: 아이템 설정
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        With m_유형자산관리대장

            dt구입일자.Value = .구입일자

            ed전표번호.Text = ""
            ' Voucher number 0 means no voucher, so the field stays blank and does not show "0".
            If .전표번호 <> 0 Then ed전표번호.Text = .전표번호
            cb처리종류.Text = "구입"
            If .처분여부 = "Y" Then
                cb처리종류.Text = "처분"
            End If

            cb계정분류.Text = .계정분류명 & "=" & .계정분류
            cb계정과목.Text = .계정명 & "=" & .계정코드

            ed관리번호.Text = .관리번호
            ed명칭.Text = .명칭
            ed수량.Text = cls작업환경.format_internal_qty(.수량)
            ed구입원가.Text = cls작업환경.format_internal(.구입원가)
            ed잔존가액.Text = cls작업환경.format_internal(.잔존가액)
            ' Service life and depreciation rate are shown as plain numbers, without the amount
            ' formatting used for cost and remaining value.
            ed내용연한.Text = .내용연한
            ed감가상각률.Text = .감가상각률
            ed비고.Text = .비고

            ' Everything to do with disposal is reset first. Without this, the values of a
            ' previously shown disposed row would remain when a row without disposal is selected.
            chk처분여부.Checked = False
            ed처분금액.ReadOnly = True
            ed처분일자.Text = ""
            ed처분전표번호.Text = ""

            If .처분여부 = "Y" Then
                Me.chk처분여부.Checked = True
                ed처분금액.ReadOnly = False
                ed처분일자.Text = .처분일자.ToShortDateString()
                ed처분전표번호.Text = .처분전표번호
            End If

            chk폐기여부.Checked = False
            ' Only the exact text "Y" checks the box; any other value leaves it unchecked.
            If .폐기여부 = "Y" Then
                Me.chk폐기여부.Checked = True
            End If

        End With
    End Sub


    ''' <summary>
    ''' Reads the given row into m_유형자산관리대장, its columns as cls유형자산관리대장's COL_ indexes name
    ''' them. 전표종류 and 계정과목 are held as name=code.
    ''' </summary>
    Private Sub getValuespread비유동자산(ByVal row As Integer)
        '------------------------------------------------------------------------------------
        'Function   : getValuespread비유동자산()
        '
        'Description: Value of Spread 비유동자산
        '
        'Parameters : row - 행
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Dim str거래일자 As String


        ' A row at or past the end, for example an empty grid, sets the voucher number to 0 and
        ' leaves the other fields as they were. call전표작업 reads 0 as nothing to open.
        If row >= spread비유동자산.ActiveSheet.RowCount Then
            m_유형자산관리대장.전표번호 = 0
            Exit Sub
        End If

        With spread비유동자산.ActiveSheet
            ' Column 0 holds the purchase date. A blank cell becomes 0001-01-01, so Date.Parse is
            ' not given empty text.
            str거래일자 = Trim(.Cells(row, 0).Text)
            If str거래일자 = "" Then
                str거래일자 = "0001-01-01"
            End If
            m_유형자산관리대장.구입일자 = Date.Parse(str거래일자)
            m_유형자산관리대장.전표번호 = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_전표번호).Text, "N")
            ' A single cell holds both name and code, so it is split twice: index 0 gives the name
            ' and index 1 gives the code.
            m_유형자산관리대장.전표종류명 = cls공통.getSplitValue(Trim(.Cells(row, cls유형자산관리대장.COL_전표종류).Text), 0)
            m_유형자산관리대장.전표종류 = cls공통.getSplitValue(Trim(.Cells(row, cls유형자산관리대장.COL_전표종류).Text), 1)
            m_유형자산관리대장.계정명 = cls공통.getSplitValue(Trim(.Cells(row, cls유형자산관리대장.COL_계정과목).Text), 0)
            m_유형자산관리대장.계정코드 = cls공통.getSplitValue(Trim(.Cells(row, cls유형자산관리대장.COL_계정과목).Text), 1)
            m_유형자산관리대장.관리번호 = Trim(.Cells(row, cls유형자산관리대장.COL_관리번호).Text)
            m_유형자산관리대장.명칭 = Trim(.Cells(row, cls유형자산관리대장.COL_명칭).Text)
            m_유형자산관리대장.수량 = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_수량).Text, "D")
            m_유형자산관리대장.구입원가 = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_구입원가).Text, "D")
            m_유형자산관리대장.잔존가액 = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_잔존가액).Text, "D")
            m_유형자산관리대장.내용연한 = CInt(CDbl(cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_내용연한).Text, "D")))
            m_유형자산관리대장.감가상각률 = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_상각률).Text, "D")
            ' The flag is stored as the raw cell text. setItems compares it with "Y" to decide the
            ' panel state.
            m_유형자산관리대장.처분여부 = Trim(.Cells(row, cls유형자산관리대장.COL_처분여부).Text)
            m_유형자산관리대장.비고 = Trim(.Cells(row, cls유형자산관리대장.COL_비고).Text)
            m_유형자산관리대장.처분금액 = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_처분금액).Text, "D")
            str거래일자 = Trim(.Cells(row, cls유형자산관리대장.COL_처분일자).Text)
            If str거래일자 = "" Then
                str거래일자 = "0001-01-01"
            End If
            m_유형자산관리대장.처분일자 = Date.Parse(str거래일자)
            m_유형자산관리대장.처분전표번호 = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_처분전표).Text, "N")
            m_유형자산관리대장.폐기여부 = Trim(.Cells(row, cls유형자산관리대장.COL_폐기여부).Text)
            ' The row's ID is read last. getItems does not set it, so it stays as this read left
            ' it until another row is read.
            m_유형자산관리대장.ID = cls공통.checknull(.Cells(row, cls유형자산관리대장.COL_ID).Text, "N")
        End With

    End Sub

    ''' <summary>
    ''' Reads the active row and opens the voucher screen that matches its voucher type as a modal
    ''' dialog, passing the date, number, type, work kind and this screen's number. Rows without a
    ''' voucher, and the transfer and AS in/out/exchange types, open nothing. An unknown type throws
    ''' to the caller's handler.
    ''' </summary>
    Private Sub call전표작업(ByVal str작업종류 As String)
        '------------------------------------------------------------------------------------
        'Function   : call전표작업()
        '
        'Description: 선택한 행의 전표를 전표화면으로 연다.
        '
        'Parameters : str작업종류 - 작업종류
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

        Dim row As Integer
        Dim voucherForm As VoucherEntryForm
        Dim purchaseSalesForm As PurchaseSalesVoucherForm2

        ' Checking for an empty grid first keeps ActiveRowIndex from being read when there are no
        ' rows.
        If spread비유동자산.ActiveSheet.RowCount <= 0 Then
            Exit Sub
        End If

        row = spread비유동자산.ActiveSheet.ActiveRowIndex

        Call getValuespread비유동자산(row)

        If m_유형자산관리대장.전표번호 = 0 Then
            Exit Sub
        End If

        '전표종류에 따라서 처리를 분기한다.
        Select Case m_유형자산관리대장.전표종류
            '입금, 출금
            Case cls전표종류.입금, cls전표종류.출금
                ' The dialog is modal and is disposed as soon as it returns; the grid is not
                ' reloaded afterwards.
                voucherForm = New VoucherEntryForm()
                voucherForm.Text = "2110-입출금거래 " & str작업종류
                voucherForm.m_거래일자 = m_유형자산관리대장.구입일자
                voucherForm.m_전표번호 = m_유형자산관리대장.전표번호
                voucherForm.m_str전표종류 = m_유형자산관리대장.전표종류
                voucherForm.m_str작업종류 = str작업종류
                voucherForm.m_strCallerID = cls공통.getScrId(ScreenId)
                voucherForm.ShowDialog()
                voucherForm.Dispose()
            '매입, 매출, 재고조정
            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.재고조정, _
             cls전표종류.AS선출고, cls전표종류.데모수탁, cls전표종류.데모위탁, _
             cls전표종류.판매수탁, cls전표종류.판매위탁
                ' Purchase, sale, stock adjustment, AS pre-release and the demo and sales
                ' consignment types all share the purchase/sales voucher screen.
                purchaseSalesForm = New PurchaseSalesVoucherForm2()
                purchaseSalesForm.Text = "2120-매입/매출전표 " & str작업종류
                purchaseSalesForm.m_거래일자 = m_유형자산관리대장.구입일자
                purchaseSalesForm.m_전표번호 = m_유형자산관리대장.전표번호
                purchaseSalesForm.m_str전표종류 = m_유형자산관리대장.전표종류
                purchaseSalesForm.m_str작업종류 = str작업종류
                purchaseSalesForm.m_strCallerID = cls공통.getScrId(ScreenId)
                purchaseSalesForm.ShowDialog()
                purchaseSalesForm.Dispose()
            '대체
            Case cls전표종류.대체, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체
                '지원안함.
            Case Else
                ' Caught and reported by process전표조회 or process전표수정, so the form stays open.
                Throw New Exception("'" & m_유형자산관리대장.전표종류 & "' 는 알수 없는 전표종류입니다.")
        End Select

    End Sub

    Private Sub process전표조회()
        '------------------------------------------------------------------------------------
        'Function   : process전표조회()
        '
        'Description: 선택한 전표를 조회한다.
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Try
            ' The Space key in the grid also comes here, so a disabled 전표조회 tool blocks the key as
            ' well.
            If ToolbarsManager.Tools("전표조회").SharedProps.Enabled = False Then
                Exit Sub
            End If
            Call call전표작업(DatabaseManager.cls작업종류.조회)
        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try
    End Sub

    Private Sub process전표수정()
        '------------------------------------------------------------------------------------
        'Function   : process전표수정()
        '
        'Description: 선택한 전표를 수정한다.
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Try
            If ToolbarsManager.Tools("전표수정").SharedProps.Enabled = False Then
                Exit Sub
            End If

            ' Same path as voucher viewing, only with the edit work kind passed on to the opened
            ' voucher form.
            Call call전표작업(DatabaseManager.cls작업종류.수정)
        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try
    End Sub
    Private Sub process구입()
        '------------------------------------------------------------------------------------
        'Function   : process구입()
        '
        'Description: 메뉴에서 구입버튼 클릭했을때 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Try
            If ToolbarsManager.Tools("구입").SharedProps.Enabled = False Then
                Exit Sub
            End If
        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try
    End Sub
    Private Sub process처분()
        '------------------------------------------------------------------------------------
        'Function   : process처분()
        '
        'Description: 메뉴에서 처분버튼 클릭했을때 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Try
            If ToolbarsManager.Tools("처분").SharedProps.Enabled = False Then
                Exit Sub
            End If
        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try
    End Sub

    Private Sub process수정()
        '------------------------------------------------------------------------------------
        'Function   : process수정()
        '
        'Description: 메뉴에서 수정버튼 클릭했을때 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

        Try
            If ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then
                Exit Sub
            End If

        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try

    End Sub

    Private Sub process폐기()
        '------------------------------------------------------------------------------------
        'Function   : process폐기()
        '
        'Description: 메뉴에서 폐기버튼 클릭했을때 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

        Try
            If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then
                Exit Sub
            End If

        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try

    End Sub

    Private Sub process엑셀파일로저장()
        '------------------------------------------------------------------------------------
        'Function   : process엑셀파일로저장()
        '
        'Description: 메뉴에서 엑셀파일로저장버튼 클릭했을때 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Dim ii As Integer
        Dim fileN, msg As String

        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Sub
            End If

            ' The key check runs before any file is written. The message says whether no key was
            ' ever entered or the stored key did not validate, and it is shown through the catch
            ' below.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                If g_작업환경.인증키 = "" Then
                    msg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & _
                         "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    msg = "잘못된 인증키입니다." & vbCrLf & _
                         "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If

                Throw New Exception(msg)
            End If

            ' The name is the output folder, then ScreenId, the short date and the time as
            ' HH.mm.ss with two digits each. For example, 9:05:07 gives "09.05.07.xls".
            fileN = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & Date.Now.ToShortDateString() & "_" & _
                Format(System.DateTime.Now.Hour, "00") & "." & _
                Format(System.DateTime.Now.Minute, "00") & "." & _
                Format(System.DateTime.Now.Second, "00") & ".xls"

            ' Protection is switched off on every sheet before saving; nothing here turns it back
            ' on afterwards.
            With spread비유동자산
                For ii = 0 To .Sheets.Count - 1
                    .Sheets(ii).Protect = False
                Next ii
            End With

            ' Only the custom column headers are written with the data; row headers are left out.
            spread비유동자산.SaveExcel(fileN, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Runs once at the start of every preview or print run. It resets the layout cursor to row 0
    ''' and page 1, so a second preview starts again from the top. It also rebuilds the data font
    ''' from the user's current report settings.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        '------------------------------------------------------------------------------------
        'Function   : pd1_BeginPrint()
        '
        'Description: BeginPrint에서 해야할 일을 처리한다.
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        base_x = 0
        base_y = mm2unit(0)
        page_no = 1
        current_row = 0

        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        ' The previous run's font is disposed before it is replaced, so repeated previews do not
        ' pile up font handles.
        If Me.font자료 IsNot Nothing Then Me.font자료.Dispose()
        Me.font자료 = New System.Drawing.Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        '------------------------------------------------------------------------------------
        'Function   : pd1_EndPrint()
        '
        'Description: EndPrint에서 해야하나 일을 처리한다.
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Converts millimetres to printing units. The Integer return type rounds the result to a whole
    ''' unit.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        mm2unit = cls작업환경.mm2punit(mm)
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        unit2mm = cls작업환경.punit2mm(unit)
    End Function

    ''' <summary>
    ''' Draws one page per call and continues from current_row. Each page has a centred title, the
    ''' account class and subject lines, ruled column titles, as many data rows as fit between
    ''' start_y and 272 mm, and a footer with the company name and page number. HasMorePages tells
    ''' the print framework whether to call again.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        '------------------------------------------------------------------------------------
        'Function   : pd1_PrintPage()
        '
        'Description: PrintPage 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Dim j, i As Integer
        Dim str As String
        Dim ss As SizeF
        Dim curr_x, curr_y, x2, y2 As Single
        Dim rowCount, lLoop, lLine As Integer
        Dim strs(11), fldTitle() As String
        Dim fld_x(), start_x() As Double
        Dim slen_t As String
        Dim x, y As Single

        ' Only five of the twelve printed columns have titles: grid header columns 0, 1, 2 and 8,
        ' and a fixed remarks title. The others print blank.
        strs(0) = spread비유동자산.ActiveSheet.ColumnHeader.Cells(0, 0).Text
        strs(1) = spread비유동자산.ActiveSheet.ColumnHeader.Cells(0, 1).Text
        strs(2) = spread비유동자산.ActiveSheet.ColumnHeader.Cells(0, 2).Text
        strs(3) = ""
        strs(4) = spread비유동자산.ActiveSheet.ColumnHeader.Cells(0, 8).Text
        strs(5) = ""
        strs(6) = ""
        strs(7) = ""
        strs(8) = ""
        strs(9) = ""
        strs(10) = ""
        strs(11) = "비고"

        fldTitle = strs

        Dim myPen As New Pen(System.Drawing.Color.Black)

        ' Local cursor over the grid rows. It is written back to current_row only after the page
        ' loop ends.
        rowCount = current_row

        With spread비유동자산.ActiveSheet
            ' With no rows left, for example an empty grid on the first call, nothing is drawn and
            ' HasMorePages is set to False, so the output is one blank page.
            If rowCount < .RowCount Then
                x = base_x + mm2unit(97)
                y = base_y + mm2unit(10)
                curr_x = x
                curr_y = y
                '제목
                ss = e.Graphics.MeasureString(ScreenId, font제목)
                ' The title is centred on 97 mm by moving it left by half its measured width.
                curr_x = x - ss.Width / 2
                e.Graphics.DrawString(ScreenId, font제목, brush, curr_x, curr_y)
                '계정분류
                x = base_x
                y = base_y + mm2unit(21)
                curr_x = x
                curr_y = y

                ' The header reads the account fields of the shared object, which getItems and the
                ' last row read filled in.
                str = "계정분류: " & Trim(m_유형자산관리대장.계정분류) & "(" &
                    Trim(m_유형자산관리대장.계정분류명) & ")"
                e.Graphics.DrawString(str, font거래처, brush, curr_x, curr_y)
                '계정과목
                curr_y = curr_y + mm2unit(3.3)
                curr_x = base_x
                str = "계정과목: " & Trim(m_유형자산관리대장.계정명) & "(" &
                    Trim(m_유형자산관리대장.계정코드) & ")"
                e.Graphics.DrawString(str, font거래처, brush, curr_x, curr_y)

                '첫번째 Line을 출력한다.
                curr_y = curr_y + mm2unit(3.3)
                curr_x = base_x
                x2 = base_x + mm2unit(192)
                y2 = curr_y

                e.Graphics.DrawLine(myPen, curr_x, curr_y, x2, y2)

                ' Right edges, in millimetres, of the twelve printed columns. The titles and the
                ' non-text values are right-aligned against these edges.
                ReDim fld_x(11)
                fld_x(0) = 12
                fld_x(1) = 29
                fld_x(2) = 42

                fld_x(3) = 60
                fld_x(4) = 79
                fld_x(5) = 101
                fld_x(6) = 110

                fld_x(7) = 123
                fld_x(8) = 141
                fld_x(9) = 164
                fld_x(10) = 172
                fld_x(11) = 179

                ' Left edges of the three text columns. start_x(j+1) is the right limit of column
                ' j, and 49 closes the third column.
                ReDim start_x(3)
                start_x(0) = 1
                start_x(1) = 18
                start_x(2) = 31.5
                start_x(3) = 49


                curr_y = curr_y + mm2unit(0.5)


                For j = 0 To UBound(fld_x)
                    str = fldTitle(j)
                    ss = e.Graphics.MeasureString(str, font자료타이틀)
                    curr_x = base_x + mm2unit(fld_x(j)) - ss.Width
                    e.Graphics.DrawString(str, font자료타이틀, brush, curr_x, curr_y)
                Next j

                curr_y = curr_y + mm2unit(3.8)
                y2 = curr_y
                curr_x = base_x
                e.Graphics.DrawLine(myPen, curr_x, curr_y, x2, y2)


                ' The data area begins 0.5 mm below the rule under the titles and ends at 272 mm.
                start_y = curr_y + mm2unit(0.5)
                end_y = base_y + mm2unit(272)

                ' For example, a 3.2 mm font gives 3.7 mm per row.
                data_step = mm2unit(FSIZE_자료 + 0.5)

                ' Integer division gives whole rows only. With the header ending at about 32.4 mm,
                ' the 239.6 mm left divided by 3.7 mm gives 64 rows per page.
                lLoop = (end_y - start_y) \ data_step

                '마지막 줄을 출력한다.
                y = base_y + end_y
                x = base_x
                curr_x = x
                curr_y = y
                x2 = base_x + mm2unit(192)
                y2 = curr_y
                e.Graphics.DrawLine(myPen, curr_x, curr_y, x2, y2)

                curr_y = y + mm2unit(0.5)
                curr_x = x + mm2unit(1)
                e.Graphics.DrawString(g_작업환경.회사정보.상호, font상호, brush, curr_x, curr_y)
                curr_x = x + mm2unit(192)
                ' The page number uses thousands separators, for example "Page: 1,024".
                str = "Page: " & Format(page_no, "#,##0")
                ss = e.Graphics.MeasureString(str, font페이지)
                curr_x = curr_x - ss.Width
                e.Graphics.DrawString(str, font페이지, brush, curr_x, curr_y)

                x = base_x + mm2unit(1)
                y = start_y
                lLine = 0

                ' Stops when the page is full or the grid runs out, whichever comes first.
                Do While lLine < lLoop
                    If rowCount >= .RowCount Then
                        Exit Do
                    End If
                    curr_y = y + lLine * data_step

                    For j = 0 To UBound(fld_x)
                        ' Printed columns 1 to 3 are grid columns 0 to 2, drawn from their left
                        ' edge and cut to fit. All other columns are right-aligned numbers or
                        ' text.
                        Select Case j + 1
                            Case 1, 2, 3
                                curr_x = base_x + mm2unit(start_x(j))
                                x2 = base_y + mm2unit(start_x(j + 1))

                                Select Case j + 1
                                    Case 1
                                        str = Trim(cls공통.checknull(.Cells(rowCount, 0).Text, "S"))
                                    Case 2
                                        str = Trim(cls공통.checknull(.Cells(rowCount, 1).Text, "S"))
                                    Case 3
                                        str = Trim(cls공통.checknull(.Cells(rowCount, 2).Text, "S"))
                                End Select

                                ss = e.Graphics.MeasureString(str, font자료)
                                ' Text wider than its column is shortened one character at a time:
                                ' the prefix grows until it no longer fits and is then cut back by
                                ' one. For example, if "ABCDE" first overflows at "ABCD", "ABC" is
                                ' printed.
                                If ss.Width > x2 - curr_x Then
                                    '칸보다 긴 글자는 잘라낸다.
                                    slen_t = ""
                                    For i = 1 To str.Length
                                        slen_t = slen_t & Mid(str, i, 1)
                                        ss = e.Graphics.MeasureString(slen_t, font자료)
                                        If ss.Width > x2 - curr_x Then
                                            slen_t = VB.Mid(str, 1, i - 1)
                                            str = slen_t
                                            Exit For
                                        End If
                                    Next i
                                End If

                            Case Else
                                Select Case j + 1
                                    ' Printed column 5 shows grid column 8 as an amount, printed
                                    ' column 12 shows grid column 12 as text, and all other
                                    ' columns are blank.
                                    Case 5
                                        str = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(rowCount, 8).Text, "D")))
                                    Case 12
                                        str = Trim(cls공통.checknull(.Cells(rowCount, 12).Text, "S"))
                                    Case Else
                                        str = ""
                                End Select

                                ss = e.Graphics.MeasureString(str, font자료)
                                ' The value's right edge sits 1 mm past the column's right edge.
                                curr_x = base_x + mm2unit(fld_x(j)) - ss.Width + mm2unit(1)
                                x2 = base_x + mm2unit(fld_x(j))
                        End Select

                        e.Graphics.DrawString(str, font자료, brush, curr_x, curr_y)

                    Next j

                    lLine = lLine + 1
                    rowCount = rowCount + 1

                Loop

                ' Saves the cursor for the next PrintPage call. The page number goes up only on
                ' pages that drew data.
                current_row = rowCount
                page_no = page_no + 1
            End If

            ' More pages are requested only while grid rows remain unprinted.
            If rowCount >= .RowCount Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If
        End With

        myPen.Dispose()


    End Sub

    ''' <summary>
    ''' Reads the detail panel into the shared object so the account header has values, then sets up
    ''' portrait A4 with zero margins and opens the preview, which raises BeginPrint and PrintPage.
    ''' </summary>
    Private Sub process인쇄()
        '------------------------------------------------------------------------------------
        'Function   : process인쇄()
        '
        'Description: 메뉴에서 인쇄버튼 클릭했을때 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------

        Try
            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then
                Exit Sub
            End If

            Call getItems()

            With PrintDocument1
                With .DefaultPageSettings.PrinterSettings
                End With

                '여백을 default로한다.
                With .DefaultPageSettings
                    .Landscape = False
                    ' PaperSize takes hundredths of an inch, so 827 by 1169 is 8.27 by 11.69
                    ' inches, the A4 size.
                    .PaperSize = New PaperSize("A4", 827, 1169)
                    ' With zero margins, the drawing origin base_x = 0 and base_y = 0 refers to
                    ' the paper's edge.
                    .Margins.Left = 0
                    .Margins.Top = 0
                    .Margins.Right = 0
                    .Margins.Bottom = 0
                End With

                .DocumentName = ScreenId
            End With

            With PrintPreviewDialog1
                .WindowState = FormWindowState.Maximized
                .Document = PrintDocument1
                .ShowDialog()
            End With

        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
        End Try
    End Sub

    Private Sub process닫기()
        '------------------------------------------------------------------------------------
        'Function   : process닫기()
        '
        'Description: 메뉴에서 닫기버튼 클릭했을때 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Me.Close()
    End Sub
#Region " Windows Form 디자이너에서 생성한 코드는 여기에 위치합니다. "

    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Any mouse movement over the form counts as activity for the screen saver.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = DateTime.Now
    End Sub

    ''' <summary>
    ''' Each activation resets the screen-saver start time. The first-run flag is cleared on the
    ''' first activation, so that branch is entered only once.
    ''' </summary>
    Private Sub frm3110_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        If m_bFirstRun = True Then
            If g_작업환경.b한글IME Then
            End If
            m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' m_bDoEvents is held False until initialisation is done, so the events fired while the grid
    ''' and combos are filled are ignored. A failure in initForms, such as missing permission, is
    ''' reported, flags the error and closes the form. A failed search is handled inside process검색
    ''' and leaves the form open.
    ''' </summary>
    Private Sub frm3110_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '------------------------------------------------------------------------------------
        'Function   : frm3110_Load()
        '
        'Description: 폼로드시 초기설정
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        Me.m_bDoEvents = False
        Try

            Call Me.initForms()
            '검색을 실행한다.
            Call Me.process검색()

        Catch exp As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", exp, 0)
            m_b오류발생 = True
            Me.Close()
            Return
        End Try
        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. Each process method checks again that its tool is
    ''' enabled, so disabled tools do nothing even when a click arrives.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        '------------------------------------------------------------------------------------
        'Function   : UltraToolbarsManager1_ToolClick()
        '
        'Description: 툴바에서 아이템 클릭시 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.Tool.Key

            Case "구입"
                Call Me.process구입()

            Case "처분"
                Call Me.process처분()

            Case "수정"
                Me.process수정()

            Case "폐기"
                Call Me.process폐기()

            Case "엑셀파일로저장"
                Call Me.process엑셀파일로저장()

            Case "인쇄"
                Call Me.process인쇄()

            Case "닫기"
                Call Me.process닫기()

        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        '------------------------------------------------------------------------------------
        'Function   : btn검색_Click()
        '
        'Description: 버튼 검색 클릭시 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        If Me.m_bDoEvents = False Then Exit Sub
        Call Me.process검색()
    End Sub

    ''' <summary>
    ''' Up or PageUp and Down or PageDown move focus around the three search fields in a cycle:
    ''' class, subject, keyword and back. Escape closes the form.
    ''' </summary>
    Private Sub scb계정분류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles scb계정분류.KeyDown
        '------------------------------------------------------------------------------------
        'Function   : scb계정분류_KeyDown()
        '
        'Description: 계정분류 키다운시 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape
                Call process닫기()
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.Up
                ed검색어.Focus()
            Case System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Down
                scb계정과목.Focus()
        End Select

    End Sub

    Private Sub scb계정과목_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles scb계정과목.KeyDown
        '------------------------------------------------------------------------------------
        'Function   : scb계정과목_KeyDown()
        '
        'Description: 계정과목 키다운시 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape
                Call Me.process닫기()
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.Up
                scb계정분류.Focus()
            Case System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Down
                ed검색어.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Enter in the keyword box runs the search with the current conditions; the arrow keys
    ''' continue the focus cycle.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        '------------------------------------------------------------------------------------
        'Function   : ed검색어_KeyDown()
        '
        'Description: 검색어 키다운시 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape
                Call process닫기()
            Case System.Windows.Forms.Keys.Enter
                Call Me.process검색()
            Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.Up
                scb계정과목.Focus()
            Case System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.Down
                scb계정분류.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Space opens the selected row's voucher for viewing, F9 opens the print preview and Escape
    ''' closes the form.
    ''' </summary>
    Private Sub spread비유동자산_keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread비유동자산.KeyDown
        '------------------------------------------------------------------------------------
        'Function   : spread비유동자산_keydown()
        '
        'Description: Spread에서 키다운시 처리
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        If Me.m_bDoEvents = False Then Exit Sub
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Escape
                Call process닫기()
            Case System.Windows.Forms.Keys.Space
                Call process전표조회()
            Case System.Windows.Forms.Keys.F9
                Call process인쇄()
        End Select
    End Sub

    ''' <summary>
    ''' e.NewRow is the row being entered. That row is read into the shared object and shown in the
    ''' detail panel, so the panel follows the grid cursor once loading has finished.
    ''' </summary>
    Private Sub spread비유동자산_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread비유동자산.LeaveCell
        '------------------------------------------------------------------------------------
        'Function   : spread비유동자산_LeaveCell()
        '
        'Description: Spread에서 선택하는 행이 변경되었을때
        '
        'Parameters : 없음
        '
        'Returns    : 없음
        '------------------------------------------------------------------------------------
        If Me.m_bDoEvents = False Then Exit Sub
        g_작업환경.화면보호기_시작시간 = DateTime.Now
        Call getValuespread비유동자산(e.NewRow)
        Call setItems()
    End Sub
#End Region

End Class
